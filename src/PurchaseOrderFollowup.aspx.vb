Imports System.Web.Services
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports System.Globalization

Partial Class PharmacyStore_PurchaseOrderFollowup
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Page-level business-logic instance used by the instance methods; the shared web methods
    ''' cannot reach it, so each creates its own.
    ''' </summary>
    Dim objBLL As New PharmacyStoreBLL
    ''' <summary>
    ''' Helper used here for session checks, client script injection, dd/MM/yyyy date parsing and
    ''' error logging.
    ''' </summary>
    Dim _genFn As New GenFunction

    ''' <summary>
    ''' Default setup happens on the first request only: a one-month date range ending today, an
    ''' approval flag and cancel-remark parameter in hidden fields for client script, rights, and
    ''' the first list binding. Postbacks skip it so the dates the user typed are kept.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFn.CheckSession()
        If Not Page.IsPostBack Then
            _genFn.RunScript(Me, "$('#divLeftMenu').hide();", True)
            ' Both dates are written in dd/MM/yyyy with invariant culture, the same pattern
            ' FillRepeater passes to ConvertToDate when reading them back.
            txtToDate.Value = Date.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            txtFrmDate.Value = Date.Now.AddMonths(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

            hidApprrequired.Value = objBLL.ConfirmApprovalRequired(Session("StoreCounter"))
            LoadRights()
            FillRepeater()

            hidCancelParam.Value = objBLL.GetCancelRemarkParameter(Session("HoCode"))
        End If
    End Sub

    ''' <summary>
    ''' Fetches the user's menu rights for this module and keeps the table in ViewState under
    ''' "Rights", so later postbacks can read it without another query.
    ''' </summary>
    Private Sub LoadRights()
        Dim objMenu As New MenuBLL
        Dim dtFormRole As New DataTable
        dtFormRole = objMenu.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "PS", "S", "")
        Me.ViewState("Rights") = dtFormRole
        _genFn.CheckSession()
    End Sub

    ''' <summary>
    ''' Used from markup for each row to choose the inline style of an action icon. The icon is
    ''' hidden when UsCode holds a value, or when Cancel or Close is "Y"; it stays visible only when
    ''' UsCode is DBNull and neither flag is "Y".
    ''' </summary>
    Protected Function checkDisplay(ByVal UsCode As Object, ByVal Cancel As String, ByVal Close As String) As String
        Dim Display As String = "style='float: left; z-index: 150;cursor: pointer;'"
        If Not IsDBNull(UsCode) Then
            Display = "style='float: left; z-index: 150;cursor: pointer;display:none;'"
        Else
            If Cancel = "Y" Then
                Display = "style='float: left; z-index: 150;cursor: pointer;display:none;'"
            ElseIf Close = "Y" Then
                Display = "style='float: left; z-index: 150;cursor: pointer;display:none;'"
            End If
        End If
        Return Display
    End Function

    ''' <summary>
    ''' Page method called from client script to build the item table HTML for one purchase order.
    ''' It returns an empty string when the order has no detail rows and Nothing after a logged
    ''' exception, so the caller has to handle both.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function LoadItemList(ByVal pocSlno As String) As String
        Try
            Dim objBLL As New PharmacyStoreBLL
            Dim dt As New DataTable
            dt = objBLL.GetPurchaseOrderDetailData(pocSlno, "E"c, False, True)
            Dim dt1 As New DataTable()
            Dim strf As String
            Dim counter As Integer = 0
            If dt.Rows.Count > 0 Then
                strf = "<table style='width: 100%;' class='CommonTable tblItemlist' cellspacing='0'> "
                strf = strf & "<tbody>"
                For Each row As DataRow In dt.Rows
                    ' The header row is written only before the first data row, so an empty result
                    ' produces no header at all.
                    If counter = 0 Then
                        strf = strf & "<tr style='background-color: #c9c5c5;font-weight:bold;'> "
                        strf = strf & "<td style='width:40%'>Item Desc</td>"
                        strf = strf & "<td style='width:15%'>Category</td>"
                        strf = strf & "<td style='width:10%'>Qty</td>"
                        strf = strf & "<td style='width:10%'>Free Qty</td>"
                        strf = strf & "<td style='width:10%'>Delivery Date</td>"
                        strf = strf & "<td style='width:5%'>Close</td>"
                        strf = strf & "<td style='width:15%'>Close Remarks</td>"
                        strf = strf & "</tr> "
                    End If
                    strf = strf & "<tr> "
                    ' DBNull text columns become empty strings and quantities become "0"; every
                    ' value is HTML-encoded before it is concatenated.
                    strf = strf & "<td>" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(IIf(IsDBNull(row("ITC_DESC")), "", row("ITC_DESC")))) & "</td>"
                    strf = strf & "<td>" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(IIf(IsDBNull(row("MCC_ALIAS")), "", row("MCC_ALIAS")))) & "</td>"
                    strf = strf & "<td>" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(IIf(IsDBNull(row("pdn_qty")), "0", row("pdn_qty")))) & "</td>"
                    strf = strf & "<td>" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(IIf(IsDBNull(row("pdn_free")), "0", row("pdn_free")))) & "</td>"
                    ' One follow-up lookup runs per item. When a follow-up record exists, its
                    ' Pod_Deldate is shown; otherwise the order line's own t_dlydate is shown.
                    dt1 = objBLL.GetPurchaseOrderFollowupItem(pocSlno, row("It_Code"), "")
                    Dim encPocSlno As String = System.Web.HttpUtility.HtmlEncode(pocSlno)
                    Dim encItCode As String = System.Web.HttpUtility.HtmlEncode(Convert.ToString(row("It_Code")))
                    If dt1.Rows.Count > 0 Then
                        Dim encDelDate As String = System.Web.HttpUtility.HtmlEncode(dt1.Rows(0).Item("Pod_Deldate").ToString())
                        ' data-prevvalue keeps the displayed date so client script can tell
                        ' whether the delivery date was changed. data-pocslno and data-itcode
                        ' identify the line for the update call. Ids are numbered from 1 through
                        ' counter, so the third row gets txtDeliveryDate3.
                        strf = strf & "<td style='width:10%'><input type='text' id='txtDeliveryDate" & counter + 1 & "' data-prevvalue='" & encDelDate & "' data-pocslno = '" & encPocSlno & "' data-itcode='" & encItCode & "' readonly='readonly' maxlength='12' onclick=""javascript: NewCal2(this.id, 'ddmmyyyy')""  style='width: 90%' class='clsChecklistRem' value='" & encDelDate & "' /></td>"
                    Else
                        Dim encDlyDate As String = System.Web.HttpUtility.HtmlEncode(row("t_dlydate").ToString())
                        strf = strf & "<td style='width:10%'><input type='text' id='txtDeliveryDate" & counter + 1 & "' data-prevvalue='" & encDlyDate & "' data-pocslno = '" & encPocSlno & "' data-itcode='" & encItCode & "' readonly='readonly' maxlength='12' onclick=""javascript: NewCal2(this.id, 'ddmmyyyy')""  style='width: 90%' class='clsChecklistRem' value='" & encDlyDate & "' /></td>"
                    End If
                    strf = strf & "<td><input type='checkbox' runat='server' id='chkClose' /></td>"
                    ' The remarks box starts disabled next to its Close checkbox.
                    strf = strf & "<td><input type='text' runat='server' id='txtRemarks' maxlength='250' disabled='disabled' /></td>"
                    strf = strf & "</tr> "
                    counter = counter + 1
                Next
                strf = strf & "</tbody>"
                strf = strf & "</table>"
            Else
                strf = ""
            End If
            Return strf
        Catch ex As Exception
            Dim _genFn As New GenFunction
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Nothing here, rather than an empty string, tells the caller that building the table
            ' failed.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Autocomplete lookup that passes the typed text straight to the business layer and returns
    ''' its rows of strings.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function SearchItem(ByVal text As String) As List(Of String())
        Return New PharmacyStoreBLL().SearchItem(text)
    End Function

    <WebMethod()> _
    Public Shared Function SearchSupplier(ByVal text As String) As List(Of String())
        Return New PharmacyStoreBLL().SearchSupplier(text)
    End Function

    ''' <summary>
    ''' Used by markup to shorten display text. DBNull gives "". A value whose trimmed length
    ''' exceeds 16 is cut to the first 16 characters of the untrimmed text. Anything shorter is
    ''' returned unchanged.
    ''' </summary>
    Protected Function TrimString(ByVal Val As Object) As String
        If IsDBNull(Val) Then
            Return ""
        ElseIf Val.ToString.Trim.Length > 16 Then
            Return Val.ToString.Substring(0, 16)
        Else
            Return Val
        End If
    End Function

    ''' <summary>
    ''' Formats the amount with the number of decimal digits taken from the hospital parameter; CDbl
    ''' throws if Input is DBNull or not numeric.
    ''' </summary>
    Protected Function RoundAmount(ByVal Input As Object) As String
        Return FormatNumber(CDbl(Input), objBLL.GetHospitalParam())
    End Function

    ''' <summary>
    ''' Parses both filter dates as dd/MM/yyyy and rejects an inverted range. Otherwise it binds the
    ''' orders for the session's store counter, filtered by the hidden item and supplier code
    ''' fields.
    ''' </summary>
    Private Sub FillRepeater()
        Try
            Dim dt As New DataTable
            Dim dtFrom As Date
            Dim dtTo As Date
            If Not _genFn.ConvertToDate(txtFrmDate.Value.Trim, dtFrom, "dd/MM/yyyy") Then
                ' Parse failures are thrown to reach the catch, which logs them and shows a
                ' generic load error instead of binding.
                Throw New Exception("Invalid From Date")
            End If
            If Not _genFn.ConvertToDate(txtToDate.Value.Trim, dtTo, "dd/MM/yyyy") Then
                Throw New Exception("Invalid To Date")
            End If

            ' Equal dates pass this check, so a single-day range is allowed.
            If dtTo < dtFrom Then
                _genFn.RunScript(Me, "ShowError('Warning','From date cannot be greater than to date')", True)
                txtFrmDate.Focus()
                ' Binding an empty table clears rows left from a previous search instead of
                ' leaving stale results on screen.
                rptPurchaseList.DataSource = New DataTable
                rptPurchaseList.DataBind()
                Exit Sub
            End If
            _genFn.RunScript(Me, "$('#divLeftMenu').hide();", True)
            dt = objBLL.GetPurchaseOrderListFollowup(Session("StoreCounter"), dtFrom, dtTo, hdnItemcode.Value.Trim(), hdnSuppliercode.Value.Trim())
            rptPurchaseList.DataSource = dt
            rptPurchaseList.DataBind()
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Failed to load List ');", True)
        Finally
            ' Finally also runs after the early Exit Sub, so the left menu is hidden on every
            ' path.
            _genFn.RunScript(Me, "$('#divLeftMenu').hide();", True)
        End Try
    End Sub

    Protected Sub btnShow_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnShow.ServerClick
        FillRepeater()
    End Sub

    ''' <summary>
    ''' Reloads rights and rebinds the list from the current session values when the counter control
    ''' changes.
    ''' </summary>
    Protected Sub btnCounterChange_ServerChange(ByVal sender As Object, ByVal e As EventArgs) Handles btnCounterChange.ServerChange
        LoadRights()
        FillRepeater()
    End Sub

    ''' <summary>
    ''' Updates one order line's follow-up from the keys Pocslno, Remarks, Deldate and Itcode, and
    ''' returns success "1" or "0". CDate converts Deldate with the current culture rather than a
    ''' fixed pattern. A missing key or bad date is not caught here and propagates to the caller.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function Updatefollowupdetails(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim success As New Dictionary(Of String, String)
        Dim objBLL As New PharmacyStoreBLL
        Dim updated As Boolean = False
        Dim Pocslno, Itcode As String
        Dim Deldate As String
        Dim remarks As String
        Pocslno = paramData.Item("Pocslno").ToString
        remarks = paramData.Item("Remarks").ToString
        Deldate = paramData.Item("Deldate").ToString
        Itcode = paramData.Item("Itcode").ToString
        updated = objBLL.UpdateFollowup(Pocslno, remarks, CDate(Deldate), Itcode, Nothing)
        If updated Then
            success.Add("success", "1")
        Else
            success.Add("success", "0")
        End If
        Return success
    End Function

    ''' <summary>
    ''' Bulk save. itemDetail holds records separated by "~", each a comma-separated list. The
    ''' fields used are: 1 the new delivery date, 2 the order serial, 3 the item code, 4 the remark,
    ''' 5 the close flag as "true", and 6 the previous date. Field 0 is not read.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function EnterFollowupDetails(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim _genFn As New GenFunction
        Dim dtdate As Date
        Dim poDetailList As New List(Of PurchaseOrderDetailDTO)
        Dim objBLL As New PharmacyStoreBLL
        Dim updated As Boolean = False
        Dim success As New Dictionary(Of String, String)

        Dim rfrmdate As Date
        Dim succErr As Dictionary(Of String, String)
        Try
            Dim itemDetail As String = paramData.Item("itemDetail").ToString
            ' Empty segments from a leading, trailing or doubled "~" are dropped before parsing.
            Dim sp As String() = itemDetail.Split("~"c)
            Dim s As String
            Dim al As New System.Collections.ArrayList
            For Each s In sp
                If s <> "" Then al.Add(s)
            Next
            Dim strval As String()
            Dim val As Object
            Dim poDetailDTO As PurchaseOrderDetailDTO
            Dim ch As String
            For Each val In al
                ' A leading comma on a record is stripped, so that field indices start at the same
                ' position for every record.
                ch = val.ToString.Substring(0, 1)
                If ch = "," Then val = val.ToString.Remove(0, 1)
                strval = val.Split(",")
                poDetailDTO = New PurchaseOrderDetailDTO
                ' Both dates must parse as dd/MM/yyyy. Any failure jumps to the catch before
                ' UpdateFollowup runs, so nothing from the batch is saved.
                If Not _genFn.ConvertToDate(strval(1), dtdate, "dd/MM/yyyy") Then
                    Throw New Exception("Invalid delivery date")
                End If
                If Not _genFn.ConvertToDate(strval(6), rfrmdate, "dd/MM/yyyy") Then
                    Throw New Exception("Invalid delivery date")
                End If
                ' Only lines that are closed or whose date differs from the previous value are
                ' sent. For example, a line with an unchanged date and the close box unticked is
                ' skipped. Closed lines get "C" in POC_CANCEL.
                If strval(5) = "true" Or dtdate <> rfrmdate Then
                    poDetailDTO.T_DLYDATE = dtdate
                    poDetailDTO.POC_SLNO = strval(2)
                    poDetailDTO.IT_CODE = strval(3)
                    poDetailDTO.POC_CANCEL = IIf(strval(5) = "true", "C", "")
                    poDetailDTO.POC_REMARK = strval(4)
                    poDetailList.Add(poDetailDTO)
                End If
            Next
            ' The single-line arguments are left empty and "Y" is passed in the item-code position
            ' alongside the list. The call is made even when no line qualified, and it returns one
            ' flag for the whole batch.
            updated = objBLL.UpdateFollowup("", "", Nothing, "Y", poDetailList)
            If updated Then
                success.Add("success", "1")
            Else
                success.Add("success", "0")
            End If
            succErr = success
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Returning Nothing on error lets the caller tell a failed request apart from a "0"
            ' result.
            succErr = Nothing
        End Try
        Return succErr
    End Function

End Class
