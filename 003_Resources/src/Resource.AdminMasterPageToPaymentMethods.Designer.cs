namespace Resources {
    /// <summary>
    ///   Класс ресурса со строгой типизацией для поиска локализованных строк и т.д.
    /// </summary>
    // Этот класс создан автоматически классом StronglyTypedResourceBuilder
    // с помощью такого средства, как ResGen или Visual Studio.
    // Чтобы добавить или удалить член, измените файл .ResX и снова запустите ResGen
    // с параметром /str или перестройте свой проект VS.
    public partial class Resource {
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Редактирование.
        /// </summary>
        public static string Admin_MasterPageAdmin_ViewEdit {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_ViewEdit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Добавить новую категорию.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_AddNewCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_AddNewCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Каталог товаров.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_Catalog {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_Catalog", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Добавление категории.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_FPanel_AddCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_AddCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Название категории.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_FPanel_AddCategory5 {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_AddCategory5", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Описание.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_FPanel_AddCategory6 {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_AddCategory6", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Добавление товара.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_FPanel_AddProduct {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_AddProduct", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Удаление категории.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_FPanel_DeleteCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_DeleteCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Удалить товар.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_FPanel_DeleteProduct {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_DeleteProduct", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Редактирование категории.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_FPanel_EditCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_EditCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Редактирование товара.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_FPanel_EditProduct {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_FPanel_EditProduct", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на В каталоге всего товаров [{0}].
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_lblMain {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_lblMain", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Максимум 1000 товаров будет отображено..
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_lblSubMain {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_lblSubMain", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Пересчитать.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_Recalculate {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_Recalculate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Порядок сортировки.
        /// </summary>
        public static string Admin_MasterPageAdminCatalog_SortOrder {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdminCatalog_SortOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Последнее изменение.
        /// </summary>
        public static string Admin_ModifyDate {
            get {
                return ResourceManager.GetString("Admin_ModifyDate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Добавить.
        /// </summary>
        public static string Admin_New {
            get {
                return ResourceManager.GetString("Admin_New", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Дата публикации новости.
        /// </summary>
        public static string Admin_NewsAdmin_AddDate {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_AddDate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Добавить новость.
        /// </summary>
        public static string Admin_NewsAdmin_AddNews {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_AddNews", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/NewsAdmin.aspx.
        /// </summary>
        public static string Admin_NewsAdmin_aspx {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Категория новости.
        /// </summary>
        public static string Admin_NewsAdmin_Category {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Category", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Фильтр.
        /// </summary>
        public static string Admin_NewsAdmin_Filter {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Filter", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Перейти к категориям новостей.
        /// </summary>
        public static string Admin_NewsAdmin_GotoNewsCategory {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_GotoNewsCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Управление разделом &quot;Новости&quot;.
        /// </summary>
        public static string Admin_NewsAdmin_Header {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Открыть новость в новом окне.
        /// </summary>
        public static string Admin_NewsAdmin_LookatNewWindow {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_LookatNewWindow", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Посмотреть в Вашем магазине.
        /// </summary>
        public static string Admin_NewsAdmin_LookInShop {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_LookInShop", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Вы еще не добавили ни одной новости..
        /// </summary>
        public static string Admin_NewsAdmin_NotSet {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_NotSet", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Выводить краткое содержание в разделе &quot;Новости&quot;.
        /// </summary>
        public static string Admin_NewsAdmin_OnMainPage {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_OnMainPage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Изображение.
        /// </summary>
        public static string Admin_NewsAdmin_Picture {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Picture", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Добавление, редактирование и удаление новостей, а также редактирование категорий новостей..
        /// </summary>
        public static string Admin_NewsAdmin_SubHeader {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Заголовок новости.
        /// </summary>
        public static string Admin_NewsAdmin_Title {
            get {
                return ResourceManager.GetString("Admin_NewsAdmin_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/NewsCategory.aspx.
        /// </summary>
        public static string Admin_NewsCategory_aspx {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Управление категориями новостей.
        /// </summary>
        public static string Admin_NewsCategory_Header {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Название.
        /// </summary>
        public static string Admin_NewsCategory_Name {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Не указано название категории новостей..
        /// </summary>
        public static string Admin_NewsCategory_NoCategoryName {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_NoCategoryName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Сортировка.
        /// </summary>
        public static string Admin_NewsCategory_Sort {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_Sort", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на Добавление, редактирование и удаление категорий новостей.
        /// </summary>
        public static string Admin_NewsCategory_SubHeader {
            get {
                return ResourceManager.GetString("Admin_NewsCategory_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/OrderNotification.aspx.
        /// </summary>
        public static string Admin_OrderNotification_aspx {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Адрес электронной почты для оповещений о новых заказах.
        /// </summary>
        public static string Admin_OrderNotification_EmailAddress {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_EmailAddress", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Оповещение о новых заказах.
        /// </summary>
        public static string Admin_OrderNotification_Header {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Имя.
        /// </summary>
        public static string Admin_OrderNotification_Name {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_Name", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Новый заказ [OrderNumber], [CustomerFirstName] [CustomerLastName] оформил новый заказ, закали зайдя в Ваш магазин..
        /// </summary>
        public static string Admin_OrderNotification_NewOrderNotify {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_NewOrderNotify", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Поле &quot;Почтовый адрес&quot; не заполнено!.
        /// </summary>
        public static string Admin_OrderNotification_NoAddress {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_NoAddress", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Поле &quot;Имя&quot; не заполнено!.
        /// </summary>
        public static string Admin_OrderNotification_NoName {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_NoName", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на SMS - модуль.
        /// </summary>
        public static string Admin_OrderNotification_SMSModule {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_SMSModule", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите e-mail или mobile адрес, по которому придет запрос на добавление нового заказа..
        /// </summary>
        public static string Admin_OrderNotification_SubHeader {
            get {
                return ResourceManager.GetString("Admin_OrderNotification_SubHeader", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/OrderSearch.aspx.
        /// </summary>
        public static string Admin_OrderSearch_aspx {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Покупатель.
        /// </summary>
        public static string Admin_OrderSearch_Buyer {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Buyer", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Перейти.
        /// </summary>
        public static string Admin_OrderSearch_Go {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Go", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Поиск заказов.
        /// </summary>
        public static string Admin_OrderSearch_Header {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на из.
        /// </summary>
        public static string Admin_OrderSearch_Of {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Of", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Номер заказа.
        /// </summary>
        public static string Admin_OrderSearch_OrderNum {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_OrderNum", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Время заказа.
        /// </summary>
        public static string Admin_OrderSearch_OrderTime {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_OrderTime", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Страница.
        /// </summary>
        public static string Admin_OrderSearch_Page {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Page", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Оплата.
        /// </summary>
        public static string Admin_OrderSearch_Payment {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Payment", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Поиск по номеру заказа.
        /// </summary>
        public static string Admin_OrderSearch_SearchById {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_SearchById", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Поиск заказов по статусу выполнения.
        /// </summary>
        public static string Admin_OrderSearch_SearchByStatus {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_SearchByStatus", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Доставка.
        /// </summary>
        public static string Admin_OrderSearch_Shipping {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Shipping", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Статус.
        /// </summary>
        public static string Admin_OrderSearch_Status {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Status", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Управление заказами.
        /// </summary>
        public static string Admin_OrderSearch_SubHeader {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_SubHeader", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Общая сумма.
        /// </summary>
        public static string Admin_OrderSearch_Sum {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_Sum", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Всего записей.
        /// </summary>
        public static string Admin_OrderSearch_TotalRecords {
            get {
                return ResourceManager.GetString("Admin_OrderSearch_TotalRecords", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Активный.
        /// </summary>
        public static string Admin_PaymentMethod_Active {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Active", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethod.aspx.
        /// </summary>
        public static string Admin_PaymentMethod_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Описание.
        /// </summary>
        public static string Admin_PaymentMethod_Description {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Description", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Данный метод доставки в Вашем тарифном плане недоступен..
        /// </summary>
        public static string Admin_PaymentMethod_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_FuncNotAvailable", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Способ оплаты.
        /// </summary>
        public static string Admin_PaymentMethod_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Название метода оплаты.
        /// </summary>
        public static string Admin_PaymentMethod_Name {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Name", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Описание не указано..
        /// </summary>
        public static string Admin_PaymentMethod_NoDescription {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_NoDescription", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Название метода оплаты не указано..
        /// </summary>
        public static string Admin_PaymentMethod_NoName {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_NoName", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Здесь Вы можете создать новый способ оплаты.
        /// </summary>
        public static string Admin_PaymentMethod_SubHeader {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_SubHeader", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Тип метода оплаты.
        /// </summary>
        public static string Admin_PaymentMethod_Type {
            get {
                return ResourceManager.GetString("Admin_PaymentMethod_Type", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_2checkout.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_2checkout_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на USD.
        /// </summary>
        public static string Admin_PaymentMethods_2checkout_CurrencyUSD {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_CurrencyUSD", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на 2Checkout.com® – ведущая в мире компания по разработке биллинговых решений, которая обеспечивает безопасный прием платежей через интернет на десятках валют в более, чем 215-ти странах мира..
        /// </summary>
        public static string Admin_PaymentMethods_2checkout_Description {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_Description", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Введите ваш ID для системы 2Checkout..
        /// </summary>
        public static string Admin_PaymentMethods_2checkout_EnterId {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_EnterId", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Прием платежа с помощью 2Checkout.com.
        /// </summary>
        public static string Admin_PaymentMethods_2checkout_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на ID для подключения к системе.
        /// </summary>
        public static string Admin_PaymentMethods_2checkout_Id {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_2checkout_Id", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_Assist.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_Assist_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Assist_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Тип авторизации операций.
        /// </summary>
        public static string Admin_PaymentMethods_Assist_Auth {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Assist_Auth", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Параметр для определения типа авторизации операций.
        /// </summary>
        public static string Admin_PaymentMethods_Assist_AuthDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Assist_AuthDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Автоплатеж - модуль приема платежей онлайн для Assist.ru.
        /// </summary>
        public static string Admin_PaymentMethods_Assist_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Assist_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на ID для подключения к системе.
        /// </summary>
        public static string Admin_PaymentMethods_Assist_ID {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Assist_ID", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Ваш ID для подключения к системе (не тестовый сервер).
        /// </summary>
        public static string Admin_PaymentMethods_Assist_IDdescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Assist_IDdescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_Authorize.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_Authorize_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Автоплатеж - модуль приема платежей онлайн для Authorize.Net.
        /// </summary>
        public static string Admin_PaymentMethods_Authorize_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на ID для подключения к системе.
        /// </summary>
        public static string Admin_PaymentMethods_Authorize_ID {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_ID", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Ваш ID для подключения к системе (не тестовый сервер).
        /// </summary>
        public static string Admin_PaymentMethods_Authorize_IDdescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_IDdescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Тестовый режим.
        /// </summary>
        public static string Admin_PaymentMethods_Authorize_TestMode {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_TestMode", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Выберите, если это тестовый режим.
        /// </summary>
        public static string Admin_PaymentMethods_Authorize_TestModeDescription {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_TestModeDescription", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Ключ транзакции.
        /// </summary>
        public static string Admin_PaymentMethods_Authorize_TransKey {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_TransKey", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Ключ параметра транзакции (не тестовый сервер).
        /// </summary>
        public static string Admin_PaymentMethods_Authorize_TransKeyDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Authorize_TransKeyDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_Bill.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Название банка.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_BankName {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_BankName", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Присваиваемый телеграфной кредитной организации банк России код в соответствии с Общероссийским классификатором банков (ОКБ).
        /// </summary>
        public static string Admin_PaymentMethods_Bill_BIK {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_BIK", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Компания или организация.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_CompanyName {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_CompanyName", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Юридическое лицо, которому принадлежат деньги на счете, и которое принимает платеж..
        /// </summary>
        public static string Admin_PaymentMethods_Bill_CompanyNameDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_CompanyNameDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Валюта платежа.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_Currency {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_Currency", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Валюта, в которой формируется платежное поручение (RUR - Российский рубль, USD - Американский доллар, EUR - Евро).
        /// </summary>
        public static string Admin_PaymentMethods_Bill_CurrencyDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_CurrencyDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Заказ счета.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на ИНН.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_INN {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_INN", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Уникальный номер налогоплательщика присваивается по месту постановки на учет в налоговом органе. Состоит из 12-ти цифр, из которых первые 4 - характеризуют налоговый орган, остальные 8 - индивидуальный заводской номер налогоплательщика..
        /// </summary>
        public static string Admin_PaymentMethods_Bill_INNDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_INNDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Корр.счет.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_KAccount {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_KAccount", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на КПП.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_KPP {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_KPP", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Онлайн - выставление счета.
        /// </summary>
        public static string Admin_PaymentMethods_Bill_PayBill {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_PayBill", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Получите счет на оплату для подтверждения покупки сразу после оформления заказа на сайте. Функция работает для пользователей, у которых уникальный ИНН больше 10 символов (т.е. ИНН не физического лица).
        /// </summary>
        public static string Admin_PaymentMethods_Bill_PayBillDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill_PayBillDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Почтовый адрес.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_Address {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_Address", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Почтовый адрес Вашей компании (юридическое лицо, которое принимает платеж).
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_AddressDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_AddressDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_Bill.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Название банка.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_BankName {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_BankName", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Присваиваемый телеграфной кредитной организации банк России код в соответствии с Общероссийским классификатором банков (ОКБ).
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_BIK {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_BIK", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Номер расчетного счета, по которому проводится платеж..
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_CalcAccountDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_CalcAccountDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Р/с.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_CalcAccountNum {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_CalcAccountNum", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Компания или организация.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_CompanyName {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_CompanyName", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Юридическое лицо, которому принадлежат деньги на расчетном счете, и которое принимает платеж.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_CompanyNameDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_CompanyNameDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Валюта платежа.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_Currency {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_Currency", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Валюта, в которой формируется платежное поручение (RUR - Российский рубль, USD - Американский доллар, EUR - Евро).
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_CurrencyDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_CurrencyDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Заказ счета.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на ИНН.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_INN {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_INN", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Уникальный номер налогоплательщика присваивается по месту постановки на учет в налоговом органе. Состоит из 12-ти цифр, из которых первые 4 - характеризуют налоговый орган, остальные 8 - индивидуальный заводской номер налогоплательщика..
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_INNDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_INNDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Корр.счет.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_KAccount {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_KAccount", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на КПП.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_KPP {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_KPP", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Ставка НДС.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_NDS {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_NDS", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите ставку НДС, если Ваши товары облагаются НДС. Если НДС не облогается, то укажите 0. Ставка НДС: 0 - без НДС, 10 - налоговая ставка установленная на продовольственные и детские товары, 18 - стандартная налоговая ставка..
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_NDSDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_NDSDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Товары включают в себя НДС.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_NDSIncluded {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_NDSIncluded", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Установите да, если цены на Ваши товары уже включают в себя НДС. На выставленном покупателю счете к оплате строка &quot;в том числе НДС&quot; будет отсутствовать..
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_NDSIncludedDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_NDSIncludedDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Телефонный номер.
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_Phone {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_Phone", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Телефонный номер вашей компании (юридическое лицо, которое принимает платеж).
        /// </summary>
        public static string Admin_PaymentMethods_Bill2_PhoneDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Bill2_PhoneDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на USD.
        /// </summary>
        public static string Admin_PaymentMethods_CurrencyUSD {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_CurrencyUSD", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_E-Gold.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_E_Gold_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_E_Gold_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на USD.
        /// </summary>
        public static string Admin_PaymentMethods_E_Gold_CurrencyUSD {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_E_Gold_CurrencyUSD", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на платежная система e-gold..
        /// </summary>
        public static string Admin_PaymentMethods_E_Gold_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_E_Gold_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на ID.
        /// </summary>
        public static string Admin_PaymentMethods_E_Gold_Id {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_E_Gold_Id", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на 
        ///Идентификатор аккаунта для продажи в платежной системе e-gold..
        /// </summary>
        public static string Admin_PaymentMethods_E_Gold_IdDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_E_Gold_IdDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите валюту в которой получить платеж. Нужно указать три буквенный код валюты USD, EUR, CNY, BTC, AUD (US Dollar, Euro, Chinese Yuan, Bitcoins, Australian Dollar).
        /// </summary>
        public static string Admin_PaymentMethods_EGold_CurrencyDescription {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_EGold_CurrencyDescription", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Данный метод оплаты недоступен на Вашем тарифном плане..
        /// </summary>
        public static string Admin_PaymentMethods_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_FuncNotAvailable", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Параметр.
        /// </summary>
        public static string Admin_PaymentMethods_Param {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Param", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Разработанный нашими специалистами новый встраиваемый модуль интеграции с системами приема онлайн платежей, позволит Вам интегрировать свой Интернет-магазин с большинством платежных систем за пару дней. Если необходимо интегрировать с определенной системой... В случае интеграции с какой либо платежной системой заказчик оплачивает все расходы на интеграцию (обычно около 80 долларов (зависит от сложности интеграции)).
        ///Для получения абсолютно бесплатной консультации, напишите нам с подробным описанием Ваших требований..
        /// </summary>
        public static string Admin_PaymentMethods_PaymentModule {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PaymentModule", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_PayPal.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_PayPal_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PayPal_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на E-mail Вашего аккаунта PayPal.
        /// </summary>
        public static string Admin_PaymentMethods_PayPal_Email {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PayPal_Email", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите E-mail Вашего аккаунта в PayPal, на который будут перечисляться платежи по оплате товаров..
        /// </summary>
        public static string Admin_PaymentMethods_PayPal_EmailDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PayPal_EmailDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Прием платежа с помощью PayPal.
        /// </summary>
        public static string Admin_PaymentMethods_PayPal_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PayPal_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на plugIN-модуль.
        /// </summary>
        public static string Admin_PaymentMethods_PlugInModule {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_PlugInModule", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_RuPayOnline.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_RuPayOnline_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_RuPayOnline_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Укажите валюту в которой получить платеж..
        /// </summary>
        public static string Admin_PaymentMethods_RuPayOnline_CurrencyDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_RuPayOnline_CurrencyDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на USD.
        /// </summary>
        public static string Admin_PaymentMethods_RuPayOnline_CurrencyUSD {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_RuPayOnline_CurrencyUSD", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на E-mail.
        /// </summary>
        public static string Admin_PaymentMethods_RuPayOnline_Email {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_RuPayOnline_Email", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Прием платежа с помощью RuPay-Online.
        /// </summary>
        public static string Admin_PaymentMethods_RuPayOnline_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_RuPayOnline_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Значение.
        /// </summary>
        public static string Admin_PaymentMethods_Value {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_Value", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_VeriSign.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на USD.
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_CurrencyDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_CurrencyDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Прием платежа с помощью VeriSign (PayFlow Pro).
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Логин.
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_Login {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Login", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Ваше имя входа в панель управления VeriSign..
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_LoginDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_LoginDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Партнер.
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_Partner {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Partner", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Имя Вашего запоминающего процесса. Имя запоминающего процесса выделено в Вашем тарифном плане VeriSign..
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_PartnerDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_PartnerDescr", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Тип транзакции.
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_Type {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Type", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Авторизация.
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_Type1 {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Type1", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Определение.
        /// </summary>
        public static string Admin_PaymentMethods_VeriSign_Type2 {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_VeriSign_Type2", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_WebMoney.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_WebMoney_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Курс обмена WMZ к RUR.
        /// </summary>
        public static string Admin_PaymentMethods_WebMoney_ExchangeRate {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_ExchangeRate", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Прием платежа с помощью Webmoney Merchant.
        /// </summary>
        public static string Admin_PaymentMethods_WebMoney_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Установить в положение &quot;Да&quot; для активирования тестового режима.
        /// </summary>
        public static string Admin_PaymentMethods_WebMoney_Test {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_Test", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Выберите &quot;да&quot;, чтобы активировать тестовый режим. Выбрав &quot;нет&quot; запускается реальная система..
        /// </summary>
        public static string Admin_PaymentMethods_WebMoney_TestDescription {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_TestDescription", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Номер кошелька..
        /// </summary>
        public static string Admin_PaymentMethods_WebMoney_WalletNumber {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_WalletNumber", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Номер кошелька Webmoney куда будут приходить платежи.
        ///Попробуйте для тестирования модуля кошелек Z111111111111..
        /// </summary>
        public static string Admin_PaymentMethods_WebMoney_WalletNumberDescription {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WebMoney_WalletNumberDescription", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на /Admin/PaymentMethods_WorldPay.aspx.
        /// </summary>
        public static string Admin_PaymentMethods_WorldPay_aspx {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WorldPay_aspx", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Прием платежа с помощью WorldPay.
        /// </summary>
        public static string Admin_PaymentMethods_WorldPay_Header {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WorldPay_Header", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на ID.
        /// </summary>
        public static string Admin_PaymentMethods_WorldPay_Id {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WorldPay_Id", resourceCulture);
            }
        }

        /// <summary>
        ///   Ищет локализованную строку, похожую на Ваш ID для подключения к системе (не тестовый сервер)..
        /// </summary>
        public static string Admin_PaymentMethods_WorldPay_IdDescr {
            get {
                return ResourceManager.GetString("Admin_PaymentMethods_WorldPay_IdDescr", resourceCulture);
            }
        }
    }
}
