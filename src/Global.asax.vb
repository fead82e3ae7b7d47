' Application class of the site, adding nothing to HttpApplication.
Namespace ASP
    Public Class GlobalParam
        Inherits System.Web.HttpApplication
    End Class
End Namespace
