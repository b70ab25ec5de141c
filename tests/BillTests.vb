''' <summary>
''' Drives the page's copy-from-bill dialog end to end through Browser against the running site and
''' its test data. The tests check the dialog's opening and hospital list, the counts that its
''' search and the GetCount web method report, and the favourites its save leaves in doctor_med_fav.
''' Counts posts GetCount's JSON directly and returns the raw answer. Json builds the exact expected
''' answer, with every count quoted. Favourites reads back doctor T01's saved item codes for one
''' consult type, so each save can be checked in the data base.
''' </summary>
Public Class BillTests
    Inherits SiteTest

    ''' <summary>
    ''' Uses a new Browser that has not signed in. The dates go as dd/MM/yyyy text and cbox as
    ''' "true" or "false".
    ''' </summary>
    Private Shared Function Counts(ByVal FromDate As String, ByVal ToDate As String, ByVal Hospital As String, ByVal Include As Boolean) As String
        Return New Browser().PostJson(Browser.PageUrl & "/GetCount", "{""paramData"":{""fromdate"":""" & FromDate & """,""todate"":""" & ToDate &
                                      """,""clinic"":""" & Hospital & """,""usercode"":""T01"",""cbox"":""" & Include.ToString().ToLower() & """}}")
    End Function

    ''' <summary>
    ''' The comparison is of whole strings, so key order and quoting must match the answer exactly;
    ''' d is the wrapper around a web method's result.
    ''' </summary>
    Private Shared Function Json(ByVal Billed As Integer, ByVal OP As Integer, ByVal IP As Integer, ByVal Total As Integer) As String
        Return "{""d"":{""BILLEDCOUNT"":""" & Billed & """,""OPCOUNT"":""" & OP & """,""IPCOUNT"":""" & IP & """,""TotalCount"":""" & Total & """}}"
    End Function

    ''' <summary>
    ''' Ordered, comma-joined codes such as "M001,M002,M011"; with no rows the result is "".
    ''' </summary>
    Private Shared Function Favourites(ByVal ConsultType As String) As String
        Return String.Join(",", Db.Rows("SELECT item_code FROM doctor_med_fav WHERE owner_code = 'T01' AND consult_type = '" & ConsultType & "' ORDER BY item_code"))
    End Function

    <Fact>
    Public Sub CopyFromBill_OpensWithTheUsersHospitalsAndTheSessionsHospitalChosen()
        Dim page As Browser = Browser.SignedIn("T01").Click("btnbillmapping")
        Assert.Contains("BillWiseMedFavorites();", page.Html)
        Assert.Contains("<option value=""0"">ALL</option>", page.Html)
        ' The session's hospital (H01 by default in SignedIn) comes selected after the ALL entry,
        ' whose value is 0.
        Assert.Matches("<option selected=""selected"" value=""H01"">City Hospital</option>\s*<option value=""H02"">Lake View Hospital</option>\s*</select>", page.Html)

        ' With hidDoctor cleared, the dialog refuses to open and shows a warning.
        Assert.Contains("ShowError('Warning','Please select a valid doctor')", page.Click("btnbillmapping", "hidDoctor=").Html)
    End Sub

    <Fact>
    Public Sub CopyFromBill_Search_ShowsTheBilledCounts()
        Dim page As Browser = Browser.SignedIn("T01").Click("btnbillmapping")
        ' Over 10 to 20 January in all hospitals: 4 medicines were billed, 3 on OP and 2 on IP
        ' visits, so one was billed on both (3 + 2 − 4). With favourites included the total is 5,
        ' so one present favourite was not billed.
        page.Click("btnshowfavlst", "txtfromDate=10/01/2026", "txttoDate=20/01/2026", "DdlHospital=0", "chkincludemedfav=on")
        Assert.Contains("ShowMedicine();", page.Html)
        Assert.Equal({"4", "3", "2", "5"}, {"lblmedifavcount", "lblopcount", "lblipcount", "lblmedifavprevcount"}.Select(Function(id) page.Text(id)))

        page.Click("btnshowfavlst", "txtfromDate=21/01/2026", "txttoDate=20/01/2026")
        Assert.Contains("ShowError('Warning','From Date should be less than or equal to To Date')", page.Html)
    End Sub

    <Fact>
    Public Sub GetCount_AnswersTheCountsAsJson()
        Assert.Equal(Json(3, 2, 2, 4), Counts("10/01/2026", "20/01/2026", "H01", True))
    End Sub

    <Fact>
    Public Sub GetCount_CountsBothEndsOfTheRangeEachHospitalAndEachVisitType()
        ' Both ends of the range count. Day 10 alone gives 2 OP medicines, day 20 alone gives 1,
        ' and the days between give 2 IP. The whole range gives only 4, so one medicine appears in
        ' two of those parts. H02 alone holds 1 of them.
        Assert.Equal(Json(2, 2, 0, 2), Counts("10/01/2026", "10/01/2026", "0", False))
        Assert.Equal(Json(1, 1, 0, 1), Counts("20/01/2026", "20/01/2026", "0", False))
        Assert.Equal(Json(2, 0, 2, 2), Counts("11/01/2026", "19/01/2026", "0", False))
        Assert.Equal(Json(4, 3, 2, 4), Counts("10/01/2026", "20/01/2026", "0", False))
        Assert.Equal(Json(1, 1, 0, 1), Counts("10/01/2026", "20/01/2026", "H02", False))
        Assert.Equal(Json(4, 3, 2, 5), Counts("10/01/2026", "20/01/2026", "0", True))
    End Sub

    <Fact>
    Public Sub CopyFromBill_Save_MakesTheBilledMedicinesTheFavouritesOfTheConsultType()
        Dim page As Browser = Browser.SignedIn("T01", "H01").Click("btnbillmapping")
        ' A save without cbox for the dialog's default consult type, O as the result shows, makes
        ' M001, M002 and M011 the OP favourites. M011 also stays an IP favourite, because only
        ' favourites of the saved type are dropped.
        page.Click("BtnFavorite", "fdate=10/01/2026", "tdate=20/01/2026", "cbox=false")
        Assert.Contains("ShowSuccess();", page.Html)
        Assert.Equal("0", page.Text("lblmedifavcount"))
        Assert.Equal("M001,M002,M011", Favourites("O"))
        Assert.Equal("M011", Favourites("I"))

        ' A range from 21 January with an empty To date leaves M009 as the only OP favourite.
        page.Click("BtnFavorite", "fdate=21/01/2026", "tdate=", "cbox=false")
        Assert.Equal("M009", Favourites("O"))
    End Sub

    <Fact>
    Public Sub CopyFromBill_Save_KeepsPresentFavouritesOnlyWhenIncluded()
        Dim page As Browser = Browser.SignedIn("T01", "H02").Click("btnbillmapping")
        ' With cbox=true and type I, M006 joins the existing IP favourite M011, and OP favourite
        ' M014 is untouched. M011's row keeps its unit, dosage, frequency and period, because
        ' SaveBillWiseMedFav's insert does nothing on a conflict.
        page.Click("BtnFavorite", "fdate=10/01/2026", "tdate=20/01/2026", "cbox=true", "rbtnlConsultType=I")
        Assert.Equal("M006,M011", Favourites("I"))
        Assert.Equal("M014", Favourites("O"))
        Assert.Equal("VIAL|1|OD|5", Db.Rows("SELECT uom_code, dosage, freq_code, period FROM doctor_med_fav WHERE owner_code = 'T01' AND item_code = 'M011'")(0))

        ' Without cbox, the IP favourites not billed in the range are removed, leaving only M006.
        page.Click("BtnFavorite", "fdate=10/01/2026", "tdate=20/01/2026", "cbox=false", "rbtnlConsultType=I")
        Assert.Equal("M006", Favourites("I"))
    End Sub
End Class
