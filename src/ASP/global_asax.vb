Namespace ASP
    ' The class that the ASP.NET compiler makes from a site's Global.asax.
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
