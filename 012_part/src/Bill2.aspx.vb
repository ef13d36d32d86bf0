' Builds a printable bill for one order. It checks that the session holds the buyer's name and
' INN, then runs three stored procedures in order on one connection: the seller's details,
' currency and VAT settings first, then the order totals, then the currency's display code. The
' settings must come first because the currency, rate and inclusion flag are used by the later
' steps. Each amount is shown in figures, as integer words written by the client-side num2str
' script registered at startup, and as kopecks with Russian plural endings set on the server.
Imports System.Data.SqlClient
Imports System.Data

Partial Public Class Bill2
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' ASP.NET calls this before Load, so any culture set here is in effect when setting names are
    ''' compared with Resources.Resource strings in Page_Load.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
	    LanvoLin.Culture.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' By default Response.Redirect ends the response, so a missing session value stops the
        ' page before any query runs.
        If Session("bill2_CompanyName") Is Nothing Then
            Response.Redirect("default.aspx")
        End If
        If Session("bill2_INN") Is Nothing Then
            Response.Redirect("default.aspx")
        End If
        lblBayerCompany.Text = Server.HtmlEncode(Session("bill2_CompanyName"))
        lblBayerINN.Text = Server.HtmlEncode(Session("bill2_INN"))
        Dim com As SqlCommand
	Dim currency As String
	Dim totalPriceSold As Decimal
	Dim totalPriceSoldNDS As Decimal
	Dim rs As SqlDataReader
	Dim con As SqlConnection
	Dim ndsRate As Decimal
	Dim ndsIncluded As Boolean
        ' This value is only the starting point; a Currency row in the module settings replaces
        ' it.
        If Not (Session("CurrentCurrencyCode") Is Nothing) Then
            currency = Session("CurrentCurrencyCode")
        Else
            currency = "RUR"
        End If
        ' The label doubles as storage for the order key, which is trimmed and passed to the
        ' second procedure.
        lblOrderID.Text = Session("OrderID")
        con = New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        con.Open()
        Try
        com = New SqlCommand
        with com
            .Connection = con
            .CommandText = "[Settings].[sp_GetModuleSettings]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ModuleID",16)
            rs = .ExecuteReader
            ' Each row is a name/value pair matched against localized resource names; rows that
            ' match none are skipped.
            While rs.Read
                Select Case rs("SettingName")
                    Case Resources.Resource.Client_Bill2_CompanyName
                        lblCompanyName.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_CalcAccount
                        lblRSchet.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_INN2
                        lblINN.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_KPP2
                        lblKPP.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_BankName
                        lblBank.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_CorrAccount
                        lblKSchet.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_BIK
                        lblBIK.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_Currency
                        currency = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_CompanyAddress
                        lblAddress.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_CompanyPhone
                        lblPhone.Text = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_NDSRate
                        ' The value is converted implicitly to Decimal or Boolean, so the stored
                        ' text must parse in the current culture or the page throws.
                        ndsRate = rs("SettingValue")
                    Case Resources.Resource.Client_Bill2_NDSIncluded
                        ndsIncluded = rs("SettingValue")
                End Select
            End While
            rs.Close()

            .CommandText = "[Order].[sp_GetOrderInfoForBill2]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@OrderID",lblOrderID.Text.Trim)
            rs = .ExecuteReader
            ' When several rows come back, the last one wins; when none do, both totals stay 0.
            While rs.Read
                lblDateTime.Text = rs("OrderDate")
                lblBayerAddress.Text = Server.HtmlEncode(rs("BillingAddress"))
                ' The discount percentage applies to Sum only, and shipping is added after it.
                ' Example: Sum 1000, discount 10 and shipping 50 give 1000 / 100 × 90 + 50 = 950.
                totalPriceSold = (CDec(rs("Sum") / 100) * (100 - CDec(rs("OrderDiscount"))) + CDec(rs("ShippingCost")))
                ' When VAT is included, this extracts its share of the gross amount. Example: 1180
                ' at rate 18 gives 1180 × 18 / 118 = 180. Otherwise it is charged on the amount:
                ' 1000 × 18 / 100 = 180. If no rate setting is read, the rate stays 0 and VAT is 0.
                totalPriceSoldNDS = If(ndsIncluded, (totalPriceSold * ndsRate) / (100 + ndsRate), totalPriceSold * ndsRate / 100)
            End While
            rs.Close()

            .CommandText = "[Order].[sp_GetCurrencyValueByISO3]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CurrencyISO3",currency)
            rs = .ExecuteReader
            ' Every total, word and kopeck label is filled only inside this loop, so an unknown
            ' currency code leaves them all empty.
            While rs.Read
                lblTotalPrice.Text = Format(Math.Round(totalPriceSold, 2), "##,##0.00") & " " & rs("Code")
                lblNDS.Text = Format(Math.Round(totalPriceSoldNDS, 2), "##,##0.00") & " " & rs("Code")
                If (Not ndsIncluded) Then
                    lblTotalPriceToPay.Text = Format(Math.Round(totalPriceSold + totalPriceSoldNDS, 2), "##,##0.00") & " " & rs("Code")
                Else
                    lblTotalPriceToPay.Text = Format(Math.Round(totalPriceSold, 2), "##,##0.00") & " " & rs("Code")
                End If


		' The words and kopecks say the sum to pay, as lblTotalPriceToPay shows it.
		Dim totalToPay As Decimal = If(ndsIncluded, totalPriceSold, totalPriceSold + totalPriceSoldNDS)
		' Only the whole part goes to the words; Convert.ToInt32 throws if it exceeds
		' Int32.MaxValue.
		Dim totalNumber As Integer = Convert.ToInt32(Math.Floor(totalToPay))

		Dim rottnum As Integer = 0
		If (totalPriceSold <> 0) Then
		    ' Kopecks are the hundredths of the rounded amount, so 1234.56 gives 56.
		    rottnum = CInt((Math.Round(totalToPay, 2) * 100) Mod 100)
		Else
		    rottnum = 0
		End If
		
                Dim result As String
                If (Not ndsIncluded) Then
                    ' The script passes the integer part and the element id 'str' to the page's
                    ' num2str function.
                    result = "<script>num2str('" & totalNumber & "', 'str');</script>"
                Else
                    result = "<script>num2str('" & totalNumber & "', 'str');</script>"
                End If
		
		' Russian endings follow the last digits: 1 (but not 11) takes копейка, 2–4 (but not
		' 12–14) take копейки, and the rest take копеек. "0#" pads to two digits, so 5 becomes "05
		' копеек".
		Select Case rottnum
		    Case 1, 21, 31, 41, 51, 61, 71, 81, 91
			lblTotalKOP.Text = Format(rottnum, "0#") & " копейка" 
		    Case 2, 3, 4, 22, 23, 24, 32, 33, 34, 42, 43, 44, 52, 53, 54, 62, 63, 64, 72, 73, 74, 82, 83, 84, 92, 93, 94
			lblTotalKOP.Text = Format(rottnum, "0#") & " копейки" 
		    Case Else
			lblTotalKOP.Text = Format(rottnum, "0#") & " копеек" 
		End Select

		' Separate keys "A" and "B" let both scripts register. The same type and key would
		' register only once, even if this loop ran again.
		Page.ClientScript.RegisterStartupScript(GetType(String), "A", result)

                ' The VAT amount repeats the same three-part pattern, writing its words into
                ' 'strNDS' and its kopecks into lblKopNDS.
                totalNumber = Convert.ToInt32(Math.Floor(CDec(totalPriceSoldNDS)))

		If (totalPriceSoldNDS <> 0) Then
		    rottnum = CInt((Math.Round(totalPriceSoldNDS, 2) * 100) Mod 100)
		Else
		    rottnum = 0
		End If
		
                result = "<script>num2str('" & totalNumber & "', 'strNDS');</script>"

		Page.ClientScript.RegisterStartupScript(GetType(String), "B", result)

                Select Case rottnum
		    Case 1, 21, 31, 41, 51, 61, 71, 81, 91
			lblKopNDS.Text = Format(rottnum, "0#") & " копейка" 
		    Case 2, 3, 4, 22, 23, 24, 32, 33, 34, 42, 43, 44, 52, 53, 54, 62, 63, 64, 72, 73, 74, 82, 83, 84, 92, 93, 94
			lblKopNDS.Text = Format(rottnum, "0#") & " копейки" 
		    Case Else
			lblKopNDS.Text = Format(rottnum, "0#") & " копеек" 
		End Select
                
            End While
            rs.Close()
        end with
        Finally
            ' Finally closes the connection even when a procedure or an implicit conversion
            ' throws.
            con.Close()
        End Try
    End Sub
End Class
