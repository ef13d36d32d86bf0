' Collects a visitor's feedback and emails it to the shop's product-discussion address, using SMTP
' settings held in session. Page_Load fills the name and email fields for a signed-in customer.
' The send handler checks the validators, builds the mail body with SendMail.BuildMail, then
' either shows it in a message box in debug mode or sends it. Success and failure both switch
' MultiView1 to its second view with a status message.
Imports System.Drawing

Partial Public Class Feedback
      Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET runs this early in the page life cycle, so the Resources strings used below follow
    ''' the culture it sets.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try

            ' Each validator runs in turn, and the handler exits at the first failure, so nothing
            ' is sent unless all five pass.
            RequiredFieldValidator1.Validate()
            If RequiredFieldValidator1.IsValid = False Then Exit Sub
            RequiredFieldValidator3.Validate()
            If RequiredFieldValidator3.IsValid = False Then Exit Sub
            RegularExpressionValidator1.Validate()
            If RegularExpressionValidator1.IsValid = False Then Exit Sub
            RequiredFieldValidator2.Validate()
            If RequiredFieldValidator2.IsValid = False Then Exit Sub
            RequiredFieldValidator4.Validate()
            If RequiredFieldValidator4.IsValid = False Then Exit Sub

            Dim mailPar As clsMailParam_OnFeedback = New clsMailParam_OnFeedback
            With mailPar
                .ShopUrl = Session("ShopURL")
            End With
            Dim s As String = SendMail.BuildMail(mailPar)
            ' When Session("isDebug") is True, the text is shown instead of sent.
            If Session("isDebug") = True Then

                MsgBox(Resources.Resource.Client_Feedback_Whom & " " & txtEmail.Text & vbCr & Resources.Resource.Client_Feedback_Text & s & txtMessage.Text)
            Else

                ' The subject is the typed subject, then " // ", then the shop URL. The body is
                ' the built text, then the HTML-encoded sender name and address in angle brackets,
                ' then the message.
                SendMail.SendMail(Session("MailProductDiscuss"), "" & txtSubject.Text & " // " & Session("ShopURL"), s & Server.HtmlEncode(txtSenderName.Text) & " &lt;" & Server.HtmlEncode(txtEmail.Text) & "&gt;<br />" & txtMessage.Text, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))

            End If

            lblMessage.Text = Resources.Resource.Client_Feedback_MessageSent
            lblMessage.ForeColor = Color.Blue

            MultiView1.ActiveViewIndex = 1
        Catch ex As Exception
            lblMessage.Text = Resources.Resource.Client_Feedback_MessageError
            lblMessage.ForeColor = Color.Red
            MultiView1.ActiveViewIndex = 1

        End Try


    End Sub

  
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_Feedback_Feedback
        ' The fields are prefilled only when a customer row is in session, with the last name
        ' before the first name.
        If Session("Customer") IsNot Nothing Then
            Dim cust As Customer.CustomerRow = CType(Session("Customer"), Customer.CustomerRow)
            With cust

                txtSenderName.Text = .LastName & " " & .FirstName
                txtEmail.Text = .Email
            End With
        End If


    End Sub
End Class
