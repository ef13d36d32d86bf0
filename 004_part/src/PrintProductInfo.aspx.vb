Imports System.Data.SqlClient
Imports System.Configuration

''' <summary>
''' The printable version of a product (the details page's "Printable version"): its name, full-size photo,
''' description and properties, and the shop's address.
''' </summary>
Partial Public Class PrintProductInfo
    Inherits System.Web.UI.Page

    Protected lblProductName As Label
    Protected imgFullSize As Image
    Protected pnlDescription As Panel
    Protected lblDescription As Label
    Protected pnlProperties As Panel
    Protected DataListProperties As DataList
    Protected lblAddress As Label

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Comparing a string with Nothing in VB also matches an empty string, so a missing or
        ' empty ProductID sends the visitor to the home page, and Redirect ends the request here.
        If Request("ProductID") = Nothing Then
            Response.Redirect("default.aspx")
        End If

        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim com As New SqlCommand
        Dim dr As SqlDataReader

        With com
            .Connection = con
            .CommandType = CommandType.StoredProcedure
            con.Open()

            .CommandText = "[Catalog].[sp_GetProductNameAndDescription]"
            .Parameters.AddWithValue("@ProductID", Request("ProductID"))
            dr = .ExecuteReader
            ' An unknown product gives no row. The reader and connection are closed before the
            ' redirect because Redirect ends the request and the lines below never run.
            If Not dr.Read Then
                dr.Close()
                con.Close()
                Response.Redirect("default.aspx")
            End If
            lblProductName.Text = dr("Name").ToString
            Page.Title = Session("ShopName") & " - " & dr("Name").ToString
            ' A NULL description hides its panel; the label still gets ToString of DBNull, which
            ' is empty.
            pnlDescription.Visible = Not dr("Description") Is DBNull.Value
            lblDescription.Text = dr("Description").ToString
            dr.Close()

            ' The @ProductID parameter added for the first procedure is reused by this query and
            ' by the photo-ID query.
            .CommandText = "[Catalog].[sp_GetProductPropertiesByProductID]"
            dr = .ExecuteReader
            DataListProperties.DataSource = dr
            DataListProperties.DataBind()
            dr.Close()
            ' Visibility is judged after binding, so a product with no property rows shows no
            ' properties panel.
            pnlProperties.Visible = DataListProperties.Items.Count > 0

            .CommandText = "[Catalog].[sp_GetProductPhoto]"
            Dim photoID As Object = .ExecuteScalar

            .CommandText = "[Catalog].[sp_GetProductMainPhotoByProductID]"
            ' The main-photo procedure names its parameter @ID, so the product parameter is
            ' replaced.
            .Parameters.Clear()
            .Parameters.AddWithValue("@ID", Request("ProductID"))
            Dim mainPhoto As String = .ExecuteScalar.ToString
            con.Close()

            ' A main photo containing "http" is an absolute address used as it stands. Otherwise a
            ' photo ID of 42 gives ClientIMGpath & "products_pictures/42_big.jpg", and with
            ' neither the image is hidden.
            If mainPhoto.Contains("http") Then
                imgFullSize.ImageUrl = mainPhoto.Trim
            ElseIf Not photoID Is Nothing Then
                imgFullSize.ImageUrl = "" & Session("ClientIMGpath") & "products_pictures/" & photoID & "_big.jpg"
            Else
                imgFullSize.Visible = False
            End If
        End With

        lblAddress.Text = HttpUtility.HtmlEncode(CStr(Session("ShopURL")))
    End Sub

End Class
