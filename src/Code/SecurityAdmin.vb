Imports System.Web
Imports Npgsql

Namespace Passwordstate

    ''' <summary>
    ''' Role checks against the SecurityAdminRoles table, keyed by the session's user ID.
    ''' </summary>
    Public Class SecurityAdmin

        ' True when the signed-in user holds the given security-admin role.
        Public Shared Function QueryIfSecurityAdminRole(Role As String) As Boolean
            Using connection As NpgsqlConnection = Common.OpenConnection(),
                  command As New NpgsqlCommand("SELECT COUNT(*) FROM SecurityAdminRoles WHERE UserID = @UserID AND Role = @Role", connection)
                ' Reads the user ID from the current session, so this only works inside a request
                ' that has session state.
                command.Parameters.AddWithValue("UserID", CStr(HttpContext.Current.Session("UserID")))
                command.Parameters.AddWithValue("Role", Role)
                ' The count is read as a 64-bit integer, so any matching row gives True, duplicate
                ' grants included.
                Return CLng(command.ExecuteScalar()) > 0
            End Using
        End Function

    End Class

End Namespace
