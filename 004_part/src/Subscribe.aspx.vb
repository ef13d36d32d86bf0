' Handles email subscription and its activation by link. The click handler validates the address
' and makes an activation code and a deactivation code. Inside one serializable transaction it
' checks two counts for the address, mails an activation link, then inserts the address with both
' codes and commits. Page_Load can run that handler for an address passed in the request. It also
' matches an ID value against stored activation codes to enable the matching record.
Imports System.Web.UI.WebControls

Partial Class Subscribe
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Builds a 10-digit string with one digit per random byte, taken as the byte modulo 10; bytes
    ''' 237 and 40 give "70". Leading zeros are kept because the result is text.
    ''' </summary>
    Private Shared Function GenerateCode() As String
        Dim bytes(9) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        Dim sb As New System.Text.StringBuilder()
        For Each bt As Byte In bytes
            sb.Append((bt Mod 10).ToString())
        Next
        Return sb.ToString()
    End Function

    Protected Sub btnSubscribe_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The validators are run here because Page_Load can call this handler directly, outside a
        ' normal button postback; either failure leaves without a message.
        Dim aValidator As RequiredFieldValidator = Me.RequiredFieldValidator1
        aValidator.Validate()
        If aValidator.IsValid = False Then
            Exit Sub
        End If
        Dim aValidator1 As RegularExpressionValidator = Me.RegularExpressionValidator1
        aValidator1.Validate()
        If aValidator1.IsValid = False Then
            Exit Sub
        End If
        ' Hides and clears both labels so text from an earlier attempt does not carry over.
        Me.lblError.Visible = False
        Me.lblError.Text = ""
        Me.lblInfo.Visible = False
        Me.lblInfo.Text = ""

        ' The activation code goes into the mailed link, while the deactivation code is only
        ' stored with the address.
        Dim sActivateCode As String = GenerateCode()
        Dim sDectivateCode As String = GenerateCode()

        Dim adoConnection As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Dim adoCommand As New SqlClient.SqlCommand
        Try

            With adoCommand
                .Connection = adoConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeGetEmailCountByEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                adoConnection.Open()
                ' The transaction starts after Open; both counts, the mail step and the insert run
                ' inside it. Each early exit closes the connection without committing, which rolls
                ' back the uncommitted transaction.
                .Transaction = adoConnection.BeginTransaction(IsolationLevel.Serializable)

                ' Any non-zero count means the address is already known; a count of 1 shows the
                ' already-registered error and stops.
                If .ExecuteScalar() <> 0 Then
                    Me.lblError.Visible = True
                    Me.lblError.Text = Resources.Resource.Client_Subscribe_EmailAlreadyReg & "<br /><br />"
                    adoConnection.Close()
                    Exit Sub
                End If

                .CommandType = CommandType.StoredProcedure
                ' A second count from another procedure gives the same message, so a non-zero
                ' result from either check blocks the subscription.
                .CommandText = "[dbo].[sp_SubscribeGetRegEmailCountByEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmail.Text)

                If .ExecuteScalar() <> 0 Then
                    Me.lblError.Visible = True
                    Me.lblError.Text = Resources.Resource.Client_Subscribe_EmailAlreadyReg & "<br /><br />"
                    adoConnection.Close()
                    Exit Sub
                End If

                'активации
                Dim sLink As String = "<a href='" & Session("ShopURL") & "/Subscribe.aspx?ID=" & sActivateCode & "'>" & Session("ShopURL") & "/Subscribe.aspx?ID=" & sActivateCode & "</a>"

                ' The link built above carries the activation code, which Page_Load later reads
                ' back as the ID value.
                Dim clsMailParameters As New clsMailParam_OnSubscribeActivate
                clsMailParameters.Link = sLink

                Dim sMailText As String = SendMail.BuildMail(clsMailParameters)

                ' When isDebug is True, the mail text is shown instead of being sent. A failed send
                ' ends here, before the address is stored.
                If Session("isDebug") = True Then
                    MsgBox(Resources.Resource.Client_Subscribe_Whom & Me.txtEmail.Text & Chr(13) & Resources.Resource.Client_Subscribe_Text & sMailText)
                Else
                    Dim sSendResult As String = SendMail.SendMail(Me.txtEmail.Text, Resources.Resource.Client_Subscribe_NewSubscribe, sMailText, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
                    ' SendMail reports success as the text "True"; any other returned text becomes
                    ' the exception message that the Catch block shows.
                    If sSendResult <> "True" Then Throw New Exception(sSendResult)
                End If

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeInsertEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                .Parameters.AddWithValue("@ActivateCode", sActivateCode)
                .Parameters.AddWithValue("@DectivateCode", sDectivateCode)
                .ExecuteNonQuery()
                ' This is the only commit, so the address and its codes are saved only once every
                ' earlier step has succeeded.
                .Transaction.Commit()
                adoConnection.Close()
            End With

            ' On success the address box is emptied, the instruction text is shown in black and
            ' Panel2 is hidden.
            Me.txtEmail.Text = ""

            Me.lblInfo.Visible = True
            Me.lblInfo.Text = Resources.Resource.Client_Subscribe_RegSuccess & " <br /><br />" & Resources.Resource.Client_Subscribe_Instruction
            Me.lblInfo.ForeColor = Drawing.Color.Black

            Me.Panel2.Visible = False

        Catch ex As Exception
            ' Closing here also discards any open, uncommitted transaction.
            adoConnection.Close()
            Me.lblError.Visible = True
            ' Any failure lands here, including the mail step, which runs before the address is
            ' stored.
            Me.lblError.Text = ex.Message + " at Subscribe <br /> <br />"
        End Try

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_Subscribe_NewSubscribe
        ' Both blocks below run only on the first request, and each runs on its own, so a request
        ' with both values does both.
        If Not IsPostBack Then
            If Not Request("EmailToSubscribe") Is Nothing Then
                ' A prefilled address is subscribed at once if both validators accept it, as if
                ' the button had been clicked.
                txtEmail.Text = Request("EmailToSubscribe")
                RequiredFieldValidator1.Validate()
                RegularExpressionValidator1.Validate()
                If RequiredFieldValidator1.IsValid = True And RegularExpressionValidator1.IsValid = True Then
                    btnSubscribe_Click(sender, e)
                End If
            End If
            If Not Page.Request("ID") Is Nothing Then
                Panel2.Visible = False
                Me.lblActivated.Visible = True

                Dim adoConnection As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                Dim adoCommand As New SqlClient.SqlCommand
                Try
                    With adoCommand
                        .Connection = adoConnection
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[dbo].[sp_SubscribeGetEmailCountByActivateCode]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ActivateCode", Page.Request("ID"))
                        adoConnection.Open()

                        ' Exactly one matching code is required: a count of 0 for an unknown code,
                        ' or of 2 for a duplicated one, shows the damaged-link message with the
                        ' support address.
                        If .ExecuteScalar() <> 1 Then
                            adoConnection.Close()
                            Me.lblActivated.Text = Resources.Resource.Client_Subscribe_DamageLink & "<a href='mailto:" & Session("SUpportEmail") & "'>" & Session("SUpportEmail") & "</a>"
                            Me.lblActivated.ForeColor = Drawing.Color.Red
                            Exit Sub
                        End If

                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[dbo].[sp_SubscribeUpdateEnableByActivateCode]"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ActivateCode", Page.Request("ID"))
                        ' The update runs without a transaction, as a single statement for the
                        ' matched code.
                        .ExecuteNonQuery()
                        adoConnection.Close()
                        Me.lblActivated.Text = Resources.Resource.Client_Subscribe_Activated
                        Me.lblActivated.ForeColor = Drawing.Color.Black
                    End With
                Catch ex As Exception
                    adoConnection.Close()
                    ' An error leaves lblActivated visible, already shown by the code above, and
                    ' adds the message to lblError.
                    Me.lblError.Visible = True
                    Me.lblError.Text = ex.Message + " at Subscribe <br /><br />"
                End Try

            End If
        End If

    End Sub

End Class
