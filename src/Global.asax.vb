Namespace ASP
    ''' <summary>
    ''' The site's application class (what ASP.NET compiles from Global.asax); the pages reach it
    ''' through their ApplicationInstance property. bin\App_global.asax.compiled names it for Mono.
    ''' </summary>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
