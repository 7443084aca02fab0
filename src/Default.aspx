<%@ Page Title="Home" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Default.aspx.vb" Inherits="Dabke._Default" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <h2><asp:Label ID="Label1" runat="server" Text="Welcome to Dabke!!" /></h2>
    <asp:Image ID="Image1" runat="server" ImageUrl="~/images/header1.png" AlternateText="Dabke" />
    <asp:Image ID="Image2" runat="server" ImageUrl="~/images/header2.png" AlternateText="Dabke" />
    <h3>Newest dabkas</h3>
    <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataSourceID="SqlDataSource1">
        <Columns>
            <asp:HyperLinkField DataTextField="Dabka_Name" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="Dabka_Detail.aspx?ID={0}" HeaderText="Dabka" />
            <asp:BoundField DataField="Dabka_Country" HeaderText="Country" />
            <asp:BoundField DataField="Added time" HeaderText="Added" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT [ID], [Dabka_Name], [Dabka_Country], [Added time] FROM [Dabka] ORDER BY [Added time] DESC" />
    <h3>Top rated dabkas</h3>
    <asp:GridView ID="GridView2" runat="server" AutoGenerateColumns="False" DataSourceID="SqlDataSource2">
        <Columns>
            <asp:HyperLinkField DataTextField="Dabka_Name" DataNavigateUrlFields="ID" DataNavigateUrlFormatString="Dabka_Detail.aspx?ID={0}" HeaderText="Dabka" />
            <asp:BoundField DataField="Rate" HeaderText="Rate" DataFormatString="{0:0.0}" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT d.[ID], d.[Dabka_Name], AVG(r.[Rate]) AS Rate FROM [Dabka] d INNER JOIN [Dabka_Rating] r ON r.[Dabka_fkID] = d.[ID] GROUP BY d.[ID], d.[Dabka_Name] ORDER BY AVG(r.[Rate]) DESC" />
</asp:Content>
