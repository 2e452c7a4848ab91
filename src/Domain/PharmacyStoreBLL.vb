Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' The pharmacy store's purchase orders, suppliers, items and settings, read from and written
    ''' to PostgreSQL (connection string "PharmacyStore" in web.config). Values go as parameters
    ''' $1, $2 ... in the order given.
    ''' </summary>
    Public Class PharmacyStoreBLL

        Private Shared Function NewCommand(ByVal con As NpgsqlConnection, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con)
            For Each value As Object In values
                cmd.Parameters.Add(New NpgsqlParameter With {.Value = If(value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Private Shared Function NewConnection() As NpgsqlConnection
            Return New NpgsqlConnection(Configuration.ConfigurationManager.ConnectionStrings("PharmacyStore").ConnectionString)
        End Function

        Friend Shared Function GetData(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using con As NpgsqlConnection = NewConnection(), adapter As New NpgsqlDataAdapter(NewCommand(con, sql, values))
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

        Private Shared Function GetValue(ByVal fallback As Object, ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Dim dt As DataTable = GetData(sql, values)
            Return If(dt.Rows.Count = 0, fallback, dt.Rows(0)(0))
        End Function

        ''' <summary>"Y" when the counter's purchase orders need approval.</summary>
        Public Function ConfirmApprovalRequired(ByVal storeCounter As String) As String
            Return GetValue("N", "SELECT approval_required FROM store_counter WHERE stc_code = $1", storeCounter)
        End Function

        ''' <summary>"Y" when closing a purchase order item needs remarks.</summary>
        Public Function GetCancelRemarkParameter(ByVal hoCode As String) As String
            Return GetValue("N", "SELECT cancel_remark FROM hospital WHERE ho_code = $1", hoCode)
        End Function

        ''' <summary>The number of decimals amounts are rounded to.</summary>
        Public Function GetHospitalParam() As Integer
            Return GetValue(2, "SELECT round_digits FROM hospital ORDER BY ho_code LIMIT 1")
        End Function

        Public Function GetStoreCounterList(ByVal hoCode As String) As DataTable
            Return GetData("SELECT stc_code, stc_desc FROM store_counter WHERE ho_code = $1 ORDER BY stc_code", hoCode)
        End Function

        ''' <summary>Codes and names of the items whose name holds the text.</summary>
        Public Function SearchItem(ByVal text As String) As List(Of String())
            Return GetPairs("SELECT it_code, itc_desc FROM item WHERE itc_desc ILIKE '%' || $1 || '%' ORDER BY itc_desc LIMIT 20", text)
        End Function

        ''' <summary>Codes and names of the suppliers whose name holds the text.</summary>
        Public Function SearchSupplier(ByVal text As String) As List(Of String())
            Return GetPairs("SELECT suc_code, suc_name FROM supplier WHERE suc_name ILIKE '%' || $1 || '%' ORDER BY suc_name LIMIT 20", text)
        End Function

        Private Shared Function GetPairs(ByVal sql As String, ByVal text As String) As List(Of String())
            Dim pairs As New List(Of String())
            For Each row As DataRow In GetData(sql, text).Rows
                pairs.Add(New String() {row(0).ToString(), row(1).ToString()})
            Next
            Return pairs
        End Function

        ''' <summary>
        ''' The counter's open purchase orders dated fromDate..toDate, only those holding the item
        ''' and only the supplier's when these are not empty. Pod_Edd, Dayval and Poc_Remark come
        ''' from the last follow-up of the whole order, else from the order.
        ''' </summary>
        Public Function GetPurchaseOrderListFollowup(ByVal storeCounter As String, ByVal fromDate As Date, ByVal toDate As Date, ByVal itemCode As String, ByVal supplierCode As String) As DataTable
            Return GetData("SELECT p.poc_slno, row_number() OVER (ORDER BY p.pod_date, p.poc_slno) AS slno, p.po_no, p.pod_date, c.stc_desc, s.suc_name, s.suc_add, s.suc_phone," &
                " to_char(coalesce(f.pod_deldate, p.pod_edd), 'DD/MM/YYYY') AS pod_edd, coalesce(f.pod_deldate, p.pod_edd) - current_date AS dayval, f.poc_remark," &
                " (SELECT count(*) FROM po_followup x WHERE x.poc_slno = p.poc_slno AND x.it_code = '') AS cnt" &
                " FROM purchase_order p JOIN store_counter c ON c.stc_code = p.stc_code JOIN supplier s ON s.suc_code = p.suc_code" &
                " LEFT JOIN LATERAL (SELECT x.pod_deldate, x.poc_remark FROM po_followup x WHERE x.poc_slno = p.poc_slno AND x.it_code = '' ORDER BY x.pof_slno DESC LIMIT 1) f ON true" &
                " WHERE p.poc_status = 'O' AND p.stc_code = $1 AND p.pod_date BETWEEN $2 AND $3" &
                " AND ($4 = '' OR EXISTS (SELECT 1 FROM po_item i WHERE i.poc_slno = p.poc_slno AND i.it_code = $4)) AND ($5 = '' OR p.suc_code = $5)" &
                " ORDER BY p.pod_date, p.poc_slno", storeCounter, fromDate, toDate, itemCode, supplierCode)
        End Function

        ''' <summary>
        ''' The order's items; closed ones only with includeClosed, and none of a closed order with
        ''' openOnly. The follow-up page asks for mode "E" (entry), the only mode there is.
        ''' </summary>
        Public Function GetPurchaseOrderDetailData(ByVal pocSlno As String, ByVal mode As Char, ByVal includeClosed As Boolean, ByVal openOnly As Boolean) As DataTable
            Return GetData("SELECT i.it_code, t.itc_desc, m.mcc_alias, i.pdn_qty, i.pdn_free, to_char(i.t_dlydate, 'DD/MM/YYYY') AS t_dlydate" &
                " FROM po_item i JOIN purchase_order p ON p.poc_slno = i.poc_slno JOIN item t ON t.it_code = i.it_code LEFT JOIN item_category m ON m.mcc_code = t.mcc_code" &
                " WHERE i.poc_slno = $1 AND ($2 OR i.poc_cancel <> 'C') AND (NOT $3 OR p.poc_status = 'O') ORDER BY t.itc_desc", CInt(pocSlno), includeClosed, openOnly)
        End Function

        ''' <summary>
        ''' The item's follow-ups, latest first; with a cancel flag ("C") only those that closed it.
        ''' </summary>
        Public Function GetPurchaseOrderFollowupItem(ByVal pocSlno As String, ByVal itCode As String, ByVal cancel As String) As DataTable
            Return GetData("SELECT to_char(pod_deldate, 'DD/MM/YYYY') AS pod_deldate, poc_remark FROM po_followup" &
                " WHERE poc_slno = $1 AND it_code = $2 AND ($3 = '' OR poc_cancel = $3) ORDER BY pof_slno DESC", CInt(pocSlno), itCode, cancel)
        End Function

        ''' <summary>
        ''' Records follow-ups in one transaction: each entry of the list as its item's follow-up,
        ''' closing the item with its remark where POC_CANCEL is "C"; without a list, one follow-up
        ''' of pocSlno/itCode ("" for the whole order). False when anything fails.
        ''' </summary>
        Public Function UpdateFollowup(ByVal pocSlno As String, ByVal remarks As String, ByVal delDate As Date, ByVal itCode As String, ByVal list As List(Of Core.PurchaseOrderDetailDTO)) As Boolean
            If list Is Nothing Then
                list = New List(Of Core.PurchaseOrderDetailDTO) From {New Core.PurchaseOrderDetailDTO With {.POC_SLNO = pocSlno, .IT_CODE = itCode, .T_DLYDATE = delDate, .POC_CANCEL = "", .POC_REMARK = remarks}}
            End If
            Try
                Using con As NpgsqlConnection = NewConnection()
                    con.Open()
                    Using tran As NpgsqlTransaction = con.BeginTransaction()
                        For Each entry As Core.PurchaseOrderDetailDTO In list
                            Dim values() As Object = {CInt(entry.POC_SLNO), entry.IT_CODE, entry.T_DLYDATE, entry.POC_REMARK, entry.POC_CANCEL}
                            NewCommand(con, "INSERT INTO po_followup (poc_slno, it_code, pod_deldate, poc_remark, poc_cancel) VALUES ($1, $2, $3, $4, $5)", values).ExecuteNonQuery()
                            If entry.POC_CANCEL = "C" Then
                                NewCommand(con, "UPDATE po_item SET poc_cancel = 'C', poc_remark = $3 WHERE poc_slno = $1 AND it_code = $2", {values(0), values(1), values(3)}).ExecuteNonQuery()
                            End If
                        Next
                        tran.Commit()
                    End Using
                End Using
                Return True
            Catch ex As Exception
                Call New GenFunction().AddToLogFile("Method : UpdateFollowup , Exception: " & ex.Message, ex, "", "")
                Return False
            End Try
        End Function

    End Class
End Namespace
