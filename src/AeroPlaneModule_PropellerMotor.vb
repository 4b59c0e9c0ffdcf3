' Writes a fuselage's DXF drawing, models a propeller's thrust and power coefficients against
' advance ratio, models an electric motor, and sets up the plane object that holds these parts.
' MyPropeller.Calc sweeps the advance ratio through CalcEtaCtCp to find peak efficiency. CalcPerf
' turns a flight speed into an RPM and advance ratio, then calls the same routine. MyMotor.Calc
' sets kQual, kLoad and GearEfficiency, which CalcPerf_FixedPower reads, so Calc must run first.
' The two KV solvers search over current and kLoad by calling CalcPerf_FixedPower repeatedly.
' MyPlane creates one of each part at index 1.
Imports System.Text

Partial Public Module AeroPlaneModule

    Partial Public Class MyFuse

        ''' <summary>
        ''' For j = -1 and then j = 1, writes a top-view polyline and a side-view polyline, mirrored
        ''' about the axis. It then draws the cross-section, a centre line, a pitch-tilted line and
        ''' a dashed reference line.
        ''' </summary>
        Public Sub WriteDXF(ByRef sb As StringBuilder, ByVal DecX As Single, ByVal DecY As Single)

            Dim i, j As Integer
            ' P is reused by both views and both passes. Both views fill Y the same way, so P(0).Y
            ' and P(11).Y after the loop are the fuselage's two end coordinates used by the final
            ' lines.
            Dim P(11) As Point2Ddbl 'Vue de dessus propre au fuselage
            For j = -1 To 1 Step 2 'Hauteur
                'Vue de dessus...
                For i = 0 To 5
                    P(i).X = j * (OutlinePoints(i).Y * Length / 2)
                    ' Points 0–5 are scaled by Xpos and points 6–11 by (-Xpos - SectionLength).
                    ' With Xpos = 10, SectionLength = 50 and an outline X of 1, point 0 gets Y =
                    ' -10 and point 11 gets Y = 60.
                    P(i).Y = (-OutlinePoints(i).X * Xpos)
                Next
                For i = 6 To 11
                    P(i).X = j * (OutlinePoints(i).Y * Length / 2)
                    P(i).Y = (-OutlinePoints(i).X * (-Xpos - SectionLength))
                Next
                DxfPolyline(sb, 0, 0, 0, 1, 0, P, 6, "CONTINUOUS")

                'Vue de face...
                For i = 0 To 5
                    P(i).X = j * (OutlinePoints(i).Z * Height / 2)
                    P(i).Y = (-OutlinePoints(i).X * Xpos)
                Next
                For i = 6 To 11
                    P(i).X = j * (OutlinePoints(i).Z * Height / 2)
                    P(i).Y = (-OutlinePoints(i).X * (-Xpos - SectionLength))
                Next
                ' The side view differs from the top view only in two arguments: the first is
                ' offset by Zpos + DecX, and the fifth is -PitchAngle instead of 0.
                DxfPolyline(sb, Zpos + DecX, 0, 0, 1, -PitchAngle, P, 6, "CONTINUOUS")
            Next

            'Sections...
            If Height > 0 And Length > 0 Then
                Dim mx As Single
                Dim r As Single
                Select Case Shape
                    Case MyShape(0) : mx = 10 'Sharp corners
                    Case MyShape(1) : mx = 2 'Rounded corners
                    Case MyShape(2) : mx = 1 'Ovoid
                    Case Else : mx = 100 'Nearly square corners
                End Select
                ' mx sets the corner radius as a fraction of the smaller side. For Length 80 and
                ' Height 60: Rounded (mx = 2) gives 60/4 = 15, Sharp (mx = 10) gives 3, and Ovoid
                ' (mx = 1) gives 30. CInt rounds to even, and Math.Max keeps the radius at 1 or
                ' more.
                r = Math.Max(1, CInt(Math.Min(Length, Height) / (2 * mx))) 'Just so to add a little bit of curves to the rectangle
                DxfRoundedRectangleCentered(sb,
                                            0, -DecY, Length, Height, r, 6, "CONTINUOUS")

                ' For this type, a second rectangle 1.75 times as long is added, with the same
                ' height and radius, around the same centre.
                If Type = MyType(4) Then 'Hydravion
                    DxfRoundedRectangleCentered(sb,
                                            0, -DecY, Length * 1.75, Height, r, 6, "CONTINUOUS")
                End If
            End If

            'Section de dessus (Vue 2D)...
            DxfLine(sb, 0, P(0).Y, 0, P(11).Y, 1, "CONTINUOUS")
            Dim X1, X2 As Single
            ' PitchAngle is in degrees. Each end is shifted sideways by its distance times the
            ' sine of the angle. With Xpos = 10, SectionLength = 50 and a 30° pitch, X1 is Zpos +
            ' DecX - 5 and X2 is Zpos + DecX - 30. At 0° the line is vertical.
            X1 = Zpos + DecX - Xpos * Math.Sin(PitchAngle * Math.PI / 180)
            X2 = Zpos + DecX - (SectionLength + Xpos) * Math.Sin(PitchAngle * Math.PI / 180)
            DxfLine(sb, X1, P(0).Y, X2, P(11).Y, 1, "CONTINUOUS")

            'Ligne de Ref
            DxfLine(sb, DecX, P(0).Y, DecX, P(11).Y, 4, "DASHDOTX2")

        End Sub

    End Class

    Public Class MyAccessorie
        ''' <summary>
        ''' Both arrays run over indices 0 to 5.
        ''' </summary>
        Public Areas(5), DragCoefficients(5) As Single
    End Class

    ''' <summary>
    ''' Diameter and Pitch are in inches (CalcPerf multiplies by 0.0254), and together with
    ''' BladeCount and Type they select the model. The Friend fields hold the results of the last
    ''' operating point computed.
    ''' </summary>
    Public Class MyPropeller
        Public AirDensity As Single
        Public Diameter As Single
        Public Pitch As Single
        Public EffectivePitch As Single
        Public BladeCount As Integer
        Public Type As String

        Public Jmax As Single
        Public Jrmax As Single
        Public StaticThrustCoefficient As Single
        Public StaticPowerCoefficient As Single
        Public etaMax As Single

        ''' <summary>
        ''' CalcEtaCtCp and CalcPerf overwrite these on every call. AdvanceRatio is both the input
        ''' of CalcEtaCtCp and a result of CalcPerf.
        ''' </summary>
        Friend Rpm, AdvanceRatio, ThrustCoefficient, PowerCoefficient, Efficiency As Single
        Friend Thrust As Single
        Friend Pin As Single
        Friend Pout As Single
        Friend Vpich As Single
        Friend ReducedStaticSpeed As Single
        Friend ReducedRpm As Single

        Friend MyType() As String

        Sub New()
            ' CalcEtaCtCp matches Type against these entries by index, and any Type containing
            ' "Generic" takes the generic branch, so the order and spelling here must stay in step
            ' with that method.
            MyType =
                {"Generic Gas/Glow",
                "Generic Electric",
                "Generic Slow Fly",
                "Aeronaut CAM Carbon",
                "APC Sport",
                "APC Thin Electric",
                "APC Slow Fly",
                "Graupner Super Nylon",
                "Graupner CAM Prop",
                "Graupner CAM Speed Prop",
                "Graupner CAM Slim Prop",
                "GWS Direct Drive",
                "GWS Slow Fly",
                "Master Airscrew std",
                "Master Airscrew G/F"
                }
            Type = MyType(0)
            BladeCount = 2
            Diameter = 9
            Pitch = 6
            AirDensity = 1.2
        End Sub

        Sub Calc()

            etaMax = 0
            'Evaluates Ct0 and Cp0 for J=0
            'And evaluates etaMax for J=0 to J=Jrmax
            Dim i As Integer
            ' Takes 101 steps. On the first pass AdvanceRatio is 0 whatever Jrmax holds, and that
            ' call sets Jrmax, so the later steps span 0 to the freshly computed Jrmax.
            For i = 0 To 100
                AdvanceRatio = Jrmax * i / 100
                CalcEtaCtCp()
                ' For non-generic types, every later CalcEtaCtCp call recomputes these static
                ' coefficients from their polynomials without blade scaling. What remains after
                ' Calc therefore depends on the branch taken.
                If AdvanceRatio = 0 Then
                    StaticThrustCoefficient = ThrustCoefficient
                    StaticPowerCoefficient = PowerCoefficient
                End If

                ' Points past 1.05·Jrmax report -1 and never raise etaMax, which stays 0 if no
                ' point is positive.
                If Efficiency > etaMax Then etaMax = Efficiency
            Next

        End Sub

        ''' <summary>
        ''' Reads AdvanceRatio, Pitch, Diameter, Type and BladeCount, and writes Jmax, Jrmax,
        ''' EffectivePitch, the two coefficients and Efficiency.
        ''' </summary>
        Sub CalcEtaCtCp()
            ' For a 9x6 propeller, Jmax = 6/9 ≈ 0.667.
            Jmax = Pitch / Diameter 'Vmax/(n*D)

            If Type.Contains("Generic") Then 'Generic Propellers

                Dim ks, kc, kpr, kperf As Single
                If Type = MyType(0) Then 'Generic Gas/Glow
                    kpr = 1 'Facteur sur le pas reduit
                    ks = 0.015 'Constante sur Ct (vitesse fermée)
                    kc = 1
                ElseIf Type = MyType(1) Then 'Generic Electric
                    kpr = 1.15
                    ks = 0.005
                    kc = 0.95
                ElseIf Type = MyType(2) Then 'Generic Slow Fly
                    kpr = 1.15
                    ks = 0.01
                    kc = 1.15
                End If

                ' For 9x6: 0.8936·6 + 0.1426·9 ≈ 6.645 inches, so Jrmax ≈ 0.738. It is recomputed
                ' from scratch on each call, so the stretch applied at the end of this branch does
                ' not build up.
                EffectivePitch = 0.8936 * Pitch + 0.1426 * Diameter 'Pas reduit fonction du pas et du diamètre (en pouces)
                Jrmax = EffectivePitch / Diameter
                Dim Jr As Single = AdvanceRatio / Jrmax
                ' The middle polynomial nearly meets the outer pieces. It gives about 0.998 at Jr
                ' = 0.4, and about 0.862 at Jr = 0.64 against 1.5 - 0.64 = 0.86.
                If Jr < 0.4 Then
                    kperf = 1
                ElseIf Jr < 0.64 Then
                    kperf = -0.5318 * Jr ^ 6 + 0.0071 * Jr ^ 5 + 4.395 * Jr ^ 4 - 7.0526 * Jr ^ 3 + 3.0714 * Jr ^ 2 - 0.4032 * Jr + 1.0091
                Else
                    kperf = 1.5 - Jr
                End If

                ' A cubic in (Jrmax - J). At J = Jrmax only ks·kpr remains, for example 0.015 for
                ' Gas/Glow, so thrust does not reach zero there.
                ThrustCoefficient = (0.082 * (Jrmax - AdvanceRatio) ^ 3 - 0.25 * (Jrmax - AdvanceRatio) ^ 2 + 0.264 * (Jrmax - AdvanceRatio) + ks) * kpr 'Ajout de Ks et Kpr pour la vitesse fermée
                PowerCoefficient = (0.1336 * Jrmax ^ 2 - 0.1005 * Jrmax + 0.0545) * (1 - 0.0005 * Diameter) * kc * kperf
                ' Stretches Jrmax and EffectivePitch after the coefficients are computed with the
                ' unstretched value. For Gas/Glow at Jmax 0.667 the factor is 1 + 3.75·0.015 =
                ' 1.05625. The stretched value is what the efficiency cut-off and Calc use.
                Jrmax = Jrmax * (1 + 2.5 / Jmax * ks * kpr)
                EffectivePitch = EffectivePitch * (1 + 2.5 / Jmax * ks * kpr)
            Else 'From PER3 dataFiles
                ' Each coefficient array therefore has four entries, indices 0 to 3.
                Const n As Integer = 3 '3 et Order
                Dim ZCt0(n), ZCCpt0(n), ZCt(n), ZCCp(n) As Single

                Dim ZZ(1) As Single
                If Type = MyType(3) Then 'Aeronaut CAM Carbon
                    ZZ = {1.0389, 0.1219}

                    ZCt0 = {0.12351, -0.4011, 0.456, -0.0478}
                    ZCCpt0 = {0, 0, 0.0962, -0.0121}

                    ZCt = {0, -0.9093, -0.118, 0}
                    ZCCp = {-0.9722, 0.3065, -0.0153, 0}
                ElseIf Type = MyType(4) Then 'APC Sport
                    ZZ = {0.8442, 0.2554}

                    ZCt0 = {0.0741, -0.2386, 0.2613, 0.0191}
                    ZCCpt0 = {0, 0.0302, 0.046, 0.0104}

                    ZCt = {0, -1.0313, 0.027, 1}
                    ZCCp = {-0.956, 0.2546, -0.0081, 1}
                ElseIf Type = MyType(5) Then 'APC Thin Electric

                    ZZ = {0.9683, 0.1441}

                    ZCt0 = {0, 0, 0.0667, 0.07}
                    ZCCpt0 = {0, 0.1429, -0.09, 0.0441}

                    ZCt = {0.463, -1.5873, 0.1251, 1}
                    ZCCp = {-1.169, 0.4365, -0.0179, 1}
                ElseIf Type = MyType(6) Then 'APC Slow Fly
                    ZZ = {1.1103, 0.1057}

                    ZCt0 = {0, -0.0317, 0.2052, 0.0274}
                    ZCCpt0 = {0, 0.0032, 0.1505, -0.0206}

                    ZCt = {0.463, -1.4802, 0.018, 0}
                    ZCCp = {-0.2894, -0.4999, 0.0888, 0}
                ElseIf Type = MyType(7) Then 'Graupner Super Nylon
                    ZZ = {0.9601, 0.1209}

                    ZCt0 = {0, 0, 0.1221, 0.0424}
                    ZCCpt0 = {0, 0.1143, -0.051, 0.0371}

                    ZCt = {0.6713, -1.8373, 0.1668, 0}
                    ZCCp = {-0.7986, -0.1101, 0.129, 1}
                ElseIf Type = MyType(8) Then 'Graupner CAM Prop
                    ZZ = {0.9823, 0.1004}

                    ZCt0 = {0, -0.0603, 0.1776, 0.0131}
                    ZCCpt0 = {0, 0.1063, -0.0331, 0.0221}

                    ZCt = {0.4167, -1.5, 0.0833, 0}
                    ZCCp = {-0.8333, -0.0625, 0.1958, 0}
                ElseIf Type = MyType(9) Then 'Graupner CAM Speed
                    ZZ = {0.9823, 0.1004}

                    ZCt0 = {0, -0.0481, 0.1382, 0.0331}
                    ZCCpt0 = {0, 0.1063, -0.0331, 0.0221}

                    ZCt = {-0.4167, -0.6161, 0.0327, 0}
                    ZCCp = {-1.0417, 0.3482, -0.0065, 0}
                ElseIf Type = MyType(10) Then 'Graupner CAM Thin
                    ZZ = {1.4315, -0.1009}

                    ZCt0 = {0.1728, -0.6175, 0.733, -0.1395}
                    ZCCpt0 = {0, -0.0302, 0.1774, -0.0379}

                    ZCt = {0.2083, -1.2857, 0.0774, 0}
                    ZCCp = {-0.7639, -0.1042, 0.1371, 0}
                ElseIf Type = MyType(11) Then 'GWS Direct Drive
                    ZZ = {0.8155, 0.1223}

                    ZCt0 = {0, 0.081, 0.0783, 0.029}
                    ZCCpt0 = {0, 0.1069, -0.0051, 0.0124}

                    ZCt = {0.706, -1.7153, 0.0089, 0}
                    ZCCp = {0.4977, -1.4742, 0.2476, 0}
                ElseIf Type = MyType(12) Then 'GWS Slow Fly
                    ZZ = {0.8155, 0.1223}

                    ZCt0 = {0, 0.081, 0.0783, 0.029}
                    ZCCpt0 = {0, 0.1069, -0.0051, 0.0124}

                    ZCt = {0.8333, -1.9286, 0.0952, 0}
                    ZCCp = {0.6366, -1.6736, 0.289, 0}
                ElseIf Type = MyType(13) Then 'Master Airscrew std
                    ZZ = {0.8442, 0.2554}

                    ZCt0 = {0.0576, -0.2053, 0.2781, -0.0076}
                    ZCCpt0 = {0, -0.0074, 0.0792, -0.0047}

                    ZCt = {0, -1.0313, 0.027, 0.5}
                    ZCCp = {-1.2087, 0.4931, 0.0614, 1}
                ElseIf Type = MyType(14) Then 'Master Airscrew G/F
                    ZZ = {0.9677, 0.1263}

                    ZCt0 = {0, -0.0794, 0.209, 0.003}
                    ZCCpt0 = {0, -0.0407, 0.12852, -0.0162}

                    ZCt = {0, -0.9464, -0.0636, 0}
                    ZCCp = {-0.9722, 0.2173, 0.074, 1}
                End If
                ' The tables are listed highest power first. Reversing makes each index equal its
                ' power, so for Aeronaut CAM Carbon ZZ(1) = 1.0389 is the slope and ZZ(0) = 0.1219
                ' the intercept.
                Array.Reverse(ZZ)
                Array.Reverse(ZCt0)
                Array.Reverse(ZCCpt0)
                Array.Reverse(ZCt)
                Array.Reverse(ZCCp)

                ' For Aeronaut CAM Carbon at 9x6: 1.0389·0.667 + 0.1219 ≈ 0.815.
                Jrmax = ZZ(1) * (Pitch / Diameter) + ZZ(0)
                EffectivePitch = Jrmax * Diameter

                ' The static coefficients are cubics in the geometric pitch ratio Jmax, not in the
                ' advance ratio.
                StaticThrustCoefficient = ZCt0(3) * Jmax ^ 3 + ZCt0(2) * Jmax ^ 2 + ZCt0(1) * Jmax + ZCt0(0)
                StaticPowerCoefficient = ZCCpt0(3) * Jmax ^ 3 + ZCCpt0(2) * Jmax ^ 2 + ZCCpt0(1) * Jmax + ZCCpt0(0)

                'Calc
                Dim Jr As Single = AdvanceRatio / Jrmax
                ' At Jr = 0 the bracket equals 1, so Ct equals the static value. The ZCt(0) term
                ' vanishes at both Jr = 0 and Jr = 1 and only bends the curve between them.
                ThrustCoefficient = StaticThrustCoefficient * (ZCt(3) * Jr ^ 3 + ZCt(2) * Jr ^ 2 + ZCt(1) * Jr + 1 + ZCt(0) * (Jr - Jr ^ 2) * (1 - 1.3 / (0.6 + Jmax)))
                PowerCoefficient = StaticPowerCoefficient * (ZCCp(3) * Jr ^ 3 + ZCCp(2) * Jr ^ 2 + ZCCp(1) * Jr + 1 + ZCCp(0) * (Jr - Jr ^ 2) * (1 - 1.2 / (0.7 + Jmax)))
            End If
            ' Scales relative to a two-blade propeller. Three blades give Ct ×1.5×0.98 = 1.47 and
            ' Cp ×1.5. Other counts get only the linear factor.
            ThrustCoefficient = ThrustCoefficient * (BladeCount / 2)
            PowerCoefficient = PowerCoefficient * (BladeCount / 2)
            If BladeCount = 3 Then
                ThrustCoefficient = ThrustCoefficient * 0.98
            ElseIf BladeCount = 4 Then
                ThrustCoefficient = ThrustCoefficient * 0.96
            End If

            ' Efficiency = J·Ct/Cp up to 5% beyond Jrmax. Past that, -1 marks the point as out of
            ' range.
            If AdvanceRatio < Jrmax * 1.05 Then
                Efficiency = AdvanceRatio * ThrustCoefficient / PowerCoefficient
            Else
                Efficiency = -1
            End If
        End Sub

        ''' <summary>
        ''' N0 and N1 are in RPM, V is in m/s and Rho in kg/m³. EffectivePitch and Jmax come from an
        ''' earlier CalcEtaCtCp call, since the call here comes only after they are used.
        ''' </summary>
        Sub CalcPerf(ByVal N0 As Single, ByVal N1 As Single, ByVal V As Single, ByVal Rho As Single)
            'Max RPM output parameters
            Vpich = EffectivePitch * 0.0254 * N1 / 60.0 'Vmax (m/s)

            'Throttle at take off parameters
            ReducedRpm = 0.9 * N0 'Same as a motor... 0.9 throttle (90%)
            ' Pitch speed at 90% of N0. For a 7-inch effective pitch and N0 = 10000:
            ' 7·0.0254·9000/60 ≈ 26.7 m/s.
            ReducedStaticSpeed = EffectivePitch * 0.0254 * ReducedRpm / 60.0 'Same as a motor
            'N transition parameters
            Dim Vt As Single = ReducedStaticSpeed * Jmax / 2 'For J=Jmax/2, with V0T, Jmax and N0T
            'N output parameters
            If V < 0.8 * Vt Then
                Rpm = N1 'Max Rpm, if V < 0.8*Vtransition
            ElseIf V < 1.2 * Vt Then
                Rpm = N1 + (ReducedRpm - N1) * (1.2 * Vt - Vt) / (ReducedStaticSpeed - Vt) * (V - 0.8 * Vt) / ((1.2 - 0.8) * Vt) '«Transition » values
            Else
                Rpm = N1 + (ReducedRpm - N1) * (V - Vt) / (ReducedStaticSpeed - Vt) 'Linear portion between Vt and V0T
            End If
            ' J = V/(n·D), with n in revolutions per second and D in metres. At V = 0, J is 0.
            AdvanceRatio = V / (Diameter * 0.0254 * Rpm / 60)
            CalcEtaCtCp()
            ' These are the propeller relations T = ρ·Ct·n²·D⁴ and P = ρ·Cp·n³·D⁵, with Pout =
            ' T·V.
            Thrust = Rho * ThrustCoefficient * (Diameter * 0.0254) ^ 4 * (Rpm / 60) ^ 2
            Pin = Rho * PowerCoefficient * (Diameter * 0.0254) ^ 5 * (Rpm / 60) ^ 3
            Pout = Thrust * V
        End Sub

    End Class

    Public Class MyMotor

        Public Qty As Integer
        Public Throttle As Integer
        Public Study As String
        Public KvRating As Single
        Public Weight2 As Single 'en grams
        Public GearRatio As Single

        Public Qual As String
        Public Load As String
        Public kQual As Single
        Public kLoad As Single

        Public Voltage, Current As Single
        Public Rpm, NoLoadRpm As Single
        Public GearedRpm, GearedNoLoadRpm As Single 'Avec Réduc
        Public NoLoadCurrent, Resistance As Single
        Public etaMax As Single
        Public Imax As Single
        Public BattCap As Single

        Friend CurrentStep, Speed2 As Single
        Friend GearEfficiency, Efficiency As Single
        Friend Pin, Pout As Single
        Friend MyCase() As String
        Friend MyQual() As String
        Friend MyLoad() As String

        Sub New()
            MyCase = {"FixedPower", "FixedMotorKVwt", "FixedMotorKVI0", "rbt_FixedRPM"}
            MyQual = {"low", "normal", "high"}
            MyLoad = {"0.8 (low)", "0.75 (std)", "0.7 (high)"}
            Qty = 1
            Throttle = 100
            Study = MyCase(0)
            Qual = MyQual(1)
            Load = MyLoad(1)
            GearRatio = 1
            Voltage = 10
            Current = 10
            BattCap = 1500
        End Sub

        ''' <summary>
        ''' Maps the Qual and Load strings to factors; a string matching none of the entries leaves
        ''' the previous factor in place. A gear ratio other than 1 costs 5% efficiency. It then
        ''' sweeps CurrentStep from 0 to about 100 A in 0.1 A steps to find the peak efficiency.
        ''' </summary>
        Sub Calc()

            'kQual
            If Qual = MyQual(0) Then
                kQual = 1.15
            ElseIf Qual = MyQual(1) Then
                kQual = 1
            ElseIf Qual = MyQual(2) Then
                kQual = 0.8
            End If

            'Kload
            If Load = MyLoad(0) Then
                kLoad = 0.8
            ElseIf Load = MyLoad(1) Then
                kLoad = 0.75
            ElseIf Load = MyLoad(2) Then
                kLoad = 0.7
            End If

            'eta
            If GearRatio <> 1 Then
                GearEfficiency = 0.95
            Else
                GearEfficiency = 1
            End If

            etaMax = 0
            CurrentStep = 0
            ' At CurrentStep = 0, CalcEta divides by zero, giving -Infinity or NaN in Single
            ' arithmetic. Neither compares greater than etaMax, so the first step does not affect
            ' the maximum.
            Do
                CalcEta()
                If Efficiency > etaMax Then etaMax = Efficiency
                CurrentStep += 0.1F
            Loop While CurrentStep <= 100

        End Sub

        Sub CalcEta()

            ' Efficiency = (V - I·R)(I - I0)/(V·I) × 0.95. With V = 10, R = 0.1, I0 = 1 and I =
            ' 10: 9·9/100·0.95 ≈ 0.77.
            Efficiency = ((Voltage - CurrentStep * Resistance) * (CurrentStep - NoLoadCurrent) / (Voltage * CurrentStep)) * 0.95
            Pin = Voltage * CurrentStep
            Pout = GearEfficiency * Efficiency * Pin
            Speed2 = ((Voltage - CurrentStep * Resistance) * KvRating / (1 + 0.07 * CurrentStep * Resistance))
            ' Depends only on Current and kLoad, not on the swept step. For example, 10·0.75/0.65
            ' ≈ 11.5 A.
            Imax = Current * kLoad / 0.65

        End Sub

        ''' <summary>
        ''' Runs two passes. The first uses NoLoadCurrent = Current/20, and the second uses the
        ''' NoLoadCurrent estimated at the end of the first. KV, resistance and weight are all
        ''' derived from the power the propeller absorbs.
        ''' </summary>
        Sub CalcPerf_FixedPower(ByVal D As Single, ByVal Cp0 As Single, ByVal Rho As Single) 'in inches!

            Pin = Voltage * Current
            NoLoadCurrent = Current / 20
            Dim i As Integer
            For i = 0 To 1

                Pout = GearEfficiency * Voltage * (Current - NoLoadCurrent) * kLoad
                ' Solves P = ρ·Cp0·n³·D⁵ for n and converts it to RPM. Multiplying by GearRatio
                ' gives the motor-side RPM, while GearedRpm divides it back to the propeller side.
                Rpm = 60 * GearRatio * (Pout / (Rho * Cp0 * (D * 0.0254) ^ 5)) ^ (1 / 3)
                GearedRpm = Rpm / GearRatio
                GearedNoLoadRpm = Rpm / kLoad / GearRatio
                ' By construction KvRating·Voltage = Rpm/kLoad, which matches NoLoadRpm on the
                ' next line.
                KvRating = Rpm / (Voltage * kLoad)
                NoLoadRpm = Rpm / kLoad
                ' Since Rpm/KvRating = V·kLoad, R = V(1 - kLoad)/(I(1 + 0.07·V·kLoad)). For V =
                ' 10, I = 10 and kLoad = 0.75: 2.5/15.25 ≈ 0.164 Ω.
                Resistance = (Voltage - Rpm / KvRating) / (Current * (1 + 0.07 * Rpm / KvRating))

                Weight2 = 1000 * kQual * ((31.0# / ((Resistance - 0.005) * KvRating ^ 1.4)) ^ (1.0# / 1.6)) 'Choix du moteur...

                'Calcul de I0... en fonction de la qualité du roulement...
                Dim kRZ, kC, kR As Single
                ' Only motors above 1000 KV get kRZ > 1. At KV 2000: 1 + 0.000006·1000^1.67 ≈
                ' 1.61.
                If KvRating > 1000 Then
                    kRZ = 1 + 0.000006 * (KvRating - 1000) ^ 1.67
                Else
                    kRZ = 1
                End If
                kC = 0.000008 * Weight2 * KvRating / kRZ
                kR = 0.000000006 * Weight2 ^ 0.66 * KvRating * 100000 / kRZ

                NoLoadCurrent = kC + kQual * kR * (Rpm / 100000) ^ 1.5

            Next

        End Sub

        ''' <summary>
        ''' Grid search with Voltage fixed. Tolerance starts at 1% and widens to 5%. For each
        ''' tolerance, kLoad runs from 1 down to 0.6 in 0.01 steps, and Current runs from 1 to 100 A
        ''' in 0.1 A steps. The search stops at the first combination whose weight and KV are both
        ''' within tolerance, leaving every computed field at that point. That can mean on the order
        ''' of 200,000 calls.
        ''' </summary>
        Sub CalcPerf_FixedMotorKV(ByVal wt_ As Single, ByVal KV_ As Single, ByVal D As Single, ByVal Cp0 As Single, ByVal Rho As Single)
            'KV =  A0*wt^a*R0^b
            Dim Conv As Single = 0.01
            Do
                kLoad = 1
                Do
                    Current = 1
                    Do
                        CalcPerf_FixedPower(D, Cp0, Rho)
                        If (Math.Abs(wt_ - Weight2) / wt_ <= Conv) AndAlso (Math.Abs(KV_ - KvRating) / KV_ <= Conv) Then Exit Sub
                        Current += 0.1F
                    Loop While Current <= 100
                    kLoad -= 0.01F
                Loop While kLoad >= 0.6F
                Conv += 0.01F
            Loop While Conv <= 0.05F
            ' Reached only when no combination matched. This method sets the flag to False but
            ' never to True.
            If Current >= 100 And kLoad <= 0.6 Then MotorSolverStatusOK = False

        End Sub

        ''' <summary>
        ''' Same search as the weight-and-KV solver, but the targets are KV and no-load current.
        ''' </summary>
        Sub CalcPerf_FixedMotorI0(ByVal KV_ As Single, ByVal I0_ As Single, ByVal D As Single, ByVal Cp0 As Single, ByVal Rho As Single)
            'I_0 =  B0*KV*C0^b3
            Dim Conv As Single = 0.01
            Do
                kLoad = 1
                Do
                    Current = 1
                    Do
                        CalcPerf_FixedPower(D, Cp0, Rho)
                        If (Math.Abs(KV_ - KvRating) / KV_ <= Conv) AndAlso (Math.Abs(I0_ - NoLoadCurrent) / I0_ <= Conv) Then Exit Sub
                        Current += 0.1F
                    Loop While Current <= 100
                    kLoad -= 0.01F
                Loop While kLoad >= 0.6F
                Conv += 0.01F
            Loop While Conv <= 0.05F
            If Current >= 100 And kLoad <= 0.6 Then MotorSolverStatusOK = False
        End Sub

    End Class

    Partial Public Class MyPlane

        Friend FileName As String
        Public Name As String
        Public UserNote As String
        Public BackPic As New MyBackPic

        ''' <summary>
        ''' The constructor fills only Wings 1 to 4 and index 1 of the other part arrays, so index 0
        ''' of each stays Nothing.
        ''' </summary>
        Public Wings(4) As MyWing
        Public Fuselages(1) As MyFuse
        Public Propellers(1) As MyPropeller
        Public Motors(1) As MyMotor

        Friend FrontSpan As Single
        Friend FrontWingArea As Single
        Friend FrontAspectRatio, CmAlphaRef, FrontLiftSlope, FrontAerodynamicCenter, WingFocusPercent As Single

        Friend TailEnvelope As Single
        Friend TailArea As Single
        Friend TailAspectRatio, TailMeanChord, TailIncidence, TailAeroFocus, TailFocusPercent As Single

        Friend FinEnvelope As Single
        Friend ExtraWingArea As Single
        Friend FinAspectRatio, FinMeanChord, FinIncidence, FinAeroFocus, FinFocusPercent As Single

        Friend TailVolume, ExtraWingVolume, TailArm, ExtraWingArm, Sdtot, posZs As Single

        Friend FuselageArea, FuselageSecondMoment, FuselageAeroFocus, FuselageIncidence As Single

        Public pcXFtot, CgPercent As Single 'Le pilote inclinable ajoute un XF dans le calcul
        Public XFtot, CenterOfGravity As Single '%CMA a partir du Bord d'Attaque

        Friend epsilon1, epsilon3 As Single 'En radian

        Public PerfsSettings As New MyPerfsSettings

        ''' <summary>
        ''' Each data array holds one slot. The constructor creates objects only for the three
        ''' PerfsDatas arrays and ClimbSearchDatas.
        ''' </summary>
        Public Wing1Data(0) As MyWingDatas
        Public Taildata(0) As MyWingDatas
        Public MotorPropData(0) As MyMotorPropDatas 'Données sur les HélicesxMoteurs
        Public PerfsDatas1(0) As MyPlaneDatas 'Premier jeu de donnees aero proto general
        Public PerfsDatas2(0) As MyPlaneDatas
        Public PerfsDatas3(0) As MyPlaneDatas 'Jeu de donnees aéro du Study solve jusqu'à l'alpha cible
        Friend ClimbSearchDatas(0) As MyPlaneDatas

        Sub New()
            Name = "New Plane"
            FileName = ""
            Dim i As Integer
            For i = 1 To 4
                ' VLMStepL_ is assigned before each wing is created: entry 2 for wings 1 to 3 and
                ' entry 0 for wing 4. It is set back to entry 2 afterwards.
                VLMStepL_ = If(i < 4, VLMstepList(2), VLMstepList(0))
                Wings(i) = New MyWing
            Next
            VLMStepL_ = VLMstepList(2)
            Fuselages(1) = New MyFuse
            Propellers(1) = New MyPropeller
            Motors(1) = New MyMotor

            PerfsDatas1(0) = New MyPlaneDatas
            PerfsDatas2(0) = New MyPlaneDatas
            ClimbSearchDatas(0) = New MyPlaneDatas
            PerfsDatas3(0) = New MyPlaneDatas

        End Sub

    End Class

End Module
