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

    ''' <summary>Names the debug account (superadmin / superadmin123) in its setting: none ships, and the
    ''' code keeps the SQL console and the changes that demo mode refuses for it.</summary>
    Public Sub NameDebugAccount()
        If CInt(Scalar("SELECT COUNT(*) FROM [Settings].[Settings] WHERE [Name] = 'DebugAccount'")) = 0 Then
            Scalar("INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES ('DebugAccount', 'superadmin:B94E7A7707C2622433574AA55DBEA0FBF93A5C1F')")
        End If
    End Sub
End Module
