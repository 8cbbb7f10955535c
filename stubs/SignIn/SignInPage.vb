Imports System.Web
Imports System.Web.SessionState

Namespace SignIn

    ''' <summary>
    ''' STAND-IN for the larger application's sign-in page, which is not part of this project. It
    ''' checks no password: a form with a user name; on post it puts the name into
    ''' Session("UserName") and goes back to ReturnUrl. An empty name is refused with a message.
    ''' </summary>
    Public Class SignInPage
        Implements IHttpHandler, IRequiresSessionState

        Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
            Get
                Return True
            End Get
        End Property

        Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
            Dim sReturnUrl As String = context.Request("ReturnUrl")
            If String.IsNullOrEmpty(sReturnUrl) Then
                sReturnUrl = "/Insurance/BillView.aspx"
            End If
            Dim sMessage As String = ""
            If context.Request.HttpMethod = "POST" Then
                Dim sUserName As String = Convert.ToString(context.Request.Form("UserName")).Trim()
                If sUserName <> "" Then
                    context.Session("UserName") = sUserName
                    context.Response.Redirect(sReturnUrl, False)
                    Return
                End If
                sMessage = "Enter a user name."
            End If
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body>" &
                "<form method=""post"" action=""/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(sReturnUrl) & """>" &
                "<p id=""message"">" & HttpUtility.HtmlEncode(sMessage) & "</p>" &
                "<label>User name <input type=""text"" name=""UserName"" /></label> <button type=""submit"">Sign in</button>" &
                "</form></body></html>")
        End Sub

    End Class

End Namespace
