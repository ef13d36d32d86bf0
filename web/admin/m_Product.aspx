<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_m_AddNewProduct, 006_part" ValidateRequest="false" %>
<%@ Register Assembly="FredCK.FCKeditorV2" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta http-equiv="Content-Type" content="text/html; charset=utf-8" /><title></title></head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="ScriptManager1" runat="server" />
  <h2><asp:Label ID="lblBigHead" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Header %>" /></h2>
  <asp:Label ID="lblSubHead" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_SubHeader %>" />
  <asp:Panel ID="FunctionalPanel" runat="server">
    <p>
      <asp:Label ID="Label46" runat="server" Text="[ " />
      <asp:LinkButton ID="lnkMain" runat="server" CssClass="Link" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_Header %>" />
      <asp:Label ID="Label45" runat="server" Text=" | " />
      <asp:LinkButton ID="lnkProperties" runat="server" CssClass="Link" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_OptionalParams %>" />
      <asp:Label ID="Label29" runat="server" Text=" | " />
      <asp:Label ID="Label43" runat="server" Text="" />
      <asp:LinkButton ID="lnkPhotos" runat="server" CssClass="Link" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_Photos %>" />
      <asp:Label ID="Label44" runat="server" Text=" | " />
      <asp:LinkButton ID="lnkOtherProducts" runat="server" CssClass="Link" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_AltOffers %>" />
      <asp:Label ID="Label24" runat="server" Text=" | " />
      <a href="#" class="Link" onclick="location.search = location.search.replace(/cmd=[^&amp;]*/, 'cmd=show_price'); return false;"><asp:Localize ID="LocalizePrices" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_CostType %>" /></a> ]
    </p>
  </asp:Panel>
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
  <asp:Label ID="lblDedugInfo" runat="server" ForeColor="Green" Visible="false" />
  <asp:Label ID="lblChangeInfo" runat="server" ForeColor="Green" />
  <asp:MultiView ID="MultiViewProduct" runat="server" ActiveViewIndex="0">
    <asp:View ID="ViewMain" runat="server">
      <table cellpadding="3">
        <tr><td><asp:Label ID="Label6" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Category %>" /></td>
            <td><asp:DropDownList ID="cboCategory" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label7" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Name %>" /></td>
            <td><asp:TextBox ID="txtName" runat="server" Width="400" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtName" ValidationGroup="main" Display="Dynamic" ErrorMessage="<%$ Resources:Resource, Admin_m_Product_NoName %>" /></td></tr>
        <tr><td><asp:Localize ID="LocalizeCost" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Cost %>" /></td>
            <td><asp:TextBox ID="txtPrice" runat="server" Width="100" />
                <asp:Label ID="Label12" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Count %>" />
                <asp:TextBox ID="txtAmount" runat="server" Width="60" />
                <asp:Label ID="Label18" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Unit %>" />
                <asp:TextBox ID="txtUnit" runat="server" Width="60" /></td></tr>
        <tr><td><asp:Label ID="Label27" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_DeliveryCost %>" /></td>
            <td><asp:TextBox ID="txtPrice1" runat="server" Width="100" />
                <asp:DropDownList ID="DropDownList1" runat="server" DataSourceID="SqlDataSource7" DataTextField="Code" DataValueField="CurrencyValue" />
                <asp:SqlDataSource ID="SqlDataSource7" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
                  SelectCommand="SELECT [Code], [CurrencyValue] FROM [Catalog].[Currency] ORDER BY [CurrencyID]" /></td></tr>
        <tr><td><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_ProductWeight %>" /></td>
            <td><asp:TextBox ID="txtWeight" runat="server" Width="100" /> <asp:Label ID="Label11" runat="server" Text="kg" /></td></tr>
        <tr><td><asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Size %>" /></td>
            <td><asp:TextBox ID="txtSize" runat="server" Width="200" /> <asp:Label ID="lblImageInfo" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Discount %>" /></td>
            <td><asp:TextBox ID="txtDiscount" runat="server" Width="60" /> <asp:Label ID="Label13" runat="server" Text="%" /></td></tr>
        <tr><td><asp:Label ID="Label38" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_SpecialOffer %>" /></td>
            <td><asp:CheckBox ID="chkSpecOffer" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label15" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_ShowVoting %>" /></td>
            <td><asp:CheckBox ID="chkShowRatio" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label16" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_AllowVote %>" /></td>
            <td><asp:CheckBox ID="chkEnabledRatio" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label19" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Active %>" /></td>
            <td><asp:CheckBox ID="chkEnabled" runat="server" Checked="true" /></td></tr>
        <tr><td><asp:Label ID="Label23" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_SortOrder %>" /></td>
            <td><asp:TextBox ID="txtSortOrder" runat="server" Width="60" /></td></tr>
        <tr><td valign="top"><asp:Label ID="Label36" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_ShortDiscription %>" /></td>
            <td><FCKeditorV2:FCKeditor ID="FKBriefDescription" runat="server" Width="500" Height="80" /></td></tr>
        <tr><td valign="top"><asp:Label ID="Label34" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Description %>" />
                <br /><asp:Label ID="Label17" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_HTML %>" /></td>
            <td><FCKeditorV2:FCKeditor ID="FKDescription" runat="server" Width="500" Height="200" /></td></tr>
      </table>
      <asp:Panel ID="Panel2" runat="server">
        <asp:Button ID="btnAdd_Edit" runat="server" ValidationGroup="main" Text="<%$ Resources:Resource, Admin_m_Product_Save %>" />
      </asp:Panel>
    </asp:View>
    <asp:View ID="ViewPhotos" runat="server">
      <h3><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Photos %>" /></h3>
      <asp:Label ID="Label33" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_AddNewImage %>" />
      <asp:FileUpload ID="FileUpload3" runat="server" />
      <asp:Label ID="Label47" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_PhotoDescription %>" />
      <asp:TextBox ID="txtPhotoDescription" runat="server" />
      <asp:Button ID="btnAddImage" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Upload %>" />
      <br />
      <asp:Localize ID="LocalizeMainUrl" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_MainImageURL %>" />
      <asp:TextBox ID="txtImageURL" runat="server" Width="350" />
      <asp:Button ID="btnSaveURLMainPicture" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Save %>" />
      <asp:Button ID="btnDeveleURLMainProductPhoto" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_DeleteLink %>" />
      <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>" />
      <h4><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Image %>" /></h4>
      <asp:Panel ID="Panel1" runat="server">
        <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource3" DataKeyNames="ProductPhotoID" AutoGenerateColumns="false" AllowPaging="true" CellPadding="4">
          <Columns>
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_m_Product_Image %>">
              <ItemTemplate><img src='../products_pictures/<%# Eval("ProductPhotoID") %>_xsmall.jpg' alt="" /></ItemTemplate>
            </asp:TemplateField>
            <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_m_Product_PhotoDescription %>" />
            <asp:BoundField DataField="PhotoSortOrder" HeaderText="<%$ Resources:Resource, Admin_m_Product_Main %>" />
            <asp:TemplateField>
              <ItemTemplate>
                <%# (int)Eval("ProductPhotoID") == intItem ? "<b>*</b>" : "" %>
                <asp:LinkButton ID="lnkSelectImage" runat="server" CssClass="Link" CommandName="SelectImage" CommandArgument='<%# Eval("ProductPhotoID") %>' Text="<%$ Resources:Resource, Admin_m_Product_MakeMain %>" />
                <asp:LinkButton ID="lnkDeleteImage" runat="server" CssClass="Link" CommandName="DeleteImage" CommandArgument='<%# Eval("ProductPhotoID") %>' Text="<%$ Resources:Resource, Admin_m_Product_DeleteLink %>" />
              </ItemTemplate>
            </asp:TemplateField>
            <asp:CommandField ShowSelectButton="true" />
          </Columns>
        </asp:GridView>
        <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
          SelectCommand="SELECT [ProductPhotoID], [Description], [PhotoSortOrder] FROM [Catalog].[ProductPhoto] WHERE [ProductID] = @ProductID ORDER BY [PhotoSortOrder], [ProductPhotoID]">
          <SelectParameters><asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" Type="String" /></SelectParameters>
        </asp:SqlDataSource>
        <asp:DetailsView ID="DetailsView2" runat="server" DataSourceID="SqlDataSource4" DataKeyNames="ProductPhotoID" DefaultMode="Edit" AutoGenerateRows="false" Visible="false">
          <Fields>
            <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_m_Product_PhotoDescription %>" />
            <asp:BoundField DataField="PhotoSortOrder" HeaderText="<%$ Resources:Resource, Admin_m_Product_Main %>" />
            <asp:CommandField ShowEditButton="true" ShowCancelButton="true" />
          </Fields>
        </asp:DetailsView>
        <asp:SqlDataSource ID="SqlDataSource4" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
          SelectCommand="SELECT [ProductPhotoID], [Description], [PhotoSortOrder] FROM [Catalog].[ProductPhoto] WHERE [ProductPhotoID] = @ProductPhotoID"
          UpdateCommand="UPDATE [Catalog].[ProductPhoto] SET [Description] = @Description, [PhotoSortOrder] = @PhotoSortOrder WHERE [ProductPhotoID] = @ProductPhotoID">
          <SelectParameters><asp:ControlParameter Name="ProductPhotoID" ControlID="GridView2" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
          <UpdateParameters>
            <asp:Parameter Name="Description" Type="String" />
            <asp:Parameter Name="PhotoSortOrder" Type="Int32" />
            <asp:Parameter Name="ProductPhotoID" Type="Int32" />
          </UpdateParameters>
        </asp:SqlDataSource>
      </asp:Panel>
    </asp:View>
    <asp:View ID="ViewProperties" runat="server">
      <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
          <asp:Panel ID="Panel3" runat="server">
            <h3><asp:Label ID="Label14" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_ProductProperties %>" /></h3>
            <asp:Label ID="Label4" runat="server" Font-Bold="true" Text="<%$ Resources:Resource, Admin_m_Product_AddNew %>" /><br />
            <asp:Label ID="Label22" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_OptionalParam %>" />
            <asp:DropDownList ID="cboPropertyName" runat="server" DataSourceID="SqlDataSource5" DataTextField="Name" DataValueField="ID" />
            <asp:TextBox ID="txtPropertyValue" runat="server" />
            <asp:Button ID="btnInsertNewExistProperty" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Add %>" />
            <asp:SqlDataSource ID="SqlDataSource5" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
              SelectCommand="SELECT [ID], [Name] FROM [Catalog].[Property] ORDER BY [Name]" />
            <br />
            <asp:Label ID="Label5" runat="server" Font-Bold="true" Text="<%$ Resources:Resource, Admin_m_Product_AddProperties %>" /><br />
            <asp:Label ID="Label20" runat="server" Text="<%$ Resources:Resource, Admin_Properties_Name %>" />
            <asp:TextBox ID="txtNewPropertyName" runat="server" />
            <asp:TextBox ID="txtNewPropertyValue" runat="server" />
            <asp:Button ID="btnOtherProductsAddNew" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Add %>" />
            <h4><asp:Label ID="Label8" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_CurrentProperties %>" /></h4>
            <asp:GridView ID="GridViewOtherProducts" runat="server" DataSourceID="DSourceOtherProductGridView" DataKeyNames="PropertyID" AutoGenerateColumns="false" AllowPaging="true" CellPadding="4">
              <Columns>
                <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_m_Product_OptionalParam %>" />
                <asp:BoundField DataField="Value" HeaderText="<%$ Resources:Resource, Admin_m_Product_Value %>" />
                <asp:CommandField ShowSelectButton="true" />
                <asp:TemplateField>
                  <ItemTemplate><asp:LinkButton ID="lnkDeleteProp" runat="server" CssClass="Link" CommandName="DeleteProp" CommandArgument='<%# Eval("PropertyID") %>' Text="<%$ Resources:Resource, Admin_m_Product_DeleteLink %>" /></ItemTemplate>
                </asp:TemplateField>
              </Columns>
            </asp:GridView>
            <asp:SqlDataSource ID="DSourceOtherProductGridView" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
              SelectCommand="SELECT [Catalog].[ProductProperty].[PropertyID], [Catalog].[Property].[Name], [Catalog].[ProductProperty].[Value] FROM [Catalog].[ProductProperty] INNER JOIN [Catalog].[Property] ON [Catalog].[ProductProperty].[PropertyID] = [Catalog].[Property].[ID] WHERE [Catalog].[ProductProperty].[ProductID] = @ProductID ORDER BY [Catalog].[Property].[Name]">
              <SelectParameters><asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" Type="String" /></SelectParameters>
            </asp:SqlDataSource>
            <asp:DetailsView ID="DetailsView3" runat="server" DataSourceID="SqlDataSource6" DataKeyNames="PropertyID" DefaultMode="Edit" AutoGenerateRows="false" Visible="false">
              <Fields>
                <asp:BoundField DataField="Name" ReadOnly="true" HeaderText="<%$ Resources:Resource, Admin_m_Product_OptionalParam %>" />
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_m_Product_Value %>">
                  <EditItemTemplate>
                    <asp:TextBox ID="txtValue" runat="server" Text='<%# Bind("Value") %>' />
                    <asp:RequiredFieldValidator ID="rfvValue" runat="server" ControlToValidate="txtValue" ValidationGroup="value" ForeColor="Red" Display="Dynamic" ErrorMessage="<%$ Resources:Resource, Admin_m_Product_NoValue %>" />
                  </EditItemTemplate>
                </asp:TemplateField>
                <asp:CommandField ShowEditButton="true" ShowCancelButton="true" ValidationGroup="value" />
              </Fields>
            </asp:DetailsView>
            <asp:SqlDataSource ID="SqlDataSource6" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
              SelectCommand="SELECT [Catalog].[ProductProperty].[PropertyID], [Catalog].[Property].[Name], [Catalog].[ProductProperty].[Value] FROM [Catalog].[ProductProperty] INNER JOIN [Catalog].[Property] ON [Catalog].[ProductProperty].[PropertyID] = [Catalog].[Property].[ID] WHERE [Catalog].[ProductProperty].[ProductID] = @ProductID AND [Catalog].[ProductProperty].[PropertyID] = @PropertyID"
              UpdateCommand="UPDATE [Catalog].[ProductProperty] SET [Value] = @Value WHERE [ProductID] = @ProductID AND [PropertyID] = @PropertyID">
              <SelectParameters>
                <asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" Type="String" />
                <asp:ControlParameter Name="PropertyID" ControlID="GridViewOtherProducts" PropertyName="SelectedValue" Type="Int32" />
              </SelectParameters>
              <UpdateParameters>
                <asp:Parameter Name="Value" Type="String" />
                <asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" Type="String" />
                <asp:Parameter Name="PropertyID" Type="Int32" />
              </UpdateParameters>
            </asp:SqlDataSource>
          </asp:Panel>
        </ContentTemplate>
      </asp:UpdatePanel>
    </asp:View>
    <asp:View ID="ViewOtherProducts" runat="server">
      <asp:UpdatePanel ID="UpdatePanel2" runat="server">
        <ContentTemplate>
          <h3><asp:Label ID="Label31" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_AltOffers %>" /></h3>
          <asp:Label ID="Label25" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Category %>" />
          <asp:DropDownList ID="cboOtherProduct" runat="server" AutoPostBack="true" />
          <asp:Label ID="Label26" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Products %>" />
          <asp:DropDownList ID="cboProduct" runat="server" />
          <asp:Button ID="btnOtherProductAdd" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_AddAccompanyProduct %>" />
          <h4><asp:Label ID="Label21" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_CurrentAccompanyProducts %>" /></h4>
          <asp:DataList ID="DataListRelatedProducts" runat="server">
            <ItemTemplate>
              <%# Eval("Name") %>
              <asp:LinkButton ID="lnkDeleteRelated" runat="server" CssClass="Link" CommandName="DeleteRelatedProduct" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Admin_m_Product_DeleteLink %>" />
            </ItemTemplate>
          </asp:DataList>
        </ContentTemplate>
      </asp:UpdatePanel>
    </asp:View>
    <asp:View ID="ViewSuccess" runat="server">
      <asp:Label ID="Label41" runat="server" Font-Bold="true" Text="<%$ Resources:Resource, Admin_m_Product_Added %>" /><br />
      <asp:Label ID="Label40" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_AddedSucceessfuly %>" />
    </asp:View>
    <asp:View ID="ViewEdit" runat="server">
      <asp:Label ID="Label49" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_Modified %>" />
    </asp:View>
    <asp:View ID="ViewSaveSuccess" runat="server">
      <asp:Label ID="Label51" runat="server" Font-Bold="true" Text="<%$ Resources:Resource, Admin_m_Product_Saved %>" /><br />
      <asp:Label ID="Label50" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_ChangesSaved %>" />
    </asp:View>
    <asp:View ID="ViewPrice" runat="server">
      <h3><asp:Label ID="lblInfoPrice" runat="server" Text="<%$ Resources:Resource, Admin_m_Product_CostType %>" /></h3>
      <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource8" DataKeyNames="ID" AutoGenerateColumns="false" CellPadding="4">
        <Columns>
          <asp:BoundField DataField="GroupName" HeaderText="<%$ Resources:Resource, Admin_m_Product_CostType %>" />
          <asp:BoundField DataField="Price" HeaderText="<%$ Resources:Resource, Admin_m_Product_Cost %>" DataFormatString="{0:0.00}" />
          <asp:BoundField DataField="Amount" HeaderText="<%$ Resources:Resource, Admin_m_Product_Count %>" />
          <asp:BoundField DataField="Unit" HeaderText="<%$ Resources:Resource, Admin_m_Product_Unit %>" />
          <asp:BoundField DataField="Currency" HeaderText="<%$ Resources:Resource, Admin_m_Product_Currency %>" />
          <asp:CommandField ShowSelectButton="true" />
        </Columns>
      </asp:GridView>
      <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource9" DataKeyNames="ID" DefaultMode="Insert" AutoGenerateRows="false">
        <Fields>
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_m_Product_CostType %>">
            <ItemTemplate><%# Eval("OfferListID") %></ItemTemplate>
            <EditItemTemplate><%# Eval("OfferListID") %></EditItemTemplate>
            <InsertItemTemplate>
              <asp:DropDownList ID="cboOfferList" runat="server" DataSourceID="SqlDataSourceDrop" DataTextField="GroupName" DataValueField="OfferListID" SelectedValue='<%# Bind("OfferListID") %>' />
            </InsertItemTemplate>
          </asp:TemplateField>
          <asp:BoundField DataField="Price" HeaderText="<%$ Resources:Resource, Admin_m_Product_Cost %>" DataFormatString="{0:0.00}" ApplyFormatInEditMode="true" />
          <asp:BoundField DataField="Amount" HeaderText="<%$ Resources:Resource, Admin_m_Product_Count %>" />
          <asp:BoundField DataField="Unit" HeaderText="<%$ Resources:Resource, Admin_m_Product_Unit %>" />
          <asp:BoundField DataField="Currency" HeaderText="<%$ Resources:Resource, Admin_m_Product_Currency %>" />
          <asp:CommandField ShowInsertButton="true" ShowEditButton="true" ShowDeleteButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:SqlDataSource ID="SqlDataSourceDrop" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [OfferListID], [GroupName] FROM [Customers].[CustomerGroup] ORDER BY [OfferListID]" />
      <asp:SqlDataSource ID="SqlDataSource8" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [Catalog].[Offer].[ID], [Customers].[CustomerGroup].[GroupName], [Catalog].[Offer].[Price], [Catalog].[Offer].[Amount], [Catalog].[Offer].[Unit], [Catalog].[Offer].[Currency] FROM [Catalog].[Offer] LEFT JOIN [Customers].[CustomerGroup] ON [Catalog].[Offer].[OfferListID] = [Customers].[CustomerGroup].[OfferListID] WHERE [Catalog].[Offer].[ProductID] = @ProductID ORDER BY [Catalog].[Offer].[OfferListID]">
        <SelectParameters><asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" Type="String" /></SelectParameters>
      </asp:SqlDataSource>
      <asp:SqlDataSource ID="SqlDataSource9" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [ID], [OfferListID], [Price], [Amount], [Unit], [Currency] FROM [Catalog].[Offer] WHERE [ID] = @ID"
        InsertCommand="INSERT INTO [Catalog].[Offer] ([OfferListID], [ProductID], [Amount], [Price], [Unit], [Currency]) VALUES (@OfferListID, @ProductID, @Amount, @Price, @Unit, @Currency)"
        UpdateCommand="UPDATE [Catalog].[Offer] SET [Price] = @Price, [Amount] = ISNULL(@Amount, 0), [Unit] = @Unit, [Currency] = @Currency WHERE [ID] = @ID"
        DeleteCommand="DELETE FROM [Catalog].[Offer] WHERE [ID] = @ID">
        <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
        <InsertParameters>
          <asp:Parameter Name="OfferListID" Type="Int32" />
          <asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" Type="String" />
          <asp:Parameter Name="Amount" Type="Int32" />
          <asp:Parameter Name="Price" Type="Decimal" />
          <asp:Parameter Name="Unit" Type="String" />
          <asp:Parameter Name="Currency" Type="String" />
        </InsertParameters>
        <UpdateParameters>
          <asp:Parameter Name="Price" Type="Decimal" />
          <asp:Parameter Name="Amount" Type="Int32" />
          <asp:Parameter Name="Unit" Type="String" />
          <asp:Parameter Name="Currency" Type="String" />
          <asp:Parameter Name="ID" Type="Int32" />
        </UpdateParameters>
        <DeleteParameters><asp:Parameter Name="ID" Type="Int32" /></DeleteParameters>
      </asp:SqlDataSource>
    </asp:View>
  </asp:MultiView>
  <br />
  <asp:Button ID="btnClose" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Product_Close %>" />
  <asp:Button ID="Button5" runat="server" CausesValidation="false" Visible="false" />
  <asp:Button ID="Button3" runat="server" CausesValidation="false" Visible="false" />
  <asp:Panel ID="Panel6" runat="server" Visible="false">
    <asp:TreeView ID="TreeView1" runat="server" />
  </asp:Panel>
</form>
</body>
</html>
