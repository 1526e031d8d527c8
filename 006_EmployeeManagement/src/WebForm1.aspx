<%@ Page Inherits="EmployeeManagement.WebForm1" AutoEventWireup="false" %>
<html>
<head><title>Employee</title></head>
<body>
<form id="Form1" method="post" runat="server">
<p><asp:Label id="Label6" runat="server" Font-Bold="True">Employee Details</asp:Label></p>
<table>
<tr><td><asp:Label id="Label1" runat="server">Employee ID</asp:Label></td><td><asp:TextBox id="txtEmpId" runat="server" /></td></tr>
<tr><td><asp:Label id="Label2" runat="server">Last Name</asp:Label></td><td><asp:TextBox id="txtLastName" runat="server" /></td></tr>
<tr><td><asp:Label id="Label3" runat="server">First Name</asp:Label></td><td><asp:TextBox id="txtFirstName" runat="server" /></td></tr>
<tr><td><asp:Label id="Label4" runat="server">Title</asp:Label></td><td><asp:TextBox id="txtTitle" runat="server" /></td></tr>
<tr><td><asp:Label id="Label5" runat="server">Hire Date</asp:Label></td><td><asp:TextBox id="txtHireDate" runat="server" /></td></tr>
</table>
<p><asp:Button id="cmdPrevious" runat="server" Text="Previous" /> <asp:Button id="cmdNext" runat="server" Text="Next" /></p>
</form>
</body>
</html>
