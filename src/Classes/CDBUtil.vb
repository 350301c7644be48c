Imports MySql.Data.MySqlClient

Namespace POSMySQL.POSControl

    Public Class CDBUtil

        ''' <summary>
        ''' Opens a connection from the POSMySQL connection string; the caller owns it, must close
        ''' it, and passes it to List and sqlExecute.
        ''' </summary>
        Public Function EstablishConnection() As MySqlConnection
            Dim objCnn As New MySqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("POSMySQL").ConnectionString)
            objCnn.Open()
            Return objCnn
        End Function

        ' Runs a query whose values stand as @p0, @p1, ... in the order given.
        Public Function List(sql As String, objCnn As MySqlConnection, ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            ' The connection is already open, so Fill leaves it open for the caller's next call.
            Using da As New MySqlDataAdapter(NewCommand(sql, objCnn, values))
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Public Function sqlExecute(sql As String, objCnn As MySqlConnection, ParamArray values() As Object) As Integer
            ' Returns the number of rows the statement changed.
            Return NewCommand(sql, objCnn, values).ExecuteNonQuery()
        End Function

        Private Function NewCommand(sql As String, objCnn As MySqlConnection, values() As Object) As MySqlCommand
            Dim cmd As New MySqlCommand(sql, objCnn)
            ' Value i becomes @pi, so List(sql, cnn, 5, 2) binds @p0=5 and @p1=2; with no values
            ' the loop never runs.
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd
        End Function

    End Class

End Namespace
