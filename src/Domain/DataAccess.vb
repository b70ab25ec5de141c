Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Runs SQL on the data base of the HospitalDB connection string. The values are bound in order as @p0, @p1, ...
    ''' </summary>
    Friend Module DataAccess

        ''' <summary>
        ''' Each call opens a new connection that the caller owns and must dispose. GetTable does
        ''' this itself, while Execute takes one the caller opened, so several statements can share
        ''' a transaction as MedicineBLL's saves do.
        ''' </summary>
        Friend Function OpenConnection() As Npgsql.NpgsqlConnection
            Dim con As New Npgsql.NpgsqlConnection(Configuration.ConfigurationManager.ConnectionStrings("HospitalDB").ConnectionString)
            con.Open()
            Return con
        End Function

        ''' <summary>
        ''' The filled table no longer needs the connection, which the Using block closes before the
        ''' table is returned.
        ''' </summary>
        Friend Function GetTable(ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable
            Dim dt As New DataTable
            Using con As Npgsql.NpgsqlConnection = OpenConnection()
                Call New Npgsql.NpgsqlDataAdapter(NewCommand(con, Sql, Values)).Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' Runs on the caller's connection and leaves it open.
        ''' </summary>
        Friend Sub Execute(ByVal con As Npgsql.NpgsqlConnection, ByVal Sql As String, ByVal ParamArray Values() As Object)
            NewCommand(con, Sql, Values).ExecuteNonQuery()
        End Sub

        Private Function NewCommand(ByVal con As Npgsql.NpgsqlConnection, ByVal Sql As String, ByVal Values() As Object) As Npgsql.NpgsqlCommand
            Dim cmd As New Npgsql.NpgsqlCommand(Sql, con)
            For i As Integer = 0 To Values.Length - 1
                ' A Nothing value is sent as DBNull, that is, SQL NULL.
                cmd.Parameters.AddWithValue("p" & i, If(Values(i), DBNull.Value))
            Next
            Return cmd
        End Function
    End Module
End Namespace
