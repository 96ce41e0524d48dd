Namespace ASP
    ''' <summary>The site's application class, named in the precompiled global.asax preserve file.</summary>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
