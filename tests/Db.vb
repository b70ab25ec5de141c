''' <summary>The test data (TestData.sql, laid anew before each test) and look-ups in the site's data base.</summary>
Public Module Db
    Private ReadOnly ConnectionString As String = Configuration.ConfigurationManager.ConnectionStrings("HospitalDB").ConnectionString

    Public Sub Reset()
        Execute(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestData.sql")))
    End Sub

    Public Sub Execute(ByVal Sql As String)
        Using con As New Npgsql.NpgsqlConnection(ConnectionString)
            con.Open()
            Call New Npgsql.NpgsqlCommand(Sql, con).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Rows of the query, each as its columns' texts joined by "|".</summary>
    Public Function Rows(ByVal Sql As String) As List(Of String)
        Dim result As New List(Of String)
        Using con As New Npgsql.NpgsqlConnection(ConnectionString)
            con.Open()
            Using reader As Npgsql.NpgsqlDataReader = New Npgsql.NpgsqlCommand(Sql, con).ExecuteReader()
                While reader.Read()
                    result.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader(i).ToString())))
                End While
            End Using
        End Using
        Return result
    End Function
End Module
