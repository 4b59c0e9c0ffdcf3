''' <summary>
''' Foil import from drawings (the CNCTools stand-in through MyFoil.LoadFoil) and the DXF writers.
''' </summary>
Public Class ImportExportTests

    <Fact>
    Public Sub AFoilExportedAsDxfLoadsBackWithTheSameDimensions()
        FreshConfig()
        Dim dat As New MyFoil
        dat.LoadFoil(NacaDat(2, 4, 12))
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "naca2412.dxf")
        IO.File.Delete(path)
        Answering(Sub() dat.WriteFoilDXF(True), path)
        Dim text As String = IO.File.ReadAllText(path)
        Assert.Contains("POLYLINE", text)
        Assert.Contains(dat.Name, text)
        Assert.Equal(dat.nbPts + 1, System.Text.RegularExpressions.Regex.Matches(text, "VERTEX").Count)
        Dim dxf As New MyFoil
        Answering(Sub() dxf.LoadFoil(""), path)
        Assert.Equal(dat.nbPts, dxf.nbPts)
        Assert.Equal(dat.Ep, dxf.Ep, 1)
        Assert.Equal(dat.Camb, dxf.Camb, 1)
        Assert.Equal(dat.EpPos, dxf.EpPos, 0)
    End Sub

    <Fact>
    Public Sub HpglAndEpsDrawingsLoadAndThreePointsAreRefused()
        FreshConfig()
        Dim dat As New MyFoil
        dat.LoadFoil(NacaDat(2, 4, 12))
        Dim pairs As IEnumerable(Of String) = dat.Pts.Select(Function(p) CInt(p.X * 4000) & "," & CInt(p.Y * 4000))
        Dim hpgl As String = IO.Path.Combine(IO.Path.GetTempPath(), "naca.plt")
        IO.File.WriteAllText(hpgl, "IN;SP1;PU" & pairs.First & ";PD" & String.Join(",", pairs.Skip(1)) & ";PU;SP0;")
        Dim eps As String = IO.Path.Combine(IO.Path.GetTempPath(), "naca.eps")
        IO.File.WriteAllLines(eps, {"%!PS-Adobe-3.0 EPSF-3.0", "newpath"}.Concat(
                              dat.Pts.Select(Function(p, i) FormatCoord(CSng(p.X * 500)) & " " & FormatCoord(CSng(p.Y * 500)) & If(i = 0, " moveto", " lineto"))).Concat({"stroke"}))
        For Each path As String In {hpgl, eps}
            Dim f As New MyFoil
            Answering(Sub() f.LoadFoil(""), path)
            Assert.Equal(dat.nbPts, f.nbPts)
            Assert.Equal(dat.Ep, f.Ep, 0)
        Next
        Dim tooFew As String = IO.Path.Combine(IO.Path.GetTempPath(), "three.plt")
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
        Assert.StartsWith("0", text)
        Assert.EndsWith("EOF", text.TrimEnd)
        ' Wing: two halves and their front views; tail the same; the fin once each; the fuselage four.
        Assert.Equal(4 + 4 + 2 + 4, System.Text.RegularExpressions.Regex.Matches(text, "POLYLINE").Count)
        Assert.Contains("DASHDOTX2", text)
        ' A wing without panels writes nothing.
        Dim sb As New System.Text.StringBuilder
        Planes(1).Wings(2).WriteDXF(sb, 0, 0)
        Assert.Equal(0, sb.Length)
    End Sub
End Class
