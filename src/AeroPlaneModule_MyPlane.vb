Imports System.Math
Imports System.IO

Partial Public Module AeroPlaneModule

    Partial Public Class MyPlane

        '-----------------------------------
        '-----------------------------------
        ' plane perfs calculation process
        '-----------------------------------
        '-----------------------------------
        Public Sub CalcPlanePerfs(PerfsType As String, Optional SpeedRef As Single = 0, Optional LiftRef As Single = 0, Optional WeightRef As Single = 0)

            ' Builds one polar for PerfsType. FixedSpeed and FixedLift sweep alpha and store every
            ' point. Climb and PropMatch search for the one alpha whose speed for LiftRef matches
            ' SpeedRef, and bFound ends that search.
            Dim bFound As Boolean = False

            ' Without a main wing area or foils on both polars, the method returns before touching
            ' any stored polar, epsilon1 or PerfsUnsaved.
            If (Wings(1).PanelAreas2(0) = 0) Or (Wings(1).FoilPolars(0).Name = "No Foil") Or (Wings(1).FoilPolars(1).Name = "No Foil") Then
                Exit Sub ' nothing to calculate - exit
            End If

            '---------------------------------------------------------------------------
            ' definition of alpha limits and variables, depending on perfs type
            '---------------------------------------------------------------------------

            Dim AlphaMin As Single = If(PerfsType = "Climb" Or PerfsType = "PropMatch", -10, PerfsSettings.AlphaMin)
            ' Climb and PropMatch ignore the user range and sweep -10° to 20°; the 0.01° step
            ' makes AlphaMax2 = 3000.
            Dim AlphaMax As Single = If(PerfsType = "Climb" Or PerfsType = "PropMatch", +20, PerfsSettings.AlphaMax)
            Dim AlphaStep As Single = If(PerfsType = "Climb" Or PerfsType = "PropMatch", 0.01, PerfsSettings.AlphaStep)
            Dim Speed As Single = If(PerfsType = "Climb" Or PerfsType = "PropMatch", SpeedRef, PerfsSettings.Speed(1))
            ' Weight is in kg, so 9.81 gives lift in N. Example: 1.5 kg gives 14.7 N.
            Dim Lift As Single = CSng(If(PerfsType = "Climb" Or PerfsType = "PropMatch", LiftRef, PerfsSettings.Weight * 9.81))
            ' Only PropMatch takes WeightRef; Climb records PerfsSettings.Weight.
            Dim Weight As Single = If(PerfsType = "PropMatch", WeightRef, PerfsSettings.Weight)
            Dim RollAngle As Single = PerfsSettings.RollAngle
            Dim cgpos As Single = PerfsSettings.CGPos

            Dim wdEps1 As Single
            Dim Rho As Single = PerfsSettings.Rho
            Dim Eps3 As Single = 0
            Dim ratioP As Single = 1.0

            '---------------------------------------------------------------------------
            ' definition of loop boundaries
            '---------------------------------------------------------------------------

            Dim AlphaMax2 As Integer = CInt((AlphaMax - AlphaMin) / AlphaStep)
            Dim ii As Integer = 0 ' lift too low counter
            Dim PerfsDatas(0) As MyPlaneDatas
            ' Climb and PropMatch keep a single slot. If no alpha satisfies the search, slot 0
            ' keeps the blank MyPlaneDatas created below.
            Dim PerfsDatasMaxi As Integer = If(PerfsType = "Climb" Or PerfsType = "PropMatch", 0, AlphaMax2) ' max number of points on alpha polar

            '------------------------------------------------------------------------------------
            ' creation of the planedatas items, with number of points as objected
            ' plane datas is an array of planedata
            '------------------------------------------------------------------------------------

            ReDim PerfsDatas(PerfsDatasMaxi)
            For i As Integer = 0 To PerfsDatasMaxi
                PerfsDatas(i) = New MyPlaneDatas
            Next

            '---------------------------------------------------------------------------
            ' Definition of some factors and values for whole plane Cx and Cm computing
            '---------------------------------------------------------------------------

            Me.Calc() ' update Reference Area data

            ' Tail, fin and fuse coefficients are scaled by these area ratios so every total below
            ' is referenced to the main wing area. Example: a tail of 8 dm² over a wing of 40 dm²
            ' gives 0.2.
            Dim kS3S1 As Single = Wings(3).PanelAreas2(0) / Wings(1).PanelAreas2(0) 'ratio of tail ref. area over main wing ref. area
            ' Tail moments also need the chord ratio, because Cm is referenced to the main wing
            ' MAC. Example: an area ratio of 0.2 with chords of 100 over 200 mm gives 0.1.
            Dim kS3S1CMA As Single = kS3S1 * Wings(3).MeanAerodynamicChords2(0) / Wings(1).MeanAerodynamicChords2(0) 'ratio for Cm 
            ' Fin area counts twice when Wings(4).Ypos is not zero.
            Dim kS4S1 As Single = (Wings(4).PanelAreas2(0) / Wings(1).PanelAreas2(0)) * If(Wings(4).Ypos <> 0, 2, 1)
            Dim kSFS1 As Single = Fuselages(1).SurfaceArea / Wings(1).PanelAreas2(0) 'ratio of fuse ref area over main wing ref. area

            ' make a first calculation - indicated airspeed is set, lift undefined

            '----------------------------------------------------------
            ' Definition of arms allowing the calculation of applied CmCG
            '----------------------------------------------------------

            Dim CGDist1 As Double = (cgpos - (Wings(1).Xpos + Wings(1).FlapLengths2(0) + 0.25 * Wings(1).MeanAerodynamicChords2(0))) / Wings(1).MeanAerodynamicChords2(0)
            Dim CGDist3 As Double = (cgpos - (Wings(3).Xpos + Wings(3).FlapLengths2(0) + 0.25 * Wings(3).MeanAerodynamicChords2(0))) / Wings(3).MeanAerodynamicChords2(0)

            ' The loop reads meanAlpha0 and AreaWeights2 of both wings before its own CalcVLM calls, so the
            ' first iteration works on the values left by these calls.
            Wings(1).CalcVLM(0, 20, 0, 0, 1, 1)
            Wings(3).CalcVLM(0, 20, 0, 0, 1, 3)

            ' alpha sweep from gliding (Av = 0 or FixedSpeed perfs) 
            ' or from level flight Angle (FixedLift)

            'If Lift has a rolling contribution, calculate the rolling load faktor and change the lift
            If PerfsType = "FixedLift" Then
                ' Bank raises the required lift by the load factor 1/cos(roll). Example: a 60°
                ' roll doubles Lift.
                Lift = CSng(Lift * (1 / Cos(RollAngle * PI / 180)))
            End If


            '-----------------------------------
            ' Alpha loop - calculation
            '-----------------------------------
            Dim Qty As Integer = If(PerfsType = "Climb" Or PerfsType = "PropMatch", 100, 1)

            Dim Av As Single = AlphaMin
            For iAlpha As Integer = 0 To AlphaMax2

                ' Av is advanced before use, so the first point is AlphaMin + step. Example:
                ' AlphaMin -5, AlphaMax 15 and step 0.5 give AlphaMax2 = 40, which is 41 points
                ' from -4.5 to 15.5.
                Av = Av + Qty * AlphaStep
                epsilon1 = CalcEpsilonDATCOM(Av - Wings(1).YRotations(0)) 'Update Epsilon1
                'Update Epsilon3 value for current alpha
                If Wings(3).PanelAreas2(0) > 0 Then ' only if horizontal tail exists
                    ' TailVolume selects the downwash model. A non-negative value subtracts the
                    ' wing 1 downwash from the tail alpha. A negative value keeps the raw angle
                    ' and instead passes Eps3 and ratioP to the wing 1 VLM below; in the
                    ' non-negative case those stay at 0 and 1.
                    If TailVolume >= 0 Then
                        wdEps1 = CSng(Av - Wings(1).YRotations(0) + Wings(3).YRotations(0) - epsilon1 * (Av - Wings(1).meanAlpha0))

                    Else
                        'reverse flow targeted
                        wdEps1 = Av - Wings(1).YRotations(0) + Wings(3).YRotations(0)

                        ' following code is to evaluate the change of epsilon 3
                        Dim deda As Single = CSng(dCldAlpha * (wdEps1 - Wings(3).meanAlpha0) * Wings(3).AreaWeights2(0))
                        Eps3 = 9.118906F * epsilon3 * deda / Wings(3).AreaWeights2(0)
                        ratioP = Wings(3).ENV_P / Wings(1).ENV_P
                    End If
                End If

                'update alpha for each part of plane
                Dim Alpha(3) As Single
                ' Alpha() holds linear lift coefficients, not angles. Alpha(0) is the plane total
                ' referenced to the main wing area and sizes both speed and lift.
                Alpha(1) = CSng(dCldAlpha * (Av - Wings(1).meanAlpha0) * Wings(1).AreaWeights2(0))
                Alpha(2) = 0.0
                Alpha(3) = CSng(dCldAlpha * (wdEps1 - Wings(3).meanAlpha0) * Wings(3).AreaWeights2(0))

                Alpha(0) = Alpha(1) + If(Wings(3).PanelAreas(0) > 0, kS3S1 * Alpha(3), 0)

                ' For Gliding and FixedLift Perfs, calculate individual speeds

                If PerfsType <> "FixedSpeed" Then
                    ' This is the speed that carries Lift at this lift coefficient; /100 converts
                    ' the area from dm² to m². Example: 14.7 N, rho 1.225, 40 dm² and Cl 0.5 give
                    ' 14.7 / (0.5·1.225·0.4·0.5) = 120, so about 11 m/s.
                    Speed = CSng((Lift / (0.5 * Rho * Wings(1).PanelAreas2(0) / 100 * Alpha(0))) ^ (0.5))
                End If

                ' Special for FixedLift, prevent "no solution "conditions (negative lift) 
                ' don't calc negative Cl's
                If PerfsType = "FixedLift" And Alpha(0) < 0 Then
                    ' ii counts skipped points. Storing at iAlpha - ii packs the kept points from
                    ' index 0, and the ReDim after the loop trims the unused tail.
                    ii += 1

                Else

                    ' for vertical motion or propmatch, make sure the result corresponds to the motor point...
                    ' add a loop condition if not from linear data (no more true convergence)

                    ' If climb perfs, calculate the amounts of lift to ...................
                    If PerfsType = "Climb" Or PerfsType = "PropMatch" Then
                        Lift = CSng(0.5 * Rho * Wings(1).PanelAreas2(0) / 100 * Alpha(0) * SpeedRef ^ 2)
                        ' Three passes close in on SpeedRef. With Qty 100, alpha steps up 1° and
                        ' the test accepts within 100 %. With Qty -10 it steps down 0.1° and
                        ' accepts within 10 %. With Qty 1 it steps up 0.01° and accepts within 1
                        ' %. Sign(Qty) reverses the lift test for the downward pass.
                        If Lift * Sign(Qty) >= (1 - Abs(Qty) / 100) * LiftRef * Sign(Qty) Or Abs((Speed - SpeedRef) / SpeedRef) <= Abs(Qty * 0.01) Then  ' consider plane lift overcomes
                            ' correct last lift introdued in calc fucntion(to get a zero whirldrag for following update poll...)
                            'Sign(Qty) is negative if we process negative alphas (downward aoa)
                            ' special way if Qty <> 1 to process back a last time...
                            If Qty <> 1 Then
                                ' CInt(Qty * -0.1) turns 100 into -10 and -10 into 1. Only the Qty
                                ' = 1 pass can set bFound, so a point is recorded only after all
                                ' three passes.
                                Qty = CInt(Qty * -0.1)
                                Lift = LiftRef
                                GoTo iAlpha_Suite
                            End If

                            bFound = True
                            ' Resetting iAlpha writes the point to slot 0, which is the only slot
                            ' when PerfsDatasMaxi is 0. The Exit For below ends the loop before
                            ' the reset counter is used again.
                            iAlpha = 0
                            ' The recorded point and the VLM calls below use the target speed, not
                            ' the speed derived from LiftRef at this alpha.
                            Speed = SpeedRef
                        Else ' if the sizing not found, keep calculating (we are still iterating with AlphaStep<>1)
                            ' Speed at the top of the next pass is derived from Lift, so Lift must
                            ' be set back to LiftRef before the jump.
                            Lift = LiftRef
                            GoTo iAlpha_Suite
                        End If

                    End If

                    ' update of current wing 1 because of the roll alpha change
                    If Wings(1).PanelAreas2(0) > 0 Then Wings(1).CalcVLM(Av, Speed, cgpos, Eps3, ratioP, 1)

                    '----------------------------------------------------------
                    'update current tail alpha because of the wing 1 downwash
                    '----------------------------------------------------------

                    If Wings(3).PanelAreas2(0) > 0 Then
                        If TailVolume >= 0 Then
                            ' Once wing 1 is solved at this alpha, the tail downwash is recomputed
                            ' from its actual meanCl_D rather than from the linear estimate above.
                            wdEps1 = CSng(Av - Wings(1).YRotations(0) + Wings(3).YRotations(0) - 9.118906F * epsilon1 * Wings(1).meanCl_D / Wings(1).AreaWeights2(0))
                        End If
                        ' Moment arms are measured from the CG, as cgpos minus the part's Xpos.
                        Wings(3).CalcVLM(wdEps1, Speed, cgpos - Wings(3).Xpos, 0, 1, 3)
                    End If

                    If Wings(4).PanelAreas2(0) > 0 Then Wings(4).CalcVLM(0, Speed, 0, 0, 1, 4)
                    If Fuselages(1).WettedArea > 0 Then
                        Dim WhirlAngle As Single = Av - Wings(1).YRotations(0) + Fuselages(1).PitchAngle
                        Fuselages(1).CalcPerf(WhirlAngle, Speed, cgpos - Fuselages(1).Xpos, CmAlphaRef)
                    End If

                    '------------------------------------------------------------------
                    '------------------------------------------------------------------
                    ' construction of whole plane data
                    '------------------------------------------------------------------
                    '------------------------------------------------------------------

                    Dim Datas As MyPlaneDatas = PerfsDatas(iAlpha - ii)

                    ' Datas refers to the array element, so these writes land in PerfsDatas.
                    ' Setting Datas to Nothing later only drops the local reference.
                    Datas.Alpha = Av
                    Datas.Speed = Speed
                    Datas.Weight = Weight
                    Datas.CG = cgpos
                    Datas.Rho = Rho

                    '----------------------------------------------------------------
                    ' Calculation of the plane non dimensional coefficients:   Cx, Cz and Cm, based on the alpha polar
                    '-----------------------------------------------------------------------------------------------
                    ' calculate Cx, Cz and CmCG in the polar frame
                    '-----------------------------------------------

                    'fuse coeffs are calculated in the CalcPerf() routine

                    Datas.Fuselages(1).CmCG = Fuselages(1).FuseMomentCg
                    Datas.Fuselages(1).Cd = Fuselages(1).DragCoefficient

                    'aero coeffs(meancl_D,meancl_L..) are calculated in the CalcVLM() routine

                    For iAero As Integer = 1 To 4
                        ' Wings(2) is copied as well, but none of the totals below adds it.
                        Datas.Wings(iAero).Cl_D = Wings(iAero).meanCl_D
                        Datas.Wings(iAero).Cl_L = Wings(iAero).meanCl_L
                        Datas.Wings(iAero).Cl_N = Wings(iAero).meanCl_N

                        Datas.Wings(iAero).Cd_L = Wings(iAero).meanCd_L
                        Datas.Wings(iAero).Cd_N = Wings(iAero).meanCd_N
                        Datas.Wings(iAero).Cdi_L = Wings(iAero).meanCdi_L
                        Datas.Wings(iAero).Cdi_N = Wings(iAero).meanCdi_N

                        Datas.Wings(iAero).Cdtot_L = Wings(iAero).meanCdtot_L
                        Datas.Wings(iAero).Cdtot_N = Wings(iAero).meanCdtot_N

                        Datas.Wings(iAero).Cm_D = Wings(iAero).meanCm_D
                        Datas.Wings(iAero).Cm_L = Wings(iAero).meanCm_L
                        Datas.Wings(iAero).Cm_N = Wings(iAero).meanCm_N

                        Datas.Wings(iAero).CmCG_D = Wings(iAero).meanCmCG_D
                        Datas.Wings(iAero).CmCG_L = Wings(iAero).meanCmCG_L
                        Datas.Wings(iAero).CmCG_N = Wings(iAero).meanCmCG_N

                    Next

                    '----------------------------------------------------
                    ' Number of macro part elements calculated 
                    '---------------------------------------------------

                    ' Total Cx and Cm
                    Datas.Cl_D = CSng(Alpha(0))
                    Datas.Cl_L = Datas.Wings(1).Cl_L + If(Wings(3).PanelAreas(0) > 0, kS3S1 * Datas.Wings(3).Cl_L, 0)
                    Datas.Cl_N = Datas.Wings(1).Cl_N + If(Wings(3).PanelAreas(0) > 0, kS3S1 * Datas.Wings(3).Cl_N, 0)

                    Datas.Cd_L = Datas.Wings(1).Cdtot_L + If(Wings(3).PanelAreas(0) > 0, kS3S1 * Datas.Wings(3).Cdtot_L, 0) _
                                              + If(Wings(4).PanelAreas(0) > 0, kS4S1 * Datas.Wings(4).Cdtot_L, 0) + If(Fuselages(1).WettedArea > 0, kSFS1 * Datas.Fuselages(1).Cd, 0)

                    Datas.Cd_N = Datas.Wings(1).Cdtot_N + If(Wings(3).PanelAreas(0) > 0, kS3S1 * Datas.Wings(3).Cdtot_N, 0) _
                                              + If(Wings(4).PanelAreas(0) > 0, kS4S1 * Datas.Wings(4).Cdtot_N, 0) + If(Fuselages(1).WettedArea > 0, kSFS1 * Datas.Fuselages(1).Cd, 0)

                    ' patch small value to get the right polar
                    ' this can create a little error but needed to remove a steep at the beginning of the polar
                    ' result polar is much closer to reality anyway
                    Datas.Cd_L *= Fuselages(1).kKarman
                    Datas.Cd_N *= Fuselages(1).kKarman

                    Datas.ClCd_L = Datas.Cl_L / Datas.Cd_L
                    Datas.ClCd_N = Datas.Cl_N / Datas.Cd_N

                    ' Cm @ cg and derivative
                    Datas.CmCG_D = Datas.Wings(1).CmCG_D + If(Wings(3).PanelAreas(0) > 0, kS3S1CMA * Datas.Wings(3).CmCG_D, 0) _
                                              + If(Fuselages(1).WettedArea > 0, kSFS1 * Datas.Fuselages(1).CmCG, 0)
                    Datas.CmCG_L = Datas.Wings(1).CmCG_L + If(Wings(3).PanelAreas(0) > 0, kS3S1CMA * Datas.Wings(3).CmCG_L, 0) _
                                              + If(Fuselages(1).WettedArea > 0, kSFS1 * Datas.Fuselages(1).CmCG, 0)
                    Datas.CmCG_N = Datas.Wings(1).CmCG_N + If(Wings(3).PanelAreas(0) > 0, kS3S1CMA * Datas.Wings(3).CmCG_N, 0) _
                                              + If(Fuselages(1).WettedArea > 0, kSFS1 * Datas.Fuselages(1).CmCG, 0)

                    '-------------------------------------------------------------------------------------
                    ' calculation done - now calculate the aero forces and speeds
                    '-------------------------------------------------------------------------------------

                    ' Lift and Drag - total and per wing
                    Datas.D_L = 0.5 * Rho * (Datas.Speed ^ 2) * Wings(1).PanelAreas2(0) / 100 * Datas.Cd_L
                    Datas.D_N = 0.5 * Rho * (Datas.Speed ^ 2) * Wings(1).PanelAreas2(0) / 100 * Datas.Cd_N
                    Datas.L_L = 0.5 * Rho * (Datas.Speed ^ 2) * Wings(1).PanelAreas2(0) / 100 * Datas.Cl_L
                    Datas.L_N = 0.5 * Rho * (Datas.Speed ^ 2) * Wings(1).PanelAreas2(0) / 100 * Datas.Cl_N

                    Datas.Pw_L = Datas.D_L * Datas.Speed
                    Datas.Pw_N = Datas.D_N * Datas.Speed

                    'calculate slope and sink rate for a FixedLift equilibrium
                    If PerfsType = "FixedLift" Then
                        'not valid for non horizon-fixed flight
                        Datas.Sink_L = -(Datas.Speed / Datas.ClCd_L) / (Cos(RollAngle * PI / 180) ^ 1.5)
                        Datas.Sink_N = -(Datas.Speed / Datas.ClCd_N) / (Cos(RollAngle * PI / 180) ^ 1.5)
                    End If
                    Datas = Nothing

                    '-------------------------------------------------------------------------------------
                    ' the sizing has been found - exit polar loop
                    '-------------------------------------------------------------------------------------

                    If bFound Then Exit For

                End If

