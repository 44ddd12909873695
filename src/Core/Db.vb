Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>Runs SQL against the database named by the connection string "CAS" in Web.config; values go as parameters @p0, @p1, ...</summary>
    Friend NotInheritable Class Db
        ''' <summary>
        ''' Returns a connection that is already open and owned by the caller, who must dispose it.
        ''' Each read and each transaction in the business layer starts from here.
        ''' </summary>
        Friend Shared Function Open() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            con.Open()
            Return con
        End Function

        ''' <summary>
        ''' One-off read with no transaction. The connection is opened here and closed when the
        ''' Using ends, which happens only after Fill has copied every row into the table.
        ''' </summary>
        Friend Shared Function Query(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Using con As NpgsqlConnection = Open()
                Return Query(con, Nothing, sql, args)
            End Using
        End Function

        Friend Shared Function Query(ByVal con As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Dim dt As New DataTable
            ' Fill leaves an already open connection open, so a caller holding a transaction can
            ' go on running commands on it.
            Using adapter As New NpgsqlDataAdapter(Command(con, tx, sql, args))
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

        Friend Shared Function Command(ByVal con As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con, tx)
            For i As Integer = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(args(i), DBNull.Value))
            Next
            Return cmd
        End Function
    End Class
End Namespace
