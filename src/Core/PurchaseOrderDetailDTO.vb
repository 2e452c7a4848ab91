Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' One item's follow-up of a purchase order, as the item-wise pop-up sends it.
    ''' </summary>
    Public Class PurchaseOrderDetailDTO
        Public Property POC_SLNO As String
        Public Property IT_CODE As String
        Public Property T_DLYDATE As Date
        ''' <summary>"C" closes the item.</summary>
        Public Property POC_CANCEL As String
        Public Property POC_REMARK As String
    End Class
End Namespace
