Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class Admin_m_CategorySortOrder
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents Scriptmanager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents lblCustomer As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCustomerName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents cboOtherProduct As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents GridView2 As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlAdd As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents TreeView1 As Global.System.Web.UI.WebControls.TreeView
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents btnOK As Global.System.Web.UI.WebControls.Button
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Clean=True hides the label and wipes its text; Clean=False only hides it, so the last
    ''' message text stays on the label.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows an error, with a leading line break to set it apart from the content above it.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Gives Depth*2+1 rounds of three non-breaking spaces, because the loop bound is inclusive:
    ''' depth 1 gives 9 spaces and depth 2 gives 15. Root nodes (depth 0) get none.
    ''' </summary>
    Private Function GetSpaces(ByVal Depth As Integer) As String
        If Depth = 0 Then Return ""
        Dim output As String = ""
        For i As Integer = 0 To Depth * 2
            output &= "&nbsp;&nbsp;&nbsp;"
        Next
        Dim tw As New System.IO.StringWriter
        ' Decodes the &nbsp; entities into real non-breaking space characters. ListItem text is
        ' HTML-encoded when rendered, so the raw entity text would show up literally in the
        ' drop-down.
        Server.HtmlDecode(output, tw)
        output = tw.ToString
        Return output
    End Function

    ''' <summary>
    ''' Loads all categories in one query, then builds the tree in memory: root categories first,
    ''' then each one's descendants through AddReplies.
    ''' </summary>
    Public Sub PopulateNodes()
        TreeView1.Nodes.Clear()
        Dim discuss As DataTable = GetTreeViewData()

        ' Get root threads
        For Each dataRow As DataRowView In GetThreads(discuss)
            Dim newNode As New TreeNode
            ' The node label is "Name (Products_Count)". The Value holds the category ID, which
            ' AddReplies later uses to find the node's children.
            newNode.Text = dataRow("Name").ToString & " (" & CInt(dataRow("Products_Count")) & ")"
            newNode.Value = dataRow("ID").ToString
            TreeView1.Nodes.Add(newNode)
            AddReplies(discuss, newNode)
        Next
    End Sub

    Public Function GetTreeViewData() As DataTable
        Dim appReader As New System.Configuration.AppSettingsReader
        Dim con As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        ' Ordering by Name makes the siblings under each filtered DataView appear alphabetically.
        ' A DataView with no Sort keeps the table's row order.
        Dim da As New SqlClient.SqlDataAdapter("SELECT * FROM Catalog.Category ORDER BY Name", con)
        Dim dtbl As New DataTable()
        da.Fill(dtbl)
        Return dtbl
    End Function

    Public Function GetThreads(ByVal discuss As DataTable) As DataView
        'Selects the root categories, i.e. the rows whose ParentCategory is 0
        Dim dv As New DataView(discuss)
        ' Root categories are the rows whose ParentCategory equals 0. The same 0 is the value of
        ' the "root" entry added to cboOtherProduct.
        dv.RowFilter = "ParentCategory='" & "0" & "'"
        Return dv
    End Function
    ''' <summary>
    ''' Walks the tree depth-first, so each category is listed directly after its parent, indented
    ''' by its depth through GetSpaces.
    ''' </summary>
    Private Sub AddNodes(ByVal treeNode As TreeNodeCollection)
        For Each node As TreeNode In treeNode
            Dim item As New ListItem
            item.Text = GetSpaces(node.Depth) & node.Text
            item.Value = node.Value
            cboOtherProduct.Items.Add(item)
            If node.ChildNodes.Count > 0 Then AddNodes(node.ChildNodes)
        Next
    End Sub

    ''' <summary>
    ''' Recursion stops only when a category has no children, so the ParentCategory links must form
    ''' a tree.
    ''' </summary>
    Public Sub AddReplies(ByVal messages As DataTable, ByVal node As TreeNode)
        For Each var As DataRowView In GetReplies(messages, node.Value)
            Dim newNode As New TreeNode
            newNode.Text = var("Name").ToString & " (" & CInt(var("Products_Count")) & ")"
            newNode.Value = var("ID").ToString
            node.ChildNodes.Add(newNode)
            AddReplies(messages, newNode)
        Next
    End Sub

    Public Function GetReplies(ByVal messages As DataTable, ByVal messageID As String) As DataView
        Dim dv As New DataView(messages)
        ' messageID is the parent node's Value, which is the parent's ID as text.
        dv.RowFilter = "ParentCategory='" & messageID & "'"
        Return dv
    End Function


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_m_CategorySortOrder_Title

        'Check permissions
        If Session("isDebug") = True Then
        Else
            If Session("IsAdmin") = "False" Then
                Response.Redirect("../" & Session("ClientFolder") & "AccessDenied.aspx")
            End If
        End If

        ' Clears any error left over from a previous request.
        msgErr(True)
        If Not IsPostBack Then
            'populate treeview with parent categories
            PopulateNodes()

            'populate cboOtherProduct
            Dim item As New ListItem(Resources.Resource.Admin_m_CategorySortOrder_Root, "0")
            cboOtherProduct.Items.Add(item)
            ' This must run after PopulateNodes, because the drop-down is filled from the tree's
            ' nodes and not from the data table.
            AddNodes(TreeView1.Nodes)

            If cboOtherProduct.Items.Count > 0 Then
                ' Index 0 is always the root entry added just above.
                cboOtherProduct.SelectedIndex = 0
            End If
        End If
    End Sub


    Protected Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strScript As New System.Text.StringBuilder
        strScript.Append("<script type='text/javascript' language='javascript'> ")
        ' Reloads the opener window at Root.aspx and closes this popup. This assumes the page was
        ' opened with window.open.
        strScript.Append("window.opener.location = 'Root.aspx'; ")
        strScript.Append("self.close(); ")
        strScript.Append("</script>")
        Dim cstype As Type = Me.GetType()
        Dim csm As ClientScriptManager = Page.ClientScript
        ' The type and key pair lets the script block register only once per request.
        csm.RegisterClientScriptBlock(cstype, "Close_window", strScript.ToString)
    End Sub

End Class
