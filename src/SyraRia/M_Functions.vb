Imports Microsoft.Win32

Module M_Functions
    'Mapparts
    Private strMindManagerVersion As String = "22"
    ''' <summary>
    ''' The registry path is fixed to version 22 of the tool. The path comes from the
    ''' LocalLibraryDirectory value under that user's Settings key; without that key (another
    ''' version installed) it is empty, as it is without the value.
    ''' </summary>
    Function F_MindManagerLibraryPath() As String

        Dim strRegSettings As String = "Software\Mindjet\MindManager\" & strMindManagerVersion & "\Settings"
        Dim RegKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegSettings, RegistryKeyPermissionCheck.ReadSubTree)
        Dim strMindManagerLibraryPath As String = RegKey?.GetValue("LocalLibraryDirectory")
        RegKey?.Close()
        Return strMindManagerLibraryPath
    End Function
    Function F_MindManagerMapPartPath() As String
        ' The trailing backslash lets callers append a map-part file name directly.
        Return F_MindManagerLibraryPath() & "\Map Parts\"
    End Function

End Module
