''' <summary>
''' The purchase order follow-up page's tasks, then the rules they rest on, through the
''' running site. Each test loads the sample data afresh.
''' </summary>
Public Class PurchaseOrderFollowupTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own client and its own
    ''' session cookie, and nothing is signed in at the start.
    ''' </summary>
    Private ReadOnly Site As New Site()

    Public Sub New()
        ' Runs before every test, so follow-ups stored by one test never change the rows another
        ' test expects.
        Site.ResetData()
    End Sub

    <Fact>
    Public Sub OpenPage_SignsInThenListsTheCountersOpenOrdersByFollowupColour()
        ' The client does not follow redirects, so the 302 and its Location header are checked
        ' directly.
        Dim unsigned As HttpResponseMessage = Site.Send(Site.PagePath, Nothing)
        Assert.Equal(HttpStatusCode.Found, unsigned.StatusCode)
        Assert.EndsWith("/SignIn.aspx", unsigned.Headers.Location.ToString())

        Dim html As String = Site.SignIn("SC01")
        ' Site.Rows yields "PO no colour" in listing order, which is by order date, then serial.
        Assert.Equal({"PO/0001 #f7a4a4", "PO/0002 #e1b895", "PO/0003 #ddc8a3", "PO/0004 #f7a4a4"}, Site.Rows(html))
        Assert.Contains("$('#txtSelectedDate').val('" & Site.Today(0) & "')", html)
        ' The visible supplier name is cut to its first 16 characters and the full name sits in
        ' the title, so the line breaks and indentation must match the markup exactly.
        Assert.Contains("title='Medline Distributors Private Ltd'>" & vbCrLf & "                                            Medline Distribu" & vbCrLf, html)
    End Sub

    <Fact>
    Public Sub Search_FiltersByDatesItemAndSupplier()
        Dim html As String = Site.SignIn("SC01")
        Dim show As String = Site.Content & "btnShow"
        ' Each search posts back from the same first page, so the filters never add up: only the
        ' from date differs here.
        Assert.Equal({"PO/0003 #ddc8a3", "PO/0004 #f7a4a4"}, Site.Rows(Site.PostBack(html, show, New Dictionary(Of String, String) From {{Site.Content & "txtFrmDate", Site.Today(-12)}})))
        ' The item filter travels in a hidden field and keeps only orders that hold that item.
        Assert.Equal({"PO/0003 #ddc8a3"}, Site.Rows(Site.PostBack(html, show, New Dictionary(Of String, String) From {{Site.Content & "hdnItemcode", "I04"}})))
        Assert.Equal({"PO/0002 #e1b895", "PO/0004 #f7a4a4"}, Site.Rows(Site.PostBack(html, show, New Dictionary(Of String, String) From {{Site.Content & "hdnSuppliercode", "S02"}})))
    End Sub

    <Fact>
    Public Sub Search_ToBeforeFromWarnsAndListsNothing()
        ' A to date 32 days back lies before the from date, so the page warns and lists nothing.
        Dim html As String = Site.PostBack(Site.SignIn("SC01"), Site.Content & "btnShow", New Dictionary(Of String, String) From {{Site.Content & "txtToDate", Site.Today(-32)}})
        Assert.Contains("ShowError('Warning','From date cannot be greater than to date')", html)
        Assert.Empty(Site.Rows(html))
    End Sub

    <Fact>
    Public Sub CounterChange_ListsTheNewCountersOrdersAndSearchStaysThere()
        ' Posting the master's select with SC02 makes its Page_Load put SC02 into the session
        ' before the counter-change event runs.
        Dim html As String = Site.PostBack(Site.SignIn("SC01"), Site.Content & "btnCounterChange", New Dictionary(Of String, String) From {{"ctl00$ddlStoreCounter", "SC02"}, {Site.Content & "btnCounterChange", "SC02"}})
        Assert.Equal({"PO/0005 #f7a4a4"}, Site.Rows(html))
        ' A plain Show still lists SC02's orders, so the counter is read from the session, not
        ' only from the changed select.
        Assert.Equal({"PO/0005 #f7a4a4"}, Site.Rows(Site.PostBack(html, Site.Content & "btnShow", New Dictionary(Of String, String))))
    End Sub

    <Fact>
    Public Sub LoadItemList_GivesPendingItemsWithTheirLatestDeliveryDate()
        Site.SignIn("SC01")
        Dim table As String = Site.CallMethod("LoadItemList", "{""pocSlno"":""3""}").GetString()
        Assert.Matches("Paracetamol 500mg Tablet</td><td>Tablets</td><td>300</td><td>30</td>.*?value='" & Site.Today(5) & "'", table)
        Assert.Matches("Surgical Gloves Medium</td>.*?value='" & Site.Today(9) & "'", table)
        ' An order with nothing to list gives an empty string rather than an empty table.
        Assert.Equal("", Site.CallMethod("LoadItemList", "{""pocSlno"":""4""}").GetString())
    End Sub

    <Fact>
    Public Sub EnterFollowupDetails_StoresAChangedDateAndClosesAnItem()
        Site.SignIn("SC01")
        ' Entries are joined by "~". I01 gets a date six days ahead. I02, with a remark and the
        ' flag true, is closed. The last field holds the date the item showed before.
        Dim entries As String = String.Join("~", "1," & Site.Today(6) & ",1,I01,,false," & Site.Today(-5), "2," & Site.Today(-5) & ",1,I02,Short expiry,true," & Site.Today(-5))
        Assert.Equal("1", Site.CallMethod("EnterFollowupDetails", "{""paramData"":{""itemDetail"":""" & entries & """}}").GetProperty("success").GetString())
        ' Closing writes "C" and the remark onto the item row itself, not only into its follow-up.
        Assert.Equal(CObj("C Short expiry"), Site.Scalar("SELECT poc_cancel || ' ' || poc_remark FROM po_item WHERE poc_slno = 1 AND it_code = 'I02'"))
        Dim table As String = Site.CallMethod("LoadItemList", "{""pocSlno"":""1""}").GetString()
        Assert.Contains("data-itcode='I01' readonly='readonly' maxlength='12' onclick=""javascript: NewCal2(this.id, 'ddmmyyyy')""  style='width: 90%' class='clsChecklistRem' value='" & Site.Today(6) & "'", table)
        Assert.DoesNotContain("I02", table)
    End Sub

    <Fact>
    Public Sub EnterFollowupDetails_StoresNothingForAnInvalidDateOrAnUnchangedItem()
        Site.SignIn("SC01")
        Dim before As Object = Site.Scalar("SELECT count(*) FROM po_followup")
        ' A date not in dd/MM/yyyy makes the method give null instead of an object with success.
        Assert.Equal(JsonValueKind.Null, Site.CallMethod("EnterFollowupDetails", "{""paramData"":{""itemDetail"":""1,2026-12-20,1,I01,,false," & Site.Today(-5) & """}}").ValueKind)
        ' A date equal to the one shown before still succeeds but stores no follow-up.
        Assert.Equal("1", Site.CallMethod("EnterFollowupDetails", "{""paramData"":{""itemDetail"":""1," & Site.Today(-5) & ",1,I01,,false," & Site.Today(-5) & """}}").GetProperty("success").GetString())
        Assert.Equal(before, Site.Scalar("SELECT count(*) FROM po_followup"))
    End Sub

    <Fact>
    Public Sub Updatefollowupdetails_RecordsTheFollowupAndMovesTheRowOn()
        Dim html As String = Site.SignIn("SC01")
        ' An empty Itcode records a follow-up of the whole order. The listing's delivery date and
        ' its days left are taken from that follow-up, so the row's colour changes.
        Dim data As String = "{""paramData"":{""Pocslno"":""1"",""Remarks"":""Supplier promised delivery"",""Deldate"":""" & Site.Today(6) & """,""Itcode"":""""}}"
        Assert.Equal("1", Site.CallMethod("Updatefollowupdetails", data).GetProperty("success").GetString())
        html = Site.PostBack(html, Site.Content & "btnShow", New Dictionary(Of String, String))
        Assert.Equal("PO/0001 #e1b895", Site.Rows(html)(0))
        ' The first row's date and remark boxes now show the values just recorded.
        Assert.Matches("ctl01\$txtDlyDate"" [^>]*value=""" & Site.Today(6) & """", html)
        Assert.Matches("ctl01\$txtRemarks"" [^>]*value=""Supplier promised delivery""", html)
    End Sub
End Class
