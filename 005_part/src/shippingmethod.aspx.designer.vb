Option Strict On
Option Explicit On

Partial Public Class ShippingMethod

    '''<summary>
    '''lblCustomer элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents lblCustomer As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCustomerName элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents lblCustomerName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblSplit3 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents lblSplit3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''LinkButton1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents LinkButton1 As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblSplit2 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents lblSplit2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''LinkButton2 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents LinkButton2 As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lblSplit1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents lblSplit1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''GridView1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents GridView1 As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Message элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''DetailsView2 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents DetailsView2 As Global.System.Web.UI.WebControls.DetailsView

    '''<summary>
    '''SqlDataSourceGridView элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents SqlDataSourceGridView As Global.System.Web.UI.WebControls.SqlDataSource

    '''<summary>
    '''SqlDataSource1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource

    '''<summary>
    '''SqlDataSource2 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents SqlDataSource2 As Global.System.Web.UI.WebControls.SqlDataSource

    '''<summary>
    '''UpdatePanel1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''UpdateProgress1 элемент управления.
    '''</summary>
    '''<remarks>
    '''Автоматически создается.  
    '''Изменения производить в объявлении поля в файле конструктора.
    '''</remarks>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''Объект Profile страницы.  
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(CType(Me.Context, System.Web.HttpContext).Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Объект ApplicationInstance страницы.  
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
