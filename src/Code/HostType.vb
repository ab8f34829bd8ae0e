Imports Npgsql

Namespace Passwordstate

    ''' <summary>
    ''' Adds one row to the HostTypes table per call; there is no lookup or update here.
    ''' </summary>
    Public Class HostType

        ' Stores a new host type.
        Public Shared Sub AddHostType(HostType As String)
            ' Each call opens its own connection, and the Using block disposes both it and the
            ' command even when the insert throws.
            Using connection As NpgsqlConnection = Common.OpenConnection(),
                  command As New NpgsqlCommand("INSERT INTO HostTypes (HostType) VALUES (@HostType)", connection)
                ' The value is bound as a parameter rather than joined into the SQL text.
                command.Parameters.AddWithValue("HostType", HostType)
                command.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
