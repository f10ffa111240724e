''' <summary>
''' Declares the clipboard preview form, which adds no code of its own.
''' </summary>
Public Class F_ClipboardPreview

End Class
