' Runs the FOIL page of the form. It covers the two text-box clamps, the chart line style,
' loading, saving and resetting the foil, an undo snapshot, the geometry tools, a movable
' background picture, and editing of single points. The foil array holds three foils: slot 1 is
' the working foil, slot 0 is the snapshot that Set writes and Undo restores, and slot 2 is the
' background foil. Most tools write the working foil to a file named "tmp", hand that file to an
' Xfoil routine, then reload it. The points list keeps the name in item 0, so point i is list item
' i+1 and chart point i. Every editing path must keep foil(1).Pts, the list and the "Current foil"
' series in step.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Globalization.CultureInfo
Imports System.Windows.Forms.DataVisualization.Charting

Partial Friend Class Form05_FoilGeo
    Inherits Form

#Region "Page 02 : FOIL"

    ''' <summary>
    ''' Caps the value at 100 and turns empty text into 0. Assigning Text raises this handler again,
    ''' but the second pass sees 100 or 0 and changes nothing. Val reads non-numeric text as 0, so
    ''' such text is left as it is.
    ''' </summary>
    Private Sub Txb_XtrTopTextChanged(sender As Object, e As EventArgs)
        If Val(sender.Text) > 100 Then
            sender.Text = 100
        ElseIf sender.text = "" Then
            sender.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Applies the same clamp as the top box: above 100 becomes 100, and empty becomes 0.
    ''' </summary>
    Private Sub Txb_XtrBotTextChanged(sender As Object, e As EventArgs)
        If Val(sender.Text) > 100 Then
            sender.Text = 100
        ElseIf sender.text = "" Then
            sender.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. The button being unchecked also raises it, so only
    ''' the newly checked button acts. Any name other than "rbt_Lines" selects Spline for both
    ''' series.
    ''' </summary>
    Private Sub rbt_SplineLines_CheckedChanged(sender As Object, e As EventArgs)
        With cht_Foil
            Dim rbt As RadioButton = CType(sender, RadioButton)
            If Not rbt.Checked Then Exit Sub
            If rbt.Name = "rbt_Lines" Then
                .Series("Current foil").ChartType = DataVisualization.Charting.SeriesChartType.Line
                .Series("Background foil").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Else
                .Series("Current foil").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                .Series("Background foil").ChartType = DataVisualization.Charting.SeriesChartType.Spline
            End If
            .Refresh()
        End With

    End Sub

    Private Sub btn_LoadFoilClick(sender As Object, e As EventArgs)
        LoadFoil("", ckb_Confirm.Checked)
        ' Snapshots the freshly loaded foil so that Undo returns to this state.
        foil(0) = foil(1).Clone
        FoilUnsaved = False
    End Sub

    Private Sub btn_ResetFoilClick(sender As Object, e As EventArgs)
        ResetFoil()
        FoilUnsaved = False
    End Sub

    Private Sub btn_SaveFoilClick(sender As Object, e As EventArgs)
        ' More than Foil_MinPts items means the name row plus at least Foil_MinPts points; smaller
        ' lists are not saved or processed.
        If ltb_FoilPoints.Items.Count > Foil_MinPts Then
            ' Takes the name from list item 0, so a name edited in the list is the name used to
            ' save.
            foil(1).Name = ltb_FoilPoints.Items(0)
            WriteFoil(foil(1).Name)
        End If
        FoilUnsaved = False
    End Sub

    ''' <summary>
    ''' Exports DXF only when the same point-count test as saving passes. The checkbox value is
    ''' passed straight to WriteFoilDXF.
    ''' </summary>
    Private Sub btn_SaveDxfFoilClick(sender As Object, e As EventArgs)
        If ltb_FoilPoints.Items.Count > Foil_MinPts Then
            foil(1).WriteFoilDXF(ckb_DXFtext.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Commits the working foil as the new undo point, then reloads it through "tmp" without asking
    ''' for confirmation. Does nothing while the working foil has no name.
    ''' </summary>
    Private Sub Btn_SetClick(sender As Object, e As EventArgs)
        If foil(1).Name <> "" Then
            foil(0) = foil(1).Clone
            WriteFoil("tmp")
            LoadFoil("tmp", False)
        End If
    End Sub

    ''' <summary>
    ''' Restores the snapshot into slot 1 and reloads it through "tmp", so the displayed foil is
    ''' rebuilt from the restored data.
    ''' </summary>
    Private Sub btn_UndoClick(sender As Object, e As EventArgs)
        If foil(0).Name <> "" Then
            foil(1) = foil(0).Clone
            WriteFoil("tmp")
            LoadFoil("tmp", ckb_Confirm.Checked)
        End If
    End Sub

#End Region


#Region "Page 02 : FOIL > MANIPS"

    Private Sub btn_NacaFoilClick(sender As Object, e As EventArgs)

        ' The generated file is loaded under FoilName and then deleted, so the result exists only
        ' in memory until saved; that is why it is flagged unsaved.
        XfoilNACAgeneration()
        If FoilName <> "" Then LoadFoil(FoilName, ckb_Confirm.Checked)
        If File.Exists(FoilName & ".dat") Then File.Delete(FoilName & ".dat")
        FoilUnsaved = True

    End Sub

    Private Sub btn_BackPicClick(sender As Object, e As EventArgs)
        ChartBackImage()
    End Sub

    Private Sub btn_BackFoilClick(sender As Object, e As EventArgs)
        ChartBackFoil(2)
    End Sub

    Private Sub btn_ShowBezierClick(sender As Object, e As EventArgs)
        BezierFoil()
    End Sub

    Private Sub btn_BezierToFoilClick(sender As Object, e As EventArgs)
        BezierFoilToListbox()
        FoilUnsaved = True
    End Sub

    Private Sub btn_ApplyChangesClick(sender As Object, e As EventArgs)
        ApplyChanges()
        FoilUnsaved = True
    End Sub


    Private Sub ckb_RePaneCheckedChanged(sender As Object, e As EventArgs)
        ' Mirrors the checkbox into the Repane flag, which other code reads.
        If ckb_RePane.Checked = True Then Repane = True Else Repane = False
    End Sub

    Private Sub btn_MixFoilsClick(sender As Object, e As EventArgs)
        ' The caption in the current language decides the state. Showing the mixing panel switches
        ' the caption to the "end" text, and the next click hides the panel again.
        If btn_MixFoils.Text = txt_MixFoils(LangIndex) Then
            grb_MixFoils.Show()
            btn_MixFoils.BackColor = Color.Coral
            btn_MixFoils.Text = txt_MixFoilsEnd(LangIndex)
        Else
            grb_MixFoils.Hide()
            btn_MixFoils.BackColor = Color.White
            btn_MixFoils.Text = txt_MixFoils(LangIndex)
        End If
    End Sub

    Private Sub btn_AddFlapClick(sender As Object, e As EventArgs)
        If ltb_FoilPoints.Items.Count > Foil_MinPts Then
            ' The hinge position is entered as a percent of chord, from 10 to 50 with a default of
            ' 25. A cancelled box gives Val("") = 0, which is below 10, so the sub exits.
            Dim hpos As Single = Val(InputBox(txt_FlapHingePos(LangIndex), , 25))
            If hpos < 10 Or hpos > 50 Then Exit Sub
            Dim defl As Single = Val(InputBox(txt_FlapDeflection(LangIndex), , 10))
            ' Deflections beyond ±60 are refused. The hinge value is passed as 1 − hpos/100, so 25
            ' becomes 0.75.
            If Math.Abs(defl) > 60 Then Exit Sub
            WriteFoil("tmp")
            XfoilFlap("tmp", 1 - hpos / 100, defl)
            LoadFoil("tmp", ckb_Confirm.Checked)
        End If
        FoilUnsaved = True
    End Sub

    Private Sub btn_UnitClick(sender As Object, e As EventArgs)
        If ltb_FoilPoints.Items.Count > Foil_MinPts Then
            WriteFoil("tmp")
            XfoilUnitDero("tmp", "UNIT")
            LoadFoil("tmp", ckb_Confirm.Checked)
        End If
        FoilUnsaved = True
    End Sub

    Private Sub btn_DerotateClick(sender As Object, e As EventArgs)
        If ltb_FoilPoints.Items.Count > Foil_MinPts Then
            ' Averages the Y of the first and last contour points, which are the two ends of the
            ' point list. With Y values of 0.02 and 0.01 the mean is 0.015, which is above 0.01,
            ' so the user must confirm before derotating.
            Dim teMid As Single = Math.Abs((foil(1).Pts(0).Y + foil(1).Pts(foil(1).nbPts).Y) / 2)
            If teMid > 0.01 Then
                If MsgBox(txt_DerotateFlap(LangIndex), vbYesNo) <> vbYes Then Exit Sub
            End If
            WriteFoil("tmp")
            XfoilUnitDero("tmp", "DERO")
            LoadFoil("tmp", ckb_Confirm.Checked)
        End If
        FoilUnsaved = True
    End Sub


    Private Sub btn_SmoothClick(sender As Object, e As EventArgs)
        If ltb_FoilPoints.Items.Count > Foil_MinPts Then
            WriteFoil("tmp")
            XfoilSmooth("tmp")
            LoadFoil("tmp", ckb_Confirm.Checked)
        End If
        FoilUnsaved = True
    End Sub

    Private Sub btn_FlipFoilClick(sender As Object, e As EventArgs)
        If ltb_FoilPoints.Items.Count > Foil_MinPts Then FlipFoil()
        FoilUnsaved = True
    End Sub

    Private Sub btn_PolarMakeClick(sender As Object, e As EventArgs)
        ' Sets PolarUnsaved rather than FoilUnsaved, because polars are what this produces.
        If ltb_FoilPoints.Items.Count > Foil_MinPts Then XfoilPolars()
        PolarUnsaved = True
    End Sub

    Private Sub ckb_InitBLCheckedChanged(sender As Object, e As EventArgs)
        ' Copies the checkbox into InitBL for the polar code.
        If ckb_InitBL.checked = True Then InitBL = True Else InitBL = False
    End Sub

    Private Sub ckb_ShowCPgraphCheckedChanged(sender As Object, e As EventArgs)
        ' Copies the checkbox into ShowCPgraphs.
        If ckb_ShowCPgraph.checked = True Then ShowCPgraphs = True Else ShowCPgraphs = False
    End Sub

#End Region

#Region "Page 02 : FOIL > IMAGES"

    Private Sub btn_ImageUpClick(sender As Object, e As EventArgs)
        ' Repeats the step while the left button is held. UpdateView pumps messages, so
        ' MouseButtons is refreshed and the loop ends on release. Each pass moves the picture by 1
        ' pixel, or 10 with Ratio.
        Do
            imgDecY = imgDecY - 1 * Ratio
            UpdateView()
        Loop While MouseButtons.HasFlag(Windows.Forms.MouseButtons.Left)
    End Sub

    Private Sub btn_ImageDownClick(sender As Object, e As EventArgs)
        Do
            imgDecY = imgDecY + 1 * Ratio
            UpdateView()
        Loop While MouseButtons.HasFlag(Windows.Forms.MouseButtons.Left)
    End Sub

    Private Sub btn_ImageRightClick(sender As Object, e As EventArgs)
        Do
            imgDecX = imgDecX + 1 * Ratio
            UpdateView()
        Loop While MouseButtons.HasFlag(Windows.Forms.MouseButtons.Left)
    End Sub

    Private Sub btn_ImageLeftClick(sender As Object, e As EventArgs)
        Do
            imgDecX = imgDecX - 1 * Ratio
            UpdateView()
        Loop While MouseButtons.HasFlag(Windows.Forms.MouseButtons.Left)
    End Sub

    ''' <summary>
    ''' Each pass multiplies the scale by 1.01, or 1.1 with Ratio. The minus button divides by the
    ''' same factor, so equal numbers of passes cancel.
    ''' </summary>
    Private Sub btn_ImageZoomPlusClick(sender As Object, e As EventArgs)
        Do
            imgScale = imgScale * (1 + (0.01 * Ratio))
            UpdateView()
        Loop While MouseButtons.HasFlag(Windows.Forms.MouseButtons.Left)
    End Sub

    Private Sub btn_ImageZoomMinusClick(sender As Object, e As EventArgs)
        Do
            imgScale = imgScale / (1 + (0.01 * Ratio))
            UpdateView()
        Loop While MouseButtons.HasFlag(Windows.Forms.MouseButtons.Left)
    End Sub

    ''' <summary>
    ''' Each pass turns the picture 0.25 degrees, or 2.5 with Ratio.
    ''' </summary>
    Private Sub btn_ImageRotPlusClick(sender As Object, e As EventArgs)
        Do
            imgRot = imgRot + 0.25 * Ratio
            UpdateView()
        Loop While MouseButtons.HasFlag(Windows.Forms.MouseButtons.Left)
    End Sub

    Private Sub btn_ImageRotMinusClick(sender As Object, e As EventArgs)
        Do
            imgRot = imgRot - 0.25 * Ratio
            UpdateView()
        Loop While MouseButtons.HasFlag(Windows.Forms.MouseButtons.Left)
    End Sub

    Private Sub ckB_RatioCheckedChanged(sender As Object, e As EventArgs)
        ' Sets the coarse multiplier of 10 used by all the move, zoom and rotate steps above.
        If ckb_Ratio.Checked Then Ratio = 10 Else Ratio = 1
    End Sub

