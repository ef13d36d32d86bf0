' Counts rows in several database tables and compares each count with a fixed threshold to decide
' whether a trial limit is reached. Each check passes a constant COUNT query to the shared scalar
' helper, which opens a connection from the configured connection string, runs the text command
' and converts the single value to an integer. A failed connection or query is logged and leaves
' the result at 0, so the check then reports the limit as not over.
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Namespace LanvoLin
Public Class TrialLimit

    Public Shared Function GetSqlScalarResult_int(ByVal strSql As String) As Int32
        Dim dbConnection As New SqlConnection()
        Dim dbCommand As New SqlCommand()
        Dim result = 0

        Try
            dbConnection = New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            With dbCommand
                .Connection = dbConnection
                .CommandText = strSql
                .CommandType = CommandType.Text
                .Parameters.Clear()
                dbConnection.Open()
                result = CType(.ExecuteScalar(), Int32)
                dbConnection.Close()
            End With
        Catch ex As Exception
            RalleNia.Debug.AddErrorToLog(ex, String.Format("TrialLimit - GetSqlScalarResult_int(ByVal strSql As String = '{0}')", strSql))
        Finally
            ' Runs after success or failure, so the connection is released even when Open or the
            ' query throws.
            dbConnection.Close()
        End Try

        Return result
    End Function

    Public Shared Function isProductTrialLimitOver() As Boolean
        Dim sql As String = "SELECT COUNT(ID) AS Expr1 FROM [Catalog].[Product] WHERE ([DateAdded] > '2009-05-01')"
        ' Strictly greater, so 10 products is still allowed and 11 is over.
        Return GetSqlScalarResult_int(sql) > 10
    End Function

    Public Shared Function isNewsTrialLimitOver() As Boolean
        Dim sql As String = "SELECT COUNT(NewsID) AS Expr1 FROM [Settings].[News]"
        Return GetSqlScalarResult_int(sql) > 5
    End Function

    Public Shared Function isAuxTrialLimitOver() As Boolean
        Dim sql As String = "SELECT COUNT(AuxPageID) AS Expr1 FROM [Settings].[AuxPage]"
        ' Greater or equal, so exactly 10 auxiliary pages already counts as over.
        Return GetSqlScalarResult_int(sql) >= 10
    End Function

    Public Shared Function isOrderTrialLimitOver() As Boolean
        Dim sql As String = "SELECT COUNT(OrderID) AS Expr1 FROM [Order].[Order] WHERE (OrderDate > '2009-02-01')"
        Return GetSqlScalarResult_int(sql) >= 10
    End Function

End Class
End Namespace
