' Wraps a SQL Server catalog database of products, categories, offers, special offers and product
' photos in one class whose methods run stored procedures or short SQL statements. Every method
' reuses the single connection and command held in fields, resetting command text, type and
' parameters before each call, so calls must run one after another and never overlap. Callers open
' the connection with cnOpen first; most public methods return Nothing or False while it is
' closed. Write methods report success as "Выполнено" and failure as text starting with "Ошибка:
' ", so callers check the returned string rather than catch exceptions.
Imports System.Data.SqlClient

Public Class AdvCatalog

#Region "Declaration"
    ''' <summary>
    ''' cn is the one connection that every query method shares and that cnOpen, cnClose and
    ''' cnStatus act on.
    ''' </summary>
    Private cn As SqlConnection
    ''' <summary>
    ''' cmd is bound to cn in both constructors and reused by every method through a local alias
    ''' named cmd1, so setting cmd1 to Nothing afterwards drops only that alias, never this field.
    ''' </summary>
    Private cmd As SqlCommand
    ''' <summary>
    ''' Read by the parameterless constructor and by cnOpen; with New() a caller must set it before
    ''' cnOpen, because cnOpen copies it into the connection only while the connection has no string
    ''' yet.
    ''' </summary>
    Public ConnectionString As String
    ''' <summary>
    ''' Filled by GetCategoryParentIDs; entries from earlier calls stay in it, since no member of
    ''' this class clears it.
    ''' </summary>
    Private categoryIDs As New List(Of String)

    ''' <summary>
    ''' ConnectionString has no value yet at this point, so the connection starts with an empty
    ''' string and gets the real one later through cnOpen.
    ''' </summary>
    Public Sub New()
        cn = New SqlConnection(ConnectionString)
        cmd = New SqlCommand()
        cmd.Connection = cn
    End Sub

    ''' <summary>
    ''' With this constructor the connection already has a string, so setting the ConnectionString
    ''' field later has no effect on cnOpen.
    ''' </summary>
    Public Sub New(ByVal strConnectionString As String)
        cn = New SqlConnection(strConnectionString)
        cmd = New SqlCommand()
        cmd.Connection = cn
    End Sub

    ' Вспомогательный класс для хранения количества товаров по категориям
    Public Class CategoryOffers
        ''' <summary>
        ''' Sale and Rent receive the counts GetProductCount reads for the "Продажа" and "Аренда"
        ''' offer types of one category.
        ''' </summary>
        Public Property Sale As Integer
        Public Property Rent As Integer

        ''' <summary>
        ''' The empty constructor lets GetProductCount create the object first and fill each count
        ''' after its own query.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal Sale As Integer, ByVal Rent As Integer)
            Me.Sale = Sale
            Me.Rent = Rent
        End Sub
    End Class

#End Region


#Region "Начальные методы"
    ''' <summary>
    ''' Calling this while the connection is already open lets SqlConnection.Open raise its
    ''' exception, which is not caught here.
    ''' </summary>
    Public Sub cnOpen()
        ' The copy happens only when the connection string is empty, as after New() followed by
        ' setting the ConnectionString field.
        If String.IsNullOrEmpty(cn.ConnectionString) Then
            cn.ConnectionString = ConnectionString
        End If
        cn.Open()
    End Sub

    Public Sub cnClose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Every query method checks this state first, so after cnClose, or after Category_DisableAll
    ''' closes the connection on error, they return Nothing or False until cnOpen runs again.
    ''' </summary>
    Public Function cnStatus() As ConnectionState
        Return cn.State
    End Function
#End Region

