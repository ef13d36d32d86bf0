Option Strict On
Option Explicit On

Partial Public Class err

    '''<summary>
    '''dvProductName элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматическое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents dvProductName As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''dvHeadNotificationLabel элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматическое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents dvHeadNotificationLabel As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtError элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматическое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtError As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''dvSubErrorNotificationText элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматическое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents dvSubErrorNotificationText As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''form1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматическое поле.
    '''Для изменения переместите объявление поля из файла конструктора в файл кода программной части.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
