Imports System.Data.SqlClient

Partial Class Admin_root
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        ' Applies the culture before the page's controls and resource strings are processed, so
        ' localized text such as the page title uses it.
        LanvoLin.Culture.InitializeCulture()
    End Sub

#Region "Error Message"
    ''' <summary>
    ''' Both branches hide the label; only a True argument also empties its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        ' hide message
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub
    Private Sub msgErr(ByVal messageText As String)
        ' show message
        Message.Visible = True
        ' The leading break puts the error text on its own line under whatever precedes the label.
        Message.Text = "<br/>" & messageText
    End Sub
#End Region
    ''' <summary>
    ''' Runs on every request, postbacks included, so catalog categories are rebound each time; any
    ''' exception is shown in the message label instead of failing the page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' загрузка каталога и спец предложений
            LoadCatalogAndSpecialOffers()
            ' устанавливаем заголовок страницы
            Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_root_Administration
        Catch ex As Exception
            msgErr(ex.Message & " at Page_Load (root)")
        End Try

    End Sub

#Region "Manage SpecialOffer in sqlserver"

    ''' <summary>
    ''' Loads the special offers, then looks up each offer's product through one stored-procedure
    ''' command on a single open connection, rewriting price, unit and currency on the rows before
    ''' binding them.
    ''' </summary>
    Private Sub LoadCatalogAndSpecialOffers()
        Dim specialOfferDataTable As New SpecialOffer.SpecialOfferDataTable
        Dim myConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try

            specialOfferDataTable = SQLData.GetSpecialOffers
            myConnection.Open()

            Dim command As New SqlCommand
            With command
                .Connection = myConnection
                .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                .CommandType = CommandType.StoredProcedure
            End With
            For Each sp As SpecialOffer.SpecialOfferRow In specialOfferDataTable
                Dim photoname() As String

                ' Keeps the part before the first underscore, so "abc_small.jpg" becomes
                ' "abc_middle.jpg"; a name with no underscore gets the suffix appended to the
                ' whole name.
                photoname = sp.Photo.Split("_"c)
                sp.Photo = photoname(0) & "_middle.jpg"

                ' The same command is reused for every offer, so parameters from the previous row
                ' must be removed first.
                command.Parameters.Clear()
                command.Parameters.AddWithValue("@ProductID", sp.ProductID)
                command.Parameters.AddWithValue("@OfferListID", Session("OfferListID"))

                Dim reader24 As SqlDataReader = command.ExecuteReader
                Dim curencyinbaserate As Decimal
                Dim ISOrate As Decimal
                ' If the procedure returns several rows, the last row's price, unit and currency
                ' are what remain on the offer.
                While (reader24.Read())
                    If (reader24("Currency") IsNot DBNull.Value) Then
                        If CStr(reader24("Currency")).Trim = Session("CurrentCurrency") Then
                            ' Subtracts the group discount as a percentage: price 200 with
                            ' discount 10 gives 200 - 2*10 = 180, with no conversion because the
                            ' currency already matches.
                            sp.Price = CDec(reader24("Price")) - ((CDec(reader24("Price")) / 100) * Session("GroupDiscount"))
                        Else
                            ' Finds the current currency's rate in the session table; with no
                            ' match the rate stays 0 and the division throws, landing in the catch
                            ' block.
                            For Each c As Currency.CurrencyRow In Session("Currency")
                                If c.CurrencyISO3 = Session("CurrentCurrency") Then
                                    curencyinbaserate = c.CurrencyValue
                                End If
                            Next
                            ' The discounted price is divided by the rate, e.g. 180 with rate 2
                            ' gives 90.
                            sp.Price = (CDec(reader24("Price")) - ((CDec(reader24("Price")) / 100) * Session("GroupDiscount"))) / curencyinbaserate

                        End If
                    Else
                        ' A null currency is treated like a foreign one and converted with the
                        ' current currency's rate.
                        For Each c As Currency.CurrencyRow In Session("Currency")
                            If c.CurrencyISO3 = Session("CurrentCurrency") Then
                                ISOrate = c.CurrencyValue
                            End If
                        Next
                        sp.Price = (CDec(reader24("Price")) - ((CDec(reader24("Price")) / 100) * Session("GroupDiscount"))) / ISOrate
                    End If
                    If reader24("Unit") IsNot DBNull.Value Then
                        sp.Unit = reader24("Unit")
                    Else
                        sp.Unit = ""
                    End If
                    If (reader24("Currency") IsNot DBNull.Value) Then
                        sp.Currency = (reader24("Currency"))
                    Else
                        sp.Currency = ""
                    End If
                End While
                ' Only one open reader per connection is allowed without multiple active result
                ' sets, so it is closed before the next offer's ExecuteReader.
                reader24.Close()
            Next
            command = Nothing
            myConnection.Close()
            ' Offers are bound only on the first load; on postback the rows are recomputed but the
            ' list is not rebound.
            If Not Page.IsPostBack Then
                DataListSpecialOffers.DataSource = specialOfferDataTable
                DataListSpecialOffers.DataBind()
                If specialOfferDataTable.Rows.Count > 0 Then
                    pnlSpecialOffer.Visible = True
                Else
                    pnlSpecialOffer.Visible = False
                End If
            End If
            DataListCatalogCategories.DataSource = SQLData.GetRootCategory
            DataListCatalogCategories.DataBind()
        Catch ex As Exception
            ' Releases the connection when any step above fails.
            myConnection.Close()
            msgErr(ex.Message & " at LoadCatalogAndSpecialOffers")

        End Try
    End Sub
    Protected Sub DataListSpecialOffers_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataListSpecialOffers.ItemCommand
        Try
            If e.CommandName = "DeleteProductFromSpecialOffer" Then
                SQLData.DeleteProductFromSpecialOffer(CStr(e.CommandArgument))
                ' Reloads the page so the deleted product disappears from the freshly bound offer
                ' list.
                Response.Redirect("root.aspx")
            End If
        Catch ex As Exception
            msgErr(ex.Message & " at DataListSpecialOffers")
        End Try
    End Sub
#End Region
End Class
