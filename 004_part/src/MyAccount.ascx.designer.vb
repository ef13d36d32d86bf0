Partial Public Class MyAccount

    '''<summary>
    '''llbCommonInformation element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents llbCommonInformation As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''llbAddressBook element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents llbAddressBook As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''llbOrderHistory element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents llbOrderHistory As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblMessage element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblLogin element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblLogin As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''llbChangePassword element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents llbChangePassword As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblRegistrationDate element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblRegistrationDate As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtFirstName element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFirstName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator6 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator6 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtLastName element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtLastName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator9 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator9 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtContacts element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContacts As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtEmail element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtEmail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator10 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator10 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''RegularExpressionValidator2 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RegularExpressionValidator2 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''chkSubscribed4News element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkSubscribed4News As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''btnChangeCommonInfo element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnChangeCommonInfo As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ViewCommonInformation element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ViewCommonInformation As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''CustomerContacts element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CustomerContacts As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''btnAddNewContact element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnAddNewContact As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnDeleteContact element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnDeleteContact As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnEditContact element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnEditContact As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnSetContactAsDefault element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnSetContactAsDefault As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''aGoShoppingCart element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents aGoShoppingCart As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''ViewAddressBook element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ViewAddressBook As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''DataListOrderHistory element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DataListOrderHistory As Global.System.Web.UI.WebControls.DataList

    '''<summary>
    '''lblTotalOrdersPrice element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTotalOrdersPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''pnlTotalOrderSum element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnlTotalOrderSum As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''ViewOrderHistory element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ViewOrderHistory As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''llbBackToCommonInfo element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents llbBackToCommonInfo As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblMessageChangePassword element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblMessageChangePassword As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtOldPassword element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtOldPassword As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator1 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''PasswordStrength3 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PasswordStrength3 As Global.AjaxControlToolkit.PasswordStrength

    '''<summary>
    '''txtNewPassword element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtNewPassword As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator2 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator2 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''PasswordStrength1 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PasswordStrength1 As Global.AjaxControlToolkit.PasswordStrength

    '''<summary>
    '''txtNewPasswordConfirm element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtNewPasswordConfirm As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator7 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator7 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''PasswordStrength2 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PasswordStrength2 As Global.AjaxControlToolkit.PasswordStrength

    '''<summary>
    '''btnChangePassword element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnChangePassword As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ViewChangePassword element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ViewChangePassword As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''LinkButton1 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LinkButton1 As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblAddressBookMessage element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAddressBookMessage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtContactName element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator14 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator14 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''cboCountry element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboCountry As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''SqlDataSource2 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SqlDataSource2 As Global.System.Web.UI.WebControls.SqlDataSource

    '''<summary>
    '''txtContactCity element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactCity As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator8 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator8 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtContactZone element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactZone As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtContactAddress element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactAddress As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator11 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator11 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtContactZip element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactZip As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtContactPhone element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactPhone As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidatorPhone element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidatorPhone As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtContactFax element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactFax As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtContactEmail element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactEmail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator13 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator13 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtContactICQ element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtContactICQ As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''btnAddChangeContact element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnAddChangeContact As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ViewAddEditContact element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ViewAddEditContact As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''LinkButton2 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LinkButton2 As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblOrderID element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOrderID As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOrderStatus element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOrderStatus As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblBillingName element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblBillingName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblBillingInfo element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblBillingInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblShippingName element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblShippingName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblShippingInfo element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblShippingInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblShippingMethod element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblShippingMethod As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblPaymentType element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPaymentType As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''DataListOrderItems element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DataListOrderItems As Global.System.Web.UI.WebControls.DataList

    '''<summary>
    '''lblTotalOrderPrice element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTotalOrderPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOrderDiscount element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOrderDiscount As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblShippingPrice element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblShippingPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTotalPrice element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTotalPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''pnlSummary element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnlSummary As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''lblUserComments element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblUserComments As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ViewOrderDetails element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ViewOrderDetails As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''MultiView1 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MultiView1 As Global.System.Web.UI.WebControls.MultiView

    '''<summary>
    '''UpdateProgress1 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''UpdatePanel1 element.
    '''</summary>
    '''<remarks>
    '''Auto-generated element.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Profile property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    '''<summary>
    '''Master property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Public Shadows ReadOnly Property Master() As Global.MasterPage
        Get
            Return CType(MyBase.Master, Global.MasterPage)
        End Get
    End Property
End Class
