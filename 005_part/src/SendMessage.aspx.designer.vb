Option Strict On
Option Explicit On

Partial Public Class Admin_SendMessage

    '''<summary>
    '''lblCustomer —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblCustomer As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCustomerName —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblCustomerName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblSplit1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSplit1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblSplit2 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSplit2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lnkDeleteFirst —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lnkDeleteFirst As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblSplit3 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSplit3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''LinkGoToTemplates —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents LinkGoToTemplates As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Label3 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblSplit4 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSplit4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblSplit5 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSplit5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lnkDeleteSecond —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lnkDeleteSecond As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblSplit6 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblSplit6 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''LinkButton1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents LinkButton1 As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Label6 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''GridView1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents GridView1 As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''lblInfo —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblError —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label5 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtTitle —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtTitle As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''DropDownList1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents DropDownList1 As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''SqlDataSource3 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents SqlDataSource3 As Global.System.Web.UI.WebControls.SqlDataSource

    '''<summary>
    '''Button1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Button1 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Panel1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Label4 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label13 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Label13 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''FCKeditor1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents FCKeditor1 As Global.FredCK.FCKeditorV2.FCKeditor

    '''<summary>
    '''Panel4 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Panel4 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Localize_Admin_SendMessage_SupportedTags —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Localize_Admin_SendMessage_SupportedTags As Global.System.Web.UI.WebControls.Localize

    '''<summary>
    '''txtIncludedTEG —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents txtIncludedTEG As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Panel2 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents Panel2 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''rbToAll —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents rbToAll As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''rbToREG —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents rbToREG As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''rbToUnReg —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents rbToUnReg As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''btnSend —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents btnSend As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''pnlAdd —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents pnlAdd As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''SqlDataSource1 —лементы управлени¤.
    '''</summary>
    '''<remarks>
    '''јвтоматически создаваемое поле.
    '''ѕеред изменением перемещает объ¤вление пол¤ в файл кода программной части.
    '''</remarks>
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource
End Class
