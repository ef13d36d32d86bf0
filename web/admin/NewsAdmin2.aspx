<%@ Page Language="C#" AutoEventWireup="false" Inherits="NewsAdmin2, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_Header %>" /></h1>
  <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_SubHeader %>" />
    <asp:Label ID="lblSplit3" runat="server" Text="[ " />
    <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="m_News.aspx" Text="<%$ Resources:Resource, Admin_NewsAdmin_AddNews %>" />
    <asp:Label ID="lblSplit4" runat="server" Text=" | " />
    <a href="NewsCategory.aspx"><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_GotoNewsCategory %>" /></a> ]</p>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_Filter %>" />
        <asp:DropDownList ID="DropDownList1" runat="server" AutoPostBack="true" DataTextField="Name" DataValueField="ID" /></p>
      <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="NewsID" AutoGenerateColumns="false" AllowPaging="true">
        <Columns>
          <%-- Template fields: a filter change can bind the grid twice in one request, which Mono's bound fields can't do. --%>
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_AddDate %>"><ItemTemplate><%# Eval("AddDate") %></ItemTemplate></asp:TemplateField>
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_Title %>">
            <ItemTemplate><asp:HyperLink ID="lnkView" runat="server" NavigateUrl='<%# "../Design1/NewsView.aspx?ID=" + Eval("NewsID") %>' Target="_blank" Text='<%# Eval("Title") %>' ToolTip="<%$ Resources:Resource, Admin_NewsAdmin_LookatNewWindow %>" /></ItemTemplate>
          </asp:TemplateField>
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_Category %>"><ItemTemplate><%# Eval("Name") %></ItemTemplate></asp:TemplateField>
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_Picture %>">
            <ItemTemplate><asp:Image ID="imgPicture" runat="server" ImageUrl='<%# "../news_pictures/" + Eval("Picture") %>' Visible='<%# Eval("Picture").ToString() != "" %>' AlternateText="" /></ItemTemplate>
          </asp:TemplateField>
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_NewsAdmin_OnMainPage %>"><ItemTemplate><asp:CheckBox ID="chkShowOnMainPage" runat="server" Enabled="false" Checked='<%# Eval("ShowOnMainPage") %>' /></ItemTemplate></asp:TemplateField>
          <asp:TemplateField>
            <ItemTemplate><asp:LinkButton ID="lnkDelete" runat="server" CommandName="DeleteNews" CommandArgument='<%# Eval("NewsID") %>' Text="<%$ Resources:Resource, Admin_Delete %>" /></ItemTemplate>
          </asp:TemplateField>
        </Columns>
      </asp:GridView>
      <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <p><a href="../Design1/News.aspx" target="_blank"><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_LookInShop %>" /></a></p>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name] FROM [Settings].[NewsCategory] ORDER BY [Name]" />
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT Settings.News.ShowOnMainPage, Settings.News.AddDate, Settings.News.Title, Settings.News.Picture, Settings.News.NewsID, Settings.NewsCategory.Name FROM Settings.News INNER JOIN Settings.NewsCategory ON Settings.News.NewsCategoryID = Settings.NewsCategory.ID ORDER BY Settings.News.AddDate DESC">
    <%-- Declared so that Mono can restore the filter's parameter from view state (it can't into a collection never created). --%>
    <SelectParameters><asp:Parameter Name="NewsCategoryID" DefaultValue="0" /></SelectParameters>
  </asp:SqlDataSource>
</asp:Content>
