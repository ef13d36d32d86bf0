''' <summary>
''' The breadcrumb above the catalogue: the start link, then each parent category down to the
''' category shown.
''' </summary>
Partial Public Class UserControls_SiteNavigation
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Storefront: starts at the main page.
    ''' </summary>
    Public Sub BuildNavigation(ByVal CategoryID As String)
        Build(CategoryID, "default.aspx", Resources.Resource.Client_Default_Main)
    End Sub

    ''' <summary>
    ''' Administration: starts at the catalogue root.
    ''' </summary>
    Public Sub BuildNavigation2(ByVal CategoryID As String)
        Build(CategoryID, "root.aspx", Resources.Resource.Admin_MasterPageAdminCatalog_Catalog)
    End Sub

    Private Sub Build(ByVal CategoryID As String, ByVal rootUrl As String, ByVal rootName As String)
        Dim path As String = ""
        Dim id As String = CategoryID
        Dim cn As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Dim cmd As New SqlClient.SqlCommand("SELECT [Name], [ParentCategory] FROM [Catalog].[Category] WHERE [ID] = @ID", cn)
            cn.Open()
            ' At most 12 levels, as MasterPage.GetRootCategoryID allows.
            For i As Integer = 1 To 12
                If String.IsNullOrEmpty(id) OrElse id = "0" Then Exit For
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@ID", id)
                Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                If Not dr.Read() Then
                    dr.Close()
                    Exit For
                End If
                path = String.Format(" &gt; <a href=""Catalog.aspx?CategoryID={0}"">{1}</a>", HttpUtility.UrlEncode(id), HttpUtility.HtmlEncode(dr("Name").ToString())) & path
                id = dr("ParentCategory").ToString().Trim()
                dr.Close()
            Next
        Finally
            cn.Close()
        End Try

        Controls.Clear()
        Controls.Add(New LiteralControl(String.Format("<a href=""{0}"">{1}</a>{2}", rootUrl, HttpUtility.HtmlEncode(rootName), path)))
    End Sub

End Class
