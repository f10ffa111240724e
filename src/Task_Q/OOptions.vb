Imports Microsoft.Win32

''' <summary>
''' The add-in's options: the licence, and whether the splash is shown when the add-in loads.
''' </summary>
Module OOptions
    Public License As New ClsLicense

    ''' <summary>Stored in the settings key; a missing value shows the splash.</summary>
    Public Property ShowSplash As Boolean
        Get
            Return CInt(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "ShowSplash", 1)) <> 0
        End Get
        Set(value As Boolean)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "ShowSplash", If(value, 1, 0))
        End Set
    End Property

    ''' <summary>The splash is forced while the licence is not non-expiring.</summary>
    Public ReadOnly Property ForceSplash As Boolean
        Get
            Return License.LicenseStatus <> ClsLicense.EnumLicenseKeyStatus.LksNonExpiring
        End Get
    End Property
End Module

Module M_Format
    ''' <summary>
    ''' Puts the nine values in place of %1% to %9%, then the running version in place of %ver%
    ''' and the licence status in place of %lic%.
    ''' </summary>
    Public Function f_Format(ByVal sText As String, ByVal ParamArray sValues() As String) As String
        For i As Integer = 0 To sValues.Length - 1
            sText = sText.Replace("%" & (i + 1) & "%", sValues(i))
        Next
        Return sText.Replace("%ver%", M_CheckForUpdates.Version()).Replace("%lic%", OOptions.License.LicenseStatusAsString)
    End Function

    Public Sub p_SetToolTip(ByVal oTip As ToolTip, ByVal oControl As Control, ByVal sText As String)
        oTip.SetToolTip(oControl, sText)
    End Sub
End Module
