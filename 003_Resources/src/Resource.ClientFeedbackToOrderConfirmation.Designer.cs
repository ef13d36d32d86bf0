namespace Resources {
    public partial class Resource {
        
        public static string Client_Feedback_Header {
            get {
                return ResourceManager.GetString("Client_Feedback_Header", resourceCulture);
            }
        }
        
        public static string Client_Feedback_MessageError {
            get {
                return ResourceManager.GetString("Client_Feedback_MessageError", resourceCulture);
            }
        }
        
        public static string Client_Feedback_MessageSent {
            get {
                return ResourceManager.GetString("Client_Feedback_MessageSent", resourceCulture);
            }
        }
        
        public static string Client_Feedback_MessageText {
            get {
                return ResourceManager.GetString("Client_Feedback_MessageText", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Name {
            get {
                return ResourceManager.GetString("Client_Feedback_Name", resourceCulture);
            }
        }
        
        public static string Client_Feedback_RequiredField {
            get {
                return ResourceManager.GetString("Client_Feedback_RequiredField", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Send {
            get {
                return ResourceManager.GetString("Client_Feedback_Send", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Subject {
            get {
                return ResourceManager.GetString("Client_Feedback_Subject", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Text {
            get {
                return ResourceManager.GetString("Client_Feedback_Text", resourceCulture);
            }
        }
        
        public static string Client_Feedback_Whom {
            get {
                return ResourceManager.GetString("Client_Feedback_Whom", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_ChangePassword {
            get {
                return ResourceManager.GetString("Client_FogotPassword_ChangePassword", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_ChangePassword1 {
            get {
                return ResourceManager.GetString("Client_FogotPassword_ChangePassword1", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_EnterLogin {
            get {
                return ResourceManager.GetString("Client_FogotPassword_EnterLogin", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Error {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Error", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Header {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Header", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_MessageWasSent {
            get {
                return ResourceManager.GetString("Client_FogotPassword_MessageWasSent", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_NewPassword {
            get {
                return ResourceManager.GetString("Client_FogotPassword_NewPassword", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_NewPasswordAgain {
            get {
                return ResourceManager.GetString("Client_FogotPassword_NewPasswordAgain", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_PasswordChanged {
            get {
                return ResourceManager.GetString("Client_FogotPassword_PasswordChanged", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_PasswordDiffrent {
            get {
                return ResourceManager.GetString("Client_FogotPassword_PasswordDiffrent", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_PasswordRecovery {
            get {
                return ResourceManager.GetString("Client_FogotPassword_PasswordRecovery", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Recover {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Recover", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_RecoveryError {
            get {
                return ResourceManager.GetString("Client_FogotPassword_RecoveryError", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Text {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Text", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_UserNotFound {
            get {
                return ResourceManager.GetString("Client_FogotPassword_UserNotFound", resourceCulture);
            }
        }
        
        public static string Client_FogotPassword_Whom {
            get {
                return ResourceManager.GetString("Client_FogotPassword_Whom", resourceCulture);
            }
        }
        
        public static string Client_GoToPayment_DrawUpOrder {
            get {
                return ResourceManager.GetString("Client_GoToPayment_DrawUpOrder", resourceCulture);
            }
        }
        
        public static string Client_GoToPayment_Thanks {
            get {
                return ResourceManager.GetString("Client_GoToPayment_Thanks", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Account {
            get {
                return ResourceManager.GetString("Client_MasterPage_Account", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Administration {
            get {
                return ResourceManager.GetString("Client_MasterPage_Administration", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_AllNews {
            get {
                return ResourceManager.GetString("Client_MasterPage_AllNews", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Auth {
            get {
                return ResourceManager.GetString("Client_MasterPage_Auth", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_ChoiceCurrency {
            get {
                return ResourceManager.GetString("Client_MasterPage_ChoiceCurrency", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Company {
            get {
                return ResourceManager.GetString("Client_MasterPage_Company", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Copyright {
            get {
                return ResourceManager.GetString("Client_MasterPage_Copyright", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_CopyrightQUALEFEN {
            get {
                return ResourceManager.GetString("Client_MasterPage_CopyrightQUALEFEN", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_CopyrightTitle {
            get {
                return ResourceManager.GetString("Client_MasterPage_CopyrightTitle", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_EnterAdmin {
            get {
                return ResourceManager.GetString("Client_MasterPage_EnterAdmin", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Exit {
            get {
                return ResourceManager.GetString("Client_MasterPage_Exit", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_ExitToolTip {
            get {
                return ResourceManager.GetString("Client_MasterPage_ExitToolTip", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Feedback {
            get {
                return ResourceManager.GetString("Client_MasterPage_Feedback", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_FogotPassword {
            get {
                return ResourceManager.GetString("Client_MasterPage_FogotPassword", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Hello {
            get {
                return ResourceManager.GetString("Client_MasterPage_Hello", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_InBasket {
            get {
                return ResourceManager.GetString("Client_MasterPage_InBasket", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_InSum {
            get {
                return ResourceManager.GetString("Client_MasterPage_InSum", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Login {
            get {
                return ResourceManager.GetString("Client_MasterPage_Login", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Main {
            get {
                return ResourceManager.GetString("Client_MasterPage_Main", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_MainPage {
            get {
                return ResourceManager.GetString("Client_MasterPage_MainPage", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_MyAccount {
            get {
                return ResourceManager.GetString("Client_MasterPage_MyAccount", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Name {
            get {
                return ResourceManager.GetString("Client_MasterPage_Name", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_News {
            get {
                return ResourceManager.GetString("Client_MasterPage_News", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_NewsSubscription {
            get {
                return ResourceManager.GetString("Client_MasterPage_NewsSubscription", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_NewsUnsubscription {
            get {
                return ResourceManager.GetString("Client_MasterPage_NewsUnsubscription", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Password {
            get {
                return ResourceManager.GetString("Client_MasterPage_Password", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_RecoveryPassword {
            get {
                return ResourceManager.GetString("Client_MasterPage_RecoveryPassword", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Registration {
            get {
                return ResourceManager.GetString("Client_MasterPage_Registration", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_RightsReserved {
            get {
                return ResourceManager.GetString("Client_MasterPage_RightsReserved", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Search {
            get {
                return ResourceManager.GetString("Client_MasterPage_Search", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Sections {
            get {
                return ResourceManager.GetString("Client_MasterPage_Sections", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_SignIn {
            get {
                return ResourceManager.GetString("Client_MasterPage_SignIn", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Unsubscribe {
            get {
                return ResourceManager.GetString("Client_MasterPage_Unsubscribe", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_ViewBasket {
            get {
                return ResourceManager.GetString("Client_MasterPage_ViewBasket", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_WrongPassword {
            get {
                return ResourceManager.GetString("Client_MasterPage_WrongPassword", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_Your {
            get {
                return ResourceManager.GetString("Client_MasterPage_Your", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_YourBasket {
            get {
                return ResourceManager.GetString("Client_MasterPage_YourBasket", resourceCulture);
            }
        }
        
        public static string Client_MasterPage_YourCompanyName {
            get {
                return ResourceManager.GetString("Client_MasterPage_YourCompanyName", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Add {
            get {
                return ResourceManager.GetString("Client_MyAccount_Add", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Address {
            get {
                return ResourceManager.GetString("Client_MyAccount_Address", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_AddressBook {
            get {
                return ResourceManager.GetString("Client_MyAccount_AddressBook", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Back {
            get {
                return ResourceManager.GetString("Client_MyAccount_Back", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Change {
            get {
                return ResourceManager.GetString("Client_MyAccount_Change", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_ChangePassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_ChangePassword", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_ChangePassword1 {
            get {
                return ResourceManager.GetString("Client_MyAccount_ChangePassword1", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_ChangingPassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_ChangingPassword", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_City {
            get {
                return ResourceManager.GetString("Client_MyAccount_City", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_CommonInf {
            get {
                return ResourceManager.GetString("Client_MyAccount_CommonInf", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Contact {
            get {
                return ResourceManager.GetString("Client_MyAccount_Contact", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_ContactInf {
            get {
                return ResourceManager.GetString("Client_MyAccount_ContactInf", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_ContactPerson {
            get {
                return ResourceManager.GetString("Client_MyAccount_ContactPerson", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_ContinueOrder {
            get {
                return ResourceManager.GetString("Client_MyAccount_ContinueOrder", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Cost {
            get {
                return ResourceManager.GetString("Client_MyAccount_Cost", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Count {
            get {
                return ResourceManager.GetString("Client_MyAccount_Count", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Country {
            get {
                return ResourceManager.GetString("Client_MyAccount_Country", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_DataSuccessSaved {
            get {
                return ResourceManager.GetString("Client_MyAccount_DataSuccessSaved", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Default {
            get {
                return ResourceManager.GetString("Client_MyAccount_Default", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Default2 {
            get {
                return ResourceManager.GetString("Client_MyAccount_Default2", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Delete {
            get {
                return ResourceManager.GetString("Client_MyAccount_Delete", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Delivery {
            get {
                return ResourceManager.GetString("Client_MyAccount_Delivery", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_DeliveryAddress {
            get {
                return ResourceManager.GetString("Client_MyAccount_DeliveryAddress", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_DeliveryCost {
            get {
                return ResourceManager.GetString("Client_MyAccount_DeliveryCost", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_DeliveryMethod {
            get {
                return ResourceManager.GetString("Client_MyAccount_DeliveryMethod", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Discount {
            get {
                return ResourceManager.GetString("Client_MyAccount_Discount", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Edit {
            get {
                return ResourceManager.GetString("Client_MyAccount_Edit", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Fax {
            get {
                return ResourceManager.GetString("Client_MyAccount_Fax", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_FIO {
            get {
                return ResourceManager.GetString("Client_MyAccount_FIO", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Login {
            get {
                return ResourceManager.GetString("Client_MyAccount_Login", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_LowToHigh {
            get {
                return ResourceManager.GetString("Client_MyAccount_LowToHigh", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_MyAccount {
            get {
                return ResourceManager.GetString("Client_MyAccount_MyAccount", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Name {
            get {
                return ResourceManager.GetString("Client_MyAccount_Name", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Name1 {
            get {
                return ResourceManager.GetString("Client_MyAccount_Name1", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_NewPassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_NewPassword", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_NewPasswordAgain {
            get {
                return ResourceManager.GetString("Client_MyAccount_NewPasswordAgain", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_NewsSubscribe {
            get {
                return ResourceManager.GetString("Client_MyAccount_NewsSubscribe", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_NumOrder {
            get {
                return ResourceManager.GetString("Client_MyAccount_NumOrder", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_OldPassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_OldPassword", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_OrderContent {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderContent", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_OrderCost {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderCost", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_OrderHistory {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderHistory", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_OrderNum {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderNum", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_OrderTime {
            get {
                return ResourceManager.GetString("Client_MyAccount_OrderTime", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_PasswordDiffrent {
            get {
                return ResourceManager.GetString("Client_MyAccount_PasswordDiffrent", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_PasswordSaved {
            get {
                return ResourceManager.GetString("Client_MyAccount_PasswordSaved", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_PasswordSecure {
            get {
                return ResourceManager.GetString("Client_MyAccount_PasswordSecure", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Payer {
            get {
                return ResourceManager.GetString("Client_MyAccount_Payer", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Payment {
            get {
                return ResourceManager.GetString("Client_MyAccount_Payment", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_PayMethod {
            get {
                return ResourceManager.GetString("Client_MyAccount_PayMethod", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Phone {
            get {
                return ResourceManager.GetString("Client_MyAccount_Phone", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Postcode {
            get {
                return ResourceManager.GetString("Client_MyAccount_Postcode", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_ProcessingQuery {
            get {
                return ResourceManager.GetString("Client_MyAccount_ProcessingQuery", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Products {
            get {
                return ResourceManager.GetString("Client_MyAccount_Products", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_RegDate {
            get {
                return ResourceManager.GetString("Client_MyAccount_RegDate", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Region {
            get {
                return ResourceManager.GetString("Client_MyAccount_Region", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_State {
            get {
                return ResourceManager.GetString("Client_MyAccount_State", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Surname {
            get {
                return ResourceManager.GetString("Client_MyAccount_Surname", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_Total {
            get {
                return ResourceManager.GetString("Client_MyAccount_Total", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_TotalSum {
            get {
                return ResourceManager.GetString("Client_MyAccount_TotalSum", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_UserInf {
            get {
                return ResourceManager.GetString("Client_MyAccount_UserInf", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_WrongOldPassword {
            get {
                return ResourceManager.GetString("Client_MyAccount_WrongOldPassword", resourceCulture);
            }
        }
        
        public static string Client_MyAccount_YourComment {
            get {
                return ResourceManager.GetString("Client_MyAccount_YourComment", resourceCulture);
            }
        }
        
        public static string Client_News_More {
            get {
                return ResourceManager.GetString("Client_News_More", resourceCulture);
            }
        }
        
        public static string Client_News_News {
            get {
                return ResourceManager.GetString("Client_News_News", resourceCulture);
            }
        }
        
        public static string Client_NewsView_WrongParameters {
            get {
                return ResourceManager.GetString("Client_NewsView_WrongParameters", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Account {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Account", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Address {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Address", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_After {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_After", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Attention {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Attention", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Auth {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Auth", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Back {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Back", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Change {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Change", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Changing {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Changing", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Comment {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Comment", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Confirmation {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Confirmation", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ContactPerson {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ContactPerson", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Cost {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Cost", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Count {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Count", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Country {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Country", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Date {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Date", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Default {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Default", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_DeliveryAddress {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DeliveryAddress", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_DeliveryCost {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DeliveryCost", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_DeliveryMethod {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DeliveryMethod", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Discount {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Discount", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_DrawUp {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DrawUp", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_DrawUpOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_DrawUpOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_EditAddressBook {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_EditAddressBook", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ExchangeValue {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ExchangeValue", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Fax {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Fax", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Forward {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Forward", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GotoAuthNet {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GotoAuthNet", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GotoEgold {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GotoEgold", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GotoMain {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GotoMain", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GotoVerySign {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GotoVerySign", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GotoWorldPay {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GotoWorldPay", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_GotoYandexMoney {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_GotoYandexMoney", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_INN {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_INN", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Luggage {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Luggage", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_MailSent {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_MailSent", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ManagerhvGotOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ManagerhvGotOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_MyAccount {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_MyAccount", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Name {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Name", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_NewOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_NewOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_NoContact {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_NoContact", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_NumPurse {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_NumPurse", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderContent {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderContent", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderCost {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderCost", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrderError {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrderError", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_OrganizationName {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_OrganizationName", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayCreditCard {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayCreditCard", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Payer {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Payer", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayMethod {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayMethod", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayOrderRUPay {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayOrderRUPay", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayPal {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayPal", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PayWebMoney {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PayWebMoney", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Phone {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Phone", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Postcode {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Postcode", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PrintBill {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PrintBill", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_PrintLuggage {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_PrintLuggage", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Proceed2checkout {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Proceed2checkout", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ReceivedNewOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ReceivedNewOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_ReceivedOrder {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_ReceivedOrder", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Reg {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Reg", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Region {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Region", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Sum {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Sum", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Text {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Text", resourceCulture);
            }
        }
        
        public static string Client_OrderConfirmation_Total {
            get {
                return ResourceManager.GetString("Client_OrderConfirmation_Total", resourceCulture);
            }
        }
    }
}
