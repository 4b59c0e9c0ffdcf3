Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The windows that FormUpdate refreshes: wings, tail, fuselage figures and the VLM span solution.
''' </summary>
Public Class PlaneWindowsTests

    ''' <summary>
    ''' The trainer is opened before the windows are shown, so each window starts from its figures.
    ''' Wing and tail data are then changed directly, and only the two FormUpdate calls, made by
    ''' window name, are expected to rewrite the text.
    ''' </summary>
    <Fact>
    Public Sub TheFigureWindowsShowTheOpenedPlaneAndFollowItsChanges()
        FreshConfig()
        OpenTrainer()
        Using wings As New Form02_Wings, tail As New Form03_Tail, fuse As New Form04_Fuse
            wings.Show() : tail.Show() : fuse.Show()
            ' The expected text comes from FormatNb with 2 decimals of the wing's own computed
            ' area, so the check follows the computation rather than a fixed figure.
            Assert.Contains("Area (dm2)           " & FormatNb(Planes(1).Wings(1).PanelAreas2(0), 2), wings.txb_Figures.Text)
            Assert.Contains("Wing 3", tail.txb_Figures.Text)
            Assert.Contains("Wing 4", tail.txb_Figures.Text)
            Assert.Contains("Surface area (dm2)     " & FormatNb(Planes(1).Fuselages(1).SurfaceArea, 2), fuse.txb_Figures.Text)
            ' A second panel of 1000 mm on the mirrored wing gives the span 2 × 1000 = 2000.0
            ' checked below.
            Planes(1).Wings(1).PanelLengths(1) = 1000
            Planes(1).Wings(3).Chords(0) = 200
            ' The texts are captured before the refresh, so any difference afterwards shows that
            ' FormUpdate rewrote them.
            Dim before As String = wings.txb_Figures.Text, tailBefore As String = tail.txb_Figures.Text
            FormUpdate("Form02_Wings")
            FormUpdate("Form03_Tail")
            Assert.NotEqual(before, wings.txb_Figures.Text)
            Assert.Contains("Span (mm)            2000.0", wings.txb_Figures.Text)
            Assert.NotEqual(tailBefore, tail.txb_Figures.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnOpenedOrNewPlaneReachesTheOpenWindows()
        FreshConfig()
        ' The main window is shown with the figure and VLM windows. The plane is then opened
        ' through OpenPlane, the way a user opens it, instead of being assigned to Planes(1).
        Using main As New Form01_Main, wings As New Form02_Wings, fuse As New Form04_Fuse, vlm As New Form07_VLM
            main.Show() : wings.Show() : fuse.Show() : vlm.Show()
            Assert.Contains("Surface area (dm2)     0.00", fuse.txb_Figures.Text)
            ' Answering puts the trainer path into the file dialog that OpenPlane opens. The wing
            ' area checked next, 27.75 dm², is the one the solver tests derive for this wing.
            Answering(Sub() main.OpenPlane(), TrainerFile)
            Assert.Contains("Area (dm2)           27.75", wings.txb_Figures.Text)
            Assert.Contains("Surface area (dm2)     4.66", fuse.txb_Figures.Text)
            Assert.True(vlm.cht_Lift.Series.All(Function(s) s.Points.Count > 0))
            ' NewPlane is expected to reset the figures to 0.00 and empty every lift series in the
            ' open VLM window.
            main.NewPlane()
            Assert.Contains("Area (dm2)           0.00", wings.txb_Figures.Text)
            Assert.Contains("Surface area (dm2)     0.00", fuse.txb_Figures.Text)
            Assert.True(vlm.cht_Lift.Series.All(Function(s) s.Points.Count = 0))
        End Using
    End Sub

    ''' <summary>
    ''' The chart is read right after Show, with no FormUpdate call, so the test expects the window
    ''' to plot both lift series for the trainer already open. The export button is expected to
    ''' start disabled.
    ''' </summary>
    <Fact>
    Public Sub TheVlmWindowPlotsBothLiftDistributionsAndTheExportGivesTheStationsAcrossTheSpan()
        FreshConfig()
        OpenTrainer()
        Using vlm As New Form07_VLM
            vlm.Show()
            Assert.False(vlm.btn_Export.Enabled)
            For Each s As Series In vlm.cht_Lift.Series
                ' Each series is expected to hold two points more than the VLMstepL + 1 exported
                ' stations. Its first and last points are 0, so each curve closes to zero at both
                ' ends.
                Assert.Equal(Planes(1).Wings(1).VLMstepL + 3, s.Points.Count)
                Assert.Equal(0, s.Points.First.YValues(0))
                Assert.Equal(0, s.Points.Last.YValues(0))
                ' Count \ 2 is integer division, so with 23 points the middle point checked is
                ' index 11. It must carry a lift above 5.
                Assert.True(s.Points(s.Points.Count \ 2).YValues(0) > 5)
            Next
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vlm.csv")
            IO.File.Delete(path)
            ' btn_ExportClick is private, so it is reached by reflection and given the usual
            ' (sender, e) pair with a Nothing sender. Answering types path into the save dialog
            ' and clicks Save.
            Answering(Sub() vlm.GetType.GetMethod("btn_ExportClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vlm, {Nothing, EventArgs.Empty}), path)
            ' Lines before the one starting with "pt;" are dropped, and that header line is
            ' dropped too. The rows left are the stations, each split on semicolons.
            Dim rows As String()() = IO.File.ReadAllLines(path).SkipWhile(Function(l) Not l.StartsWith("pt;")).Skip(1).Select(Function(l) l.Split(";"c)).ToArray
            Dim halfSpan As Double = Planes(1).Wings(1).ENV_F / 2
            Assert.Equal(Planes(1).Wings(1).VLMstepL + 1, rows.Length)
            ' Column 1 is read as the spanwise position, and halfSpan is half of ENV_F. The 40
            ' margin lets the outermost stations lie a little inside the tips rather than exactly
            ' on them.
            Assert.InRange(Val(rows.First()(1)), -halfSpan, -halfSpan + 40)
            Assert.InRange(Val(rows.Last()(1)), halfSpan - 40, halfSpan)
        End Using
    End Sub
End Class
