<%@ Page Title="Galleries" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Galleries.aspx.vb" Inherits="Dabke.Galleries" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1">
        <LayoutTemplate><div><asp:PlaceHolder ID="itemPlaceholder" runat="server" /></div></LayoutTemplate>
        <ItemTemplate>
            <div style="display:inline-block;margin:8px;text-align:center">
                <asp:Image ID="Image1" runat="server" ImageUrl='<%# "~/pictures/" & Eval("Dabka_Picture") %>' /><br />
                <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl='<%# "~/Dabka_Detail.aspx?ID=" & Eval("ID") %>' Text='<%# Eval("Dabka_Name") %>' />
            </div>
        </ItemTemplate>
    </asp:ListView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT [ID], [Dabka_Name], [Dabka_Picture] FROM [Dabka] ORDER BY [Dabka_Name]" />
</asp:Content>
