namespace Resources {
    
    
    public partial class Resource {
        
        /// <summary>
        ///   Looks up a localized string similar to Wrong password..
        /// </summary>
        public static string Client_Admin_WrongPass {
            get {
                return ResourceManager.GetString("Client_Admin_WrongPass", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Bank name.
        /// </summary>
        public static string Client_Bill_BankName {
            get {
                return ResourceManager.GetString("Client_Bill_BankName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to BIK.
        /// </summary>
        public static string Client_Bill_BIK {
            get {
                return ResourceManager.GetString("Client_Bill_BIK", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Account number.
        /// </summary>
        public static string Client_Bill_CalcAccount {
            get {
                return ResourceManager.GetString("Client_Bill_CalcAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Company name.
        /// </summary>
        public static string Client_Bill_CompanyName {
            get {
                return ResourceManager.GetString("Client_Bill_CompanyName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Correspondent account.
        /// </summary>
        public static string Client_Bill_CorrAccount {
            get {
                return ResourceManager.GetString("Client_Bill_CorrAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Payment currency.
        /// </summary>
        public static string Client_Bill_CurrencyLuggage {
            get {
                return ResourceManager.GetString("Client_Bill_CurrencyLuggage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to INN.
        /// </summary>
        public static string Client_Bill_INN {
            get {
                return ResourceManager.GetString("Client_Bill_INN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to KPP.
        /// </summary>
        public static string Client_Bill_KPP {
            get {
                return ResourceManager.GetString("Client_Bill_KPP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Bank name.
        /// </summary>
        public static string Client_Bill2_BankName {
            get {
                return ResourceManager.GetString("Client_Bill2_BankName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to BIK.
        /// </summary>
        public static string Client_Bill2_BIK {
            get {
                return ResourceManager.GetString("Client_Bill2_BIK", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Account number.
        /// </summary>
        public static string Client_Bill2_CalcAccount {
            get {
                return ResourceManager.GetString("Client_Bill2_CalcAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Postal address.
        /// </summary>
        public static string Client_Bill2_CompanyAddress {
            get {
                return ResourceManager.GetString("Client_Bill2_CompanyAddress", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Company name.
        /// </summary>
        public static string Client_Bill2_CompanyName {
            get {
                return ResourceManager.GetString("Client_Bill2_CompanyName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Phone number.
        /// </summary>
        public static string Client_Bill2_CompanyPhone {
            get {
                return ResourceManager.GetString("Client_Bill2_CompanyPhone", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Correspondent account.
        /// </summary>
        public static string Client_Bill2_CorrAccount {
            get {
                return ResourceManager.GetString("Client_Bill2_CorrAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Payment currency.
        /// </summary>
        public static string Client_Bill2_Currency {
            get {
                return ResourceManager.GetString("Client_Bill2_Currency", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to INN.
        /// </summary>
        public static string Client_Bill2_INN2 {
            get {
                return ResourceManager.GetString("Client_Bill2_INN2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to KPP.
        /// </summary>
        public static string Client_Bill2_KPP2 {
            get {
                return ResourceManager.GetString("Client_Bill2_KPP2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Prices include VAT.
        /// </summary>
        public static string Client_Bill2_NDSIncluded {
            get {
                return ResourceManager.GetString("Client_Bill2_NDSIncluded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to VAT rate.
        /// </summary>
        public static string Client_Bill2_NDSRate {
            get {
                return ResourceManager.GetString("Client_Bill2_NDSRate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address:.
        /// </summary>
        public static string Admin_ViewOrder_Address {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Address", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to City:.
        /// </summary>
        public static string Admin_ViewOrder_City {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_City", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Country:.
        /// </summary>
        public static string Admin_ViewOrder_Country {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Country", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to E-mail:.
        /// </summary>
        public static string Admin_ViewOrder_Email {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Fax:.
        /// </summary>
        public static string Admin_ViewOrder_Fax {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Fax", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to This function is not available in the demo version..
        /// </summary>
        public static string Admin_ViewOrder_FuncNotAvailable {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_FuncNotAvailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Order No. .
        /// </summary>
        public static string Admin_ViewOrder_ItemNum {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_ItemNum", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Name:.
        /// </summary>
        public static string Admin_ViewOrder_Name {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to has been notified..
        /// </summary>
        public static string Admin_ViewOrder_NotifySent {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_NotifySent", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Your order has been changed.
        /// </summary>
        public static string Admin_ViewOrder_OrderhasbeenChanged {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_OrderhasbeenChanged", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The order status has been changed to.
        /// </summary>
        public static string Admin_ViewOrder_StausChanged {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_StausChanged", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Phone:.
        /// </summary>
        public static string Admin_ViewOrder_Telephone {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Telephone", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Text: .
        /// </summary>
        public static string Admin_ViewOrder_Text {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The customer at.
        /// </summary>
        public static string Admin_ViewOrder_ToEmail {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_ToEmail", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Customer's comments:.
        /// </summary>
        public static string Admin_ViewOrder_UserComments {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_UserComments", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to To: .
        /// </summary>
        public static string Admin_ViewOrder_Whom {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Whom", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Zip:.
        /// </summary>
        public static string Admin_ViewOrder_Zip {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Zip", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Region:.
        /// </summary>
        public static string Admin_ViewOrder_Zone {
            get {
                return ResourceManager.GetString("Admin_ViewOrder_Zone", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Advanced search.
        /// </summary>
        public static string Client_AdvancedSearch_AdvancedSearch {
            get {
                return ResourceManager.GetString("Client_AdvancedSearch_AdvancedSearch", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Enter a product name..
        /// </summary>
        public static string Client_AdvancedSearch_EnterProductName {
            get {
                return ResourceManager.GetString("Client_AdvancedSearch_EnterProductName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to from.
        /// </summary>
        public static string Client_AdvancedSearch_From {
            get {
                return ResourceManager.GetString("Client_AdvancedSearch_From", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to (none).
        /// </summary>
        public static string Client_AdvancedSearch_NoValue {
            get {
                return ResourceManager.GetString("Client_AdvancedSearch_NoValue", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to products found.
        /// </summary>
        public static string Client_AdvancedSearch_Objects {
            get {
                return ResourceManager.GetString("Client_AdvancedSearch_Objects", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to This page is no longer available..
        /// </summary>
        public static string Client_AuxView_OldPage {
            get {
                return ResourceManager.GetString("Client_AuxView_OldPage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Page not found..
        /// </summary>
        public static string Client_AuxView_PageNotFound {
            get {
                return ResourceManager.GetString("Client_AuxView_PageNotFound", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Main page.
        /// </summary>
        public static string Client_Default_Main {
            get {
                return ResourceManager.GetString("Client_Default_Main", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to In stock.
        /// </summary>
        public static string Client_Details_Available {
            get {
                return ResourceManager.GetString("Client_Details_Available", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to New comment on a product.
        /// </summary>
        public static string Client_Details_CommentAdded {
            get {
                return ResourceManager.GetString("Client_Details_CommentAdded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to An error occurred. Please try again..
        /// </summary>
        public static string Client_Details_Error {
            get {
                return ResourceManager.GetString("Client_Details_Error", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Full size.
        /// </summary>
        public static string Client_Details_FullSize {
            get {
                return ResourceManager.GetString("Client_Details_FullSize", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Out of stock.
        /// </summary>
        public static string Client_Details_NotAvailable {
            get {
                return ResourceManager.GetString("Client_Details_NotAvailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Question about a product.
        /// </summary>
        public static string Client_Details_QuestionAboutProduct {
            get {
                return ResourceManager.GetString("Client_Details_QuestionAboutProduct", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to votes.
        /// </summary>
        public static string Client_Details_Votes {
            get {
                return ResourceManager.GetString("Client_Details_Votes", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Only registered users can vote..
        /// </summary>
        public static string Client_Details_VotesCanRegUsers {
            get {
                return ResourceManager.GetString("Client_Details_VotesCanRegUsers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Thank you, your vote has been counted..
        /// </summary>
        public static string Client_Details_YourVoiceTaken {
            get {
                return ResourceManager.GetString("Client_Details_YourVoiceTaken", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Feedback.
        /// </summary>
        public static string Client_Feedback_Feedback {
            get {
                return ResourceManager.GetString("Client_Feedback_Feedback", resourceCulture);
            }
        }
    }
}
