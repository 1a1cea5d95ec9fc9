Namespace ASP

    ''' <summary>The application's class of the precompiled site (bin/App_global.asax.compiled).</summary>
    Public Class global_asax
        Inherits HttpApplication
    End Class

End Namespace
