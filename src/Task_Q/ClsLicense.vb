Imports Microsoft.Win32

''' <summary>
''' The licence status of the stored LicenseKey ("Trial" after install). No key rule is held here:
''' "Trial", or no key stored yet, is the trial, and any other key is refused as invalid.
''' </summary>
Public Class ClsLicense
    Public Enum EnumLicenseKeyStatus
        LksTrial
        LksInvalid
        LksNonExpiring
    End Enum

    Public Property KeyText As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "LicenseKey", Nothing))

    Public ReadOnly Property LicenseStatus As EnumLicenseKeyStatus
        Get
            If String.IsNullOrEmpty(KeyText) OrElse KeyText = "Trial" Then
                Return EnumLicenseKeyStatus.LksTrial
            End If
            Return EnumLicenseKeyStatus.LksInvalid
        End Get
    End Property

    Public ReadOnly Property LicenseStatusAsString As String
        Get
            Select Case LicenseStatus
                Case EnumLicenseKeyStatus.LksTrial
                    Return "Trial version"
                Case EnumLicenseKeyStatus.LksNonExpiring
                    Return "Licensed"
                Case Else
                    Return "Invalid licence key"
            End Select
        End Get
    End Property

    Public ReadOnly Property LicenseStatusAsColor As Color
        Get
            Select Case LicenseStatus
                Case EnumLicenseKeyStatus.LksTrial
                    Return Color.Khaki
                Case EnumLicenseKeyStatus.LksNonExpiring
                    Return Color.LightGreen
                Case Else
                    Return Color.LightCoral
            End Select
        End Get
    End Property
End Class
