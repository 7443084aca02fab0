' Records a friendship request from the signed-in user to the user named in the query string, then
' redirects to FriendshipRequest.aspx after a successful insert.
Imports System.Data.OleDb
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Drawing

Public Class Profile
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    Protected Sub Btn_RequestFriendShip_Click(sender As Object, e As EventArgs) Handles Btn_RequestFriendShip.Click

        ' A missing UserName also returns here, since VB compares Nothing as equal to an empty
        ' string.
        If Request.QueryString("UserName") = "" Then
            Return
        End If

        If Request.QueryString("UserName") = User.Identity.Name Then
            LBL_Friendship.Text = "Can not Make Friendship to yourself"
            LBL_Friendship.ForeColor = Color.Red
            Return
        End If

        ' OleDb binds parameters by position rather than name, so @f1 and @f2 must be added in
        ' this order.
        Dim SQL As String = "INSERT INTO Friend_Request (FromUserName, ToUserName, RequestApproved) VALUES (@f1,@f2,""0"")"

        Dim DabkaConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
        Dim DabkaCommand As New OleDbCommand(SQL, DabkaConnection)
        DabkaCommand.Parameters.AddWithValue("@f1", User.Identity.Name)
        DabkaCommand.Parameters.AddWithValue("@f2", Request.QueryString("UserName"))
        DabkaConnection.Open()
        ' An exception from the insert propagates after cleanup, so the redirect is skipped.
        Try
            DabkaCommand.ExecuteNonQuery()
        Finally
            DabkaConnection.Close()
            DabkaCommand.Dispose()
            DabkaConnection.Dispose()
        End Try
        Response.Redirect("FriendshipRequest.aspx")

    End Sub
End Class
