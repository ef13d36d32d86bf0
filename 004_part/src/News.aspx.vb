' Lists news items newest first, optionally filtered by a CategoryID request value, and sets the
' page title and heading to match. Page_Load fills a DataTable and binds it to the list, then
' reuses the same connection to look up the category name. Any exception is caught and shown
' through the label-based msgErr helpers.
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Data

Partial Class News
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Overrides Sub InitializeCulture()
        ' Runs before Load, so any culture set here applies to the resource strings read in
        ' Page_Load.
        LanvoLin.Culture.InitializeCulture()
    End Sub

    'Ôóíêöèè äëÿ ðàáîòû ñ ÑÎÎÁÙÅÍÈßÌÈ
    'Ñêðûòü âñå ïàíåëè
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            'Ñòåðåòü òåêñò è ñêðûòü ïàíåëü
            lblError.Visible = False
            ' True also clears the text; False only hides the label and keeps its text.
            lblError.Text = ""
        Else
            'Ñêðûòü ïàíåëü èíôîðìàöèè
            lblError.Visible = False
        End If
    End Sub

    'Îòîáðàçèòü ïàíåëü èíôîðìàöèè ñî çíà÷åíèåì
    Private Sub msgErr(ByVal messageText As String)

        lblError.Visible = True
        ' Encoding stops exception text from being read as markup.
        lblError.Text = "<br/>" + Server.HtmlEncode(messageText)

    End Sub
    'âîçâðàùàåò ñîñòîÿíèå ïàíåëè
    Private Function msgErr() As Boolean
        Return lblError.Visible
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim cn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Dim table As New DataTable
            Dim dataAdapter As SqlDataAdapter
            Dim strSQLSelect As String
            strSQLSelect = "SELECT NewsID, AddDate, Title, Picture, TextToPublication, TextToEmail, TextAnnotation FROM Settings.News"
            ' Only whether CategoryID is present decides filtering, so even an empty value takes
            ' the filtered query.
            If Not Request("CategoryID") Is Nothing Then
                strSQLSelect &= " WHERE (NewsCategoryID = @CategoryID) ORDER BY AddDate DESC"
            Else
                strSQLSelect &= " ORDER BY AddDate DESC"
            End If
            dataAdapter = New SqlDataAdapter(strSQLSelect, cn)
            If Not Request("CategoryID") Is Nothing Then
                ' The value goes in as a parameter, not as SQL text.
                dataAdapter.SelectCommand.Parameters.AddWithValue("@CategoryID", Request("CategoryID"))
            End If
            ' Fill opens and closes a closed connection itself, so an explicit Open is needed only
            ' for the name lookup.
            dataAdapter.Fill(table)
            DataListNews.DataSource = table
            DataListNews.DataBind()
            If Not Request("CategoryID") Is Nothing Then
                cn.Open()
                Dim cmd As New SqlCommand
                Dim NewsCaption As String
                With cmd
                    .Connection = cn
                    .CommandText = "SELECT Name FROM [Settings].[NewsCategory] WHERE ID = @CategoryID"
                    .Parameters.AddWithValue("@CategoryID", Request("CategoryID"))
                    ' If no category matches, ExecuteScalar returns Nothing and CStr turns that
                    ' into an empty caption.
                    NewsCaption = CStr(.ExecuteScalar())
                End With
                cn.Close()
                Page.Title = CStr(Session("ShopName") & " - " & Resources.Resource.Client_News_News & " - " & NewsCaption)
                lblPageName.Text = Resources.Resource.Client_News_News & " - " & NewsCaption
            Else
                Page.Title = CStr(Session("ShopName") & " - " & Resources.Resource.Client_News_News)
                lblPageName.Text = Resources.Resource.Client_News_News
            End If
        Catch ex As Exception
            ' Close is allowed on a closed connection, so this works whether the failure came
            ' before or after Open.
            cn.Close()
            msgErr(ex.Message + " at Load")
        End Try
    End Sub

End Class
