Partial Public Class OrderConfirmation
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''lblInfo control.
    '''</summary>
    Protected WithEvents lblInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ViewAuthorizationCheck control.
    '''</summary>
    Protected WithEvents ViewAuthorizationCheck As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''pnlNoDeliveryAddress control.
    '''</summary>
    Protected WithEvents pnlNoDeliveryAddress As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''CustomerContacts control.
    '''</summary>
    Protected WithEvents CustomerContacts As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''btnNextToShippingMethod control.
    '''</summary>
    Protected WithEvents btnNextToShippingMethod As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnGoToConfirm1 control.
    '''</summary>
    Protected WithEvents btnGoToConfirm1 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ViewShippingAddress control.
    '''</summary>
    Protected WithEvents ViewShippingAddress As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''ShippingMethod control.
    '''</summary>
    Protected WithEvents ShippingMethod As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''btnBackToContact control.
    '''</summary>
    Protected WithEvents btnBackToContact As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnNextToPaymentType control.
    '''</summary>
    Protected WithEvents btnNextToPaymentType As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnGoToConfirm2 control.
    '''</summary>
    Protected WithEvents btnGoToConfirm2 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ViewShippingMethod control.
    '''</summary>
    Protected WithEvents ViewShippingMethod As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''PaymentType control.
    '''</summary>
    Protected WithEvents PaymentType As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''btnBackToShippingMethod control.
    '''</summary>
    Protected WithEvents btnBackToShippingMethod As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnNextToConfirmation control.
    '''</summary>
    Protected WithEvents btnNextToConfirmation As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnGoToConfirm3 control.
    '''</summary>
    Protected WithEvents btnGoToConfirm3 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ViewPaymentType control.
    '''</summary>
    Protected WithEvents ViewPaymentType As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''lblBillingName control.
    '''</summary>
    Protected WithEvents lblBillingName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblBillingInfo control.
    '''</summary>
    Protected WithEvents lblBillingInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''llbChangeBillingAddess control.
    '''</summary>
    Protected WithEvents llbChangeBillingAddess As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblShippingName control.
    '''</summary>
    Protected WithEvents lblShippingName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblShippingInfo control.
    '''</summary>
    Protected WithEvents lblShippingInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''llbChangeShippingInfo control.
    '''</summary>
    Protected WithEvents llbChangeShippingInfo As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblShippingMethod control.
    '''</summary>
    Protected WithEvents lblShippingMethod As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''llbChangeShippingMethod control.
    '''</summary>
    Protected WithEvents llbChangeShippingMethod As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblPaymentType control.
    '''</summary>
    Protected WithEvents lblPaymentType As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''llbChangePaymentType control.
    '''</summary>
    Protected WithEvents llbChangePaymentType As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''DataListBasket control.
    '''</summary>
    Protected WithEvents DataListBasket As Global.System.Web.UI.WebControls.DataList

    '''<summary>
    '''lblTotalOrderPrice control.
    '''</summary>
    Protected WithEvents lblTotalOrderPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOrderDiscount control.
    '''</summary>
    Protected WithEvents lblOrderDiscount As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblShippingPrice control.
    '''</summary>
    Protected WithEvents lblShippingPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTotalPrice control.
    '''</summary>
    Protected WithEvents lblTotalPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''pnlSummary control.
    '''</summary>
    Protected WithEvents pnlSummary As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''txtCompnayName control.
    '''</summary>
    Protected WithEvents txtCompnayName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtINN control.
    '''</summary>
    Protected WithEvents txtINN As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''pnlInfoForBill2 control.
    '''</summary>
    Protected WithEvents pnlInfoForBill2 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''txtComments control.
    '''</summary>
    Protected WithEvents txtComments As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''btnBackToPaymentType control.
    '''</summary>
    Protected WithEvents btnBackToPaymentType As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnConfirm control.
    '''</summary>
    Protected WithEvents btnConfirm As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ViewConfirmation control.
    '''</summary>
    Protected WithEvents ViewConfirmation As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''btnPaymentFunctionality control.
    '''</summary>
    Protected WithEvents btnPaymentFunctionality As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''pnlPaymentFunctionality control.
    '''</summary>
    Protected WithEvents pnlPaymentFunctionality As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''ViewThankYou control.
    '''</summary>
    Protected WithEvents ViewThankYou As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''llbEditAddressBook2 control.
    '''</summary>
    Protected WithEvents llbEditAddressBook2 As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''CustomerContactsBayers control.
    '''</summary>
    Protected WithEvents CustomerContactsBayers As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''btnGoToConfirm4 control.
    '''</summary>
    Protected WithEvents btnGoToConfirm4 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''ViewBayer control.
    '''</summary>
    Protected WithEvents ViewBayer As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''MultiView1 control.
    '''</summary>
    Protected WithEvents MultiView1 As Global.System.Web.UI.WebControls.MultiView

    '''<summary>
    '''txtDegubInfo control.
    '''</summary>
    Protected WithEvents txtDegubInfo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''dvTracePanel control.
    '''</summary>
    Protected WithEvents dvTracePanel As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Profile property.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    '''<summary>
    '''Master property.
    '''</summary>
    Public Shadows ReadOnly Property Master() As Global.MasterPage
        Get
            Return CType(MyBase.Master, Global.MasterPage)
        End Get
    End Property
End Class
