' Fills the form from the signed-in user's TBL_Profile row on first request, then on submit writes
' the edited fields back under the same UserName. An uploaded picture is saved under pictures with
' a GUID name and stored in UserPicture, but only if its extension matches a GDI+ image decoder. A
' rejected file stops the handler before anything is saved or updated.
Imports System.Data.OleDb
Imports System.Configuration
Public Class EditProfile
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only on first load, so on postback the user's edits survive for bt_Submit_Click to read.
        If Not (IsPostBack) Then
            Dim cn As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            Dim str As String = "SELECT * FROM TBL_Profile WHERE UserName=@f1"
            Dim cmd As New OleDbCommand(str, cn)
            cmd.CommandType = CommandType.Text
            cmd.Parameters.AddWithValue("@f1", User.Identity.Name)
            cn.Open()
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            ' Only the first matching row is read, and with no row the form stays blank; a null
            ' column leaves its control unchanged.
            If reader.HasRows Then
                reader.Read()
                'The IsDBNull function allows you to check to see if the field in the table is a null value or not before assigning the value to the object
                If Not (IsDBNull(reader("FirstName"))) Then
                    TB_FirstName.Text = reader("FirstName")
                End If
                If Not (IsDBNull(reader("LastName"))) Then
                    TB_LastName.Text = reader("LastName")
                End If
                If Not (IsDBNull(reader("Gender"))) Then
                    RB_Gender.SelectedValue = reader("Gender")
                End If
                If Not (IsDBNull(reader("DOB"))) Then
                    TB_DOB.Text = reader("DOB")
                End If
                If Not (IsDBNull(reader("Description"))) Then
                    TB_Description.Text = reader("Description")
                End If

            End If
            reader.Close()
            cn.Close()

        End If
    End Sub

    Protected Sub bt_Submit_Click(sender As Object, e As EventArgs) Handles BT_Submit.Click
        Dim sImage As String
        ' The GUID keeps saved names unique, and the suffix comes from the client file name, e.g.
        ' photo.JPG gives <guid>.JPG.
        sImage = Guid.NewGuid().ToString & getSuffix(fup_RPicture.FileName)
        If fup_RPicture.HasFile Then
            ' The GUID part has no dots, so GetExtension returns the same suffix that getSuffix
            ' built.
            If Not isImageSuffix(System.IO.Path.GetExtension(sImage)) Then
                lbl_Message.Visible = True
                lbl_Message.Text = "Profile was not updated please check your data"
                Return
            End If
            fup_RPicture.SaveAs(Server.MapPath("pictures") & "/" & sImage)
        End If
        Dim cn As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Dim str As String
        ' Without a new file, UserPicture is left out so the stored picture is kept.
        If fup_RPicture.HasFile Then
            str = "UPDATE TBL_Profile SET FirstName=@f1, LastName=@f2, UserPicture=@f3, Gender=@f4, DOB=@f5, Description=@f6 WHERE UserName=@f7"
        Else
            str = "UPDATE TBL_Profile SET FirstName=@f1, LastName=@f2, Gender=@f4, DOB=@f5, Description=@f6 WHERE UserName=@f7"
        End If


        Dim cmd As New OleDbCommand(str, cn)
        cmd.CommandType = CommandType.Text
        Try
            ' OleDb binds parameters by position, not name, so they are added in the order the
            ' chosen statement uses them, and @f3 is added only when that statement has it.
            cmd.Parameters.AddWithValue("@f1", TB_FirstName.Text)
            cmd.Parameters.AddWithValue("@f2", TB_LastName.Text)
            If fup_RPicture.HasFile Then
                cmd.Parameters.AddWithValue("@f3", sImage)
            End If
            cmd.Parameters.AddWithValue("@f4", RB_Gender.SelectedValue)
            cmd.Parameters.AddWithValue("@f5", TB_DOB.Text)
            cmd.Parameters.AddWithValue("@f6", TB_Description.Text)
            cmd.Parameters.AddWithValue("@f7", User.Identity.Name)
            cn.Open()
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            cn.Close()
            cn.Dispose()
            Response.Redirect("Profile.aspx?UserName=" & User.Identity.Name)
        Catch ex As Exception
            cn.Close()
            lbl_Message.Visible = True
            lbl_Message.Text = "Profile was not updated please check your data"
        End Try
    End Sub

    ''' <summary>
    ''' Puts a dot before the text after the last dot: photo.jpg gives .jpg, photo gives .photo, and
    ''' an empty name gives a lone dot.
    ''' </summary>
    Function getSuffix(ByVal fn As String)
        Dim n As String() = fn.Split("."c)
        Dim sf As String = n(n.Length - 1)
        Return "." & sf
    End Function

    Private Function isImageSuffix(ByVal suffix As String) As Boolean
        If String.IsNullOrEmpty(suffix) Then Return False
        For Each codec As System.Drawing.Imaging.ImageCodecInfo In System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
            If codec.FilenameExtension Is Nothing Then Continue For
            ' Decoder lists look like *.JPG;*.JPEG, so spaces and the asterisk are trimmed before
            ' a case-insensitive compare, letting .jpg match.
            For Each pattern As String In codec.FilenameExtension.Split(";"c)
                If String.Equals(pattern.Trim().TrimStart("*"c), suffix, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
        Next
        Return False
    End Function
End Class
