Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The polar's seven Reynolds tables together: CL against alpha, one curve per Reynolds number.
''' </summary>
Public Class Form08_Polar3D
    Inherits Form

    Friend ReadOnly cht_Polar As New Chart With {.Dock = DockStyle.Fill}

    Public Sub New(ByVal polar As MyFoilPolar, ByVal foilName As String)
        Text = "3D viewer : " & foilName
        Size = New Size(700, 500)
        cht_Polar.ChartAreas.Add(New ChartArea With {.Name = "Polar"})
        cht_Polar.ChartAreas(0).AxisX.Title = "Alpha (°)"
        cht_Polar.ChartAreas(0).AxisY.Title = "CL"
        ' Each index from 0 to ReynoldsCount gets one line series, named from ReRef(i).
        For i As Integer = 0 To ReynoldsCount
            Dim s As New Series("Re " & polar.ReRef(i)) With {.ChartArea = "Polar", .ChartType = SeriesChartType.Line}
            For Each row As DataRow In polar.Data(i).Rows
                ' Points come from the "Alpha" and "CL" columns in table row order, so the line
                ' joins them in that order.
                s.Points.AddXY(row("Alpha"), row("CL"))
            Next
            cht_Polar.Series.Add(s)
        Next
        Controls.Add(cht_Polar)
        ' Runs after all series are added.
        SetChartZoomWindows(cht_Polar)
    End Sub
End Class
