Imports System.Web
Imports Cylaza.Sysatro.CAS.Domain

Public Class MRD_MrdDosPrint
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    Dim _genFun As New GenFunction
    Protected Overloads ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return DirectCast(MyBase.Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    Protected Overloads ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return DirectCast(MyBase.Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim menuNo As String = Request("menu")
        ' Only an exact, case-sensitive "CONSULT" triggers output; any other or missing menu value
        ' writes nothing from this handler.
        If menuNo = "CONSULT" Then
            PrintConsultList()
        End If
    End Sub

    Private Sub PrintConsultList()
        Dim mrdReq As New MRDRequestChartBLL
        Try
            ' Val takes the leading numeric part of the query value, so "12abc" becomes 12 and a
            ' non-numeric value becomes 0 before the lookup.
            Dim result As String = mrdReq.GetDosPrintFile(Val(Request("DpcSlno")))
            ' The returned text goes into the response unchanged.
            Response.Write(result)
        Catch ex As Exception
            ' Failures are logged with the method name and raw URL, then reported to the client
            ' only through a 500 status.
            Call _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Response.StatusCode = 500
        End Try
    End Sub
End Class
