' Stand-in for the ASP.NET Chart control (System.Web.DataVisualization), which Mono does not have.
' It binds through DataSourceID like the real one and draws each series' points (label and
' value) as plain HTML bars in place of an image.
Imports System.Web.UI
Imports System.Web.UI.WebControls

<ParseChildren(True)>
Public Class Chart
    Inherits DataBoundControl

    <PersistenceMode(PersistenceMode.InnerProperty)>
    Public ReadOnly Property Series As New List(Of Series)

    ''' <summary>
    ''' Rendering never reads these, unlike the real Chart, which draws series inside them.
    ''' </summary>
    <PersistenceMode(PersistenceMode.InnerProperty)>
    Public ReadOnly Property ChartAreas As New List(Of ChartArea)

    Protected Overrides Sub PerformDataBinding(data As IEnumerable)
        For Each s As Series In Series
            s.Points.Clear()
        Next
        If data Is Nothing Then Return
        For Each row As Object In data
            For Each s As Series In Series
                ' Takes YValueMembers as one field name, unlike the real Series, which accepts a
                ' comma-separated list for multi-value charts.
                s.Points.Add(New KeyValuePair(Of String, Double)(
                    Convert.ToString(DataBinder.Eval(row, s.XValueMember)),
                    Convert.ToDouble(DataBinder.Eval(row, s.YValueMembers))))
            Next
        Next
    End Sub

    Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
        Get
            Return HtmlTextWriterTag.Div
        End Get
    End Property

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For Each s As Series In Series
            Dim top As Double = 1
            For Each p As KeyValuePair(Of String, Double) In s.Points
                top = Math.Max(top, p.Value)
            Next
            writer.Write("<table class=""chart""><caption>{0}</caption>", HttpUtility.HtmlEncode(s.Name))
            For Each p As KeyValuePair(Of String, Double) In s.Points
                writer.Write("<tr><td>{0}</td><td><div style=""background:#4a7ebb;height:1em;width:{1}px""></div></td><td>{2}</td></tr>",
                             HttpUtility.HtmlEncode(p.Key), CInt(200 * p.Value / top), p.Value)
            Next
            writer.Write("</table>")
        Next
    End Sub
End Class

Public Class Series
    Public Property Name As String
    Public Property XValueMember As String
    Public Property YValueMembers As String
    Public ReadOnly Property Points As New List(Of KeyValuePair(Of String, Double))
End Class

Public Class ChartArea
    Public Property Name As String
End Class
