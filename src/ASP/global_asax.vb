Namespace ASP
    ''' <summary>
    ''' The application class that the precompiler generates from global.asax, which holds no code.
    ''' </summary>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
