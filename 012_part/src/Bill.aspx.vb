Imports Resources
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Data.SqlTypes
Imports System.Web.UI

Partial Public Class Bill
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs early in the page life cycle, before Page_Load, and hands culture setup to
    ''' LanvoLin.Culture.InitializeCulture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This is the fallback currency for the bill total. It stays in use unless a module
        ' setting matching Resource.Client_Bill_CurrencyLuggage replaces it.
        Dim currencyCode As String = "RUR"

        ' Each bill value is written to a pair of labels, one with the suffix 2, so both copies on
        ' the page show the same data.
        lblOrderID.Text = CType(Session("OrderID"), String)
        lblOrderID2.Text = CType(Session("OrderID"), String)

        ' One connection and one command serve three stored-procedure calls in turn. Each reader
        ' is closed before the command runs again, because a connection keeps only one open reader
        ' at a time.
        Using sqlConnection1 As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        sqlConnection1.Open()
        Dim command As New SqlCommand
        Dim reader As SqlDataReader
        With command
            .Connection = sqlConnection1
            .CommandText = "[Settings].[sp_GetModuleSettings]"
            .CommandType = CommandType.StoredProcedure

            .Parameters.Clear()
            ' Loads the settings stored under module 1.
            .Parameters.AddWithValue("@ModuleID", 1)
            reader = command.ExecuteReader()

            While reader.Read()
                ' Setting names are compared with resource strings. Rows whose name matches no
                ' case are skipped, and their labels keep their markup defaults.
                Select Case CType(reader.Item("SettingName"), String)
                    Case Resource.Client_Bill_CompanyName
                        lblCompanyName.Text = CType(reader.Item("SettingValue"), String)
                        lblCompanyName2.Text = CType(reader.Item("SettingValue"), String)
                    Case Resource.Client_Bill_CalcAccount
                        lblSchet.Text = CType(reader.Item("SettingValue"), String)
                        lblSchet2.Text = CType(reader.Item("SettingValue"), String)
                    Case Resource.Client_Bill_INN
                        lblINN.Text = CType(reader.Item("SettingValue"), String)
                        lblINN2.Text = CType(reader.Item("SettingValue"), String)
                    Case Resource.Client_Bill_KPP
                        lblKPP.Text = CType(reader.Item("SettingValue"), String)
                        lblKPP2.Text = CType(reader.Item("SettingValue"), String)
                    Case Resource.Client_Bill_BankName
                        lblBankName.Text = CType(reader.Item("SettingValue"), String)
                        lblBankName2.Text = CType(reader.Item("SettingValue"), String)
                    Case Resource.Client_Bill_CorrAccount
                        lblKorSchet.Text = CType(reader.Item("SettingValue"), String)
                        lblKorSchet2.Text = CType(reader.Item("SettingValue"), String)
                    Case Resource.Client_Bill_BIK
                        lblBIK.Text = CType(reader.Item("SettingValue"), String)
                        lblBIK2.Text = CType(reader.Item("SettingValue"), String)
                    Case Resource.Client_Bill_CurrencyLuggage
                        currencyCode = CType(reader.Item("SettingValue"), String)
                End Select
            End While
            reader.Close()

            ' If the order query returns no row, orderSum stays 0. If it returns several rows, the
            ' last row wins.
            Dim orderSum As Decimal
            .CommandText = "[Order].[sp_GetOrderInfoForBill]"
            .CommandType = CommandType.StoredProcedure

            .Parameters.Clear()
            .Parameters.AddWithValue("@OrderID", Session("OrderID"))
            reader = .ExecuteReader()
            While reader.Read()
                lblCustomer.Text = Server.HtmlEncode(Convert.ToString(reader.Item("BillingName"))) & "<br />"
                lblCustomer.Text &= Server.HtmlEncode(Convert.ToString(reader.Item("BillingCountry"))) & ", " & Server.HtmlEncode(Convert.ToString(reader.Item("BillingZone"))) & ", " & Server.HtmlEncode(Convert.ToString(reader.Item("BillingCity")))
                ' The zip is added only when the column is not a database null, so a missing zip
                ' leaves no empty ", " in the address.
                If reader.Item("BillingZip").GetType().Name <> "DBNull" Then
                    lblCustomer.Text &= ", " & Server.HtmlEncode(Convert.ToString(reader.Item("BillingZip")))
                End If
                lblCustomer.Text &= ", " & Server.HtmlEncode(Convert.ToString(reader.Item("BillingAddress")))
                lblCustomer2.Text = lblCustomer.Text

                ' The sum is converted with the order's currency value, and the discount percent
                ' is taken from the raw Sum. For example, Sum 1000, CurrencyValue 2 and
                ' OrderDiscount 10 give 2000 - 10 * 10 = 1900.
                orderSum = (CDec(reader.Item("Sum")) * CDec(reader.Item("CurrencyValue"))) - (CDec(reader.Item("Sum")) / 100) * CDec(reader.Item("OrderDiscount"))

            End While
            reader.Close()

            .CommandText = "[Order].[sp_GetCurrencyValueByISO3]"
            .CommandType = CommandType.StoredProcedure

            .Parameters.Clear()
            ' Looks up the bill currency by its ISO3 code, either the default or the one from the
            ' settings.
            .Parameters.AddWithValue("@CurrencyISO3", currencyCode)
            reader = .ExecuteReader()
            While reader.Read()
                ' Divides by the bill currency's value, rounds to 2 places and adds group
                ' separators. For example, 1900 / 30 gives "63.33" followed by the currency code.
                ' If no currency row is found, both sum labels keep their previous text.
                lblSum.Text = Format(Math.Round((orderSum / reader.Item("CurrencyValue")), 2), "##,##0.00") & " " & reader.Item("Code")
                lblSum2.Text = lblSum.Text
            End While
            reader.Close()
        End With
        ' The Using block disposes the connection as well, so this close only ends the connection
        ' earlier.
        sqlConnection1.Close()
        End Using
    End Sub

End Class
