' Stand-in for the AJAX Control Toolkit, which no package registry here serves. It holds the three
' controls the pages declare, as plain server controls: no client script.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class ToolkitScriptManager
    Inherits ScriptManager
End Class

''' <summary>Offers MaxRating choices; the one chosen comes back on postback as CurrentRating.</summary>
Public Class Rating
    Inherits WebControl
    Implements IPostBackDataHandler

    Public Property MaxRating As Integer = 5

    Public Property CurrentRating As Integer
        Get
            Return If(ViewState("CurrentRating"), 0)
        End Get
        Set(value As Integer)
            ViewState("CurrentRating") = value
        End Set
    End Property

    Protected Overrides Sub OnPreRender(e As EventArgs)
        MyBase.OnPreRender(e)
        Page.RegisterRequiresPostBack(Me)
    End Sub

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For n As Integer = 1 To MaxRating
            writer.Write("<label><input type=""radio"" name=""{0}"" value=""{1}""{2} />{1}</label> ", UniqueID, n, If(n = CurrentRating, " checked=""checked""", ""))
        Next
    End Sub

    Public Function LoadPostData(postDataKey As String, postCollection As Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        Dim chosen As Integer
        If Integer.TryParse(postCollection(postDataKey), chosen) Then CurrentRating = chosen
        Return False
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub
End Class

''' <summary>Names the text box it would attach a calendar to; the text box stays plain typed input.</summary>
Public Class CalendarExtender
    Inherits Control

    Public Property TargetControlID As String
End Class
