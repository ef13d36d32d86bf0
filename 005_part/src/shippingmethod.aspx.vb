' Admin page that pairs a grid listing records with a details editor for viewing, inserting,
' updating and deleting one record at a time. Two link buttons and their separator labels act as a
' small toolbar that opens the editor in Insert mode or hides it. Insert and update handlers
' cancel the write in demo mode, or when Name or Description is missing, and show a resource
' message. After each successful change, the grid is rebound so the list reflects the database.
' Session supplies the shop name and the demo and debug flags.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class ShippingMethod
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' ASP.NET calls InitializeCulture before controls are created, so resource strings read later
    ''' in the page use the culture set here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub DetailsView2_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView2.ItemDeleted
        ' The grid is rebound so the deleted row disappears, and the editor switches to Insert so
        ' it does not try to show the removed record.
        GridView1.DataBind()
        DetailsView2.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView2_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView2.ItemInserted
        GridView1.DataBind()
    End Sub

    Protected Sub DetailsView2_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView2.ItemUpdated
        GridView1.DataBind()
        ' After a save, the editor shows the edited row read-only instead of staying in Edit.
        DetailsView2.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub

    Protected Sub DetailsView2_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView2.ItemInserting
        ' Demo mode blocks writes unless debug is also on, and it is checked first. Because of the
        ' ElseIf chain, only one message is shown per attempt.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ShippingMethod_FuncNotAvailable
            Message.Visible = True
            e.Cancel = True
        ElseIf (e.Values.Item("Name") Is Nothing) Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_ShippingMethod_NoName
            e.Cancel = True
        ElseIf (e.Values.Item("Description") Is Nothing) Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_ShippingMethod_NoDescription
            e.Cancel = True
        End If

    End Sub

    Protected Sub DetailsView2_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView2.ItemUpdating
        ' These rules mirror the insert checks, but read the edited values from NewValues.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ShippingMethod_FuncNotAvailable
            Message.Visible = True
            e.Cancel = True
        ElseIf (e.NewValues.Item("Name") Is Nothing) Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_ShippingMethod_NoName
            e.Cancel = True
        ElseIf (e.NewValues.Item("Description") Is Nothing) Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_ShippingMethod_NoDescription
            e.Cancel = True
        End If
    End Sub

    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged
        ' Selecting a row shows it read-only and restores every toolbar link and separator.
        DetailsView2.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView2.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = CType(Session("ShopName") & " - " & Resources.Resource.Admin_ShippingMethod_SubHeader, String)

        ' Load runs before the postback event handlers, so any message they set is kept for this
        ' response only.
        Message.Text = ""
        Message.Visible = True
    End Sub

    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        LinkButton2.Visible = True
        lblSplit1.Visible = True

        DetailsView2.Visible = True
        ' Clearing the selection stops the grid from highlighting a row while a new record is
        ' being entered.
        GridView1.SelectedIndex = -1

        DetailsView2.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True

        DetailsView2.Visible = False

        LinkButton2.Visible = False
        lblSplit1.Visible = False
    End Sub

    Protected Sub DetailsView2_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView2.ModeChanged
        ' While the editor is in Insert mode, the insert link and its separator stay hidden
        ' because inserting is already underway.
        If DetailsView2.CurrentMode = DetailsViewMode.Insert Then
            LinkButton1.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

End Class
