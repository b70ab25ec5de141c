''' <summary>
''' Drives the medicine favourite page through a signed-in Browser: it clicks buttons with posted
''' form fields, then checks the listed medicines, the ticked rows, the warnings shown and the rows
''' stored in the favourite tables. Each test starts from the reset data, so counts such as the two
''' favourites of doctor T01 come from that data. A Browser keeps its page between clicks, so each
''' later click in a test posts against the page the earlier ones left. Row gives the field-name
''' prefix of a listed medicine, and field names such as chkMark are joined to it to address that
''' row's inputs.
''' </summary>
Public Class FavouriteTests
    Inherits SiteTest

    ''' <summary>
    ''' Reads one owner's favourite rows from the named table, ordered by item code and then consult
    ''' type. The assertions show each row as its nine columns joined by "|", with empty columns
    ''' left empty, e.g. M001|O|||||||admin.
    ''' </summary>
    Private Shared Function Favourites(ByVal Table As String, ByVal Owner As String) As List(Of String)
        Return Db.Rows("SELECT item_code, consult_type, uom_code, dosage, freq_code, period, period_type, remarks, user_code FROM " & Table &
                       " WHERE owner_code = '" & Owner & "' ORDER BY item_code, consult_type")
    End Function

    <Fact>
    Public Sub Search_ListsMedicinesWithTheDoctorsFavouritesOfTheConsultTypeAndTheirUOMs()
        Dim page As Browser = Browser.SignedIn("T01").Click("btnSearch", "txtMedicine=INJ")
        ' The search text INJ matches names holding "Injection" whatever their case, and the
        ' expected list is in alphabetical order.
        Assert.Equal({"Ceftriaxone 1g Injection", "Diclofenac 75mg Injection", "Gentamicin 80mg Injection", "Pantoprazole 40mg Injection",
                      "Paracetamol 1g Injection", "Ranitidine 50mg Injection"}, page.Medicines())
        ' Only the medicine already among T01's favourites of the default consult type comes up
        ' ticked.
        Assert.Equal({"Gentamicin 80mg Injection"}, page.Ticked())
        Dim row As String = page.Row("Gentamicin 80mg Injection")
        ' The ticked row's fields are filled from the stored favourite; the frequency shows its
        ' name in txtFrequency and its code in hidFrequencyCode.
        Assert.Equal({"VIAL", "2", "Twice daily", "BD", "3", "D", "Test remark"},
                     {"cmbUOM", "txtDosage", "txtFrequency", "hidFrequencyCode", "txtPeriod", "cmbPeriodType", "txtRemarks"}.Select(Function(f) page.Fields(row & f)))
        ' The Capsule unit is offered even though the search found only injections.
        Assert.Contains("<option value=""CAP"">Capsule</option>", page.Html)

        Assert.Equal({"Ceftriaxone 1g Injection"}, page.Click("btnSearch", "rbtnlConsultType=I").Ticked())
    End Sub

    <Fact>
    Public Sub Search_KeepsToTheChosenCategoryAndGroup()
        ' Category and group both narrow the search, so only syrups that are also antibiotics
        ' remain.
        Dim page As Browser = Browser.SignedIn("T01").Click("btnSearch", "hidMedCategory=SYR", "hdnMedGroup=ANTIB")
        Assert.Equal({"Amoxicillin Syrup 125mg/5ml", "Cefixime Syrup 50mg/5ml"}, page.Medicines())
    End Sub

    <Fact>
    Public Sub Search_WithNoDoctorOrDepartmentChosenAsksForOne()
        Dim page As Browser = Browser.SignedIn("T01")
        ' An empty doctor code is refused with a warning.
        Assert.Contains("ShowError('Warning','Please select a valid doctor')", page.Click("btnSearch", "hidDoctor=").Html)
        ' With the type switched to Department, the same check asks for a department; the page
        ' still lists no medicines after both.
        Assert.Contains("ShowError('Warning','Please select a valid department')", page.Click("btnViewFavourites", "hidtype=Department", "txtDoctor=").Html)
        Assert.Empty(page.Medicines())
    End Sub

    <Fact>
    Public Sub ViewFavourites_ShowsOnlyTheFavouritesOfTheDoctorOrDepartment()
        Dim page As Browser = Browser.SignedIn("T01")
        ' With nothing changed, the page shows T01's own favourites.
        Assert.Equal({"Gentamicin 80mg Injection"}, page.Click("btnViewFavourites").Medicines())
        ' Setting hidtype to Department with code TDEP lists that department's favourites instead.
        Assert.Equal({"Diclofenac 50mg Tablet"}, page.Click("btnViewFavourites", "hidtype=Department", "hidDoctor=TDEP", "txtDoctor=Test Department").Medicines())
        ' chkExtMed switches to the doctor's external-medicine favourites.
        Assert.Equal({"Calcium Tablet"}, page.Click("btnViewFavourites", "hidtype=Doctor", "hidDoctor=T01", "chkExtMed=on").Medicines())
    End Sub

    <Fact>
    Public Sub Save_StoresATickedRowAsTheDoctorsFavourite()
        Dim page As Browser = Browser.SignedIn("T01").Click("btnSearch", "txtMedicine=paracetamol 500")
        Dim row As String = page.Row("Paracetamol 500mg Tablet")
        ' Each field name carries the row prefix. No consult type is posted, so the favourite is
        ' stored under O.
        page.Click("btSave", row & "chkMark=on", row & "cmbUOM=TAB", row & "txtDosage=1.5", row & "hidFrequencyCode=TDS", row & "txtPeriod=5",
                   row & "cmbPeriodType=W", row & "txtRemarks=Don't skip")
        Assert.Contains("ShowSuccess();", page.Html)
        ' The stored user_code is admin, not the doctor's code, and the dosage keeps its decimal
        ' 1.5.
        Assert.Contains("M001|O|TAB|1.5|TDS|5|W|Don't skip|admin", Favourites("doctor_med_fav", "T01"))
        ' After saving, the list is shown again with the saved row ticked.
        Assert.Equal({"Paracetamol 500mg Tablet"}, page.Ticked())
    End Sub

    <Fact>
    Public Sub Save_UntickingRemovesOnlyThatFavourite()
        Dim page As Browser = Browser.SignedIn("T01").Click("btnViewFavourites")
        ' Posting chkMark with no value unticks the row, which deletes that favourite.
        page.Click("btSave", page.Row("Gentamicin 80mg Injection") & "chkMark")
        Assert.Equal({"M011|I|VIAL|1|OD|5|D||admin"}, Favourites("doctor_med_fav", "T01"))
        Assert.Equal(1, Favourites("doctor_extmed_fav", "T01").Count)
    End Sub

    <Fact>
    Public Sub Save_KeepsDepartmentAndExternalFavouritesInTheirOwnLists()
        ' Searching under Department with TDEP sends the save to the department's table.
        Dim page As Browser = Browser.SignedIn("T01").Click("btnSearch", "hidtype=Department", "hidDoctor=TDEP", "txtMedicine=Paracetamol 500")
        page.Click("btSave", page.Row("Paracetamol 500mg Tablet") & "chkMark=on")
        ' The ticked row is added with only code, type and user filled, beside the department's
        ' existing M003; the doctor's two rows are untouched.
        Assert.Equal({"M001|O|||||||admin", "M003|O|TAB|1|TDS||||admin"}, Favourites("dept_med_fav", "TDEP"))
        Assert.Equal(2, Favourites("doctor_med_fav", "T01").Count)

        ' The same page switches back to the doctor and to external medicines, whose codes are
        ' numeric.
        page.Click("btnSearch", "hidtype=Doctor", "hidDoctor=T01", "chkExtMed=on", "txtMedicine=zinc")
        page.Click("btSave", page.Row("Zinc Syrup") & "chkMark=on", "rbtnlConsultType=I")
        Assert.Equal({"103|O|TAB|1|OD||||admin", "104|I|||||||admin"}, Favourites("doctor_extmed_fav", "T01"))
    End Sub

    <Fact>
    Public Sub Save_AsksForThePeriodTypeOfATickedRowWithAPeriodAndForRows()
        Dim page As Browser = Browser.SignedIn("T01").Click("btnSearch", "txtMedicine=paracetamol 500")
        ' A period of 3 with no period type fails the check.
        page.Click("btSave", page.Row("Paracetamol 500mg Tablet") & "chkMark=on", page.Row("Paracetamol 500mg Tablet") & "txtPeriod=3")
        Assert.Contains("ShowError('Warning','Select Period Type.')", page.Html)
        ' The refused save stores nothing, so only the two favourites from the reset data remain.
        Assert.Equal(2, Favourites("doctor_med_fav", "T01").Count)

        ' A fresh page with no search has no rows to save.
        Assert.Contains("ShowError('Warning','Medicine not found.')", Browser.SignedIn("T01").Click("btSave").Html)
    End Sub

    <Fact>
    Public Sub Save_FailureIsLoggedAndShown()
        ' The site's log is four folders up from the test output, under build/site/Logs.
        Dim log As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "build", "site", "Logs", "ErrorLog.txt")
        ' Only text written after this length is searched, so entries from earlier runs can't
        ' satisfy the check; with no file the offset is 0.
        Dim before As Long = If(IO.File.Exists(log), New IO.FileInfo(log).Length, 0)
        Dim page As Browser = Browser.SignedIn("T01").Click("btnSearch", "txtMedicine=paracetamol 500")
        ' The unknown frequency code NOPE makes the store fail inside MedicineSave.
        page.Click("btSave", page.Row("Paracetamol 500mg Tablet") & "chkMark=on", page.Row("Paracetamol 500mg Tablet") & "hidFrequencyCode=NOPE")
        Assert.Contains("ShowError('Warning','Failed to Save Medicine Favourites.')", page.Html)
        Assert.Contains("Method : MedicineSave", IO.File.ReadAllText(log).Substring(CInt(before)))
        ' Nothing from the failed save is kept.
        Assert.Equal(2, Favourites("doctor_med_fav", "T01").Count)
    End Sub

    <Fact>
    Public Sub Paging_SavesThePageLeftThenShowsTheNext()
        Dim page As Browser = Browser.SignedIn("T01").Click("btnSearch")
        ' The grid shows ten medicines a page.
        Assert.Equal(10, page.Medicines().Count)
        ' The grid's Page$2 event is posted together with a ticked row from page 1, so the tick is
        ' saved before page 2 shows.
        page.Post("grdMedicine", "Page$2", page.Row("Aceclofenac 100mg Tablet") & "chkMark=on")
        Assert.Contains("M015|O|||||||admin", Favourites("doctor_med_fav", "T01"))
        ' Page 2 opens with the eleventh medicine.
        Assert.Equal("Diclofenac 75mg Injection", page.Medicines()(0))
    End Sub

    <Fact>
    Public Sub CopyDoctorFavourite_GivesTheToDoctorEachFavouriteUnderItsConsultType()
        Dim page As Browser = Browser.SignedIn("T01").Click("btCopy")
        ' btCopy opens the copy panel with its from-doctor box.
        Assert.Contains("id=""txtCopyDocFrom""", page.Html)
        ' Copies every favourite of T01 to T03.
        page.Click("btTrnsfer", "hidCopyDocFrom=T01", "hidCopyDocTo=T03", "txtCopyDocTo=Test Doctor Three")
        Assert.Contains("ShowSuccess();", page.Html)
        Assert.Equal(Favourites("doctor_med_fav", "T01"), Favourites("doctor_med_fav", "T03"))
        ' The first six characters are the item code and consult type, e.g. M011|I, showing that
        ' each copied favourite keeps its own type.
        Assert.Equal({"M011|I", "M014|O"}, Favourites("doctor_med_fav", "T03").Select(Function(r) r.Substring(0, 6)))
        ' After the copy the page switches to T03, whose list under the default consult type holds
        ' only Gentamicin.
        Assert.Equal("T03", page.Fields("hidDoctor"))
        Assert.Equal({"Gentamicin 80mg Injection"}, page.Medicines())
    End Sub

    <Fact>
    Public Sub Clear_GoesBackToTheStartWithTheSignedInDoctor()
        Dim page As Browser = Browser.SignedIn("T01").Click("btnSearch", "txtMedicine=inj", "hidDoctor=T02", "txtDoctor=Test Doctor Two")
        ' Cancel clears the search and puts back the signed-in doctor, even after another doctor
        ' was chosen.
        page.Click("btnCancel")
        Assert.Empty(page.Medicines())
        Assert.Equal("", page.Fields("txtMedicine"))
        Assert.Equal("Test Doctor One", page.Fields("txtDoctor"))
        Assert.Equal("T01", page.Fields("hidDoctor"))
    End Sub
End Class
