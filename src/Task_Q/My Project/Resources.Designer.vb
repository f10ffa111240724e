Namespace My.Resources
    ''' <summary>The add-in's texts, read from Task_Q.Resources.resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private ReadOnly resourceMan As New Global.System.Resources.ResourceManager("Task_Q.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property T_SplashCaption() As String
            Get
                Return resourceMan.GetString("T_SplashCaption")
            End Get
        End Property

        Friend ReadOnly Property T_SplashVersion() As String
            Get
                Return resourceMan.GetString("T_SplashVersion")
            End Get
        End Property

        Friend ReadOnly Property T_SplashCopy() As String
            Get
                Return resourceMan.GetString("T_SplashCopy")
            End Get
        End Property

        Friend ReadOnly Property T_SplashLicense() As String
            Get
                Return resourceMan.GetString("T_SplashLicense")
            End Get
        End Property

        Friend ReadOnly Property T_BtnEnterCaption() As String
            Get
                Return resourceMan.GetString("T_BtnEnterCaption")
            End Get
        End Property

        Friend ReadOnly Property T_BtnEnterTip() As String
            Get
                Return resourceMan.GetString("T_BtnEnterTip")
            End Get
        End Property

        Friend ReadOnly Property T_ChkShowSplashCaption() As String
            Get
                Return resourceMan.GetString("T_ChkShowSplashCaption")
            End Get
        End Property

        Friend ReadOnly Property T_ChkShowSplashTip() As String
            Get
                Return resourceMan.GetString("T_ChkShowSplashTip")
            End Get
        End Property

        Friend ReadOnly Property T_TabCaption() As String
            Get
                Return resourceMan.GetString("T_TabCaption")
            End Get
        End Property

        Friend ReadOnly Property T_BtnHelpCaption() As String
            Get
                Return resourceMan.GetString("T_BtnHelpCaption")
            End Get
        End Property

        Friend ReadOnly Property T_BtnHelpTip() As String
            Get
                Return resourceMan.GetString("T_BtnHelpTip")
            End Get
        End Property

        Friend ReadOnly Property T_BtnPurchaseCaption() As String
            Get
                Return resourceMan.GetString("T_BtnPurchaseCaption")
            End Get
        End Property

        Friend ReadOnly Property T_BtnPurchaseTip() As String
            Get
                Return resourceMan.GetString("T_BtnPurchaseTip")
            End Get
        End Property

        Friend ReadOnly Property T_BtnOKCaption() As String
            Get
                Return resourceMan.GetString("T_BtnOKCaption")
            End Get
        End Property

        Friend ReadOnly Property T_BtnOKTip() As String
            Get
                Return resourceMan.GetString("T_BtnOKTip")
            End Get
        End Property

        Friend ReadOnly Property T_BtnContinueCaption() As String
            Get
                Return resourceMan.GetString("T_BtnContinueCaption")
            End Get
        End Property

        Friend ReadOnly Property T_BtnContinueTip() As String
            Get
                Return resourceMan.GetString("T_BtnContinueTip")
            End Get
        End Property

        Friend ReadOnly Property Buy_URL() As String
            Get
                Return resourceMan.GetString("Buy_URL")
            End Get
        End Property
    End Module
End Namespace
