' Models one lifting surface from up to six root-to-tip stations, each with a chord, leading-edge
' offset, dihedral, twist and foil polar, and derives its geometry and spanwise aerodynamics. Calc
' turns the station inputs into panel totals (area, mean chord, focus, aspect ratio) and
' interpolates the outline onto VLMstepL + 1 spanwise stations. For mirrored wings with
' init.Kuchemann set, it also computes a shift of the aerodynamic centre near kinks. CalcVLM reads
' EndPanel, the index-0 totals and those interpolated stations to build a horseshoe-vortex
' lattice, solves it linearly and then iteratively against the polars, and fills per-strip and
' mean coefficients. Calc has to be rerun whenever the inputs change, and CalcVLMdCl calls CalcVLM
' twice to get lift slopes.
Option Strict Off
Option Explicit On
Imports System.Xml.Serialization
Imports System.IO
Partial Module AeroPlaneModule
    Partial Public Class MyWing

        ''' <summary>
        ''' Index of the last interpolated station: the interpolated arrays run from 0 to VLMstepL,
        ''' and CalcVLM splits the span into VLMstepL + 1 strips.
        ''' </summary>
        Public VLMstepL As Integer
        Public FoilPolars As MyFoilPolar()
        Public Chords As Single()
        ''' <summary>
        ''' PanelLengths(i) is the spanwise length from station i - 1 to station i; entry 0 is not
        ''' read, and the first zero length ends the wing.
        ''' </summary>
        Public PanelLengths As Single()
        ''' <summary>
        ''' Calc uses FlapLengths(i) as the chordwise offset of the leading edge at station i.
        ''' </summary>
        Public FlapLengths As Single()
        ''' <summary>
        ''' Dihedral per station, in degrees unless Dihedral_mm is set, when it holds heights whose
        ''' differences over PanelLengths give the angle; Xrot(0) also decides whether the wing is
        ''' mirrored.
        ''' </summary>
        Public Xrot As Single()
        ''' <summary>
        ''' Twist at stations 1 to 5; Calc takes the root twist as 0.
        ''' </summary>
        Public YRotations As Single()
        Public Xpos As Single
        Public Ypos As Single
        Public Zpos As Single
        Public Spline As Boolean
        Public Dihedral_mm As Boolean
        ''' <summary>
        ''' Index of the last station in use, 0 to 5; 0 means no panel, and CalcVLM then returns
        ''' zeros.
        ''' </summary>
        Friend EndPanel As Integer
        ''' <summary>
        ''' Arrays ending in 2 hold the same quantities per interpolated station; index 0 holds the
        ''' wing total or weighted mean, except Chords2(0), which is the root chord, and
        ''' PanelLengths2(0), which stays 0.
        ''' </summary>
        Friend Chords2 As Single()
        Friend PanelLengths2 As Single()
        Friend FlapLengths2 As Single()
        ''' <summary>
        ''' Radians; after Calc, entry i is the dihedral of the panel outboard of station i, and the
        ''' last station's entry is 0.
        ''' </summary>
        Friend DihedralAngles As Double()
        ''' <summary>
        ''' Entry i is the panel between stations i - 1 and i; entry 0 is the total over the whole
        ''' wing, counting both halves when mirrored.
        ''' </summary>
        Friend PanelAreas As Single()
        Friend PanelAreas2 As Single()
        Friend HorizontalAreas As Single()
        Friend HorizontalAreas2 As Single()
        Friend VerticalAreas As Single()
        Friend VerticalAreas2 As Single()
        Friend MeanAerodynamicChords As Single()
        Friend MeanAerodynamicChords2 As Single()
        Friend FocusX As Single()
        Friend FocusX2 As Single()
        Friend AspectRatio As Single
        Friend AspectRatio2 As Single
        ''' <summary>
        ''' Entries 1 and up hold the squared cosine of each panel's dihedral; entry 0 becomes a
        ''' lift-slope factor that combines these with the aspect ratio.
        ''' </summary>
        Friend AreaWeights As Single()
        Friend AreaWeights2 As Single()
        ''' <summary>
        ''' ENV_F is the flat span summed along the panels, and ENV_P the span projected through the
        ''' dihedral; both cover both halves for a mirrored wing.
        ''' </summary>
        Friend ENV_F As Single
        Friend ENV_P As Single
        Friend NPpc As Single
        Friend A_Polhamus As Single
        Friend Sweep50pMAC As Single
        ''' <summary>
        ''' Station outline: LEptsX_F is the cumulative spanwise distance along the panels, LEptsX_P
        ''' the same distance projected, and LEptsY/TEptsY the leading- and trailing-edge chordwise
        ''' positions.
        ''' </summary>
        Friend LEptsX_F As Double()
        Friend LEptsX_P As Double()
        Friend LEptsY As Double()
        Friend TEptsY As Double()
        Friend TEtwist As Double()
        Friend CHalpha0 As Double()
        Friend CHcm0 As Double()
        Friend Sweep As Double()
        Friend Shift As Double()
        ''' <summary>
        ''' Fraction of the local chord added to the quarter-chord position of the bound vortex at
        ''' each interpolated station.
        ''' </summary>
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
        ''' <summary>
        ''' Strip chord divided by the half span; CalcVLM multiplies by span / 2 to recover the
        ''' chord.
        ''' </summary>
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
        ''' <summary>
        ''' Strip centre position from -1 at one tip to 1 at the other.
        ''' </summary>
        Friend spanPos As Double()
        ''' <summary>
        ''' CG position minus the strip's aerodynamic centre, in the chordwise frame; positive when
        ''' the centre lies ahead of the CG.
        ''' </summary>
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
        ''' <summary>
        ''' Suffix _L is the linear lattice, _N the polar-iterated lattice and _D the 1.5D estimate.
        ''' </summary>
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
        ''' <summary>
        ''' Set by CalcVLMdCl as the ratio of the computed lift slope to dCldAlpha.
        ''' </summary>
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
        ''' Allocates the six station arrays (indices 0 to 5) and the interpolated arrays at
        ''' VLMStepL_ + 1 entries, and gives every station an empty polar, so a new wing has no null
        ''' arrays.
        ''' </summary>
        Sub New()
            VLMstepL = VLMStepL_
            FoilPolars = New MyFoilPolar(5) {}
            Chords = New Single(5) {}
            PanelLengths = New Single(5) {}
            FlapLengths = New Single(5) {}
            Xrot = New Single(5) {}
            YRotations = New Single(5) {}
            Chords2 = New Single(VLMStepL_) {}
            PanelLengths2 = New Single(VLMStepL_) {}
            FlapLengths2 = New Single(VLMStepL_) {}
            DihedralAngles = New Double(5) {}
            PanelAreas = New Single(5) {}
            PanelAreas2 = New Single(VLMStepL_) {}
            HorizontalAreas = New Single(5) {}
            HorizontalAreas2 = New Single(VLMStepL_) {}
            VerticalAreas = New Single(5) {}
            VerticalAreas2 = New Single(VLMStepL_) {}
            MeanAerodynamicChords = New Single(5) {}
            MeanAerodynamicChords2 = New Single(VLMStepL_) {}
            FocusX = New Single(5) {}
            FocusX2 = New Single(VLMStepL_) {}
            AreaWeights = New Single(5) {}
            AreaWeights2 = New Single(VLMStepL_) {}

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
        ''' Shallow copy: both wings share every array, so element writes, including those CalcVLM
        ''' makes into its result arrays, show in both. Calc gives the copy new arrays only for the
        ''' fields it ReDims.
        ''' </summary>
        Public Function Clone() As Object
            Return Me.MemberwiseClone()
        End Function
        ''' <summary>
        ''' Round trip through XmlSerializer, which writes only public fields and properties: the
        ''' copy gets the inputs, while its Friend results come fresh from the constructor, so Calc
        ''' has to run on the copy.
        ''' </summary>
        Public Function DeepClone() As Object
            Dim serializer As New XmlSerializer(GetType(MyWing))
            Dim memoryStream As New MemoryStream()

            serializer.Serialize(memoryStream, Me)

            ' Deserialize reads from the current position, which after Serialize is the end of the
            ' stream.
            memoryStream.Position = 0
            Return serializer.Deserialize(memoryStream)
        End Function

        ''' <summary>
        ''' Rebuilds all derived geometry from the public inputs; each call starts over, because the
        ''' ReDims below clear every accumulator.
        ''' </summary>
        Sub Calc()
            Dim i As Integer


            ' Finds the last station before the first zero panel length; lengths 300, 250, 0 give
            ' EndPanel 2, and five non-zero lengths give 5.
            EndPanel = 5
            For i = 1 To 5
                If PanelLengths(i) = 0 Then
                    EndPanel = i - 1
                    Exit For
                End If
            Next
            'Calcolo Superficie, SuperficieH, SuperficieV
            ReDim PanelAreas(EndPanel), HorizontalAreas(EndPanel), VerticalAreas(EndPanel), MeanAerodynamicChords(EndPanel), FocusX(EndPanel), AreaWeights(EndPanel)
            ' ReDim without Preserve zeroes these arrays, and index 0 is summed into below, so
            ' this reset keeps repeated calls from adding up.
            ReDim PanelAreas2(VLMstepL), HorizontalAreas2(VLMstepL), VerticalAreas2(VLMstepL), MeanAerodynamicChords2(VLMstepL), FocusX2(VLMstepL), AreaWeights2(VLMstepL)
            ReDim Chords2(VLMstepL), PanelLengths2(VLMstepL), FlapLengths2(VLMstepL)
            ENV_F = 0
            ENV_P = 0
            AspectRatio = 0
            AspectRatio2 = 0
            Dim symm As Integer
            Dim DihedLoc As Integer
            ' A mirrored wing counts each panel twice in the totals; for a single surface
            ' FinCriteria is subtracted from every dihedral angle.
            If Xrot(0) < FinCriteria Then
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
                        ' Rise over panel length gives the angle: a rise of 50 over a length of
                        ' 100 gives asin(0.5), 30 degrees, before DihedLoc is removed.
                        DihedralAngles(i) = Math.Asin((Xrot(i) - Xrot(i - 1)) / PanelLengths(i)) - (DihedLoc * Math.PI / 180)
                    Else
                        DihedralAngles(i) = (Xrot(i) - DihedLoc) * Math.PI / 180
                    End If
                    ' Trapezoid area; the division by 10000 cancels in the aspect ratio, where the
                    ' span is divided by 100 and squared.
                    PanelAreas(i) = (Chords(i - 1) + Chords(i)) / 2 * PanelLengths(i) / 10000
                    ' The cos² and sin² parts add up to the panel area, splitting it into
                    ' horizontal and vertical shares.
                    HorizontalAreas(i) = PanelAreas(i) * Math.Cos(DihedralAngles(i)) ^ 2
                    VerticalAreas(i) = PanelAreas(i) * Math.Sin(DihedralAngles(i)) ^ 2
                    ' Mean aerodynamic chord of a trapezoid: root 200 and tip 100 give 100 + 500 ×
                    ' 100 / 900 ≈ 155.6.
                    MeanAerodynamicChords(i) = Chords(i) + ((2 * Chords(i - 1) + Chords(i)) * (Chords(i - 1) - Chords(i)) / (3 * (Chords(i - 1) + Chords(i))))
                    ' Leading-edge offset at the spanwise place of the mean chord, plus a quarter
                    ' of it; with chords 200/100 and offsets 0/90 that place is 0.444 of the
                    ' panel, giving 40 + 38.9 ≈ 78.9.
                    FocusX(i) = FlapLengths(i - 1) + ((FlapLengths(i) - FlapLengths(i - 1)) * (Chords(i - 1) + 2 * Chords(i)) / (3 * (Chords(i - 1) + Chords(i)))) + 0.25 * MeanAerodynamicChords(i)

                    PanelAreas(0) += symm * PanelAreas(i)
                    HorizontalAreas(0) += symm * HorizontalAreas(i)
                    VerticalAreas(0) += symm * VerticalAreas(i)
                Next i


                ' This needs the finished HorizontalAreas(0), hence a second loop; the weights
                ' symm × HorizontalAreas(i) / HorizontalAreas(0) add up to 1.
                For i = 1 To EndPanel
                    MeanAerodynamicChords(0) += MeanAerodynamicChords(i) * symm * HorizontalAreas(i) / HorizontalAreas(0)
                    FocusX(0) += FocusX(i) * symm * HorizontalAreas(i) / HorizontalAreas(0)
                    AreaWeights(i) = Math.Cos(DihedralAngles(i)) ^ 2
                    ENV_F = ENV_F + symm * PanelLengths(i)
                    ENV_P = ENV_P + symm * PanelLengths(i) * Math.Cos(DihedralAngles(i))
                Next i

                For i = 0 To EndPanel
                    ' Station 0 is the root, at distance 0 with leading edge 0 and twist 0.
                    LEptsX_F(i) = If(i > 0, LEptsX_F(i - 1) + PanelLengths(i), 0)
                    LEptsY(i) = If(i > 0, FlapLengths(i), 0)
                    TEptsY(i) = LEptsY(i) + Chords(i)
                    ' Moves each panel's dihedral to its inboard station, so entry i becomes the
                    ' angle of the panel outboard of station i; the tip gets 0.
                    DihedralAngles(i) = If(i < EndPanel, DihedralAngles(i + 1), 0)
                    TEtwist(i) = If(i > 0, YRotations(i), 0)
                    ' DihedralAngles(i - 1) was already moved in the previous pass, so it holds
                    ' the angle of panel i, the panel this step projects.
                    LEptsX_P(i) = If(i > 0, LEptsX_P(i - 1) + PanelLengths(i) * Math.Cos(DihedralAngles(i - 1)), 0)
                    If Not IsNothing(FoilPolars(i)) Then
                        ' Only the last Reynolds index of the foil's zero-lift angle and zero
                        ' moment is used. A missing polar leaves 0 at that station.
                        CHalpha0(i) = FoilPolars(i).Alpha0(ReynoldsCount)
                        CHcm0(i) = FoilPolars(i).Cm0(ReynoldsCount)
                    End If
                Next
                Dim CubicSpline As New Interpol.CubicSplineCurve
                Dim LinearSpline As New Interpol.LinearCurve
                Dim StepSpline As New Interpol.StepCurve
                ' Spline only chooses the curve for the leading and trailing edges; dihedral goes
                ' through the step curve, and twist, zero-lift angle and zero moment always go
                ' through the linear one.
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
                ' The sweep correction runs only for mirrored wings with init.Kuchemann set;
                ' otherwise ACshift is all zero.
                If Xrot(0) < FinCriteria And init.Kuchemann Then

                    Dim tt, sdpos As Integer
                    Dim kinkSweep() As Double

                    'Save LE Sweep on leading edge points
                    For i = 0 To EndPanel
                        ' This maps a station to the nearest interpolated index over the half
                        ' span. With VLMstepL 40, a station at 30 of a half span of 60 gives
                        ' index 20. Index 0 is moved to 1 so the backward difference below has a
                        ' previous point.
                        sdpos = CInt(Math.Round(VLMstepL * LEptsX_F(i) / (ENV_F / 2)))
                        If sdpos = 0 Then sdpos += 1
                        ' ENV_F / 2 is the half span here, because this branch only runs for
                        ' mirrored wings; the backward difference gives the leading-edge slope
                        ' just inboard of each station.
                        Sweep(i) = Math.Atan((LESptsY(sdpos) - LESptsY(sdpos - 1)) / (LESptsX_F(sdpos) - LESptsX_F(sdpos - 1)))
                    Next i
                    ReDim kinkSweep(EndPanel - 1)

                    If EndPanel > 1 Then
                        For i = 1 To EndPanel - 1
                            ' For straight-line outlines each inner kink gets half the change of
                            ' sweep between its neighbours; spline outlines get 0. The results go
                            ' to kinkSweep first, so every difference reads the unmodified Sweep
                            ' values.
                            If Not Spline Then kinkSweep(i) = (Sweep(i + 1) - Sweep(i)) / 2 Else kinkSweep(i) = 0
                        Next i

                        For i = 1 To EndPanel - 1
                            Sweep(i) = kinkSweep(i)
                        Next
                    End If
                    ' The tip keeps half of its leading-edge sweep, with the opposite sign.
                    Sweep(EndPanel) *= -0.5

                    For i = 0 To EndPanel
                        ' Each sweep becomes a fraction of the chord: 0.3 rad gives a shift of
                        ' 0.0477.
                        Shift(i) = Sweep(i) / (2 * Math.PI)
                    Next i

                    Dim r, xp As Single
                    For tt = 0 To VLMstepL
                        ACshift(tt) = 0
                        For i = 0 To EndPanel
                            ' Distance from the station in local chords; only stations within one
                            ' chord of a station with non-zero sweep get a shift.
                            r = Math.Abs(LESptsX_F(tt) - LEptsX_F(i)) / Chords(i)
                            If r <= 1 And Sweep(i) <> 0 Then
                                ' tan(sweep) / sweep is positive, so xp ≥ 0 and the factor falls
                                ' from 1 at the station itself; for sweep 0.3 and r 0.5, xp ≈ 3.24
                                ' and the factor is about 0.15.
                                xp = 2 * Math.PI / Sweep(i) * Math.Tan(Sweep(i)) * r
                                ACshift(tt) += Shift(i) * (((1 + (xp ^ 2)) ^ 0.5) - xp)
                            End If
                        Next i
                    Next
                Else
                    For i = 0 To VLMstepL
                        ACshift(i) = 0
                    Next
                End If ' Kuchemann


                ' With no area the totals below would divide by zero, so the else branch zeroes
                ' them instead.
                If PanelAreas(0) > 0 Then
                    For i = 0 To VLMstepL
                        ' Projected spanwise distance, built step by step from each interval's
                        ' dihedral.
                        LESptsX_P(i) = If(i > 0, LESptsX_P(i - 1) + (LESptsX_F(i) - LESptsX_F(i - 1)) * Math.Cos(LESptsD(i)), 0)
                        Chords2(i) = TESptsY(i) - LESptsY(i)
                        FlapLengths2(i) = LESptsY(i)
                        If i > 0 Then
                            PanelLengths2(i) = LESptsX_F(i) - LESptsX_F(i - 1)
                            PanelAreas2(i) = (Chords2(i - 1) + Chords2(i)) / 2 * PanelLengths2(i) / 10000
                            HorizontalAreas2(i) = PanelAreas2(i) * Math.Cos(LESptsD(i)) ^ 2
                            VerticalAreas2(i) = PanelAreas2(i) * Math.Sin(LESptsD(i)) ^ 2
                            MeanAerodynamicChords2(i) = Chords2(i) + ((2 * Chords2(i - 1) + Chords2(i)) * (Chords2(i - 1) - Chords2(i)) / (3 * (Chords2(i - 1) + Chords2(i))))
                            FocusX2(i) = FlapLengths2(i - 1) + ((FlapLengths2(i) - FlapLengths2(i - 1)) * (Chords2(i - 1) + 2 * Chords2(i)) / (3 * (Chords2(i - 1) + Chords2(i)))) + 0.25 * MeanAerodynamicChords2(i)
                            PanelAreas2(0) += symm * PanelAreas2(i)
                            HorizontalAreas2(0) += symm * HorizontalAreas2(i)
                            VerticalAreas2(0) += symm * VerticalAreas2(i)
                        End If
                    Next
                    ' As for the station panels, these weights add up to 1, making entry 0 a
                    ' horizontal-area-weighted mean.
                    For i = 1 To VLMstepL
                        MeanAerodynamicChords2(0) += MeanAerodynamicChords2(i) * symm * HorizontalAreas2(i) / HorizontalAreas2(0)
                        FocusX2(0) += FocusX2(i) * symm * HorizontalAreas2(i) / HorizontalAreas2(0)
                        ' FlapLengths2(0) was set to LESptsY(0) in the loop above, and the
                        ' weighted leading edges are added to that.
                        FlapLengths2(0) += FlapLengths2(i) * symm * HorizontalAreas2(i) / HorizontalAreas2(0)
                        AreaWeights2(i) = Math.Cos(LESptsD(i)) ^ 2
                    Next
                    ' Neutral point as a percentage of the MAC, measured from the MAC leading
                    ' edge. FocusX2 8, FlapLengths2 4 and MAC 16 give 25.
                    NPpc = 100 * (FocusX2(0) - FlapLengths2(0)) / MeanAerodynamicChords2(0)
                    ' Span squared over area; a span of 2000 with a total of 40 gives 20² / 40 =
                    ' 10.
                    AspectRatio2 = (ENV_F / 100) ^ 2 / PanelAreas2(0)
                    AspectRatio = (ENV_F / 100) ^ 2 / PanelAreas(0)
                    'On the Aerodynamic Forces Acting on the Leading 1-Edge Vortices Of Wings, 1949, by Leonard I. P01hamus,Langley Field, Va, P.18 fig. 16, P.24 4.1.3&4
                    Sweep50pMAC = Math.Atan(((FocusX2(0) + (MeanAerodynamicChords2(0) / 4) - (Chords(0) / 2)) / (0.53 * ENV_P / 2)))
                    ' Aspect ratio 10 with no sweep gives 0.95 × 10 / (1.9 + √103.61) ≈ 0.786.
                    A_Polhamus = 0.95 * AspectRatio2 / (1.9 + (3.61 + ((AspectRatio2 / (Math.Cos(Sweep50pMAC))) ^ 2)) ^ 0.5) 'Same Formula as Raymer AR Corrected for Oswald Relationship (0.95) Sadraey P.107-110 (1949, by Leonard I. P01hamus,Langley Field, Va, P.10 eq(11))
                    For i = 1 To EndPanel
                        ' Area-weighted cos² scaled by AR / (AR + 2); a flat wing of aspect ratio
                        ' 10 gives 10 / 12 ≈ 0.833.
                        AreaWeights(0) += AspectRatio / (AspectRatio + 2) * symm * PanelAreas(i) * AreaWeights(i) / PanelAreas(0)
                    Next

                    For i = 1 To VLMstepL
                        ' Same weighting scaled by A_Polhamus; CalcVLM uses this entry as the
                        ' lift-slope factor of its 1.5D result.
                        AreaWeights2(0) += A_Polhamus * symm * PanelAreas2(i) * AreaWeights2(i) / PanelAreas2(0)
                    Next

                Else
                    ' A wing whose panels have no area is reported as empty.
                    ENV_F = 0
                    ENV_P = 0
                    AspectRatio = 0
                    AspectRatio2 = 0
                    AreaWeights(0) = 0
                    PanelAreas2(0) = 0
                    HorizontalAreas2(0) = 0
                    VerticalAreas2(0) = 0
                    MeanAerodynamicChords2(0) = 0
                    FocusX2(0) = 0
                    AreaWeights2(0) = 0
                    Chords2(0) = 0
                    PanelLengths2(0) = 0
                    FlapLengths2(0) = 0
                    NPpc = 0
                End If
            End If
        End Sub

        ''' <summary>
        ''' Solves the wing at Alpha (°) and Speed (m/s) over VLMstepL + 1 equal strips, left to right
        ''' over the full span, three ways: 1.5D Polhamus (_D) from the wing's own linear model,
        ''' linear vortex lattice (_L: 2 pi per radian from the local zero-lift angle) and
        ''' non-linear (_N: the local foil polar at the effective angle, iterated). Horseshoe vortices
        ''' lie on the quarter-chord line shifted by ACshift, control points at three quarters chord.
        ''' Downwash (°) applies on the part of the span that SpanRatio covers; CGpos (mm) is in the
        ''' wing's frame. Calc must have run. Wing is kept for the callers' signature.
        ''' </summary>
        Sub CalcVLM(ByVal Alpha As Double, ByVal Speed As Double, ByVal CGpos As Double, ByVal Downwash As Double,
                    ByVal SpanRatio As Double, ByVal Wing As Integer)

            ' n + 1 strips, numbered 0 to n.
            Dim n As Integer = VLMstepL
            For Each arr As Double() In {spanPos, VLMchord, npPos, LocalReynolds, VLMalpha0, VlmFoilMomentZero, locClmax, VLMtwist,
                                        VLMAlpha_P, locAlphai_L, locAlphai_N, LocalFoilLiftLinear, LocalFoilLiftNonLinear,
                                        LocalProjectedLiftLinear, LocalProjectedLiftNonLinear, LocalInducedDragLinear,
                                        LocalInducedDragNonLinear, LocalDragLinear, LocalDragNonLinear, LocalMomentLinear,
                                        LocalMomentNonLinear, LocalMomentCgLinear, LocalMomentCgNonLinear}
                ' Cleared first, so an early return below leaves zeros rather than the previous
                ' solution.
                Array.Clear(arr, 0, arr.Length)
            Next
            meanCl_D = 0 : meanCd_D = 0 : meanCdi_D = 0 : meanCdtot_D = 0 : meanClCd_D = 0 : meanCm_D = 0 : meanCmCG_D = 0
            meanCl_L = 0 : meanCd_L = 0 : meanCdi_L = 0 : meanCdtot_L = 0 : meanClCd_L = 0 : meanCm_L = 0 : meanCmCG_L = 0
            meanCl_N = 0 : meanCd_N = 0 : meanCdi_N = 0 : meanCdtot_N = 0 : meanClCd_N = 0 : meanCm_N = 0 : meanCmCG_N = 0
            Oswald_L = 0 : Oswald_N = 0 : meanAlpha0 = 0 : meanCm0 = 0
            ' No panel or no area: every result stays 0.
            If EndPanel = 0 OrElse PanelAreas2(0) <= 0 Then Exit Sub

            ' A mirrored wing spans both halves (ENV_F); a single surface spans its own length from the root.
            Dim mirrored As Boolean = Xrot(0) < FinCriteria
            ' ENV_F 2000 with VLMstepL 39 gives 40 strips, each 50 wide, the first centred at
            ' -975.
            Dim span As Double = ENV_F
            Dim width As Double = span / (n + 1)
            ' Undoes the division by 10000 in Calc, so areas match chord × width.
            Dim sref As Double = PanelAreas2(0) * 10000
            Dim mac As Double = MeanAerodynamicChords2(0)
            Dim rad As Double = Math.PI / 180

            ' Each foil station takes its own polar, or the nearest loaded one.
            Dim polars(EndPanel) As MyFoilPolar
            ' Ties go to the lower index, since only a strictly nearer station replaces the one
            ' found first: with polars loaded at 0 and 3, station 1 takes 0 and station 2 takes 3.
            ' If no station has a loaded polar, each keeps its own entry.
            For k As Integer = 0 To EndPanel
                Dim best As Integer = -1
                For kk As Integer = 0 To EndPanel
                    If FoilPolars(kk) IsNot Nothing AndAlso FoilPolars(kk).Name <> "No Foil" AndAlso
                        (best < 0 OrElse Math.Abs(kk - k) < Math.Abs(best - k)) Then best = kk
                Next
                polars(k) = If(best < 0, FoilPolars(k), FoilPolars(best))
            Next

            ' Strip edges: projected lateral position (the dihedral folds the span) and the point of
            ' the bound vortex.
            Dim yEdge(n + 1), xEdge(n + 1) As Double
            For j As Integer = 0 To n + 1
                Dim s As Double = -span / 2 + j * width
                ' Distance from the root: a mirrored wing folds both halves onto the same
                ' stations; a single surface runs from 0 to span.
                Dim sLocal As Double = If(mirrored, Math.Abs(s), s + span / 2)
                yEdge(j) = If(mirrored, Math.Sign(s), 1) * Station(LESptsX_P, sLocal)
                ' Centres a single surface on its projected length, so its lateral positions match
                ' those of a mirrored wing.
                If Not mirrored Then yEdge(j) -= Station(LESptsX_P, span) / 2
                ' Bound vortex at the quarter chord moved back by ACshift chords.
                xEdge(j) = Station(LESptsY, sLocal) + (0.25 + Station(ACshift, sLocal)) * (Station(TESptsY, sLocal) - Station(LESptsY, sLocal))
            Next
            ' Strip centres: chord, control point, local angles and the panel of the foil blend.
            Dim yMid(n), xCtl(n), dihed(n), aGeo(n), tPanel(n) As Double
            Dim panelOf(n) As Integer
            For j As Integer = 0 To n
                Dim s As Double = -span / 2 + (j + 0.5) * width
                Dim sLocal As Double = If(mirrored, Math.Abs(s), s + span / 2)
                Dim le As Double = Station(LESptsY, sLocal)
                Dim chord As Double = Station(TESptsY, sLocal) - le
                spanPos(j) = s / (span / 2)
                VLMchord(j) = chord / (span / 2)
                dihed(j) = Station(LESptsD, sLocal)
                VLMtwist(j) = Station(TEStwist, sLocal)
                yMid(j) = (yEdge(j) + yEdge(j + 1)) / 2
                xCtl(j) = le + 0.75 * chord
                ' Uses the same shifted quarter-chord point as the bound vortex.
                npPos(j) = CGpos - (le + (0.25 + Station(ACshift, sLocal)) * chord)
                LocalReynolds(j) = 70 * chord * Speed
                ' Alpha 4, twist -1 and downwash 2 inside SpanRatio, at 10 degrees of dihedral,
                ' give (4 - 1 - 2) × 0.985 ≈ 0.985 degrees.
                aGeo(j) = (Alpha + VLMtwist(j) - If(Math.Abs(s) <= SpanRatio * span / 2, Downwash, 0)) * Math.Cos(dihed(j))
                VLMAlpha_P(j) = aGeo(j)
                Dim k As Integer = 1
                ' First station at or beyond sLocal, from 1 up to EndPanel; with stations 0, 500,
                ' 1000 and sLocal 750, k = 2 and tPanel = 0.5.
                Do While k < EndPanel AndAlso LEptsX_F(k) < sLocal
                    k += 1
                Loop
                panelOf(j) = k
                tPanel(j) = Math.Min(1, Math.Max(0, (sLocal - LEptsX_F(k - 1)) / (LEptsX_F(k) - LEptsX_F(k - 1))))
                ' Blends the station values CHalpha0 and CHcm0, not the interpolated CHSalpha0 and
                ' CHScm0.
                VLMalpha0(j) = (1 - tPanel(j)) * CHalpha0(k - 1) + tPanel(j) * CHalpha0(k)
                VlmFoilMomentZero(j) = (1 - tPanel(j)) * CHcm0(k - 1) + tPanel(j) * CHcm0(k)
            Next

            ' Wash at each control point from each unit horseshoe, and the lifting-line induced
            ' angle at each bound vortex from the trailing legs.
            Dim a(n, n), induced(n, n) As Double
            For i As Integer = 0 To n
                For k As Integer = 0 To n
                    ' Control points lie at strip centres, so yMid never equals an edge unless two
                    ' edges coincide.
                    a(i, k) = HorseshoeWash(xCtl(i), yMid(i), xEdge(k), yEdge(k), xEdge(k + 1), yEdge(k + 1))
                    ' Only the two trailing legs as infinite lines: the induced angle in radians
                    ' per unit circulation, used at the bound vortex.
                    induced(i, k) = (1 / (yEdge(k + 1) - yMid(i)) - 1 / (yEdge(k) - yMid(i))) / (4 * Math.PI)
                Next
            Next

            ' Linear: the circulation (per unit speed, mm) whose wash cancels the angle from the
            ' zero-lift line.
            Dim rhs(n) As Double
            For i As Integer = 0 To n
                ' Degrees to radians; the lattice sees the angle above each strip's zero-lift
                ' line.
                rhs(i) = (aGeo(i) - VLMalpha0(i) * Math.Cos(dihed(i))) * rad
            Next
            ' Solve copies a and rhs, so both can be reused by the iteration below.
            Dim gammaL() As Double = Solve(a, rhs)

            ' Non-linear: the lattice is solved again with each strip's zero-lift angle shifted
            ' until its lift is the foil polar's lift at its effective angle (Alpha less the
            ' induced angle).
            Dim gammaN() As Double = gammaL
            Dim clN(n), cdN(n), cmN(n), aiN(n), shift(n) As Double
            For iteration As Integer = 1 To 40
                Dim change As Double = 0
                For j As Integer = 0 To n
                    aiN(j) = 0
                    For k As Integer = 0 To n
                        aiN(j) += induced(j, k) * gammaN(k)
                    Next
                    ' Effective angle in degrees: the geometric angle less the induced angle.
                    FoilCoefficients(polars(panelOf(j) - 1), polars(panelOf(j)), tPanel(j), LocalReynolds(j), aGeo(j) - aiN(j) / rad,
                                     clN(j), cdN(j), cmN(j), locClmax(j))
                    ' Lattice lift 2γ / chord minus the polar's lift; a positive gap means the
                    ' lattice lifts too much.
                    Dim gap As Double = 2 * gammaN(j) / (VLMchord(j) * span / 2) - clN(j)
                    change = Math.Max(change, Math.Abs(gap))
                    ' Dividing by 2π turns the gap into an angle at the lattice's slope, and only
                    ' 0.7 of it is taken per pass: a gap of 0.1 adds 0.0111 rad to the shift.
                    shift(j) += 0.7 * gap / (2 * Math.PI)
                    rhs(j) = (aGeo(j) - VLMalpha0(j) * Math.Cos(dihed(j))) * rad - shift(j)
                Next
                ' Stops once every strip is within 0.0005 of its polar lift; after 40 passes the
                ' last solved circulation is used.
                If change < 0.0005 Then Exit For
                gammaN = Solve(a, rhs)
            Next

            Dim liftL, liftN, dragL, dragN, indL, indN, momL, momN, cgL, cgN, alpha0Sum, cm0Sum As Double
            For j As Integer = 0 To n
                Dim chord As Double = VLMchord(j) * span / 2
                Dim ds As Double = chord * width
                Dim aiL As Double = 0
                For k As Integer = 0 To n
                    aiL += induced(j, k) * gammaL(k)
                Next
                Dim cdL, unused As Double
                ' The polar supplies only profile drag for the linear case; its lift, moment and
                ' maximum lift go to unused.
                FoilCoefficients(polars(panelOf(j) - 1), polars(panelOf(j)), tPanel(j), LocalReynolds(j), aGeo(j) - aiL / rad,
                                 unused, cdL, unused, unused)
                locAlphai_L(j) = aiL / rad
                locAlphai_N(j) = aiN(j) / rad
                ' Circulation per unit speed over half the chord: γ 50 mm on a 200 mm chord gives
                ' 0.5.
                LocalFoilLiftLinear(j) = 2 * gammaL(j) / chord
                LocalFoilLiftNonLinear(j) = 2 * gammaN(j) / chord
                LocalProjectedLiftLinear(j) = LocalFoilLiftLinear(j) * Math.Cos(dihed(j))
                LocalProjectedLiftNonLinear(j) = LocalFoilLiftNonLinear(j) * Math.Cos(dihed(j))
                ' Lift times induced angle in radians: 0.5 × 0.02 gives 0.01.
                LocalInducedDragLinear(j) = LocalFoilLiftLinear(j) * aiL
                LocalInducedDragNonLinear(j) = LocalFoilLiftNonLinear(j) * aiN(j)
                LocalDragLinear(j) = cdL
                LocalDragNonLinear(j) = cdN(j)
                ' The linear case takes only the foil's zero-lift moment, while the non-linear
                ' case takes the polar's moment at the effective angle.
                LocalMomentLinear(j) = VlmFoilMomentZero(j)
                LocalMomentNonLinear(j) = cmN(j)
                ' Nose-up positive about the CG: lift behind the CG pitches down.
                LocalMomentCgLinear(j) = LocalMomentLinear(j) + LocalProjectedLiftLinear(j) * npPos(j) / chord
                LocalMomentCgNonLinear(j) = LocalMomentNonLinear(j) + LocalProjectedLiftNonLinear(j) * npPos(j) / chord
                ' Sums of coefficient times strip area; lift uses the projected share, while
                ' induced drag uses the full foil lift.
                liftL += LocalProjectedLiftLinear(j) * ds : liftN += LocalProjectedLiftNonLinear(j) * ds
                dragL += cdL * ds : dragN += cdN(j) * ds
                indL += LocalInducedDragLinear(j) * ds : indN += LocalInducedDragNonLinear(j) * ds
                momL += LocalMomentLinear(j) * chord * ds : momN += LocalMomentNonLinear(j) * chord * ds
                cgL += LocalMomentCgLinear(j) * chord * ds : cgN += LocalMomentCgNonLinear(j) * chord * ds
                alpha0Sum += (VLMalpha0(j) - VLMtwist(j)) * ds
                cm0Sum += VlmFoilMomentZero(j) * chord * ds
            Next

            ' Means over the wing's own area and MAC.
            meanAlpha0 = alpha0Sum / sref
            meanCm0 = cm0Sum / (sref * mac)
            meanCl_L = liftL / sref : meanCl_N = liftN / sref
            meanCd_L = dragL / sref : meanCd_N = dragN / sref
            meanCdi_L = indL / sref : meanCdi_N = indN / sref
            meanCm_L = momL / (sref * mac) : meanCm_N = momN / (sref * mac)
            meanCmCG_L = cgL / (sref * mac) : meanCmCG_N = cgN / (sref * mac)
            ' Cl 0.5, aspect ratio 10 and induced drag 0.0085 give 0.25 / 0.267 ≈ 0.94; no induced
            ' drag gives 0.
            Oswald_L = If(meanCdi_L > 0, meanCl_L ^ 2 / (Math.PI * AspectRatio2 * meanCdi_L), 0)
            Oswald_N = If(meanCdi_N > 0, meanCl_N ^ 2 / (Math.PI * AspectRatio2 * meanCdi_N), 0)

            ' 1.5D: the wing's own linear lift model and the induced drag of its aspect ratio.
            meanCl_D = dCldAlpha * AreaWeights2(0) * (Alpha - meanAlpha0)
            meanCdi_D = meanCl_D ^ 2 / (Math.PI * AspectRatio2)
            ' The 1.5D case has no profile drag of its own and takes the linear lattice's value.
            meanCd_D = meanCd_L
            meanCm_D = meanCm0
            ' Same sign as the strips: Cl 0.5 with the CG 10 behind the focus on a mean chord of
            ' 150 adds 0.033 nose-up.
            meanCmCG_D = meanCm0 + meanCl_D * (CGpos - FocusX2(0)) / mac

            meanCdtot_D = meanCd_D + meanCdi_D : meanCdtot_L = meanCd_L + meanCdi_L : meanCdtot_N = meanCd_N + meanCdi_N
            ' Double division by a zero total drag gives infinity or NaN rather than an exception.
            meanClCd_D = meanCl_D / meanCdtot_D : meanClCd_L = meanCl_L / meanCdtot_L : meanClCd_N = meanCl_N / meanCdtot_N
        End Sub

        ''' <summary>
        ''' Value of a span-wise array (one entry per station of LESptsX_F) at distance s from the
        ''' root, linear between stations.
        ''' </summary>
        Private Function Station(ByVal values As IList, ByVal s As Double) As Double
            ' Clamps to the end values outside the stations; with stations 0, 50, 100 and values
            ' 2, 4, 8, s = 75 gives 6.
            If s <= LESptsX_F(0) Then Return CDbl(values(0))
            For i As Integer = 1 To VLMstepL
                If LESptsX_F(i) >= s Then
                    ' The floor on the interval keeps coincident stations from dividing by zero.
                    Dim t As Double = (s - LESptsX_F(i - 1)) / Math.Max(0.000000001, LESptsX_F(i) - LESptsX_F(i - 1))
                    Return (1 - t) * CDbl(values(i - 1)) + t * CDbl(values(i))
                End If
            Next
            Return CDbl(values(VLMstepL))
        End Function

        ''' <summary>
        ''' Foil coefficients at a place t along a panel, blended between the polars of its ends.
        ''' </summary>
        Private Shared Sub FoilCoefficients(ByVal p0 As MyFoilPolar, ByVal p1 As MyFoilPolar, ByVal t As Double, ByVal Re As Double,
                                            ByVal alpha As Double, ByRef cl As Double, ByRef cd As Double, ByRef cm As Double, ByRef clmax As Double)
            Dim cl0, cd0, cm0, max0 As Single
            ' ClCdCm works in Single, so Reynolds number and angle are narrowed here.
            p0.ClCdCm(CSng(Re), CSng(alpha), cl0, cd0, cm0, max0)
            Dim cl1 As Single = cl0, cd1 As Single = cd0, cm1 As Single = cm0, max1 As Single = max0
            ' At t = 0, or when both ends share one polar, the second lookup is skipped and the
            ' first values are used; t = 0.25 with cl 0.8 and 0.6 gives 0.75.
            If t > 0 AndAlso p1 IsNot p0 Then p1.ClCdCm(CSng(Re), CSng(alpha), cl1, cd1, cm1, max1)
            cl = (1 - t) * cl0 + t * cl1
            cd = (1 - t) * cd0 + t * cd1
            cm = (1 - t) * cm0 + t * cm1
            clmax = (1 - t) * max0 + t * max1
        End Sub

        ''' <summary>
        ''' Downwash at (x, y) of a planar horseshoe vortex of unit strength whose bound segment runs
        ''' from (xa, ya) to (xb, yb) and whose legs trail downstream (x growing).
        ''' </summary>
        Private Shared Function HorseshoeWash(ByVal x As Double, ByVal y As Double, ByVal xa As Double, ByVal ya As Double,
                                              ByVal xb As Double, ByVal yb As Double) As Double
            Dim ra As Double = Math.Sqrt((x - xa) ^ 2 + (y - ya) ^ 2)
            Dim rb As Double = Math.Sqrt((x - xb) ^ 2 + (y - yb) ^ 2)
            ' Bound segment term from the distances to its two ends, divided by twice the area of
            ' the triangle they form with the point.
            Dim bound As Double = ((xb - xa) * (x - xa) + (yb - ya) * (y - ya)) / ra - ((xb - xa) * (x - xb) + (yb - ya) * (y - yb)) / rb
            bound /= (x - xa) * (y - yb) - (x - xb) * (y - ya)
            ' Leg term: far downstream of a leg (x - xa)/ra tends to 1, giving the infinite-vortex
            ' value 2/(ya - y); far upstream it tends to 0.
            Dim legA As Double = (1 + (x - xa) / ra) / (ya - y)
            Dim legB As Double = (1 + (x - xb) / rb) / (yb - y)
            Return -(bound + legA - legB) / (4 * Math.PI)
        End Function

        ''' <summary>
        ''' Gaussian elimination with partial pivoting.
        ''' </summary>
        Private Shared Function Solve(ByVal m(,) As Double, ByVal b() As Double) As Double()
            Dim n As Integer = b.Length
            ' Works on an augmented copy, so the caller's matrix and vector are left unchanged.
            Dim a(n - 1, n) As Double
            For i As Integer = 0 To n - 1
                For j As Integer = 0 To n - 1
                    a(i, j) = m(i, j)
                Next
                a(i, n) = b(i)
            Next
            For c As Integer = 0 To n - 1
                Dim pivot As Integer = c
                For r As Integer = c + 1 To n - 1
                    ' Swaps in the row with the largest entry in the column, so a zero on the
                    ' diagonal is avoided when possible: [[0,1],[2,0]] with b [3,4] swaps rows and
                    ' gives x = [2,3].
                    If Math.Abs(a(r, c)) > Math.Abs(a(pivot, c)) Then pivot = r
                Next
                For j As Integer = 0 To n
                    Dim tmp As Double = a(c, j) : a(c, j) = a(pivot, j) : a(pivot, j) = tmp
                Next
                For r As Integer = c + 1 To n - 1
                    Dim f As Double = a(r, c) / a(c, c)
                    For j As Integer = c To n
                        a(r, j) -= f * a(c, j)
                    Next
                Next
            Next
            Dim x(n - 1) As Double
            ' Back substitution on the upper-triangular system left by the elimination.
            For r As Integer = n - 1 To 0 Step -1
                Dim sum As Double = a(r, n)
                For j As Integer = r + 1 To n - 1
                    sum -= a(r, j) * x(j)
                Next
                x(r) = sum / a(r, r)
            Next
            Return x
        End Function

        ''' <summary>
        ''' Solves at two angles and reports each method's lift slope relative to dCldAlpha; Wing is
        ''' passed as 0.
        ''' </summary>
        Sub CalcVLMdCl(ByVal Alpha1 As Double, ByVal Alpha2 As Double, ByVal Downwash1 As Double, ByVal Downwash2 As Double, ByVal Speed As Double,
                       ByVal CGpos As Double, ByVal SpanRatio As Double)

            CalcVLM(Alpha1, Speed, CGpos, Downwash1, SpanRatio, 0)
            Dim Cl1_D, Cl1_L, Cl1_N As Double
            Cl1_D = meanCl_D
            Cl1_L = meanCl_L
            Cl1_N = meanCl_N
            CalcVLM(Alpha2, Speed, CGpos, Downwash2, SpanRatio, 0)
            Dim Cl2_D, Cl2_L, Cl2_N As Double
            Cl2_D = meanCl_D
            Cl2_L = meanCl_L
            Cl2_N = meanCl_N
            ' Alpha 2 and 5 with means 0.20 and 0.44 give 0.24 / (3 × dCldAlpha).
            Dim DAlpha As Single = Alpha2 - Alpha1
            LiftSlopePolar = (Cl2_D - Cl1_D) / (DAlpha * dCldAlpha)
            LiftSlopeLinear = (Cl2_L - Cl1_L) / (DAlpha * dCldAlpha)
            LiftSlopeNonLinear = (Cl2_N - Cl1_N) / (DAlpha * dCldAlpha)
            ' Leaves the strip and mean results at Alpha2 and Downwash2 for the caller.
            CalcVLM(Alpha2, Speed, CGpos, Downwash2, SpanRatio, 0)
        End Sub
    End Class
End Module
