' An admin page that saves a newsletter to the database and mails it to recipient lists chosen by
' radio buttons. It can also load a body template into the editor and clear the message log.
' Page_Load resets the labels. The template handler fills FCKeditor1. The send handler validates
' the title and body, inserts the message, then reads recipients over one connection and builds
' each body with SendMail.BuildMail before sending it. Both the send and delete handlers rebind
' GridView1 afterwards. Session values supply the shop name, the demo and debug flags, and the
' SMTP server and credentials.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration

Imports System.Web
Imports System.Web.Mail

#End Region

Partial Class Admin_SendMessage
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture is applied here because ASP.NET calls this before controls and resources are
    ''' resolved, so localized resource strings match the chosen culture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

#Region "Error Styles"
    ''' <summary>
    ''' Passing True hides the label and empties it, while passing False only hides it and keeps the
    ''' old text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The text is wrapped in line breaks and the label is made visible, so each call replaces any
    ''' earlier error rather than appending to it.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" + messageText + "<br/>"
    End Sub
#End Region

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        msgErr(True)
        lblInfo.Text = ""
        ' The title joins the shop name from session with the localized page title, for example
        ' "MyShop - " followed by the resource text.
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_SendMessage_Title
    End Sub

    Protected Sub onTemplateClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Without a selected template there is no ID to look up, so the editor is left unchanged.
        If DropDownList1.SelectedValue Is Nothing Then Return

        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
        Dim myCommand As New SqlCommand
        Try
            With myCommand
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetMailSendMessageTemplateByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", DropDownList1.SelectedValue)
                myConnection.Open()
                ' A DBNull result, meaning the template has no body, puts an empty string in the
                ' editor instead of failing the assignment.
                If Not (.ExecuteScalar Is DBNull.Value) Then FCKeditor1.Value = .ExecuteScalar() Else FCKeditor1.Value = ""
                myConnection.Close()
            End With
        Catch ex As Exception
            myConnection.Close()
            ' The handler name is appended so the error label shows which operation failed.
            msgErr(ex.Message & " onTemplateClick")
        End Try
    End Sub

    Protected Sub Button1_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        ' In demo mode sending is blocked unless debug is also on; the message is set directly and
        ' the method returns before the error label is reset.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_SendMessage_FuncNotAvailable
            lblError.Visible = True
            Return
        End If

        msgErr(True)

        ' Angle brackets are checked before emptiness, so a title like "Sale <b>" gets the HTML
        ' message, and only a bracket-free empty title gets the missing-title message.
        If txtTitle.Text.IndexOf(">") <> -1 Or txtTitle.Text.IndexOf("<") <> -1 Then
            msgErr(Resources.Resource.Admin_SendMessage_HtmlNotSupported)
            Exit Sub
        ElseIf txtTitle.Text = "" Then
            msgErr(Resources.Resource.Admin_SendMessage_NoTitle)
            Exit Sub
        ElseIf FCKeditor1.Value = "" Then
            msgErr(Resources.Resource.Admin_SendMessage_NoEmailText)
            Exit Sub
        End If

        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
        Dim myCommand As New SqlCommand
        With myCommand
            .Connection = myConnection
            .CommandType = CommandType.StoredProcedure
            .CommandText = "[dbo].[sp_InsertMessage]"
            .Parameters.AddWithValue("@Title", txtTitle.Text)
            .Parameters.AddWithValue("@MessageText", FCKeditor1.Value)
            Try
                myConnection.Open()
                ' The message is stored before any mail goes out, so it is recorded even if a
                ' later send throws.
                .ExecuteNonQuery()

                .CommandText = "SELECT [Email] FROM [Customers].[Customer]"
                .CommandType = CommandType.Text
                If rbToAll.Checked Then
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [FirstName] ,[LastName] ,[Email] FROM [Customers].[Customer] WHERE [Subscribed4News] = 'True'"
                    ' Each reader runs on the same command and connection and is closed before the
                    ' next query, because a SqlConnection allows only one open reader by default.
                    Dim myReader2 = .ExecuteReader()

                    While myReader2.Read()
                        Dim Buyer As New clsMailParam_OnSendMessage
                        ' The greeting name is built from the two name columns, so "Anna" and
                        ' "Lee" give "Anna Lee".
                        Buyer.Name = myReader2("FirstName") & " " & myReader2("LastName")

                        Dim mailBody As String = SendMail.BuildMail(Buyer, FCKeditor1.Value)
                        ' With debug on, the recipient and the built body, separated by a carriage
                        ' return, are shown in a message box and nothing is sent; otherwise the
                        ' mail goes out as HTML using the support credentials from session.
                        If (Session("isDebug") = True) Then MsgBox(Resources.Resource.Admin_SendMessage_Whom & myReader2("Email") & Chr(13) & Resources.Resource.Admin_SendMessage_Text1 & mailBody) Else SendMail.SendMail(myReader2("Email"), txtTitle.Text, mailBody, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
                    End While
                    myReader2.Close()

                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [Email] FROM Subscribe WHERE (Enable = 'True')"
                    Dim myReader As SqlDataReader = .ExecuteReader()

                    'Mail Sendin 
                    While myReader.Read()
                        Dim Buyer As New clsMailParam_OnSendMessage
                        ' Rows from Subscribe carry only an address, so the address itself is used
                        ' as the name passed to BuildMail.
                        Buyer.Name = myReader("Email")

                        Dim mailBody As String = SendMail.BuildMail(Buyer, FCKeditor1.Value)
                        If (Session("isDebug") = True) Then MsgBox(Resources.Resource.Admin_SendMessage_Whom & myReader("Email") & Chr(13) & Resources.Resource.Admin_SendMessage_Text1 & mailBody) Else SendMail.SendMail(myReader("Email"), txtTitle.Text, mailBody, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
                    End While
                    myReader.Close()
                End If

                ' This branch repeats the registered-customer loop from the all-recipients branch
                ' on its own.
                If rbToREG.Checked Then
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [FirstName] ,[LastName] ,[Email] FROM [Customers].[Customer] WHERE [Subscribed4News] = 'True'"
                    Dim myReader2 = .ExecuteReader()

                    While myReader2.Read()
                        Dim Buyer As New clsMailParam_OnSendMessage
                        Buyer.Name = myReader2("FirstName") & " " & myReader2("LastName")

                        Dim mailBody As String = SendMail.BuildMail(Buyer, FCKeditor1.Value)
                        If (Session("isDebug") = True) Then MsgBox(Resources.Resource.Admin_SendMessage_Whom & myReader2("Email") & Chr(13) & Resources.Resource.Admin_SendMessage_Text1 & mailBody) Else SendMail.SendMail(myReader2("Email"), txtTitle.Text, mailBody, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
                    End While
                    myReader2.Close()
                End If

                ' This branch repeats the Subscribe-table loop from the all-recipients branch on
                ' its own.
                If rbToUnReg.Checked Then
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT [Email] FROM Subscribe WHERE (Enable = 'True')"
                    Dim myReader As SqlDataReader = .ExecuteReader()

                    'Mail Sendin 
                    While myReader.Read()
                        Dim Buyer As New clsMailParam_OnSendMessage
                        Buyer.Name = myReader("Email")

                        Dim mailBody As String = SendMail.BuildMail(Buyer, FCKeditor1.Value)
                        If (Session("isDebug") = True) Then MsgBox(Resources.Resource.Admin_SendMessage_Whom & myReader("Email") & Chr(13) & Resources.Resource.Admin_SendMessage_Text1 & mailBody) Else SendMail.SendMail(myReader("Email"), txtTitle.Text, mailBody, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
                    End While
                    myReader.Close()

                End If

                ' The success note is reached only if every recipient in the chosen branch was
                ' processed without an exception.
                lblInfo.Text = "<br/>" & Resources.Resource.Admin_SendMessage_SendSuccess & "<br/><br/>"

                myConnection.Close()
            Catch ex As Exception
                myConnection.Close()
                msgErr(ex.Message & " at Send Message")
            Finally
                ' Close is also called here after the try and catch paths; closing an already
                ' closed SqlConnection does nothing.
                myConnection.Close()
            End Try
        End With
        ' The fields are cleared and the log grid rebound whether sending succeeded or failed.
        txtTitle.Text = ""
        FCKeditor1.Value = ""
        GridView1.DataBind()
    End Sub

    ''' <summary>
    ''' Both delete links share this handler, which removes every row of MessageLog with no filter.
    ''' </summary>
    Protected Sub DeleteLinks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkDeleteFirst.Click, lnkDeleteSecond.Click
        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
        Dim myCommand As New SqlCommand
        With myCommand
            .Connection = myConnection
            .CommandType = CommandType.Text
            .CommandText = "DELETE FROM [dbo].[MessageLog]"

            Try
                myConnection.Open()
                .ExecuteNonQuery()
                myConnection.Close()
            Catch ex As Exception
                myConnection.Close()
                msgErr(ex.Message & " at DeleteMessage")
            End Try

        End With
        GridView1.DataBind()
    End Sub
End Class