iAlpha_Suite:
            Next


            '-------------------------------------------------------------------------------------
            ' for motor calculation, we just need one point, no need to loop all polar
            ' planes datas items are empties (size1) - do not post-process planedatas(size1)
            '-------------------------------------------------------------------------------------

            If PerfsType = "Climb" Or PerfsType = "PropMatch" Then
                ' one point only - no polar post-processing
            Else

                ' Keeps AlphaMax2 - ii + 1 entries, which are exactly the slots written through
                ' the packed index.
                ReDim Preserve PerfsDatas(AlphaMax2 - ii)

                '-------------------------------------------------------------------------------------
                ' This is (mega) tricky!!............
                ' remove all negative or zero lift Cl's found at the beginning of array
                ' without this, the interpolation of negative Cm is not calculated and garbage 
                ' is transmitted to array
                '--------------------------------------------------------------------------------------

                If PerfsType = "FixedLift" Then
                    ' ii is reused here as an index and stops at the first point with both Cl_L
                    ' and Cl_N positive.
                    For ii = 0 To PerfsDatas.Length - 1
                        If PerfsDatas(ii).Cl_L > 0 And PerfsDatas(ii).Cl_N > 0 Then Exit For
                    Next

                    ' Each call removes index 0, so this loop makes ii removals from the front of
                    ' the array and keeps the first point of positive lift.
                    For iA As Integer = 0 To ii - 1
                        RemoveAt(PerfsDatas, 0)
                    Next
                End If
                '--------------------------------------------------------------------------------------
                ' prepare interpolation as plane dCl/dAlpha curve
                'just calculate dCmCG versus Cl from the origine...
                '--------------------------------------------------------------------------------------

                Dim CmCG_Ds(PerfsDatas.Length - 1) As Double
                Dim CmCG_Ls(PerfsDatas.Length - 1) As Double
                Dim CmCG_Ns(PerfsDatas.Length - 1) As Double
                Dim Alphas(PerfsDatas.Length - 1) As Double
                Dim Cl_Ds(PerfsDatas.Length - 1) As Double
                Dim Cl_Ls(PerfsDatas.Length - 1) As Double
                Dim Cl_Ns(PerfsDatas.Length - 1) As Double

                For i As Integer = 0 To PerfsDatas.Length - 1

                    CmCG_Ds(i) = PerfsDatas(i).CmCG_D
                    CmCG_Ls(i) = PerfsDatas(i).CmCG_L
                    CmCG_Ns(i) = PerfsDatas(i).CmCG_N

                    Alphas(i) = PerfsDatas(i).Alpha
                    Cl_Ds(i) = PerfsDatas(i).Cl_D
                    Cl_Ls(i) = PerfsDatas(i).Cl_L
                    Cl_Ns(i) = PerfsDatas(i).Cl_N

                Next

                ' bet on a typical polar dCmCGvsClCurve shape - the dCm just  change sign at origin
                ' calculate it for each Cl updated with a new InterpolY() 

                Dim nLin As New Interpol.LinearCurve
                ' Each interpolation is taken at 0.0 of a CmCG series. The _D results are in alpha
                ' units and are subtracted from Alpha below; the _dC results are in Cl units.
                Dim ix1_D = nLin.InterpolY(CmCG_Ds, Alphas, 0.0)
                Dim ix2_D = nLin.InterpolY(CmCG_Ls, Alphas, 0.0)
                Dim ix3_D = nLin.InterpolY(CmCG_Ns, Alphas, 0.0)

                Dim ix1_dC = nLin.InterpolY(CmCG_Ds, Cl_Ds, 0.0)
                Dim ix2_dC = nLin.InterpolY(CmCG_Ls, Cl_Ls, 0.0)
                Dim ix3_dC = nLin.InterpolY(CmCG_Ns, Cl_Ns, 0.0)

                ' dAlpha is not declared in this method. Setting it True makes the loop below take
                ' the alpha-based branch.
                dAlpha = True
                Dim dColByRad As Single = dCldAlpha * Wings(1).AreaWeights2(0)   'A / rad  ...coeff (8)

                For i As Integer = 0 To PerfsDatas.Length - 1
                    With PerfsDatas(i)

                        If dAlpha Then

                            ' The slope is -CmCG over the lift gained since that reference alpha.
                            ' A point at exactly ix1_D divides by zero.
                            .dCmCG_D = -.CmCG_D / (dColByRad * (.Alpha - ix1_D))
                            .dCmCG_L = -.CmCG_L / (dColByRad * (.Alpha - ix2_D))
                            .dCmCG_N = -.CmCG_N / (dColByRad * (.Alpha - ix3_D))

                        Else

                            .dCmCG_D = -.CmCG_D / (.Cl_D - ix1_dC)
                            .dCmCG_L = -.CmCG_L / (.Cl_L - ix2_dC)
                            .dCmCG_N = -.CmCG_N / (.Cl_N - ix3_dC)
                        End If

                    End With

                Next

            End If

            '-------------------------------------------------------------------------------------
            ' no error, already carried on? affect to right array to store polar...
            '-------------------------------------------------------------------------------------

            If PerfsType = "FixedSpeed" Then
                ' Clone copies only the array; the MyPlaneDatas objects are the same ones filled
                ' above.
                PerfsDatas1 = CType(PerfsDatas.Clone, MyPlaneDatas())
            ElseIf PerfsType = "FixedLift" Then
                PerfsDatas2 = CType(PerfsDatas.Clone, MyPlaneDatas())
            ElseIf PerfsType = "Climb" Or PerfsType = "PropMatch" Then
                ' Climb and PropMatch results land in ClimbSearchDatas, not in PerfsDatas3.
                ClimbSearchDatas = CType(PerfsDatas.Clone, MyPlaneDatas())
            End If

            ' Also set when the search found no point; only the opening early exit leaves it
            ' unchanged.
            PerfsUnsaved = True

            '-------------------------------------------------------------------------------------
            ' reset to zero epsilon1 value
            '-------------------------------------------------------------------------------------
            epsilon1 = CalcEpsilonDATCOM(0)
        End Sub

        Public Sub CalcPlaneMotorLevel()

            ' Recomputes the level-flight polar first, which overwrites PerfsDatas2.
            CalcPlanePerfs("FixedLift")

            '-------------------------------------------------------------------
            ' calculation of valid motor operating points in level flight
            '-------------------------------------------------------------------

            Dim NumMax As Single = Motors(1).GearedNoLoadRpm * Motors(1).Throttle / 100
            ' Both rpm limits are scaled by the throttle percentage.
            Dim NumMin As Single = Motors(1).GearedRpm * Motors(1).Throttle / 100

            'calculation of the motor/prop punch point for takeoff speeds
            Propellers(1).CalcPerf(NumMax, NumMin, 0, PerfsSettings.Rho)

            Motors(1).CurrentStep = Motors(1).Current
            Motors(1).CalcEta()

            Dim PropCurrent As Single
            Dim current As Single
            ' Reference value at zero airspeed from the call above. Each point's current is scaled
            ' by its ratio to this value.
            Dim InitialCurrent As Single = Propellers(1).Pin / Motors(1).Efficiency / Motors(1).Voltage 'pele as puissance absorbee par les helices/rendement moteur*tension

            Dim Speed As Single

            For i As Integer = 0 To 20

                ' 21 points from standstill to ReducedStaticSpeed, in steps of 1/20.
                Speed = Propellers(1).ReducedStaticSpeed * i / 20

                Propellers(1).CalcPerf(NumMax, NumMin, Speed, PerfsSettings.Rho)
                PropCurrent = Propellers(1).Pin / Motors(1).Efficiency / Motors(1).Voltage

                ' Example: at 80 % throttle the cube factor is 0.512.
                current = CSng(Motors(1).Current * PropCurrent / InitialCurrent * ((Motors(1).Throttle / 100) ^ 3))

                ' At i = 0 this shrinks the array to one element, so a longer array from an
                ' earlier run leaves no stale points.
                ReDim Preserve MotorPropData(i)
                MotorPropData(i) = New MyMotorPropDatas
                MotorPropData(i).V = Speed
                MotorPropData(i).N = Propellers(1).Rpm
                MotorPropData(i).T = Propellers(1).Thrust * Motors(1).Qty
                MotorPropData(i).P = Propellers(1).Thrust * Speed * Motors(1).Qty
                MotorPropData(i).I = CSng(current)
                ' Tip speed in m/s is the diameter in inches times 0.0254, times π, times rev/s.
                ' Example: 10 in at 6000 rpm is about 79.8 m/s.
                MotorPropData(i).S = CSng(Propellers(1).Diameter * 0.0254 * PI * Propellers(1).Rpm / 60)
            Next

        End Sub

        Public Sub CalcPlaneMotorClimb()

        End Sub

        Public Sub ExportPlanePerfs(PerfsType As String)

            Dim ExportPerfs As MyPlanePerfs = BuildPlanePerfExport(PerfsType)
            ' When the export is Nothing, nothing is saved or disposed.
            If IsNothing(ExportPerfs) Then Exit Sub
            ExportPerfs.Save()
            ExportPerfs.Dispose()

        End Sub

        Public Sub ExportPlanePerfsCSV(PerfsType As String)
            Dim ExportPerfs As MyPlanePerfs = BuildPlanePerfExport(PerfsType)
            If IsNothing(ExportPerfs) Then Exit Sub
            ExportPerfs.ExportCSV()
            ExportPerfs.Dispose()

        End Sub

        Public Sub ExportPlanePerfsCSV_old(PerfsType As String)
            'old routine

            Dim dlg As New SaveFileDialog
            dlg.InitialDirectory = DirMyExports
            dlg.Filter = "CSV Files (*.csv) | *.csv"
            dlg.RestoreDirectory = True

            ' Any dialog result other than Cancel proceeds to write.
            If (dlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then

                Try

                    Using writer As StreamWriter = New StreamWriter(dlg.FileName, False)

                        Dim lineData As String

                        'first, define the planedatas array based on perfs type, the one to export...
                        Dim PerfsDatas(0) As MyPlaneDatas

                        If PerfsType = "FixedSpeed" Then
                            PerfsDatas = CType(PerfsDatas1.Clone, MyPlaneDatas())
                        ElseIf PerfsType = "FixedLift" Or PerfsType = "MotorLevel" Then
                            ' MotorLevel exports PerfsDatas2, the FixedLift polar that
                            ' CalcPlaneMotorLevel recomputes.
                            PerfsDatas = CType(PerfsDatas2.Clone, MyPlaneDatas())
                        ElseIf PerfsType = "MotorClimb" Then
                            PerfsDatas = CType(PerfsDatas3.Clone, MyPlaneDatas())
                        End If

                        'write first and second line, write common infos (weight cg etc) and first wing infos

                        Dim sep As String = ";"

                        Dim pl() As String = {"Plane file name", "Analysis",
                                                "Weight (kg)",
                                                "Rho (kg/dm3)",
                                              "CG pos (mm)",
                                              "Wing 1 M.A.C (mm)", "Wing 1 ref. area (dm2)",
                                              "Tail ref. area (dm2)", "Fin ref. area (dm2)",
                                              "Fuse ref. area (dm2)"}

                        lineData = String.Join(sep, pl)
                        writer.WriteLine(lineData)

                        'we create the line string for the second line here
                        ' An unlisted PerfsType leaves one Nothing slot, so reading PerfsDatas(0)
                        ' throws and the Catch below reports a write error.
                        Dim pl1() As Object = {Name & ".xml", PerfsType,
                                               PerfsDatas(0).Weight,
                                                PerfsDatas(0).Rho,
                                               PerfsDatas(0).CG, Wings(1).MeanAerodynamicChords2(0), Wings(1).PanelAreas2(0),
                                               Wings(3).PanelAreas2(0), Wings(4).PanelAreas2(0), Fuselages(1).SurfaceArea}

                        ' String.Join calls ToString on each value under the current culture, so a
                        ' decimal comma may appear; the ';' separator keeps it from splitting
                        ' fields.
                        lineData = String.Join(sep, pl1)
                        writer.WriteLine(lineData)

                        writer.WriteLine()

                        pl = {"Alpha (°)", "Speed (m/s)",
                                "Plane Cl_1.5D", "Plane Cl_L", "Plane Cl_N", "Plane Cd_L", "Plane Cd_N",
                                "Plane CmCG_1.5D", "Plane CmCG_L", "Plane CmCG_N",
                                "Plane dCmCG_D", "Plane dCmCG_L", "Plane dCmCG_N",
                                "Plane Pw_L (W)", "Plane Pw_N (W)", "Plane Cl/Cd_L", "Plane Cl/Cd_N",
                                "Plane SinkRate_L (m/s)", "Plane SinkRate_N (m/s)",
                                  "Wing1 Cl_D", "Wing1 Cl_L", "Wing1 Cl_N", "Wing1 foil(s) Cd_L", "Wing1 foil(s) Cd_N", "Wing1 Cdi_L", "Wing1 Cdi_N",
                                "Wing1 CmCG_D", "Wing1 CmCG_L", "Wing1 CmCG_N",
                                "Tail Cl_D", "Tail Cl_L", "Tail Cl_N", "Tail foil(s) Cd_L", "Tail foil(s) Cd_N", "Tail Cdi_L", "Tail Cdi_N",
                                "Tail CmCG_D", "Tail CmCG_L", "Tail CmCG_N",
                                "Fin foil Cd_L", "Fin foil Cd_N",
                                "Fuse Cd", "Fuse CmCG"
                               }

                        lineData = String.Join(sep, pl)

                        ' This header must match the row built below: 43 aero columns, then 8
                        ' climb columns, in the same order.
                        pl = {lineData,
                               "Climb Vx (m/s)",
                               "Climb Vz (m/s)",
                               "Climb slope (°)",
                               "Climb prop rpm", "Climb prop power out (W)",
                               "Climb prop thrust (N)", "Climb prop tip speed (ms/)",
                               "Climb prop current draw (A)"}

                        lineData = String.Join(sep, pl)
                        writer.WriteLine(lineData)

                        For i As Integer = 0 To PerfsDatas.Length - 1

                            ' on va ecrire les caracteristiques aero de base aux differentes altitudes; pour chaque P alpha
                            Dim Datas As MyPlaneDatas = PerfsDatas(i)

                            'ecriture premiere partie

                            pl1 = {Datas.Alpha, Datas.Speed,
                            Datas.Cl_D, Datas.Cl_L, Datas.Cl_N, Datas.Cd_L, Datas.Cd_N,
                                Datas.CmCG_D, Datas.CmCG_L, Datas.CmCG_N,
                                Datas.dCmCG_D, Datas.dCmCG_L, Datas.dCmCG_N,
                                Datas.Pw_L, Datas.Pw_N, Datas.ClCd_L, Datas.ClCd_N,
                            Datas.Sink_L, Datas.Sink_N,
                            Datas.Wings(1).Cl_D, Datas.Wings(1).Cl_L, Datas.Wings(1).Cl_N, Datas.Wings(1).Cd_L, Datas.Wings(1).Cd_N,
                            Datas.Wings(1).Cdi_L, Datas.Wings(1).Cdi_N,
                                Datas.Wings(1).CmCG_D, Datas.Wings(1).CmCG_L, Datas.Wings(1).CmCG_N,
                            Datas.Wings(3).Cl_D, Datas.Wings(3).Cl_L, Datas.Wings(3).Cl_N, Datas.Wings(3).Cd_L, Datas.Wings(3).Cd_N,
                            Datas.Wings(3).Cdi_L, Datas.Wings(3).Cdi_N,
                                Datas.Wings(3).CmCG_D, Datas.Wings(3).CmCG_L, Datas.Wings(3).CmCG_N,
                            Datas.Wings(4).Cd_L, Datas.Wings(4).Cd_N,
                                Datas.Fuselages(1).Cd, Datas.Fuselages(1).CmCG}

                            lineData = String.Join(sep, pl1)

                            'ecriture deuxieme partie
                            pl1 = {lineData,
                               Datas.MotorProp.Vx,
                               Datas.MotorProp.Vz,
                               Datas.MotorProp.Ga,
                               Datas.MotorProp.N,
                               Datas.MotorProp.P,
                               Datas.MotorProp.T,
                               Datas.MotorProp.S,
                               Datas.MotorProp.I}

                            lineData = String.Join(sep, pl1)
                            writer.WriteLine(lineData)
                            Datas = Nothing

                        Next

                    End Using


                Catch

                    ' Any exception while opening or writing ends here, and the partly written
                    ' file stays on disk.
                    MsgBox(txt_FileWriteError(LangIndex))

                End Try


            End If

        End Sub


    End Class

End Module
