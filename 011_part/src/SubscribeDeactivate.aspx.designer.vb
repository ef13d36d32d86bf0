Option Strict On
Option Explicit On


Partial Public Class SubscribeDeactivate

    '''<summary>
    '''Элемент управления lblPageName.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblPageName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления UpdateProgress1.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''Элемент управления lblDeactivateReason.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblDeactivateReason As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblError.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblUnregSubscribeResult.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblUnregSubscribeResult As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления lblSubscribeD_EmailAdress.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSubscribeD_EmailAdress As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления txtEmailAdress.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtEmailAdress As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Элемент управления RequiredFieldValidator1.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''Элемент управления RegularExpressionValidator1.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents RegularExpressionValidator1 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''Элемент управления lblSubscribeD_Reason.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSubscribeD_Reason As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Элемент управления txtDeactivateReason.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtDeactivateReason As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Элемент управления btnDeactivate.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents btnDeactivate As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Элемент управления pnlPanelMain.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents pnlPanelMain As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Элемент управления UpdatePanel1.
    '''</summary>
    '''<remarks>
    '''Автоматически создаваемое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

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
End Class
