''' <summary>
''' Checks the lookup handler, which answers a kind and a text with a JSON list of code and name
''' pairs whose names hold the text. Lookup flattens each answer to comma-joined code=name pairs, so
''' each test compares one string.
''' </summary>
Public Class LookupTests
    Inherits SiteTest

    Private Shared Function Lookup(ByVal Kind As String, ByVal Text As String) As String
        ' The text is escaped so that spaces, quotes and % reach the handler unchanged.
        Dim json As String = New Browser().Open("/EMR/Lookup.ashx?kind=" & Kind & "&text=" & Uri.EscapeDataString(Text)).Html
        Dim items = New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, String)))(json)
        ' An empty list gives an empty string.
        Return String.Join(",", items.Select(Function(item) item("code") & "=" & item("name")))
    End Function

    <Fact>
    Public Sub Lookup_AnswersTheNamesOfEachKindThatHoldTheText()
        ' Matching ignores case, and the two doctors come back THREE before TWO.
        Assert.Equal("T03=TEST DOCTOR THREE,T02=TEST DOCTOR TWO", Lookup("doctor", "test doctor t"))
        Assert.Equal("TDEP=Test Department", Lookup("department", "TEST dep"))
        Assert.Equal("SYR=Syrups", Lookup("category", "syr"))
        Assert.Equal("ANTIB=Antibiotics", Lookup("group", "biot"))
        Assert.Equal("BD=Twice daily", Lookup("frequency", "twice"))
    End Sub

    <Fact>
    Public Sub Lookup_AnswersAnEmptyListForUnknownTextOrKind()
        Assert.Equal("", Lookup("doctor", "no such doctor"))
        ' Text full of quotes is matched as plain text and finds nothing.
        Assert.Equal("", Lookup("doctor", "%' OR '1' = '1"))
        ' An unknown kind answers an empty list.
        Assert.Equal("", Lookup("patient", "test"))
    End Sub
End Class
