' Handles newsletter sign-up and activation. A subscribe click, or an EmailToSubscribe query value
' on the first load, validates the address and rejects it if either of two count procedures finds
' it. Otherwise the address is inserted with two random 11-digit codes inside a serializable
' transaction, and an activation link carrying one code is mailed. A later request with that code
' as the ID parameter must match exactly one row, and then enables the subscription. Results
' appear in lblError, lblInfo and lblActivated.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Net.Mail
Imports System.Data
Imports System.Web
Imports System.Security.Cryptography

Partial Public Class Subscribe
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds a string of random decimal digits, one cryptographic byte at a time. Bytes 250 to 255
    ''' are discarded, so each digit comes from exactly 25 byte values and all ten digits are
    ''' equally likely. For example, byte 247 gives "7", while byte 252 is skipped and another byte
    ''' is drawn. A length of zero or less returns an empty string.
    ''' </summary>
    Private Shared Function CreateCode(ByVal length As Integer) As String
        Dim rng As New RNGCryptoServiceProvider()
        Dim sb As New System.Text.StringBuilder(length)
        Dim b(0) As Byte
        While sb.Length < length
            rng.GetBytes(b)
            If b(0) < 250 Then
                sb.Append((b(0) Mod 10).ToString())
            End If
        End While
        Return sb.ToString()
    End Function

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

#Region "Events and methods"

    Protected Sub btnSubscribe_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The validators are run explicitly because Page_Load also calls this handler directly,
        ' outside normal postback validation.
        RequiredFieldValidator1.Validate()
        If Not RequiredFieldValidator1.IsValid Then
            Exit Sub
        End If
        RegularExpressionValidator1.Validate()
        If Not RegularExpressionValidator1.IsValid Then
            Exit Sub
        End If

        lblError.Visible = False : lblError.Text = ""
        lblInfo.Visible = False : lblInfo.Text = ""

        ' The activation code goes into the mailed link and is what Page_Load later matches; the
        ' deactivation code is only stored here.
        Dim ActivateCode As String = CreateCode(11)
        Dim DectivateCode As String = CreateCode(11)


        Dim myconn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
        Dim mycomm As New SqlCommand
        Dim tran As SqlTransaction = Nothing

        Try
            With mycomm
                .Connection = myconn
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeGetEmailCountByEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                myconn.Open()
                ' Serializable isolation keeps what both count checks read locked until commit or
                ' rollback, so the checks and the insert act as one unit.
                tran = myconn.BeginTransaction(IsolationLevel.Serializable)
                .Transaction = tran
                ' test email Count
                If .ExecuteScalar <> 0 Then
                    ' Already exists
                    lblError.Visible = True
                    lblError.Text = Resources.Resource.Client_Subscribe_EmailAlreadyReg & "<br /><br />"
                    ' Closing the connection while the transaction is open rolls it back; nothing
                    ' has been written at this point.
                    myconn.Close()
                    Exit Sub
                End If
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeGetRegEmailCountByEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                ' A nonzero count from this second procedure gives the same already-registered
                ' message as the first check.
                If .ExecuteScalar <> 0 Then
                    ' Already exists
                    lblError.Visible = True
                    lblError.Text = Resources.Resource.Client_Subscribe_EmailAlreadyReg & "<br /><br />"
                    myconn.Close()
                    Exit Sub
                End If

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[dbo].[sp_SubscribeInsertEmail]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                .Parameters.AddWithValue("@ActivateCode", ActivateCode)
                .Parameters.AddWithValue("@DectivateCode", DectivateCode)
                .ExecuteNonQuery()
            End With


            'Отсылаем e-mail покупателю
            Dim strLink As String = "<a href='" & Session("ShopURL") & "/Subscribe.aspx?ID=" & ActivateCode & "'>" & Session("ShopURL") & "/Subscribe.aspx?ID=" & ActivateCode & "</a>"
            ' The link points back to this page with the activation code as ID, the value
            ' Page_Load's activation branch reads; Session ShopURL supplies the base address.
            Dim ms As New clsMailParam_OnSubscribeActivate
            With ms
                .Link = strLink
            End With
            Dim strMail As String = SendMail.BuildMail(ms)
            'if debug
            If Session("isDebug") = True Then
                ' In debug mode the built mail is shown with MsgBox instead of being sent, and the
                ' transaction is still committed below.
                MsgBox(Resources.Resource.Client_Subscribe_Whom & txtEmail.Text & vbCr & Resources.Resource.Client_Subscribe_Text & strMail)
            Else
                ' The insert is committed only after the send, so a failed send shows the error
                ' and leaves no subscription row stored.
                Dim strSendResult As String = SendMail.SendMail(txtEmail.Text, Resources.Resource.Client_Subscribe_NewSubscribe, strMail, True, CType(Session("supportSMTPServer"), String), CType(Session("supportLogin"), String), CType(Session("supportPassword"), String), CType(Session("supportEmail"), String))
                ' SendMail reports success as the string "True"; any other text becomes the
                ' exception message shown by the catch.
                If strSendResult <> "True" Then Throw New Exception(strSendResult)
            End If
            tran.Commit()
            myconn.Close()

            ' On success the address box is emptied and Panel2 is hidden, so only the confirmation
            ' text remains.
            txtEmail.Text = ""
            lblInfo.Visible = True : lblInfo.Text = Resources.Resource.Client_Subscribe_RegSuccess & " <br /><br />" & Resources.Resource.Client_Subscribe_Instruction
            lblInfo.ForeColor = System.Drawing.Color.Black
            Panel2.Visible = False
        Catch ex As Exception
            ' Closing here also rolls back the uncommitted insert when any command or the send
            ' failed.
            myconn.Close()
            lblError.Visible = True : lblError.Text = ex.Message & " at Subscribe <br /> <br />"
        End Try

    End Sub

