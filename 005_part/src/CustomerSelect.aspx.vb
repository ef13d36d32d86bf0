Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Configuration

Public Class CustomerSearch
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    Protected WithEvents lblHead As System.Web.UI.WebControls.Label
    Protected WithEvents lblSubHead As System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents txtLogin As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents txtFirstName As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents txtLastName As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents txtEmail As System.Web.UI.WebControls.TextBox
    Protected WithEvents btnSearch As System.Web.UI.WebControls.Button
    Protected WithEvents DataListCustomers As System.Web.UI.WebControls.DataList
    Protected WithEvents lblStatus As System.Web.UI.WebControls.Label
    Protected WithEvents Label10 As System.Web.UI.WebControls.Label
    Protected WithEvents TextBox1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lblPageNoFound As System.Web.UI.WebControls.Label
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button
    Protected WithEvents hrefFirst As System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents hrefPrevious As System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents hrefNext As System.Web.UI.HtmlControls.HtmlAnchor
    Protected WithEvents hrefLast As System.Web.UI.HtmlControls.HtmlAnchor
    ''' <summary>
    ''' intCurrIndex, intPageSize and intRecordCount are Labels rather than integers, so their Text,
    ''' kept in view state, carries the zero-based start row, page size and total row count from one
    ''' postback to the next. Every paging handler reads them back with CInt.
    ''' </summary>
    Protected WithEvents intCurrIndex As System.Web.UI.WebControls.Label
    Protected WithEvents intPageSize As System.Web.UI.WebControls.Label
    Protected WithEvents intRecordCount As System.Web.UI.WebControls.Label
    Protected WithEvents PanelPading As System.Web.UI.WebControls.Panel
    Protected WithEvents Message As System.Web.UI.WebControls.Label
    Protected WithEvents UpdateProgress1 As System.Web.UI.UpdateProgress
    Protected WithEvents UpdatePanel1 As System.Web.UI.UpdatePanel

#End Region

    ''' <summary>
    ''' Page size is read once per request when the page object is built. It is copied into
    ''' intPageSize only on first load or a new search, so existing paging keeps the size it started
    ''' with.
    ''' </summary>
    Dim m_intPageSize As Integer = clsSettings.GetPageSize_OrderView()

    ''' <summary>
    ''' Sets the thread culture before controls load, so the resource strings used for the title and
    ''' status text come out in the chosen language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Passing True hides the message and clears its text. Passing False only hides it and keeps
    ''' the old text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub ' msgErr

    ''' <summary>
    ''' The overload taking a string shows the text on a new line. It is the common sink for every
    ''' caught exception on the page, each tagged with a short suffix naming where it happened.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String) ' display a message
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub ' msgErr

    ''' <summary>
    ''' Any message from an earlier postback is cleared first, so an error only shows on the request
    ''' that raised it.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        msgErr(True)

        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_CustomerSearch_SubHeader

        ' On postbacks the paging labels already hold their values from view state, so the first
        ' bind runs only on the initial request.
        If Not Page.IsPostBack Then
            'set start point
            intPageSize.Text = m_intPageSize
            intCurrIndex.Text = 0
            'show first page
            DtDataBind_ByID()
        End If

    End Sub


    ''' <summary>
    ''' A new search always restarts at row 0 with the configured page size, whatever page the user
    ''' was on.
    ''' </summary>
    Protected Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            'set start point
            intPageSize.Text = m_intPageSize
            intCurrIndex.Text = 0
            'show first page
            DtDataBind_ByID()

            ' The paging panel is hidden only when there are fewer rows than one page. For
            ' example, 7 rows with a size of 10 hides it, while exactly 10 rows still shows it.
            If CInt(intRecordCount.Text) < CInt(intPageSize.Text) Then
                PanelPading.Visible = False
            Else
                PanelPading.Visible = True
            End If

        Catch ex As Exception
            msgErr(ex.Message & " btnSearch")
        End Try
    End Sub

    ''' <summary>
    ''' CommandArgument carries the customer ID from the clicked item. After a delete, the list is
    ''' rebound at the same start row so the user stays on the current page.
    ''' </summary>
    Protected Sub DataListCustomers_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs)
        Try
            Select Case e.CommandName
                Case "ShowCustomerInfo"
                    Response.Redirect("ViewCustomer.aspx?CustomerID=" & e.CommandArgument)
                Case "DeleteCustomer"
                    SQLData.DeleteCustomer(e.CommandArgument)
                    DtDataBind_ByID()
            End Select
        Catch ex As Exception
            msgErr(ex.Message & " ListCustomers")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the search SQL from the four filter boxes. Only selector 1 produces a command; any
    ''' other value, or a failure while building, yields an empty string.
    ''' </summary>
    Private Function GetCmd(ByVal intID As Integer) As String
        Select Case intID
            Case 1
                Try
                    GetCmd = SQLData.GetCustomer_cmd(txtLogin.Text, txtFirstName.Text, txtLastName.Text, txtEmail.Text, 1)
                Catch ex As Exception
                    msgErr(ex.Message & " at Cmd")
                    GetCmd = String.Empty
                End Try
            Case Else
                GetCmd = String.Empty
        End Select

    End Function


    ''' <summary>
    ''' Runs the search query twice through one adapter. The first pass counts all matching rows,
    ''' and the second loads only the current page. Both passes open and close the connection
    ''' themselves, since it starts closed.
    ''' </summary>
    Private Sub DtDataBind_ByID()
        Try
            'create a connection
            Dim objConnection As New System.Data.SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
            Dim cmd As String = GetCmd(1)
            Dim adapterCount As New SqlDataAdapter(cmd, objConnection)

            Dim datasetCount As New DataSet
            adapterCount.Fill(datasetCount)

            ' The total row count is stored here before the page fill. Next, Last, the status text
            ' and the page-number box all derive their limits from it.
            intRecordCount.Text = datasetCount.Tables(0).Rows.Count

            datasetCount = Nothing

            Dim dataset As New DataSet
            ' The Fill overload with a start record and a maximum count still runs the full query,
            ' but it keeps only rows from intCurrIndex onward, up to intPageSize of them. For
            ' example, a start of 20 with a size of 10 keeps rows 20 to 29.
            adapterCount.Fill(dataset, CInt(intCurrIndex.Text), CInt(intPageSize.Text), "Order")
            DataListCustomers.DataSource = dataset.Tables(0).DefaultView

            DataListCustomers.DataBind()

            objConnection.Close()


            ' The status label is refreshed after each bind so it matches the new count and start
            ' row.
            PrintStatus()

        Catch ex As Exception
            msgErr(ex.Message & " at Dt2")
        End Try
    End Sub

    ''' <summary>
    ''' Does the same work as DtDataBind_ByID; only the tag on its error message differs. The paging
    ''' buttons use this version.
    ''' </summary>
    Private Sub DtDataBind()
        Try
            'create a connection
            Dim objConnection As New System.Data.SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
            Dim cmd As String = GetCmd(1)
            Dim adapterCount As New SqlDataAdapter(cmd, objConnection)

            Dim datasetCount As New DataSet
            adapterCount.Fill(datasetCount)

            intRecordCount.Text = datasetCount.Tables(0).Rows.Count

            datasetCount = Nothing

            Dim dataset As New DataSet
            adapterCount.Fill(dataset, CInt(intCurrIndex.Text), CInt(intPageSize.Text), "Order")
            DataListCustomers.DataSource = dataset.Tables(0).DefaultView

            DataListCustomers.DataBind()

            objConnection.Close()

            PrintStatus()

        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
        End Try
    End Sub

    ''' <summary>
    ''' Same as DtDataBind, but the start row comes from the argument instead of the label. It is
    ''' used by the page-number jump, which passes the value it has just stored.
    ''' </summary>
    Private Sub DtDataBind(ByVal iCurrIndex As Integer)
        Try
            'create a connection
            Dim objConnection As New System.Data.SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
            Dim cmd As String = GetCmd(1)
            Dim adapterCount As New SqlDataAdapter(cmd, objConnection)

            Dim datasetCount As New DataSet
            adapterCount.Fill(datasetCount)

            intRecordCount.Text = datasetCount.Tables(0).Rows.Count

            datasetCount = Nothing

            Dim dataset As New DataSet
            adapterCount.Fill(dataset, iCurrIndex, CInt(intPageSize.Text), "Order")
            DataListCustomers.DataSource = dataset.Tables(0).DefaultView

            DataListCustomers.DataBind()

            objConnection.Close()

            PrintStatus()

        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
        End Try
    End Sub


    ''' <summary>
    ''' These four handlers share the (sender, EventArgs) signature, so they can be bound to the
    ''' paging anchors. Each one moves intCurrIndex and then rebinds.
    ''' </summary>
    Public Sub ShowFirst(ByVal s As Object, ByVal e As EventArgs)
        intCurrIndex.Text = 0
        DtDataBind()
    End Sub

    Public Sub ShowPrevious(ByVal s As Object, ByVal e As EventArgs)
        Try
            intCurrIndex.Text = CInt(intCurrIndex.Text) - CInt(intPageSize.Text)
            ' Clamping at 0 keeps the first page reachable from any start row. Because the step is
            ' one page size, the index stays a multiple of it.
            If CInt(intCurrIndex.Text) < 0 Then intCurrIndex.Text = 0
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowPrevious")
        End Try
    End Sub


    Public Sub ShowNext(ByVal s As Object, ByVal e As EventArgs)
        Try
            ' The index moves on only if the next page starts before the end. For example, with 25
            ' rows and a size of 10, index 10 moves to 20, but index 20 stays at 20.
            If (CInt(intCurrIndex.Text) + CInt(intPageSize.Text)) < CInt(intRecordCount.Text) Then intCurrIndex.Text = CInt(intCurrIndex.Text) + CInt(intPageSize.Text)
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowNext")
        End Try
    End Sub

    Public Sub ShowLast(ByVal s As Object, ByVal e As EventArgs)
        Try
            ' The start of the last page comes from the remainder. With 25 rows and a size of 10
            ' the remainder is 5, so the index becomes 20. With 30 rows the remainder is 0, so it
            ' becomes 30 - 10 = 20.
            Dim mcount As Integer = CInt(intRecordCount.Text) Mod CInt(intPageSize.Text)
            If mcount > 0 Then
                intCurrIndex.Text = CInt(intRecordCount.Text) - mcount
            Else
                intCurrIndex.Text = CInt(intRecordCount.Text) - CInt(intPageSize.Text)
            End If
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowLast")
        End Try
    End Sub

    ''' <summary>
    ''' Builds "total, page X of Y" as HTML with localized labels, using the same page-count rule as
    ''' Button1_Click.
    ''' </summary>
    Private Sub PrintStatus()
        Try
            lblStatus.Text = Resources.Resource.Admin_CustomerSearch_TotalRecords & ": <b>" & intRecordCount.Text
            lblStatus.Text &= "</b> - " & Resources.Resource.Admin_CustomerSearch_Page & ":<b> "
            ' The start row is always a multiple of the page size, so this division is exact. For
            ' example, 20 / 10 + 1 gives page 3.
            lblStatus.Text &= Convert.ToString(Convert.ToInt32(Convert.ToInt32(intCurrIndex.Text) / Convert.ToInt32(intPageSize.Text) + 1))
            lblStatus.Text &= "</b> " & Resources.Resource.Admin_CustomerSearch_Of & " <b>"

            ' The total page count rounds up, with a minimum of 1. For example, 25 rows with a
            ' size of 10 gives 25 \ 10 + 1 = 3, while 30 rows gives 3 exactly.
            If Convert.ToInt32(intRecordCount.Text) < Convert.ToInt32(intPageSize.Text) Then
                lblStatus.Text &= "1"
            ElseIf CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                lblStatus.Text &= Convert.ToString(Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)) + 1)
            Else
                lblStatus.Text &= Convert.ToString(Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)))
            End If
            lblStatus.Text &= "</b>"

        Catch ex As Exception
            msgErr(ex.Message & " at PrintStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the page number typed in TextBox1, showing lblPageNoFound for input that is not
    ''' numeric or is out of range.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try


            If Not IsNumeric(TextBox1.Text) Then
                lblPageNoFound.Visible = True
                Exit Sub
            End If
            ' Repeats the page-count rule from PrintStatus, so the accepted range matches the "of
            ' Y" the user sees.
            Dim intPagesCount As Integer = 0

            If Convert.ToInt32(intRecordCount.Text) < Convert.ToInt32(intPageSize.Text) Then
                intPagesCount = 1
            ElseIf CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                intPagesCount = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)) + 1
            Else
                intPagesCount = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text))
            End If

            ' Valid page numbers run from 1 to the page count. Zero, negative numbers and anything
            ' past the last page are all rejected.
            If CInt(TextBox1.Text) > intPagesCount Or CInt(TextBox1.Text) <= 0 Then
                lblPageNoFound.Visible = True
            Else
                lblPageNoFound.Visible = False
                ' Converts a one-based page number to a zero-based start row. For example, page 3
                ' with a size of 10 gives row 20.
                intCurrIndex.Text = (CInt(TextBox1.Text) - 1) * CInt(intPageSize.Text)
                DtDataBind(CInt(intCurrIndex.Text))
            End If
        Catch ex As Exception
            msgErr(ex.Message & " at PageChange")
        End Try
    End Sub
End Class
