' Master page for the catalog admin area. It builds a category tree from one in-memory load of the
' category table, wires the add, edit and delete links to client-side popups or postback handlers,
' and shows only the links that fit the CategoryID or ProductID in the request. The delete
' handlers fill the shared categoryIDs and productIDs lists through recursive queries, remove
' picture files, and then remove database rows. Errors go to lblError through the msgErr
' overloads. Page_Load clears that label first, so the delete handlers redirect only when their
' own steps set no error.
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Resources
Imports System.IO
Imports System.Configuration

Partial Class Admin_MasterPageAdminCatalog
    Inherits System.Web.UI.MasterPage

#Region "Events and Event Handlers"
    Public Event UserGroupChanged As MasterPageMenuClickHandler
    Public Delegate Sub MasterPageMenuClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "Variables"
    ''' <summary>
    ''' Filled per request by GetCategorySubIDs (the parent comes before its children) and read by
    ''' lnkDeleteCategory_Click, which deletes in reverse. DeleteProduct clears it and reuses it for
    ''' a category's ancestor chain.
    ''' </summary>
    Dim categoryIDs As New List(Of String)
    ''' <summary>
    ''' Filled by GetProductSubIDs with the products directly under each collected category;
    ''' repeated IDs are not removed.
    ''' </summary>
    Dim productIDs As New List(Of String)
#End Region

#Region "Methods"
    ''' <summary>
    ''' Loads every category with one query, adds the top-level rows as root nodes and lets
    ''' AddReplies2 attach descendants from the same DataTable, so building the tree takes no
    ''' further queries. A node's Value is the category ID that TreeView1_SelectedNodeChanged
    ''' redirects with.
    ''' </summary>
    Public Sub PopulateNodesTreeView()
        ' Clearing first stops repeated calls from adding a second copy of the tree.
        TreeView1.Nodes.Clear()

        Dim dt As DataTable = GetTreeViewData2()
        Dim dv As DataView = GetThreads2(dt)

        Dim dr As DataRowView
        Dim tnCurrent As TreeNode

        For Each dr In dv
            tnCurrent = New TreeNode
            ' Shows the name with its product count, for example "Shoes (12)".
            tnCurrent.Text = dr("Name").ToString + " (" & dr("Products_Count") & ")"
            tnCurrent.Value = dr("ID").ToString

            TreeView1.Nodes.Add(tnCurrent)
            AddReplies2(dt, tnCurrent)
        Next
    End Sub
    ''' <summary>
    ''' Drop-down menu Path data source
    ''' </summary>

    Function GetTreeViewData2() As DataTable

        Dim reader2 As AppSettingsReader = New AppSettingsReader

        ' Fill opens the closed connection and closes it again, so no explicit Open or Close is
        ' needed.
        Dim con As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        ' The views below set only a RowFilter and no Sort, so sibling nodes keep this
        ' CategorySortOrder order.
        Dim da As New SqlClient.SqlDataAdapter("SELECT * FROM [Catalog].[Category] ORDER BY CategorySortOrder", con)

        Dim tblCategories As New DataTable
        da.Fill(tblCategories)
        Return tblCategories

    End Function
    ' Drop-down menu Path data source - topics
    Function GetThreads2(ByVal discuss As DataTable) As DataView


        Dim discussview As DataView

        discussview = New DataView(discuss)
        ' ParentCategory '0' marks a top-level category; GetCategoryParentIDs stops climbing at
        ' the same value.
        discussview.RowFilter = "ParentCategory='0'"


        Return discussview

    End Function
    ' Drop-down menu Path data source - responses (recursion)
    Sub AddReplies2(ByVal messages As DataTable, ByVal node As TreeNode)

        ' Depth-first recursion that ends only at a node with no children, so the ParentCategory
        ' links must not form a cycle.
        Dim repliesview As DataView = GetReplies2(messages, node.Value)

        Dim tnCurrent As TreeNode
        Dim drCurrent As DataRowView

        For Each drCurrent In repliesview

            tnCurrent = New TreeNode
            tnCurrent.Text = drCurrent("Name").ToString + " (" & drCurrent("Products_Count") & ")"
            tnCurrent.Value = drCurrent("ID").ToString

            node.ChildNodes.Add(tnCurrent)

            AddReplies2(messages, tnCurrent)

        Next
    End Sub
    ' Drop-down menu Path data source - Response Filter
    Function GetReplies2(ByVal messages As DataTable, ByVal messageID As String) As DataView

        Dim repliesview As DataView

        repliesview = New DataView(messages)
        ' The node's ID becomes the filter; ID 7 gives "ParentCategory='7'".
        repliesview.RowFilter = "ParentCategory='" + messageID + "'"

        Return repliesview

    End Function

    ''' <summary>
    ''' For example, "C:\site\Admin" becomes "C:\site". With no separator, LastIndexOf gives -1 and
    ''' Substring throws. The delete code uses the result to find products_pictures one folder above
    ''' the master page's folder.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        ' Drops the last path segment.
        Dim CurrentDirectory As String = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar))
        Return CurrentDirectory
    End Function

    ''' <summary>
    ''' The result is placed inside a single-quoted open_window(...) argument. The value is
    ''' percent-encoded for the query string and then escaped for a JavaScript string literal; "a b"
    ''' becomes "a%20b". Nothing becomes "", so the link ends with an empty parameter.
    ''' </summary>
    Private Function ScriptUrlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return HttpUtility.JavaScriptStringEncode(System.Uri.EscapeDataString(value))
    End Function

#Region "Error Handling"

    ''' <summary>
    ''' Checks to see if the error message box is currently visible or not.  True if it's visible and false if it's not.
    ''' </summary>
    ''' <returns>
    ''' True if the message box is visible.
    ''' False if the message box is not visible.
    ''' </returns>
    Private Function msgErr() As Boolean
        ' Used by the delete handlers: a visible label means a step failed and the redirect is
        ' skipped.
        Return lblError.Visible
    End Function

    ''' <summary>
    ''' Hides the error message box and cleans up the error message if specified to do so.
    ''' </summary>
    ''' <param name="Clean">
    ''' True if the error text is to be cleared as well.
    ''' False if the error text is to be left as it is.
    ''' </param>
    Private Sub msgErr(ByVal Clean As Boolean)
        ' Both branches hide the label; only Clean also drops the old text.
        If Clean = True Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the error box (lblError) and displays it.
    ''' </summary>
    ''' <param name="messageText">Text to be displayed in the error message box.</param>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        ' Each call replaces the text, so when several steps fail only the last message is shown.
        lblError.Text = "<br/>" + messageText
    End Sub

#End Region

#End Region

#Region "Events and Event Handlers"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Visible can persist across postbacks, so this reset stops an earlier error from blocking
        ' this request's redirects.
        msgErr(True)
        Try

            lnkAddNewCategory.OnClientClick = "javascript:open_window('m_Category.aspx',750,640);"

            ' When both IDs are present, the ProductID branch runs second and its category wins
            ' for the add-product link.
            If Page.Request("CategoryID") IsNot Nothing Or Page.Request("ProductID") IsNot Nothing Then
                If Page.Request("CategoryID") IsNot Nothing Then
                    lnkAddProduct.OnClientClick = "javascript:open_window('m_Product.aspx?CategoryID=" + ScriptUrlValue(Request("CategoryID")) + "',750,640); return false;"
                End If
                If Page.Request("ProductID") IsNot Nothing Then
                    ' With only a product in the request, the new product defaults to that
                    ' product's category, looked up through SQLData.
                    lnkAddProduct.OnClientClick = "javascript:open_window('m_Product.aspx?CategoryID=" + ScriptUrlValue(SQLData.GetProductCategoryID(Request("ProductID"))) + "',750,640); return false;"
                End If
            Else
                lnkAddProduct.OnClientClick = "javascript:open_window('m_Product.aspx',750,640); return false;"
            End If

            lnkEditCategory.OnClientClick = "javascript:open_window('m_Category.aspx?ID=" + ScriptUrlValue(Request("CategoryID")) + "',750,640);"
            lnkEditProduct.OnClientClick = "javascript:open_window('m_Product.aspx?ProductID=" + ScriptUrlValue(Request("ProductID")) + "',750,640);"

            If Page.Request("CategoryID") IsNot Nothing Then
                lnkAddNewCategory.OnClientClick = "javascript:open_window('m_Category.aspx?CategoryID=" + ScriptUrlValue(Request("CategoryID")) + "',750,640); return false;"
            Else
                lnkAddNewCategory.OnClientClick = "javascript:open_window('m_Category.aspx',750,640); return false;"
            End If
            ' The trailing "return false;" cancels the postback, so a click only opens the popup.
            ' A missing ID leaves the URL ending in "ID=".
            lnkEditCategory.OnClientClick = "javascript:open_window('m_Category.aspx?ID=" + ScriptUrlValue(Request("CategoryID")) + "',750,640);  return false;"
            lnkEditProduct.OnClientClick = "javascript:open_window('m_Product.aspx?ProductID=" + ScriptUrlValue(Request("ProductID")) + "',750,640);  return false;"
            lblCustomerName.Text = Resource.Admin_MasterPageAdmin_ViewEdit
            ' VB treats Nothing and "" as equal here, so this branch needs a non-empty CategoryID
            ' and a ProductID that is absent or empty. If neither this block nor the next two runs
            ' (for example, "?CategoryID=" alone, or both IDs non-empty), the links keep their
            ' markup visibility.
            If Page.Request("CategoryID") <> "" And Page.Request("ProductID") = Nothing Then
                lblCustomerName.Text = Resource.Admin_MasterPageAdmin_CategoryViewEdit
                lnkAddNewCategory.Visible = True
                lblSplit2.Visible = True
                lnkAddProduct.Visible = True
                lblSplit1.Visible = True
                Label4.Visible = True
                lnkEditCategory.Visible = True
                Label1.Visible = True
                lnkEditProduct.Visible = False
                Label5.Visible = False
                lnkDeleteCategory.Visible = True
                Label2.Visible = True
                lnkDeleteProduct.Visible = False
                Label3.Visible = False
            End If

            If Page.Request("ProductID") <> "" And Page.Request("CategoryID") = Nothing Then
                lblCustomerName.Text = Resource.Admin_MasterPageAdmin_ProductViewEdit
                lnkAddNewCategory.Visible = False
                lblSplit2.Visible = False
                lnkAddProduct.Visible = True
                lblSplit1.Visible = True
                Label4.Visible = True
                lnkEditCategory.Visible = False
                Label1.Visible = False
                lnkEditProduct.Visible = True
                Label5.Visible = True
                lnkDeleteCategory.Visible = False
                Label2.Visible = False
                lnkDeleteProduct.Visible = True
                Label3.Visible = True
            End If

            ' The no-selection mode applies only when both keys are absent, not when they are
            ' empty.
            If Page.Request("CategoryID") Is Nothing And Page.Request("ProductID") Is Nothing Then
                lnkAddNewCategory.Visible = True
                lblSplit2.Visible = True
                lnkAddProduct.Visible = False
                lblSplit1.Visible = False
                lnkEditCategory.Visible = False
                Label1.Visible = False
                lnkEditProduct.Visible = False
                Label5.Visible = False
                lnkDeleteCategory.Visible = False
                Label2.Visible = False
                lnkDeleteProduct.Visible = False
                Label3.Visible = False
            End If


            ' On postbacks the TreeView restores its nodes from view state, so the tree is queried
            ' only on the first load. CollapseAll makes that load show only the root categories.
            If Page.IsPostBack = False Then
                PopulateNodesTreeView()
                TreeView1.CollapseAll()

            End If
        Catch Exc As Exception
            ' Any failure above is shown in the label rather than raised, with " at Load" added to
            ' the message.
            msgErr(Exc.Message + " at Load")
        End Try

    End Sub

    Protected Sub lnkRecalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkRecalculate.Click

        Dim p As New ProductCounter

        p.RecalculateProductCounts()

        ' Redirects after recounting, so the new counts appear on a fresh page.
        Response.Redirect("Root.aspx")
    End Sub

    Protected Sub TreeView1_SelectedNodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.SelectedNodeChanged
        ' Goes to the category page for the clicked node, using the ID stored in its Value.
        Response.Redirect("Catalog.aspx?CategoryID=" + TreeView1.SelectedNode.Value)
    End Sub

    ''' <summary>
    ''' Copies the group's OfferListID and GroupDiscount into session keys. A null column leaves the
    ''' existing session value unchanged, and if there are several rows the last non-null value
    ''' wins.
    ''' </summary>
    Private Sub LoadAdminCustomerGroup(ByVal CustomerGroupID As Integer)
        Dim con As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim com As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Try
            con.Open()
            With com
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetCustomerGroupDiscountAndOfferListID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerGroupID", CustomerGroupID)
                dr = .ExecuteReader()
                While dr.Read()
                    If (dr("OfferListID").GetType() IsNot GetType(DBNull)) Then
                        Session("OfferListIDAdmin") = dr("OfferListID")
                    End If
                    If (dr("GroupDiscount").GetType() IsNot GetType(DBNull)) Then
                        Session("GroupDiscountAdmin") = dr("GroupDiscount")
                    End If
                End While
                dr.Close()

            End With
            con.Close()
        Catch ex As Exception
            con.Close()
            msgErr(ex.Message + " at GetCategorySubIDs")
        End Try
    End Sub

    ''' <summary>
    ''' Collects the descendants of CategoryID in preorder, but not CategoryID itself, which the
    ''' caller adds first. For 1→2→3 and 1→4, a call with 1 adds 2, 3, 4. Each recursion level opens
    ''' its own connection because the caller's reader is still open.
    ''' </summary>
    Private Sub GetCategorySubIDs(ByVal CategoryID As String)
        Dim con As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim com As SqlCommand
        Dim dr As SqlDataReader
        Try
            con.Open()
            com = New SqlCommand()
            With com
                .Connection = con
                .CommandText = "SELECT ID FROM Catalog.Category WHERE ParentCategory = @ParentCategory"
                ' A Nothing ID is sent as "", which matches only rows whose parent is empty.
                .Parameters.AddWithValue("@ParentCategory", If(CategoryID, ""))
                dr = .ExecuteReader
                While dr.Read()
                    categoryIDs.Add(dr("ID"))
                    GetCategorySubIDs(dr("ID"))
                End While
                dr.Close()
            End With
            con.Close()
        Catch ex As Exception
            con.Close()
            msgErr(ex.Message + " at GetCategorySubIDs")
        End Try
    End Sub

    ''' <summary>
    ''' Not recursive: only the products directly in CategoryID. lnkDeleteCategory_Click calls it
    ''' for each collected category to cover the whole subtree.
    ''' </summary>
    Private Sub GetProductSubIDs(ByVal CategoryID As String)
        Dim con As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim com As SqlCommand
        Dim dr As SqlDataReader
        Try
            con.Open()
            com = New SqlCommand()
            With com
                .Connection = con
                .CommandText = "SELECT ID FROM Catalog.Product WHERE ParentCategory = @ParentCategory"
                .Parameters.AddWithValue("@ParentCategory", If(CategoryID, ""))
                dr = .ExecuteReader
                While dr.Read()
                    productIDs.Add(dr("ID"))
                End While
                dr.Close()
            End With
            con.Close()
        Catch ex As Exception
            con.Close()
            msgErr(ex.Message + " at GetProductSubIDs")
        End Try
    End Sub

    ''' <summary>
    ''' Walks up the ancestors, adding each parent until a parent of "0" is reached. For example,
    ''' category 9 with parent 4, whose parent is 0, adds 4 only.
    ''' </summary>
    Private Sub GetCategoryParentIDs(ByVal CategoryID As String)

        Dim con As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim com As SqlCommand
        Dim dr As SqlDataReader
        Try
            con.Open()
            com = New SqlCommand()
            With com
                .Connection = con
                .CommandText = "SELECT [ParentCategory] FROM [Catalog].[Category] WHERE ID = @ID"
                .Parameters.AddWithValue("@ID", If(CategoryID, ""))
                dr = .ExecuteReader
                While dr.Read()

                    ' Trim lets a padded "0 " still count as top level.
                    If (dr("ParentCategory").ToString().Trim() <> "0") Then
                        categoryIDs.Add(dr("ParentCategory"))
                        GetCategoryParentIDs(dr("ParentCategory"))
                    End If
                End While
                dr.Close()
            End With
            con.Close()
        Catch ex As Exception
            con.Close()
            msgErr(ex.Message + " at GetCategoryParentIDs")
        End Try
    End Sub

    ''' <summary>
    ''' The order is: collect the selected category and its descendants, collect their products,
    ''' delete category pictures, delete each product's photo files and row, then delete the
    ''' categories. The browser is redirected to root.aspx only if no step reported an error.
    ''' </summary>
    Protected Sub lnkDeleteCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkDeleteCategory.Click

        If Page.Request("CategoryID") Is Nothing Then Return
        categoryIDs.Add(Request("CategoryID"))
        GetCategorySubIDs(Request("CategoryID"))

        For Each catID As String In categoryIDs
            GetProductSubIDs(catID)
        Next

        Dim con As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim com As New SqlClient.SqlCommand

        Dim PictureName As String
        Dim pID As String
        Dim cID As String
        Dim dr As SqlDataReader
        Try
            With com
                .Connection = con
                con.Open()

                For Each cID In categoryIDs
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_GetCategoryPictureNameByID]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", cID)
                    ' With no row, ExecuteScalar returns Nothing, which passes this check. The
                    ' path then names the folder itself, File.Exists is false for a directory, and
                    ' nothing is deleted. The scalar is run a second time to read the name.
                    If .ExecuteScalar() IsNot DBNull.Value Then
                        PictureName = .ExecuteScalar()
                        ' For a master page in C:\site\Admin, the file looked for is
                        ' C:\site\products_pictures\<PictureName>.
                        If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + PictureName) Then
                            System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + PictureName)
                        End If
                    End If
                Next

                For Each pID In productIDs
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_GetProductPhoto]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", pID)
                    ' Each photo ID may have four files: _big, _middle, _small and _xsmall.
                    dr = .ExecuteReader()
                    While dr.Read()
                        If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" & dr("ProductPhotoID") & "_big.jpg") Then
                            System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" & dr("ProductPhotoID") & "_big.jpg")
                        End If
                        If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" & dr("ProductPhotoID") & "_middle.jpg") Then
                            System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" & dr("ProductPhotoID") & "_middle.jpg")
                        End If
                        If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" & dr("ProductPhotoID") & "_small.jpg") Then
                            System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" & dr("ProductPhotoID") & "_small.jpg")
                        End If
                        If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" & dr("ProductPhotoID") & "_xsmall.jpg") Then
                            System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" & dr("ProductPhotoID") & "_xsmall.jpg")
                        End If
                    End While
                    ' The reader must be closed before the delete command runs on the same
                    ' connection.
                    dr.Close()

                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_DeleteProduct]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", pID)
                    .ExecuteNonQuery()
                Next

                ' Runs in reverse of the preorder list, so descendants are deleted before their
                ' parents; [1,2,3,4] is deleted as 4, 3, 2, 1.
                For i As Integer = categoryIDs.Count - 1 To 0 Step -1
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_DeleteCategory]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", categoryIDs.Item(i))
                    .ExecuteNonQuery()
                Next

            End With
            con.Close()

        Catch ex As Exception
            con.Close()
            msgErr(ex.Message + " at lnkDeleteCategory_Click")
        End Try
        ' Without an error, leaves for root.aspx because the shown category no longer exists.
        If msgErr() = False Then
            Page.Response.Redirect("root.aspx")
        End If
    End Sub

    Protected Sub lnkDeleteProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkDeleteProduct.Click
        ' With no ProductID in the request, nothing is deleted.
        If Request("ProductID") Is Nothing Then Return

        DeleteProduct(Request("ProductID"))
    End Sub

    ''' <summary>
    ''' Deletes the product's photo files, subtracts the product from the counts of its category and
    ''' every ancestor, deletes the product row, and then returns to the category page. A product in
    ''' category 9 whose parent is 4 (a root) decrements 9 and 4.
    ''' </summary>
    Public Sub DeleteProduct(ByVal strID As String)

        If strID Is Nothing Then Return


        Dim CategoryID As String = ""
        Dim con As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim com As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim ProductPhotoID As String
        Dim catID As String

        Try
            With com
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetProductPhoto]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", strID)
                con.Open()

                dr = .ExecuteReader()

                While dr.Read()
                    ProductPhotoID = dr("ProductPhotoID")

                    If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + ProductPhotoID + "_big.jpg") Then
                        System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + ProductPhotoID + "_big.jpg")
                    End If
                    If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + ProductPhotoID + "_middle.jpg") Then
                        System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + ProductPhotoID + "_middle.jpg")
                    End If
                    If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + ProductPhotoID + "_small.jpg") Then
                        System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + ProductPhotoID + "_small.jpg")
                    End If
                    If System.IO.File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + ProductPhotoID + "_xsmall.jpg") Then
                        System.IO.File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) + "\products_pictures\" + ProductPhotoID + "_xsmall.jpg")
                    End If
                End While
                ' The reader must be closed before the following commands use this connection.
                dr.Close()

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetCategoryIDByProductID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", strID)
                ' The category is read before the product row is deleted, while the lookup can
                ' still find it.
                CategoryID = .ExecuteScalar()

                ' Clearing removes any earlier IDs so that only this chain is decremented.
                categoryIDs.Clear()

                categoryIDs.Add(CategoryID)
                ' Uses its own connection; this command's connection stays open meanwhile.
                GetCategoryParentIDs(CategoryID)
                For Each catID In categoryIDs
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Catalog].[sp_UpdateCategoryProductsCountMinus]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", catID)
                    .ExecuteNonQuery()
                Next


                ' The row is deleted last, after the photo and category lookups that need it.
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_DeleteProduct]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", strID)
                .ExecuteNonQuery()


            End With
            con.Close()
        Catch ex As Exception
            con.Close()
            msgErr(ex.Message + " at lnkDeleteProduct_Click")
        End Try
        ' On error the page stays up to show the message; otherwise it returns to the product's
        ' former category.
        If msgErr() = False Then
            Page.Response.Redirect("Catalog.aspx?CategoryID=" + CategoryID)
        End If
    End Sub


#End Region

End Class
