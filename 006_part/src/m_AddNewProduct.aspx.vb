Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Admin page for creating a product and then editing its main fields, photos, properties, related
''' products and price rows. The query string drives the page. On first load FunctionalPanelView
''' maps ProductID, CategoryID and cmd to a MultiView index. Each tab link calls FunctionalRedirect,
''' which rebuilds that query string with a new cmd and redirects to m_Product.aspx. Validation and
''' database errors collect in lblError, and several handlers read its visibility as the sign that
''' something in the current request failed.
''' </summary>
Public Class Admin_m_AddNewProduct
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Server controls matching the markup; WithEvents is what lets the Handles clauses further
    ''' down bind to their events, so a renamed or removed declaration silently detaches its
    ''' handler.
    ''' </summary>
    Protected WithEvents ScriptManager1 As ScriptManager
    Protected WithEvents lblBigHead As Label
    Protected WithEvents lblSubHead As Label
    Protected WithEvents Label46 As Label
    Protected WithEvents lnkMain As LinkButton
    Protected WithEvents Label45 As Label
    Protected WithEvents lnkProperties As LinkButton
    Protected WithEvents Label29 As Label
    Protected WithEvents Label43 As Label
    Protected WithEvents lnkPhotos As LinkButton
    Protected WithEvents Label44 As Label
    Protected WithEvents lnkOtherProducts As LinkButton
    Protected WithEvents Label24 As Label
    Protected WithEvents FunctionalPanel As Panel
    Protected WithEvents lblError As Label
    Protected WithEvents lblDedugInfo As Label
    Protected WithEvents lblChangeInfo As Label
    Protected WithEvents Label6 As Label
    Protected WithEvents cboCategory As DropDownList
    Protected WithEvents Label7 As Label
    Protected WithEvents txtName As TextBox
    Protected WithEvents RequiredFieldValidator1 As RequiredFieldValidator
    Protected WithEvents Label27 As Label
    Protected WithEvents txtPrice1 As TextBox
    Protected WithEvents DropDownList1 As DropDownList
    Protected WithEvents SqlDataSource7 As SqlDataSource
    Protected WithEvents Label1 As Label
    Protected WithEvents txtWeight As TextBox
    Protected WithEvents Label11 As Label
    Protected WithEvents Label9 As Label
    Protected WithEvents txtSize As TextBox
    Protected WithEvents lblImageInfo As Label
    Protected WithEvents Label10 As Label
    Protected WithEvents txtDiscount As TextBox
    Protected WithEvents Label13 As Label
    Protected WithEvents Label38 As Label
    Protected WithEvents chkSpecOffer As CheckBox
    Protected WithEvents Label15 As Label
    Protected WithEvents chkShowRatio As CheckBox
    Protected WithEvents Label16 As Label
    Protected WithEvents chkEnabledRatio As CheckBox
    Protected WithEvents Label19 As Label
    Protected WithEvents chkEnabled As CheckBox
    Protected WithEvents Label23 As Label
    Protected WithEvents txtSortOrder As TextBox
    Protected WithEvents txtPrice As TextBox
    Protected WithEvents Label12 As Label
    Protected WithEvents txtAmount As TextBox
    Protected WithEvents txtUnit As TextBox
    Protected WithEvents Label18 As Label
    Protected WithEvents Label34 As Label
    Protected WithEvents FKDescription As FredCK.FCKeditorV2.FCKeditor
    Protected WithEvents Label17 As Label
    Protected WithEvents Label36 As Label
    Protected WithEvents FKBriefDescription As FredCK.FCKeditorV2.FCKeditor
    Protected WithEvents Panel2 As Panel
    Protected WithEvents btnAdd_Edit As Button
    Protected WithEvents ViewMain As View
    Protected WithEvents Label2 As Label
    Protected WithEvents Label33 As Label
    Protected WithEvents FileUpload3 As FileUpload
    Protected WithEvents btnAddImage As Button
    Protected WithEvents Label47 As Label
    Protected WithEvents txtPhotoDescription As TextBox
    Protected WithEvents txtImageURL As TextBox
    Protected WithEvents btnSaveURLMainPicture As Button
    Protected WithEvents btnDeveleURLMainProductPhoto As Button
    Protected WithEvents SqlDataSource1 As SqlDataSource
    Protected WithEvents Label3 As Label
    Protected WithEvents GridView2 As GridView
    Protected WithEvents SqlDataSource3 As SqlDataSource
    Protected WithEvents DetailsView2 As DetailsView
    Protected WithEvents SqlDataSource4 As SqlDataSource
    Protected WithEvents Panel1 As Panel
    Protected WithEvents ViewPhotos As View
    Protected WithEvents Label14 As Label
    Protected WithEvents Label4 As Label
    Protected WithEvents Label22 As Label
    Protected WithEvents cboPropertyName As DropDownList
    Protected WithEvents txtPropertyValue As TextBox
    Protected WithEvents btnInsertNewExistProperty As Button
    Protected WithEvents Label5 As Label
    Protected WithEvents Label20 As Label
    Protected WithEvents txtNewPropertyName As TextBox
    Protected WithEvents txtNewPropertyValue As TextBox
    Protected WithEvents btnOtherProductsAddNew As Button
    Protected WithEvents SqlDataSource5 As SqlDataSource
    Protected WithEvents Label8 As Label
    Protected WithEvents GridViewOtherProducts As GridView
    Protected WithEvents DSourceOtherProductGridView As SqlDataSource
    Protected WithEvents DetailsView3 As DetailsView
    Protected WithEvents SqlDataSource6 As SqlDataSource
    Protected WithEvents Panel3 As Panel
    Protected WithEvents UpdatePanel1 As UpdatePanel
    Protected WithEvents ViewProperties As View
    Protected WithEvents Label31 As Label
    Protected WithEvents Label25 As Label
    Protected WithEvents Label26 As Label
    Protected WithEvents cboOtherProduct As DropDownList
    Protected WithEvents cboProduct As DropDownList
    Protected WithEvents btnOtherProductAdd As Button
    Protected WithEvents Label21 As Label
    Protected WithEvents DataListRelatedProducts As DataList
    Protected WithEvents UpdatePanel2 As UpdatePanel
    Protected WithEvents ViewOtherProducts As View
    Protected WithEvents Label41 As Label
    Protected WithEvents Label40 As Label
    Protected WithEvents ViewSuccess As View
    Protected WithEvents Label49 As Label
    Protected WithEvents ViewEdit As View
    Protected WithEvents Label51 As Label
    Protected WithEvents Label50 As Label
    Protected WithEvents ViewSaveSuccess As View
    Protected WithEvents lblInfoPrice As Label
    Protected WithEvents GridView1 As GridView
    Protected WithEvents DetailsView1 As DetailsView
    Protected WithEvents SqlDataSourceDrop As SqlDataSource
    Protected WithEvents SqlDataSource8 As SqlDataSource
    Protected WithEvents SqlDataSource9 As SqlDataSource
    Protected WithEvents ViewPrice As View
    Protected WithEvents MultiViewProduct As MultiView
    Protected WithEvents btnClose As Button
    Protected WithEvents Button5 As Button
    Protected WithEvents Button3 As Button
    Protected WithEvents Panel6 As Panel
    Protected WithEvents TreeView1 As TreeView
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Numeric prefix of the current main photo's file name, for example 12 for "12_small.jpg", or
    ''' 0 when the main photo is a URL, empty or has no such prefix. As a plain page field it starts
    ''' at 0 on every request. Page_Load recomputes it for cmd=show_images before any grid command
    ''' runs, and DeleteImage compares it with the deleted photo number to decide whether a new main
    ''' photo must be picked.
    ''' </summary>
    Public intItem As Integer
    ''' <summary>
    ''' Ancestor category IDs appended by GetCategoryParentIDs, nearest parent first. The list is
    ''' only ever appended to, so a second call in the same request adds its chain after the first.
    ''' </summary>
    Dim categoryIDs As New List(Of String)()

    ''' <summary>
    ''' Set by the change events of cboCategory and chkEnabled and read by SaveProduct to decide
    ''' whether product counts are recalculated. ASP.NET raises change events before the button
    ''' click event of a postback, so the flag is already set when btnAdd_Click runs. The flag lives
    ''' only for that one request.
    ''' </summary>
    Public isCetagoryChange As Boolean = False

    Protected Overrides Sub InitializeCulture()
        ' Runs before the controls are built, so the culture chosen by the shared helper applies
        ' to resource strings and to the culture-dependent number parsing in CreateProduct.
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Builds the indentation prefix for a category at the given tree depth. Depth 0 returns an
    ''' empty string. Otherwise the inclusive loop from 0 to Depth*2 runs Depth*2+1 times, each
    ''' adding three &amp;nbsp; entities. Depth 1 gives 3 passes (9 spaces) and depth 2 gives 5
    ''' passes (15 spaces).
    ''' </summary>
    Private Function GetSpaces(ByVal Depth As Integer) As String
        If Depth = 0 Then
            Return ""
        End If
        Dim ReturnSpacesString As String = ""
        For i As Integer = 0 To Depth * 2
            ReturnSpacesString += "&nbsp;&nbsp;&nbsp;"
        Next i
        Dim MyWriter As New IO.StringWriter()
        ' Decoding turns the entities into real non-breaking space characters. ListItem text is
        ' HTML-encoded when the list renders, so undecoded entities would show up as literal
        ' "&nbsp;" text in the dropdowns.
        Server.HtmlDecode(ReturnSpacesString, MyWriter)
        ReturnSpacesString = MyWriter.ToString()
        Return ReturnSpacesString
    End Function

    ''' <summary>
    ''' Rebuilds the category tree from one query. Root rows are those whose ParentCategory is '0',
    ''' and AddReplies hangs each root's descendants under it recursively. Clearing first keeps a
    ''' second call from doubling the nodes. The tree is then flattened into the two dropdowns by
    ''' AddNodes, so this must run before AddNodes.
    ''' </summary>
    Public Sub PopulateNodes()
        TreeView1.Nodes.Clear()

        Dim dt As DataTable = GetTreeViewData()
        '### Get all of the parent level threads
        Dim msgs As DataView = GetThreads(dt)
        '### Bind the the Threads table to the treeview.
        Dim msgRow As DataRowView ' ### Represents one row from the DataView.
        Dim tn As TreeNode ' ### Represents the current TreeNode.

        ' ### Add each thread as a root level treenode
        For Each msgRow In msgs
            tn = New TreeNode
            ' Node text is the category name with its product count, for example "Shoes (12)", and
            ' the node value is the category ID. A DBNull count cannot be cast to Integer, so the
            ' exception ends population and Page_Load reports it as a Load (2) error.
            tn.Text = msgRow("Name").ToString + " (" + CType(msgRow("Products_Count"), Integer).ToString + ")"
            tn.Value = msgRow("ID").ToString
            TreeView1.Nodes.Add(tn)

            AddReplies(dt, tn)
        Next
    End Sub

    ''' <summary>
    ''' Loads every category in CategorySortOrder. The DataViews built over this table filter it
    ''' without sorting, so siblings keep this order in the tree and in the dropdowns.
    ''' SqlDataAdapter.Fill opens and closes the connection itself.
    ''' </summary>
    Public Function GetTreeViewData() As DataTable
        Dim r As New System.Configuration.AppSettingsReader
        Dim connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim adapter As New SqlDataAdapter("SELECT * FROM Catalog.Category ORDER BY CategorySortOrder", connection)
        Dim dt As New DataTable
        adapter.Fill(dt)

        Return dt
    End Function

    ''' <summary>
    ''' Root filter: ParentCategory is compared as text against '0', so a root must store exactly
    ''' the string 0 there.
    ''' </summary>
    Public Function GetThreads(ByVal discuss As DataTable) As DataView ' ### Gets all the top-level threads.
        Dim dv As New DataView(discuss)
        dv.RowFilter = "ParentCategory='0'"

        Return dv
    End Function

    ''' <summary>
    ''' Depth-first walk that flattens the tree into cboCategory and cboOtherProduct, with each
    ''' parent followed at once by its indented children. The same ListItem instance is added to
    ''' both lists, so both show identical text, value and order.
    ''' </summary>
    Private Sub AddNodes(ByVal treeNode As TreeNodeCollection)
        For Each nodeItem As TreeNode In treeNode
            Dim listItem As New ListItem()
            listItem.Text = GetSpaces(nodeItem.Depth) + nodeItem.Text
            listItem.Value = nodeItem.Value
            Me.cboCategory.Items.Add(listItem)

            Me.cboOtherProduct.Items.Add(listItem)

            ' Recursion stops at leaves; the node's Depth, not a counter passed down, sets the
            ' indentation of each child.
            If nodeItem.ChildNodes.Count > 0 Then
                AddNodes(nodeItem.ChildNodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds every child of the given node, then recurses into each child, so the whole subtree is
    ''' built from the in-memory table without further queries. Recursion ends when no row names the
    ''' node's ID as its parent, which holds only while the parent links form a tree.
    ''' </summary>
    Public Sub AddReplies(ByVal messages As DataTable, ByVal node As TreeNode)
        Dim rv As DataView = GetReplies(messages, node.Value)
        Dim tn As TreeNode
        Dim r As DataRowView ' ### Represents one row from the DataView.

        ' ### Loop through each reply to this thread and add nodes.
        For Each r In rv
            tn = New TreeNode

            tn.Text = r("Name").ToString + " (" + CType(r("Products_Count"), Integer).ToString + ")"
            tn.Value = r("ID").ToString
            node.ChildNodes.Add(tn)

            '### Look for replies to this reply.
            AddReplies(messages, tn)
        Next
    End Sub

    ''' <summary>
    ''' Child filter: rows whose ParentCategory equals the given ID, quoted as a string literal
    ''' inside the RowFilter expression. For example, ID 5 gives the filter ParentCategory='5'.
    ''' </summary>
    Public Function GetReplies(ByVal messages As DataTable, ByVal messageID As String) As DataView  ' ### Gets replied for any supplied message.
        Dim dv As New DataView(messages)
        dv.RowFilter = "ParentCategory='" & messageID & "'"

        Return dv
    End Function

    ''' <summary>
    ''' Walks up the category chain, one query per level. Each parent other than '0' is appended to
    ''' categoryIDs, and the walk then recurses on that parent. For C3 -&gt; C2 -&gt; C1 -&gt; 0,
    ''' starting from C3 appends C2 and then C1. A Nothing ID is sent as an empty string, which
    ''' matches no row and ends the walk. Each level opens its own connection while the caller's
    ''' reader is still open.
    ''' </summary>
    Private Sub GetCategoryParentIDs(ByVal CategoryID As String)
        Dim sqlConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        sqlConnection.Open()
        Dim sqlCommand As New SqlCommand
        With sqlCommand
            .Connection = sqlConnection
            .CommandText = "SELECT [ParentCategory] FROM [Catalog].[Category] WHERE [ID] = @ID"
            .Parameters.AddWithValue("@ID", If(CategoryID, ""))
            Dim dr As SqlDataReader
            dr = .ExecuteReader()
            While dr.Read()
                ' '0' marks a root, so the walk stops there without recording it.
                If (dr("ParentCategory") <> "0") Then
                    categoryIDs.Add(dr("ParentCategory"))
                    GetCategoryParentIDs(dr("ParentCategory"))
                End If
            End While
            dr.Close()
        End With
        sqlConnection.Close()
    End Sub

#Region "Debug & Error info"
    ''' <summary>
    ''' With Clean the debug label is hidden and emptied; without it the label is only hidden, and
    ''' its text comes back if it is shown again.
    ''' </summary>
    Private Sub msgDeb(ByVal Clean As Boolean)
        If Clean = True Then
            lblDedugInfo.Visible = False
            lblDedugInfo.Text = ""
        Else
            lblDedugInfo.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows a debug line. With Join the line is appended after a line break, keeping earlier
    ''' lines; without it the text is replaced. Either way the text starts with &lt;br/&gt;.
    ''' </summary>
    Private Sub msgDeb(ByVal messageText As String, Optional ByVal Join As Boolean = False)
        lblDedugInfo.Visible = True
        If Join = True Then
            lblDedugInfo.Text += "<br/>" + messageText
        Else
            lblDedugInfo.Text = "<br/>" + messageText
        End If
    End Sub

    ''' <summary>
    ''' Visibility doubles as the "debug text present" flag.
    ''' </summary>
    Private Function ismsgDeb() As Boolean
        Return lblDedugInfo.Visible
    End Function

    ''' <summary>
    ''' Same pattern as msgDeb(Boolean): Clean empties the error text, otherwise only the label is
    ''' hidden.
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
    ''' Replaces any earlier error text instead of appending, so only the last message passed
    ''' through here survives. The validation in SaveProduct and CreateProduct appends to
    ''' lblError.Text directly so that several messages can show at once.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" + messageText + "<br/>"
    End Sub

    ''' <summary>
    ''' The label's visibility is the page-wide error flag: SaveProduct and CreateProduct decide
    ''' whether to redirect by it, and btnAdd_Click and btnClose_Click skip their work while it is
    ''' set.
    ''' </summary>
    Private Function isMsgErr() As Boolean
        Return lblError.Visible
    End Function

#End Region

    ''' <summary>
    ''' Drops the last path segment, for example "C:\site\admin" becomes "C:\site". With MapPath of
    ''' the page's folder, this puts products_pictures beside that folder. A path with no separator
    ''' makes LastIndexOf return -1, and Substring then throws.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        Dim strResult As String
        Dim u As Integer = strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar)
        strResult = strPath.Substring(0, u)
        Return strResult
    End Function

    ''' <summary>
    ''' Turns the numeric ID2 into the product key by padding to seven digits after "IDP": 42 gives
    ''' "IDP0000042". A value of eight or more digits gets no padding, so 12345678 gives
    ''' "IDP12345678". A negative value counts its sign as a digit, so -5 gives "IDP00000-5".
    ''' </summary>
    Protected Function ConvertID(ByVal intValue As Integer) As String
        Dim ReturnIDString As String = "IDP"

        For i As Integer = 1 To 7 - intValue.ToString.Length
            ReturnIDString += "0"
        Next

        ReturnIDString &= intValue
        Return ReturnIDString
    End Function

    ''' <summary>
    ''' Linear search for the item whose value equals the ID. When nothing matches, the current
    ''' selection is left as it was. It works only after AddNodes has filled cboCategory.
    ''' </summary>
    Protected Sub SelectComboCategory(ByVal [ID] As String)
        Try
            For i As Integer = 0 To cboCategory.Items.Count - 1
                If cboCategory.Items(i).Value = [ID] Then
                    cboCategory.SelectedIndex = i
                    Exit For
                End If
            Next
        Catch err As Exception
            msgErr(err.Message + " at SelectComboCategory")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the related-products table through the stored procedure. Each result row supplies
    ''' LinkedProductID as ID and Name, while Price and Currency are always set to 0 and empty. If
    ''' the query fails, the connection is closed, an error is shown, and the rows read so far are
    ''' returned, which may be none.
    ''' </summary>
    Private Function GetRelatedProducts(ByVal ProductID As String) As RelatedProducts.RelatedProductDataTable
        Dim _RelatedProductDataTable As New RelatedProducts.RelatedProductDataTable
        Dim connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            connection.Open()
            Dim SqlCommand As New SqlCommand
            With SqlCommand
                .Connection = connection
                .CommandText = "[Catalog].[sp_GetRelatedProducts]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()

                .Parameters.AddWithValue("@ProductID", ProductID)

                Dim dr As SqlDataReader = .ExecuteReader()
                While dr.Read()
                    Dim _RelatedProductsRow As RelatedProducts.RelatedProductRow = _RelatedProductDataTable.NewRelatedProductRow()

                    _RelatedProductsRow.ID = dr("LinkedProductID")
                    _RelatedProductsRow.Name = dr("Name")
                    _RelatedProductsRow.Price = 0
                    _RelatedProductsRow.Currency = ""
                    _RelatedProductDataTable.Rows.Add(_RelatedProductsRow)
                End While
                dr.Close()
            End With
            connection.Close()
        Catch err As Exception
            connection.Close()
            msgErr(err.Message + " at SelectComboCategory")
        End Try

        Return _RelatedProductDataTable
    End Function

    ''' <summary>
    ''' Chooses the page mode from the query string on first load. No parameters means add mode on
    ''' view 0 with the Insert caption. CategoryID alone means add mode with that category
    ''' preselected. ProductID with cmd means edit mode, with cmd selecting the view. ProductID and
    ''' CategoryID without cmd shows view 5. ProductID alone redirects to show_main. Any other mix,
    ''' such as CategoryID with cmd but no ProductID, or an unknown cmd, matches no branch and
    ''' leaves the defaults set by Page_Load.
    ''' </summary>
    Protected Sub FunctionalPanelView()
        If Page.Request("ProductID") Is Nothing And Page.Request("CategoryID") Is Nothing And Page.Request("cmd") Is Nothing Then
            Me.FunctionalPanel.Visible = False
            Me.MultiViewProduct.ActiveViewIndex = 0
            Me.btnAdd_Edit.Text = Resources.Resource.Admin_Insert
            Me.btnClose.Visible = False
            Return
        End If

        If Page.Request("CategoryID") IsNot Nothing And Page.Request("ProductID") Is Nothing And Page.Request("cmd") Is Nothing Then
            Me.FunctionalPanel.Visible = False
            Me.MultiViewProduct.ActiveViewIndex = 0
            ' The dropdown is already filled here, because Page_Load calls AddNodes before this
            ' method.
            SelectComboCategory(Page.Request("CategoryID"))
            Me.btnAdd_Edit.Text = Resources.Resource.Admin_Insert
            Me.btnClose.Visible = False
            Return
        End If

        If (Page.Request("ProductID") IsNot Nothing And Page.Request("cmd") IsNot Nothing) Then
            Me.FunctionalPanel.Visible = True

            ' cmd maps to view indexes: show_main, show_success and show_saveSuccess use 0,
            ' show_images 1, show_properties 2, show_products 3 and show_price 7. Only the three
            ' view-0 cases reload the product fields.
            Select Case Page.Request("cmd")
                Case "show_main"
                    Me.MultiViewProduct.ActiveViewIndex = 0
                    Me.btnAdd_Edit.Text = Resources.Resource.Admin_Update
                    Me.btnClose.Visible = False
                    LoadProduct(Page.Request("ProductID"))
                    Return
                Case "show_images"
                    Me.MultiViewProduct.ActiveViewIndex = 1
                    Return
                Case "show_properties"
                    Me.MultiViewProduct.ActiveViewIndex = 2
                    Return
                Case "show_products"
                    Me.MultiViewProduct.ActiveViewIndex = 3
                    Return
                ' CreateProduct redirects here after an insert, so the new product opens for
                ' editing with the "added" notice.
                Case "show_success"
                    Me.MultiViewProduct.ActiveViewIndex = 0
                    Me.btnAdd_Edit.Text = Resources.Resource.Admin_Update
                    Me.btnClose.Visible = False
                    LoadProduct(Page.Request("ProductID"))
                    lblChangeInfo.Text = Resources.Resource.Admin_m_Product_Added
                    Return
                ' SaveProduct redirects here after an update; the reload shows the values as
                ' stored, with the "saved" notice.
                Case "show_saveSuccess"
                    Me.MultiViewProduct.ActiveViewIndex = 0
                    Me.btnAdd_Edit.Text = Resources.Resource.Admin_Update
                    Me.btnClose.Visible = False
                    LoadProduct(Page.Request("ProductID"))
                    lblChangeInfo.Text = Resources.Resource.Admin_m_Product_Saved
                    Return
                Case "show_price"
                    Me.MultiViewProduct.ActiveViewIndex = 7
                    Return
            End Select
        End If

        If (Page.Request("ProductID") IsNot Nothing And Page.Request("CategoryID") IsNot Nothing And Page.Request("cmd") Is Nothing) Then
            Me.MultiViewProduct.ActiveViewIndex = 5
            Return
        End If

        If (Page.Request("ProductID") IsNot Nothing And Page.Request("CategoryID") Is Nothing And Page.Request("cmd") Is Nothing) Then
            ' Normalises a bare ProductID link into the main edit view. Response.Redirect ends the
            ' response, so the Return after it is never reached.
            Page.Response.Redirect("m_Product.aspx?ProductID=" & Page.Request("ProductID") & "&cmd=show_main")
            Return
        End If

    End Sub

    ''' <summary>
    ''' Sends the browser to the same page with a new cmd, keeping whichever of ProductID and
    ''' CategoryID are present. For example, ProductID=IDP0000042&amp;cmd=show_main plus the Photos
    ''' link gives ProductID=IDP0000042&amp;cmd=show_images. The three conditions exclude one
    ''' another, and Redirect ends the response after the first match. With neither ID present
    ''' nothing happens, and the postback just re-renders.
    ''' </summary>
    Protected Overloads Sub FunctionalRedirect(ByVal cmd As String)
        If (Page.Request("ProductID") IsNot Nothing And Page.Request("CategoryID") IsNot Nothing) Then
            Page.Response.Redirect("m_Product.aspx?ProductID=" & Page.Request("ProductID") & "&CategoryID=" & Page.Request("CategoryID") & "&cmd=" & cmd)
        End If

        If (Page.Request("ProductID") IsNot Nothing And Page.Request("CategoryID") Is Nothing) Then
            Page.Response.Redirect("m_Product.aspx?ProductID=" & Page.Request("ProductID") & "&cmd=" & cmd)
        End If

        If (Page.Request("CategoryID") IsNot Nothing And Page.Request("ProductID") Is Nothing) Then
            Page.Response.Redirect("m_Product.aspx?CategoryID=" & Page.Request("CategoryID") & "&cmd=" & cmd)
        End If
    End Sub

    ''' <summary>
    ''' Each tab link maps to one cmd value understood by both FunctionalPanelView and the tab
    ''' highlighting in Page_Load.
    ''' </summary>
    Protected Sub lnkMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkMain.Click
        FunctionalRedirect("show_main")
    End Sub

    Protected Sub lnkPhotos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkPhotos.Click
        FunctionalRedirect("show_images")
    End Sub

    Protected Sub lnkProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkProperties.Click
        FunctionalRedirect("show_properties")
    End Sub

    Protected Sub lnkOtherProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkOtherProducts.Click
        FunctionalRedirect("show_products")
    End Sub

    ''' <summary>
    ''' Runs in three separate Try stages so a failure in one still lets the later ones run. The
    ''' first stage highlights the tab for cmd. The second sets grid paging, handles the session
    ''' error signal and applies the admin check. The third fills the category controls on first
    ''' load and rebinds the related products on every request. Click and row-command handlers run
    ''' after this method, so they see the intItem and error state set here.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Select Case Page.Request("cmd")
                Case "show_main"
                    lnkMain.CssClass = "Link_selected"
                    lnkProperties.CssClass = "Link"
                    lnkPhotos.CssClass = "Link"
                    lnkOtherProducts.CssClass = "Link"
                Case "show_properties"
                    lnkMain.CssClass = "Link"
                    lnkProperties.CssClass = "Link_selected"
                    lnkPhotos.CssClass = "Link"
                    lnkOtherProducts.CssClass = "Link"
                Case "show_products"
                    lnkMain.CssClass = "Link"
                    lnkProperties.CssClass = "Link"
                    lnkPhotos.CssClass = "Link"
                    lnkOtherProducts.CssClass = "Link_selected"
                Case "show_images"
                    lnkMain.CssClass = "Link"
                    lnkProperties.CssClass = "Link"
                    lnkPhotos.CssClass = "Link_selected"
                    lnkOtherProducts.CssClass = "Link"

                    ' Fills the URL box only while it is empty, so a value the user typed and
                    ' posted back is not overwritten. GetURLMainPhoto returns a single space for
                    ' non-URL photos, which also counts as filled on later postbacks.
                    If txtImageURL.Text = "" Then
                        txtImageURL.Text = GetURLMainPhoto(Page.Request("ProductID"))
                    End If

                ' The price view highlights none of the four tabs.
                Case "show_price"
                    lnkMain.CssClass = "Link"
                    lnkProperties.CssClass = "Link"
                    lnkPhotos.CssClass = "Link"
                    lnkOtherProducts.CssClass = "Link"

                Case "show_success"
                    lnkMain.CssClass = "Link_selected"
                    lnkProperties.CssClass = "Link"
                    lnkPhotos.CssClass = "Link"
                    lnkOtherProducts.CssClass = "Link"

                Case "show_saveSuccess"
                    lnkMain.CssClass = "Link_selected"
                    lnkProperties.CssClass = "Link"
                    lnkPhotos.CssClass = "Link"
                    lnkOtherProducts.CssClass = "Link"

            End Select
        Catch err As Exception
            msgErr(err.Message + " at Load (0)")
        End Try

        Try
            GridView2.PageSize = clsSettings.GetPageSize()
            GridViewOtherProducts.PageSize = clsSettings.GetPageSize()

            ' When the session flag is set, a startup script sends the opener window to err.aspx
            ' under the client folder and closes this window. This assumes the page was opened as
            ' a popup.
            If Session("errOnAsax") = True Then
                Dim csname As String = "Close_window"
                Dim cstype As Type = Me.GetType()
                Dim cs As ClientScriptManager = Page.ClientScript

                Dim cstext As New System.Text.StringBuilder()
                cstext.Append("<script type='text/javascript' language='javascript'> ")
                cstext.Append("window.opener.location = '../" & Session("ClientFolder") & "err.aspx'; ")
                cstext.Append("self.close(); ")
                cstext.Append("<" + "/script>")
                cs.RegisterClientScriptBlock(cstype, csname, cstext.ToString())
            End If

            ' In debug sessions the admin check is skipped entirely; otherwise an IsAdmin value
            ' that compares equal to "False" sends the user to AccessDenied.aspx under the client
            ' folder.
            If Session("isDebug") = True Then

            Else
                If Session("IsAdmin") = "False" Then
                    Response.Redirect("../" & Session("ClientFolder") & "AccessDenied.aspx")
                End If
            End If

        Catch err As Exception
            msgErr(err.Message + " at Load (1)")
        End Try

        Try
            Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_m_NewsView_SubHeader
            ' Clears the error label at the start of every request. Visibility would otherwise be
            ' restored from view state, and btnAdd_Click and btnClose_Click, which run after
            ' Page_Load, would be blocked by a message from an earlier request.
            msgErr(True)

            ' On postbacks the dropdown items and tree come back from view state, so rebuilding
            ' them here would duplicate every entry.
            If Not Page.IsPostBack Then
                PopulateNodes()
                AddNodes(Me.TreeView1.Nodes)
                If cboCategory.Items.Count > 0 Then
                    ' Default selection; FunctionalPanelView, which runs next, may replace it
                    ' through SelectComboCategory or LoadProduct.
                    cboCategory.SelectedIndex = 0
                End If

                cboOtherProduct.Text = Resources.Resource.Admin_m_Product_ChoiseCategory

                FunctionalPanelView()
            End If

            ' Rebound on every request with a ProductID, so the list reflects links added or
            ' removed by the handlers later in the same request only after those handlers rebind
            ' it again.
            If Page.Request("ProductID") IsNot Nothing Then
                DataListRelatedProducts.DataSource = GetRelatedProducts(Page.Request("ProductID"))
                DataListRelatedProducts.DataBind()
            End If

            If Page.Request("cmd") = "show_images" Then
                ' intItem is not kept between requests, so it is recomputed here for the images
                ' view before GridView2_RowCommand can compare against it.
                intItem = GetIntItem(Page.Request("ProductID"))
            End If

        Catch err As Exception
            msgErr(err.Message + " at Load (2)")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored main photo only when it is an external address containing "http". An
    ''' uploaded file name such as "12_small.jpg", or a DBNull value, gives a single space instead.
    ''' The space keeps the text box non-empty, so Page_Load does not look the photo up again on
    ''' later postbacks. When the query throws, the message is shown and the empty string is
    ''' returned.
    ''' </summary>
    Private Function GetURLMainPhoto(ByVal strProductID As String) As String
        Dim strURL As String = ""
        Dim sqlConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            sqlConnection.Open()
            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .Connection = sqlConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetProductMainPhotoByProductID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", strProductID)

                ' The procedure runs twice: once to test for DBNull and once to read the value.
                If .ExecuteScalar() IsNot System.DBNull.Value Then
                    strURL = .ExecuteScalar()
                    If strURL.Contains("http") = False Then
                        strURL = " "
                    End If
                Else
                    strURL = " "
                End If
            End With
        Catch err As Exception
            msgErr(err.Message + " at GetIntItem")
        End Try

        sqlConnection.Close()
        Return strURL
    End Function

    ''' <summary>
    ''' Extracts the numeric prefix of the main photo name. "12_small.jpg" has its underscore at
    ''' index 2, so Substring(0, 2) gives "12", which parses to 12. Values containing "http", names
    ''' without an underscore, names starting with one, and DBNull all give 0. A non-numeric prefix
    ''' such as "ab_small.jpg" makes CInt throw; the message is shown and the result stays at its
    ''' default of 0.
    ''' </summary>
    Protected Function GetIntItem(ByVal Id As String) As Integer
        Dim strResult As Integer
        Dim sqlConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            sqlConnection.Open()
            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .Connection = sqlConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetProductMainPhotoByProductID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", Id)

                If .ExecuteScalar() IsNot System.DBNull.Value Then
                    Dim strTemp As String = .ExecuteScalar()
                    If strTemp.Contains("http") = True Then
                        strResult = 0
                    ElseIf strTemp.IndexOf("_") > 0 Then
                        strResult = CInt(strTemp.Substring(0, strTemp.IndexOf("_")))
                    Else
                        strResult = 0
                    End If
                Else
                    strResult = 0
                End If
            End With
        Catch err As Exception
            msgErr(err.Message + " at GetIntItem")
        End Try

        sqlConnection.Close()
        Return strResult
    End Function

    ''' <summary>
    ''' With no cmd the page is in add mode and creates a product. With cmd=show_main and a
    ''' ProductID it saves that product. Any other cmd makes the button do nothing. Any error
    ''' already shown in this request blocks both paths.
    ''' </summary>
    Protected Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd_Edit.Click
        If Page.Request("cmd") Is Nothing Then
            '## Create product
            If lblError.Visible Then
                Return
            End If

            CreateProduct()
        Else
            '### Save product if cmd=show_main
            If Page.Request("cmd") = "show_main" Then

                If Page.Request("ProductID") IsNot Nothing And lblError.Visible = False Then
                    SaveProduct(Page.Request("ProductID"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the form, then on one connection updates the product row, syncs special-offer
    ''' membership with the checkbox, and updates the product's offer in list 6. It recalculates
    ''' counts if the category or the enabled flag changed, and finally redirects to
    ''' show_saveSuccess. Any validation failure returns before the database is touched, and any
    ''' exception leaves the user on the form with the message.
    ''' </summary>
    Protected Sub SaveProduct(ByVal strProductID As String)
        msgErr(True)

        ' msgErr replaces the label text and the price check then appends, so both can show. An
        ' empty name with price "abc" gives "<br/>{no name}<br/>{no price}<br/>".
        If txtName.Text = "" Then
            msgErr(Resources.Resource.Admin_m_Product_NoName)
        End If

        ' Price must be numeric and round to zero or more. CInt rounds, so "12.7" passes as 13,
        ' and "-0.4" rounds to 0 and passes as well. AndAlso keeps CInt from running on
        ' non-numeric text. The original text, not the rounded value, is what goes to the offer
        ' update.
        If (txtPrice.Text = "") Or Not (IsNumeric(txtPrice.Text) AndAlso CInt(txtPrice.Text) >= 0) Then
            lblError.Visible = True
            lblError.Text += Resources.Resource.Admin_m_Product_NoPrice & "<br/>"
        End If

        ' Unlike price, a bad or empty amount is not an error and is quietly replaced by 0.
        If (txtAmount.Text = "") Or Not (IsNumeric(txtAmount.Text) AndAlso CInt(txtAmount.Text) >= 0) Then
            txtAmount.Text = "0"
        End If

        If (txtUnit.Text = "") Then
            txtUnit.Text = Resources.Resource.Admin_m_Product_Pieces
        End If

        If lblError.Visible = True Then
            Return
        End If

        Dim Connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim SqlCommand As New SqlCommand
        Try
            With SqlCommand
                .Connection = Connection
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_UpdateProduct_A]"
                .Parameters.Clear()
                Connection.Open()
                .Parameters.AddWithValue("@ID", strProductID)

                .Parameters.AddWithValue("@ParentCategory", cboCategory.SelectedValue)

                .Parameters.AddWithValue("@Name", txtName.Text)

                ' The product row always gets this fixed unit text; the unit typed in txtUnit is
                ' written only to the offer row further down.
                .Parameters.AddWithValue("@Unit", "шт.")

                ' Discount: empty or non-numeric text becomes 0, and numeric text is rounded by
                ' CInt, so "12.4" is stored as 12.
                If (txtDiscount.Text = "") Then
                    .Parameters.AddWithValue("@Discount", 0)
                Else
                    If Not IsNumeric(txtDiscount.Text) Then
                        .Parameters.AddWithValue("@Discount", 0)
                    Else
                        .Parameters.AddWithValue("@Discount", CInt(txtDiscount.Text))
                    End If
                End If

                If (txtPrice1.Text = "") Then
                    .Parameters.AddWithValue("@ShippingPrice", 0)
                Else
                    If Not IsNumeric(txtPrice1.Text) Then
                        .Parameters.AddWithValue("@ShippingPrice", 0)
                    Else
                        ' Shipping price is the typed amount multiplied by the value of the
                        ' selected DropDownList1 item, then rounded into an Integer. For example,
                        ' "1.5" with an item value of "10" stores 15. LoadProduct later shows the
                        ' stored integer itself in txtPrice1.
                        Dim price1 As Integer = Convert.ToDecimal(txtPrice1.Text) * DropDownList1.SelectedItem.Value
                        .Parameters.AddWithValue("@ShippingPrice", price1)
                    End If
                End If

                ' Weight is passed as the typed text when numeric, and as DBNull when empty or
                ' non-numeric.
                If (txtWeight.Text = "") Then
                    .Parameters.AddWithValue("@Weight", System.DBNull.Value)
                Else
                    If Not IsNumeric(txtWeight.Text) Then
                        .Parameters.AddWithValue("@Weight", System.DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@Weight", txtWeight.Text)
                    End If
                End If

                If txtSize.Text = "" Then
                    .Parameters.AddWithValue("@Size", System.DBNull.Value)
                Else
                    .Parameters.AddWithValue("@Size", txtSize.Text)
                End If

                .Parameters.AddWithValue("@IsFreeShipping", False)

                ' An empty editor is stored as DBNull rather than an empty string, which is the
                ' form LoadProduct turns back into an empty editor.
                If (FKBriefDescription.Value <> "") Then
                    .Parameters.AddWithValue("@BriefDescription", FKBriefDescription.Value)
                Else
                    .Parameters.AddWithValue("@BriefDescription", System.DBNull.Value)
                End If

                If (FKDescription.Value <> "") Then
                    .Parameters.AddWithValue("@Description", FKDescription.Value)
                Else
                    .Parameters.AddWithValue("@Description", System.DBNull.Value)
                End If

                .Parameters.AddWithValue("@EnabledRatio", chkEnabledRatio.Checked)

                .Parameters.AddWithValue("@ShowRatio", chkShowRatio.Checked)

                .Parameters.AddWithValue("@Enabled", chkEnabled.Checked)

                If txtSortOrder.Text = "" Then
                    .Parameters.AddWithValue("@SortOrder", 0)
                Else
                    If Not IsNumeric(txtSortOrder.Text) Then
                        .Parameters.AddWithValue("@SortOrder", 0)
                    Else
                        .Parameters.AddWithValue("@SortOrder", CInt(txtSortOrder.Text))
                    End If
                End If

                ' The same command and open connection are reused for the offer update below,
                ' which is why Parameters.Clear is called before refilling.
                .ExecuteNonQuery()

                ' Membership is found by scanning every special offer for this product ID. Checked
                ' and absent inserts it with -1; unchecked and present deletes it. Matching states
                ' change nothing, so repeated saves neither duplicate nor fail.
                Dim specialOfferExists As Boolean = False
                Dim SpecOfferDataTable As New SpecialOffer.SpecialOfferDataTable
                SpecOfferDataTable = SQLData.GetSpecialOffers()
                For Each _SpecOfferRow As SpecialOffer.SpecialOfferRow In SpecOfferDataTable
                    If (_SpecOfferRow.ProductID = strProductID) Then
                        specialOfferExists = True
                        Exit For
                    End If
                Next
                If (chkSpecOffer.Checked) Then
                    If (specialOfferExists = False) Then
                        SQLData.InsertSpecialOffer(strProductID, -1)
                    End If
                Else
                    If (specialOfferExists = True) Then
                        SQLData.DeleteProductFromSpecialOffer(strProductID)
                    End If
                End If

                ' Offer list 6 is hard-coded, so amount, price and unit are only ever read and
                ' written for that one list, and the currency text is fixed.
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_UpdateOffer]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@OfferListID", 6)
                .Parameters.AddWithValue("@ProductID", strProductID)
                .Parameters.AddWithValue("@Amount", txtAmount.Text)
                .Parameters.AddWithValue("@Price", txtPrice.Text)
                .Parameters.AddWithValue("@Unit", txtUnit.Text)
                .Parameters.AddWithValue("@Currency", "Руб.")
                .ExecuteNonQuery()
                Connection.Close()
            End With
            ' Counts are recalculated only when the category or enabled checkbox raised a change
            ' event in this same postback.
            If Me.isCetagoryChange Then
                Dim recalculateProductCounts As New ProductCounter()
                recalculateProductCounts.RecalculateProductCounts()
            End If
        Catch err As Exception
            Connection.Close()
            msgErr(err.Message + " at SaveProduct")
        End Try

        ' Redirects only when no error was raised. The show_saveSuccess redirect reloads the
        ' stored values and shows the saved notice; on error the form stays as typed.
        If isMsgErr() Then

        Else
            FunctionalRedirect("show_saveSuccess")
        End If
    End Sub

    ''' <summary>
    ''' Copies one product row into the form, then the special-offer flag, then the price, amount
    ''' and unit from offer list 6. Text fields fall back to empty on DBNull, and the sort order
    ''' falls back to "0". The checkboxes are left unchanged on DBNull. If several rows come back,
    ''' the last one wins. The Finally closes the connection again, which SqlConnection allows.
    ''' </summary>
    Protected Sub LoadProduct(ByVal strProductID As String)
        Dim Connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim SqlCommand As New SqlCommand
        Try
            With SqlCommand
                .Connection = Connection
                Connection.Open()

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetProductInfoByID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", strProductID)

                Dim dr As SqlDataReader

                dr = .ExecuteReader()

                While dr.Read()
                    '## Краткое описание
                    If dr("BriefDescription") IsNot DBNull.Value Then
                        FKBriefDescription.Value = dr("BriefDescription")
                    Else
                        FKBriefDescription.Value = ""
                    End If
                    '## Описание
                    If dr("Description") IsNot DBNull.Value Then
                        FKDescription.Value = dr("Description")
                    Else
                        FKDescription.Value = ""
                    End If
                    '## Категория
                    If dr("ParentCategory") IsNot DBNull.Value Then
                        ' The category is selected only if it exists among the dropdown items
                        ' built earlier in Page_Load; otherwise the default selection stays.
                        SelectComboCategory(dr("ParentCategory"))
                    End If
                    '## Название товара
                    If dr("Name") IsNot DBNull.Value Then
                        txtName.Text = dr("Name")
                    Else
                        txtName.Text = ""
                    End If
                    '## Скидка
                    If dr("Discount") IsNot DBNull.Value Then
                        txtDiscount.Text = dr("Discount")
                    Else
                        txtDiscount.Text = ""
                    End If
                    '## Цена доставки
                    If dr("ShippingPrice") IsNot DBNull.Value Then
                        ' Shown as a whole number, so a stored 250 appears as "250" and 0 appears
                        ' as "0", the last format digit being a forced zero.
                        txtPrice1.Text = Format(CInt(dr("ShippingPrice")), "####0")
                    Else
                        txtPrice1.Text = ""
                    End If
                    '## Вес
                    If dr("Weight") IsNot DBNull.Value Then
                        txtWeight.Text = dr("Weight")
                    Else
                        txtWeight.Text = ""
                    End If
                    '## Размер
                    If dr("Size") IsNot DBNull.Value Then
                        txtSize.Text = dr("Size")
                    Else
                        txtSize.Text = ""
                    End If
                    '## Статистика просмотров Рейтинг Отзывов
                    If dr("ShowRatio") IsNot DBNull.Value Then
                        chkShowRatio.Checked = dr("ShowRatio")
                    End If

                    If dr("EnabledRatio") IsNot DBNull.Value Then
                        chkEnabledRatio.Checked = dr("EnabledRatio")
                    End If

                    '## Товар доступен
                    If dr("Enabled") IsNot DBNull.Value Then
                        chkEnabled.Checked = dr("Enabled")
                    End If
                    '## Сортировка
                    If dr("SortOrder") IsNot DBNull.Value Then
                        txtSortOrder.Text = CInt(dr("SortOrder"))
                    Else
                        txtSortOrder.Text = "0"
                    End If
                End While

                ' The first reader must be closed before the offer query, because the connection
                ' can run only one open reader at a time.
                dr.Close()

                Dim SpecOfferDataTable2 As New SpecialOffer.SpecialOfferDataTable
                SpecOfferDataTable2 = SQLData.GetSpecialOffers()
                ' Clears the checkbox for each non-matching row until a match sets it and stops.
                ' When there are no special offers at all, the loop never runs and the checkbox
                ' keeps its markup or view-state value.
                For Each _SpecOfferRow As SpecialOffer.SpecialOfferRow In SpecOfferDataTable2
                    If (_SpecOfferRow.ProductID = strProductID) Then
                        chkSpecOffer.Checked = True
                        Exit For
                    Else
                        chkSpecOffer.Checked = False
                    End If
                Next

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetOfferInfo]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", strProductID)
                .Parameters.AddWithValue("@OfferListID", 6)

                dr = Nothing
                dr = .ExecuteReader()

                While dr.Read()
                    ' Price is shown with two decimals, so 1500 becomes "1500.00", using the
                    ' current culture's separator.
                    txtPrice.Text = Format(dr("Price"), "####0.00")
                    txtAmount.Text = dr("Amount")
                    txtUnit.Text = dr("Unit")
                End While

                dr.Close()
                Connection.Close()
            End With

        Catch err As Exception
            Connection.Close()
            msgErr(err.Message + " at LoadProduct ")
        Finally
            Connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Creates a product in stages on one connection. A row is first inserted under the fixed key
    ''' 'TEMP', and its generated ID2 is read back and turned into the real key by ConvertID. The
    ''' special offer and the list 6 offer are then added under that key. On success, counts are
    ''' recalculated and the browser is sent to show_success with the new ID. The trial-limit check
    ''' blocks everything when it reports the limit reached.
    ''' </summary>
    Protected Sub CreateProduct()
        If LanvoLin.TrialLimit.isProductTrialLimitOver() Then
            lblError.Visible = True
            lblError.Text = "Вы не можете добавлять больше продуктов. Приобретите полную версию.<br/>"
        Else
            ' Only the text is reset here; Page_Load has already hidden the label, and the checks
            ' below append so that all failures show together.
            lblError.Text = ""

            If txtName.Text = "" Then
                lblError.Visible = True
                lblError.Text += Resources.Resource.Admin_m_Product_NoName & "<br/>"
            End If

            ' Typed dots become the culture's decimal separator, so "12.50" reads as "12,50" under
            ' a comma culture and passes IsNumeric; under a dot culture it is unchanged. The
            ' converted text is also what is stored as the offer price.
            txtPrice.Text = txtPrice.Text.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            If (txtPrice.Text = "") Or Not (IsNumeric(txtPrice.Text) AndAlso CInt(txtPrice.Text) >= 0) Then
                lblError.Visible = True
                lblError.Text += Resources.Resource.Admin_m_Product_NoPrice & "<br/>"
            End If

            ' Despite its name, this holds the numeric ID2 of the new row; ConvertID turns it into
            ' the string key.
            Dim strProductID As Integer

            If (txtAmount.Text = "") Or Not (IsNumeric(txtAmount.Text) AndAlso CInt(txtAmount.Text) >= 0) Then
                txtAmount.Text = "0"
            End If

            If (txtUnit.Text = "") Then
                txtUnit.Text = Resources.Resource.Admin_m_Product_Pieces
            End If

            If lblError.Visible = True Then
                Return
            End If

            Dim Connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim SqlCommand As New SqlCommand
            Try
                With SqlCommand
                    .Connection = Connection
                    Connection.Open()

                    .CommandType = CommandType.Text
                    ' Removes a 'TEMP' row left by an earlier creation that failed before its
                    ' rename, so the insert below does not meet an existing row with that key.
                    .CommandText = "DELETE FROM [Catalog].[Product] WHERE (ID = 'TEMP');"
                    .ExecuteNonQuery()

                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_InsertProduct]"
                    .Parameters.Clear()

                    .Parameters.AddWithValue("@ID", "TEMP")

                    .Parameters.AddWithValue("@ParentCategory", cboCategory.SelectedValue)

                    .Parameters.AddWithValue("@Name", txtName.Text)

                    ' A new product starts with no main photo; one is set later on the photos
                    ' view.
                    .Parameters.AddWithValue("@Photo", System.DBNull.Value)

                    .Parameters.AddWithValue("@Unit", "шт.")

                    If (txtDiscount.Text = "") Then
                        .Parameters.AddWithValue("@Discount", 0)
                    Else
                        If Not IsNumeric(txtDiscount.Text) Then
                            .Parameters.AddWithValue("@Discount", 0)
                        Else
                            ' Numeric discount text is passed as typed here, whereas SaveProduct
                            ' rounds it with CInt first.
                            .Parameters.AddWithValue("@Discount", txtDiscount.Text)
                        End If
                    End If

                    If (txtPrice1.Text = "") Then
                        .Parameters.AddWithValue("@ShippingPrice", 0)
                    Else
                        ' Shipping price is passed as typed, without the DropDownList1 multiplier
                        ' that SaveProduct applies.
                        .Parameters.AddWithValue("@ShippingPrice", txtPrice1.Text)
                    End If

                    If (txtWeight.Text = "") Then
                        .Parameters.AddWithValue("@Weight", System.DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@Weight", txtWeight.Text)
                    End If

                    If (txtSize.Text = "") Then
                        .Parameters.AddWithValue("@Size", System.DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@Size", txtSize.Text)
                    End If

                    .Parameters.AddWithValue("@IsFreeShipping", False)

                    If txtSortOrder.Text = "" Then
                        .Parameters.AddWithValue("@SortOrder", 0)
                    Else
                        If Not IsNumeric(txtSortOrder.Text) Then
                            .Parameters.AddWithValue("@SortOrder", 0)
                        Else
                            .Parameters.AddWithValue("@SortOrder", txtSortOrder.Text)
                        End If
                    End If

                    ' Ratio and items sold start at zero for every new product.
                    .Parameters.AddWithValue("@Ratio", 0)
                    .Parameters.AddWithValue("@ItemsSold", 0)
                    .Parameters.AddWithValue("@ShowRatio", chkShowRatio.Checked)

                    .Parameters.AddWithValue("@EnabledRatio", chkEnabledRatio.Checked)

                    If (FKBriefDescription.Value <> "") Then
                        .Parameters.AddWithValue("@BriefDescription", FKBriefDescription.Value)
                    Else
                        .Parameters.AddWithValue("@BriefDescription", System.DBNull.Value)
                    End If

                    If (FKDescription.Value <> "") Then
                        .Parameters.AddWithValue("@Description", FKDescription.Value)
                    Else
                        .Parameters.AddWithValue("@Description", System.DBNull.Value)
                    End If

                    .Parameters.AddWithValue("@Enabled", chkEnabled.Checked)

                    .ExecuteNonQuery()

                    .CommandType = CommandType.Text
                    .CommandText = "SELECT COUNT(ID2) FROM [Catalog].[Product] WHERE (ID = 'TEMP');"

                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [ID2] FROM [Catalog].[Product] WHERE (ID = 'TEMP');"
                    ' Reads the ID2 value generated for the 'TEMP' row; it becomes both the suffix
                    ' of the real key and the link for the offer rows.
                    strProductID = .ExecuteScalar()

                    .CommandType = CommandType.Text
                    ' Renames the temporary row to its real key: ID2 42 makes the row's ID
                    ' 'IDP0000042'. The value placed in the SQL text is built only from the fixed
                    ' prefix and digits.
                    .CommandText = "UPDATE [Catalog].[Product] SET [ID] = '" & ConvertID(strProductID) & "' WHERE (ID = 'TEMP');"
                    .ExecuteNonQuery()

                    ' Special-offer membership for a new product is written directly with sort
                    ' order 0, while SaveProduct goes through SQLData.
                    If (chkSpecOffer.Checked) Then
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Catalog].[sp_InsertSpecialOffer]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ProductID", ConvertID(strProductID))
                        .Parameters.AddWithValue("@SortOrder", 0)
                        .ExecuteNonQuery()
                    End If

                    ' Every new product gets one offer in list 6 with no shop, carrying the
                    ' validated amount, price and unit and the fixed currency text.
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_InsertOffer]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@OfferListID", 6)
                    .Parameters.AddWithValue("@ProductID", ConvertID(strProductID))
                    .Parameters.AddWithValue("@ShopID", System.DBNull.Value)
                    .Parameters.AddWithValue("@Amount", txtAmount.Text)
                    .Parameters.AddWithValue("@Price", txtPrice.Text)
                    .Parameters.AddWithValue("@Unit", txtUnit.Text)
                    .Parameters.AddWithValue("@Currency", "Руб.")
                    .ExecuteNonQuery()

                End With
                Connection.Close()
            Catch err As Exception
                msgErr(err.Message + " at CreateProduct <br/>")
            Finally
                Connection.Close()
            End Try


            ' The redirect carries the chosen category and the new key with cmd=show_success.
            ' FunctionalPanelView then opens the product in edit mode with the "added" notice.
            If (isMsgErr()) Then
            Else
                Dim recalculateProductCounts As New ProductCounter()
                recalculateProductCounts.RecalculateProductCounts()
                Page.Response.Redirect("m_Product.aspx?CategoryID=" + cboCategory.SelectedValue + "&ProductID=" + ConvertID(strProductID) + "&cmd=show_success")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds an uploaded photo in two steps. First, on one connection, it inserts the photo row,
    ''' reads back the photo number that names the files, and makes this photo the main one if the
    ''' product has no usable main photo. Then it decodes the upload and writes four files named
    ''' after that number: big at the original size, and middle, small and xsmall at sizes from app
    ''' settings. Without a file or a ProductID nothing happens.
    ''' </summary>
    Protected Sub btnAddImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddImage.Click
        If (Me.FileUpload3.FileName = "" Or Page.Request("ProductID") Is Nothing) Then

        Else
            '### firstStep cписок картинок
            Dim strPhotoNameFromDB As String = ""
            Dim sqlConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCommand As New SqlCommand

            Try
                sqlConnection.Open()
                With sqlCommand
                    .Connection = sqlConnection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_InsertCatalogProductPhoto]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))

                    If (txtPhotoDescription.Text <> "") Then
                        .Parameters.AddWithValue("@Description", txtPhotoDescription.Text)
                    Else
                        .Parameters.AddWithValue("@Description", System.DBNull.Value)
                    End If

                    .ExecuteNonQuery()

                    .CommandText = "[Catalog].[sp_GetProductsByCategory]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))
                    ' The scalar from this procedure is the new photo number. If it returns 57,
                    ' the files become 57_big.jpg, 57_middle.jpg, 57_small.jpg and 57_xsmall.jpg.
                    strPhotoNameFromDB = CStr(.ExecuteScalar())

                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_GetProductMainPhotoByProductID]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", Page.Request("ProductID"))

                    Dim strTemphelper As String

                    ' Checks whether the current main photo is usable. "12_small.jpg" sets intItem
                    ' to 12 and leaves it in place. A value with no underscore past the first
                    ' character is cleared to DBNull and sets intItem to 0, as does a DBNull main
                    ' photo.
                    If .ExecuteScalar() IsNot System.DBNull.Value Then
                        strTemphelper = .ExecuteScalar()
                        If strTemphelper.IndexOf("_") > 0 Then
                            intItem = CInt(strTemphelper.Substring(0, strTemphelper.IndexOf("_")))
                        Else
                            intItem = 0
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = "[Catalog].[sp_UpdateCatalogPhoto]"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@ID", Page.Request("ProductID"))
                            .Parameters.AddWithValue("@Photo", System.DBNull.Value)
                            Try
                                .ExecuteNonQuery()
                            Catch err As Exception
                                msgErr(err.Message + " at tryCorrectImageError")
                            End Try
                        End If
                    Else
                        intItem = 0
                    End If

                    ' With no usable main photo, the new upload becomes the main one as
                    ' "<number>_small.jpg", for example "57_small.jpg".
                    If intItem = 0 Then
                        intItem = CInt(strPhotoNameFromDB)

                        Try
                            .Connection = sqlConnection
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = "[Catalog].[sp_UpdateCatalogPhoto]"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@ID", Page.Request("ProductID"))
                            .Parameters.AddWithValue("@Photo", intItem & "_small.jpg")
                            .ExecuteNonQuery()
                        Catch err As Exception
                            msgErr(err.Message + " at UpdateCatalogPhoto")
                        End Try
                    End If

                End With

                sqlConnection.Close()
            Catch err As Exception
                sqlConnection.Close()
                msgErr(err.Message + " at FirstStepImage")
                ' A database failure stops the upload before any file is written.
                Return
            End Try

            '### secondStep 
            Dim r As New System.Configuration.AppSettingsReader
            Dim ih As Integer = 0
            Dim iw As Integer = 0
            ' Files go to products_pictures in the parent of the page's folder, the same place
            ' DeleteImage removes them from.
            Dim path As String = SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\"
            Dim nameFile As String = ""
            Dim objImg As System.Drawing.Image
            Try
                ' Data that is not a readable image stops here with a message. By then the photo
                ' row, and possibly the main-photo update, have already been written.
                objImg = System.Drawing.Image.FromStream(Me.FileUpload3.FileContent)
            Catch err As Exception
                msgErr(err.Message + " at Uploadimage")
                Return
            End Try

            iw = objImg.Width
            ih = objImg.Height

            'Save big image
            Dim bmp As Bitmap = Nothing
            Dim g As Graphics = Nothing
            ' The big copy keeps the uploaded width and height and is redrawn onto a fresh bitmap.
            nameFile = strPhotoNameFromDB + "_big.jpg"

            Try
                bmp = New Bitmap(iw, ih)
                bmp.MakeTransparent()
                g = Graphics.FromImage(bmp)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.DrawImage(objImg, 0, 0, iw, ih)
                g.Flush()
                Using fs1 As New System.IO.FileStream(path + nameFile, System.IO.FileMode.Create)
                    ' Saved in the upload's own format, so a PNG upload is written as PNG data
                    ' even though the file name ends in .jpg.
                    bmp.Save(fs1, objImg.RawFormat)
                End Using
            Catch err As Exception
                msgErr(err.Message + " at _big")
            Finally
                If g IsNot Nothing Then g.Dispose()
                If bmp IsNot Nothing Then bmp.Dispose()
            End Try

            ' For uploads taller than wide, each size's two setting keys are read crosswise:
            ' "middleImageWight" goes to height and "middleImageHeight" to width. With settings
            ' 300 and 200 a wide photo becomes 300×200 and a tall one 200×300. Every copy is
            ' stretched to exactly those dimensions, with no aspect-ratio fit. Square uploads take
            ' the Else branch.
            If (objImg.Height > objImg.Width) Then
                'For middle
                ih = CInt(r.GetValue("middleImageWight", GetType(System.Int32)))
                iw = CInt(r.GetValue("middleImageHeight", GetType(System.Int32)))
                nameFile = strPhotoNameFromDB + "_middle.jpg"
                Try
                    ' Each size has its own Try, so a failure in one size is reported and the
                    ' remaining sizes are still written.
                    Dim bmp1 As New Bitmap(iw, ih)
                    bmp1.MakeTransparent()
                    Dim g1 As Graphics = Graphics.FromImage(bmp1)
                    g1.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g1.DrawImage(objImg, 0, 0, iw, ih)
                    g1.Flush()
                    Using fs2 As New System.IO.FileStream(path + nameFile, System.IO.FileMode.Create)
                        bmp1.Save(fs2, objImg.RawFormat)
                    End Using
                    g1.Dispose()
                    bmp1.Dispose()
                Catch err As Exception
                    msgErr(err.Message + " at _middle")
                End Try

                'For small
                ih = CInt(r.GetValue("smallImageWight", GetType(System.Int32)))
                iw = CInt(r.GetValue("smallImageHeight", GetType(System.Int32)))
                nameFile = strPhotoNameFromDB + "_small.jpg"
                Try
                    Dim bmp4 As New Bitmap(iw, ih)
                    bmp4.MakeTransparent()
                    Dim g4 As Graphics = Graphics.FromImage(bmp4)
                    g4.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g4.DrawImage(objImg, 0, 0, iw, ih)
                    g4.Flush()
                    Using fs5 As New System.IO.FileStream(path + nameFile, System.IO.FileMode.Create)
                        bmp4.Save(fs5, objImg.RawFormat)
                    End Using
                    g4.Dispose()
                    bmp4.Dispose()
                Catch err As Exception
                    msgErr(err.Message + " at _small")
                End Try

                'For xsmall
                ih = CInt(r.GetValue("xsmallImageWight", GetType(System.Int32)))
                iw = CInt(r.GetValue("xsmallImageHeight", GetType(System.Int32)))
                nameFile = strPhotoNameFromDB + "_xsmall.jpg"
                Try
                    Dim bmp5 As New Bitmap(iw, ih)
                    bmp5.MakeTransparent()
                    Dim g5 As Graphics = Graphics.FromImage(bmp5)
                    g5.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g5.DrawImage(objImg, 0, 0, iw, ih)
                    g5.Flush()
                    Using fs6 As New System.IO.FileStream(path + nameFile, System.IO.FileMode.Create)
                        bmp5.Save(fs6, objImg.RawFormat)
                    End Using
                    g5.Dispose()
                    bmp5.Dispose()
                Catch err As Exception
                    msgErr(err.Message + " at _xsmall")
                End Try
            Else
                'For middle
                iw = CInt(r.GetValue("middleImageWight", GetType(System.Int32)))
                ih = CInt(r.GetValue("middleImageHeight", GetType(System.Int32)))
                nameFile = strPhotoNameFromDB + "_middle.jpg"
                Try
                    Dim bmp1 As New Bitmap(iw, ih)
                    bmp1.MakeTransparent()
                    Dim g1 As Graphics = Graphics.FromImage(bmp1)
                    g1.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g1.DrawImage(objImg, 0, 0, iw, ih)
                    g1.Flush()
                    Using fs2 As New System.IO.FileStream(path + nameFile, System.IO.FileMode.Create)
                        bmp1.Save(fs2, objImg.RawFormat)
                    End Using
                    g1.Dispose()
                    bmp1.Dispose()
                Catch err As Exception
                    msgErr(err.Message + " at _middle")
                End Try

                'For small
                iw = CInt(r.GetValue("smallImageWight", GetType(System.Int32)))
                ih = CInt(r.GetValue("smallImageHeight", GetType(System.Int32)))
                nameFile = strPhotoNameFromDB + "_small.jpg"
                Try
                    Dim bmp4 As New Bitmap(iw, ih)
                    bmp4.MakeTransparent()
                    Dim g4 As Graphics = Graphics.FromImage(bmp4)
                    g4.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g4.DrawImage(objImg, 0, 0, iw, ih)
                    g4.Flush()
                    Using fs5 As New System.IO.FileStream(path + nameFile, System.IO.FileMode.Create)
                        bmp4.Save(fs5, objImg.RawFormat)
                    End Using
                    g4.Dispose()
                    bmp4.Dispose()
                Catch err As Exception
                    msgErr(err.Message + " at _small")
                End Try

                'For xsmall
                iw = CInt(r.GetValue("xsmallImageWight", GetType(System.Int32)))
                ih = CInt(r.GetValue("xsmallImageHeight", GetType(System.Int32)))
                nameFile = strPhotoNameFromDB + "_xsmall.jpg"
                Try
                    Dim bmp5 As New Bitmap(iw, ih)
                    bmp5.MakeTransparent()
                    Dim g5 As Graphics = Graphics.FromImage(bmp5)
                    g5.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g5.DrawImage(objImg, 0, 0, iw, ih)
                    g5.Flush()
                    Using fs6 As New System.IO.FileStream(path + nameFile, System.IO.FileMode.Create)
                        bmp5.Save(fs6, objImg.RawFormat)
                    End Using
                    g5.Dispose()
                    bmp5.Dispose()
                Catch err As Exception
                    msgErr(err.Message + " at _xsmall")
                End Try
            End If

            ' The source image is released, the description is cleared for the next upload, and
            ' the grid is rebound so the new photo appears.
            objImg.Dispose()
            Me.txtPhotoDescription.Text = ""
            GridView2.DataBind()

        End If

    End Sub

    ''' <summary>
    ''' Handles two photo-grid commands whose CommandArgument is the photo number. SelectImage makes
    ''' that photo the main one as "&lt;number&gt;_small.jpg". DeleteImage removes the photo row and
    ''' its four files, and if it was the main photo, promotes the first remaining photo or clears
    ''' the main photo. It then redirects back to the images view.
    ''' </summary>
    Protected Sub GridView2_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView2.RowCommand
        '### Insert Select Image
        If e.CommandName = "SelectImage" Then
            ' Kept in intItem so this request's state matches the newly chosen main photo.
            intItem = CInt(e.CommandArgument)

            Dim connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                connection.Open()
                Dim SqlCommand As New SqlCommand
                With SqlCommand
                    .Connection = connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_UpdateCatalogPhoto]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", Page.Request("ProductID"))
                    .Parameters.AddWithValue("@Photo", CStr(e.CommandArgument) & "_small.jpg")
                    .ExecuteNonQuery()
                End With
                connection.Close()
            Catch err As Exception
                connection.Close()
                msgErr(err.Message + " at SelectImage")
            End Try

            GridView2.DataBind()
        End If

        If e.CommandName = "DeleteImage" Then
            Dim CatalogProductPhotoDataTable As New ProductPhotoIDs.ProductPhotoIDsDataTable
            Dim ProductPropertiesDataTable As New ProductProperties.ProductPropertiesDataTable

            Dim sqlConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCommand As New SqlCommand

            With sqlCommand
                .Connection = sqlConnection
                sqlConnection.Open()
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_DeleteProductPhotoByID]"
                .Parameters.Clear()
                ' The photo number from the row goes in the parameter named @ProductID.
                .Parameters.AddWithValue("@ProductID", e.CommandArgument)

                Try
                    .ExecuteNonQuery()

                    ' Each of the four size variants is removed only if present, so missing files
                    ' are skipped silently. A failure on any step skips the remaining deletions in
                    ' this block.
                    If File.Exists(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\" + CStr(e.CommandArgument) + "_big.jpg") Then
                        File.Delete(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\" + CStr(e.CommandArgument) + "_big.jpg")
                    End If

                    If File.Exists(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\" + CStr(e.CommandArgument) + "_middle.jpg") Then
                        File.Delete(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\" + CStr(e.CommandArgument) + "_middle.jpg")
                    End If

                    If File.Exists(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\" + CStr(e.CommandArgument) + "_small.jpg") Then
                        File.Delete(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\" + CStr(e.CommandArgument) + "_small.jpg")
                    End If

                    If File.Exists(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\" + CStr(e.CommandArgument) + "_xsmall.jpg") Then
                        File.Delete(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "\products_pictures\" + CStr(e.CommandArgument) + "_xsmall.jpg")
                    End If
                Catch err As Exception
                    msgErr(err.Message + " at DeleteImage")
                End Try

                ' intItem holds the main photo number from Page_Load; for example, deleting photo
                ' 12 while the main photo is "12_small.jpg" triggers a replacement.
                If intItem = CInt(e.CommandArgument) Then
                    Try
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Catalog].[sp_GetTOP1ProductPhotoByID]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))

                        Dim strTempSmall As String
                        strTempSmall = .ExecuteScalar()

                        ' No remaining photo makes the scalar Nothing, and the main photo is
                        ' cleared to DBNull; otherwise the first remaining photo becomes
                        ' "<number>_small.jpg".
                        If strTempSmall IsNot Nothing Then
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = "[Catalog].[sp_UpdateCatalogPhoto]"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@ID", Page.Request("ProductID"))
                            .Parameters.AddWithValue("@Photo", strTempSmall & "_small.jpg")
                            .ExecuteNonQuery()
                        Else
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = "[Catalog].[sp_UpdateCatalogPhoto]"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@ID", Page.Request("ProductID"))
                            .Parameters.AddWithValue("@Photo", System.DBNull.Value)
                            .ExecuteNonQuery()
                        End If
                    Catch err As Exception
                        msgErr(err.Message + " at DeleteImageMainImage")
                    End Try
                End If
            End With

            sqlConnection.Close()
            GridView2.DataBind()

            ' Redirecting reloads the images view, so Page_Load recomputes intItem and the URL box
            ' from the new state.
            FunctionalRedirect("show_images")
        End If

    End Sub

    ''' <summary>
    ''' Unless an error is showing, registers a script that points the opener window at Details.aspx
    ''' for this product and closes this window. The ID is URL-encoded and then
    ''' JavaScript-string-encoded, so it can break neither the query string nor the quoted script
    ''' literal.
    ''' </summary>
    Protected Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If lblError.Visible = True Then

        Else
            Dim csname As String = "Close_window"
            Dim cstype As Type = Me.GetType()
            Dim cs As ClientScriptManager = Page.ClientScript
            Dim cstext As New System.Text.StringBuilder()
            cstext.Append("<script type='text/javascript' language='javascript'> ")
            cstext.Append("window.opener.location = 'Details.aspx?ProductID=" + HttpUtility.JavaScriptStringEncode(Server.UrlEncode(Request("ProductID"))) + "'; ")
            cstext.Append("self.close(); ")
            cstext.Append("<" + "/script>")
            cs.RegisterClientScriptBlock(cstype, csname, cstext.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the photo detail editor clears the grid selection and hides the editor.
    ''' </summary>
    Protected Sub DetailsView2_ItemCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewCommandEventArgs) Handles DetailsView2.ItemCommand
        If e.CommandName = "Cancel" Then
            GridView2.SelectedIndex = -1
            DetailsView2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' After a photo update the grid is rebound to show the new values, then the selection and
    ''' editor are cleared.
    ''' </summary>
    Protected Sub DetailsView2_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView2.ItemUpdated
        GridView2.DataBind()
        GridView2.SelectedIndex = -1
        DetailsView2.Visible = False
    End Sub

    'Insert Related Products
    Protected Sub DataListRelatedProducts_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataListRelatedProducts.ItemCommand
        ' Removes the link from this product to the one in CommandArgument, then rebuilds the list
        ' from the database. Without a ProductID nothing happens.
        If e.CommandName = "DeleteRelatedProduct" Then
            If Page.Request("ProductID") Is Nothing Then

            Else
                SQLData.DeleteRelatedProduct(Page.Request("ProductID"), e.CommandArgument)
                DataListRelatedProducts.DataSource = GetRelatedProducts(Page.Request("ProductID"))
                DataListRelatedProducts.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Links the product chosen in cboProduct to this product. Both dropdowns must have a current
    ''' value, so a category with no products, which leaves cboProduct empty, blocks the add.
    ''' </summary>
    Protected Sub btnOtherProductAdd_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOtherProductAdd.Click
        If (cboProduct.Text = "" Or cboOtherProduct.Text = "") Then

        Else
            If Page.Request("ProductID") Is Nothing Then

            Else
                SQLData.InsertRelatedProduct(Page.Request("ProductID"), cboProduct.SelectedValue)
                DataListRelatedProducts.DataSource = GetRelatedProducts(Page.Request("ProductID"))
                DataListRelatedProducts.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refills cboProduct with the products of the category chosen in cboOtherProduct. The list is
    ''' cleared first so entries from another category never mix in, and it stays empty if the query
    ''' fails. It is also called directly from MultiViewProduct_ActiveViewChanged, which passes no
    ''' event arguments; the handler uses neither.
    ''' </summary>
    Protected Sub DropDownList3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOtherProduct.SelectedIndexChanged
        Dim Connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            cboProduct.Items.Clear()
            Dim SqlCommand As New SqlCommand
            With SqlCommand
                .Connection = Connection
                .CommandText = "[Catalog].[sp_GetProductsByCategoryID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CategoryID", cboOtherProduct.SelectedValue)

                Connection.Open()
                Dim dr As SqlDataReader = .ExecuteReader()

                While dr.Read()
                    Dim _RadioButtonListItem As New System.Web.UI.WebControls.ListItem
                    _RadioButtonListItem.Text = dr("Name")
                    _RadioButtonListItem.Value = dr("ID")
                    cboProduct.Items.Add(_RadioButtonListItem)
                End While
                dr.Close()
                Connection.Close()
            End With
        Catch err As Exception
            Connection.Close()
            msgErr(err.Message + " at OtherProduct")
        End Try
    End Sub

    'Insert New Exist Products
    Protected Sub btnInsertNewExistProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertNewExistProperty.Click
        ' Links an existing property, chosen in cboPropertyName, to this product with the typed
        ' value. An empty value shows an error, and without a ProductID nothing happens. The value
        ' box is cleared only after a successful insert, so a failed one keeps the text for a
        ' retry.
        If txtPropertyValue.Text = "" Then
            msgErr("* Введите значение свойства")
            Return
        Else
            If Page.Request("ProductID") Is Nothing Then

            Else
                Dim Connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                Dim SqlCommand As New SqlCommand
                Try
                    With SqlCommand
                        .Connection = Connection
                        .CommandText = "[Catalog].[sp_InsertProductProperty]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))
                        .Parameters.AddWithValue("@PropertyID", cboPropertyName.SelectedValue)
                        .Parameters.AddWithValue("@Value", txtPropertyValue.Text)
                        Connection.Open()
                        .ExecuteNonQuery()
                        Connection.Close()
                    End With
                    ' GridViewOtherProducts is the grid that lists the product's properties and
                    ' carries the DeleteProp command, so it is rebound here.
                    GridViewOtherProducts.DataBind()

                    txtPropertyValue.Text = ""
                Catch err As Exception
                    Connection.Close()
                    msgErr(err.Message + " at OtherProduct")
                End Try
            End If
        End If
    End Sub

    'Delete Exist Property
    Protected Sub GridViewOtherProducts_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridViewOtherProducts.RowCommand
        ' Removes one property from this product, matched on both the property ID and the product
        ' ID. Comparing the ProductID to "" is true both when it is missing and when it is empty.
        If e.CommandName = "DeleteProp" Then
            If Page.Request("ProductID") = "" Then
                Return
            End If
            Dim Connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim SqlCommand As New SqlCommand
            Try
                With SqlCommand
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_DeleteProductPropertyByID]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PropertyID", CStr(e.CommandArgument))
                    .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))
                    Connection.Open()
                    .ExecuteNonQuery()
                    Connection.Close()
                    GridViewOtherProducts.DataBind()
                End With
            Catch err As Exception
                Connection.Close()
                msgErr(err.Message + " at property delete")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the property editor clears the grid selection and hides the editor.
    ''' </summary>
    Protected Sub DetailsView3_ItemCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewCommandEventArgs) Handles DetailsView3.ItemCommand
        If e.CommandName = "Cancel" Then
            GridViewOtherProducts.SelectedIndex = -1
            DetailsView3.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' After a property update the grid is rebound, then the selection and editor are cleared.
    ''' </summary>
    Protected Sub DetailsView3_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView3.ItemUpdated
        GridViewOtherProducts.DataBind()
        GridViewOtherProducts.SelectedIndex = -1
        DetailsView3.Visible = False
    End Sub

    ''' <summary>
    ''' Adds a property by name together with its value. Name and value are both required, and both
    ''' checks report the same missing-name message. A property with that name is created only when
    ''' the count by name is 0, so an existing name is reused. Its ID is then looked up by name, and
    ''' the product link is inserted. The input boxes are cleared afterwards, and the property
    ''' dropdown is rebound so a new name shows up there.
    ''' </summary>
    Protected Sub btnOtherProductsAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOtherProductsAddNew.Click
        If txtNewPropertyName.Text = "" Then
            msgErr(Resources.Resource.Admin_m_Product_NoPropertyName)
            Return
        End If

        If txtNewPropertyValue.Text = "" Then
            msgErr(Resources.Resource.Admin_m_Product_NoPropertyName)
            Return
        End If

        If Page.Request("ProductID") Is Nothing Then

        Else
            Dim Connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim SqlCommand As New SqlCommand
            Try
                With SqlCommand
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_GetCOUNTPropertyByName]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Name", txtNewPropertyName.Text)
                    Connection.Open()
                    If .ExecuteScalar = 0 Then
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Catalog].[sp_InsertProperty]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", txtNewPropertyName.Text)
                        .ExecuteNonQuery()
                    End If

                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_GetProductPropertyIDByName]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Name", txtNewPropertyName.Text)
                    Dim intPropertyID As Integer = 0
                    ' A DBNull lookup leaves the ID at 0, which the next check treats as failure
                    ' and reports instead of inserting.
                    If .ExecuteScalar IsNot DBNull.Value Then
                        intPropertyID = .ExecuteScalar
                    End If

                    If intPropertyID <> 0 Then
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Catalog].[sp_InsertProductProperty]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ProductID", Page.Request("ProductID"))
                        .Parameters.AddWithValue("@PropertyID", intPropertyID)
                        .Parameters.AddWithValue("@Value", txtNewPropertyValue.Text)
                        .ExecuteNonQuery()
                    Else
                        msgErr(Resources.Resource.Admin_m_Product_PropertyError)
                    End If
                    Connection.Close()
                End With
                GridViewOtherProducts.DataBind()

                txtNewPropertyValue.Text = ""
                txtNewPropertyName.Text = ""

                cboPropertyName.DataBind()
            Catch err As Exception
                Connection.Close()
                msgErr(err.Message + " at OtherProduct add")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Entering the related-products view fills cboProduct for the category already chosen, so the
    ''' product list is not empty until the user changes category.
    ''' </summary>
    Protected Sub MultiViewProduct_ActiveViewChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiViewProduct.ActiveViewChanged
        If MultiViewProduct.ActiveViewIndex = 3 Then
            DropDownList3_SelectedIndexChanged(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Marks a category change so SaveProduct recalculates product counts.
    ''' </summary>
    Protected Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        isCetagoryChange = True
    End Sub

    ''' <summary>
    ''' The enabled flag also sets the same marker, so toggling it causes the same count
    ''' recalculation on save.
    ''' </summary>
    Protected Sub chkEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabled.CheckedChanged
        isCetagoryChange = True
    End Sub

    ''' <summary>
    ''' An update with no value is cancelled and reported, leaving the stored value unchanged.
    ''' </summary>
    Protected Sub DetailsView3_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView3.ItemUpdating
        If e.NewValues("Value") Is Nothing Then
            msgErr(Resources.Resource.Admin_m_Product_NoValue)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Selecting a property row shows its detail editor.
    ''' </summary>
    Protected Sub GridViewOtherProducts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridViewOtherProducts.SelectedIndexChanged
        DetailsView3.Visible = True
    End Sub

    ''' <summary>
    ''' Selecting a photo row shows its detail editor.
    ''' </summary>
    Protected Sub GridView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView2.SelectedIndexChanged
        DetailsView2.Visible = True
    End Sub

    ''' <summary>
    ''' Photo sort order must be present and numeric; otherwise the update is cancelled with the
    ''' matching message.
    ''' </summary>
    Protected Sub DetailsView2_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView2.ItemUpdating
        If e.NewValues("PhotoSortOrder") Is Nothing Then
            msgErr(Resources.Resource.Admin_m_Product_NoEmptySortOrder)
            e.Cancel = True
        Else
            If Not IsNumeric(e.NewValues("PhotoSortOrder")) Then
                msgErr(Resources.Resource.Admin_m_Product_NoStringSortOrder)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting a price row shows it read-only, even if the details view was left in insert or
    ''' edit mode.
    ''' </summary>
    Protected Sub GridView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.SelectedIndexChanged
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView1.Visible = True
    End Sub

    ''' <summary>
    ''' After a delete the grid is rebound and the details view switches to insert mode, ready for a
    ''' new price row.
    ''' </summary>
    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridView1.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
    End Sub

    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        GridView1.DataBind()
    End Sub

    ''' <summary>
    ''' Collects every problem before cancelling: price missing or non-numeric, amount empty, unit
    ''' empty. A blank price and a blank unit give both messages in one error. Comparing to "" also
    ''' catches values that arrive as Nothing.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        Dim sberrors As New System.Text.StringBuilder()
        If e.Values("Price") Is Nothing Then
            sberrors.Append(Resources.Resource.Admin_m_Product_NoPrice + " <br/>")
        Else
            If Not IsNumeric(e.Values("Price")) Then
                sberrors.Append(Resources.Resource.Admin_m_Product_NotNum + " <br/>")
            End If
        End If

        If e.Values("Amount") = "" Then
            sberrors.Append(Resources.Resource.Admin_m_Product_NoCount)
        End If

        If e.Values("Unit") = "" Then
            sberrors.Append(Resources.Resource.Admin_m_Product_NoUnit)
        End If

        If sberrors.Length <> 0 Then
            msgErr(sberrors.ToString())
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' After an update the grid is rebound and the details view returns to read-only.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        GridView1.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
    End Sub

    ''' <summary>
    ''' Price must be present and numeric for an update; otherwise it is cancelled with the matching
    ''' message.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        If e.NewValues("Price") Is Nothing Then
            msgErr(Resources.Resource.Admin_m_Product_NoPrice)
            e.Cancel = True
        Else
            If Not IsNumeric(e.NewValues("Price")) Then
                msgErr(Resources.Resource.Admin_m_Product_NotNum)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the URL box text as the main photo exactly as typed. intItem is set to 0 because a
    ''' URL has no numeric photo prefix, which is also what GetIntItem returns for "http" values.
    ''' The nested Try closes the connection more than once, which SqlConnection allows. The
    ''' timestamped debug line is written after the grid rebind.
    ''' </summary>
    Protected Sub btnSaveURLMainPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveURLMainPicture.Click

        Dim SqlConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Try
                SqlConnection.Open()
                Dim SqlCommand As New SqlCommand
                With SqlCommand
                    .Connection = SqlConnection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_UpdateCatalogPhoto]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", Page.Request("ProductID"))

                    .Parameters.AddWithValue("@Photo", txtImageURL.Text)

                    .ExecuteNonQuery()
                End With
                SqlConnection.Close()
            Catch err As Exception
                SqlConnection.Close()
                msgErr(err.Message + " at btnSaveURLMainPicture_Click")
            End Try
        Finally
            SqlConnection.Close()
        End Try

        intItem = 0
        GridView2.DataBind()

        msgDeb(String.Format(Resources.Resource.Admin_m_Product_dChangesSaved + " // {0}", Now.ToString()), False)

    End Sub

    ''' <summary>
    ''' Clears the main photo to DBNull whatever it held, an uploaded file name or a URL, and
    ''' empties the URL box. No photo rows or files are touched, and the timestamped debug line is
    ''' written as on save.
    ''' </summary>
    Protected Sub btnDeveleURLMainProductPhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeveleURLMainProductPhoto.Click
        Dim SqlConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Try
                SqlConnection.Open()
                Dim SqlCommand As New SqlCommand
                With SqlCommand
                    .Connection = SqlConnection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_UpdateCatalogPhoto]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", Page.Request("ProductID"))

                    .Parameters.AddWithValue("@Photo", System.DBNull.Value)

                    .ExecuteNonQuery()
                End With
                SqlConnection.Close()
            Catch err As Exception
                SqlConnection.Close()
                msgErr(err.Message + " at btnSaveURLMainPicture_Click")
            End Try
        Finally
            SqlConnection.Close()
        End Try

        intItem = 0
        GridView2.DataBind()

        txtImageURL.Text = ""

        msgDeb(String.Format(Resources.Resource.Admin_m_Product_dChangesSaved + " // {0}", Now.ToString()), False)
    End Sub
End Class
