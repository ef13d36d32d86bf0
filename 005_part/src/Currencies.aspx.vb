' Currency records are managed through a grid that lists them and a details view that shows,
' inserts, updates or deletes one record, while two link buttons and their separator labels open
' and close the details panel. The insert and update handlers run the same ordered checks and
' cancel the operation with a localized message in the Message label. Page_Load hides that label
' on every request. After each data change the grid is rebound and the details view is put into
' the mode that fits the next action.
Imports System
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class Currencies
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' The culture is set here because ASP.NET calls InitializeCulture before controls are built,
    ''' so the resource strings used below resolve in that culture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Passing True hides the label and clears its text, while passing False only hides it and
    ''' keeps the old text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The text is placed after a line break so it sits below the content above the label.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The label is reset before control events run, so a message from an earlier postback
            ' disappears unless a handler on this request shows a new one.
            msgErr(True)
            GridView2.PageSize = clsSettings.GetPageSize()
            Me.Page.Title = CStr(Session("ShopName") & " - " & Resources.Resource.Admin_Country_SubHeader)
        Catch ex As Exception
            ' A failure during load is shown in the label, and the rest of the page still renders.
            msgErr(ex.Message & " at Load")
        End Try
    End Sub

    ''' <summary>
    ''' The checks stop at the first rule that fails, so only one message is shown. For example,
    ''' with Name and Code filled in and CurrencyValue set to "abc", the NotNumber message appears
    ''' and the insert is cancelled.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        If e.Values("Name") Is Nothing Then
            msgErr(Resources.Resource.Admin_Currencies_NoName)
            e.Cancel = True
        ElseIf e.Values("Code") Is Nothing Then
            msgErr(Resources.Resource.Admin_Currencies_NoCode)
            e.Cancel = True
        ElseIf e.Values("CurrencyValue") Is Nothing Then
            msgErr(Resources.Resource.Admin_Currencies_NoValue)
            e.Cancel = True
        ElseIf Not IsNumeric(e.Values("CurrencyValue")) Then
            msgErr(Resources.Resource.Admin_Currencies_NotNumber)
            e.Cancel = True
        ElseIf e.Values("CurrencyIso3") Is Nothing Then
            msgErr(Resources.Resource.Admin_Currencies_NoISO)
            e.Cancel = True
        ElseIf e.Values("CurrencyIso3").ToString.Length > 3 Then
            msgErr(Resources.Resource.Admin_Currencies_ISO3More3)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' These are the same rules as the insert handler, applied to NewValues, so a change to one
    ''' handler must be copied to the other.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        If e.NewValues("Name") Is Nothing Then
            msgErr(Resources.Resource.Admin_Currencies_NoName)
            e.Cancel = True
        ElseIf e.NewValues("Code") Is Nothing Then
            msgErr(Resources.Resource.Admin_Currencies_NoCode)
            e.Cancel = True
        ElseIf e.NewValues("CurrencyValue") Is Nothing Then
            msgErr(Resources.Resource.Admin_Currencies_NoValue)
            e.Cancel = True
        ElseIf Not IsNumeric(e.NewValues("CurrencyValue")) Then
            msgErr(Resources.Resource.Admin_Currencies_NotNumber)
            e.Cancel = True
        ElseIf e.NewValues("CurrencyIso3") Is Nothing Then
            msgErr(Resources.Resource.Admin_Currencies_NoISO)
            e.Cancel = True
        ElseIf e.NewValues("CurrencyIso3").ToString.Length > 3 Then
            msgErr(Resources.Resource.Admin_Currencies_ISO3More3)
            e.Cancel = True
        End If
    End Sub

    Protected Sub GridView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView2.SelectedIndexChanged
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView1.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    ''' <summary>
    ''' The grid selection is cleared with -1 so no row stays highlighted while a new record is
    ''' being entered.
    ''' </summary>
    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        LinkButton2.Visible = True
        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        GridView2.SelectedIndex = -1
    End Sub

    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub

    ''' <summary>
    ''' In Insert mode the form is already open for a new record, so the insert link and its
    ''' separator are hidden.
    ''' </summary>
    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.ModeChanged
        If (DetailsView1.CurrentMode = DetailsViewMode.Insert) Then
            LinkButton1.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The grid is rebound so the deleted row disappears, and Insert mode keeps the details view
    ''' from showing the removed record.
    ''' </summary>
    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridView2.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    ''' <summary>
    ''' The mode is left unchanged here, so the form stays as it is after the insert.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        GridView2.DataBind()
    End Sub

    ''' <summary>
    ''' The view returns to read-only so the saved values are displayed.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView2.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub

End Class
