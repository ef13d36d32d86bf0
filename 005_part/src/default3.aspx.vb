' Admin page where a grid lists payment-method records and a details view shows, edits or inserts
' the selected one. Grid selection and the first link open the details view, the second link
' closes it, and each link's separator label is toggled with it. Insert and update are cancelled
' in demo mode or when a name or description is missing, and every successful write rebinds the
' grid.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Resources.Resource

Partial Class Default3
    Inherits Page

    ''' <summary>
    ''' True hides the label and empties its text, while False only hides it.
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
    ''' Shows the text on the Message label after an HTML line break.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' ASP.NET calls this early in the page life cycle, so the culture is set before any resource
    ''' strings are read.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Call LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_PaymentMethod_SubHeader
        ' Load runs before postback event handlers, so this clears the last request's message
        ' without hiding errors raised later in this one.
        msgErr(True)
    End Sub


    Protected Sub DetailsView2_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView2.ItemInserting
        ' Demo mode blocks writes unless the debug flag is set, and the label is written directly,
        ' without msgErr's line break.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Admin_PaymentMethod_FuncNotAvailable
            Message.Visible = True
            e.Cancel = True
        ElseIf e.Values("Name") Is Nothing Then
            ' Name is checked first, so when both fields are missing only the name error shows.
            msgErr(Admin_PaymentMethod_NoName)
            e.Cancel = True
        ElseIf e.Values("Description") Is Nothing Then
            msgErr(Admin_PaymentMethod_NoDescription)
            e.Cancel = True
        End If
    End Sub

    Protected Sub DetailsView2_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView2.ItemUpdating
        ' Same rules as inserting, applied to the edited values.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Admin_PaymentMethod_FuncNotAvailable
            Message.Visible = True
            e.Cancel = True
        ElseIf e.NewValues("Name") Is Nothing Then
            msgErr(Admin_PaymentMethod_NoName)
            e.Cancel = True
        ElseIf e.NewValues("Description") Is Nothing Then
            msgErr(Admin_PaymentMethod_NoDescription)
            e.Cancel = True
        End If
    End Sub

    Protected Sub DetailsView2_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView2.ModeChanged
        ' The view is already inserting, so the insert link and its separator are hidden.
        If DetailsView2.CurrentMode = DetailsViewMode.Insert Then
            LinkButton1.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

    Protected Sub DetailsView2_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView2.ItemDeleted
        GridView1.DataBind()
        ' The deleted record can no longer be shown, so the view switches to insert mode.
        DetailsView2.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView2_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView2.ItemInserted
        GridView1.DataBind()
    End Sub

    Protected Sub DetailsView2_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView2.ItemUpdated
        GridView1.DataBind()
        DetailsView2.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub

    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged
        'read selected row into insert/update row and allow update/delete
        DetailsView2.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView2.Visible = True
        LinkButton1.Text = Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub


    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        DetailsView2.Visible = True
        ' Clears the grid selection so no row stays highlighted while a new record is entered.
        GridView1.SelectedIndex = -1
        DetailsView2.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True
        DetailsView2.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub
End Class
