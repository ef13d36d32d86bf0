' Fetches single per-product values for display, each through its own stored procedure keyed by
' product ID. Every function opens a fresh connection from the configured connection string and
' runs ExecuteScalar once. The connection is closed in a Finally block, which also runs on the
' early returns from inside the With block.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration

Public Class SQLDataCustomize
    Public Shared Function GetRepairDescription(ByVal ProductID As String) As String
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
        ' Open is called before Try, so a failed Open throws straight to the caller and leaves
        ' nothing to close.
        cn.Open()
        Try
        Dim cmd As New SqlCommand

        With cmd
            .Connection = cn
            .CommandText = "[Catalog].[sp_GetRepairDescription]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@ProductID", ProductID)
            Dim objReturnValue As Object = .ExecuteScalar
            ' ExecuteScalar gives Nothing when there are no rows and DBNull for a NULL column, and
            ' both end up as an empty string.
            Dim strReturnValue As String = If(IsDBNull(objReturnValue), Nothing, objReturnValue)
            If strReturnValue Is Nothing Then
                Return ""
            Else
                Return strReturnValue
            End If
        End With
        Finally
            cn.Close()
        End Try
    End Function

    Public Shared Function GetLocationMap(ByVal ProductID As String) As String
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
        cn.Open()
        Try
        Dim cmd As New SqlCommand

        With cmd
            .Connection = cn
            .CommandText = "[Catalog].[sp_GetLocationMap]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@ProductID", ProductID)
            Dim objReturnValue As Object = .ExecuteScalar
            ' Uses the same rule as GetRepairDescription, so a missing row or a NULL value becomes
            ' an empty string.
            Dim strReturnValue As String = If(IsDBNull(objReturnValue), Nothing, objReturnValue)
            If strReturnValue Is Nothing Then
                Return ""
            Else
                Return strReturnValue
            End If
        End With
        Finally
            cn.Close()
        End Try
    End Function

    Public Shared Function GetPanoramPhotosCount(ByVal ProductID As String) As Integer
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
        cn.Open()
        Try
        Dim cmd As New SqlCommand

        With cmd
            .Connection = cn
            .CommandText = "[Catalog].[sp_GetPanoramPhotosCount]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@ProductID", ProductID)
            ' The scalar is converted implicitly to String, and no rows give Nothing, which
            ' becomes 0.
            Dim strReturnValue As String = .ExecuteScalar
            If strReturnValue Is Nothing Then
                Return 0
            Else
                ' The string is converted implicitly to Integer on return, so a non-numeric value
                ' raises an exception.
                Return strReturnValue
            End If
        End With
        Finally
            cn.Close()
        End Try
    End Function
End Class
