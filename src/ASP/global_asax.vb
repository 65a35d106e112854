Namespace ASP
    ' The application class of the site, named by the precompiled global.asax entry in bin/.
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
