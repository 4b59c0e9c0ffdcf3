Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The span-wise solution of wing VLMwing of Planes(1): local lift (N/m) along the span for the
''' linear and non-linear analyses, at AlphaMax and the wing speed of its PerfsSettings.
''' </summary>
Public Class Form07_VLM
    Inherits Form

    Friend ReadOnly cht_Lift As New Chart With {.Dock = DockStyle.Fill}
    Friend ReadOnly btn_Export As New Button With {.Text = "Export CSV", .Dock = DockStyle.Bottom, .Enabled = ApplicationIU}

    ''' <summary>
    ''' Builds the chart before calling UpdatePlot, so the window shows data as soon as it is
    ''' created; UpdatePlot picks each series' lift array by the names "Linear" and "Non-linear" set
    ''' here.
    ''' </summary>
    Public Sub New()
        Name = "Form07_VLM"
        Text = "VLM"
        Size = New Size(700, 450)
        cht_Lift.ChartAreas.Add(New ChartArea With {.Name = "Lift"})
        cht_Lift.ChartAreas(0).AxisX.Title = "Span position (mm)"
        cht_Lift.ChartAreas(0).AxisY.Title = "Local lift (N/m)"
        cht_Lift.Series.Add(New Series("Linear") With {.ChartArea = "Lift", .Color = Color.Blue})
        cht_Lift.Series.Add(New Series("Non-linear") With {.ChartArea = "Lift", .Color = Color.Red})
        Controls.AddRange({cht_Lift, btn_Export})
        AddHandler btn_Export.Click, AddressOf btn_ExportClick
        SetChartZoomWindows(cht_Lift)
        UpdatePlot()
    End Sub

    Private Sub Form07_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Restores the size and location that OnFormClosing saved in init.Form07SizeLoc.
        RestoreSizeLoc(Me, init.Form07SizeLoc)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        init.Form07SizeLoc.Location = Location
        init.Form07SizeLoc.Size = Size
        MyBase.OnFormClosing(e)
    End Sub

    Public Sub UpdatePlot()
        Dim w As MyWing = Planes(1).Wings(VLMwing)
        Dim settings As MyPerfsSettings = Planes(1).PerfsSettings
        ' Calc runs before CalcVLMdCl, and the moment arm passed is the CG position measured from
        ' the wing's Xpos.
        w.Calc()
        w.CalcVLMdCl(settings.AlphaMin, settings.AlphaMax, 0, 0, settings.Speed(0), settings.CGPos - w.Xpos, 1)
        ' Dynamic pressure: for example, Rho 1.225 and Speed 10 give 0.5 × 1.225 × 100 = 61.25.
        Dim q As Double = 0.5 * settings.Rho * settings.Speed(0) ^ 2
        For Each s As Series In cht_Lift.Series
            s.Points.Clear()
            ' A wing with EndPanel 0 leaves its series empty after the clear.
            If w.EndPanel = 0 Then Continue For
            Dim local() As Double = If(s.Name = "Linear", w.LocalProjectedLiftLinear, w.LocalProjectedLiftNonLinear)
            ' The lift falls to zero at both tips.
            s.Points.AddXY(-w.ENV_F / 2, 0)
            For j As Integer = 0 To w.VLMstepL
                ' X is spanPos scaled by half of ENV_F, and Y is q × chord × ENV_F / 2 / 1000 ×
                ' local coefficient.
                s.Points.AddXY(w.spanPos(j) * w.ENV_F / 2, q * w.VLMchord(j) * w.ENV_F / 2 / 1000 * local(j))
            Next
            s.Points.AddXY(w.ENV_F / 2, 0)
        Next
        ' Tag is used late-bound. It must hold an object with UpdateAxisBaseData, which the
        ' constructor calls only after SetChartZoomWindows.
        cht_Lift.Tag.UpdateAxisBaseData()
    End Sub

    Private Sub btn_ExportClick(sender As Object, e As EventArgs)
        With Planes(1).PerfsSettings
            ' Exports at AlphaMax and Speed(0), the same speed the plot uses.
            Planes(1).Wings(VLMwing).ExportVLM(Planes(1).Name, .AlphaMax, .Speed(0), Planes(1).CgPercent, .CGPos, .Rho)
        End With
    End Sub
End Class
