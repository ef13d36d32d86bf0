' Administers a list of entries shown in GridView2 and edited in DetailsView1. The Message label
' reports validation failures and load errors. Selecting a row opens the editor read-only,
' LinkButton1 opens it for insert, and LinkButton2 hides it again. Each of these handlers sets the
' two links and their separator labels together so they stay in step. After any insert, update or
' delete, the grid is rebound so its rows reflect the data source.
Imports Resources

Partial Public Class OrderNotification
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Passing True hides the label and empties its text, while False only hides it and leaves the
    ''' old text in place.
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
    ''' Shows the label with the text placed after a line break, so the message starts on its own
    ''' line.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" + messageText
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Clears any message left from the previous postback before a later step can report a
            ' new one.
            msgErr(True)
            GridView2.PageSize = clsSettings.GetPageSize
            Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_OrderNotification_SMSModule
        Catch ex As Exception
            msgErr(ex.Message & " at Load")
        End Try
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        ' A Nothing value cancels the insert. Name is checked first, so when both are missing only
        ' the name message appears.
        If e.Values("Name") Is Nothing Then
            msgErr(Resources.Resource.Admin_OrderNotification_NoName)
            e.Cancel = True
        ElseIf e.Values("Adress") Is Nothing Then
            msgErr(Resources.Resource.Admin_OrderNotification_NoAddress)
            e.Cancel = True
        End If
    End Sub

    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        ' Applies the same rule as insert to the edited values, again reporting only the first
        ' missing field.
        If e.NewValues("Name") Is Nothing Then
            msgErr(Resources.Resource.Admin_OrderNotification_NoName)
            e.Cancel = True
        ElseIf e.NewValues("Adress") Is Nothing Then
            msgErr(Resources.Resource.Admin_OrderNotification_NoAddress)
            e.Cancel = True
        End If
    End Sub

    'Select a record
    Protected Sub GridView2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GridView2.SelectedIndexChanged
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView1.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    ' LinkButton1 is the Add New link
    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        LinkButton2.Visible = True
        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        ' Clears the grid's selection so no row stays selected while a new record is entered.
        GridView2.SelectedIndex = -1
    End Sub

    ' LinkButton2 is the Close link
    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub

    Protected Sub DetailsView1_ModeChanged(sender As Object, e As EventArgs) Handles DetailsView1.ModeChanged
        ' Matches the link state that LinkButton1_Click sets whenever the editor reports a change
        ' into insert mode.
        If DetailsView1.CurrentMode = DetailsViewMode.Insert Then
            LinkButton1.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

    Protected Sub DetailsView1_ItemDeleted(sender As Object, e As DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridView2.DataBind()
        ' The deleted record can no longer be shown, so the editor switches to an insert form.
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView1_ItemInserted(sender As Object, e As DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        GridView2.DataBind()
    End Sub

    Protected Sub DetailsView1_ItemUpdated(sender As Object, e As DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView2.DataBind()
        ' Returns the editor to read-only so the saved record is displayed rather than the edit
        ' form.
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub
End Class
