' Fills the form's WinForms charts from the performance arrays held in Planes(1), one tab at a
' time: tab 0 plots a single wing or tail sweep, tab 1 a sweep over lift coefficient, tab 2 a
' sweep over speed, and tab 3 motor level flight and climb. Each Update method first checks
' whether its array has any usable row, calls ClearChartsTab for its tab, and returns on empty
' data. Otherwise it appends one point per array row to series looked up by name, so every named
' series must already exist on its chart. Combo boxes pick linear or non-linear drag data, and
' CalcWingLoad and CalcStaticMargin turn text box input into label values.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form10_PlaneAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three cht_Climb_* charts sit on tab 3 next to the cht_Motor_* charts and are refilled
    ''' only by UpdatePlaneClimb.
    ''' </summary>
    Private cht_Climb_RPMV As System.Windows.Forms.DataVisualization.Charting.Chart
    ''' <summary>
    ''' Shows the same wing load text as lbl_WingLoad1; CalcWingLoad always writes both labels
    ''' together.
    ''' </summary>
    Private lbl_WingLoad2 As System.Windows.Forms.Label
    Private cht_Climb_Speed As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_Climb_Angle As System.Windows.Forms.DataVisualization.Charting.Chart
    ''' <summary>
    ''' Filled from MotorPropData, not PerfsDatas2, so its point count can differ from
    ''' cht_Motor_PwV's drag series.
    ''' </summary>
    Private cht_Motor_RPMV As System.Windows.Forms.DataVisualization.Charting.Chart
    ''' <summary>
    ''' Kept in step with mtb_PlaneWeight1 by CalcWingLoad; either box can be the one edited.
    ''' </summary>
    Private mtb_PlaneWeight2 As System.Windows.Forms.MaskedTextBox
    Private cht_Motor_PwV As System.Windows.Forms.DataVisualization.Charting.Chart
    ''' <summary>
    ''' For the three drag combo boxes, index 0 plots the linear columns and any other index,
    ''' including -1 with no selection, plots the non-linear ones.
    ''' </summary>
    Private cbb_PlaneLift_DragRV As System.Windows.Forms.ComboBox
    Private cbb_PlaneSpeed_DragRCl As System.Windows.Forms.ComboBox
    Private cbb_Wing_DragRCl As System.Windows.Forms.ComboBox
    Private lbl_StaticMargin As System.Windows.Forms.Label
    Private lbl_WingLoad1 As System.Windows.Forms.Label
    Private cht_PlaneLift_CmCl As System.Windows.Forms.DataVisualization.Charting.Chart
    ''' <summary>
    ''' These Friend charts can be reached from other code in the same assembly, while the Private
    ''' ones only through this class.
    ''' </summary>
    Friend cht_PlaneLift_ClSpeed As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend cht_PlaneLift_ClCdV As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_PlaneLift_ClCd As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend cht_PlaneLift_PwV As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend cht_PlaneLift_DragRV As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_PlaneSpeed_CmCl As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_PlaneSpeed_ClAlpha As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_PlaneSpeed_ClCdCl As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_PlaneSpeed_ClCd As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_PlaneSpeed_PwCl As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_PlaneSpeed_DragRCl As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_Wing_DragRCl As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_Wing_PwCl As System.Windows.Forms.DataVisualization.Charting.Chart
    ''' <summary>
    ''' Page indices used by ClearChartsTab: 0 wing alone, 1 plane speed, 2 plane lift, 3 motor
    ''' level and climb together.
    ''' </summary>
    Private tabControl1 As System.Windows.Forms.TabControl
    Private cht_Wing_ClCdCl As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_Wing_CmCl As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_Wing_ClAlpha As System.Windows.Forms.DataVisualization.Charting.Chart
    Private cht_Wing_ClCd As System.Windows.Forms.DataVisualization.Charting.Chart
    ''' <summary>
    ''' CG position read with Val by CalcStaticMargin, so text that does not start with a number
    ''' reads as 0.
    ''' </summary>
    Private mtb_CGposmm As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' The weight box CalcWingLoad always reads from, after any syncing between the two boxes.
    ''' </summary>
    Private mtb_PlaneWeight1 As System.Windows.Forms.MaskedTextBox

    '================================================================================================
    Private Sub UpdateWingAlone(ByVal Wing As Integer)

        ' The one-element array is only a placeholder; both accepted branches replace it with a
        ' clone before it is read.
        Dim WD(0) As MyWingDatas
        Dim Empty As Boolean = True

        ' Only wing indices 1 and 3 are plotted; any other value returns before ClearChartsTab, so
        ' tab 0 keeps whatever it showed before.
        If Wing = 1 Then
            WD = Planes(1).Wing1Data.Clone
        ElseIf Wing = 3 Then
            WD = Planes(1).Taildata.Clone
        Else
            Exit Sub
        End If

        ' Fewer than three rows, including none, counts as no data and the tab is cleared with its
        ' empty placeholders.
        If WD.Length < 3 Then
            ClearChartsTab(0, Empty)
            Exit Sub
        End If

        ' The tab has data when at least one row has Pw_L above zero; rows with zero or negative
        ' Pw_L are still plotted below.
        For i As Integer = 0 To WD.Length - 1

            If WD(i).Pw_L > 0 Then Empty = False

        Next

        ' Clearing comes before the empty check so old points are removed even when nothing new
        ' will be drawn.
        ClearChartsTab(0, Empty)

        If Empty Then Exit Sub

        For i As Integer = 0 To WD.Length - 1

            With WD(i)

                cht_Wing_ClAlpha.Series.Item("Cl_linear").Points.AddXY(.Alpha, .Cl_L)
                cht_Wing_ClAlpha.Series.Item("Cl_non-linear").Points.AddXY(.Alpha, .Cl_N)

                ' In the polar chart the drag coefficient goes on X and Cl on Y, the reverse of
                ' the other Cl charts here.
                cht_Wing_ClCd.Series.Item("Cd_foil_linear").Points.AddXY(.Cd_L, .Cl_L)
                cht_Wing_ClCd.Series.Item("Cd_foil_non-linear").Points.AddXY(.Cd_N, .Cl_N)
                cht_Wing_ClCd.Series.Item("Cd_induced_linear").Points.AddXY(.Cdi_L, .Cl_L)
                cht_Wing_ClCd.Series.Item("Cd_induced_non-linear").Points.AddXY(.Cdi_N, .Cl_N)
                cht_Wing_ClCd.Series.Item("Cd_total_linear").Points.AddXY(.Cdtot_L, .Cl_L)
                cht_Wing_ClCd.Series.Item("Cd_total_non-linear").Points.AddXY(.Cdtot_N, .Cl_N)

                ' Linear points pair with Cl_L and non-linear points with Cl_N, so each pair of
                ' series can cover a different X range.
                cht_Wing_CmCl.Series.Item("Cm_foil_linear").Points.AddXY(.Cl_L, .Cm_L)
                cht_Wing_CmCl.Series.Item("Cm_foil_non-linear").Points.AddXY(.Cl_N, .Cm_N)
                cht_Wing_CmCl.Series.Item("CmCG_linear").Points.AddXY(.Cl_L, .CmCG_L)
                cht_Wing_CmCl.Series.Item("CmCG_non-linear").Points.AddXY(.Cl_N, .CmCG_N)

                cht_Wing_ClCdCl.Series.Item("ClCd_linear").Points.AddXY(.Cl_L, .ClCd_L)
                cht_Wing_ClCdCl.Series.Item("ClCd_non-linear").Points.AddXY(.Cl_N, .ClCd_N)

                cht_Wing_PwCl.Series.Item("PW_linear").Points.AddXY(.Cl_L, .Pw_L)
                cht_Wing_PwCl.Series.Item("PW_non-linear").Points.AddXY(.Cl_N, .Pw_N)

                ' The combo box is read on every row; it only switches which columns are plotted
                ' on the drag chart, the other charts always show both.
                If cbb_Wing_DragRCl.SelectedIndex = 0 Then
                    cht_Wing_DragRCl.Series.Item("Drag_foil").Points.AddXY(.Cl_L, .Cd_L)
                    cht_Wing_DragRCl.Series.Item("Drag_induced").Points.AddXY(.Cl_L, .Cdi_L)
                Else
                    cht_Wing_DragRCl.Series.Item("Drag_foil").Points.AddXY(.Cl_N, .Cd_N)
                    cht_Wing_DragRCl.Series.Item("Drag_induced").Points.AddXY(.Cl_N, .Cdi_N)
                End If

            End With

        Next

    End Sub

    '================================================================================================
    Private Sub UpdatePlaneSpeed()
        'PlaneSpeed

        Dim Empty As Boolean = True

        ' If reading the array throws, for example when PerfsDatas1 is Nothing, the exception is
        ' swallowed and Empty stays True, so the tab is cleared and nothing is plotted.
        Try

            For i As Integer = 0 To Planes(1).PerfsDatas1.Length - 1

                If Planes(1).PerfsDatas1(i).Pw_L > 0 Then
                    Empty = False
                    Exit For
                End If

            Next

        Catch

        End Try

        ' Tab 1 is cleared whether or not new data follows, so stale sweeps never mix with the new
        ' one.
        ClearChartsTab(1, Empty)

        If Empty Then Exit Sub


        ' Unlike the check above, this loop is not wrapped in Try, so it is only reached after the
        ' check found a row with Pw_L above zero.
        For i As Integer = 0 To Planes(1).PerfsDatas1.Length - 1

            With Planes(1).PerfsDatas1(i)

                ' Wings(1) holds the wing and Wings(3) the tail values for the same row, all
                ' against the plane's angle of attack.
                cht_PlaneSpeed_ClAlpha.Series.Item("Cl_plane_linear").Points.AddXY(.Alpha, .Cl_L)
                cht_PlaneSpeed_ClAlpha.Series.Item("Cl_plane_non-linear").Points.AddXY(.Alpha, .Cl_N)
                cht_PlaneSpeed_ClAlpha.Series.Item("Cl_wing_linear").Points.AddXY(.Alpha, .Wings(1).Cl_L)
                cht_PlaneSpeed_ClAlpha.Series.Item("Cl_wing_non-linear").Points.AddXY(.Alpha, .Wings(1).Cl_N)
                cht_PlaneSpeed_ClAlpha.Series.Item("Cl_tail_linear").Points.AddXY(.Alpha, .Wings(3).Cl_L)
                cht_PlaneSpeed_ClAlpha.Series.Item("Cl_tail_non-linear").Points.AddXY(.Alpha, .Wings(3).Cl_N)

                cht_PlaneSpeed_ClCd.Series.Item("Cd_linear").Points.AddXY(.Cd_L, .Cl_L)
                cht_PlaneSpeed_ClCd.Series.Item("Cd_non-linear").Points.AddXY(.Cd_N, .Cl_N)

                ' The 1.5D series use their own Cl_D column on X, separate from the linear and
                ' non-linear Cl values.
                cht_PlaneSpeed_CmCl.Series.Item("CmCG_1.5D").Points.AddXY(.Cl_D, .CmCG_D)
                cht_PlaneSpeed_CmCl.Series.Item("CmCG_linear").Points.AddXY(.Cl_L, .CmCG_L)
                cht_PlaneSpeed_CmCl.Series.Item("CmCG_non-linear").Points.AddXY(.Cl_N, .CmCG_N)

                ' The dCmCG series share this chart with CmCG, so both quantities are read on one
                ' Y axis.
                cht_PlaneSpeed_CmCl.Series.Item("dCmCG_1.5D").Points.AddXY(.Cl_D, .dCmCG_D)
                cht_PlaneSpeed_CmCl.Series.Item("dCmCG_linear").Points.AddXY(.Cl_L, .dCmCG_L)
                cht_PlaneSpeed_CmCl.Series.Item("dCmCG_non-linear").Points.AddXY(.Cl_N, .dCmCG_N)

                cht_PlaneSpeed_ClCdCl.Series.Item("ClCd_linear").Points.AddXY(.Cl_L, .ClCd_L)
                cht_PlaneSpeed_ClCdCl.Series.Item("ClCd_non-linear").Points.AddXY(.Cl_N, .ClCd_N)

                cht_PlaneSpeed_PwCl.Series.Item("PW_linear").Points.AddXY(.Cl_L, .Pw_L)
                cht_PlaneSpeed_PwCl.Series.Item("PW_non-linear").Points.AddXY(.Cl_N, .Pw_N)

                ' Every component drag is brought onto the wing's area so the stacked series are
                ' comparable; wing values need no scaling.
                If cbb_PlaneSpeed_DragRCl.SelectedIndex = 0 Then
                    cht_PlaneSpeed_DragRCl.Series.Item("Wing_Drag_foil").Points.AddXY(.Cl_L, .Wings(1).Cd_L)
                    cht_PlaneSpeed_DragRCl.Series.Item("Wing_Drag_induced").Points.AddXY(.Cl_L, .Wings(1).Cdi_L)
                    ' Tail coefficients are multiplied by the tail's PanelAreas2(0) over the
                    ' wing's so they share the wing's divisor. For example, a tail Cd of 0.02
                    ' with 0.1 against 0.5 plots as 0.004.
                    cht_PlaneSpeed_DragRCl.Series.Item("Tail_Drag_foil").Points.AddXY(.Cl_L, .Wings(3).Cd_L * Planes(1).Wings(3).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0))
                    cht_PlaneSpeed_DragRCl.Series.Item("Tail_Drag_induced").Points.AddXY(.Cl_L, .Wings(3).Cdi_L * Planes(1).Wings(3).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0))
                    'fin drag
                    cht_PlaneSpeed_DragRCl.Series.Item("Fin_Drag").Points.AddXY(.Cl_L, (.Wings(4).Cdtot_L * Planes(1).Wings(4).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0)) * If(Planes(1).Wings(4).Ypos <> 0, 2, 1))
                    ' The fuselage Cd is rescaled the same way, by its SurfaceArea over the
                    ' wing's PanelAreas2(0).
                    cht_PlaneSpeed_DragRCl.Series.Item("Fuse_Drag").Points.AddXY(.Cl_L, .Fuselages(1).Cd * Planes(1).Fuselages(1).SurfaceArea / Planes(1).Wings(1).PanelAreas2(0))
                Else
                    ' Same rescaling as the linear branch, but both X and the wing and tail drags
                    ' come from the non-linear columns.
                    cht_PlaneSpeed_DragRCl.Series.Item("Wing_Drag_foil").Points.AddXY(.Cl_N, .Wings(1).Cd_N)
                    cht_PlaneSpeed_DragRCl.Series.Item("Wing_Drag_induced").Points.AddXY(.Cl_N, .Wings(1).Cdi_N)
                    cht_PlaneSpeed_DragRCl.Series.Item("Tail_Drag_foil").Points.AddXY(.Cl_N, .Wings(3).Cd_N * Planes(1).Wings(3).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0))
                    cht_PlaneSpeed_DragRCl.Series.Item("Tail_Drag_induced").Points.AddXY(.Cl_N, .Wings(3).Cdi_N * Planes(1).Wings(3).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0))
                    'fin drag
                    cht_PlaneSpeed_DragRCl.Series.Item("Fin_Drag").Points.AddXY(.Cl_N, (.Wings(4).Cdtot_N * Planes(1).Wings(4).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0)) * If(Planes(1).Wings(4).Ypos <> 0, 2, 1))
                    ' The fuselage has a single Cd, so this series is identical in linear and
                    ' non-linear mode; only its X value changes.
                    cht_PlaneSpeed_DragRCl.Series.Item("Fuse_Drag").Points.AddXY(.Cl_N, .Fuselages(1).Cd * Planes(1).Fuselages(1).SurfaceArea / Planes(1).Wings(1).PanelAreas2(0))
                End If

            End With

        Next

    End Sub

    '================================================================================================
    Friend Sub UpdatePlaneLift()
        'PlaneLift
        Dim Empty As Boolean = True

        ' Same empty test as UpdatePlaneSpeed, on PerfsDatas2; a Nothing array leaves Empty True
        ' and the tab cleared.
        Try

            For i As Integer = 0 To Planes(1).PerfsDatas2.Length - 1

                If Planes(1).PerfsDatas2(i).Pw_L > 0 Then
                    Empty = False
                    Exit For
                End If

            Next

        Catch

        End Try

        ' Tab 2 holds the lift charts that plot against speed instead of Cl.
        ClearChartsTab(2, Empty)

        If Empty Then Exit Sub


        For i As Integer = 0 To Planes(1).PerfsDatas2.Length - 1

            With Planes(1).PerfsDatas2(i)

                ' Speed is multiplied by init.SpeedCoeff for every X value on this tab; a Speed of
                ' 10 with a coefficient of 3.6 plots at 36.
                cht_PlaneLift_ClSpeed.Series.Item("Cl_plane_linear").Points.AddXY(.Speed * init.SpeedCoeff, .Cl_L)
                cht_PlaneLift_ClSpeed.Series.Item("Cl_plane_non-linear").Points.AddXY(.Speed * init.SpeedCoeff, .Cl_N)
                cht_PlaneLift_ClSpeed.Series.Item("Cl_wing_linear").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(1).Cl_L)
                cht_PlaneLift_ClSpeed.Series.Item("Cl_wing_non-linear").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(1).Cl_N)
                cht_PlaneLift_ClSpeed.Series.Item("Cl_tail_linear").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(3).Cl_L)
                cht_PlaneLift_ClSpeed.Series.Item("Cl_tail_non-linear").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(3).Cl_N)

                cht_PlaneLift_ClCd.Series.Item("Cd_linear").Points.AddXY(.Cd_L, .Cl_L)
                cht_PlaneLift_ClCd.Series.Item("Cd_non-linear").Points.AddXY(.Cd_N, .Cl_N)

                cht_PlaneLift_CmCl.Series.Item("CmCG_1.5D").Points.AddXY(.Cl_D, .CmCG_D)
                cht_PlaneLift_CmCl.Series.Item("CmCG_linear").Points.AddXY(.Cl_L, .CmCG_L)
                cht_PlaneLift_CmCl.Series.Item("CmCG_non-linear").Points.AddXY(.Cl_N, .CmCG_N)

                cht_PlaneLift_CmCl.Series.Item("dCmCG_1.5D").Points.AddXY(.Cl_D, .dCmCG_D)
                cht_PlaneLift_CmCl.Series.Item("dCmCG_linear").Points.AddXY(.Cl_L, .dCmCG_L)
                cht_PlaneLift_CmCl.Series.Item("dCmCG_non-linear").Points.AddXY(.Cl_N, .dCmCG_N)

                ' Rows whose drag coefficient is not positive are skipped for glide ratio and sink
                ' rate, so these series can have fewer points than the others.
                If .Cd_L > 0 Then
                    cht_PlaneLift_ClCdV.Series.Item("ClCd_linear").Points.AddXY(.Speed * init.SpeedCoeff, .ClCd_L)
                    cht_PlaneLift_ClCdV.Series.Item("SinkRate_linear").Points.AddXY(.Speed * init.SpeedCoeff, .Sink_L)
                End If

                If .Cd_N > 0 Then
                    cht_PlaneLift_ClCdV.Series.Item("ClCd_non-linear").Points.AddXY(.Speed * init.SpeedCoeff, .ClCd_N)
                    cht_PlaneLift_ClCdV.Series.Item("SinkRate_non-linear").Points.AddXY(.Speed * init.SpeedCoeff, .Sink_N)
                End If

                cht_PlaneLift_PwV.Series.Item("PW_linear").Points.AddXY(.Speed * init.SpeedCoeff, .Pw_L)
                cht_PlaneLift_PwV.Series.Item("PW_non-linear").Points.AddXY(.Speed * init.SpeedCoeff, .Pw_N)

                ' Fin drag is scaled by the fin area over the wing area and doubled when the fin's
                ' Ypos is non-zero: Cdtot 0.01, areas 0.05 and 0.5 give 0.001, or 0.002 with
                ' non-zero Ypos.
                If cbb_PlaneLift_DragRV.SelectedIndex = 0 Then
                    cht_PlaneLift_DragRV.Series.Item("Wing_Drag_foil").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(1).Cd_L)
                    cht_PlaneLift_DragRV.Series.Item("Wing_Drag_induced").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(1).Cdi_L)
                    cht_PlaneLift_DragRV.Series.Item("Tail_Drag_foil").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(3).Cd_L * Planes(1).Wings(3).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0))
                    cht_PlaneLift_DragRV.Series.Item("Tail_Drag_induced").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(3).Cdi_L * Planes(1).Wings(3).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0))
                    'fin drag
                    cht_PlaneLift_DragRV.Series.Item("Fin_Drag").Points.AddXY(.Speed * init.SpeedCoeff, (.Wings(4).Cdtot_L * Planes(1).Wings(4).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0)) * If(Planes(1).Wings(4).Ypos <> 0, 2, 1))
                    cht_PlaneLift_DragRV.Series.Item("Fuse_Drag").Points.AddXY(.Speed * init.SpeedCoeff, .Fuselages(1).Cd * Planes(1).Fuselages(1).SurfaceArea / Planes(1).Wings(1).PanelAreas2(0))
                Else
                    cht_PlaneLift_DragRV.Series.Item("Wing_Drag_foil").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(1).Cd_N)
                    cht_PlaneLift_DragRV.Series.Item("Wing_Drag_induced").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(1).Cdi_N)
                    cht_PlaneLift_DragRV.Series.Item("Tail_Drag_foil").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(3).Cd_N * Planes(1).Wings(3).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0))
                    cht_PlaneLift_DragRV.Series.Item("Tail_Drag_induced").Points.AddXY(.Speed * init.SpeedCoeff, .Wings(3).Cdi_N * Planes(1).Wings(3).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0))
                    'fin drag
                    cht_PlaneLift_DragRV.Series.Item("Fin_Drag").Points.AddXY(.Speed * init.SpeedCoeff, (.Wings(4).Cdtot_N * Planes(1).Wings(4).PanelAreas2(0) / Planes(1).Wings(1).PanelAreas2(0)) * If(Planes(1).Wings(4).Ypos <> 0, 2, 1))
                    cht_PlaneLift_DragRV.Series.Item("Fuse_Drag").Points.AddXY(.Speed * init.SpeedCoeff, .Fuselages(1).Cd * Planes(1).Fuselages(1).SurfaceArea / Planes(1).Wings(1).PanelAreas2(0))
                End If

            End With

        Next


    End Sub

    '================================================================================================
    Friend Sub UpdatePlaneMotorLevel()
        'Motor Level
        Dim Empty As Boolean = True

        ' Empty is decided from PerfsDatas2 alone, the same array as the lift tab; propeller data
        ' is not consulted.
        Try

            For i As Integer = 0 To Planes(1).PerfsDatas2.Length - 1

                If Planes(1).PerfsDatas2(i).Pw_L > 0 Then
                    Empty = False
                    Exit For
                End If

            Next

        Catch
        End Try

        ' Passing "Level" clears only the motor charts on tab 3, leaving the climb charts as they
        ' were.
        ClearChartsTab(3, Empty, "Level")

        If Empty Then Exit Sub


        For i As Integer = 0 To Planes(1).PerfsDatas2.Length - 1

            With Planes(1).PerfsDatas2(i)

                cht_Motor_PwV.Series.Item("PW_linear").Points.AddXY(.Speed * init.SpeedCoeff, .Pw_L)
                cht_Motor_PwV.Series.Item("PW_non-linear").Points.AddXY(.Speed * init.SpeedCoeff, .Pw_N)
                ' Drag forces are multiplied by init.ForceCoeff so they share the axis with the
                ' propeller thrust added below.
                cht_Motor_PwV.Series.Item("Drag_linear").Points.AddXY(.Speed * init.SpeedCoeff, .D_L * init.ForceCoeff)
                cht_Motor_PwV.Series.Item("Drag_non-linear").Points.AddXY(.Speed * init.SpeedCoeff, .D_N * init.ForceCoeff)

            End With

        Next

        ' Propeller rows are plotted only when PerfsDatas2 has data, and this loop is not guarded
        ' by Try.
        For i As Integer = 0 To Planes(1).MotorPropData.Length - 1

            With Planes(1).MotorPropData(i)

                cht_Motor_PwV.Series.Item("PW_Propeller").Points.AddXY(.V * init.SpeedCoeff, .P)
                cht_Motor_PwV.Series.Item("Thrust_Propeller").Points.AddXY(.V * init.SpeedCoeff, .T * init.ForceCoeff)
                ' RPM is divided by 1000 and tip speed by 10 to fit one axis with current; 12000
                ' RPM plots as 12 and a tip speed of 150 as 15.
                cht_Motor_RPMV.Series.Item("RPM(x1000)").Points.AddXY(.V * init.SpeedCoeff, .N / 1000)
                cht_Motor_RPMV.Series.Item("BladesTipSpeed(x10)").Points.AddXY(.V * init.SpeedCoeff, .S / 10)
                cht_Motor_RPMV.Series.Item("Current").Points.AddXY(.V * init.SpeedCoeff, .I)

            End With

        Next

    End Sub

    '================================================================================================
    Friend Sub UpdatePlaneClimb()
        'Motor Climb
        Dim Empty As Boolean = True

        ' The climb tab counts as having data only when at least one row's MotorProp.Vz is
        ' positive.
        Try

            For i As Integer = 0 To Planes(1).PerfsDatas3.Length - 1

                If Planes(1).PerfsDatas3(i).MotorProp.Vz > 0 Then
                    Empty = False
                    Exit For
                End If

            Next

        Catch
        End Try

        ' Passing "Climb" clears only the three climb charts, so the motor level plots from
        ' UpdatePlaneMotorLevel stay visible.
        ClearChartsTab(3, Empty, "Climb")

        If Empty Then Exit Sub


        For i As Integer = 0 To Planes(1).PerfsDatas3.Length - 1

            With Planes(1).PerfsDatas3(i).MotorProp

                ' Vertical speed Vz is plotted twice: against horizontal speed here and against
                ' the angle Ga on the next chart.
                cht_Climb_Speed.Series.Item("Linear").Points.AddXY(.Vx * init.SpeedCoeff, .Vz)
                cht_Climb_Angle.Series.Item("Linear").Points.AddXY(.Ga, .Vz)
                cht_Climb_RPMV.Series.Item("RPM(x1000)").Points.AddXY(.Vx * init.SpeedCoeff, .N / 1000)
                cht_Climb_RPMV.Series.Item("Current").Points.AddXY(.Vx * init.SpeedCoeff, .I)
                cht_Climb_RPMV.Series.Item("BladesTipSpeed(x10)").Points.AddXY(.Vx * init.SpeedCoeff, .S / 10)

            End With

        Next

    End Sub

    '================================================================================================
    Private Sub ClearChartsTab(ByVal TabIndex As Integer, ByVal IsEmpty As Boolean, Optional ByVal SideToClear As String = "")
        ' Every Chart that GetAllControls yields for the chosen tab page is handled, with the tab
        ' 3 filter below.
        For Each ch As Chart In GetAllControls(tabControl1.TabPages(TabIndex)).OfType(Of Chart)
            If TabIndex = 3 Then
                ' With an empty SideToClear both groups on tab 3 are cleared; "Level" and "Climb"
                ' each spare the other group.
                If SideToClear = "Level" Then If ch.Name = "cht_Climb_Speed" Or ch.Name = "cht_Climb_Angle" Or ch.Name = "cht_Climb_RPMV" Then Continue For
                If SideToClear = "Climb" Then If ch.Name = "cht_Motor_PwV" Or ch.Name = "cht_Motor_RPMV" Then Continue For
            End If
            ' Series named Default keep their points; every other series is emptied before any
            ' placeholder is added.
            For Each sr As Series In ch.Series
                If sr.Name <> "Default" Then
                    sr.Points.Clear()
                End If
                ' Only the three drag charts receive the placeholder, and since the other series
                ' were just cleared each of them ends with exactly one point of value 1.
                If IsEmpty = True Then
                    If ch.Name = "cht_Wing_DragRCl" Or ch.Name = "cht_PlaneSpeed_DragRCl" Or ch.Name = "cht_PlaneLift_DragRV" Then
                        'la raison du If suivant c'est pour éviter le crash par division par zero
                        sr.Points.Add(New Double() {1})
                    End If
                End If
            Next
        Next

    End Sub

    '================================================================================================
    Private Sub ResetCharts()

        ' Each chart has ResetExceptionState applied and is invalidated so it redraws on the next
        ' paint.
        For Each ch As Chart In GetAllControls(Me).OfType(Of Chart)
            ResetExceptionState(ch)
            ch.Invalidate()
        Next

        ' The form is invalidated after its charts so its own surface repaints as well.
        Me.Invalidate()

    End Sub

    '================================================================================================
    Friend Sub CalcWingLoad(Optional ByVal mtbName As String = "")

        ' SkipChange blocks re-entry while one weight box is being copied into the other, since
        ' setting Text raises that box's change events.
        If SkipChange Then Exit Sub

        ' From here to the reset at the end, any call made while the boxes are synced returns
        ' immediately.
        SkipChange = True

        ' mtbName names the box just edited; an empty or other name syncs nothing and
        ' mtb_PlaneWeight1 is read as is.
        If mtbName = "mtb_PlaneWeight2" Then
            mtb_PlaneWeight1.Text = mtb_PlaneWeight2.Text
        ElseIf mtbName = "mtb_PlaneWeight1" Then
            mtb_PlaneWeight2.Text = mtb_PlaneWeight1.Text
        End If

        ' Val reads the leading number of the text, so an unparsable weight becomes 0 and the wing
        ' load shows 0.
        Planes(1).PerfsSettings.Weight = Val(mtb_PlaneWeight1.Text)

        ' For example, a weight of 1.5 and a wing PanelAreas2(0) of 0.3 give Math.Round(5000) =
        ' 5000.
        Dim W As Single = Math.Round(1000 * Planes(1).PerfsSettings.Weight / Planes(1).Wings(1).PanelAreas2(0))
        ' A zero wing area with a non-zero weight makes W infinite, and both labels then show "-"
        ' instead of a number.
        lbl_WingLoad1.Text = If(Double.IsInfinity(W) = False, W, "-")
        lbl_WingLoad2.Text = If(Double.IsInfinity(W) = False, W, "-")

        ' Reset only on this path; an exception above would leave SkipChange True and block later
        ' calls.
        SkipChange = False

    End Sub

    '================================================================================================
    Friend Sub CalcStaticMargin()
        ' Margin in percent is 100 * (XFtot - CG) / MeanAerodynamicChords2(0), rounded to one
        ' decimal. For example, XFtot 120, CG 100 and a MAC of 200 give 10.
        lbl_StaticMargin.Text = Math.Round(100 * ((Planes(1).XFtot - Val(mtb_CGposmm.Text)) / Planes(1).Wings(1).MeanAerodynamicChords2(0)), 1)
        ' CgPercent is built from the label's rounded text rather than the unrounded value. With
        ' pcXFtot 0.35 and a margin of 10, it becomes 35 - 10 = 25.
        Planes(1).CgPercent = 100 * Planes(1).pcXFtot - CSng(lbl_StaticMargin.Text)
    End Sub

End Class
