Imports System.Web
Imports System.Web.SessionState

' Stand-in for the site's sign-in service, served at /logon.aspx: a form with one field, the user
' ID, and no password. On submit it keeps the ID as Session("UserID") and sends the browser back
' to ReturnURL.
Public Class Logon
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        If context.Request.HttpMethod = "POST" Then
            context.Session("UserID") = context.Request.Form("UserID")
            context.Response.Redirect(If(context.Request.QueryString("ReturnURL"), "/"), False)
        Else
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
                                   "<label>User ID <input name=""UserID"" /></label> <input type=""submit"" value=""Sign in"" /></form></body></html>")
        End If
    End Sub

End Class
