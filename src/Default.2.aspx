<%@ Page Title="Learn dabka" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Default.2.aspx.vb" Inherits="Dabke.learn" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataSourceID="DabkaDataSource">
        <Columns>
            <asp:HyperLinkField DataTextField="Dabka_Name" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="Dabka_Detail.aspx?ID={0}" HeaderText="Dabka" />
            <asp:BoundField DataField="Dabka_Ryhthm" HeaderText="Rhythm" />
            <asp:BoundField DataField="Dabka_Country" HeaderText="Country" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="DabkaDataSource" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT [ID], [Dabka_Name], [Dabka_Ryhthm], [Dabka_Country] FROM [Dabka] ORDER BY [Dabka_Name]" />
</asp:Content>
