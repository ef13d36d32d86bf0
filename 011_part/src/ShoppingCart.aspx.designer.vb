Option Strict On
Option Explicit On


Partial Public Class ShoppingCart

    '''<summary>
    '''Элемент управления lblEmpty.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblEmpty As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblOrderMerged.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblOrderMerged As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblClearBasket.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblClearBasket As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Элемент управления ConfirmButtonExtender2.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents ConfirmButtonExtender2 As Global.AjaxControlToolkit.ConfirmButtonExtender

    '''<summary>
    '''Элемент управления UpdateProgress1.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''Элемент управления DataListBasket.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents DataListBasket As Global.System.Web.UI.WebControls.DataList

    '''<summary>
    '''Элемент управления lblTotalOrderPrice.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblTotalOrderPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления btnConfirmOrder.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents btnConfirmOrder As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Элемент управления lblOrderDiscount.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblOrderDiscount As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblTotalPrice.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblTotalPrice As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления pnlSummary.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents pnlSummary As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Элемент управления HyperLink1.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents HyperLink1 As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''Элемент управления PanelGoNext1.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents PanelGoNext1 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Элемент управления aBackToCatalog.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents aBackToCatalog As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''Элемент управления UpdatePanelBasket.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents UpdatePanelBasket As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Свойство Profile.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое свойство.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Свойство ApplicationInstance.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое свойство.
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    '''<summary>
    '''Ссылка на типизированный мастер-объект MasterPage.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое свойство.
    '''</remarks>
    Public Shadows ReadOnly Property Master() As Global.MasterPage
        Get
            Return CType(MyBase.Master, Global.MasterPage)
        End Get
    End Property
End Class
