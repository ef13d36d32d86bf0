' Admin page for auxiliary category records, built from a grid listing and a details form that
' inserts, edits and deletes rows through their data-bound events. Link buttons and separator
' labels switch the form between hidden, insert and edit states, and lnkHide_Click is the shared
' reset back to the hidden state after deletes and inserts. The inserting and updating handlers
' reject a missing Name with a message and store a non-numeric SortOrder as 0. onTemplateClick
' runs a stored procedure for the page chosen in the form's dropdown and puts the result into the
' form's editor. The two msgErr overloads share one message label: the Boolean one clears it and
' the string one shows text.
Imports System.Data.SqlClient
Imports System.Configuration.ConfigurationManager
Imports System.Web.UI.WebControls
Imports System.Web.HttpContext

Partial Class Admin_AuxCategory
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' True hides the label and empties its text, while False only hides it and keeps the text;
    ''' Page_Load passes True, so a message shown on an earlier request does not carry over.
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
    ''' Shows the text on the label after a leading line break.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Keeps the text before the last slash, so "a/b/c.aspx" gives "a/b"; with no slash LastIndexOf
    ''' returns -1 and Substring raises ArgumentOutOfRangeException.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        Dim path As String = strPath.Substring(0, strPath.LastIndexOf("/"))

        Return path
    End Function

    ''' <summary>
    ''' Opens a blank form for a new record and clears the grid selection, so no row looks selected
    ''' while inserting.
    ''' </summary>
    Protected Sub lnkAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAdd.Click
        lnkAdd.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        lnkHide.Visible = True
        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        GridView1.SelectedIndex = -1
    End Sub

    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView1.RowCommand
    End Sub

    Protected Sub GridView1_RowDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeletedEventArgs) Handles GridView1.RowDeleted
        ' Returns to the hidden-form state so the form does not keep showing the removed row.
        lnkHide_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Selecting a row opens it for editing, and the add link stays visible with its insert caption
    ''' so the user can switch to a new record.
    ''' </summary>
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
        DetailsView1.Visible = True
        lnkAdd.Text = Resources.Resource.Admin_HeadCmdInsert
        lnkHide.Visible = True
        lblSplit1.Visible = True
        lnkAdd.Visible = True
        lblSplit2.Visible = True
    End Sub

    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        ' Rebinds the grid so the deleted row is gone before the form is hidden.
        GridView1.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        lnkHide_Click(Me, Nothing)
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        ' Switches the form back to edit mode, rebinds the grid so the new row appears, then hides
        ' the form.
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
        GridView1.DataBind()
        lnkHide_Click(Me, Nothing)
    End Sub

    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        ' Refreshes the grid with the edited values while the form stays open in edit mode.
        GridView1.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        ' A missing Name cancels the insert with a message; otherwise a SortOrder such as "abc"
        ' fails IsNumeric and is saved as 0.
        If e.Values.Item("Name") Is Nothing Then
            msgErr(Resources.Resource.Admin_AuxCategory_msg_EmptyName)
            e.Cancel = True
        ElseIf Not IsNumeric(e.Values.Item("SortOrder")) Then
            e.Values.Item("SortOrder") = 0
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Any failure while building the title is shown on the message label with " at Load"
            ' appended, and the page keeps loading.
            Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_AuxPage_lblSubMain
            msgErr(True)
        Catch ex As Exception
            msgErr(ex.Message & " at Load")
        End Try
    End Sub

    Protected Sub onTemplateClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Stops when the dropdown has no selected value.
        If CType(DetailsView1.FindControl("DropDownList1"), DropDownList).SelectedValue Is Nothing Then
            Exit Sub
        End If

        Dim conn As New SqlConnection(ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmd As New SqlCommand

        Try
            With cmd
                .Connection = conn
                .CommandText = "[Settings].[sp_GetAuxTemplate]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()
                .Parameters.AddWithValue("@PageID", CType(DetailsView1.FindControl("DropDownList1"), DropDownList).SelectedValue)


                conn.Open()
                ' A DBNull result empties the editor; any other result becomes the editor's
                ' content.
                If (Not .ExecuteScalar() Is DBNull.Value) Then
                    CType(DetailsView1.FindControl("FCKeditor1"), FredCK.FCKeditorV2.FCKeditor).Value = .ExecuteScalar()
                Else
                    CType(DetailsView1.FindControl("FCKeditor1"), FredCK.FCKeditorV2.FCKeditor).Value = ""
                End If

                conn.Close()
            End With
        Catch ex As Exception
            ' On any error the connection is still closed and the message is shown with " at
            ' AuxPage" appended.
            conn.Close()
            msgErr(ex.Message & " at AuxPage")
        End Try
    End Sub

    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating

        ' Same checks as on insert, applied to the new values of the edited row.
        If e.NewValues.Item("Name") Is Nothing Then
            msgErr(Resources.Resource.Admin_AuxCategory_msg_EmptyName)
            e.Cancel = True
        ElseIf Not IsNumeric(e.NewValues.Item("SortOrder")) Then
            e.NewValues.Item("SortOrder") = 0
        End If
    End Sub

    Protected Sub lnkHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkHide.Click
        ' Hidden-form state: only the add link and its separator remain, and the grid selection is
        ' cleared.
        lnkAdd.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        lnkHide.Visible = False
        GridView1.SelectedIndex = -1
    End Sub

    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.ModeChanged
        ' In insert mode a blank form is already open, so the add link and its separator are
        ' hidden.
        If DetailsView1.CurrentMode = DetailsViewMode.Insert Then
            lnkAdd.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the request culture through the shared culture helper before the page is processed.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

End Class