#Region "Товары"

    ''' <summary>
    ''' Returns the procedure's scalar as text: Nothing when the connection is closed or no row
    ''' comes back, and an "Ошибка: ..." string on failure, so a non-empty result is not by itself a
    ''' valid product ID.
    ''' </summary>
    Public Function GetProductIDByName(ByVal strProductName As String) As String
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim strResult As String = ""

            Try
                Dim cmd1 As SqlCommand = cmd
                cmd1.CommandText = "[Catalog].[sp_GetProductIDByName]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()
                ' добавляем параметры
                cmd1.Parameters.AddWithValue("@ProductName", strProductName)
                strResult = cmd1.ExecuteScalar()
                cmd1 = Nothing
            Catch ex As Exception
                strResult = "Ошибка: " & ex.Message & " at GetProductIDByName"
            End Try

            Return strResult
        End If
    End Function

    '  Создание нового товара (для обучаллки)
    Public Function Product_Insert2(ByVal Name As String, ByVal ParentCategory As String, ByVal Photo As Object, ByVal Unit As String, ByVal BriefDescription As String, ByVal Description As String) As String
        ' Inserts the product under a placeholder ID, builds the real ID from the procedure's
        ' scalar result and then renames the placeholder row to it, returning that new ID rather
        ' than "Выполнено".
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim strResult As String = ""

            ' The row is first written under the ID "XXX" and the rename below finds it by that
            ' value, so the two steps must run in this order with nothing else writing a row under
            ' "XXX" in between.
            Dim cmd1 As SqlCommand = cmd
            cmd1.CommandText = "[Catalog].[sp_InsertProduct2]"
            cmd1.CommandType = CommandType.StoredProcedure
            cmd1.Parameters.Clear()


            ' добавляем параметры
            cmd1.Parameters.AddWithValue("@ID", "XXX")
            cmd1.Parameters.AddWithValue("@Name", Name)
            cmd1.Parameters.AddWithValue("@ParentCategory", ParentCategory)
            cmd1.Parameters.AddWithValue("@Photo", Photo)
            cmd1.Parameters.AddWithValue("@Unit", Unit)
            ' Ratio, discount, shipping price, weight, size, free shipping, items sold and the
            ' display flags get fixed defaults; only name, category, photo, unit and the two
            ' descriptions come from the caller, and the product starts enabled.
            cmd1.Parameters.AddWithValue("@Ratio", 0)
            cmd1.Parameters.AddWithValue("@Discount", 0)
            cmd1.Parameters.AddWithValue("@ShippingPrice", 0)
            cmd1.Parameters.AddWithValue("@Weight", 0)
            cmd1.Parameters.AddWithValue("@Size", "")
            cmd1.Parameters.AddWithValue("@IsFreeShipping", False)
            cmd1.Parameters.AddWithValue("@ItemsSold", 0)
            cmd1.Parameters.AddWithValue("@BriefDescription", BriefDescription)
            cmd1.Parameters.AddWithValue("@Description", Description)
            cmd1.Parameters.AddWithValue("@ShowRatio", False)
            cmd1.Parameters.AddWithValue("@EnabledRatio", False)
            cmd1.Parameters.AddWithValue("@Enabled", True)
            cmd1.Parameters.AddWithValue("@SortOrder", 0)

            Try
                ' The scalar result gets the prefix "IDP": a result of 57 yields the ID "IDP57"; a
                ' failure here returns before the rename runs.
                strResult = cmd1.ExecuteScalar
                strResult = "IDP" & strResult
            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (Product_Insert_NewPID)"
            End Try


            ' Renames the "XXX" row to the computed ID; if this step fails the error text is
            ' returned and the earlier insert is not undone here.
            cmd1.CommandText = "[Catalog].[sp_UpdateProduct_A_2]"
            cmd1.CommandType = CommandType.StoredProcedure
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("@ID", "XXX")
            cmd1.Parameters.AddWithValue("@NewID", strResult)

            Try
                ' выполняем команду
                cmd1.ExecuteNonQuery()
            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (Product_Insert)"
            End Try
            cmd1 = Nothing

            Return strResult
        End If
    End Function

    ' Создание нового товара
    Public Function Product_Insert(ByVal ID As String, ByVal Name As String, ByVal ParentCategory As String, ByVal Photo As Object, ByVal Unit As String, ByVal BriefDescription As String, ByVal Description As String) As String
        ' Unlike Product_Insert2 the caller supplies the ID; an insert failure returns before
        ' recalculation, while after success a new ProductCounter's RecalculateProductCounts runs
        ' and any exception it raises is not caught in this method.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim cmd1 As SqlCommand = cmd
            cmd1.CommandText = "[Catalog].[sp_InsertProduct]"
            cmd1.CommandType = CommandType.StoredProcedure
            cmd1.Parameters.Clear()

            ' добавляем параметры
            cmd1.Parameters.AddWithValue("@ID", ID)
            cmd1.Parameters.AddWithValue("@Name", Name)
            cmd1.Parameters.AddWithValue("@ParentCategory", ParentCategory)
            cmd1.Parameters.AddWithValue("@Photo", Photo)
            cmd1.Parameters.AddWithValue("@Unit", Unit)
            cmd1.Parameters.AddWithValue("@Ratio", 0)
            cmd1.Parameters.AddWithValue("@Discount", 0)
            cmd1.Parameters.AddWithValue("@ShippingPrice", 0)
            cmd1.Parameters.AddWithValue("@Weight", 0)
            cmd1.Parameters.AddWithValue("@Size", "")
            cmd1.Parameters.AddWithValue("@IsFreeShipping", False)
            cmd1.Parameters.AddWithValue("@ItemsSold", 0)
            cmd1.Parameters.AddWithValue("@BriefDescription", BriefDescription)
            cmd1.Parameters.AddWithValue("@Description", Description)
            cmd1.Parameters.AddWithValue("@ShowRatio", False)
            cmd1.Parameters.AddWithValue("@EnabledRatio", False)
            cmd1.Parameters.AddWithValue("@Enabled", True)
            cmd1.Parameters.AddWithValue("@SortOrder", 0)

            Try
                ' выполняем команду
                cmd1.ExecuteNonQuery()
            Catch ex As Exception
                ' если ошибка
                Return "Ошибка: " & ex.Message & " (Product_Insert)"
            End Try

            ' пересчитываем количество товаров в категориях
            Dim pc As New ProductCounter()
            pc.RecalculateProductCounts()

            cmd1 = Nothing

            ' все ок
            Return "Выполнено"
        End If
    End Function

    ' Обновление товара
    Public Function Product_Update(ByVal ID As String, ByVal Name As String, ByVal ParentCategory As String, ByVal Photo As Object, ByVal Unit As String, ByVal BriefDescription As String, ByVal Description As String, ByVal Enabled As Boolean) As String
        ' When the connection is not open the If has no Else branch, so the function ends without
        ' a Return and yields Nothing; on success it sends the same fixed values for discount,
        ' shipping, weight, size and display flags as the insert methods.
        If cnStatus() = ConnectionState.Open Then
            Dim cmd1 As SqlCommand = cmd
            cmd1.CommandText = "[Catalog].[sp_UpdateProduct_A]"
            cmd1.CommandType = CommandType.StoredProcedure
            cmd1.Parameters.Clear()

            ' добавляем параметры
            cmd1.Parameters.AddWithValue("@ID", ID)
            cmd1.Parameters.AddWithValue("@Name", Name)
            cmd1.Parameters.AddWithValue("@ParentCategory", ParentCategory)
            cmd1.Parameters.AddWithValue("@Unit", Unit)
            cmd1.Parameters.AddWithValue("@Discount", 0)
            cmd1.Parameters.AddWithValue("@ShippingPrice", 0)
            cmd1.Parameters.AddWithValue("@Weight", 0)
            cmd1.Parameters.AddWithValue("@Size", "")
            cmd1.Parameters.AddWithValue("@IsFreeShipping", False)
            cmd1.Parameters.AddWithValue("@BriefDescription", BriefDescription)
            cmd1.Parameters.AddWithValue("@Description", Description)
            cmd1.Parameters.AddWithValue("@ShowRatio", False)
            cmd1.Parameters.AddWithValue("@EnabledRatio", False)
            cmd1.Parameters.AddWithValue("@Enabled", Enabled)
            cmd1.Parameters.AddWithValue("@SortOrder", 0)

            Try
                ' выполняем команду
                cmd1.ExecuteNonQuery()
            Catch ex As Exception
                ' если ошибка
                Return "Ошибка: " & ex.Message & " (Product_Update)"
            End Try
            cmd1 = Nothing

            ' все ок
            Return "Выполнено"
        End If
    End Function

    Public Function Product_Update_Enable(ByVal ID As String, ByVal Enabled As Boolean) As String
        If cnStatus() = ConnectionState.Open Then
            Dim cmd1 As SqlCommand = cmd
            If Enabled = True Then
                cmd1.CommandText = "UPDATE [Catalog].[Product] SET [Enabled] = '1' WHERE ID = @ID"
            Else
                cmd1.CommandText = "UPDATE [Catalog].[Product] SET [Enabled] = '0' WHERE ID = @ID"
            End If
            cmd1.CommandType = CommandType.Text
            cmd1.Parameters.Clear()
            ' If(ID, "") keeps the parameter value from being Nothing; an empty ID then matches
            ' only rows whose ID is empty.
            cmd1.Parameters.AddWithValue("@ID", If(ID, ""))

            ' пробуем обновить Enabled для товара
            Try
                ' выполняем команду
                cmd1.ExecuteNonQuery()
            Catch ex As Exception
                ' если ошибка
                Return "Ошибка: " & ex.Message & " (Product_Update)"
            End Try
            cmd1 = Nothing

            ' все ок
            Return "Выполнено"
        End If
    End Function

    ' Проверка наличия товара по ProductID
    Public Function Product_Exist(ByVal ID As String) As Boolean
        ' Counts rows with the given ID; any exception also yields False, so False means either no
        ' such product or a failed query.
        If cnStatus() <> ConnectionState.Open Then
            Return False
        Else

            Dim cmd1 As SqlCommand = cmd
            Try
                cmd1.CommandText = "SELECT COUNT(ID2) AS COUNTID FROM [Catalog].[Product] WHERE (ID = @ID)"
                cmd1.CommandType = CommandType.Text
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@ID", If(ID, ""))

                ' A count of 0 gives False; any positive count, duplicates included, gives True.
                If CInt(cmd1.ExecuteScalar()) = 0 Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

    ' Отключение всех товаров в каталоге
    Public Function Product_DisableAll(ByVal recalculate As Boolean) As String
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Try
                Dim cmd1 As SqlCommand = cmd
                ' Sets Enabled to 0 on every product row with no WHERE clause; both the inner and
                ' outer Try return the error text, and recalculation below runs only after the
                ' update succeeded and only when recalculate is True.
                cmd1.CommandText = "UPDATE [Catalog].[Product] SET [Enabled] = 0"
                cmd1.CommandType = CommandType.Text
                cmd1.Parameters.Clear()

                Try
                    ' выполняем команду
                    cmd1.ExecuteNonQuery()
                Catch ex As Exception
                    ' если ошибка
                    Return "Ошибка: " & ex.Message
                End Try
                cmd1 = Nothing
            Catch ex As Exception
                Return "Ошибка: " & ex.Message
            End Try

            If recalculate Then
                Try
                    ' пересчитываем количество товаров в категориях
                    Dim pc As New ProductCounter()
                    pc.RecalculateProductCounts()
                Catch ex As Exception
                    Return "Ошибка: " & ex.Message
                End Try
            End If
            Return "Выполнено"
        End If
    End Function

    ''' <summary>
    ''' Runs two lookups on the shared command: the name becomes an ID through the same procedure
    ''' GetProductIDByName uses, then that ID is checked by a count procedure; an empty or missing
    ''' ID, a zero count or any exception gives False.
    ''' </summary>
    Public Function Product_ExistByName(ByVal strProductName As String) As Boolean
        If cnStatus() <> ConnectionState.Open Then
            Return False
        Else
            Dim strResult As String = ""
            Dim boolResult As Boolean = False

            Try
                Dim cmd1 As SqlCommand = cmd
                cmd1.CommandText = "[Catalog].[sp_GetProductIDByName]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()
                ' добавляем параметры
                cmd1.Parameters.AddWithValue("@ProductName", strProductName)
                strResult = cmd1.ExecuteScalar()

                If String.IsNullOrEmpty(strResult) Then
                    boolResult = False
                Else
                    ' проверяем наличие товара по его ID
                    cmd1.CommandText = "[Catalog].[sp_GetProductCOUNTbyID]"
                    cmd1.CommandType = CommandType.StoredProcedure
                    cmd1.Parameters.Clear()
                    ' Trim strips surrounding spaces from the returned ID before it is used as the
                    ' count key.
                    cmd1.Parameters.AddWithValue("@ID", strResult.Trim())
                    If CInt(cmd1.ExecuteScalar) = 0 Then
                        boolResult = False
                    Else
                        boolResult = True
                    End If
                End If

                cmd1 = Nothing
            Catch ex As Exception
                Return False
            End Try

            Return boolResult
        End If
    End Function

