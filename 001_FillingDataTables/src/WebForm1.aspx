<%@ Page Language="C#" AutoEventWireup="false" Inherits="FillingDataTables.WebForm1" %>
<html>
<head><title>WebForm1</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:Label id="lblMessage" runat="server" />
<h3>Separate queries with subqueries</h3>
<asp:DataGrid id="grdCustomer1" runat="server" />
<asp:DataGrid id="grdOrder1" runat="server" />
<asp:DataGrid id="grdOrderDetail1" runat="server" />
<h3>Single query</h3>
<asp:DataGrid id="grdCustomer2" runat="server" />
<asp:DataGrid id="grdOrder2" runat="server" />
<asp:DataGrid id="grdOrderDetail2" runat="server" />
<h3>Separate queries using joins</h3>
<asp:DataGrid id="grdCustomer3" runat="server" />
<asp:DataGrid id="grdOrder3" runat="server" />
<asp:DataGrid id="grdOrderDetail3" runat="server" />
</form>
</body>
</html>
