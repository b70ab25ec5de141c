<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Every test starts from TestData.sql in the site's data base.</summary>
Public MustInherit Class SiteTest
    ''' <summary>
    ''' xUnit builds a new instance for every test, so the database is reset before each one. The
    ''' assembly attribute keeps tests from running at once on that shared data.
    ''' </summary>
    Protected Sub New()
        Db.Reset()
    End Sub
End Class

Public Class PageTests
    Inherits SiteTest

    <Fact>
    Public Sub OpenPage_SendsToSignInFirstThenShowsTheSignedInDoctor()
        ' Without signing in, opening the page ends on the sign-in page.
        Assert.Equal("/Login.aspx", New Browser().Open(Browser.PageUrl).Address.AbsolutePath)

        Dim page As Browser = Browser.SignedIn("T01")
        Assert.Equal(Browser.PageUrl, page.Address.AbsolutePath)
        Assert.Equal("Medicine Favourite", page.Text("lblTitle"))
        Assert.Equal("Test Doctor One", page.Fields("txtDoctor"))
        Assert.Equal("T01", page.Fields("hidDoctor"))
    End Sub

    <Fact>
    Public Sub ConvertToDate_ReadsDayMonthYearAndLeavesTheDateAloneOnABadText()
        Dim gen As New GenFunction
        Dim value As Date = #1/2/2000#
        ' The text is trimmed and read day first, so 05/03/2026 becomes 5 March.
        Assert.True(gen.ConvertToDate(" 05/03/2026 ", value))
        Assert.Equal(#3/5/2026#, value)
        ' Text not in day/month/year form, or a date that doesn't exist such as 31 February,
        ' returns False and leaves value as the last good date.
        Assert.False(gen.ConvertToDate("2026-03-07", value))
        Assert.False(gen.ConvertToDate("31/02/2026", value))
        Assert.Equal(#3/5/2026#, value)
    End Sub

    <Fact>
    Public Sub Retrieve_ReturnsOnlyTheDoctorsThatMatch()
        Dim one As New Criteria
        one.Add("DoCode", "=", "T02", "")
        ' DoCode = T02 returns just that doctor, whose name is stored in capitals.
        Assert.Equal({"TEST DOCTOR TWO"}, New DoctorBLL().Retrieve(one).Select(Function(d) d.DocName))

        Dim none As New Criteria
        ' A value holding quotes is compared as a whole code, so it matches no doctor.
        none.Add("DoCode", "=", "T02' OR 'a' = 'a", "")
        Assert.Empty(New DoctorBLL().Retrieve(none))
    End Sub

    <Fact>
    Public Sub AddToLogFile_AppendsTimeMessageAndExceptionToTheLogFolder()
        ' The log goes to TestLogs under the test output folder, and deleting it first leaves only
        ' this test's entries.
        Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestLogs", "ErrorLog.txt")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim gen As New GenFunction
        gen.AddToLogFile("Method : first", New InvalidOperationException("no medicine"))
        gen.AddToLogFile("Method : second", New ArgumentException("bad date"))

        Dim text As String = IO.File.ReadAllText(file)
        ' Each entry starts with a yyyy-MM-dd HH:mm:ss time before the message.
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d Method : first", text)
        Assert.Contains("System.InvalidOperationException: no medicine", text)
        ' Entries are appended in call order.
        Assert.True(text.IndexOf("Method : first") < text.IndexOf("Method : second"))
        Assert.Contains("System.ArgumentException: bad date", text)
    End Sub
End Class
