' Admin order search page that lists orders in a paged DataList, either filtered by the statuses
' ticked in a checkbox list, limited to status 1 when opened with cmd=ShowNew, or looked up by a
' single order number. Paging state lives in three Label controls (row offset, page size, total
' row count) whose Text survives postbacks, so every search, navigation and go-to-page handler
' writes those labels first and then calls one of the DtDataBind routines. Each bind runs its
' query twice, once to count all rows and once to fetch the current page, then redraws the status
' line through PrintStatus. Errors are caught where they arise and shown in the Message label with
' a short tag naming the failing step.
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports LanvoLin.Catalog
Imports LanvoLin.Configuration
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration

Public Class Admin_OrderSearch
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSubHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtOrderID As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblEmpty As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnSearchByID As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CheckBoxList1 As Global.System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents btnSearchByStatus As Global.System.Web.UI.WebControls.Button
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents DataListOrderHistory As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents lblStatus As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Localize1 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents txtGoToPage As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblPageNoFound As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnGoToPage As Global.System.Web.UI.WebControls.Button
    Protected WithEvents hrefFirst As Global.System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents hrefPrevious As Global.System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents hrefNext As Global.System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents hrefLast As Global.System.Web.UI.HtmlControls.HtmlAnchor
    ''' <summary>
    ''' intCurrIndex holds the zero-based row offset of the current page, intPageSize the rows per
    ''' page and intRecordCount the total rows of the last query, all as text that the handlers
    ''' convert back to integers.
    ''' </summary>
    Protected WithEvents intCurrIndex As Global.System.Web.UI.WebControls.Label
    Protected WithEvents intPageSize As Global.System.Web.UI.WebControls.Label
    Protected WithEvents intRecordCount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents PanelPading As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    ''' <summary>
    ''' Page size from the settings class, read in the constructor, so each request gets the current
    ''' setting.
    ''' </summary>
    Dim m_intPageSize As Integer


    Public Sub New()
        m_intPageSize = clsSettings.GetPageSize_OrderView
    End Sub

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' True hides the message and clears its text; False only hides it and leaves the old text in
    ''' place.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
        Return
    End Sub
    ''' <summary>
    ''' Shows an error message on a new line below whatever precedes the Message label.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub
    Protected Sub DataListOrderHistory_ItemCommand( _
    ByVal source As Object, ByVal e As DataListCommandEventArgs) _
    Handles DataListOrderHistory.ItemCommand

        ' CommandArgument is expected to carry the order ID of the clicked row, passed on to the
        ' order view page.
        If e.CommandName = "ShowOrderDetails" Then
            Response.Redirect("ViewOrder.aspx?OrderID=" & e.CommandArgument)

        End If

    End Sub

    Protected Sub btnSearchByID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchByID.Click
        Try
            msgErr(True)
            PanelPading.Visible = False
            lblEmpty.Visible = False
            ' Both an empty box and a non-numeric entry show lblEmpty, and no query runs;
            ' PanelPading stays hidden because a lookup by ID is not paged here.
            If txtOrderID.Text <> "" Then
                If IsNumeric(txtOrderID.Text) Then
                    ' Resets to the first page before binding, because DtDataBind_ByID reads the
                    ' offset and size from these labels.
                    intPageSize.Text = m_intPageSize
                    intCurrIndex.Text = "0"
                    DtDataBind_ByID()
                Else
                    lblEmpty.Visible = True
                End If
            Else
                lblEmpty.Visible = True
            End If
        Catch ex As Exception
            msgErr(ex.Message & " at Show")
            Return
        End Try


    End Sub
    Protected Sub btnSearchByStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchByStatus.Click

        Try
            msgErr(True)
            ' Any cmd value in the query string turns off the ShowNew flag, so after this button
            ' is clicked DtDataBind uses the checkbox filter even when the page was opened with
            ' cmd=ShowNew.
            If Page.Request("cmd") <> "" Then
                Me.ViewState("ShowNew") = False
            End If
            intPageSize.Text = m_intPageSize
            intCurrIndex.Text = "0"
            DtDataBind()
            lblEmpty.Visible = False
            ' The pager panel appears only when the total is at least one page size, e.g. 9 rows
            ' at size 10 hide it, 10 or more show it; an empty count also hides it.
            If intRecordCount.Text <> "" Then
                If CType(intRecordCount.Text, Integer) < CType(intPageSize.Text, Integer) Then
                    PanelPading.Visible = False
                Else
                    PanelPading.Visible = True
                End If

            Else
                PanelPading.Visible = False

            End If
        Catch ex As Exception
            msgErr(ex.Message & " at btnSearchByStatus")
            Return
        End Try
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            msgErr(True)
            ' Runs on every request, before the postback check, so the title and cleared message
            ' apply to postbacks too.
            Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_OrderSearch_SubHeader

            ' Binding happens only on the first request; on postbacks the button and navigation
            ' handlers rebind with the offset kept in the labels.
            If Not Page.IsPostBack Then

                intPageSize.Text = m_intPageSize

                intCurrIndex.Text = "0"

                ' Passes the key event and btnGoToPage's client ID to the page script clickButton.
                txtGoToPage.Attributes.Add("onkeypress", "return clickButton(event,'" + btnGoToPage.ClientID + "')")

                If Page.Request("cmd") = "ShowNew" Then
                    Try
                        msgErr(True)
                        ' The ShowNew flag in view state is what DtDataBind checks, together with
                        ' cmd=ShowNew, to choose the status-1 query.
                        Me.ViewState.Add("ShowNew", True)
                        intPageSize.Text = m_intPageSize

                        intCurrIndex.Text = "0"

                        DtDataBind()
                        lblEmpty.Visible = False

                        If intRecordCount.Text <> "" Then
                            If CType(intRecordCount.Text, Integer) < CType(intPageSize.Text, Integer) Then
                                PanelPading.Visible = False
                            Else
                                PanelPading.Visible = True
                            End If
                        Else
                            PanelPading.Visible = False
                        End If

                        ' Returns early so the plain listing branch below is not run as well.
                        Return
                    Catch ex As Exception
                        msgErr(ex.Message & " at Load (0)")
                        Return
                    End Try

                Else
                    ' Without cmd=ShowNew the page starts with the checkbox query, which on a
                    ' first request usually has no boxes ticked and so lists all orders.
                    intPageSize.Text = m_intPageSize

                    intCurrIndex.Text = "0"


                    DtDataBind()
                    lblEmpty.Visible = False

                    If intRecordCount.Text <> "" Then
                        If CType(intRecordCount.Text, Integer) < CType(intPageSize.Text, Integer) Then
                            PanelPading.Visible = False

                        Else
                            PanelPading.Visible = True

                        End If
                    Else

                        PanelPading.Visible = False
                    End If
                End If
            End If
        Catch ex As Exception
            msgErr(ex.Message & " at Load")
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Returns SQL for the given mode: 0 builds a status filter from the checkboxes, 1 calls the
    ''' stored procedure for one order, 2 lists status 1 orders; any other value and any caught
    ''' error return an empty string.
    ''' </summary>
    Private Function GetCmd(ByVal intID As Integer) As String
        Select Case intID
            Case 0
                Try
                    Dim CommandText As String = ""
                    Dim arrStatus As New List(Of Integer)
                    Dim lstId As Integer
                    Dim minusindex As Integer
                    arrStatus.Clear()
                    For Each status As ListItem In CheckBoxList1.Items
                        If status.Selected Then
                            ' Each ticked item's Value is converted to Integer on adding to the
                            ' list; a non-numeric value throws and makes this mode return an empty
                            ' string.
                            arrStatus.Add(status.Value)
                        End If
                    Next
                    CommandText = "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName," & _
             " [Order].[Order].Sum, [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, [Order].[Order].CurrencyValue," & _
             " [Order].[Order].ShippingMethod, [Order].[Order].PaymentType, Customers.Customer.ID, Customers.Customer.FirstName," & _
             " Customers.Customer.LastName, Customers.Customer.ID2 FROM [Order].[Order] INNER JOIN [Order].OrderStatus ON" & _
             " [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID INNER JOIN Customers.Customer ON" & _
             " [Order].[Order].CustomerID = Customers.Customer.ID"
                    ' With no box ticked no WHERE clause is added, so every order is returned.
                    If arrStatus.Count > 0 Then
                        CommandText &= " WHERE "
                    End If
                    For Each lstId In arrStatus
                        minusindex += 1
                        CommandText &= "[Order].[Order].OrderStatusID = " & lstId

                        ' minusindex counts the statuses added so far and stops " or " after the
                        ' last one; ticking 2 and 5 gives "WHERE ...OrderStatusID = 2 or
                        ' ...OrderStatusID = 5".
                        If minusindex < arrStatus.Count Then
                            CommandText &= " or "
                        End If
                    Next
                    CommandText &= " ORDER BY [Order].[Order].OrderDate DESC"
                    GetCmd = CommandText

                Catch ex As Exception
                    msgErr(ex.Message & " at Cmd")
                    GetCmd = ""
                End Try
            Case 1
                Try
                    ' The @OrderID placeholder is filled in by DtDataBind_ByID through a command
                    ' parameter.
                    Dim CommandText As String = "EXEC [Order].[sp_GetOrderHistory_specify] @OrderID = @OrderID"
                    GetCmd = CommandText
                Catch ex As Exception
                    msgErr(ex.Message & " at Cmd")
                    GetCmd = ""
                End Try
            Case 2
                Try
                    Dim CommandText As String = "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName," & _
                    " [Order].[Order].Sum, [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, [Order].[Order].CurrencyValue," & _
                    " [Order].[Order].ShippingMethod, [Order].[Order].PaymentType, Customers.Customer.ID, Customers.Customer.FirstName," & _
                    " Customers.Customer.LastName, Customers.Customer.ID2 FROM [Order].[Order] INNER JOIN [Order].OrderStatus ON" & _
                    " [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID INNER JOIN Customers.Customer ON" & _
                    " [Order].[Order].CustomerID = Customers.Customer.ID WHERE [Order].[Order].OrderStatusID = '1' ORDER BY [Order].[Order].OrderDate DESC"

                    GetCmd = CommandText
                Catch ex As Exception
                    msgErr(ex.Message & " at Cmd")
                    GetCmd = ""
                End Try
            Case Else
                GetCmd = ""
        End Select
    End Function

    ''' <summary>
    ''' Binds the result of the single-order stored procedure using the same count-then-page pattern
    ''' as DtDataBind.
    ''' </summary>
    Private Sub DtDataBind_ByID()
        Try
            Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

            Dim da As New SqlDataAdapter(GetCmd(1), cn)
            ' Sends the text box value as the parameter; btnSearchByID has already checked that it
            ' is numeric.
            da.SelectCommand.Parameters.AddWithValue("@OrderID", txtOrderID.Text)
            Dim ds1 As New DataSet
            ' The first fill returns every row only to set intRecordCount, which PrintStatus and
            ' the pager use.
            da.Fill(ds1)
            intRecordCount.Text = ds1.Tables(0).Rows.Count
            ds1 = Nothing
            Dim ds2 As New DataSet

            ' Fills only the page window, starting at the row offset and taking at most one page
            ' size of rows; the label text is converted to the Integer arguments.
            da.Fill(ds2, intCurrIndex.Text, intPageSize.Text, "Order")


            DataListOrderHistory.DataSource = ds2.Tables(0).DefaultView
            DataListOrderHistory.DataBind()
            cn.Close()
            PrintStatus()

        Catch ex As Exception
            msgErr(ex.Message & " at Dt2")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the order list at the offset stored in intCurrIndex; the navigation handlers and
    ''' searches call this after changing that label.
    ''' </summary>
    Private Sub DtDataBind()
        Try
            Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

            Dim da As SqlDataAdapter
            Dim ds As DataSet
            ds = New DataSet

            ' The status-1 query is used only when both the query string asks for ShowNew and the
            ' view state flag is still True; btnSearchByStatus clears the flag to switch to the
            ' checkbox query.
            If Page.Request("cmd") = "ShowNew" And Me.ViewState("ShowNew") = True Then
                da = New SqlDataAdapter(GetCmd(2), cn)
            Else
                da = New SqlDataAdapter(GetCmd(0), cn)
            End If


            ' Counting pass: loads all matching rows so the total can be stored before the page is
            ' fetched.
            da.Fill(ds)

            intRecordCount.Text = ds.Tables(0).Rows.Count
            ds = Nothing
            ds = New DataSet

            ' Page pass: e.g. offset 20 and size 10 loads rows 21 to 30 of the result into the
            ' "Order" table.
            da.Fill(ds, intCurrIndex.Text, intPageSize.Text, "Order")

            DataListOrderHistory.DataSource = ds.Tables(0).DefaultView
            DataListOrderHistory.DataBind()
            cn.Close()
            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
        End Try
    End Sub


    ''' <summary>
    ''' Same as DtDataBind but takes the offset as an argument; btnGoToPage_Click also writes it to
    ''' intCurrIndex first so PrintStatus shows the right page.
    ''' </summary>
    Private Sub DtDataBind(ByVal iCurrIndex As Integer)
        Try

            Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

            Dim da As SqlDataAdapter
            Dim ds As DataSet

            ds = New DataSet
            If Page.Request("cmd") = "ShowNew" And Me.ViewState("ShowNew") = True Then
                da = New SqlDataAdapter(GetCmd(2), cn)
            Else
                da = New SqlDataAdapter(GetCmd(0), cn)
            End If


            da.Fill(ds)

            intRecordCount.Text = ds.Tables(0).Rows.Count
            ds = Nothing
            ds = New DataSet

            da.Fill(ds, iCurrIndex, intPageSize.Text, "Order")
            DataListOrderHistory.DataSource = ds.Tables(0).DefaultView
            DataListOrderHistory.DataBind()
            cn.Close()
            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
        End Try
    End Sub

#Region "navigation"
    ''' <summary>
    ''' The navigation handlers have the event-handler signature but are not bound with Handles
    ''' here, and each rebinds through DtDataBind.
    ''' </summary>
    Public Sub ShowFirst(ByVal s As Object, ByVal e As EventArgs)
        Try
            intCurrIndex.Text = "0"

            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowFirst")
            Return
        End Try
    End Sub

    Public Sub ShowPrevious(ByVal s As Object, ByVal e As EventArgs)
        Try
            ' Steps back one page and clamps at 0, e.g. offset 5 with size 10 becomes 0.
            intCurrIndex.Text = CType(intCurrIndex.Text, Integer) - CType(intPageSize.Text, Integer)
            If CType(intCurrIndex.Text, Integer) < 0 Then
                intCurrIndex.Text = "0"
            End If

            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowPrevious")
            Return
        End Try
    End Sub

    Public Sub ShowNext(ByVal s As Object, ByVal e As EventArgs)
        Try

            ' Advances only if the next offset is still inside the result, e.g. 25 rows, size 10,
            ' offset 20: 30 is not below 25, so the offset stays and the same page is rebound.
            If (CType(intCurrIndex.Text, Integer) + CType(intPageSize.Text, Integer)) < CType(intRecordCount.Text, Integer) Then
                intCurrIndex.Text = CType(intCurrIndex.Text, Integer) + CType(intPageSize.Text, Integer)
            End If

            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowNext")
            Return
        End Try
    End Sub

    Public Sub ShowLast(ByVal s As Object, ByVal e As EventArgs)
        Try
            Dim intMod As Integer
            ' Beta 1.3
            intMod = CType(intRecordCount.Text, Integer) Mod CType(intPageSize.Text, Integer)
            If intMod > 0 Then
                intCurrIndex.Text = CType(intRecordCount.Text, Integer) - intMod
            Else
                intCurrIndex.Text = CType(intRecordCount.Text, Integer) - CType(intPageSize.Text, Integer)
            End If
            ' End Beta 1.3
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowLast")
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Writes "total records, page X of Y" into lblStatus from the three paging labels, with the
    ''' numbers in bold.
    ''' </summary>
    Private Sub PrintStatus()
        Try

            lblStatus.Text = Resources.Resource.Admin_OrderSearch_TotalRecords & ": <b>" & intRecordCount.Text
            lblStatus.Text += "</b> - " & Resources.Resource.Admin_OrderSearch_Page & ":<b> "
            ' Current page is offset / size + 1; offsets set by this page are multiples of the
            ' size, so e.g. offset 20 at size 10 gives page 3 with no rounding.
            lblStatus.Text += Convert.ToString(Convert.ToInt32(Convert.ToInt32(intCurrIndex.Text) / Convert.ToInt32(intPageSize.Text) + 1))
            lblStatus.Text += "</b> " & Resources.Resource.Admin_OrderSearch_Of & " <b>"
            ' Total pages: fewer rows than one page count as 1, a remainder adds a partial page
            ' (25 rows at size 10 give 2 + 1 = 3), and an exact multiple gives the plain quotient
            ' (30 gives 3).
            If Convert.ToInt32(intRecordCount.Text) < Convert.ToInt32(intPageSize.Text) Then
                lblStatus.Text += "1"
            ElseIf CType(intRecordCount.Text, Integer) Mod CType(intPageSize.Text, Integer) > 0 Then
                lblStatus.Text += Convert.ToString(Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)) + 1)
            Else
                lblStatus.Text += Convert.ToString(Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)))
            End If
            lblStatus.Text += "</b>"
        Catch ex As Exception
            msgErr(ex.Message & " at PrintStatus")
            Return
        End Try
    End Sub


    Protected Sub btnGoToPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGoToPage.Click
        Try
            ' Non-numeric input shows lblPageNoFound and leaves the current page as it is.
            If Not IsNumeric(txtGoToPage.Text) Then
                lblPageNoFound.Visible = True
                Exit Sub
            End If

            ' Beta 1.3
            Dim PageCount As Integer = 0
            ' Page count is worked out the same way as in PrintStatus, so the accepted range
            ' matches the "of Y" shown to the user.
            If Convert.ToInt32(intRecordCount.Text) < Convert.ToInt32(intPageSize.Text) Then
                PageCount = 1
            ElseIf CType(intRecordCount.Text, Integer) Mod CType(intPageSize.Text, Integer) > 0 Then
                PageCount = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)) + 1
            Else
                PageCount = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text))
            End If
            ' End Beta 1.3
            If CType(txtGoToPage.Text, Integer) > PageCount Or CType(txtGoToPage.Text, Integer) <= 0 Then
                lblPageNoFound.Visible = True
                Exit Sub
            End If

            lblPageNoFound.Visible = False
            ' Converts the one-based page number to a row offset, e.g. page 3 at size 10 gives
            ' offset 20.
            intCurrIndex.Text = (CType(txtGoToPage.Text, Integer) - 1) * CType(intPageSize.Text, Integer)

            DtDataBind(CType(intCurrIndex.Text, Integer))
        Catch ex As Exception
            msgErr(ex.Message & " at PageChange")
            Return
        End Try
    End Sub
#End Region

End Class
