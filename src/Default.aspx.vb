''' <summary>
''' Sets Label1 to a role greeting on each load; Administrator is checked before Dabeek, and other
''' users leave Label1 unchanged.
''' </summary>
Public Class _Default
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (User.IsInRole("Administrator")) Then
            Label1.Text = "Welcome Administrator!!"
        ElseIf (User.IsInRole("Dabeek")) Then
            Label1.Text = "Welcome Dabeek !!"
        End If
    End Sub

End Class
