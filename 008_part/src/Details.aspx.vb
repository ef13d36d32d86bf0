' Builds the product detail page for the ProductID in the query string. Page_Load first confirms
' the product exists, then reads its category, photos, properties, name, description and main
' photo over one connection, filling typed DataTables, binding the DataLists and showing or hiding
' each panel depending on whether data came back. It then adds related products, repair text, a
' client-side link to a printable page, the offer price, site navigation and the category's
' description and subcategories. The category ID is saved to ViewState before the navigation
' control reads it, so that order must stay. Errors caught in the helper methods are added to
' lblError through msgErr and the rest of the page still renders.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Profile
Imports System.Data
Imports System.Data.SqlClient
Imports ASPNET.StarterKit.Configuration
Imports System.Drawing
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Configuration
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls.WebControl

Public Class AdminDetails
    Inherits System.Web.UI.Page

    Protected WithEvents SiteNavigation1 As Global.UserControls_SiteNavigation
    Protected WithEvents pnlNavi As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblProductName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPrice As Global.System.Web.UI.WebControls.Label
    Protected WithEvents imgMiddle As Global.System.Web.UI.WebControls.Image
    Protected WithEvents pnlMidPic As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents btnTour As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents btnPrintVersion As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents btnLocation As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents DataListPhotos As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents Label23 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DataListProperties As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents pnlProperties As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label25 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblRapair As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlRepair As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label20 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DataListRelatedProducts As Global.System.Web.UI.WebControls.DataList
    Protected WithEvents pnlRelatedProducts As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDescription As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pnlDescription As Global.System.Web.UI.WebControls.Panel

    Private Const Pageadress As String = "details.aspx"

    ''' <summary>
    ''' Starts True for each request and is cleared by the first photo whose thumbnail file exists,
    ''' so only that photo's size is copied into the local size variables in Page_Load.
    ''' </summary>
    Dim tmpBoolFirstPicture As Boolean = True

    ''' <summary>
    ''' Gives typed access to the master page; CType throws InvalidCastException if the page runs
    ''' under a master of any other type.
    ''' </summary>
    Public Shadows ReadOnly Property Master() As Admin_MasterPageAdminCatalog
        Get
            Return CType(MyBase.Master, Admin_MasterPageAdminCatalog)
        End Get
    End Property

    ''' <summary>
    ''' ASP.NET calls this override before controls are created, so the culture set here already
    ''' applies to resource lookups and number formatting on this page.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' If the path contains no separator, LastIndexOf returns -1 and Substring throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        Dim tmp As String
        ' Keeps everything before the last separator, so "C:\site\Admin" becomes "C:\site".
        tmp = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar))
        Return (tmp)
    End Function

    ''' <summary>
    ''' True hides the label and empties its text; False only hides it, so text added earlier is
    ''' kept for the next message.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reports whether any message has been shown since the label was last hidden.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return (lblError.Visible)
    End Function

    ''' <summary>
    ''' Messages accumulate, each wrapped in line breaks, so several failures in one request all
    ''' appear.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text &= "<br/>" + messageText + "<br/>"
    End Sub

    ''' <summary>
    ''' Hides the properties, related products and description panels.
    ''' </summary>
    Private Sub showForum()
        pnlProperties.Visible = False
        pnlRelatedProducts.Visible = False
        pnlDescription.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the same three panels that showForum hides.
    ''' </summary>
    Private Sub hideForum()
        pnlProperties.Visible = True
        pnlRelatedProducts.Visible = True
        pnlDescription.Visible = True
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Response.Redirect ends the request, so nothing below runs without a ProductID.
        If Request("ProductID") = Nothing Then
            Response.Redirect("default.aspx")
        End If

        ' A default title that the name query further down replaces when the product has a name.
        Me.Page.Title = Session("ShopName")
        ' Clears any error text before this request's steps add their own.
        Call msgErr(True)

        ' The connection is opened before the Try, so a failed Open is not covered by the Finally
        ' and goes straight up to ASP.NET.
        Dim dbCon As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim dbCmd As New SqlCommand
        dbCmd.Connection = dbCon
        dbCon.Open()
        Try

        '' check if this page can be shown
        With dbCmd
            .CommandText = "[Catalog].[sp_GetProductCOUNTbyID]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ID", Request("ProductID"))
            ' A count of 0 means no such product, and the visitor is sent back to the default
            ' page.
            If CInt(.ExecuteScalar()) = 0 Then
                ' Response.Redirect ends the request here, so the connection is closed first.
                dbCon.Close()
                Response.Redirect("Default.aspx")
            End If
        End With

        Dim dbRes As SqlDataReader

        Dim tmpProductPhotoIDs As New ProductPhotoIDs.ProductPhotoIDsDataTable()
        Dim tmpProductProperties As New ProductProperties.ProductPropertiesDataTable()
        Dim picturesInDatalist As Integer
        Dim picturesInList As Integer
        Dim imgBitmap As Bitmap = Nothing

        picturesInDatalist = 0
        picturesInList = 0
        '' get the category ID
        With dbCmd
            .CommandText = "[Catalog].[sp_GetCategoryIDByProductID]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ProductID", Request("ProductID"))
            ' Saved in ViewState because SiteNavigation1.BuildNavigation2 reads it back near the
            ' end of this method.
            Me.ViewState.Add("CategoryID", .ExecuteScalar())
        End With

        '' show the product description
        '' show the product name
        '' show the large/expanded photo
        '' show the thumbnail photo
        '' get big photo then get thumbnails for the big picture - order may vary
        ' get the photoIDs
        With dbCmd
            .CommandText = "[Catalog].[sp_GetProductPhoto]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ProductID", Request("ProductID"))
            dbRes = .ExecuteReader()

            '' fill the data table
            While dbRes.Read()
                ' Builds one row per photo ID; a photo with no description gets the localized
                ' full-size caption.
                Dim workRow As ProductPhotoIDs.ProductPhotoIDsRow = tmpProductPhotoIDs.NewProductPhotoIDsRow()
                workRow.ID = CInt(dbRes("ProductPhotoID"))
                If dbRes("Description") Is DBNull.Value Then
                    workRow.Description = Resources.Resource.Admin_Details_FullSize
                Else
                    workRow.Description = CStr(dbRes("Description"))
                End If
                ' The thumbnail is looked for in products_pictures under the parent of this page's
                ' folder; for photo ID 42 the file is 42_xsmall.jpg.
                If File.Exists(SplitPath(MapPath(TemplateSourceDirectory)) & "/products_pictures/" & workRow.ID & "_xsmall.jpg") Then
                    ' The bitmap is opened only to read its size and is disposed right after,
                    ' which releases the image file.
                    imgBitmap = New Bitmap(SplitPath(MapPath(TemplateSourceDirectory)) & "/products_pictures/" & workRow.ID & "_xsmall.jpg")
                    workRow.Height = imgBitmap.Height
                    workRow.Width = imgBitmap.Width
                    If tmpBoolFirstPicture = True Then
                        tmpBoolFirstPicture = False
                        picturesInDatalist = imgBitmap.Height
                        picturesInList = imgBitmap.Width
                    End If
                    imgBitmap.Dispose()
                Else
                    ' A photo with no thumbnail file keeps a size of 0x0, and the whole thumbnail
                    ' list is hidden for this request, even if other photos have files.
                    imgBitmap = Nothing
                    workRow.Height = 0
                    workRow.Width = 0
                    '' hide the datalist
                    DataListPhotos.Visible = False
                End If

                tmpProductPhotoIDs.Rows.Add(workRow)
            End While
            dbRes.Close()

            ' A product with a single photo gets no thumbnail strip; two or more are bound.
            If tmpProductPhotoIDs.Rows.Count > 1 Then
                ' bind data
                DataListPhotos.DataSource = tmpProductPhotoIDs
                DataListPhotos.DataBind()
            End If
        End With

        With dbCmd
            .CommandText = "[Catalog].[sp_GetProductPropertiesByProductID]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ProductID", Request("ProductID"))

            Dim dbResP As SqlDataReader = .ExecuteReader()
            While dbResP.Read()
                Dim workRow As ProductProperties.ProductPropertiesRow = tmpProductProperties.NewProductPropertiesRow()
                workRow.Name = CStr(dbResP("Name"))
                workRow.Value = CStr(dbResP("Value"))

                tmpProductProperties.Rows.Add(workRow)
            End While
            dbResP.Close()

            ' The properties panel appears only when at least one name and value pair was
            ' returned.
            If tmpProductProperties.Rows.Count >= 1 Then
                DataListProperties.DataSource = tmpProductProperties
                DataListProperties.DataBind()
                pnlProperties.Visible = True
            Else
                pnlProperties.Visible = False
            End If
        End With

        With dbCmd
            .CommandText = "[Catalog].[sp_GetProductNameAndDescription]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ProductID", Request("ProductID"))

            Dim dbResN As SqlDataReader = .ExecuteReader()
            ' If the procedure returns more than one row, the last row's name and description are
            ' the ones shown.
            While dbResN.Read()
                If dbResN("Name") Is DBNull.Value Then
                    lblProductName.Text = ""
                    Me.Page.Title = Session("ShopName")
                Else
                    lblProductName.Text = CStr(dbResN("Name"))
                    Me.Page.Title = Session("ShopName") & " - " & dbResN("Name")
                End If
                If dbResN("Description") Is DBNull.Value Then
                    pnlDescription.Visible = False
                    lblDescription.Text = ""
                Else
                    pnlDescription.Visible = True
                    lblDescription.Text = CStr(dbResN("Description"))
                End If
            End While
            dbResN.Close()

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '' display the main picture

            .CommandType = CommandType.StoredProcedure
            .CommandText = "[Catalog].[sp_GetProductMainPhotoByProductID]"
            .Parameters.Clear()
            .Parameters.AddWithValue("@ID", Request("ProductID"))
            ' A DBNull main photo hides the middle picture panel; any other value is read again
            ' below and used.
            Dim sMidPic As String = ""

            '' if we have a connection with a photo, show the middle only
            If Not .ExecuteScalar() Is DBNull.Value Then
                sMidPic = CStr(.ExecuteScalar())
                ' A value that contains "http" is used as a full image URL as it stands.
                If sMidPic.Contains("http") Then
                    imgMiddle.ImageUrl = sMidPic.Trim()
                Else
                    ' Otherwise the local file is named from the first photo row's ID, not from
                    ' the returned value, so this branch needs sp_GetProductPhoto to have returned
                    ' at least one row.
                    imgMiddle.ImageUrl = "../products_pictures/" & tmpProductPhotoIDs.Rows(0).Item("ID") & "_middle.jpg"
                End If
                pnlMidPic.Visible = True
            Else
                '' hide the photo
                pnlMidPic.Visible = False
            End If
        End With

        ' close the connection
        dbCon.Close()

        '' add related products
        GetRelatedProducts()

        '' add repair descriptions
        lblRapair.Text = SQLDataCustomize.GetRepairDescription(Request("ProductID"))
        ' Repair text comes from SQLDataCustomize; blank or whitespace-only text hides the panel.
        If lblRapair.Text.Trim() = "" Then
            pnlRepair.Visible = False
        Else
            pnlRepair.Visible = True
        End If

        ''''''''''''''''''''''''''''''''''
        '' Create print version
        btnPrintVersion.OnClientClick = "javascript:open_printable_version('../" & Session("ClientFolder") & "PrintProductInfo.aspx?ProductID=" & HttpUtility.JavaScriptStringEncode(HttpUtility.UrlEncode(CStr(Request("ProductID")))) & "'); ; return false;"

        '' integrate offers
        GetOffer()

        ''''''''''''''''''''
        '' save the photoID in the viewstate for the magic popup
        Me.ViewState.Add("ProductPhotoIDs", tmpProductPhotoIDs)

        '''''''''''''''''''''''''''''''''''''''''''''''''
        '' integrade navigation user control
        '' attach the site map control structure to it
        SiteNavigation1.BuildNavigation2(CStr(ViewState("CategoryID")))

        ''''''''''''''''''''''''''''''''
        '' Display category description and subcategories
        DisplayDescriptionAndSubCategories()
        Finally
            ' Runs on every exit, including the ThreadAbortException from Response.Redirect;
            ' closing a connection that is already closed does nothing.
            dbCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a separate connection, and any exception in it is shown through msgErr without
    ''' stopping the page.
    ''' </summary>
    Private Sub DisplayDescriptionAndSubCategories()
        ' Cleared first so repeated calls don't stack up labels in the panel.
        pnlNavi.Controls.Clear()

        '' get product id in order to extract the category id
        Dim ProductID As String = ""

        Dim dbCon As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            dbCon.Open()

            '' get category id
            Dim dbCmdProductCategory As New SqlCommand
            With dbCmdProductCategory
                .Connection = dbCon
                .CommandText = "[Catalog].[sp_GetProductCategoryID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' Despite the variable's name, this holds the product's category ID, which is
                ' passed as @CategoryID to both queries below.
                ProductID = .ExecuteScalar
            End With

            Dim dbCMD As New SqlCommand
            With dbCMD
                .Connection = dbCon
                .CommandText = "[Catalog].[sp_GetCategory]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", ProductID)
                Dim dbRES As SqlDataReader = .ExecuteReader()

                '' read the first value - this is the categories own description + picture
                dbRES.Read()

                '' display the description
                If dbRES("Description").GetType().Name <> "DBNull" Then
                    ' The first row from sp_GetCategory is the category itself; if no row comes
                    ' back, reading a field throws and the Catch reports it.
                    Dim lblNext As New Label
                    lblNext.Text = "<br />" & dbRES("Description") & "<br />"
                    pnlNavi.Controls.Add(lblNext)
                End If
                ' CategoryPicture holds either a relative picture path or the literal "none", so
                ' code reading it must test for "none".
                If dbRES("Picture").GetType().Name <> "DBNull" Then
                    Me.ViewState.Add("CategoryPicture", "../products_pictures/" & dbRES("Picture"))
                Else
                    Me.ViewState.Add("CategoryPicture", "none")
                End If

                ' close the reader
                dbRES.Close()

            End With

            '' now do the subcategories
            Dim dbSubcategory As New SqlCommand
            With dbSubcategory
                .Connection = dbCon
                .CommandText = "[Catalog].[sp_GetSubCategories]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CategoryID", ProductID)

                Dim dbres As SqlDataReader = .ExecuteReader()

                '' we will display all even thou there are products in the categories
                '' - ekcept that they do no have any price
                Dim bDisplayCat As Boolean
                Dim nProducts As Integer
                Dim nCount, nRow As Integer
                ' Each subcategory becomes a link to catalog.aspx with its ID, shown as its name
                ' with the product count, for example "Tools (12)".
                While dbres.Read()
                    bDisplayCat = True
                    nProducts = dbres("Products_Count")

                    If bDisplayCat Then
                        nRow = nRow + 1
                        Dim lblNext As New Label
                        ' Only the first link is preceded by a line break, which separates the
                        ' list from the category description.
                        If nRow = 1 Then
                            lblNext.Text = "<br />"
                        End If
                        lblNext.Text &= "<font style='font-size: 10pt; color: #000080'>"
                        lblNext.Text &= "<a class='SubCategory' href='catalog.aspx?CategoryID=" & dbres("ID") & "'>"
                        lblNext.Text &= dbres("Name") & " (" & nProducts & ")"
                        lblNext.Text &= "</a></font>"

                        If nRow > 0 And nRow < nCount Then
                            lblNext.Text &= " / "
                        Else
                            lblNext.Text &= " "
                        End If
                        pnlNavi.Controls.Add(lblNext)
                    End If
                End While
                dbres.Close()
            End With

            dbCon.Close()
        Catch ex As Exception
            ' Closes the connection whether the failure came from opening it, from a query or from
            ' reading a row.
            dbCon.Close()
            Call msgErr(ex.Message & " at DisplayDescriptionAndSubCategories")
        End Try
    End Sub

    Private Sub GetRelatedProducts()
        Try
            Dim dbRes As New RelatedProducts.RelatedProductDataTable
            ' The product ID and the session's offer list decide which related products come back;
            ' Nothing and an empty table both hide the panel.
            dbRes = SQLData.GetRelatedProducts(Request("ProductID"), CInt(Session("OfferListID")))
            If dbRes Is Nothing Then
                pnlRelatedProducts.Visible = False
                Exit Try
            End If
            If dbRes.Rows.Count = 0 Then
                pnlRelatedProducts.Visible = False
                Exit Try
            End If

            pnlRelatedProducts.Visible = True
            Dim sPrice As String
            Dim row As RelatedProducts.RelatedProductRow
            For Each row In dbRes.Rows
                ' The group discount is a percentage: a price of 200 with GroupDiscountAdmin 10
                ' gives 200 - 2 * 10 = 180, formatted as "180.00" followed by the currency code.
                If row.Currency.Trim = Session("CurrentCurrency") Then
                    sPrice = Format(Math.Round(CDec(row.Price) - (CDec(row.Price) / 100) * Session("GroupDiscountAdmin"), 2), "##,##0.00") & " " & Session("CurrentCurrencyCode")
                Else
                    Dim CurrencyValue As Decimal
                    Dim row2 As Currency.CurrencyRow
                    ' Uses the CurrencyValue of the session currency row whose ISO3 matches the
                    ' current currency; if none matches, the value stays 0, division throws
                    ' DivideByZeroException and the Catch reports it.
                    For Each row2 In Session("Currency")
                        If row2.CurrencyISO3 = Session("CurrentCurrency") Then
                            CurrencyValue = row2.CurrencyValue
                        End If
                    Next
                    ' The discounted price is divided by the rate, so 180 with a rate of 1.2
                    ' becomes "150.00".
                    sPrice = Format(Math.Round((CDec(row.Price) - (CDec(row.Price) / 100) * Session("GroupDiscountAdmin")) / CurrencyValue, 2), "##,##0.00") & " " & Session("CurrentCurrencyCode")
                End If

                ' The price column is replaced with the display string, so the bound list shows
                ' the converted, formatted price.
                row.Price = sPrice
            Next

            DataListRelatedProducts.DataSource = dbRes
            DataListRelatedProducts.DataBind()

        Catch ex As Exception
            Call msgErr(ex.Message & " at GetRelatedProducts")
        End Try
    End Sub

    Private Sub GetOffer()
        '' initialize variables
        Dim i As Integer
        Dim sPrice As Decimal
        ' Opens its own connection because Page_Load has already closed its own before calling
        ' this method.
        Dim dbCon As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        dbCon.Open()
        Try
        ' No Catch here, so a failure propagates to Page_Load; the Finally only closes the
        ' connection.
        Dim dbCmd As New SqlCommand
        With dbCmd
            .Connection = dbCon
            .CommandText = "[Catalog].[sp_GetProductOfferByID]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ProductID", Request("ProductID"))
            .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
            Dim dbRes As SqlDataReader = .ExecuteReader()

            While dbRes.Read()
                i = i + 1

                ' Reset on each row, so only the last offer row can leave text in the label.
                lblPrice.Text = ""

                Dim CurrencyValue As Decimal
                Dim row As Currency.CurrencyRow
                For Each row In Session("Currency")
                    If row.CurrencyISO3 = Session("CurrentCurrency") Then
                        CurrencyValue = row.CurrencyValue
                    End If
                Next
                ' Same discount-and-conversion rule as for related products, but with
                ' GroupDiscount; with no matching currency row the rate stays 0 and the division
                ' throws.
                sPrice = Math.Round((dbRes("Price") - (dbRes("Price") / 100) * Session("GroupDiscount")) / CurrencyValue, 2)
                ' The price in parentheses is shown only for an offer whose Discount is 0, for
                ' example " (150.00 EUR)"; otherwise the label stays empty.
                If CDec(dbRes("Discount")) = 0 Then
                    lblPrice.Text &= " ("
                    lblPrice.Text &= Format(sPrice, "##,##0.00") & " " & Session("CurrentCurrencyCode") & ")"
                End If

            End While

            dbRes.Close()
        End With
        Finally
            dbCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Handles a SqlDataSource Selecting event: a ThreadID that is present but not numeric sends
    ''' the visitor back to this product's detail page.
    ''' </summary>
    Protected Sub Selecting2(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.SqlDataSourceSelectingEventArgs)
        If (Not Page.Request("ThreadID") = "") Then
            If (Not IsNumeric(Page.Request("ThreadID"))) Then
                Page.Response.Redirect("details.aspx?ProductID=" & Page.Request("ProductID"))
            End If
        End If
    End Sub

End Class
