<%@ Page Title="Login" Language="vb" MasterPageFile="~/Site.Master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:Login ID="Login1" runat="server" />
    <a href="Register.aspx">Register</a>
</asp:Content>
