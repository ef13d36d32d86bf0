' Sets up each user's session state for the shop when the session starts: fixed defaults, values
' from the settings view, the default customer group's offer list and discount, order-price
' discount ranges, image sizes from app settings and a table of currencies. Session_Start reads
' the settings in one pass and calls SetDeafaultValuesForCustomerGroup when it meets the default
' group row. It then calls LoadDiscountRages and finally reads every currency, picking the current
' one by the ISO code it kept from the first pass. Each database helper opens its own connection.
' Failures are caught, not rethrown, and are recorded in errOnAsax and errMessage.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Namespace ASP
Public Class global_asax
    Inherits System.Web.HttpApplication

    Sub Application_Start(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when the application is started
    End Sub

    Sub Application_End(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when the application is ended
    End Sub

    Sub Application_Error(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when an error occurs
    End Sub
    ''' <summary>
    ''' Stores the group's offer list ID and discount as DefaultOfferListID and
    ''' DefaultCustomerGroupDiscount. ExecuteScalar gives the first column of the first row, or
    ''' Nothing when the procedure returns no rows. It uses its own connection because Session_Start
    ''' calls it while that method's reader is still open on another connection.
    ''' </summary>
    Public Sub SetDeafaultValuesForCustomerGroup(ByVal CustomerGroupID As Integer)
        Dim TallalinConnection As New SqlConnection( _
                ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try

            TallalinConnection.Open()
            Dim SqlComm As New SqlClient.SqlCommand

            With SqlComm
                .Connection = TallalinConnection
                .CommandText = "[Customers].[sp_GetOfferListIDByCustomerGroupID]"
                .CommandType = CommandType.StoredProcedure
                ' The same command is reused for both procedures, so the parameters are cleared
                ' before each one; otherwise a second @CustomerGroupID would be added to the
                ' command.
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerGroupID", CustomerGroupID)
                Session("DefaultOfferListID") = .ExecuteScalar()
                .CommandText = "[Customers].[sp_GetCustomerGroupDiscount]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerGroupID", CustomerGroupID)
                Session("DefaultCustomerGroupDiscount") = .ExecuteScalar()
            End With
            TallalinConnection.Close()
        Catch err As Exception
            ' Close is called on both paths, and closing a connection that is already closed does
            ' nothing. The error is recorded in session instead of thrown, so Session_Start goes
            ' on filling in the rest.
            TallalinConnection.Close()
            Session("errOnAsax") = True
            Session("errMessage") = err.Message & " at SetDeafaultValuesForCustomerGroup"

        End Try
    End Sub

    Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)

        ' Debug is on only for the debug account (admin.aspx, MasterPage); logout turns it off again.
        Session.Add("isDebug", False)
        ' These keys are added before the try block, so they exist even if the database work below
        ' fails.
        Session.Add("UseLiveCounter", True)

        Session.Add("errOnAsax", False)
        Session.Add("errMessage", "")
        Session.Add("ClientFolder", "Design1/")
        Session.Add("ClientIMGpath", "../")


        Session.Add("License", "")
        Session.Add("ShopName", "")
        Session.Add("ShopURL", "")
        ' Demo mode (the changes the admin pages guard with it refused) is for a public demo of the shop,
        ' not for the shop's own administrator.
        Session.Add("isDemoMode", False)

        Dim TallalinConnection As New SqlConnection( _
        ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        ' An exception anywhere in this block skips all the Session.Add calls after it. For
        ' example, a missing app setting at the image-size lines leaves Currency and
        ' CurrentCurrency unset.
        Try
            Dim defaultCurrencyISO3 As String = ""
            TallalinConnection.Open()

            Dim SqlComm As New SqlClient.SqlCommand
            Dim settingsID As Integer = 0
            With SqlComm
                .Connection = TallalinConnection

                Session("License") = Secure.GetLicense()

                .CommandText = "SELECT * FROM [Settings].[view_GetSettings]"
                .CommandType = CommandType.Text
                ' Rows are matched by their Name column, and a row whose name is not listed is
                ' ignored. The one connection carries both readers, so this reader is closed
                ' before the currency query runs.
                Dim rCS As SqlDataReader = .ExecuteReader
                While rCS.Read
                    Select Case rCS("Name")
                        Case "DefaultCustomerGroupID"

                            ' Session.Add overwrites an existing key. These zeros stay in place
                            ' only if the group lookup throws before it assigns anything. The
                            ' working copies, OfferListID and GroupDiscount, then start from
                            ' whatever the lookup stored.
                            Session.Add("DefaultOfferListID", 0)
                            Session.Add("DefaultCustomerGroupDiscount", 0)
                            ' rCS("Value") is converted implicitly to the Integer parameter.
                            SetDeafaultValuesForCustomerGroup(rCS("Value"))
                            Session.Add("OfferListID", Session("DefaultOfferListID"))
                            Session.Add("GroupDiscount", Session("DefaultCustomerGroupDiscount"))
                        Case "ProductsPerPage"
                            Session.Add("ProductsPerPage", rCS("Value"))
                        Case "supportSMTPServer"
                            Session.Add("supportSMTPServer", rCS("Value"))
                        Case "supportLogin"
                            Session.Add("supportLogin", rCS("Value"))
                        Case "supportPassword"
                            Session.Add("supportPassword", rCS("Value"))
                        Case "supportEmail"
                            Session.Add("supportEmail", rCS("Value"))
                        Case "DefaultCurrencyISO3"
                            ' Kept in a local variable until the currency pass, where it selects
                            ' the current currency.
                            defaultCurrencyISO3 = rCS("Value")
                        Case "ULLanguage"
                        ' ULLanguage has its own case so that its row is consumed without effect;
                        ' Language is fixed to "en" below.
                        Case "ShopName"
                            Session("ShopName") = rCS("Value")
                        Case "ShopURL"
                            Session("ShopURL") = rCS("Value")
                        Case "Email_4_RegReport"
                            Session("MailRegReport") = CStr(rCS("Value"))
                        Case "Email_4_orders"
                            Session("MailForOrders") = CStr(rCS("Value"))
                        Case "Email_4_ProductDiscuss"
                            Session("MailProductDiscuss") = CStr(rCS("Value"))
                        Case "Email_4_ProductQuestion"
                            Session("MailProductQuestion") = CStr(rCS("Value"))
                    End Select
                End While
                rCS.Close()
            End With
            Session("Language") = "en"

            Dim dtBasket As New Basket.BasketDataTable
            Session.Add("Basket", dtBasket)

            Session.Add("Customer", Nothing)
            Session.Add("CustomerContacts", Nothing)
            Session.Add("EditCurrentCustomer", Nothing)
            Session.Add("EditCustomerContacts", Nothing)
            Session.Add("IsAdmin", "False")
            ' This reads the value set by the DefaultCustomerGroupID row. If the settings had no
            ' such row, the key was never added and this stores Nothing.
            Session.Add("OfferListIDAdmin", Session("DefaultOfferListID"))
            Session.Add("TotalPrice", 0)
            Session.Add("TotalPriceInteger", 0)
            Session.Add("TotalShippingWeight", 0)
            Session.Add("TotalShippingPrice", 0)
            Session.Add("TotalShippingPricebyProducts", 0)
            Session.Add("TotalOrderWeight", 0)

            Session.Add("OrderID", -1)

            Session.Add("OrderDiscount", 0)

            Session.Add("OfferType", "Все")
            Session.Add("AdminOfferType", "Все")
            Session.Add("SelectedPage", "Главная")
            Session.Add("SubmitPaymentForm", "")
            Session.Add("SubmitPaymentFormButtonName", "")
            Session.Add("OrderPriceDiscount", Nothing)

            ' Runs while this method's connection is still open. LoadDiscountRages opens a
            ' separate connection of its own.
            LoadDiscountRages()

            Session.Add("AdminDropDownListSelectedIndex", 1)

            Session.Add("CatalogSelectThreadID", 0)
            Session.Add("intItem", 0)
            Session.Add("AdminDetailsUnit", "")
            Session.Add("AdminDetailsCommand", "")
            Dim appSettingsReader As New System.Configuration.AppSettingsReader
            ' GetValue converts the setting to Integer and throws if the key is missing or not
            ' numeric.
            Session.Add("resultWight", appSettingsReader.GetValue("CatalogImageWight", GetType(Integer)))
            Session.Add("resultHeight", appSettingsReader.GetValue("CatalogImageHeight", GetType(Integer)))
            Session.Add("resultWightNews", appSettingsReader.GetValue("NewsImageWight", GetType(Integer)))
            Session.Add("resultHeightNews", appSettingsReader.GetValue("NewsImageHeight", GetType(Integer)))

            ' 21.07.2008 begin ultimate
            Dim dtCurrency As New Currency.CurrencyDataTable()

            With SqlComm
                .Connection = TallalinConnection
                .CommandText = "SELECT Catalog.Currency.* FROM Catalog.Currency"
                .CommandType = CommandType.Text
                Dim rCS As SqlDataReader = .ExecuteReader
                While rCS.Read
                    ' Only a currency whose ISO3 code equals the one taken from the settings sets
                    ' the three CurrentCurrency keys. If no row matches, they are never added.
                    If defaultCurrencyISO3 = rCS("CurrencyISO3") Then
                        Session.Add("CurrentCurrency", rCS("CurrencyISO3"))
                        Session.Add("CurrentCurrencyRate", rCS("CurrencyValue"))
                        Session.Add("CurrentCurrencyCode", rCS("Code"))
                    End If

                    ' Every currency row is copied, the default one included. The CType
                    ' conversions throw on a null column, which ends the loop through the Catch
                    ' below.
                    Dim newRow As Currency.CurrencyRow = dtCurrency.NewCurrencyRow()
                    newRow.CurrencyValue = CType(rCS("CurrencyValue"), Decimal)
                    newRow.CurrencyISO3 = CType(rCS("CurrencyISO3"), String)
                    newRow.Code = CType(rCS("Code"), String)
                    newRow.Name = CType(rCS("Name"), String)
                    dtCurrency.Rows.Add(newRow)
                End While
                rCS.Close()
            End With

            TallalinConnection.Close()

            Session.Add("Currency", dtCurrency)

            ' 21.07.2008 end ultimate
        Catch ex As Exception
            Session("errOnAsax") = True
            Session("errMessage") = ex.Message & " at SessionStart"
        Finally
            ' Closes the connection when an exception skips the Close above.
            TallalinConnection.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Chooses between the real discount ranges and a single zero row, so
    ''' Session("OrderPriceDiscount") always holds a table once this returns without error. For
    ''' example, with the module disabled, the table has one row with PriceRange 0 and
    ''' PercentDiscount 0.
    ''' </summary>
    Private Sub LoadDiscountRages()
        Dim TallalinConnection As New SqlConnection( _
        ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            Dim DiscountsIsActive As Boolean = False
            TallalinConnection.Open()
            Dim SqlComm As New System.Data.SqlClient.SqlCommand
            With SqlComm
                .Connection = TallalinConnection
                .CommandText = "[Settings].[sp_GetDiscountModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 1)
                ' The flag belongs to module 1 and is read through ExecuteScalar's first column,
                ' converted implicitly to Boolean.
                DiscountsIsActive = .ExecuteScalar()
            End With
            TallalinConnection.Close()


            If DiscountsIsActive Then 'if discounts is active 
                'dim orderPriceDiscount table
                Dim orderPriceDiscountTable As New OrderPriceDiscount.OrderPriceDiscountDataTable

                'fill data
                orderPriceDiscountTable = SQLData.GetOrderPriceDiscount()

                'add to session
                Session("OrderPriceDiscount") = orderPriceDiscountTable
            Else 'else if discounts is shutted down or deleted need to add one row with zero values
                Dim emptyDiscountTable As New OrderPriceDiscount.OrderPriceDiscountDataTable
                Dim newRow As OrderPriceDiscount.OrderPriceDiscountRow = emptyDiscountTable.NewOrderPriceDiscountRow()
                newRow.PriceRange = 0
                newRow.PercentDiscount = 0
                emptyDiscountTable.Rows.Add(newRow)
                'add to session
                Session("OrderPriceDiscount") = emptyDiscountTable
            End If

        Catch err As Exception
            ' On failure, OrderPriceDiscount keeps the Nothing that Session_Start stored before
            ' the call.
            Session("errOnAsax") = True
            Session("errMessage") = err.Message & " at LoadDiscountRages"
        Finally
            TallalinConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is released here; every connection opened during session setup is closed within its
    ''' own method.
    ''' </summary>
    Sub Session_End(ByVal sender As Object, ByVal e As EventArgs)
    End Sub


End Class
End Namespace
