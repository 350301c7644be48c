Partial Public Class CashOut_Logout
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Ends the session, dropping the StaffID that signing in stored.
        Session.Abandon()
        Response.Redirect("~/Login.aspx")
    End Sub

End Class
