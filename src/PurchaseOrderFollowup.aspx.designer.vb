Partial Public Class PharmacyStore_PurchaseOrderFollowup

    '''<summary>
    '''UpdateProgress1 control.
    '''</summary>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''btnCounterChange control.
    '''</summary>
    Protected WithEvents btnCounterChange As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hidPoSlno control.
    '''</summary>
    Protected WithEvents hidPoSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidpono control.
    '''</summary>
    Protected WithEvents hidpono As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidname control.
    '''</summary>
    Protected WithEvents hidname As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidtype control.
    '''</summary>
    Protected WithEvents hidtype As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidamount control.
    '''</summary>
    Protected WithEvents hidamount As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidexpdate control.
    '''</summary>
    Protected WithEvents hidexpdate As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidpodate control.
    '''</summary>
    Protected WithEvents hidpodate As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidCancelParam control.
    '''</summary>
    Protected WithEvents hidCancelParam As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidcancelreason control.
    '''</summary>
    Protected WithEvents hidcancelreason As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidApprrequired control.
    '''</summary>
    Protected WithEvents hidApprrequired As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnPrintAfterApproval control.
    '''</summary>
    Protected WithEvents hdnPrintAfterApproval As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Span1 control.
    '''</summary>
    Protected WithEvents Span1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtFrmDate control.
    '''</summary>
    Protected WithEvents txtFrmDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Span2 control.
    '''</summary>
    Protected WithEvents Span2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtToDate control.
    '''</summary>
    Protected WithEvents txtToDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''btnShow control.
    '''</summary>
    Protected WithEvents btnShow As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''txtItemSearch control.
    '''</summary>
    Protected WithEvents txtItemSearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnItemcode control.
    '''</summary>
    Protected WithEvents hdnItemcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtSupplierSearch control.
    '''</summary>
    Protected WithEvents txtSupplierSearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnSuppliercode control.
    '''</summary>
    Protected WithEvents hdnSuppliercode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''rptPurchaseList control.
    '''</summary>
    Protected WithEvents rptPurchaseList As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''divRpt control.
    '''</summary>
    Protected WithEvents divRpt As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hdnPOPrint control.
    '''</summary>
    Protected WithEvents hdnPOPrint As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Div1 control.
    '''</summary>
    Protected WithEvents Div1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Button1 control.
    '''</summary>
    Protected WithEvents Button1 As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnItemUpdate control.
    '''</summary>
    Protected WithEvents btnItemUpdate As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''divPoItemlist control.
    '''</summary>
    Protected WithEvents divPoItemlist As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''UpdatePanel2 control.
    '''</summary>
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel

End Class
