''' <summary>
''' Loading foils (MyFoil.LoadFoil and its dimensions) and the interpolations they rest on.
''' </summary>
Public Class FoilTests

    <Fact>
    Public Sub ADatFoilLoadsWithItsThicknessAndCamber()
        FreshConfig()
        Dim foil As New MyFoil
        ' NacaDat(2, 4, 12) yields an 80-point foil. The checks are in percent of chord: thickness
        ' about 12 at about 30, camber about 2 at about 40.
        Dim summary As String = foil.LoadFoil(NacaDat(2, 4, 12))
        Assert.StartsWith("Foil loaded", summary)
        Assert.Equal(80, foil.nbPts)
        Assert.InRange(foil.Ep, 11.8, 12.2)
        Assert.InRange(foil.EpPos, 27, 33)
        Assert.InRange(foil.Camb, 1.9, 2.1)
        Assert.InRange(foil.CambPos, 37, 43)
        Dim symmetric As New MyFoil
        symmetric.LoadFoil(NacaDat(0, 0, 12))
        ' A symmetric section must give a camber of exactly 0, not just a small number.
        Assert.Equal(0, symmetric.Camb)
    End Sub

    <Fact>
    Public Sub AFoilOfTooFewPointsIsRefused()
        FreshConfig()
        ' The file is written with ".dat" added, and LoadFoil is given the name without it, just
        ' as with NacaDat.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "short")
        IO.File.WriteAllLines(path & ".dat", {"short", "1 0", "0 0", "1 0"})
        ' result starts as "not run", so the Null check proves LoadFoil ran and returned Nothing.
        Dim result As String = "not run"
        Dim seen As List(Of String) = Answering(Sub() result = New MyFoil().LoadFoil(path))
        Assert.Null(result)
        Assert.Contains("Not enougth points", seen)
    End Sub

    <Fact>
    Public Sub LinearAndStepCurvesEndOnTheLastPoint()
        Dim xOut(39) As Double, yOut(39) As Double
        ' Two points spread over 40 outputs: the last output must be exactly (200, 10), with no
        ' rounding drift.
        Call New Interpol.LinearCurve().InterpolXY(True, {0, 200}, {0, 10}, xOut, yOut)
        Assert.Equal(200, xOut(39))
        Assert.Equal(10, yOut(39))
        Call New Interpol.StepCurve().InterpolXY(True, {0, 200}, {0, 10}, xOut, yOut)
        Assert.Equal(200, xOut(39))
        ' A repeated first point.
        Call New Interpol.LinearCurve().InterpolXY(True, {0, 0, 200}, {0, 0, 10}, xOut, yOut)
        ' The repeated first point (0, 0) must still give 0 for the first output.
        Assert.Equal(0, yOut(0))
        Call New Interpol.StepCurve().InterpolXY(True, {0, 0, 200}, {0, 0, 10}, xOut, yOut)
        Assert.Equal(0, xOut(0))
        ' A value at either end of a rising or falling curve.
        Dim line As New Interpol.LinearCurve
        ' InterpolY at both ends of a curve. On the rising curve, x 200 gives 10. When the x
        ' inputs are listed high to low, x 0 gives 0 and x 200 gives 10.
        Assert.Equal({10.0, 0, 10}, {line.InterpolY({0, 200}, {0, 10}, 200), line.InterpolY({200, 0}, {10, 0}, 0), line.InterpolY({200, 0}, {10, 0}, 200)})
    End Sub

    <Fact>
    Public Sub ASplineWingHasTheAreaOfTheSameLinearWing()
        FreshConfig()
        ' The area is read under linear panels, then the wing is recalculated with Spline on. The
        ' spline area must match it to 4 decimals.
        Dim w As MyWing = StraightWing(300, 120)
        Dim linear As Single = w.PanelAreas2(0)
        w.Spline = True
        w.Calc()
        Assert.Equal(linear, w.PanelAreas2(0), 4)
    End Sub

    <Fact>
    Public Sub TheCubicSplinePassesThroughItsPointsAndTakesRepeatedOnes()
        Dim xOut(4) As Double, yOut(4) As Double
        ' The inputs are points of y = x², with x = 1 given twice. With True, the five outputs
        ' fall on the five distinct x values, and each y matches its input, for example 1 at x 1
        ' and 16 at x 4.
        Call New Interpol.CubicSplineCurve().InterpolXY(True, {0, 1, 1, 2, 3, 4}, {0, 1, 1, 4, 9, 16}, xOut, yOut)
        Assert.Equal({0.0, 1, 2, 3, 4}, xOut.Select(Function(v) Math.Round(v, 9)))
        Assert.Equal(1, yOut(1), 9)
        Assert.Equal(16, yOut(4), 9)
        ' With False and two points, the middle of five outputs lies halfway along the line: (1.5,
        ' 2).
        Call New Interpol.CubicSplineCurve().InterpolXY(False, {0, 3}, {0, 4}, xOut, yOut)
        Assert.Equal(1.5, xOut(2), 9)
        Assert.Equal(2, yOut(2), 9)
    End Sub

    <Fact>
    Public Sub TheBezierCurveRunsFromFirstToLastControlPointInsideItsHull()
        Dim xIn() As Double = {0, 0, 0.3, 1}, yIn() As Double = {0, 0.05, 0.08, 0}
        Dim xOut(80) As Double, yOut(80) As Double
        ' The Bezier curve must start at the first control point and end at the last. Every output
        ' stays within the control points' ranges, x from 0 to 1 and y from 0 to 0.08.
        Call New Interpol.BezierCurve().InterpolXY(False, xIn, yIn, xOut, yOut)
        Assert.Equal(0, xOut(0))
        Assert.Equal(1, xOut(80))
        Assert.Equal(0, yOut(80))
        Assert.All(yOut, Sub(y) Assert.InRange(y, 0, 0.08))
        Assert.All(xOut, Sub(x) Assert.InRange(x, 0, 1))
    End Sub
End Class
