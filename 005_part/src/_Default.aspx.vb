' Builds a shop statistics dashboard. It shows store settings and counts of shipping methods,
' payment types, currencies, pages, products, categories, discussions, customers and subscribers,
' plus order counts and money totals for several periods. The culture is set first; Page_Load then
' titles the page from session and calls LoadContent, which fills labels from scalar SQL queries
' run over one shared connection and command. Queries are split into four Try groups, so a failing
' group appends " (False)" to its heading and logs its exception text while the other groups still
' fill. The msgErr overloads treat the Message label as an accumulating error log whose visibility
' says whether anything failed.
Partial Class _Default
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' ASP.NET calls this before controls are built, so the culture set here also governs the
    ''' number formatting that LoadContent applies to the order sums.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub


    ''' <summary>
    ''' With Clean True the label is hidden and its text erased. With False it is only hidden, so
    ''' the accumulated messages come back if another message is added later.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            Me.Message.Visible = False
            Me.Message.Text = ""
        Else
            Me.Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reports whether any error was logged since the last clear, because only the String overload
    ''' makes the label visible.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return Me.Message.Visible
    End Function


    ''' <summary>
    ''' Appends rather than replaces, so several failing groups list every message. Because each
    ''' message carries a break on both sides, two messages are separated by a double break.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Me.Message.Visible = True
        Me.Message.Text += "<br/>" & messageText & "<br/>"
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Reads a session value that LoadContent never sets. If the session lacks "ShopName", the
        ' title is left empty.
        Page.Title = Session("ShopName")

        LoadContent()

    End Sub

    ''' <summary>
    ''' Runs on every load, postbacks included, so all statistics are re-queried each time. A single
    ''' SqlCommand is reused by swapping CommandText, which requires each query to finish before the
    ''' next is issued.
    ''' </summary>
    Protected Sub LoadContent()

        Dim connection = _
            New System.Data.SqlClient.SqlConnection( _
                System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmd = New System.Data.SqlClient.SqlCommand

        ' The outer Try only catches what the inner groups cannot, mainly a failure to open the
        ' connection, in which case no label is filled.
        Try
            With cmd
                .Connection = connection

                connection.Open()

                '----------------------------------------------------------------------------------------------------
                '------------Common info
                Try
                    '------------ShopURL
                    .CommandText = "Select [Value] FROM Settings.Settings WHERE (Name = N'ShopURL')"
                    .CommandType = CommandType.Text
                    ' ExecuteScalar returns Nothing when no Settings row has this name, which
                    ' leaves the label empty instead of raising an error.
                    Me.lblShopURL.Text = .ExecuteScalar()

                    '------------ShopName
                    .CommandText = "Select [Value] FROM Settings.Settings WHERE (Name = N'ShopName')"
                    .CommandType = CommandType.Text
                    Me.lblShopName.Text = .ExecuteScalar()
                    '------------

                    '------------ShippingMethod
                    .CommandText = "SELECT COUNT(ShippingMethodID) AS COUNTID  FROM [Order].ShippingMethod WHERE (Enabled = 'True')"
                    .CommandType = CommandType.Text
                    Me.lblShippingMethodCount.Text = .ExecuteScalar()

                    '------------PaymentType
                    .CommandText = "SELECT COUNT(PaymentTypeID) AS COUNTID FROM [Order].PaymentType WHERE (Enabled = 'True')"
                    .CommandType = CommandType.Text
                    Me.lblPaymentMethodCount.Text = .ExecuteScalar()

                    '------------Currency
                    .CommandText = "SELECT COUNT(CurrencyID) AS COUNTID FROM [Catalog].[Currency]"
                    .CommandType = CommandType.Text
                    Me.lblCurrencyCount.Text = .ExecuteScalar()


                    '------------AuxPage
                    .CommandText = "SELECT COUNT(AuxPageID) AS COUNTID FROM [Settings].[AuxPage]"
                    .CommandType = CommandType.Text
                    Me.lblAuxPageCount.Text = .ExecuteScalar()


                Catch ex As Exception
                    ' Any error in this group skips its remaining queries, so labels after the
                    ' failing one keep their markup defaults.
                    msgErr(ex.Message & " atLoad Common Info")
                    Me.lblHeadCommonInfo.Text &= " (False)"
                End Try


                '----------------------------------------------------------------------------------------------------
                '------------Product
                Try
                    '------------Product
                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM [Catalog].[Product]"
                    .CommandType = CommandType.Text
                    ' COUNT always yields one integer row, even 0 for an empty table, so these
                    ' count queries never need a null check.
                    Me.lblCommonProductsCOUNT.Text = .ExecuteScalar()

                    '------------Product
                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM [Catalog].[Product] WHERE (Enabled = '1')"
                    .CommandType = CommandType.Text
                    Me.lblCommonEnableProductCOUNT.Text = .ExecuteScalar()

                    '------------Category
                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM [Catalog].[Category]"
                    .CommandType = CommandType.Text
                    Me.lblProductCategoryCOUNT.Text = .ExecuteScalar()

                    '------------ProductDiscussion
                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM [Catalog].[ProductDiscussion]"
                    .CommandType = CommandType.Text
                    Me.lblProductPostCOUNT.Text = .ExecuteScalar()


                Catch ex As Exception
                    msgErr(ex.Message & " atLoad Product info")
                    Me.lblHeadProduct.Text &= " (False)"
                End Try


                '----------------------------------------------------------------------------------------------------
                '------------Customers, Subscribers
                Try
                    '------------RegUsers
                    .CommandText = "SELECT COUNT(Login) AS COUNTID FROM [Customers].[Customer]"
                    .CommandType = CommandType.Text
                    Me.lblRegUserCOUNT.Text = .ExecuteScalar()

                    '------------SubscribeUsers
                    Dim SubscribersCount = 0
                    Dim SubscribersCount2 = 0

                    ' Two sources are added together: activated entries in Subscribe and customers
                    ' flagged for news. A person present in both is counted twice, so 3 and 4 show
                    ' as 7.
                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM Subscribe WHERE (ActivateDate <> '')"
                    .CommandType = CommandType.Text
                    SubscribersCount = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM Customers.Customer WHERE (Subscribed4News = 'True')"
                    .CommandType = CommandType.Text
                    SubscribersCount2 = .ExecuteScalar()

                    Me.lblSubscribeUserCOUNT.Text = SubscribersCount + SubscribersCount2

                Catch ex As Exception
                    msgErr(ex.Message & " atLoad Customers Info")
                    Me.lblHeadCustomers.Text &= " (False)"
                End Try


                '----------------------------------------------------------------------------------------------------
                '------------Orders
                Try
                    '------------TodayOrders
                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-dd") & "', 102))"
                    .CommandType = CommandType.Text
                    ' The cutoff is midnight today on the web server's clock, and the comparison
                    ' is strictly greater, so an order stamped exactly at midnight is not counted.
                    Me.lblTodayOrderCOUNT.Text = .ExecuteScalar()

                    '------------LastDayOrders
                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.AddDays(-1.0).ToString("yyyy-MM-dd") & "', 102))"
                    .CommandType = CommandType.Text
                    ' The cutoff is midnight yesterday with no upper bound, so today's orders are
                    ' included. With 2 orders yesterday and 3 today, this label shows 5.
                    Me.lblLastDayOrdersCOUNT.Text = .ExecuteScalar()

                    '------------lastMonthOrder
                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-01") & "', 102))"
                    .CommandType = CommandType.Text
                    ' The format string fixes the day at 01, so the window runs from the first of
                    ' the current calendar month rather than the last 30 days.
                    Me.lblLastMonthOrderCOUNT.Text = .ExecuteScalar()

                    '------------AllOrders
                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order]"
                    .CommandType = CommandType.Text
                    Me.lblAllOrdersCOUNT.Text = .ExecuteScalar()

                    '------------NewOrders
                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order] WHERE (OrderStatusID = '1')"
                    .CommandType = CommandType.Text
                    Me.lblNewOrdersCOUNT.Text = .ExecuteScalar()

                    '------------NewOrdersSum
                    .CommandText = "SELECT SUM([Sum]) AS NewOrdersSum FROM [Order].[Order] WHERE (OrderStatusID = 1)"
                    .CommandType = CommandType.Text

                    ' SUM returns NULL when no row matches, which arrives as DBNull, so the value
                    ' is tested before formatting. The query runs once for the test and again for
                    ' the value.
                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        ' "##,##0" drops decimals and groups thousands using the current culture,
                        ' so 1234567.6 becomes 1,234,568 under an en-US style culture.
                        Me.lblNewOrdersSum.Text = "(" & Format(.ExecuteScalar(), "##,##0") & " руб.)"
                    Else
                        ' Unlike the period totals below, which show "(0 руб.)", no new orders
                        ' leaves this label blank.
                        Me.lblNewOrdersSum.Text = ""
                    End If

                    '------------TodayProductSum
                    .CommandText = "SELECT SUM(Sum) AS SUMID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-dd") & "', 102))"
                    .CommandType = CommandType.Text

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        Me.lblSUMTodayOrders.Text = "(" & Format(.ExecuteScalar(), "##,##0") & " руб.)"
                    Else
                        Me.lblSUMTodayOrders.Text = String.Format("({0} руб.)", 0)
                    End If

                    '------------LastDayProductSum
                    .CommandText = "SELECT SUM(Sum) AS SUMID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.AddDays(-1.0).ToString("yyyy-MM-dd") & "', 102))"
                    .CommandType = CommandType.Text

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        Me.lblSUMLastDayOrders.Text = "(" & Format(.ExecuteScalar(), "##,##0") & " руб.)"
                    Else
                        Me.lblSUMLastDayOrders.Text = String.Format("({0} руб.)", 0)
                    End If

                    '------------LastMonthProductSum
                    .CommandText = "SELECT SUM(Sum) AS SUMID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-01") & "', 102))"
                    .CommandType = CommandType.Text

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        Me.lblSUMLastMonthOrders.Text = "(" & Format(.ExecuteScalar(), "##,##0") & " руб.)"
                    Else
                        Me.lblSUMLastMonthOrders.Text = String.Format("({0} руб.)", 0)
                    End If

                    '------------AllProductSum
                    .CommandText = "SELECT SUM(Sum) AS SUMID FROM [Order].[Order]"
                    .CommandType = CommandType.Text

                    If Not (.ExecuteScalar() Is DBNull.Value) Then
                        Me.lblSUMAllOrders.Text = "(" & Format(.ExecuteScalar(), "##,##0") & " руб.)"
                    Else
                        Me.lblSUMAllOrders.Text = String.Format("({0} руб.)", 0)
                    End If

                    '------------

                Catch ex As Exception
                    msgErr(ex.Message & " atLoad Orders Info")
                    Me.lblHeadOrders.Text &= " (False)"
                End Try

                ' Closing here covers the normal path. The outer handler closes again when an
                ' exception escapes before this point.
                connection.Close()

            End With
            '------------end------------------------------------------------------------------------------------------

        Catch ex As Exception
            ' The connection is closed before logging, so a failure during Open or an uncaught
            ' error still releases it.
            connection.Close()
            msgErr(ex.Message & " atLoadContent")
        End Try

    End Sub

End Class
