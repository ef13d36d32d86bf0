<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_m_News, 005_part" MasterPageFile="~/admin/Admin.master" ValidateRequest="false" %>
<%@ Register Assembly="FredCK.FCKeditorV2" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_m_News_Header %>" /></h1>
  <p><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_m_News_SubHeader %>" />
    [ <a href="NewsAdmin2.aspx"><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_NewsAdmin_Header %>" /></a> ]</p>
  <table>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_m_News_Category %>" /></td>
      <td><asp:DropDownList ID="ddlCategory" runat="server" DataSourceID="SqlDataSource1" DataTextField="Name" DataValueField="ID" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_m_News_Title %>" /> *</td>
      <td><asp:TextBox ID="txtTitle" runat="server" Columns="70" MaxLength="255" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_m_News_Annotation %>" /></td>
      <td><asp:TextBox ID="txtAnnotation" runat="server" TextMode="MultiLine" Rows="3" Columns="70" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_m_News_Text %>" /> *</td>
      <td><FCKeditorV2:FCKeditor ID="FCKeditor1" runat="server" Width="600px" Height="250px" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_m_News_Picture %>" /></td>
      <td><asp:FileUpload ID="FileUpload1" runat="server" /> <asp:Label ID="lblImageSize" runat="server" /></td></tr>
    <tr><td></td>
      <td><asp:CheckBox ID="chkShowOnMainPage" runat="server" Checked="true" Text="<%$ Resources:Resource, Admin_m_News_ShowOnMainPage %>" /></td></tr>
    <tr><td></td>
      <td><asp:Button ID="btnSave" runat="server" Text="<%$ Resources:Resource, Admin_m_News_Save %>" />
        <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" /></td></tr>
  </table>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name] FROM [Settings].[NewsCategory] ORDER BY [Name]" />
</asp:Content>
