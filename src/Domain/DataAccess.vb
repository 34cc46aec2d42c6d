Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    'Runs SQL on the database of web.config's connection string "CAS"; values go in as parameters: name, value, name, value …
    Friend Module DataAccess
        ''' <summary>
        ''' The adapter opens the connection itself for Fill and closes it again, so no Open call is
        ''' needed here. This differs from ExecuteNonQuery, which must open it.
        ''' </summary>
        Friend Function GetDataTable(ByVal sql As String, ByVal ParamArray nameValues() As Object) As DataTable
            Dim _dt As New DataTable
            Using _con As NpgsqlConnection = NewConnection(), _adapter As New NpgsqlDataAdapter(CreateCommand(sql, _con, nameValues))
                _adapter.Fill(_dt)
            End Using
            Return _dt
        End Function

        Friend Function ExecuteNonQuery(ByVal sql As String, ByVal ParamArray nameValues() As Object) As Integer
            Using _con As NpgsqlConnection = NewConnection()
                _con.Open()
                ' The Return inside Using still disposes the connection after the command runs.
                ' The affected-row count is what callers compare with > 0 to tell whether any row
                ' matched.
                Return CreateCommand(sql, _con, nameValues).ExecuteNonQuery()
            End Using
        End Function

        Private Function NewConnection() As NpgsqlConnection
            Return New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
        End Function

        Private Function CreateCommand(ByVal sql As String, ByVal con As NpgsqlConnection, ByVal nameValues() As Object) As NpgsqlCommand
            Dim _cmd As New NpgsqlCommand(sql, con)
            ' nameValues is read in pairs. A Nothing value becomes DBNull, so it is sent as SQL
            ' NULL: for example, ("ptno", "P1", "mhcode", Nothing) binds @ptno = 'P1' and @mhcode
            ' = NULL. An odd count throws on the last index.
            For i As Integer = 0 To nameValues.Length - 1 Step 2
                _cmd.Parameters.AddWithValue(CStr(nameValues(i)), If(nameValues(i + 1), DBNull.Value))
            Next
            Return _cmd
        End Function
    End Module
End Namespace
