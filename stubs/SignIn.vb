''' <summary>
''' Stand-in for the hospital system's sign-in, which signs users in elsewhere. It takes a user code, a hospital code
''' and an optional doctor code (from the form below or the query string), puts them into Session("UserCode"),
''' Session("HoCode") and Session("DoCode"), and opens the Medicine Favourite page. It checks no password.
''' </summary>
Public Class SignIn
    Implements Web.IHttpHandler, Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements Web.IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As Web.HttpContext) Implements Web.IHttpHandler.ProcessRequest
        If context.Request("UserCode") <> "" Then
            context.Session("UserCode") = context.Request("UserCode")
            context.Session("HoCode") = context.Request("HoCode")
            context.Session("DoCode") = context.Request("DoCode")
            context.Response.Redirect("~/EMR/DocMedFavourites.aspx")
        End If
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title></head><body><h3>Sign in (stand-in)</h3>" &
            "<form method=""post"">User code <input name=""UserCode"" value=""admin"" /> Hospital code <input name=""HoCode"" value=""H01"" /> " &
            "Doctor code <input name=""DoCode"" value=""D001"" /> <input type=""submit"" value=""Sign in"" /></form></body></html>")
    End Sub
End Class
