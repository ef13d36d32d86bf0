Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' Adds a news item; NewsAdmin2's "Add news" link opens it. The picture is shrunk to fit the
''' NewsImageWight x NewsImageHeight of the appSettings (read into the session by Session_Start) and
''' saved in news_pictures. Once the trial's news limit is over nothing more is saved.
''' </summary>
Partial Public Class Admin_m_News
    Inherits System.Web.UI.Page

    Protected WithEvents ddlCategory As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtTitle As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtAnnotation As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents FCKeditor1 As Global.FredCK.FCKeditorV2.FCKeditor
    Protected WithEvents FileUpload1 As Global.System.Web.UI.WebControls.FileUpload
    Protected WithEvents lblImageSize As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkShowOnMainPage As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Page_Load hides the label on every request, so a message set here lasts only for the
    ''' postback that raised it. The leading break puts it on its own line.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_m_News_Header
        ' Shows the limits SavePicture scales to, read from the same session keys.
        lblImageSize.Text = Resources.Resource.Admin_m_News_ResultImageSize & " " & Session("resultWightNews") & " x " & Session("resultHeightNews")
        lblError.Visible = False
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Checks run in order and stop at the first failure: the trial limit, then a title that is
        ' not blank after trimming, then a non-empty editor body. The annotation is not checked.
        If LanvoLin.TrialLimit.isNewsTrialLimitOver() Then
            msgErr("Вы не можете добавлять больше новостей. Приобретите полную версию.")
            Return
        ElseIf txtTitle.Text.Trim() = "" Then
            msgErr(Resources.Resource.Admin_m_News_NoTitle)
            Return
        ElseIf FCKeditor1.Value = "" Then
            msgErr(Resources.Resource.Admin_m_News_NoMessageText)
            Return
        End If

        Dim connection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            ' Without an upload the Picture column gets DBNull.
            Dim picture As Object = DBNull.Value
            If FileUpload1.HasFile Then picture = SavePicture()
            ' @TextAnnotation fills both TextAnnotation and TextToEmail, so the mail text is the
            ' annotation.
            Dim cmd As New SqlCommand("INSERT INTO [Settings].[News] ([NewsCategoryID], [AddDate], [Title], [Picture], [TextAnnotation], [TextToPublication], [TextToEmail], [ShowOnMainPage]) " &
                                      "VALUES (@NewsCategoryID, GETDATE(), @Title, @Picture, @TextAnnotation, @TextToPublication, @TextAnnotation, @ShowOnMainPage)", connection)
            With cmd.Parameters
                .AddWithValue("@NewsCategoryID", ddlCategory.SelectedValue)
                .AddWithValue("@Title", txtTitle.Text)
                .AddWithValue("@Picture", picture)
                .AddWithValue("@TextAnnotation", txtAnnotation.Text)
                .AddWithValue("@TextToPublication", FCKeditor1.Value)
                .AddWithValue("@ShowOnMainPage", chkShowOnMainPage.Checked)
            End With
            connection.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            msgErr(ex.Message & " at SaveNews")
            ' Return skips the redirect so the form stays with its error; the Finally still closes
            ' the connection.
            Return
        Finally
            connection.Close()
        End Try
        ' Reached only after a successful insert.
        Response.Redirect("NewsAdmin2.aspx")
    End Sub

    ''' <summary>
    ''' Saves the upload as a JPEG in news_pictures, shrunk with its proportions kept so that it does
    ''' not exceed the configured size, and returns the file name.
    ''' </summary>
    Private Function SavePicture() As String
        ' The name is the current time to the millisecond, 17 digits plus .jpg, so two saves in
        ' the same millisecond would share a name.
        Dim name As String = DateTime.Now.ToString("yyyyMMddHHmmssfff") & ".jpg"
        Dim folder As String = Server.MapPath("~/news_pictures/")
        ' CreateDirectory does nothing when the folder already exists.
        Directory.CreateDirectory(folder)
        Using source As System.Drawing.Image = System.Drawing.Image.FromStream(FileUpload1.PostedFile.InputStream)
            ' VB's / divides as Double, so limits of 200 x 150 on an 800 x 400 picture give
            ' min(0.25, 0.375) = 0.25. The outer Min with 1 keeps smaller pictures from being
            ' enlarged. A missing session value converts to 0 and gives a scale of 0.
            Dim scale As Double = Math.Min(1, Math.Min(CInt(Session("resultWightNews")) / source.Width, CInt(Session("resultHeightNews")) / source.Height))
            ' CInt rounds the scaled sides, so 800 x 400 at 0.25 becomes 200 x 100. Max keeps each
            ' side at least one pixel, so a scale of 0 yields 1 x 1.
            Using resized As New System.Drawing.Bitmap(source, Math.Max(1, CInt(source.Width * scale)), Math.Max(1, CInt(source.Height * scale)))
                ' Saved as JPEG whatever the format of the upload.
                resized.Save(folder & name, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        End Using
        Return name
    End Function
End Class
