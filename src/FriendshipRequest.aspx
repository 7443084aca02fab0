<%@ Page Title="Friendship requests" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="FriendshipRequest.aspx.vb" Inherits="Dabke.FriendshipRequest" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h3>Pending requests</h3>
    <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataSourceID="SqlDataSource1" DataKeyNames="ID" EmptyDataText="No pending requests.">
        <Columns>
            <asp:BoundField DataField="FromUserName" HeaderText="From" />
            <asp:BoundField DataField="ToUserName" HeaderText="To" />
            <asp:ButtonField CommandName="Update" Text="Approve" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT [ID], [FromUserName], [ToUserName] FROM [Friend_Request] WHERE [RequestApproved] = '0'"
        UpdateCommand="UPDATE [Friend_Request] SET [RequestApproved] = '1' WHERE [ID] = ?">
        <UpdateParameters><asp:Parameter Name="ID" /></UpdateParameters>
    </asp:SqlDataSource>
    <h3>Approved requests</h3>
    <asp:GridView ID="GridView2" runat="server" EnableViewState="false" AutoGenerateColumns="False" DataSourceID="SqlDataSource2" EmptyDataText="No approved requests.">
        <Columns>
            <asp:BoundField DataField="FromUserName" HeaderText="From" />
            <asp:BoundField DataField="ToUserName" HeaderText="To" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT [FromUserName], [ToUserName] FROM [Friend_Request] WHERE [RequestApproved] = '1'" />
</asp:Content>
