<%@ Page Title="Edit profile" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="EditProfile.aspx.vb" Inherits="Dabke.EditProfile" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:Label ID="lbl_Message" runat="server" ForeColor="Red" Visible="false" />
    <table>
        <tr><td>First name</td><td><asp:TextBox ID="TB_FirstName" runat="server" /></td></tr>
        <tr><td>Last name</td><td><asp:TextBox ID="TB_LastName" runat="server" /></td></tr>
        <tr><td>Picture</td><td><asp:FileUpload ID="fup_RPicture" runat="server" /></td></tr>
        <tr><td>Gender</td><td><asp:RadioButtonList ID="RB_Gender" runat="server" RepeatDirection="Horizontal">
            <asp:ListItem>Male</asp:ListItem>
            <asp:ListItem>Female</asp:ListItem>
        </asp:RadioButtonList></td></tr>
        <tr><td>Date of birth</td><td><asp:TextBox ID="TB_DOB" runat="server" />
            <ajaxToolkit:CalendarExtender ID="AJAX_DOB" runat="server" TargetControlID="TB_DOB" /></td></tr>
        <tr><td>About you</td><td><asp:TextBox ID="TB_Description" runat="server" TextMode="MultiLine" Rows="4" Columns="40" /></td></tr>
    </table>
    <asp:Button ID="BT_Submit" runat="server" Text="Save" />
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
</asp:Content>
