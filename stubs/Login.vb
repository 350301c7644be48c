' Stand-in for the back office's sign-in, which is not part of this code: mapped to Login.aspx in
' Web.config, it puts the staff ID it is given into Session("StaffID") and goes on to ReturnUrl.
Public Class Login
    Implements System.Web.IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements System.Web.IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As System.Web.HttpContext) Implements System.Web.IHttpHandler.ProcessRequest
        Dim staffID As Integer
        If Integer.TryParse(context.Request("StaffID"), staffID) AndAlso staffID > 0 Then
            context.Session("StaffID") = staffID
            context.Response.Redirect(context.Request("ReturnUrl"))
        Else
            context.Response.ContentType = "text/html"
            context.Response.Write("<form>Staff ID: <input name=""StaffID""><input type=""hidden"" name=""ReturnUrl"" value=""" &
                                   context.Server.HtmlEncode(context.Request("ReturnUrl")) & """><input type=""submit"" value=""Sign in""></form>")
        End If
    End Sub

End Class
