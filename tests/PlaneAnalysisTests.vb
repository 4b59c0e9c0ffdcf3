Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The plane-analysis window on the shipped plane, each tab run as its Run button runs it.
''' </summary>
Public Class PlaneAnalysisTests

    ''' <summary>
    ''' Reads a field of the form by name, public or not, and casts it to T.
    ''' </summary>
    Private Shared Function Member(Of T)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).GetValue(form), T)
    End Function

    ''' <summary>
    ''' Opens the shipped plane and the window on the given tab, then runs the analysis.
    ''' </summary>
    Private Shared Function RunTab(ByVal tab As Integer) As Form10_PlaneAnalysis
        ' Each call starts from a fresh config and the freshly opened plane. The tab is selected
        ' before PerfsCalc so that the run uses that tab's analysis, and the caller must dispose
        ' the returned form.
        FreshConfig()
        OpenTrainer()
        Dim f As New Form10_PlaneAnalysis
        f.Show()
        Member(Of TabControl)(f, "tabControl1").SelectedIndex = tab
        f.PerfsCalc(True)
        Return f
    End Function

    <Fact>
    Public Sub TheWingAloneLiftsAtAboutATenthPerDegreeAndTheNonLinearCurveBendsPastTheStall()
        Using f As Form10_PlaneAnalysis = RunTab(0)
            Dim data() As MyWingDatas = Planes(1).Wing1Data
            ' First fails if the data has no row at alpha 0 or alpha 5. The slope is the Cl_L
            ' difference over those 5 degrees.
            Dim at0 As MyWingDatas = data.First(Function(d) d.Alpha = 0), at5 As MyWingDatas = data.First(Function(d) d.Alpha = 5)
            Assert.InRange((at5.Cl_L - at0.Cl_L) / 5, 0.07, 0.1)
            Assert.True(Member(Of Chart)(f, "cht_Wing_ClAlpha").Series("Cl_linear").Points.Count = data.Length)
            ' Raising the top alpha to 22 and running again takes the last row past the stall.
            ' There the non-linear Cl_N must fall more than 0.1 below the linear Cl_L.
            Member(Of TextBox)(f, "txb_AlphaMax").Text = "22"
            f.PerfsCalc(True)
            Dim last As MyWingDatas = Planes(1).Wing1Data.Last
            Assert.True(last.Cl_N < last.Cl_L - 0.1)
        End Using
    End Sub

    <Fact>
    Public Sub TheTailsPowerIsTakenOnItsOwnArea()
        Using f As Form10_PlaneAnalysis = RunTab(0)
            Member(Of RadioButton)(f, "rbt_Tail").Checked = True
            f.PerfsCalc(True)
            ' The expected power is 0.5·ρ·V³·S·Cd with the tail's own area as S. For example, ρ
            ' 1.225, V 10, S 0.1 and Cd 0.02 give 1.225.
            Dim area As Double = Planes(1).Wings(3).PanelAreas2(0) / 100
            For Each d As MyWingDatas In Planes(1).Taildata
                Assert.Equal(0.5 * d.Rho * d.Speed ^ 3 * area * d.Cdtot_L, d.Pw_L, 4)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AtFixedSpeedThePlaneLiftRisesWithAlpha()
        Using f As Form10_PlaneAnalysis = RunTab(1)
            Dim data() As MyPlaneDatas = Planes(1).PerfsDatas1
            Assert.True(data.Length > 10)
            ' Zip pairs each row with the next one, so Cl_L must rise strictly from row to row.
            Assert.True(data.Zip(data.Skip(1), Function(a, b) b.Cl_L > a.Cl_L).All(Function(x) x))
            Assert.True(data.All(Function(d) d.Cd_N > 0.01 AndAlso d.Cd_N < 0.2))
        End Using
    End Sub

    <Fact>
    Public Sub AtFixedLiftTheSpeedFallsAsTheLiftRises()
        Using f As Form10_PlaneAnalysis = RunTab(2)
            Dim data() As MyPlaneDatas = Planes(1).PerfsDatas2
            Assert.True(data.Length > 10)
            ' Along the rows, Cl_L must rise and speed fall together at every step, and every sink
            ' rate must be negative.
            Assert.True(data.Zip(data.Skip(1), Function(a, b) b.Cl_L > a.Cl_L AndAlso b.Speed < a.Speed).All(Function(x) x))
            Assert.True(data.All(Function(d) d.Sink_L < 0))
        End Using
    End Sub

    <Fact>
    Public Sub InLevelFlightTheThrustFallsWithSpeed()
        Using f As Form10_PlaneAnalysis = RunTab(3)
            Dim data() As MyMotorPropDatas = Planes(1).MotorPropData
            ' Twenty-one rows, and the thrust must fall strictly from each row to the next.
            Assert.Equal(21, data.Length)
            Assert.True(data.Zip(data.Skip(1), Function(a, b) b.T < a.T).All(Function(x) x))
        End Using
    End Sub

    <Fact>
    Public Sub SolveClimbPlotsClimbRatesAndStopsOnEscape()
        Using f As Form10_PlaneAnalysis = RunTab(3)
            Dim solve As MethodInfo = f.GetType.GetMethod("SolveClimb", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' The climb series is the first one not named "Default". A first solve with no
            ' interruption sets the full point count.
            Dim climb As Series = Member(Of Chart)(f, "cht_Climb_Speed").Series.First(Function(s) s.Name <> "Default")
            solve.Invoke(f, Nothing)
            Dim full As Integer = climb.Points.Count
            Assert.True(full > 5)
            Assert.True(climb.Points.Max(Function(p) p.YValues(0)) > 1)
            ' Escape, as a key press arrives, during the next solve.
            Dim escape As New Timer With {.Interval = 200}
            AddHandler escape.Tick, Sub()
                                        escape.Stop()
                                        Process.Start("xdotool", "windowfocus --sync " & f.Handle.ToInt64 & " key Escape")
                                    End Sub
            escape.Start()
            solve.Invoke(f, Nothing)
            Assert.True(climb.Points.Count < full)
        End Using
    End Sub

    <Fact>
    Public Sub TheStaticMarginFollowsTheCG()
        Using f As Form10_PlaneAnalysis = RunTab(0)
            Dim margin As Label = Member(Of Label)(f, "lbl_StaticMargin")
            Dim before As Double = Val(margin.Text)
            ' The expected margin falls by 20 mm as a percentage of the wing's mean aerodynamic
            ' chord. With a 200 mm chord, that is 10 points, compared to 0 decimals.
            Member(Of MaskedTextBox)(f, "mtb_CGposmm").Text = "85"
            Assert.Equal(before - 100 * 20 / Planes(1).Wings(1).MeanAerodynamicChords2(0), Val(margin.Text), 0)
        End Using
    End Sub

    <Fact>
    Public Sub ATooNarrowEnvelopeIsRefusedWithItsMessage()
        Using f As Form10_PlaneAnalysis = RunTab(0)
            ' An alpha max of -5 leaves an envelope too narrow to run. PerfsCalc must show exactly
            ' one message.
            Member(Of TextBox)(f, "txb_AlphaMax").Text = "-5"
            Dim seen As List(Of String) = Answering(Sub() f.PerfsCalc(True))
            Assert.Equal({"Invalid flight enveloppe"}, seen)
            ' Solve climb refuses it too, and solves nothing.
            Dim climb As Series = Member(Of Chart)(f, "cht_Climb_Speed").Series.First(Function(s) s.Name <> "Default")
            ' SolveClimb must show the same single message and add no point to the climb series.
            seen = Answering(Sub() f.GetType.GetMethod("SolveClimb", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing))
            Assert.Equal({"Invalid flight enveloppe"}, seen)
            Assert.Empty(climb.Points)
        End Using
    End Sub

    <Fact>
    Public Sub TheExportWritesTheAnalysisTable()
        Using f As Form10_PlaneAnalysis = RunTab(1)
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "speed.csv")
            IO.File.Delete(path)
            Answering(Sub() Planes(1).ExportPlanePerfsCSV("FixedSpeed"), path)
            Dim lines() As String = IO.File.ReadAllLines(path)
            Assert.StartsWith("File(s);Analysis", lines(0))
            Assert.StartsWith("Trainer.xml;FixedSpeed 12.0 m/s", lines(1))
            Assert.StartsWith("Alpha (°);Speed (m/s)", lines(3))
            Assert.Equal(4 + Planes(1).PerfsDatas1.Length, lines.Length)
        End Using
    End Sub
End Class
