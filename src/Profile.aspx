<%@ Page Title="Profile" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Profile.aspx.vb" Inherits="Dabke.Profile" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:Button ID="Button1" runat="server" Text="Edit my profile" PostBackUrl="~/EditProfile.aspx" />
    <asp:DetailsView ID="DetailsView1" runat="server" AutoGenerateRows="False" DataSourceID="SqlDataSource1" EmptyDataText="No such member.">
        <Fields>
            <asp:ImageField DataImageUrlField="UserPicture" DataImageUrlFormatString="~/pictures/{0}" HeaderText="Picture" />
            <asp:BoundField DataField="UserName" HeaderText="User name" />
            <asp:BoundField DataField="FirstName" HeaderText="First name" />
            <asp:BoundField DataField="LastName" HeaderText="Last name" />
            <asp:BoundField DataField="Gender" HeaderText="Gender" />
            <asp:BoundField DataField="DOB" HeaderText="Date of birth" />
            <asp:BoundField DataField="Description" HeaderText="About" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT * FROM [TBL_Profile] WHERE [UserName] = ?">
        <SelectParameters><asp:QueryStringParameter Name="UserName" QueryStringField="UserName" /></SelectParameters>
    </asp:SqlDataSource>
    <asp:Button ID="Btn_RequestFriendShip" runat="server" Text="Request friendship" />
    <asp:Label ID="LBL_Friendship" runat="server" />
    <h3>Friends</h3>
    <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource2">
        <LayoutTemplate><ul><asp:PlaceHolder ID="itemPlaceholder" runat="server" /></ul></LayoutTemplate>
        <ItemTemplate><li><asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl='<%# "~/Profile.aspx?UserName=" & Server.UrlEncode(Eval("Friend")) %>' Text='<%# Eval("Friend") %>' /></li></ItemTemplate>
        <EmptyDataTemplate>No friends yet.</EmptyDataTemplate>
    </asp:ListView>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT [ToUserName] AS Friend FROM [Friend_Request] WHERE [FromUserName] = ? AND [RequestApproved] = '1' UNION SELECT [FromUserName] FROM [Friend_Request] WHERE [ToUserName] = ? AND [RequestApproved] = '1'">
        <SelectParameters>
            <asp:QueryStringParameter Name="From" QueryStringField="UserName" />
            <asp:QueryStringParameter Name="To" QueryStringField="UserName" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
