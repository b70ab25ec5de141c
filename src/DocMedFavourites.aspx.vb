Imports System.Data
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Public Class DocMedFavourites
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' On the first GET this checks the session, fills the doctor box from the session's DoCode and
    ''' binds an empty grid, so the page opens with no medicines until a search or favourites view
    ''' is asked for.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objGenFun As GenFunction
        ' Runs on every request, postbacks included, so the client-side Selection() setup is
        ' re-applied after each server round trip.
        RunScript("Selection();")
        If Not IsPostBack Then


            objGenFun = New GenFunction
            objGenFun.CheckSession()

            lblTitle.InnerHtml = "Medicine Favourite"

            ' This inner check is always true here because the outer block already excludes
            ' postbacks.
            If Not IsPostBack Then
                Dim dt As DataTable
                dt = New DataTable
                ' The hidden field carries the code of the selected doctor or department; the
                ' other handlers read it to tell whether a valid choice was made, since the text
                ' box alone can hold typed text that was never chosen.
                hidDoctor.Value = Session("DoCode")
                If Session("DoCode") <> "" Then
                    Dim Criteria As Criteria
                    Dim dobj As New Cylaza.Mediware.CAS.Domain.DoctorBLL
                    Dim Doctor As New Cylaza.Mediware.CAS.Core.DoctorDto
                    Criteria = New Criteria()
                    Criteria.Add("DoCode", "=", Session("DoCode"), "")
                    ' Only the first DoctorDto returned for the code is used; its name is shown in
                    ' proper case, so a stored name in capitals displays with each word
                    ' capitalised.
                    Doctor = dobj.Retrieve(Criteria)(0)
                    txtDoctor.Value = StrConv(Doctor.DocName, VbStrConv.ProperCase)
                End If

                ' Binding an empty DataTable gives the grid its empty state, so the template rows
                ' and RowDataBound do not run on first load.
                grdMedicine.DataSource = dt
                grdMedicine.DataBind()
                txtDoctor.Focus()
            End If
            SubHd.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Registers a JavaScript snippet for the current response, in full or partial postbacks alike;
    ''' with addScriptTag the snippet is wrapped in a jQuery document-ready handler so it runs only
    ''' after the DOM is built.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key joins the time to the second with a random number, so several calls in one
        ' request get different keys and each block is emitted; a repeated key would register only
        ' once.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Shows the selected doctor's or department's favourites: it leaves copy mode, returns to the
    ''' first page and calls loadMedicine with bFavourite True.
    ''' </summary>
    Protected Sub btnViewFavourites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewFavourites.ServerClick

        Dim dt As DataTable
        dt = New DataTable
        divCopy.Visible = False
        btCopy.Visible = True
        ' Reset to page 0 because the new result set may have fewer pages than the page currently
        ' shown.
        grdMedicine.PageIndex = 0
        btSave.Visible = True
        btnTempButton.Visible = True
        ' Both the visible name and the hidden code must be set; a name typed without picking from
        ' the list leaves the code empty and the grid is cleared.
        If txtDoctor.Value = "" Or hidDoctor.Value = "" Then
            grdMedicine.DataSource = dt
            grdMedicine.DataBind()
            txtDoctor.Focus()
            ' The warning wording follows hidtype; if hidtype is neither "Doctor" nor
            ' "Department", the grid is cleared with no message.
            If hidtype.Value.Trim = "Doctor" Then
                RunScript("ShowError('Warning','Please select a valid doctor');")
            ElseIf hidtype.Value.Trim = "Department" Then
                RunScript("ShowError('Warning','Please select a valid department');")
            End If
        Else
            loadMedicine(True)
        End If

    End Sub
    ''' <summary>
    ''' Fills grdMedicine for the code in hidDoctor, picking one of four MedicineBLL queries by
    ''' hidtype (doctor or department) and chkExtMed (external or internal items). bFavourite is
    ''' stored in hidFav so paging and saving can later reload the same view. With an empty code
    ''' nothing is bound and the grid keeps what it had. When hidtype matches neither value, the
    ''' empty table is bound. Errors are logged and shown as a warning, returning False.
    ''' </summary>
    Private Function loadMedicine(ByVal bFavourite As Boolean) As Boolean

        Dim objBLLMedicine As New Cylaza.Mediware.CAS.Domain.MedicineBLL
        Dim dtMedicineList As New DataTable

        ' Stored as the text "True" or "False", which CBool turns back into the flag in the page
        ' and save handlers.
        hidFav.Value = CStr(bFavourite)
        Try
            If hidDoctor.Value <> "" Then
                If hidtype.Value.Trim = "Doctor" Then
                    ' The external branch takes only the consult type and the txtMedicine search
                    ' text; the internal branch also filters by medicine category and group.
                    If chkExtMed.Checked = True Then
                        dtMedicineList = objBLLMedicine.GetExternalMedicineItems("MEDICINE", hidDoctor.Value, bFavourite, rbtnlConsultType.SelectedValue, txtMedicine.Value, True, False)
                    Else
                        'New Parameter hdnMedGroup.Value
                        dtMedicineList = objBLLMedicine.GetMedicineItems(hidDoctor.Value, bFavourite, rbtnlConsultType.SelectedValue, "", txtMedicine.Value, , hidMedCategory.Value, True, , True, , False, True, , , , , , , , hdnMedGroup.Value)
                    End If
                ElseIf hidtype.Value.Trim = "Department" Then
                    If chkExtMed.Checked = True Then
                        dtMedicineList = objBLLMedicine.GetExternalMedicineItemsDept("MEDICINE", hidDoctor.Value, bFavourite, rbtnlConsultType.SelectedValue, txtMedicine.Value, True, False)
                    Else
                        dtMedicineList = objBLLMedicine.GetMedicineItemsDept(hidDoctor.Value, bFavourite, rbtnlConsultType.SelectedValue, "", txtMedicine.Value, , hidMedCategory.Value, True, , True, , False, True, , hdnMedGroup.Value)
                    End If
                End If
                ' hidHeight is set on the client; page size changes only when it parses above 1,
                ' so "15" gives 15 rows per page, while empty or "1" keeps the grid's current
                ' PageSize.
                If dtMedicineList.Rows.Count > 0 Then
                    If Val(hidHeight.Value) > 1 Then
                        grdMedicine.PageSize = CInt(Val(hidHeight.Value))
                    End If
                    grdMedicine.DataSource = dtMedicineList
                    grdMedicine.DataBind()
                Else
                    grdMedicine.DataSource = dtMedicineList
                    grdMedicine.DataBind()
                End If
            End If
            ' Reached also when hidDoctor is empty, so True means no exception was thrown, not
            ' that rows were found.
            loadMedicine = True
        Catch ex As Exception
            Dim objLog As New GenFunction
            objLog.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            RunScript("ShowError('Warning','Failed to Load Medicine.');")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same checks and mode reset as the favourites view, but loads with bFavourite False, so the
    ''' grid lists medicines matching the filters rather than only saved favourites.
    ''' </summary>
    Protected Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.ServerClick

        Dim dt As DataTable
        dt = New DataTable
        divCopy.Visible = False
        btCopy.Visible = True
        grdMedicine.PageIndex = 0
        btSave.Visible = True
        btnTempButton.Visible = True
        If txtDoctor.Value = "" Or hidDoctor.Value = "" Then
            grdMedicine.DataSource = dt
            grdMedicine.DataBind()
            txtDoctor.Focus()
            If hidtype.Value.Trim = "Doctor" Then
                RunScript("ShowError('Warning','Please select a valid doctor');")
            ElseIf hidtype.Value.Trim = "Department" Then
                RunScript("ShowError('Warning','Please select a valid department');")
            End If
        Else
            loadMedicine(False)
        End If
    End Sub

    ''' <summary>
    ''' Runs for every grid row, header and footer included, and reloads the unit list from
    ''' MedicineBLL on each call. Data rows get the unit dropdown bound and preselected from hidUOM;
    ''' any row that has a hidPeriodType field gets its period dropdown set from that code.
    ''' </summary>
    Protected Sub grdMedicine_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grdMedicine.RowDataBound
        Dim dtUOM As New DataTable
        Dim objBLLMed As New Cylaza.Mediware.CAS.Domain.MedicineBLL
        dtUOM = objBLLMed.GetUOM()
        Dim hidPeriod As HtmlInputHidden
        Dim hidUOM As HtmlInputHidden
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim cmbUOM As DropDownList = DirectCast(e.Row.FindControl("cmbUOM"), DropDownList)
            hidUOM = DirectCast(e.Row.FindControl("hidUOM"), HtmlInputHidden)
            cmbUOM.DataSource = dtUOM
            cmbUOM.DataTextField = "UNC_ALIAS"
            cmbUOM.DataValueField = "UN_CODE"
            ' An empty unit code is treated as "0", the value the save code reads as no unit
            ' chosen.
            If hidUOM.Value = "" Then
                hidUOM.Value = "0"
            End If
            ' SelectedValue is set before DataBind so the dropdown applies it once its items
            ' exist; a value missing from the list makes DataBind throw, and the catch logs it so
            ' the row still renders.
            Try
                cmbUOM.SelectedValue = hidUOM.Value
                cmbUOM.DataBind()
            Catch ex As Exception
                Dim objLog As New GenFunction
                objLog.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            End Try
        End If

        Dim cmbPeriodType As DropDownList = DirectCast(e.Row.FindControl("cmbPeriodType"), DropDownList)
        hidPeriod = DirectCast(e.Row.FindControl("hidPeriodType"), HtmlInputHidden)
        ' Header and footer rows have no hidPeriodType, so FindControl returns Nothing and this
        ' block is skipped for them.
        If Not IsNothing(hidPeriod) Then
            If hidPeriod.Value = "" Then
                cmbPeriodType.SelectedIndex = 0
            Else
                ' Maps the stored code to a fixed position in cmbPeriodType, so the dropdown items
                ' must stay in this order: index 0 for none, then H, D, W, M, Y. Any other code
                ' leaves the dropdown's default selection.
                Select Case hidPeriod.Value
                    Case "H"
                        cmbPeriodType.SelectedIndex = 1
                    Case "D"
                        cmbPeriodType.SelectedIndex = 2
                    Case "W"
                        cmbPeriodType.SelectedIndex = 3
                    Case "M"
                        cmbPeriodType.SelectedIndex = 4
                    Case "Y"
                        cmbPeriodType.SelectedIndex = 5
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the rows on the current page before moving, because only the visible page's controls
    ''' exist; if the save fails the grid stays on the current page so the entries are not lost.
    ''' </summary>
    Protected Sub grdMedicine_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdMedicine.PageIndexChanging
        If MedicineSave() Then
            grdMedicine.PageIndex = e.NewPageIndex
            ' Reloads in the same mode (favourites or search) that produced the grid, as kept in
            ' hidFav.
            loadMedicine(CBool(hidFav.Value))
        End If
    End Sub

    ''' <summary>
    ''' Saves the edited rows of the current page and reloads them; nothing is saved while the copy
    ''' panel is open, since btCopy is hidden in that mode.
    ''' </summary>
    Protected Sub btSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.Click

        Dim dt As DataTable
        dt = New DataTable
        If txtDoctor.Value = "" Or hidDoctor.Value = "" Then
            grdMedicine.DataSource = dt
            grdMedicine.DataBind()
            txtDoctor.Focus()
            If hidtype.Value.Trim = "Doctor" Then
                RunScript("ShowError('Warning','Please select a valid doctor');")
            ElseIf hidtype.Value.Trim = "Department" Then
                RunScript("ShowError('Warning','Please select a valid department');")
            End If
        Else
            If grdMedicine.Rows.Count > 0 Then
                If btCopy.Visible = True Then
                    If MedicineSave() Then
                        loadMedicine(CBool(hidFav.Value))
                        ' The success message is shown only after the save succeeded; on failure
                        ' MedicineSave has already registered its own warning.
                        RunScript("ShowSuccess();")
                    End If
                    divCopy.Visible = False
                    btCopy.Visible = True
                End If
            Else
                grdMedicine.DataSource = dt
                grdMedicine.DataBind()
                RunScript("ShowError('Warning','Medicine not found.');")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches to copy mode: all selections are cleared, the grid is emptied, and the save and
    ''' selection controls are hidden so only the copy-from and copy-to inputs remain.
    ''' </summary>
    Protected Sub btCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCopy.Click
        Dim dt As DataTable

        dt = New DataTable
        txtCopyDocFrom.Focus()
        hidCopyDocFrom.Value = String.Empty
        hidCopyDocTo.Value = String.Empty
        txtDoctor.Value = String.Empty
        hidDoctor.Value = String.Empty
        txtMedCategory.Value = String.Empty
        hidMedCategory.Value = String.Empty
        txtMedicine.Value = String.Empty
        grdMedicine.DataSource = dt
        grdMedicine.DataBind()
        divCopy.Visible = True
        btCopy.Visible = False
        btSave.Visible = False
        btnTempButton.Visible = False
        SubHd.Visible = False
        DivLeftSelection.Visible = False
        btnbillmapping.Visible = False

    End Sub

    ''' <summary>
    ''' Leaves copy mode by undoing btCopy_Click and clearing every filter, then restores the
    ''' session's own doctor as the selection, as on first load.
    ''' </summary>
    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.ServerClick
        Dim dt As DataTable
        dt = New DataTable
        grdMedicine.DataSource = dt
        grdMedicine.DataBind()
        divCopy.Visible = False
        btCopy.Visible = True
        btSave.Visible = True
        btnTempButton.Visible = True
        SubHd.Visible = True
        txtMedicine.Value = ""
        txtMedCategory.Value = ""
        hidMedCategory.Value = ""
        DivLeftSelection.Visible = True
        btnbillmapping.Visible = True
        txtCopyDocFrom.Value = ""
        txtCopyDocTo.Value = ""
        hidCopyDocTo.Value = ""
        hidCopyDocFrom.Value = ""
        txtMedGroup.Value = ""
        hdnMedGroup.Value = ""
        If Session("DoCode") <> "" Then
            hidDoctor.Value = CStr(Session("DoCode"))
            Dim Criteria As Criteria
            Dim dobj As New Cylaza.Mediware.CAS.Domain.DoctorBLL
            Dim Doctor As New Cylaza.Mediware.CAS.Core.DoctorDto
            Criteria = New Criteria()
            Criteria.Add("DoCode", "=", Session("DoCode"), "")
            Doctor = dobj.Retrieve(Criteria)(0)
            txtDoctor.Value = StrConv(Doctor.DocName, VbStrConv.ProperCase)
        End If

        txtDoctor.Focus()

    End Sub

    ''' <summary>
    ''' Builds one MedicineDto per row on the current grid page from that row's controls and saves
    ''' the list in a single call, by doctor or by department per hidtype. A checked row whose
    ''' period is above zero but has no period type stops the whole save and returns False, so no
    ''' row of the page is written. When hidtype is neither value nothing is saved, yet True is
    ''' returned.
    ''' </summary>
    Function MedicineSave() As Boolean
        Try
            Dim MedicineCollection As New List(Of MedicineDto)
            Dim MedicineDto As MedicineDto
            Dim chk As HtmlInputCheckBox
            Dim objBLLMed As New Cylaza.Mediware.CAS.Domain.MedicineBLL
            Dim i As Integer
            Dim cmbUOM As DropDownList
            Dim cmbPeriodType As DropDownList
            With grdMedicine
                For i = 0 To grdMedicine.Rows.Count - 1
                    MedicineDto = New MedicineDto
                    chk = DirectCast(.Rows(i).FindControl("chkMark"), HtmlInputCheckBox)
                    ' Unchecked rows are still sent with Favourites False, so the save call sees
                    ' every row on the page and can clear a favourite that was unticked.
                    MedicineDto.Favourites = chk.Checked
                    If chkExtMed.Checked = True Then
                        ' External items carry an integer code, so hidItemCode must hold a number
                        ' here; internal items keep the code as text.
                        MedicineDto.ExternalMedicineCode = CInt(DirectCast(.Rows(i).FindControl("hidItemCode"), HtmlInputHidden).Value)
                    Else
                        MedicineDto.MedicineCode = DirectCast(.Rows(i).FindControl("hidItemCode"), HtmlInputHidden).Value
                    End If
                    MedicineDto.FrequencyCode = DirectCast(.Rows(i).FindControl("hidFrequencyCode"), HtmlInputHidden).Value
                    MedicineDto.DoctorCode = hidDoctor.Value
                    MedicineDto.Remarks = DirectCast(.Rows(i).FindControl("txtRemarks"), HtmlInputText).Value
                    ' Val reads the leading number, so "7" or "7 days" both give 7, while "", "0"
                    ' or "abc" give 0 and are stored as an empty period.
                    MedicineDto.Period = IIf(Val(DirectCast(.Rows(i).FindControl("txtPeriod"), HtmlInputText).Value) = 0, "", Val(DirectCast(.Rows(i).FindControl("txtPeriod"), HtmlInputText).Value))
                    MedicineDto.Dosage = DirectCast(.Rows(i).FindControl("txtDosage"), HtmlInputText).Value
                    MedicineDto.ConsultType = rbtnlConsultType.SelectedValue
                    cmbUOM = DirectCast(.Rows(i).FindControl("cmbUOM"), DropDownList)
                    ' "0" means no unit chosen; UnCode and DefaultUOMCode are then left at their
                    ' DTO defaults.
                    If cmbUOM.SelectedItem.Value <> "0" Then
                        MedicineDto.UnCode = cmbUOM.SelectedItem.Value
                        MedicineDto.DefaultUOMCode = cmbUOM.SelectedItem.Value
                    End If
                    cmbPeriodType = DirectCast(.Rows(i).FindControl("cmbPeriodType"), DropDownList)
                    ' A chosen period type is kept only when a period was entered; with no period
                    ' the type is blanked so a type is never saved alone.
                    If cmbPeriodType.SelectedItem.Value <> "0" Then
                        If MedicineDto.Period <> String.Empty Then
                            MedicineDto.PeriodType = cmbPeriodType.SelectedItem.Value
                        Else
                            MedicineDto.PeriodType = ""
                        End If
                    ElseIf chk.Checked Then
                        If Val(MedicineDto.Period) > 0 Then
                            cmbPeriodType.Focus()
                            RunScript("ShowError('Warning','Select Period Type.')")
                            Return False
                        End If
                    Else
                        MedicineDto.PeriodType = ""
                    End If
                    MedicineDto.UserCode = Session("UserCode")
                    MedicineCollection.Add(MedicineDto)
                Next
            End With
            If hidtype.Value.Trim = "Doctor" Then
                objBLLMed.SaveFavouriteMedicine(MedicineCollection, chkExtMed.Checked, rbtnlConsultType.SelectedValue)
            ElseIf hidtype.Value.Trim = "Department" Then
                objBLLMed.SaveDepartMedFavourite(MedicineCollection, chkExtMed.Checked, rbtnlConsultType.SelectedValue)
            End If
            MedicineSave = True
        Catch ex As Exception
            Dim objLog As New GenFunction
            objLog.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            RunScript("ShowError('Warning','Failed to Save Medicine Favourites.');")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the source doctor's favourites (hidCopyDocFrom) to the target doctor (hidCopyDocTo):
    ''' it reads the source list with favourites on and empty search filters, rebuilds each row as a
    ''' MedicineDto for the target, and saves them all as favourites. DBNull columns become empty
    ''' strings. Every path saves through SaveFavouriteMedicine without a consult type, whatever
    ''' hidtype holds.
    ''' </summary>
    Public Function MedicineCopyAndSave() As Boolean
        Try
            Dim dt As New DataTable
            Dim MedicineCollection As New List(Of MedicineDto)
            Dim MedicineDto As MedicineDto
            Dim objBLLMed As New Cylaza.Mediware.CAS.Domain.MedicineBLL
            Dim i As Integer
            If chkExtMed.Checked = True Then
                dt = objBLLMed.GetExternalMedicineItems("MEDICINE", hidCopyDocFrom.Value, True, "", "", True, False)
            Else
                dt = objBLLMed.GetMedicineItems(hidCopyDocFrom.Value, True)
            End If
            For i = 0 To dt.Rows.Count - 1
                MedicineDto = New MedicineDto
                MedicineDto.Favourites = True
                If chkExtMed.Checked = True Then
                    MedicineDto.ExternalMedicineCode = IIf(IsDBNull(dt.Rows(i)("ItemCode")), "", dt.Rows(i)("ItemCode"))
                Else
                    MedicineDto.MedicineCode = IIf(IsDBNull(dt.Rows(i)("ItemCode")), "", dt.Rows(i)("ItemCode"))
                End If
                MedicineDto.FrequencyCode = IIf(IsDBNull(dt.Rows(i)("FREQUENCYCODE")), "", dt.Rows(i)("FREQUENCYCODE"))
                ' Only the owner changes; code, frequency, dosage, period, unit and consult type
                ' are taken from the source row as they are.
                MedicineDto.DoctorCode = hidCopyDocTo.Value
                MedicineDto.Remarks = IIf(IsDBNull(dt.Rows(i)("REMARKS")), "", dt.Rows(i)("REMARKS"))
                MedicineDto.Period = IIf(IsDBNull(dt.Rows(i)("Period")), "", dt.Rows(i)("Period"))
                MedicineDto.Dosage = IIf(IsDBNull(dt.Rows(i)("DOSAGE")), "", dt.Rows(i)("DOSAGE"))
                MedicineDto.PeriodType = IIf(IsDBNull(dt.Rows(i)("PERIODTYPE")), "", dt.Rows(i)("PERIODTYPE"))
                MedicineDto.UnCode = IIf(IsDBNull(dt.Rows(i)("UOMCODE")), "", dt.Rows(i)("UOMCODE"))
                MedicineDto.ConsultType = IIf(IsDBNull(dt.Rows(i)("CONSULT_TYPE")), "", dt.Rows(i)("CONSULT_TYPE"))
                MedicineDto.UserCode = Session("UserCode")
                MedicineCollection.Add(MedicineDto)
            Next
            objBLLMed.SaveFavouriteMedicine(MedicineCollection, chkExtMed.Checked)
            MedicineCopyAndSave = True
        Catch ex As Exception
            Dim objLog As New GenFunction
            objLog.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            RunScript("ShowError('Warning','Failed to Save Medicine Favourites.');")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the copy; on success the target doctor becomes the current selection and its favourites
    ''' are loaded, so the user sees what was copied, and the page leaves copy mode.
    ''' </summary>
    Protected Sub btTrnsfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTrnsfer.Click
        If MedicineCopyAndSave() Then
            txtDoctor.Value = txtCopyDocTo.Value
            hidDoctor.Value = hidCopyDocTo.Value
            hidCopyDocFrom.Value = String.Empty
            hidCopyDocTo.Value = String.Empty
            txtCopyDocFrom.Value = String.Empty
            txtCopyDocTo.Value = String.Empty
            hidMedCategory.Value = String.Empty
            loadMedicine(True)
            divCopy.Visible = False
            btCopy.Visible = True
            btSave.Visible = True
            btnTempButton.Visible = True
            RunScript("ShowSuccess();")
            DivLeftSelection.Visible = True
            btnbillmapping.Visible = True
        Else
            RunScript("ShowError('Warning','Items cannot be saved.');")
        End If
        ' Applied on failure as well, and the date picker script is re-run since a postback leaves
        ' it unset on the page.
        SubHd.Visible = True
        btCopy.Visible = True
        RunScript("DrawDatePicker();")
    End Sub

    ''' <summary>
    ''' Shows the billed-medicine counts for the selected doctor between the two dates and the
    ''' chosen hospital, filling four labels from the first result row.
    ''' </summary>
    Protected Sub btnshowfavlst_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnshowfavlst.ServerClick
        Dim dt As New DataTable
        Dim objBLLMed As New Cylaza.Mediware.CAS.Domain.MedicineBLL
        Dim objGenFun As New GenFunction
        ' With no from-date given, fromdate keeps the Date default (the earliest possible date),
        ' so the range runs from the start up to the to-date, which itself defaults to today.
        Dim fromdate As DateTime
        Dim todate As DateTime = DateTime.Today
        If hidDoctor.Value = "" Or txtDoctor.Value.Trim = "" Then
            RunScript("ShowError('Warning','Please select a valid doctor');")
            RunScript("DrawDatePicker();", True)
            Exit Sub
        End If
        RunScript("ShowMedicine();")
        If txtfromDate.Value.Trim.Length > 0 Then
            objGenFun.ConvertToDate(txtfromDate.Value, fromdate)
        End If
        If txttoDate.Value.Trim.Length > 0 Then
            objGenFun.ConvertToDate(txttoDate.Value, todate)
        End If
        ' When the from-date is later than the to-date, both boxes are reset to today's date and
        ' no query is run.
        If fromdate > todate Then
            RunScript("ShowError('Warning','From Date should be less than or equal to To Date');")
            RunScript("DrawDatePicker();", True)
            txttoDate.Value = DateTime.Now.ToString("dd/MM/yyyy")
            txtfromDate.Value = DateTime.Now.ToString("dd/MM/yyyy")
            Exit Sub
        End If
        dt = objBLLMed.GetBilledMedFavList(fromdate, todate, hidDoctor.Value, chkincludemedfav.Checked, DdlHospital.SelectedValue)
        If dt.Rows.Count > 0 Then
            ' Each count is read from the first row only; a DBNull column and an empty result both
            ' show "0".
            If Not IsDBNull(dt.Rows(0)("BILLEDCOUNT")) Then
                lblmedifavcount.InnerText = dt.Rows(0)("BILLEDCOUNT")
            Else
                lblmedifavcount.InnerText = "0"
            End If
            If Not IsDBNull(dt.Rows(0)("OPCOUNT")) Then
                lblopcount.InnerText = dt.Rows(0)("OPCOUNT")
            Else
                lblopcount.InnerText = "0"
            End If
            If Not IsDBNull(dt.Rows(0)("IPCOUNT")) Then
                lblipcount.InnerText = dt.Rows(0)("IPCOUNT")
            Else
                lblipcount.InnerText = "0"
            End If
            If Not IsDBNull(dt.Rows(0)("TotalCount")) Then
                lblmedifavprevcount.InnerText = dt.Rows(0)("TotalCount")
            Else
                lblmedifavprevcount.InnerText = "0"
            End If
        Else
            lblmedifavcount.InnerText = "0"
            lblopcount.InnerText = "0"
            lblipcount.InnerText = "0"
            lblmedifavprevcount.InnerText = "0"
        End If
        RunScript("DrawDatePicker();", True)
    End Sub

    ''' <summary>
    ''' Saves the billed-medicine favourites for the selected doctor, then resets all four counters
    ''' to "0" whatever the outcome.
    ''' </summary>
    Protected Sub BtnFavorite_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFavorite.Click
        If hidDoctor.Value = "" Then
            RunScript("ShowError('Warning','Please select a valid doctor');")
            RunScript("DrawDatePicker();", True)
            Exit Sub
        End If
        If BilledMedFavSave() = True Then
            RunScript("ShowSuccess();")
        Else
            RunScript("ShowError('Warning','Items Cannot be Saved.');")
        End If
        lblmedifavcount.InnerText = "0"
        lblopcount.InnerText = "0"
        lblipcount.InnerText = "0"
        lblmedifavprevcount.InnerText = "0"
    End Sub

    ''' <summary>
    ''' Fills one MedicineDto with the doctor, user, date range, the session's hospital and the
    ''' include-favourites flag, and hands it to SaveBillWiseMedFav. Dates come from the fdate and
    ''' tdate inputs, not from the boxes used to show counts; ToDate defaults to today and FromDate
    ''' stays at the DTO default when left empty. Errors are logged, a warning is shown and False is
    ''' returned.
    ''' </summary>
    Function BilledMedFavSave() As Boolean
        Try
            Dim objBLLMed As New Cylaza.Mediware.CAS.Domain.MedicineBLL
            Dim objGenFun As New GenFunction
            Dim medFavDto = New MedicineDto
            medFavDto.DoctorCode = hidDoctor.Value
            medFavDto.UserCode = Session("UserCode")
            medFavDto.ToDate = DateTime.Today
            If fdate.Value.Trim.Length > 0 Then
                objGenFun.ConvertToDate(fdate.Value, medFavDto.FromDate)
            End If
            If tdate.Value.Trim.Length > 0 Then
                objGenFun.ConvertToDate(tdate.Value, medFavDto.ToDate)
            End If
            medFavDto.MultiHospitalCode = Session("HoCode").ToString.Trim
            medFavDto.ConsultType = rbtnlConsultType.SelectedValue
            ' cbox.Value is assigned straight to ChkIncludeFavMedi, so its text is converted by
            ' the implicit VB conversion to that property's type.
            medFavDto.ChkIncludeFavMedi = cbox.Value
            objBLLMed.SaveBillWiseMedFav(medFavDto)
            RunScript("ShowSuccess();")
            Return True
        Catch ex As Exception
            Dim objLog As New GenFunction
            objLog.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            RunScript("ShowError('Warning','Failed to Save Medicine Favourites.');")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the bill-wise favourites panel: counters are reset, a valid doctor is required, and
    ''' the hospital dropdown is loaded with the session's hospital preselected.
    ''' </summary>
    Protected Sub btnbillmapping_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnbillmapping.ServerClick
        lblmedifavcount.InnerText = "0"
        lblopcount.InnerText = "0"
        lblipcount.InnerText = "0"
        lblmedifavprevcount.InnerText = "0"
        If hidDoctor.Value = "" Or txtDoctor.Value.Trim = "" Then
            RunScript("ShowError('Warning','Please select a valid doctor');")
            RunScript("DrawDatePicker();", True)
            Dim dtEmpty As New DataTable
            grdMedicine.DataSource = dtEmpty
            grdMedicine.DataBind()
            Exit Sub
        End If
        RunScript("BillWiseMedFavorites();", True)
        LoadHospital()
        DdlHospital.SelectedValue = Session("HoCode").ToString
    End Sub

    ''' <summary>
    ''' Fills DdlHospital with the hospitals returned for the session's user; the "ALL" item, value
    ''' "0", is added at the top only when at least one hospital came back.
    ''' </summary>
    Private Sub LoadHospital()
        Dim objBLLHospital As New Cylaza.Mediware.CAS.Domain.HospitalBLL
        Dim dtHospital As New DataTable
        Try
            dtHospital = objBLLHospital.GetMultiHospital(Session("UserCode"))
            If dtHospital.Rows.Count > 0 Then
                DdlHospital.DataSource = dtHospital
                DdlHospital.DataTextField = "MHC_DESC"
                DdlHospital.DataValueField = "MH_CODE"
                DdlHospital.DataBind()
                DdlHospital.Items.Insert(0, New ListItem("ALL", "0"))
            End If
        Catch ex As Exception
            Dim objLog As New GenFunction
            objLog.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Page method called from the client to refresh the counts without a postback; being Shared it
    ''' cannot reach page controls, so every input arrives in paramData. A missing key or a bad
    ''' value throws, is logged, and Nothing is returned; no matching rows return an empty
    ''' dictionary.
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetCount(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim dt As New DataTable
        Dim objGenFun As New GenFunction
        Dim objBLLMed As New Cylaza.Mediware.CAS.Domain.MedicineBLL
        Dim fromdate As DateTime
        Dim todate As DateTime = DateTime.Today
        Dim clinic As String = ""
        Dim strUserCode As String = ""
        Dim chk As Boolean = False
        Dim counts As New Dictionary(Of String, String)
        Try
            If Not String.IsNullOrEmpty(paramData("fromdate").Trim) Then
                objGenFun.ConvertToDate(paramData("fromdate").Trim, fromdate)
            End If
            If Not String.IsNullOrEmpty(paramData("todate").Trim) Then
                objGenFun.ConvertToDate(paramData("todate").Trim, todate)
            End If
            clinic = paramData("clinic")
            strUserCode = paramData("usercode")
            ' The "cbox" string is converted to Boolean by VB rules, so values such as "true" or
            ' "False" work, and any other text throws into the catch.
            chk = paramData("cbox")

            ' The "usercode" entry is passed in the same argument position where btnshowfavlst
            ' passes hidDoctor.Value.
            dt = objBLLMed.GetBilledMedFavList(fromdate, todate, strUserCode, chk, clinic)
            If dt.Rows.Count > 0 Then
                ' DBNull columns turn into empty strings through ToString, unlike the postback
                ' path, which shows "0".
                counts.Add("BILLEDCOUNT", dt.Rows(0)("BILLEDCOUNT").ToString)
                counts.Add("OPCOUNT", dt.Rows(0)("OPCOUNT").ToString)
                counts.Add("IPCOUNT", dt.Rows(0)("IPCOUNT").ToString)
                counts.Add("TotalCount", dt.Rows(0)("TotalCount").ToString)
            End If
            Return counts
        Catch ex As Exception
            objGenFun.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            Return Nothing
        End Try
    End Function
End Class
