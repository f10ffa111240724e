Namespace My.Resources
    ''' <summary>The tray menu's images, read from SyraRia.Resources.resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private ReadOnly resourceMan As New Global.System.Resources.ResourceManager("SyraRia.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property inbox_empty() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("inbox_empty"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tools() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("tools"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("help"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property credit_cards() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("credit_cards"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property information() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("information"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property door_exit() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("door_exit"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
