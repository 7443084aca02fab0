Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.OleDb

''' <summary>
''' Shows one dabka record, chosen by the ID query-string value, and lets the user comment on it,
''' tag it, rate it and like it. Every handler opens its own connection from the "ConnectionString"
''' entry and reads the same ID from the query string.
''' </summary>
Public Class Dabka_Detail
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request, postbacks included. The title is only written when IsPostBack is
    ''' False, so text the user typed into TB_Title is kept when a button posts back.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' populate dabka's name in the title textbox (rather than ID, more user friendly)

        If User.Identity.Name = "" Then
            ' An anonymous request has an empty identity name. For it, Panel1 is hidden and Panel2
            ' is shown, but the queries below still run.
            Panel1.Visible = False
            Panel2.Visible = True
        End If

        Dim oleDbConn As OleDbConnection
        oleDbConn = New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)


        Try
            oleDbConn.Open()


            ' If no Dabka row matches the ID, Read returns False and GetValue throws. The Catch
            ' then leaves the title empty instead of failing the page.
            Dim cmdName As New OleDbCommand("SELECT Dabka_Name FROM Dabka Where ID=@F1", oleDbConn)
            cmdName.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
            Dim nameReader As OleDbDataReader = cmdName.ExecuteReader
            nameReader.Read()
            ' For example, a dabka named "Tayyara" gives the title "Re : Tayyara".
            If Not IsPostBack Then TB_Title.Text = "Re : " & nameReader.GetValue(0)
        Catch ex As Exception
            If Not IsPostBack Then TB_Title.Text = ""

        End Try
        ' Likes btn sec
        Try

            ' Selects the literal 'OK' only when this user already has a like row for this dabka.
            ' When there is no row, Read returns False and GetValue throws, which lands in the
            ' Catch and shows the like button.
            Dim cmdLike As New OleDbCommand("SELECT 'OK' FROM Dabka_Likes Where Dabka_fkID=@f1 and Username = @f2", oleDbConn)
            cmdLike.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
            cmdLike.Parameters.AddWithValue("@f2", User.Identity.Name)
            ' The connection is opened again here when the first block failed before it could
            ' open.
            If oleDbConn.State <> ConnectionState.Open Then oleDbConn.Open()
            Dim likeReader As OleDbDataReader = cmdLike.ExecuteReader
            likeReader.Read()

            ' A returned 'OK' swaps the button for the liked image, so the same user cannot like
            ' twice from this page.
            If likeReader.GetValue(0) <> "" Then

                img_Like.Visible = True
                Btn_like.Visible = False

            End If

        Catch ex As Exception
            ' Any failure in this block, including the no-row case, falls back to showing the like
            ' button.
            img_Like.Visible = False
            Btn_like.Visible = True


        End Try




        'View sec
        If User.Identity.Name <> "" And Not IsPostBack Then

            ' Records one view row per first load for signed-in users, stamped with the database's
            ' Now(). Errors are swallowed so a failed insert never breaks the page.
            Try
                Dim sqlQuery As String = "INSERT INTO DabkaViewed(Dabka_fkID, UserName, view_date) VALUES(@f1,@f2,Now())"
                Dim cmdIns As New OleDbCommand(sqlQuery, oleDbConn)
                cmdIns.CommandType = CommandType.Text

                cmdIns.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
                cmdIns.Parameters.AddWithValue("@f2", User.Identity.Name)

                cmdIns.ExecuteNonQuery()

            Catch ex As Exception

            End Try

        End If

        ' Every block above catches its own exceptions, so this close is reached on every path.
        oleDbConn.Close()
        oleDbConn.Dispose()

    End Sub

    ''' <summary>
    ''' Does nothing when the ID is missing or empty. Otherwise it stores the comment with the
    ''' current user as writer and the database time as date.
    ''' </summary>
    Protected Sub btn_Submit_Click(sender As Object, e As EventArgs) Handles btn_Submit.Click

        If Request.QueryString("ID") <> "" Then

            ' insert comment row
            Dim sqlQuery As String = "INSERT INTO Dabka_Comments (C_Title, C_Text, C_Writer, C_Date, Dabka_fkID) VALUES (@f1,@f2,@f3,NOW(),@f5)"
            Dim oleDbConn As OleDbConnection = New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Dim cmdIns As OleDbCommand = New OleDbCommand(sqlQuery, oleDbConn)


            cmdIns.Parameters.AddWithValue("@f1", TB_Title.Text)
            cmdIns.Parameters.AddWithValue("@f2", TB_Text.Text)
            cmdIns.Parameters.AddWithValue("@f3", User.Identity.Name)
            ' OleDb binds parameters by position, not by name. The fourth added value fills the
            ' fourth placeholder, whatever the name "@f5" suggests.
            cmdIns.Parameters.AddWithValue("@f5", Request.QueryString("ID"))
            ' Insert the params in table

            oleDbConn.Open()

            cmdIns.ExecuteNonQuery()

            oleDbConn.Close()
            cmdIns.Dispose()
            oleDbConn.Dispose()

            ' Redirecting turns the reload into a fresh GET. Page_Load then sees IsPostBack as
            ' False and resets the title, and a browser refresh does not repost the comment.
            Response.Redirect("Dabka_Detail.aspx?ID=" & Request.QueryString("ID"))
        End If
    End Sub

    ''' <summary>
    ''' Works in two phases on one open connection. First, every checked CheckBoxList1 item is
    ''' linked to this dabka by its value. Then each comma-separated word in TextBox1 is looked up,
    ''' created in Tags if absent, and linked the same way.
    ''' </summary>
    Protected Sub Tag_Click(sender As Object, e As EventArgs) Handles Tag.Click

        Dim oleDbConn = New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)

        Dim sqlQuery As String = "INSERT INTO DabkaTags(Dabka_fkID, Tags_fkID) VALUES (@f1,@f2)"

        oleDbConn.Open()

        For Each li As ListItem In CheckBoxList1.Items
            If li.Selected = True Then

                Dim cmdIns As OleDbCommand = New OleDbCommand(sqlQuery, oleDbConn)

                cmdIns.CommandType = CommandType.Text

                cmdIns.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
                cmdIns.Parameters.AddWithValue("@f2", li.Value)

                ' Insert the params in table

                cmdIns.ExecuteNonQuery()

            End If

        Next

        ' With no free text, the handler only closes the connection and stays on this page; the
        ' redirect happens only in the text branch.
        If TextBox1.Text = "" Then
            ' no new text inserted
            oleDbConn.Close()
        Else


            ' For example, "folk, line" becomes "folk" and "line". A trailing comma produces an
            ' empty word, which goes through the same lookup.
            Dim words As String() = Array.ConvertAll(TextBox1.Text.Split(","c), Function(w) w.Trim())
            For Each strWord As String In words
                Dim r As OleDbDataReader
                Dim tagId As Double
                Try
                    Dim cmdTag As New OleDbCommand("SELECT Tag_ID FROM Tags Where Tag_Name=@F1", oleDbConn)
                    cmdTag.Parameters.AddWithValue("@f1", strWord)
                    r = cmdTag.ExecuteReader
                    r.Read()
                    ' GetValue returns an Object, which is converted implicitly to the Double
                    ' tagId.
                    tagId = r.GetValue(0)
                Catch ex As Exception
                    ' An unknown word (no row, so GetValue throws) gives 0, which sends it down
                    ' the creation branch.
                    tagId = 0
                End Try

                If tagId <= 0 Then
                    ' no tag . we need to create  a new one before inserting dabka-tag rows
                    Dim sqlQuery1 As String = "INSERT INTO Tags(Tag_Name) VALUES(@f1)"
                    Dim cmdIns2 As OleDbCommand = New OleDbCommand(sqlQuery1, oleDbConn)
                    cmdIns2.CommandType = CommandType.Text

                    cmdIns2.Parameters.AddWithValue("@f1", strWord)

                    cmdIns2.ExecuteNonQuery()

                    ' retrieving newly created a id
                    Dim cmdNewTag As New OleDbCommand("SELECT TOP 1 Tag_ID FROM Tags WHERE Tag_Name=@f1 ORDER BY Tag_ID DESC", oleDbConn)
                    cmdNewTag.Parameters.AddWithValue("@f1", strWord)
                    Dim r2 As OleDbDataReader = cmdNewTag.ExecuteReader
                    r2.Read()

                    tagId = r2.GetValue(0)

                End If

                ' Reuses the DabkaTags insert text from the checkbox phase, now with the looked-up
                ' or new tag id.
                Dim cmdIns As OleDbCommand = New OleDbCommand(sqlQuery, oleDbConn)

                cmdIns.CommandType = CommandType.Text

                cmdIns.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
                cmdIns.Parameters.AddWithValue("@f2", tagId)

                ' Insert the params in table
                cmdIns.ExecuteNonQuery()

            Next

            oleDbConn.Close()
            Response.Redirect("SearchByTag.aspx")

            ' New tag, create a new tag row then current row will save its id

        End If
    End Sub

    ''' <summary>
    ''' Deleting any earlier rating by this user before inserting keeps one Dabka_Rating row per
    ''' user and dabka. A new rating replaces the old one instead of adding to it.
    ''' </summary>
    Protected Sub btn_Rate_Click(sender As Object, e As EventArgs) Handles btn_Rate.Click

        Dim oleDbConn As OleDbConnection
        oleDbConn = New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)

        oleDbConn.Open()

        Dim sqlQuery As String = "DELETE FROM Dabka_Rating WHERE Dabka_fkID=@f1 AND Username=@f2"
        Dim cmdIns As New OleDbCommand(sqlQuery, oleDbConn)
        cmdIns.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
        cmdIns.Parameters.AddWithValue("@f2", User.Identity.Name)

        cmdIns.ExecuteNonQuery()

        Dim sqlQuery2 As String = "INSERT INTO Dabka_Rating (Dabka_fkID,Username,Rate) VALUES (@f1,@f2,@f3)"
        Dim cmdIns2 As New OleDbCommand(sqlQuery2, oleDbConn)
        cmdIns2.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
        cmdIns2.Parameters.AddWithValue("@f2", User.Identity.Name)
        cmdIns2.Parameters.AddWithValue("@f3", Rating1.CurrentRating)

        cmdIns2.ExecuteNonQuery()

        oleDbConn.Close()
        cmdIns.Dispose()
        cmdIns2.Dispose()
        oleDbConn.Dispose()

        lbl_Rating.Text = "Thank you for rating !!"

    End Sub

    ''' <summary>
    ''' Inserts the like and swaps the controls right away. On later loads, the like query in
    ''' Page_Load keeps the image showing.
    ''' </summary>
    Protected Sub Btn_like_Click(sender As Object, e As EventArgs) Handles Btn_like.Click

        Dim oleDbConn As OleDbConnection
        oleDbConn = New OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        oleDbConn.Open()

        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("Insert into Dabka_Likes(Dabka_fkID, UserName, Liketime) values (@f1, @f2,Now()) ", oleDbConn)
        cmd.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
        cmd.Parameters.AddWithValue("@f2", User.Identity.Name)
        cmd.ExecuteNonQuery()

        img_Like.Visible = True
        Btn_like.Visible = False

        oleDbConn.Close()
        cmd.Dispose()
        oleDbConn.Dispose()

    End Sub

End Class
