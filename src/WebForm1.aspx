<%@ Page AutoEventWireup="false" Inherits="vbSatelliteSnippet.WebForm1" %>
<html>
<body>
  <form runat="server">
    <h1 id="head1" runat="server"></h1>
    <p id="p1" runat="server"></p>
    <span id="sp1" runat="server"></span>
    <asp:TextBox id="txtCurrency" runat="server" />
    <asp:Button id="butOK" runat="server" />
    <input id="butCancel" type="button" runat="server" />
    <span id="sp2" runat="server"></span>
    <asp:Label id="lblCurrency" runat="server" />
  </form>
</body>
</html>
