' Manages news items on an admin page. A grid lists the news, and a category drop-down filters it;
' the drop-down's first "not set" entry, value 0, shows every category. A DeleteNews row command
' removes the database row, then deletes the item's picture file from the news_pictures folder. It
' then rebinds the grid through the filter handler so the current category stays applied. Failures
' are reported through the msgErr overloads, which write to lblError.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Configuration
Imports System.IO

Partial Class NewsAdmin2
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            '*****************************************************
            Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_NewsAdmin_Header
            '*****************************************************
            If Not IsPostBack Then
                ' The page size is read once on first load; the grid control keeps it across
                ' postbacks.
                GridView1.PageSize = clsSettings.GetPageSize()
                GridView1.DataBind()
                Dim lit As ListItem = New ListItem(Resources.Resource.Admin_NewsAdmin_NotSet, 0)
                With DropDownList1
                    .DataSource = SqlDataSource1
                    .DataBind()

                    ' The placeholder is inserted after DataBind because binding replaces the
                    ' list's items. Inserting it first would lose it.
                    .Items.Insert(0, lit)
                    .SelectedIndex = 0
                End With
            End If
        Catch ex As Exception
            ' The suffix tells which handler produced the message, here "at Load".
            msgErr(ex.Message & " at Load")
        End Try
    End Sub

    ''' <summary>
    ''' Both branches hide the label. Only True also empties its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        ' The label renders as HTML, so each message starts on a new line.
        lblError.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Returns everything before the last directory separator, for example "C:\site\admin" gives
    ''' "C:\site". A path without one makes Substring throw.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        SplitPath = strPath.Substring(0, strPath.LastIndexOf(IO.Path.DirectorySeparatorChar))
        Return SplitPath
    End Function

    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles GridView1.RowCommand
        ' CommandArgument carries the NewsID of the clicked row; other command names are ignored.
        If e.CommandName = "DeleteNews" Then

            Dim PictureName As String = ""
            Dim connection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                Dim cmd As SqlCommand = New SqlCommand()
                With cmd
                    .Connection = connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Settings].[sp_GetScalarNewsPictureNameByID]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NewsID", e.CommandArgument)
                    connection.Open()

                    ' The query runs once to test for DBNull and again to read the name. If no row
                    ' matches, the scalar is Nothing, which is not DBNull. PictureName then
                    ' becomes Nothing, and VB treats Nothing as equal to "", so the file step
                    ' below is skipped.
                    If .ExecuteScalar IsNot DBNull.Value Then
                        PictureName = .ExecuteScalar
                    Else
                        PictureName = ""
                    End If

                    ' The @NewsID parameter is cleared and added again for the delete procedure.
                    .Parameters.Clear()
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Settings].[sp_DeleteNews]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NewsID", e.CommandArgument)
                    .ExecuteNonQuery()
                    connection.Close()
                End With
                '*****************************************************
                If PictureName <> "" AndAlso File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) & "\news_pictures\" & PictureName) Then
                    File.Delete(SplitPath(MapPath(TemplateSourceDirectory)) & "\news_pictures\" & PictureName)
                End If
                '*****************************************************
                DropDownList1_SelectedIndexChanged(Me, Nothing)
            Catch ex As Exception
                msgErr(ex.Message & " at DeleteNews")
            Finally
                connection.Close()
            End Try
        End If
    End Sub

    Protected Sub DropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DropDownList1.SelectedIndexChanged
        ' SelectedValue is a string compared with 0, so the inserted "not set" item ("0") selects
        ' the unfiltered query.
        Select Case DropDownList1.SelectedValue
            Case 0
                ' No WHERE clause: all news from all categories, newest first.
                SqlDataSource2.SelectCommandType = SqlDataSourceCommandType.Text
                SqlDataSource2.SelectCommand = "SELECT Settings.News.ShowOnMainPage, Settings.News.AddDate, Settings.News.Title, Settings.News.Picture, Settings.News.TextToPublication, " _
                                               & "Settings.News.TextToEmail, Settings.News.TextAnnotation, Settings.NewsCategory.Name, Settings.News.NewsID, Settings.NewsCategory.ID " _
                                               & "FROM Settings.News INNER JOIN Settings.NewsCategory ON Settings.News.NewsCategoryID = Settings.NewsCategory.ID ORDER BY Settings.News.AddDate DESC"
                GridView1.DataBind()
            Case Else
                SqlDataSource2.SelectCommandType = SqlDataSourceCommandType.Text
                ' Parameters are cleared so that repeated category changes do not add a second
                ' NewsCategoryID parameter.
                SqlDataSource2.SelectParameters.Clear()
                SqlDataSource2.SelectParameters.Add("NewsCategoryID", DropDownList1.SelectedValue)
                SqlDataSource2.SelectCommand = "SELECT Settings.News.ShowOnMainPage, Settings.News.AddDate, Settings.News.Title, Settings.News.Picture, Settings.News.TextToPublication, " _
                                               & "Settings.News.TextToEmail, Settings.News.TextAnnotation, Settings.NewsCategory.Name, Settings.News.NewsID, Settings.NewsCategory.ID " _
                                               & "FROM Settings.News INNER JOIN Settings.NewsCategory ON Settings.News.NewsCategoryID = Settings.NewsCategory.ID " _
                                               & "WHERE Settings.NewsCategory.ID = @NewsCategoryID ORDER BY Settings.News.AddDate DESC"
                GridView1.DataBind()
        End Select
    End Sub

End Class
