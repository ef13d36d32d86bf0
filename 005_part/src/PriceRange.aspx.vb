' Admin page for an order-price discount module. A checkbox toggles the module's enabled state
' (module ID 1), and a GridView with a DetailsView lists and edits price-range rows with their
' percent discount. Saving the state also refreshes Session("OrderPriceDiscount"): with the full
' table from SQLData when enabled, or with a single zero row when disabled. The DetailsView insert
' and update handlers validate both fields before the write, and the grid is rebound after each
' change. All messages go through the two msgErr overloads, which share the Message label.
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web

Partial Class Admin_Discount_PriceRange
    Inherits Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With Clean True the label is hidden and its text emptied. With False it is only hidden, and
    ''' the old text stays in the control.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)

        If Clean = True Then
            Message.Visible = False
            Message.Text = ""
        Else

            Message.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows the label with the text after a line break; for example, "x at load" renders as
    ''' &lt;br/&gt;x at load.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)

        Message.Visible = True
        Message.Text = "<br/>" & messageText

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_Discount_PriceRange_SubHeader
        ' Reads the enabled state only on the first request, so a postback keeps the checkbox
        ' value the user set.
        If (Not IsPostBack) Then
            'get module state
            Dim myCon As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                Dim com As New SqlClient.SqlCommand
                With com
                    .Connection = myCon
                    .CommandText = "[Settings].[sp_GetDiscountModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 1)
                    ' The connection is opened just before the call and closed right after it. The
                    ' Finally close covers the case where ExecuteScalar throws.
                    myCon.Open()
                    chkModuleEnabled.Checked = CType(.ExecuteScalar, Boolean)
                    myCon.Close()
                End With

            Catch ex As Exception
                ' The " at load" suffix tells this error apart from the " at Save" one, since both
                ' use the same label.
                msgErr(ex.Message & " at load")
            Finally
                myCon.Close()
            End Try
        End If

    End Sub

    'module state button save
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim myCon As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Dim com As New SqlClient.SqlCommand

            With com
                .Connection = myCon
                .CommandText = "[Settings].[sp_UpdateDiscountModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 1)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                myCon.Open()
                ' If this update throws, control jumps to Catch and the session table below is
                ' left unchanged.
                .ExecuteNonQuery()
                myCon.Close()
            End With
            'used for order price discount
            If chkModuleEnabled.Checked = True Then
                ' When enabled, the session gets the discount table from
                ' SQLData.GetOrderPriceDiscount, which replaces the empty table created on this
                ' line.
                Dim OrderPriceDiscountTable As New OrderPriceDiscount.OrderPriceDiscountDataTable
                OrderPriceDiscountTable = SQLData.GetOrderPriceDiscount
                Session("OrderPriceDiscount") = OrderPriceDiscountTable
            Else
                ' When disabled, the session gets a one-row table with PriceRange 0 and
                ' PercentDiscount 0 rather than an empty table, so readers of the session value
                ' still find one row.
                Dim OrderPriceDiscountTable As New OrderPriceDiscount.OrderPriceDiscountDataTable
                Dim OrderPriceDiscountRow As OrderPriceDiscount.OrderPriceDiscountRow
                OrderPriceDiscountRow = OrderPriceDiscountTable.NewOrderPriceDiscountRow()
                OrderPriceDiscountRow.PriceRange = 0
                OrderPriceDiscountRow.PercentDiscount = 0
                OrderPriceDiscountTable.Rows.Add(OrderPriceDiscountRow)
                Session("OrderPriceDiscount") = OrderPriceDiscountTable

            End If


        Catch ex As Exception
            msgErr(ex.Message & " at Save")
        Finally

            myCon.Close()

        End Try


    End Sub

    ''' <summary>
    ''' After a delete or an insert, the message is cleared and the grid is rebound so it shows the
    ''' changed rows.
    ''' </summary>
    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        msgErr(True)
        GridView2.DataBind()
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        msgErr(True)
        GridView2.DataBind()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure: missing PriceRange, non-numeric
    ''' PriceRange, missing PercentDiscount, then non-numeric PercentDiscount. For example,
    ''' PriceRange "abc" shows only the non-numeric range message. Setting e.Cancel stops the
    ''' insert, so ItemInserted is not raised.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        msgErr(True)
        If e.Values.Item("PriceRange") Is Nothing Then
            msgErr(Resources.Resource.Admin_Discount_PriceRange_NoPriceRange)
            e.Cancel = True
        ElseIf Not IsNumeric(e.Values.Item("PriceRange")) Then
            msgErr(Resources.Resource.Admin_Discount_PriceRange_NoNumericPriceRange)
            e.Cancel = True
        ElseIf e.Values.Item("PercentDiscount") Is Nothing Then
            msgErr(Resources.Resource.Admin_Discount_PriceRange_NoPercentDiscount)
            e.Cancel = True
        ElseIf Not IsNumeric(e.Values.Item("PercentDiscount")) Then
            msgErr(Resources.Resource.Admin_Discount_PriceRange_NoNumericPercentDiscount)
            e.Cancel = True
        End If


    End Sub

    ''' <summary>
    ''' Unlike the insert and delete handlers, this leaves the message label as ItemUpdating last
    ''' set it.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView2.DataBind()
    End Sub

    ''' <summary>
    ''' Applies the same ordered checks as ItemInserting, but to e.NewValues of the edited row.
    ''' Cancelling keeps the edit from being saved, and the first failing field's message is shown.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As DetailsViewUpdateEventArgs)
        msgErr(True)
        If e.NewValues.Item("PriceRange") Is Nothing Then
            msgErr(Resources.Resource.Admin_Discount_PriceRange_NoPriceRange)
            e.Cancel = True
        ElseIf Not IsNumeric(e.NewValues.Item("PriceRange")) Then
            msgErr(Resources.Resource.Admin_Discount_PriceRange_NoNumericPriceRange)
            e.Cancel = True
        ElseIf e.NewValues.Item("PercentDiscount") Is Nothing Then
            msgErr(Resources.Resource.Admin_Discount_PriceRange_NoPercentDiscount)
            e.Cancel = True
        ElseIf Not IsNumeric(e.NewValues.Item("PercentDiscount")) Then
            msgErr(Resources.Resource.Admin_Discount_PriceRange_NoNumericPercentDiscount)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Selecting another row clears the message and returns the DetailsView to read-only mode,
    ''' which drops any edit or insert in progress.
    ''' </summary>
    Protected Sub GridView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView2.SelectedIndexChanged
        msgErr(True)
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub
End Class
