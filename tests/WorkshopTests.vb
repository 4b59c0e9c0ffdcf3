Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The airfoil workshop's jobs, through the window's own handlers, XFoil included.
''' </summary>
Public Class WorkshopTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own fresh
    ''' configuration and workshop window.
    ''' </summary>
    Private ReadOnly Workshop As Form05_FoilGeo

    Public Sub New()
        FreshConfig()
        ' The current folder and PATH are set to DirMyApp, so XFoil runs there and the relative
        ' files below, such as tmp.dat and polar.txt, live in that folder.
        InProgramFolder()
        Workshop = New Form05_FoilGeo
        Workshop.Show()
    End Sub

    Private Function Member(Of T)(ByVal name As String) As T
        ' A private instance field of the window is read by name. A misspelt name makes GetField
        ' return Nothing, and GetValue then throws.
        Return CType(GetType(Form05_FoilGeo).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Workshop), T)
    End Function

    ''' <summary>
    ''' Runs a handler of the window, answering its dialogs with reply.
    ''' </summary>
    Private Function Run(ByVal handler As String, Optional ByVal reply As String = Nothing, Optional ByVal e As EventArgs = Nothing) As List(Of String)
        Dim method As MethodInfo = GetType(Form05_FoilGeo).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance)
        ' The arguments follow the handler's shape. A handler with no parameters gets Nothing, one
        ' with one parameter gets only e, and one with two gets the workshop as sender and e, or
        ' EventArgs.Empty when e is Nothing.
        Dim args() As Object = If(method.GetParameters.Length = 0, Nothing, If(method.GetParameters.Length = 1, {e}, {Workshop, If(e, EventArgs.Empty)}))
        Return Answering(Sub() method.Invoke(Workshop, args), reply)
    End Function

    Private ReadOnly Property Points As DataPointCollection
        Get
            Return Member(Of Chart)("cht_Foil").Series("Current foil").Points
        End Get
    End Property

    <Fact>
    Public Sub ADatFoilLoadsIntoTheChartTheListAndTheBoxes()
        Run("btn_LoadFoilClick", NacaDat(2, 4, 12) & ".dat")
        ' The 81 file coordinates give 81 chart points. The list is expected to hold one entry
        ' more, 82, and the save button to stay disabled after a plain load.
        Assert.Equal(81, Points.Count)
        Assert.Equal(82, Member(Of ListBox)("ltb_FoilPoints").Items.Count)
        Assert.InRange(Val(Member(Of TextBox)("txb_Foil_Ep").Text), 11.9, 12.1)
        Assert.False(Member(Of Button)("btn_SaveFoil").Enabled)
    End Sub

    <Fact>
    Public Sub XfoilMakesANacaFoilSmoothsItAndAddsAFlap()
        Run("btn_NacaFoilClick", "2412")
        ' "2412" is typed into the NACA prompt. XFoil's foil is expected to have 159 points, and
        ' smoothing must keep that count.
        Assert.Equal(159, foil(1).nbPts)
        Assert.InRange(foil(1).Ep, 11.9, 12.1)
        Run("btn_SmoothClick")
        Assert.Equal(159, foil(1).nbPts)
        ' Pts(0) is taken as the trailing edge. The flap is then expected to lower it by more than
        ' 0.01.
        Dim trailingEdge As Double = foil(1).Pts(0).Y
        ' 25 % of chord, 25° down.
        Run("btn_AddFlapClick", "25")
        Assert.True(foil(1).Pts(0).Y < trailingEdge - 0.01)
    End Sub

    <Fact>
    Public Sub PolarsFillTheSevenReynoldsTablesAndTheLogThenTheCpGraphAndTheViewerOpen()
        Run("btn_NacaFoilClick", "2412")
        Member(Of TextBox)("txb_AlphaMin").Text = "-4.5"
        Member(Of TextBox)("txb_AlphaStep").Text = "1"
        ' The minimum alpha and the step are set in the boxes before the run, and the run's last
        ' message must report success.
        Dim seen As List(Of String) = Run("btn_PolarMakeClick")
        Assert.StartsWith("Process completed successfully", seen.Last)
        For j As Integer = 0 To 6
            ' Each of the seven Reynolds tables must hold 12 to 15 rows.
            Assert.InRange(PolarFoil(1).Data(j).Rows.Count, 12, 15)
            ' ClMax and CdMin must match DataTable.Compute over each table's Cl and Cd columns,
            ' cast to Single.
            Assert.Equal({CSng(PolarFoil(1).Data(j).Compute("Max(Cl)", "")), CSng(PolarFoil(1).Data(j).Compute("Min(Cd)", ""))}, {PolarFoil(1).ClMax(j), PolarFoil(1).CdMin(j)})
        Next
        Dim cl, cd, cm, clmax As Single
        ' At Re 1,000,000 and 0°, the interpolated Cl for a 2412 foil is expected to lie between
        ' 0.2 and 0.3.
        PolarFoil(1).ClCdCm(1000000, 0, cl, cd, cm, clmax)
        Assert.InRange(cl, 0.2, 0.3)
        Dim log As ListBox = Member(Of ListBox)("ltb_PolData")
        Assert.Contains(log.Items.Cast(Of String), Function(l) l.StartsWith("Alpha0 = "))
        ' A data row of the log opens the pressure distribution of that point.
        Dim row As Integer = log.Items.Cast(Of String).ToList.FindIndex(Function(l) l.Trim.StartsWith("2.500"))
        Dim before As Integer = Application.OpenForms.Count
        ' The selection is made inside Answering, so any dialog it raises is answered rather than
        ' blocking the test.
        Answering(Sub() log.SelectedIndex = row)
        ' Last takes the newest CP window, in case an earlier one is still open.
        Dim cp As Form09_CPgraph = Application.OpenForms.OfType(Of Form09_CPgraph).Last
        Assert.True(cp.cht_Cp.Series("Upper surface").Points.Count > 50)
        Assert.Contains("alpha 2.5", cp.Text)
        Run("btn_Pol3DClick")
        Dim viewer As Form08_Polar3D = Application.OpenForms.OfType(Of Form08_Polar3D).Last
        ' The viewer is expected to draw one series per Reynolds table, seven in all, each with at
        ' least 12 points.
        Assert.Equal(7, viewer.cht_Polar.Series.Count)
        Assert.All(viewer.cht_Polar.Series, Sub(s) Assert.True(s.Points.Count >= 12))
        cp.Close()
        viewer.Close()
    End Sub

    <Fact>
    Public Sub DeleteAndInsertChangeThePointCountByOne()
        Run("btn_LoadFoilClick", NacaDat(0, 0, 12) & ".dat")
        ' List index 20 is selected. Deleting it drops the foil from 80 to 79 points and the chart
        ' from 81 to 80, and inserting restores both counts.
        Member(Of ListBox)("ltb_FoilPoints").SelectedIndex = 20
        Run("DeleteListBoxSelectedPoint")
        Assert.Equal(79, foil(1).nbPts)
        Assert.Equal(80, Points.Count)
        Member(Of ListBox)("ltb_FoilPoints").SelectedIndex = 20
        Run("InsertAfterListBoxSelectedPoint")
        Assert.Equal(80, foil(1).nbPts)
        Assert.Equal(81, Points.Count)
    End Sub

    <Fact>
    Public Sub TheWindowsControlsScaleWithIt()
        Dim load As Button = Member(Of Button)("btn_LoadFoil")
        Dim left As Integer = load.Left, width As Integer = load.Width
        Workshop.Width = Workshop.Width * 2
        ' Doubling the window width should double the button's left position and width. The ±2 px
        ' margin allows for rounding.
        Assert.InRange(load.Left, 2 * left - 2, 2 * left + 2)
        Assert.InRange(load.Width, 2 * width - 2, 2 * width + 2)
    End Sub

    <Fact>
    Public Sub AnEditedPointTakesTheTypedCoordinates()
        Run("btn_LoadFoilClick", NacaDat(2, 4, 12) & ".dat")
        ' List entries sit one place after the points they show, so list index 30 is point 29 in
        ' both the foil and the chart.
        Member(Of ListBox)("ltb_FoilPoints").SelectedIndex = 30
        ' The reply is typed as x then y, separated by spaces, into the edit prompt.
        Run("UpdateListBoxSelectedPoint", "0.5000   0.0500")
        Assert.Equal(0.5, foil(1).Pts(29).X, 4)
        Assert.Equal(0.05, foil(1).Pts(29).Y, 4)
        Assert.Equal(0.05, Points(29).YValues(0), 4)
    End Sub

    <Fact>
    Public Sub ADragMovesThePointUnderThePointerInTheChartTheListAndTheFoil()
        Run("btn_LoadFoilClick", NacaDat(2, 4, 12) & ".dat")
        Dim chart As Chart = Member(Of Chart)("cht_Foil")
        Dim area As ChartArea = chart.ChartAreas(0)
        Dim p As DataPoint = Points(30)
        ' The point's data coordinates are turned into chart pixels, so the mouse events land on
        ' that point.
        Dim x As Integer = CInt(area.AxisX.ValueToPixelPosition(p.XValue)), y As Integer = CInt(area.AxisY.ValueToPixelPosition(p.YValues(0)))
        Run("Chart1MouseDown", e:=New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        ' The move goes 20 pixels up, toward smaller y on screen, with the left button still down.
        ' The handlers are invoked directly with the built MouseEventArgs.
        Run("Chart1MouseMove", e:=New MouseEventArgs(MouseButtons.Left, 0, x, y - 20, 0))
        Run("Chart1MouseUp", e:=New MouseEventArgs(MouseButtons.Left, 1, x, y - 20, 0))
        ' The expected y is the release pixel turned back into a data value. The foil, the chart
        ' and list entry 31 must all agree with it to 3 decimals.
        Dim moved As Double = area.AxisY.PixelPositionToValue(y - 20)
        Assert.Equal(moved, foil(1).Pts(30).Y, 3)
        Assert.Equal(moved, Points(30).YValues(0), 3)
        Assert.EndsWith(FormatCoord(CSng(foil(1).Pts(30).Y)), CStr(Member(Of ListBox)("ltb_FoilPoints").Items(31)))
    End Sub

    <Fact>
    Public Sub ANoteTypedInNotesIsKeptOnTheFoil()
        Run("btn_UserNoteClick", "thin and fast")
        Assert.Equal("thin and fast", foil(1).UserNote)
    End Sub

    <Fact>
    Public Sub MixingTwoFoilsBlendsThem()
        Run("btn_MixFoilsClick")
        ' One handler serves both load buttons, and the sender passed in chooses which slot is
        ' filled.
        Dim load As MethodInfo = GetType(Form05_FoilGeo).GetMethod("btn_MixFoilsLoad_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        Answering(Sub() load.Invoke(Workshop, {Member(Of Button)("btn_MixFoils_Load1"), EventArgs.Empty}), NacaDat(0, 0, 12) & ".dat")
        Answering(Sub() load.Invoke(Workshop, {Member(Of Button)("btn_MixFoils_Load2"), EventArgs.Empty}), NacaDat(4, 4, 12) & ".dat")
        ' Blending 0 % and 4 % camber is expected to give about 2 % camber, with the thickness
        ' staying near 12 %.
        Assert.InRange(foil(1).Camb, 1.7, 2.3)
        Assert.InRange(foil(1).Ep, 11.5, 12.5)
        ' A foil whose nose lies above y = 0 keeps it there, where both sides meet.
        Dim raised As String = IO.Path.Combine(IO.Path.GetTempPath(), "raised")
        IO.File.WriteAllLines(raised & ".dat", IO.File.ReadAllLines(NacaDat(0, 0, 12) & ".dat").Select(
                              Function(l, i) If(i = 0, l, l.Split(" "c)(0) & " " & FormatCoord(CSng(Val(l.Split(" "c)(1)) + 0.005)))))
        Answering(Sub() load.Invoke(Workshop, {Member(Of Button)("btn_MixFoils_Load1"), EventArgs.Empty}), raised & ".dat")
        Answering(Sub() load.Invoke(Workshop, {Member(Of Button)("btn_MixFoils_Load2"), EventArgs.Empty}), raised & ".dat")
        ' With both slots holding the raised foil, point 80, the nose, must stay at y = 0.005.
        Assert.Equal(0.005, foil(1).Pts(80).Y, 4)
    End Sub

    <Fact>
    Public Sub AnXfoilRunPastItsTimeIsStoppedWithTheXfoilItStarted()
        ' The foil is copied into the current folder, the program folder, as tmp.dat, overwriting
        ' any earlier copy.
        IO.File.Copy(NacaDat(2, 4, 12) & ".dat", "tmp.dat", True)
        Try
            ' Thirty thousand angles take XFoil far longer than its ten seconds.
            XfoilPolarGeneration("tmp", 25000, 9, 100, 100, -10, 20, 0.001)
            ' IsTimeOut is expected to be set once the run passes its time limit.
            Assert.True(IsTimeOut)
            ' XFoil no longer writes its results.
            Dim written As Long = New IO.FileInfo("polar.txt").Length
            Threading.Thread.Sleep(2000)
            Assert.Equal(written, New IO.FileInfo("polar.txt").Length)
        Finally
            ' CleanXfoil and the deletion run in Finally, so a failed assertion does not leave
            ' XFoil's files behind.
            CleanXfoil()
            IO.File.Delete("tmp.dat")
        End Try
    End Sub

    <Fact>
    Public Sub GeometryChangesUnitChordAndDerotateRunThroughXfoil()
        Run("btn_LoadFoilClick", NacaDat(2, 4, 12) & ".dat")
        ' A thickness of 15 is typed and applied through XFoil. The foil is then expected to be
        ' within 0.2 of 15 %.
        Member(Of TextBox)("txb_Foil_Ep").Text = "15"
        Run("btn_ApplyChangesClick")
        Assert.InRange(foil(1).Ep, 14.8, 15.2)
        Run("btn_UnitClick")
        ' After Unit, the x range from the smallest to the largest x must be 1 to 2 decimals.
        Assert.Equal(1, foil(1).Pts.Max(Function(p) p.X) - foil(1).Pts.Min(Function(p) p.X), 2)
        Run("btn_DerotateClick")
        ' After Derotate, the point in the middle of the array, index Length \ 2, is expected to
        ' sit at y = 0 to 2 decimals.
        Assert.Equal(0, foil(1).Pts(foil(1).Pts.Length \ 2).Y, 2)
    End Sub

    <Fact>
    Public Sub MirrorFlipsTheFoilAndUndoBringsBackTheSetOne()
        Run("btn_LoadFoilClick", NacaDat(2, 4, 12) & ".dat")
        ' Set stores the loaded foil as the state that Undo returns to.
        Run("Btn_SetClick")
        Run("btn_FlipFoilClick")
        ' The cambered 2412 has a positive sum of y values. Mirroring makes the sum negative, and
        ' Undo makes it positive again.
        Assert.True(foil(1).Pts.Sum(Function(p) p.Y) < 0)
        Run("btn_UndoClick")
        Assert.True(foil(1).Pts.Sum(Function(p) p.Y) > 0)
    End Sub

    <Fact>
    Public Sub ABackgroundFoilAndPictureShowBehindTheFoil()
        Run("btn_LoadFoilClick", NacaDat(2, 4, 12) & ".dat")
        Run("btn_BackFoilClick", NacaDat(0, 0, 12) & ".dat")
        ' The background foil is expected to show all 81 of its points.
        Assert.Equal(81, Member(Of Chart)("cht_Foil").Series("Background foil").Points.Count)
        ' The picture is picked by its name in the program's Images folder.
        IO.Directory.CreateDirectory(DirMyImages.Replace("\", "/"))
        Using scan As New Bitmap(200, 100)
            scan.Save(IO.Path.Combine(DirMyImages.Replace("\", "/"), "scan.png"))
        End Using
        Run("btn_BackPicClick", "scan.png")
        ' The picture is expected to become the chart area's back image under the name "MyPic",
        ' with the adjustment box shown.
        Assert.Equal("MyPic", Member(Of Chart)("cht_Foil").ChartAreas(0).BackImage)
        Assert.True(Member(Of GroupBox)("grb_AdjustImage").Visible)
        Dim before As Image = Member(Of Chart)("cht_Foil").Images("MyPic").Image
        Run("btn_ImageRotPlusClick")
        ' Rotating is expected to put a new Image object in place of the old one, which NotSame
        ' checks by reference.
        Assert.NotSame(before, Member(Of Chart)("cht_Foil").Images("MyPic").Image)
        ' Each arrow moves the picture one step a click.
        For Each arrow As (Name As String, X As Single, Y As Single) In {("btn_ImageUp", 0, -1), ("btn_ImageDown", 0, 1), ("btn_ImageLeft", -1, 0), ("btn_ImageRight", 1, 0)}
            Dim x As Single = Member(Of Single)("imgDecX"), y As Single = Member(Of Single)("imgDecY")
            ' ClickOn clicks with a real pointer, so the arrow's own mouse handling runs rather
            ' than a direct call.
            ClickOn(Member(Of Button)(arrow.Name))
            ' The tuples compare both offsets at once: each arrow must change exactly one axis by
            ' one.
            Assert.Equal((x + arrow.X, y + arrow.Y), (Member(Of Single)("imgDecX"), Member(Of Single)("imgDecY")))
        Next
        ' Clear pic repaints the chart at once.
        Dim chart As Chart = Member(Of Chart)("cht_Foil")
        Dim repainted As Boolean = False
        ' The flag latches true on the first invalidation that covers the whole client area, so
        ' smaller repaints do not count.
        AddHandler chart.Invalidated, Sub(sender, e) repainted = repainted OrElse e.InvalidRect = chart.ClientRectangle
        ' Calling the handler again without a reply clears the picture, leaving an empty back
        ' image.
        Run("btn_BackPicClick")
        Assert.Equal("", chart.ChartAreas(0).BackImage)
        Assert.True(repainted)
    End Sub

    <Fact>
    Public Sub TheMixPanelShowsItsRatiosAndTheyFollowTheSliders()
        Run("btn_MixFoilsClick")
        Dim labels As List(Of Label) = Member(Of GroupBox)("grb_MixFoils").Controls.OfType(Of Label).ToList
        Assert.Equal(6, labels.Count)
        ' Each label must be at least as tall as its PreferredHeight, so its text is not clipped.
        Assert.All(labels, Sub(l) Assert.True(l.Height >= l.PreferredHeight))
        Member(Of TrackBar)("trb_MixFoils_1").Value = 10
        ' With the first slider at 10, the two ratio labels are expected to read 40 and 60.
        Assert.Equal({"40", "60"}, {Member(Of Label)("btn_MixFoils_RatioUp1").Text, Member(Of Label)("btn_MixFoils_RatioUp2").Text})
    End Sub
End Class
