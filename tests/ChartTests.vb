Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The chart menu of ChartZoomPan on a chart of the program (the 3D viewer's), with the mouse.
''' </summary>
Public Class ChartTests

    ''' <summary>
    ''' Raises Control's non-public OnMouseDown, OnMouseMove or OnMouseUp on the chart, picked by
    ''' kind ("Down", "Move" or "Up"), with the left button and one click at pixel (x, y). Going
    ''' through Control's own method fires the chart's mouse events, so every handler attached to
    ''' them runs as for a real mouse.
    ''' </summary>
    Private Shared Sub Mouse(ByVal chart As Chart, ByVal kind As String, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod("OnMouse" & kind, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(chart, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ''' <summary>
    ''' Clicks the menu item keyed item by raising ToolStrip's non-public OnItemClicked, so the
    ''' menu's ItemClicked handlers run as after a real click. The click runs inside Answering with
    ''' reply, and the function returns the strings Answering collects.
    ''' </summary>
    Private Shared Function Menu(ByVal chart As Chart, ByVal item As String, Optional ByVal reply As String = Nothing) As List(Of String)
        ' The menu's source is the chart, as a right click on it makes it.
        GetType(ContextMenuStrip).GetField("source_control", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(chart.ContextMenuStrip, chart)
        ' Items(item) looks the item up by its Name key, such as "1.0", not by its text.
        Dim clicked As New ToolStripItemClickedEventArgs(chart.ContextMenuStrip.Items(item))
        Return Answering(Sub() GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(chart.ContextMenuStrip, {clicked}), reply)
    End Function

    <Fact>
    Public Sub ZoomWindowPanAndRestoreChangeAndBringBackTheAxesAndTheImageShowsTheCurves()
        FreshConfig()
        Dim polar As New MyFoilPolar
        ' Seven sets of sixteen rows each, a from -5 to 10. The third value rises 0.1 per unit of
        ' a, plus 0.01 per set: set 0 spans -0.5 to 1.0 and set 6 spans -0.44 to 1.06. That range
        ' covers the zoom box drawn later, from -0.1 to 0.6.
        For i As Integer = 0 To 6
            For a As Integer = -5 To 10
                polar.Data(i).Rows.Add(polar.ReRef(i), a, 0.1 * a + 0.01 * i, 0.01, 0, 0, 1, 1, 0)
            Next
        Next
        Using viewer As New Form08_Polar3D(polar, "test")
            viewer.Show()
            Dim chart As Chart = viewer.cht_Polar
            ' Called once the viewer is shown and before any zoom. The later restore must give
            ' back the width read just below.
            chart.Tag.UpdateAxisBaseData()
            Dim x As Axis = chart.ChartAreas(0).AxisX
            Dim wide As Double = x.Maximum - x.Minimum
            ' "1.0" arms window zooming. The assertion after the drag shows the mode ends once a
            ' single window has been drawn.
            Menu(chart, "1.0")
            Dim left As Integer = CInt(x.ValueToPixelPosition(0)), right As Integer = CInt(x.ValueToPixelPosition(5))
            Dim top As Integer = CInt(chart.ChartAreas(0).AxisY.ValueToPixelPosition(0.6)), bottom As Integer = CInt(chart.ChartAreas(0).AxisY.ValueToPixelPosition(-0.1))
            ' The drag runs from the lower right corner (x 5, y -0.1) to the upper left (x 0, y
            ' 0.6). X still ends with Minimum 0 and Maximum 5, so the window is ordered whichever
            ' way it is drawn.
            Mouse(chart, "Down", right, bottom)
            Mouse(chart, "Move", left, top)
            Mouse(chart, "Up", left, top)
            Assert.Equal(0, x.Minimum, 1)
            Assert.Equal(5, x.Maximum, 1)
            Assert.False(chart.Tag.zoomingAllowed)
            Menu(chart, "3.0")
            Assert.Equal(wide, x.Maximum - x.Minimum, 6)
            ' After the restore, low is the starting point for the pan check.
            Dim low As Double = x.Minimum
            Menu(chart, "2.0")
            ' shift is the value width of 100 pixels. Dragging 100 pixels to the left must move
            ' the X range up by exactly that amount while keeping its width.
            Dim shift As Double = x.PixelPositionToValue(300) - x.PixelPositionToValue(200)
            Mouse(chart, "Down", 300, 150)
            Mouse(chart, "Move", 200, 150)
            Mouse(chart, "Up", 200, 150)
            Assert.Equal(low + shift, x.Minimum, 6)
            Assert.Equal(wide, x.Maximum - x.Minimum, 6)
            Menu(chart, "3.0")

            ' Bounds typed in the X box of the chart menu, key by key, are applied by Enter.
            GetType(ContextMenuStrip).GetField("source_control", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(chart.ContextMenuStrip, chart)
            ' The source is set again here because the text box is reached directly, not through
            ' Menu.
            Dim bounds As ToolStripTextBox = CType(CType(chart.ContextMenuStrip.Items("5.0"), ToolStripMenuItem).DropDownItems("5.1"), ToolStripTextBox)
            Dim keyDown As MethodInfo = GetType(ToolStripControlHost).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Only key-down events are raised, so the text is never edited. End, Back and D1 leave
            ' the bounds alone, and only Enter applies the text as set: minimum 0, maximum 0.5,
            ' interval 0.1.
            bounds.Text = "0 ; 0.5 ; 0.1"
            For Each key As Keys In {Keys.End, Keys.Back, Keys.D1, Keys.Enter}
                keyDown.Invoke(bounds, {New KeyEventArgs(key)})
            Next
            Assert.Equal({0, 0.5, 0.1}, {x.Minimum, x.Maximum, x.Interval})
            ' A box left with two parts, the menu closed without Enter, is filled when it opens again.
            bounds.Text = "0 ; 0.5"
            ' The menu is shown and its X drop-down is opened so that the drop-down's opening code
            ' runs on the two-part text.
            chart.ContextMenuStrip.Show(chart, New Point(20, 20))
            CType(chart.ContextMenuStrip.Items("5.0"), ToolStripMenuItem).ShowDropDown()
            chart.ContextMenuStrip.Close()
            Assert.Equal("0 ; 0.5 ; Auto", bounds.Text)
            ' The axes are restored before the saved image is checked.
            Menu(chart, "3.0")

            ' The old file is deleted first, so the Bitmap below can only read a file written by
            ' this save.
            Dim png As String = IO.Path.Combine(IO.Path.GetTempPath(), "chart.png")
            IO.File.Delete(png)
            ' "6.0" saves the chart picture, with png handed to Answering as the reply. The file
            ' read next is the one at png.
            Menu(chart, "6.0", png)
            Using image As New Bitmap(png)
                Dim curveColour As Color = chart.Series(0).Color
                Dim curvePixels As Integer = 0
                For px As Integer = 0 To image.Width - 1
                    For py As Integer = 0 To image.Height - 1
                        Dim c As Color = image.GetPixel(px, py)
                        ' A pixel counts as curve when red is under 120 and blue is over 150. More
                        ' than 100 such pixels must be found.
                        If c.R < 120 AndAlso c.B > 150 Then curvePixels += 1
                    Next
                Next
                Assert.True(curvePixels > 100)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AZoomWindowOnTheCpGraphNarrowsItsReversedAxis()
        FreshConfig()
        ' cp.txt is written in the temp folder by making it the current directory. The Finally
        ' block puts the old directory back even if the test fails.
        Dim here As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = IO.Path.GetTempPath()
        ' XFoil's points from the trailing edge round the nose and back, Cp from 0.2 down to -1.
        IO.File.WriteAllLines("cp.txt", Enumerable.Range(0, 41).Select(Function(i) FormatNb(Math.Abs(20 - i) / 20, 4) & " 0 " & FormatNb(1.2 * Math.Abs(20 - i) / 20 - 1, 4)))
        Try
            Using cp As New Form09_CPgraph("test", 100000, 9, 100, 100, 2)
                cp.Show()
                Dim chart As Chart = cp.cht_Cp
                chart.Tag.UpdateAxisBaseData()
                Dim x As Axis = chart.ChartAreas(0).AxisX, y As Axis = chart.ChartAreas(0).AxisY
                Menu(chart, "1.0")
                ' ValueToPixelPosition follows the axis's direction, so this drag covers y from
                ' -0.6 to 0 whichever way the Y axis runs. After the drag, Minimum must still be
                ' the lower bound.
                Mouse(chart, "Down", CInt(x.ValueToPixelPosition(0.2)), CInt(y.ValueToPixelPosition(-0.6)))
                Mouse(chart, "Move", CInt(x.ValueToPixelPosition(0.8)), CInt(y.ValueToPixelPosition(0)))
                Mouse(chart, "Up", CInt(x.ValueToPixelPosition(0.8)), CInt(y.ValueToPixelPosition(0)))
                Assert.Equal(-0.6, y.Minimum, 1)
                Assert.Equal(0, y.Maximum, 1)
            End Using
        Finally
            Environment.CurrentDirectory = here
        End Try
    End Sub

    <Fact>
    Public Sub AClickOnAFoilPointSelectsThatPoint()
        FreshConfig()
        Using workshop As New Form05_FoilGeo
            workshop.Show()
            ' The form's load button handler is invoked through reflection. Its reply names the
            ' .dat file built from the path that NacaDat returns.
            Answering(Sub() GetType(Form05_FoilGeo).GetMethod("btn_LoadFoilClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(workshop, {workshop, EventArgs.Empty}),
                      NacaDat(2, 4, 12) & ".dat")
            Dim chart As Chart = CType(GetType(Form05_FoilGeo).GetField("cht_Foil", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(workshop), Chart)
            Dim p As DataPoint = chart.Series("Current foil").Points(50)
            ' The hit test probes one pixel right of and one pixel above point 50's centre, which
            ' must still hit point 50. A spot away from the outline, at 0.5 and 0.15, must land on
            ' the bare plotting area.
            Dim hit As HitTestResult = chart.HitTest(CInt(chart.ChartAreas(0).AxisX.ValueToPixelPosition(p.XValue)) + 1,
                                                     CInt(chart.ChartAreas(0).AxisY.ValueToPixelPosition(p.YValues(0))) - 1)
            Assert.Equal(ChartElementType.DataPoint, hit.ChartElementType)
            Assert.Equal(50, hit.PointIndex)
            Assert.Equal(ChartElementType.PlottingArea, chart.HitTest(CInt(chart.ChartAreas(0).AxisX.ValueToPixelPosition(0.5)), CInt(chart.ChartAreas(0).AxisY.ValueToPixelPosition(0.15))).ChartElementType)
        End Using
    End Sub
End Class
