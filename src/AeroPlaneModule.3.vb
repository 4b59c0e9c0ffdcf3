Option Strict Off
Option Explicit On
Imports System.Xml.Serialization
Imports System.IO
Partial Module AeroPlaneModule
    Partial Public Class MyWing

        Public VLMstepL As Integer
        Public FoilPolars As MyFoilPolar()
        Public Chords As Single()
        Public PanelLengths As Single()
        Public FlapLengths As Single()
        Public Xrot As Single()
        Public YRotations As Single()
        Public Xpos As Single
        Public Ypos As Single
        Public Zpos As Single
        Public Spline As Boolean
        Public Dihedral_mm As Boolean
        Friend EndPanel As Integer
        Friend C2 As Single()
        Friend L2 As Single()
        Friend FL2 As Single()
        Friend DihedralAngles As Double()
        ''' <summary>
        ''' Index 0 of the per-panel arrays holds the wing total or weighted mean; indices 1 to
        ''' EndPanel hold each panel.
        ''' </summary>
        Friend PanelAreas As Single()
        Friend PanelAreas2 As Single()
        Friend HorizontalAreas As Single()
        Friend Sh2 As Single()
        Friend VerticalAreas As Single()
        Friend Sv2 As Single()
        Friend MeanAerodynamicChords As Single()
        Friend MeanAerodynamicChords2 As Single()
        Friend FocusX As Single()
        Friend XF2 As Single()
        Friend AspectRatio As Single
        Friend AspectRatio2 As Single
        Friend AreaWeights As Single()
        Friend Aa2 As Single()
        Friend ENV_F As Single
        Friend ENV_P As Single
        Friend NPpc As Single
        Friend A_Polhamus As Single
        Friend Sweep50pMAC As Single
        Friend LEptsX_F As Double()
        Friend LEptsX_P As Double()
        Friend LEptsY As Double()
        Friend TEptsY As Double()
        Friend TEtwist As Double()
        Friend CHalpha0 As Double()
        Friend CHcm0 As Double()
        Friend Sweep As Double()
        Friend Shift As Double()
        Friend ACshift As Single()
        Friend LESptsX_F As Double()
        Friend LESptsX_P As Double()
        Friend LESptsY As Double()
        Friend TESptsY As Double()
        Friend LESptsD As Double()
        Friend TEStwist As Double()
        Friend CHSalpha0 As Double()
        Friend CHScm0 As Double()
        Friend CHAlpha As Double()
        Friend CHRe As Double()
        Friend VLMpt1 As PointF()
        Friend VLMpt2 As PointF()
        Friend VLMpt3 As PointF()
        Friend VLMchord As Double()
        Friend VLMnp As Double()
        Friend VLMac As Double()
        Friend VLMtwist As Double()
        Friend VLMAlpha_P As Double()
        Friend VLMdihed As Double()
        Friend VLMsweep As Double()
        Friend VLMalpha0 As Double()
        Friend VlmFoilMomentZero As Double()
        Friend VLMflap As Double()
        Friend VLMdwnTail As Double()
        Friend locDn As Double()
        Friend spanPos As Double()
        Friend npPos As Double()
        Friend LocalReynolds As Double()
        Friend locLift_Elli As Double()
        Friend locLift_Bell As Double()
        Friend locLift_F_L As Double()
        Friend locLift_F_N As Double()
        Friend locLift_P_L As Double()
        Friend locLift_P_N As Double()
        Friend locDrag_L As Double()
        Friend locDrag_N As Double()
        Friend locDragi_L As Double()
        Friend locDragi_N As Double()
        Friend locM0_L As Double()
        Friend locM0_N As Double()
        Friend locMCG_L As Double()
        Friend locMCG_N As Double()
        Friend locClmax As Double()
        Friend LocalFoilLiftLinear As Double()
        Friend LocalFoilLiftNonLinear As Double()
        Friend LocalProjectedLiftLinear As Double()
        Friend LocalProjectedLiftNonLinear As Double()
        Friend LocalDragLinear As Double()
        Friend LocalDragNonLinear As Double()
        Friend LocalInducedDragLinear As Double()
        Friend LocalInducedDragNonLinear As Double()
        Friend LocalMomentLinear As Double()
        Friend LocalMomentNonLinear As Double()
        Friend LocalMomentCgLinear As Double()
        Friend LocalMomentCgNonLinear As Double()
        Friend locAlpha0 As Double()
        Friend locAlpha_L As Double()
        Friend locAlpha_N As Double()
        Friend locAlphai_L As Double()
        Friend locAlphai_N As Double()
        Friend meanCl_L As Double
        Friend meanCl_N As Double
        Friend meanCd_L As Double
        Friend meanCd_N As Double
        Friend meanCdi_L As Double
        Friend meanCdi_N As Double
        Friend meanCdtot_L As Double
        Friend meanCdtot_N As Double
        Friend meanClCd_L As Double
        Friend meanClCd_N As Double
        Friend meanCm_L As Double
        Friend meanCm_N As Double
        Friend meanCmCG_L As Double
        Friend meanCmCG_N As Double
        Friend Oswald_L As Double
        Friend Oswald_N As Double
        Friend Oswald_L_R As Double
        Friend Oswald_N_R As Double
        Friend LiftSlopeLinear As Double
        Friend LiftSlopeNonLinear As Double
        Friend meanDihed As Double
        Friend meanAlpha0 As Double
        Friend meanCm0 As Double
        Friend meanCl_D As Double
        Friend meanCd_D As Double
        Friend meanCdi_D As Double
        Friend meanCdtot_D As Double
        Friend meanClCd_D As Double
        Friend meanCm_D As Double
        Friend meanCmCG_D As Double
        Friend Oswald_D As Double
        Friend LiftSlopePolar As Double

        ''' <summary>
        ''' Panel arrays hold six stations, indices 0 to 5. Spanwise arrays hold VLMStepL_ + 1
        ''' points.
        ''' </summary>
        Sub New()
            VLMstepL = VLMStepL_
            FoilPolars = New MyFoilPolar(5) {}
            Chords = New Single(5) {}
            PanelLengths = New Single(5) {}
            FlapLengths = New Single(5) {}
            Xrot = New Single(5) {}
            YRotations = New Single(5) {}
            C2 = New Single(VLMStepL_) {}
            L2 = New Single(VLMStepL_) {}
            FL2 = New Single(VLMStepL_) {}
            DihedralAngles = New Double(5) {}
            PanelAreas = New Single(5) {}
            PanelAreas2 = New Single(VLMStepL_) {}
            HorizontalAreas = New Single(5) {}
            Sh2 = New Single(VLMStepL_) {}
            VerticalAreas = New Single(5) {}
            Sv2 = New Single(VLMStepL_) {}
            MeanAerodynamicChords = New Single(5) {}
            MeanAerodynamicChords2 = New Single(VLMStepL_) {}
            FocusX = New Single(5) {}
            XF2 = New Single(VLMStepL_) {}
            AreaWeights = New Single(5) {}
            Aa2 = New Single(VLMStepL_) {}

            LEptsX_F = New Double(5) {}
            LEptsX_P = New Double(5) {}
            LEptsY = New Double(5) {}
            TEptsY = New Double(5) {}
            TEtwist = New Double(5) {}
            CHalpha0 = New Double(5) {}
            CHcm0 = New Double(5) {}
            Sweep = New Double(5) {}
            Shift = New Double(5) {}
            ACshift = New Single(VLMStepL_) {}
            LESptsX_F = New Double(VLMStepL_) {}
            LESptsX_P = New Double(VLMStepL_) {}
            LESptsY = New Double(VLMStepL_) {}
            TESptsY = New Double(VLMStepL_) {}
            LESptsD = New Double(VLMStepL_) {}
            TEStwist = New Double(VLMStepL_) {}
            CHSalpha0 = New Double(VLMStepL_) {}
            CHScm0 = New Double(VLMStepL_) {}

            CHAlpha = New Double(VLMStepL_) {}
            CHRe = New Double(VLMStepL_) {}

            VLMpt1 = New PointF(VLMStepL_) {}
            VLMpt2 = New PointF(VLMStepL_) {}
            VLMpt3 = New PointF(VLMStepL_) {}


            VLMchord = New Double(VLMStepL_) {}
            VLMnp = New Double(VLMStepL_) {}
            VLMac = New Double(VLMStepL_) {}
            VLMtwist = New Double(VLMStepL_) {}
            VLMAlpha_P = New Double(VLMStepL_) {}
            VLMdihed = New Double(VLMStepL_) {}
            VLMsweep = New Double(VLMStepL_) {}
            VLMalpha0 = New Double(VLMStepL_) {}
            VlmFoilMomentZero = New Double(VLMStepL_) {}
            VLMflap = New Double(VLMStepL_) {}
            VLMdwnTail = New Double(VLMStepL_) {}

            locDn = New Double(VLMStepL_) {}
            spanPos = New Double(VLMStepL_) {}
            npPos = New Double(VLMStepL_) {}
            LocalReynolds = New Double(VLMStepL_) {}
            locLift_Elli = New Double(VLMStepL_) {}
            locLift_Bell = New Double(VLMStepL_) {}
            locLift_F_L = New Double(VLMStepL_) {}
            locLift_F_N = New Double(VLMStepL_) {}
            locLift_P_L = New Double(VLMStepL_) {}
            locLift_P_N = New Double(VLMStepL_) {}
            locDrag_L = New Double(VLMStepL_) {}
            locDrag_N = New Double(VLMStepL_) {}
            locDragi_L = New Double(VLMStepL_) {}
            locDragi_N = New Double(VLMStepL_) {}


            locM0_L = New Double(VLMStepL_) {}
            locM0_N = New Double(VLMStepL_) {}
            locMCG_L = New Double(VLMStepL_) {}
            locMCG_N = New Double(VLMStepL_) {}

            locClmax = New Double(VLMStepL_) {}
            LocalFoilLiftLinear = New Double(VLMStepL_) {}
            LocalFoilLiftNonLinear = New Double(VLMStepL_) {}
            LocalProjectedLiftLinear = New Double(VLMStepL_) {}
            LocalProjectedLiftNonLinear = New Double(VLMStepL_) {}
            LocalDragLinear = New Double(VLMStepL_) {}
            LocalDragNonLinear = New Double(VLMStepL_) {}
            LocalInducedDragLinear = New Double(VLMStepL_) {}
            LocalInducedDragNonLinear = New Double(VLMStepL_) {}
            LocalMomentLinear = New Double(VLMStepL_) {}
            LocalMomentNonLinear = New Double(VLMStepL_) {}
            LocalMomentCgLinear = New Double(VLMStepL_) {}
            LocalMomentCgNonLinear = New Double(VLMStepL_) {}
            locAlpha0 = New Double(VLMStepL_) {}
            locAlpha_L = New Double(VLMStepL_) {}
            locAlpha_N = New Double(VLMStepL_) {}
            locAlphai_L = New Double(VLMStepL_) {}
            locAlphai_N = New Double(VLMStepL_) {}


            For i As Integer = 0 To 5
                FoilPolars(i) = New MyFoilPolar
            Next

        End Sub

        ''' <summary>
        ''' MemberwiseClone copies array references, so the clone and the original share every array
        ''' until ReDim reassigns one of them.
        ''' </summary>
        Public Function Clone() As Object
            Return Me.MemberwiseClone()
        End Function
        ''' <summary>
        ''' XmlSerializer only writes public members. The Friend results in the copy are therefore
        ''' as the constructor leaves them until Calc runs on it.
        ''' </summary>
        Public Function DeepClone() As Object
            Dim serializer As New XmlSerializer(GetType(MyWing))
            Dim memoryStream As New MemoryStream()

            serializer.Serialize(memoryStream, Me)

            memoryStream.Position = 0
            Return serializer.Deserialize(memoryStream)
        End Function

        Sub Calc()
            Dim i As Integer


            EndPanel = 5
            ' The first panel with zero length ends the wing. If PanelLengths(1) is 0, EndPanel is
            ' 0 and everything inside the If below is skipped, so the totals stay at zero.
            For i = 1 To 5
                If PanelLengths(i) = 0 Then
                    EndPanel = i - 1
                    Exit For
                End If
            Next
            'Calcolo Superficie, SuperficieH, SuperficieV
            ReDim PanelAreas(EndPanel), HorizontalAreas(EndPanel), VerticalAreas(EndPanel), MeanAerodynamicChords(EndPanel), FocusX(EndPanel), AreaWeights(EndPanel)
            ' ReDim without Preserve zeroes these arrays. Index 0 of each is a running total, so
            ' every call of Calc starts its sums from zero.
            ReDim PanelAreas2(VLMStepL_), Sh2(VLMStepL_), Sv2(VLMStepL_), MeanAerodynamicChords2(VLMStepL_), XF2(VLMStepL_), Aa2(VLMStepL_)
            ReDim C2(VLMStepL_), L2(VLMStepL_), FL2(VLMStepL_)
            ENV_F = 0
            ENV_P = 0
            AspectRatio = 0
            AspectRatio2 = 0
            Dim symm As Integer
            Dim DihedLoc As Integer
            ' A root rotation below 90 degrees means a mirrored wing, so each panel counts twice.
            ' Otherwise it is a single surface whose dihedral is taken relative to FinCriteria.
            If Xrot(0) < 90 Then
                symm = 2
                DihedLoc = 0
            Else
                symm = 1
                DihedLoc = FinCriteria
            End If
            If EndPanel > 0 Then
                ReDim LEptsX_F(EndPanel), LEptsY(EndPanel), TEptsY(EndPanel), LEptsX_P(EndPanel), DihedralAngles(EndPanel), TEtwist(EndPanel),
                    Sweep(EndPanel), Shift(EndPanel), CHalpha0(EndPanel), CHcm0(EndPanel)
                For i = 1 To EndPanel
                    If Dihedral_mm Then
                        ' Here Xrot holds heights and the angle is asin(rise/length), so a rise
                        ' larger in magnitude than the panel length gives NaN. PanelLengths(i) is
                        ' non-zero for every i up to EndPanel.
                        DihedralAngles(i) = Math.Asin((Xrot(i) - Xrot(i - 1)) / PanelLengths(i)) - (DihedLoc * Math.PI / 180)
                    Else
                        DihedralAngles(i) = (Xrot(i) - DihedLoc) * Math.PI / 180
                    End If
                    ' Trapezoid area scaled by 1/10000. ENV_F is scaled by 1/100 in the aspect
                    ' ratio, so both use the same unit. Chords 20 and 10 over a length of 50 give
                    ' 15*50/10000 = 0.075.
                    PanelAreas(i) = (Chords(i - 1) + Chords(i)) / 2 * PanelLengths(i) / 10000
                    HorizontalAreas(i) = PanelAreas(i) * Math.Cos(DihedralAngles(i)) ^ 2
                    VerticalAreas(i) = PanelAreas(i) * Math.Sin(DihedralAngles(i)) ^ 2
                    ' Trapezoid MAC. For root 20 and tip 10: 10 + 50*10/90 = 15.56, the same as
                    ' 2/3*(400+200+100)/30.
                    MeanAerodynamicChords(i) = Chords(i) + ((2 * Chords(i - 1) + Chords(i)) * (Chords(i - 1) - Chords(i)) / (3 * (Chords(i - 1) + Chords(i))))
                    ' Leading-edge offset at the spanwise position of the MAC, plus a quarter MAC.
                    ' With offsets 0 and 6 and the chords above: 6*40/90 + 0.25*15.56 = 6.56.
                    FocusX(i) = FlapLengths(i - 1) + ((FlapLengths(i) - FlapLengths(i - 1)) * (Chords(i - 1) + 2 * Chords(i)) / (3 * (Chords(i - 1) + Chords(i)))) + 0.25 * MeanAerodynamicChords(i)

                    PanelAreas(0) += symm * PanelAreas(i)
                    HorizontalAreas(0) += symm * HorizontalAreas(i)
                    VerticalAreas(0) += symm * VerticalAreas(i)
                Next i


                For i = 1 To EndPanel
                    ' This loop must come after the one above, because HorizontalAreas(0) is only
                    ' the full total once every panel has been added. That total already includes
                    ' symm, so the weights symm*HorizontalAreas(i)/HorizontalAreas(0) sum to 1.
                    MeanAerodynamicChords(0) += MeanAerodynamicChords(i) * symm * HorizontalAreas(i) / HorizontalAreas(0)
                    FocusX(0) += FocusX(i) * symm * HorizontalAreas(i) / HorizontalAreas(0)
                    AreaWeights(i) = Math.Cos(DihedralAngles(i)) ^ 2
                    ' ENV_F is the full span, both halves when symm is 2. ENV_P is that span
                    ' projected onto the horizontal plane.
                    ENV_F = ENV_F + symm * PanelLengths(i)
                    ENV_P = ENV_P + symm * PanelLengths(i) * Math.Cos(DihedralAngles(i))
                Next i

                For i = 0 To EndPanel
                    LEptsX_F(i) = If(i > 0, LEptsX_F(i - 1) + PanelLengths(i), 0)
                    LEptsY(i) = If(i > 0, FlapLengths(i), 0)
                    TEptsY(i) = LEptsY(i) + Chords(i)
                    ' The dihedral array is shifted down by one here, so station i holds the angle
                    ' of the panel outboard of it and the tip station holds 0. LEptsX_P on the
                    ' next line reads index i-1 after the shift, which is the angle of panel i.
                    ' The step interpolation below also takes this shifted layout.
                    DihedralAngles(i) = If(i < EndPanel, DihedralAngles(i + 1), 0)
                    TEtwist(i) = If(i > 0, YRotations(i), 0)
                    LEptsX_P(i) = If(i > 0, LEptsX_P(i - 1) + PanelLengths(i) * Math.Cos(DihedralAngles(i - 1)), 0)
                    If Not IsNothing(FoilPolars(i)) Then
                        ' Only index 6 of the foil's zero-lift angle and zero moment is used. A
                        ' missing polar leaves 0 at that station.
                        CHalpha0(i) = FoilPolars(i).Alpha0(6)
                        CHcm0(i) = FoilPolars(i).Cm0(6)
                    End If
                Next
                Dim CubicSpline As New Interpol.CubicSplineCurve
                Dim LinearSpline As New Interpol.LinearCurve
                Dim StepSpline As New Interpol.StepCurve
                If Spline Then
                    CubicSpline.InterpolXY(True, LEptsX_F, LEptsY, LESptsX_F, LESptsY)
                    CubicSpline.InterpolXY(True, LEptsX_F, TEptsY, LESptsX_F, TESptsY)
                Else
                    LinearSpline.InterpolXY(True, LEptsX_F, LEptsY, LESptsX_F, LESptsY)
                    LinearSpline.InterpolXY(True, LEptsX_F, TEptsY, LESptsX_F, TESptsY)

                End If
                StepSpline.InterpolXY(True, LEptsX_F, DihedralAngles, LESptsX_F, LESptsD)
                LinearSpline.InterpolXY(True, LEptsX_F, TEtwist, LESptsX_F, TEStwist)
                LinearSpline.InterpolXY(True, LEptsX_F, CHalpha0, LESptsX_F, CHSalpha0)
                LinearSpline.InterpolXY(True, LEptsX_F, CHcm0, LESptsX_F, CHScm0)
                If Xrot(0) < 90 And init.Kuchemann Then

                    Dim tt, sdpos As Integer
                    Dim D2() As Object

                    'Save LE Sweep on leading edge points
                    For i = 0 To EndPanel
                        ' This maps a station to the nearest interpolated index over the half
                        ' span. With VLMStepL_ 40, a station at 30 of a half span of 60 gives
                        ' index 20. Index 0 is moved to 1 so the backward difference below has a
                        ' previous point.
                        sdpos = CInt(Math.Round(VLMStepL_ * LEptsX_F(i) / (ENV_F / 2)))
                        If sdpos = 0 Then sdpos += 1
                        Sweep(i) = Math.Atan((LESptsY(sdpos) - LESptsY(sdpos - 1)) / (LESptsX_F(sdpos) - LESptsX_F(sdpos - 1)))
                    Next i
                    ReDim D2(EndPanel - 1)

                    If EndPanel > 1 Then
                        For i = 1 To EndPanel - 1
                            ' For straight-line outlines each inner kink gets half the change of
                            ' sweep between its neighbours; spline outlines get 0. The results go
                            ' to D2 first, so every difference reads the unmodified Sweep values.
                            If Not Spline Then D2(i) = (Sweep(i + 1) - Sweep(i)) / 2 Else D2(i) = 0
                        Next i

                        For i = 1 To EndPanel - 1
                            Sweep(i) = D2(i)
                        Next
                    End If
                    ' The tip keeps half its sweep with the sign reversed. The root value is left
                    ' as measured.
                    Sweep(EndPanel) *= -0.5

                    For i = 0 To EndPanel
                        Shift(i) = Sweep(i) / (2 * Math.PI)
                    Next i

                    Dim r, xp As Single
                    For tt = 0 To StepL
                        ACshift(tt) = 0
                        For i = 0 To EndPanel
                            r = Math.Abs(LESptsX_F(tt) - LEptsX_F(i)) / Chords(i)
                            ' Only stations within one local chord of a station contribute, and
                            ' zero sweep is skipped because it is a divisor. The factor
                            ' sqrt(1+xp^2)-xp is 1 at r = 0 and falls towards 0 as r grows, so
                            ' each station adds at most Shift(i).
                            If r <= 1 And Sweep(i) <> 0 Then
                                xp = 2 * Math.PI / Sweep(i) * Math.Tan(Sweep(i)) * r
                                ACshift(tt) += Shift(i) * (((1 + (xp ^ 2)) ^ 0.5) - xp)
                            End If
                        Next i
                    Next
                Else
                    For i = 0 To StepL
                        ACshift(i) = 0
                    Next
                End If ' Kuchemann


                ' The divisions by the total areas below need a positive area. Otherwise the Else
                ' branch zeroes the results, including the spans already summed above.
                If PanelAreas(0) > 0 Then
                    For i = 0 To StepL
                        LESptsX_P(i) = If(i > 1, LESptsX_P(i - 1) + (LESptsX_F(i) - LESptsX_F(i - 1)) * Math.Cos(LESptsD(i)), 0)
                        C2(i) = TESptsY(i) - LESptsY(i)
                        FL2(i) = LESptsY(i)
                        If i > 0 Then
                            L2(i) = LESptsX_F(i) - LESptsX_F(i - 1)
                            PanelAreas2(i) = (C2(i - 1) + C2(i)) / 2 * L2(i) / 10000
                            Sh2(i) = PanelAreas2(i) * Math.Cos(LESptsD(i)) ^ 2
                            Sv2(i) = PanelAreas2(i) * Math.Sin(LESptsD(i)) ^ 2
                            MeanAerodynamicChords2(i) = C2(i) + ((2 * C2(i - 1) + C2(i)) * (C2(i - 1) - C2(i)) / (3 * (C2(i - 1) + C2(i))))
                            XF2(i) = FL2(i - 1) + ((FL2(i) - FL2(i - 1)) * (C2(i - 1) + 2 * C2(i)) / (3 * (C2(i - 1) + C2(i)))) + 0.25 * MeanAerodynamicChords2(i)
                            PanelAreas2(0) += symm * PanelAreas2(i)
                            Sh2(0) += symm * Sh2(i)
                            Sv2(0) += symm * Sv2(i)
                        End If
                    Next
                    For i = 1 To StepL
                        MeanAerodynamicChords2(0) += MeanAerodynamicChords2(i) * symm * Sh2(i) / Sh2(0)
                        XF2(0) += XF2(i) * symm * Sh2(i) / Sh2(0)
                        FL2(0) += FL2(i) * symm * Sh2(i) / Sh2(0)
                        Aa2(i) = Math.Cos(LESptsD(i)) ^ 2
                    Next
                    ' Neutral point as a percentage of the MAC, measured from the MAC leading
                    ' edge. XF2 8, FL2 4 and MAC 16 give 25.
                    NPpc = 100 * (XF2(0) - FL2(0)) / MeanAerodynamicChords2(0)
                    AspectRatio2 = (ENV_F / 100) ^ 2 / PanelAreas2(0)
                    ' Span squared over area. ENV_F 200 and an area of 0.5 give 2^2/0.5 = 8.
                    AspectRatio = (ENV_F / 100) ^ 2 / PanelAreas(0)
                    'On the Aerodynamic Forces Acting on the Leading 1-Edge Vortices Of Wings, 1949, by Leonard I. P01hamus,Langley Field, Va, P.18 fig. 16, P.24 4.1.3&4
                    Sweep50pMAC = Math.Atan(((XF2(0) + (MeanAerodynamicChords2(0) / 4) - (Chords(0) / 2)) / (0.53 * ENV_P / 2)))
                    ' For aspect ratio 8 with no sweep: 0.95*8/(1.9+sqrt(3.61+64)) = 7.6/10.12 =
                    ' 0.75.
                    A_Polhamus = 0.95 * AspectRatio2 / (1.9 + (3.61 + ((AspectRatio2 / (Math.Cos(Sweep50pMAC))) ^ 2)) ^ 0.5) 'Same Formula as Raymer AR Corrected for Oswald Relationship (0.95) Sadraey P.107-110 (1949, by Leonard I. P01hamus,Langley Field, Va, P.10 eq(11))
                    For i = 1 To EndPanel
                        ' Area-weighted mean of cos^2 of the dihedral, scaled by A/(A+2). A flat
                        ' wing of aspect ratio 8 gives 0.8.
                        AreaWeights(0) += AspectRatio / (AspectRatio + 2) * symm * PanelAreas(i) * AreaWeights(i) / PanelAreas(0)
                    Next

                    For i = 1 To StepL
                        Aa2(0) += A_Polhamus * symm * PanelAreas2(i) * Aa2(i) / PanelAreas2(0)
                    Next

                Else
                    ENV_F = 0
                    ENV_P = 0
                    AspectRatio = 0
                    AspectRatio2 = 0
                    AreaWeights(0) = 0
                    PanelAreas2(0) = 0
                    Sh2(0) = 0
                    Sv2(0) = 0
                    MeanAerodynamicChords2(0) = 0
                    XF2(0) = 0
                    Aa2(0) = 0
                    C2(0) = 0
                    L2(0) = 0
                    FL2(0) = 0
                    NPpc = 0
                End If
            End If
        End Sub

        ''' <summary>
        ''' Lift-slope factors from two solutions: each change in mean Cl is divided by the angle
        ''' step times dCldAlpha. Equal angles divide by zero.
        ''' </summary>
        Sub CalcVLMdCl(ByVal Alpha1 As Double, ByVal Alpha2 As Double, ByVal Downwash1 As Double, ByVal Downwash2 As Double, ByVal Speed As Double,
                       ByVal CGpos As Double, ByVal SpanRatio As Double)

            CalcVLM(Alpha1, Speed, CGpos, Downwash1, SpanRatio, 0)
            ' The values are stored here because the next CalcVLM call overwrites meanCl_D,
            ' meanCl_L and meanCl_N.
            Dim r1_1, r1_2, r1_3 As Object
            r1_1 = meanCl_D
            r1_2 = meanCl_L
            r1_3 = meanCl_N
            CalcVLM(Alpha2, Speed, CGpos, Downwash2, SpanRatio, 0)
            Dim r2_1, r2_2, r2_3 As Object
            r2_1 = meanCl_D
            r2_2 = meanCl_L
            r2_3 = meanCl_N
            Dim DAlpha As Single = Alpha2 - Alpha1
            LiftSlopePolar = (r2_1 - r1_1) / (DAlpha * dCldAlpha)
            LiftSlopeLinear = (r2_2 - r1_2) / (DAlpha * dCldAlpha)
            LiftSlopeNonLinear = (r2_3 - r1_3) / (DAlpha * dCldAlpha)
            ' After this call the fields hold the Alpha2 solution.
            CalcVLM(Alpha2, Speed, CGpos, Downwash2, SpanRatio, 0)
        End Sub
    End Class
End Module