#End Region

#Region "Категории"

    ' конвертация ID категории в ресурсный
    Private Function Category_ConvertID(ByVal intValue As Integer) As String
        ' Pads the next number to seven digits after the fixed prefix "ID1": from 41 it makes 42,
        ' adds five zeros and returns "ID10000042"; from 0 it returns "ID10000001". Once the next
        ' number has eight digits the loop runs zero times, so 9999999 gives "ID110000000".
        intValue = intValue + 1 ' увеличиваем очередной отданный ID на 1, чтобы полученное значение стало следующим по порядку
        Dim resultID As String = "ID1"
        For i = 1 To 7 - intValue.ToString.Length ' проходим от единицы по количеству символов после ID1 и добавляем соответствующее количество нулей
            resultID &= "0"
        Next
        resultID &= intValue.ToString

        ' возвращаем полученный ID
        Category_ConvertID = resultID
    End Function

    ' Создание новой категории с заданием ID
    Public Function Category_Insert_resID(ByVal Name As String, ByVal CatalogID As Integer, ByVal ParentCategory As String, ByVal Description As String, ByVal Picture As Object, ByVal CategorySortOrder As Integer) As String
        ' The new ID is derived from the current MAX(ID2) of the category table, then replaced by
        ' the procedure's own scalar result as the return value; on failure the "Ошибка: ..." text
        ' comes back instead, which callers receive in place of an ID.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim newCategoryID As String = ""
            Dim cmd1 As SqlCommand = cmd

            Try
                ' вычисляем ID для последней записи
                cmd1.CommandText = "SELECT MAX(ID2) AS Expr1 FROM [Catalog].[Category]"
                cmd1.CommandType = CommandType.Text
                ' MAX over an empty table returns DBNull, which selects the 0 branch; otherwise
                ' the query runs a second time to read the value, which Category_ConvertID takes
                ' as an Integer.
                If cmd1.ExecuteScalar IsNot DBNull.Value Then
                    ' если в базе есть записи
                    newCategoryID = Category_ConvertID(cmd1.ExecuteScalar())
                Else
                    ' если нет записей
                    newCategoryID = Category_ConvertID(0)
                End If

                ' запись в базу
                cmd1.CommandText = "[Catalog].[sp_InsertCategory_resID]"
                cmd1.CommandType = CommandType.StoredProcedure
                ' очищаем коллекцию параметров после предыдущего запроса
                cmd1.Parameters.Clear()

                ' добавляем параметры
                cmd1.Parameters.AddWithValue("@ID", newCategoryID)
                cmd1.Parameters.AddWithValue("@CatalogID", CatalogID)
                cmd1.Parameters.AddWithValue("@Name", Name)
                cmd1.Parameters.AddWithValue("@ParentCategory", ParentCategory)
                cmd1.Parameters.AddWithValue("@Description", Description)
                cmd1.Parameters.AddWithValue("@Picture", Picture)
                cmd1.Parameters.AddWithValue("@CategorySortOrder", CategorySortOrder)
                cmd1.Parameters.AddWithValue("@Enabled", True)

                ' выполняем запрос и получаем id новой записи
                newCategoryID = cmd1.ExecuteScalar()
            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (Category_Insert)"
            End Try

            cmd1 = Nothing

            Return newCategoryID
        End If
    End Function
    ''' <summary>
    ''' Uses the same ID scheme as Category_Insert_resID but returns only "Выполнено".
    ''' ManageCategory returns this result in place of an ID when creating C1 fails.
    ''' </summary>
    Public Function Category_Insert(ByVal Name As String, ByVal CatalogID As Integer, ByVal ParentCategory As String, ByVal Description As String, ByVal Picture As Object, ByVal CategorySortOrder As Integer) As String
        ' Runs sp_InsertCategory through ExecuteNonQuery, so the generated ID never leaves this
        ' method; ManageCategory finds the created category again by name through its lookup
        ' procedures and Category_GetCategoryID.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim newCategoryID As String
            Dim cmd1 As SqlCommand = cmd

            Try
                ' вычисляем ID для последней записи
                cmd1.CommandText = "SELECT MAX(ID2) AS Expr1 FROM [Catalog].[Category]"
                cmd1.CommandType = CommandType.Text
                If cmd1.ExecuteScalar IsNot DBNull.Value Then
                    ' если в базе есть записи
                    newCategoryID = Category_ConvertID(cmd1.ExecuteScalar())
                Else
                    ' если нет записей
                    newCategoryID = Category_ConvertID(0)
                End If

                ' запись в базу
                cmd1.CommandText = "[Catalog].[sp_InsertCategory]"
                cmd1.CommandType = CommandType.StoredProcedure
                ' очищаем коллекцию параметров после предыдущего запроса
                cmd1.Parameters.Clear()

                ' добавляем параметры
                cmd1.Parameters.AddWithValue("@ID", newCategoryID)
                cmd1.Parameters.AddWithValue("@CatalogID", CatalogID)
                cmd1.Parameters.AddWithValue("@Name", Name)
                cmd1.Parameters.AddWithValue("@ParentCategory", ParentCategory)
                cmd1.Parameters.AddWithValue("@Description", Description)
                cmd1.Parameters.AddWithValue("@Picture", Picture)
                cmd1.Parameters.AddWithValue("@CategorySortOrder", CategorySortOrder)
                cmd1.Parameters.AddWithValue("@Enabled", True)

                ' выполняем запрос
                cmd1.ExecuteNonQuery()
            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (Category_Insert)"
            End Try

            cmd1 = Nothing

            Return "Выполнено"
        End If
    End Function
    ''' <summary>
    ''' Binds the flag as a parameter rather than choosing a literal statement; with a closed
    ''' connection the If has no Else, so the result is Nothing.
    ''' </summary>
    Public Function Category_UpdateEnable(ByVal CategoryID As String, ByVal boolEnable As Boolean) As String
        If cnStatus() = ConnectionState.Open Then
            Try
                Dim cmd1 As SqlCommand = cmd
                cmd1.CommandText = "UPDATE [Catalog].[Category] SET [Enabled] = @Enabled WHERE ID = @ID"
                cmd1.CommandType = CommandType.Text
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@Enabled", boolEnable)
                cmd1.Parameters.AddWithValue("@ID", If(CategoryID, ""))
                cmd1.ExecuteNonQuery()
                cmd1 = Nothing
                Return "Выполнено"
            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (SpecialOffer_DeleteAll)"
            End Try
        End If
    End Function
    ' Проверка наличия категории по ее ID
    Public Function Category_ExistByID(ByVal ID As String) As Boolean
        ' Same counting pattern as Product_Exist on the category table: zero matches or any
        ' exception gives False.
        If cnStatus() <> ConnectionState.Open Then
            Return False
        Else
            Dim cmd1 As SqlCommand = cmd
            Try
                cmd1.CommandText = "SELECT COUNT(ID2) AS COUNTID FROM [Catalog].[Category] WHERE (ID = @ID)"
                cmd1.CommandType = CommandType.Text
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@ID", If(ID, ""))

                If CInt(cmd1.ExecuteScalar()) = 0 Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function
    ' Проверка наличия категории по ее Name
    Public Function Category_Exist(ByVal strName As String) As Boolean
        ' Matches the name by plain equality, so comparison follows the database collation;
        ' ManageCategory uses this to decide whether the top-level category must be created.
        If cnStatus() <> ConnectionState.Open Then
            Return False
        Else
            Dim cmd1 As SqlCommand = cmd
            Try
                cmd1.CommandText = "SELECT COUNT(ID2) AS COUNTID FROM [Catalog].[Category] WHERE (Name = @Name)"
                cmd1.CommandType = CommandType.Text
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@Name", If(strName, ""))


                If CInt(cmd1.ExecuteScalar()) = 0 Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function
    ' Отключение всех категорий в каталоге
    Public Function Category_DisableAll(ByVal recalculate As Boolean) As String
        ' On an update failure the shared connection is closed before returning, so every later
        ' method sees a closed connection until cnOpen runs; Product_DisableAll keeps it open in
        ' the same case.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Try
                Dim cmd1 As SqlCommand = cmd

                ' пробуем обновить категории (выставить Enabled = False)
                cmd1.CommandText = "UPDATE [Catalog].[Category] SET [Enabled] = 0"
                cmd1.CommandType = CommandType.Text
                cmd1.Parameters.Clear()

                Try
                    ' выполняем команду
                    cmd1.ExecuteNonQuery()
                Catch ex As Exception
                    ' если ошибка - закрываем соединение
                    cn.Close()
                    Return "Ошибка: " & ex.Message
                End Try
                cmd1 = Nothing
            Catch ex As Exception
                Return "Ошибка: " & ex.Message
            End Try

            If recalculate Then
                Try
                    ' пересчитываем количество товаров в категориях
                    Dim pc As New ProductCounter()
                    pc.RecalculateProductCounts()
                Catch ex As Exception
                    Return "Ошибка: " & ex.Message
                End Try
            End If

            Return "Выполнено"
        End If
    End Function

    ' получение CategoryID по Name
    Public Function Category_GetCategoryID(ByVal CategoryName As String) As String
        ' Returns the ID column of a category with the given name as the scalar's Object; with
        ' duplicate names the first row returned wins, and without ORDER BY that row isn't fixed.
        ' No match or any exception yields Nothing.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim cmd1 As SqlCommand = cmd
            Try
                cmd1.CommandText = "SELECT [ID] FROM [Catalog].[Category] WHERE (Name = @Name)"
                cmd1.CommandType = CommandType.Text
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@Name", If(CategoryName, ""))
                Return cmd1.ExecuteScalar()
            Catch ex As Exception
                Return Nothing
            End Try
        End If
    End Function

    ' метод управляющий добавлением и обновлением категорий (Используется при добавлении/обновлении продуктов)
    Public Function ManageCategory(ByVal C1 As String, ByVal C2 As String, ByVal C3 As String) As String
        ' Resolves the names C1, C2, C3 to the ID of the deepest given level, creating missing
        ' levels on the way: C1 as a top-level category with parent "0", C2 under C1's ID and C3
        ' under C2's ID. For example ("A", "B", "") returns B's ID and ("A", "B", "C") returns C's
        ' ID.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim currentCategoryID As String = ""
            Dim pCategoryID As String = ""
            Dim newCategoryID As String = ""

            ' создаем категорию C1
            If Not Category_Exist(C1) Then
                Dim c1Result As String = Category_Insert(C1, 1, "0", "", DBNull.Value, 0)
                If c1Result <> "Выполнено" Then
                    Return c1Result
                End If
            End If

            Dim cmd1 As SqlCommand = cmd

            ' получаем ID категорий
            cmd1.CommandText = "[Catalog].[sp_GetCategoryID_C1C2]"
            cmd1.CommandType = CommandType.StoredProcedure
            cmd1.Parameters.Clear()

            cmd1.Parameters.AddWithValue("@C1", C1)
            cmd1.Parameters.AddWithValue("@C2", C2)
            Dim cmdReaderAcc As SqlDataReader
            ' Read is called before HasRows is checked, and the reader is closed before
            ' Category_Insert_resID runs, because the same command cannot start another execution
            ' while its reader is still open.
            cmdReaderAcc = cmd1.ExecuteReader

            ' проверяем наличие записи
            cmdReaderAcc.Read()
            If Not cmdReaderAcc.HasRows Then
                ' если записи нет, то создаем ее
                cmdReaderAcc.Close()
                ' Category_GetCategoryID(C1) is evaluated as an argument before the insert starts,
                ' so both use the shared command in turn; if several categories share C1's name,
                ' the parent is whichever row that lookup returns.
                currentCategoryID = Category_Insert_resID(C2, 1, Category_GetCategoryID(C1), "", DBNull.Value, 0)
            Else
                ' если запись есть, то получаем ID категории
                currentCategoryID = cmdReaderAcc.Item("ID")
                cmdReaderAcc.Close()
            End If


            ' VB treats Nothing as equal to "", so a Nothing C3 also stops at the second level and
            ' returns C2's ID.
            If C3 = "" Then
                newCategoryID = currentCategoryID
            Else
                ' получаем родительскую категорию C2
                cmd1.CommandText = "[Catalog].[sp_GetCategoryID_C1C2C3]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()

                cmd1.Parameters.AddWithValue("@C1", C1)
                cmd1.Parameters.AddWithValue("@C2", C2)
                cmd1.Parameters.AddWithValue("@C3", C3)
                cmdReaderAcc = cmd1.ExecuteReader

                ' проверяем наличие записи
                cmdReaderAcc.Read()
                If Not cmdReaderAcc.HasRows Then
                    ' если записи нет, то создаем ее
                    cmdReaderAcc.Close()
                    pCategoryID = Category_Insert_resID(C3, 1, currentCategoryID, "", DBNull.Value, 0)
                Else
                    ' если запись есть, то получаем ID категории
                    pCategoryID = cmdReaderAcc.Item("ID")
                    cmdReaderAcc.Close()
                End If

                newCategoryID = pCategoryID
            End If

            cmd1 = Nothing

            Return newCategoryID
        End If
    End Function
