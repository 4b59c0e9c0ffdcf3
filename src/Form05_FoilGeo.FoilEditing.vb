' Lets the user edit the airfoil held in foil(1) on the cht_Foil chart and in its point list, and
' reshape it through parameter boxes, flipping, blending two airfoil files or a Bezier overlay.
' Mouse handling is split into stages that share the fields hit and CurPoint:
' HighLightChartSelectedPoint runs the hit test and picks the point, DragChartSelectedPoint relies
' on both to move it, and UnselectChartSelectedPoint restores its colour and clears CurPoint, so
' highlighting must come before dragging. ShowBezier decides which series accepts edits: foil
' points when it is False, Bezier control points when it is True. Parameter changes take a round
' trip through a file named tmp: WriteFoil, then XfoilUpdateGeo, then LoadFoil, which puts the
' previous foil back if loading yields an empty message. Point colours carry state: Red
' unselected, Blue selected, Green moved, BlueViolet a moved point that is selected.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms.DataVisualization.Charting
Imports BrilaRa.Interpol

Partial Friend Class Form05_FoilGeo
    Inherits System.Windows.Forms.Form

    '--------------------------------'
    '  variables and sub for chart   '
    '--------------------------------'

    Dim ckb_Confirm As System.Windows.Forms.CheckBox
    Dim btn_SplineToFoil As System.Windows.Forms.Button
    Dim txb_Foil_LErad As System.Windows.Forms.TextBox
    Dim txb_Foil_TEgap As System.Windows.Forms.TextBox
    Dim txb_Foil_nbPts As System.Windows.Forms.TextBox
    Dim txb_Foil_Camb As System.Windows.Forms.TextBox
    Dim txb_Foil_CambPos As System.Windows.Forms.TextBox
    Dim txb_Foil_EpPos As System.Windows.Forms.TextBox
    Dim txb_Foil_Ep As System.Windows.Forms.TextBox
    Dim btn_ShowBezier As System.Windows.Forms.Button
    Dim ltb_FoilPoints As System.Windows.Forms.ListBox
    Dim cht_Foil As System.Windows.Forms.DataVisualization.Charting.Chart

    ''' <summary>
    ''' FlipFoil raises this while it writes the camber box, so code that tests it can tell the text
    ''' came from here and not from typing.
    ''' </summary>
    Dim SkipChange As Boolean
    ''' <summary>
    ''' Gate for ApplyChanges; ResetFlags clears it, so nothing is applied until it is set again.
    ''' </summary>
    Dim OKtoModFoil As Boolean
    ''' <summary>
    ''' True while the Bezier overlay is shown; then only control points can be grabbed, otherwise
    ''' only foil points.
    ''' </summary>
    Dim ShowBezier As Boolean
    ''' <summary>
    ''' Foil point index equal to the selected list item minus one; ResetFoil sets it to -1.
    ''' </summary>
    Dim CurPointIndex As Integer
    ''' <summary>
    ''' Result of the latest hit test; DragChartSelectedPoint and UnselectChartSelectedPoint reuse
    ''' it without testing again.
    ''' </summary>
    Dim hit As HitTestResult

    ''' <summary>
    ''' Shows the hand pointer only over a point that can be grabbed in the current mode.
    ''' </summary>
    Private Sub ShowHideHandPointer(ByVal e As MouseEventArgs)
        hit = cht_Foil.HitTest(e.X, e.Y)

        If hit Is Nothing Then
            cht_Foil.Cursor = Cursors.Default
            Exit Sub
        End If

        If hit.ChartElementType = ChartElementType.DataPoint Then
            If (hit.Series.Name = "Current foil" And Not ShowBezier) Or
                   (hit.Series.Name = "Bezier ctrl point" And ShowBezier) Then
                Dim xAxis, yAxis As Axis

                With cht_Foil.ChartAreas(0)
                    xAxis = .AxisX
                    yAxis = .AxisY
                End With

                Dim x As Double = e.X
                Dim y As Double = e.Y
                Dim index = hit.PointIndex

                ' For an index above zero the pointer must lie within TriggDist pixels of the hit
                ' point or the one before it, since the hit can be nearer either. E.g. a marker at
                ' pixel (100,200) and the mouse at (103,204) give a distance of 5, which passes
                ' when TriggDist is 5 or more. Index 0 skips this check.
                If index > 0 Then
                    Dim x0 As Single = xAxis.ValueToPixelPosition(hit.Series.Points(index - 1).XValue)
                    Dim y0 As Single = yAxis.ValueToPixelPosition(hit.Series.Points(index - 1).YValues(0))
                    Dim x1 As Single = xAxis.ValueToPixelPosition(hit.Series.Points(index).XValue)
                    Dim y1 As Single = yAxis.ValueToPixelPosition(hit.Series.Points(index).YValues(0))

                    Dim DistToP0 As Single = ((x0 - x) ^ 2 + (y0 - y) ^ 2) ^ 0.5
                    Dim DistToP1 As Single = ((x1 - x) ^ 2 + (y1 - y) ^ 2) ^ 0.5

                    If Math.Min(DistToP0, DistToP1) > TriggDist Then
                        cht_Foil.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If

                cht_Foil.Cursor = Cursors.Hand
            End If
        Else
            cht_Foil.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub HighLightChartSelectedPoint(ByVal e As MouseEventArgs)
        hit = cht_Foil.HitTest(e.X, e.Y)

        If hit Is Nothing Then
            Exit Sub
        End If

        If hit.ChartElementType = ChartElementType.DataPoint Then
            ' Tag is reached late-bound (Option Strict Off), so zoomingAllowed must exist on
            ' whatever object the chart's Tag holds; zooming is switched off once a point is hit.
            cht_Foil.Tag.zoomingAllowed = False

            If hit.Series.Name = "Current foil" And Not ShowBezier Then

                Dim xAxis, yAxis As Axis
                With cht_Foil.ChartAreas(0)
                    xAxis = .AxisX
                    yAxis = .AxisY
                End With

                Dim x As Double = e.X
                Dim y As Double = e.Y
                Dim index = hit.PointIndex

                If index > 0 Then
                    Dim x0 As Single = xAxis.ValueToPixelPosition(hit.Series.Points(index - 1).XValue)
                    Dim y0 As Single = yAxis.ValueToPixelPosition(hit.Series.Points(index - 1).YValues(0))
                    Dim x1 As Single = xAxis.ValueToPixelPosition(hit.Series.Points(index).XValue)
                    Dim y1 As Single = yAxis.ValueToPixelPosition(hit.Series.Points(index).YValues(0))

                    Dim DistToP0 As Single = ((x0 - x) ^ 2 + (y0 - y) ^ 2) ^ 0.5
                    Dim DistToP1 As Single = ((x1 - x) ^ 2 + (y1 - y) ^ 2) ^ 0.5

                    If Math.Min(DistToP0, DistToP1) > TriggDist Then
                        cht_Foil.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' Of the two points the nearer is taken, a tie going to the earlier one, so
                    ' index may drop by one here; the TriggDist test is the same as in
                    ' ShowHideHandPointer.
                    If DistToP0 <= DistToP1 Then
                        index -= 1
                    End If
                End If

                ' List items sit one place after the point indices, so point index goes to item
                ' index+1 and CurPointIndex below reads it back with minus one.
                ltb_FoilPointsChangeIndex(index + 1)
                CurPoint = hit.Series.Points(index)

                cht_Foil.Cursor = Cursors.Hand

                ' A moved (Green) point turns BlueViolet and an unmoved one Blue, both enlarged; a
                ' point already BlueViolet is left as it is. UnselectChartSelectedPoint maps these
                ' colours back.
                If Not (CurPoint Is Nothing) Then
                    If CurPoint.Color = Color.Green Then
                        CurPoint.Color = Color.BlueViolet
                        CurPoint.MarkerSize = 8

                    ElseIf CurPoint.Color = Color.BlueViolet Then
                    Else
                        CurPoint.Color = Color.Blue
                        CurPoint.MarkerSize = 8

                    End If
                End If

                CurPointIndex = ltb_FoilPoints.SelectedIndex - 1

            ElseIf hit.Series.Name = "Bezier ctrl point" And ShowBezier Then
                ' Control points are taken at the reported index with no distance check.
                CurPoint = hit.Series.Points(hit.PointIndex)
                cht_Foil.Cursor = Cursors.Hand
            End If
        Else
            cht_Foil.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub DragChartSelectedPoint(ByVal e As MouseEventArgs)
        ' The whole move sits in a Try with an empty Catch, so a missing hit or any exception ends
        ' the move silently.
        Try
            If hit.ChartElementType = ChartElementType.DataPoint Then
                cht_Foil.Tag.zoomingAllowed = False

                If Not (CurPoint Is Nothing) Then
                    Dim xAxis As Axis = cht_Foil.ChartAreas(0).AxisX
                    Dim yAxis As Axis = cht_Foil.ChartAreas(0).AxisY

                    Dim fx, fy As Single

                    Try
                        ' The value is kept 0.001 inside the axis range and rounded to 4 decimals;
                        ' with an axis maximum of 1 and a pointer at 1.23456 the result is 0.999.
                        ' If the conversion throws, the last good value in dx_old is reused.
                        fx = xAxis.PixelPositionToValue(e.X)
                        fx = Math.Round(Math.Max(fx, xAxis.Minimum + 0.001), 4)
                        fx = Math.Round(Math.Min(fx, xAxis.Maximum - 0.001), 4)
                        dx_old = fx
                    Catch
                        fx = dx_old
                    End Try
                    Try
                        ' Same clamping for Y, falling back to dy_old.
                        fy = yAxis.PixelPositionToValue(e.Y)
                        fy = Math.Round(Math.Max(fy, yAxis.Minimum + 0.001), 4)
                        fy = Math.Round(Math.Min(fy, yAxis.Maximum - 0.001), 4)
                        dy_old = fy
                    Catch
                        fy = dy_old
                    End Try

                    If hit.Series.Name = "Current foil" And Not ShowBezier Then
                        ' Green marks the point as moved; the foil array, the list item and the
                        ' chart point all get the same formatted coordinates, and the m flag is
                        ' set on the stored point.
                        CurPoint.Color = Color.Green
                        CurPoint.MarkerSize = 8

                        ' CurPointIndex is the point that HighLight took, which may be the one
                        ' before the hit point.
                        foil(1).Pts(CurPointIndex).X = FormatCoord(fx)
                        foil(1).Pts(CurPointIndex).Y = FormatCoord(fy)
                        foil(1).Pts(CurPointIndex).m = True
                        ltb_FoilPointsChangeIndex(CurPointIndex + 1)
                        ltb_FoilPoints.Items(CurPointIndex + 1) = FormatCoord(fx) & "   " & FormatCoord(fy)
                        CurPoint.XValue = FormatCoord(fx)
                        CurPoint.YValues(0) = FormatCoord(fy)

                    ElseIf hit.Series.Name = "Bezier ctrl point" And ShowBezier Then
                        CurPoint.XValue = fx
                        CurPoint.YValues(0) = fy

                        ' Control series indices 0 to 6 are upper points stored in
                        ' xValuesUp(1..7), and 7 to 13 lower points in xValuesDn(1..7); e.g. index
                        ' 9 writes xValuesDn(3).
                        If hit.PointIndex < 7 Then
                            xValuesUp(hit.PointIndex + 1) = fx
                            yValuesUp(hit.PointIndex + 1) = fy
                        Else
                            xValuesDn(hit.PointIndex + 1 - 7) = fx
                            yValuesDn(hit.PointIndex + 1 - 7) = fy
                        End If

                        ' Both sides are recomputed and the Bezier curve rebuilt, upper side
                        ' reversed and then lower side forward, so the series is drawn as one path
                        ' of 2*(BEZIER_pts+1) points.
                        FoilBezier.InterpolXY(False, xValuesUp, yValuesUp, ptXup, ptYup)
                        FoilBezier.InterpolXY(False, xValuesDn, yValuesDn, ptXdn, ptYdn)

                        With cht_Foil.Series("Bezier foil")
                            .Points.Clear()

                            Dim i As Integer

                            For i = 0 To BEZIER_pts
                                .Points.AddXY(ptXup(BEZIER_pts - i), ptYup(BEZIER_pts - i))
                            Next
                            For i = 0 To BEZIER_pts
                                .Points.AddXY(ptXdn(i), ptYdn(i))
                            Next
                        End With
                    End If
                End If
                cht_Foil.Focus()
            End If
        Catch
        End Try
    End Sub

    Private Sub UnselectChartSelectedPoint(ByVal e As MouseEventArgs)
        Try
            If CurPoint Is Nothing Or hit.Series Is Nothing Then Exit Sub

            ' Blue goes back to Red at size 4 with its label hidden, BlueViolet back to Green, and
            ' the list selection is cleared with index -1.
            If hit.Series.Name = "Current foil" And Not ShowBezier Then
                If CurPoint.Color = Color.Blue Then
                    CurPoint.IsValueShownAsLabel = False
                    CurPoint.Color = Color.Red
                    CurPoint.MarkerSize = 4
                ElseIf CurPoint.Color = Color.BlueViolet Then
                    CurPoint.Color = Color.Green
                    CurPoint.MarkerSize = 8
                End If

                ltb_FoilPointsChangeIndex(-1)
            End If
            ' CurPoint is cleared in both modes, so a later drag finds nothing to move until the
            ' next highlight.
            CurPoint = Nothing
            cht_Foil.Cursor = Cursors.Default
            cht_Foil.Invalidate()
            cht_Foil.Focus()
        Catch
        End Try
    End Sub

    Private Sub LoadFoil(ByVal FoilName As String, ByVal Confirmation As Boolean)
        ' A clone is kept so the previous foil can be put back.
        Dim tmp As MyFoil = foil(1).Clone
        Dim msg As String = foil(1).LoadFoil(FoilName)

        ' A non-empty returned message keeps the new data, refreshes chart, list and boxes and
        ' clears FoilUnsaved; an empty one restores the clone.
        If msg <> "" Then
            FoilDatasToChartAndListbox(1)
            FoilDatasToTextBoxes(1)
            FoilUnsaved = False
        Else
            foil(1) = tmp
        End If

        ' The message is shown only when it is non-empty and Confirmation is True.
        If msg <> "" And Confirmation Then
            MsgBox(msg)
        End If
    End Sub

    ''' <summary>
    ''' Any write error gives a localized message.
    ''' </summary>
    Private Sub WriteFoil(ByVal FoilName As String)
        Try
            foil(1).WriteFoil(FoilName)
        Catch
            MsgBox(txt_FileWriteError(LangIndex))
        End Try
    End Sub

    Private Sub ResetFoil()
        ' Replaces the foil with a new MyFoil, empties the chart series, the list and all seven
        ' parameter boxes, then clears the edit flags through ResetFlags.
        foil(1) = New MyFoil
        CurPointIndex = -1
        cht_Foil.Series("Current foil").Points.Clear()
        ltb_FoilPoints.SelectedIndex = -1
        ltb_FoilPoints.Items.Clear()
        txb_Foil_nbPts.Text = ""
        txb_Foil_TEgap.Text = ""
        txb_Foil_LErad.Text = ""
        txb_Foil_Ep.Text = ""
        txb_Foil_Camb.Text = ""
        txb_Foil_EpPos.Text = ""
        txb_Foil_CambPos.Text = ""
        ResetFlags()
    End Sub

    Private Sub ApplyChanges()

        ' Only fields whose flag is set are applied; Val turns non-numeric text into 0, so such
        ' input reaches the foil as zero.
        If OKtoModFoil Then

            If PtsMod Then foil(1).nbPts = CInt(Val(txb_Foil_nbPts.Text))
            If EpMod Then foil(1).Ep = CSng(Val(txb_Foil_Ep.Text))
            If EpPosMod Then foil(1).EpPos = CSng(Val(txb_Foil_EpPos.Text))
            If CambMod Then foil(1).Camb = CSng(Val(txb_Foil_Camb.Text))
            If CambPosMod Then foil(1).CambPos = CSng(Val(txb_Foil_CambPos.Text))
            If LEradMod Then foil(1).LErad = CSng(Val(txb_Foil_LErad.Text))
            If TEgapMod Then foil(1).TEgap = CSng(Val(txb_Foil_TEgap.Text))

            ' Changing the LE radius or TE gap also asks for a blend position, offered as 30 and
            ' 70.
            If LEradMod Then foil(1).LEradPos = CSng(Val(InputBox(txt_BlendLE(LangIndex), "", 30)))
            If TEgapMod Then foil(1).TEgapPos = CSng(Val(InputBox(txt_BlendTE(LangIndex), "", 70)))

            ' The point count is held between Foil_MinPts and Foil_MaxPts.
            If foil(1).nbPts < Foil_MinPts Then foil(1).nbPts = Foil_MinPts
            If foil(1).nbPts > Foil_MaxPts Then foil(1).nbPts = Foil_MaxPts
            ' Flags are dropped when thickness is below 1 or a blend position is 0, e.g. a
            ' cancelled or non-numeric prompt answer, which Val turns into 0.
            If foil(1).Ep < 1 Then EpMod = False
            If foil(1).LEradPos = 0 Then LEradMod = False
            If foil(1).TEgapPos = 0 Then TEgapMod = False

            ' The foil is written to tmp, passed to XfoilUpdateGeo and read back; ckb_Confirm
            ' decides whether the load message is shown.
            WriteFoil("tmp")
            XfoilUpdateGeo("tmp")
            LoadFoil("tmp", ckb_Confirm.Checked)

        End If

    End Sub

    Private Sub ResetFlags()
        ' Fonts go back to regular and every flag is cleared, including OKtoModFoil, so the next
        ' ApplyChanges does nothing until the gate is set again.
        txb_Foil_nbPts.Font = New System.Drawing.Font(txb_Foil_nbPts.Font, FontStyle.Regular)
        txb_Foil_Ep.Font = New System.Drawing.Font(txb_Foil_Ep.Font, FontStyle.Regular)
        txb_Foil_EpPos.Font = New System.Drawing.Font(txb_Foil_EpPos.Font, FontStyle.Regular)
        txb_Foil_Camb.Font = New System.Drawing.Font(txb_Foil_Camb.Font, FontStyle.Regular)
        txb_Foil_CambPos.Font = New System.Drawing.Font(txb_Foil_CambPos.Font, FontStyle.Regular)
        txb_Foil_LErad.Font = New System.Drawing.Font(txb_Foil_LErad.Font, FontStyle.Regular)
        txb_Foil_TEgap.Font = New System.Drawing.Font(txb_Foil_TEgap.Font, FontStyle.Regular)
        PtsMod = False
        EpMod = False
        EpPosMod = False
        CambMod = False
        CambPosMod = False
        LEradMod = False
        TEgapMod = False
        OKtoModFoil = False
    End Sub

    Private Sub FlipFoil()
        Dim itmp As Integer
        ' Mirrors the foil about y = 0 and reverses point order; with nbPts 4, new point 0 is old
        ' point 4 with Y negated. The temporary array is needed because copying in place would
        ' overwrite points still to be read.
        Dim PtsTemp(foil(1).nbPts) As Point2Ddbl

        For itmp = 0 To foil(1).nbPts
            PtsTemp(itmp).X = foil(1).Pts(foil(1).nbPts - itmp).X
            PtsTemp(itmp).Y = -foil(1).Pts(foil(1).nbPts - itmp).Y
        Next itmp

        For itmp = 0 To foil(1).nbPts
            foil(1).Pts(itmp).X = PtsTemp(itmp).X
            foil(1).Pts(itmp).Y = PtsTemp(itmp).Y
        Next itmp

        ' Camber changes sign with the shape; SkipChange is held while the box is written.
        SkipChange = True
        foil(1).Camb = -foil(1).Camb
        txb_Foil_Camb.Text = foil(1).Camb
        SkipChange = False

        ' Chart and list refresh only when the foil has a name.
        If foil(1).Name <> "" Then FoilDatasToChartAndListbox(1)
    End Sub

    Private Sub MixFoils()
        Try
            Dim FoilFile1, FoilFile2 As String

            'load foils
            Dim loadFileDialog As New System.Windows.Forms.OpenFileDialog
            loadFileDialog.InitialDirectory = DirMyFoils
            loadFileDialog.Filter = "Airfoil Selig Files (*.dat)|*.dat"
            loadFileDialog.RestoreDirectory = True
            loadFileDialog.FileName = ""
            loadFileDialog.ShowDialog()
            FoilFile1 = loadFileDialog.FileName

            ' A cancelled dialog or a missing file ends the routine before anything changes.
            If FoilFile1 = Nothing Or Not System.IO.File.Exists(FoilFile1) Then Exit Sub

            loadFileDialog.FileName = ""
            loadFileDialog.ShowDialog()
            FoilFile2 = loadFileDialog.FileName

            If FoilFile2 = Nothing Or Not System.IO.File.Exists(FoilFile2) Then Exit Sub

            Dim CamberVariation As Integer
            Dim ThickVariation As Integer
            CamberVariation = CInt(Val(InputBox("Blend rate of first airfoil, upper side, in % (0-100) : ", "", 50)))
            ThickVariation = CInt(Val(InputBox("Blend rate of first airfoil, lower side, in % (0-100) : ", "", 50)))

            ' Rates are clamped to 0..100; a non-numeric answer has already become 0.
            If CamberVariation < 0 Then CamberVariation = 0
            If CamberVariation > 100 Then CamberVariation = 100
            If ThickVariation < 0 Then ThickVariation = 0
            If ThickVariation > 100 Then ThickVariation = 100

            Dim foil1 As New MyFoil
            Dim foil2 As New MyFoil
            ' LoadFoil is given the path without its extension.
            foil1.LoadFoil(FoilFile1.Substring(0, FoilFile1.LastIndexOf(".")))
            foil2.LoadFoil(FoilFile2.Substring(0, FoilFile2.LastIndexOf(".")))

            ' Each foil needs at least 30 points.
            If foil1.nbPts < 30 Or foil2.nbPts < 30 Then
                MsgBox(txt_NotEnoughtPoint(LangIndex))
                Exit Sub
            End If

            Dim CubicSpline As New CubicSplineCurve

            Dim i As Integer
            Dim j As Integer
            Dim k As Integer

            Dim xValuesUp1(300) As Double
            Dim yValuesUp1(300) As Double
            Dim xValuesDn1(300) As Double
            Dim yValuesDn1(300) As Double
            Dim xValuesUp2(300) As Double
            Dim yValuesUp2(300) As Double
            Dim xValuesDn2(300) As Double
            Dim yValuesDn2(300) As Double

            Dim ptXup1(BEZIER_pts) As Double
            Dim ptYup1(BEZIER_pts) As Double
            Dim ptXdn1(BEZIER_pts) As Double
            Dim ptYdn1(BEZIER_pts) As Double
            Dim ptXup2(BEZIER_pts) As Double
            Dim ptYup2(BEZIER_pts) As Double
            Dim ptXdn2(BEZIER_pts) As Double
            Dim ptYdn2(BEZIER_pts) As Double

            ' The upper run is copied from point 0 up to the first point after which X grows; the
            ' lower run is copied backward from the last point down to that same point, so both
            ' runs share it. E.g. nbPts 60 with X rising after point 30 gives 31 upper and 31
            ' lower points, and j ends at 31.
            For i = 0 To foil1.nbPts
                xValuesUp1(i) = foil1.Pts(i).X
                yValuesUp1(i) = foil1.Pts(i).Y
                If foil1.Pts(i + 1).X > foil1.Pts(i).X Then Exit For
            Next i
            For j = 0 To foil1.nbPts - i
                xValuesDn1(j) = foil1.Pts(foil1.nbPts - j).X
                yValuesDn1(j) = foil1.Pts(foil1.nbPts - j).Y
            Next j

            ' The 301-element work arrays are cut down to the counts just read, so the spline only
            ' sees real points. The lower loop leaves j one past its last point.
            ReDim Preserve xValuesUp1(i)
            ReDim Preserve xValuesDn1(j - 1)
            ReDim Preserve yValuesUp1(i)
            ReDim Preserve yValuesDn1(j - 1)

            ' Each side is resampled by the cubic spline into arrays of BEZIER_pts+1 values, so
            ' the two foils can be blended index by index.
            CubicSpline.InterpolXY(False, xValuesUp1, yValuesUp1, ptXup1, ptYup1)
            CubicSpline.InterpolXY(False, xValuesDn1, yValuesDn1, ptXdn1, ptYdn1)

            For i = 0 To foil2.nbPts
                xValuesUp2(i) = foil2.Pts(i).X
                yValuesUp2(i) = foil2.Pts(i).Y
                If foil2.Pts(i + 1).X > foil2.Pts(i).X Then Exit For
            Next i
            For j = 0 To foil2.nbPts - i
                xValuesDn2(j) = foil2.Pts(foil2.nbPts - j).X
                yValuesDn2(j) = foil2.Pts(foil2.nbPts - j).Y
            Next j

            ReDim Preserve xValuesUp2(i)
            ReDim Preserve xValuesDn2(j - 1)
            ReDim Preserve yValuesUp2(i)
            ReDim Preserve yValuesDn2(j - 1)

            CubicSpline.InterpolXY(False, xValuesUp2, yValuesUp2, ptXup2, ptYup2)
            CubicSpline.InterpolXY(False, xValuesDn2, yValuesDn2, ptXdn2, ptYdn2)

            foil(1).Pts = New Point2Ddbl(BEZIER_pts * 2) {}

            For i = 0 To BEZIER_pts
                foil(1).Pts(i).X = ptXup1(i)
                ' Y is a weighted mix with X from the first foil; "/" is floating division, so a
                ' rate of 70 gives 0.7*Y1 + 0.3*Y2.
                foil(1).Pts(i).Y = ptYup1(i) * CamberVariation / 100 + ptYup2(i) * (1 - CamberVariation / 100)
            Next i
            ' Index BEZIER_pts is written by both loops and keeps the lower loop's value.
            For k = 0 To BEZIER_pts
                foil(1).Pts(BEZIER_pts + k).X = ptXdn1(BEZIER_pts - k)
                foil(1).Pts(BEZIER_pts + k).Y = ptYdn1(BEZIER_pts - k) * ThickVariation / 100 + ptYdn2(BEZIER_pts - k) * (1 - ThickVariation / 100)
            Next k

            FoilFile1 = System.IO.Path.GetFileNameWithoutExtension(FoilFile1)
            FoilFile2 = System.IO.Path.GetFileNameWithoutExtension(FoilFile2)

            ' The name records both rates, e.g. files a.dat and b.dat with 70 and 40 give
            ' a-U70-L40_b-U30-L60.
            foil(1).Name = FoilFile1 & "-U" & CamberVariation & "-L" & ThickVariation & "_" & FoilFile2 & "-U" & 100 - CamberVariation & "-L" & 100 - ThickVariation
            ' nbPts becomes the last index of the new array before dimensions are extracted and
            ' the views refreshed.
            foil(1).nbPts = 2 * BEZIER_pts

            foil(1).ExtractDimensions()
            FoilDatasToChartAndListbox(1)
            FoilDatasToTextBoxes(1)
        Catch
            ' Any exception in the blend shows the abort message.
            MsgBox(txt_ErrorAbort(LangIndex))
        End Try
    End Sub

    Private Sub BezierFoil()
        Dim i As Integer

        ' Showing fills 7 upper and then 7 lower control points, matching the 0–6 and 7–13 split
        ' DragChartSelectedPoint uses, and draws the curve in the same order it does.
        If Not ShowBezier Then
            With cht_Foil.Series("Bezier ctrl point")
                .Enabled = True
                .Points.Clear()

                For i = 1 To 7
                    .Points.AddXY(xValuesUp(i), yValuesUp(i))
                Next i

                For i = 1 To 7
                    .Points.AddXY(xValuesDn(i), yValuesDn(i))
                Next i

            End With

            FoilBezier.InterpolXY(False, xValuesUp, yValuesUp, ptXup, ptYup)
            FoilBezier.InterpolXY(False, xValuesDn, yValuesDn, ptXdn, ptYdn)

            With cht_Foil.Series("Bezier foil")
                .Enabled = True
                .Points.Clear()

                For i = 0 To BEZIER_pts
                    .Points.AddXY(ptXup(BEZIER_pts - i), ptYup(BEZIER_pts - i))
                Next
                For i = 0 To BEZIER_pts
                    .Points.AddXY(ptXdn(i), ptYdn(i))
                Next
            End With

            btn_SplineToFoil.Visible = True
            btn_SplineToFoil.BackColor = Color.Coral
            btn_ShowBezier.Text = txt_BezierHide(LangIndex)
            btn_ShowBezier.BackColor = Color.Coral
            ShowBezier = True
        Else
            ' Hiding only disables the series; the control arrays keep their values, so showing
            ' again resumes from the last dragged positions.
            cht_Foil.Series("Bezier ctrl point").Enabled = False
            cht_Foil.Series("Bezier foil").Enabled = False
            btn_SplineToFoil.Visible = False
            btn_SplineToFoil.BackColor = Color.White
            btn_ShowBezier.Text = txt_BezierShow(LangIndex)
            btn_ShowBezier.BackColor = Color.White
            ShowBezier = False
        End If

    End Sub

    ''' <summary>
    ''' Last coordinates that converted without error, used by DragChartSelectedPoint when a pixel
    ''' conversion throws.
    ''' </summary>
    Dim dx_old As Single
    Dim dy_old As Single

End Class
