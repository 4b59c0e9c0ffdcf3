' Drives a plane performance window: it loads the current plane's settings from Planes(1) into the
' inputs, writes them back with validation, runs the analysis for the selected tab and refreshes
' its charts, and separately sweeps motor-powered climb solutions. Input edits and combo changes
' all lead to PerfsCalc, which recalculates only when forced or auto-update is on, the form is
' visible and SkipChange is clear. PerfsSave runs before each calculation, so Planes(1) holds the
' current inputs when a solver starts. SolveClimb holds SkipChange for its whole sweep and polls
' StopCalc, which Escape sets, between DoEvents calls.
Imports BrilaRa.AeroPlaneModule
Imports BrilaRa.Common
Imports BrilaRa.ChartZoomPan
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form10_PlaneAnalysis
    Inherits Form

    Private tt As New ToolTip
    Private rs As New FormResizer
    ''' <summary>
    ''' Set by Escape, or by SolveClimb when a step throws or the sweep is done, and polled by the
    ''' SolveClimb loops; SolveClimb clears it at start and end.
    ''' </summary>
    Private StopCalc As Boolean = False
    ''' <summary>
    ''' Guard flag: while True, PerfsCalc returns at once and SolveClimb refuses to start, so
    ''' control updates made in code or during a sweep trigger no recalculation.
    ''' </summary>
    Private SkipChange As Boolean = False

    ''' <summary>
    ''' Each text array is indexed by LangIndex: entry 0 is English, entry 1 French.
    ''' </summary>
    Private ReadOnly txt_HelpSolve() As String = {"Solve for the selected tab",
                                                  "Résoudre pour l'onglet sélectionné"}
    Private ReadOnly txt_InvalidEnveloppe() As String = {"Invalid flight enveloppe",
                                                         "Enveloppe de vol invalide"}

    ''' <summary>
    ''' The four resolution names are in the same order as the step counts chosen in SolveClimb: 25,
    ''' 50, 75 and 100.
    ''' </summary>
    Private ReadOnly txt_SolveSpeed0() As String = {"Fast",
                                                    "Normal",
                                                    "Fine",
                                                    "Ultra fine"}

    Private ReadOnly txt_SolveSpeed1() As String = {"Rapide",
                                                    "Normal",
                                                    "Fin",
                                                    "Ultra fin"}
    ''' <summary>
    ''' Holds one name list per language so SetLanguage can fill cbb_Resolution with
    ''' txt_SolveSpeed(LangIndex).
    ''' </summary>
    Private ReadOnly txt_SolveSpeed() As Array = {txt_SolveSpeed0, txt_SolveSpeed1}

    Private ReadOnly txt_ClimbAngle() As String = {"Climb angle",
                                                  "Angle de montée"}
    Private ReadOnly txt_ClimbRate() As String = {"Climb rate",
                                                  "Taux de montée"}
    Private ReadOnly txt_Speed() As String = {"Speed",
                                                  "Vitesse"}
    Private ReadOnly txt_Power() As String = {"Power",
                                                  "Puissance"}
    Private ReadOnly txt_Force() As String = {"Force",
                                                  "Force"}

    Private ReadOnly txt_LevelFlightSpeed() As String = {"Level flight Speed",
                                                         "Vitesse en palier"}
    Private ReadOnly txt_HorFlightSpeed() As String = {"Horizontal flight Speed",
                                                       "Vitesse horizontale"}

    Public Sub New()

        InitializeComponent()
        ' SetLanguage runs before rs.FindAllControls, so the resizer records controls after French
        ' labels and the shifted lbl_18 are in place.
        SetLanguage()
        rs.FindAllControls(Me)
        ' KeyPreview lets OnKeyDown see Escape before the focused control does.
        KeyPreview = True

        For Each ct As Chart In GetAllControls(Me).OfType(Of Chart)()
            SetChartZoomWindows(ct, True, True)
        Next

        ' Numeric fields get the shared key-press and mouse-wheel handlers; rho and the three
        ' alpha fields get key filtering only and no wheel handler.
        AddHandler mtb_CGposmm.KeyPress, AddressOf KeyPressed_N01_Handler
        AddHandler mtb_CGposmm.MouseWheel, AddressOf MouseWheel_1_Handler
        AddHandler mtb_WingSpeed.KeyPress, AddressOf KeyPressed_N1P_Handler
        AddHandler mtb_WingSpeed.MouseWheel, AddressOf MouseWheel_1P_Handler
        AddHandler mtb_PlaneSpeed.KeyPress, AddressOf KeyPressed_N1P_Handler
        AddHandler mtb_PlaneSpeed.MouseWheel, AddressOf MouseWheel_1P_Handler
        AddHandler mtb_PlaneWeight1.KeyPress, AddressOf KeyPressed_N01P_Handler
        AddHandler mtb_PlaneWeight1.MouseWheel, AddressOf MouseWheel_01P_Handler
        AddHandler mtb_PlaneWeight2.KeyPress, AddressOf KeyPressed_N01P_Handler
        AddHandler mtb_PlaneWeight2.MouseWheel, AddressOf MouseWheel_01P_Handler
        AddHandler mtb_rho.KeyPress, AddressOf KeyPressed_N01P_Handler
        AddHandler txb_AlphaMin.KeyPress, AddressOf KeyPressed_N01_Handler
        AddHandler txb_AlphaMax.KeyPress, AddressOf KeyPressed_N01_Handler
        AddHandler txb_AlphaStep.KeyPress, AddressOf KeyPressed_N01P_Handler

        tt.SetToolTip(btn_RunAnalysis, txt_HelpSolve(LangIndex))

        ' Setting these indices may raise SelectedIndexChanged, but the form is not visible yet,
        ' so PerfsCalc returns at once. Resolution index 1 is "Normal", which gives 50 steps in
        ' SolveClimb.
        cbb_Wing_DragRCl.SelectedIndex = 0
        cbb_Resolution.SelectedIndex = 1
        cbb_PowerPlantQty.SelectedIndex = 0
        cbb_Throttle.SelectedIndex = 0
        cbb_PlaneSpeed_DragRCl.SelectedIndex = 0
        cbb_PlaneLift_DragRV.SelectedIndex = 0
        cbb_RollAngle.SelectedIndex = 0

        ' PerfsLoad runs last so the loaded values fill controls whose axes and lists are already
        ' set.
        UpdateAxisSpeedUnitAndMax()
        PerfsLoad()

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If init.SaveFormsPos Then
            With init
                ' The saved size and location are restored only when both saved dimensions exceed
                ' half the current size, so a collapsed or empty saved size is ignored.
                If Val(.Form10SizeLoc.Size.Width) > CInt(Size.Width / 2) And
                   Val(.Form10SizeLoc.Size.Height) > CInt(Size.Height / 2) Then
                    StartPosition = FormStartPosition.Manual
                    Location = .Form10SizeLoc.Location
                    Size = .Form10SizeLoc.Size
                End If
            End With
        End If
    End Sub

    Public Overloads Sub Show()

            If Visible = False Then
                ' Charts are cleared only when the form is being shown from hidden; calling Show
                ' on a form that is already visible keeps its plots.
                ResetCharts()
            End If
            MyBase.Show()

    End Sub

    Private Sub Form_Shown()
        For Each ct As Chart In GetAllControls(Me).OfType(Of Chart)()
            ' Each chart's Tag object, attached with SetChartZoomWindows in New, recomputes its
            ' axis base data now that the charts have their on-screen size.
            ct.Tag.UpdateAxisBaseData()
        Next
    End Sub

    Private Sub Form_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        rs.ResizeAllControls(Me, Me.Width, Me.Height)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ' Only a user close records the window as not shown; position and size are saved for every
        ' close reason.
        If e.CloseReason = CloseReason.UserClosing Then init.Form10SizeLoc.Show = False
        init.Form10SizeLoc.Location = Me.Location
        init.Form10SizeLoc.Size = Me.Size
        init.Save()
        MyBase.OnFormClosing(e)

    End Sub


    Private Sub CheckLic()

        If ApplicationIU = False Then
            ' With ApplicationIU False, export buttons are disabled on every tab except the first
            ' and enabled again when the first tab is selected; with it True they are left as they
            ' are.
            If tabControl1.SelectedIndex > 0 Then
                btn_ExportPerfCSV_Level.Enabled = False
                btn_ExportPerfCSV_Speed.Enabled = False
                btn_ExportPerfCSV_Weight.Enabled = False
                btn_ExportPerfsCSV_Climb.Enabled = False
                btn_ExportPerfsXML_Speed.Enabled = False
                btn_ExportPerfsXML_Weight.Enabled = False
                btn_ExportPerfsXML_Climb.Enabled = False
            Else
                btn_ExportPerfCSV_Level.Enabled = True
                btn_ExportPerfCSV_Speed.Enabled = True
                btn_ExportPerfCSV_Weight.Enabled = True
                btn_ExportPerfsCSV_Climb.Enabled = True
                btn_ExportPerfsXML_Speed.Enabled = True
                btn_ExportPerfsXML_Weight.Enabled = True
                btn_ExportPerfsXML_Climb.Enabled = True
            End If
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            ' Returning True consumes Escape so no control also handles it; the flag stops a
            ' running SolveClimb at its next check.
            StopCalc = True
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ' Mono's DoEvents hands key messages on without PreProcessMessage, so ProcessCmdKey never sees
    ' Escape during the SolveClimb sweep; the form's key preview (KeyPreview, set in New) does.
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then StopCalc = True
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub SetLanguage()

        ' Items are appended, not replaced, so this relies on SetLanguage running once, from New.
        cbb_Resolution.Items.AddRange(txt_SolveSpeed(LangIndex))
        cht_Climb_Angle.ChartAreas(0).AxisX.Title = txt_ClimbAngle(LangIndex) & " (°)"
        cht_Climb_Angle.ChartAreas(0).AxisY.Title = txt_ClimbRate(LangIndex) & " (m/s)"
        cht_Climb_Speed.ChartAreas(0).AxisY.Title = txt_ClimbRate(LangIndex) & " (m/s)"

        If LangIndex = 1 Then
            Me.Text = "Plane analysis"
            Me.btn_ExportPerfCSV_Level.Text = "Exporte en CSV"
            Me.btn_ExportPerfCSV_Speed.Text = "Exporte en CSV"
            Me.btn_ExportPerfCSV_Weight.Text = "Exporte en CSV"
            Me.btn_ExportPerfsCSV_Climb.Text = "Exporte en CSV"
            Me.btn_ExportPerfsXML_Speed.Text = "Sauve en XML"
            Me.btn_ExportPerfsXML_Weight.Text = "Sauve en XML"
            Me.btn_ExportPerfsXML_Climb.Text = "Sauve en XML"
            Me.btn_RunAnalysis.Text = "Analyse"
            Me.btn_SolveClimb.Text = "Résoudre montée"
            Me.btn_UserNote.Text = "Notes"
            Me.ckb_AutoUpdate.Text = "M.A.J. auto"
            Me.lbl_01.Text = "Position CG (mm)"
            Me.lbl_02.Text = "Marge Statique 1D (% CAM) :"
            Me.lbl_06.Text = "α pas"
            Me.lbl_10.Text = "Vitesse (m/s)"
            Me.lbl_11.Text = "Vitesse (m/s)"
            Me.lbl_12.Text = "Masse (kg)"
            Me.lbl_13.Text = "Charge alaire (g/dm²) :"
            Me.lbl_14.Text = "Masse (kg)"
            Me.lbl_15.Text = "Charge alaire (g/dm²) :"
            Me.lbl_16.Text = "Nb moteurs"
            Me.lbl_17.Text = "Gaz %"
            Me.lbl_18.Text = "Inclinaison roulis (°)"
            ' lbl_18 moves 10 pixels left only when the French text is applied.
            lbl_18.Left = lbl_18.Left - 10
            Me.rbt_Tail.Text = "Stab"
            Me.rbt_Wing.Text = "Ailes"
            Me.tab1.Text = "Surface portante isolée"
            Me.tab2.Text = "Avion, vitesse imposée"
            Me.tab3.Text = "Avion, portance imposée"
            Me.tab4.Text = "Avion, vol au moteur"

        End If
    End Sub

    Private Sub TabControl1SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' CheckLic runs before the recalculation so the export buttons match the new tab; the
        ' recalculation itself only happens with auto-update on.
        CheckLic()
        PerfsCalc(False)
    End Sub

    Private Sub mtb_CGposmmTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        CalcStaticMargin()
        PerfsCalc(False)
    End Sub

    Private Sub mtb_WingSpeedTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PerfsCalc(False)
    End Sub

    Private Sub mtb_PlaneSpeedTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        PerfsCalc(False)
    End Sub

    Private Sub mtb_PlaneWeightTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Val gives 0 for empty or non-numeric text, so such edits leave the wing load and results
        ' unchanged. Both weight fields share this handler, and the sender's name tells
        ' CalcWingLoad which one changed.
        If Val(sender.text) = 0 Then Exit Sub
        CalcWingLoad(sender.Name)
        PerfsCalc(False)
    End Sub

    Private Sub rbt_WingCheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs)
        UpdateWingAlone(1)
        PerfsCalc(False)
    End Sub

    Private Sub rbt_TailCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateWingAlone(3)
        PerfsCalc(False)
    End Sub

    Private Sub btn_RunAnalysisClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PerfsCalc(True)
    End Sub

    Private Sub Btn_SolveClimbClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SolveClimb()

    End Sub

    Private Sub btn_UserNoteClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The note is written back from frm.MyText however the dialog was closed; Using disposes
        ' the dialog afterwards.
        Using frm As New Form11_UserNote("current plane", Planes(1).UserNote, True)
            frm.ShowDialog()
            Planes(1).UserNote = frm.MyText
        End Using
    End Sub

    ''' <summary>
    ''' The string key chooses which result set is exported: "FixedSpeed", "FixedLift" or
    ''' "MotorClimb", matching tabs 2, 3 and 4.
    ''' </summary>
    Private Sub btn_ExportPerfs_Speed_Click(sender As Object, e As EventArgs)
        Planes(1).ExportPlanePerfs("FixedSpeed")
    End Sub

    Private Sub btn_ExportCSV_Speed_Click(sender As Object, e As EventArgs)
        Planes(1).ExportPlanePerfsCSV("FixedSpeed")
    End Sub

    Private Sub btn_ExportPerfs_Weight_Click(sender As Object, e As EventArgs)
        Planes(1).ExportPlanePerfs("FixedLift")
    End Sub

    Private Sub btn_ExportCSV_Weight_Click(sender As Object, e As EventArgs)
        Planes(1).ExportPlanePerfsCSV("FixedLift")
    End Sub

    Private Sub btn_ExportPerfs_Climb_Clic(sender As Object, e As EventArgs)
        Planes(1).ExportPlanePerfs("MotorClimb")
    End Sub

    Private Sub btn_ExportCSV_Level_Click(sender As Object, e As EventArgs)
        Planes(1).ExportMotorPerfsLevelCSV()
    End Sub

    Private Sub btn_ExportCSV_Climb_Click(sender As Object, e As EventArgs)
        Planes(1).ExportPlanePerfsCSV("MotorClimb")
    End Sub

    Private Sub cbb_Wing_DragRClSelectedIndexChanged(sender As Object, e As EventArgs)
        ' Changing a display option only redraws from existing results; no new calculation runs.
        UpdateWingAlone(If(rbt_Wing.Checked, 1, 3))
    End Sub

    Private Sub cbb_PlaneSpeed_DragRClSelectedIndexChanged(sender As Object, e As EventArgs)
        UpdatePlaneSpeed()
    End Sub

    Private Sub cbb_PlaneLift_DragRVSelectedIndexChanged(sender As Object, e As EventArgs)
        UpdatePlaneLift()
    End Sub

    Private Sub cbb_PowerPlantQtySelectedIndexChanged(sender As Object, e As EventArgs)
        ' Motor count, throttle and roll angle force a recalculation even with auto-update off.
        PerfsCalc(True)

    End Sub

    Private Sub cbb_ThrottleSelectedIndexChanged(sender As Object, e As EventArgs)
        PerfsCalc(True)

    End Sub

    Private Sub cbb_RollInclinationSelectedIndexChanged(Sender As Object, e As EventArgs)
        PerfsCalc(True)
    End Sub

    Friend Sub PerfsLoad()

        ' Any failing assignment, for example a value that a control rejects, is skipped so the
        ' remaining fields still load.
        On Error Resume Next
        ' SkipChange stays set while the fields are filled, so each TextChanged handler's
        ' PerfsCalc exits at once. It is cleared before the wing-load and chart refreshes, which
        ' must see the loaded values.
        SkipChange = True

        With Planes(1).Motors(1)
            cbb_PowerPlantQty.Text = .Qty
            cbb_Throttle.Text = .Throttle
        End With

        With Planes(1).PerfsSettings
            mtb_CGposmm.Text = .CGPos
            mtb_rho.Text = .Rho
            txb_AlphaMin.Text = .AlphaMin
            txb_AlphaMax.Text = .AlphaMax
            txb_AlphaStep.Text = .AlphaStep
            mtb_WingSpeed.Text = .Speed(0)
            mtb_PlaneSpeed.Text = .Speed(1)
            mtb_PlaneWeight1.Text = .Weight
            ' Both weight fields show the same single stored weight; PerfsSave reads back only
            ' mtb_PlaneWeight1.
            mtb_PlaneWeight2.Text = .Weight
            cbb_RollAngle.Text = .RollAngle
        End With

        SkipChange = False
        CalcStaticMargin()
        ' An empty name is passed to CalcWingLoad here because both weight fields were just given
        ' the same value.
        CalcWingLoad("")

        UpdateWingAlone(1)
        UpdatePlaneSpeed()
        UpdatePlaneLift()
        UpdatePlaneMotorLevel()
        UpdatePlaneClimb()

        For Each ct As Chart In GetAllControls(Me).OfType(Of Chart)()
            ct.Tag.UpdateAxisBaseData()
        Next

    End Sub

    Friend Function PerfsSave() As Boolean

        With Planes(1).Motors(1)
            ' Val turns empty or non-numeric text into 0, so the step and rho checks below replace
            ' zeros with defaults.
            .Qty = Val(cbb_PowerPlantQty.Text)
            .Throttle = Val(cbb_Throttle.Text)
        End With

        With Planes(1).PerfsSettings
            .CGPos = Val(mtb_CGposmm.Text)
            .Rho = Val(mtb_rho.Text)
            .AlphaMin = Val(txb_AlphaMin.Text)
            .AlphaMax = Val(txb_AlphaMax.Text)
            .AlphaStep = Val(txb_AlphaStep.Text)
            .Speed(0) = Val(mtb_WingSpeed.Text)
            .Speed(1) = Val(mtb_PlaneSpeed.Text)
            .Weight = Val(mtb_PlaneWeight1.Text)
            .RollAngle = Val(cbb_RollAngle.Text)
            .ClimbResol = cbb_Resolution.SelectedIndex
        End With

        With Planes(1).PerfsSettings
            ' The zero step is replaced before the division below, which would otherwise divide by
            ' zero.
            If .AlphaStep = 0 Then
                txb_AlphaStep.Text = 1
                .AlphaStep = 1
            End If

            ' The envelope must span at least 4 steps after rounding. Example: min −5, max 15,
            ' step 1 gives 20, which passes; min 0, max 3, step 1 gives 3, which is refused.
            If CInt((.AlphaMax - .AlphaMin) / .AlphaStep) < 4 Then
                MsgBox(txt_InvalidEnveloppe(LangIndex))
                ' The cursor is reset here because callers set the wait cursor and exit at once on
                ' False.
                Cursor = Cursors.Default
                Return False
            End If

            If .Rho = 0 Then
                mtb_rho.Text = 1.2
                .Rho = 1.2
            End If
        End With
        Return True
    End Function

    Friend Sub PerfsCalc(ByVal ForceUpdate As Boolean)

        If ForceUpdate = False And
           ckb_AutoUpdate.Checked = False Then Exit Sub

        If Visible = False Then Exit Sub
        If SkipChange Then Exit Sub

        ' In VB And binds tighter than Or, so the climb button turns coral when the update is
        ' forced, or when auto-update is on and the plane is unsaved. SolveClimb sets it back to
        ' white.
        If ForceUpdate Or
           ckb_AutoUpdate.Checked And
           PlaneUnsaved Then btn_SolveClimb.BackColor = Color.Coral

        ResetCharts()

        Cursor = Cursors.WaitCursor
        ' On a refused envelope PerfsSave has already reset the cursor and shown the message, so
        ' nothing more is done.
        If Not PerfsSave() Then Exit Sub

        Select Case tabControl1.SelectedIndex
            Case 0
                ' The surface index is 1 for the wing and 3 for the tail, the same pair the
                ' radio-button handlers pass to UpdateWingAlone.
                Dim Nx As Integer = If(rbt_Wing.Checked, 1, 3)
                Planes(1).CalcWingAlone(Nx)
                UpdateWingAlone(Nx)

            Case 1
                Planes(1).CalcPlanePerfs("FixedSpeed", 0, 0, 0)
                UpdatePlaneSpeed()

            Case 2
                Planes(1).CalcPlanePerfs("FixedLift", 0, 0, 0)
                UpdatePlaneLift()

            Case 3
                Planes(1).CalcPlaneMotorLevel()
                UpdatePlaneMotorLevel()

        End Select

        Cursor = Cursors.Default

    End Sub

    Private Sub SolveClimb()

        Dim FinalAngle, MotorSpeed, PlaneDrag, ThrustNeeded, Fx As Single
        Dim L_Qty As Integer = 0
        Dim Nx As Integer

        ' SkipChange also serves as a re-entry lock: DoEvents inside the sweep can deliver another
        ' click on the button, which then returns here.
        If SkipChange Then Exit Sub
        SkipChange = True
        btn_SolveClimb.BackColor = Color.White
        Cursor = Cursors.WaitCursor
        StopCalc = False
        ' A refused envelope (message shown) solves nothing.
        If Not PerfsSave() Then
            SkipChange = False
            Exit Sub
        End If

        ' Nx becomes both the number of speed rows (Nv) and the number of climb-rate steps per row
        ' (Na).
        Select Case cbb_Resolution.SelectedIndex
            Case 0 : Nx = 25
            Case 1 : Nx = 50
            Case 2 : Nx = 75
            Case 3 : Nx = 100
        End Select

        Dim Nv As Integer = Nx
        Dim Na As Integer = Nx

        cht_Climb_Speed.Series("Linear").Points.Clear()
        cht_Climb_Angle.Series("Linear").Points.Clear()
        cht_Climb_RPMV.Series("RPM(x1000)").Points.Clear()
        cht_Climb_RPMV.Series("Current").Points.Clear()
        cht_Climb_RPMV.Series("BladesTipSpeed(x10)").Points.Clear()
        cht_Climb_Speed.Update()
        cht_Climb_Angle.Update()
        cht_Climb_RPMV.Update()

        ' N0 and N1 are the geared no-load and geared loaded rpm scaled by throttle percent; at 80
        ' % throttle and 10000 rpm this gives 8000.
        Dim N0 As Single = Planes(1).Motors(1).GearedNoLoadRpm * Planes(1).Motors(1).Throttle / 100
        Dim N1 As Single = Planes(1).Motors(1).GearedRpm * Planes(1).Motors(1).Throttle / 100

        ' The propeller is first evaluated at zero airspeed; its input power gives InitialCurrent,
        ' the reference for the current scaling later in the sweep.
        Planes(1).Propellers(1).CalcPerf(N0, N1, 0, Planes(1).PerfsSettings.Rho)
        Planes(1).Motors(1).CurrentStep = Planes(1).Motors(1).Current
        Planes(1).Motors(1).CalcEta()
        Dim InitialCurrent As Single = Planes(1).Propellers(1).Pin / Planes(1).Motors(1).Efficiency / Planes(1).Motors(1).Voltage

        Dim Tx As Single
        Dim Vx00 As Single = 0.9 * Planes(1).Propellers(1).ReducedStaticSpeed  '0.9 pour que ça converge toujours
        Dim VxT As Single
        Dim VzT As Single
        Dim VzStart As Single = 0
        Dim JJ As Integer = 0
        Dim top2 As Boolean = False



        ' Each row fixes a horizontal speed that falls linearly from Vx00 towards 0. With Vx00 =
        ' 20 and Nv = 50, row J = 10 uses 20 × (1 − 10/50) = 16 m/s.
        For J = JJ To Nv
            VxT = Vx00 * (1 - J / Nv)

            ' J never exceeds Nv, so the progress value stays within 0 to 100.
            pgb_ClimbRate.Value = 100 * J / Nv
            pgb_ClimbRate.Update()

            For ja As Integer = 0 To Na

                ' Vz is swept over a 10 m/s window starting at VzStart. After a solution above 5
                ' m/s, the next row starts 5 m/s below it, so a solution at 7 m/s makes the next
                ' row scan 2 to 12.
                VzT = VzStart + 10 * ja / Na
                ' MotorSpeed is the airspeed along the flight path and FinalAngle the climb angle
                ' in degrees. For Vx = 10 and Vz = 10 they are about 14.14 m/s and 45°.
                MotorSpeed = (VxT ^ 2 + VzT ^ 2) ^ 0.5
                FinalAngle = Math.Atan(VzT / VxT) * 180 / Math.PI
                ' Fx is the weight component perpendicular to the path, the lift the climb needs:
                ' m × 9.81 × cos γ, about 0.707 × m × 9.81 at 45°.
                Fx = Planes(1).PerfsSettings.Weight * 9.81 * Math.Cos(FinalAngle * Math.PI / 180)

                Try
                    Planes(1).CalcPlanePerfs("Climb", MotorSpeed, Fx, 0)
                    Planes(1).Propellers(1).CalcPerf(N0, N1, MotorSpeed, Planes(1).PerfsSettings.Rho)
                    PlaneDrag = Planes(1).ClimbSearchDatas(0).D_L
                    ' Thrust needed is drag plus the weight component along the path, m × 9.81 ×
                    ' sin γ; the available thrust Tx is one propeller's thrust times the motor
                    ' count.
                    ThrustNeeded = Planes(1).ClimbSearchDatas(0).D_L + Planes(1).PerfsSettings.Weight * 9.81 * Math.Sin(FinalAngle * Math.PI / 180)
                    Tx = Planes(1).Propellers(1).Thrust * Planes(1).Motors(1).Qty
                Catch
                    ' A failure in either solver ends the sweep at the next StopCalc check instead
                    ' of raising an error.
                    StopCalc = True
                End Try

                ' Only a positive drag result is used, which also keeps ThrustNeeded positive in
                ' the division below.
                If PlaneDrag > 0 Then
                    ' The relative tolerance narrows with resolution: 5/50 = 10 % at Normal and
                    ' 5/100 = 5 % at Ultra fine. The first climb rate in the row that meets it is
                    ' taken as that speed's solution.
                    If Math.Abs((Tx - ThrustNeeded) / ThrustNeeded) < 5 / Na Then

                        Dim PropCurrent As Single = Planes(1).Propellers(1).Pin / Planes(1).Motors(1).Efficiency / Planes(1).Motors(1).Voltage
                        ' The current is scaled from the zero-speed reference InitialCurrent and by
                        ' the cube of the throttle fraction. At 50 % throttle the factor is 0.125.
                        Dim current As Single = Planes(1).Motors(1).Current * PropCurrent / InitialCurrent * (Planes(1).Motors(1).Throttle / 100) ^ 3

                        ' The results array grows by one element for each solution; L_Qty counts
                        ' the points stored so far.
                        ReDim Preserve Planes(1).PerfsDatas3(L_Qty)
                        ' Each point copies the climb search result, then overwrites its motor and
                        ' propeller fields with the values found for this point.
                        Planes(1).PerfsDatas3(L_Qty) = Planes(1).ClimbSearchDatas(0)
                        Planes(1).PerfsDatas3(L_Qty).MotorProp.Vx = VxT
                        Planes(1).PerfsDatas3(L_Qty).MotorProp.Vz = VzT
                        Planes(1).PerfsDatas3(L_Qty).MotorProp.Ga = FinalAngle
                        Planes(1).PerfsDatas3(L_Qty).MotorProp.T = Tx
                        Planes(1).PerfsDatas3(L_Qty).MotorProp.N = Planes(1).Propellers(1).Rpm
                        ' P is thrust times path speed, giving power in watts.
                        Planes(1).PerfsDatas3(L_Qty).MotorProp.P = Tx * MotorSpeed
                        ' Tip speed is diameter in inches converted to metres, times π, times
                        ' revolutions per second. A 10 inch propeller at 12000 rpm gives 0.254 × π
                        ' × 200 ≈ 160 m/s.
                        Planes(1).PerfsDatas3(L_Qty).MotorProp.S = Planes(1).Propellers(1).Diameter * 0.0254 * Math.PI * Planes(1).Propellers(1).Rpm / 60
                        Planes(1).PerfsDatas3(L_Qty).MotorProp.I = current

                        With Planes(1).PerfsDatas3(L_Qty).MotorProp
                            ' Speeds are multiplied by init.SpeedCoeff for the display unit; rpm
                            ' and tip speed are divided by 1000 and 10 to match the series names.
                            cht_Climb_Speed.Series("Linear").Points.AddXY(.Vx * init.SpeedCoeff, .Vz)
                            cht_Climb_Angle.Series("Linear").Points.AddXY(.Ga, .Vz)
                            cht_Climb_RPMV.Series("RPM(x1000)").Points.AddXY(.Vx * init.SpeedCoeff, .N / 1000)
                            cht_Climb_RPMV.Series("Current").Points.AddXY(.Vx * init.SpeedCoeff, .I)
                            cht_Climb_RPMV.Series("BladesTipSpeed(x10)").Points.AddXY(.Vx * init.SpeedCoeff, .S / 10)
                        End With

                        cht_Climb_Speed.Update()
                        cht_Climb_Angle.Update()
                        cht_Climb_RPMV.Update()

                        L_Qty += 1
                        If VzT > 2 Then top2 = True
                        If VzT > 5 Then VzStart = VzT - 5 Else VzStart = 0
                        Exit For

                    End If
                End If
                ' Once drag alone exceeds the available thrust, the row ends without a point.
                If PlaneDrag > Tx Then Exit For

                ' DoEvents keeps the charts and progress bar responsive and lets Escape reach
                ' OnKeyDown or ProcessCmdKey.
                Application.DoEvents()
                If StopCalc Then Exit For

            Next

            ' VzT is the last climb rate tested in the row. It is 0 or less only when the row
            ' stopped on its first step with VzStart at 0, so after a climb above 2 m/s has been
            ' found, a row that tops out at level flight ends the sweep.
            If top2 And VzT <= 0 Then StopCalc = True
            Application.DoEvents()
            If StopCalc Then Exit For

        Next

        ' Both flags are cleared whether the sweep finished, was stopped with Escape or ended on
        ' an error, so later edits and solves work again.
        StopCalc = False
        SkipChange = False
        Cursor = Cursors.Default
        pgb_ClimbRate.Value = 100

    End Sub

End Class
