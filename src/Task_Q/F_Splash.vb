' Shows a splash or about window that fills its captions and tooltips from resource strings,
' reports the license status, accepts a license key and records whether the splash should appear
' again. Load formats every caption and then calls p_Resize, which reads the shared OOptions
' license and splash settings to decide which license controls appear. Entering a key writes it to
' the registry and to OOptions, then calls p_Resize again to refresh the window. The Continue,
' Help and Purchase buttons store the check box through p_SaveAndClose, while clicks on the panel
' and labels close without storing it.
Imports System.Windows.Forms

Public Class F_Splash
    'what type of myself have I become

    Friend BShowAsAboutDialogue As Boolean = False

    '========================================================================
    Private Sub F_Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ==============================================================
        'set up text for labels, tips, and license text
        ' ==============================================================
        'Center Form for this time only
        Me.StartPosition = FormStartPosition.CenterParent

        'Set the caption / version for splash form
        Me.Text = f_Format(My.Resources.T_SplashCaption, "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%")

        lblSplashVersion.Text = f_Format(My.Resources.T_SplashVersion, "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%")
        lblSplashCopyright.Text = f_Format(My.Resources.T_SplashCopy, "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%")

        'license group box
        grpLicense.Text = f_Format(My.Resources.T_SplashLicense, "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%")
        ' The caption is cropped both before and after formatting, so text that f_Format adds
        ' after a line feed or %lf% is also cut off, while the tooltip below is cropped only
        ' before formatting.
        btnEnter.Text = f_CropShortcut(f_Format((f_CropShortcut(My.Resources.T_BtnEnterCaption)), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))
        p_SetToolTip(tipEnter, btnEnter, f_Format(f_CropShortcut(My.Resources.T_BtnEnterTip), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))

        'buttons
        chkShowSplash.Text = f_Format(f_CropShortcut(My.Resources.T_ChkShowSplashCaption), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%")
        ' The first argument here is the tab caption, itself cropped and formatted, rather than
        ' the plain "%1%" token passed elsewhere, so this tooltip can name that tab.
        p_SetToolTip(tipShowSplash, chkShowSplash, f_Format(My.Resources.T_ChkShowSplashTip, f_Format(f_CropShortcut((My.Resources.T_TabCaption)), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"), "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))

        btnHelp.Text = f_CropShortcut(f_Format(f_CropShortcut(My.Resources.T_BtnHelpCaption), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))
        p_SetToolTip(tipHelp, btnHelp, f_Format(My.Resources.T_BtnHelpTip, "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))

        btnPurchase.Text = f_CropShortcut(f_Format(f_CropShortcut((My.Resources.T_BtnPurchaseCaption)), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))
        p_SetToolTip(tipPurchase, btnPurchase, f_Format(My.Resources.T_BtnPurchaseTip, "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))

        ' BShowAsAboutDialogue is read here and again in p_Resize, so the caller must set it
        ' before the form loads; it swaps the Continue captions for OK ones.
        If BShowAsAboutDialogue Then
            btnContinue.Text = f_CropShortcut(f_Format(f_CropShortcut(My.Resources.T_BtnOKCaption), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))
            p_SetToolTip(tipContinue, btnContinue, f_Format(f_CropShortcut(My.Resources.T_BtnOKTip), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))
        Else
            btnContinue.Text = f_CropShortcut(f_Format((f_CropShortcut(My.Resources.T_BtnContinueCaption)), "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))
            p_SetToolTip(tipContinue, btnContinue, f_Format(My.Resources.T_BtnContinueTip, "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%"))
        End If

        ' Gives Continue the focus so that Enter or Space on opening activates it rather than the
        ' license controls.
        btnContinue.Select()

        p_Resize()

    End Sub
    '========================================================================
    Private Sub p_Resize()
        'sets size of form's contents
        Dim bShowEnter As Boolean = Not (OOptions.License.LicenseStatus = Task_Q.ClsLicense.EnumLicenseKeyStatus.LksNonExpiring) Or BShowAsAboutDialogue

        'sets label license text and color and size ===================================
        lblLicenseStatus.Text = OOptions.License.LicenseStatusAsString
        lblLicenseStatus.BackColor = OOptions.License.LicenseStatusAsColor

        ' bShowEnter is true when the license status is anything but non-expiring, or when in
        ' about mode. Not applies before Or, so a non-expiring license in splash mode hides the
        ' key box, Enter and Purchase, but the same license in about mode shows them.
        txtLicense.Visible = bShowEnter
        btnEnter.Visible = bShowEnter
        If bShowEnter Then
            ' Setting the text raises TextChanged, which enables Enter, so disabling Enter must
            ' come after this assignment or the button would start enabled.
            txtLicense.Text = OOptions.License.KeyText
            btnEnter.Enabled = False 'enabled only if license is entered
        End If

        'sets the value of the check box  ======================================
        chkShowSplash.Checked = OOptions.ShowSplash
        ' With ForceSplash the box is locked, and p_SaveAndClose also skips writing it, so the
        ' stored preference cannot change.
        chkShowSplash.Enabled = Not OOptions.ForceSplash

        btnPurchase.Visible = bShowEnter

    End Sub
    '========================================================================
    Private Sub panelSplash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panelSplash.Click
        ' Closes through p_Close, so any change to the show-splash box is not stored.
        p_Close()
    End Sub
    '========================================================================
    Private Sub picSplashTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        p_Close()
    End Sub
    '========================================================================
    Private Sub lblSplashTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        p_Close()
    End Sub
    '========================================================================
    Private Sub lblSplashVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSplashVersion.Click
        p_Close()
    End Sub
    '========================================================================
    Private Sub lblSplashBody_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        p_Close()
    End Sub
    '========================================================================
    Private Sub lblSplashCopyright_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSplashCopyright.Click
        p_Close()
    End Sub
    '========================================================================
    Private Sub p_txtLicense_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLicense.TextChanged
        ' Any edit, including the programmatic one in p_Resize, enables Enter; p_Resize disables
        ' it again right after.
        btnEnter.Enabled = True
    End Sub
    '========================================================================
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        'set license key
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "LicenseKey", txtLicense.Text)
        ' The key is stored in the registry and in OOptions before the labels are refreshed, so
        ' that p_Resize reads the new license state.
        OOptions.License.KeyText = txtLicense.Text
        ' Repeats the Load formatting of the version label so it is rebuilt after the key changes.
        lblSplashVersion.Text = f_Format(My.Resources.T_SplashVersion, "%1%", "%2%", "%3%", "%4%", "%5%", "%6%", "%7%", "%8%", "%9%")
        ' If the new key gives a non-expiring status outside about mode, this hides the key box,
        ' Enter and Purchase.
        p_Resize()
    End Sub
    '========================================================================
    Private Sub p_Purchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        ' Opens the purchase address from resources in the default handler, then stores the check
        ' box and closes.
        Process.Start(My.Resources.Buy_URL)
        p_SaveAndClose()
    End Sub
    '========================================================================
    Private Sub F_Splash_KeyDown(ByVal oSender As Object, ByVal oKeyEventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        p_ConsumeF1Key(oKeyEventArgs)
    End Sub
    '========================================================================
    Private Sub p_ConsumeF1Key(ByRef oKeyEventArgs As System.Windows.Forms.KeyEventArgs)
        ' Only F1 is acted on; marking it Handled keeps other handlers from processing the key
        ' after help opens.
        If oKeyEventArgs.KeyValue = Keys.F1 Then
            oKeyEventArgs.Handled = True
            p_MyHelp()
        End If
    End Sub
    '========================================================================
    Private Sub p_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        p_MyHelp()
        p_SaveAndClose()
    End Sub
    Private Sub p_MyHelp()
        ' The guide path is the add-in directory string with the file name appended directly, so
        ' that string must already end with a path separator.
        Process.Start(Connect.strDirectoryAddin & "Task-Q User Guide.mmap")
    End Sub
    '========================================================================
    Private Sub p_Continue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        p_SaveAndClose()
    End Sub
    '========================================================================
    Private Sub p_SaveAndClose()
        ' When ForceSplash is set the check box is disabled, so its value is not written back.
        If Not OOptions.ForceSplash Then
            OOptions.ShowSplash = chkShowSplash.Checked
        End If
        p_Close()
    End Sub
    '========================================================================
    Private Sub p_Close()
        Me.Close()     'automatically disposes of modeless dialog
    End Sub
    '========================================================================
    Friend Function f_CropShortcut(ByVal sCaption As String) As String
        Dim iCrop As Integer
        Dim PossibleCrops() As String = {vbLf, "%lf%"}

        'this function removes shortcuts and descriptions
        'which follow a lf or %lf% found in the string
        For Each PossibleCrop As String In PossibleCrops
            ' Each delimiter is tried in turn on the already cropped text. For example, "Save" +
            ' vbLf + "Ctrl+S" gives "Save", and "Help%lf%F1" gives "Help".
            iCrop = sCaption.IndexOf(PossibleCrop, StringComparison.Ordinal)
            ' Only a match after position 0 crops, so a caption that begins with a delimiter is
            ' returned unchanged.
            If iCrop > 0 Then sCaption = sCaption.Substring(0, iCrop)
        Next

        Return sCaption

    End Function

End Class
