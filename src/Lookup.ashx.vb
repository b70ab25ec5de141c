''' <summary>
''' The page's lookups: GET /EMR/Lookup.ashx?kind=doctor|department|category|group|frequency&amp;text=... answers a
''' JSON array of {code, name} whose names hold the text (any case).
''' </summary>
Public Class Lookup
    Implements Web.IHttpHandler

    ''' <summary>
    ''' Maps the kind query value to a query whose columns are named code and name. Only these five
    ''' keys are accepted, so the kind text itself never enters the SQL.
    ''' </summary>
    Private Shared ReadOnly Queries As New Dictionary(Of String, String) From {
        {"doctor", "SELECT docode AS code, docname AS name FROM doctor"},
        {"department", "SELECT dept_code AS code, dept_name AS name FROM department"},
        {"category", "SELECT cat_code AS code, cat_name AS name FROM med_category"},
        {"group", "SELECT grp_code AS code, grp_name AS name FROM med_group"},
        {"frequency", "SELECT freq_code AS code, freq_desc AS name FROM frequency"}}

    ''' <summary>
    ''' No per-request state is kept (Queries is shared and read-only), which lets one instance
    ''' serve many requests.
    ''' </summary>
    Public ReadOnly Property IsReusable As Boolean Implements Web.IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As Web.HttpContext) Implements Web.IHttpHandler.ProcessRequest
        Dim items As New List(Of Dictionary(Of String, Object))
        Dim sql As String = Nothing
        ' A missing or unknown kind matches no key and leaves items empty, so the answer is [].
        If Queries.TryGetValue(If(context.Request("kind"), ""), sql) Then
            ' Wraps the chosen query so that its name column can be filtered. The text is bound as
            ' @p0, and a missing text becomes '', which matches every name, so the first 20 names
            ' come back. For example, kind=doctor&text=ra gives at most 20 doctors whose names
            ' contain ra in any case.
            For Each row As DataRow In Cylaza.Mediware.CAS.Domain.DataAccess.GetTable("SELECT * FROM (" & sql & ") t WHERE name ILIKE '%' || @p0 || '%' ORDER BY name LIMIT 20", If(context.Request("text"), "")).Rows
                items.Add(New Dictionary(Of String, Object) From {{"code", row("code")}, {"name", row("name")}})
            Next
        End If
        context.Response.ContentType = "application/json"
        ' Each dictionary is written as one JSON object with keys code and name.
        context.Response.Write(New Web.Script.Serialization.JavaScriptSerializer().Serialize(items))
    End Sub
End Class
