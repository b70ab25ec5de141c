Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' Reaches the started site as a browser without script does: a cookie jar, the last page's form fields, and full
''' postbacks that carry them back (__VIEWSTATE and __EVENTVALIDATION included).
''' </summary>
Public Class Browser
    ''' <summary>
    ''' Falls back to a local address when SITE_URL is unset; every path is appended to it.
    ''' </summary>
    Public Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Const PageUrl As String = "/EMR/DocMedFavourites.aspx"
    ''' <summary>
    ''' One client and cookie jar serve the Browser's whole life, so the session cookie set at
    ''' sign-in goes with every later request.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Public Html As String
    Public Address As Uri
    ''' <summary>
    ''' Fields holds what a post from the last page would send, while Buttons holds submit buttons
    ''' by name and only the pressed one is sent.
    ''' </summary>
    Public Fields As New Dictionary(Of String, String)
    Private Buttons As New Dictionary(Of String, String)

    ''' <summary>Signed in through the sign-in stand-in (user admin) and on the page.</summary>
    Public Shared Function SignedIn(Optional ByVal Doctor As String = "T01", Optional ByVal Hospital As String = "H01") As Browser
        Dim b As New Browser
        ' The client follows the sign-in redirect, so the answer is the page itself, and Take
        ' records its address and fields.
        b.Open("/Login.aspx?UserCode=admin&HoCode=" & Hospital & "&DoCode=" & Doctor)
        ' Forces hidtype to Doctor for the next post, whatever the page rendered.
        b.Fields("hidtype") = "Doctor"
        Return b
    End Function

    Public Function Open(ByVal Path As String) As Browser
        Return Take(Client.GetAsync(SiteUrl & Path).Result)
    End Function

    ''' <summary>Presses a submit button by its name, or raises a control's postback event; changes are "name=value", or "name" to leave a field out.</summary>
    Public Function Click(ByVal Target As String, ParamArray Changes() As String) As Browser
        Return Post(Target, "", Changes)
    End Function

    Public Function Post(ByVal Target As String, ByVal Argument As String, ParamArray Changes() As String) As Browser
        ' Works on a copy of Fields so the changes apply to this post only; Take then rebuilds
        ' Fields from the answer.
        Dim form As New Dictionary(Of String, String)(Fields)
        ' A known submit button is sent as name=value, as a browser sends it. Any other target
        ' goes as __EVENTTARGET with its argument, the pair a script postback sends.
        If Buttons.ContainsKey(Target) Then
            form(Target) = Buttons(Target)
        Else
            form("__EVENTTARGET") = Target
            form("__EVENTARGUMENT") = Argument
        End If
        For Each change As String In Changes
            ' Splits at the first = only, so a value may itself hold =. "hidDoctor=" sends an
            ' empty value, while "hidDoctor" sends nothing at all.
            Dim parts() As String = change.Split(New Char() {"="c}, 2)
            If parts.Length = 1 Then form.Remove(parts(0)) Else form(parts(0)) = parts(1)
        Next
        Return Take(Client.PostAsync(Address, New FormUrlEncodedContent(form)).Result)
    End Function

    Private Function Take(ByVal Response As HttpResponseMessage) As Browser
        Html = Response.Content.ReadAsStringAsync().Result
        ' Any error status fails the test, with the page's text in the message.
        Assert.True(Response.IsSuccessStatusCode, CInt(Response.StatusCode) & " " & Html)
        ' Uses the address after any redirects, so the next post goes to the page actually shown.
        Address = Response.RequestMessage.RequestUri
        Fields.Clear()
        Buttons.Clear()
        For Each tag As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim name As String = Attribute(tag.Value, "name"), type As String = Attribute(tag.Value, "type")
            If name Is Nothing Then Continue For
            ' A checkbox or radio without a value posts "on", as browsers do; other inputs without
            ' one post empty text.
            Dim value As String = If(Attribute(tag.Value, "value"), If(type = "checkbox" OrElse type = "radio", "on", ""))
            If type = "submit" Then
                Buttons(name) = value
            ElseIf type = "button" Then
                Continue For
            ElseIf (type <> "checkbox" AndAlso type <> "radio") OrElse tag.Value.Contains("checked=""checked""") Then
                Fields(name) = value
            End If
        Next
        ' A select posts its selected option, or else its first one; Singleline lets the options
        ' span lines.
        For Each list As Match In Regex.Matches(Html, "<select[^>]*name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            ' The pattern expects selected="selected" to come just before value=.
            Dim chosen As Match = Regex.Match(list.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            If Not chosen.Success Then chosen = Regex.Match(list.Groups(2).Value, "<option value=""([^""]*)""")
            If chosen.Success Then Fields(list.Groups(1).Value) = WebUtility.HtmlDecode(chosen.Groups(1).Value)
        Next
        Return Me
    End Function

    Private Shared Function Attribute(ByVal Tag As String, ByVal Name As String) As String
        ' Requiring whitespace before the name keeps "name" from matching inside "data-name". An
        ' absent attribute gives Nothing, which Take uses to skip nameless inputs and to pick
        ' default values.
        Dim m As Match = Regex.Match(Tag, "\s" & Name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The medicine names in the grid, in order.</summary>
    Public Function Medicines() As List(Of String)
        ' Reads the grid's names from the label spans' ids, which may end in an extra numeric
        ' suffix.
        Return Regex.Matches(Html, "<span id=""grdMedicine_ctl\d+_lblMedicine(?:_\d+)?"">([^<]*)</span>").Cast(Of Match).Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()
    End Function

    ''' <summary>The field-name prefix (grdMedicine$ctlNN$) of the grid row that shows the medicine.</summary>
    Public Function Row(ByVal Medicine As String) As String
        ' The ctlNN part of the span id identifies the row, and the posted field names use $ where
        ' the ids use _.
        Dim m As Match = Regex.Match(Html, "<span id=""grdMedicine_(ctl\d+)_lblMedicine(?:_\d+)?"">" & Regex.Escape(Medicine) & "</span>")
        Assert.True(m.Success, Medicine & " is not in the grid")
        Return "grdMedicine$" & m.Groups(1).Value & "$"
    End Function

    ''' <summary>The favourites that are ticked in the grid.</summary>
    Public Function Ticked() As List(Of String)
        ' A medicine counts as ticked when its row's chkMark field is among the fields to post,
        ' that is, when Take found it checked.
        Return Medicines().Where(Function(name) Fields.ContainsKey(Row(name) & "chkMark")).ToList()
    End Function

    Public Function Text(ByVal Id As String) As String
        ' Returns the decoded, trimmed text between the tag with that id and the next <; a missing
        ' id gives "".
        Return WebUtility.HtmlDecode(Regex.Match(Html, "id=""" & Id & """[^>]*>([^<]*)<").Groups(1).Value).Trim()
    End Function

    Public Function PostJson(ByVal Path As String, ByVal Json As String) As String
        ' Bypasses Take, so Html and Fields stay as they were and the status is not checked.
        Dim response As HttpResponseMessage = Client.PostAsync(SiteUrl & Path, New StringContent(Json, System.Text.Encoding.UTF8, "application/json")).Result
        Return response.Content.ReadAsStringAsync().Result
    End Function
End Class
