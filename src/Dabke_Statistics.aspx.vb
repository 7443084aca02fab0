''' <summary>
''' Page whose load handler is empty, so only its markup renders.
''' </summary>
Public Class Dabke_Statistics
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
