Namespace Cylaza.Sysatro.CAS.Domain
    Public Class GenFunction
        ''' <summary>
        ''' Returns the raw appSettings value, so an empty setting passes through as an empty
        ''' string; only an absent key throws.
        ''' </summary>
        Public Function GetConfiguration(ByVal strKey As String) As String
            Dim strValue As String = System.Configuration.ConfigurationManager.AppSettings(strKey)
            ' A missing setting is a fault in Web.config, not a value: the caller logs it.
            If strValue Is Nothing Then Throw New System.Configuration.ConfigurationErrorsException("The setting " & strKey & " is not in Web.config.")
            Return strValue
        End Function

        Public Sub AddToLogFile(ByVal strMessage As String, ByVal ex As Exception, ByVal strUserID As String, ByVal strModuleName As String)
            ' Appends to ErrorLog.txt in the application root; ex must not be Nothing, as its
            ' ToString supplies the type, message and stack trace.
            System.IO.File.AppendAllText(System.Web.HttpRuntime.AppDomainAppPath & "ErrorLog.txt", DateTime.Now & " | " & strMessage & " | User : " & strUserID & " | Module : " & strModuleName & vbCrLf & ex.ToString() & vbCrLf)
        End Sub
    End Class
End Namespace
