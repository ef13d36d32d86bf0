<%@ Control Language="C#" AutoEventWireup="false" Inherits="UserControls_SiteNavigation, 012_part" %>
