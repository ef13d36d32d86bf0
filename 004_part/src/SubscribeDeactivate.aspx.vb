' Unsubscribes an email address from a mailing list in two steps. On a postback,
' btnDeactivate_Click checks through stored procedures that the entered address exists exactly
' once and optionally saves a free-text reason. It then fetches that address's deactivation code
' and mails a link back to this page, with the code as the ID query value. When that link is
' opened, Page_Load checks that the code matches exactly one record and deletes the subscription.
' Both paths read the shop address and mail settings from session state and report failures
' through lblError.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI


Partial Public Class SubscribeDeactivate
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' The culture is set before controls load, so that Resources.Resource strings resolve in the
    ''' chosen language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' The validators are run by hand and the handler stops at the first failure, so the database
    ''' is never queried with an empty or malformed address.
    ''' </summary>
    Protected Sub btnDeactivate_Click(sender As Object, e As EventArgs)

        ''' Оправляет отписку пользователя на сервер

        Me.RequiredFieldValidator1.Validate()

        If Not Me.RequiredFieldValidator1.IsValid Then
            Exit Sub
        End If

        Me.RegularExpressionValidator1.Validate()

        If Not Me.RegularExpressionValidator1.IsValid Then
            Exit Sub
        End If

        ''' Обнуляем формы ввода
        Me.lblError.Visible = False
        ' Clears any message left from an earlier attempt before the new checks run.
        Me.lblError.Text = ""
        Me.lblDeactivateReason.Visible = False
        Me.lblDeactivateReason.Text = ""

        ' A second guard for an empty address, which shows a localised message instead of relying
        ' on the validator alone.
        If Me.txtEmailAdress.Text Is Nothing Or Me.txtEmailAdress.Text = "" Then
            Me.lblError.Text = Resources.Resource.Client_SubscribeDeactivate_NoEmail
            Me.lblError.Visible = True
            Exit Sub
        End If

        ''' Пробуем установить соединение с сервером
        Dim tmpSqlConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim tmpSqlCommand As New SqlCommand

        ' One command object is reused for up to three stored procedures over the same open
        ' connection, and each step clears the parameters first so that earlier values do not
        ' carry over.
        Try
            With tmpSqlCommand
                .Connection = tmpSqlConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeGetEmailCountByEmail]"
                .Parameters.Clear()

                ''' Собираем входные параметры
                .Parameters.AddWithValue("@Email", Me.txtEmailAdress.Text)

                ' The connection is opened once here. The count query must return exactly 1, so
                ' both a missing address and a duplicated one stop the flow with the not-found
                ' message.
                tmpSqlConnection.Open()
                ' Getting number of records which are waiting for action (should be just 1)
                If .ExecuteScalar <> 1 Then
                    Me.lblError.Visible = True
                    Me.lblError.Text = Resources.Resource.Client_SubscribeDeactivate_EmailNotFound + "  <br /><br />"
                    tmpSqlConnection.Close()
                    Exit Sub
                End If


                ' The reason is saved only when text was entered. The call passes only the text
                ' and not the address.
                If Not Me.txtDeactivateReason.Text Is Nothing And Not Me.txtDeactivateReason.Text = "" Then
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[dbo].[sp_SubscribeInsertDeactivateReason]"
                    .Parameters.Clear()

                    ''' Собираем входные параметры
                    .Parameters.AddWithValue("@MessageText", Me.txtDeactivateReason.Text)

                    .ExecuteNonQuery()
                End If

                ' Get Deactivation code for this email
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeGetDectivateCodeByEmail]"
                .Parameters.Clear()

                ''' Собираем входные параметры
                .Parameters.AddWithValue("@Email", Me.txtEmailAdress.Text)
                ' This code becomes the ID in the mailed link, and Page_Load later looks up the
                ' subscription by the same value.
                Dim tmpDeactivateCode As String = CStr(.ExecuteScalar)


                ' The connection is closed before the mail is built because no further queries
                ' follow.
                tmpSqlConnection.Close()

                ' Formulate message and its body
                Dim tmpLink As String = CStr("<a href='" & Session("ShopURL") & "/SubscribeDeactivate.aspx?ID=" & tmpDeactivateCode & "'>" & Session("ShopURL") & "/SubscribeDeactivate.aspx?ID=" & tmpDeactivateCode & "</a>")
                Dim tmpMailParams As New clsMailParam_OnSubscribeDeactivate
                With tmpMailParams
                    .Link = tmpLink
                End With
                ' The link is placed in the mail parameter object, and BuildMail produces the
                ' message body from it.
                Dim tmpMessage As String = SendMail.BuildMail(tmpMailParams)

                ' Send Email with link
                If Session("isDebug") = True Then
                    ' ## Debug ##
                    MsgBox("Кому:" & Me.txtEmailAdress.Text & vbCr & "Текст:" & tmpMessage)
                Else
                    ' Outside debug mode, the mail goes to the entered address through the SMTP
                    ' server, login and sender address held in session.
                    SendMail.SendMail(Me.txtEmailAdress.Text,
                                      Global.Resources.Resource.Client_SubscribeDeactivate_DeactivateNews, tmpMessage,
                                          True,
                                          CStr(Session("supportSMTPServer")),
                                          CStr(Session("supportLogin")),
                                          CStr(Session("supportPassword")),
                                          CStr(Session("supportEmail")))
                End If

                ' On success, the confirmation text is shown and the input panel is hidden, so the
                ' form cannot be resubmitted from this view.
                Me.lblDeactivateReason.Visible = True
                Me.lblDeactivateReason.Text = Resources.Resource.Client_SubscribeDeactivate_EmailSent
                Me.lblDeactivateReason.ForeColor = Drawing.Color.Black

                Me.pnlPanelMain.Visible = False
            End With

        Catch objException As Exception
            ' A failure in any query or in mailing closes the connection and shows the exception
            ' message. Calling Close on an already closed SqlConnection does not throw.
            tmpSqlConnection.Close()

            Me.lblError.Visible = True
            Me.lblError.Text = objException.Message & " at Subscribe Diactivate <br/>"
        End Try
    End Sub


    ''' <summary>
    ''' Removal happens only on a first, non-postback request that carries an ID query value.
    ''' Postbacks are left to the button handler.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Me.Load

        ''' Обозначаем заголовок страницы
        Page.Title = CStr(Session("ShopName") & " - " & Resources.Resource.Client_SubscribeDeactivate_DeleteSubscribe)

        If Not IsPostBack Then
            If Not Page.Request("ID") Is Nothing Then
                ' The entry form is hidden because this request confirms a removal rather than
                ' starting one.
                Me.pnlPanelMain.Visible = False

                Dim tmpSqlConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                Dim tmpSqlCommand As New SqlCommand

                ''' Пробуем получить из сервера существующие а базе адрес электронной почты
                Try
                    With tmpSqlCommand
                        .Connection = tmpSqlConnection
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[dbo].[sp_SubscribeGetEmailCountByDeactivateCode]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@DectivateCode", Page.Request("ID"))

                        ' The code must match exactly one record. Zero or several matches show the
                        ' damaged-link message and leave the data unchanged.
                        tmpSqlConnection.Open()
                        ' Getting number of records which are waiting for action (should be just 1)
                        If .ExecuteScalar <> 1 Then
                            tmpSqlConnection.Close()
                            Me.lblUnregSubscribeResult.Text = Resources.Resource.Client_SubscribeDeactivate_DamageLink
                            Exit Sub
                        End If

                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[dbo].[sp_SubscribeDeleteEmail]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@DectivateCode", Page.Request("ID"))

                        ' The subscription is deleted by its deactivation code rather than by
                        ' email address.
                        .ExecuteNonQuery()
                        tmpSqlConnection.Close()

                        Me.lblUnregSubscribeResult.Text = Resources.Resource.Client_SubscribeDeactivate_Activated
                        Me.lblUnregSubscribeResult.ForeColor = Drawing.Color.Black
                    End With
                Catch objException As Exception
                    ' Errors close the connection and display the exception text in the same way
                    ' as the button handler.
                    tmpSqlConnection.Close()
                    Me.lblError.Visible = True
                    Me.lblError.Text = objException.Message & " at Subscribe <br/>"
                End Try
            End If
        End If
    End Sub

End Class
