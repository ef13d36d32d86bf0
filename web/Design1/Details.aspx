<%@ Page Language="C#" AutoEventWireup="false" Inherits="Details, 004_part" MasterPageFile="MasterPage.master" %>
<%@ Register Src="~/UserControls/SiteNavigation.ascx" TagName="SiteNavigation" TagPrefix="uc1" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<%@ Register Assembly="FredCK.FCKeditorV2" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>
<%@ Register Assembly="dotNetFreak.WebControls" Namespace="dotNetFreak.WebControls" TagPrefix="dnf" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <script type="text/javascript">
    function open_printable_version(url) { window.open(url, 'print', 'width=700,height=600,scrollbars=yes'); }
    function popImage(url, title) { window.open(url, title, 'width=800,height=600,scrollbars=yes'); }
    function OnTextChangeTxtValidate(id) { var t = document.getElementById(id); t.value = t.value.replace(/[^0-9]/g, ''); }
  </script>
  <asp:Label ID="lblerror" runat="server" CssClass="Error" Visible="false" />
  <div class="Navigation"><uc1:SiteNavigation ID="SiteNavigation1" runat="server" /></div>
  <asp:Label ID="lblProductName" runat="server" CssClass="PageName" />
  <asp:MultiView ID="MultiViewDetails" runat="server" ActiveViewIndex="0">
    <asp:View ID="ViewMainInfo" runat="server">
      <table>
        <tr>
          <td style="vertical-align: top">
            <asp:Panel ID="pnlMidPic" runat="server">
              <asp:UpdatePanel ID="UpdatePanelImage" runat="server">
                <ContentTemplate>
                  <asp:ImageButton ID="imgMiddle" runat="server" AlternateText="" /><br />
                  <asp:DataList ID="DataListPhotos" runat="server" EnableViewState="false" RepeatColumns="4" RepeatDirection="Horizontal" Visible="false" OnItemCommand="DataListPhotos_ItemCommand">
                    <ItemTemplate>
                      <asp:ImageButton ID="imgSmall" runat="server" CommandName="ChangeImage" CommandArgument='<%# Eval("ID") %>' ImageUrl='<%# Session["ClientIMGpath"] + "products_pictures/" + Eval("ID") + "_xsmall.jpg" %>' AlternateText='<%# Eval("Description") %>' ToolTip='<%# Eval("Description") %>' />
                    </ItemTemplate>
                  </asp:DataList>
                </ContentTemplate>
              </asp:UpdatePanel>
              <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanelImage">
                <ProgressTemplate>Loading...</ProgressTemplate>
              </asp:UpdateProgress>
            </asp:Panel>
            <asp:Panel ID="pnlRelatedProducts" runat="server" Visible="false">
              <asp:Label ID="Label6" runat="server" CssClass="BoxHead" Text="Related products" />
              <asp:DataList ID="DataListRelatedProducts" runat="server">
                <ItemTemplate><a href='Details.aspx?ProductID=<%# Eval("ID") %>'><%# Eval("Name") %></a> <span class="Price"><%# Eval("Price") %></span></ItemTemplate>
              </asp:DataList>
            </asp:Panel>
          </td>
          <td style="vertical-align: top">
            <asp:Panel ID="pnlRatio" runat="server">
              <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                <ContentTemplate>
                  <asp:Label ID="lblProductRatioHead" runat="server" Text="<%$ Resources:Resource, Client_Search_Rating %>" />:
                  <ajaxToolkit:Rating ID="ThaiRating" runat="server" MaxRating="5" OnChanged="ThaiRating_Changed" />
                  <asp:Label ID="lblSummRating" runat="server" />
                  <asp:Label ID="lblRatingInfo" runat="server" Visible="false" />
                </ContentTemplate>
              </asp:UpdatePanel>
            </asp:Panel>
            <asp:Panel ID="pnlDescription" runat="server">
              <asp:Label ID="Label7" runat="server" CssClass="BoxHead" Text="Description" /><br />
              <asp:Label ID="lblDescription" runat="server" />
            </asp:Panel>
            <asp:Panel ID="pnlProperties" runat="server">
              <asp:DataList ID="DataListProperties" runat="server">
                <ItemTemplate><b><%# Eval("Name") %>:</b> <%# Eval("Value") %></ItemTemplate>
              </asp:DataList>
            </asp:Panel>
            <asp:Panel ID="pnlAmount" runat="server" Visible="false">
              <asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Client_Search_Availability %>" />:
              <asp:Label ID="lblAvailiableAmount" runat="server" />
            </asp:Panel>
            <asp:Panel ID="pnlNormalPrice" runat="server">
              <asp:Localize ID="LocalizeCost" runat="server" Text="<%$ Resources:Resource, Client_Search_Cost %>" />:
              <asp:Label ID="lblPrice" runat="server" CssClass="Price" />
              <asp:Label ID="lblCurCurrency" runat="server" CssClass="Price" />
            </asp:Panel>
            <asp:Panel ID="pnlPriceWithDiscount" runat="server" Visible="false">
              <asp:Localize ID="LocalizeCost2" runat="server" Text="<%$ Resources:Resource, Client_Search_Cost %>" />:
              <asp:Label ID="lblOldPrice" runat="server" CssClass="OldPrice" />
              <asp:Label ID="lblPriceWithDiscount" runat="server" CssClass="Price" />
              <asp:Label ID="lblCurCurrencyWithDiscount" runat="server" CssClass="Price" />
              <asp:Label ID="lblDiscount" runat="server" CssClass="Error" />
            </asp:Panel>
            <asp:UpdatePanel ID="UpdatePanel2" runat="server">
              <ContentTemplate>
                <asp:Panel ID="pnlTxtAmount" runat="server" Visible="false">
                  <asp:Label ID="Label5" runat="server" Text="Amount" />:
                  <asp:TextBox ID="txtAmount" runat="server" Text="1" Columns="4" MaxLength="4" />
                  <ajaxToolkit:FilteredTextBoxExtender ID="FilteredTextBoxExtender1" runat="server" TargetControlID="txtAmount" />
                </asp:Panel>
                <asp:ImageButton ID="imgbtnAddToBasket" runat="server" ImageUrl="images/basket.png" AlternateText="+" OnClick="imgbtnAddToBasket_Click" />
                <asp:LinkButton ID="btnAddToBasket" runat="server" Text="<%$ Resources:Resource, Client_Search_Add %>" Visible="false" OnClick="btnAddToBasket_Click" />
              </ContentTemplate>
            </asp:UpdatePanel>
            <p>
              <asp:ImageButton ID="ImageButtonDicuss" runat="server" ImageUrl="images/discuss.png" AlternateText="" OnClick="ImageButtonDicuss_Click" />
              <asp:LinkButton ID="LinkButtonDicuss" runat="server" Text="Discuss" OnClick="LinkButtonDicuss_Click" /><br />
              <asp:ImageButton ID="btnPrintVersion" runat="server" ImageUrl="images/print.png" AlternateText="" />
              <asp:LinkButton ID="llbPrint" runat="server" Text="Printable version" /><br />
              <asp:ImageButton ID="ImageButtonQuestion" runat="server" ImageUrl="images/question.png" AlternateText="" OnClick="ImageButtonQuestion_Click" />
              <asp:LinkButton ID="LinkButtonQuestion" runat="server" Text="Ask a question" OnClick="LinkButtonQuestion_Click" />
            </p>
            <asp:UpdateProgress ID="UpdateProgress2" runat="server" AssociatedUpdatePanelID="UpdatePanel2">
              <ProgressTemplate>Loading...</ProgressTemplate>
            </asp:UpdateProgress>
            <asp:UpdatePanel ID="UpdatePanelAddProduct" runat="server">
              <ContentTemplate>
                <asp:Panel ID="pnlProductAdded" runat="server" Visible="false">
                  <asp:Label ID="Label9" runat="server" Text="The product is in your basket." />
                  <asp:Literal ID="Literal7" runat="server" Text=" " />
                  <asp:LinkButton ID="LinkButton2" runat="server" Text="<%$ Resources:Resource, Client_MasterPage_ViewBasket %>" />
                </asp:Panel>
              </ContentTemplate>
            </asp:UpdatePanel>
          </td>
        </tr>
      </table>
      <asp:Panel ID="pnlRelatedProducts2" runat="server" Visible="false">
        <span class="BoxHead"><asp:Literal ID="Literal9" runat="server" Text="Related products" /></span>
        <asp:DataList ID="DataListRelatedProducts2" runat="server">
          <ItemTemplate><a href='Details.aspx?ProductID=<%# Eval("ID") %>'><%# Eval("Name") %></a> <span class="Price"><%# Eval("Price") %></span></ItemTemplate>
        </asp:DataList>
      </asp:Panel>
    </asp:View>
    <asp:View ID="ViewForum" runat="server">
      <asp:LinkButton ID="LinkButton3" runat="server" Text="<%$ Resources:Resource, Client_Search_Back %>" OnClick="LinkButton3_Click" /><br />
      <asp:Label ID="lblProductForumHead" runat="server" CssClass="BoxHead" Text="Discussion" />
      <span id="spanNoComments" runat="server" visible="false">No comments yet.</span>
      <asp:DataList ID="DataList1" runat="server" DataSourceID="SqlDataSourceForum">
        <ItemTemplate>
          <b><%# Eval("UserName") %></b> <%# Eval("AddDate") %><br />
          <%# Eval("Text") %>
          <asp:LinkButton ID="lbtnDelete" runat="server" Text="x" CommandName="DeletePOST" CommandArgument='<%# Eval("ID") %>' Visible='<%# (string)Session["IsAdmin"] == "True" %>' />
        </ItemTemplate>
      </asp:DataList>
      <asp:SqlDataSource ID="SqlDataSourceForum" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [ID], [UserName], [Text], [AddDate] FROM [Catalog].[ProductDiscussion] WHERE [ProductID] = @ProductID ORDER BY [AddDate]">
        <SelectParameters>
          <asp:QueryStringParameter Name="ProductID" QueryStringField="ProductID" Type="String" />
        </SelectParameters>
      </asp:SqlDataSource>
      <asp:UpdatePanel ID="UpdatePanelForum" runat="server">
        <ContentTemplate>
          <asp:Panel ID="pnlForum" runat="server">
            <asp:Label ID="lblAddPostHead" runat="server" CssClass="BoxHead" Text="Add a comment" />
            <asp:UpdateProgress ID="UpdateProgress4" runat="server" AssociatedUpdatePanelID="UpdatePanelForum">
              <ProgressTemplate>Loading...</ProgressTemplate>
            </asp:UpdateProgress>
            <br />Name:<br />
            <asp:TextBox ID="txtPOSTName" runat="server" Columns="40" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtPOSTName" ErrorMessage="*" ValidationGroup="post" />
            <br />Text:<br />
            <asp:TextBox ID="txtPOSTText" runat="server" TextMode="MultiLine" Rows="6" Columns="60" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator5" runat="server" ControlToValidate="txtPOSTText" ErrorMessage="*" ValidationGroup="post" />
            <br />Code: <dnf:FormShield ID="ValidShield1" runat="server" />
            <asp:TextBox ID="txtValid1" runat="server" Columns="8" />
            <asp:Label ID="LabelValid_ask" runat="server" CssClass="Error" Text="Wrong code" Visible="false" /><br />
            <asp:Button ID="btnPOSTSend" runat="server" Text="Send" ValidationGroup="post" />
            <asp:Button ID="btnPOSTClear" runat="server" Text="Clear" CausesValidation="false" />
          </asp:Panel>
        </ContentTemplate>
      </asp:UpdatePanel>
    </asp:View>
    <asp:View ID="ViewQuestion" runat="server">
      <asp:LinkButton ID="LinkButton4" runat="server" Text="<%$ Resources:Resource, Client_Search_Back %>" OnClick="LinkButton4_Click" /><br />
      <asp:UpdateProgress ID="UpdateProgress3" runat="server" AssociatedUpdatePanelID="upQuestion">
        <ProgressTemplate>Loading...</ProgressTemplate>
      </asp:UpdateProgress>
      <asp:UpdatePanel ID="upQuestion" runat="server">
        <ContentTemplate>
          <asp:MultiView ID="mvQuestion" runat="server" ActiveViewIndex="0">
            <asp:View ID="ViewAsk" runat="server">
              Name:<br />
              <asp:TextBox ID="txtQuesName" runat="server" Columns="40" />
              <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtQuesName" ErrorMessage="*" ValidationGroup="question" />
              <br />E-mail:<br />
              <asp:TextBox ID="txtQuesEmail" runat="server" Columns="40" />
              <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtQuesEmail" ErrorMessage="*" ValidationGroup="question" />
              <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtQuesEmail" ErrorMessage="Wrong e-mail" ValidationGroup="question"
                ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" />
              <br />Question:<br />
              <FCKeditorV2:FCKeditor ID="txtQuesText" runat="server" Width="400px" Height="150px" />
              <asp:RequiredFieldValidator ID="RequiredFieldValidator6" runat="server" ControlToValidate="txtQuesText" ErrorMessage="*" ValidationGroup="question" />
              <br />Code: <dnf:FormShield ID="ValidShield_Question" runat="server" />
              <asp:TextBox ID="txtValid_question" runat="server" Columns="8" />
              <asp:Label ID="LabelValid_question" runat="server" CssClass="Error" Text="Wrong code" Visible="false" /><br />
              <asp:Button ID="Button1" runat="server" Text="Send" ValidationGroup="question" OnClick="Button1_Click" />
              <asp:Button ID="Button2" runat="server" Text="Clear" CausesValidation="false" />
            </asp:View>
            <asp:View ID="ViewTransverIsOK" runat="server">
              <asp:Label ID="Label18" runat="server" CssClass="BoxHead" Text="Thank you." /><br />
              <asp:Label ID="Label16" runat="server" Text="Your question has been sent to the shop." />
            </asp:View>
            <asp:View ID="ViewTransverFaild" runat="server">
              <asp:Label ID="Label17" runat="server" CssClass="BoxHead Error" Text="Sorry." /><br />
              <asp:Label ID="Label19" runat="server" Text="Your question could not be sent." />
            </asp:View>
          </asp:MultiView>
        </ContentTemplate>
      </asp:UpdatePanel>
    </asp:View>
  </asp:MultiView>
</asp:Content>
