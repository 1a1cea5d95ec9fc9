Namespace Cylaza.Mediware.CAS.Core

    Public Class GenFunction
        ''' <summary>Sends a request whose session holds no signed-in user to the sign-in page, with the way back.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect(ConfigurationManager.AppSettings("LoginUrl") & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>False where the text is no date in the format.</summary>
        Public Function ConvertToDate(text As String, ByRef value As Date, format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        Public Function GetDateString(value As Object, format As String) As String
            Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Appends the message and the exception to the log file of the setting "LogFile".</summary>
        Public Sub AddToLogFile(message As String, ex As Exception, userCode As String, details As String)
            File.AppendAllText(Hosting.HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile")),
                               Date.Now.ToString("yyyy-MM-dd HH:mm:ss ", CultureInfo.InvariantCulture) & message & Environment.NewLine & ex.ToString & Environment.NewLine)
        End Sub
    End Class

End Namespace
