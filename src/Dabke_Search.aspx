<%@ Page Title="Search" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Dabke_Search.aspx.vb" Inherits="Dabke.Dabke_Search" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:TextBox ID="TB_Search" runat="server" />
    <asp:Button ID="Btn_Search" runat="server" Text="Search" />
    <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataSourceID="SqlDataSource1" EmptyDataText="No dabka found.">
        <Columns>
            <asp:HyperLinkField DataTextField="Dabka_Name" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="Dabka_Detail.aspx?ID={0}" HeaderText="Dabka" />
            <asp:BoundField DataField="Dabka_Ryhthm" HeaderText="Rhythm" />
            <asp:BoundField DataField="Dabka_Country" HeaderText="Country" />
            <asp:BoundField DataField="Added by" HeaderText="Added by" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" EnableViewState="false" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>" />
</asp:Content>
