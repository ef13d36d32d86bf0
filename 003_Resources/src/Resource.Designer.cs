namespace Resources {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public partial class Resource {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resource() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Resources.Resource", typeof(Resource).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        public static string Admin_about_aspx {
            get {
                return ResourceManager.GetString("Admin_about_aspx", resourceCulture);
            }
        }

        public static string Admin_Activation_Activate {
            get {
                return ResourceManager.GetString("Admin_Activation_Activate", resourceCulture);
            }
        }

        public static string Admin_Activation_AlreadyActive {
            get {
                return ResourceManager.GetString("Admin_Activation_AlreadyActive", resourceCulture);
            }
        }

        public static string Admin_Activation_AlreadyActive2 {
            get {
                return ResourceManager.GetString("Admin_Activation_AlreadyActive2", resourceCulture);
            }
        }

        public static string Admin_Activation_aspx {
            get {
                return ResourceManager.GetString("Admin_Activation_aspx", resourceCulture);
            }
        }

        public static string Admin_Activation_Code {
            get {
                return ResourceManager.GetString("Admin_Activation_Code", resourceCulture);
            }
        }

        public static string Admin_Activation_isSuccess {
            get {
                return ResourceManager.GetString("Admin_Activation_isSuccess", resourceCulture);
            }
        }

        public static string Admin_Activation_lblMain {
            get {
                return ResourceManager.GetString("Admin_Activation_lblMain", resourceCulture);
            }
        }

        public static string Admin_Activation_lblSubMain {
            get {
                return ResourceManager.GetString("Admin_Activation_lblSubMain", resourceCulture);
            }
        }

        public static string Admin_Activation_msg_EmptyName {
            get {
                return ResourceManager.GetString("Admin_Activation_msg_EmptyName", resourceCulture);
            }
        }

        public static string Admin_Activation_msg_UnknownError {
            get {
                return ResourceManager.GetString("Admin_Activation_msg_UnknownError", resourceCulture);
            }
        }

        public static string Admin_ActivationMsg_ActivationFaild {
            get {
                return ResourceManager.GetString("Admin_ActivationMsg_ActivationFaild", resourceCulture);
            }
        }

        public static string Admin_ActivationMsg_CodeInUse {
            get {
                return ResourceManager.GetString("Admin_ActivationMsg_CodeInUse", resourceCulture);
            }
        }

        public static string Admin_ActivationMsg_CodeNotRegistered {
            get {
                return ResourceManager.GetString("Admin_ActivationMsg_CodeNotRegistered", resourceCulture);
            }
        }

        public static string Admin_ActivationMsg_DBError {
            get {
                return ResourceManager.GetString("Admin_ActivationMsg_DBError", resourceCulture);
            }
        }

        public static string Admin_adev_aspx {
            get {
                return ResourceManager.GetString("Admin_adev_aspx", resourceCulture);
            }
        }

        public static string Admin_AuxCategory_aspx {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_aspx", resourceCulture);
            }
        }

        public static string Admin_AuxCategory_GotoAux {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_GotoAux", resourceCulture);
            }
        }

        public static string Admin_AuxCategory_lblMain {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_lblMain", resourceCulture);
            }
        }

        public static string Admin_AuxCategory_lblSubMain {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_lblSubMain", resourceCulture);
            }
        }

        public static string Admin_AuxCategory_msg_EmptyName {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_msg_EmptyName", resourceCulture);
            }
        }

        public static string Admin_AuxCategory_Name {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_Name", resourceCulture);
            }
        }

        public static string Admin_AuxCategory_SortOrder {
            get {
                return ResourceManager.GetString("Admin_AuxCategory_SortOrder", resourceCulture);
            }
        }

        public static string Admin_AuxPage_aspx {
            get {
                return ResourceManager.GetString("Admin_AuxPage_aspx", resourceCulture);
            }
        }

        public static string Admin_AuxPage_AuxCategory {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AuxCategory", resourceCulture);
            }
        }

        public static string Admin_AuxPage_AuxLeaveDefault {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AuxLeaveDefault", resourceCulture);
            }
        }

        public static string Admin_AuxPage_AuxSortOrder {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AuxSortOrder", resourceCulture);
            }
        }

        public static string Admin_AuxPage_AuxViewLink {
            get {
                return ResourceManager.GetString("Admin_AuxPage_AuxViewLink", resourceCulture);
            }
        }

        public static string Admin_AuxPage_EditByID {
            get {
                return ResourceManager.GetString("Admin_AuxPage_EditByID", resourceCulture);
            }
        }

        public static string Admin_AuxPage_EmptyDataPage {
            get {
                return ResourceManager.GetString("Admin_AuxPage_EmptyDataPage", resourceCulture);
            }
        }

        public static string Admin_AuxPage_Filter {
            get {
                return ResourceManager.GetString("Admin_AuxPage_Filter", resourceCulture);
            }
        }

        public static string Admin_AuxPage_Filter_NoFilter {
            get {
                return ResourceManager.GetString("Admin_AuxPage_Filter_NoFilter", resourceCulture);
            }
        }

        public static string Admin_AuxPage_GoToCategory {
            get {
                return ResourceManager.GetString("Admin_AuxPage_GoToCategory", resourceCulture);
            }
        }

        public static string Admin_AuxPage_GoToID {
            get {
                return ResourceManager.GetString("Admin_AuxPage_GoToID", resourceCulture);
            }
        }

        public static string Admin_AuxPage_IndexAtSiteMap {
            get {
                return ResourceManager.GetString("Admin_AuxPage_IndexAtSiteMap", resourceCulture);
            }
        }

        public static string Admin_AuxPage_InternalName {
            get {
                return ResourceManager.GetString("Admin_AuxPage_InternalName", resourceCulture);
            }
        }

        public static string Admin_AuxPage_InternalName_Note {
            get {
                return ResourceManager.GetString("Admin_AuxPage_InternalName_Note", resourceCulture);
            }
        }

        public static string Admin_AuxPage_lblMain {
            get {
                return ResourceManager.GetString("Admin_AuxPage_lblMain", resourceCulture);
            }
        }

        public static string Admin_AuxPage_lblSubMain {
            get {
                return ResourceManager.GetString("Admin_AuxPage_lblSubMain", resourceCulture);
            }
        }

        public static string Admin_AuxPage_MetaDescription {
            get {
                return ResourceManager.GetString("Admin_AuxPage_MetaDescription", resourceCulture);
            }
        }

        public static string Admin_AuxPage_MetaKeyWords {
            get {
                return ResourceManager.GetString("Admin_AuxPage_MetaKeyWords", resourceCulture);
            }
        }

        public static string Admin_AuxPage_PageName {
            get {
                return ResourceManager.GetString("Admin_AuxPage_PageName", resourceCulture);
            }
        }

        public static string Admin_AuxPage_PsyPageID {
            get {
                return ResourceManager.GetString("Admin_AuxPage_PsyPageID", resourceCulture);
            }
        }

        public static string Admin_AuxPage_Text {
            get {
                return ResourceManager.GetString("Admin_AuxPage_Text", resourceCulture);
            }
        }

        public static string Admin_AuxPage_Title {
            get {
                return ResourceManager.GetString("Admin_AuxPage_Title", resourceCulture);
            }
        }

        public static string Admin_Cancel {
            get {
                return ResourceManager.GetString("Admin_Cancel", resourceCulture);
            }
        }

        public static string Admin_Catalog_aspx {
            get {
                return ResourceManager.GetString("Admin_Catalog_aspx", resourceCulture);
            }
        }

        public static string Admin_Catalog_Availability {
            get {
                return ResourceManager.GetString("Admin_Catalog_Availability", resourceCulture);
            }
        }

        public static string Admin_Catalog_DeleteInBrackets {
            get {
                return ResourceManager.GetString("Admin_Catalog_DeleteInBrackets", resourceCulture);
            }
        }

        public static string Admin_Catalog_Discount {
            get {
                return ResourceManager.GetString("Admin_Catalog_Discount", resourceCulture);
            }
        }

        public static string Admin_Catalog_EditInBrackets {
            get {
                return ResourceManager.GetString("Admin_Catalog_EditInBrackets", resourceCulture);
            }
        }

        public static string Admin_Catalog_Name {
            get {
                return ResourceManager.GetString("Admin_Catalog_Name", resourceCulture);
            }
        }

        public static string Admin_Catalog_NextPage {
            get {
                return ResourceManager.GetString("Admin_Catalog_NextPage", resourceCulture);
            }
        }

        public static string Admin_Catalog_PrevPage {
            get {
                return ResourceManager.GetString("Admin_Catalog_PrevPage", resourceCulture);
            }
        }

        public static string Admin_Catalog_Price {
            get {
                return ResourceManager.GetString("Admin_Catalog_Price", resourceCulture);
            }
        }

        public static string Admin_Catalog_ProductDisabled {
            get {
                return ResourceManager.GetString("Admin_Catalog_ProductDisabled", resourceCulture);
            }
        }

        public static string Admin_Catalog_Rating {
            get {
                return ResourceManager.GetString("Admin_Catalog_Rating", resourceCulture);
            }
        }

        public static string Admin_Catalog_Sort {
            get {
                return ResourceManager.GetString("Admin_Catalog_Sort", resourceCulture);
            }
        }

        public static string Admin_Catalog_SpecOfferInBrackets {
            get {
                return ResourceManager.GetString("Admin_Catalog_SpecOfferInBrackets", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_aspx {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_aspx", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_ChangesSaved {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ChangesSaved", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_CommonSettings {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_CommonSettings", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_DefaultCurrency {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DefaultCurrency", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_DefaultUnit {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DefaultUnit", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_DemoNotCustom {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_DemoNotCustom", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_EmailDistrib {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailDistrib", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_EmailForComment {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForComment", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_EmailForOrders {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForOrders", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_EmailForQuestions {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForQuestions", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_EmailForReports {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailForReports", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_EmailSettings {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_EmailSettings", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_Header {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Header", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_LinkAuxWap {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_LinkAuxWap", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_LinkDefaultWap {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_LinkDefaultWap", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_Next {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_Next", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_NoEmail {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoEmail", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_NoLogin {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoLogin", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_NoPassword {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoPassword", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_NoSmtp {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoSmtp", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_NoURL {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoURL", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_NoWapLink {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_NoWapLink", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_PdaAddress {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_PdaAddress", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_ProductPerPage {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ProductPerPage", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_ShopName {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShopName", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_ShopURL {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShopURL", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_ShowKeys {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShowKeys", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_ShowSomeVars {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_ShowSomeVars", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_SmtpServer {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_SmtpServer", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_SupportLogin {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_SupportLogin", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_SupportPassword {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_SupportPassword", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_WapAddress {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_WapAddress", resourceCulture);
            }
        }

        public static string Admin_CommonSettings_WapSettings {
            get {
                return ResourceManager.GetString("Admin_CommonSettings_WapSettings", resourceCulture);
            }
        }

        public static string Admin_Country_aspx {
            get {
                return ResourceManager.GetString("Admin_Country_aspx", resourceCulture);
            }
        }

        public static string Admin_Country_Header {
            get {
                return ResourceManager.GetString("Admin_Country_Header", resourceCulture);
            }
        }

        public static string Admin_Country_ISO2 {
            get {
                return ResourceManager.GetString("Admin_Country_ISO2", resourceCulture);
            }
        }

        public static string Admin_Country_ISO2More2 {
            get {
                return ResourceManager.GetString("Admin_Country_ISO2More2", resourceCulture);
            }
        }

        public static string Admin_Country_ISO3 {
            get {
                return ResourceManager.GetString("Admin_Country_ISO3", resourceCulture);
            }
        }

        public static string Admin_Country_ISO3More3 {
            get {
                return ResourceManager.GetString("Admin_Country_ISO3More3", resourceCulture);
            }
        }

        public static string Admin_Country_Loading {
            get {
                return ResourceManager.GetString("Admin_Country_Loading", resourceCulture);
            }
        }

        public static string Admin_Country_Name {
            get {
                return ResourceManager.GetString("Admin_Country_Name", resourceCulture);
            }
        }

        public static string Admin_Country_NoISO2 {
            get {
                return ResourceManager.GetString("Admin_Country_NoISO2", resourceCulture);
            }
        }

        public static string Admin_Country_NoISO3 {
            get {
                return ResourceManager.GetString("Admin_Country_NoISO3", resourceCulture);
            }
        }

        public static string Admin_Country_NoName {
            get {
                return ResourceManager.GetString("Admin_Country_NoName", resourceCulture);
            }
        }

        public static string Admin_Country_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Country_SubHeader", resourceCulture);
            }
        }

        public static string Admin_Currencies_aspx {
            get {
                return ResourceManager.GetString("Admin_Currencies_aspx", resourceCulture);
            }
        }

        public static string Admin_Currencies_Code {
            get {
                return ResourceManager.GetString("Admin_Currencies_Code", resourceCulture);
            }
        }

        public static string Admin_Currencies_Header {
            get {
                return ResourceManager.GetString("Admin_Currencies_Header", resourceCulture);
            }
        }

        public static string Admin_Currencies_Iso3 {
            get {
                return ResourceManager.GetString("Admin_Currencies_Iso3", resourceCulture);
            }
        }

        public static string Admin_Currencies_ISO3More3 {
            get {
                return ResourceManager.GetString("Admin_Currencies_ISO3More3", resourceCulture);
            }
        }

        public static string Admin_Currencies_Loading {
            get {
                return ResourceManager.GetString("Admin_Currencies_Loading", resourceCulture);
            }
        }

        public static string Admin_Currencies_Name {
            get {
                return ResourceManager.GetString("Admin_Currencies_Name", resourceCulture);
            }
        }

        public static string Admin_Currencies_NoCode {
            get {
                return ResourceManager.GetString("Admin_Currencies_NoCode", resourceCulture);
            }
        }

        public static string Admin_Currencies_NoISO {
            get {
                return ResourceManager.GetString("Admin_Currencies_NoISO", resourceCulture);
            }
        }

        public static string Admin_Currencies_NoName {
            get {
                return ResourceManager.GetString("Admin_Currencies_NoName", resourceCulture);
            }
        }

        public static string Admin_Currencies_NotNumber {
            get {
                return ResourceManager.GetString("Admin_Currencies_NotNumber", resourceCulture);
            }
        }

        public static string Admin_Currencies_NoValue {
            get {
                return ResourceManager.GetString("Admin_Currencies_NoValue", resourceCulture);
            }
        }

        public static string Admin_Currencies_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Currencies_SubHeader", resourceCulture);
            }
        }

        public static string Admin_Currencies_Value {
            get {
                return ResourceManager.GetString("Admin_Currencies_Value", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_aspx {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_aspx", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Email {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Email", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Email1 {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Email1", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Find {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Find", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Go {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Go", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Header {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Header", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Loading {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Loading", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Login {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Login", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Login1 {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Login1", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Name {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Name", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Name1 {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Name1", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Of {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Of", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Page {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Page", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_RegDate1 {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_RegDate1", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_SubHeader {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_SubHeader", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Surname {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Surname", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_Surname1 {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_Surname1", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_TotalRecords {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_TotalRecords", resourceCulture);
            }
        }

        public static string Admin_CustomerSearch_UserType1 {
            get {
                return ResourceManager.GetString("Admin_CustomerSearch_UserType1", resourceCulture);
            }
        }

        public static string Admin_Default_AllTime {
            get {
                return ResourceManager.GetString("Admin_Default_AllTime", resourceCulture);
            }
        }

        public static string Admin_Default_aspx {
            get {
                return ResourceManager.GetString("Admin_Default_aspx", resourceCulture);
            }
        }

        public static string Admin_Default_Buyers {
            get {
                return ResourceManager.GetString("Admin_Default_Buyers", resourceCulture);
            }
        }

        public static string Admin_Default_CategoryCount {
            get {
                return ResourceManager.GetString("Admin_Default_CategoryCount", resourceCulture);
            }
        }

        public static string Admin_Default_CommentCount {
            get {
                return ResourceManager.GetString("Admin_Default_CommentCount", resourceCulture);
            }
        }

        public static string Admin_Default_CommonInf {
            get {
                return ResourceManager.GetString("Admin_Default_CommonInf", resourceCulture);
            }
        }

        public static string Admin_Default_Count {
            get {
                return ResourceManager.GetString("Admin_Default_Count", resourceCulture);
            }
        }

        public static string Admin_Default_CurrencyTypes {
            get {
                return ResourceManager.GetString("Admin_Default_CurrencyTypes", resourceCulture);
            }
        }

        public static string Admin_Default_DeliveryMethod {
            get {
                return ResourceManager.GetString("Admin_Default_DeliveryMethod", resourceCulture);
            }
        }

        public static string Admin_Default_InfPages {
            get {
                return ResourceManager.GetString("Admin_Default_InfPages", resourceCulture);
            }
        }

        public static string Admin_Default_NewOrders {
            get {
                return ResourceManager.GetString("Admin_Default_NewOrders", resourceCulture);
            }
        }

        public static string Admin_Default_NewsSubscribers {
            get {
                return ResourceManager.GetString("Admin_Default_NewsSubscribers", resourceCulture);
            }
        }

        public static string Admin_Default_Order {
            get {
                return ResourceManager.GetString("Admin_Default_Order", resourceCulture);
            }
        }

        public static string Admin_Default_Orders {
            get {
                return ResourceManager.GetString("Admin_Default_Orders", resourceCulture);
            }
        }

        public static string Admin_Default_OrdersStatistic {
            get {
                return ResourceManager.GetString("Admin_Default_OrdersStatistic", resourceCulture);
            }
        }

        public static string Admin_Default_PayMethod {
            get {
                return ResourceManager.GetString("Admin_Default_PayMethod", resourceCulture);
            }
        }

        public static string Admin_Default_ProductCount {
            get {
                return ResourceManager.GetString("Admin_Default_ProductCount", resourceCulture);
            }
        }

        public static string Admin_Default_Products {
            get {
                return ResourceManager.GetString("Admin_Default_Products", resourceCulture);
            }
        }

        public static string Admin_Default_ProductsForSale {
            get {
                return ResourceManager.GetString("Admin_Default_ProductsForSale", resourceCulture);
            }
        }

        public static string Admin_Default_RegUsers {
            get {
                return ResourceManager.GetString("Admin_Default_RegUsers", resourceCulture);
            }
        }

        public static string Admin_Default_ShopName {
            get {
                return ResourceManager.GetString("Admin_Default_ShopName", resourceCulture);
            }
        }

        public static string Admin_Default_ThisMonth {
            get {
                return ResourceManager.GetString("Admin_Default_ThisMonth", resourceCulture);
            }
        }

        public static string Admin_Default_Today {
            get {
                return ResourceManager.GetString("Admin_Default_Today", resourceCulture);
            }
        }

        public static string Admin_Default_UseMenu {
            get {
                return ResourceManager.GetString("Admin_Default_UseMenu", resourceCulture);
            }
        }

        public static string Admin_Default_Welcome {
            get {
                return ResourceManager.GetString("Admin_Default_Welcome", resourceCulture);
            }
        }

        public static string Admin_Default_Yesterday {
            get {
                return ResourceManager.GetString("Admin_Default_Yesterday", resourceCulture);
            }
        }

        public static string Admin_Delete {
            get {
                return ResourceManager.GetString("Admin_Delete", resourceCulture);
            }
        }

        public static string Admin_Details_AltOffers {
            get {
                return ResourceManager.GetString("Admin_Details_AltOffers", resourceCulture);
            }
        }

        public static string Admin_Details_aspx {
            get {
                return ResourceManager.GetString("Admin_Details_aspx", resourceCulture);
            }
        }

        public static string Admin_Details_Description {
            get {
                return ResourceManager.GetString("Admin_Details_Description", resourceCulture);
            }
        }

        public static string Admin_Details_ForPrint {
            get {
                return ResourceManager.GetString("Admin_Details_ForPrint", resourceCulture);
            }
        }

        public static string Admin_Details_FullSize {
            get {
                return ResourceManager.GetString("Admin_Details_FullSize", resourceCulture);
            }
        }

        public static string Admin_Details_Map {
            get {
                return ResourceManager.GetString("Admin_Details_Map", resourceCulture);
            }
        }

        public static string Admin_Details_ProductPropertys {
            get {
                return ResourceManager.GetString("Admin_Details_ProductPropertys", resourceCulture);
            }
        }

        public static string Admin_Details_Repair {
            get {
                return ResourceManager.GetString("Admin_Details_Repair", resourceCulture);
            }
        }

        public static string Admin_Details_VirtualTours {
            get {
                return ResourceManager.GetString("Admin_Details_VirtualTours", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_aspx {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_aspx", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_Discount_PriceRange {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_Discount_PriceRange", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_Header {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_Header", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_NoNumericPercentDiscount {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_NoNumericPercentDiscount", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_NoNumericPriceRange {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_NoNumericPriceRange", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_NoPercentDiscount {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_NoPercentDiscount", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_NoPriceRange {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_NoPriceRange", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_PercentDiscount {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_PercentDiscount", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_PluginModule {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_PluginModule", resourceCulture);
            }
        }

        public static string Admin_Discount_PriceRange_SubHeader {
            get {
                return ResourceManager.GetString("Admin_Discount_PriceRange_SubHeader", resourceCulture);
            }
        }

        public static string Admin_Edit {
            get {
                return ResourceManager.GetString("Admin_Edit", resourceCulture);
            }
        }

        public static string Admin_FillChar {
            get {
                return ResourceManager.GetString("Admin_FillChar", resourceCulture);
            }
        }

        public static string Admin_HeadCmdCleanAll {
            get {
                return ResourceManager.GetString("Admin_HeadCmdCleanAll", resourceCulture);
            }
        }

        public static string Admin_HeadCmdHide {
            get {
                return ResourceManager.GetString("Admin_HeadCmdHide", resourceCulture);
            }
        }

        public static string Admin_HeadCmdInsert {
            get {
                return ResourceManager.GetString("Admin_HeadCmdInsert", resourceCulture);
            }
        }

        public static string Admin_HeadCmdInsertNew {
            get {
                return ResourceManager.GetString("Admin_HeadCmdInsertNew", resourceCulture);
            }
        }

        public static string Admin_HeadCmdTemplates {
            get {
                return ResourceManager.GetString("Admin_HeadCmdTemplates", resourceCulture);
            }
        }

        public static string Admin_ImportXLS_aspx {
            get {
                return ResourceManager.GetString("Admin_ImportXLS_aspx", resourceCulture);
            }
        }

        public static string Admin_ImportXLS2_aspx {
            get {
                return ResourceManager.GetString("Admin_ImportXLS2_aspx", resourceCulture);
            }
        }
    }
}
