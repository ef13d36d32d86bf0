' Runs an admin page where a grid lists countries and a details view shows, inserts or edits one
' of them. The grid is rebound on every load and again after each insert, update or delete, so it
' shows the change. Insert and update share the same field checks and cancel on the first failing
' field, reporting it in the message label. Two link buttons and two separator labels switch
' between showing the details view and hiding it, and selecting a grid row shows it read-only.
Imports System.Data.SqlClient

Partial Class Admin_Country
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()

    End Sub

    ''' <summary>
    ''' With True the message label is hidden and its text cleared; with False it is only hidden and
    ''' keeps its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Clearing first means a message from an earlier request does not carry over unless a
            ' handler later in this request sets it again.
            msgErr(True)
            GridView2.PageSize = clsSettings.GetPageSize

            ' The page size is applied before the bind so paging uses the configured size, and the
            ' bind also happens on postbacks.
            GridView2.DataBind()

            Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_Country_SubHeader

        Catch ex As Exception
            msgErr(ex.Message & " at Load")
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure. For example, a three-letter ISO2 code
    ''' is rejected with the ISO2 message even if the ISO3 code is also missing. Only an upper
    ''' length bound is enforced.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        If e.Values.Item("CountryName") Is Nothing Then
            msgErr(Resources.Resource.Admin_Country_NoName)
            e.Cancel = True
        ElseIf e.Values.Item("CountryISO2") Is Nothing Then
            msgErr(Resources.Resource.Admin_Country_NoISO2)
            e.Cancel = True
        ElseIf e.Values.Item("CountryISO2").ToString.Length > 2 Then
            msgErr(Resources.Resource.Admin_Country_ISO2More2)
            e.Cancel = True
        ElseIf e.Values.Item("CountryISO3") Is Nothing Then
            msgErr(Resources.Resource.Admin_Country_NoISO3)
            e.Cancel = True
        ElseIf e.Values.Item("CountryISO3").ToString.Length > 3 Then
            msgErr(Resources.Resource.Admin_Country_ISO3More3)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the insert checks to the edited values, so an update is refused in the same cases an
    ''' insert would be.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        If e.NewValues.Item("CountryName") Is Nothing Then
            msgErr(Resources.Resource.Admin_Country_NoName)
            e.Cancel = True
        ElseIf e.NewValues.Item("CountryISO2") Is Nothing Then
            msgErr(Resources.Resource.Admin_Country_NoISO2)
            e.Cancel = True
        ElseIf e.NewValues.Item("CountryISO2").ToString.Length > 2 Then
            msgErr(Resources.Resource.Admin_Country_ISO2More2)
            e.Cancel = True
        ElseIf e.NewValues.Item("CountryISO3") Is Nothing Then
            msgErr(Resources.Resource.Admin_Country_NoISO3)
            e.Cancel = True
        ElseIf e.NewValues.Item("CountryISO3").ToString.Length > 3 Then
            msgErr(Resources.Resource.Admin_Country_ISO3More3)
            e.Cancel = True
        End If
    End Sub

    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridView2.DataBind()
        ' After a delete there is no current record to show, so the details view switches to a
        ' blank insert form.
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        GridView2.DataBind()
    End Sub

    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView2.DataBind()
        ' Returns the view to read-only so the saved values are shown instead of the edit form.
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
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

    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        LinkButton2.Visible = True
        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        GridView2.SelectedIndex = -1
    End Sub

    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.ModeChanged
        ' When the view enters insert mode through a mode change, the insert link and its
        ' separator are hidden because the form already offers insertion.
        If DetailsView1.CurrentMode = DetailsViewMode.Insert Then
            LinkButton1.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub
End Class
