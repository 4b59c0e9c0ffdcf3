' Loads and saves a plane as XML through file dialogs, copies it shallowly or deeply, and derives
' longitudinal stability figures from four wings and one fuselage. Calc first runs each wing's and
' the fuselage's own Calc, then reads their results into areas, tail arm, tail volume, downwash
' terms and the neutral point XFtot. CalcEpsilonDATCOM reads TailArm, posZs and FrontAspectRatio,
' so it depends on Calc having set them. CalcWingAlone calls Calc, then sweeps the angle of attack
' from PerfsSettings through one wing's CalcVLM, keeps the table for wing 1 or 3 and sets
' PerfsUnsaved.
Imports System.IO
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Xml.Serialization

Partial Public Module AeroPlaneModule

    Partial Public Class MyPlane

        ''' <summary>
        ''' Returns Nothing when the dialog is cancelled or the file cannot be read, so callers must
        ''' test the result.
        ''' </summary>
        Public Shared Function Load() As MyPlane

            Dim Result As MyPlane

            Dim OFD As New OpenFileDialog
            OFD.InitialDirectory = DirMyPlanes
            OFD.Filter = "Plane Files (*.xml) | *.xml"
            OFD.RestoreDirectory = True
            If OFD.ShowDialog = DialogResult.Cancel Then Exit Function

            Try

                Dim aSerialize As XmlSerializer = New XmlSerializer(GetType(MyPlane))
                Using Reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(OFD.FileName)
                    Result = CType(aSerialize.Deserialize(Reader), MyPlane)
                End Using

                ' Name and FileName come from the chosen path, not from the stored XML, so
                ' renaming the file renames the plane.
                Result.FileName = OFD.FileName
                Result.Name = Path.GetFileNameWithoutExtension(Result.FileName)

                ' The shared VLMStepL_ is set from each wing just before that wing is replaced by
                ' its DeepClone; after the loop it holds wing 4's value.
                For i = 1 To 4
                    VLMStepL_ = Result.Wings(i).VLMstepL
                    Result.Wings(i) = Result.Wings(i).DeepClone
                Next

            Catch ex As Exception

                MsgBox(txt_FileReadError(LangIndex), vbOKOnly)
                Exit Function

            End Try

            Return Result

        End Function
        ''' <summary>
        ''' FileName and Name are changed before writing, so the XML carries the new name; if
        ''' writing then fails they still hold the new path.
        ''' </summary>
        Public Sub Save()

            Dim SFD As New SaveFileDialog
            SFD.InitialDirectory = DirMyPlanes
            SFD.Filter = "Plane Files (*.xml) | *.xml"
            SFD.RestoreDirectory = True

            If SFD.ShowDialog = DialogResult.Cancel Then Exit Sub

            Try

                FileName = SFD.FileName
                Name = Path.GetFileNameWithoutExtension(FileName)

                Dim aSerialize As XmlSerializer = New XmlSerializer(GetType(MyPlane))
                Using Writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(SFD.FileName)
                    aSerialize.Serialize(Writer, Me)
                End Using


            Catch ex As Exception
                MsgBox(txt_FileWriteError(LangIndex), vbOKOnly)
                Exit Sub
            End Try

        End Sub
        ''' <summary>
        ''' Shallow copy: arrays such as Wings and Fuselages are shared with the original.
        ''' </summary>
        Public Function Clone() As MyPlane

            Return CType(MemberwiseClone(), MyPlane)

        End Function
        ''' <summary>
        ''' Round trip through XmlSerializer, so only members that serializer writes survive; all
        ''' others take their default values in the copy.
        ''' </summary>
        Public Function DeepClone() As MyPlane

            Dim aSerialize As New XmlSerializer(GetType(MyPlane))
            Dim ms As New MemoryStream
            aSerialize.Serialize(ms, Me)
            ms.Position = 0
            Return CType(aSerialize.Deserialize(ms), MyPlane)

        End Function

        Public Sub Calc()

            For i = 1 To 4
                Wings(i).Calc()
            Next

            Fuselages(1).Calc()

            ' Calculation variables - Do not serialize 
            FrontWingArea = Wings(1).PanelAreas2(0) + Wings(2).PanelAreas2(0)     'Wing Surface
            FrontSpan = Wings(1).ENV_F                                            'Wing Span
            FrontAspectRatio = Wings(1).AspectRatio2                              'Wing Aspect Ratio
            ' Front wing mean chord, the reference length for tail volume and for expressing focus
            ' shifts as chord fractions.
            CmAlphaRef = Wings(1).MeanAerodynamicChords2(0)
            FrontAerodynamicCenter = Wings(1).FocusX2(0)
            FrontLiftSlope = Wings(1).AreaWeights2(0)

            TailArea = Wings(3).PanelAreas2(0)
            ' Distance from the front wing focus to wing 3's focus; for example Xpos 500, focus 30
            ' and front focus 100 give 430. It is negative when wing 3 sits ahead, which makes
            ' TailVolume negative and selects the canard branches below.
            TailArm = If(TailArea > 0, Wings(3).Xpos + Wings(3).FocusX2(0) - Wings(1).FocusX2(0), 0)
            TailVolume = Wings(3).HorizontalAreas2(0) * TailArm / ((Wings(1).HorizontalAreas2(0) + Wings(2).HorizontalAreas2(0)) * CmAlphaRef)    'HTail Volume
            ' With no tail and no front area the ratio is 0/0, giving NaN, which is reset to 0.
            If Double.IsNaN(TailVolume) Then TailVolume = 0
            TailAspectRatio = Wings(3).AspectRatio2
            TailMeanChord = Wings(3).MeanAerodynamicChords2(0)
            TailAeroFocus = Wings(3).FocusX2(0)
            TailIncidence = Wings(3).AreaWeights2(0)
            ' Raises wing 3's Zpos by its X rotation (degrees to radians) acting over one third of
            ' its half ENV_F.
            posZs = CSng(Wings(3).Zpos + 1 / 3 * Sin(Wings(3).Xrot(0) * PI / 180) * Wings(3).ENV_F / 2)

            ' Wing 4's area counts twice when its Ypos is nonzero.
            ExtraWingArea = Wings(4).PanelAreas2(0) * If(Wings(4).Ypos <> 0, 2, 1)
            Sdtot = ExtraWingArea + Wings(3).VerticalAreas2(0)
            ExtraWingArm = 0
            ExtraWingVolume = 0

            ' Formule de Roskam (Airplane Aerodynamics and Performances - J.Roskam) 
            FuselageAeroFocus = Wings(1).FocusX2(0) - (Fuselages(1).Xpos + Fuselages(1).TransitionX)
            FuselageArea = Fuselages(1).SurfaceArea
            FuselageSecondMoment = Fuselages(1).WettedArea
            ' The fuselage term uses wing 1 data for a rear tail, wing 3 data for a canard, or 0.1
            ' with no tail, then is clamped to 0.1..1.2; for example AlphaFactor 1, chord 20,
            ' length 100 and AreaWeights 0.9 give 0.2*1.2*0.9 = 0.216.
            If (Fuselages(1).Length * FuselageArea > 0) Then
                If TailVolume > 0 Then
                    FuselageIncidence = CSng(Fuselages(1).AlphaFactor * 0.2 * (1! + Wings(1).MeanAerodynamicChords2(0) / Fuselages(1).Length) * Wings(1).AreaWeights2(0))
                ElseIf TailVolume < 0 Then
                    FuselageIncidence = CSng(Fuselages(1).AlphaFactor * 0.2 * (1! + Wings(3).MeanAerodynamicChords2(0) / Fuselages(1).Length) * Wings(3).AreaWeights2(0))
                Else
                    FuselageIncidence = 0.1!
                End If
                If FuselageIncidence < 0.1 Then FuselageIncidence = 0.1!
                If FuselageIncidence > 1.2 Then FuselageIncidence = 1.2!
            Else
                FuselageIncidence = 0
            End If
            Fuselages(1).CgFactor = FuselageIncidence

            ' Evaluated at zero rotation, using the TailArm and posZs just set.
            epsilon1 = CalcEpsilonDATCOM(0!)
            epsilon3 = CSng(1 / (2 + Wings(3).AspectRatio2) * (4.5 - (-TailArm - 5 * posZs) / (Wings(3).AspectRatio2 * Wings(3).MeanAerodynamicChords2(0))))
            Dim epsilon2 As Single
            ' Only one downwash path stays active: wing 3 behind keeps epsilon1, wing 3 ahead
            ' keeps epsilon3 and derives epsilon2 from it scaled by the ENV_P and area ratios, and
            ' Xpos 0 clears all three.
            If Wings(3).Xpos > 0 Then
                epsilon3 = 0
                epsilon2 = epsilon1
            ElseIf Wings(3).Xpos < 0 Then
                epsilon1 = 0
                epsilon3 = CSng(1 / (2 + Wings(3).AspectRatio2) * (4.5 - (-TailArm - 5 * posZs) / (Wings(3).AspectRatio2 * Wings(3).MeanAerodynamicChords2(0))))
                epsilon2 = -(1 - epsilon3) * Wings(3).ENV_P / Wings(1).ENV_P * TailArea / FrontWingArea
            Else
                epsilon1 = 0
                epsilon3 = 0
                epsilon2 = 0
            End If

            ' Total lift slope as area-weighted slopes of front wing, wing 3 and fuselage, each
            ' front or tail part reduced by its downwash.
            Dim CLaSum As Single = dCldAlpha * ((1 - epsilon3 * Wings(3).ENV_P / Wings(1).ENV_P) * FrontLiftSlope * FrontWingArea + (1 - epsilon1) * TailIncidence * TailArea + FuselageIncidence * FuselageArea)
            ' Each focus shift is a fraction of CmAlphaRef, measured from the quarter chord.
            Dim XFwing As Single = 0.25 + dCldAlpha * TailIncidence * TailArm / CmAlphaRef * TailArea / CLaSum
            Dim XFcanard As Single = dCldAlpha * TailIncidence * epsilon2 * TailArm / CmAlphaRef * TailArea / CLaSum
            Dim XFfuse As Single = dCldAlpha * FuselageIncidence * FuselageAeroFocus / CmAlphaRef * FuselageArea / CLaSum

            pcXFtot = XFwing - XFcanard - XFfuse
            ' Converts the chord fraction back to a position; pcXFtot 0.45, chord 20 and front
            ' focus 100 give (0.45-0.25)*20+100 = 104.
            XFtot = (pcXFtot - 0.25) * CmAlphaRef + FrontAerodynamicCenter


        End Sub
        ''' <summary>
        ''' rotY arrives in degrees; lh and hh are distances scaled by half of Wings(1).ENV_F, and a
        ''' zero TailArm uses lh = 1.
        ''' </summary>
        Public Function CalcEpsilonDATCOM(rotY As Single) As Single

            ' http://www.pdas.com/progsDesc.html
            ' EPS1 (Small Rotation Approximation)

            rotY = CSng(rotY * PI / 180)

            Dim term1 As Single
            Dim term2 As Single
            Dim term3 As Single
            Dim term4 As Single
            Dim term5 As Single

            Dim lh As Single = If(TailArm <> 0, 2 * TailArm * Cos(rotY) / Wings(1).ENV_F, 1)        'Normalized longitudinal distance
            Dim hh As Single = CSng(2 * (posZs - TailArm * Sin(rotY)) / Wings(1).ENV_F)         'Normalized vertical distance
            Dim rh As Single = CSng(Sqrt(PI ^ 2 / 16 + lh ^ 2 + hh ^ 2))
            term1 = CSng(2 / (PI * (1 + Sqrt(1 + FrontAspectRatio ^ 2 / 4))))
            term2 = 1 + lh / rh
            term3 = PI / (4 * (PI ^ 2 / 16 + hh ^ 2))
            term4 = PI * lh / (4 * rh)
            term5 = CSng(1 / (lh ^ 2 + hh ^ 2))

            CalcEpsilonDATCOM = term1 * (term2 * term3 + term4 * term5)

        End Function
        ''' <summary>
        ''' Wing is an index into Wings, 1 to 4.
        ''' </summary>
        Public Sub CalcWingAlone(Wing As Integer)

            Dim Alpha As Single
            Dim meanAoaC As Single
            Dim eSurface As Single
            Dim ratioP As Single

            Dim MinAoa, MaxAoa, Step_, Alpha0, CG, Vitesse, Rho As Single
            MinAoa = PerfsSettings.AlphaMin
            MaxAoa = PerfsSettings.AlphaMax
            Step_ = PerfsSettings.AlphaStep
            Vitesse = PerfsSettings.Speed(0)
            CG = PerfsSettings.CGPos
            Rho = PerfsSettings.Rho

            ' Defaults leave CalcVLM without canard interaction unless the Laitone branch below
            ' overrides them.
            eSurface = 0
            ratioP = 1

            ' Assignment to Integer rounds, so -5 to 15 by 0.5 gives 40 steps and 41 table
            ' entries, indexes 0 to 40.
            Dim NbSteps As Integer = (MaxAoa - MinAoa) / Step_
            Dim tb(NbSteps) As MyWingDatas
            For i As Integer = 0 To NbSteps : tb(i) = New MyWingDatas : Next

            ' REF
            Calc()

            For AoaI = 0 To NbSteps

                Alpha0 = MinAoa + AoaI * Step_

                ' Rear canard surface and Volume Factor
                ' Horseshoe vortex induces upwash on rear canard and downwash on wing
                '  Laitone method
                If TailVolume < 0 And Wing <> 3 Then

                    ' Calc Laitone equivalent alpha at canard rear location
                    Alpha = Alpha0 - Wings(1).YRotations(0) + Wings(3).YRotations(0)
                    ' The branch condition does not change between steps, so either every step or
                    ' none gets the canard interaction.
                    meanAoaC = CSng(dCldAlpha * (Alpha - Wings(3).meanAlpha0) * Wings(3).AreaWeights2(0))
                    eSurface = 9.118906! * epsilon3 * meanAoaC / Wings(3).AreaWeights2(0)
                    ratioP = CSng(Wings(3).ENV_P / Wings(1).ENV_P)

                End If

                ' CG is passed relative to the wing's own Xpos.
                Wings(Wing).CalcVLM(Alpha0, Vitesse, CG - Wings(Wing).Xpos, eSurface, ratioP, Wing)

                With tb(AoaI)

                    .Speed = Vitesse
                    .Rho = Rho
                    .CG = CG

                    .Alpha = Alpha0

                    .Cl_L = Wings(Wing).meanCl_L
                    .Cl_N = Wings(Wing).meanCl_N

                    .Cd_L = Wings(Wing).meanCd_L
                    .Cd_N = Wings(Wing).meanCd_N

                    .Cdi_L = Wings(Wing).meanCdi_L
                    .Cdi_N = Wings(Wing).meanCdi_N

                    .Cdtot_L = Wings(Wing).meanCdtot_L
                    .Cdtot_N = Wings(Wing).meanCdtot_N

                    .Cm_L = Wings(Wing).meanCm_L
                    .Cm_N = Wings(Wing).meanCm_N

                    .CmCG_L = Wings(Wing).meanCmCG_L
                    .CmCG_N = Wings(Wing).meanCmCG_N

                    .ClCd_L = .Cl_L / .Cdtot_L
                    .ClCd_N = .Cl_N / .Cdtot_N

                    ' Power uses the tabulated wing's own area, on which its coefficients are given.
                    .Pw_L = 1 / 2 * Rho * Vitesse ^ 3 * Wings(Wing).PanelAreas2(0) / 100 * Wings(Wing).meanCdtot_L
                    .Pw_N = 1 / 2 * Rho * Vitesse ^ 3 * Wings(Wing).PanelAreas2(0) / 100 * Wings(Wing).meanCdtot_N

                End With

            Next

            ' SAVE
            If Wing = 1 Then
                ' Only wings 1 and 3 keep their table; the other wings' sweeps update only the
                ' wing objects themselves.
                Wing1Data = CType(tb.Clone, MyWingDatas())
            ElseIf Wing = 3 Then
                Taildata = CType(tb.Clone, MyWingDatas())
            End If

            ' Set for every wing index, including those whose table is not kept.
            PerfsUnsaved = True

        End Sub

    End Class

End Module
