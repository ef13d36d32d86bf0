''' <summary>
''' The page behind the master page's registration link. It stores the new customer through
''' SQLData.InsertNewCustomer, mails the registration letter (mail format 1) to the customer and to
''' the shop's registration address, then signs the customer in through the master page, which
''' returns to the order when the visitor came from there.
''' </summary>
Partial Public Class Registration
    Inherits System.Web.UI.Page

    Protected WithEvents MultiView1 As MultiView
    Protected WithEvents lblError As Label
    Protected WithEvents txtLogin As TextBox
    Protected WithEvents txtPassword As TextBox
    Protected WithEvents txtPasswordAgain As TextBox
    Protected WithEvents txtFirstName As TextBox
    Protected WithEvents txtLastName As TextBox
    Protected WithEvents txtEmail As TextBox
    Protected WithEvents chkSubscribed4News As CheckBox
    Protected WithEvents btnRegister As Button

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_Registration_Registration
    End Sub

    Protected Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        ' Runs the page's validators before IsValid is read, so the handler stops on invalid
        ' input.
        Validate()
        If Not IsValid Then Exit Sub

        ' The label is shown first so that each early exit below shows its message. It is hidden
        ' again once the customer is stored.
        lblError.Visible = True
        If txtPassword.Text <> txtPasswordAgain.Text Then
            lblError.Text = Resources.Resource.Client_Registration_PasswordDiffrent
            Exit Sub
        End If
        ' Only a returned row whose login equals the typed one, ignoring case, counts as taken.
        ' Other rows the search returns do not block registration.
        For Each c As Customer.CustomerRow In SQLData.GetCustomer(txtLogin.Text, "", "", "", -1)
            If String.Equals(c.Login, txtLogin.Text, StringComparison.OrdinalIgnoreCase) Then
                lblError.Text = Resources.Resource.Client_Registration_LoginIsBusy
                Exit Sub
            End If
        Next

        ' The customer group comes from the DefaultCustomerGroupID setting. A Nothing result means
        ' the insert failed, and nothing is mailed.
        If SQLData.InsertNewCustomer(CInt(SQLData.ReadSettings("DefaultCustomerGroupID")), txtLogin.Text, txtPassword.Text, txtFirstName.Text, txtLastName.Text, "", "", chkSubscribed4News.Checked, txtEmail.Text) Is Nothing Then
            lblError.Text = Resources.Resource.Client_Details_Error
            Exit Sub
        End If
        lblError.Visible = False

        Dim mailParam As New clsMailParam_OnRegistration
        With mailParam
            .FirstName = txtFirstName.Text
            .LastName = txtLastName.Text
            .RegDate = Now.ToString
            .Login = txtLogin.Text
            ' The letter carries the password as typed, not its hash.
            .Password = txtPassword.Text
            .Subsrcibe = If(chkSubscribed4News.Checked, Resources.Resource.Client_Registration_Yes, Resources.Resource.Client_Registration_No)
            .ShopURL = Session("ShopURL")
        End With
        Dim text As String = SendMail.BuildMail(mailParam)
        ' The two recipients are joined with ";", the customer first and the shop's MailRegReport
        ' address second.
        SendMail.SendMail(txtEmail.Text & ";" & Session("MailRegReport"), Resources.Resource.Client_Registration_RegSuccessful, text, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))

        MultiView1.ActiveViewIndex = 1
        ' Signs in with the typed login and password after switching to the second view.
        CType(Master, MasterPage).AuthorizeTheUser(txtLogin.Text, txtPassword.Text, False, True)
    End Sub

End Class
