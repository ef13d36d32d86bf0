Option Strict On
Option Explicit On


Partial Public Class Feedback

    '''<summary>
    '''txtSenderName элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtSenderName As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtEmail элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtEmail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator3 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator3 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''RegularExpressionValidator1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents RegularExpressionValidator1 As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''txtSubject элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtSubject As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator2 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator2 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''RequiredFieldValidator4 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents RequiredFieldValidator4 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtMessage элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtMessage As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''btnSend элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents btnSend As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''View1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents View1 As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''lblMessage элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''View2 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents View2 As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''MultiView1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents MultiView1 As Global.System.Web.UI.WebControls.MultiView

    '''<summary>
    '''UpdatePanel1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''Изменение переместит объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Свойство Profile.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Ссылка на приложение, строго типизированный в текущем приложении.
    '''</summary>
    '''<returns>Экземпляр ApplicationInstanceTypeName.</returns>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
