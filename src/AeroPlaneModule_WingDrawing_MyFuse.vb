' Extends the wing and fuselage classes with result export, drawing and fuselage aerodynamics. A
' wing writes its global and per-strip VLM results to a semicolon-separated CSV file chosen by the
' user. It also draws its dihedral chain and root chord on a Graphics, and appends its outline as
' DXF entities to a shared StringBuilder. A fuselage section turns its four choice strings into
' empirical factors, an outline profile and areas in Calc. CalcPerf and the drawing methods read
' what Calc leaves, so Calc must run again after any input change.
Partial Public Module AeroPlaneModule

    Partial Public Class MyWing

        'VLM results


        Public Sub ExportVLM(ByVal Plane As String, ByVal Alpha As Double, ByVal Speed As Double, ByVal CGposCAM As Double, ByVal CGposmm As Double, ByVal Rho As Double)
            ' The .csv filter only shapes the dialog. RestoreDirectory puts the process's working
            ' directory back after the dialog closes.
            Dim DoExport As New SaveFileDialog With {.InitialDirectory = DirMyExports, .Filter = "CSV Files (*.csv) | *.csv", .RestoreDirectory = True}
            Dim myline As String

            ' Cancelling returns before any file is created or touched.
            If DoExport.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' Any exception while opening or writing the file lands in the Catch below and ends up
            ' as the localized error message.
            Try

                Using mysw As New IO.StreamWriter(DoExport.FileName, False)  'False=overwrite existing file, do not append

                    ' refQ is dynamic pressure times reference area in m², with PanelAreas2 in dm²
                    ' divided by 100. Lift and drag in newtons are refQ times a coefficient. For
                    ' example, Rho 1.225, Speed 10 and 30 dm² give 0.5*1.225*100*0.3 = 18.4, so Cl
                    ' 0.5 gives 9.2 N. The area comes from the first wing of the first plane, not
                    ' from this instance.
                    Dim refQ As Single = 0.5 * Rho * Speed ^ 2 * (Planes(1).Wings(1).PanelAreas2(0) / 100)

                    mysw.WriteLine("Plane & conditions")

                    ' Fields are joined with ";", and each value row below must keep the same
                    ' column order as its header row.
                    myline = String.Join(";", "File", "Area (dm2)", "Aspect Ratio", "MAC (mm)", "Alpha (°)", "Speed (m/s)", "CG pos. (%MAC)", "CG pos. (mm)", "Rho (kg/m3)")
                    mysw.WriteLine(myline)

                    ' The plane name gets ".xml" appended. Area, aspect ratio and MAC come from
                    ' this wing's own fields.
                    myline = String.Join(";", Plane & ".xml", Math.Round(PanelAreas2(0), 2), Math.Round(AspectRatio2, 2), Math.Round(MeanAerodynamicChords2(0), 1), Math.Round(Alpha, 2), Math.Round(Speed, 1), Math.Round(CGposCAM, 2), Math.Round(CGposmm, 1), Math.Round(Rho, 3))
                    mysw.WriteLine(myline)
                    mysw.WriteLine()

                    mysw.WriteLine("Global values")
                    myline = String.Join(";", "Analysis", "Cl", "Cd foil", "Cdi", "Cd tot", "Cl/Cd", "Cm0.25", "CmCG", "Form factor", "dCl/dCl∞", "Lift (N)", "Drag (N)")
                    mysw.WriteLine(myline)

                    ' One row per analysis, read from the _D, _L and _N result fields. The 1.5D
                    ' row has no form factor, so its column holds the text N/A to keep the later
                    ' columns aligned.
                    myline = String.Join(";", "1.5D Polh.", Math.Round(meanCl_D, 2), Math.Round(meanCd_D, 4), Math.Round(meanCdi_D, 4), Math.Round(meanCdtot_D, 4), Math.Round(meanClCd_D, 4), Math.Round(meanCm_D, 4), Math.Round(meanCmCG_D, 4), "N/A", Math.Round(LiftSlopePolar, 2), Math.Round(refQ * meanCl_D, 1), Math.Round(refQ * meanCdtot_D, 2))
                    mysw.WriteLine(myline)

                    myline = String.Join(";", "VLM linear", Math.Round(meanCl_L, 2), Math.Round(meanCd_L, 4), Math.Round(meanCdi_L, 4), Math.Round(meanCdtot_L, 4), Math.Round(meanClCd_L, 4), Math.Round(meanCm_L, 4), Math.Round(meanCmCG_L, 4), Math.Round(Oswald_L, 3), Math.Round(LiftSlopeLinear, 2), Math.Round(refQ * meanCl_L, 1), Math.Round(refQ * meanCdtot_L, 2))
                    mysw.WriteLine(myline)

                    myline = String.Join(";", "VLM non-linear", Math.Round(meanCl_N, 2), Math.Round(meanCd_N, 4), Math.Round(meanCdi_N, 4), Math.Round(meanCdtot_N, 4), Math.Round(meanClCd_N, 4), Math.Round(meanCm_N, 4), Math.Round(meanCmCG_N, 4), Math.Round(Oswald_N, 3), Math.Round(LiftSlopeNonLinear, 2), Math.Round(refQ * meanCl_N, 1), Math.Round(refQ * meanCdtot_N, 2))
                    mysw.WriteLine(myline)

                    mysw.WriteLine()

                    ' The semicolons inside this title push each note into a later spreadsheet
                    ' column of the same row.
                    mysw.WriteLine("Local values along span, left to rigth;;;;Cl = normal to surface, Cl_eff = projected Cl on Z axis;;;;;L = Linear, NL = non-linear")

                    ' 27 column titles, in the same order as the 27 values written for each strip
                    ' in the loop below.
                    myline = String.Join(";", "pt", "Y station (mm)", "Chord (mm)", "XCG-XNP (mm)", "dS (dm^2)", "Re", "Alpha0 foil", "Cm0 foil", "Cl max foil", "Twist (°)", "Alpha proj.", "Alpha ind. L", "Alpha ind. NL", "Cl L", "Cl NL", "Cl eff. L", "Cl eff. NL", "Cdi L", "Cdi NL", "Cd foil L", "Cd foil NL", "Cd tot L", "Cd tot NL", "Cm L", "Cm NL", "CmCG L", "CmCG NL")
                    mysw.WriteLine(myline)

                    Dim j As Integer
                    ' Inclusive bounds give VLMstepL+1 rows, so every per-strip array read here
                    ' needs at least that many entries.
                    For j = 0 To VLMstepL
                        ' Indices below 10 get a leading zero so the pt column sorts as text. The
                        ' dS column is chord*ENV_F/2 times the strip width ENV_F/(VLMstepL+1), /10000,
                        ' e.g. chord 0.1, ENV_F 2000 and 40 strips give 100 * 50 / 10000 = 0.5. The
                        ' Cd tot columns are summed here, not stored.
                        myline = String.Join(";", If(j < 10, "0", "") & j, Math.Round(spanPos(j) * ENV_F / 2, 1), Math.Round(VLMchord(j) * ENV_F / 2, 1), Math.Round(npPos(j), 1), Math.Round(VLMchord(j) * ENV_F / 2 * ENV_F / (VLMstepL + 1) / 10000, 2), Math.Round(LocalReynolds(j), 0), Math.Round(VLMalpha0(j), 2), Math.Round(VlmFoilMomentZero(j), 2), Math.Round(locClmax(j), 2), Math.Round(VLMtwist(j), 2), Math.Round(VLMAlpha_P(j), 2), Math.Round(locAlphai_L(j), 2), Math.Round(locAlphai_N(j), 2), Math.Round(LocalFoilLiftLinear(j), 2), Math.Round(LocalFoilLiftNonLinear(j), 2), Math.Round(LocalProjectedLiftLinear(j), 2), Math.Round(LocalProjectedLiftNonLinear(j), 2), Math.Round(LocalInducedDragLinear(j), 4), Math.Round(LocalInducedDragNonLinear(j), 4), Math.Round(LocalDragLinear(j), 4), Math.Round(LocalDragNonLinear(j), 4), Math.Round(LocalInducedDragLinear(j) + LocalDragLinear(j), 4), Math.Round(LocalInducedDragNonLinear(j) + LocalDragNonLinear(j), 4), Math.Round(LocalMomentLinear(j), 4), Math.Round(LocalMomentNonLinear(j), 4), Math.Round(LocalMomentCgLinear(j), 4), Math.Round(LocalMomentCgNonLinear(j), 4))
                        mysw.WriteLine(myline)
                    Next

                End Using

            Catch

                ' The message text is picked from the localized table by the current language
                ' index.
                MsgBox(txt_FileWriteError(LangIndex))

            End Try
        End Sub

        ''' <summary>
        ''' Draws the wing's front view as one polyline from the root out through each panel end,
        ''' then again mirrored about the vertical axis.
        ''' </summary>
        Public Sub DrawFront(ByVal g As Graphics, ByVal p As Pen)

            ' Six points, so EndPanel may be at most 5 here.
            Dim Points(5) As PointF
            Dim i As Integer

            ' With no panels past the root, nothing is drawn.
            If EndPanel > 0 Then

                For i = 0 To EndPanel
                    ' Each point extends the previous one by PanelLengths(i) at the dihedral of
                    ' panel i-1, taken in radians. When Xrot(0) >= FinCriteria the angle is
                    ' shifted by pi/2, so a zero dihedral draws straight up.
                    Points(i).X = If(i > 0, Points(i - 1).X + PanelLengths(i) * Math.Cos(DihedralAngles(i - 1) - If(Xrot(0) >= FinCriteria, Math.PI / 2, 0)), Ypos)
                    ' Screen Y grows downward, so the start is -Zpos and the sine takes the
                    ' negated angle. For example, dihedral 0.1 rad on a panel of 100 moves X by
                    ' 99.5 and Y by -10, which draws upward.
                    Points(i).Y = If(i > 0, Points(i - 1).Y + PanelLengths(i) * Math.Sin(-DihedralAngles(i - 1) - If(Xrot(0) >= FinCriteria, Math.PI / 2, 0)), -Zpos)
                Next

                ' Each segment is drawn at +X and at -X, whether or not the surface counts as a
                ' fin.
                For i = 0 To EndPanel - 1
                    g.DrawLine(p, Points(i).X, Points(i).Y, Points(i + 1).X, Points(i + 1).Y)
                    g.DrawLine(p, -Points(i).X, Points(i).Y, -Points(i + 1).X, Points(i + 1).Y)
                Next

            End If

        End Sub

        ''' <summary>
        ''' Draws the side view of the root chord only, starting at its leading edge.
        ''' </summary>
        Public Sub DrawLeft(ByVal g As Graphics, ByVal p As Pen)

            Dim PointsR(1) As PointF

            If EndPanel > 0 Then
                ' Below FinCriteria the root starts at (Zpos, Xpos). Otherwise X starts at 0, and
                ' the ±Ypos offsets below place it.
                If Xrot(0) < FinCriteria Then
                    PointsR(0).X = Zpos
                    PointsR(0).Y = Xpos
                Else
                    PointsR(0).X = 0
                    PointsR(0).Y = Xpos
                End If

                ' The chord turns by YRotations(0) in degrees, and zero rotation gives a vertical
                ' line of length Chords(0). For example, chord 200 at 5° ends 17.4 left and 199.2
                ' down from the start.
                PointsR(1).X = PointsR(0).X + Chords(0) * Math.Sin(-YRotations(0) * Math.PI / 180)
                PointsR(1).Y = PointsR(0).Y + Chords(0) * Math.Cos(YRotations(0) * Math.PI / 180)

                ' When Xrot(0) >= FinCriteria the chord is drawn twice, offset by -Ypos and
                ' +Ypos, once for each mirrored half.
                If Xrot(0) < FinCriteria Then
                    g.DrawLine(p, PointsR(0).X, PointsR(0).Y, PointsR(1).X, PointsR(1).Y)
                Else
                    g.DrawLine(p, PointsR(0).X - Ypos, PointsR(0).Y, PointsR(1).X - Ypos, PointsR(1).Y)
                    g.DrawLine(p, PointsR(0).X + Ypos, PointsR(0).Y, PointsR(1).X + Ypos, PointsR(1).Y)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Writes the wing's outline into the plane drawing, laid out as MyFuse.WriteDXF lays out the
        ''' fuselage: top view from the span-wise leading and trailing edges (mirrored when the wing
        ''' is), front view of the dihedral chain below it at -DecY, side view of the root chord
        ''' beside it at DecX, as DrawFront and DrawLeft draw them. A wing without panels writes
        ''' nothing.
        ''' </summary>
        Public Sub WriteDXF(ByRef sb As System.Text.StringBuilder, ByVal DecX As Single, ByVal DecY As Single)
            ' A wing without panels adds nothing to sb.
            If EndPanel = 0 Then Exit Sub
            ' Same test as in the drawing methods: below FinCriteria the wing has two mirrored
            ' halves and no pi/2 turn.
            Dim mirrored As Boolean = Xrot(0) < FinCriteria
            Dim n As Integer = VLMstepL
            ' 2n+2 points: indices 0..n walk the leading edge outward, and n+1..2n+1 walk the
            ' trailing edge back inward, giving one continuous outline. For example, with n = 3,
            ' TE point i = 0 lands at index 7 and i = 3 at index 4.
            Dim outline(2 * n + 1) As Point2Ddbl
            For i As Integer = 0 To n
                ' DXF Y grows upward, so the chordwise position Xpos+offset is negated to keep the
                ' nose on top as on screen.
                outline(i) = New Point2Ddbl(Ypos + LESptsX_P(i), -(Xpos + LESptsY(i)), False)
                outline(2 * n + 1 - i) = New Point2Ddbl(Ypos + LESptsX_P(i), -(Xpos + TESptsY(i)), False)
            Next
            ' EndPanel+1 points: the root plus one end per panel.
            Dim front(EndPanel) As Point2Ddbl
            ' The front view starts DecY below the top view, so the two views do not overlap.
            front(0) = New Point2Ddbl(Ypos, Zpos - DecY, False)
            ' As DrawFront, with y upward: a single surface at no dihedral rises.
            Dim shift As Double = If(mirrored, 0, Math.PI / 2)
            For i As Integer = 1 To EndPanel
                ' With shift pi/2, cos(d - pi/2) = sin d and sin(d + pi/2) = cos d, so a fin at d
                ' = 0 gains only Y, upward.
                front(i) = New Point2Ddbl(front(i - 1).X + PanelLengths(i) * Math.Cos(DihedralAngles(i - 1) - shift), front(i - 1).Y + PanelLengths(i) * Math.Sin(DihedralAngles(i - 1) + shift), False)
            Next
            ' A mirrored wing writes both polylines twice, the second time with X negated. A
            ' single surface writes them once.
            For Each side As Integer In If(mirrored, {1, -1}, {1})
                DxfPolyline(sb, 0, 0, 0, 1, 0, outline.Select(Function(p) New Point2Ddbl(side * p.X, p.Y, False)).ToArray, 5, "CONTINUOUS")
                DxfPolyline(sb, 0, 0, 0, 1, 0, front.Select(Function(p) New Point2Ddbl(side * p.X, p.Y, False)).ToArray, 5, "CONTINUOUS")
            Next
            ' The side view sits DecX to the right, shifted by Zpos only for a mirrored wing,
            ' matching the start point DrawLeft uses.
            Dim x0 As Double = DecX + If(mirrored, Zpos, 0)
            Dim rot As Double = YRotations(0) * Math.PI / 180
            ' One chord line from the leading edge at -Xpos, going downward by Chords(0)*cos and
            ' sideways by -Chords(0)*sin. Unlike DrawLeft, a fin is not drawn twice here.
            DxfLine(sb, x0, -Xpos, x0 - Chords(0) * Math.Sin(rot), -(Xpos + Chords(0) * Math.Cos(rot)), 5, "CONTINUOUS")
        End Sub

    End Class

    Partial Public Class MyFuse

        Public SectionLength As Single  'local chord (m)
        Public Length As Single         'local Width (m)
        Public Height As Single         'local Height (m)
        Public PitchAngle As Single     'Rotation along the Y base 'twist' (°)

        Public Xpos As Single               'Origin of the local X axis as X direction, Oy Span direction
        Public Ypos As Single               'Origin of the local Y axis normal to span
        Public Zpos As Single               'Origin of the local Z axis

        ''' <summary>
        ''' These four strings are matched exactly against the MyType, MyShape, MySmooth and
        ''' MyKarman lists. A value that matches no entry leaves the defaults set at the top of
        ''' Calc.
        ''' </summary>
        Public Type As String
        Public Shape As String
        Public Smooth As String
        Public Karman As String

        'Results
        Friend OutlinePoints(11) As Point3D
        ''' <summary>
        ''' These factors are set only by Calc, from the matching choice strings.
        ''' </summary>
        Friend kType As Single       'Empiric Factor for shape
        Friend kShape As Single     'Empiric Factor for shape
        Friend kKarman As Single     'Empiric Factor for Karman Layer
        Friend kSmooth As Single    'Empiric Factor for smoothing
        Friend TransitionRatio As Single       'Fuselage section pseudo ac displacement (%C)
        Friend AlphaFactor As Single        'Fuselage AND Tailboom angle of attack oppositeness factor

        Public SurfaceArea As Single          'Fuselage section Area (Dm2)
        Public WettedArea As Single         'Fuselage section Middel Area (Dm2)
        Public MeanDiameter As Single         'Fuselage section middle Diameter (m)
        Public FrontalArea As Single         'Fuselage section equivalent Area (dm2)
        Public TransitionX As Single         'Fuselage section aero center (m)
        Public CgFactor As Single         'Fuselage section angle of attack (°) 

        ''' <summary>
        ''' These are set only by CalcPerf.
        ''' </summary>
        Friend ReFuse As Single     'Fuselage Reynolds
        Friend FuseMomentCg As Single       'Moment along CG
        Friend DragCoefficient As Single         'Drag coef

        ''' <summary>
        ''' Calc and DrawFront compare against these exact texts, so changing an entry changes which
        ''' branch a stored choice string selects.
        ''' </summary>
        Friend MyType() As String = {"thin tail boom", "normal tail boom", "thick tail boom", "thin nose", "ducted, side air inlets", "ducted, front air inlet"}
        Friend MyShape() As String = {"rectangular, sharp corners", "rectangular, rounded corners", "ovoid"}
        Friend MySmooth() As String = {"very high", "high", "standard", "low", "very low"}
        Friend MyKarman() As String = {"dirty", "normal", "clean"}

        ''' <summary>
        ''' Resets the factors and then sets them from the choice strings. The areas at the end
        ''' depend on those factors.
        ''' </summary>
        Public Sub Calc()

            ' Defaults are reset on every call, so an earlier choice does not carry over. If Shape
            ' matches nothing, kShape stays 0 and WettedArea becomes 0. OutlinePoints is not
            ' reset, so an unmatched Type keeps the previous profile.
            kType = 1 : kShape = 0 : kSmooth = 1 : kKarman = 1 : TransitionRatio = 0 : AlphaFactor = 1

            ' Each profile has 12 points. X runs from +1 at the front to -1 at the rear, Y is the
            ' width fraction and Z the height fraction. Points 0 to 5 form the front half and 6 to
            ' 11 the rear half, scaled separately by DrawTop and DrawLeft.
            If Type = MyType(0) Then ' make dirty with many appendixes and engine, very thin tail boom
                kType = 0.55
                TransitionRatio = 0.15
                AlphaFactor = 1

                OutlinePoints(0).X = 1 : OutlinePoints(0).Y = 0 : OutlinePoints(0).Z = 0
                OutlinePoints(1).X = 0.95 : OutlinePoints(1).Y = 0.4 : OutlinePoints(1).Z = 0.4
                OutlinePoints(2).X = 0.8 : OutlinePoints(2).Y = 0.7 : OutlinePoints(2).Z = 0.7
                OutlinePoints(3).X = 0.5 : OutlinePoints(3).Y = 0.95 : OutlinePoints(3).Z = 0.95
                OutlinePoints(4).X = 0.2 : OutlinePoints(4).Y = 1 : OutlinePoints(4).Z = 1
                OutlinePoints(5).X = 0 : OutlinePoints(5).Y = 1 : OutlinePoints(5).Z = 1
                OutlinePoints(6).X = -0 : OutlinePoints(6).Y = 1 : OutlinePoints(6).Z = 1
                OutlinePoints(7).X = -0.1 : OutlinePoints(7).Y = 0.8 : OutlinePoints(7).Z = 0.8
                OutlinePoints(8).X = -0.5 : OutlinePoints(8).Y = 0.4 : OutlinePoints(8).Z = 0.4
                OutlinePoints(9).X = -0.8 : OutlinePoints(9).Y = 0.2 : OutlinePoints(9).Z = 0.2
                OutlinePoints(10).X = -0.9 : OutlinePoints(10).Y = 0.15 : OutlinePoints(10).Z = 0.15
                OutlinePoints(11).X = -1 : OutlinePoints(11).Y = 0 : OutlinePoints(11).Z = 0

            ElseIf Type = MyType(1) Then ' normal tail boom, dirty with some appendixes and engine
                ' Same front half as the thin boom, but the rear half tapers more slowly.
                kType = 0.7
                TransitionRatio = 0.2
                AlphaFactor = 1

                OutlinePoints(0).X = 1 : OutlinePoints(0).Y = 0 : OutlinePoints(0).Z = 0
                OutlinePoints(1).X = 0.95 : OutlinePoints(1).Y = 0.4 : OutlinePoints(1).Z = 0.4
                OutlinePoints(2).X = 0.8 : OutlinePoints(2).Y = 0.7 : OutlinePoints(2).Z = 0.7
                OutlinePoints(3).X = 0.5 : OutlinePoints(3).Y = 0.95 : OutlinePoints(3).Z = 0.95
                OutlinePoints(4).X = 0.2 : OutlinePoints(4).Y = 1 : OutlinePoints(4).Z = 1
                OutlinePoints(5).X = 0 : OutlinePoints(5).Y = 1 : OutlinePoints(5).Z = 1
                OutlinePoints(6).X = -0 : OutlinePoints(6).Y = 1 : OutlinePoints(6).Z = 1
                OutlinePoints(7).X = -0.2 : OutlinePoints(7).Y = 0.95 : OutlinePoints(7).Z = 0.95
                OutlinePoints(8).X = -0.5 : OutlinePoints(8).Y = 0.7 : OutlinePoints(8).Z = 0.7
                OutlinePoints(9).X = -0.8 : OutlinePoints(9).Y = 0.4 : OutlinePoints(9).Z = 0.4
                OutlinePoints(10).X = -0.9 : OutlinePoints(10).Y = 0.25 : OutlinePoints(10).Z = 0.25
                OutlinePoints(11).X = -1 : OutlinePoints(11).Y = 0 : OutlinePoints(11).Z = 0

            ElseIf Type = MyType(2) Then ' thick tail boom, dirty with one or two appendixes and engine
                ' The rear half stays at full width and height back to 20% before tapering.
                kType = 0.85
                TransitionRatio = 0.25
                AlphaFactor = 1

                OutlinePoints(0).X = 1 : OutlinePoints(0).Y = 0 : OutlinePoints(0).Z = 0
                OutlinePoints(1).X = 0.95 : OutlinePoints(1).Y = 0.4 : OutlinePoints(1).Z = 0.4
                OutlinePoints(2).X = 0.8 : OutlinePoints(2).Y = 0.7 : OutlinePoints(2).Z = 0.7
                OutlinePoints(3).X = 0.5 : OutlinePoints(3).Y = 0.95 : OutlinePoints(3).Z = 0.95
                OutlinePoints(4).X = 0.2 : OutlinePoints(4).Y = 1 : OutlinePoints(4).Z = 1
                OutlinePoints(5).X = 0 : OutlinePoints(5).Y = 1 : OutlinePoints(5).Z = 1
                OutlinePoints(6).X = -0 : OutlinePoints(6).Y = 1 : OutlinePoints(6).Z = 1
                OutlinePoints(7).X = -0.2 : OutlinePoints(7).Y = 1 : OutlinePoints(7).Z = 1
                OutlinePoints(8).X = -0.5 : OutlinePoints(8).Y = 0.9 : OutlinePoints(8).Z = 0.9
                OutlinePoints(9).X = -0.8 : OutlinePoints(9).Y = 0.7 : OutlinePoints(9).Z = 0.7
                OutlinePoints(10).X = -0.9 : OutlinePoints(10).Y = 0.35 : OutlinePoints(10).Z = 0.35
                OutlinePoints(11).X = -1 : OutlinePoints(11).Y = 0 : OutlinePoints(11).Z = 0

            ElseIf Type = MyType(3) Then ' Nose, dirty
                ' The front half rises more gradually, reaching full size only at point 5.
                kType = 0.85
                TransitionRatio = 0.35
                AlphaFactor = 1

                OutlinePoints(0).X = 1 : OutlinePoints(0).Y = 0 : OutlinePoints(0).Z = 0
                OutlinePoints(1).X = 0.95 : OutlinePoints(1).Y = 0.4 : OutlinePoints(1).Z = 0.4
                OutlinePoints(2).X = 0.8 : OutlinePoints(2).Y = 0.65 : OutlinePoints(2).Z = 0.65
                OutlinePoints(3).X = 0.5 : OutlinePoints(3).Y = 0.8 : OutlinePoints(3).Z = 0.8
                OutlinePoints(4).X = 0.2 : OutlinePoints(4).Y = 0.9 : OutlinePoints(4).Z = 0.9
                OutlinePoints(5).X = 0 : OutlinePoints(5).Y = 1 : OutlinePoints(5).Z = 1
                OutlinePoints(6).X = -0 : OutlinePoints(6).Y = 1 : OutlinePoints(6).Z = 1
                OutlinePoints(7).X = -0.2 : OutlinePoints(7).Y = 1 : OutlinePoints(7).Z = 1
                OutlinePoints(8).X = -0.5 : OutlinePoints(8).Y = 0.95 : OutlinePoints(8).Z = 0.95
                OutlinePoints(9).X = -0.8 : OutlinePoints(9).Y = 0.8 : OutlinePoints(9).Z = 0.8
                OutlinePoints(10).X = -0.9 : OutlinePoints(10).Y = 0.5 : OutlinePoints(10).Z = 0.5
                OutlinePoints(11).X = -1 : OutlinePoints(11).Y = 0 : OutlinePoints(11).Z = 0

            ElseIf Type = MyType(4) Then ' Large section, Diffusor, side inbounds, clean
                ' The rear widens to Y 1.75 and keeps full height, which matches the wider outline
                ' DrawFront adds for this type.
                kType = 1
                TransitionRatio = 0.45
                AlphaFactor = 1

                OutlinePoints(0).X = 1 : OutlinePoints(0).Y = 0 : OutlinePoints(0).Z = 0
                OutlinePoints(1).X = 0.95 : OutlinePoints(1).Y = 0.4 : OutlinePoints(1).Z = 0.4
                OutlinePoints(2).X = 0.8 : OutlinePoints(2).Y = 0.7 : OutlinePoints(2).Z = 0.7
                OutlinePoints(3).X = 0.5 : OutlinePoints(3).Y = 0.95 : OutlinePoints(3).Z = 0.95
                OutlinePoints(4).X = 0.2 : OutlinePoints(4).Y = 1 : OutlinePoints(4).Z = 1
                OutlinePoints(5).X = 0 : OutlinePoints(5).Y = 1 : OutlinePoints(5).Z = 1
                OutlinePoints(6).X = -0 : OutlinePoints(6).Y = 1.75 : OutlinePoints(6).Z = 1
                OutlinePoints(7).X = -0.2 : OutlinePoints(7).Y = 1.7 : OutlinePoints(7).Z = 1
                OutlinePoints(8).X = -0.5 : OutlinePoints(8).Y = 1.3 : OutlinePoints(8).Z = 1
                OutlinePoints(9).X = -0.8 : OutlinePoints(9).Y = 1.3 : OutlinePoints(9).Z = 1
                OutlinePoints(10).X = -0.99 : OutlinePoints(10).Y = 1 : OutlinePoints(10).Z = 1
                OutlinePoints(11).X = -1 : OutlinePoints(11).Y = 0 : OutlinePoints(11).Z = 0

            ElseIf Type = MyType(5) Then ' Large section with air front inlet, dirty
                ' This is the only type with AlphaFactor 0.5. Its front half is fuller, and at
                ' point 10 the width (0.6) differs from the height (0.5).
                kType = 0.85
                TransitionRatio = 0.25
                AlphaFactor = 0.5

                OutlinePoints(0).X = 1 : OutlinePoints(0).Y = 0 : OutlinePoints(0).Z = 0
                OutlinePoints(1).X = 0.95 : OutlinePoints(1).Y = 0.75 : OutlinePoints(1).Z = 0.75
                OutlinePoints(2).X = 0.8 : OutlinePoints(2).Y = 0.85 : OutlinePoints(2).Z = 0.85
                OutlinePoints(3).X = 0.5 : OutlinePoints(3).Y = 0.95 : OutlinePoints(3).Z = 0.95
                OutlinePoints(4).X = 0.2 : OutlinePoints(4).Y = 1 : OutlinePoints(4).Z = 1
                OutlinePoints(5).X = 0 : OutlinePoints(5).Y = 1 : OutlinePoints(5).Z = 1
                OutlinePoints(6).X = -0 : OutlinePoints(6).Y = 1 : OutlinePoints(6).Z = 1
                OutlinePoints(7).X = -0.2 : OutlinePoints(7).Y = 1 : OutlinePoints(7).Z = 1
                OutlinePoints(8).X = -0.5 : OutlinePoints(8).Y = 0.85 : OutlinePoints(8).Z = 0.85
                OutlinePoints(9).X = -0.8 : OutlinePoints(9).Y = 0.65 : OutlinePoints(9).Z = 0.65
                OutlinePoints(10).X = -0.99 : OutlinePoints(10).Y = 0.6 : OutlinePoints(10).Z = 0.5
                OutlinePoints(11).X = -1 : OutlinePoints(11).Y = 0 : OutlinePoints(11).Z = 0
            End If

            ' Rougher section shapes get larger factors, and kShape scales WettedArea and, cubed,
            ' the angle drag in CalcPerf.
            If Shape = MyShape(0) Then
                kShape = 1.3                   ' "rectangular, sharp corners"
            ElseIf Shape = MyShape(1) Then
                kShape = 1.15                  ' "rectangular, rounded corners"
            ElseIf Shape = MyShape(2) Then
                kShape = 1                     ' "ovoid"
            End If

            ' Five steps from 2.55 down to 1.15. kSmooth multiplies the zero-angle drag in
            ' CalcPerf directly.
            If Smooth = MySmooth(0) Then
                kSmooth = 2.55
            ElseIf Smooth = MySmooth(1) Then
                kSmooth = 2.2
            ElseIf Smooth = MySmooth(2) Then
                kSmooth = 1.85
            ElseIf Smooth = MySmooth(3) Then
                kSmooth = 1.5
            ElseIf Smooth = MySmooth(4) Then
                kSmooth = 1.15
            End If

            ' kKarman is set only when the product of the three dimensions is positive. Otherwise
            ' it stays 1.
            If SectionLength * Length * Height > 0 Then
                If Karman = MyKarman(0) Then    ' dirty with many compensations
                    kKarman = 1.09
                ElseIf Karman = MyKarman(1) Then   ' dirty with some compensations
                    kKarman = 1.06
                ElseIf Karman = MyKarman(2) Then   ' clean
                    kKarman = 1.03
                End If
            End If

            ' For example, a thin boom (ratio 0.15) of length 400 puts TransitionX at 60.
            TransitionX = TransitionRatio * SectionLength
            ' Dimensions in mm divided by 10000 give dm². For example, 400 * 60 * 0.7 / 10000 =
            ' 1.68.
            SurfaceArea = SectionLength * Length * kType / 10000                           '  Fuselage Area in dm2
            MeanDiameter = (Length + Height) / 2
            ' For example, Length 60 and Height 80 give MeanDiameter 70 and FrontalArea 4900 /
            ' 10000 = 0.49.
            FrontalArea = (MeanDiameter ^ 2) / 10000                               ' Fuselage section equivalent circular area in dm2
            ' Perimeter of the mean diameter times length, scaled by type and shape. For example,
            ' 400 * π * 70 * 0.7 * 1.0 / 10000 ≈ 6.16, or about 7.08 with kShape 1.15.
            WettedArea = SectionLength * Math.PI * (Length + Height) / 2 * kType * kShape / 10000 ' Fuselage section middle area in dm2

        End Sub

        ''' <summary>
        ''' Needs Calc to have run, since it reads SectionLength-derived areas and kSmooth, kShape
        ''' and TransitionX.
        ''' </summary>
        Public Sub CalcPerf(ByVal Alpha As Double, ByVal Speed As Double, ByVal CGpos As Double, ByVal CMAa As Double)

            ' For example, SectionLength 400 at Speed 10 gives ReFuse 280000.
            ReFuse = 70 * SectionLength * Speed

            ' The moment scales with the CG's distance from TransitionX and is normalized by CMAa.
            ' CgFactor and dCldAlpha are not set in this file.
            FuseMomentCg = Alpha * dCldAlpha * CgFactor * (CGpos - TransitionX) / CMAa

            Dim mykCx, mykDa As Single

            ' Natural log is used, and Speed/340 adds a small compressibility term. For example,
            ' ReFuse 280000 gives ln ≈ 12.54, 12.54^2.58 ≈ 682, and Cx ≈ 0.455 / 683 ≈ 0.00067.
            mykCx = 0.455 / (Math.Log(ReFuse) ^ 2.58 + (1.144 + (Speed / 340) ^ 2) ^ 0.65)  ' Flat plate drag coef

            ' The form term uses the fineness ratio SectionLength/MeanDiameter. For example,
            ' 400/70 = 5.71 gives 1 + 60/186.6 + 0.014 ≈ 1.34, so with kSmooth 1.85 the drag is
            ' 10.764 * 1.85 * 0.00067 * 1.34 ≈ 0.018.
            mykDa = 10.764 * kSmooth * mykCx * (1 + (60 / (SectionLength / MeanDiameter) ^ 3) + 0.0025 * (SectionLength / MeanDiameter)) ' Drag of the fuselage changed to C Drag/angle attack zero attack

            ' The angle term grows with Alpha squared and kShape cubed. For example, Alpha 5,
            ' kShape 1 and Length/Height 0.75 add 6e-5 * 0.75 * 25 ≈ 0.0011.
            mykDa = mykDa + CSng((kShape ^ 3) * (6 / 100000) * Length / Height * Math.Pow(Alpha, 2))      'drag due to fuselage angle of attack

            DragCoefficient = mykDa
            ' For example, 6.16 / 1.68 multiplies the coefficient by about 3.67. A SurfaceArea of
            ' 0 makes this division non-finite.
            DragCoefficient *= (WettedArea / SurfaceArea)     'from fuse drag ref area to wing ref surface

        End Sub


        ''' <summary>
        ''' Draws the section's plan-view outline from the profile set by Calc, plus a marker at its
        ''' transition point.
        ''' </summary>
        Public Sub DrawTop(ByVal g As Graphics, ByVal p As Pen, ByVal r As Single, ByVal b As Brush)

            Dim Points(11) As PointF
            Dim i As Integer

            ' The front half is scaled by Xpos, and the rear half by -Xpos-SectionLength. With
            ' rear X values ≤ 0, point 11 lands at Y = Xpos+SectionLength. Both halves meet at Y =
            ' 0 at points 5 and 6.
            For i = 0 To 5
                Points(i).X = OutlinePoints(i).Y * Length / 2
                Points(i).Y = OutlinePoints(i).X * Xpos
            Next
            For i = 6 To 11
                Points(i).X = OutlinePoints(i).Y * Length / 2
                Points(i).Y = OutlinePoints(i).X * (-Xpos - SectionLength)
            Next
            ' There are 11 segments between the 12 points, each drawn at +X and again at -X for
            ' the other side.
            For i = 0 To 10
                g.DrawLine(p, Points(i).X, Points(i).Y, Points(i + 1).X, Points(i + 1).Y)
                g.DrawLine(p, -Points(i).X, Points(i).Y, -Points(i + 1).X, Points(i + 1).Y)
            Next
            If SectionLength > 0 Then
                ' The marker sits on the centreline at Xpos plus TransitionRatio times
                ' SectionLength.
                Dim Pt As New Point(0, If(Double.IsNaN(SectionLength), 0, Xpos + TransitionRatio * SectionLength))
                DrawNP(g, Pt, r, p, b)
            End If

        End Sub

        ''' <summary>
        ''' Draws the cross-section as a rounded rectangle centred at (0, -Zpos), drawing nothing
        ''' unless both width and height are positive.
        ''' </summary>
        Public Sub DrawFront(ByVal g As Graphics, ByVal p As Pen)
            If Height > 0 And Length > 0 Then
                Dim Pt1 As New Point(0, -Zpos)

                Dim mx, r As Single
                Select Case Shape
                    Case MyShape(0)
                        mx = 10
                    Case MyShape(1)
                        mx = 2
                    Case MyShape(2)
                        mx = 1
                    Case Else
                        mx = 100
                End Select

                ' The corner radius is min(Length, Height)/(2*mx), and never less than 1. For
                ' example, 60 by 80 gives 30 for ovoid, 15 for rounded, 3 for sharp corners, and 1
                ' when Shape matches nothing.
                r = Math.Max(1, CInt(Math.Min(Length, Height) / (2 * mx)))

                DrawRoundedRectangleCentered(g, Pt1, CInt(Length), CInt(Height), CInt(r), p)
                ' The ducted side-inlet type adds a second outline 1.75 times wider, matching the
                ' 1.75 widths in its profile.
                If Type = MyType(4) Then
                    DrawRoundedRectangleCentered(g, Pt1, CInt(Length * 1.75), CInt(Height), CInt(r), p)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Same profile layout as DrawTop, but the half-heights come from Z times Height/2.
        ''' </summary>
        Public Sub DrawLeft(ByVal g As Graphics, ByVal p As Pen, ByVal r As Single, ByVal b As Brush)

            Dim Points(11) As PointF
            Dim i As Integer

            For i = 0 To 5
                Points(i).X = OutlinePoints(i).Z * Height / 2
                Points(i).Y = OutlinePoints(i).X * Xpos
            Next
            For i = 6 To 11
                Points(i).X = OutlinePoints(i).Z * Height / 2
                Points(i).Y = OutlinePoints(i).X * (-Xpos - SectionLength)
            Next


            ' The outline is shifted to Zpos and turned by PitchAngle in degrees. The two inverse
            ' calls below, in reverse order, hand g back with its earlier transform.
            g.TranslateTransform(Zpos, 0)
            g.RotateTransform(PitchAngle)

            For i = 0 To 10
                g.DrawLine(p, Points(i).X, Points(i).Y, Points(i + 1).X, Points(i + 1).Y)
                g.DrawLine(p, -Points(i).X, Points(i).Y, -Points(i + 1).X, Points(i + 1).Y)
            Next

            ' Points 0 and 11 both have zero height, so this closing line runs along the axis from
            ' the nose to the tail.
            g.DrawLine(p, -Points(0).X, Points(0).Y, -Points(11).X, Points(11).Y)

            g.RotateTransform(-PitchAngle)
            g.TranslateTransform(-Zpos, 0)

        End Sub

    End Class

End Module
