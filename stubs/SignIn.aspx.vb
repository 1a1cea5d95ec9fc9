' STAND-IN: the hospital's sign-in service is not part of this site and is not rebuilt.
' This plain page takes a user code, keeps it in the session as the signed-in user
' (what GenFunction.CheckSession looks for) and sends the browser back to ReturnUrl.
' It checks no password and no user; the setting "LoginUrl" points the site at it.
Namespace ASP

    Public Class stubs_signin_aspx
        Inherits Page
        Implements SessionState.IRequiresSessionState

        Protected Overrides Sub OnLoad(e As EventArgs)
            If Request.HttpMethod = "POST" AndAlso Request.Form("UserCode") <> "" Then
                Session("UserCode") = Request.Form("UserCode")
                Response.Redirect(If(Request.QueryString("ReturnUrl"), "~/NS/ProcedureRequestStatus.aspx"))
            End If
        End Sub

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            writer.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title></head><body>" &
                         "<form method=""post""><label>User code <input name=""UserCode"" id=""UserCode"" /></label> " &
                         "<button type=""submit"" id=""btnSignIn"">Sign in</button></form></body></html>")
        End Sub
    End Class

End Namespace
