Imports System.Configuration
Imports System.IO
Imports System.Web

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        ' Pages need session state: a request without a session goes back to the application's root.
        Public Sub CheckSession()
            If HttpContext.Current.Session Is Nothing Then HttpContext.Current.Response.Redirect("~/")
        End Sub

        ' Appends an entry to the log file that the LogFile setting names.
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal source As String, ByVal details As String)
            Dim logFile As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(Path.GetDirectoryName(logFile))
            File.AppendAllText(logFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & " " & source & " " & details & vbCrLf & Convert.ToString(ex) & vbCrLf)
        End Sub
    End Class
End Namespace
