Imports System.IO

Namespace Cylaza.Sysatro.CAS.Domain
    Public Class GenFunction
        ' Appends one dated entry to the site's log, App_Data/ErrorLog.txt.
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal info1 As String, ByVal info2 As String)
            Dim folder As String = System.Web.Hosting.HostingEnvironment.MapPath("~/App_Data")
            ' Does nothing when App_Data already exists, so every call can run it.
            Directory.CreateDirectory(folder)
            ' Writes a timestamped line of the message and both info strings, then the full
            ' exception text; AppendAllText creates ErrorLog.txt if it is absent.
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & " " & info1 & " " & info2 & vbCrLf & ex.ToString() & vbCrLf)
        End Sub
    End Class
End Namespace
