' Handles unsubscribing from the mailing list in two steps, through stored procedures. The button
' handler checks that the entered address is found exactly once and saves an optional reason. It
' then fetches that address's deactivation code and mails a link back to this page with the code
' as ID. If the session debug flag is set, the message is shown on the page instead. Opening the
' page with ID checks that the code matches exactly one subscriber and deletes it. Both paths
' reuse one command, clearing its parameters between calls, and show any exception message in
' lblError.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Net.Mail

Partial Class SubscribeDeactivate
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub


    Protected Sub btnDeactivate_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Validators run explicitly in order, so an empty address stops before the format check.
        RequiredFieldValidator1.Validate()
        If RequiredFieldValidator1.IsValid = False Then Exit Sub
        RegularExpressionValidator1.Validate()
        If RegularExpressionValidator1.IsValid = False Then Exit Sub

        ' Clears messages left from an earlier attempt.
        lblError.Visible = False
        lblError.Text = ""
        lblDeactivateReason.Visible = False
        lblDeactivateReason.Text = ""

        If txtEmailAdress.Text Is Nothing Or txtEmailAdress.Text = "" Then
            lblError.Text = Resources.Resource.Client_SubscribeDeactivate_NoEmail
            lblError.Visible = True
            Exit Sub
        End If

        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim myCommand As New SqlCommand()

        Try

            With myCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure

                'проверим есть ли такой e-mail в ратсс€лке
                .CommandText = "[dbo].[sp_SubscribeGetEmailCountByEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmailAdress.Text)

                myConnection.Open()
                ' Any count other than exactly one, whether none or several, is reported as not
                ' found and nothing is mailed.
                If .ExecuteScalar <> 1 Then
                    lblError.Visible = True
                    lblError.Text = Resources.Resource.Client_SubscribeDeactivate_EmailNotFound & "  <br /><br />"
                    myConnection.Close()
                    Exit Sub
                End If
                'добавим причину отписки
                If Not txtDeactivateReason.Text Is Nothing And txtDeactivateReason.Text <> "" Then
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[dbo].[sp_SubscribeInsertDeactivateReason]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@MessageText", txtDeactivateReason.Text)
                    .ExecuteNonQuery()
                End If

                'ќтправим письмо дл€ отписки
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeGetDectivateCodeByEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmailAdress.Text)

                Dim deactivateCode As String = .ExecuteScalar
                ' The connection closes once the code is read, before the link is built and the
                ' mail is sent.
                myConnection.Close()

                ' The link's address and its visible text are the same: ShopURL, then
                ' /SubscribeDeactivate.aspx?ID= and the code. Opening it runs the ID branch of
                ' Page_Load.
                Dim URL As String = "<a href='" & Session("ShopURL") & "/SubscribeDeactivate.aspx?ID=" & deactivateCode & "'>" & Session("ShopURL") & "/SubscribeDeactivate.aspx?ID=" & deactivateCode & "</a>"
                Dim prmMail As New clsMailParam_OnSubscribeDeactivate
                With prmMail
                    .Link = URL
                End With

                Dim MessageText As String = SendMail.BuildMail(prmMail)
                ' With the debug flag set, the HTML-encoded recipient and the message appear on
                ' the page and no mail is sent. Otherwise the mail goes out using the support SMTP
                ' settings held in the session.
                If Session("isDebug") = True Then
                    lblUnregSubscribeResult.Text = "Кому:" & Server.HtmlEncode(txtEmailAdress.Text) & "<br />" & "Текст:" & MessageText
                Else
                    SendMail.SendMail(txtEmailAdress.Text, Resources.Resource.Client_SubscribeDeactivate_DeactivateNews, MessageText, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
                End If

                lblDeactivateReason.Visible = True
                lblDeactivateReason.Text = Resources.Resource.Client_SubscribeDeactivate_EmailSent
                lblDeactivateReason.ForeColor = Drawing.Color.Black
                pnlPanelMain.Visible = False
            End With

        Catch ex As System.Exception
            ' Closing here covers failures after Open; the exception text is shown on the page.
            myConnection.Close()
            lblError.Visible = True
            lblError.Text = ex.Message & " at Subscribe Diactivate <br/>"
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_SubscribeDeactivate_DeleteSubscribe

        ' Postbacks come from the button, so the ID branch runs only on a first request.
        If IsPostBack Then
            Exit Sub
        End If

        ' Request("ID") also searches form, cookie and server variables, not just the query
        ' string. Any value found hides the form and starts the removal.
        If Not Page.Request("ID") Is Nothing Then
            pnlPanelMain.Visible = False
            Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim myCommand As New SqlCommand()

            Try
                'проверим есть ли такой e-mail
                With myCommand
                    .Connection = myConnection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[dbo].[sp_SubscribeGetEmailCountByDeactivateCode]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@DectivateCode", Page.Request("ID"))

                    myConnection.Open()
                    ' A code matching no subscriber, or several, gets the damaged-link message and
                    ' nothing is deleted.
                    If .ExecuteScalar <> 1 Then
                        myConnection.Close()
                        lblUnregSubscribeResult.Text = Resources.Resource.Client_SubscribeDeactivate_DamageLink
                        Exit Sub
                    End If

                    'détruit l'e-mail
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[dbo].[sp_SubscribeDeleteEmail]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@DectivateCode", Page.Request("ID"))

                    .ExecuteNonQuery()
                    myConnection.Close()

                    lblUnregSubscribeResult.Text = Resources.Resource.Client_SubscribeDeactivate_Activated
                    lblUnregSubscribeResult.ForeColor = Drawing.Color.Black
                End With

            Catch ex As System.Exception
                myConnection.Close()
                lblError.Visible = True
                lblError.Text = ex.Message & " at Subscribe <br/>"
            End Try
        End If

    End Sub
End Class
