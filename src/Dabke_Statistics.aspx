<%@ Page Title="Statistics" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Dabke_Statistics.aspx.vb" Inherits="Dabke.Dabke_Statistics" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:Chart ID="Chart1" runat="server" DataSourceID="SqlDataSource1">
        <Series><asp:Series Name="Views per dabka" XValueMember="Label" YValueMembers="Amount" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT d.[Dabka_Name] AS Label, COUNT(*) AS Amount FROM [DabkaViewed] v INNER JOIN [Dabka] d ON d.[ID] = v.[Dabka_fkID] GROUP BY d.[Dabka_Name]" />
    <asp:Chart ID="Chart2" runat="server" DataSourceID="SqlDataSource2">
        <Series><asp:Series Name="Likes per dabka" XValueMember="Label" YValueMembers="Amount" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT d.[Dabka_Name] AS Label, COUNT(*) AS Amount FROM [Dabka_Likes] l INNER JOIN [Dabka] d ON d.[ID] = l.[Dabka_fkID] GROUP BY d.[Dabka_Name]" />
    <asp:Chart ID="Chart3" runat="server" DataSourceID="SqlDataSource3">
        <Series><asp:Series Name="Average rate per dabka" XValueMember="Label" YValueMembers="Amount" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT d.[Dabka_Name] AS Label, AVG(r.[Rate]) AS Amount FROM [Dabka_Rating] r INNER JOIN [Dabka] d ON d.[ID] = r.[Dabka_fkID] GROUP BY d.[Dabka_Name]" />
    <asp:Chart ID="Chart4" runat="server" DataSourceID="SqlDataSource4">
        <Series><asp:Series Name="Searches per phrase" XValueMember="Label" YValueMembers="Amount" /></Series>
        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
    </asp:Chart>
    <asp:SqlDataSource ID="SqlDataSource4" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT [S_Phrase] AS Label, COUNT(*) AS Amount FROM [SearchPhrases] GROUP BY [S_Phrase]" />
</asp:Content>
