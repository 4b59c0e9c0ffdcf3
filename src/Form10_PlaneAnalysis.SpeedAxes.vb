' Rescales the speed (X) axes of eight charts to the speed unit in init.SpeedUnit. It picks a
' maximum and tick interval for that unit and writes them to the axes. It then asks each chart's
' Tag object to refresh through UpdateAxisBaseData. Last, it rebuilds the titles and label formats
' from the localized text arrays and init's unit and format strings. The form's Shown event is
' passed on to Form_Shown.
Partial Public Class Form10_PlaneAnalysis
    Inherits System.Windows.Forms.Form

    Friend Sub UpdateAxisSpeedUnitAndMax()
        ' A statement that fails is skipped and the next one runs, so one failing chart or Tag
        ' call does not stop the other charts from being updated.
        On Error Resume Next

        ' Both stay 0 if init.SpeedUnit matches none of the three units, and every speed axis
        ' maximum would then be set to 0.
        Dim SpeedAxisMax As Integer
        Dim SpeedAxisInterval As Integer

        If init.SpeedUnit = Speed.Unit(0) Then
            SpeedAxisMax = 50
            SpeedAxisInterval = 10
        End If
        ' With Speed.Unit(1), for example, the axis runs from its minimum up to 150 in steps of
        ' 30, which gives five intervals when the minimum is 0.
        If init.SpeedUnit = Speed.Unit(1) Then
            SpeedAxisMax = 150
            SpeedAxisInterval = 30
        End If
        If init.SpeedUnit = Speed.Unit(2) Then
            SpeedAxisMax = 100
            SpeedAxisInterval = 25
        End If

        'Speed axis maxima
        cht_PlaneLift_ClSpeed.ChartAreas(0).AxisX.Maximum = SpeedAxisMax
        ' The four lift charts only get a new maximum here, so their interval stays as it was.
        cht_PlaneLift_DragRV.ChartAreas(0).AxisX.Maximum = SpeedAxisMax
        cht_PlaneLift_ClCdV.ChartAreas(0).AxisX.Maximum = SpeedAxisMax
        cht_PlaneLift_PwV.ChartAreas(0).AxisX.Maximum = SpeedAxisMax


        cht_Motor_PwV.ChartAreas(0).AxisX.Maximum = SpeedAxisMax
        cht_Motor_PwV.ChartAreas(0).AxisX.Interval = SpeedAxisInterval
        cht_Motor_RPMV.ChartAreas(0).AxisX.Maximum = SpeedAxisMax
        cht_Motor_RPMV.ChartAreas(0).AxisX.Interval = SpeedAxisInterval
        cht_Climb_Speed.ChartAreas(0).AxisX.Maximum = SpeedAxisMax
        cht_Climb_Speed.ChartAreas(0).AxisX.Interval = SpeedAxisInterval

        cht_Climb_RPMV.ChartAreas(0).AxisX.Maximum = SpeedAxisMax
        cht_Climb_RPMV.ChartAreas(0).AxisX.Interval = SpeedAxisInterval

        ' These late-bound calls on each chart's Tag come after the new maxima and intervals are
        ' already set on the axes.
        cht_PlaneLift_ClSpeed.Tag.UpdateAxisBaseData()
        cht_PlaneLift_DragRV.Tag.UpdateAxisBaseData()
        cht_PlaneLift_ClCdV.Tag.UpdateAxisBaseData()
        cht_PlaneLift_PwV.Tag.UpdateAxisBaseData()
        cht_Motor_PwV.Tag.UpdateAxisBaseData()
        cht_Motor_RPMV.Tag.UpdateAxisBaseData()
        cht_Climb_Speed.Tag.UpdateAxisBaseData()
        cht_Climb_RPMV.Tag.UpdateAxisBaseData()


        'Axis titles
        cht_PlaneLift_ClSpeed.ChartAreas(0).AxisX.Title = txt_Speed(LangIndex) & " (" & init.SpeedUnit & ")"
        ' Each title is the text for LangIndex followed by the unit in brackets, for example a
        ' speed label then " (" & init.SpeedUnit & ")".
        cht_PlaneLift_DragRV.ChartAreas(0).AxisX.Title = txt_Speed(LangIndex) & " (" & init.SpeedUnit & ")"
        cht_PlaneLift_ClCdV.ChartAreas(0).AxisX.Title = txt_Speed(LangIndex) & " (" & init.SpeedUnit & ")"
        cht_PlaneLift_PwV.ChartAreas(0).AxisX.Title = txt_Speed(LangIndex) & " (" & init.SpeedUnit & ")"

        cht_Motor_PwV.ChartAreas(0).AxisX.Title = txt_LevelFlightSpeed(LangIndex) & " (" & init.SpeedUnit & ")"
        cht_Motor_RPMV.ChartAreas(0).AxisX.Title = txt_LevelFlightSpeed(LangIndex) & " (" & init.SpeedUnit & ")"

        cht_Climb_Speed.ChartAreas(0).AxisX.Title = txt_HorFlightSpeed(LangIndex) & " (" & init.SpeedUnit & ")"
        cht_Climb_RPMV.ChartAreas(0).AxisX.Title = txt_HorFlightSpeed(LangIndex) & " (" & init.SpeedUnit & ")"


        ' Only this chart's Y axis gets a force unit title and a force label format.
        cht_Motor_PwV.ChartAreas(0).AxisY.Title = txt_Force(LangIndex) & " (" & init.ForceUnit & ")"

        cht_PlaneLift_ClSpeed.ChartAreas(0).AxisX.LabelStyle.Format = init.SpeedNgraph
        cht_PlaneLift_DragRV.ChartAreas(0).AxisX.LabelStyle.Format = init.SpeedNgraph
        cht_PlaneLift_ClCdV.ChartAreas(0).AxisX.LabelStyle.Format = init.SpeedNgraph
        cht_PlaneLift_PwV.ChartAreas(0).AxisX.LabelStyle.Format = init.SpeedNgraph

        cht_Motor_PwV.ChartAreas(0).AxisX.LabelStyle.Format = init.SpeedNgraph
        cht_Motor_RPMV.ChartAreas(0).AxisX.LabelStyle.Format = init.SpeedNgraph

        cht_Climb_Speed.ChartAreas(0).AxisX.LabelStyle.Format = init.SpeedNgraph
        cht_Climb_RPMV.ChartAreas(0).AxisX.LabelStyle.Format = init.SpeedNgraph


        cht_Motor_PwV.ChartAreas(0).AxisY.LabelStyle.Format = init.ForceNgraph

    End Sub

    ''' <summary>
    ''' Shown is raised when the form is first displayed, and this handler passes it straight to
    ''' Form_Shown.
    ''' </summary>
    Private Sub HandleFormShown(sender As Object, e As EventArgs) Handles Me.Shown
        Form_Shown()
    End Sub


End Class
