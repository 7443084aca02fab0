Imports System.Data.OleDb
Imports System.Configuration
''' <summary>
''' A new member joins role Dabeek and gets the TBL_Profile row that EditProfile updates.
''' </summary>
Public Class Register
    Inherits System.Web.UI.Page

    Protected Sub CreateUserWizard1_CreatedUser(sender As Object, e As EventArgs) Handles CreateUserWizard1.CreatedUser
        Roles.AddUserToRole(CreateUserWizard1.UserName, "Dabeek")
        Dim cn As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Dim cmd As New OleDbCommand("INSERT INTO TBL_Profile (UserName) VALUES (@f1)", cn)
        cmd.Parameters.AddWithValue("@f1", CreateUserWizard1.UserName)
        cn.Open()
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()
    End Sub
End Class
