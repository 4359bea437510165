Namespace ASP
    ''' <summary>
    ''' The application class that ASP.NET compiles from Global.asax. This site has no application
    ''' events, so it is the plain HttpApplication that the page's ApplicationInstance names.
    ''' </summary>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
