''' <summary>
''' Page with an empty load handler; it renders only its markup.
''' </summary>
Public Class FriendshipRequest
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
