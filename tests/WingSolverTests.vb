''' <summary>
''' MyWing.Calc and the wing solver MyWing.CalcVLM.
''' </summary>
Public Class WingSolverTests

    ''' <summary>
    ''' A polar for every Reynolds table: Cl = 0.1 per degree up to 10°, then stalling at 1.0.
    ''' </summary>
    Private Function StallingPolar() As MyFoilPolar
        ' Each table from 0 to ReynoldsCount gets 26 rows, for alpha from -5 to 20 in steps of 1.
        ' Cl rises 0.1 per degree to 1.0 at 10°, then falls 0.05 per degree to 0.5 at 20°. Cd is
        ' 0.01 + 0.0005·a², so 0.06 at 10°.
        Dim polar As New MyFoilPolar With {.Name = "Test foil"}
        For i As Integer = 0 To ReynoldsCount
            For a As Single = -5 To 20
                Dim cl As Single = If(a <= 10, 0.1F * a, 1.0F - 0.05F * (a - 10))
                polar.Data(i).Rows.Add(polar.ReRef(i), a, cl, 0.01F + 0.0005F * a * a, 0, -0.05F, 1, 1, cl / 0.01F)
            Next
        Next
        Return polar
    End Function

    <Fact>
    Public Sub AFlatRectangularWingOfAspectRatio8HasTheLiftingSurfaceSlopeAndOswaldFactor()
        FreshConfig()
        Dim w As MyWing = StraightWing(400, 100)
        ' With a 400 mm half-span and a 100 mm chord, the aspect ratio is 2 × 400 / 100 = 8.
        Assert.Equal(8, w.AspectRatio2, 1)
        w.CalcVLM(0, 20, 0, 0, 1, 1)
        Dim cl0 As Double = w.meanCl_L
        w.CalcVLM(5, 20, 0, 0, 1, 1)
        ' The slope is a finite difference between 0° and 5°, with the 5° converted to radians so
        ' it compares with the theory value.
        Dim slope As Double = (w.meanCl_L - cl0) / (5 * Math.PI / 180)
        ' The theory value 2π·A/(A + 2), with A = 8, gives 2π·8/10 ≈ 5.03 per radian. A 10 %
        ' margin is allowed around it.
        Dim theory As Double = 2 * Math.PI * 8 / 10
        Assert.InRange(slope, 0.9 * theory, 1.1 * theory)
        Assert.InRange(w.Oswald_L, 0.9, 1.0)
        Dim cdi5 As Double = w.meanCdi_L, cl5 As Double = w.meanCl_L
        w.CalcVLM(10, 20, 0, 0, 1, 1)
        ' Induced drag is expected to scale with Cl², so the 10° value must equal the 5° value
        ' times the squared lift ratio to 6 decimals.
        Assert.Equal(cdi5 * (w.meanCl_L / cl5) ^ 2, w.meanCdi_L, 6)
    End Sub

    <Fact>
    Public Sub TheNonLinearLiftStaysBelowTheFoilMaximumPastTheStall()
        FreshConfig()
        Dim w As MyWing = StraightWing(400, 100)
        ' The same stalling polar is given to both polar slots, and Calc is run again after they
        ' are set.
        w.FoilPolars(0) = StallingPolar()
        w.FoilPolars(1) = w.FoilPolars(0)
        w.Calc()
        w.CalcVLM(20, 20, 0, 0, 1, 1)
        Dim linear20 As Double = w.meanCl_L
        ' The linear lift keeps rising past the stall, but the non-linear lift, which reads the
        ' polars, must stay below the foil maximum of 1.0.
        Assert.True(w.meanCl_N < 1.0)
        w.CalcVLM(25, 20, 0, 0, 1, 1)
        Assert.True(w.meanCl_L > linear20)
        Assert.True(w.meanCl_N < 1.0)
        Assert.True(w.meanCd_N > 0.01)
    End Sub

    <Fact>
    Public Sub CalcUsesEachWingsOwnStationCount()
        FreshConfig()
        ' The fin is built while the first station count is selected, then the list's third count
        ' is selected before Calc runs again.
        VLMStepL_ = VLMstepList(0)
        Dim fin As MyWing = StraightWing(200, 100)
        VLMStepL_ = VLMstepList(2)
        fin.Calc()
        ' The fin is expected to keep 19 stations through that second Calc, and 2 × 200 × 100 /
        ' 10000 = 4 dm² of area.
        Assert.Equal(19, fin.VLMstepL)
        Assert.Equal(2 * 200 * 100 / 10000, fin.PanelAreas2(0), 3)
        Dim wing As MyWing = StraightWing(200, 100)
        ' The leading-edge X at the last station is expected to equal the 200 mm half-span.
        Assert.Equal(200, wing.LESptsX_F(wing.VLMstepL), 6)
        Assert.True(wing.PanelAreas2.Skip(1).All(Function(a) a > 0))
    End Sub

    <Fact>
    Public Sub AnEmptySurfaceGivesZeros()
        FreshConfig()
        Dim w As New MyWing
        w.Calc()
        ' A wing with no panels is expected to give zero lift and zero total drag rather than
        ' failing.
        w.CalcVLM(5, 20, 0, 0, 1, 3)
        Assert.Equal(0, w.meanCl_L)
        Assert.Equal(0, w.meanCdtot_N)
    End Sub

    <Fact>
    Public Sub AWingLoadedFromAPlaneFileHasTheAreaOfTheSameWingBuiltInCode()
        FreshConfig()
        OpenTrainer()
        Dim loaded As MyWing = Planes(1).Wings(1)
        Dim built As New MyWing
        built.Chords(0) = 220 : built.Chords(1) = 150 : built.PanelLengths(1) = 750 : built.FlapLengths(1) = 35 : built.Xrot(1) = 4
        built.Calc()
        Assert.Equal(built.PanelAreas2(0), loaded.PanelAreas2(0), 4)
        ' 2 × (220 + 150) / 2 × 750 / 10000 = 27.75 dm² for the loaded wing.
        Assert.Equal(2 * (220 + 150) / 2 * 750 / 10000, loaded.PanelAreas2(0), 1)
    End Sub
End Class
