Imports System.IO

Namespace Cylaza.Sysatro.CAS.Domain
    Public Class MRDRequestChartBLL
        ' DOS print file number dpcSlno, as stored in App_Data/DosPrint/<dpcSlno>.txt.
        Public Function GetDosPrintFile(ByVal dpcSlno As Integer) As String
            Return File.ReadAllText(System.Web.Hosting.HostingEnvironment.MapPath("~/App_Data/DosPrint/" & dpcSlno & ".txt"))
        End Function
    End Class
End Namespace
