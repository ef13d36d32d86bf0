Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class Details
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Starts True on every request because a new page instance is created each time. The photo
    ''' loop in Page_Load clears it at the first picture whose _xsmall.jpg file exists, so only that
    ''' picture's height and width are copied into heightFirstPic and widthFirstPic.
    ''' </summary>
    Private tmpBoolFirstPicture As Boolean = True

    ''' <summary>
    ''' InitializeCulture runs early in the page lifecycle, before controls are built. The shared
    ''' helper therefore sets the culture in time for every Resources.Resource lookup on this page.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Keeps everything before the last directory separator. For example, "C:\site\shop" gives
    ''' "C:\site". If the path has no separator, LastIndexOf returns -1 and Substring throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        Dim strTmp As String
        strTmp = strPath.Substring(0, strPath.LastIndexOf(IO.Path.DirectorySeparatorChar))
        SplitPath = strTmp
    End Function

    ''' <summary>
    ''' With Clean True it hides the error label and empties its text. With False it only hides the
    ''' label, so earlier messages stay in Text and reappear when a later msgErr(text) call appends
    ''' to them.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            lblerror.Visible = False
            lblerror.Text = ""
        Else
            lblerror.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reports whether an error message is currently shown. LinkButton2_Click uses it to decide
    ''' whether to leave the page.
    ''' </summary>
    Private Function msgErr() As Boolean
        msgErr = lblerror.Visible
    End Function

    ''' <summary>
    ''' Appends rather than replaces. Several failures in one request therefore stack up, each
    ''' wrapped in line breaks, and the label is made visible.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblerror.Visible = True
        lblerror.Text &= "<br/>" & messageText & "<br/>"
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Every later step reads ProductID from the request, so a request without it is sent to
        ' the start page. Response.Redirect with one argument ends the response.
        If Request("ProductID") = Nothing Then
            Response.Redirect("default.aspx")
        End If

        Dim con As SqlConnection

        Dim tableProductPhotoIDs As ProductPhotoIDs.ProductPhotoIDsDataTable
        Dim tableProductProperties As ProductProperties.ProductPropertiesDataTable

        Dim imgBitM As System.Drawing.Bitmap = Nothing
        Dim heightFirstPic As Integer = 0
        Dim widthFirstPic As Integer = 0

        tableProductPhotoIDs = New ProductPhotoIDs.ProductPhotoIDsDataTable
        tableProductProperties = New ProductProperties.ProductPropertiesDataTable

        'PRINT___
        Dim strPrintProductID As String = HttpUtility.UrlEncode(CType(Request("ProductID"), String)).Replace("'", "%27")
        ' The ID is URL-encoded and apostrophes become %27 because UrlEncode leaves ' as it is and
        ' the value sits inside a single-quoted JavaScript string. The trailing "return false;"
        ' stops the button from posting back, so only the print window opens. The link button
        ' below gets the same script.
        btnPrintVersion.OnClientClick = "javascript:open_printable_version('PrintProductInfo.aspx?ProductID=" & strPrintProductID & "'); return false;"
        llbPrint.OnClientClick = "javascript:open_printable_version('PrintProductInfo.aspx?ProductID=" & strPrintProductID & "'); return false;"
        '____

        txtAmount.Attributes.Add("onkeyup", "OnTextChangeTxtValidate('" & txtAmount.ClientID & "')")

        ' A single connection serves every query in the Try block. Each reader is closed before
        ' the next command runs, because one connection can have only one open reader.
        con = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try

            con.Open()

            Dim com As SqlCommand

            Dim dr As SqlDataReader
            Dim drProductPhotoIDs As ProductPhotoIDs.ProductPhotoIDsRow

            Dim drProductProperties As ProductProperties.ProductPropertiesRow


            com = New SqlCommand
            With com
                .Connection = con

                'Checking the product availiability
                .CommandText = "[Catalog].[sp_GetProductCOUNTbyID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", Request("ProductID"))
                ' The count procedure returns how many products match the ID. A count of 0 means
                ' an unknown product, so the connection is closed and the visitor is redirected
                ' before any controls are filled.
                If CType(.ExecuteScalar, Integer) = 0 Then
                    con.Close()
                    Response.Redirect("Default.aspx")
                End If

                ' The View query value picks the MultiView pane. "discuss" shows pane 1 and binds
                ' the comment list. The heading or the no-comments span is then shown according to
                ' whether any items came back. The same toggle is repeated after a comment is
                ' added or deleted.
                If Page.Request("View") = "discuss" Then
                    MultiViewDetails.ActiveViewIndex = 1
                    DataList1.DataBind()
                    If DataList1.Items.Count = 0 Then
                        lblProductForumHead.Visible = False
                        spanNoComments.Visible = True
                    Else
                        lblProductForumHead.Visible = True
                        spanNoComments.Visible = False
                    End If
                End If

                ' "question" shows pane 2, the question form. Any other value, or none, leaves the
                ' pane set in the markup.
                If Page.Request("View") = "question" Then
                    MultiViewDetails.ActiveViewIndex = 2
                End If

                'Getting and setting the product's ratio
                .CommandText = "[Catalog].[sp_GetProductRatioByProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' The stored rating is cast straight to Integer for the rating control.
                ThaiRating.CurrentRating = CType(.ExecuteScalar, Integer)

                'Getting disabled or enabled Ratio
                .CommandText = "SELECT ShowRatio FROM Catalog.Product WHERE (ID = @ID)"
                .CommandType = CommandType.Text
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", Request("ProductID"))
                ' Each ExecuteScalar call runs the query again. All three calls here read the same
                ' ShowRatio value, which shows or hides both the rating control and its panel. A
                ' database NULL leaves both as the markup sets them.
                If Not .ExecuteScalar Is DBNull.Value Then
                    ThaiRating.Visible = CType(.ExecuteScalar, Boolean)
                    pnlRatio.Visible = CType(.ExecuteScalar, Boolean)
                End If

                .CommandText = "SELECT EnabledRatio FROM Catalog.Product WHERE (ID = @ID)"
                .CommandType = CommandType.Text
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", Request("ProductID"))
                If Not .ExecuteScalar Is DBNull.Value Then
                    ' EnabledRatio False makes the control read-only. The checks below can only
                    ' set ReadOnly to True, never back to False, so a disabled rating stays locked
                    ' for everyone.
                    ThaiRating.ReadOnly = Not CType(.ExecuteScalar, Boolean)
                End If

                ' Voting is open only to a customer in the session who has a Login and has not yet
                ' voted on this product. Anonymous visitors, customers without a Login, and
                ' customers who already voted all get a read-only control.
                If Not Session("Customer") Is Nothing Then
                    If Not (CType(Session("Customer"), Customer.CustomerRow).Login Is Nothing) Then
                        .CommandText = "[Catalog].[sp_GetCOUNT_Ratio]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ClientName", CType(Session("Customer"), Customer.CustomerRow).Login)
                        .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                        ' The procedure returns this customer's vote count for the product. Any
                        ' value of 1 or more locks the control.
                        If .ExecuteScalar >= 1 Then
                            ThaiRating.ReadOnly = True
                        End If
                    Else
                        ThaiRating.ReadOnly = True
                    End If
                Else
                    ThaiRating.ReadOnly = True
                End If

                .CommandText = "[Catalog].[sp_GetCOUNTRatioByProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' Shows the total number of votes in brackets. For example, 12 votes produce "(12
                ' " followed by the localized votes word and ")".
                lblSummRating.Text = "(" & CStr(.ExecuteScalar) & " " & Resources.Resource.Client_Details_Votes & ")"

                '-----

                'Getting the Product's categoryID
                .CommandText = "[Catalog].[sp_GetCategoryIDByProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))
                ' The category ID is kept in ViewState so it survives postbacks. It drives both
                ' the breadcrumb navigation and the category name lookup below.
                ViewState.Add("CategoryID", .ExecuteScalar)

                'Building the navigation 
                SiteNavigation1.BuildNavigation(CType(ViewState("CategoryID"), String))


                ' The category-name query reuses the ID just stored in ViewState, so it must run
                ' after the step above.
                .CommandText = "[Catalog].[sp_GetCategoryName]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", ViewState("CategoryID"))

                'Placing Category Name on the Master Page
                Master.SetCategoryName(CType(.ExecuteScalar, String))

                .CommandText = "[Catalog].[sp_GetProductPhoto]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))

                ' Each returned row is one photo of the product. A row in tableProductPhotoIDs is
                ' built per photo, with its ID, a description and the pixel size of its
                ' _xsmall.jpg file.
                dr = .ExecuteReader

                'Getting  product photos
                While dr.Read
                    drProductPhotoIDs = tableProductPhotoIDs.NewProductPhotoIDsRow
                    drProductPhotoIDs.ID = CType(dr("ProductPhotoID"), Integer)

                    If dr("Description") Is DBNull.Value Then
                        ' A photo without a description gets the localized "full size" text
                        ' instead.
                        drProductPhotoIDs.Description = Resources.Resource.Client_Details_FullSize
                    Else
                        drProductPhotoIDs.Description = CType(dr("Description"), String)
                    End If

                    ' The strip is made visible again at the start of every row, and a missing
                    ' file hides it. So only the last photo's file check decides the final
                    ' visibility.
                    DataListPhotos.Visible = True

                    ' The folder holding the pictures depends on ClientFolder. When it is empty,
                    ' products_pictures is looked up under this page's own directory. Otherwise it
                    ' is looked up one directory higher, through SplitPath.
                    If Session("ClientFolder") = "" Then
                        If IO.File.Exists(MapPath(Me.TemplateSourceDirectory) + "/products_pictures/" + CType(drProductPhotoIDs.ID, String) + "_xsmall.jpg") Then
                            imgBitM = New System.Drawing.Bitmap(MapPath(Me.TemplateSourceDirectory) + "/products_pictures/" + CType(drProductPhotoIDs.ID, String) + "_xsmall.jpg")
                            drProductPhotoIDs.Height = imgBitM.Height()
                            drProductPhotoIDs.Width = imgBitM.Width()

                            If tmpBoolFirstPicture = True Then
                                tmpBoolFirstPicture = False
                                heightFirstPic = imgBitM.Height
                                widthFirstPic = imgBitM.Width
                            End If
                            ' The bitmap is disposed once its size has been read, which releases
                            ' the file handle. Only the dimensions are kept, in the row.
                            imgBitM.Dispose()
                        Else
                            ' A photo whose file is missing is still added, with size 0 by 0.
                            imgBitM = Nothing
                            drProductPhotoIDs.Height = 0
                            drProductPhotoIDs.Width = 0
                            DataListPhotos.Visible = False
                        End If
                    Else
                        If IO.File.Exists(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "/products_pictures/" + CType(drProductPhotoIDs.ID, String) + "_xsmall.jpg") Then
                            imgBitM = New System.Drawing.Bitmap(SplitPath(MapPath(Me.TemplateSourceDirectory)) + "/products_pictures/" + CType(drProductPhotoIDs.ID, String) + "_xsmall.jpg")
                            drProductPhotoIDs.Height = imgBitM.Height()
                            drProductPhotoIDs.Width = imgBitM.Width()

                            If tmpBoolFirstPicture = True Then
                                tmpBoolFirstPicture = False
                                heightFirstPic = imgBitM.Height
                                widthFirstPic = imgBitM.Width
                            End If
                            imgBitM.Dispose()
                        Else
                            imgBitM = Nothing
                            drProductPhotoIDs.Height = 0
                            drProductPhotoIDs.Width = 0
                            DataListPhotos.Visible = False
                        End If
                    End If
                    tableProductPhotoIDs.Rows.Add(drProductPhotoIDs)
                End While

                dr.Close()

                ' The thumbnail strip is bound only when there are two or more photos. With a
                ' single photo, the main image alone is enough.
                If tableProductPhotoIDs.Rows.Count > 1 Then
                    DataListPhotos.DataSource = tableProductPhotoIDs
                    DataListPhotos.DataBind()
                End If

                .CommandText = "[Catalog].[sp_GetProductPropertiesByProductID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))

                Dim drProductProp As SqlDataReader
                drProductProp = .ExecuteReader()

                ' Each property row becomes a name/value pair. The panel is shown only when at
                ' least one pair exists.
                While drProductProp.Read
                    drProductProperties = tableProductProperties.NewProductPropertiesRow
                    drProductProperties.Name = CType(drProductProp("Name"), String)
                    drProductProperties.Value = CType(drProductProp("Value"), String)
                    tableProductProperties.Rows.Add(drProductProperties)
                End While

                drProductProp.Close()

                If tableProductProperties.Rows.Count >= 1 Then
                    DataListProperties.DataSource = tableProductProperties
                    DataListProperties.DataBind()
                    pnlProperties.Visible = True
                Else
                    pnlProperties.Visible = False
                End If

                Dim drTmp As SqlDataReader
                .CommandText = "[Catalog].[sp_GetProductNameAndDescription]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", Request("ProductID"))

                drTmp = .ExecuteReader()

                ' If several rows come back, each one overwrites the labels, so the last row
                ' decides the name, title and description.
                While drTmp.Read
                    If drTmp("Name") Is DBNull.Value Then
                        lblProductName.Text = ""
                        ' With no product name, the browser title is just the shop name. Otherwise
                        ' it becomes "shop - product".
                        Page.Title = CType(Session("ShopName"), String)
                    Else
                        lblProductName.Text = CType(drTmp("Name"), String)
                        Page.Title = Session("ShopName") & " - " & drTmp("Name")
                    End If

                    If drTmp("Description") Is DBNull.Value Then
                        pnlDescription.Visible = False
                        lblDescription.Text = ""
                    Else
                        pnlDescription.Visible = True
                        lblDescription.Text = CType(drTmp("Description"), String)
                    End If
                End While

                drTmp.Close()

                Dim strCheckURL As String

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Catalog].[sp_GetProductMainPhotoByProductID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", Request("ProductID"))

                strCheckURL = ""

                ' The main-photo value is either a full address or a plain marker. Any value
                ' containing "http" is used, trimmed, as the image URL and gets no popup.
                If Not .ExecuteScalar Is DBNull.Value Then
                    strCheckURL = CType(.ExecuteScalar, String)
                    If strCheckURL.Contains("http") Then
                        imgMiddle.ImageUrl = strCheckURL.Trim
                    Else
                        ' In the other case the picture is built from the client image path and
                        ' the first photo's ID, as ID_middle.jpg, with ID_big.jpg opened in a
                        ' popup. This needs at least one photo row: with none, Rows(0) throws and
                        ' the outer Catch shows the message.
                        imgMiddle.ImageUrl = "" & Session("ClientIMGpath") & "products_pictures/" & tableProductPhotoIDs.Rows(0)("ID") & "_middle.jpg"
                        imgMiddle.OnClientClick = "javascript:popImage('" & Session("ClientIMGpath") & "products_pictures/" & tableProductPhotoIDs.Rows(0)("ID") & "_big.jpg', 'Image')"
                    End If

                    pnlMidPic.Visible = True
                Else
                    pnlMidPic.Visible = False
                End If
            End With

            ' The shared connection is closed before GetOffer and GetRelatedProducts, since each
            ' of them opens its own connection or data call.
            con.Close()

            'Getting the product's offer information
            GetOffer()

            ' The photo table is saved in ViewState before GetRelatedProducts runs, because that
            ' method reads it back from ViewState to choose between the two related-product
            ' layouts.
            Me.ViewState.Add("ProductPhotoIDs", tableProductPhotoIDs)
            'Getting related products

            GetRelatedProducts()
        Catch ex As Exception
            ' The error text is appended with " at Load" to show where it came from. Finally
            ' closes the connection again, and closing an already closed connection is allowed.
            con.Close()
            msgErr(ex.Message & " at Load")
        Finally
            con.Close()
        End Try

        'Adding an event handler for Master Page changes
        AddHandler Master.CurrencyChanged, AddressOf Me.OnCurrencyChanged

    End Sub

    ''' <summary>
    ''' Records one vote per customer per product. The vote is inserted, then the vote count and the
    ''' average are read again, and the average is written back as the product's rating before the
    ''' control is locked.
    ''' </summary>
    Protected Sub ThaiRating_Changed(ByVal sender As Object, ByVal e As AjaxControlToolkit.RatingEventArgs)
        Dim com As SqlCommand

        Dim con As SqlConnection
        Dim curId As String
        Dim currUser As String

        Dim curRating As Integer

        Try
            ' With no ProductID there is no product to vote on, so nothing happens. Without a
            ' customer, a hint is shown that only registered users can vote.
            If Page.Request("ProductID") = "" Then
                Return
            End If

            'Checking to see if the user is logged in
            If Session("Customer") Is Nothing Then
                lblRatingInfo.Visible = True
                lblRatingInfo.Text = Resources.Resource.Client_Details_VotesCanRegUsers
                Return
            End If

            curId = Page.Request("ProductID")

            'Getting the current user name
            If Not (CType(Session("Customer"), Customer.CustomerRow).Login Is Nothing) Then
                currUser = CType(Session("Customer"), Customer.CustomerRow).Login

            Else
                Return
            End If

            con = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            com = New SqlCommand

            Try
                With com
                    .Connection = con

                    'Checking if the user already has voted for the product
                    .CommandText = "[Catalog].[sp_GetCOUNT_Ratio]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ClientName", currUser)
                    .Parameters.AddWithValue("@ProductID", curId)
                    con.Open()
                    ' The same duplicate check as in Page_Load is repeated here, because the
                    ' control may have been rendered as votable before another vote was saved. An
                    ' existing vote locks the control and skips the insert.
                    If .ExecuteScalar >= 1 Then
                        con.Close()
                        ThaiRating.ReadOnly = True
                        Exit Sub
                    End If

                    .CommandText = "[Catalog].[sp_InsertRatio]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", curId)
                    ' e.Value is the star value the user clicked, stored together with the
                    ' customer's Login.
                    .Parameters.AddWithValue("@ProductRatio", e.Value)
                    .Parameters.AddWithValue("@ClientName", currUser)
                    .ExecuteNonQuery()

                    .CommandText = "[Catalog].[sp_GetCOUNTRatioByProductID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", curId)
                    lblSummRating.Text = "(" & CStr(.ExecuteScalar) & " голосов)"

                    .CommandText = "[Catalog].[sp_GetAVGRatioByProductID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", curId)
                    ' The average from the procedure is assigned to an Integer, which is then
                    ' shown on the control and saved through sp_UpdateProductRatio. Page_Load
                    ' reads that saved value back with sp_GetProductRatioByProductID.
                    curRating = .ExecuteScalar
                    ThaiRating.CurrentRating = curRating

                    .CommandText = "[Catalog].[sp_UpdateProductRatio]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", curId)
                    .Parameters.AddWithValue("@Ratio", curRating)
                    .ExecuteNonQuery()

                    con.Close()
                End With
            Catch ex As Exception
                con.Close()
                msgErr(ex.Message & " at RatioBD")
            End Try

            ' This runs after the inner block finishes or handles its exception. The earlier Exit
            ' Sub for an existing vote skips it.
            ThaiRating.ReadOnly = True

            lblRatingInfo.Visible = True
            lblRatingInfo.Text = Resources.Resource.Client_Details_YourVoiceTaken

        Catch ex As Exception
            msgErr(ex.Message + "at Ratio")
        End Try
    End Sub

    ''' <summary>
    ''' Page method called from client script to step a counter up. Results are capped at 9999: 5
    ''' gives 6, while 9998 and 9999 both give 9999.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    <System.Web.Script.Services.ScriptMethod()> _
    Public Shared Function ServiceUpMethod(ByVal current As Integer, ByVal tag As String) As Integer
        If current + 1 < 9999 Then
            current = current + 1
        Else
            current = 9999
        End If
        Return current
    End Function

    ''' <summary>
    ''' Steps the counter down but never below 0: 5 gives 4, and 0 stays 0.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    <System.Web.Script.Services.ScriptMethod()> _
    Public Shared Function ServiceDownMethod(ByVal current As Integer, ByVal tag As String) As Integer
        If current - 1 >= 0 Then
            current = current - 1
        End If
        Return current
    End Function

    ''' <summary>
    ''' Loads related products for the current offer list and rewrites each Price as a display
    ''' string in the visitor's currency. The result is bound to one of two list/panel pairs,
    ''' depending on whether the product has photos.
    ''' </summary>
    Private Sub GetRelatedProducts()
        'Getting the list of related products here
        Dim tmpIDs As ProductPhotoIDs.ProductPhotoIDsDataTable
        Dim RelatedProductData As New RelatedProducts.RelatedProductDataTable
        RelatedProductData = SQLData.GetRelatedProducts(Request.Item("ProductID"), CType(Session("OfferListID"), Integer))
        ' The photo table saved by Page_Load picks the layout. No photos gives the second panel;
        ' photos give the first.
        tmpIDs = CType(Me.ViewState("ProductPhotoIDs"), ProductPhotoIDs.ProductPhotoIDsDataTable)

        If RelatedProductData.Rows.Count = 0 Then
            pnlRelatedProducts.Visible = False
        Else
            If tmpIDs.Rows.Count = 0 Then
                pnlRelatedProducts2.Visible = True
                pnlRelatedProducts.Visible = False
            Else
                Me.pnlRelatedProducts.Visible = True
                pnlRelatedProducts2.Visible = False
            End If

            Dim tmpProductSum As String
            For Each RelProd As RelatedProducts.RelatedProductRow In RelatedProductData.Rows


                ' When the related product is already priced in the current currency, only the
                ' group discount is taken off. For example, price 200 with GroupDiscount 10 gives
                ' 200 - 20 = 180, shown as "180.00" plus the currency code.
                If RelProd.Currency.Trim = Session("CurrentCurrency") Then
                    '----- if Price Currency == session("CurrenctCurrency")
                    tmpProductSum = (Format(Math.Round(CDec(RelProd.Price) - ((CDec(RelProd.Price) / 100) * Session("GroupDiscount")), 2), "##,##0.00") & " " & Session("CurrentCurrencyCode"))
                Else
                    '- if Price <> CurrentCurrency we'r looking for symbol
                    Dim curValue As Decimal
                    ' Otherwise the discounted price is divided by the CurrencyValue of the
                    ' current currency from the session list. For example, 180 / 2.5 = 72.00. If
                    ' no list entry matches, curValue stays 0 and the Decimal division throws
                    ' DivideByZeroException.
                    For Each tmpCurr As Currency.CurrencyRow In Session("Currency")
                        If tmpCurr.CurrencyISO3 = Session("CurrentCurrency") Then
                            curValue = tmpCurr.CurrencyValue
                        End If
                    Next
                    ' The "##,##0.00" format groups thousands and keeps two decimals, so 1234.5 is
                    ' shown as "1,234.50", with separators taken from the current culture.
                    tmpProductSum = Format(Math.Round(((CDec(RelProd.Price) - ((CDec(RelProd.Price) / 100) * Session("GroupDiscount"))) / curValue), 2), "##,##0.00") & " " & Session("CurrentCurrencyCode")
                    '----end if
                End If

                ' Price is a string column, so the formatted text with the currency code replaces
                ' the raw number before binding.
                RelProd.Price = tmpProductSum


            Next

            If tmpIDs.Rows.Count <> 0 Then
                Me.DataListRelatedProducts.DataSource = RelatedProductData
                Me.DataListRelatedProducts.DataBind()
            Else
                Me.DataListRelatedProducts2.DataSource = RelatedProductData
                Me.DataListRelatedProducts2.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the availability, price and discount panels from the product's offer in the session's
    ''' offer list. It also enables or disables the basket buttons, depending on whether any offer
    ''' row exists.
    ''' </summary>
    Private Sub GetOffer()
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim com As SqlCommand
        Try
        con.Open()
        com = New SqlCommand

        Dim dr As SqlDataReader

        Dim product_sum As Decimal

        Dim enabledOffersCount As Integer

        Dim curValue As Decimal

        With com
            .Connection = con
            .CommandText = "[Catalog].[sp_GetProductOfferByID]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ProductID", Request.Item("ProductID"))
            .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
            dr = .ExecuteReader

            ' If several offer rows come back, each one overwrites the labels, so the last row is
            ' what shows. enabledOffersCount counts every row.
            While dr.Read
                If CInt(dr("Amount")) = 0 Then
                    Me.lblAvailiableAmount.Text = Resources.Resource.Client_Details_NotAvailable
                    pnlAmount.Visible = True
                Else
                    Me.lblAvailiableAmount.Text = Resources.Resource.Client_Details_Available
                    pnlAmount.Visible = True
                End If

                enabledOffersCount += 1

                lblPrice.Text = ""


                ' The current currency's CurrencyValue is looked up for each row. The price is
                ' always divided by it, without comparing the offer's own currency as
                ' GetRelatedProducts does.
                For Each tmpCurr As Currency.CurrencyRow In Session("Currency")
                    If tmpCurr.CurrencyISO3 = Session("CurrentCurrency") Then
                        curValue = tmpCurr.CurrencyValue
                    End If
                Next
                ' The price minus the group discount, converted and rounded to 2 places. For
                ' example, price 100, GroupDiscount 10 and CurrencyValue 1 give 90.00.
                product_sum = Math.Round((dr("Price") - ((dr("Price") / 100) * Session("GroupDiscount"))) / curValue, 2)

                If CType(dr("Discount"), Decimal) = 0 Then
                    lblPrice.Text &= Format(product_sum, "##,##0.00")
                    lblCurCurrency.Text = CType(Session("CurrentCurrencyCode"), String)
                    pnlNormalPrice.Visible = True
                    pnlPriceWithDiscount.Visible = False
                Else
                    lblOldPrice.Text = Format(product_sum, "##,##0.00") & " " & Session("CurrentCurrencyCode")
                    ' Both percentages are taken from the original price, not one after the other.
                    ' For example, price 100, GroupDiscount 10 and Discount 5 give 100 - 10 - 5 =
                    ' 85.00, while the old price shows 90.00.
                    lblPriceWithDiscount.Text = Format(Math.Round((dr("Price") - ((dr("Price") / 100) * Session("GroupDiscount")) - ((dr("Price") / 100) * dr("Discount"))) / curValue, 2), "##,##0.00")
                    lblCurCurrencyWithDiscount.Text = CType(Session("CurrentCurrencyCode"), String)
                    lblDiscount.Text = "Скидка " & dr("Discount") & "%"
                    pnlNormalPrice.Visible = False
                    pnlPriceWithDiscount.Visible = True
                End If
            End While

            dr.Close()

            ' With no offer for this product in the visitor's offer list, both basket buttons are
            ' disabled and a price of 0 is shown.
            If enabledOffersCount = 0 Then
                Me.btnAddToBasket.Enabled = False
                Me.imgbtnAddToBasket.Enabled = False
                lblPrice.Text = "0"
                lblCurCurrency.Text = CType(Session("CurrentCurrencyCode"), String)
                pnlNormalPrice.Visible = True
                pnlPriceWithDiscount.Visible = False
            Else
                btnAddToBasket.Visible = True
                pnlTxtAmount.Visible = True
            End If
        End With

        Finally
        con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the master page when the visitor picks another currency. Both price displays are
    ''' rebuilt so they use the new CurrentCurrency.
    ''' </summary>
    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As EventArgs)
        GetOffer()
        GetRelatedProducts()
    End Sub

    Protected Sub imgbtnAddToBasket_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs)
        ' The image button passes Nothing as the event arguments, which btnAddToBasket_Click never
        ' reads.
        btnAddToBasket_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Adds the chosen amount to the session basket, or raises the amount if the product is already
    ''' there. The price is taken fresh from the offer, and for a logged-in customer the change is
    ''' mirrored into the stored temporary order.
    ''' </summary>
    Protected Sub btnAddToBasket_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        lblerror.Visible = False

        Dim basketTable As Basket.BasketDataTable = CType(Session("Basket"), Basket.BasketDataTable)

        Dim basketRow As Basket.BasketRow = basketTable.NewBasketRow()

        Dim amount As Integer
        ' The amount must parse as a whole number above 0. "3" is accepted, while "0", "-2" and
        ' "abc" show the error and add nothing.
        If Not Integer.TryParse(Me.txtAmount.Text, amount) OrElse amount <= 0 Then
            msgErr(Resources.Resource.Client_Details_Error)
            Return
        End If
        basketRow.Amount = amount

        ' Page_Load has already run on this postback, so lblProductName holds the name loaded for
        ' this same ProductID.
        basketRow.ProductID = Request.Item("ProductID")

        basketRow.ProductName = Me.lblProductName.Text


        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        con.Open()


        Dim com As New SqlCommand
        Dim dr As SqlDataReader

        Dim rowExists As Boolean
        Dim rowToChange As Basket.BasketRow

        Try
        With com
            .Connection = con
            .CommandText = "[Catalog].[sp_GetProductOfferByID]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@ProductID", basketRow.ProductID)
            .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))

            'Getting the price for the basket table

            dr = .ExecuteReader
            dr.Read()
            ' The basket stores the price with group and product discounts taken off but not
            ' divided by a currency value. For example, price 100 with 10% and 5% gives 85.
            basketRow.Price = CType(dr("Price") - ((dr("Price") / 100) * Session("GroupDiscount")) - ((dr("Price") / 100) * dr("Discount")), Decimal)

            ' A missing weight or shipping price is stored as 0.
            If dr("Weight") IsNot DBNull.Value Then
                basketRow.Weight = CType(dr("Weight"), Decimal)
            Else
                basketRow.Weight = CType(0, Decimal)
            End If

            If dr("ShippingPrice") IsNot DBNull.Value Then
                basketRow.ShippingPrice = CType(dr("ShippingPrice"), Decimal)
            Else
                basketRow.ShippingPrice = CType(0, Decimal)
            End If


            dr.Close()
            'End getting price
            '------------
        End With
        Finally
        con.Close()
        End Try

        rowExists = False


        ' Products are matched by ProductID. A match adds to the existing amount: 2 already in the
        ' basket plus 3 gives 5, and the stored temporary order receives the total 5, not the
        ' added 3.
        For Each rowToChange In Session("Basket")
            If rowToChange.ProductID = basketRow.ProductID Then

                rowToChange.Amount += basketRow.Amount

                '===DB===================
                If Not (Session("Customer") Is Nothing) Then
                    SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, basketRow.ProductID, rowToChange.Amount)
                End If
                '========================
                rowExists = True

                ' At most one basket row is changed per click.
                Exit For
            End If
        Next

        ' A product not yet in the basket is added as a new row, and for a logged-in customer a
        ' temporary order line is inserted with the entered amount.
        If rowExists = False Then

            basketTable.Rows.Add(basketRow)
            '===DB===================
            If Not (Session("Customer") Is Nothing) Then
                SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, basketRow.ProductID, basketRow.Amount)
            End If

        End If

        ' The master page refreshes its basket display, and the confirmation panel is shown.
        Master.UpdateBasket()

        pnlProductAdded.Visible = True

    End Sub

    ''' <summary>
    ''' CommandArgument carries the photo ID from the thumbnail. The middle image, its alternate
    ''' text from the database, and the large-image popup are all switched to that photo.
    ''' </summary>
    Protected Sub DataListPhotos_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs)
        If e.CommandName = "ChangeImage" Then
            imgMiddle.ImageUrl = "" & Session("ClientIMGpath") & "products_pictures/" & e.CommandArgument & "_middle.jpg"
            imgMiddle.AlternateText = SQLData.GetProductPhotoDescription(e.CommandArgument)
            imgMiddle.OnClientClick = "javascript:popImage('" & Session("ClientIMGpath") & "products_pictures/" & e.CommandArgument & "_big.jpg', 'Image')"
        End If
    End Sub

    Protected Sub btnPOSTSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPOSTSend.Click

        ' Angle brackets are removed before any check. A post made only of them, such as "<>",
        ' becomes empty and is dropped by the empty-text check below.
        txtPOSTText.Text = txtPOSTText.Text.Replace(">", "").Replace("<", "")

        If Page.Request("ProductID") = "" Then
            Exit Sub
        End If


        ' The name and text validators run first. Then the typed code must equal the ValidShield1
        ' text. A wrong code draws a new one, so every retry needs the freshly shown text.
        RequiredFieldValidator1.Validate()
        If RequiredFieldValidator1.IsValid = False Then
            Exit Sub
        End If

        '-Check valid
        RequiredFieldValidator5.Validate()
        If RequiredFieldValidator5.IsValid = False Then
            Exit Sub
        End If

        If txtValid1.Text = "" Then
            LabelValid_ask.Visible = True
            Exit Sub
        End If
        'end- Check valid


        If txtValid1.Text <> ValidShield1.Text Then
            LabelValid_ask.Visible = True
            ValidShield1.DrawNewText()
            Exit Sub
        Else
            LabelValid_ask.Visible = False
        End If


        If txtPOSTText.Text = "" Then
            Exit Sub
        End If

        Dim curId As String

        curId = Page.Request("ProductID")

        Dim con As SqlConnection
        Dim com As SqlCommand

        Dim md5Hash As String


        ' The ID code is the current hour, minute, second, millisecond and second again, joined as
        ' text. For example, 14:05:09.123 gives "14591239". It is saved with the post and put into
        ' the delete link in the mail.
        md5Hash = CType(Now.Hour, String) & CType(Now.Minute, String) & CType(Now.Second, String) & CType(Now.Millisecond, String) & CType(Now.Second, String)

        con = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        com = New SqlCommand

        Try
            With com
                .Connection = con


                .CommandText = "[Catalog].[sp_InsertProductDiscussion]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", curId)
                .Parameters.AddWithValue("@UserName", txtPOSTName.Text)
                .Parameters.AddWithValue("@Subject", "")
                .Parameters.AddWithValue("@Text", txtPOSTText.Text)
                .Parameters.AddWithValue("@IDCode", md5Hash)

                con.Open()
                ' After the insert, the list is rebound so the new comment appears, with the usual
                ' heading/no-comments toggle.
                .ExecuteNonQuery()
                con.Close()
            End With

            DataList1.DataBind()

            If DataList1.Items.Count = 0 Then
                lblProductForumHead.Visible = False
                spanNoComments.Visible = True
            Else
                lblProductForumHead.Visible = True
                spanNoComments.Visible = False
            End If


            'Sending mail

            Dim strBodyMail As String
            Dim strHeadMail As String
            Dim MailParam As clsMailParam_OnProductDiscuss

            ' The mail is sent to the MailProductDiscuss address in the session, using SMTP
            ' settings that are also taken from the session.
            Try

                strHeadMail = Resources.Resource.Client_Details_CommentAdded & " " & Now().ToString

                MailParam = New clsMailParam_OnProductDiscuss

                MailParam.Author = txtPOSTName.Text
                MailParam.DateString = Now.ToString
                MailParam.DeleteLink = Session("ShopURL") & "/DeleteMessage.aspx?MessID=" & md5Hash
                MailParam.Text = txtPOSTText.Text

                strBodyMail = SendMail.BuildMail(MailParam)

                SendMail.SendMail(CType(Session("MailProductDiscuss"), String), strHeadMail, strBodyMail, True, CType(Session("supportSMTPServer"), String), CType(Session("supportLogin"), String), CType(Session("supportPassword"), String), CType(Session("supportEmail"), String))

            Catch ex As Exception
                ' If mailing fails, the comment is already saved, but Return skips POSTClear, so
                ' the form keeps the text and the error is shown.
                msgErr(Resources.Resource.Client_Details_Error)
                Return
            End Try
            'end send mail

            POSTClear()

        Catch ex As Exception
            con.Close()
            msgErr(ex.Message & " atInsertPOST")
        End Try
    End Sub

    Protected Sub btnPOSTClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPOSTClear.Click
        POSTClear()
    End Sub

    ''' <summary>
    ''' Empties the comment form and draws a new check code, so a used code cannot be sent again.
    ''' </summary>
    Protected Sub POSTClear()
        txtPOSTName.Text = ""
        txtPOSTText.Text = ""
        txtValid1.Text = ""
        ValidShield1.DrawNewText()
    End Sub

    Protected Sub DataList1_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataList1.ItemCommand

        ' Deletes the discussion entry whose ID is in CommandArgument, then rebinds the list and
        ' updates the heading and no-comments span.
        If e.CommandName = "DeletePOST" Then
            Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim com As New SqlCommand
            Try
                With com
                    .Connection = con
                    .CommandText = "[Catalog].[sp_DeleteProductDiscussionByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ID", e.CommandArgument)
                    con.Open()
                    .ExecuteNonQuery()
                    con.Close()
                End With

                DataList1.DataBind()

                If DataList1.Items.Count = 0 Then
                    lblProductForumHead.Visible = False
                    spanNoComments.Visible = True
                Else
                    lblProductForumHead.Visible = True
                    spanNoComments.Visible = False
                End If

            Catch ex As Exception
                con.Close()
                msgErr(ex.Message & " atDeletePOST")
            End Try
        End If
    End Sub

    Protected Sub ImageButtonDicuss_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs)
        LinkButtonDicuss_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Switches pane by reloading the page with View=discuss, which Page_Load turns into pane 1.
    ''' Without a ProductID nothing happens.
    ''' </summary>
    Protected Sub LinkButtonDicuss_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Page.Request("ProductID") = "" Then
            Exit Sub
        End If

        Page.Response.Redirect("details.aspx?ProductID=" & Page.Request("ProductID") & "&View=discuss")
    End Sub

    ''' <summary>
    ''' Reloads the product without a View value, which returns to the pane set in the markup.
    ''' LinkButton4_Click does the same.
    ''' </summary>
    Protected Sub LinkButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Page.Request("ProductID") = "" Then
            Exit Sub
        End If

        Page.Response.Redirect("details.aspx?ProductID=" & Page.Request("ProductID"))
    End Sub

    Protected Sub LinkButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Page.Request("ProductID") = "" Then
            Exit Sub
        End If

        Page.Response.Redirect("details.aspx?ProductID=" & Page.Request("ProductID"))
    End Sub

    Protected Sub ImageButtonQuestion_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs)
        LinkButtonQuestion_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Reloads with View=question, which Page_Load turns into the question pane.
    ''' </summary>
    Protected Sub LinkButtonQuestion_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Page.Request("ProductID") = "" Then
            Exit Sub
        End If

        Page.Response.Redirect("details.aspx?ProductID=" & Page.Request("ProductID") & "&View=question")
    End Sub

    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        'FORM - Ques
        QuestionFormClear()
    End Sub

    ''' <summary>
    ''' Empties the question form and draws a new check code for it.
    ''' </summary>
    Protected Sub QuestionFormClear()
        txtQuesName.Text = ""
        txtQuesEmail.Text = ""
        txtQuesText.Value = ""
        txtValid_question.Text = ""
        ValidShield_Question.DrawNewText()
    End Sub

    ''' <summary>
    ''' Mails a visitor's question about the product. All four validators run before any result is
    ''' checked, so every failing field shows its message together.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'send_Ques

        RequiredFieldValidator3.Validate()
        RequiredFieldValidator4.Validate()
        RegularExpressionValidator1.Validate()
        RequiredFieldValidator6.Validate()

        If (RequiredFieldValidator3.IsValid = False) Then
            Exit Sub
        End If

        If (RequiredFieldValidator4.IsValid = False) Then
            Exit Sub
        End If

        If (RegularExpressionValidator1.IsValid = False) Then
            Exit Sub
        End If

        If (RequiredFieldValidator6.IsValid = False) Then
            Exit Sub
        End If

        'Start oF Check valid
        If txtValid_question.Text = "" Then
            LabelValid_question.Visible = True
            Exit Sub
        End If

        If txtValid_question.Text <> ValidShield_Question.Text Then
            LabelValid_question.Visible = True
            ValidShield_Question.DrawNewText()
            Exit Sub
        Else
            LabelValid_question.Visible = False
        End If
        'End of check valid

        Try
            Dim strHeadMail As String

            Dim MailAboutProduct As clsMailParam_OnQuestionAboutProduct

            strHeadMail = Resources.Resource.Client_Details_QuestionAboutProduct & " " & Now().ToString

            '----
            MailAboutProduct = New clsMailParam_OnQuestionAboutProduct
            MailAboutProduct.Author = txtQuesName.Text
            MailAboutProduct.DateString = Now.ToString
            MailAboutProduct.Text = txtQuesText.Value
            MailAboutProduct.UserMain = txtQuesEmail.Text

            Dim str As String
            str = SendMail.BuildMail(MailAboutProduct)

            ' The mail goes to the MailProductQuestion address in the session. Success shows pane
            ' 1 of mvQuestion, and a failure shows pane 2 together with the error label.
            SendMail.SendMail(CType(Session("MailProductQuestion"), String), strHeadMail, str, True, CType(Session("supportSMTPServer"), String), CType(Session("supportLogin"), String), CType(Session("supportPassword"), String), CType(Session("supportEmail"), String))

            'success panel
            mvQuestion.ActiveViewIndex = 1
        Catch ex As Exception
            'error panel
            mvQuestion.ActiveViewIndex = 2
            msgErr(Resources.Resource.Client_Details_Error)
            Return
        End Try
    End Sub

    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        ' The visitor goes to the cart only while no error message is shown. The current URL is
        ' stored first so the cart can send them back.
        If msgErr() = False Then
            Session.Add("UserCameFromURL", Page.Request.Url.OriginalString)
            Response.Redirect("ShoppingCart.aspx")
        End If

    End Sub
End Class
