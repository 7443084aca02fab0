Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.OleDb


''' <summary>
''' Searches dabka records by a phrase taken from the S query-string value and logs each phrase
''' searched.
''' </summary>
Public Class Dabke_Search
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' populating sqldatasource for search
        SqlDataSource1.SelectCommand = "SELECT [ID], [Dabka_Name], [Dabka_Picture], [Dabka_Country], [Added time], [Added by], [Dabka_Ryhthm] FROM [Dabka] WHERE  ( [Dabka_Country] like ? ) OR  ( [Dabka_Ryhthm] like ? ) OR  ( [Dabka_Name] like ? ) OR  ( [Added by] like ? )  "
        SqlDataSource1.SelectParameters.Clear()
        For n As Integer = 1 To 4
            ' For example, S=debka gives "%debka%", which matches that text anywhere in country,
            ' rhythm, name or adder. A missing S gives "%%", which matches every non-null value.
            SqlDataSource1.SelectParameters.Add("S" & n, "%" & Request.QueryString("S") & "%")
        Next
        ' The grid is rebound on every request, postbacks included, so it always reflects the
        ' current query string.
        GridView1.DataBind()

        'insert search phrase in table, once per search (a postback only redirects)
        If IsPostBack Then Return
        Dim Un As String

        If User.Identity.Name <> "" Then
            Un = User.Identity.Name
        Else
            ' Signed-out searches are logged under this fixed name.
            Un = "Anonymouse"

        End If

        Dim sqlQuery As String = "INSERT INTO SearchPhrases (S_Phrase, UserName) VALUES (@f1,@f2)"
        Dim oleDbConn As OleDbConnection = New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Dim cmdIns As OleDbCommand = New OleDbCommand(sqlQuery, oleDbConn)

        ' When S is absent, an empty string is stored instead of a null.
        cmdIns.Parameters.AddWithValue("@f1", If(Request.QueryString("S"), ""))
        cmdIns.Parameters.AddWithValue("@f2", Un)
        ' Insert the params in table

        oleDbConn.Open()
        ' The Finally block releases the connection even if the insert throws.
        Try
            cmdIns.ExecuteNonQuery()
        Finally
            oleDbConn.Close()
            cmdIns.Dispose()
            oleDbConn.Dispose()
        End Try
    End Sub

    Protected Sub Btn_Search_Click(sender As Object, e As EventArgs) Handles Btn_Search.Click

        ' The search button never searches directly. It redirects to a GET with the URL-encoded
        ' phrase, so Page_Load runs again with IsPostBack False, filters the grid and logs the
        ' phrase once.
        Response.Redirect("~/Dabke_Search.aspx?S=" & Server.UrlEncode(TB_Search.Text))

    End Sub
End Class