#End Region


#Region "Page 02 : FOIL > CHART"


    ''' <summary>
    ''' The button caption selects import or clear. After an import attempt the series is emptied.
    ''' It is refilled, and the caption switched, only if the loaded foil has a name. Clearing
    ''' empties the series and replaces slot 2 with a new MyFoil.
    ''' </summary>
    Private Sub ChartBackFoil(id As Integer)
        Dim j As Integer
        If btn_BackFoil.Text = txt_BackFoilImport(LangIndex) Then
            foil(id).LoadFoil("")
            With cht_Foil.Series("Background foil")
                .Points.Clear()
                If foil(id).Name <> "" Then
                    btn_BackFoil.Text = txt_BackFoilClear(LangIndex)
                    btn_BackFoil.BackColor = Color.Coral
                    For j = 0 To foil(id).nbPts
                        .Points.AddXY(foil(id).Pts(j).X, foil(id).Pts(j).Y)
                    Next j
                End If
            End With
        Else
            btn_BackFoil.Text = txt_BackFoilImport(LangIndex)
            btn_BackFoil.BackColor = Color.White
            cht_Foil.Series("Background foil").Points.Clear()
            foil(2) = New MyFoil
        End If
    End Sub


    Private Sub ChartBackImage()

        Try
            ' ShowPic toggles between choosing a new picture and removing the current one. Any
            ' exception while loading or drawing hides the panel and clears the chart image.
            If Not ShowPic Then
                Dim openFile As New OpenFileDialog
                openFile.InitialDirectory = DirMyImages
                openFile.Filter = "Images Files (*.jpg *.png *.bmp *.tiff)| *.jpg; *.png; *.bmp; *.gif; *.tiff"
                If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Mono's dialog keeps the folder's "\" in FileName, and Image.FromFile does not
                    ' go through MONO_IOMAP.
                    img = Bitmap.FromFile(openFile.FileName.Replace("\"c, IO.Path.DirectorySeparatorChar))
                    ' White becomes transparent so that the chart grid shows through the scan.
                    img.MakeTransparent(Color.White)
                    imgDecX = 0
                    imgDecY = 0
                    imgRot = 0
                    imgScale = 1
                    ' Offsets are reset and then the picture is lowered by half the chart area's
                    ' Position.Height plus half the image height. For example, a height of 94 and
                    ' an image 200 px tall give 47 + 100 = 147.
                    imgDecY = cht_Foil.ChartAreas(0).Position.Height / 2 + img.Height / 2
                    bmp = ScaleAndRotateImage(img, imgScale, imgDecX, imgDecY, imgRot)
                    SetChartImage(bmp)
                    ShowPicDialogBox()
                End If
            Else
                HidePicDialogBox()
            End If
        Catch
            HidePicDialogBox()
        End Try

    End Sub

    ''' <summary>
    ''' Shows the adjust panel and resets ckb_Ratio, so steps start fine. ShowPic marks the picture
    ''' as present for the next ChartBackImage call.
    ''' </summary>
    Private Sub ShowPicDialogBox()
        grb_AdjustImage.Visible = True
        grb_AdjustImage.BringToFront()
        btn_BackPic.Text = txt_BackImgClear(LangIndex)
        btn_BackPic.BackColor = Color.Coral
        ckb_Ratio.Checked = False
        ShowPic = True
    End Sub

    ''' <summary>
    ''' Reverses ShowPicDialogBox and also removes the picture from the chart.
    ''' </summary>
    Private Sub HidePicDialogBox()
        grb_AdjustImage.Visible = False
        grb_AdjustImage.SendToBack()
        btn_BackPic.Text = txt_BackImgImport(LangIndex)
        btn_BackPic.BackColor = Color.White
        ClearChartImage()
        ShowPic = False
    End Sub


    ''' <summary>
    ''' Detaches the back image name before disposing each named image and clearing the collection.
    ''' cht_Foil.Tag is late-bound, so it must expose backImgExist and backImg, or these assignments
    ''' fail at run time.
    ''' </summary>
    Private Sub ClearChartImage()
        cht_Foil.ChartAreas(0).BackImage = ""
        For Each namedImg As NamedImage In cht_Foil.Images
            namedImg.Dispose()
        Next
        cht_Foil.Images.Clear()
        cht_Foil.Tag.backImgExist = False
        cht_Foil.Tag.backImg = Nothing
    End Sub


    ''' <summary>
    ''' Clears first so the collection only ever holds the single "MyPic" image that the chart area
    ''' points to.
    ''' </summary>
    Private Sub SetChartImage(bmp As Image)
        Dim mypic = "MyPic"

        ClearChartImage()
        cht_Foil.Images.Add(New NamedImage(mypic, bmp))
        cht_Foil.ChartAreas(0).BackImage = mypic

    End Sub

    Private Sub UpdateView()
        ' Always redraws from the original img, so repeated steps do not stack resampling loss.
        ' The short Wait slows the hold-to-repeat loops, and DoEvents lets the chart repaint.
        bmp = ScaleAndRotateImage(img, imgScale, imgDecX, imgDecY, imgRot)
        SetChartImage(bmp)
        Wait(0.05)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Draws onto a canvas twice the source width and four times its height. GDI+ applies the
    ''' transforms to the drawn image in reverse call order: rotation about the image's top-left
    ''' corner, then scaling, then the dX, dY offset. The angle is negated because GDI+ turns
    ''' clockwise on a y-down canvas. dX and dY are Integer, so fractional offsets are rounded to
    ''' whole pixels.
    ''' </summary>
    Private Function ScaleAndRotateImage(ByVal img As Image, ByVal scalefactor As Single, dX As Integer, dY As Integer, angle As Single) As Bitmap
        Dim newImg As Bitmap = New Bitmap(img.Width * 2, img.Height * 4)
        ' Mono's GDI+ reports a resolution of 0 for a loaded or made-transparent picture, which
        ' SetResolution refuses; the canvas then keeps its own.
        If img.HorizontalResolution > 0 Then newImg.SetResolution(img.HorizontalResolution, img.VerticalResolution)
        Using canvas As Graphics = Graphics.FromImage(newImg)
            canvas.TranslateTransform(dX, dY)
            canvas.ScaleTransform(scalefactor, scalefactor)
            canvas.RotateTransform(-angle)
            canvas.DrawImage(img, New PointF(0, 0))
        End Using
        Return newImg
    End Function

