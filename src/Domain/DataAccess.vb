Imports System.Configuration
Imports Cylaza.Mediware.CAS.Core
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The Domain classes' way to PostgreSQL, through the connection string "CAS" of web.config.</summary>
    Friend Module DataAccess

        ''' <summary>Runs strSql, the criteria's WHERE clause and strTail; values are parameter name and value pairs.</summary>
        Friend Function GetTable(ByVal strSql As String, ByVal objCriteria As Criteria, ByVal strTail As String, ByVal ParamArray values() As Object) As DataTable
            Using conn As NpgsqlConnection = NewConnection(), cmd As NpgsqlCommand = conn.CreateCommand()
                cmd.CommandText = strSql + If(objCriteria Is Nothing, "", objCriteria.ToWhereClause(cmd)) + strTail
                AddValues(cmd, values)
                Dim dt As New DataTable
                Using da As New NpgsqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                Return dt
            End Using
        End Function

        ''' <summary>Runs a statement and returns the number of rows it touched.</summary>
        Friend Function Execute(ByVal strSql As String, ByVal ParamArray values() As Object) As Integer
            Using conn As NpgsqlConnection = NewConnection(), cmd As NpgsqlCommand = conn.CreateCommand()
                cmd.CommandText = strSql
                AddValues(cmd, values)
                conn.Open()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Function NewConnection() As NpgsqlConnection
            Return New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
        End Function

        Private Sub AddValues(ByVal cmd As NpgsqlCommand, ByVal values() As Object)
            For i As Integer = 0 To values.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(values(i)), If(values(i + 1), DBNull.Value))
            Next
        End Sub

    End Module
End Namespace
