''' <summary>
''' The splash shown as the About box, by the add-in and by the capture program.
''' </summary>
Public Class F_About
    Inherits F_Splash

    Public Sub New()
        BShowAsAboutDialogue = True
    End Sub
End Class
