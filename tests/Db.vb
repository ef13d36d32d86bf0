Imports System.Data.SqlClient

''' <summary>Reads the shop database through the SQL Server stand-in, where a job's result is a stored row.</summary>
Public Module Db
    Public Const Shop As String = "Data Source=127.0.0.1,1433;Initial Catalog=Shop;User ID=sa;Password=sa;Encrypt=False"

    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Using connection As New SqlConnection(Shop), command As New SqlCommand(sql, connection)
            For i = 0 To args.Length - 1
                command.Parameters.AddWithValue("@p" & i, args(i))
            Next
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function
End Module
