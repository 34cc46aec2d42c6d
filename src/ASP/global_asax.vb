Namespace ASP
    'The application class of the site (bin\global.asax.compiled names it)
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
