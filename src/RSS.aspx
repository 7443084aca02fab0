<%@ Page Language="vb" ContentType="text/xml" AutoEventWireup="false" CodeBehind="RSS.aspx.vb" Inherits="Dabke.RSS" %><?xml version="1.0" encoding="utf-8"?>
<rss version="2.0">
<channel>
    <title>Dabke</title>
    <link><%= FormatForXML(Request.Url.GetLeftPart(UriPartial.Authority) & "/Default.aspx") %></link>
    <description>The newest dabkas</description>
    <asp:Repeater ID="rptRSS" runat="server" DataSourceID="SqlDataSource1">
        <ItemTemplate>
    <item>
        <title><%# FormatForXML(Eval("Dabka_Name")) %></title>
        <link><%# FormatForXML(Request.Url.GetLeftPart(UriPartial.Authority) & "/Dabka_Detail.aspx?ID=" & Eval("ID")) %></link>
        <description><%# FormatForXML(Eval("Dabka_Name") & ", a " & Eval("Dabka_Ryhthm") & " dabka from " & Eval("Dabka_Country")) %></description>
    </item>
        </ItemTemplate>
    </asp:Repeater>
</channel>
</rss>
<asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
    SelectCommand="SELECT [ID], [Dabka_Name], [Dabka_Country], [Dabka_Ryhthm] FROM [Dabka] ORDER BY [Added time] DESC" />
