' Builds a bill for the order whose ID is stored in session. It reads payee details from module
' settings, the billing customer and discounted total from the order, and a currency rate used to
' convert that total. The three stored procedures run in sequence on one open connection through
' one reused command, and each reader is closed before the next query starts. The currency code
' found among the settings feeds the last query, and the order total is divided by that currency's
' value, so the three steps must keep their order.
Imports System.Data.SqlClient
Imports System.Configuration

Public Class Bill
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Each label here has a twin ending in 2, and Page_Load writes the same text to both.
    ''' </summary>
    Protected WithEvents lblCompanyName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSchet As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblINN As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblKPP As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblBankName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblKorSchet As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblBIK As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblcustomer As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblOrderID As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblsum As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCompanyName2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSchet2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblINN2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblKPP2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblBankName2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblKorSchet2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblBIK2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCustomer2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblOrderID2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSum2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' ASP.NET calls this before Load, so whatever culture the shared routine sets is in effect
    ''' when Page_Load compares setting names with localized resource strings.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This is the default currency code, and it is replaced only when the settings include the
        ' matching currency row.
        Dim CurrencyIso3 As String = "RUR"
        lblOrderID.Text = Session("OrderID")
        lblOrderID2.Text = Session("OrderID")

        Using sqlConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        sqlConnection.Open()

        Dim sqlCommand As New SqlCommand()
        With sqlCommand
            .Connection = sqlConnection

            Dim dr As SqlDataReader

            .CommandText = "[Settings].[sp_GetModuleSettings]"
            .CommandType = CommandType.StoredProcedure
            ' The same command object is reused for all three queries, so a parameter left from an
            ' earlier query would otherwise be sent again.
            .Parameters.Clear()
            .Parameters.AddWithValue("@ModuleID", 1)
            dr = .ExecuteReader()
            While (dr.Read())
                ' Setting names are matched against localized resource strings. A name that
                ' differs from the current culture's text is ignored, and its labels stay empty.
                Select Case CStr(dr("SettingName"))
                    Case Resources.Resource.Client_Bill_CompanyName
                        lblCompanyName.Text = dr("SettingValue")
                        lblCompanyName2.Text = dr("SettingValue")
                    Case Resources.Resource.Client_Bill_CalcAccount
                        lblSchet.Text = dr("SettingValue")
                        lblSchet2.Text = dr("SettingValue")
                    Case Resources.Resource.Client_Bill_INN
                        lblINN.Text = dr("SettingValue")
                        lblINN2.Text = dr("SettingValue")
                    Case Resources.Resource.Client_Bill_KPP
                        lblKPP.Text = dr("SettingValue")
                        lblKPP2.Text = dr("SettingValue")
                    Case Resources.Resource.Client_Bill_BankName
                        lblBankName.Text = dr("SettingValue")
                        lblBankName2.Text = dr("SettingValue")
                    Case Resources.Resource.Client_Bill_CorrAccount
                        lblKorSchet.Text = dr("SettingValue")
                        lblKorSchet2.Text = dr("SettingValue")
                    Case Resources.Resource.Client_Bill_BIK
                        lblBIK.Text = dr("SettingValue")
                        lblBIK2.Text = dr("SettingValue")
                    Case Resources.Resource.Client_Bill_CurrencyLuggage
                        CurrencyIso3 = dr("SettingValue")
                End Select
            End While
            ' The reader must be closed before the next ExecuteReader, because by default a
            ' connection allows only one open reader at a time.
            dr.Close()

            Dim totalWithoutDisc As Decimal

            .CommandText = "[Order].[sp_GetOrderInfoForBill]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@OrderID", Session("OrderID"))
            dr = .ExecuteReader()
            ' If several rows come back, the last one wins, since each pass resets the customer
            ' label. With no rows, the customer labels stay empty and the total stays 0.
            While dr.Read()
                ' Each field is HTML-encoded because the label text is rendered as markup,
                ' including its own <br /> line break.
                lblcustomer.Text = Server.HtmlEncode(Convert.ToString(dr("BillingName"))) & "<br />"
                lblcustomer.Text &= Server.HtmlEncode(Convert.ToString(dr("BillingCountry"))) & ", " & Server.HtmlEncode(Convert.ToString(dr("BillingZone"))) & ", " & Server.HtmlEncode(Convert.ToString(dr("BillingCity")))
                ' A null zip is skipped along with its comma. Other null fields become empty
                ' strings through Convert.ToString.
                If (dr("BillingZip").GetType.Name <> "DBNull") Then lblcustomer.Text &= ", " & Server.HtmlEncode(Convert.ToString(dr("BillingZip")))
                lblcustomer.Text &= ", " & Server.HtmlEncode(Convert.ToString(dr("BillingAddress")))
                lblCustomer2.Text = lblcustomer.Text

                ' Sum is kept in the base currency, and OrderDiscount is a percentage of it. For
                ' example, Sum 1000 and OrderDiscount 5 give 1000 - 50 = 950.
                totalWithoutDisc = CDec(dr("Sum")) - CDec(dr("Sum")) / 100 * CDec(dr("OrderDiscount"))


            End While
            dr.Close()

            .CommandText = "[Order].[sp_GetCurrencyValueByISO3]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CurrencyISO3", CurrencyIso3)
            dr = .ExecuteReader()
            While (dr.Read())
                ' The discounted total is divided by CurrencyValue and rounded to two places, so
                ' 950 with a value of 30 gives 31.67. The format adds group separators, turning
                ' 1234.5 into 1,234.50 with culture-dependent symbols, and the currency code
                ' follows. If no currency row is found, the sum labels stay empty.
                lblsum.Text = Format(Math.Round(totalWithoutDisc / dr("CurrencyValue"), 2), "##,##0.00") & " " & dr("Code")
                lblSum2.Text = lblsum.Text
            End While
            dr.Close()
        End With
        sqlConnection.Close()
        End Using
    End Sub
End Class
