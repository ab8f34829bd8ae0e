Imports System.Configuration
Imports System.Web
Imports Npgsql

Namespace Passwordstate

    Public Class Common

        ' Sends a visitor who is not signed in to the sign-in page, which brings the browser back to
        ' URL afterwards, and ends the response.
        Public Shared Sub QuerySessionStatus(URL As String)
            Dim context As HttpContext = HttpContext.Current
            If String.IsNullOrEmpty(CStr(context.Session("UserID"))) Then
                context.Response.Redirect("/logon.aspx?ReturnURL=" & HttpUtility.UrlEncode(URL), True)
            End If
        End Sub

        ' The site's styling, set once in Web.config for every page, as a style element for the head.
        Public Shared Function ReturnCSSStyling() As String
            Return "<style type=""text/css"">" & ConfigurationManager.AppSettings("CSSStyling") & "</style>"
        End Function

        ' An open connection to the site's database, named in Web.config.
        Friend Shared Function OpenConnection() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
            connection.Open()
            Return connection
        End Function

    End Class

End Namespace
