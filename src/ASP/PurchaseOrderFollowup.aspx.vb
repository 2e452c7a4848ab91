Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class for the purchase-order follow-up screen. It derives from the code-behind class
    ''' and fills the page fields declared there. It implements IRequiresSessionState, so Session is
    ''' available to the Masterhead render delegate. ProcessRequest leads to FrameworkInitialize,
    ''' which builds the tree. Two content templates go into the master's placeholders. UpdatePanel2
    ''' holds the fields, the search bar, the repeater and the item-list popup.
    ''' </summary>
    Public Class pharmacystore_purchaseorderfollowup_aspx
        Inherits Global.PharmacyStore_PurchaseOrderFollowup
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by every instance in the application domain. The constructor sets it to True only
        ''' after both other shared fields have been assigned.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Handle returned by ReadStringResource. FrameworkInitialize passes it to
        ''' SetStringResourcePointer. Every WriteUTF8ResourceString and
        ''' CreateResourceBasedLiteralControl offset in this class indexes into it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the eight paths listed in the constructor. FrameworkInitialize attaches
        ''' it to each page instance.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' The path matches dependencies(0), so the page reports the same file its first
            ' dependency watches.
            Me.AppRelativeVirtualPath = "~/PharmacyStore/PurchaseOrderFollowup.aspx"
            ' The first instance fills the shared fields once per application domain. Later
            ' instances reuse the same string resource and dependency list.
            If Not __initialized Then
                ' Read once. Every later instance reuses this same object through
                ' SetStringResourcePointer instead of reading it again.
                __stringResource = Me.ReadStringResource()
                ' In VB the array bound is the upper index, so (7) holds the eight paths below.
                Dim dependencies(7) As String
                ' The page's markup comes first and its code-behind last. The master and each user
                ' control contribute both their markup and their code-behind.
                dependencies(0) = "~/PharmacyStore/PurchaseOrderFollowup.aspx"
                dependencies(1) = "~/PharmacyStore/PharmacyStore.master"
                dependencies(2) = "~/PharmacyStore/PharmacyStore.master.vb"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/PharmacyStore/PurchaseOrderFollowup.aspx.vb"
                ' Changing any of these files, including the master page and both user controls,
                ' invalidates this page.
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                ' Set last. While the constructor runs, the flag stays False until both shared
                ' fields have been assigned.
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' False means handlers such as Page_Load are not wired up by name. Page events must be
        ''' attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Template builder for the Masterhead content, passed to AddContentTemplate in
        ''' __BuildControlTree. It adds no child controls and only installs the render delegate.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            ' Content1 has no child controls. Its text is written by this delegate on each render.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderContent1))
        End Sub

        ''' <summary>
        ''' Seven writes happen in a fixed order: a resource slice, the long date, a script literal,
        ''' the short date, a second slice, the StoreCounter value, and a final slice. The
        ''' surrounding slices hold the script text these pieces sit in, so reordering the writes
        ''' breaks that script.
        ''' </summary>
        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Masterhead is written by this method: resource text with today's date in two formats
            ' and the StoreCounter session value between the pieces.
            Me.WriteUTF8ResourceString(__w, 0, 4680, True)
            ' MMM gives the current culture's abbreviated month name. Date.Today is the server's
            ' local date, not the browser's.
            __w.Write(Date.Today.ToString("dd MMM yyyy"))
            ' The literal begins with "');", which closes the quoted string and call around the
            ' long date. It then opens a jQuery .val(' call on #txtSelectedDate. The short date
            ' written next becomes that field's value, and the following slice must close the
            ' quote.
            __w.Write("');" & vbCrLf & vbCrLf & "            $('#txtSelectedDate').val('")
            ' In a custom format string, "/" is replaced by the current culture's date separator.
            ' Under a culture that uses "-", this writes dd-MM-yyyy. The value must agree with the
            ' 'ddmmyyyy' format the calendar pickers are given.
            __w.Write(Date.Today.ToString("dd/MM/yyyy"))
            ' The resource slices are contiguous, so each offset is the previous offset plus its
            ' length. For example, 0 + 4680 = 4680 and 4680 + 8756 = 13436. Changing any slice
            ' length shifts every later offset in this class.
            Me.WriteUTF8ResourceString(__w, 4680, 8756, True)
            ' If the StoreCounter session value is missing, nothing is written at this point in
            ' the script text.
            __w.Write(Me.Session("StoreCounter"))
            Me.WriteUTF8ResourceString(__w, 13436, 26187, True)
        End Sub

        ''' <summary>
        ''' Body of UpdateProgress1's progress template. It is a static message div with no server
        ''' controls, built each time the template is instantiated.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div style=""top: 30px;"" class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' Builds the progress indicator. It stays outside UpdatePanel2 in Content2, so async
        ''' updates of the panel do not replace it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgress1() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            ' Assigns the inherited page field first, so code-behind members can reach this
            ' instance.
            Me.UpdateProgress1 = ctrl
            ctrl.TemplateControl = Me
            ' The message div is not created here. It is built only when the template is
            ' instantiated.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            ctrl.ID = "UpdateProgress1"
            ' Shows only during async postbacks from UpdatePanel2.
            ctrl.AssociatedUpdatePanelID = "UpdatePanel2"
            Return ctrl
        End Function

        ''' <summary>
        ''' No type attribute is set, unlike the hidden fields below, so HtmlInputText renders its
        ''' default text type.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCounterChange() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.btnCounterChange = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnCounterChange"
            ' This is a text input hidden by style. It stays in the form and posts its value like
            ' any other field.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' The hidden-field builders from here on share one pattern: create the control, store it
        ''' in the inherited field, set TemplateControl, the type attribute and the ID. Those that
        ''' set no Value start empty on each build and then hold whatever the browser posts back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPoSlno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidPoSlno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPoSlno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidpono() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidpono = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidpono"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidname() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidname = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidname"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidtype() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidtype = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidtype"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidamount() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidamount = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidamount"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidexpdate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidexpdate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidexpdate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidpodate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidpodate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidpodate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCancelParam() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidCancelParam = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidCancelParam"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidcancelreason() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidcancelreason = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidcancelreason"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidApprrequired() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidApprrequired = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidApprrequired"
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike its neighbours, this builder gives the field a starting value, which is the
        ''' flag's initial state for client or server logic reading it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPrintAfterApproval() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnPrintAfterApproval = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPrintAfterApproval"
            ' Starts as "N" on every fresh render of the panel.
            ctrl.Value = "N"
            Return ctrl
        End Function

        ''' <summary>
        ''' Label span for the From date box. Its text is a single literal child. Span2 repeats the
        ''' same class and style for the To label.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlSpan1() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            Me.Span1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Span1"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                    padding-right: 25px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("From"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFrmDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtFrmDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' This literal id must match the client id rendered for txtFrmDate inside the
            ' DoctorContentPlaceHolder content. Renaming the control or the placeholder breaks the
            ' picker.
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('DoctorContentPlaceHolder_txtFrmDate', 'ddmmyyyy')")
            ' Read-only, so the date can only be set through the NewCal picker.
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            ' The ID is assigned after the onclick attribute. The id inside onclick is fixed text
            ' and is not computed from this value.
            ctrl.ID = "txtFrmDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpan2() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            Me.Span2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Span2"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                    padding-right: 25px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("To"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtToDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Same rule as the From box: the literal id must match txtToDate's rendered client id.
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('DoctorContentPlaceHolder_txtToDate', 'ddmmyyyy')")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            ctrl.ID = "txtToDate"
            Return ctrl
        End Function

        ''' <summary>
        ''' The type is button, not submit, so a click does not post the form on its own. Any search
        ''' action has to come from client script bound to btnShow.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnShow() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnShow = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnShow"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ' The access key R matches the "[Alt+R]" hint in the caption set below. Changing one
            ' means changing the other.
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "R")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;" & vbCrLf & "                    height: 26px; margin-left: 6px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to view the list")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "Search [Alt+R]"
            Return ctrl
        End Function

        ''' <summary>
        ''' Item search box. It and hdnItemcode are separate inputs, and nothing in this class
        ''' copies a value between them.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtItemSearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtItemSearch = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtItemSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Item")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnItemcode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnItemcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnItemcode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Supplier search box, paired with hdnSuppliercode in the same way the item box is paired
        ''' with hdnItemcode.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSupplierSearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSupplierSearch = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSupplierSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Supplier")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnSuppliercode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnSuppliercode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnSuppliercode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Header template for rptPurchaseList, built from one resource slice. It is the markup
        ''' that the footer's closing tags rely on.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' This slice starts at 39623, exactly where the Masterhead slice ends (13436 + 26187).
            ' The later slices continue the same chain: 42335, 42963, 43394, 44146 and 45620, each
            ' equal to the previous offset plus its length.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(39623, 2712, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As DataBoundLiteralControl
            ' Three static and two bound strings are interleaved in this order: static 0, bound 0,
            ' static 1, bound 1, static 2. The row style fills the first gap and Slno the second.
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ' Static 0 ends just inside the tr's style attribute, which is opened with a single
            ' quote. Bound 0 therefore has to be CSS text, which the three fixed background values
            ' are.
            ctrl.SetStaticString(0, vbCrLf & "                                    <tr style='")
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                        <td class=""ViewPO"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(2, vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control6
            Return ctrl
        End Function

        ''' <summary>
        ''' Runs on DataBinding for each row's first literal. BindingContainer is that row's
        ''' RepeaterItem, and DataItem is read late-bound by column name. The data source must
        ''' expose Cnt and Slno, or binding the row fails.
        ''' </summary>
        Public Sub __DataBind__control6(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The row colour depends on the follow-up count. Cnt 0 gives #f7a4a4, Cnt 1 gives
            ' #e1b895, and any other value, including 2 or more, gives #ddc8a3. IIf evaluates
            ' every argument, so both Cnt comparisons always run.
            target.SetDataBoundString(0, Convert.ToString(IIf(Container.DataItem("Cnt") = 0, "background:#f7a4a4", IIf(Container.DataItem("Cnt") = 1, "background:#e1b895", "background:#ddc8a3")), CultureInfo.CurrentCulture))
            ' Slno becomes the text of the first cell. The two hidden inputs added next in
            ' __BuildControl__control5 share that cell.
            target.SetDataBoundString(1, Convert.ToString(Container.DataItem("Slno"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' This has the same ID as the page-level hidPoSlno. Each RepeaterItem is a naming
            ' container, so the two IDs do not collide on the server.
            ctrl.ID = "hidPoSlno"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control7
            Return ctrl
        End Function

        Public Sub __DataBinding__control7(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
            ' A DBNull poc_slno converts to an empty string rather than throwing.
            dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Hidden per-row copy of Cnt. It is the same value that chose the row colour in
        ''' __DataBind__control6, and it is posted back with the row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidCnt"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control8
            Return ctrl
        End Function

        Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("Cnt"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As DataBoundLiteralControl
            ' Static 9 ends by opening a td. The delivery-date box built next by
            ' __BuildControl__control10 therefore renders inside that cell.
            Dim ctrl As New DataBoundLiteralControl(10, 9)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td id=""tdPono"" class=""ViewPO"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"">" & vbCrLf & "                                            ")
            ' Static 2 and static 4 both end in title=', and static 6 does the same. The values
            ' bound into slots 2, 4 and 6 are placed between single quotes as attribute text.
            ctrl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td id=""tdSupplier"" class=""ViewPO"" title='")
            ctrl.SetStaticString(3, "'>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(4, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td id=""tdSupplier"" class=""ViewPO"" title='")
            ctrl.SetStaticString(5, "'>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(6, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"" title='")
            ctrl.SetStaticString(7, "'>" & vbCrLf & "                                         <span class=""AddressDesc"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(8, " " & vbCrLf & "                                            </span>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(9, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"">" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control9
            Return ctrl
        End Function

        ''' <summary>
        ''' Fills the nine bound slots that sit between the ten static strings of the detail cells.
        ''' Each slot n is written after static string n, so slot numbers must follow the column
        ''' order.
        ''' </summary>
        Public Sub __DataBind__control9(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' PO_NO fills the tdPono cell that static 0 opens.
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("PO_NO"), CultureInfo.CurrentCulture))
            ' CDate throws on a DBNull POD_DATE, so every row needs one. This date is asked for as
            ' dd/MM/yyyy, unlike Pod_Edd, which is converted with the current culture.
            target.SetDataBoundString(1, Convert.ToString(New Global.GenFunction().GetDateString(CDate(Container.DataItem("POD_DATE")), "dd/MM/yyyy"), CultureInfo.CurrentCulture))
            ' Slot 2 receives the full Stc_Desc text, placed inside the title attribute.
            target.SetDataBoundString(2, Convert.ToString(Container.DataItem("Stc_Desc"), CultureInfo.CurrentCulture))
            ' Stc_Desc fills slot 2, the title attribute, with the full text, and slot 3, the cell
            ' text, with the TrimString result.
            target.SetDataBoundString(3, Convert.ToString(Me.TrimString(Container.DataItem("Stc_Desc")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, Convert.ToString(Container.DataItem("SUC_NAME"), CultureInfo.CurrentCulture))
            ' SUC_NAME follows the same pattern: the full name in the title and the TrimString
            ' result in the cell.
            target.SetDataBoundString(5, Convert.ToString(Me.TrimString(Container.DataItem("SUC_NAME")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(6, Convert.ToString(Container.DataItem("Suc_Add"), CultureInfo.CurrentCulture))
            ' Suc_Add is bound twice: slot 6 is the title attribute and slot 7 is the AddressDesc
            ' span text.
            target.SetDataBoundString(7, Convert.ToString(Container.DataItem("Suc_Add"), CultureInfo.CurrentCulture))
            ' Suc_Phone is the last bound slot. Static 9 follows it, closing the phone cell and
            ' opening the delivery-date cell.
            target.SetDataBoundString(8, Convert.ToString(Container.DataItem("Suc_Phone"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Delivery-date box for each row. Every row uses the ID txtDlyDate, and each
        ''' RepeaterItem's naming container keeps the server IDs apart.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDlyDate"
            ' Passing this.id lets each row's picker target its own box without knowing the row's
            ' rendered id.
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal1(this.id, 'ddmmyyyy')")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 5.1em;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control10
            Return ctrl
        End Function

        Public Sub __DataBinding__control10(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataBindingExpressionBuilderTarget As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
            ' No format is given, so the current culture decides the text. If Pod_Edd holds a
            ' date, it appears in the culture's default form and not as dd/MM/yyyy.
            dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("Pod_Edd"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Hidden companion to txtDlyDate in the same cell. Both are bound from Pod_Edd during the
        ''' same row binding.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDlyDate"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control11
            Return ctrl
        End Function

        Public Sub __DataBinding__control11(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
            ' Holds the same Pod_Edd value as txtDlyDate. The visible box can be changed with the
            ' calendar, while this copy keeps the value as bound.
            dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("Pod_Edd"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Days box for each row, bound from Dayval.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDays"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20px;")
            ' MaxLength 3 allows up to 999 days. The browser enforces the limit; nothing here
            ' checks it on the server.
            ctrl.MaxLength = 3
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control12
            Return ctrl
        End Function

        ''' <summary>
        ''' Dayval is converted with the current culture, so a numeric value is shown in that
        ''' culture's form.
        ''' </summary>
        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataBindingExpressionBuilderTarget As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("Dayval"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' The Mandatory class only affects CSS and client script. Nothing in this class checks
        ''' that a remark was entered.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtRemarks"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            ' Same browser-side limit, at 1000 characters.
            ctrl.MaxLength = 1000
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autofill", "off")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control13
            Return ctrl
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataBindingExpressionBuilderTarget As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("Poc_Remark"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Static 0 closes the remarks cell and opens the view-image cell. Static 1 opens the
        ''' item-image cell. Static 2 opens the cell that receives chkMark.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ' The relative ../img/ path resolves against the page's folder. For
            ' ~/PharmacyStore/PurchaseOrderFollowup.aspx it points to ~/img/Edit.png.
            ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            <img src='../img/Edit.png' alt="""" data-pocslno='")
            ctrl.SetStaticString(1, "'" & vbCrLf & "                                                title='Click here for purchase order view' id=""btnView"" class=""NewButton rowbutton"" />" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            <img src='../img/view.png' alt="""" data-pocslno='")
            ctrl.SetStaticString(2, "'" & vbCrLf & "                                                title='Click here for purchase order item wise details' id=""btnItem"" class=""NewButton rowbutton"" />" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control14
            Return ctrl
        End Function

        Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' poc_slno goes into the data-pocslno attribute of both the view image and the item
            ' image. The two images carry the same fixed ids in every row, so this attribute is
            ' what tells rows apart.
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Follow-up checkbox for each row. No DataBinding handler is attached, so nothing from the
        ''' row's data sets its Checked state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As CheckBox
            Dim ctrl As New CheckBox()
            ctrl.TemplateControl = Me
            ' The skin is applied before the properties below, so the ToolTip, style and CssClass
            ' set here take precedence over the theme.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ToolTip = "Mark as Followup"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 18px;")
            ctrl.ID = "chkMark"
            ctrl.CssClass = "SelAll"
            Return ctrl
        End Function

        ''' <summary>
        ''' Per-row Update button of type button, so it does not submit by itself. No server click
        ''' handler is attached in this builder.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ctrl.TemplateControl = Me
            ctrl.ID = "btnUpdate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "Update"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds one repeater row. Controls are added in render order, so the literal fragments
        ''' and inputs must keep this sequence to produce a well-formed tr.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As Control)
            ' rowStart opens the tr and its first td and writes the colour and Slno. The two
            ' hidden inputs that follow stay inside that td.
            Dim rowStart As DataBoundLiteralControl = __BuildControl__control6()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(rowStart)
            Dim poSlno As HtmlInputHidden = __BuildControl__control7()
            parser.AddParsedSubObject(poSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim count As HtmlInputHidden = __BuildControl__control8()
            parser.AddParsedSubObject(count)
            ' details closes the first td and writes the PO number, date, store, supplier, address
            ' and phone cells. It leaves the delivery-date td open.
            Dim details As DataBoundLiteralControl = __BuildControl__control9()
            parser.AddParsedSubObject(details)
            Dim deliveryDate As HtmlInputText = __BuildControl__control10()
            parser.AddParsedSubObject(deliveryDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim hiddenDeliveryDate As HtmlInputHidden = __BuildControl__control11()
            parser.AddParsedSubObject(hiddenDeliveryDate)
            ' Closes the delivery-date td, after both the visible and hidden date inputs, and
            ' opens the days cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"">" & vbCrLf & "                                            "))
            Dim days As HtmlInputText = __BuildControl__control12()
            parser.AddParsedSubObject(days)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
            Dim remarks As HtmlInputText = __BuildControl__control13()
            parser.AddParsedSubObject(remarks)
            ' buttons closes the remarks td, writes the two image cells keyed by poc_slno, and
            ' opens the td that holds chkMark.
            Dim buttons As DataBoundLiteralControl = __BuildControl__control14()
            parser.AddParsedSubObject(buttons)
            Dim mark As CheckBox = __BuildControl__control15()
            parser.AddParsedSubObject(mark)
            ' Closes the checkbox cell and opens the cell for the row's Update button.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
            Dim update As HtmlInputButton = __BuildControl__control16()
            parser.AddParsedSubObject(update)
            ' Closes the last td and the tr, so every item rendered from this template is a
            ' complete row.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The footer only closes tbody and table, so the header template must leave both open.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </tbody> </table>" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' The repeater's header, item and footer templates are all compiled builders. Rows appear
        ''' only when the repeater is data-bound.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlrptPurchaseList() As Repeater
            Dim ctrl As New Repeater()
            Me.rptPurchaseList = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control4))
            ' The item template runs once per data row, while the header and footer each render
            ' once.
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control5))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control17))
            ctrl.ID = "rptPurchaseList"
            ctrl.Visible = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Wraps the repeater in a div. A Repeater renders no outer tag of its own, so divRpt is
        ''' the element that encloses the whole list.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivRpt() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divRpt = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divRpt"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: auto; box-sizing: border-box;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim list As Repeater = __BuildControlrptPurchaseList()
            parser.AddParsedSubObject(list)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Print field inside the panel. It is reset to empty each time the panel's content is
        ''' built.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPOPrint() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnPOPrint = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPOPrint"
            ctrl.Value = ""
            Return ctrl
        End Function

        ''' <summary>
        ''' Heading div of the item-list popup. Its content is one resource slice.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv1() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.Div1 = ctrl
            ctrl.ID = "Div1"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "divHeadings")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100% !important;" & vbCrLf & "                    box-sizing: border-box;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(42335, 628, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlButton1() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.Button1 = ctrl
            ctrl.ID = "Button1"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "Clear"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton btnCheckListClear")
            ' Rendered in the form but hidden by display: none. It only shows if client script
            ' changes its style.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px; display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' OK button of the item-list popup. Like the other buttons, it is type button and posts
        ''' nothing on its own.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnItemUpdate() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnItemUpdate = ctrl
            ctrl.ID = "btnItemUpdate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "OK"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton btnCheckListOK")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Item-list popup container. It is hidden until script shows it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivPoItemlist() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divPoItemlist = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divPoItemlist"
            ' z-index 100 is above the 91 given to divOverlayAdvice at the end of the panel, so
            ' the popup sits over the overlay when both are shown.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; z-index: 100;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "divPoItemlist LGBorder ")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim heading As HtmlGenericControl = __BuildControlDiv1()
            parser.AddParsedSubObject(heading)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(42963, 431, True))
            Dim clearButton As HtmlInputButton = __BuildControlButton1()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim okButton As HtmlInputButton = __BuildControlbtnItemUpdate()
            parser.AddParsedSubObject(okButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Content template of UpdatePanel2. It adds every child in render order: the hidden state
        ''' fields, the date and text search bar, the repeater, the print field, the popup and the
        ''' overlay.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim counterChange As HtmlInputText = __BuildControlbtnCounterChange()
            parser.AddParsedSubObject(counterChange)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim poSlno As HtmlInputHidden = __BuildControlhidPoSlno()
            parser.AddParsedSubObject(poSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim poNo As HtmlInputHidden = __BuildControlhidpono()
            parser.AddParsedSubObject(poNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim nameField As HtmlInputHidden = __BuildControlhidname()
            parser.AddParsedSubObject(nameField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim typeField As HtmlInputHidden = __BuildControlhidtype()
            parser.AddParsedSubObject(typeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim amount As HtmlInputHidden = __BuildControlhidamount()
            parser.AddParsedSubObject(amount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim expDate As HtmlInputHidden = __BuildControlhidexpdate()
            parser.AddParsedSubObject(expDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim poDate As HtmlInputHidden = __BuildControlhidpodate()
            parser.AddParsedSubObject(poDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim cancelParam As HtmlInputHidden = __BuildControlhidCancelParam()
            parser.AddParsedSubObject(cancelParam)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim cancelReason As HtmlInputHidden = __BuildControlhidcancelreason()
            parser.AddParsedSubObject(cancelReason)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim apprRequired As HtmlInputHidden = __BuildControlhidApprrequired()
            parser.AddParsedSubObject(apprRequired)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim printAfterApproval As HtmlInputHidden = __BuildControlhdnPrintAfterApproval()
            parser.AddParsedSubObject(printAfterApproval)
            ' DivSerach is absolutely positioned with a margin-top of -37px. This lifts the search
            ' bar 37 pixels above where normal flow would place it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""DivSerach"" style=""position: absolute; margin-left: 274px; margin-top: -37px;" & vbCrLf & "                width: auto;"">" & vbCrLf & "                "))
            Dim fromLabel As HtmlGenericControl = __BuildControlSpan1()
            parser.AddParsedSubObject(fromLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim fromDate As HtmlInputText = __BuildControltxtFrmDate()
            parser.AddParsedSubObject(fromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim toLabel As HtmlGenericControl = __BuildControlSpan2()
            parser.AddParsedSubObject(toLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim toDate As HtmlInputText = __BuildControltxtToDate()
            parser.AddParsedSubObject(toDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim show As HtmlInputButton = __BuildControlbtnShow()
            parser.AddParsedSubObject(show)
            ' The literal after hdnItemcode starts by closing a td. This slice must therefore
            ' leave a td open around txtItemSearch.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(43394, 752, True))
            Dim itemSearch As HtmlInputText = __BuildControltxtItemSearch()
            parser.AddParsedSubObject(itemSearch)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim itemCode As HtmlInputHidden = __BuildControlhdnItemcode()
            parser.AddParsedSubObject(itemCode)
            ' Closes the item-search cell and opens the supplier-search cell, including its
            ' visible caption.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbCrLf & "                                        <td>" & vbCrLf & "                                            Supplier wise search" & vbCrLf & "                                            "))
            Dim supplierSearch As HtmlInputText = __BuildControltxtSupplierSearch()
            parser.AddParsedSubObject(supplierSearch)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim supplierCode As HtmlInputHidden = __BuildControlhdnSuppliercode()
            parser.AddParsedSubObject(supplierCode)
            ' Markup between the supplier code field and divRpt. It must close the search cells it
            ' leaves open.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(44146, 1474, True))
            Dim reportDiv As HtmlGenericControl = __BuildControldivRpt()
            parser.AddParsedSubObject(reportDiv)
            ' Markup after divRpt. It must close whatever the preceding slice left open around the
            ' list.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(45620, 474, True))
            Dim poPrint As HtmlInputHidden = __BuildControlhdnPOPrint()
            parser.AddParsedSubObject(poPrint)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim itemListDiv As HtmlGenericControl = __BuildControldivPoItemlist()
            parser.AddParsedSubObject(itemListDiv)
            ' Overlay div, hidden at first. Its z-index of 91 keeps it below divPoItemlist's 100.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""divOverlayAdvice"" class=""ui-widget-overlay ui-front"" style=""display: none;" & vbCrLf & "                z-index: 91;"">" & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.UpdatePanel2 = ctrl
            ctrl.TemplateControl = Me
            ' UpdateMode is not set, so the panel keeps the default Always and refreshes on every
            ' async postback.
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            ctrl.ID = "UpdatePanel2"
            Return ctrl
        End Function

        ''' <summary>
        ''' Content for DoctorContentPlaceHolder. Both divLoadStatus and UpdateProgress1 sit outside
        ''' UpdatePanel2, so panel refreshes do not rebuild them.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divLoadStatus"" class=""divLoadStatus"" style=""display: none"">" & vbCrLf & "        Refreshing...." & vbCrLf & "    </div>" & vbCrLf & "    "))
            Dim progress As UpdateProgress = __BuildControlUpdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim panel As UpdatePanel = __BuildControlUpdatePanel2()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As pharmacystore_purchaseorderfollowup_aspx)
            ' The title is set empty here. The master page's head supplies what is shown.
            __ctrl.Title = ""
            ' The master page is set while the tree is built, before the page's PreInit stage
            ' ends, which is when ASP.NET still accepts a master page change.
            __ctrl.MasterPageFile = "~/PharmacyStore/PharmacyStore.master"
            ' The culture is set here, before any rendering, so the date strings written by
            ' __RenderContent1 follow it.
            Me.InitializeCulture()
            ' These names must equal the ContentPlaceHolder IDs in PharmacyStore.master, or the
            ' content has nowhere to go.
            Me.AddContentTemplate("Masterhead", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent1)))
            Me.AddContentTemplate("DoctorContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent2)))
            Dim parser As IParserAccessor = __ctrl
            ' Only whitespace literals sit outside the Content templates. All visible markup goes
            ' through the two placeholders.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must run before the tree is built, because the resource-based literals read through
            ' this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Attaches the shared dependency list, so edits to any of the eight listed files
            ' invalidate this page.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so posted values containing markup raise an exception
            ' when the form or query collection is read.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1875909436
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
