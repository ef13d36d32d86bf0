<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_adev, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Copyright %>" /></h1>
  <p>The shop software and its parts belong to their authors; the trial edition is for evaluation only.</p>
</asp:Content>
