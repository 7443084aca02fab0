<%@ Page Title="Dabkas by tag" Language="vb" MasterPageFile="~/Site.Master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    Tag: <asp:DropDownList ID="DropDownList1" runat="server" AutoPostBack="True" DataSourceID="TagsDataSource" DataTextField="Tag_Name" DataValueField="Tag_ID" />
    <asp:SqlDataSource ID="TagsDataSource" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT [Tag_ID], [Tag_Name] FROM [Tags] ORDER BY [Tag_Name]" />
    <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataSourceID="SqlDataSource1" EmptyDataText="No dabka carries this tag yet.">
        <Columns>
            <asp:TemplateField HeaderText="Dabka"><ItemTemplate><a href="Dabka_Detail.aspx?ID=<%# Eval("ID") %>"><%# Eval("Dabka_Name") %></a></ItemTemplate></asp:TemplateField>
            <asp:TemplateField HeaderText="Country"><ItemTemplate><%# Eval("Dabka_Country") %></ItemTemplate></asp:TemplateField>
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT DISTINCT d.[ID], d.[Dabka_Name], d.[Dabka_Country] FROM [Dabka] d INNER JOIN [DabkaTags] t ON t.[Dabka_fkID] = d.[ID] WHERE t.[Tags_fkID] = ?">
        <SelectParameters><asp:ControlParameter Name="Tag" ControlID="DropDownList1" PropertyName="SelectedValue" /></SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