#End Region


#Region "Page 02 : MAIN FOIL GRAPH & LISTBOX"


    Private Sub ltb_FoilPointsChangeIndex(index As Integer)
        ' SkipChange is raised while the index is set, so code that checks it can tell a
        ' programmatic selection from a user one.
        SkipChange = True
        ltb_FoilPoints.SelectedIndex = index
        SkipChange = False
    End Sub

    Private Sub FoilDatasToChartAndListbox(id)
        Dim i As Integer
        ' SkipChange stays raised while the list is cleared and refilled. The loops run to nbPts
        ' because nbPts is the last index, not the count.
        SkipChange = True

        With ltb_FoilPoints
            .SelectedIndex = -1
            .Items.Clear()
            .Items.Add(foil(id).Name)
            For i = 0 To foil(id).nbPts
                .Items.Add(FormatCoord(foil(id).Pts(i).X) & "   " & FormatCoord(foil(id).Pts(i).Y))
            Next i
        End With

        SkipChange = False

        With cht_Foil.Series("Current foil")
            .Points.Clear()
            For i = 0 To foil(id).nbPts
                .Points.AddXY(foil(id).Pts(i).X, foil(id).Pts(i).Y)
            Next i
            For i = 0 To foil(id).nbPts
                ' Points flagged m (edited or inserted) are drawn green and larger. Chart index i
                ' matches point index i.
                If foil(id).Pts(i).m Then
                    .Points(i).Color = Color.Green
                    .Points(i).MarkerSize = 8
                End If
            Next i
        End With
    End Sub

    Private Sub FoilDatasToTextBoxes(id)
        ' Shows nbPts + 1 because nbPts is the last index.
        txb_Foil_nbPts.Text = foil(id).nbPts + 1
        txb_Foil_TEgap.Text = foil(id).TEgap
        txb_Foil_LErad.Text = foil(id).LErad
        txb_Foil_Ep.Text = foil(id).Ep
        txb_Foil_Camb.Text = foil(id).Camb
        txb_Foil_EpPos.Text = foil(id).EpPos
        txb_Foil_CambPos.Text = foil(id).CambPos
        ResetFlags()
    End Sub

    Private Sub BezierFoilToListbox()
        Dim i As Integer

        ' Both Bézier curves have BEZIER_pts + 1 points, but they share index BEZIER_pts. With 50
        ' that gives nbPts = 100 and 101 points.
        foil(1).nbPts = 2 * BEZIER_pts
        ReDim foil(1).Pts(foil(1).nbPts)

        ' Writes the upper curve in reverse into indices 0..B. The lower curve then fills B..2B
        ' and overwrites index B with ptXdn(0), ptYdn(0). Values go through FormatCoord and are
        ' converted back to numbers.
        For i = 0 To BEZIER_pts
            foil(1).Pts(i).X = FormatCoord(ptXup(BEZIER_pts - i))
            foil(1).Pts(i).Y = FormatCoord(ptYup(BEZIER_pts - i))
        Next i

        For i = 0 To BEZIER_pts
            foil(1).Pts(i + BEZIER_pts).X = FormatCoord(ptXdn(i))
            foil(1).Pts(i + BEZIER_pts).Y = FormatCoord(ptYdn(i))
        Next i

        foil(1).Name = "Bezier foil"

        foil(1).ExtractDimensions()

        FoilDatasToChartAndListbox(1)
        FoilDatasToTextBoxes(1)

    End Sub

    ''' <summary>
    ''' Item 0 edits the name; any other item edits that point's "x   y" text. Cancel returns "",
    ''' which VB treats as equal to Nothing, so nothing happens.
    ''' </summary>
    Private Sub UpdateListBoxSelectedPoint()
        Dim t, Z As String
        Dim tmp As Object = Nothing
        Dim ind As Integer = ltb_FoilPoints.SelectedIndex
        If ind = 0 Then
            tmp = InputBox(txt_FoilName(LangIndex) & " : ", "Edit", ltb_FoilPoints.SelectedItem)
        ElseIf ind > 0 Then
            tmp = InputBox(txt_FoilCoord(LangIndex) & " : " & ind & " / " & foil(1).nbPts + 1, "Edit", ltb_FoilPoints.SelectedItem)
        End If
        If Not tmp = Nothing Then
            Z = ltb_FoilPoints.Items.Item(ind)
            t = tmp

            If Not t = Z And Not t = "" Then
                If ind = 0 Then
                    ltb_FoilPoints.Items.Item(ind) = tmp
                    foil(1).Name = tmp
                ElseIf ind > 0 Then
                    Dim parts() As String = t.Split(New String() {"   "}, StringSplitOptions.RemoveEmptyEntries)
                    ' Forces two elements so that a line holding only x can still be indexed.
                    ReDim Preserve parts(1)
                    Dim x As Single = Val(parts(0))
                    Dim y As Single = Val(parts(1))
                    CurPointIndex = ind - 1
                    ' Accepts only 0 ≤ x ≤ 1 and |y| < 0.2. For example, "0.5   0.03" is applied,
                    ' while "0.5   0.3" is silently ignored. An accepted point is flagged m and
                    ' drawn green.
                    If x >= 0 And x <= 1 And Math.Abs(y) < 0.2 Then
                        foil(1).Pts(CurPointIndex).X = x
                        foil(1).Pts(CurPointIndex).Y = y
                        foil(1).Pts(CurPointIndex).m = True
                        ltb_FoilPoints.Items.Item(ind) = FormatCoord(x) & "   " & FormatCoord(y)
                        With cht_Foil.Series("Current foil").Points.Item(CurPointIndex)
                            .XValue = x
                            .YValues(0) = y
                            .MarkerSize = 8
                            .Color = Color.Green
                        End With
                    End If
                End If
            End If
            FoilUnsaved = True
        End If
    End Sub

    Private Sub UnselectListBoxSelectedPoint()
        If ltb_FoilPoints.SelectedIndex > 0 Then
            With cht_Foil.Series("Current foil").Points(ltb_FoilPoints.SelectedIndex - 1)
                ' Green marks an edited point and BlueViolet marks a selected edited point. An
                ' unedited point returns to small red, and a BlueViolet point returns to green.
                ' The list selection is then cleared.
                If .Color <> Color.Green And .Color <> Color.BlueViolet Then
                    .Color = Color.Red
                    .MarkerSize = 4
                End If
                If .Color = Color.BlueViolet Then
                    .Color = Color.Green
                    .MarkerSize = 8
                End If
            End With
            ltb_FoilPointsChangeIndex(-1)
        End If
    End Sub

    Private Sub DeleteListBoxSelectedPoint()
        ' With no point selected, falls back to the point last set in CurPointIndex.
        If ltb_FoilPoints.SelectedIndex < 1 Then ltb_FoilPoints.SelectedIndex = CurPointIndex + 1

        Dim ind As Integer = ltb_FoilPoints.SelectedIndex

        ' List index 1 (point 0) and the last point are excluded, so both contour ends stay. With
        ' 101 points, list indices 2 to 100 can be deleted. The list, the chart and the array are
        ' each shifted by their own offset.
        If ind > 1 And ind < cht_Foil.Series("Current foil").Points.Count Then
            ltb_FoilPoints.Items.RemoveAt(ind)
            cht_Foil.Series("Current foil").Points.RemoveAt(ind - 1)
            RemoveAt(foil(1).Pts, ind - 1)
            foil(1).nbPts -= 1
            FoilUnsaved = True
        End If

    End Sub

    Private Sub InsertAfterListBoxSelectedPoint()
        ' Uses the same selection fallback as delete.
        If ltb_FoilPoints.SelectedIndex < 1 Then ltb_FoilPoints.SelectedIndex = CurPointIndex + 1

        Dim ind = ltb_FoilPoints.SelectedIndex
        ' Uses the same range as delete, so a next point always exists. The new point sits midway
        ' between the selected point ind−1 and the following point ind. For example, selecting
        ' list item 5 inserts point 5 between old points 4 and 5.
        If ind > 1 And ind < cht_Foil.Series("Current foil").Points.Count Then
            Dim x1 As Single = cht_Foil.Series("Current foil").Points(ind - 1).XValue
            Dim y1 As Single = cht_Foil.Series("Current foil").Points(ind - 1).YValues(0)
            Dim x2 As Single = cht_Foil.Series("Current foil").Points(ind).XValue
            Dim y2 As Single = cht_Foil.Series("Current foil").Points(ind).YValues(0)
            Dim x As Single = (x1 + x2) / 2
            Dim y As Single = (y1 + y2) / 2
            ' Inserts at ind in the array and the chart, and at ind + 1 in the list because of the
            ' name row. The point is flagged as edited and drawn green.
            InsertAt(foil(1).Pts, ind, New Point2Ddbl(FormatCoord(x), FormatCoord(y), True))
            foil(1).nbPts += 1
            ltb_FoilPoints.Items.Insert(ind + 1, FormatCoord(x) & "   " & FormatCoord(y))
            Dim newPoint As New DataVisualization.Charting.DataPoint(x, y)
            With newPoint
                .MarkerSize = 8
                .Color = Color.Green
            End With
            cht_Foil.Series("Current foil").Points.Insert(ind, newPoint)
            FoilUnsaved = True
        End If
    End Sub


#End Region


End Class
