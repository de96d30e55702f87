<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="default.aspx.vb" Inherits="admin_users_default" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <title>Users</title>
  <asp:Literal ID="litHead" runat="server" />
</head>
<body>
  <form id="form1" runat="server">
    <h1>Users</h1>
    <asp:GridView ID="UsersGrid" runat="server" AutoGenerateColumns="false" DataKeyNames="UserID,FirstName,Surname,ExpiryDate,ExpiryType">
      <Columns>
        <asp:BoundField DataField="FirstName" HeaderText="First Name" />
        <asp:BoundField DataField="Surname" HeaderText="Surname" />
        <asp:BoundField DataField="UserName" HeaderText="User Name" />
        <asp:BoundField DataField="ExpiryDate" HeaderText="Expiry Date" />
        <asp:BoundField DataField="ExpiryType" HeaderText="Expiry Type" />
        <asp:ButtonField CommandName="SetExpiryDate" Text="Set Expiry Date" />
      </Columns>
    </asp:GridView>
  </form>
</body>
</html>
