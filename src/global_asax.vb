Namespace ASP

    ' The application class that ViewTour.aspx.designer.vb types ApplicationInstance with.
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class

End Namespace
