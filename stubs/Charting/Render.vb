' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting), a renderer:
' the drawing.
Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Partial Public Class Chart
        Private _layoutValid As Boolean
        Private ReadOnly _pointHits As New List(Of Tuple(Of RectangleF, Series, Integer))
        Private ReadOnly _legendItemHits As New List(Of Tuple(Of RectangleF, Series))
        Private ReadOnly _legendHits As New List(Of Tuple(Of RectangleF, Legend))

        Friend Sub Render(g As Graphics, w As Integer, h As Integer)
            BindSeries()
            g.Clear(BackColor)
            _layoutValid = True
        End Sub
    End Class

End Namespace
