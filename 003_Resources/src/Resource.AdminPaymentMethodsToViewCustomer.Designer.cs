#pragma warning disable 1591

namespace Resources {
    
    
    public partial class Resource {
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; %&gt;
        ///&lt;script language=&quot;C#&quot; runat=&quot;server&quot;&gt;
        ///protected void Page_Load(object sender, EventArgs e)
        ///{
        ///	//
        ///}
        ///&lt;/script&gt;
        ///&lt;form id=&quot;Form1&quot; runat=&quot;server&quot;&gt;
        ///&lt;div&gt;
        ///&lt;!-- Put your content here --&gt;
        ///&lt;/div&gt;
        ///&lt;/form&gt;
        ///.
        /// </summary>
        public static string Admin_PaymentMethods_Yandex_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Я.Деньги.
        /// </summary>
        public static string Admin_PaymentMethods_Yandex_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Номер вашего счета.
        /// </summary>
        public static string Admin_PaymentMethods_Yandex_Id {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_Id", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите номера вашего счета в Я.Деньги (Получение текущих курсов).
        /// </summary>
        public static string Admin_PaymentMethods_Yandex_IdDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_IdDescr", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Курс перевода валюты.
        /// </summary>
        public static string Admin_PaymentMethods_Yandex_Rate {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_Rate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите курс перевода валюты с рублей в Я.Деньги.
        /// </summary>
        public static string Admin_PaymentMethods_Yandex_RateDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_RateDescr", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Ваше имя (Secret Word).
        /// </summary>
        public static string Admin_PaymentMethods_Yandex_Saler {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_Saler", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите ваше настоящее имя.
        /// </summary>
        public static string Admin_PaymentMethods_Yandex_SalerDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Yandex_SalerDescr", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; %&gt;
        ///&lt;script language=&quot;C#&quot; runat=&quot;server&quot;&gt;
        ///protected void Page_Load(object sender, EventArgs e)
        ///{
        ///	//
        ///}
        ///&lt;/script&gt;
        ///&lt;form id=&quot;Form1&quot; runat=&quot;server&quot;&gt;
        ///&lt;div&gt;
        ///&lt;!-- Put your content here --&gt;
        ///&lt;/div&gt;
        ///&lt;/form&gt;
        ///.
        /// </summary>
        public static string Admin_PDAPage_aspx {
            get {
                return ResourceManager.GetString("Admin_PDAPage_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; %&gt;
        ///&lt;script language=&quot;C#&quot; runat=&quot;server&quot;&gt;
        ///protected void Page_Load(object sender, EventArgs e)
        ///{
        ///	//
        ///}
        ///&lt;/script&gt;
        ///&lt;form id=&quot;Form1&quot; runat=&quot;server&quot;&gt;
        ///&lt;div&gt;
        ///&lt;!-- Put your content here --&gt;
        ///&lt;/div&gt;
        ///&lt;/form&gt;
        ///.
        /// </summary>
        public static string Admin_PDATemplates_aspx {
            get {
                return ResourceManager.GetString("Admin_PDATemplates_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;properties.aspx.cs&quot; Inherits=&quot;CSStore_Admin_properties&quot; %&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content1&quot; ContentPlaceHolderID=&quot;cphLeft&quot; Runat=&quot;Server&quot;&gt;
        ///	&lt;%=Resources.Resource.Admin_Properties_SubHeader%&gt;
        ///&lt;/asp:Content&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content2&quot; ContentPlaceHolderID=&quot;cphMain&quot; Runat=&quot;Server&quot;&gt;
        ///	&lt;div class=&quot;header&quot;&gt;&lt;h1&gt;&lt;%=Resources.Resource.Admin_Properties_Header%&gt;&lt;/h1&gt;&lt;/div&gt;&lt;br /&gt;
        ///	&lt;div width=&quot;100%&quot; height=&quot;17px&quot;&gt;&lt;a href=&quot;root.aspx&quot; style=&quot;text-decoration: none;&quot;&gt;&lt;%= [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_properties_aspx {
            get {
                return ResourceManager.GetString("Admin_properties_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Списки свойств.
        /// </summary>
        public static string Admin_Properties_Header {
            get {
                return ResourceManager.GetString("Admin_Properties_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Название списка.
        /// </summary>
        public static string Admin_Properties_Name {
            get {
                return ResourceManager.GetString("Admin_Properties_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите название списка.
        /// </summary>
        public static string Admin_Properties_NoName {
            get {
                return ResourceManager.GetString("Admin_Properties_NoName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите значение списка.
        /// </summary>
        public static string Admin_Properties_NoPropertyName {
            get {
                return ResourceManager.GetString("Admin_Properties_NoPropertyName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Редактирование списков.
        /// </summary>
        public static string Admin_Properties_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Properties_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Отчет по каталогу товаров.
        /// </summary>
        public static string Admin_ReportName_CatalogProducts_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_CatalogProducts_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Отчет по группам пользователей.
        /// </summary>
        public static string Admin_ReportName_CustomerGroups_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_CustomerGroups_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Отчет по заказам пользователей.
        /// </summary>
        public static string Admin_ReportName_CustomerOrders_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_CustomerOrders_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Отчет о 25 самых популярных товарах.
        /// </summary>
        public static string Admin_ReportName_Order25MostPopularProducts_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_Order25MostPopularProducts_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Отчет по заказам за период.
        /// </summary>
        public static string Admin_ReportName_OrdersPeriodOfTime_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_OrdersPeriodOfTime_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Отчет о 25 самых популярных покупателях.
        /// </summary>
        public static string Admin_ReportName_Top25Customers_aspx {
            get {
                return ResourceManager.GetString("Admin_ReportName_Top25Customers_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Администрирование.
        /// </summary>
        public static string Admin_root_Administration {
            get {
                return ResourceManager.GetString("Admin_root_Administration", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;root.aspx.cs&quot; Inherits=&quot;Admin_root&quot; %&gt;
        ///
        ///  
        ///  &lt;%--&lt;link href=&quot;http://jqueryui.com/themes/base/jquery.ui.all.css&quot; rel=&quot;stylesheet&quot;
        ///  type=&quot;text/css&quot; /&gt;
        ///  
        ///  &lt;script src=&quot;http://jqueryui.com/jquery-1.4.2.js&quot; type=&quot;text/javascript&quot;&gt;&lt;/script&gt;
        ///  &lt;script src=&quot;http://jqueryui.com/ui/jquery.ui.core.js&quot; type=&quot;text/javascript&quot;&gt;&lt;/script&gt;
        ///      &lt;script src=&quot;http://jqueryui.com/ui/jquery.ui.widget.js&quot; type=&quot;text/javascri [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_root_aspx {
            get {
                return ResourceManager.GetString("Admin_root_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Предложения.
        /// </summary>
        public static string Admin_root_Discount {
            get {
                return ResourceManager.GetString("Admin_root_Discount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Меню администратора.
        /// </summary>
        public static string Admin_root_Header {
            get {
                return ResourceManager.GetString("Admin_root_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Нет фото.
        /// </summary>
        public static string Admin_root_NoPhoto {
            get {
                return ResourceManager.GetString("Admin_root_NoPhoto", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Сделайте запись активной.
        /// </summary>
        public static string Admin_root_RemoveSpecOffer {
            get {
                return ResourceManager.GetString("Admin_root_RemoveSpecOffer", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Страница управления.
        /// </summary>
        public static string Admin_root_SubHeader {
            get {
                return ResourceManager.GetString("Admin_root_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Меню администратора.
        /// </summary>
        public static string Admin_root_Title {
            get {
                return ResourceManager.GetString("Admin_root_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Выбрать.
        /// </summary>
        public static string Admin_Select {
            get {
                return ResourceManager.GetString("Admin_Select", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Все.
        /// </summary>
        public static string Admin_SendMessage_All {
            get {
                return ResourceManager.GetString("Admin_SendMessage_All", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;SendMessage.aspx.cs&quot; Inherits=&quot;SendMessage&quot; EnableViewState=&quot;false&quot; %&gt;
        ///&lt;%@ Register Src=&quot;FCKeditor1.ascx&quot; TagName=&quot;FCKeditor1&quot; TagPrefix=&quot;uc1&quot; %&gt;
        ///&lt;%@ Register Assembly=&quot;FredCK.FCKeditorV2&quot; Namespace=&quot;FredCK.FCKeditorV2&quot; TagPrefix=&quot;FCKeditorV2&quot; %&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content1&quot; ContentPlaceHolderID=&quot;cphLeft&quot; Runat=&quot;Serv [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_SendMessage_aspx {
            get {
                return ResourceManager.GetString("Admin_SendMessage_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата регистрации.
        /// </summary>
        public static string Admin_SendMessage_Date {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Данный функционал не доступен в демо-версии.
        /// </summary>
        public static string Admin_SendMessage_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_SendMessage_FuncNotAvailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Рассылка почты.
        /// </summary>
        public static string Admin_SendMessage_Header {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Содержание.
        /// </summary>
        public static string Admin_SendMessage_HeadText {
            get {
                return ResourceManager.GetString("Admin_SendMessage_HeadText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Заголовок.
        /// </summary>
        public static string Admin_SendMessage_HeadTitle {
            get {
                return ResourceManager.GetString("Admin_SendMessage_HeadTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на HTML  формат на выбранных пользователей не отправлен, так как в базе указан текстовый формат распространения.
        /// </summary>
        public static string Admin_SendMessage_HtmlNotSupported {
            get {
                return ResourceManager.GetString("Admin_SendMessage_HtmlNotSupported", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Будет использован шаблон из базы магазина.
        /// </summary>
        public static string Admin_SendMessage_InheritsTemplate {
            get {
                return ResourceManager.GetString("Admin_SendMessage_InheritsTemplate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите содержимое письма.
        /// </summary>
        public static string Admin_SendMessage_NoEmailText {
            get {
                return ResourceManager.GetString("Admin_SendMessage_NoEmailText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите тему письма.
        /// </summary>
        public static string Admin_SendMessage_NoTitle {
            get {
                return ResourceManager.GetString("Admin_SendMessage_NoTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Зарегистрированные пользователи.
        /// </summary>
        public static string Admin_SendMessage_RegUsers {
            get {
                return ResourceManager.GetString("Admin_SendMessage_RegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Это поле обязательно для заполнения.
        /// </summary>
        public static string Admin_SendMessage_Required {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Required", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Отправить.
        /// </summary>
        public static string Admin_SendMessage_Send {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Send", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Отправка письма.
        /// </summary>
        public static string Admin_SendMessage_SendNews {
            get {
                return ResourceManager.GetString("Admin_SendMessage_SendNews", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Письмо отправлено успешно!.
        /// </summary>
        public static string Admin_SendMessage_SendSuccess {
            get {
                return ResourceManager.GetString("Admin_SendMessage_SendSuccess", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Работа с щаблоном писем.
        /// </summary>
        public static string Admin_SendMessage_SubHeader {
            get {
                return ResourceManager.GetString("Admin_SendMessage_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Поддерживаемые теги.
        /// </summary>
        public static string Admin_SendMessage_SupportedTags {
            get {
                return ResourceManager.GetString("Admin_SendMessage_SupportedTags", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Текст сообщения был сгенерирован парсером на основе шаблона рассылок &apos;{0}&apos;, шаблон находится в таблице изображений бд.
        /// </summary>
        public static string Admin_SendMessage_Text {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Выбор из вариантов.
        /// </summary>
        public static string Admin_SendMessage_Text1 {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Text1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Тема.
        /// </summary>
        public static string Admin_SendMessage_Title {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите тему письма в соответсвующем поле.
        /// </summary>
        public static string Admin_SendMessage_TitleAnnotation {
            get {
                return ResourceManager.GetString("Admin_SendMessage_TitleAnnotation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Незарегистрированные пользователи.
        /// </summary>
        public static string Admin_SendMessage_UnRegUsers {
            get {
                return ResourceManager.GetString("Admin_SendMessage_UnRegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Имя.
        /// </summary>
        public static string Admin_SendMessage_UserName {
            get {
                return ResourceManager.GetString("Admin_SendMessage_UserName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Посмотреть.
        /// </summary>
        public static string Admin_SendMessage_View {
            get {
                return ResourceManager.GetString("Admin_SendMessage_View", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Просмотр адресов.
        /// </summary>
        public static string Admin_SendMessage_ViewAddresses {
            get {
                return ResourceManager.GetString("Admin_SendMessage_ViewAddresses", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите получателя сообщения.
        /// </summary>
        public static string Admin_SendMessage_Whom {
            get {
                return ResourceManager.GetString("Admin_SendMessage_Whom", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Разрешить.
        /// </summary>
        public static string Admin_ShippingMethod_Active {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Active", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;ShippingMethod.aspx.cs&quot; Inherits=&quot;Admin_ShippingMethod&quot; %&gt;.
        /// </summary>
        public static string Admin_ShippingMethod_aspx {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Описание.
        /// </summary>
        public static string Admin_ShippingMethod_Description {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Description", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;FixedPrice.aspx.cs&quot; Inherits=&quot;Admin_ShippingMethod_FixedPrice&quot; Culture=&quot;en-US&quot; %&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content1&quot; ContentPlaceHolderID=&quot;cphLeft&quot; Runat=&quot;Server&quot;&gt;
        ///	&lt;%=Resources.Resource.Admin_ShippingMethod_FixedPrice_SubHeader%&gt;
        ///&lt;/asp:Content&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content2&quot; ContentPlaceHolderID=&quot;cphMain&quot; Runat=&quot;Server&quot;&gt;
        ///
        ///	&lt;div class=&quot;header&quot;&gt;&lt;h1&gt;&lt;%=Resources.Resource.Admin_ShippingMethod_FixedPrice_Header%&gt;&lt;/h1&gt;&lt;/div&gt;&lt;br /&gt;
        ///	&lt;div width=&quot;100%&quot; height=&quot;17px&quot; style=&quot;text-align:left&quot;&gt;&lt;a href=&quot;ro [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_aspx {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Валюта.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_Currencies {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_Currencies", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Модуль доставки &quot;Фиксированная стоимость&quot;.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_Header {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите стоимость доставки.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_Param {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_Param", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Модуль&lt;br /&gt;доставки:.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_PlugInModule {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_PlugInModule", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите стоимость доставки.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_ShippingPrice {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_ShippingPrice", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Редактирование.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_SubHeader {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на После смены валюты на странице:&lt;br&gt;&lt;br&gt;&lt;b&gt;Administration / globalization / currency&lt;/b&gt;&lt;br&gt;&lt;br&gt;необходимо перезапустить приложение:&lt;br&gt;&lt;br&gt;&lt;b&gt;http://имя_сервера/store_root_folder/admin/restart.aspx&lt;/b&gt;.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_SubText {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_SubText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Стоимость доставки.
        /// </summary>
        public static string Admin_ShippingMethod_FixedPrice_Value {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FixedPrice_Value", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Данный функционал не доступен в демо версии.
        /// </summary>
        public static string Admin_ShippingMethod_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_FuncNotAvailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Модули доставки.
        /// </summary>
        public static string Admin_ShippingMethod_Header {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Название.
        /// </summary>
        public static string Admin_ShippingMethod_Name {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Name", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите описание.
        /// </summary>
        public static string Admin_ShippingMethod_NoDescription {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_NoDescription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите название метода доставки.
        /// </summary>
        public static string Admin_ShippingMethod_NoName {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_NoName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;PerKG.aspx.cs&quot; Inherits=&quot;Admin_ShippingMethod_PerKG&quot; Culture=&quot;en-US&quot; %&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content1&quot; ContentPlaceHolderID=&quot;cphLeft&quot; Runat=&quot;Server&quot;&gt;
        ///	&lt;%=Resources.Resource.Admin_ShippingMethod_PerKG_SubHeader%&gt;
        ///&lt;/asp:Content&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content2&quot; ContentPlaceHolderID=&quot;cphMain&quot; Runat=&quot;Server&quot;&gt;
        ///
        ///	&lt;div class=&quot;header&quot;&gt;&lt;h1&gt;&lt;%=Resources.Resource.Admin_ShippingMethod_PerKG_Header%&gt;&lt;/h1&gt;&lt;/div&gt;&lt;br /&gt;
        ///	&lt;div width=&quot;100%&quot; height=&quot;17px&quot; style=&quot;text-align:left&quot;&gt;&lt;a href=&quot;ro [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_aspx {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Валюта.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_Currencies {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_Currencies", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Модуль доставки &quot;Стоимость за 1 кг.&quot;.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_Header {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите стоимость 1 кг.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_Param {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_Param", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Модуль&lt;br /&gt;доставки:.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_PlugInModule {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_PlugInModule", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Редактирование.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_SubHeader {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на После смены валюты на странице:&lt;br&gt;&lt;br&gt;&lt;b&gt;Administration / globalization / currency&lt;/b&gt;&lt;br&gt;&lt;br&gt;необходимо перезапустить приложение:&lt;br&gt;&lt;br&gt;&lt;b&gt;http://имя_сервера/store_root_folder/admin/restart.aspx&lt;/b&gt;.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_SubText {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_SubText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Стоимость доставки за 1 кг.
        /// </summary>
        public static string Admin_ShippingMethod_PerKG_Value {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_PerKG_Value", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Страница управления.
        /// </summary>
        public static string Admin_ShippingMethod_SubHeader {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Модули доставки.
        /// </summary>
        public static string Admin_ShippingMethod_Title {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Тип.
        /// </summary>
        public static string Admin_ShippingMethod_Type {
            get {
                return ResourceManager.GetString("Admin_ShippingMethod_Type", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на /.
        /// </summary>
        public static string Admin_Slash {
            get {
                return ResourceManager.GetString("Admin_Slash", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;CustomerSubscription.aspx.cs&quot; Inherits=&quot;Admin_Subscription&quot; %&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content1&quot; ContentPlaceHolderID=&quot;cphLeft&quot; Runat=&quot;Server&quot;&gt;
        ///&lt;%=Resources.Resource.Admin_Subscription_SubHeader %&gt;
        ///&lt;/asp:Content&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content2&quot; ContentPlaceHolderID=&quot;cphMain&quot; Runat=&quot;Server&quot;&gt;
        ///&lt;div class=&quot;header&quot;&gt;&lt;h1&gt;&lt;%=Resources.Resource.Admin_Subscription_Header%&gt;&lt;/h1&gt;&lt;/div&gt;&lt;br /&gt;
        ///&lt;div width=&quot;100%&quot; height=&quot;17px&quot;&gt;&lt;a style=&quot;text-decoration: none;&quot;
        ///href=&quot;root.aspx&quot;&gt;&lt;%=Resources.Resource.Admin_root_Administration%&gt;&lt;/a&gt; &lt;a&gt;&lt;%=Resource [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_Subscription_aspx {
            get {
                return ResourceManager.GetString("Admin_Subscription_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Изменить подписку.
        /// </summary>
        public static string Admin_Subscription_ChangeSubscription {
            get {
                return ResourceManager.GetString("Admin_Subscription_ChangeSubscription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата регистрации.
        /// </summary>
        public static string Admin_Subscription_Date {
            get {
                return ResourceManager.GetString("Admin_Subscription_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;CustomerSubscriptionDeactiveReason.aspx.cs&quot; Inherits=&quot;Admin_Subscription_DeactivateReason&quot; %&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content1&quot; ContentPlaceHolderID=&quot;cphLeft&quot; Runat=&quot;Server&quot;&gt;
        ///&lt;%=Resources.Resource.Admin_Subscription_DeactivateReason_SubHeader %&gt;
        ///&lt;/asp:Content&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content2&quot; ContentPlaceHolderID=&quot;cphMain&quot; Runat=&quot;Server&quot;&gt;
        ///&lt;div class=&quot;header&quot;&gt;&lt;h1&gt;&lt;%=Resources.Resource.Admin_Subscription_DeactivateReason_Header %&gt;&lt;/h1&gt;&lt;/div&gt;&lt;br /&gt;
        ///&lt;div width=&quot;100%&quot; height=&quot;17px&quot;&gt;&lt;a style=&quot;text-decoration: none; [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_aspx {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_Date {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Управление деактивированной подпиской.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_Header {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Текст письма.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_MessageText {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_MessageText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Управление деактивированной подпиской.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Тема письма.
        /// </summary>
        public static string Admin_Subscription_DeactivateReason_Title {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactivateReason_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Причина.
        /// </summary>
        public static string Admin_Subscription_DeactiveReason {
            get {
                return ResourceManager.GetString("Admin_Subscription_DeactiveReason", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Email.
        /// </summary>
        public static string Admin_Subscription_Email {
            get {
                return ResourceManager.GetString("Admin_Subscription_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Имя.
        /// </summary>
        public static string Admin_Subscription_FirstName {
            get {
                return ResourceManager.GetString("Admin_Subscription_FirstName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Подписка.
        /// </summary>
        public static string Admin_Subscription_Header {
            get {
                return ResourceManager.GetString("Admin_Subscription_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Фамилия.
        /// </summary>
        public static string Admin_Subscription_LastName {
            get {
                return ResourceManager.GetString("Admin_Subscription_LastName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Логин.
        /// </summary>
        public static string Admin_Subscription_Login {
            get {
                return ResourceManager.GetString("Admin_Subscription_Login", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Подробнее.
        /// </summary>
        public static string Admin_Subscription_More {
            get {
                return ResourceManager.GetString("Admin_Subscription_More", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Зарегистрированные пользователи.
        /// </summary>
        public static string Admin_Subscription_RegUsers {
            get {
                return ResourceManager.GetString("Admin_Subscription_RegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Управление подпиской.
        /// </summary>
        public static string Admin_Subscription_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Subscription_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Подписан.
        /// </summary>
        public static string Admin_Subscription_Subscribed {
            get {
                return ResourceManager.GetString("Admin_Subscription_Subscribed", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Подписка.
        /// </summary>
        public static string Admin_Subscription_Title {
            get {
                return ResourceManager.GetString("Admin_Subscription_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Код активации.
        /// </summary>
        public static string Admin_Subscription_Unreg_ActivateCode {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_ActivateCode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата активации.
        /// </summary>
        public static string Admin_Subscription_Unreg_Activated {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Activated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата регистрации.
        /// </summary>
        public static string Admin_Subscription_Unreg_Added {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Added", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Title=&quot;&quot; Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;CustomerSubscriptionUnRegistered.aspx.cs&quot; Inherits=&quot;Admin_Subscription_Unreg&quot; %&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content1&quot; ContentPlaceHolderID=&quot;cphLeft&quot; Runat=&quot;Server&quot;&gt;
        ///&lt;%=Resources.Resource.Admin_Subscription_Unreg_SubHeader %&gt;
        ///&lt;/asp:Content&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content2&quot; ContentPlaceHolderID=&quot;cphMain&quot; Runat=&quot;Server&quot;&gt;
        ///
        ///&lt;div class=&quot;header&quot;&gt;&lt;h1&gt;&lt;%=Resources.Resource.Admin_Subscription_Unreg_Header %&gt;&lt;/h1&gt;&lt;/div&gt;&lt;br /&gt;
        ///&lt;div width=&quot;100%&quot; height=&quot;17px&quot;&gt;&lt;a style=&quot;text-deco [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_Subscription_Unreg_aspx {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Код деактивации.
        /// </summary>
        public static string Admin_Subscription_Unreg_DeactivateCode {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_DeactivateCode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Email.
        /// </summary>
        public static string Admin_Subscription_Unreg_Email {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Не зарегистрированные пользователи.
        /// </summary>
        public static string Admin_Subscription_Unreg_Header {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Статус.
        /// </summary>
        public static string Admin_Subscription_Unreg_Status {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_Status", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Управление подпиской.
        /// </summary>
        public static string Admin_Subscription_Unreg_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Subscription_Unreg_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Незарегистрированные пользователи.
        /// </summary>
        public static string Admin_Subscription_UnRegUsers {
            get {
                return ResourceManager.GetString("Admin_Subscription_UnRegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Обновить.
        /// </summary>
        public static string Admin_Update {
            get {
                return ResourceManager.GetString("Admin_Update", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;UserGroup.aspx.cs&quot; Inherits=&quot;Admin_UserGroup&quot; Culture=&quot;en-US&quot; %&gt;.
        /// </summary>
        public static string Admin_UserGroup_aspx {
            get {
                return ResourceManager.GetString("Admin_UserGroup_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Просмотр.
        /// </summary>
        public static string Admin_View {
            get {
                return ResourceManager.GetString("Admin_View", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Добавить.
        /// </summary>
        public static string Admin_ViewCustomer_Add {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Add", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Список адресов клиента.
        /// </summary>
        public static string Admin_ViewCustomer_AddressBook {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_AddressBook", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Сумма:.
        /// </summary>
        public static string Admin_ViewCustomer_Amount {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Amount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на &lt;%@ Page Language=&quot;C#&quot; MasterPageFile=&quot;~/Admin/Admin.master&quot; AutoEventWireup=&quot;true&quot; CodeFile=&quot;ViewCustomer.aspx.cs&quot; Inherits=&quot;Admin_ViewCustomer&quot; Culture=&quot;en-US&quot; Debug=&quot;true&quot; ValidateRequest=&quot;false&quot; %&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content1&quot; ContentPlaceHolderID=&quot;cphLeft&quot; Runat=&quot;Server&quot;&gt;
        ///	&lt;%=Resources.Resource.Admin_ViewCustomer_Title%&gt;
        ///&lt;/asp:Content&gt;
        ///
        ///&lt;asp:Content ID=&quot;Content2&quot; ContentPlaceHolderID=&quot;cphMain&quot; Runat=&quot;Server&quot;&gt;
        ///	&lt;div class=&quot;header&quot;&gt;&lt;h1&gt;&lt;%=Resources.Resource.Admin_ViewCustomer_Header%&gt;&lt;/h1&gt;&lt;/div&gt;&lt;br /&gt;
        ///	&lt;div width=&quot;100%&quot; height=&quot;17px&quot;&gt;&lt;a href=&quot;root.aspx&quot; style=&quot;te [остаток строки не уместился]&quot;;.
        /// </summary>
        public static string Admin_ViewCustomer_aspx {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Биллинговый адрес.
        /// </summary>
        public static string Admin_ViewCustomer_Billing {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Billing", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Смена пароля.
        /// </summary>
        public static string Admin_ViewCustomer_ChangePassword {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ChangePassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Обязательно проверьте введенные данные, это действие нельзя будет вернуть.
        /// </summary>
        public static string Admin_ViewCustomer_ChangePassword1 {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ChangePassword1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Общая информация.
        /// </summary>
        public static string Admin_ViewCustomer_CommonInfo {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_CommonInfo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Адрес.
        /// </summary>
        public static string Admin_ViewCustomer_ContactAddress {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactAddress", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Город.
        /// </summary>
        public static string Admin_ViewCustomer_ContactCity {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactCity", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Страна.
        /// </summary>
        public static string Admin_ViewCustomer_ContactCountry {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactCountry", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Electronic Mail.
        /// </summary>
        public static string Admin_ViewCustomer_ContactEmail {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactEmail", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Факс.
        /// </summary>
        public static string Admin_ViewCustomer_ContactFax {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactFax", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на ICQ.
        /// </summary>
        public static string Admin_ViewCustomer_ContactICQ {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactICQ", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Ответственное лицо/ФИО.
        /// </summary>
        public static string Admin_ViewCustomer_ContactPerson {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactPerson", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Телефон.
        /// </summary>
        public static string Admin_ViewCustomer_ContactPhone {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactPhone", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Zip/Почтовый индекс.
        /// </summary>
        public static string Admin_ViewCustomer_ContactZip {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactZip", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Область.
        /// </summary>
        public static string Admin_ViewCustomer_ContactZone {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ContactZone", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Стоимость.
        /// </summary>
        public static string Admin_ViewCustomer_Cost {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Cost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Группа пользователя.
        /// </summary>
        public static string Admin_ViewCustomer_CustomerGroup {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_CustomerGroup", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на По умолчанию.
        /// </summary>
        public static string Admin_ViewCustomer_Default {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Default", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Пароли не совпадают.
        /// </summary>
        public static string Admin_ViewCustomer_DiffrentPasswords {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_DiffrentPasswords", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Редактировать.
        /// </summary>
        public static string Admin_ViewCustomer_Edit {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Edit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Электронная почта.
        /// </summary>
        public static string Admin_ViewCustomer_Email {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Данный функционал не доступен в демо версии.
        /// </summary>
        public static string Admin_ViewCustomer_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_FuncNotAvailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Просмотр пользователя.
        /// </summary>
        public static string Admin_ViewCustomer_Header {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на История статусов.
        /// </summary>
        public static string Admin_ViewCustomer_History {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_History", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Список сделанных заказов.
        /// </summary>
        public static string Admin_ViewCustomer_ItemName {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ItemName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Фамилия.
        /// </summary>
        public static string Admin_ViewCustomer_LastName {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_LastName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Логин/Login.
        /// </summary>
        public static string Admin_ViewCustomer_Login {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Login", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Сделать адресом по умолчанию.
        /// </summary>
        public static string Admin_ViewCustomer_MakeDefault {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_MakeDefault", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Имя.
        /// </summary>
        public static string Admin_ViewCustomer_Name {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Новый пароль.
        /// </summary>
        public static string Admin_ViewCustomer_NewPassword {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_NewPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Подтверждение.
        /// </summary>
        public static string Admin_ViewCustomer_NewPasswordConfirm {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_NewPasswordConfirm", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Неверный формат адреса.
        /// </summary>
        public static string Admin_ViewCustomer_NotValidEmail {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_NotValidEmail", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на из.
        /// </summary>
        public static string Admin_ViewCustomer_Of {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Of", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Содержимое заказа.
        /// </summary>
        public static string Admin_ViewCustomer_OrderItems {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderItems", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Поиск.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_btnSearch {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_btnSearch", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Покупатель.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_Buyer {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_Buyer", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Номер заказа:.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_ByID {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_ByID", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на статусу:.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_ByStatus {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_ByStatus", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Перейти.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_Go {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_Go", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата заказа.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_OrderDate {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_OrderDate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Номер заказа.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_OrderNum {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_OrderNum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Страницы.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_Pages {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_Pages", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на типу платежей:.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_PaymenType {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_PaymenType", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Через "Plug-in" модуль.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_PaymenType3 {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_PaymenType3", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Банковская карта - наличными.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_PaymenType4 {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_PaymenType4", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Наличными при доставке.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_PaymenType5 {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_PaymenType5", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на типу платежей:.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_ShippingType {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_ShippingType", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Статус.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_Status {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_Status", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Сумма.
        /// </summary>
        public static string Admin_ViewCustomer_OrderSearch_Sum {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_OrderSearch_Sum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Страница.
        /// </summary>
        public static string Admin_ViewCustomer_Page {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Page", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Пароль успешно изменен.
        /// </summary>
        public static string Admin_ViewCustomer_PasswordSaved {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_PasswordSaved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Предпочтительный способ оплаты.
        /// </summary>
        public static string Admin_ViewCustomer_PaymentType {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_PaymentType", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата регистрации.
        /// </summary>
        public static string Admin_ViewCustomer_RegistrationDate {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_RegistrationDate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Пользователь успешно сохранен, страница обновится автоматически через 2 сек.
        /// </summary>
        public static string Admin_ViewCustomer_Saved {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Saved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата доставки и способ доставки.
        /// </summary>
        public static string Admin_ViewCustomer_Shipping {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Shipping", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Способ доставки.
        /// </summary>
        public static string Admin_ViewCustomer_ShippingMethod {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_ShippingMethod", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Подписка на рассылку.
        /// </summary>
        public static string Admin_ViewCustomer_Subscribed4News {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Subscribed4News", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Общая сумма:.
        /// </summary>
        public static string Admin_ViewCustomer_Sum {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Sum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Просмотр пользователя.
        /// </summary>
        public static string Admin_ViewCustomer_Title {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Всего записей:.
        /// </summary>
        public static string Admin_ViewCustomer_TotalRecords {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_TotalRecords", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Комментарии.
        /// </summary>
        public static string Admin_ViewCustomer_UserComments {
            get {
                return ResourceManager.GetString("Admin_ViewCustomer_UserComments", resourceCulture);
            }
        }
    }
}
