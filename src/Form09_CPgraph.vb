Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' XFoil's pressure distribution (cp.txt) of one polar point: Cp against x/c, upper and lower
''' surface. The file is read when the window is built, since the next XFoil run deletes it.
''' </summary>
Public Class Form09_CPgraph
    Inherits Form

    Friend ReadOnly cht_Cp As New Chart With {.Dock = DockStyle.Fill}

    Public Sub New(ByVal foilName As String, ByVal Re As Integer, ByVal nCrit As Integer, ByVal XtrTop As Integer, ByVal XtrBot As Integer,
                   ByVal alpha As Single)
        Text = foilName & " : Re " & Re & ", nCrit " & nCrit & ", Xtr " & XtrTop & " / " & XtrBot & ", alpha " & alpha & "°"
        Size = New Size(700, 450)
        cht_Cp.ChartAreas.Add(New ChartArea With {.Name = "Cp"})
        With cht_Cp.ChartAreas(0)
            .AxisX.Title = "x/c"
            .AxisY.Title = "Cp"
            .AxisY.IsReversed = True
        End With
        Dim upper As New Series("Upper surface") With {.ChartArea = "Cp", .Color = Color.Blue}
        Dim lower As New Series("Lower surface") With {.ChartArea = "Cp", .Color = Color.Red}
        cht_Cp.Series.Add(upper)
        cht_Cp.Series.Add(lower)

        ' XFoil writes the points from the upper trailing edge round the leading edge (the least x)
        ' to the lower trailing edge: x first, Cp last on each line.
        Dim points As New List(Of PointF)
        If IO.File.Exists("cp.txt") Then
            For Each line As String In IO.File.ReadAllLines("cp.txt")
                Dim items() As String = line.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If items.Length >= 2 AndAlso IsNumeric(items(0)) Then points.Add(New PointF(CSng(Val(items(0))), CSng(Val(items(items.Length - 1)))))
            Next
        End If
        Dim leadingEdge As Integer = If(points.Count = 0, 0, points.IndexOf(points.OrderBy(Function(p) p.X).First))
        For i As Integer = 0 To points.Count - 1
            If i <= leadingEdge Then upper.Points.AddXY(points(i).X, points(i).Y)
            If i >= leadingEdge Then lower.Points.AddXY(points(i).X, points(i).Y)
        Next
        Controls.Add(cht_Cp)
        SetChartZoomWindows(cht_Cp)
    End Sub
End Class
