' Administers property records: a grid lists them, a details view inserts or edits one, and a grid
' row command deletes one through two stored procedures. The link buttons and separator labels are
' shown or hidden so that either the insert link or the close link for the details view is
' available. The grid is rebound after every successful insert, update or delete so that it
' reflects the database. Any error text is cleared on each load and set again by a later handler.
Imports System.Configuration
Imports System.Web
Imports System.Web.Configuration
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebParts
Imports System.Data.SqlClient

Public Class Admin_Properties
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblPropertiesHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPropertiesNameSubHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LinkButton1 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblSplit2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LinkButton2 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblSplit1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents GridView1 As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DetailsView2 As Global.System.Web.UI.WebControls.DetailsView
    Protected WithEvents SqlDataSource4 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSource3 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    ''' <summary>
    ''' Typed accessor for the request profile; CType throws InvalidCastException if the profile is
    ''' not a DefaultProfile.
    ''' </summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' ASP.NET calls this before controls are created, so localized resources on this page resolve
    ''' in the culture the shared helper sets.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If the session has no shop name, VB's & treats Nothing as an empty string, so the title
        ' starts with " - ".
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_Properties_SubHeader
        ' Postback event handlers run after Load, so a message they set stays visible for that
        ' response only.
        Message.Visible = False
        Message.Text = ""
    End Sub
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = messageText
    End Sub
    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As GridViewCommandEventArgs) Handles GridView1.RowCommand
        ' Other command names, such as Select, are left to the grid's built-in handling.
        If e.CommandName = "DeletePropertyByID" Then
            If e.CommandArgument Is Nothing Then Return
            Dim myConnection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim myCommand As SqlCommand = New SqlCommand()
            Try
                With myCommand
                    .Connection = myConnection
                    ' The connection is opened inside the Try, so a failure to open is also
                    ' reported through msgErr rather than thrown.
                    myConnection.Open()
                    .CommandType = CommandType.StoredProcedure
                    ' Product links to the property are removed before the property row itself, on
                    ' one open connection. The two calls are not wrapped in a transaction, so a
                    ' failure in the second leaves the first's deletions in place.
                    .CommandText = "[Catalog].[sp_DeleteAllPropertyInProductsByPropertyID]"
                    .Parameters.Clear()
                    ' AddWithValue infers the parameter type from the runtime type of
                    ' CommandArgument.
                    .Parameters.AddWithValue("@PropertyID", e.CommandArgument)
                    .ExecuteNonQuery()
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_DeleteProperty]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", e.CommandArgument)

                    .ExecuteNonQuery()
                    myConnection.Close()
                    ' Rebinding drops the deleted row from the grid.
                    GridView1.DataBind()
                End With
            Catch ex As Exception
                ' Close on an already closed connection does nothing, so the repeated calls here
                ' and in Finally are harmless.
                myConnection.Close()
                msgErr(ex.Message + " at DeleteProperty")
            Finally
                myConnection.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' After an insert, the form's close link is hidden and the insert link is shown again.
    ''' </summary>
    Protected Sub DetailsView2_ItemInserted(ByVal sender As Object, ByVal e As DetailsViewInsertedEventArgs) Handles DetailsView2.ItemInserted
        GridView1.DataBind()
        LinkButton1.Visible = True
        lblSplit2.Visible = True

        lblSplit1.Visible = False
        LinkButton2.Visible = False

    End Sub
    Protected Sub DetailsView2_ItemInserting(ByVal sender As Object, ByVal e As DetailsViewInsertEventArgs) Handles DetailsView2.ItemInserting
        ' A missing Name cancels the insert and shows the reason; nothing reaches the data source.
        If e.Values("Name") Is Nothing Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_Properties_NoName
            e.Cancel = True
        End If
    End Sub
    Protected Sub DetailsView2_ItemUpdated(ByVal sender As Object, ByVal e As DetailsViewUpdatedEventArgs) Handles DetailsView2.ItemUpdated
        GridView1.DataBind()
    End Sub
    ''' <summary>
    ''' Opens an empty insert form. Clearing the grid selection keeps any previously selected row
    ''' from appearing to be the one being edited.
    ''' </summary>
    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        LinkButton2.Visible = True
        DetailsView2.Visible = True
        DetailsView2.ChangeMode(DetailsViewMode.Insert)
        GridView1.SelectedIndex = -1
    End Sub
    Protected Sub DetailsView2_ItemUpdating(ByVal sender As Object, ByVal e As DetailsViewUpdateEventArgs) Handles DetailsView2.ItemUpdating
        ' As on insert, an update without a Name is cancelled before the data source runs.
        If e.NewValues("Name") Is Nothing Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_Properties_NoPropertyName
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Selecting a row puts the details view in edit mode, and both the insert link and the close
    ''' link are shown so the user can switch to a new record or dismiss the form.
    ''' </summary>
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.SelectedIndexChanged
        DetailsView2.ChangeMode(DetailsViewMode.Edit)
        DetailsView2.Visible = True

        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub
    ''' <summary>
    ''' Hides the details view and restores the insert link, leaving the grid as the only visible
    ''' editor.
    ''' </summary>
    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click

        LinkButton1.Visible = True
        lblSplit2.Visible = True

        DetailsView2.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub
    Protected Sub DetailsView2_PageIndexChanging(ByVal sender As Object, ByVal e As DetailsViewPageEventArgs) Handles DetailsView2.PageIndexChanging

    End Sub

End Class
