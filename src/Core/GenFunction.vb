Imports System.Configuration
Imports System.Web

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        ''' <summary>
        ''' Appends an entry (time, message, user, page and the exception) to the log file that
        ''' appSettings "LogFile" in web.config names.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal pageName As String)
            Dim path As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("LogFile"))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            IO.File.AppendAllText(path, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & " " & userCode & " " & pageName & vbCrLf & ex.ToString() & vbCrLf)
        End Sub
    End Class
End Namespace
