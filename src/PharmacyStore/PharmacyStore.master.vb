Partial Public Class PharmacyStore_PharmacyStore
    Inherits System.Web.UI.MasterPage

    Protected WithEvents ddlStoreCounter As Global.System.Web.UI.HtmlControls.HtmlSelect

    ''' <summary>
    ''' Lists the store counters of the user's store with the session's selected; a posted
    ''' counter that differs becomes the session's.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ddlStoreCounter.DataSource = New Cylaza.Sysatro.CAS.Domain.PharmacyStoreBLL().GetStoreCounterList(Session("HoCode"))
            ddlStoreCounter.DataTextField = "stc_desc"
            ddlStoreCounter.DataValueField = "stc_code"
            ddlStoreCounter.DataBind()
            ddlStoreCounter.Value = Session("StoreCounter")
        ElseIf ddlStoreCounter.Value <> Session("StoreCounter") Then
            Session("StoreCounter") = ddlStoreCounter.Value
        End If
    End Sub

End Class
