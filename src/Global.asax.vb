Namespace ASP

    ''' <summary>
    ''' The site's application class. The host creates it for the application, as bin/App_global.asax.compiled
    ''' names it, and the page reaches it through its ApplicationInstance property.
    ''' </summary>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class

End Namespace
