''' <summary>
''' Stand-in for the hospital's sign-in page, which is not part of this project: a plain form
''' that puts the user's store, user and store counter into the session, with no password, and
''' returns to the purchase order follow-up page. Mapped as ~/SignIn.aspx in web.config.
''' </summary>
Public Class SignIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Private Shared ReadOnly Fields As String(,) = {{"HoCode", "Hospital code", "H01"}, {"UserCode", "User code", "U01"}, {"UserName", "User name", "Pharmacist"}, {"StoreCounter", "Store counter", "SC01"}}

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        If context.Request.HttpMethod = "POST" Then
            For n As Integer = 0 To Fields.GetUpperBound(0)
                context.Session(Fields(n, 0)) = context.Request.Form(Fields(n, 0))
            Next
            context.Response.Redirect("~/PharmacyStore/PurchaseOrderFollowup.aspx")
            Return
        End If
        Dim html As New Text.StringBuilder("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Sign in</title></head><body><h3>Sign in</h3><form method=""post"">")
        For n As Integer = 0 To Fields.GetUpperBound(0)
            html.AppendFormat("<p><label>{1} <input name=""{0}"" value=""{2}""></label></p>", Fields(n, 0), Fields(n, 1), Fields(n, 2))
        Next
        context.Response.Write(html.Append("<p><input type=""submit"" value=""Sign in""></p></form></body></html>").ToString())
    End Sub

End Class
