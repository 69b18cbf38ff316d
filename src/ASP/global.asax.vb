Namespace ASP
''' <summary>
''' The site's application class, which the precompiled site names for /global.asax.
''' </summary>
Public Class global_asax
    Inherits HttpApplication
End Class
End Namespace
