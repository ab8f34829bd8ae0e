Namespace ASP

    ' The site's application class, typed by the page designer's ApplicationInstance property.
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class

End Namespace
