' Gives the shop's pages one shared class of methods that read and change catalog, settings, cart,
' customer, contact and order data in a SQL Server database through stored procedures and a few
' SQL texts built in code. Read methods copy results into typed DataTables or single values.
' Several of them work in two passes: they read a first result set to the end, close that reader,
' then run one more command per row on the same connection. Writes use ExecuteNonQuery. No state
' is kept between calls, so the methods can be called in any order. Failure handling differs by
' method: InsertTempOrder, UpdateTempOrder and DeleteCustomer rethrow; ChangeOrderStatus and
' GetCountryISO3 record the error in session state; the rest hide it.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web

''' <summary>
''' Each method opens its own connection from the "TallalinConnectionString" entry and closes it
''' before returning. Most errors are caught here and turned into Nothing, False, an empty string or
''' no signal at all, so callers have to check the return value.
''' </summary>
Public Class SQLData

    'Catalog
    Public Shared Function GetProductCategoryID(ByVal ProductID As String) As String
        ' strRes is always replaced by the scalar. When the procedure returns no row,
        ' ExecuteScalar yields Nothing, so the caller gets Nothing both for an unknown product and
        ' for a failure caught below.
        Dim strRes As String = ""

        ' Объявление коннекта, команда
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmd As New SqlCommand()

        Try
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_GetProductCategoryID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()

                ' The product ID is sent as a string. AddWithValue infers an NVarChar parameter,
                ' and the server converts it to whatever type the procedure declares.
                .Parameters.AddWithValue("@ProductID", ProductID)
            End With

            con.Open()
            strRes = cmd.ExecuteScalar()
            con.Close()

            Return strRes

        Catch ex As Exception
            ' The connection is closed on the failure path as well. This does no harm if Open
            ' itself was what failed, because Close on a connection that is not open does nothing.
            con.Close()
            Return Nothing
        End Try

    End Function

    '' Чтение из таблицы настроек
    Public Shared Function ReadSettings(ByVal Settings As emSettings) As String

        ' The outer Try also covers building the connection. A missing connection string entry
        ' makes the ConnectionStrings indexer return Nothing, the .ConnectionString access throws,
        ' and the method returns Nothing.
        Try
            Dim res As String = ""
            Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim cmd As New SqlCommand

            cmd.Connection = con
            cmd.CommandText = "SELECT [Value] FROM [Settings].[Settings] WHERE [Name] = '"
            ' Each enum member maps to the exact text stored in the Name column. For example,
            ' emSettings.SupportEmail produces WHERE [Name] = 'SupportEmail'.
            Select Case Settings
                Case emSettings.CatalogID
                    cmd.CommandText += "CatalogID"
                Case emSettings.CatalogName
                    cmd.CommandText += "CatalogName"
                Case emSettings.CatalogOwnerID
                    cmd.CommandText += "CatalogOwnerID"
                Case emSettings.CatalogDefaultUnit
                    cmd.CommandText += "CatalogDefaultUnit"
                Case emSettings.DefaultCurrency
                    cmd.CommandText += "DefaultCurrency"
                Case emSettings.SupportEmail
                    cmd.CommandText += "SupportEmail"
                Case emSettings.PdaURL
                    cmd.CommandText += "PdaURL"
                Case emSettings.WapURL
                    cmd.CommandText += "WapURL"
            End Select
            cmd.CommandText += "'"

            ' Query failures are caught here and not passed to the outer handler. res then keeps
            ' its initial empty string, so this overload returns "" on a database error, while the
            ' string overload returns Nothing.
            Try
                con.Open()
                res = cmd.ExecuteScalar
                con.Close()
            Catch ex As Exception
                con.Close()
            End Try

            ' A missing setting row makes ExecuteScalar return Nothing, so res becomes Nothing.
            ' Callers see "" for a query failure and Nothing for an absent setting.
            Return res

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    '' Чтение из таблицы настроек
    Public Shared Function ReadSettings(ByVal SettingName As String) As String

        Try
            ' получить из таблицы значение настройки по имени
            Dim res As String = ""
            Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim cmd As New SqlCommand

            cmd.Connection = con
            ' Unlike the enum overload, the name goes in as a parameter, so any setting name can
            ' be looked up without changing this method.
            cmd.CommandText = "SELECT [Value] FROM [Settings].[Settings] WHERE [Name] = @Name"
            ' If(SettingName, "") replaces a Nothing argument with an empty string, so the @Name
            ' parameter always carries a string value.
            cmd.Parameters.AddWithValue("@Name", If(SettingName, ""))

            Try
                con.Open()
                res = cmd.ExecuteScalar
                con.Close()
            Catch ex As Exception
                con.Close()
                ' A failure while opening or reading returns Nothing straight away instead of
                ' falling through to Return res.
                Return Nothing
            End Try

            Return res

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''
    '' Выбрать товары в спецпредложении 
    ''
    Public Shared Function GetSpecialOffers() As SpecialOffer.SpecialOfferDataTable

        ' The table is created before the Try, but the catch still returns Nothing rather than any
        ' partly filled table.
        Dim dtSpecialOffer As New SpecialOffer.SpecialOfferDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            Dim cmd As New SqlCommand
            With cmd
                .Connection = con
                .CommandText = "SELECT * FROM [Catalog].[view_GetSpecialOffers]"
            End With

            con.Open()
            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            Do While rdr.Read()
                Dim row As SpecialOffer.SpecialOfferRow = dtSpecialOffer.NewSpecialOfferRow
                ' The same ID column fills ProductID and is also passed to IsSpecialOffer below.
                row.ProductID = rdr("ID")
                row.Name = rdr("Name")
                ' A product without a photo gets "no_photo.gif", so the Photo column never holds
                ' DBNull.
                If (rdr("Photo") IsNot DBNull.Value) Then
                    row.Photo = rdr("Photo")
                Else
                    row.Photo = "no_photo.gif"
                End If
                ' Price and Amount are set to 0 here, and Unit and Currency (below) to empty
                ' strings. This method does not read any of them from the view.
                row.Price = 0
                row.Discount = rdr("Discount")
                row.RowNum = rdr("RowNum")

                ' IsSpecialOffer opens its own connection for every row, so N offers cost N + 1
                ' connections. This works while rdr is still open only because it uses a separate
                ' connection. Any failure inside it comes back as False instead of stopping the
                ' loop.
                row.IsSpecialOffer = IsSpecialOffer(rdr("ID"))
                row.Unit = ""
                row.Currency = ""

                ' Ratio, Discount, RowNum and Name are copied without a DBNull check. A null in
                ' any of them fails the conversion, and the whole method returns Nothing.
                row.Ratio = rdr("Ratio")
                row.Amount = 0
                ' A null ShowRatio is read as False and a null BriefDescription as "", so these
                ' two columns never stay DBNull.
                If (rdr("ShowRatio") IsNot DBNull.Value) Then
                    row.ShowRatio = rdr("ShowRatio")
                Else
                    row.ShowRatio = False
                End If
                If rdr("BriefDescription") Is DBNull.Value Then
                    row.BriefDescription = ""
                Else
                    row.BriefDescription = rdr("BriefDescription")
                End If
                dtSpecialOffer.Rows.Add(row)
            Loop

            ' The reader is closed before the connection. The command reference is cleared, but
            ' the table built so far is what gets returned.
            rdr.Close()
            cmd = Nothing
            con.Close()

            Return dtSpecialOffer
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    ''
    '' проверить, является ли товар в спецпредложении
    ''
    Public Shared Function IsSpecialOffer(ByVal ProductID As String) As Boolean

        ' res is declared String but is given Boolean values. VB stores them as "True" or "False"
        ' and converts back to Boolean on return.
        Dim res As String
        ' Объявление коннекта, команда
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmd As New SqlCommand()

        Try
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_IsSpecialOffer]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()

                .Parameters.AddWithValue("@ProductID", ProductID)
            End With

            con.Open()
            ' Any non-zero scalar counts as on offer; a scalar of 3, for example, gives True.
            ' Exceptions also yield False, so a database error looks the same as "not on offer".
            If cmd.ExecuteScalar() = 0 Then
                res = False
            Else
                res = True
            End If
            con.Close()
            cmd = Nothing
            Return res

        Catch ex As Exception
            con.Close()
            Return False
        End Try

    End Function

    ''
    '' Получить описание фотографии по её ID
    ''
    Public Shared Function GetProductPhotoDescription(ByVal ProductPhotoID As Integer) As String

        Dim res As String

        ' Объявление коннекта, команда
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmd As New SqlCommand()

        Try
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_GetProductPhotoDescription]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()

                .Parameters.AddWithValue("@ProductPhotoID", ProductPhotoID)
            End With

            con.Open()
            ' A NULL description is returned as "". The method returns Nothing only when an
            ' exception occurs, so callers can tell the two cases apart.
            If cmd.ExecuteScalar() IsNot DBNull.Value Then
                res = cmd.ExecuteScalar()
            Else
                res = ""
            End If
            con.Close()
            cmd = Nothing

            Return res

        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    ''
    '' Выбрать все корневые категории
    ''
    Public Shared Function GetRootCategory() As CategoryRoot.CategoryRootDataTable

        ' The first pass fills one row per root category. A second pass on the same connection
        ' then attaches each category's subcategories.
        Dim dtCategoryRoot As New CategoryRoot.CategoryRootDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            Dim cmd As New SqlCommand
            With cmd
                .Connection = con
                ' Rows come back sorted by CategorySortOrder, so the zero-based Index given below
                ' follows that display order.
                .CommandText = "SELECT * FROM [Catalog].[view_GetRootCategories] ORDER BY CategorySortOrder"
            End With

            Dim i As Integer = 0

            con.Open()
            Dim rdr As SqlDataReader = cmd.ExecuteReader()

            ' This flag covers the whole result, not a single row. It becomes True as soon as any
            ' root category has a picture.
            Dim hasRootCategoryImages As Boolean

            Do While rdr.Read()
                Dim row As CategoryRoot.CategoryRootRow = dtCategoryRoot.NewCategoryRootRow
                row.ID = rdr("ID")
                row.Name = rdr("Name")
                ' A category without a picture stores the text "none" instead of DBNull. Any
                ' non-null picture sets the shared flag.
                If rdr("Picture") Is DBNull.Value Then
                    row.Picture = "none"
                Else
                    row.Picture = rdr("Picture")
                    hasRootCategoryImages = True
                End If
                row.ProductCount = rdr("Products_Count")
                ' Each row starts with an empty Category, which the second pass replaces with the
                ' real subcategory list.
                row.SubCategory = New Category("", "")
                row.Index = i
                ' The flag is not final until every row has been read, so False is only a first
                ' value. Each row is overwritten in the second pass.
                row.HasRootCategoryImages = False
                i += 1
                dtCategoryRoot.Rows.Add(row)
            Loop

            ' The reader must be closed before the per-row commands below, because a SqlConnection
            ' allows one open reader at a time unless multiple active result sets are turned on.
            rdr.Close()

            ' fill subcategories
            cmd.CommandText = "[Catalog].[sp_GetSubCategories]"
            cmd.CommandType = CommandType.StoredProcedure

            ' The same command object is reused for each root row, with its parameters cleared
            ' each time. Five root categories mean five extra procedure calls on this connection.
            For Each r As CategoryRoot.CategoryRootRow In dtCategoryRoot
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@CategoryID", r.ID)
                Dim sc As New List(Of Category)
                Dim rddr As SqlDataReader = cmd.ExecuteReader()
                Do While rddr.Read()
                    sc.Add(New Category(rddr("ID"), rddr("Name")))
                Loop
                rddr.Close()
                ' Every row gets the same value. With five roots of which one has a picture, all
                ' five rows get True.
                r.HasRootCategoryImages = hasRootCategoryImages
                ' The list is wrapped in SubCategories even when it is empty, so SubCategory is
                ' never left as the empty Category from the first pass.
                r.SubCategory = New SubCategories(sc)
            Next

            con.Close()
            cmd = Nothing

            Return dtCategoryRoot
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    Public Shared Function GetCategoryAuxPages(ByVal CategoryID As Integer) As DataTable

        Try
            Dim dt As New DataTable
            Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            ' The adapter gets blank command text at first; the procedure is set just below. Fill
            ' opens and closes the connection itself when it is closed, so there is no explicit
            ' Open or Close here.
            Dim da As New SqlDataAdapter("", con)

            With da.SelectCommand
                .CommandText = "[Settings].[sp_GetCategoryAuxPages]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", CategoryID)
            End With

            da.Fill(dt)

            Return dt

        Catch ex As Exception
            ' Any failure, including one raised by Fill, returns Nothing. The connection is left
            ' as Fill left it.
            Return Nothing
        End Try

    End Function

    ' Order
    Public Shared Function GetOrderPriceDiscount() As OrderPriceDiscount.OrderPriceDiscountDataTable

        Try
            Dim dt As New OrderPriceDiscount.OrderPriceDiscountDataTable
            Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            ' The view is read as a whole into the typed table, with Fill handling the connection.
            ' Columns are matched to the typed table by name.
            Dim da As New SqlDataAdapter("SELECT * FROM [Order].[view_GetOrderPriceDiscount]", con)
            da.Fill(dt)

            Return dt

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''
    '' Добавить выбранный товар в корзину
    ''
    Public Shared Sub InsertTempOrder(ByVal CustomerID As String, ByVal ProductID As String, ByVal Amount As String)

        ' Объявление коннекта, команда
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmd As New SqlCommand()

        Try
            With cmd
                .Connection = con
                .CommandText = "[Order].[sp_InsertTEMPOrder]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()

                ' Amount is sent as a string, so converting it to a number is left to the server.
                ' A value that cannot be converted fails there and is rethrown below.
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                .Parameters.AddWithValue("@ProductID", ProductID)
                .Parameters.AddWithValue("@Amount", Amount)
            End With

            con.Open()
            cmd.ExecuteNonQuery()
            con.Close()

        Catch ex As Exception
            con.Close()
            ' Unlike most methods here, this one closes the connection and then rethrows, so
            ' callers adding to the cart see the failure.
            Throw
        End Try

    End Sub

    ' Special Offers
    ''
    '' Вставка товара в спецпредложение
    ''
    Public Shared Sub InsertSpecialOffer(ByVal ProductID As String, ByVal SortOrder As Integer)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_InsertSpecialOffer]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ProductID", ProductID)
                ' A SortOrder of -1 sends SQL NULL, leaving the position to the procedure. Any
                ' other value, including 0, is sent unchanged.
                If (SortOrder = -1) Then
                    .Parameters.AddWithValue("@SortOrder", DBNull.Value)
                Else
                    .Parameters.AddWithValue("@SortOrder", SortOrder)
                End If
            End With
            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            ' Failures are swallowed: the caller gets no sign that the product was not added.
            con.Close()
        End Try

    End Sub

    ''' Flags
    '' Вставка товара в категорию для выделения
    ''
    Public Shared Sub InsertFlagProduct(ByVal CategoryID As String, ByVal ProductID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_InsertFlagProduct]"
                .CommandType = CommandType.StoredProcedure
                ' Both IDs arrive as strings. Their order in the parameter list does not matter
                ' because SqlClient binds procedure parameters by name.
                .Parameters.AddWithValue("@ProductID", ProductID)
                .Parameters.AddWithValue("@CategoryID", CategoryID)
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            con.Close()
        End Try

    End Sub

    ''
    '' Удалить выбранный товар из всех категорий в списке выделенных
    ''
    Public Shared Sub DeleteFlagProduct(ByVal ProductID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_DeleteFlagProduct]"
                .CommandType = CommandType.StoredProcedure
                ' Only the product ID is sent. Which category links the procedure removes is
                ' decided inside the procedure.
                .Parameters.AddWithValue("@ProductID", ProductID)
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            con.Close()
        End Try

    End Sub

    ''
    '' Удалить товар из спецпредложения
    ''
    Public Shared Sub DeleteProductFromSpecialOffer(ByVal ProductID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                ' Errors from this delete, like the other catalog edits here, are caught and not
                ' reported to the caller.
                .CommandText = "[Catalog].[sp_DeleteProductFromSpecialOffer]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ProductID", ProductID)
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            con.Close()
        End Try

    End Sub

    'RelatedProducts
    ''
    '' Удаление связи между сопутствующими товарами
    ''
    Public Shared Sub DeleteRelatedProduct(ByVal ProductID As String, ByVal RelatedProductID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_DeleteRelatedProduct]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ProductID", ProductID)
                ' The pair is sent in the given order. Whether the procedure also removes the
                ' reverse link cannot be seen from here.
                .Parameters.AddWithValue("@RelatedProductID", RelatedProductID)
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            con.Close()
        End Try

    End Sub

    ''
    '' Вставка товара в сопутствующие
    ''
    Public Shared Sub InsertRelatedProduct(ByVal ProductID As String, ByVal RelatedProductID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_InsertRelatedProduct]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ProductID", ProductID)
                ' As with the delete above, a failure is swallowed and the link simply does not
                ' appear.
                .Parameters.AddWithValue("@RelatedProductID", RelatedProductID)
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            con.Close()
        End Try

    End Sub

    ''
    '' Список сопутствующих товаров
    ''
    Public Shared Function GetRelatedProducts(ByVal ProductID As String, ByVal OfferListID As Integer) As RelatedProducts.RelatedProductDataTable

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Dim dtRelatedProduct As New RelatedProducts.RelatedProductDataTable
            ' The related IDs are collected into a list first. The second phase can then reuse the
            ' same connection and command after the first reader is closed.
            Dim RelLinkedList As New List(Of String)
            ' Формируем список ID связанных товаров
            con.Open()

            Dim cmd As New SqlCommand
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_GetRelatedProducts]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", ProductID)
            End With
            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            Do While rdr.Read()
                ' LinkedProductID values are converted to strings, so the later lookups pass IDs
                ' as text.
                RelLinkedList.Add(rdr("LinkedProductID"))
            Loop
            rdr.Close()

            ' Выбираем последовательно товар(ы) из первого списка
            For Each RelLinkedID As String In RelLinkedList
                With cmd
                    ' One name-and-price lookup is made per related ID, so K related products cost
                    ' K + 1 procedure calls.
                    .CommandText = "[Catalog].[sp_GetProductNameAndPrice]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", RelLinkedID)
                    ' OfferListID is sent with every lookup, so all prices in the result come from
                    ' the same list.
                    .Parameters.AddWithValue("@OfferListID", OfferListID)
                End With
                rdr = cmd.ExecuteReader()
                ' A related ID whose lookup returns no row is left out of the result. One that
                ' returns several rows appears several times with the same ID.
                Do While rdr.Read()
                    Dim row As RelatedProducts.RelatedProductRow = dtRelatedProduct.NewRelatedProductRow
                    ' The ID is taken from the first list, not from the second result set, which
                    ' supplies only Name, Price and Currency.
                    row.ID = RelLinkedID
                    row.Name = rdr("Name")
                    row.Price = rdr("Price")
                    row.Currency = rdr("Currency")
                    dtRelatedProduct.Rows.Add(row)
                Loop
                rdr.Close()
            Next
            cmd = Nothing
            con.Close()
            Return dtRelatedProduct
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    '' Order History
    ''
    '' Сменить статус заказа (в истории заказов)
    ''
    Public Shared Sub ChangeOrderStatus(ByVal OrderID As Integer, ByVal StatusID As Integer)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                ' The order ID and new status ID go to the procedure as integers. The procedure
                ' name differs from the method name, so search by the bracketed name when tracing
                ' it.
                .CommandText = "[Order].[sp_GetChangeOrderStatus]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@OrderID", OrderID)
                .Parameters.AddWithValue("@OrderStatusID", StatusID)
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()

        Catch ex As Exception
            ' Errors are written to session state under errOnAsax and errMessage rather than
            ' thrown. This requires a current HTTP request with session state; without one, the
            ' handler itself throws.
            HttpContext.Current.Session("errOnAsax") = True
            HttpContext.Current.Session("errMessage") = ex.Message & " at ChangeOrderStatus"
        Finally
            ' Finally runs on both paths, so a successful call closes the connection twice. The
            ' second Close does nothing.
            con.Close()
        End Try

    End Sub

    Public Shared Function GetCountryISO3(ByVal Country As String) As String
        Dim res As String = ""
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Customers].[sp_GetCountryISO3ByName]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@Country", Country)
            End With

            ' The scalar is converted to a string. A country name that matches nothing gives
            ' Nothing, not "".
            res = cmd.ExecuteScalar
            cmd = Nothing
            con.Close()

        Catch ex As Exception
            ' On failure the result is reset to "" and the error goes into the same session keys
            ' used by ChangeOrderStatus.
            res = ""
            HttpContext.Current.Session("errOnAsax") = True
            HttpContext.Current.Session("errMessage") = ex.Message & " at ChangeOrderStatus"
        Finally
            con.Close()
        End Try
        Return res

    End Function

    Public Shared Function GetCountryISO2(ByVal Country As String) As String

        Dim res As String = ""
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Customers].[sp_GetCountryISO2ByName]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@Country", Country)
            End With

            res = cmd.ExecuteScalar
            cmd = Nothing
            con.Close()
            ' This sibling returns Nothing on failure and leaves session state alone, while
            ' GetCountryISO3 returns "" and sets the session flags.
            Return res

        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    ''Customers
    ''
    '' Удалить товар из заказа (из корзины)
    ''
    Public Shared Sub DeleteTempOrder(ByVal CustomerID As String, ByVal ProductID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Order].[sp_DeleteTEMPOrder]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                .Parameters.AddWithValue("@ProductID", ProductID)
            End With

            ' Removes one product line from one customer's cart. Failures are swallowed, so a line
            ' that could not be removed gives no signal.
            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            con.Close()
        End Try

    End Sub

    ''
    '' Удаление пользователя
    ''
    Public Shared Sub DeleteCustomer(ByVal CustomerID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Customers].[sp_DeleteCustomer]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", CustomerID)
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()

        Catch ex As Exception
            con.Close()
            ' Customer deletion rethrows after closing, so the caller can report a delete that did
            ' not happen.
            Throw
        End Try

    End Sub

    ''
    ''  Update Temp Order
    ''
    Public Shared Sub UpdateTempOrder(ByVal CustomerID As String, ByVal ProductID As String, ByVal Amount As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Order].[sp_UpdateTEMPOrder]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                .Parameters.AddWithValue("@ProductID", ProductID)
                .Parameters.AddWithValue("@Amount", Amount)
            End With

            ' Like InsertTempOrder, the amount travels as text and any failure is rethrown.
            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            con.Close()
            Throw
        End Try

    End Sub

    ''
    '' Смена фактического контакта
    ''
    Public Shared Sub ChangeBaseContact(ByVal CustomerID As String, ByVal BaseContactID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Customers].[sp_ChangeCustomerBaseContact]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                ' VB compares Nothing as equal to "", so both an empty and a Nothing BaseContactID
                ' send SQL NULL and clear the base contact.
                If (BaseContactID = "") Then
                    .Parameters.AddWithValue("@BaseContactID", DBNull.Value)
                Else
                    .Parameters.AddWithValue("@BaseContactID", BaseContactID)
                End If
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()
        Catch ex As Exception
            con.Close()
        End Try

    End Sub

    ''
    '' Удаление контактного лица
    ''
    Public Shared Sub DeleteContact(ByVal BaseContactID As String)

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Customers].[sp_DeleteCustomerContact]"
                .CommandType = CommandType.StoredProcedure
                ' The caller's BaseContactID goes to the @ContactID parameter, so any contact ID
                ' can be deleted this way, not only a base contact.
                .Parameters.AddWithValue("@ContactID", BaseContactID)
            End With

            cmd.ExecuteNonQuery()
            cmd = Nothing
            con.Close()

        Catch ex As Exception
            con.Close()
        End Try

    End Sub

    ''
    '' Получить список контактных лиц для заданного пользователя
    ''
    Public Shared Function GetCustomerContacts(ByVal CustomerID As String) As CustomerContact.CustomerContactDataTable

        Dim dtCustomerContact As New CustomerContact.CustomerContactDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()

            Dim cmd As New SqlCommand
            With cmd
                .Connection = con
                .CommandText = "[Customers].[sp_GetCustomerContact]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' The customer ID goes to a parameter named @CustomerGuid, and the same string is
                ' copied into each row's CustomerGuid below.
                .Parameters.AddWithValue("@CustomerGuid", CustomerID)
            End With
            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            Do While rdr.Read()
                Dim row As CustomerContact.CustomerContactRow = dtCustomerContact.NewCustomerContactRow
                With row
                    ' ID is converted with ToString, so whatever key type the procedure returns
                    ' arrives as text.
                    .ID = rdr("ID").ToString()
                    .CustomerGuid = CustomerID
                    ' Name, Country, City, Address and Email have no DBNull check. A null in any
                    ' of them fails the row, and the method returns Nothing.
                    .Name = rdr("Name")
                    .Country = rdr("Country")
                    .City = rdr("City")
                    .Address = rdr("Address")
                    .Email = rdr("Email")
                    ' Zone, Zip, Telephone, Fax and ICQ show "-" when missing, so display code
                    ' never meets DBNull in these five fields.
                    If rdr("Zone") Is DBNull.Value Then
                        .Zone = "-"
                    Else
                        .Zone = rdr("Zone")
                    End If
                    If rdr("Zip") Is DBNull.Value Then
                        .Zip = "-"
                    Else
                        .Zip = rdr("Zip")
                    End If
                    If rdr("Telephone") Is DBNull.Value Then
                        .Phone = "-"
                    Else
                        .Phone = rdr("Telephone")
                    End If
                    If rdr("Fax") Is DBNull.Value Then
                        .Fax = "-"
                    Else
                        .Fax = rdr("Fax")
                    End If
                    If rdr("ICQ") Is DBNull.Value Then
                        .ICQ = "-"
                    Else
                        .ICQ = rdr("ICQ")
                    End If
                End With
                dtCustomerContact.Rows.Add(row)
            Loop
            rdr.Close()
            cmd = Nothing
            con.Close()

            Return dtCustomerContact
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    'Orders

    Public Shared Function GetCustomerOrderHistory(ByVal CustomerID As String, ByVal OrderID As Integer) As OrderHistory.OrderHistoryDataTable

        '' выбор названий заказанных товаров
        Dim dtOrderHistory As New OrderHistory.OrderHistoryDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()

            Dim cmd As New SqlCommand
            With cmd
                .Connection = con
                .CommandText = "[Order].[sp_GetCustomerOrderHistory]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                .Parameters.AddWithValue("@OrderID", OrderID)
            End With

            ' The first pass reads order headers, which are expected to match both CustomerID and
            ' OrderID. The product names come from a second pass.
            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            Do While rdr.Read()
                Dim row As OrderHistory.OrderHistoryRow = dtOrderHistory.NewOrderHistoryRow
                With row
                    .OrderID = rdr("OrderID")
                    .ShippingMethod = rdr("ShippingMethod")
                    .PaymentType = rdr("PaymentType")
                    ' StatusName comes from the status table. The Sum set next subtracts
                    ' OrderDiscount as a percentage: Sum 200 with OrderDiscount 10 gives 200 -
                    ' 200/100*10 = 180. Shipping is not added in this overload.
                    .Status = rdr("StatusName")
                    ' Сумма заказа
                    .Sum = rdr("Sum") - rdr("Sum") / 100 * rdr("OrderDiscount")
                    ' Дата заказа
                    .OrderDate = rdr("OrderDate")
                    ' ProductsHTML starts empty and is filled once the header reader is closed.
                    .ProductsHTML = ""
                    ' Коды валют
                    .CurrencyCode = rdr("CurrencyCode")
                    .CurrencyValue = rdr("CurrencyValue")
                End With
                dtOrderHistory.Rows.Add(row)
            Loop
            rdr.Close()

            ' One procedure call per order, on the same connection, with parameters cleared each
            ' time. This is possible only because rdr was closed above.
            For Each r As OrderHistory.OrderHistoryRow In dtOrderHistory
                cmd.CommandText = "[Order].[sp_GetOrderItemsNames]"
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@OrderID", r.OrderID)
                Dim count As Integer = 0
                Dim rddr As SqlDataReader = cmd.ExecuteReader()
                Do While rddr.Read()
                    count += 1
                    ' The separator goes in only from the second name on. Names A, B and C give
                    ' "A<br />B<br />C", and an order with no items keeps "".
                    If count > 1 Then
                        r.ProductsHTML += "<br />"
                    End If
                    r.ProductsHTML &= rddr("Name")
                Loop
                rddr.Close()
            Next

            cmd = Nothing
            con.Close()
            Return dtOrderHistory
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    Public Shared Function GetCustomerOrderHistory(ByVal CustomerID As String, ByVal OrderStatusID As List(Of Integer)) As OrderHistory.OrderHistoryDataTable

        '' выбор названий заказанных товаров
        Dim dtOrderHistory As New OrderHistory.OrderHistoryDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()
            Dim cmd As New SqlCommand
            With cmd
                .Connection = con
                ' The SQL text is assembled in code so that any number of status filters can be
                ' joined with OR.
                .CommandText = "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName, [Order].[Order].Sum, [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, [Order].[Order].CurrencyValue, [Order].[Order].ShippingMethod, [Order].[Order].ShippingCost, [Order].[Order].PaymentType FROM [Order].[Order] INNER JOIN [Order].OrderStatus ON [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID "
                .CommandText += "WHERE [Order].[Order].CustomerID = @CustomerID and ("
                ' The customer ID is a parameter, and If(CustomerID, "") replaces Nothing with an
                ' empty string.
                .Parameters.AddWithValue("@CustomerID", If(CustomerID, ""))
                Dim j As Integer
                ' j counts the items so that " or " goes only between them. A list {1, 3} gives
                ' (OrderStatusID = 1 or OrderStatusID = 3). The values are Integers, so only
                ' digits reach the text.
                For Each i As Integer In OrderStatusID
                    j += 1
                    .CommandText += "[Order].[Order].OrderStatusID = " & i
                    If (j < OrderStatusID.Count) Then
                        .CommandText += " or "
                    End If
                Next
                .CommandText += ") ORDER BY [Order].[Order].OrderDate DESC"
            End With
            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            Do While rdr.Read()
                Dim row As OrderHistory.OrderHistoryRow = dtOrderHistory.NewOrderHistoryRow
                With row
                    .OrderID = rdr("OrderID")
                    .ShippingMethod = rdr("ShippingMethod")
                    .PaymentType = rdr("PaymentType")
                    ' Only this overload adds shipping: Sum 200, OrderDiscount 10 and ShippingCost
                    ' 15 give 200 - 20 + 15 = 195.
                    .Status = rdr("StatusName")
                    ' Сумма заказа
                    .Sum = rdr("Sum") - rdr("Sum") / 100 * rdr("OrderDiscount") + rdr("ShippingCost")
                    ' Дата заказа
                    .OrderDate = rdr("OrderDate")
                    .ProductsHTML = ""
                    ' Коды валют
                    .CurrencyCode = rdr("CurrencyCode")
                    .CurrencyValue = rdr("CurrencyValue")
                End With
                dtOrderHistory.Rows.Add(row)
            Loop
            rdr.Close()

            For Each r As OrderHistory.OrderHistoryRow In dtOrderHistory
                cmd.CommandText = "[Order].[sp_GetOrderItemsNames]"
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@OrderID", r.OrderID)
                Dim count As Integer = 0
                Dim rddr As SqlDataReader = cmd.ExecuteReader()
                Do While rddr.Read()
                    count += 1
                    If count > 1 Then
                        r.ProductsHTML += "<br />"
                    End If
                    ' This overload numbers the items. Names A and B give "1 - A<br />2 - B".
                    r.ProductsHTML &= count & " - " & rddr("Name")
                Loop
                rddr.Close()
            Next

            cmd = Nothing
            con.Close()
            Return dtOrderHistory
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    ''
    '' Выбрать инфо об одном заказе
    ''
    Public Shared Function GetOrderHistory(ByVal OrderID As Integer) As OrderHistory.OrderHistoryDataTable

        '' выбор названий заказанных товаров
        Dim dtOrderHistory As New OrderHistory.OrderHistoryDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()

            Dim cmd As New SqlCommand
            With cmd
                ' Reads the header of a single order. The second pass then adds both the item
                ' names and the ordering customer.
                .Connection = con
                .CommandText = "[Order].[sp_GetOrderHistory]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@OrderID", OrderID)
            End With

            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            Do While rdr.Read()
                Dim row As OrderHistory.OrderHistoryRow = dtOrderHistory.NewOrderHistoryRow
                With row
                    .OrderID = rdr("OrderID")
                    .ShippingMethod = rdr("ShippingMethod")
                    .PaymentType = rdr("PaymentType")
                    .Status = rdr("StatusName")
                    ' Сумма заказа
                    .Sum = rdr("Sum") - rdr("Sum") / 100 * rdr("OrderDiscount")
                    ' Дата заказа
                    .OrderDate = rdr("OrderDate")
                    .ProductsHTML = ""
                    ' Коды валют
                    .CurrencyCode = rdr("CurrencyCode")
                    .CurrencyValue = rdr("CurrencyValue")
                End With
                dtOrderHistory.Rows.Add(row)
            Loop
            rdr.Close()

            For Each r As OrderHistory.OrderHistoryRow In dtOrderHistory
                cmd.CommandText = "[Order].[sp_GetOrderItemsNames]"
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@OrderID", r.OrderID)
                Dim count As Integer = 0
                Dim rddr As SqlDataReader = cmd.ExecuteReader()
                Do While rddr.Read()
                    count += 1
                    If count > 1 Then
                        r.ProductsHTML += "<br />"
                    End If
                    r.ProductsHTML &= rddr("Name")
                Loop
                rddr.Close()

                ' The customer lookup reuses the command after the item reader is closed. If it
                ' returns several rows, the last one's values remain in the row.
                cmd.CommandText = "[Order].[sp_GetCustomerByOrderID]"
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@OrderID", r.OrderID)
                Dim rdrr As SqlDataReader = cmd.ExecuteReader()
                Do While rdrr.Read()
                    ' The customer ID is converted with ToString. FirstName and LastName are
                    ' copied without a DBNull check.
                    r.CustomerID = rdrr("ID").ToString()
                    r.CustomerFirstName = rdrr("FirstName")
                    r.CustomerLastName = rdrr("LastName")
                Loop
                rdrr.Close()
            Next

            cmd = Nothing
            con.Close()
            Return dtOrderHistory
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function


    Public Shared Function GetOrderHistory(ByVal OrderStatusID As List(Of Integer)) As OrderHistory.OrderHistoryDataTable

        '' выбор названий заказанных товаров
        Dim dtOrderHistory As New OrderHistory.OrderHistoryDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            con.Open()

            Dim cmd As New SqlCommand
            With cmd
                .Connection = con
                ' Same query as the customer overload but with no customer filter and no
                ' ShippingCost column, so Sum below excludes shipping.
                .CommandText = "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName, [Order].[Order].Sum, [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, [Order].[Order].CurrencyValue, [Order].[Order].ShippingMethod, [Order].[Order].PaymentType FROM [Order].[Order] INNER JOIN [Order].OrderStatus ON [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID "
                ' An empty status list adds no WHERE clause at all, so every order is returned.
                ' There is no ORDER BY, so row order is whatever the server produces.
                If (OrderStatusID.Count > 0) Then
                    .CommandText += "WHERE "
                End If
                Dim j As Integer
                For Each i As Integer In OrderStatusID
                    j += 1
                    ' Builds the same OR chain as the customer overload: {2, 5} gives WHERE
                    ' OrderStatusID = 2 or OrderStatusID = 5.
                    .CommandText += "[Order].[Order].OrderStatusID = " & i
                    If (j < OrderStatusID.Count) Then
                        .CommandText += " or "
                    End If
                Next
            End With

            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            Do While rdr.Read()
                Dim row As OrderHistory.OrderHistoryRow = dtOrderHistory.NewOrderHistoryRow
                With row
                    .OrderID = rdr("OrderID")
                    .ShippingMethod = rdr("ShippingMethod")
                    .PaymentType = rdr("PaymentType")
                    .Status = rdr("StatusName")
                    ' Сумма заказа
                    .Sum = rdr("Sum") - rdr("Sum") / 100 * rdr("OrderDiscount")
                    ' Дата заказа
                    .OrderDate = rdr("OrderDate")
                    .ProductsHTML = ""
                    ' Коды валют
                    .CurrencyCode = rdr("CurrencyCode")
                    .CurrencyValue = rdr("CurrencyValue")
                End With
                dtOrderHistory.Rows.Add(row)
            Loop
            rdr.Close()

            For Each r As OrderHistory.OrderHistoryRow In dtOrderHistory
                cmd.CommandText = "[Order].[sp_GetOrderItemsNames]"
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@OrderID", r.OrderID)
                Dim count As Integer = 0
                Dim rddr As SqlDataReader = cmd.ExecuteReader()
                Do While rddr.Read()
                    count += 1
                    If count > 1 Then
                        r.ProductsHTML += "<br />"
                    End If
                    r.ProductsHTML &= rddr("Name")
                Loop
                rddr.Close()

                cmd.CommandText = "[Order].[sp_GetCustomerByOrderID]"
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@OrderID", r.OrderID)
                ' Like the single-order overload, each order costs two extra procedure calls on
                ' this connection, one for item names and one for the customer.
                Dim rdrr As SqlDataReader = cmd.ExecuteReader()
                Do While rdrr.Read()
                    r.CustomerID = rdrr("ID").ToString
                    r.CustomerFirstName = rdrr("FirstName")
                    r.CustomerLastName = rdrr("LastName")
                Loop
                rdrr.Close()
            Next

            cmd = Nothing
            con.Close()
            Return dtOrderHistory
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    ''
    '' Выбрать товар(ы), заказанные конкретным пользователем.
    ''
    Public Shared Function GetOrderItems(ByVal OrderID As String) As OrderItem.OrderItemDataTable

        Dim dtOrderItem As New OrderItem.OrderItemDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()
            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Order].[sp_GetOrderItems]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                ' The order ID is passed as a string and converted by the server to the
                ' procedure's parameter type.
                .Parameters.AddWithValue("@OrderID", OrderID)
            End With
            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            Do While rdr.Read()
                Dim row As OrderItem.OrderItemRow = dtOrderItem.NewOrderItemRow
                With row
                    .Name = rdr("Name")
                    .Price = rdr("Price")
                    .Amount = rdr("Quantity")
                    ' Discount is the order-level OrderDiscount, repeated on every item row of
                    ' that order.
                    .Discount = rdr("OrderDiscount")
                    ' Коды валют
                    .CurrencyCode = rdr("CurrencyCode")
                    .CurrencyValue = rdr("CurrencyValue")
                End With
                dtOrderItem.Rows.Add(row)
            Loop
            rdr.Close()

            cmd = Nothing
            con.Close()
            Return dtOrderItem
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    Public Shared Function GetOrderDeliveryService(ByVal OrderID As String) As OrderItem.OrderItemDataTable

        Dim dtOrderItem As New OrderItem.OrderItemDataTable
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            con.Open()
            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Order].[sp_GetOrderDeliveryService]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@OrderID", OrderID)
            End With
            ' The shipping data comes back in the same typed table as GetOrderItems, so both
            ' results share one row shape.
            Dim rdr As SqlDataReader = cmd.ExecuteReader()
            ' тут всегда один
            Do While rdr.Read()
                Dim row As OrderItem.OrderItemRow = dtOrderItem.NewOrderItemRow
                With row
                    .Name = rdr("ShippingMethod")
                    .Price = rdr("ShippingCost")
                    ' Amount 1 and Discount 0 leave ShippingCost, stored in Price, unchanged by
                    ' any quantity or discount arithmetic that reads these fields.
                    .Amount = 1
                    .Discount = 0
                    ' Коды валют
                    .CurrencyCode = rdr("CurrencyCode")
                    .CurrencyValue = rdr("CurrencyValue")
                End With
                dtOrderItem.Rows.Add(row)
            Loop
            rdr.Close()

            cmd = Nothing
            con.Close()
            Return dtOrderItem
        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    ''Обнова
    ''
    '' Выбрать  ID товара, входящего в комплект и имеющего фактор > 1
    ''
    Public Shared Function GetSecondProductID(ByVal ProductID As String) As Integer

        ' выбрать  ID товара, входящего в комплект и имеющего фактор > 1
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            ' intRes is declared inside the Try, so the catch cannot use it and returns Nothing
            ' directly.
            Dim intRes As Integer = 0

            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Catalog].[sp_GetSecondProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", ProductID)
            End With

            ' The scalar is converted to Integer. A procedure that returns no row gives Nothing,
            ' which becomes 0.
            intRes = cmd.ExecuteScalar
            cmd = Nothing
            con.Close()

            Return intRes

        Catch ex As Exception
            con.Close()
            ' Returning Nothing from an Integer function yields 0, so a failure, no match and a
            ' real 0 all look the same to the caller.
            Return Nothing
        End Try

    End Function

    ''
    '' Выбор всех пользователей в зависимости от параметров
    ''
    Public Shared Function GetCustomer(ByVal Login As String, ByVal FirstName As String, ByVal LastName As String, ByVal Email As String, ByVal CustomerGroupID As Integer) As Customer.CustomerDataTable

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            Dim dtCustomer As New Customer.CustomerDataTable

            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                ' Filters are added only for non-blank arguments. A string WHERE is started by the
                ' first filter added, and the ones after it are joined with AND.
                .CommandText = "SELECT Customers.Customer.*, Customers.CustomerGroup.GroupName FROM  Customers.Customer INNER JOIN  Customers.CustomerGroup ON Customers.Customer.CustomerGroupID = Customers.CustomerGroup.CustomerGroupID"

                Dim numElems As Integer
                ' Login is tested first, so it always opens the WHERE clause. Calling Trim on a
                ' Nothing argument throws, and the catch turns that into a Nothing result.
                If Login.Trim() <> "" Then
                    numElems += 1

                    If numElems = 1 Then
                        .CommandText += " WHERE Login Like @Login"
                    Else
                        .CommandText += " Login Like @Login"
                    End If
                    ' Each text filter is a prefix match: "ann" becomes "ann%" and matches "anna"
                    ' and "annette".
                    .Parameters.AddWithValue("@Login", Login & "%")

                End If

                ' Example: Login "" with FirstName "Ann" and Email "a" gives WHERE FirstName Like
                ' @FirstName and Email Like @Email, with parameters "Ann%" and "a%".
                If FirstName.Trim() <> "" Then
                    numElems += 1

                    If numElems = 1 Then
                        .CommandText += " WHERE FirstName Like @FirstName"
                    Else
                        .CommandText += " and FirstName Like @FirstName"
                    End If
                    .Parameters.AddWithValue("@FirstName", FirstName & "%")

                End If

                If LastName.Trim() <> "" Then
                    numElems += 1

                    If numElems = 1 Then
                        .CommandText += " WHERE LastName Like @LastName"
                    Else
                        .CommandText += " and LastName Like @LastName"
                    End If
                    .Parameters.AddWithValue("@LastName", LastName & "%")
                End If

                If Email.Trim() <> "" Then
                    numElems += 1

                    If numElems = 1 Then
                        .CommandText += " WHERE Email Like @Email"
                    Else
                        .CommandText += " and Email Like @Email"
                    End If
                    .Parameters.AddWithValue("@Email", Email & "%")
                End If

                ' -1 means no group filter. Any other value is appended as an integer, so it adds
                ' only digits to the text.
                If CustomerGroupID <> -1 Then
                    numElems += 1

                    If numElems = 1 Then
                        .CommandText += " WHERE Customer.CustomerGroupID =" & CustomerGroupID
                    Else
                        .CommandText += " and Customer.CustomerGroupID =" & CustomerGroupID
                    End If
                End If

                ' Results are sorted by login. GetCustomer_cmd sorts by registration date, newest
                ' first, instead.
                .CommandText += " ORDER BY Customers.Customer.Login"

            End With

            Dim rdr As SqlDataReader = cmd.ExecuteReader()

            Do While rdr.Read()
                Dim row As Customer.CustomerRow = dtCustomer.NewCustomerRow
                With row
                    ' Return values
                    .Login = rdr("Login")
                    .FirstName = rdr("FirstName")
                    .LastName = rdr("LastName")
                    ' Password, OfferListID, BaseContact, GroupDiscount and WWW are set to fixed
                    ' values and never read from the query, so callers never receive stored
                    ' passwords through this table.
                    .Password = ""
                    .OfferListID = 0
                    .BaseContact = ""
                    .CustomerGroupID = rdr("CustomerGroupID")
                    .Email = rdr("Email")
                    .GroupDiscount = 0
                    .GroupName = rdr("GroupName")
                    .ID = rdr("ID").ToString()
                    ' Регистрация
                    .RegistrationDate = rdr("RegistrationDateTime")
                    .WWW = ""
                    ' Subscribed4News, RegistrationDateTime and CustomerGroupID are copied without
                    ' a DBNull check. A null fails the whole call.
                    .Subscribed4News = rdr("Subscribed4News")
                End With
                dtCustomer.Rows.Add(row)
            Loop
            rdr.Close()

            cmd = Nothing
            con.Close()
            Return dtCustomer

        Catch ex As Exception
            con.Close()
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Only builds the SQL text for the same search as GetCustomer; it does not run it. The caller
    ''' executes the string and gets an explicit column list, sorted by registration date
    ''' descending.
    ''' </summary>
    Public Shared Function GetCustomer_cmd(ByVal Login As String, ByVal FirstName As String, ByVal LastName As String, ByVal Email As String, ByVal CustomerGroupID As Integer) As String
        Try
            Dim comText As String = ""
            comText = "SELECT Customers.Customer.ID, Customers.Customer.ID2, Customers.Customer.CustomerGroupID, Customers.Customer.Login, Customers.Customer.Password, Customers.Customer.FirstName, Customers.Customer.LastName, Customers.Customer.BaseContact, Customers.Customer.WWW, Customers.Customer.RegistrationDateTime as RegistrationDateTime, Customers.Customer.RegistrationDateTime, Customers.Customer.Subscribed4News, Customers.Customer.Email, Customers.CustomerGroup.GroupName FROM Customers.Customer INNER JOIN Customers.CustomerGroup ON Customers.Customer.CustomerGroupID = Customers.CustomerGroup.CustomerGroupID "

            Dim numElems As Integer
            If Login.Trim() <> "" Then
                numElems += 1
                If numElems = 1 Then
                    ' Single quotes are doubled so the value stays inside the literal. O'Neil
                    ' becomes Login Like 'O''Neil%'.
                    comText += " WHERE Login Like '" & Login.Replace("'", "''") & "%'"
                Else
                    comText += " Login Like '" & Login.Replace("'", "''") & "%'"
                End If
            End If

            If FirstName.Trim() <> "" Then
                numElems += 1

                If numElems = 1 Then
                    comText += " WHERE FirstName Like '" & FirstName.Replace("'", "''") & "%'"
                Else
                    comText += " and FirstName Like '" & FirstName.Replace("'", "''") & "%'"
                End If
            End If

            If LastName.Trim() <> "" Then
                numElems += 1

                If numElems = 1 Then
                    comText += " WHERE LastName Like '" & LastName.Replace("'", "''") & "%'"
                Else
                    comText += " and LastName Like '" & LastName.Replace("'", "''") & "%'"
                End If
            End If

            If Email.Trim() <> "" Then
                numElems += 1

                If numElems = 1 Then
                    comText += " WHERE Email Like '" & Email.Replace("'", "''") & "%'"
                Else
                    comText += " and Email Like '" & Email.Replace("'", "''") & "%'"
                End If
            End If

            If CustomerGroupID <> -1 Then
                numElems += 1

                If numElems = 1 Then
                    ' As in GetCustomer, -1 skips the group filter and any other integer is
                    ' appended as digits.
                    comText += " WHERE Customer.CustomerGroupID =" & CustomerGroupID
                Else
                    comText += " and Customer.CustomerGroupID =" & CustomerGroupID
                End If
            End If

            comText += " ORDER BY Customers.Customer.RegistrationDateTime DESC"

            Return comText
        Catch ex As Exception
            ' A Nothing argument makes Trim throw, and the caller gets "" instead of a statement.
            Return ""
        End Try

    End Function

    Public Shared Function InsertNewCustomer(ByVal CustomerGroupID As Integer, ByVal Login As String, ByVal Password As String, ByVal FirstName As String, ByVal LastName As String, ByVal BaseContactID As String, ByVal WWW As String, ByVal Subscribed4News As Boolean, ByVal Email As String) As String

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Dim newCustomerID As String
            ' RegDate is captured once and sent both to the insert and to the ID lookup, so the
            ' lookup matches the exact timestamp that was just stored.
            Dim RegDate As DateTime = Now()

            con.Open()

            Dim cmd As New SqlCommand()
            With cmd
                .Connection = con
                .CommandText = "[Customers].[sp_InsertCustomer]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()

                .Parameters.AddWithValue("@CustomerGroupID", CustomerGroupID)
                .Parameters.AddWithValue("@Login", Login)
                ' The value stored is the result of Secure.GetPasswordHash, not the Password
                ' argument itself.
                .Parameters.AddWithValue("@Password", Secure.GetPasswordHash(Password))
                .Parameters.AddWithValue("@FirstName", FirstName)
                .Parameters.AddWithValue("@LastName", LastName)
                ' An empty or Nothing BaseContactID or WWW is sent as SQL NULL; any other value is
                ' stored as given.
                If BaseContactID = "" Then
                    .Parameters.AddWithValue("@BaseContact", DBNull.Value)
                Else
                    .Parameters.AddWithValue("@BaseContact", BaseContactID)
                End If
                If WWW = "" Then
                    .Parameters.AddWithValue("@WWW", DBNull.Value)
                Else
                    .Parameters.AddWithValue("@WWW", WWW)
                End If
                .Parameters.AddWithValue("@RegistrationDateTime", RegDate)
                .Parameters.AddWithValue("@Subscribed4News", Subscribed4News)
                .Parameters.AddWithValue("@Email", Email)

                ' The insert runs on the command being configured inside the With block. The same
                ' command is then repointed to the lookup procedure.
                cmd.ExecuteNonQuery()


                ' The new ID is found by Login plus RegDate. If the lookup returns no row,
                ' ToString on Nothing throws and the method returns Nothing.
                .CommandText = "[Customers].[sp_GetCustomerID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@Login", Login)
                .Parameters.AddWithValue("@RegistrationDateTime", RegDate)

                ' Вернуть новый ID пользователя
                newCustomerID = cmd.ExecuteScalar.ToString()
            End With

            cmd = Nothing
            con.Close()

            Return newCustomerID

        Catch ex As Exception
            ' Nothing is returned for any failure. The customer row may already exist if only the
            ' ID lookup failed, since the insert ran first.
            con.Close()
            Return Nothing
        End Try

    End Function


End Class
