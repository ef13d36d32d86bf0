' Shows the shopping basket kept in the session as a data table, lets the shopper change amounts,
' remove lines or empty it, and shows the totals in the current currency. Each change edits the
' session table first. When a customer is in the session, the change is also copied to the stored
' temporary order. The master page's UpdateBasket and then this page's UpdateBasket are called to
' rebind.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class ShoppingCart
    Inherits Page

    ''' <summary>
    ''' Runs before controls are built, so resource texts on this page come out in the culture that
    ''' LanvoLin.Culture sets.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

#Region "Methods"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_ShoppingCart_Basket

        If Not IsPostBack Then
            UpdateBasket()
            ' The merge notice and the back link show only once: each flag is removed from the
            ' session after use, so a refresh does not show it again.
            If Session("isBasketNeedToMerge") = "True" Then
                lblOrderMerged.Visible = True
                Session.Remove("isBasketNeedToMerge")
            End If

            If Session("UserCameFromURL") <> "" Then
                aBackToCatalog.HRef = Session("UserCameFromURL")
                aBackToCatalog.Visible = True
                Session.Remove("UserCameFromURL")
            End If

        End If

        ' Registered on every request, postbacks included, since the page and master objects are
        ' built anew each time; otherwise a currency switch would leave the totals in the old
        ' currency.
        AddHandler Master.CurrencyChanged, AddressOf OnCurrencyChanged
    End Sub

    Protected Sub DataListBasket_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs)
        Select Case e.CommandName
            Case "DeleteItem" 'удаляем товар из корзины
                For Each row As Basket.BasketRow In CType(Session("Basket"), Basket.BasketDataTable).Rows
                    If row.ProductID = e.CommandArgument Then
                        ' A customer in the session also has a stored temporary order, so the line
                        ' is removed there too, keyed by customer ID and product ID.
                        If Session("Customer") IsNot Nothing Then
                            SQLData.DeleteTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, row.ProductID)
                        End If

                        row.Delete()
                        Master.UpdateBasket()
                        UpdateBasket()
                        Exit Sub
                    End If
                Next row

            Case "ChangeAmount" 'изменяем количество товара в корзине
                ' Only the exact text "0" removes the line; other text that converts to zero, such
                ' as "00", goes to the branch below and sets the amount to 0.
                If CType(e.Item.FindControl("txtAmount"), TextBox).Text = "0" Then
                    For Each row As Basket.BasketRow In CType(Session("Basket"), Basket.BasketDataTable).Rows
                        If row.ProductID = e.CommandArgument Then
                            If Session("Customer") IsNot Nothing Then
                                SQLData.DeleteTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, row.ProductID)
                            End If

                            row.Delete()
                            Master.UpdateBasket()
                            UpdateBasket()
                            Exit Sub
                        End If
                    Next row
                Else
                    Dim amount As Integer
                    ' Text that is not a whole number is not saved. Rebinding puts the old amount back in the box.
                    Try
                        amount = CInt(CType(e.Item.FindControl("txtAmount"), TextBox).Text)
                    Catch ex As System.Exception When TypeOf ex Is System.InvalidCastException OrElse TypeOf ex Is System.OverflowException
                        UpdateBasket()
                        Exit Sub
                    End Try
                    ' A negative amount saves nothing; rebinding restores the stored amount in the
                    ' box.
                    If amount < 0 Then
                        UpdateBasket()
                        Exit Sub
                    End If
                    For Each row As Basket.BasketRow In CType(Session("Basket"), Basket.BasketDataTable).Rows
                        If row.ProductID = e.CommandArgument Then
                            row.Amount = amount
                            If Session("Customer") IsNot Nothing Then
                                SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, row.ProductID, CStr(row.Amount))
                            End If

                            Master.UpdateBasket()
                            UpdateBasket()
                            Exit Sub
                        End If
                    Next row
                End If

        End Select
    End Sub

    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateBasket()
    End Sub

    ''' <summary>
    ''' Shows the basket lines, or the empty notice, and the totals in the current currency: goods,
    ''' order-price discount and the sum.
    ''' </summary>
    Private Sub UpdateBasket()
        ' An empty table shows lblEmpty and hides both the summary and the next-step panel.
        Dim basket As Basket.BasketDataTable = CType(Session("Basket"), Basket.BasketDataTable)
        DataListBasket.DataSource = basket
        DataListBasket.DataBind()
        lblEmpty.Visible = basket.Rows.Count = 0
        pnlSummary.Visible = Not lblEmpty.Visible
        PanelGoNext1.Visible = Not lblEmpty.Visible

        Dim code As String = CStr(Session("CurrentCurrencyCode"))
        ' Example: TotalPriceInteger 1000 at CurrentCurrencyRate 2 gives 500.00; OrderDiscount 5
        ' gives 500 / 100 * 5 = 25.00, shown as the sum 475.00. Both figures are rounded before
        ' subtracting, so the three labels agree.
        Dim total As Decimal = Math.Round(CDec(Session("TotalPriceInteger")) / CDec(Session("CurrentCurrencyRate")), 2)
        Dim discount As Decimal = Math.Round(total / 100 * CDec(Session("OrderDiscount")), 2)
        lblTotalOrderPrice.Text = Format(total, "##,##0.00") & " " & code
        lblOrderDiscount.Text = "-" & Format(discount, "##,##0.00") & " " & code & " (" & Session("OrderDiscount") & "%)"
        lblTotalPrice.Text = Format(total - discount, "##,##0.00") & " " & code
    End Sub

#End Region

    Protected Sub lblClearBasket_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Stored temporary-order lines are removed one by one while the rows still exist, then the
        ' session table is emptied in one step.
        For Each row As Basket.BasketRow In Session("Basket")
            If Session("Customer") IsNot Nothing Then
                SQLData.DeleteTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, row.ProductID)
            End If
        Next
        CType(Session("Basket"), Basket.BasketDataTable).Rows.Clear()

        Master.UpdateBasket()

        UpdateBasket()
    End Sub

    Protected Sub btnConfirmOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfirmOrder.Click
        Response.Redirect("OrderConfirmation.aspx")
    End Sub

End Class
