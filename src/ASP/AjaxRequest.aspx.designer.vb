Namespace ASP

    ''' <summary>The precompiled class of ~/AjaxRequest.aspx (bin/ajaxrequest.aspx.compiled); the page has no markup.</summary>
    Public Class ajaxrequest_aspx
        Inherits Global.AjaxRequest

        Public Sub New()
            Me.AppRelativeVirtualPath = "~/AjaxRequest.aspx"
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

End Namespace
