' Runs a multi-Reynolds polar sweep for the current airfoil and blends two loaded airfoils into a
' new current airfoil. XfoilPolars writes foil(1) to a temporary file, runs one external solver
' pass per Reynolds value, and parses each pass's polar.txt into PolarFoil(1).Data(j). It also
' echoes every step into the ltb_PolData log panel. Selecting a numeric log row later reuses the
' last run's settings to open a pressure plot at that angle. The mix handlers load MixFoil1 and
' MixFoil2, and the track bars set upper and lower blend percentages; MixFoils2 then rebuilds
' foil(1) and refreshes the form's displays.
Imports System.IO
Imports System.Text

Partial Friend Class Form05_FoilGeo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both load buttons share one click handler, which tells them apart by control name, so these
    ''' names must stay as they are.
    ''' </summary>
    Private btn_MixFoils_Load1 As Button
    Private btn_MixFoils_RatioUp1 As Label
    Private btn_MixFoils_RatioUp2 As Label
    Private btn_MixFoils_RatioDn1 As Label
    Private btn_MixFoils_RatioDn2 As Label
    Private trb_MixFoils_1 As TrackBar
    Private trb_MixFoils_2 As TrackBar

    Private btn_PolarShow As Button
    Private txb_AlphaMin As TextBox
    Private txb_AlphaMax As TextBox
    Private txb_AlphaStep As TextBox
    Private ltb_PolData As ListBox
    Private grb_PolData As GroupBox
    Private txb_nCrit As TextBox
    Private txb_XtrTop As TextBox
    Private txb_XtrBot As TextBox

    ''' <summary>
    ''' True while the polar log panel is shown; grbPolarHideShow reads it to decide which way to
    ''' toggle and keeps it in step with the button text.
    ''' </summary>
    Private ShowPolar As Boolean

    'Mix foils vars
    Private Const BEZIER_pts As Integer = 80
    ''' <summary>
    ''' Source airfoils for the blend. MixFoils2 does nothing until both are set, named and have at
    ''' least 30 points. Each surface is resampled to BEZIER_pts + 1 points, giving a mixed foil
    ''' with indices 0 to 2 * BEZIER_pts.
    ''' </summary>
    Private MixFoil1 As MyFoil
    Private MixFoil2 As MyFoil

    'Polar vars
    Private nCrit As Integer
    ''' <summary>
    ''' With nCrit, these hold the settings of the last polar run. ltb_PolDataSelectedIndexChanged
    ''' reuses them rather than re-reading the text boxes.
    ''' </summary>
    Private XtrTop As Integer
    Private XtrBot As Integer
    Private AlphaMin As Single
    Private AlphaMax As Single
    Private AlphaStep As Single

    ''' <summary>
    ''' Replaces PolarFoil(1) with a fresh polar, one data table per Reynolds index, and writes a
    ''' log whose text becomes PolarFoil(1).rawPolar.
    ''' </summary>
    Private Sub XfoilPolars()
        Dim line, msg As String
        Dim elements, reflines As String()
        Dim dataline As DataRow
        Dim nbPtsCalc, nbPtsExpected, i, j As Integer
        Dim Re As Integer
        Dim IsProcessOK As Boolean = True

        ' grbPolarHideShow toggles the panel from the current ShowPolar state, so it is called only
        ' to open the log panel.
        If Not ShowPolar Then grbPolarHideShow()

        ' Val reads a leading number and gives 0 for non-numeric text. Assigning to the Integer
        ' fields rounds fractional entries.
        nCrit = Val(txb_nCrit.Text)
        XtrTop = Val(txb_XtrTop.Text)
        XtrBot = Val(txb_XtrBot.Text)
        AlphaMin = Val(txb_AlphaMin.Text)
        AlphaMax = Val(txb_AlphaMax.Text)
        AlphaStep = Val(txb_AlphaStep.Text)

        PolarFoil(1) = New MyFoilPolar
        PolarFoil(1).Foil = foil(1)
        PolarFoil(1).nCrit = nCrit
        PolarFoil(1).XtrTop = XtrTop
        PolarFoil(1).XtrBot = XtrBot

        ltb_PolData.Items.Clear()
        ltb_PolData.Items.Add("Process started at : " & Date.Now)
        ltb_PolData.Items.Add("----------------------------------------------------------------")
        ltb_PolData.Items.Add("Generating flight envelope for airfoil : " & foil(1).Name)
        ltb_PolData.Items.Add("Reynolds range : 25k, 50k, 100k, 200k, 750k, 1.5M, 5M")
        ltb_PolData.Items.Add("Alpha range : " & AlphaMin & "° to +" & AlphaMax & "° step " & AlphaStep & "°")
        ltb_PolData.Items.Add("nCrit : " & nCrit & " , xtr top : " & XtrTop & " , xtr bot : " & XtrBot)
        ltb_PolData.Items.Add("----------------------------------------------------------------")

        Cursor.Current = Cursors.WaitCursor


        Try
            '########################################################
            'Pb avec Xfoil lors de traitements successifs (1èr tour OK, 2ème KO)
            'Le fichier polar.txt contient les données générées par Xfoil, qui sont récupérées ensuite par mes programmes
            'Dans un 1èr temps je délete( ce fichier à chaque génération
            'Si les ailes sont dessinées une à une ça marche tout le temps
            'Idem si les appel à XFLR5 et à xfoil sont faits une par une
            'MAIS, si sans changer ailes, je recalcule, alors Xfoil ne semble pas respecter les dimensions du textboxes de la bitmap, et donc submerge la zoneréservée
            '########################################################

            WriteFoil("tmp")

            ' Seven runs, j = 0 to ReynoldsCount. Each one uses ReRef(j) and fills Data(j), matching
            ' the seven Reynolds values in the log header.
            For j = 0 To ReynoldsCount
                Re = PolarFoil(1).ReRef(j)

                ltb_PolData.Items.Add("Reynolds = " & Re)

                XfoilPolarGeneration(foil(1).Name, Re, nCrit, XtrTop, XtrBot, AlphaMin, AlphaMax, AlphaStep)
                ' On a timeout, answering No stops the remaining Reynolds runs. Answering Yes
                ' still parses whatever polar.txt holds for this run.
                If IsTimeOut Then
                    If MsgBox("xFoil timeout at Reynolds = " & Re & " , continue ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit For
                    End If
                End If

                Using sr As StreamReader = New StreamReader(DirMyApp & "\polar.txt")
                    msg = sr.ReadToEnd.ToString
                    ' Splitting on line feed alone leaves a carriage return at the end of each
                    ' piece when the file uses CRLF endings; Val and the space split below ignore
                    ' it.
                    reflines = msg.Split(Chr(10))

                    ' Drops the ten lines before the column header, then the line right after the
                    ' header, so index 0 is the header and data rows follow.
                    For i = 0 To 9
                        RemoveAt(reflines, 0)
                    Next
                    RemoveAt(reflines, 1)

                    ' The header and data rows go to the log, all but the final split piece. The
                    ' header is then removed, so reflines holds only data rows plus that final
                    ' piece.
                    For i = 0 To reflines.Length - 2
                        ltb_PolData.Items.Add(reflines(i))
                    Next
                    RemoveAt(reflines, 0)

                    For i = 0 To reflines.Length - 2
                        elements = reflines(i).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        ' Forces exactly seven entries: short rows are padded with Nothing, which
                        ' Val turns into 0, and extra columns are cut. Row columns 1 to 7 then
                        ' always get a value.
                        ReDim Preserve elements(6)
                        dataline = PolarFoil(1).Data(j).NewRow

                        dataline(0) = Re
                        For ndx = 0 To elements.Length - 1
                            dataline(ndx + 1) = Val(elements(ndx))
                        Next

                        ' Column 8 is column 2 divided by column 3, left unset when column 3 is
                        ' zero or negative.
                        If dataline(3) > 0 Then dataline(8) = dataline(2) / dataline(3)

                        PolarFoil(1).Data(j).Rows.Add(dataline)
                    Next
                End Using

                ' Calc runs after each table is filled, so the Alpha0(j) and Cm0(j) logged below
                ' reflect run j.
                PolarFoil(1).Calc()

                nbPtsCalc = reflines.Length - 1
                ' Example: alpha -5 to 15 step 0.5 gives CInt(40) + 1 = 41 expected points. A step
                ' of 0 makes the quotient infinite or NaN, CInt throws, and the Catch block runs.
                nbPtsExpected = CInt((AlphaMax - AlphaMin) / AlphaStep) + 1

                ' With 41 expected, 30 rows fall below 31 and are KO; 34 rows are a partial OK; 36
                ' or more are OK. Either shortfall marks the whole sweep as not OK.
                If nbPtsCalc < (nbPtsExpected - 10) Then
                    line = "-> KO, too much points missing"
                    IsProcessOK = False
                ElseIf nbPtsCalc < (nbPtsExpected - 5) Then
                    line = "-> OK, but some points missing"
                    IsProcessOK = False
                Else
                    line = "-> OK"
                End If
                ltb_PolData.Items.Add(nbPtsCalc & "/" & nbPtsExpected & " points calculated " & line)
                ltb_PolData.Items.Add("Alpha0 = " & PolarFoil(1).Alpha0(j) & " , Cm0 = " & PolarFoil(1).Cm0(j))
                ltb_PolData.Items.Add("----------------------------------------------------------------")

                ' Deleting the output after parsing makes the next Reynolds pass read only its own
                ' file.
                If IO.File.Exists(DirMyApp & "\polar.txt") Then
                    IO.File.Delete(DirMyApp & "\polar.txt")
                End If

            Next

            ' Removes the temporary foil file from the current directory; WriteFoil("tmp") above
            ' is called with this base name.
            If IO.File.Exists("tmp.dat") Then
                IO.File.Delete("tmp.dat")
            End If

            ltb_PolData.Items.Add("Process completed at : " & Date.Now)

            'Garder une trace de la logbox avec StringBuilder
            Dim mySB As New StringBuilder
            ' Each log line is stored with a trailing semicolon. The header verb is rewritten so
            ' the saved text reads as a finished run.
            For Each line In ltb_PolData.Items
                mySB.AppendLine(line.ToString & ";")
            Next
            PolarFoil(1).rawPolar = mySB.ToString.Replace("Generating flight envelope for airfoil", "Flight envelope generated for airfoil")

            ' The summary box appears only when the loop finishes. On an exception only the Catch
            ' lines are logged, and the Finally block still restores the cursor.
            If IsProcessOK And Not IsTimeOut Then
                MsgBox(txt_ProcessOK(LangIndex))
            Else
                MsgBox(txt_ProcessKO(LangIndex))
            End If

        Catch
            ltb_PolData.Items.Add("Something went wrong... :(")
            ltb_PolData.Items.Add("Please verify airfoil points or simulation parameters")
            ltb_PolData.Items.Add("and also write permissions on the directory of this application.")
            ltb_PolData.Items.Add("----------------------------------------------------------------")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub btn_PolarShowClick(sender As Object, e As EventArgs)
        grbPolarHideShow()
    End Sub

    ''' <summary>
    ''' Each call flips visibility, the button caption and colour, and ShowPolar together. Callers
    ''' that want a fixed state must test ShowPolar first, as XfoilPolars does.
    ''' </summary>
    Private Sub grbPolarHideShow()
        If Not ShowPolar Then
            grb_PolData.BringToFront()
            grb_PolData.Visible = True
            btn_PolarShow.Text = txt_PolarHide(LangIndex)
            btn_PolarShow.BackColor = Color.Coral
            ShowPolar = True
        Else
            grb_PolData.Visible = False
            grb_PolData.SendToBack()
            btn_PolarShow.Text = txt_PolarShow(LangIndex)
            btn_PolarShow.BackColor = Color.White
            ShowPolar = False
            ' Repaints the form so the area the hidden panel covered is redrawn.
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The chosen path loses its extension before LoadFoil. The blend is recomputed immediately,
    ''' and the button caption becomes the file name.
    ''' </summary>
    Private Sub btn_MixFoilsLoad_Click(sender As Object, e As EventArgs)
        Dim dlg As New OpenFileDialog
        dlg.InitialDirectory = DirMyFoils
        dlg.Filter = "Airfoil Selig Files (*.dat)|*.dat"
        dlg.RestoreDirectory = True

        If dlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            Dim fName As String
            fName = dlg.FileName
            ' Late-bound lookup on sender's Name: anything other than the first button loads into
            ' MixFoil2.
            If sender.name = "btn_MixFoils_Load1" Then
                MixFoil1.LoadFoil(fName.Substring(0, fName.LastIndexOf(".")))
            Else
                MixFoil2.LoadFoil(fName.Substring(0, fName.LastIndexOf(".")))
            End If
            MixFoils2()
            sender.Text = Path.GetFileNameWithoutExtension(fName)
        End If
    End Sub

    Private Sub trb_MixFoils_ValueChanged(sender As Object, e As EventArgs)
        ' Each label pair sums to 100. A track bar value of 10 shows 40 for the first foil and 60
        ' for the second, matching R1 and R2 in MixFoils2.
        btn_MixFoils_RatioUp1.Text = 50 - trb_MixFoils_1.Value
        btn_MixFoils_RatioUp2.Text = 50 + trb_MixFoils_1.Value
        btn_MixFoils_RatioDn1.Text = 50 - trb_MixFoils_2.Value
        btn_MixFoils_RatioDn2.Text = 50 + trb_MixFoils_2.Value

        MixFoils2()
    End Sub

    ''' <summary>
    ''' Blends the two airfoils surface by surface into foil(1), weighting the upper and lower
    ''' surfaces by separate track bars, and marks the result unsaved.
    ''' </summary>
    Private Sub MixFoils2()

        'NOTE : dans cette version, mélanges de profils disponible en version 0.3

        If IsNothing(MixFoil1) Or IsNothing(MixFoil2) Then Exit Sub
        If MixFoil1.Name = "" Or MixFoil2.Name = "" Then Exit Sub
        If MixFoil1.nbPts < 30 Or MixFoil2.nbPts < 30 Then Exit Sub

        Try
            ' Fixed 301-slot buffers. A source foil with more points raises an index error, which
            ' the Catch reports.
            Dim ptUpFoil1X(300), ptLoFoil1X(300), ptUpFoil1Y(300), ptLoFoil1Y(300) As Double
            Dim ptUpFoil2X(300), ptLoFoil2X(300), ptUpFoil2Y(300), ptLoFoil2Y(300) As Double
            Dim i, j, Idx1, Idx2, R1, R2 As Integer
            ' R1 and R2 are the first foil's percentages. Example: R1 = 40 gives Y = 0.4 * Y1 +
            ' 0.6 * Y2.
            R1 = 50 - trb_MixFoils_1.Value
            R2 = 50 - trb_MixFoils_2.Value

            Dim CubicSpline As New Interpol.CubicSplineCurve

            Dim UpX1(BEZIER_pts), UpY1(BEZIER_pts) As Double
            Dim LoX1(BEZIER_pts), LoY1(BEZIER_pts) As Double

            Dim UpX2(BEZIER_pts), UpY2(BEZIER_pts) As Double
            Dim LoX2(BEZIER_pts), LoY2(BEZIER_pts) As Double

            'Extract right aifoil points from first selig file storage 
            For i = 0 To MixFoil1.nbPts
                ptUpFoil1X(i) = MixFoil1.Pts(i).X
                ptUpFoil1Y(i) = MixFoil1.Pts(i).Y
                ' Walking from the first point, the split is the first point with X below 0.1
                ' whose next point has an equal or larger X and a negative Y. Index i then closes
                ' the upper run.
                If MixFoil1.Pts(i).X < 0.1 Then
                    If MixFoil1.Pts(i + 1).X >= MixFoil1.Pts(i).X Then
                        If MixFoil1.Pts(i + 1).Y < 0 Then
                            Exit For
                        End If
                    End If
                End If
            Next
            Idx1 = i
            ' The lower surface is copied backwards from the last point down to index i. Both runs
            ' start at the far end and share point i.
            For j = 0 To (MixFoil1.nbPts - i)
                ptLoFoil1X(j) = MixFoil1.Pts(MixFoil1.nbPts - j).X
                ptLoFoil1Y(j) = MixFoil1.Pts(MixFoil1.nbPts - j).Y
            Next
            ' The loop leaves j one past the last lower point.
            ReDim Preserve ptUpFoil1X(Idx1), ptLoFoil1X(j - 1), ptUpFoil1Y(Idx1), ptLoFoil1Y(j - 1)

            'Increase points number to perform next mix
            CubicSpline.InterpolXY(False, ptUpFoil1X, ptUpFoil1Y, UpX1, UpY1)
            CubicSpline.InterpolXY(False, ptLoFoil1X, ptLoFoil1Y, LoX1, LoY1)

            'Extract right aifoil points from second selig file storage 
            For i = 0 To MixFoil2.nbPts
                ptUpFoil2X(i) = MixFoil2.Pts(i).X
                ptUpFoil2Y(i) = MixFoil2.Pts(i).Y
                If MixFoil2.Pts(i).X < 0.1 Then
                    If MixFoil2.Pts(i + 1).X >= MixFoil2.Pts(i).X Then
                        If MixFoil2.Pts(i + 1).Y < 0 Then
                            Exit For
                        End If
                    End If
                End If
            Next
            Idx2 = i
            For j = 0 To (MixFoil2.nbPts - i)
                ptLoFoil2X(j) = MixFoil2.Pts(MixFoil2.nbPts - j).X
                ptLoFoil2Y(j) = MixFoil2.Pts(MixFoil2.nbPts - j).Y
            Next
            ReDim Preserve ptUpFoil2X(Idx2), ptLoFoil2X(j - 1), ptUpFoil2Y(Idx2), ptLoFoil2Y(j - 1)

            'Increase points number to perform next mix
            CubicSpline.InterpolXY(False, ptUpFoil2X, ptUpFoil2Y, UpX2, UpY2)
            CubicSpline.InterpolXY(False, ptLoFoil2X, ptLoFoil2Y, LoX2, LoY2)

            ' foil(1) is rebuilt with 2 * BEZIER_pts + 1 points: indices 0 to 80 for the upper run
            ' and 80 to 160 for the lower.
            ReDim foil(1).Pts(2 * BEZIER_pts)

            For i = 0 To BEZIER_pts
                foil(1).Pts(i).X = UpX1(i)
                ' Points are paired by index. X is taken from the first foil only, and only Y is
                ' blended.
                foil(1).Pts(i).Y = UpY1(i) * R1 / 100 + UpY2(i) * (1 - R1 / 100)
            Next

            For i = 0 To BEZIER_pts
                ' The lower run is written in reverse, so the outline continues from the shared
                ' point back to the far end. Index 80 is written twice, and the lower value wins.
                foil(1).Pts(BEZIER_pts + i).X = LoX1(BEZIER_pts - i)
                foil(1).Pts(BEZIER_pts + i).Y = LoY1(BEZIER_pts - i) * R2 / 100 + LoY2(BEZIER_pts - i) * (1 - R2 / 100)
            Next

            ' Example: foils A and B with R1 = 40 and R2 = 50 give "A-U40-L50_B-U60-L50".
            foil(1).Name = MixFoil1.Name & "-U" & R1 & "-L" & R2 & "_" & MixFoil2.Name & "-U" & 100 - R1 & "-L" & 100 - R2
            ' nbPts is set to the last index, 160, matching how the loops above read Pts(0 To
            ' nbPts).
            foil(1).nbPts = 2 * BEZIER_pts
            foil(1).ExtractDimensions()

            FoilDatasToChartAndListbox(1)
            FoilDatasToTextBoxes(1)

            FoilUnsaved = True

        Catch
            MsgBox(txt_ErrorAbort(LangIndex))
        End Try
    End Sub

    Private Sub btn_CancelPolClick(sender As Object, e As EventArgs)
        ' Only the panel's visibility changes; ShowPolar and the button caption are left as they
        ' were.
        grb_PolData.Visible = False
    End Sub

    Private Sub btn_SavePolClick(sender As Object, e As EventArgs)
        ' Saving happens only when the log has more than 50 lines. The unsaved flag is cleared
        ' either way.
        If ltb_PolData.Items.Count > 50 Then
            PolarFoil(1).Save()
            grbPolarHideShow()
        End If
        PolarUnsaved = False
    End Sub

    Private Sub btn_Pol3DClick(sender As Object, e As EventArgs)
        ' PolarFoil(1) stays Nothing until a polar run has created it.
        If IsNothing(PolarFoil(1)) Then Exit Sub
        Dim f As Form = New Form08_Polar3D(PolarFoil(1), foil(1).Name)
        f.Show()
    End Sub

    Private Sub btn_UserNoteClick(sender As Object, e As EventArgs)
        Using box As New Form11_UserNote("current foil polar", foil(1).UserNote, True)
            box.ShowDialog()
            ' The note is copied back after the dialog closes, whichever way it was closed.
            foil(1).UserNote = box.MyText
        End Using
    End Sub

    Private Sub ltb_PolDataSelectedIndexChanged(sender As Object, e As EventArgs)
        'retrieve Alpha
        Dim a As Single
        Dim elements() As String
        Dim separator(0) As String
        Dim str As String
        Dim lbxidx As Integer

        separator(0) = " "
        lbxidx = ltb_PolData.SelectedIndex
        If lbxidx < 0 Then Exit Sub
        str = ltb_PolData.Items(lbxidx)
        elements = str.Split(separator, StringSplitOptions.RemoveEmptyEntries)
        ' Only rows starting with a number, the echoed data rows, open a plot; their first token
        ' is taken as the angle.
        If IsNumeric(elements(0)) Then
            a = Val(elements(0))

            'retrieve Reynolds 
            Dim Re As Integer
            ' Scans upward to the nearest "Reynolds = N" line, where N is the third token. If none
            ' is found, Re stays 0.
            For ndx = lbxidx To 0 Step -1
                str = ltb_PolData.Items(ndx)
                elements = str.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                If elements(0) = "Reynolds" Then
                    Re = Val(elements(2))
                    Exit For
                End If
            Next
            WriteFoil("tmp")

            ' Uses the current foil geometry but the nCrit and transition settings stored by the
            ' last XfoilPolars run.
            XfoilBoudaryLayerGeneration("tmp", Re, nCrit, XtrTop, XtrBot, a)

            If IO.File.Exists("tmp.dat") Then IO.File.Delete("tmp.dat")

            Dim f As Form = New Form09_CPgraph(foil(1).Name, Re, nCrit, XtrTop, XtrBot, a)
            f.show()

        End If
    End Sub

    Private Sub HandleFormShown(sender As Object, e As EventArgs) Handles Me.Shown
        Form_Shown()
    End Sub


End Class
