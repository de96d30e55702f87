<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="setexpirydate.aspx.vb" Inherits="admin_users_setexpirydate" %>
<%@ Register TagPrefix="telerik" Namespace="Telerik.Web.UI" Assembly="Telerik.Web.UI" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
  <title>Set Expiry Date</title>
  <asp:Literal ID="litHead" runat="server" />
  <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
    <script type="text/javascript">
      function CloseAndRebind() { window.location.href = "default.aspx"; }
    </script>
  </telerik:RadCodeBlock>
</head>
<body>
  <form id="form1" runat="server">
    <telerik:RadScriptManager ID="RadScriptManager1" runat="server" />
    <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" />
    <telerik:RadAjaxPanel ID="MainPanel" runat="server">
      <h1><asp:Image ID="Image2" runat="server" ImageUrl="~/images/blank.gif" /> Set Expiry Date for <%: Session("ForFirstName") %> <%: Session("ForSurname") %></h1>
      <telerik:RadCodeBlock ID="RadCodeBlock3" runat="server">
        <script type="text/javascript">
          function SaveChanges() { <%= ClientScript.GetPostBackEventReference(SaveChangesButton, "") %>; }
        </script>
      </telerik:RadCodeBlock>
      <p><asp:Image ID="Image1" runat="server" ImageUrl="~/images/blank.gif" /> Expires:</p>
      <asp:RadioButtonList ID="TimeBasedRadioList" runat="server" AutoPostBack="true">
        <asp:ListItem Value="Expires_Never">Never</asp:ListItem>
        <asp:ListItem Value="Expires_In">Expires in</asp:ListItem>
        <asp:ListItem Value="Expires_At" Selected="True">Expires at</asp:ListItem>
      </asp:RadioButtonList>
      <p>
        <asp:TextBox ID="TBA_Expires_In_Days" runat="server" Enabled="false" Text="0" /> days
        <asp:TextBox ID="TBA_Expires_In_Hours" runat="server" Enabled="false" Text="0" /> hours
        <asp:TextBox ID="TBA_Expires_In_Minutes" runat="server" Enabled="false" Text="0" /> minutes
      </p>
      <p>
        <asp:Label ID="Label8" runat="server" Text="Date" AssociatedControlID="TBA_Expires_At_Date" />
        <telerik:RadDatePicker ID="TBA_Expires_At_Date" runat="server" />
        <asp:Label ID="Label10" runat="server" Text="Time" AssociatedControlID="TBA_Expires_At_Time" />
        <telerik:RadTimePicker ID="TBA_Expires_At_Time" runat="server" />
      </p>
      <p>Then:</p>
      <asp:RadioButtonList ID="ExpiryDateRadioList" runat="server">
        <asp:ListItem Value="Disable" Selected="True">Disable the account</asp:ListItem>
        <asp:ListItem Value="Delete">Delete the account</asp:ListItem>
      </asp:RadioButtonList>
      <p>
        <asp:LinkButton ID="SaveButton" runat="server" Text="Save" OnClientClick="SaveChanges(); return false;" />
        <asp:LinkButton ID="SaveChangesButton" runat="server" Style="display: none" />
        <asp:LinkButton ID="CancelButton" runat="server" Text="Cancel" OnClientClick="window.location.href = 'default.aspx'; return false;" />
      </p>
    </telerik:RadAjaxPanel>
  </form>
</body>
</html>
