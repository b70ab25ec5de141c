Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' Builds the whole page in code on top of DocMedFavourites. ScriptManager1, txtDoctor,
    ''' grdMedicine and the other members assigned below are not declared in this class, so they
    ''' come from the inherited type, and code-behind sees the same objects created here. The tree
    ''' is one form holding a ScriptManager, an UpdateProgress and an UpdatePanel, and nearly every
    ''' visible control sits inside that panel.
    ''' </summary>
    Public Class emr_docmedfavourites_aspx
        Inherits Global.DocMedFavourites

        ''' <summary>
        ''' These fields are Shared, so one copy serves every request in the application domain.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the handle returned by ReadStringResource. Every CreateResourceBasedLiteralControl
        ''' and WriteUTF8ResourceString call reads slices of this one text, so its contents and the
        ''' offsets used throughout the class have to change together.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Holds the wrapped list of the page's markup and code files. AddWrappedFileDependencies
        ''' in FrameworkInitialize attaches it to each instance, so every request is tied to the
        ''' same two files.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' The shared resource and dependency list are filled only on the first construction. Every
        ''' later instance reuses them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' The virtual path is an instance property, so it is set on every construction,
            ' outside the one-time block below.
            Me.AppRelativeVirtualPath = "~/EMR/DocMedFavourites.aspx"
            ' The shared flag guards the one-time setup. After the first instance sets it, later
            ' constructors skip straight past the resource read and the dependency list.
            If Not __initialized Then
                ' The string resource is read once per application domain and then kept in the
                ' shared field. Each later page instance points at it again through
                ' SetStringResourcePointer rather than reading it anew.
                __stringResource = Me.ReadStringResource()
                ' An array declared with upper bound 1 has two elements, index 0 and index 1,
                ' which is exactly the markup file and the code file assigned below.
                Dim dependencies(1) As String
                ' The markup file's app-relative path matches AppRelativeVirtualPath set above.
                dependencies(0) = "~/EMR/DocMedFavourites.aspx"
                ' The page depends on both its markup file and its code file. A change to either
                ' one invalidates the compiled page.
                dependencies(1) = "~/EMR/DocMedFavourites.aspx.vb"
                ' The virtual paths are converted once into the form that
                ' AddWrappedFileDependencies expects, and the result is kept for every later
                ' instance.
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                ' The flag is set last, only after both shared fields hold their values.
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' Returning False means handlers such as Page_Load are not wired up by name. The
                ' code-behind has to attach them explicitly, or they never run.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Creates the page's ScriptManager and stores it in ScriptManager1 before returning it, so
        ''' code-behind reaches the same object. The form adds it as its first child, ahead of the
        ''' progress control and the panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim __ctrl As ScriptManager = New ScriptManager()
            ScriptManager1 = __ctrl
            __ctrl.ID = "ScriptManager1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills the progress template's container with a fixed "Working...Please Wait..." block.
        ''' It runs only when updateProgress1 instantiates its template, not while the page is being
        ''' constructed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 8px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' Builds updateProgress1. The template is wrapped in a CompiledTemplateBuilder, so the
        ''' message markup is created by __BuildControl__control2 only when the progress control
        ''' needs it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            ' With no associated panel set, this progress template appears during every async
            ' postback on the page, including those of ScriptManager2.
            Dim __ctrl As UpdateProgress = New UpdateProgress()
            updateProgress1 = __ctrl
            __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            __ctrl.ID = "updateProgress1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds lblTitle as a plain label element. Its only initial content is a line break and
        ''' spaces, so any visible title has to be written into it at run time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblTitle() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            lblTitle = __ctrl
            ' TemplateControl ties the label to this page, which is the container used when it
            ' resolves relative paths and template lookups.
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblTitle"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds lbldoc, another label whose starting content is whitespace only. It sits in the
        ''' search header just before the doctor text box.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllbldoc() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            lbldoc = __ctrl
            __ctrl.ID = "lbldoc"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtDoctor, the doctor search box in the header. Its value posts under the
        ''' control's own name alongside hidDoctor, which travels separately.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDoctor() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txtDoctor = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.Name = "txtDoctor"
            ' "Mandatory" is only a CSS class. Nothing in this control setup enforces the field on
            ' the server.
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            ' autocomplete off stops the browser from offering values typed earlier into this box.
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("spellcheck", "false")
            __ctrl.ID = "txtDoctor"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidDoctor, a hidden field paired with txtDoctor. The two post as separate values,
        ''' so they can disagree if only one of them is updated on the client.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidDoctor() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hidDoctor = __ctrl
            __ctrl.ID = "hidDoctor"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidtype, a hidden field placed right after hidDoctor inside the same header cell.
        ''' Its value is set only by code outside this builder.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidtype() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hidtype = __ctrl
            __ctrl.ID = "hidtype"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtMedCategory. Unlike txtDoctor it carries no Mandatory class, and it sits
        ''' inside the spnMedCategory span together with its hidden partner.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMedCategory() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txtMedCategory = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.Name = "txtMedCategory"
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Medicine Category")
            __ctrl.ID = "txtMedCategory"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidMedCategory, the hidden partner of txtMedCategory. It is posted independently
        ''' of the visible text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMedCategory() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hidMedCategory = __ctrl
            __ctrl.ID = "hidMedCategory"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtMedGroup, the group search box. It shares the spnMedCategory span with the
        ''' category inputs, so hiding that span hides it too.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMedGroup() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txtMedGroup = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.Name = "txtMedGroup"
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Medicine Group")
            __ctrl.ID = "txtMedGroup"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hdnMedGroup, the hidden partner of txtMedGroup inside the same span.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnMedGroup() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hdnMedGroup = __ctrl
            __ctrl.ID = "hdnMedGroup"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtMedicine, the free-text medicine search box in its own 18% cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMedicine() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txtMedicine = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.Name = "txtMedicine"
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Medicine")
            __ctrl.ID = "txtMedicine"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidMedCode, the hidden field next to txtMedicine. It carries a separate value
        ''' from the typed search text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMedCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hidMedCode = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidMedCode"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the OP item with value "O". It is added first, so it sits at index 0 of the list.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "O"
            ' OP is preselected, so the list posts "O" unless the user chooses IP.
            __ctrl.Selected = True
            __ctrl.Text = "OP"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the IP item with value "I". It is added second, at index 1, and starts
        ''' unselected.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "I"
            __ctrl.Text = "IP"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds OP and then IP. The order fixes their indexes at 0 and 1 and their left-to-right
        ''' order in the two-column layout.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As ListItemCollection)
            Dim opItem As ListItem = __BuildControl__control5()
            __ctrl.Add(opItem)
            Dim ipItem As ListItem = __BuildControl__control6()
            __ctrl.Add(ipItem)
        End Sub

        ''' <summary>
        ''' Builds rbtnlConsultType, the OP or IP choice in the search header. It is a server
        ''' control, so its selection survives postbacks through the framework's posted-value
        ''' handling.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrbtnlConsultType() As RadioButtonList
            Dim __ctrl As RadioButtonList = New RadioButtonList()
            rbtnlConsultType = __ctrl
            ' The stylesheet skin is applied before the properties below, so the explicit border,
            ' spacing and class settings win over any value the skin sets.
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "border-width: 1px;")
            __ctrl.ID = "rbtnlConsultType"
            ' Two columns with two items keeps OP and IP side by side on one row.
            __ctrl.RepeatColumns = 2
            __ctrl.RepeatDirection = RepeatDirection.Horizontal
            ' Table layout renders the two radio buttons inside an HTML table. That table is what
            ' BorderColor, BorderStyle and CellSpacing style.
            __ctrl.RepeatLayout = RepeatLayout.Table
            __ctrl.CellSpacing = 2
            __ctrl.BorderColor = System.Drawing.Color.DarkGray
            __ctrl.BorderStyle = BorderStyle.Solid
            __ctrl.CssClass = "procd"
            ' The items are added last, after the layout properties, into the list's own Items
            ' collection.
            __BuildControl__control4(__ctrl.Items)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds chkExtMed. A checkbox posts a value only when it is checked, so an unchecked box
        ''' sends nothing and reads as not checked on the server.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkExtMed() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            chkExtMed = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkExtMed"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "External Medicine")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 5px;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btnSearch as a real submit input. Because it is listed as an async trigger of
        ''' ScriptManager2, its submission goes through as a partial postback that refreshes the
        ''' panel rather than the whole page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As HtmlInputSubmit
            Dim __ctrl As HtmlInputSubmit = New HtmlInputSubmit()
            btnSearch = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "R")
            __ctrl.ID = "btnSearch"
            ' The caption advertises Alt+R, matching the accesskey "R" set above.
            __ctrl.Value = "Search[Alt+R]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 0px; width: 100px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btnViewFavourites as a plain button input, which does not submit the form by
        ''' itself. It is also listed as an async trigger, so any postback it raises refreshes the
        ''' panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnViewFavourites() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            btnViewFavourites = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnViewFavourites"
            __ctrl.Value = "View Favourites"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "View Selected Doctor favourites")
            ' The line break inside this style value is treated as ordinary whitespace by CSS, so
            ' it has no effect on layout.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 2px; float: left;" & vbCrLf & "                                            width: 100px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidFav, the last hidden field in the header cell after the two buttons.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidFav() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hidFav = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidFav"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds SubHd, the 68-pixel search header. It interleaves resource slices, literal markup
        ''' and the header controls in one fixed order, and that order is the order they appear in
        ''' the HTML.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSubHd() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            SubHd = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "subHeader")
            __ctrl.ID = "SubHd"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 68px; padding: 1px;")
            Dim __parser As IParserAccessor = __ctrl
            ' SubHd begins with the slice at offset 0, length 1438. Its other slices continue at
            ' 1438 and 1711 without gaps.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 1438, True))
            ' Each control is created and added in turn. Moving one builder call moves that
            ' control's HTML position among the surrounding literals.
            Dim docLabel As HtmlGenericControl = __BuildControllbldoc()
            __parser.AddParsedSubObject(docLabel)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim doctorText As HtmlInputText = __BuildControltxtDoctor()
            __parser.AddParsedSubObject(doctorText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim doctorHidden As HtmlInputHidden = __BuildControlhidDoctor()
            __parser.AddParsedSubObject(doctorHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim typeHidden As HtmlInputHidden = __BuildControlhidtype()
            __parser.AddParsedSubObject(typeHidden)
            ' The spnMedCategory span stays open until after hdnMedGroup, so it wraps both the
            ' category and the group inputs. Hiding the span by its id hides both pairs.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 18%;"">" & vbCrLf & "                                        <span id=""spnMedCategory"">Medicine Category" & vbCrLf & "                                            "))
            Dim categoryText As HtmlInputText = __BuildControltxtMedCategory()
            __parser.AddParsedSubObject(categoryText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim categoryHidden As HtmlInputHidden = __BuildControlhidMedCategory()
            __parser.AddParsedSubObject(categoryHidden)
            ' The second resource slice, offset 1438, length 273, ends at 1711. It supplies the
            ' markup between hidMedCategory and txtMedGroup while the spnMedCategory span is still
            ' open.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1438, 273, True))
            Dim groupText As HtmlInputText = __BuildControltxtMedGroup()
            __parser.AddParsedSubObject(groupText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim groupHidden As HtmlInputHidden = __BuildControlhdnMedGroup()
            __parser.AddParsedSubObject(groupHidden)
            ' This literal closes spnMedCategory and its cell, then opens the 18% Medicine cell
            ' with its caption.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </span>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 18%;"">" & vbCrLf & "                                        Medicine" & vbCrLf & "                                        "))
            Dim medicineText As HtmlInputText = __BuildControltxtMedicine()
            __parser.AddParsedSubObject(medicineText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim medCodeHidden As HtmlInputHidden = __BuildControlhidMedCode()
            __parser.AddParsedSubObject(medCodeHidden)
            ' This literal closes the Medicine cell and opens a 10% cell that holds the OP or IP
            ' list and chkExtMed.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        "))
            Dim consultTypeList As RadioButtonList = __BuildControlrbtnlConsultType()
            __parser.AddParsedSubObject(consultTypeList)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim extMedCheck As HtmlInputCheckBox = __BuildControlchkExtMed()
            __parser.AddParsedSubObject(extMedCheck)
            ' The third slice, 1711 plus 274, ends at 1985. That is where divCopy's slice begins,
            ' so the header's slices and divCopy's are contiguous in the resource.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1711, 274, True))
            Dim searchButton As HtmlInputSubmit = __BuildControlbtnSearch()
            __parser.AddParsedSubObject(searchButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim viewFavouritesButton As HtmlInputButton = __BuildControlbtnViewFavourites()
            __parser.AddParsedSubObject(viewFavouritesButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim favHidden As HtmlInputHidden = __BuildControlhidFav()
            __parser.AddParsedSubObject(favHidden)
            ' These closing cell, row and table tags balance markup opened before them. The only
            ' text ahead of them in SubHd that can open a table is the first resource slice at
            ' offset 0.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidHeight, a hidden field between the header and the grid area. Its value is only
        ''' what client script or server code puts there.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidHeight() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hidHeight = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidHeight"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The header row of grdMedicine takes the TableHead class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "TableHead"
        End Sub

        ''' <summary>
        ''' Data rows take "TableData FS11". The grid itself also carries TableDataHover.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "TableData FS11"
        End Sub

        ''' <summary>
        ''' The pager row takes the pgr class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        ''' <summary>
        ''' The pager is placed below the rows only, not above them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As PagerSettings)
            __ctrl.Position = PagerPosition.Bottom
        End Sub

        ''' <summary>
        ''' Builds the Sl# column, the only bound field among the nine columns. It shows the slno
        ''' value as text and has no input, so it posts nothing back.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As BoundField
            Dim __ctrl As BoundField = New BoundField()
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            __ctrl.HeaderText = "Sl#"
            ' BoundField throws when a bound row has no "slno" field. Every result set bound to
            ' grdMedicine must therefore carry that column, whether it comes from a search, the
            ' favourites view or the bill mapping.
            __ctrl.DataField = "slno"
            ' 2% is the narrowest fixed width among the columns.
            __ctrl.HeaderStyle.Width = New Unit(2.0, UnitType.Percentage)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds lblMedicine inside each Medicine cell. The ID repeats in every row and is unique
        ''' only within that row's naming container.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As Label
            Dim __ctrl As Label = New Label()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblMedicine"
            ' The DataBinding handler fills the label from the row's data item when the grid
            ' binds. Without a bind the label stays empty.
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control15
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs once per row while grdMedicine binds. It reads ItemName through the row that
        ''' contains the label, not through any page-level field.
        ''' </summary>
        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As Label = CType(sender, Label)
            ' BindingContainer is the grid row that owns this template. The cast to
            ' IDataItemContainer holds only while these controls stay inside a data-bound row
            ' template.
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' The data item must expose an ItemName field, because the lookup throws for a missing
            ' name. A DBNull value becomes an empty label.
            target.Text = System.Convert.ToString(container.DataItem("ItemName"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hidItemCode in each Medicine cell. It carries the row's ItemCode back on
        ''' postback, which is how a posted row is tied to its medicine.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidItemCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control16
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies ItemCode into the hidden field for the row being bound. A missing ItemCode column
        ''' throws, and a DBNull value gives an empty string.
        ''' </summary>
        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(container.DataItem("ItemCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Instantiated by the Medicine column once per data row. It puts the label and the hidden
        ''' code into that row's cell in this order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim medicineLabel As Label = __BuildControl__control15()
            __parser.AddParsedSubObject(medicineLabel)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim itemCodeHidden As HtmlInputHidden = __BuildControl__control16()
            __parser.AddParsedSubObject(itemCodeHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' The second argument to CompiledBindableTemplateBuilder is Nothing, so no two-way
        ''' extraction is set up. Edited values have to be read from the row controls directly.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As TemplateField
            Dim __ctrl As TemplateField = New TemplateField()
            __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control14), Nothing)
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            __ctrl.HeaderText = "Medicine"
            __ctrl.HeaderStyle.Width = Unit.Empty
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the Mark column header with a select-all checkbox and its clickable label.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' This is plain HTML, not a server control, so the server cannot read its state.
            ' Whatever it does to the row boxes has to happen in client script, and it can only
            ' reach the rows rendered on the current page.
            __parser.AddParsedSubObject(New LiteralControl("<input type=""checkbox"" id=""chkAll"" /><label for=""chkAll"" style=""margin-left: 3px;cursor:pointer;"">Favourite</label>"))
        End Sub

        ''' <summary>
        ''' Builds chkMark, the per-row favourite checkbox. Only checked boxes post a value, so an
        ''' unchecked row sends nothing for it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            __ctrl.TemplateControl = Me
            ' chkMark repeats in every row. The ID is unique only within that row's naming
            ' container, so server code has to look it up row by row.
            __ctrl.ID = "chkMark"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ' The handler below sets the checked state from the row's Favourites value each time
            ' the row binds.
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control20
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds. It reads Favourites from the row's data item, so
        ''' every bound source must carry that column.
        ''' </summary>
        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Only a value equal to "Y" checks the box. "N", an empty string or any other text
            ' leaves it unchecked. IIf returns the strings "True" or "False", and CBool turns them
            ' into the Boolean.
            target.Checked = CBool(IIf(container.DataItem("Favourites") = "Y", "True", "False"))
        End Sub

        ''' <summary>
        ''' Instantiated once per data row for the Mark column. It places chkMark between two
        ''' whitespace literals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim markCheck As HtmlInputCheckBox = __BuildControl__control20()
            __parser.AddParsedSubObject(markCheck)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' Builds the Mark column. It is the only column with its own header template, which
        ''' replaces the plain "Mark" header text with the select-all box.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As TemplateField
            Dim __ctrl As TemplateField = New TemplateField()
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control18))
            __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control19), Nothing)
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            __ctrl.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            __ctrl.HeaderText = "Mark"
            ' Mark is 7% wide, the widest of the fixed columns.
            __ctrl.HeaderStyle.Width = New Unit(7.0, UnitType.Percentage)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the UOM placeholder item, value "0", text "--select--".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "0"
            __ctrl.Text = "--select--"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds only the placeholder. Further UOM entries have to come from data binding, which
        ''' AppendDataBoundItems keeps after it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As ListItemCollection)
            Dim selectItem As ListItem = __BuildControl__control25()
            __ctrl.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Builds cmbUOM in each row. No data source is set here, so the list holds only the
        ''' placeholder until code binds it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "cmbUOM"
            ' AppendDataBoundItems keeps the "--select--" item, value "0", at the top when UOM
            ' data is bound. Every further bind appends again, so the list must be cleared before
            ' rebinding or the entries repeat.
            __ctrl.AppendDataBoundItems = True
            __BuildControl__control24(__ctrl.Items)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidUOM in each row. It carries the row's stored UOMCode next to the dropdown.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidUOM"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control26
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds and copies UOMCode into hidUOM. A missing UOMCode
        ''' column throws.
        ''' </summary>
        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' The UOM dropdown has no binding of its own, so the stored UOMCode reaches the row
            ' only through this hidden field. A DBNull becomes an empty string.
            target.Value = System.Convert.ToString(container.DataItem("UOMCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Instantiated once per row for the UOM column, with the dropdown first and hidUOM after
        ''' it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim uomList As DropDownList = __BuildControl__control23()
            __parser.AddParsedSubObject(uomList)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim uomHidden As HtmlInputHidden = __BuildControl__control26()
            __parser.AddParsedSubObject(uomHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' Builds the UOM column. Cells align right while the header is centred.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As TemplateField
            Dim __ctrl As TemplateField = New TemplateField()
            __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control22), Nothing)
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            __ctrl.HeaderText = "UOM"
            __ctrl.HeaderStyle.Width = New Unit(5.0, UnitType.Percentage)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtDosage in each row, a 35-pixel centred text box.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "txtDosage"
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center; width: 35px;")
            ' The numDotOnly filter runs only in the browser. The server still receives whatever
            ' text is posted in the dosage box.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly()")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control29
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds. It fills the dosage box from DOSAGE, so every bound
        ''' source must carry that column.
        ''' </summary>
        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' IIf evaluates both branches, so Val runs even when DOSAGE is DBNull. DBNull converts
            ' to an empty string and Val("") is 0, so nothing throws and the empty branch is still
            ' chosen. Val reads only the leading number, skips blanks and always treats "." as the
            ' decimal point: "2.5 ml" gives 2.5, "1 5" gives 15 and "abc" gives 0. The result is
            ' then formatted in the current culture, so 2.5 shows as "2,5" where the comma is the
            ' decimal separator.
            target.Value = System.Convert.ToString(IIf(IsDBNull(container.DataItem("DOSAGE")), "", Val(container.DataItem("DOSAGE").ToString())), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Instantiated once per row for the Dosage column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim dosageText As HtmlInputText = __BuildControl__control29()
            __parser.AddParsedSubObject(dosageText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' Builds the Dosage column, 5% wide, with cells aligned right.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As TemplateField
            Dim __ctrl As TemplateField = New TemplateField()
            __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control28), Nothing)
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            __ctrl.HeaderText = "Dosage"
            __ctrl.HeaderStyle.Width = New Unit(5.0, UnitType.Percentage)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtFrequency in each row. Unlike dosage and period, it has no keypress filter, so
        ''' any text can be typed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "txtFrequency"
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 60px;")
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control32
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds and copies Frequency into the text box. A missing
        ''' column throws.
        ''' </summary>
        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' A DBNull frequency shows as an empty text box.
            target.Value = System.Convert.ToString(container.DataItem("Frequency"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hidFrequencyCode in each row, the coded value that sits beside the frequency
        ''' text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidFrequencyCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control33
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds. A DBNull FREQUENCYCODE gives an empty string.
        ''' </summary>
        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' The frequency code travels in its own hidden field. Editing the text box beside it
            ' does not change the code that posts back unless script also updates this value.
            target.Value = System.Convert.ToString(container.DataItem("FREQUENCYCODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hdnConsulttype in each row, placed in the Frequency cell rather than a column of
        ''' its own.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdnConsulttype"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control34
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds. A DBNull CONSULT_TYPE gives an empty string.
        ''' </summary>
        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Each row carries its own CONSULT_TYPE. This can differ from the OP or IP choice made
            ' in rbtnlConsultType at the top of the page.
            target.Value = System.Convert.ToString(container.DataItem("CONSULT_TYPE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The Frequency cell holds three controls in order: the frequency text, its code and the
        ''' row's consult type.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim frequencyText As HtmlInputText = __BuildControl__control32()
            __parser.AddParsedSubObject(frequencyText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim frequencyCodeHidden As HtmlInputHidden = __BuildControl__control33()
            __parser.AddParsedSubObject(frequencyCodeHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                 "))
            Dim consultTypeHidden As HtmlInputHidden = __BuildControl__control34()
            __parser.AddParsedSubObject(consultTypeHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' Builds the Frequency column. Its item style sets no alignment, so cells follow the row
        ''' style.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As TemplateField
            Dim __ctrl As TemplateField = New TemplateField()
            __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control31), Nothing)
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            __ctrl.HeaderText = "Frequency"
            __ctrl.HeaderStyle.Width = New Unit(5.0, UnitType.Percentage)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtPeriod in each row. Together with cmbPeriodType it describes a duration, for
        ''' example 5 with D.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "txtPeriod"
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 30px; text-align: center;")
            ' MaxLength 3 caps the period at 999, but only in the browser. The NumbersOnly
            ' keypress filter is client-side too, so pasted or directly posted values are not
            ' restricted by these settings.
            __ctrl.MaxLength = 3
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control37
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds. A numeric Period such as 7 is formatted in the
        ''' current culture as "7", and DBNull gives an empty box.
        ''' </summary>
        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(container.DataItem("Period"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Instantiated once per row for the Period column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control36(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim periodText As HtmlInputText = __BuildControl__control37()
            __parser.AddParsedSubObject(periodText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' Builds the Period column, 5% wide.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As TemplateField
            Dim __ctrl As TemplateField = New TemplateField()
            __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control36), Nothing)
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            __ctrl.HeaderText = "Period"
            __ctrl.HeaderStyle.Width = New Unit(5.0, UnitType.Percentage)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the period-type placeholder, value "0".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "0"
            __ctrl.Text = "--select--"
            Return __ctrl
        End Function

        ''' <summary>
        ''' H stands for hours in the list text. The value is the single letter.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "H"
            __ctrl.Text = "Hour(s)"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "D"
            __ctrl.Text = "Day(s)"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "W"
            __ctrl.Text = "Week(s)"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "M"
            __ctrl.Text = "Month(s)"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "Y"
            __ctrl.Text = "Year(s)"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds the six items in a fixed order, giving indexes 0 to 5: "0", H, D, W, M and Y. Code
        ''' that selects by index depends on this order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control41(ByVal __ctrl As ListItemCollection)
            Dim selectItem As ListItem = __BuildControl__control42()
            __ctrl.Add(selectItem)
            Dim hourItem As ListItem = __BuildControl__control43()
            __ctrl.Add(hourItem)
            Dim dayItem As ListItem = __BuildControl__control44()
            __ctrl.Add(dayItem)
            Dim weekItem As ListItem = __BuildControl__control45()
            __ctrl.Add(weekItem)
            Dim monthItem As ListItem = __BuildControl__control46()
            __ctrl.Add(monthItem)
            Dim yearItem As ListItem = __BuildControl__control47()
            __ctrl.Add(yearItem)
        End Sub

        ''' <summary>
        ''' Builds cmbPeriodType in each row. It has no AppendDataBoundItems and no data source, so
        ''' its items are only the six added here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            ' The period-type list has fixed items: "0" as the placeholder, then H, D, W, M and Y.
            ' It is not data bound, so the stored PERIODTYPE reaches the row only through
            ' hidPeriodType.
            __ctrl.ID = "cmbPeriodType"
            __BuildControl__control41(__ctrl.Items)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidPeriodType in each row, the carrier of the stored period type next to the
        ''' dropdown.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidPeriodType"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control48
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds. The value posts back through this hidden field
        ''' whether or not the dropdown shows a matching choice.
        ''' </summary>
        Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' A DBNull PERIODTYPE gives an empty string here, which matches none of the dropdown's
            ' item values.
            target.Value = System.Convert.ToString(container.DataItem("PERIODTYPE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Instantiated once per row for the Type column, with the dropdown before its hidden
        ''' field.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim periodTypeList As DropDownList = __BuildControl__control40()
            __parser.AddParsedSubObject(periodTypeList)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim periodTypeHidden As HtmlInputHidden = __BuildControl__control48()
            __parser.AddParsedSubObject(periodTypeHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' Builds the Type column, headed "Type", 5% wide.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As TemplateField
            Dim __ctrl As TemplateField = New TemplateField()
            __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control39), Nothing)
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            __ctrl.HeaderText = "Type"
            __ctrl.HeaderStyle.Width = New Unit(5.0, UnitType.Percentage)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtRemarks in each row, taking 90% of its cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtRemarks"
            ' The 50-character limit applies in the browser only. A longer value posted by other
            ' means is not cut by this setting.
            __ctrl.MaxLength = 50
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control51
            Return __ctrl
        End Function

        ''' <summary>
        ''' Runs per row while the grid binds and copies REMARKS into the box. A DBNull value gives
        ''' an empty box, and a missing column throws.
        ''' </summary>
        Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(container.DataItem("REMARKS"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Instantiated once per row for the Remarks column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim remarksText As HtmlInputText = __BuildControl__control51()
            __parser.AddParsedSubObject(remarksText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        End Sub

        ''' <summary>
        ''' Builds the Remarks column. It sets no header width, so it shares the leftover width with
        ''' Medicine.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As TemplateField
            Dim __ctrl As TemplateField = New TemplateField()
            __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control50), Nothing)
            __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            __ctrl.HeaderText = "Remarks"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The fixed header widths add up to 34%: Sl# 2%, Mark 7%, and 5% each for UOM, Dosage,
        ''' Frequency, Period and Type. Medicine and Remarks have no width and share the remaining
        ''' 66%.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As DataControlFieldCollection)
            ' The columns are added in a fixed order, index 0 Sl# through index 8 Remarks. Code
            ' that reads a row's cells by index, such as Cells(3) for UOM, depends on this order.
            Dim slNoField As BoundField = __BuildControl__control12()
            __ctrl.Add(slNoField)
            Dim medicineField As TemplateField = __BuildControl__control13()
            __ctrl.Add(medicineField)
            Dim markField As TemplateField = __BuildControl__control17()
            __ctrl.Add(markField)
            Dim uomField As TemplateField = __BuildControl__control21()
            __ctrl.Add(uomField)
            Dim dosageField As TemplateField = __BuildControl__control27()
            __ctrl.Add(dosageField)
            Dim frequencyField As TemplateField = __BuildControl__control30()
            __ctrl.Add(frequencyField)
            Dim periodField As TemplateField = __BuildControl__control35()
            __ctrl.Add(periodField)
            Dim typeField As TemplateField = __BuildControl__control38()
            __ctrl.Add(typeField)
            Dim remarksField As TemplateField = __BuildControl__control49()
            __ctrl.Add(remarksField)
        End Sub

        ''' <summary>
        ''' Builds grdMedicine, the medicine grid. Its nine declared columns, styles and pager are
        ''' set here, and its rows are created only when code binds data to it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlgrdMedicine() As GridView
            Dim __ctrl As GridView = New GridView()
            grdMedicine = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "grdMedicine"
            ' Only the current page of rows is rendered, so only those rows' checkboxes and text
            ' boxes post back. Edits on a page the user leaves are not in the next posted form
            ' unless they are kept somewhere else.
            __ctrl.AllowPaging = True
            ' The numeric pager shows page numbers along with links to the first and last pages.
            __ctrl.PagerSettings.Mode = PagerButtons.NumericFirstLast
            ' Ten rows per page. A result of 23 rows makes three pages, and the last page holds 3
            ' rows.
            __ctrl.PageSize = 10
            __ctrl.CssClass = "TableData FS11 TableDataHover"
            __ctrl.EmptyDataRowStyle.BackColor = System.Drawing.Color.WhiteSmoke
            ' The header row, including the chkAll box, stays visible even when a search returns
            ' no rows.
            __ctrl.ShowHeaderWhenEmpty = True
            ' A zero-pixel border together with BorderStyle None below leaves the grid borderless,
            ' with any lines coming from the CSS classes.
            __ctrl.BorderWidth = New Unit(0.0, UnitType.Pixel)
            __ctrl.Width = New Unit(100.0, UnitType.Percentage)
            ' Only the nine columns declared below are shown. Any other fields in the data source
            ' are ignored.
            __ctrl.AutoGenerateColumns = False
            __ctrl.CellSpacing = 0
            __ctrl.CellPadding = 2
            __ctrl.BorderStyle = BorderStyle.None
            ' The four style builders run after the grid's own properties and style the header,
            ' data rows, pager row and pager placement.
            __BuildControl__control7(__ctrl.HeaderStyle)
            __BuildControl__control8(__ctrl.RowStyle)
            __BuildControl__control9(__ctrl.PagerStyle)
            __BuildControl__control10(__ctrl.PagerSettings)
            ' The columns are added last, after styling, from __BuildControl__control11.
            __BuildControl__control11(__ctrl.Columns)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds DivLeftSelection, a fixed 460-pixel box with hidden overflow. A page of ten rows
        ''' plus the header and pager has to fit inside it, or the excess is clipped rather than
        ''' scrolled.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivLeftSelection() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            DivLeftSelection = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivLeftSelection"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "box-sizing: border-box; overflow: hidden;float:none;" & vbCrLf & "                            margin-top: 2px; height: 460px; width: 99.8%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            Dim __parser As IParserAccessor = __ctrl
            ' The inner divMedicine is plain markup at 99% height, also with hidden overflow.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div id=""divMedicine"" style=""box-sizing: border-box; width: 100%; height: 99%; padding: 0px;" & vbCrLf & "                                margin-top: -1px; overflow: hidden;"">" & vbCrLf & "                                "))
            Dim medicineGrid As GridView = __BuildControlgrdMedicine()
            __parser.AddParsedSubObject(medicineGrid)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtCopyDocFrom, the source doctor for copying favourites. It exists only inside
        ''' divCopy, so it is rendered only when that block is visible.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtCopyDocFrom() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txtCopyDocFrom = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.Name = "txtCopyDocFrom"
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Doctor Name")
            __ctrl.ID = "txtCopyDocFrom"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidCopyDocFrom, the hidden partner of the source doctor text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidCopyDocFrom() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hidCopyDocFrom = __ctrl
            __ctrl.ID = "hidCopyDocFrom"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtCopyDocTo, the target doctor box, offset 5 pixels from its left neighbour.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtCopyDocTo() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txtCopyDocTo = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.Name = "txtCopyDocTo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Doctor Name")
            __ctrl.ID = "txtCopyDocTo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; margin-left: 5px;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds hidCopyDocTo, the hidden partner of the target doctor text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidCopyDocTo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            hidCopyDocTo = __ctrl
            __ctrl.ID = "hidCopyDocTo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btTrnsfer, a server submit button inside the panel content. It is not among the
        ''' listed triggers, but as a control inside the panel it still causes a partial postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtTrnsfer() As Button
            Dim __ctrl As Button = New Button()
            btTrnsfer = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btTrnsfer"
            __ctrl.CssClass = "NewButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-top: 10px; margin-bottom: 10px;")
            __ctrl.Text = "Transfer Favourites"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds divCopy, the copy-between-doctors block. Its markup starts with a 568-byte slice
        ''' at offset 1985, followed by the two doctor pairs and btTrnsfer.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivCopy() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            divCopy = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divCopy"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 118px; color: #0e0e0e; margin-top: 0px; background-color: #F3F3F3;")
            ' Visible = False means divCopy and all its inputs are not rendered at all. The copy
            ' fields post nothing, and CSS or script cannot reveal the block, until server code
            ' sets Visible to True.
            __ctrl.Visible = False
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            Dim __parser As IParserAccessor = __ctrl
            ' 1985 plus 568 is 2553, which is exactly where divBillmapping's first slice starts.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1985, 568, True))
            Dim copyFromText As HtmlInputText = __BuildControltxtCopyDocFrom()
            __parser.AddParsedSubObject(copyFromText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim copyFromHidden As HtmlInputHidden = __BuildControlhidCopyDocFrom()
            __parser.AddParsedSubObject(copyFromHidden)
            ' This literal closes the From cell and opens a 30% cell headed "To Doctor".
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 30%;"">" & vbCrLf & "                                        To Doctor" & vbCrLf & "                                        "))
            Dim copyToText As HtmlInputText = __BuildControltxtCopyDocTo()
            __parser.AddParsedSubObject(copyToText)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim copyToHidden As HtmlInputHidden = __BuildControlhidCopyDocTo()
            __parser.AddParsedSubObject(copyToHidden)
            ' This literal closes the To cell and opens a third 30% cell for the transfer button.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 30%;"">" & vbCrLf & "                                        "))
            Dim transferButton As Button = __BuildControlbtTrnsfer()
            __parser.AddParsedSubObject(transferButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds SpFavMsg, an empty red span for messages. Its text comes only from code that
        ''' writes into it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpFavMsg() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            SpFavMsg = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SpFavMsg"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 16px; color: Red;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds SpSaveFavMsg. The tree wraps it in a bold element, and its starting content is
        ''' whitespace.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpSaveFavMsg() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            SpSaveFavMsg = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SpSaveFavMsg"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 34%; color: rgb(6, 54, 82)")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds divOverlayFav, a covering overlay that starts hidden through display none. It is
        ''' rendered, so client script can show it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivOverlayFav() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            divOverlayFav = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divOverlayFav"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ui-widget-overlay ui-front")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtfavdoctor in the bill-mapping block. It is both readonly and disabled.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtfavdoctor() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txtfavdoctor = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            __ctrl.ID = "txtfavdoctor"
            ' MaxLength 20 limits typing only, and this box is readonly and disabled anyway.
            __ctrl.MaxLength = 20
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 83%; color: black;")
            ' Browsers never submit a disabled input, so whatever txtfavdoctor shows does not come
            ' back on postback. A readonly input alone would still be submitted.
            __ctrl.Disabled = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Text = "-Select a hospital-"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control52(ByVal __ctrl As ListItemCollection)
            ' This item has no Value, so ListItem falls back to its Text. Selecting it posts
            ' "-Select a hospital-" rather than an empty string, and a "no hospital chosen" check
            ' has to compare against that text or the selected index.
            Dim selectItem As ListItem = __BuildControl__control53()
            __ctrl.Add(selectItem)
        End Sub

        ''' <summary>
        ''' Builds DdlHospital with one placeholder item. AppendDataBoundItems is not set, so a data
        ''' bind clears that placeholder and replaces it with the bound items.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDdlHospital() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            DdlHospital = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "DdlHospital"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 86%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            __BuildControl__control52(__ctrl.Items)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txtfromDate, the start of the bill date range.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtfromDate() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txtfromDate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 83%;")
            ' This is readonly rather than disabled, so the user cannot type into it but the
            ' browser still submits its value. Its starting value is today's date, written by the
            ' render script in dd/MM/yyyy.
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            __ctrl.ID = "txtfromDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY ")
            __ctrl.MaxLength = 20
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds txttoDate, the end of the range. It is readonly and submitted like the from-date,
        ''' and the render script also starts it on today's date.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxttoDate() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            txttoDate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 83%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            __ctrl.ID = "txttoDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY ")
            __ctrl.MaxLength = 20
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds chkincludemedfav, placed at the start of a new row in the bill-mapping table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkincludemedfav() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            chkincludemedfav = __ctrl
            __ctrl.ID = "chkincludemedfav"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btnshow, a plain button in the bill-mapping block. It is not a submit input and
        ''' not a listed trigger.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnshow() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            btnshow = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnshow"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "top: 4px; width: 40%; margin-left: 125px;")
            __ctrl.Value = "Search"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "View Selected Doctor favourites")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds lblmedifavcount, a count label whose starting content is whitespace only.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblmedifavcount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            lblmedifavcount = __ctrl
            __ctrl.ID = "lblmedifavcount"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds lblmedifavprevcount, written into the page but not shown.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblmedifavprevcount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            lblmedifavprevcount = __ctrl
            __ctrl.ID = "lblmedifavprevcount"
            ' This label is rendered but hidden, so script can still read or set its text.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds lblopcount, one of the two consult-type count labels. It starts with a visible 0
        ''' after whitespace.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblopcount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            lblopcount = __ctrl
            __ctrl.ID = "lblopcount"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: black;")
            Dim __parser As IParserAccessor = __ctrl
            ' The initial content is a line break and spaces followed by "0". Code that reads this
            ' text as a number has to trim it first.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            0"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds lblipcount. Unlike lblopcount it starts with whitespace only, not with a 0.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblipcount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            lblipcount = __ctrl
            __ctrl.ID = "lblipcount"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds divBillmapping. It alternates ten contiguous resource slices, from offset 2553 to
        ''' 7236, with its inputs, buttons and count labels.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivBillmapping() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            divBillmapping = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divBillmapping"
            ' Unlike divCopy, this block is always rendered and only hidden by CSS. Client script
            ' can show it, and its inputs post with the form even while it is hidden.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = __ctrl
            ' The slices chain 2553+691=3244, 3244+515=3759, 3759+497=4256, 4256+495=4751 and so
            ' on. The last, 6819+417, ends at 7236, the offset of the panel content's opening
            ' slice.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2553, 691, True))
            Dim favDoctorText As HtmlInputText = __BuildControltxtfavdoctor()
            __parser.AddParsedSubObject(favDoctorText)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3244, 515, True))
            Dim hospitalList As DropDownList = __BuildControlDdlHospital()
            __parser.AddParsedSubObject(hospitalList)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3759, 497, True))
            Dim fromDateText As HtmlInputText = __BuildControltxtfromDate()
            __parser.AddParsedSubObject(fromDateText)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4256, 495, True))
            Dim toDateText As HtmlInputText = __BuildControltxttoDate()
            __parser.AddParsedSubObject(toDateText)
            ' This literal closes the date row and opens a new row whose first cell holds
            ' chkincludemedfav.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style="""">" & vbCrLf & "                                        "))
            Dim includeFavCheck As HtmlInputCheckBox = __BuildControlchkincludemedfav()
            __parser.AddParsedSubObject(includeFavCheck)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4751, 452, True))
            Dim showButton As HtmlInputButton = __BuildControlbtnshow()
            __parser.AddParsedSubObject(showButton)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5203, 523, True))
            Dim favCountLabel As HtmlGenericControl = __BuildControllblmedifavcount()
            __parser.AddParsedSubObject(favCountLabel)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5726, 552, True))
            Dim favPrevCountLabel As HtmlGenericControl = __BuildControllblmedifavprevcount()
            __parser.AddParsedSubObject(favPrevCountLabel)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6278, 277, True))
            Dim opCountLabel As HtmlGenericControl = __BuildControllblopcount()
            __parser.AddParsedSubObject(opCountLabel)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6555, 264, True))
            Dim ipCountLabel As HtmlGenericControl = __BuildControllblipcount()
            __parser.AddParsedSubObject(ipCountLabel)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6819, 417, True))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btnBFClose, placed just after the panel's inner divs. It starts hidden, so only
        ''' client script can show it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnBFClose() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            btnBFClose = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnBFClose"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Close"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btnbillmapping, the footer button for the bill-mapping block. Its trigger is
        ''' restricted to the ServerClick event.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnbillmapping() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            btnbillmapping = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnbillmapping"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Copy Favourites From Bill")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Copy Favourites From Bill"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 165px;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btCopy, a server submit button in the footer. Like btTrnsfer, it is not a listed
        ''' trigger but causes a partial postback from inside the panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtCopy() As Button
            Dim __ctrl As Button = New Button()
            btCopy = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btCopy"
            __ctrl.CssClass = "NewButton"
            __ctrl.ToolTip = "Copy Favourites from One Doctor to Another"
            __ctrl.Text = "Copy Doctor Favourite"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btnTempButton, the visible Save button. It is a plain button that calls the
        ''' client function savethis with itself and does not submit the form on its own.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnTempButton() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            btnTempButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.Name = "btnTempButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Save Favourites")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.ID = "btnTempButton"
            __ctrl.Value = "Save[Alt+S]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 87px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "savethis(this);")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btSave, a server button with the caption " Save ". The spaces are part of its
        ''' Text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim __ctrl As Button = New Button()
            btSave = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btSave"
            __ctrl.Text = " Save "
            __ctrl.CssClass = "NewButton"
            ' btSave is hidden by CSS but still rendered, so it stays in the page where script can
            ' reach it. It is also listed as an async trigger of ScriptManager2.
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px;" & vbCrLf & "                        height: 37px; width: 100px; display: none;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds BtnFavorite, with the same caption and styling as btSave but a separate ID and
        ''' trigger.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnFavorite() As Button
            Dim __ctrl As Button = New Button()
            BtnFavorite = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnFavorite"
            __ctrl.Text = " Save "
            __ctrl.CssClass = "NewButton"
            ' Like btSave, this button is rendered but hidden, and it is registered as an async
            ' trigger.
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px;" & vbCrLf & "                        height: 37px; width: 100px; display: none;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btnCancel as an HtmlButton, whose caption is the literal child added below rather
        ''' than a Value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnCancel() As HtmlButton
            Dim __ctrl As HtmlButton = New HtmlButton()
            btnCancel = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "btnCancel"
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "C")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Cancel")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 107px; height: 28px;")
            Dim __parser As IParserAccessor = __ctrl
            ' The caption Clear[Alt+C] matches the accesskey "C" set above.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Clear[Alt+C]"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds btnshowfavlst, a plain button with no Value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnshowfavlst() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            btnshowfavlst = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnshowfavlst"
            ' This button is rendered with no caption and hidden by CSS, so only script can use
            ' it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds mediserch, a server button with the caption " Show ", kept out of the page until
        ''' made visible.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlmediserch() As Button
            Dim __ctrl As Button = New Button()
            mediserch = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "mediserch"
            ' Visible = False keeps mediserch out of the HTML entirely, so it cannot be clicked
            ' until server code makes it visible.
            __ctrl.Visible = False
            __ctrl.CssClass = "NewButton"
            __ctrl.Text = " Show "
            __ctrl.ToolTip = "Show Visit Closing List"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds fdate, a hidden field after the footer. Its value is only what client script or
        ''' server code sets.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlfdate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            fdate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "fdate"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds tdate, the hidden field placed after fdate.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltdate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            tdate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "tdate"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds cbox, the last hidden field in the panel content.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcbox() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            cbox = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "cbox"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills ScriptManager2's content template. The title area, the search header, the grid,
        ''' the copy and bill blocks, the footer buttons and the trailing hidden fields are all
        ''' added here, in HTML order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' This slice, 7236 plus 786, ends at 8022, which is exactly where the render slice in
            ' __Render__control1 starts.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7236, 786, True))
            Dim titleLabel As HtmlGenericControl = __BuildControllblTitle()
            __parser.AddParsedSubObject(titleLabel)
            ' This literal closes a div opened in the 7236 slice and opens MedTable, which holds
            ' everything up to the bill-mapping block.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""MedTable"" class=""InnTable"">" & vbCrLf & "                        "))
            Dim subHeader As HtmlGenericControl = __BuildControlSubHd()
            __parser.AddParsedSubObject(subHeader)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim heightHidden As HtmlInputHidden = __BuildControlhidHeight()
            __parser.AddParsedSubObject(heightHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim leftSelectionDiv As HtmlGenericControl = __BuildControlDivLeftSelection()
            __parser.AddParsedSubObject(leftSelectionDiv)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim copyDiv As HtmlGenericControl = __BuildControldivCopy()
            __parser.AddParsedSubObject(copyDiv)
            ' divTransfer1 is a plain hidden image, not a server control, so server code cannot
            ' change it.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <img id=""divTransfer1"" src=""../img/Right.png"" style=""margin-left: 300px; display: none;"" />" & vbCrLf & "                        "))
            Dim favMsgSpan As HtmlGenericControl = __BuildControlSpFavMsg()
            __parser.AddParsedSubObject(favMsgSpan)
            ' The bold element opened here is closed by the literal after SpSaveFavMsg.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <b>"))
            Dim saveFavMsgSpan As HtmlGenericControl = __BuildControlSpSaveFavMsg()
            __parser.AddParsedSubObject(saveFavMsgSpan)
            __parser.AddParsedSubObject(New LiteralControl("</b>" & vbCrLf & "                        "))
            Dim overlayDiv As HtmlGenericControl = __BuildControldivOverlayFav()
            __parser.AddParsedSubObject(overlayDiv)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim billMappingDiv As HtmlGenericControl = __BuildControldivBillmapping()
            __parser.AddParsedSubObject(billMappingDiv)
            ' This literal closes MedTable and the div that encloses it, ending the main content
            ' before the footer controls.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                "))
            Dim billCloseButton As HtmlInputButton = __BuildControlbtnBFClose()
            __parser.AddParsedSubObject(billCloseButton)
            ' divFooterTools is fixed to the bottom of the window, so the footer buttons stay in
            ' view while the content scrolls.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""divFooterTools"" class=""LGBorder LGShadow"" style=""position: fixed; bottom: -4px;" & vbCrLf & "                    left: 0px; background-color: #f1f1f1; width: 99%; padding: 10px; text-align: right;"">" & vbCrLf & "                    "))
            Dim billMappingButton As HtmlInputButton = __BuildControlbtnbillmapping()
            __parser.AddParsedSubObject(billMappingButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim copyButton As Button = __BuildControlbtCopy()
            __parser.AddParsedSubObject(copyButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                    "))
            Dim tempButton As HtmlInputButton = __BuildControlbtnTempButton()
            __parser.AddParsedSubObject(tempButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim saveButton As Button = __BuildControlbtSave()
            __parser.AddParsedSubObject(saveButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim favoriteButton As Button = __BuildControlBtnFavorite()
            __parser.AddParsedSubObject(favoriteButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim cancelButton As HtmlButton = __BuildControlbtnCancel()
            __parser.AddParsedSubObject(cancelButton)
            ' btnClose is plain markup, not a server control. A button element with no type
            ' attribute is a submit button, so a click submits the form unless client script stops
            ' it.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <button id=""btnClose"" accesskey=""O"" title=""Close"" class=""NewButton"" style=""width: 107px;" & vbCrLf & "                        height: 28px;"">" & vbCrLf & "                        Close[Alt+O]</button>" & vbCrLf & "                    "))
            Dim showFavListButton As HtmlInputButton = __BuildControlbtnshowfavlst()
            __parser.AddParsedSubObject(showFavListButton)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim mediSearchButton As Button = __BuildControlmediserch()
            __parser.AddParsedSubObject(mediSearchButton)
            ' This literal closes divFooterTools, so the three hidden fields after it sit outside
            ' the footer.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                "))
            Dim fromDateHidden As HtmlInputHidden = __BuildControlfdate()
            __parser.AddParsedSubObject(fromDateHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim toDateHidden As HtmlInputHidden = __BuildControltdate()
            __parser.AddParsedSubObject(toDateHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim checkBoxHidden As HtmlInputHidden = __BuildControlcbox()
            __parser.AddParsedSubObject(checkBoxHidden)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' Registers btnViewFavourites as an async trigger with no event name, so any postback it
        ''' raises refreshes the panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btnViewFavourites"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Registers btnSearch, a submit input, so its submission refreshes the panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btnSearch"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Registers the hidden btSave.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btSave"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Registers the hidden BtnFavorite.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "BtnFavorite"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Registers btnCancel, the Clear button.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btnCancel"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Registers btnbillmapping, limited to its ServerClick event below.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btnbillmapping"
            ' Setting EventName means only the ServerClick event of btnbillmapping counts as this
            ' trigger. Without it, any postback raised by that control would count.
            __ctrl.EventName = "ServerClick"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control54(ByVal __ctrl As UpdatePanelTriggerCollection)
            ' Each trigger's ControlID must match an existing control ID exactly. If a button is
            ' renamed and its trigger is not, the panel throws when it resolves its triggers.
            Dim viewFavouritesTrigger As AsyncPostBackTrigger = __BuildControl__control55()
            __ctrl.Add(viewFavouritesTrigger)
            Dim searchTrigger As AsyncPostBackTrigger = __BuildControl__control56()
            __ctrl.Add(searchTrigger)
            Dim saveTrigger As AsyncPostBackTrigger = __BuildControl__control57()
            __ctrl.Add(saveTrigger)
            Dim favoriteTrigger As AsyncPostBackTrigger = __BuildControl__control58()
            __ctrl.Add(favoriteTrigger)
            Dim cancelTrigger As AsyncPostBackTrigger = __BuildControl__control59()
            __ctrl.Add(cancelTrigger)
            Dim billMappingTrigger As AsyncPostBackTrigger = __BuildControl__control60()
            __ctrl.Add(billMappingTrigger)
        End Sub

        ''' <summary>
        ''' Builds the UpdatePanel, which is stored in the ScriptManager2 member despite that name.
        ''' Its content comes from __BuildControl__control3, and its triggers are the six registered
        ''' above.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager2() As UpdatePanel
            Dim __ctrl As UpdatePanel = New UpdatePanel()
            ScriptManager2 = __ctrl
            ' Nearly the whole page lives inside this template: the search header, the grid, the
            ' copy block, the bill-mapping block, the footer buttons and the hidden fields. Each
            ' async refresh replaces all of them in the browser. Client handlers bound directly to
            ' those elements are lost unless they are attached again after the refresh.
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            __ctrl.ID = "ScriptManager2"
            ' In Conditional mode the panel re-renders only for postbacks from its listed
            ' triggers, from controls inside its own content, or when Update is called explicitly.
            __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            ' The triggers are added after the content template and update mode are set.
            __BuildControl__control54(__ctrl.Triggers)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds DocMedFavForm, the page's only form. It holds just the script manager, the
        ''' progress control and the panel, separated by whitespace literals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDocMedFavForm() As HtmlForm
            Dim __ctrl As HtmlForm = New HtmlForm()
            DocMedFavForm = __ctrl
            __ctrl.ID = "DocMedFavForm"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            ' The ScriptManager is added to the form ahead of the UpdateProgress and the
            ' UpdatePanel. Both look it up while they initialize and fail if it comes after them
            ' in the tree.
            Dim scriptManager As ScriptManager = __BuildControlScriptManager1()
            __parser.AddParsedSubObject(scriptManager)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim progress As UpdateProgress = __BuildControlupdateProgress1()
            __parser.AddParsedSubObject(progress)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            ' The panel is the form's last child, so the progress template renders ahead of the
            ' panel content.
            Dim panel As UpdatePanel = __BuildControlScriptManager2()
            __parser.AddParsedSubObject(panel)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the page tree. The form becomes the page's single child, and the custom render
        ''' method is installed last.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As emr_docmedfavourites_aspx)
            ' The culture is set before any control exists. The row DataBinding handlers format
            ' with CurrentCulture, so they pick up the request's culture and not the thread
            ' default.
            InitializeCulture()
            ' The form is built fully, with all its descendants, before it is attached to the
            ' page.
            Dim form As HtmlForm = __BuildControlDocMedFavForm()
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(form)
            ' Rendering goes through __Render__control1 from here on, so the resource markup and
            ' the date script are written around the form.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
        End Sub

        ''' <summary>
        ''' This replaces the default rendering. It writes a markup slice, two dates injected into
        ''' script, a second slice, the form, and then the closing tags. The order is fixed because
        ''' each piece carries on text that the piece before it left open.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The page's static markup sits in one string resource and is written out in slices,
            ' each given as an offset and a length. The slices follow on from one another:
            ' 0+1438=1438, 1438+273=1711, 1711+274=1985, 1985+568=2553, and so on through
            ' 7236+786=8022, 8022+26760=34782 and 34782+5209=39991. Any change to the literal
            ' markup moves every later offset, so all the slices have to be recomputed together.
            Me.WriteUTF8ResourceString(__w, 8022, 26760, True)
            ' This date fills a script string that the slice just before it leaves open. The
            ' literal written next closes that call and opens the value for txttoDate.
            ' InvariantCulture keeps the slashes, because "/" in a custom format stands for the
            ' culture's date separator. In a culture that uses dots, the fifth day of the third
            ' month would come out as 05.03 and would no longer match the DD/MM/YYYY placeholder
            ' of the date boxes.
            __w.Write(DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture))
            __w.Write("');" & vbCrLf & "            $(""#txttoDate"").val('")
            ' This uses the same format and culture as the from-date, so both boxes start on
            ' today's date in identical text. The resource slice written next must close the
            ' script string this value sits in.
            __w.Write(DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture))
            Me.WriteUTF8ResourceString(__w, 34782, 5209, True)
            ' Only the first child control is rendered. __BuildControlTree adds the form as the
            ' page's only child, so any control placed ahead of it would be rendered in its place
            ' and the form would disappear.
            parameterContainer.Controls(0).RenderControl(__w)
            ' The closing body and html tags are written last, after the form. Nothing may be
            ' rendered after them.
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' Sets up each page instance. The base setup runs first, then the resource pointer, the
        ''' control tree, the file dependencies and input validation, in that order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' This has to run before __BuildControlTree. Every CreateResourceBasedLiteralControl
            ' call slices the resource set here and would have no text to read without it.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' The shared dependency list built once in the constructor is attached to this
            ' instance.
            AddWrappedFileDependencies(__fileDependencies)
            ' This marks the request collections for validation. When a posted value looks like
            ' markup, for example a remark starting with "<b", reading it throws
            ' HttpRequestValidationException rather than returning the text.
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' This is a fixed value for this page type. The framework uses it when checking posted
            ' view state, so it must stay the same between the request that rendered the page and
            ' the one that posts it back.
            Return 649386853
        End Function

        ''' <summary>
        ''' Passes the request straight to the base page, which runs the full page lifecycle.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class
End Namespace
