<%@ Page Title="Dabka" Language="vb" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Dabka_Detail.aspx.vb" Inherits="Dabke.Dabka_Detail" %>
<asp:Content ID="Content1" ContentPlaceHolderID="MainContent" runat="server">
    <asp:Panel ID="Panel2" runat="server" Visible="false">
        <asp:Label ID="Label1" runat="server" Text="Sign in to comment, like, rate and tag this dabka." />
        <a href="Login.aspx">Login</a>
    </asp:Panel>
    <asp:DetailsView ID="DetailsView1" runat="server" AutoGenerateRows="False" DataSourceID="SqlDataSource2">
        <Fields>
            <asp:BoundField DataField="Dabka_Name" HeaderText="Dabka" />
            <asp:ImageField DataImageUrlField="Dabka_Picture" DataImageUrlFormatString="~/pictures/{0}" HeaderText="Picture" />
            <asp:BoundField DataField="Dabka_Country" HeaderText="Country" />
            <asp:BoundField DataField="Dabka_Ryhthm" HeaderText="Rhythm" />
            <asp:BoundField DataField="Added time" HeaderText="Added" />
            <asp:BoundField DataField="Added by" HeaderText="Added by" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT * FROM [Dabka] WHERE [ID] = ?">
        <SelectParameters><asp:QueryStringParameter Name="ID" QueryStringField="ID" /></SelectParameters>
    </asp:SqlDataSource>
    <h3>Comments</h3>
    <asp:Repeater ID="Repeater1" runat="server" DataSourceID="SqlDataSource1">
        <ItemTemplate>
            <div class="comment"><b><%# Eval("C_Title") %></b><p><%# Eval("C_Text") %></p><i><%# Eval("C_Writer") %>, <%# Eval("C_Date") %></i></div>
        </ItemTemplate>
    </asp:Repeater>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
        SelectCommand="SELECT * FROM [Dabka_Comments] WHERE [Dabka_fkID] = ? ORDER BY [C_ID]">
        <SelectParameters><asp:QueryStringParameter Name="ID" QueryStringField="ID" /></SelectParameters>
    </asp:SqlDataSource>
    <asp:Panel ID="Panel1" runat="server">
        <asp:Image ID="img_Like" runat="server" ImageUrl="~/images/like.png" AlternateText="You like this dabka" />
        <asp:Button ID="Btn_like" runat="server" Text="Like" />
        <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
        <h3>Rate</h3>
        <ajaxToolkit:Rating ID="Rating1" runat="server" MaxRating="5" />
        <asp:Button ID="btn_Rate" runat="server" Text="Rate" />
        <asp:Label ID="lbl_Rating" runat="server" />
        <h3>Tags</h3>
        <asp:CheckBoxList ID="CheckBoxList1" runat="server" DataSourceID="TagsDataSource" DataTextField="Tag_Name" DataValueField="Tag_ID" RepeatDirection="Horizontal" />
        New tags (comma-separated): <asp:TextBox ID="TextBox1" runat="server" />
        <asp:SqlDataSource ID="TagsDataSource" runat="server" ConnectionString="<%$ ConnectionStrings:ConnectionString %>" ProviderName="<%$ ConnectionStrings:ConnectionString.ProviderName %>"
            SelectCommand="SELECT [Tag_ID], [Tag_Name] FROM [Tags] ORDER BY [Tag_Name]" />
        <asp:Button ID="Tag" runat="server" Text="Tag" />
        <asp:Label ID="lbl_Tag" runat="server" />
        <h3>Comment</h3>
        Title: <asp:TextBox ID="TB_Title" runat="server" /><br />
        <asp:TextBox ID="TB_Text" runat="server" TextMode="MultiLine" Rows="4" Columns="50" /><br />
        <asp:Button ID="btn_Submit" runat="server" Text="Submit" />
    </asp:Panel>
</asp:Content>
