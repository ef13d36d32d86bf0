namespace Resources {
    public partial class Resource {

        public static string Client_OrderConfirmation_Whom {
            get { return ResourceManager.GetString("Client_OrderConfirmation_Whom", resourceCulture); }
        }
        
        public static string Client_OrderConfirmation_YouNeedReg {
            get { return ResourceManager.GetString("Client_OrderConfirmation_YouNeedReg", resourceCulture); }
        }
        
        public static string Client_OrderConfirmationt_City {
            get { return ResourceManager.GetString("Client_OrderConfirmationt_City", resourceCulture); }
        }
        
        public static string Client_PrintProductInfo_Address {
            get { return ResourceManager.GetString("Client_PrintProductInfo_Address", resourceCulture); }
        }
        
        public static string Client_PrintProductInfo_Description {
            get { return ResourceManager.GetString("Client_PrintProductInfo_Description", resourceCulture); }
        }

        public static string Client_PrintProductInfo_FullSize {
            get { return ResourceManager.GetString("Client_PrintProductInfo_FullSize", resourceCulture); }
        }

        public static string Client_PrintProductInfo_ProductProperty {
            get { return ResourceManager.GetString("Client_PrintProductInfo_ProductProperty", resourceCulture); }
        }

        public static string Client_PrintProductInfo_Title {
            get { return ResourceManager.GetString("Client_PrintProductInfo_Title", resourceCulture); }
        }

        public static string Client_Registration_Address {
            get { return ResourceManager.GetString("Client_Registration_Address", resourceCulture); }
        }
        
        public static string Client_Registration_AmpInLogin {
            get { return ResourceManager.GetString("Client_Registration_AmpInLogin", resourceCulture); }
        }
        
        public static string Client_Registration_BSlInLogin {
            get { return ResourceManager.GetString("Client_Registration_BSlInLogin", resourceCulture); }
        }

        public static string Client_Registration_City {
            get { return ResourceManager.GetString("Client_Registration_City", resourceCulture); }
        }

        public static string Client_Registration_CodeDiffrent {
            get { return ResourceManager.GetString("Client_Registration_CodeDiffrent", resourceCulture); }
        }
        
        public static string Client_Registration_ConfCode {
            get { return ResourceManager.GetString("Client_Registration_ConfCode", resourceCulture); }
        }
        
        public static string Client_Registration_Country {
            get { return ResourceManager.GetString("Client_Registration_Country", resourceCulture); }
        }
        
        public static string Client_Registration_DeliveryInf {
            get { return ResourceManager.GetString("Client_Registration_DeliveryInf", resourceCulture); }
        }

        public static string Client_Registration_FromLowToHigh {
            get { return ResourceManager.GetString("Client_Registration_FromLowToHigh", resourceCulture); }
        }
        
        public static string Client_Registration_GotoMain {
            get { return ResourceManager.GetString("Client_Registration_GotoMain", resourceCulture); }
        }

        public static string Client_Registration_lInLogin {
            get { return ResourceManager.GetString("Client_Registration_lInLogin", resourceCulture); }
        }
        
        public static string Client_Registration_Login {
            get { return ResourceManager.GetString("Client_Registration_Login", resourceCulture); }
        }
        
        public static string Client_Registration_LoginIsBusy {
            get { return ResourceManager.GetString("Client_Registration_LoginIsBusy", resourceCulture); }
        }
        
        public static string Client_Registration_Name {
            get { return ResourceManager.GetString("Client_Registration_Name", resourceCulture); }
        }

        public static string Client_Registration_NewsSubscribe {
            get { return ResourceManager.GetString("Client_Registration_NewsSubscribe", resourceCulture); }
        }
        
        public static string Client_Registration_No {
            get { return ResourceManager.GetString("Client_Registration_No", resourceCulture); }
        }
        
        public static string Client_Registration_Password {
            get { return ResourceManager.GetString("Client_Registration_Password", resourceCulture); }
        }
        
        public static string Client_Registration_PasswordAgain {
            get { return ResourceManager.GetString("Client_Registration_PasswordAgain", resourceCulture); }
        }

        public static string Client_Registration_PasswordDiffrent {
            get { return ResourceManager.GetString("Client_Registration_PasswordDiffrent", resourceCulture); }
        }
        
        public static string Client_Registration_PasswordSecure {
            get { return ResourceManager.GetString("Client_Registration_PasswordSecure", resourceCulture); }
        }
        
        public static string Client_Registration_Phone {
            get { return ResourceManager.GetString("Client_Registration_Phone", resourceCulture); }
        }
        
        public static string Client_Registration_QInLogin {
            get { return ResourceManager.GetString("Client_Registration_QInLogin", resourceCulture); }
        }
        
        public static string Client_Registration_Reg {
            get { return ResourceManager.GetString("Client_Registration_Reg", resourceCulture); }
        }
        
        public static string Client_Registration_Registration {
            get { return ResourceManager.GetString("Client_Registration_Registration", resourceCulture); }
        }

        public static string Client_Registration_RegSuccess {
            get { return ResourceManager.GetString("Client_Registration_RegSuccess", resourceCulture); }
        }

        public static string Client_Registration_RegSuccessful {
            get { return ResourceManager.GetString("Client_Registration_RegSuccessful", resourceCulture); }
        }

        public static string Client_Registration_SlInLogin {
            get { return ResourceManager.GetString("Client_Registration_SlInLogin", resourceCulture); }
        }
        
        public static string Client_Registration_SpaceInLogin {
            get { return ResourceManager.GetString("Client_Registration_SpaceInLogin", resourceCulture); }
        }

        public static string Client_Registration_Surname {
            get { return ResourceManager.GetString("Client_Registration_Surname", resourceCulture); }
        }
        
        public static string Client_Registration_Text {
            get { return ResourceManager.GetString("Client_Registration_Text", resourceCulture); }
        }

        public static string Client_Registration_UserInf {
            get { return ResourceManager.GetString("Client_Registration_UserInf", resourceCulture); }
        }
        
        public static string Client_Registration_Whom {
            get { return ResourceManager.GetString("Client_Registration_Whom", resourceCulture); }
        }
        
        public static string Client_Registration_Yes {
            get { return ResourceManager.GetString("Client_Registration_Yes", resourceCulture); }
        }

        public static string Client_Search_Add {
            get { return ResourceManager.GetString("Client_Search_Add", resourceCulture); }
        }
        
        public static string Client_Search_Availability {
            get { return ResourceManager.GetString("Client_Search_Availability", resourceCulture); }
        }
        
        public static string Client_Search_Back {
            get { return ResourceManager.GetString("Client_Search_Back", resourceCulture); }
        }
        
        public static string Client_Search_Cost {
            get { return ResourceManager.GetString("Client_Search_Cost", resourceCulture); }
        }
        
        public static string Client_Search_Discount {
            get { return ResourceManager.GetString("Client_Search_Discount", resourceCulture); }
        }
        
        public static string Client_Search_Forward {
            get { return ResourceManager.GetString("Client_Search_Forward", resourceCulture); }
        }
        
        public static string Client_Search_LessEqualZero {
            get { return ResourceManager.GetString("Client_Search_LessEqualZero", resourceCulture); }
        }
        
        public static string Client_Search_LessZero {
            get { return ResourceManager.GetString("Client_Search_LessZero", resourceCulture); }
        }
        
        public static string Client_Search_Name {
            get { return ResourceManager.GetString("Client_Search_Name", resourceCulture); }
        }
        
        public static string Client_Search_NotDigit {
            get { return ResourceManager.GetString("Client_Search_NotDigit", resourceCulture); }
        }
        
        public static string Client_Search_NotFound {
            get { return ResourceManager.GetString("Client_Search_NotFound", resourceCulture); }
        }
        
        public static string Client_Search_Products {
            get { return ResourceManager.GetString("Client_Search_Products", resourceCulture); }
        }
        
        public static string Client_Search_Query {
            get { return ResourceManager.GetString("Client_Search_Query", resourceCulture); }
        }
        
        public static string Client_Search_Rating {
            get { return ResourceManager.GetString("Client_Search_Rating", resourceCulture); }
        }
        
        public static string Client_Search_Rest {
            get { return ResourceManager.GetString("Client_Search_Rest", resourceCulture); }
        }
        
        public static string Client_Search_Results {
            get { return ResourceManager.GetString("Client_Search_Results", resourceCulture); }
        }
        
        public static string Client_Search_Sort {
            get { return ResourceManager.GetString("Client_Search_Sort", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_Basket {
            get { return ResourceManager.GetString("Client_ShoppingCart_Basket", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_Change {
            get { return ResourceManager.GetString("Client_ShoppingCart_Change", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_ClearOrder {
            get { return ResourceManager.GetString("Client_ShoppingCart_ClearOrder", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_ClearQ {
            get { return ResourceManager.GetString("Client_ShoppingCart_ClearQ", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_ContinueBuying {
            get { return ResourceManager.GetString("Client_ShoppingCart_ContinueBuying", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_Cost {
            get { return ResourceManager.GetString("Client_ShoppingCart_Cost", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_CostOrder {
            get { return ResourceManager.GetString("Client_ShoppingCart_CostOrder", resourceCulture); }
        }

        public static string Client_ShoppingCart_Count {
            get { return ResourceManager.GetString("Client_ShoppingCart_Count", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_Delete {
            get { return ResourceManager.GetString("Client_ShoppingCart_Delete", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_Discount {
            get { return ResourceManager.GetString("Client_ShoppingCart_Discount", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_DrawUp {
            get { return ResourceManager.GetString("Client_ShoppingCart_DrawUp", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_Name {
            get { return ResourceManager.GetString("Client_ShoppingCart_Name", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_NoProducts {
            get { return ResourceManager.GetString("Client_ShoppingCart_NoProducts", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_ProductsInBasket {
            get { return ResourceManager.GetString("Client_ShoppingCart_ProductsInBasket", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_ToMain {
            get { return ResourceManager.GetString("Client_ShoppingCart_ToMain", resourceCulture); }
        }
        
        public static string Client_ShoppingCart_Total {
            get { return ResourceManager.GetString("Client_ShoppingCart_Total", resourceCulture); }
        }

        public static string Client_ShoppingCart_Updating {
            get { return ResourceManager.GetString("Client_ShoppingCart_Updating", resourceCulture); }
        }

        public static string Client_Subscribe_Activated {
            get { return ResourceManager.GetString("Client_Subscribe_Activated", resourceCulture); }
        }
        
        public static string Client_Subscribe_CancelingSubscribe {
            get { return ResourceManager.GetString("Client_Subscribe_CancelingSubscribe", resourceCulture); }
        }
        
        public static string Client_Subscribe_DamageLink {
            get { return ResourceManager.GetString("Client_Subscribe_DamageLink", resourceCulture); }
        }
        
        public static string Client_Subscribe_DeactiveSubscribe {
            get { return ResourceManager.GetString("Client_Subscribe_DeactiveSubscribe", resourceCulture); }
        }
        
        public static string Client_Subscribe_EmailAlreadyReg {
            get { return ResourceManager.GetString("Client_Subscribe_EmailAlreadyReg", resourceCulture); }
        }
        
        public static string Client_Subscribe_EmailForSubscribe {
            get { return ResourceManager.GetString("Client_Subscribe_EmailForSubscribe", resourceCulture); }
        }
        
        public static string Client_Subscribe_Header {
            get { return ResourceManager.GetString("Client_Subscribe_Header", resourceCulture); }
        }
        
        public static string Client_Subscribe_Instruction {
            get { return ResourceManager.GetString("Client_Subscribe_Instruction", resourceCulture); }
        }
        
        public static string Client_Subscribe_InvalidEmail {
            get { return ResourceManager.GetString("Client_Subscribe_InvalidEmail", resourceCulture); }
        }
        
        public static string Client_Subscribe_NewSubscribe {
            get { return ResourceManager.GetString("Client_Subscribe_NewSubscribe", resourceCulture); }
        }
        
        public static string Client_Subscribe_ProcessingQuery {
            get { return ResourceManager.GetString("Client_Subscribe_ProcessingQuery", resourceCulture); }
        }
        
        public static string Client_Subscribe_RegSuccess {
            get { return ResourceManager.GetString("Client_Subscribe_RegSuccess", resourceCulture); }
        }
        
        public static string Client_Subscribe_Subscribe {
            get { return ResourceManager.GetString("Client_Subscribe_Subscribe", resourceCulture); }
        }
        
        public static string Client_Subscribe_Text {
            get { return ResourceManager.GetString("Client_Subscribe_Text", resourceCulture); }
        }
        
        public static string Client_Subscribe_Whom {
            get { return ResourceManager.GetString("Client_Subscribe_Whom", resourceCulture); }
        }

        public static string Client_SubscribeDeactivate_Activated {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_Activated", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_DamageLink {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_DamageLink", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_DeactivateNews {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_DeactivateNews", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_Delete {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_Delete", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_DeleteSubscribe {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_DeleteSubscribe", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_Email {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_Email", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_EmailNotFound {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_EmailNotFound", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_EmailSent {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_EmailSent", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_Header {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_Header", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_NoEmail {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_NoEmail", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_ProcessingQuery {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_ProcessingQuery", resourceCulture); }
        }
        
        public static string Client_SubscribeDeactivate_Reason {
            get { return ResourceManager.GetString("Client_SubscribeDeactivate_Reason", resourceCulture); }
        }

        public static string String1 {
            get { return ResourceManager.GetString("String1", resourceCulture); }
        }
    }
}
