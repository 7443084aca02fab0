''' <summary>
''' Load handler is empty, so the page shows only its markup.
''' </summary>
Public Class Galleries
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
