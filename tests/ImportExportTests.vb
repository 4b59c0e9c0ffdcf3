''' <summary>
''' Foil import from drawings (the CNCTools stand-in through MyFoil.LoadFoil) and the DXF writers.
''' </summary>
Public Class ImportExportTests

    <Fact>
    Public Sub AFoilExportedAsDxfLoadsBackWithTheSameDimensions()
        FreshConfig()
        Dim dat As New MyFoil
        dat.LoadFoil(NacaDat(2, 4, 12))
        ' Deleting the file first means the text read below comes only from this export.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "naca2412.dxf")
        IO.File.Delete(path)
        ' The DXF path is handed to Answering as the reply, and the file is then read from that
        ' path.
        Answering(Sub() dat.WriteFoilDXF(True), path)
        Dim text As String = IO.File.ReadAllText(path)
        Assert.Contains("POLYLINE", text)
        Assert.Contains(dat.Name, text)
        ' The DXF must hold one VERTEX more than the foil's points: 81 for the 80-point foil.
        Assert.Equal(dat.nbPts + 1, System.Text.RegularExpressions.Regex.Matches(text, "VERTEX").Count)
        Dim dxf As New MyFoil
        ' LoadFoil gets an empty name, with the DXF path as the reply. The reloaded foil must
        ' match the original's point count and, to the stated decimals, its dimensions.
        Answering(Sub() dxf.LoadFoil(""), path)
        Assert.Equal(dat.nbPts, dxf.nbPts)
        Assert.Equal(dat.Ep, dxf.Ep, 1)
        Assert.Equal(dat.Camb, dxf.Camb, 1)
        Assert.Equal(dat.EpPos, dxf.EpPos, 0)
    End Sub

    <Fact>
    Public Sub DrawingsAwayFromXZeroLoadAsTheFoilAndThreePointsAreRefused()
        FreshConfig()
        Dim dat As New MyFoil
        dat.LoadFoil(NacaDat(4, 4, 12))
        ' Each drawing has its leading edge half a chord right of x = 0.
        Dim dxf As String = IO.Path.Combine(IO.Path.GetTempPath(), "naca4412.dxf")
        ' A DXF polyline is built from the foil's points through the program's own DXF writers.
        Dim sb As New System.Text.StringBuilder
        DxfInit(sb)
        DxfPolyline(sb, 50, 0, 0, 100, 0, dat.Pts, 7, "CONTINUOUS")
        DxfEnd(sb)
        IO.File.WriteAllText(dxf, sb.ToString)
        ' HPGL pairs in plotter units: x is shifted by half a chord and both axes are scaled by
        ' 4000. A point at x 0, y 0 becomes "2000,0" and one at x 1 becomes "6000,0".
        Dim pairs As IEnumerable(Of String) = dat.Pts.Select(Function(p) CInt((p.X + 0.5) * 4000) & "," & CInt(p.Y * 4000))
        Dim hpgl As String = IO.Path.Combine(IO.Path.GetTempPath(), "naca.plt")
        ' Pen up to the first pair, then pen down through all the rest in one PD command.
        IO.File.WriteAllText(hpgl, "IN;SP1;PU" & pairs.First & ";PD" & String.Join(",", pairs.Skip(1)) & ";PU;SP0;")
        Dim eps As String = IO.Path.Combine(IO.Path.GetTempPath(), "naca.eps")
        ' The EPS path uses the same shift at a scale of 500. The first point is a moveto and each
        ' later point a lineto, so x 1 becomes 750.
        IO.File.WriteAllLines(eps, {"%!PS-Adobe-3.0 EPSF-3.0", "newpath"}.Concat(
                              dat.Pts.Select(Function(p, i) FormatCoord(CSng((p.X + 0.5) * 500)) & " " & FormatCoord(CSng(p.Y * 500)) & If(i = 0, " moveto", " lineto"))).Concat({"stroke"}))
        ' Each drawing must load back with the same total and upper point counts, and the same
        ' thickness and camber to 0 decimals.
        For Each path As String In {dxf, hpgl, eps}
            Dim f As New MyFoil
            Answering(Sub() f.LoadFoil(""), path)
            Assert.Equal(dat.nbPts, f.nbPts)
            Assert.Equal(dat.nbPtsUp, f.nbPtsUp)
            Assert.Equal(dat.Ep, f.Ep, 0)
            Assert.Equal(dat.Camb, f.Camb, 0)
        Next
        Dim tooFew As String = IO.Path.Combine(IO.Path.GetTempPath(), "three.plt")
        ' Three points in total, one pen-up move and two pen-down points. That is too few, and the
        ' load reports the "Not enougth points" message.
        IO.File.WriteAllText(tooFew, "IN;PU1000,0;PD0,0,1000,10;")
        Dim seen As List(Of String) = Answering(Sub() Call New MyFoil().LoadFoil(""), tooFew)
        Assert.Contains("Not enougth points", seen)
    End Sub

    <Fact>
    Public Sub ThePlaneDrawingHoldsTheWingTailFinAndFuselageOutlines()
        FreshConfig()
        OpenTrainer()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "plane.dxf")
        IO.File.Delete(path)
        Answering(Sub() Planes(1).WriteDXF(0, 0), path)
        Dim text As String = IO.File.ReadAllText(path)
        ' The drawing must open with a "0" group code and close on EOF, ignoring trailing blank
        ' lines.
        Assert.StartsWith("0", text)
        Assert.EndsWith("EOF", text.TrimEnd)
        ' Wing: two halves and their front views; tail the same; the fin once each; the fuselage four.
        Assert.Equal(4 + 4 + 2 + 4, System.Text.RegularExpressions.Regex.Matches(text, "POLYLINE").Count)
        Assert.Contains("DASHDOTX2", text)
        ' The fin's front view rises from the fuselage by the fin's height.
        Dim sbFin As New System.Text.StringBuilder
        ' Only the fin is written here. After splitting on "POLYLINE", item 0 is the header text
        ' and item 2 is the second polyline, the front view.
        Planes(1).Wings(4).WriteDXF(sbFin, 0, 0)
        Dim front As String = sbFin.ToString.Split({"POLYLINE"}, StringSplitOptions.None)(2)
        ' The text is cut at SEQEND, carriage returns are dropped, and reading starts at the first
        ' VERTEX. Each "20" group-code line is followed by a y value, and those values are
        ' collected in order.
        Dim lines() As String = front.Substring(0, front.IndexOf("SEQEND")).Replace(vbCr, "").Split(ControlChars.Lf).SkipWhile(Function(l) l <> "VERTEX").ToArray
        Dim ys As List(Of Double) = Enumerable.Range(0, lines.Length - 1).Where(Function(i) lines(i) = "20").Select(Function(i) Val(lines(i + 1))).ToList
        With Planes(1).Wings(4)
            Assert.Equal(.Zpos, ys.First, 1)
            ' The top must sit above Zpos by the sum of panel lengths from panel 0 through
            ' EndPanel inclusive.
            Assert.Equal(.Zpos + .PanelLengths.Take(.EndPanel + 1).Sum, ys.Last, 1)
        End With
        ' A wing without panels writes nothing.
        Dim sb As New System.Text.StringBuilder
        Planes(1).Wings(2).WriteDXF(sb, 0, 0)
        Assert.Equal(0, sb.Length)
    End Sub

    <Fact>
    Public Sub TheVlmExportsStripAreasAddUpToEachWingsArea()
        FreshConfig()
        OpenTrainer()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vlm.csv")
        Try
            For Each wing As Integer In {1, 4}
                ' VLMwing chooses the wing Form07_VLM works on. Finally sets it back to 1 so other
                ' tests see that value.
                VLMwing = wing
                IO.File.Delete(path)
                Using vlm As New Form07_VLM
                    Answering(Sub() vlm.GetType.GetMethod("btn_ExportClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vlm, {Nothing, EventArgs.Empty}), path)
                End Using
                ' Rows start after the header line beginning "pt;". Column 4 of each row is summed
                ' with Val, which reads its leading number.
                Dim rows As IEnumerable(Of String()) = IO.File.ReadAllLines(path).SkipWhile(Function(l) Not l.StartsWith("pt;")).Skip(1).Select(Function(l) l.Split(";"c))
                Assert.Equal(Planes(1).Wings(wing).PanelAreas2(0), rows.Sum(Function(r) Val(r(4))), 0.05)
            Next
        Finally
            VLMwing = 1
        End Try
    End Sub

    <Fact>
    Public Sub AComparisonWithEmptySlotsLoadsBackWithItsPerfsInTheirSlots()
        FreshConfig()
        OpenTrainer()
        ' FixedSpeed perfs are computed first so that the export has rows to carry.
        Planes(1).CalcPlanePerfs("FixedSpeed", 0, 0, 0)
        Dim comparison As New MyPlanePerfsComparison
        ' The same export fills slots 0 and 1. Slots 2 to 7 of the eight are left empty.
        comparison.PlanePerfs(0) = Planes(1).BuildPlanePerfExport("FixedSpeed")
        comparison.PlanePerfs(1) = Planes(1).BuildPlanePerfExport("FixedSpeed")
        For i As Integer = 0 To comparison.ChartTemplate.Length - 1
            comparison.ChartTemplate(i).xTitle = "Speed (m/s)"
            comparison.ChartTemplate(i).yTitle = "Plane Cl_L"
        Next
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "comparison.xml")
        IO.File.Delete(path)
        Answering(Sub() comparison.Save(), path)
        Dim loaded As MyPlanePerfsComparison = Nothing
        Dim seen As List(Of String) = Answering(Sub() loaded = MyPlanePerfsComparison.Load(), path)
        ' Loading must not show the file-read error, and each filled slot must come back with its
        ' row count.
        Assert.DoesNotContain(txt_FileReadError(0), seen)
        Assert.Equal(8, loaded.PlanePerfs.Length)
        For slot As Integer = 0 To 1
            Assert.Equal(comparison.PlanePerfs(slot).Data.Rows.Count, loaded.PlanePerfs(slot).Data.Rows.Count)
        Next
        ' An empty slot must stay Nothing after the round trip, not become an empty entry.
        Assert.Null(loaded.PlanePerfs(2))
    End Sub
End Class
