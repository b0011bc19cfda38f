Imports Microsoft.Win32
Public Class UtilRegistry
    ''' <summary>
    ''' Associates the extension with the program for this user: the extension's key names ProgId,
    ''' ProgId's key holds the description and shell\Verb\command runs the program with the file.
    ''' </summary>
    Public Shared Sub AsociarExtension(ByVal Extension As String, ByVal RutaExe As String, ByVal ProgId As String, ByVal Verbo As String, ByVal Descripcion As String)
        Using Clases As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Classes")
            Clases.CreateSubKey("." & Extension).SetValue("", ProgId)
            Clases.CreateSubKey(ProgId).SetValue("", Descripcion)
            Clases.CreateSubKey(ProgId & "\shell\" & Verbo & "\command").SetValue("", """" & RutaExe & """ ""%1""")
        End Using
    End Sub
End Class
