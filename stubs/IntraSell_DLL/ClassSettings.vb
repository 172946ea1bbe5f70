' Stand-in for the maker's library IntraSell_DLL: the program's settings are the appSettings of
' its .config.
Public Class ClassSettings

    Public Function Read(key As String) As String
        Return System.Configuration.ConfigurationManager.AppSettings(key)
    End Function
End Class
