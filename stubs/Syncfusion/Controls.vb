' Stand-in for Syncfusion's WinForms controls, which need a paid licence: each is the plain
' WinForms control it extends, with only the properties that the designer files set.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms
    Public Enum ButtonAppearance
        Metro
    End Enum

    Public Enum VisualStyle
        Metro
    End Enum

    Public Class ButtonAdv
        Inherits Button
        ''' <summary>
        ''' These values are stored only; the button draws as a plain WinForms Button, not in
        ''' Syncfusion's Metro look.
        ''' </summary>
        Public Property Appearance As ButtonAppearance
        Public Property BeforeTouchSize As Size
        Public Property ThemeName As String
        Public Property UseVisualStyle As Boolean
        Public Property IsBackStageButton As Boolean
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Tools
    Public Class ComboBoxAdv
        Inherits ComboBox
        Implements System.ComponentModel.ISupportInitialize
        Public Property BeforeTouchSize As Size
        Public Property Border3DStyle As Border3DStyle
        Public Property Style As Syncfusion.Windows.Forms.VisualStyle
        Public Property ThemeName As String
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class NumericUpDownExt
        Inherits NumericUpDown
        Public Property BeforeTouchSize As Size
        Public Property BorderColor As Color
        Public Property ThemeName As String
        Public Property VisualStyle As Syncfusion.Windows.Forms.VisualStyle
    End Class
End Namespace
