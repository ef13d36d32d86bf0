' Admin page for listing, filtering, adding and editing auxiliary pages stored in
' Settings.AuxPage, each joined to its category in Settings.AuxCategory. On every request
' Page_Load rebuilds the SELECT of SqlDataSource3 and binds GridView1. The query uses either a
' PsyID from the query string or the category chosen in DropDownList1. Session keys _PageIndex,
' _RowIndex, _DropDLIndex and _FromButton carry the grid position, the filter choice and a jump
' flag across postbacks and redirects. btnToGoAuxID_Click sets the jump flag before redirecting,
' and Page_Load uses it up once. DetailsView1 inserts and edits rows; its Inserting and Updating
' handlers check input and fill defaults, with GenNewPsyID supplying the next PsyID.
Imports System
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Xml.Linq

Public Class AuxPage
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblCustomer As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCustomerName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lnkAdd As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkGoToCategory As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Localize1 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents DropDownList1 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents spAuxFoundNotification As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Localize2 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents txtPageID As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents btnToGoAuxID As Global.System.Web.UI.WebControls.Button
    Protected WithEvents GridView1 As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DetailsView1 As Global.System.Web.UI.WebControls.DetailsView
    Protected WithEvents SqlDataSource2 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSource2_bak As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSource3 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSource4 As Global.System.Web.UI.WebControls.SqlDataSource

    Public strGNewID As String = ""

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Both branches hide the message label; only True also clears its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A Label writes its text without encoding, so callers may embed markup, as the trial-limit
    ''' message does with its trailing break.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Returns the path up to, not including, the last slash, e.g. "admin/pages/AuxPage.aspx" gives
    ''' "admin/pages"; with no slash LastIndexOf is -1 and Substring throws.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        Dim strReturnVal As String
        Dim strNewURL As String

        strNewURL = strPath.Substring(0, strPath.LastIndexOf("/"))

        strReturnVal = strNewURL

        Return strReturnVal
    End Function

    ''' <summary>
    ''' Runs on every request, postbacks included; any exception is caught and shown through msgErr
    ''' with " at Load" appended.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Pressing a key in the ID box calls the client-side clickButton with the jump
            ' button's ClientID.
            txtPageID.Attributes.Add("onkeypress", "return clickButton(event,'" & btnToGoAuxID.ClientID & "')")
            ' Clears the previous message first so only messages raised during this request are
            ' shown.
            msgErr(True)
            ' Loading goes on after the trial-limit message; adding is refused later in
            ' DetailsView1_ItemInserting.
            If LanvoLin.TrialLimit.isAuxTrialLimitOver() Then
                msgErr("Вы не можете добавлять больше страниц. Приобретите полную версию.<br/>")
            End If

            GridView1.PageSize = clsSettings.GetPageSize()

            Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_AuxPage_lblSubMain

            ' The filter list is built only on first load; on postbacks its items and selection
            ' come back from view state.
            If Not IsPostBack Then
                RefreshDropDownList()
            End If

            spAuxFoundNotification.InnerHtml = ""
            ' btnToGoAuxID_Click sets this flag before redirecting. It is reset at once, so only
            ' the request straight after the jump counts. Context.Items keeps it for this request
            ' alone, so DetailsView1_DataBound can report an ID that was not found.
            If Session("_FromButton") = True Then
                Session("_FromButton") = False
                Context.Items("_FromButton") = True
                ' A jump resets the filter to its first item, the no-filter entry.
                Session("_DropDLIndex") = 0
                DropDownList1.SelectedIndex = 0

                SqlDataSource3.SelectCommandType = SqlDataSourceCommandType.Text
                If Me.Page.Request("ID") IsNot Nothing Then
                    Dim requestedPsyID As Integer
                    ' The default filter matches no rows, so a non-numeric ID such as "abc" gives
                    ' an empty result instead of an SQL error, while "42" gives
                    ' "Settings.AuxPage.PsyID = 42".
                    Dim psyIdFilter As String = "1 = 0"
                    If Integer.TryParse(Me.Page.Request("ID"), requestedPsyID) Then
                        psyIdFilter = "Settings.AuxPage.PsyID = " & requestedPsyID.ToString()
                    End If
                    SqlDataSource3.SelectCommand = "SELECT Settings.AuxPage.PageName, Settings.AuxPage.PageText, " & _
                        "Settings.AuxPage.AuxPageID, Settings.AuxPage.PageTitle, Settings.AuxPage.ModifyDate, Settings.AuxPage.SortOrder, " & _
                        "Settings.AuxCategory.Name, Settings.AuxPage.PsyID, Settings.AuxPage.InternalName " & _
                        "FROM [Settings].[AuxPage] INNER JOIN Settings.AuxCategory ON Settings.AuxPage.AuxCategory = Settings.AuxCategory.ID " & _
                        "WHERE " & psyIdFilter
                Else
                    SqlDataSource3.SelectCommand = "SELECT Settings.AuxPage.PageName, Settings.AuxPage.PageText, " & _
                        "Settings.AuxPage.AuxPageID, Settings.AuxPage.PageTitle, Settings.AuxPage.ModifyDate, Settings.AuxPage.SortOrder, " & _
                        "Settings.AuxCategory.Name, Settings.AuxPage.PsyID, Settings.AuxPage.InternalName " & _
                        "FROM [Settings].[AuxPage] INNER JOIN Settings.AuxCategory ON Settings.AuxPage.AuxCategory = Settings.AuxCategory.ID " & _
                        "WHERE Settings.AuxCategory.ID = " & DropDownList1.SelectedValue & _
                        " ORDER BY [PsyID], [AuxCategory]"
                End If
                ' After a jump the grid starts at its first page and first row.
                Session("_RowIndex") = 0
                Session("_PageIndex") = 0
            Else
                ' "0" is the value of the no-filter item added by RefreshDropDownList and lists
                ' every page; any other value is a category ID used in the WHERE clause.
                Select Case DropDownList1.SelectedValue
                    Case 0
                        SqlDataSource3.SelectCommandType = SqlDataSourceCommandType.Text
                        SqlDataSource3.SelectCommand = "SELECT Settings.AuxCategory.Name, Settings.AuxPage.PageName, " & _
                            "Settings.AuxPage.PageText, " & _
                            "Settings.AuxPage.PageTitle, Settings.AuxPage.AuxPageID, " & _
                            "Settings.AuxPage.ModifyDate, Settings.AuxPage.SortOrder, " & _
                            "Settings.AuxPage.PsyID, Settings.AuxPage.InternalName " & _
                            "FROM [Settings].[AuxPage] INNER JOIN Settings.AuxCategory ON Settings.AuxPage.AuxCategory = Settings.AuxCategory.ID " & _
                            "ORDER BY [PsyID], [AuxCategory]"

                    Case Else
                        SqlDataSource3.SelectCommandType = SqlDataSourceCommandType.Text
                        SqlDataSource3.SelectCommand = "SELECT Settings.AuxPage.PageName, Settings.AuxPage.PageText, " & _
                            "Settings.AuxPage.AuxPageID, Settings.AuxPage.PageTitle, Settings.AuxPage.ModifyDate, Settings.AuxPage.SortOrder, " & _
                            "Settings.AuxCategory.Name, Settings.AuxPage.PsyID, Settings.AuxPage.InternalName " & _
                            "FROM [Settings].[AuxPage] INNER JOIN Settings.AuxCategory ON Settings.AuxPage.AuxCategory = Settings.AuxCategory.ID " & _
                            "WHERE Settings.AuxCategory.ID = " & DropDownList1.SelectedValue & _
                            " ORDER BY [PsyID], [AuxCategory]"
                End Select
            End If

            ' Restores the paging and selection saved in session by the grid handlers and the jump
            ' button; when none is saved the grid keeps its defaults.
            If Session("_RowIndex") IsNot Nothing Then
                GridView1.SelectedIndex = Session("_RowIndex")
            End If

            If Session("_PageIndex") IsNot Nothing Then
                GridView1.PageIndex = Session("_PageIndex")
            End If

            ' Binds explicitly so the grid uses the SelectCommand set above for this request.
            GridView1.DataBind()

            ' "cmd=addnew" comes from lnkAdd_Click and from the redirect after an insert, and
            ' opens the form in insert mode with defaults.
            If Not Page.IsPostBack AndAlso _
                Page.Request("cmd") = "addnew" Then
                DetailsView1.Visible = True
                DetailsView1.ChangeMode(DetailsViewMode.Insert)
                DetailsView1.DataBind()
                ' FindControl finds the template fields only after DataBind has built them in
                ' insert mode.
                CType(DetailsView1.FindControl("txtNextID2"), TextBox).Text = GenNewPsyID()
                ' The form's category list has no no-filter item, so the index is shifted by one:
                ' filter index 3 selects item 2, and no filter (index 0) gives -1, which leaves
                ' nothing selected.
                CType(DetailsView1.FindControl("DropDownList2"), DropDownList).SelectedIndex = DropDownList1.SelectedIndex - 1
                CType(DetailsView1.FindControl("chkIndexAtSiteMap"), CheckBox).Checked = True
            End If

            ' Any non-empty ID opens the form in edit mode; a missing ID is Nothing, which VB
            ' compares as equal to "", so this is skipped.
            If Me.Page.Request("ID") <> "" Then
                DetailsView1.Visible = True
                DetailsView1.ChangeMode(DetailsViewMode.Edit)
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at Load")
        End Try
    End Sub

    Protected Sub lnkAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAdd.Click
        ' Redirects instead of switching mode here, so that Page_Load's addnew path sets up the
        ' form and its defaults.
        Response.Redirect("AuxPage.aspx?cmd=addnew")
    End Sub

    ''' <summary>
    ''' Returns the largest PsyID plus 10 (a largest value of 130 gives 140). An empty table makes
    ''' MAX null and gives 1, and any error gives 0 and shows a message.
    ''' </summary>
    Private Function GenNewPsyID() As Integer
        Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim objCommand As New SqlCommand
        Dim tmpText As String

        Try
            With objCommand
                .Connection = objConnection
                .CommandText = "SELECT MAX(PsyID) + 10 AS NewID FROM [Settings].[AuxPage]"
                .CommandType = CommandType.Text

                objConnection.Open()

                If Not .ExecuteScalar() Is DBNull.Value Then
                    tmpText = CType(.ExecuteScalar(), Integer)
                Else
                    tmpText = 1
                End If

                objConnection.Close()
            End With
        Catch ex As Exception
            ' Closed here as well, because the Close in the Try is skipped when Open or the query
            ' throws.
            objConnection.Close()
            tmpText = 0
            msgErr(ex.Message & " at GenNewPsyID")
        End Try
        GenNewPsyID = tmpText

    End Function

    ''' <summary>
    ''' Clears the selection on a page change, so a saved row index is not applied to a row on the
    ''' new page, then saves both values for Page_Load.
    ''' </summary>
    Protected Sub GridView1_PageIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.PageIndexChanged
        GridView1.SelectedIndex = -1
        Session("_PageIndex") = GridView1.PageIndex
        Session("_RowIndex") = GridView1.SelectedIndex
    End Sub

    ''' <summary>
    ''' After a delete the selection is cleared, and the filter handler is called only so that it
    ''' saves the current filter index to session.
    ''' </summary>
    Protected Sub GridView1_RowDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeletedEventArgs) Handles GridView1.RowDeleted
        GridView1.SelectedIndex = -1
        DropDownList1_SelectedIndexChanged(Me, Nothing)
    End Sub

    Protected Sub GridView1_RowDeleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeleteEventArgs) Handles GridView1.RowDeleting

    End Sub

    ''' <summary>
    ''' Saves paging, selection and filter so that Page_Load can restore them on later requests.
    ''' </summary>
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged
        Session("_PageIndex") = GridView1.PageIndex
        Session("_RowIndex") = GridView1.SelectedIndex
        Session("_DropDLIndex") = DropDownList1.SelectedIndex
    End Sub

    ''' <summary>
    ''' Sorting moves rows, so the form is hidden and the selection cleared.
    ''' </summary>
    Protected Sub GridView1_Sorting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewSortEventArgs) Handles GridView1.Sorting
        DetailsView1.Visible = False
        GridView1.SelectedIndex = -1
    End Sub

    Protected Sub DetailsView1_DataBound(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.DataBound
        ' An empty result means "not found" only when the request followed the jump button, as
        ' recorded in Context.Items by Page_Load.
        If DetailsView1.DataItemCount = 0 AndAlso _
            Context.Items("_FromButton") = True Then
            spAuxFoundNotification.InnerHtml = "Aux страница с данным ID не найдена"
        End If
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        ' After a successful insert the empty insert form reopens, unless the trial limit has now
        ' been reached, in which case the page stays as it is.
        If Not LanvoLin.TrialLimit.isAuxTrialLimitOver() Then
            Response.Redirect("AuxPage.aspx?cmd=addnew")
        End If
    End Sub

    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        ' After an update, saves the filter index, resets the form to insert mode and hides it,
        ' and rebinds the grid to show the edited values.
        DropDownList1_SelectedIndexChanged(Me, Nothing)
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        DetailsView1.DataBind()
        DetailsView1.Visible = False
        GridView1.DataBind()
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        ' Checks run in order and stop at the first failure, so only one message is shown at a
        ' time. Once the trial limit is over nothing is added; Page_Load has shown its message.
        If LanvoLin.TrialLimit.isAuxTrialLimitOver() Then
            e.Cancel = True
        ElseIf e.Values("PageName") = "" Then
            msgErr("Введите заголовок страницы")
            e.Cancel = True
        Else
            If e.Values("PageText") = "" Then
                msgErr("Введите текст страницы")
                e.Cancel = True
            Else
                ' Defaults: a non-numeric SortOrder becomes 0 and a non-numeric AddAux0 becomes
                ' empty. A missing or non-numeric PsyID such as "abc" is replaced by the largest
                ' PsyID plus 10.
                If Not IsNumeric(e.Values("SortOrder")) Then e.Values("SortOrder") = 0
                If Not IsNumeric(e.Values("AddAux0")) Then e.Values("AddAux0") = ""
                If e.Values("PsyID") Is Nothing Then
                    e.Values("PsyID") = GenNewPsyID()
                ElseIf Not IsNumeric(e.Values("PsyID")) Then
                    e.Values("PsyID") = GenNewPsyID()
                End If
            End If
        End If
    End Sub

    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        ' This uses the same order of checks as the insert; a missing value and empty text are both
        ' refused.
        If e.NewValues("PageName") = "" Then
            msgErr("Введите заголовок страницы")
            e.Cancel = True
        Else
            If e.NewValues("PageText") = "" Then
                msgErr("Введите текст страницы")
                e.Cancel = True
            Else
                ' A blank PsyID on edit fails IsNumeric, so the row gets a new number from
                ' GenNewPsyID instead of keeping its old one.
                If Not IsNumeric(e.NewValues("SortOrder")) Then e.NewValues("SortOrder") = 0
                If Not IsNumeric(e.NewValues("AddAux0")) Then e.NewValues("AddAux0") = ""
                If e.NewValues("PsyID") Is Nothing Then
                    e.NewValues("PsyID") = GenNewPsyID()
                ElseIf Not IsNumeric(e.NewValues("PsyID")) Then
                    e.NewValues("PsyID") = GenNewPsyID()
                End If
            End If
        End If
    End Sub

    Protected Sub RefreshDropDownList()
        Dim lstNewListItem As New ListItem(Resources.Resource.Admin_AuxPage_Filter_NoFilter, 0)
        With DropDownList1
            .DataSource = SqlDataSource4
            .DataValueField = "ID"
            .DataTextField = "Name"
            .DataBind()
            .Items.Insert(0, lstNewListItem)

            .SelectedIndex = Session("_DropDLIndex")
        End With
    End Sub

    ''' <summary>
    ''' Only stores the index; the filtered query itself is rebuilt by Page_Load from SelectedValue
    ''' on the same postback.
    ''' </summary>
    Protected Sub DropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Session("_DropDLIndex") = DropDownList1.SelectedIndex

        Catch ex As Exception
            msgErr(ex.Message & " at FilterIndexChanged")
        End Try
    End Sub

    Protected Sub btnToGoAuxID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToGoAuxID.Click
        ' Blank input is ignored. Otherwise the grid and filter state is saved, the jump flag set
        ' and the typed ID passed in the query string for Page_Load to parse.
        If txtPageID.Text.Trim() <> "" Then
            Session("_PageIndex") = GridView1.PageIndex
            Session("_RowIndex") = GridView1.SelectedIndex
            Session("_DropDLIndex") = DropDownList1.SelectedIndex
            Session("_FromButton") = True
            Me.Page.Response.Redirect(String.Format("AuxPage.aspx?ID={0}", txtPageID.Text))
        End If
    End Sub

    Protected Sub DetailsView1_ModeChanging(ByVal sender As Object, ByVal e As DetailsViewModeEventArgs) Handles DetailsView1.ModeChanging
    End Sub
End Class