#End Region

#Region "Page_Load"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_Subscribe_NewSubscribe

        If Not IsPostBack Then
            ' An address passed in the query string is validated and, if valid, subscribed at once
            ' through the click handler, which runs the same validators again.
            If Not Request.Item("EmailToSubscribe") Is Nothing Then
                txtEmail.Text = Request.Item("EmailToSubscribe")
                RequiredFieldValidator1.Validate()
                RegularExpressionValidator1.Validate()
                If RequiredFieldValidator1.IsValid And RegularExpressionValidator1.IsValid Then
                    btnSubscribe_Click(sender, e)
                End If
            End If

            ' Without an ID the sign-up form stays visible; with one, the form is hidden and only
            ' the activation result is shown. Both this branch and the EmailToSubscribe branch can
            ' run in one request.
            If Me.Page.Request("ID") Is Nothing Then
                Exit Sub
            End If
            Panel2.Visible = False
            lblActivated.Visible = True


            Dim myconn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
            Dim mycomm As New SqlCommand

            Try
                With mycomm
                    .Connection = myconn
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[dbo].[sp_SubscribeGetEmailCountByActivateCode]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ActivateCode", Me.Page.Request("ID"))
                    myconn.Open()
                    ' test email Count
                    If .ExecuteScalar <> 1 Then
                        myconn.Close()
                        lblActivated.Text = Resources.Resource.Client_Subscribe_DamageLink & "<a href='mailto:" & Session("SUpportEmail") & "'>" & Session("SUpportEmail") & "</a>"
                        lblActivated.ForeColor = System.Drawing.Color.Red
                        Exit Sub
                    End If
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[dbo].[sp_SubscribeUpdateEnableByActivateCode]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ActivateCode", Me.Page.Request("ID"))
                    ' The count check and this update are separate commands, not wrapped in a
                    ' transaction.
                    .ExecuteNonQuery()
                    myconn.Close()
                    lblActivated.Text = Resources.Resource.Client_Subscribe_Activated
                    lblActivated.ForeColor = System.Drawing.Color.Black
                End With
            Catch ex As Exception
                myconn.Close()
                lblError.Visible = True : lblError.Text = ex.Message & " at Subscribe <br /><br />"
            End Try
        End If
    End Sub

#End Region

End Class
