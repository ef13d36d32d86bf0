namespace Resources {
    
    
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    public partial class Resource {
        
        /// <summary>
        ///   Looks up a localized string similar to Add.
        /// </summary>
        public static string Admin_Insert {
            get {
                // The key literal, not the property name, selects the entry, so renaming this
                // property leaves the lookup unchanged, while editing the string breaks it unless
                // the resource entry is renamed to match.
                return ResourceManager.GetString("Admin_Insert", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Loading....
        /// </summary>
        public static string Admin_Loading {
            get {
                // GetString returns null when no entry with this key exists in the requested
                // culture or any fallback culture, so callers that concatenate or format this text
                // should expect null.
                return ResourceManager.GetString("Admin_Loading", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Active.
        /// </summary>
        public static string Admin_m_Category_Active {
            get {
                // When resourceCulture is null, ResourceManager uses the thread's
                // CurrentUICulture, so each request sees the language set for that thread.
                return ResourceManager.GetString("Admin_m_Category_Active", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add.
        /// </summary>
        public static string Admin_m_Category_Add {
            get {
                // This text reads the same as Admin_Insert and Admin_m_News_Add but uses its own
                // key, so each can be translated separately per culture.
                return ResourceManager.GetString("Admin_m_Category_Add", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Current picture.
        /// </summary>
        public static string Admin_m_Category_CurrentImage {
            get {
                // Lookup falls back from the specific culture to its neutral parent and then to
                // the default resources, so a culture without this entry shows the default text
                // instead of failing.
                return ResourceManager.GetString("Admin_m_Category_CurrentImage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Description.
        /// </summary>
        public static string Admin_m_Category_Description {
            get {
                return ResourceManager.GetString("Admin_m_Category_Description", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Category.
        /// </summary>
        public static string Admin_m_Category_Header {
            get {
                return ResourceManager.GetString("Admin_m_Category_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Use HtmlEditor.
        /// </summary>
        public static string Admin_m_Category_HTML {
            get {
                return ResourceManager.GetString("Admin_m_Category_HTML", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Name.
        /// </summary>
        public static string Admin_m_Category_Name {
            get {
                return ResourceManager.GetString("Admin_m_Category_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No name.
        /// </summary>
        public static string Admin_m_Category_NoName {
            get {
                // Entries like this one are validation messages, so a null result here would leave
                // a failed check with no visible message.
                return ResourceManager.GetString("Admin_m_Category_NoName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Optional.
        /// </summary>
        public static string Admin_m_Category_Optional {
            get {
                return ResourceManager.GetString("Admin_m_Category_Optional", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Parent category.
        /// </summary>
        public static string Admin_m_Category_Parent {
            get {
                return ResourceManager.GetString("Admin_m_Category_Parent", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Picture.
        /// </summary>
        public static string Admin_m_Category_Picture {
            get {
                return ResourceManager.GetString("Admin_m_Category_Picture", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The picture will only be resized but will not exceed:.
        /// </summary>
        public static string Admin_m_Category_ResultImageSize {
            get {
                // The wording ends with a colon because a size value is expected to follow it on
                // the page. Keeping that punctuation in every translation keeps the label and the
                // value together.
                return ResourceManager.GetString("Admin_m_Category_ResultImageSize", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Without parent.
        /// </summary>
        public static string Admin_m_Category_Root {
            get {
                return ResourceManager.GetString("Admin_m_Category_Root", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Save.
        /// </summary>
        public static string Admin_m_Category_Save {
            get {
                return ResourceManager.GetString("Admin_m_Category_Save", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sort.
        /// </summary>
        public static string Admin_m_Category_SortOrder {
            get {
                // This key shares the text "Sort" with other keys, and each property reads only
                // its own entry.
                return ResourceManager.GetString("Admin_m_Category_SortOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You can edit here catalog category.
        /// </summary>
        public static string Admin_m_Category_SubHeader {
            get {
                return ResourceManager.GetString("Admin_m_Category_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Close.
        /// </summary>
        public static string Admin_m_CategorySortOrder_Close {
            get {
                return ResourceManager.GetString("Admin_m_CategorySortOrder_Close", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Category sorting.
        /// </summary>
        public static string Admin_m_CategorySortOrder_Header {
            get {
                return ResourceManager.GetString("Admin_m_CategorySortOrder_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Images.
        /// </summary>
        public static string Admin_m_CategorySortOrder_Image {
            get {
                return ResourceManager.GetString("Admin_m_CategorySortOrder_Image", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Category name.
        /// </summary>
        public static string Admin_m_CategorySortOrder_Name {
            get {
                return ResourceManager.GetString("Admin_m_CategorySortOrder_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Category.
        /// </summary>
        public static string Admin_m_CategorySortOrder_Parent {
            get {
                return ResourceManager.GetString("Admin_m_CategorySortOrder_Parent", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to WITHOUT PARENT.
        /// </summary>
        public static string Admin_m_CategorySortOrder_Root {
            get {
                // This entry is spelled in capitals in the default text, and the case comes from
                // the resource value, not from this code.
                return ResourceManager.GetString("Admin_m_CategorySortOrder_Root", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sort.
        /// </summary>
        public static string Admin_m_CategorySortOrder_SortOrder {
            get {
                return ResourceManager.GetString("Admin_m_CategorySortOrder_SortOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sub-categories.
        /// </summary>
        public static string Admin_m_CategorySortOrder_SubCategory {
            get {
                return ResourceManager.GetString("Admin_m_CategorySortOrder_SubCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to To change a category click on its name. To change a subcategory click on + near its name for expanding the category branch of the tree.
        /// </summary>
        public static string Admin_m_CategorySortOrder_SubHeader {
            get {
                // A long instruction is stored as a single entry, so translators must keep the
                // whole sentence in one value.
                return ResourceManager.GetString("Admin_m_CategorySortOrder_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cell sorting.
        /// </summary>
        public static string Admin_m_CategorySortOrder_Title {
            get {
                // The key, not the similar header text, decides which entry a page gets. Two keys
                // that read alike can still be translated differently.
                return ResourceManager.GetString("Admin_m_CategorySortOrder_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Date.
        /// </summary>
        public static string Admin_m_MessageView_Date {
            get {
                return ResourceManager.GetString("Admin_m_MessageView_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Massage text.
        /// </summary>
        public static string Admin_m_MessageView_Text {
            get {
                return ResourceManager.GetString("Admin_m_MessageView_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Massage title.
        /// </summary>
        public static string Admin_m_MessageView_Title {
            get {
                return ResourceManager.GetString("Admin_m_MessageView_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Back.
        /// </summary>
        public static string Admin_m_MessageView_View {
            get {
                return ResourceManager.GetString("Admin_m_MessageView_View", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Incorrect parameters passed to the page.
        /// </summary>
        public static string Admin_m_MessageView_WrongPageParameters {
            get {
                // Several pages each have their own copy of this message (MessageView, News,
                // NewsView), so changing one translation leaves the others as they are.
                return ResourceManager.GetString("Admin_m_MessageView_WrongPageParameters", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add.
        /// </summary>
        public static string Admin_m_News_Add {
            get {
                return ResourceManager.GetString("Admin_m_News_Add", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Annotation.
        /// </summary>
        public static string Admin_m_News_Annotation {
            get {
                return ResourceManager.GetString("Admin_m_News_Annotation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News category.
        /// </summary>
        public static string Admin_m_News_Category {
            get {
                return ResourceManager.GetString("Admin_m_News_Category", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Current picture.
        /// </summary>
        public static string Admin_m_News_CurrentImage {
            get {
                return ResourceManager.GetString("Admin_m_News_CurrentImage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Date and Time.
        /// </summary>
        public static string Admin_m_News_Data {
            get {
                // The "Data" in the key names a date-and-time label. Only the key string has to
                // match the resource file.
                return ResourceManager.GetString("Admin_m_News_Data", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News message.
        /// </summary>
        public static string Admin_m_News_EmailText {
            get {
                return ResourceManager.GetString("Admin_m_News_EmailText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News.
        /// </summary>
        public static string Admin_m_News_Header {
            get {
                return ResourceManager.GetString("Admin_m_News_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No annotation.
        /// </summary>
        public static string Admin_m_News_NoAnnotation {
            get {
                return ResourceManager.GetString("Admin_m_News_NoAnnotation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No Email message.
        /// </summary>
        public static string Admin_m_News_NoEmailText {
            get {
                // Each missing-field message has its own key, so pages can name which field was
                // left empty.
                return ResourceManager.GetString("Admin_m_News_NoEmailText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No message.
        /// </summary>
        public static string Admin_m_News_NoMessageText {
            get {
                return ResourceManager.GetString("Admin_m_News_NoMessageText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No title.
        /// </summary>
        public static string Admin_m_News_NoTitle {
            get {
                return ResourceManager.GetString("Admin_m_News_NoTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News has not sent to anybody.
        /// </summary>
        public static string Admin_m_News_NotSend {
            get {
                return ResourceManager.GetString("Admin_m_News_NotSend", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to OK.
        /// </summary>
        public static string Admin_m_News_Ok {
            get {
                return ResourceManager.GetString("Admin_m_News_Ok", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Optional.
        /// </summary>
        public static string Admin_m_News_Optional {
            get {
                return ResourceManager.GetString("Admin_m_News_Optional", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Picture.
        /// </summary>
        public static string Admin_m_News_Picture {
            get {
                return ResourceManager.GetString("Admin_m_News_Picture", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Required.
        /// </summary>
        public static string Admin_m_News_Required {
            get {
                return ResourceManager.GetString("Admin_m_News_Required", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Picture will only resize it and will not exceed:.
        /// </summary>
        public static string Admin_m_News_ResultImageSize {
            get {
                return ResourceManager.GetString("Admin_m_News_ResultImageSize", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Save.
        /// </summary>
        public static string Admin_m_News_Save {
            get {
                return ResourceManager.GetString("Admin_m_News_Save", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Send.
        /// </summary>
        public static string Admin_m_News_SendNews {
            get {
                return ResourceManager.GetString("Admin_m_News_SendNews", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to to subscribed visitors.
        /// </summary>
        public static string Admin_m_News_SendRegUsers {
            get {
                // RegUsers and UnRegUsers read "visitors" and "customers" in the default text, so
                // the wording follows the entries, not the key names.
                return ResourceManager.GetString("Admin_m_News_SendRegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to to subscribed customers.
        /// </summary>
        public static string Admin_m_News_SendUnRegUsers {
            get {
                return ResourceManager.GetString("Admin_m_News_SendUnRegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Will is shown on the main page.
        /// </summary>
        public static string Admin_m_News_ShowOnMainPage {
            get {
                return ResourceManager.GetString("Admin_m_News_ShowOnMainPage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You can edit on this page news.
        /// </summary>
        public static string Admin_m_News_SubHeader {
            get {
                return ResourceManager.GetString("Admin_m_News_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Text.
        /// </summary>
        public static string Admin_m_News_Text {
            get {
                return ResourceManager.GetString("Admin_m_News_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Text edit.
        /// </summary>
        public static string Admin_m_News_Text1 {
            get {
                // The numeric suffix only keeps this key distinct from Admin_m_News_Text, and both
                // entries must exist under their exact names.
                return ResourceManager.GetString("Admin_m_News_Text1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Name.
        /// </summary>
        public static string Admin_m_News_Title {
            get {
                return ResourceManager.GetString("Admin_m_News_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to to each visitor.
        /// </summary>
        public static string Admin_m_News_ToAll {
            get {
                return ResourceManager.GetString("Admin_m_News_ToAll", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Group users.
        /// </summary>
        public static string Admin_m_News_UsersGroup {
            get {
                return ResourceManager.GetString("Admin_m_News_UsersGroup", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News whom to send:.
        /// </summary>
        public static string Admin_m_News_Whom {
            get {
                return ResourceManager.GetString("Admin_m_News_Whom", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Incorrect time and date format.
        /// </summary>
        public static string Admin_m_News_WrongDateFormat {
            get {
                return ResourceManager.GetString("Admin_m_News_WrongDateFormat", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Incorrect parameters passed to the page.
        /// </summary>
        public static string Admin_m_News_WrongPageParameters {
            get {
                return ResourceManager.GetString("Admin_m_News_WrongPageParameters", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Text of news email.
        /// </summary>
        public static string Admin_m_NewsView_EmailText {
            get {
                return ResourceManager.GetString("Admin_m_NewsView_EmailText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News.
        /// </summary>
        public static string Admin_m_NewsView_Header {
            get {
                return ResourceManager.GetString("Admin_m_NewsView_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to More.
        /// </summary>
        public static string Admin_m_NewsView_More {
            get {
                return ResourceManager.GetString("Admin_m_NewsView_More", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Select any news to show.
        /// </summary>
        public static string Admin_m_NewsView_SubHeader {
            get {
                return ResourceManager.GetString("Admin_m_NewsView_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Back.
        /// </summary>
        public static string Admin_m_NewsView_View {
            get {
                return ResourceManager.GetString("Admin_m_NewsView_View", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Incorrect parameters passed to the page.
        /// </summary>
        public static string Admin_m_NewsView_WrongPageParameters {
            get {
                return ResourceManager.GetString("Admin_m_NewsView_WrongPageParameters", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Active.
        /// </summary>
        public static string Admin_m_Product_Active {
            get {
                return ResourceManager.GetString("Admin_m_Product_Active", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Products with properties.
        /// </summary>
        public static string Admin_m_Product_Add {
            get {
                // The default value of this key reads "Products with properties", not a plain
                // "Add", so the key name gives no guide to the text shown.
                return ResourceManager.GetString("Admin_m_Product_Add", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add product.
        /// </summary>
        public static string Admin_m_Product_AddAccompanyProduct {
            get {
                return ResourceManager.GetString("Admin_m_Product_AddAccompanyProduct", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Added.
        /// </summary>
        public static string Admin_m_Product_Added {
            get {
                return ResourceManager.GetString("Admin_m_Product_Added", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to New product was successfully added.
        /// </summary>
        public static string Admin_m_Product_AddedSucceessfuly {
            get {
                // The key keeps its spelling exactly as stored in the resource file. Correcting
                // the spelling here alone would make GetString return null.
                return ResourceManager.GetString("Admin_m_Product_AddedSucceessfuly", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add new product with values of properties.
        /// </summary>
        public static string Admin_m_Product_AddNew {
            get {
                return ResourceManager.GetString("Admin_m_Product_AddNew", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add new image.
        /// </summary>
        public static string Admin_m_Product_AddNewImage {
            get {
                return ResourceManager.GetString("Admin_m_Product_AddNewImage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add product properties.
        /// </summary>
        public static string Admin_m_Product_AddProperties {
            get {
                return ResourceManager.GetString("Admin_m_Product_AddProperties", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Permit voting.
        /// </summary>
        public static string Admin_m_Product_AllowVote {
            get {
                return ResourceManager.GetString("Admin_m_Product_AllowVote", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Special offers.
        /// </summary>
        public static string Admin_m_Product_AltOffers {
            get {
                return ResourceManager.GetString("Admin_m_Product_AltOffers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Category.
        /// </summary>
        public static string Admin_m_Product_Category {
            get {
                return ResourceManager.GetString("Admin_m_Product_Category", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Changes are successfully saved.
        /// </summary>
        public static string Admin_m_Product_ChangesSaved {
            get {
                return ResourceManager.GetString("Admin_m_Product_ChangesSaved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Y.
        /// </summary>
        public static string Admin_m_Product_ChoiseCategory {
            get {
                // The default text for this key is a single letter, and the shown code does not
                // use it in any other way.
                return ResourceManager.GetString("Admin_m_Product_ChoiseCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Close.
        /// </summary>
        public static string Admin_m_Product_Close {
            get {
                return ResourceManager.GetString("Admin_m_Product_Close", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Price.
        /// </summary>
        public static string Admin_m_Product_Cost {
            get {
                return ResourceManager.GetString("Admin_m_Product_Cost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Price type.
        /// </summary>
        public static string Admin_m_Product_CostType {
            get {
                return ResourceManager.GetString("Admin_m_Product_CostType", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Count.
        /// </summary>
        public static string Admin_m_Product_Count {
            get {
                return ResourceManager.GetString("Admin_m_Product_Count", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Currency.
        /// </summary>
        public static string Admin_m_Product_Currency {
            get {
                return ResourceManager.GetString("Admin_m_Product_Currency", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Current.
        /// </summary>
        public static string Admin_m_Product_CurrentAccompanyProducts {
            get {
                return ResourceManager.GetString("Admin_m_Product_CurrentAccompanyProducts", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Current.
        /// </summary>
        public static string Admin_m_Product_CurrentProperties {
            get {
                return ResourceManager.GetString("Admin_m_Product_CurrentProperties", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Changes assigned to product values are successfully saved.
        /// </summary>
        public static string Admin_m_Product_dChangesSaved {
            get {
                // The "d" prefix only separates this key from Admin_m_Product_ChangesSaved, and
                // each resolves to its own message.
                return ResourceManager.GetString("Admin_m_Product_dChangesSaved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Delete.
        /// </summary>
        public static string Admin_m_Product_DeleteLink {
            get {
                return ResourceManager.GetString("Admin_m_Product_DeleteLink", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Delivery cost.
        /// </summary>
        public static string Admin_m_Product_DeliveryCost {
            get {
                return ResourceManager.GetString("Admin_m_Product_DeliveryCost", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Description.
        /// </summary>
        public static string Admin_m_Product_Description {
            get {
                return ResourceManager.GetString("Admin_m_Product_Description", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Discount.
        /// </summary>
        public static string Admin_m_Product_Discount {
            get {
                return ResourceManager.GetString("Admin_m_Product_Discount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Description.
        /// </summary>
        public static string Admin_m_Product_Discription {
            get {
                // This key and Admin_m_Product_Description both exist and are looked up
                // independently, even though their default texts match.
                return ResourceManager.GetString("Admin_m_Product_Discription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Change existing product values.
        /// </summary>
        public static string Admin_m_Product_ExistProperties {
            get {
                return ResourceManager.GetString("Admin_m_Product_ExistProperties", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Next.
        /// </summary>
        public static string Admin_m_Product_GoNext {
            get {
                return ResourceManager.GetString("Admin_m_Product_GoNext", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product.
        /// </summary>
        public static string Admin_m_Product_Header {
            get {
                return ResourceManager.GetString("Admin_m_Product_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Use HtmlEditor.
        /// </summary>
        public static string Admin_m_Product_HTML {
            get {
                return ResourceManager.GetString("Admin_m_Product_HTML", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Image.
        /// </summary>
        public static string Admin_m_Product_Image {
            get {
                return ResourceManager.GetString("Admin_m_Product_Image", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sort.
        /// </summary>
        public static string Admin_m_Product_Main {
            get {
                // The default text is "Sort" even though the key reads Main, so pages that show
                // this label get the sorting wording.
                return ResourceManager.GetString("Admin_m_Product_Main", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Main image URL.
        /// </summary>
        public static string Admin_m_Product_MainImageURL {
            get {
                return ResourceManager.GetString("Admin_m_Product_MainImageURL", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Main.
        /// </summary>
        public static string Admin_m_Product_MakeMain {
            get {
                return ResourceManager.GetString("Admin_m_Product_MakeMain", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Modified.
        /// </summary>
        public static string Admin_m_Product_Modified {
            get {
                return ResourceManager.GetString("Admin_m_Product_Modified", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product name.
        /// </summary>
        public static string Admin_m_Product_Name {
            get {
                return ResourceManager.GetString("Admin_m_Product_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product without quantity.
        /// </summary>
        public static string Admin_m_Product_NoCount {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoCount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Incorrect or empty sort value.
        /// </summary>
        public static string Admin_m_Product_NoEmptySortOrder {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoEmptySortOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product without photo.
        /// </summary>
        public static string Admin_m_Product_NoFoto {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoFoto", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No product name.
        /// </summary>
        public static string Admin_m_Product_NoName {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product without price.
        /// </summary>
        public static string Admin_m_Product_NoPrice {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoPrice", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Property without name.
        /// </summary>
        public static string Admin_m_Product_NoPropertyName {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoPropertyName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No sort order.
        /// </summary>
        public static string Admin_m_Product_NoStringSortOrder {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoStringSortOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sort value is incorrect.
        /// </summary>
        public static string Admin_m_Product_NotNum {
            get {
                return ResourceManager.GetString("Admin_m_Product_NotNum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Quantity of product unit type is missing.
        /// </summary>
        public static string Admin_m_Product_NoUnit {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoUnit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No product value.
        /// </summary>
        public static string Admin_m_Product_NoValue {
            get {
                return ResourceManager.GetString("Admin_m_Product_NoValue", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Optional.
        /// </summary>
        public static string Admin_m_Product_OptionalParam {
            get {
                return ResourceManager.GetString("Admin_m_Product_OptionalParam", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Properties.
        /// </summary>
        public static string Admin_m_Product_OptionalParams {
            get {
                return ResourceManager.GetString("Admin_m_Product_OptionalParams", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Order.
        /// </summary>
        public static string Admin_m_Product_Order {
            get {
                return ResourceManager.GetString("Admin_m_Product_Order", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Parent category.
        /// </summary>
        public static string Admin_m_Product_Parent {
            get {
                return ResourceManager.GetString("Admin_m_Product_Parent", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Parent category of product unit type.
        /// </summary>
        public static string Admin_m_Product_Path {
            get {
                return ResourceManager.GetString("Admin_m_Product_Path", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Photo description.
        /// </summary>
        public static string Admin_m_Product_PhotoDescription {
            get {
                return ResourceManager.GetString("Admin_m_Product_PhotoDescription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Photos.
        /// </summary>
        public static string Admin_m_Product_Photos {
            get {
                return ResourceManager.GetString("Admin_m_Product_Photos", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Quantity.
        /// </summary>
        public static string Admin_m_Product_Pieces {
            get {
                return ResourceManager.GetString("Admin_m_Product_Pieces", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product values.
        /// </summary>
        public static string Admin_m_Product_ProductProperties {
            get {
                return ResourceManager.GetString("Admin_m_Product_ProductProperties", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Products.
        /// </summary>
        public static string Admin_m_Product_Products {
            get {
                return ResourceManager.GetString("Admin_m_Product_Products", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Weight.
        /// </summary>
        public static string Admin_m_Product_ProductWeight {
            get {
                return ResourceManager.GetString("Admin_m_Product_ProductWeight", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Error in processing a value of product unit type.
        /// </summary>
        public static string Admin_m_Product_PropertyError {
            get {
                return ResourceManager.GetString("Admin_m_Product_PropertyError", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sample.
        /// </summary>
        public static string Admin_m_Product_Sample {
            get {
                return ResourceManager.GetString("Admin_m_Product_Sample", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sample.
        /// </summary>
        public static string Admin_m_Product_Sample1 {
            get {
                // Sample and Sample1 are separate entries that happen to share a default value,
                // and each must exist under its exact key.
                return ResourceManager.GetString("Admin_m_Product_Sample1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Save.
        /// </summary>
        public static string Admin_m_Product_Save {
            get {
                return ResourceManager.GetString("Admin_m_Product_Save", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product is successfully saved.
        /// </summary>
        public static string Admin_m_Product_Saved {
            get {
                return ResourceManager.GetString("Admin_m_Product_Saved", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Short description.
        /// </summary>
        public static string Admin_m_Product_ShortDiscription {
            get {
                return ResourceManager.GetString("Admin_m_Product_ShortDiscription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Show voting.
        /// </summary>
        public static string Admin_m_Product_ShowVoting {
            get {
                return ResourceManager.GetString("Admin_m_Product_ShowVoting", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Size.
        /// </summary>
        public static string Admin_m_Product_Size {
            get {
                return ResourceManager.GetString("Admin_m_Product_Size", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sort.
        /// </summary>
        public static string Admin_m_Product_SortOrder {
            get {
                return ResourceManager.GetString("Admin_m_Product_SortOrder", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Special offer.
        /// </summary>
        public static string Admin_m_Product_SpecialOffer {
            get {
                return ResourceManager.GetString("Admin_m_Product_SpecialOffer", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You can change product and add values of properties.
        /// </summary>
        public static string Admin_m_Product_SubHeader {
            get {
                return ResourceManager.GetString("Admin_m_Product_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product unit type.
        /// </summary>
        public static string Admin_m_Product_Unit {
            get {
                return ResourceManager.GetString("Admin_m_Product_Unit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product quantities.
        /// </summary>
        public static string Admin_m_Product_Units {
            get {
                return ResourceManager.GetString("Admin_m_Product_Units", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Upload.
        /// </summary>
        public static string Admin_m_Product_Upload {
            get {
                return ResourceManager.GetString("Admin_m_Product_Upload", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Value.
        /// </summary>
        public static string Admin_m_Product_Value {
            get {
                return ResourceManager.GetString("Admin_m_Product_Value", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Active.
        /// </summary>
        public static string Admin_MailFormat_Active {
            get {
                return ResourceManager.GetString("Admin_MailFormat_Active", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Added.
        /// </summary>
        public static string Admin_MailFormat_Added {
            get {
                return ResourceManager.GetString("Admin_MailFormat_Added", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Email formats.
        /// </summary>
        public static string Admin_MailFormat_aspx {
            get {
                // This key is named after the page file but is looked up like any other entry.
                // Renaming the page does not change which text is found.
                return ResourceManager.GetString("Admin_MailFormat_aspx", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Email formats.
        /// </summary>
        public static string Admin_MailFormat_Header {
            get {
                return ResourceManager.GetString("Admin_MailFormat_Header", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Modified.
        /// </summary>
        public static string Admin_MailFormat_Modified {
            get {
                return ResourceManager.GetString("Admin_MailFormat_Modified", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Name.
        /// </summary>
        public static string Admin_MailFormat_Name {
            get {
                return ResourceManager.GetString("Admin_MailFormat_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No format name.
        /// </summary>
        public static string Admin_MailFormat_NoName {
            get {
                return ResourceManager.GetString("Admin_MailFormat_NoName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No message.
        /// </summary>
        public static string Admin_MailFormat_NoText {
            get {
                return ResourceManager.GetString("Admin_MailFormat_NoText", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sending mails.
        /// </summary>
        public static string Admin_MailFormat_SendMessages {
            get {
                return ResourceManager.GetString("Admin_MailFormat_SendMessages", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sorting order.
        /// </summary>
        public static string Admin_MailFormat_Sort {
            get {
                return ResourceManager.GetString("Admin_MailFormat_Sort", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sort order must be an integer.
        /// </summary>
        public static string Admin_MailFormat_SortNotNum {
            get {
                // This message stands for the rule that a sort order must be a whole number. The
                // check itself lives in the page that shows the message.
                return ResourceManager.GetString("Admin_MailFormat_SortNotNum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You can edit email message formats.
        /// </summary>
        public static string Admin_MailFormat_SubHeader {
            get {
                return ResourceManager.GetString("Admin_MailFormat_SubHeader", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Text.
        /// </summary>
        public static string Admin_MailFormat_Text {
            get {
                return ResourceManager.GetString("Admin_MailFormat_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Type.
        /// </summary>
        public static string Admin_MailFormat_Type {
            get {
                return ResourceManager.GetString("Admin_MailFormat_Type", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to About system.
        /// </summary>
        public static string Admin_MasterPageAdmin_About {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_About", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to About site.
        /// </summary>
        public static string Admin_MasterPageAdmin_AboutSite {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_AboutSite", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Activation.
        /// </summary>
        public static string Admin_MasterPageAdmin_Activation {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Activation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Additional categories.
        /// </summary>
        public static string Admin_MasterPageAdmin_AuxCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_AuxCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add.
        /// </summary>
        public static string Admin_MasterPageAdmin_AuxPagesMenuItem {
            get {
                // Menu item texts are looked up each time the getter runs, so a change of UI
                // culture between requests gives each request its own language.
                return ResourceManager.GetString("Admin_MasterPageAdmin_AuxPagesMenuItem", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Additional pages.
        /// </summary>
        public static string Admin_MasterPageAdmin_AuxPagesMenuRoot {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_AuxPagesMenuRoot", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Go to the site.
        /// </summary>
        public static string Admin_MasterPageAdmin_BackToMainPart {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_BackToMainPart", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Buyers.
        /// </summary>
        public static string Admin_MasterPageAdmin_Buyers {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Buyers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Catalog.
        /// </summary>
        public static string Admin_MasterPageAdmin_Catalog {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Catalog", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Category and products.
        /// </summary>
        public static string Admin_MasterPageAdmin_CategoryAndProducts {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_CategoryAndProducts", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sorting.
        /// </summary>
        public static string Admin_MasterPageAdmin_CategoryViewEdit {
            get {
                // Both this key and Admin_MasterPageAdmin_ProductViewEdit default to "Sorting", so
                // in a menu the label alone does not tell the two entries apart.
                return ResourceManager.GetString("Admin_MasterPageAdmin_CategoryViewEdit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Common.
        /// </summary>
        public static string Admin_MasterPageAdmin_Common {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Common", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Copyrights.
        /// </summary>
        public static string Admin_MasterPageAdmin_Copyright {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Copyright", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Countries.
        /// </summary>
        public static string Admin_MasterPageAdmin_Countries {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Countries", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Currency.
        /// </summary>
        public static string Admin_MasterPageAdmin_Currency {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Currency", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Discount methods.
        /// </summary>
        public static string Admin_MasterPageAdmin_DiscountMethods {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_DiscountMethods", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cost.
        /// </summary>
        public static string Admin_MasterPageAdmin_DiscountMethods_PriceRange {
            get {
                // This key nests a second level (DiscountMethods_PriceRange) but is still one flat
                // key string, with no parent lookup.
                return ResourceManager.GetString("Admin_MasterPageAdmin_DiscountMethods_PriceRange", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Logout.
        /// </summary>
        public static string Admin_MasterPageAdmin_Exit {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Exit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Help.
        /// </summary>
        public static string Admin_MasterPageAdmin_Help {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Help", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Email formats.
        /// </summary>
        public static string Admin_MasterPageAdmin_MailFormat {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_MailFormat", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Modules.
        /// </summary>
        public static string Admin_MasterPageAdmin_Module {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Module", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News categories.
        /// </summary>
        public static string Admin_MasterPageAdmin_NewsCategory {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_NewsCategory", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add.
        /// </summary>
        public static string Admin_MasterPageAdmin_NewsMenuItem {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_NewsMenuItem", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News.
        /// </summary>
        public static string Admin_MasterPageAdmin_NewsMenuRoot {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_NewsMenuRoot", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to News subscription.
        /// </summary>
        public static string Admin_MasterPageAdmin_NewsSubscription {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_NewsSubscription", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Notification o orders.
        /// </summary>
        public static string Admin_MasterPageAdmin_OrderNotification {
            get {
                // The default text is returned exactly as stored, so any spelling in it appears as
                // written on the menu.
                return ResourceManager.GetString("Admin_MasterPageAdmin_OrderNotification", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Orders.
        /// </summary>
        public static string Admin_MasterPageAdmin_Orders {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Orders", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Orders and users.
        /// </summary>
        public static string Admin_MasterPageAdmin_OrdersAndBuyers {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_OrdersAndBuyers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Payment methods.
        /// </summary>
        public static string Admin_MasterPageAdmin_PaymentMethod {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_PaymentMethod", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Product values.
        /// </summary>
        public static string Admin_MasterPageAdmin_ProductProperties {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_ProductProperties", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sorting.
        /// </summary>
        public static string Admin_MasterPageAdmin_ProductViewEdit {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_ProductViewEdit", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Emails.
        /// </summary>
        public static string Admin_MasterPageAdmin_SendMessage {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_SendMessage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Settings.
        /// </summary>
        public static string Admin_MasterPageAdmin_Settings {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_Settings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Shipping methods.
        /// </summary>
        public static string Admin_MasterPageAdmin_ShippingMethod {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_ShippingMethod", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Deactivation reasons.
        /// </summary>
        public static string Admin_MasterPageAdmin_SubscribeDeactivateReason {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_SubscribeDeactivateReason", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Subscriptions.
        /// </summary>
        public static string Admin_MasterPageAdmin_SubscribeList {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_SubscribeList", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Visitors.
        /// </summary>
        public static string Admin_MasterPageAdmin_SubscribeRegUsers {
            get {
                return ResourceManager.GetString("Admin_MasterPageAdmin_SubscribeRegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Customers.
        /// </summary>
        public static string Admin_MasterPageAdmin_SubscribeUnregUsers {
            get {
                // "Unreg" in the key is shown as "Customers" and "Reg" as "Visitors", matching the
                // news send options above.
                return ResourceManager.GetString("Admin_MasterPageAdmin_SubscribeUnregUsers", resourceCulture);
            }
        }
    }
}
