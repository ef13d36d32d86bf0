' Admin page for maintaining mail format records, with a GridView that lists them and a
' DetailsView that inserts or edits one at a time. The add and hide links and grid selection
' switch the editor between hidden, insert mode and edit mode, and the visibility of the link
' separators follows. After each insert, update or delete the grid is rebound. Before a write, the
' insert and update events check the name, the text and the sort order, and cancel with a
' localized message if one fails. The first request stores a text summary of the mail format types
' in session, and a dropdown in the editor fills a text box with the selected type's comment.
Imports System.Configuration.ConfigurationManager
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient

Partial Class Admin_MailFormat
    Inherits System.Web.UI.Page
    Public strTypeInfo As String


    ''' <summary>
    ''' Runs before the page's controls are built, so the culture set by
    ''' LanvoLin.Culture.InitializeCulture is already in place for every Resources.Resource string
    ''' read later.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Both branches hide the label, and only True also empties it. Page_Load calls this with True
    ''' on every request, so a message from an earlier postback does not carry over.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False

        End If

    End Sub ' msgErr
    ''' <summary>
    ''' Shows the text after a line break. The text goes into the label unencoded.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)

        Message.Visible = True
        Message.Text = "<br/>" & messageText

    End Sub

    ''' <summary>
    ''' Keeps everything before the last slash, so "a/b/c.aspx" gives "a/b". A path without "/"
    ''' makes LastIndexOf return -1, and Substring then throws.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        Dim strTemp As String
        strTemp = strPath.Substring(0, strPath.LastIndexOf("/"))
        SplitPath = strTemp
    End Function

    ''' <summary>
    ''' Clears the grid selection so no row looks selected while a new record is entered. Enable
    ''' starts checked and the sort order starts at "0", so the IsNumeric check passes unless the
    ''' user changes it.
    ''' </summary>
    Protected Sub lnkAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAdd.Click
        lnkAdd.Visible = False
        lblSplit2.Visible = False

        lblSplit1.Visible = True
        lnkHide.Visible = True
        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        GridView1.SelectedIndex = -1
        Try
            CType(DetailsView1.FindControl("chkEnable"), CheckBox).Checked = True
            CType(DetailsView1.FindControl("txtSortOrderItemTemplate"), TextBox).Text = "0"
        Catch ex As Exception
            ' Reached if either template control is missing, since FindControl then returns
            ' Nothing.
            msgErr(ex.Message & " at lnkAdd_Click")
        End Try

    End Sub

    Protected Sub GridView1_RowDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeletedEventArgs) Handles GridView1.RowDeleted
        ' Without this, the selected index could point at whatever row moved into the deleted
        ' row's place.
        GridView1.SelectedIndex = -1
    End Sub

    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged
        ' Unlike lnkAdd_Click, both links stay visible, so the user can switch to insert or hide
        ' the editor.
        DetailsView1.ChangeMode(DetailsViewMode.Edit)
        DetailsView1.Visible = True
        lnkAdd.Text = Resources.Resource.Admin_Insert
        lnkHide.Visible = True
        lblSplit1.Visible = True
        lnkAdd.Visible = True
        lblSplit2.Visible = True

    End Sub

    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridView1.DataBind()
        ' Entering insert mode raises ModeChanged, which hides the add link.
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        GridView1.DataBind()
    End Sub

    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView1.DataBind()
        ' Keeps the editor on the same record after saving instead of leaving edit mode.
        e.KeepInEditMode = True
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) _
            Handles DetailsView1.ItemInserting
        If e.Values("FormatName") Is Nothing Then
            msgErr(Resources.Resource.Admin_MailFormat_NoName)
            e.Cancel = True
        ElseIf e.Values("FormatText") = "" Then
            msgErr(Resources.Resource.Admin_MailFormat_NoText)
            e.Cancel = True
        ElseIf (Not IsNumeric(e.Values("SortOrder"))) Then
            msgErr(Resources.Resource.Admin_MailFormat_SortNotNum)
            e.Cancel = True
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_MailFormat_Header
        msgErr(True)
        If Not IsPostBack Then
            ' Filled only on the first request and then reused from session on postbacks.
            Session.Add("DescriptionTypeInfo", GetTypeInfo())
        End If

    End Sub
    Protected Function GetTypeInfo() As String
        Dim objConnection As New SqlConnection(ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim objCommand As New SqlCommand()

        Dim strTemp As String = ""

        Try
            With objCommand
                .Connection = objConnection
                .CommandType = CommandType.Text
                .CommandText = "SELECT [ID], [TypeName], [SortOrder], [Comment] FROM [Settings].[MailFormatType] ORDER BY [SortOrder]"
                objConnection.Open()
                Dim SqlRead As SqlDataReader = .ExecuteReader

                While SqlRead.Read()
                    ' Each row adds its TypeName, a space and CR, then its Comment, a space and
                    ' two CRs. For example, ("Order", "Sent on order") gives "Order \rSent on
                    ' order \r\rFor".
                    strTemp &= SqlRead("TypeName") & " " & Chr(13)
                    strTemp &= SqlRead("Comment") & " " & Chr(13) & Chr(13)
                End While

                SqlRead.Close()
                objConnection.Close()
            End With
        Catch ex As Exception
            ' On failure the text collected so far is still returned.
            msgErr(ex.Message & " at SelectedIndexChanged")
        Finally
            ' Closes the connection even when the read throws.
            objConnection.Close()
        End Try
        Return strTemp

    End Function
    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        If e.NewValues("FormatName") Is Nothing Then
            msgErr(Resources.Resource.Admin_MailFormat_NoName)
            e.Cancel = True
        ElseIf (e.NewValues("FormatText") Is Nothing) Then
            msgErr(Resources.Resource.Admin_MailFormat_NoText)
            e.Cancel = True
        ElseIf (Not IsNumeric(e.NewValues("SortOrder"))) Then
            msgErr(Resources.Resource.Admin_MailFormat_SortNotNum)
            e.Cancel = True
        End If
    End Sub

    Protected Sub lnkHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkHide.Click
        lnkAdd.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        lnkHide.Visible = False
        GridView1.SelectedIndex = -1
    End Sub

    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.ModeChanged
        ' In edit mode the links are left as they are.
        If DetailsView1.CurrentMode = DetailsViewMode.Insert Then
            lnkAdd.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub
    Protected Sub DropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objConnection As New SqlConnection(ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim objCommand As New SqlCommand
        Dim strSql As String = ""
        Try
            strSql = "[Settings].[sp_GetMailFormatTypeCommentByID]"
            With objCommand
                .Connection = objConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = strSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", CType(DetailsView1.FindControl("DropDownList2"), DropDownList).SelectedValue)
                objConnection.Open()
                strSql = .ExecuteScalar

                objConnection.Close()
            End With
            CType(DetailsView1.FindControl("txtIncludedTEG"), TextBox).Text = strSql
        Catch ex As Exception
            msgErr(ex.Message & " at SelectedIndexChanged")
        Finally
            objConnection.Close()
        End Try
    End Sub
End Class
