<%@ Page Language="C#" AutoEventWireup="false" Inherits="Bill2, 012_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
<title>Bill</title>
<script type="text/javascript">
// Writes a whole number of roubles in Russian words into the element with the given id.
function num2str(n, id) {
  var ones = ['', 'один', 'два', 'три', 'четыре', 'пять', 'шесть', 'семь', 'восемь', 'девять', 'десять', 'одиннадцать', 'двенадцать', 'тринадцать', 'четырнадцать', 'пятнадцать', 'шестнадцать', 'семнадцать', 'восемнадцать', 'девятнадцать'];
  var tens = ['', '', 'двадцать', 'тридцать', 'сорок', 'пятьдесят', 'шестьдесят', 'семьдесят', 'восемьдесят', 'девяносто'];
  var hundreds = ['', 'сто', 'двести', 'триста', 'четыреста', 'пятьсот', 'шестьсот', 'семьсот', 'восемьсот', 'девятьсот'];
  var groups = [['рубль', 'рубля', 'рублей'], ['тысяча', 'тысячи', 'тысяч'], ['миллион', 'миллиона', 'миллионов']];
  function form(k, f) { var t = k % 100, u = k % 10; return (t > 10 && t < 20) ? f[2] : (u == 1 ? f[0] : (u > 1 && u < 5 ? f[1] : f[2])); }
  n = parseInt(n, 10); var words = [], g = 0;
  if (n == 0) words.push('ноль рублей');
  while (n > 0 && g < 3) {
    var k = n % 1000, w = [];
    if (k > 0 || g == 0) {
      w.push(hundreds[Math.floor(k / 100)]);
      var t = k % 100;
      if (t < 20) w.push(g == 1 && t == 1 ? 'одна' : (g == 1 && t == 2 ? 'две' : ones[t]));
      else { var u = t % 10; w.push(tens[Math.floor(t / 10)], g == 1 && u == 1 ? 'одна' : (g == 1 && u == 2 ? 'две' : ones[u])); }
      w.push(form(k, groups[g]));
      words.unshift(w.filter(function (s) { return s; }).join(' '));
    }
    n = Math.floor(n / 1000); g++;
  }
  document.getElementById(id).innerHTML = words.join(' ');
}
</script>
</head>
<body>
<form id="form1" runat="server">
  <p>
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_CompanyName %>" />: <asp:Label ID="lblCompanyName" runat="server" /><br />
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_INN2 %>" />: <asp:Label ID="lblINN" runat="server" />
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_KPP2 %>" />: <asp:Label ID="lblKPP" runat="server" /><br />
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_CompanyAddress %>" />: <asp:Label ID="lblAddress" runat="server" /><br />
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_CompanyPhone %>" />: <asp:Label ID="lblPhone" runat="server" /><br />
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_CalcAccount %>" />: <asp:Label ID="lblRSchet" runat="server" /><br />
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_BankName %>" />: <asp:Label ID="lblBank" runat="server" /><br />
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_CorrAccount %>" />: <asp:Label ID="lblKSchet" runat="server" />
    <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill2_BIK %>" />: <asp:Label ID="lblBIK" runat="server" />
  </p>
  <h2>Invoice No <asp:Label ID="lblOrderID" runat="server" /> of <asp:Label ID="lblDateTime" runat="server" /></h2>
  <p>Payer: <asp:Label ID="lblBayerCompany" runat="server" />, INN <asp:Label ID="lblBayerINN" runat="server" />, <asp:Label ID="lblBayerAddress" runat="server" /></p>
  <p>
    Total: <asp:Label ID="lblTotalPrice" runat="server" /><br />
    VAT: <asp:Label ID="lblNDS" runat="server" /><br />
    <b>To pay: <asp:Label ID="lblTotalPriceToPay" runat="server" /></b><br />
    <span id="str"></span> <asp:Label ID="lblTotalKOP" runat="server" /><br />
    VAT: <span id="strNDS"></span> <asp:Label ID="lblKopNDS" runat="server" />
  </p>
</form>
</body>
</html>
