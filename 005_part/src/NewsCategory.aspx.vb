' Manages news categories: a grid lists them, and a details form switches between insert and edit
' modes while the link buttons and separator labels are shown or hidden to match. Deleting a
' category from the grid runs two stored procedures on one command and connection. The first reads
' the category's picture names, the second deletes the category row, and the picture files are
' then removed from disk. Insert and update are cancelled when the Name value is missing, with the
' reason shown in the Message label. After every insert, update or delete the grid is rebound so
' it matches the database.
Imports System.IO
Imports System.Web.UI.WebControls

Public Class Admin_NewsCategory
    Inherits System.Web.UI.Page

    Protected WithEvents lblHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSubHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSplit3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LinkButton1 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblSplit2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LinkButton2 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblSplit1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents HyperLink1 As Global.System.Web.UI.WebControls.HyperLink
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents GridView2 As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DetailsView1 As Global.System.Web.UI.WebControls.DetailsView
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSource2 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    ''' <summary>
    ''' The culture work is handed to LanvoLin.Culture; this hook runs early in the page lifecycle,
    ''' before Page_Load reads localized resource strings.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If ShopName is not in the session, & treats the Nothing value as an empty string, so the
        ' title starts with " - ".
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_NewsCategory_SubHeader
        ' Message is reset on every request, so an error or validation text shows only on the
        ' postback that set it.
        Message.Visible = False
        Message.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the insert form: the insert link and its separator are hidden, the cancel link and its
    ''' separator are shown, and the grid selection is cleared so no row looks selected while
    ''' inserting.
    ''' </summary>
    Protected Sub lnkInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False

        lblSplit1.Visible = True
        LinkButton2.Visible = True

        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)

        GridView2.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Undoes lnkInsert_Click by hiding the form and restoring the insert link; the grid selection
    ''' is left as it is.
    ''' </summary>
    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True

        DetailsView1.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub

    Private Function SplitPath(ByVal strPath As String) As String
        Dim strResult As String
        Dim nLast As Integer
        ' Cuts the last path segment, e.g. "C:\site\Admin" becomes "C:\site". A path with no
        ' directory separator makes nLast -1, and Substring then throws.
        nLast = strPath.LastIndexOf(IO.Path.DirectorySeparatorChar)
        strResult = strPath.Substring(0, nLast)
        Return strResult
    End Function


    Protected Sub GridView2_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView2.RowCommand
        ' CommandArgument carries the category ID, which is sent as @NewsCategoryID to read the
        ' pictures and as @ID to delete the category.
        If (e.CommandName = "DeleteNewsCategory") Then
            Dim conInsert As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            ' The outer Finally closes the connection on every path, including when Open or a
            ' query throws inside the inner Try.
            Try


                Dim cmdSelect As SqlClient.SqlCommand
                Dim dtrRead As SqlClient.SqlDataReader

                Try
                    cmdSelect = New SqlClient.SqlCommand

                    With cmdSelect
                        .Connection = conInsert
                        .CommandType = CommandType.StoredProcedure

                        .CommandText = "[Settings].[sp_GetNewsPicturiesByID]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@NewsCategoryID", e.CommandArgument)
                        conInsert.Open()

                        dtrRead = .ExecuteReader()

                        Dim lstPictures As New System.Collections.Generic.List(Of String)
                        While (dtrRead.Read)
                            ' Pictures live one folder above this page's folder: a page folder of
                            ' "C:\site\Admin" gives "C:\site\news_pictures\<Picture>". Paths are
                            ' collected here and the files are removed only after the category
                            ' row has been deleted.
                            lstPictures.Add(SplitPath(MapPath(TemplateSourceDirectory)) & "\news_pictures\" & dtrRead("Picture"))
                        End While

                        ' The reader must be closed before ExecuteNonQuery on the same connection,
                        ' because a connection allows only one open reader at a time by default.
                        dtrRead.Close()

                        .CommandType = CommandType.StoredProcedure

                        .CommandText = "[Settings].[sp_DeleteNewsCategory]"
                        ' The parameters are cleared because the same command object is reused and
                        ' the delete procedure takes @ID instead of @NewsCategoryID.
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ID", e.CommandArgument)

                        .ExecuteNonQuery()

                        ' If the delete procedure throws, control jumps to Catch before this loop
                        ' runs, so the picture files stay on disk while the category row still
                        ' exists.
                        For Each strPicture As String In lstPictures
                            If (File.Exists(strPicture)) Then
                                File.Delete(strPicture)
                            End If
                        Next

                        conInsert.Close()


                    End With

                    ' The rebind removes the deleted row from the grid; it is skipped when an
                    ' error is raised.
                    GridView2.DataBind()
                Catch exc As Exception
                    Message.Visible = True
                    Message.Text = exc.Message & " at SelectImage"

                End Try

            Finally
                conInsert.Close()
            End Try


        End If
    End Sub

    Protected Sub GridView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView2.SelectedIndexChanged
        ' Selecting a grid row puts the form into Edit mode and shows both links, so the user can
        ' switch to insert or cancel.
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
        DetailsView1.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert

        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        ' After a delete the form returns to Insert mode, and DetailsView1_ModeChanged then hides
        ' the insert link.
        GridView2.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        ' Rebinds the grid so the new category appears, and shows the insert link again.
        GridView2.DataBind()
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        ' A missing Name cancels the insert before any data source command runs, and the reason is
        ' shown in Message.
        If (e.Values("Name") Is Nothing) Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_NewsCategory_NoCategoryName
            e.Cancel = True
        End If
    End Sub

    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView2.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        ' Applies the same Name rule to updates, checking NewValues instead of Values.
        If (e.NewValues("Name") Is Nothing) Then
            Message.Visible = True
            Message.Text = Resources.Resource.Admin_NewsCategory_NoCategoryName
            e.Cancel = True
        End If
    End Sub

    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.ModeChanged
        ' Whenever the form enters Insert mode, the insert link and its separator are hidden
        ' because the form is already inserting; other modes leave their visibility unchanged.
        If (DetailsView1.CurrentMode = DetailsViewMode.Insert) Then
            LinkButton1.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub
End Class
