Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>The application's answers to its pages' scripts, by ReqType, as JSON.</summary>
Public Class AjaxRequest
    Inherits System.Web.UI.Page

    ' The search help's lists: the nursing stations or users whose name holds Term, each {Code, Name}.
    Private Shared ReadOnly Queries As New Dictionary(Of String, String) From {
        {"GetNursingStation", "SELECT ns_code AS code, nsc_desc AS name FROM nursingstation WHERE strpos(lower(nsc_desc), lower(@p1)) > 0 ORDER BY nsc_desc"},
        {"GetUser", "SELECT us_code AS code, usc_name AS name FROM users WHERE strpos(lower(usc_name), lower(@p1)) > 0 ORDER BY usc_name"}}

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim items = GetDataTable(Queries(Request("ReqType")), Request("Term")).Rows.Cast(Of DataRow).
            Select(Function(row) New With {.Code = row("code"), .Name = row("name")})
        Response.ContentType = "application/json"
        Response.Write(New Script.Serialization.JavaScriptSerializer().Serialize(items))
    End Sub
End Class