#End Region

#Region "Предложения"
    ''' <summary>
    ''' ShopID is typed Object so a caller can pass DBNull.Value; the result is Nothing with a
    ''' closed connection, otherwise "Выполнено" or the error text.
    ''' </summary>
    Public Function Offer_Insert(ByVal OfferListID As Integer, ByVal ProductID As String, ByVal ShopID As Object, ByVal Amount As Integer, ByVal Price As Integer, ByVal Unit As String, ByVal Currency As String) As String
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim cmd1 As SqlCommand = cmd
            Try
                cmd1.CommandText = "[Catalog].[sp_InsertOffer]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()

                cmd1.Parameters.AddWithValue("@OfferListID", OfferListID)
                cmd1.Parameters.AddWithValue("@ProductID", ProductID)
                cmd1.Parameters.AddWithValue("@ShopID", ShopID)
                cmd1.Parameters.AddWithValue("@Amount", Amount)
                cmd1.Parameters.AddWithValue("@Price", Price)
                cmd1.Parameters.AddWithValue("@Unit", Unit)
                cmd1.Parameters.AddWithValue("@Currency", Currency)

                cmd1.ExecuteNonQuery()

            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (Offer_Insert)"
            End Try

            cmd1 = Nothing
            Return "Выполнено"
        End If
    End Function

    ''' <summary>
    ''' Sends OfferListID and ProductID together with the new amount, price, unit and currency; the
    ''' affected row count from ExecuteNonQuery is not checked, so "Выполнено" comes back even when
    ''' no row changed.
    ''' </summary>
    Public Function Offer_Update(ByVal OfferListID As Integer, ByVal ProductID As String, ByVal Amount As Integer, ByVal Price As Integer, ByVal Unit As String, ByVal Currency As String) As String
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else

            Dim cmd1 As SqlCommand = cmd
            Try
                cmd1.CommandText = "[Catalog].[sp_UpdateOffer]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()

                cmd1.Parameters.AddWithValue("@OfferListID", OfferListID)
                cmd1.Parameters.AddWithValue("@ProductID", ProductID)
                cmd1.Parameters.AddWithValue("@Amount", Amount)
                cmd1.Parameters.AddWithValue("@Price", Price)
                cmd1.Parameters.AddWithValue("@Unit", Unit)
                cmd1.Parameters.AddWithValue("@Currency", Currency)

                cmd1.ExecuteNonQuery()

            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (Offer_Update)"
            End Try

            cmd1 = Nothing
            Return "Выполнено"

        End If
    End Function

    ' Проверка наличия товара по ProductID
    Public Function Offer_Exist(ByVal ProductID As String) As Boolean
        ' ProductID.Trim raises for a Nothing ID inside the Try, so that case returns False just
        ' like a zero count or any other error.
        If cnStatus() <> ConnectionState.Open Then
            Return False
        Else

            Dim cmd1 As SqlCommand = cmd
            Try
                cmd1.CommandText = "[Catalog].[sp_GetCOUNT_OfferProductByProductID]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()

                ' добавляем параметры
                cmd1.Parameters.AddWithValue("@ProductID", ProductID.Trim)

                If CInt(cmd1.ExecuteScalar()) = 0 Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

#End Region

#Region "Спец предложения"

    ' Вставка в таблицу с новинками
    Public Function SpecialOffer_Insert(ByVal ProductID As String, ByVal SortOrder As Integer) As String
        ' Inserts without checking for an existing entry; SpecialOffer_IsSpecial can be called
        ' first when duplicates matter.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Try
                Dim cmd1 As SqlCommand = cmd
                cmd1.CommandText = "[Catalog].[sp_InsertSpecialOffer]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()

                cmd1.Parameters.AddWithValue("@ProductID", ProductID)
                cmd1.Parameters.AddWithValue("@SortOrder", SortOrder)
                cmd1.ExecuteNonQuery()

                cmd1 = Nothing
                Return "Выполнено"
            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (SpecialOffer_Insert)"
            End Try
        End If
    End Function

    ' Присвоение IsSpecial = False всем товарам
    Public Function SpecialOffer_DeleteAll() As String
        ' Removes every row of the special-offer table with a text statement that binds no
        ' parameters, leaving the command's parameter collection as the previous call set it.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Try
                Dim cmd1 As SqlCommand = cmd
                cmd1.CommandText = "DELETE FROM [Catalog].[SpecialOffer]"
                cmd1.CommandType = CommandType.Text
                cmd1.ExecuteNonQuery()

                cmd1 = Nothing
                Return "Выполнено"
            Catch ex As Exception
                Return "Ошибка: " & ex.Message & " (SpecialOffer_DeleteAll)"
            End Try
        End If
    End Function


    ' Проверка наличия записи в таблице новинок
    Public Function SpecialOffer_IsSpecial(ByVal ProductID As String, ByVal SortOrder As String) As Boolean
        ' Only ProductID goes to the procedure; any non-zero scalar gives True, while zero or any
        ' exception gives False.
        If cnStatus() <> ConnectionState.Open Then
            Return False
        Else

            Dim cmd1 As SqlCommand = cmd
            Try
                cmd1.CommandText = "[Catalog].[sp_IsSpecialOffer]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()

                ' добавляем параметры
                cmd1.Parameters.AddWithValue("@ProductID", ProductID)

                If CInt(cmd1.ExecuteScalar()) = 0 Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

#End Region

#Region "Фотографии товара"
    ' получение фотографии товара по ProductID
    Public Function Photo_GetProductPhotoByProductID(ByVal ProductID As String) As String
        ' The procedure runs twice, once to test for DBNull and once to read the value: DBNull
        ' gives "", no row gives Nothing, and exceptions, a Nothing ProductID among them, are
        ' swallowed so the initial "" is returned.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim strResult As String = ""
            Try
                Dim cmd1 As SqlCommand = cmd
                cmd1.CommandText = "[Catalog].[sp_GetProductMainPhotoByProductID]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@ID", ProductID.Trim())
                If cmd1.ExecuteScalar IsNot DBNull.Value Then
                    strResult = cmd1.ExecuteScalar
                Else
                    strResult = ""
                End If
                cmd1 = Nothing
            Catch ex As Exception
            End Try
            Return strResult
        End If
    End Function

    ' обновление ссылочного поля в каталоге
    Public Function Photo_UpdateProductPhoto(ByVal strProductID As String, ByVal strPhotoValue As String) As String
        ' The result is "Выполнено" on success and, on failure, the exception message plus " at
        ' Photo_UpdateProductPhoto" with no "Ошибка: " prefix, so only a comparison with
        ' "Выполнено" tells success apart.
        If cnStatus() <> ConnectionState.Open Then
            Return Nothing
        Else
            Dim strResult As String = ""
            Try
                Dim cmd1 As SqlCommand = cmd
                cmd1.CommandText = "[Catalog].[sp_UpdateCatalogPhoto]"
                cmd1.CommandType = CommandType.StoredProcedure
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@ID", strProductID) ' ID товара
                ' An empty value, or Nothing since VB compares it equal to "", is sent as DBNull
                ' so the stored photo reference is cleared.
                If strPhotoValue = "" Then
                    cmd1.Parameters.AddWithValue("@Photo", DBNull.Value)
                Else
                    cmd1.Parameters.AddWithValue("@Photo", strPhotoValue) ' ссылка на фото
                End If

                cmd1.ExecuteNonQuery()
                strResult = "Выполнено"
                cmd1 = Nothing
            Catch ex As Exception
                strResult = ex.Message & " at Photo_UpdateProductPhoto"
            End Try

            Return strResult
        End If
    End Function

#End Region

#Region "Товары по категориям"

    ' Получение количества товаров в категории (в определенной категории)
    Private Function GetProductCount(ByVal CategoryID As String) As CategoryOffers
        ' Unlike the public methods this opens the shared connection itself via cn.Open when it is
        ' not open, without copying the ConnectionString field as cnOpen does.
        If cnStatus() <> ConnectionState.Open Then
            cn.Open()
        End If

        Dim countCO As New CategoryOffers()
        Dim cmd1 As SqlCommand = cmd

        cmd1.CommandText = "[Catalog].[sp_GetProductCountInCategory]"
        cmd1.CommandType = CommandType.StoredProcedure
        cmd1.Parameters.Clear()

        cmd1.Parameters.AddWithValue("@CategoryID", CategoryID)
        ' The same count procedure runs twice on one command, with parameters cleared and rebound
        ' between runs: first for "Продажа" into Sale, then for "Аренда" into Rent, each scalar
        ' converted implicitly to Integer.
        cmd1.Parameters.AddWithValue("@OfferType", "Продажа")
        countCO.Sale = cmd1.ExecuteScalar()

        cmd1.Parameters.Clear()
        cmd1.Parameters.AddWithValue("@CategoryID", CategoryID)
        cmd1.Parameters.AddWithValue("@OfferType", "Аренда")
        countCO.Rent = cmd1.ExecuteScalar()

        cmd1 = Nothing
        Return countCO
    End Function

    ' Получение ID родительских категорий
    Private Sub GetCategoryParentIDs(ByVal CategoryID As String)
        ' открываем отдельное соединение при вызове функции
        Dim tmpConnection As New SqlConnection()
        ' Collects IDs of categories below the given one: each child whose ParentCategory equals
        ' CategoryID is added and its own children are searched before the next child is read, so
        ' for A with children B and C, and D under B, the list gets B, D, C. Each recursion level
        ' opens its own connection from the shared string because the reader of the level above
        ' stays open, and the recursion ends only at childless categories, so ParentCategory links
        ' must form a tree.
        tmpConnection.ConnectionString = cn.ConnectionString
        tmpConnection.Open()

        Dim tmpCommand As New SqlCommand()
        Dim tmpReader As SqlDataReader
        Dim tmpCmd As SqlCommand = tmpCommand
        tmpCmd.Connection = tmpConnection
        tmpCmd.CommandText = "SELECT ID FROM Catalog.Category WHERE ParentCategory = @ParentCategory"
        tmpCmd.CommandType = CommandType.Text
        tmpCmd.Parameters.AddWithValue("@ParentCategory", If(CategoryID, ""))
        tmpReader = tmpCmd.ExecuteReader()

        While tmpReader.Read()
            categoryIDs.Add(tmpReader.Item(("ID")))
            GetCategoryParentIDs(tmpReader.Item(("ID")))
        End While

        tmpReader.Close()
        tmpCmd = Nothing

        tmpConnection.Close()
    End Sub

    ' Обновление количества предложений в таблице Product у текущей и родительской категорий
    Private Sub UpdateCategory(ByVal CategoryID As String, ByVal ProductCount As Integer)
        ' Performs no connection check, so the shared connection must already be open; otherwise
        ' ExecuteNonQuery raises and the exception reaches the caller uncaught.
        Dim cmd1 As SqlCommand = cmd
        cmd1.CommandText = "[Catalog].[sp_UpdateCategoryProductCount]"
        cmd1.CommandType = CommandType.StoredProcedure
        cmd1.Parameters.Clear()

        cmd1.Parameters.AddWithValue("@CategoryID", CategoryID)
        cmd1.Parameters.AddWithValue("@ProductsCount", ProductCount)

        cmd1.ExecuteNonQuery()
        cmd1 = Nothing
    End Sub

    ' Пересчет общего количества товаров в каждой из категорий
    Public Sub RecalculateProductCounts()
        ' Each call creates a new ProductCounter and hands all work to it; nothing from this
        ' instance, its connection included, is passed along.
        Dim pc As New ProductCounter
        pc.RecalculateProductCounts()
    End Sub

#End Region

End Class
