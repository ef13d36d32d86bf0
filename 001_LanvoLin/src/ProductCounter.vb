' Recomputes and stores the product count of every catalog category by walking the category tree
' depth-first from its root categories. RecalculateProductCounts opens one connection and one
' command, reads the roots, and hands both to GetCategoryParentIDs, which recurses through the
' child categories. Leaf categories are counted by a stored procedure in GetProductCount. Each
' total is written back through UpdateCategoryProductCount, so a parent's stored value is the sum
' of its descendants' leaf counts. All queries share the same command object, so each step resets
' its text, type and parameters before executing. The instance keeps a query counter, a
' connection-open counter and the last error message.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration


Public Class ProductCounter
    Private m_strError As String = ""
    ''' <summary>
    ''' The counters are never reset, so on a reused instance they add up across runs.
    ''' </summary>
    Private m_ProfileIntCountCNOpen As Integer = 0
    Private m_ProfileIntCountExecuteFired As Integer = 0

    ''' <summary>
    ''' True only after RecalculateProductCounts has caught an exception, because its catch block is
    ''' the only place m_strError is assigned.
    ''' </summary>
    Public ReadOnly Property hasError() As Boolean
        Get
            If m_strError = "" Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property
    Public ReadOnly Property ErrorString() As String
        Get
            Return m_strError
        End Get
    End Property
    Public ReadOnly Property Profiler_CountCNOpen() As Integer
        Get
            Return m_ProfileIntCountCNOpen
        End Get
    End Property
    Public ReadOnly Property Profiler_CountExecuteFired() As Integer
        Get
            Return m_ProfileIntCountExecuteFired
        End Get
    End Property
    ''' <summary>
    ''' Counts the products of one category through a stored procedure and persists that count at
    ''' once, so a leaf's value is stored before its parent's total is known.
    ''' </summary>
    Private Function GetProductCount(ByRef cn As SqlConnection, ByRef cmd As SqlCommand, ByVal CategoryID As String) As ProductCountClass
        Dim myProductCount As New ProductCountClass
        With cmd
            .CommandText = "[Catalog].[sp_GetProductCountInCategory]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CategoryID", CategoryID)
            .Parameters.AddWithValue("@OfferType", "Продажа")

            ' ExecuteScalar returns Object, which is converted implicitly to Integer here;
            ' ProductCountReal keeps its default of 0.
            myProductCount.ProductCountAll = .ExecuteScalar
            m_ProfileIntCountExecuteFired += 1

            UpdateCategoryProductCount(cn, cmd, CategoryID, myProductCount.ProductCountAll, myProductCount.ProductCountReal)
        End With
        Return myProductCount
    End Function
    ''' <summary>
    ''' Returns the summed count for CategoryID and stores it. For example, A has children B (a leaf
    ''' with 3 products) and C, whose only child D is a leaf with 5; B gives 3, the recursion into C
    ''' stores 5 for C, and A stores 8.
    ''' </summary>
    Public Function GetCategoryParentIDs(ByRef cn As SqlConnection, ByRef cmd As SqlCommand, ByVal CategoryID As String, ByVal intAlreadyFoundProduct As ProductCountClass) As ProductCountClass
        Dim myProductCount As New ProductCountClass
        Dim TempProductCount As New ProductCountClass

        Dim SubFolderTempFound As SqlDataReader
        With cmd
            Dim SubFolderIDList As New List(Of String)()
            .CommandText = "SELECT [ID] FROM [Catalog].[Category] WHERE [ParentCategory] = @CategoryID"
            .CommandType = CommandType.Text
            .Parameters.Clear()
            .Parameters.AddWithValue("@CategoryID", CategoryID)
            SubFolderTempFound = .ExecuteReader
            m_ProfileIntCountExecuteFired += 1
            Do While SubFolderTempFound.Read
                SubFolderIDList.Add(SubFolderTempFound("ID").ToString.Trim)
            Loop
            ' The reader is closed before anything else runs, because the same command and
            ' connection execute further queries and an open reader would block them.
            SubFolderTempFound.Close()

            ' A category with no children is itself a leaf, so its products are counted directly.
            If SubFolderIDList.Count = 0 Then
                'PRODUCT COUNT
                TempProductCount = New ProductCountClass
                TempProductCount = GetProductCount(cn, cmd, CategoryID)
                'Update product count
                myProductCount.ProductCountAll += TempProductCount.ProductCountAll
                myProductCount.ProductCountReal += TempProductCount.ProductCountReal
            Else

                Dim CurrentCategory As String
                For Each CurrentCategory In SubFolderIDList

                    .CommandText = "SELECT COUNT([ID]) AS COUNTID FROM [Catalog].[Category] WHERE [ParentCategory] = @CategoryID"
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@CategoryID", CurrentCategory)
                    ' This probe for grandchildren decides whether to recurse into the child or
                    ' count it as a leaf; COUNT always yields a number, so 0 means a leaf.
                    Dim intSubFolderCount As Integer = .ExecuteScalar
                    If intSubFolderCount <> 0 Then
                        TempProductCount = New ProductCountClass
                        ' Recursion depth follows the tree depth, and a category that is its own
                        ' ancestor would recurse without end.
                        TempProductCount = GetCategoryParentIDs(cn, cmd, CurrentCategory, myProductCount)
                        'Update product count
                        myProductCount.ProductCountAll += TempProductCount.ProductCountAll
                        myProductCount.ProductCountReal += TempProductCount.ProductCountReal
                    Else
                        'PRODUCT COUNT
                        TempProductCount = New ProductCountClass
                        TempProductCount = GetProductCount(cn, cmd, CurrentCategory)
                        'Update product count
                        myProductCount.ProductCountAll += TempProductCount.ProductCountAll
                        myProductCount.ProductCountReal += TempProductCount.ProductCountReal
                    End If
                    ' Counts the child probe query, which is not counted where it runs.
                    m_ProfileIntCountExecuteFired += 1
                Next

            End If

        End With
        ' For a leaf this writes the same value GetProductCount already stored; for an inner
        ' category it is the only write of its total.
        UpdateCategoryProductCount(cn, cmd, CategoryID, myProductCount.ProductCountAll, myProductCount.ProductCountReal)
        Return myProductCount
    End Function
    ''' <summary>
    ''' Writes one category's total through a stored procedure on the shared command, so callers
    ''' must already have the connection open.
    ''' </summary>
    Private Sub UpdateCategoryProductCount(ByRef cn As SqlConnection, ByRef cmd As SqlCommand, ByVal strCategoryID As String, ByVal intProductCount As Integer, ByVal intProductCountReal As Integer)
        With cmd
            .CommandText = "[Catalog].[sp_UpdateCategoryProductCount]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CategoryID", strCategoryID)
            .Parameters.AddWithValue("@ProductsCount", intProductCount)
            .ExecuteNonQuery()
            m_ProfileIntCountExecuteFired += 1
        End With
    End Sub

    ''' <summary>
    ''' Holds a pair of counters that is passed up the recursion and summed by parents; both start
    ''' at 0.
    ''' </summary>
    Public Class ProductCountClass
        Private _ProductCountAll As Integer = 0
        Private _ProductCountReal As Integer = 0
        Public Property ProductCountAll() As Integer
            Get
                Return _ProductCountAll
            End Get
            Set(ByVal value As Integer)
                _ProductCountAll = value
            End Set
        End Property

        Public Property ProductCountReal() As Integer
            Get
                Return _ProductCountReal
            End Get
            Set(ByVal value As Integer)
                _ProductCountReal = value
            End Set
        End Property

        Public Sub New()

        End Sub
        Public Sub New(ByVal ProductCountAll As Integer, ByVal ProductCountReal As Integer)
            _ProductCountAll = ProductCountAll
            _ProductCountReal = ProductCountReal
        End Sub
    End Class

    Public Sub RecalculateProductCounts()
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
        Try
            Dim CategoryIDList As New List(Of String)()

            cn.Open()
            m_ProfileIntCountCNOpen += 1

            Dim cmd As New SqlCommand
            With cmd
                .Connection = cn
                ' Roots are the categories whose parent column holds the text '0', and each root
                ' starts one recursive walk.
                .CommandText = "SELECT [ID] FROM [Catalog].[Category] WHERE [ParentCategory] = N'0'"
                .CommandType = CommandType.Text
                Dim SQLFound As SqlDataReader = .ExecuteReader
                m_ProfileIntCountExecuteFired += 1
                Do While SQLFound.Read
                    CategoryIDList.Add(SQLFound("ID").ToString.Trim)
                Loop
                SQLFound.Close()
                .Parameters.Clear()
            End With

            Dim myProductCount As New ProductCountClass
            Dim CurrentCategory As String
            For Each CurrentCategory In CategoryIDList
                ' The returned total is discarded because every category's total is already stored
                ' during the walk.
                GetCategoryParentIDs(cn, cmd, CurrentCategory, New ProductCountClass)
            Next

            cn.Close()
        Catch ex As Exception
            cn.Close()
            m_strError = "Error: " & ex.Message & " at RecalculateProductCounts"
        End Try
    End Sub

End Class
