' Recalculates each catalog category's product count by summing the counts of that category and
' all its descendants in SQL Server. RecalculateProductCounts reads every category ID. For each
' one it refills the shared categoryIDs field through the recursive GetCategoryParentIDs, sums
' per-ID counts from GetProductCount, and writes the sale total back through UpdateCategory. Each
' helper opens its own connection from the same configured connection string.
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Configuration
Imports System.Data
Imports System.Data.SqlClient

' Класс пересчета продуктов в каталоге
Public Class ProductCounter_original

    ' Внутренний класс для хранения информации по количеству продаваемых и сдаваемых продуктов
#Region "CategoryOffers"
    Public Class CategoryOffers

        Public Sub New()
        End Sub

        Public Sub New(Sale As Integer, Rent As Integer)
            Me.Sale = Sale
            Me.Rent = Rent
        End Sub

        Public Property Sale As Integer

        Public Property Rent As Integer

    End Class
#End Region

    ' счетчик сколько на самом деле продуктов лежит в каталоге данной ноде. 
    Private Function GetProductCount(CategoryID As String) As CategoryOffers
        ' Runs the same stored procedure twice on one command, once per offer type, storing the
        ' scalar from each run in Sale and Rent.
        Dim result As CategoryOffers = New CategoryOffers()
        Using con As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim resSale As Integer
        Dim resRent As Integer
        con.Open()
        Dim cmd As SqlCommand = New SqlCommand()
        With cmd
            .Connection = con
            .CommandText = "[Catalog].[sp_GetProductCountInCategory]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CategoryID", CategoryID)
            .Parameters.AddWithValue("@OfferType", "Продажа")
            resSale = CInt(.ExecuteScalar())
            result.Sale = resSale


            ' Without this Clear, the first run's parameters would remain and the same names would
            ' be added a second time.
            .Parameters.Clear()
            .Parameters.AddWithValue("@CategoryID", CategoryID)
            .Parameters.AddWithValue("@OfferType", "Аренда")
            resRent = CInt(.ExecuteScalar())
            result.Rent = resRent
        End With
        con.Close()
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Shared accumulator filled by GetCategoryParentIDs. It must be cleared and seeded with the
    ''' root ID before each traversal, so concurrent calls on one instance would mix their lists.
    ''' </summary>
    Private categoryIDs As List(Of String) = New List(Of String)()

    ''' <summary>
    ''' Collects descendant IDs, not parents, depth-first. For example, seeded with A, where A has
    ''' children B and C and D is under B, the list becomes A, B, D, C.
    ''' </summary>
    Private Sub GetCategoryParentIDs(CategoryID As String)

        Using con As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        con.Open()
        Dim cmd As SqlCommand = New SqlCommand()

        With cmd
            .Connection = con
            .CommandText = "SELECT ID FROM Catalog.Category WHERE ParentCategory = @ParentCategory"
            .Parameters.AddWithValue("@ParentCategory", If(CategoryID, ""))
            Using dr As SqlDataReader = .ExecuteReader()
            While (dr.Read())
                categoryIDs.Add(CStr(dr("ID")))
                ' The recursive call opens a separate connection, because this connection stays
                ' busy until the open reader is closed.
                GetCategoryParentIDs(CStr(dr("ID")))
            End While
            dr.Close()
            End Using
        End With

        con.Close()
        End Using
    End Sub

    Private Sub UpdateCategory(CategoryID As String, ProductCount As Integer)
        Dim con As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        con.Open()
        Dim cmd As SqlCommand = New SqlCommand()
        With cmd
            .Connection = con
            .CommandText = "[Catalog].[sp_UpdateCategoryProductCount]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@CategoryID", CategoryID)
            .Parameters.AddWithValue("@ProductsCount", ProductCount)
            .ExecuteNonQuery()
        End With

        con.Close()
    End Sub

    ' Непосредственно метод пересчета каталога
    Public Sub RecalculateProductCounts()

        Dim allCategories As List(Of String) = New List(Of String)()

        Using con As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        con.Open()
        Dim cmd As SqlCommand = New SqlCommand()

        With cmd
            .Connection = con
            .CommandText = "SELECT * FROM [Catalog].[view_GetCategoryIDs]"
            Using dr As SqlDataReader = .ExecuteReader()
            While (dr.Read())
                allCategories.Add(CStr(dr("ID")))
            End While

            dr.Close()
            End Using
        End With
        con.Close()
        End Using

        For Each catId As String In allCategories

            ' Reset for each root so the previous category's subtree is not counted again.
            categoryIDs.Clear()

            categoryIDs.Add(catId)

            GetCategoryParentIDs(catId)

            Dim totalSalingProducts As Integer = 0
            Dim totalRentingProducts As Integer = 0

            For Each categoryId As String In categoryIDs

                ' учитывать все дочерние элементы данного объекта для пересчета
                totalSalingProducts += GetProductCount(categoryId).Sale
                ' Each GetProductCount call runs both queries, so these two lines issue four
                ' procedure calls per collected ID.
                totalRentingProducts += GetProductCount(categoryId).Rent
            Next

            ' Only the sale total is stored as the category's product count.
            UpdateCategory(catId, totalSalingProducts)
        Next

    End Sub

End Class
