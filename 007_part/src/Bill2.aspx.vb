' Renders a printable invoice for the current order. The buyer's company and tax number come from
' session state, the seller's bank details and VAT settings from a module settings procedure, and
' the order totals from an order procedure. One connection runs three stored procedures in turn,
' and the settings are read first because the VAT rate, the inclusion flag and the currency feed
' the total and VAT calculations. Amounts are shown formatted with the currency code. The integer
' parts go to a client-side num2str call, while the kopeck parts get their Russian plural form on
' the server.
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Data.SqlTypes
Imports System.Web.UI.HtmlControls
Imports System.Net.Mail

Partial Class Bill2
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Both buyer fields must already be in session; Response.Redirect with one argument ends
        ' the response, so the page does not render without them.
        If (Session("bill2_CompanyName") Is Nothing) Then
            Response.Redirect("default.aspx")
        End If

        If (Session("bill2_INN") Is Nothing) Then
            Response.Redirect("default.aspx")
        End If

        lblbayercompany.Text = Session("bill2_CompanyName")
        lblbayerinn.Text = Session("bill2_INN")



        Dim command As SqlClient.SqlCommand

        Dim ISOCode As String
        ' The session currency is only a fallback, with "RUR" when none is set; a currency module
        ' setting read below overrides it.
        If (Session("CurrentCurrencyCode") IsNot Nothing) Then
            ISOCode = Session("CurrentCurrencyCode")
        Else
            ISOCode = "RUR"
        End If

        ' The order number shown here is also the parameter for the order query, after trimming.
        lblOrderID.Text = Session("OrderID")


        Dim connection As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        connection.Open()
        Try
        command = New SqlClient.SqlCommand

        With command
            .Connection = connection
            .CommandText = "[Settings].[sp_GetModuleSettings]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ModuleID", 16)

            ' NDSRate and NDSIncluded stay 0 and False when their settings are absent, which makes
            ' NDSPrice 0.
            Dim reader As SqlClient.SqlDataReader = .ExecuteReader
            Dim NDSRate As Decimal
            Dim NDSIncluded As Boolean

            While reader.Read()
                ' Setting names are compared with localized resource strings, so the stored names
                ' must match the current culture's text; rows that match nothing are ignored.
                Select Case CStr(reader("SettingName"))
                    Case Resources.Resource.Client_Bill2_CompanyName
                        lblcompanyname.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_CalcAccount
                        lblrschet.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_INN2
                        lblinn.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_KPP2
                        lblkpp.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_BankName
                        lblbank.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_CorrAccount
                        lblkschet.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_BIK
                        lblbik.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_Currency
                        ISOCode = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_CompanyAddress
                        lbladdress.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_CompanyPhone
                        lblphone.Text = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_NDSRate
                        ' Values arrive as database objects and are converted implicitly to
                        ' Decimal and Boolean here.
                        NDSRate = reader("SettingValue")
                    Case Resources.Resource.Client_Bill2_NDSIncluded
                        NDSIncluded = reader("SettingValue")
                End Select
            End While
            reader.Close()

            Dim totalpricewithout As Decimal
            Dim NDSPrice As Decimal

            ' The same command object is reused, and clearing the parameters keeps the previous
            ' @ModuleID from being sent.
            .CommandText = "[Order].[sp_GetOrderInfoForBill2]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@OrderID", lblOrderID.Text.Trim)
            reader = .ExecuteReader
            While reader.Read
                'инфа о заказчике
                lblDateTime.Text = reader("OrderDate")
                ' The address is HTML-encoded because label text is written to the page without
                ' encoding.
                lblbayeraddress.Text = Server.HtmlEncode(reader("BillingAddress"))
                ' Applies the percentage discount to the goods sum, then adds shipping: Sum 1000,
                ' discount 10 and shipping 50 give 10 * 90 + 50 = 950. With several rows, only the
                ' last one counts.
                totalpricewithout = (CDec(reader("Sum") / 100) * (100 - CDec(reader("OrderDiscount")))) + CDec(reader("ShippingCost"))
                ' When VAT is included, extracts it from the amount. Rate 18 on 1180 gives 1180
                ' * 18 / 118 = 180. Otherwise charges it on the amount: 1000 * 18 / 100 = 180.
                NDSPrice = If(NDSIncluded, (totalpricewithout * NDSRate) / (100 + NDSRate), totalpricewithout * NDSRate / 100)
            End While
            reader.Close()

            .CommandText = "[Order].[sp_GetCurrencyValueByISO3]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CurrencyISO3", ISOCode)
            ' The currency lookup drives all the total labels; if no row comes back, they stay
            ' empty.
            reader = .ExecuteReader
            While reader.Read
                lbltotalprice.Text = Format(Math.Round(totalpricewithout, 2), "##,##0.00") & " " & reader("Code")
                lblNDS.Text = Format(Math.Round(NDSPrice, 2), "##,##0.00") & " " & reader("Code")
                If NDSIncluded = False Then
                    lbltotalpricetopay.Text = Format(Math.Round(CDec(totalpricewithout + NDSPrice), 2), "##,##0.00") & " " & reader("Code")
                Else
                    lbltotalpricetopay.Text = Format(Math.Round(totalpricewithout, 2), "##,##0.00") & " " & reader("Code")
                End If

                Dim totalpricetopayint As Integer
                ' The amount due equals the total when VAT is already inside it, and otherwise the
                ' total plus VAT; its floor is the whole-unit part, so 1180.75 gives 1180.
                Dim totalpricetopay As Decimal = If(NDSIncluded, totalpricewithout, totalpricewithout + NDSPrice)
                totalpricetopayint = Convert.ToInt32(Math.Floor(totalpricetopay))

                Dim totalpricetopaykop As Integer = 0

                ' A zero total skips the modulo and shows 00 копеек.
                If totalpricewithout <> 0 Then

                    ' Takes the hundredths of the rounded amount. 1180.75 gives 75.
                    totalpricetopaykop = CInt((Math.Round(totalpricetopay, 2) * 100) Mod 100)

                Else
                    totalpricetopaykop = 0
                End If
                Dim script As String

                If (NDSIncluded = False) Then

                    script = "<script>num2str('" & totalpricetopayint & "', 'str');</script>"

                Else
                    script = "<script>num2str('" & totalpricetopayint & "', 'str');</script>"
                End If

                ' Picks the Russian plural of kopeck by the last digits: 1, 21, 31 and so on take
                ' копейка, endings 2 to 4 take копейки, and everything else, including 0 and 11 to
                ' 14, takes копеек; 5 prints as 05.
                Select Case totalpricetopaykop
                    Case 1, 21, 31, 41, 51, 61, 71, 81, 91
                        lbltotalkop.Text = Format(totalpricetopaykop, "0#") & " копейка"
                    Case 2, 3, 4, 22, 23, 24, 32, 33, 34, 42, 43, 44, 52, 53, 54, 62, 63, 64, 72, 73, 74, 82, 83, 84, 92, 93, 94
                        lbltotalkop.Text = Format(totalpricetopaykop, "0#") & " копейки"
                    Case Else
                        lbltotalkop.Text = Format(totalpricetopaykop, "0#") & " копеек"
                End Select

                'подсчет суммы прописью
                ClientScript.RegisterStartupScript(GetType(String), "A", script)

                ' Repeats the split for the VAT amount, reusing the same variables: 180.456 rounds
                ' to 180.46, giving 180 and 46.
                totalpricetopayint = Convert.ToInt32(Math.Floor(NDSPrice))
                If NDSPrice <> 0 Then

                    totalpricetopaykop = CInt((Math.Round(NDSPrice, 2) * 100) Mod 100)

                Else
                    totalpricetopaykop = 0
                End If

                Dim scripit As String

                ' The VAT figure goes to num2str with 'strNDS' instead of 'str', so the two
                ' written-out amounts are kept apart.
                scripit = "<script>num2str('" & totalpricetopayint & "', 'strNDS');</script>"



                'подсчет суммы прописью
                ClientScript.RegisterStartupScript(GetType(String), "B", scripit)

                Select Case totalpricetopaykop
                    Case 1, 21, 31, 41, 51, 61, 71, 81, 91
                        lblKopNDS.Text = Format(totalpricetopaykop, "0#") & " копейка"
                    Case 2, 3, 4, 22, 23, 24, 32, 33, 34, 42, 43, 44, 52, 53, 54, 62, 63, 64, 72, 73, 74, 82, 83, 84, 92, 93, 94
                        lblKopNDS.Text = Format(totalpricetopaykop, "0#") & " копейки"
                    Case Else
                        lblKopNDS.Text = Format(totalpricetopaykop, "0#") & " копеек"
                End Select

            End While
            reader.Close()

        End With

        Finally
            ' Finally closes the connection even when a query or conversion throws.
            connection.Close()
        End Try

    End Sub




End Class
