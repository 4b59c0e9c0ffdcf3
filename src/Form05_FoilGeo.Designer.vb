Partial Class Form05_FoilGeo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim DataPoint2 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, 0.0R)
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form05_FoilGeo))
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.cht_Foil = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ltb_FoilPoints = New System.Windows.Forms.ListBox()
        Me.btn_LoadFoil = New System.Windows.Forms.Button()
        Me.btn_NacaFoil = New System.Windows.Forms.Button()
        Me.btn_PolarMake = New System.Windows.Forms.Button()
        Me.ckb_ShowCPgraph = New System.Windows.Forms.CheckBox()
        Me.btn_SaveFoil = New System.Windows.Forms.Button()
        Me.btn_ShowBezier = New System.Windows.Forms.Button()
        Me.btn_ApplyChanges = New System.Windows.Forms.Button()
        Me.txb_Foil_Ep = New System.Windows.Forms.TextBox()
        Me.txb_Foil_EpPos = New System.Windows.Forms.TextBox()
        Me.lbl_01 = New System.Windows.Forms.Label()
        Me.lbl_02 = New System.Windows.Forms.Label()
        Me.lbl_03 = New System.Windows.Forms.Label()
        Me.lbl_04 = New System.Windows.Forms.Label()
        Me.txb_Foil_CambPos = New System.Windows.Forms.TextBox()
        Me.txb_Foil_Camb = New System.Windows.Forms.TextBox()
        Me.lbl_05 = New System.Windows.Forms.Label()
        Me.txb_Foil_nbPts = New System.Windows.Forms.TextBox()
        Me.btn_AddFlap = New System.Windows.Forms.Button()
        Me.btn_Derotate = New System.Windows.Forms.Button()
        Me.btn_Unit = New System.Windows.Forms.Button()
        Me.btn_Smooth = New System.Windows.Forms.Button()
        Me.btn_MixFoils = New System.Windows.Forms.Button()
        Me.lbl_06 = New System.Windows.Forms.Label()
        Me.lbl_07 = New System.Windows.Forms.Label()
        Me.txb_Foil_TEgap = New System.Windows.Forms.TextBox()
        Me.lbl_08 = New System.Windows.Forms.Label()
        Me.lbl_09 = New System.Windows.Forms.Label()
        Me.lbl_10 = New System.Windows.Forms.Label()
        Me.lbl_11 = New System.Windows.Forms.Label()
        Me.txb_Foil_LErad = New System.Windows.Forms.TextBox()
        Me.btn_SplineToFoil = New System.Windows.Forms.Button()
        Me.btn_FlipFoil = New System.Windows.Forms.Button()
        Me.btn_ResetFoil = New System.Windows.Forms.Button()
        Me.btn_SaveDxfFoil = New System.Windows.Forms.Button()
        Me.grb_05 = New System.Windows.Forms.GroupBox()
        Me.grb_01 = New System.Windows.Forms.GroupBox()
        Me.grb_02 = New System.Windows.Forms.GroupBox()
        Me.grb_03 = New System.Windows.Forms.GroupBox()
        Me.ckb_RePane = New System.Windows.Forms.CheckBox()
        Me.btn_ImageUp = New System.Windows.Forms.Button()
        Me.btn_ImageDown = New System.Windows.Forms.Button()
        Me.btn_ImageLeft = New System.Windows.Forms.Button()
        Me.btn_ImageRight = New System.Windows.Forms.Button()
        Me.btn_ImageZoomPlus = New System.Windows.Forms.Button()
        Me.btn_ImageZoomMinus = New System.Windows.Forms.Button()
        Me.grb_AdjustImage = New System.Windows.Forms.GroupBox()
        Me.btn_ImageRotMinus = New System.Windows.Forms.Button()
        Me.btn_ImageRotPlus = New System.Windows.Forms.Button()
        Me.ckb_Ratio = New System.Windows.Forms.CheckBox()
        Me.grb_04 = New System.Windows.Forms.GroupBox()
        Me.btn_BackPic = New System.Windows.Forms.Button()
        Me.btn_BackFoil = New System.Windows.Forms.Button()
        Me.ckb_InitBL = New System.Windows.Forms.CheckBox()
        Me.grb_06 = New System.Windows.Forms.GroupBox()
        Me.btn_PolarShow = New System.Windows.Forms.Button()
        Me.txb_AlphaStep = New System.Windows.Forms.TextBox()
        Me.txb_AlphaMax = New System.Windows.Forms.TextBox()
        Me.txb_AlphaMin = New System.Windows.Forms.TextBox()
        Me.lbl_27 = New System.Windows.Forms.Label()
        Me.lbl_26 = New System.Windows.Forms.Label()
        Me.lbl_25 = New System.Windows.Forms.Label()
        Me.txb_XtrBot = New System.Windows.Forms.TextBox()
        Me.txb_XtrTop = New System.Windows.Forms.TextBox()
        Me.txb_nCrit = New System.Windows.Forms.TextBox()
        Me.lbl_24 = New System.Windows.Forms.Label()
        Me.lbl_23 = New System.Windows.Forms.Label()
        Me.lbl_22 = New System.Windows.Forms.Label()
        Me.lbl_21 = New System.Windows.Forms.Label()
        Me.lbl_20 = New System.Windows.Forms.Label()
        Me.grb_PolData = New System.Windows.Forms.GroupBox()
        Me.btn_UserNote = New System.Windows.Forms.Button()
        Me.btn_Pol3D = New System.Windows.Forms.Button()
        Me.btn_PolarSave = New System.Windows.Forms.Button()
        Me.ltb_PolData = New System.Windows.Forms.ListBox()
        Me.ckb_Confirm = New System.Windows.Forms.CheckBox()
        Me.btn_Undo = New System.Windows.Forms.Button()
        Me.grb_MixFoils = New System.Windows.Forms.GroupBox()
        Me.btn_MixFoils_RatioDn2 = New System.Windows.Forms.Label()
        Me.btn_MixFoils_RatioDn1 = New System.Windows.Forms.Label()
        Me.btn_MixFoils_RatioUp2 = New System.Windows.Forms.Label()
        Me.btn_MixFoils_RatioUp1 = New System.Windows.Forms.Label()
        Me.btn_MixFoils_lbl2 = New System.Windows.Forms.Label()
        Me.btn_MixFoils_lbl1 = New System.Windows.Forms.Label()
        Me.btn_MixFoils_Load2 = New System.Windows.Forms.Button()
        Me.btn_MixFoils_Load1 = New System.Windows.Forms.Button()
        Me.trb_MixFoils_2 = New System.Windows.Forms.TrackBar()
        Me.trb_MixFoils_1 = New System.Windows.Forms.TrackBar()
        Me.btn_Set = New System.Windows.Forms.Button()
        Me.rbt_Spline = New System.Windows.Forms.RadioButton()
        Me.rbt_Lines = New System.Windows.Forms.RadioButton()
        Me.ckb_DXFtext = New System.Windows.Forms.CheckBox()
        CType(Me.cht_Foil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_05.SuspendLayout()
        Me.grb_01.SuspendLayout()
        Me.grb_02.SuspendLayout()
        Me.grb_03.SuspendLayout()
        Me.grb_AdjustImage.SuspendLayout()
        Me.grb_04.SuspendLayout()
        Me.grb_06.SuspendLayout()
        Me.grb_PolData.SuspendLayout()
        Me.grb_MixFoils.SuspendLayout()
        CType(Me.trb_MixFoils_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trb_MixFoils_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cht_Foil
        '
        Me.cht_Foil.BackColor = System.Drawing.SystemColors.Control
        ChartArea1.AxisX.Interval = 0.1R
        ChartArea1.AxisX.IsLabelAutoFit = False
        ChartArea1.AxisX.IsMarksNextToAxis = False
        ChartArea1.AxisX.IsStartedFromZero = False
        ChartArea1.AxisX.LabelStyle.Format = "N1"
        ChartArea1.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea1.AxisX.Maximum = 1.0R
        ChartArea1.AxisX.Minimum = 0.0R
        ChartArea1.AxisX.Title = "x/c"
        ChartArea1.AxisY.Interval = 0.05R
        ChartArea1.AxisY.IsLabelAutoFit = False
        ChartArea1.AxisY.IsMarksNextToAxis = False
        ChartArea1.AxisY.LabelStyle.Format = "N2"
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea1.AxisY.Maximum = 0.2R
        ChartArea1.AxisY.Minimum = -0.2R
        ChartArea1.AxisY.Title = "y/c"
        ChartArea1.AxisY2.Interval = 1.0R
        ChartArea1.AxisY2.IsLabelAutoFit = False
        ChartArea1.BackColor = System.Drawing.Color.FloralWhite
        ChartArea1.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea1.BorderColor = System.Drawing.Color.DimGray
        ChartArea1.CursorX.Interval = 0.0R
        ChartArea1.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.CursorY.Interval = 0.0R
        ChartArea1.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.Name = "ChartArea0"
        ChartArea1.Position.Auto = False
        ChartArea1.Position.Height = 100.0!
        ChartArea1.Position.Width = 100.0!
        ChartArea1.ShadowOffset = 2
        Me.cht_Foil.ChartAreas.Add(ChartArea1)
        Legend1.Enabled = False
        Legend1.Name = "Legend1"
        Me.cht_Foil.Legends.Add(Legend1)
        Me.cht_Foil.Location = New System.Drawing.Point(2, 6)
        Me.cht_Foil.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cht_Foil.Name = "cht_Foil"
        Series1.ChartArea = "ChartArea0"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series1.Legend = "Legend1"
        Series1.Name = "Default"
        DataPoint1.MarkerSize = 0
        DataPoint2.MarkerSize = 0
        Series1.Points.Add(DataPoint1)
        Series1.Points.Add(DataPoint2)
        Series2.ChartArea = "ChartArea0"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series2.Color = System.Drawing.Color.Blue
        Series2.Legend = "Legend1"
        Series2.Name = "Background foil"
        Series3.ChartArea = "ChartArea0"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series3.Color = System.Drawing.Color.Red
        Series3.IsVisibleInLegend = False
        Series3.LabelFormat = "f4"
        Series3.Legend = "Legend1"
        Series3.MarkerSize = 4
        Series3.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
        Series3.Name = "Current foil"
        Series4.ChartArea = "ChartArea0"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series4.Color = System.Drawing.Color.Fuchsia
        Series4.IsVisibleInLegend = False
        Series4.Legend = "Legend1"
        Series4.Name = "Bezier foil"
        Series5.ChartArea = "ChartArea0"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series5.Color = System.Drawing.Color.Blue
        Series5.IsVisibleInLegend = False
        Series5.LabelFormat = "f4"
        Series5.Legend = "Legend1"
        Series5.MarkerSize = 8
        Series5.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
        Series5.Name = "Bezier ctrl point"
        Me.cht_Foil.Series.Add(Series1)
        Me.cht_Foil.Series.Add(Series2)
        Me.cht_Foil.Series.Add(Series3)
        Me.cht_Foil.Series.Add(Series4)
        Me.cht_Foil.Series.Add(Series5)
        Me.cht_Foil.Size = New System.Drawing.Size(722, 306)
        Me.cht_Foil.TabIndex = 0
        Me.cht_Foil.TabStop = False
        AddHandler Me.cht_Foil.DoubleClick, AddressOf Me.Chart1DoubleClick
        AddHandler Me.cht_Foil.MouseDown, AddressOf Me.Chart1MouseDown
        AddHandler Me.cht_Foil.MouseEnter, AddressOf Me.Chart1MouseEnter
        AddHandler Me.cht_Foil.MouseMove, AddressOf Me.Chart1MouseMove
        AddHandler Me.cht_Foil.MouseUp, AddressOf Me.Chart1MouseUp
        '
        'ltb_FoilPoints
        '
        Me.ltb_FoilPoints.FormattingEnabled = True
        Me.ltb_FoilPoints.ItemHeight = 15
        Me.ltb_FoilPoints.Location = New System.Drawing.Point(726, 12)
        Me.ltb_FoilPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.ltb_FoilPoints.Name = "ltb_FoilPoints"
        Me.ltb_FoilPoints.Size = New System.Drawing.Size(134, 559)
        Me.ltb_FoilPoints.TabIndex = 1
        AddHandler Me.ltb_FoilPoints.SelectedIndexChanged, AddressOf Me.ltb_FoilPointsSelectedIndexChanged
        AddHandler Me.ltb_FoilPoints.DoubleClick, AddressOf Me.ltb_FoilPointsDoubleClick
        AddHandler Me.ltb_FoilPoints.KeyDown, AddressOf Me.ltb_FoilPointsKeyDown
        AddHandler Me.ltb_FoilPoints.MouseDown, AddressOf Me.ltb_FoilPointsMouseDown
        '
        'btn_LoadFoil
        '
        Me.btn_LoadFoil.BackColor = System.Drawing.Color.White
        Me.btn_LoadFoil.Location = New System.Drawing.Point(9, 21)
        Me.btn_LoadFoil.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_LoadFoil.Name = "btn_LoadFoil"
        Me.btn_LoadFoil.Size = New System.Drawing.Size(79, 37)
        Me.btn_LoadFoil.TabIndex = 2
        Me.btn_LoadFoil.TabStop = False
        Me.btn_LoadFoil.Text = "Load"
        Me.btn_LoadFoil.UseVisualStyleBackColor = False
        AddHandler Me.btn_LoadFoil.Click, AddressOf Me.btn_LoadFoilClick
        '
        'btn_NacaFoil
        '
        Me.btn_NacaFoil.BackColor = System.Drawing.Color.White
        Me.btn_NacaFoil.Location = New System.Drawing.Point(96, 21)
        Me.btn_NacaFoil.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_NacaFoil.Name = "btn_NacaFoil"
        Me.btn_NacaFoil.Size = New System.Drawing.Size(79, 37)
        Me.btn_NacaFoil.TabIndex = 3
        Me.btn_NacaFoil.TabStop = False
        Me.btn_NacaFoil.Text = "NACA 4/5"
        Me.btn_NacaFoil.UseVisualStyleBackColor = False
        AddHandler Me.btn_NacaFoil.Click, AddressOf Me.btn_NacaFoilClick
        '
        'btn_PolarMake
        '
        Me.btn_PolarMake.BackColor = System.Drawing.Color.White
        Me.btn_PolarMake.Location = New System.Drawing.Point(215, 16)
        Me.btn_PolarMake.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_PolarMake.Name = "btn_PolarMake"
        Me.btn_PolarMake.Size = New System.Drawing.Size(79, 24)
        Me.btn_PolarMake.TabIndex = 4
        Me.btn_PolarMake.TabStop = False
        Me.btn_PolarMake.Text = "Make polar"
        Me.btn_PolarMake.UseVisualStyleBackColor = False
        AddHandler Me.btn_PolarMake.Click, AddressOf Me.btn_PolarMakeClick
        '
        'ckb_ShowCPgraph
        '
        Me.ckb_ShowCPgraph.Location = New System.Drawing.Point(216, 88)
        Me.ckb_ShowCPgraph.Margin = New System.Windows.Forms.Padding(4)
        Me.ckb_ShowCPgraph.Name = "ckb_ShowCPgraph"
        Me.ckb_ShowCPgraph.Size = New System.Drawing.Size(81, 22)
        Me.ckb_ShowCPgraph.TabIndex = 5
        Me.ckb_ShowCPgraph.TabStop = False
        Me.ckb_ShowCPgraph.Text = "Show CP"
        Me.ckb_ShowCPgraph.UseVisualStyleBackColor = True
        AddHandler Me.ckb_ShowCPgraph.CheckedChanged, AddressOf Me.ckb_ShowCPgraphCheckedChanged
        '
        'btn_SaveFoil
        '
        Me.btn_SaveFoil.BackColor = System.Drawing.Color.White
        Me.btn_SaveFoil.Location = New System.Drawing.Point(96, 21)
        Me.btn_SaveFoil.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_SaveFoil.Name = "btn_SaveFoil"
        Me.btn_SaveFoil.Size = New System.Drawing.Size(79, 37)
        Me.btn_SaveFoil.TabIndex = 6
        Me.btn_SaveFoil.TabStop = False
        Me.btn_SaveFoil.Text = "Save"
        Me.btn_SaveFoil.UseVisualStyleBackColor = False
        AddHandler Me.btn_SaveFoil.Click, AddressOf Me.btn_SaveFoilClick
        '
        'btn_ShowBezier
        '
        Me.btn_ShowBezier.BackColor = System.Drawing.Color.White
        Me.btn_ShowBezier.Location = New System.Drawing.Point(7, 21)
        Me.btn_ShowBezier.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ShowBezier.Name = "btn_ShowBezier"
        Me.btn_ShowBezier.Size = New System.Drawing.Size(82, 37)
        Me.btn_ShowBezier.TabIndex = 7
        Me.btn_ShowBezier.TabStop = False
        Me.btn_ShowBezier.Text = "Bezier foil"
        Me.btn_ShowBezier.UseVisualStyleBackColor = False
        AddHandler Me.btn_ShowBezier.Click, AddressOf Me.btn_ShowBezierClick
        '
        'btn_ApplyChanges
        '
        Me.btn_ApplyChanges.BackColor = System.Drawing.Color.White
        Me.btn_ApplyChanges.Location = New System.Drawing.Point(262, 16)
        Me.btn_ApplyChanges.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ApplyChanges.Name = "btn_ApplyChanges"
        Me.btn_ApplyChanges.Size = New System.Drawing.Size(112, 30)
        Me.btn_ApplyChanges.TabIndex = 8
        Me.btn_ApplyChanges.TabStop = False
        Me.btn_ApplyChanges.Text = "Apply change(s)"
        Me.btn_ApplyChanges.UseVisualStyleBackColor = False
        AddHandler Me.btn_ApplyChanges.Click, AddressOf Me.btn_ApplyChangesClick
        '
        'txb_Foil_Ep
        '
        Me.txb_Foil_Ep.Location = New System.Drawing.Point(71, 54)
        Me.txb_Foil_Ep.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_Foil_Ep.Name = "txb_Foil_Ep"
        Me.txb_Foil_Ep.Size = New System.Drawing.Size(44, 23)
        Me.txb_Foil_Ep.TabIndex = 3
        AddHandler Me.txb_Foil_Ep.TextChanged, AddressOf Me.Foil_EpTextChanged
        AddHandler Me.txb_Foil_Ep.KeyPress, AddressOf Me.Txb_FoilDimension_KeyPress
        '
        'txb_Foil_EpPos
        '
        Me.txb_Foil_EpPos.Location = New System.Drawing.Point(157, 54)
        Me.txb_Foil_EpPos.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_Foil_EpPos.Name = "txb_Foil_EpPos"
        Me.txb_Foil_EpPos.Size = New System.Drawing.Size(44, 23)
        Me.txb_Foil_EpPos.TabIndex = 5
        AddHandler Me.txb_Foil_EpPos.TextChanged, AddressOf Me.Foil_EpPosTextChanged
        AddHandler Me.txb_Foil_EpPos.KeyPress, AddressOf Me.Txb_FoilDimension_KeyPress
        '
        'lbl_01
        '
        Me.lbl_01.Location = New System.Drawing.Point(8, 58)
        Me.lbl_01.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_01.Name = "lbl_01"
        Me.lbl_01.Size = New System.Drawing.Size(65, 19)
        Me.lbl_01.TabIndex = 11
        Me.lbl_01.Text = "Thickness"
        '
        'lbl_02
        '
        Me.lbl_02.Location = New System.Drawing.Point(116, 58)
        Me.lbl_02.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_02.Name = "lbl_02"
        Me.lbl_02.Size = New System.Drawing.Size(39, 19)
        Me.lbl_02.TabIndex = 12
        Me.lbl_02.Text = "%   @"
        '
        'lbl_03
        '
        Me.lbl_03.Location = New System.Drawing.Point(116, 87)
        Me.lbl_03.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_03.Name = "lbl_03"
        Me.lbl_03.Size = New System.Drawing.Size(39, 19)
        Me.lbl_03.TabIndex = 16
        Me.lbl_03.Text = "%   @"
        '
        'lbl_04
        '
        Me.lbl_04.Location = New System.Drawing.Point(19, 88)
        Me.lbl_04.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_04.Name = "lbl_04"
        Me.lbl_04.Size = New System.Drawing.Size(69, 19)
        Me.lbl_04.TabIndex = 15
        Me.lbl_04.Text = "Camber"
        '
        'txb_Foil_CambPos
        '
        Me.txb_Foil_CambPos.Location = New System.Drawing.Point(157, 84)
        Me.txb_Foil_CambPos.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_Foil_CambPos.Name = "txb_Foil_CambPos"
        Me.txb_Foil_CambPos.Size = New System.Drawing.Size(44, 23)
        Me.txb_Foil_CambPos.TabIndex = 6
        AddHandler Me.txb_Foil_CambPos.TextChanged, AddressOf Me.Foil_CambPosTextChanged
        AddHandler Me.txb_Foil_CambPos.KeyPress, AddressOf Me.Txb_FoilDimension_KeyPress
        '
        'txb_Foil_Camb
        '
        Me.txb_Foil_Camb.Location = New System.Drawing.Point(71, 84)
        Me.txb_Foil_Camb.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_Foil_Camb.Name = "txb_Foil_Camb"
        Me.txb_Foil_Camb.Size = New System.Drawing.Size(44, 23)
        Me.txb_Foil_Camb.TabIndex = 4
        AddHandler Me.txb_Foil_Camb.TextChanged, AddressOf Me.Foil_CambTextChanged
        AddHandler Me.txb_Foil_Camb.KeyPress, AddressOf Me.Txb_FoilDimension_KeyPress
        '
        'lbl_05
        '
        Me.lbl_05.Location = New System.Drawing.Point(7, 28)
        Me.lbl_05.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_05.Name = "lbl_05"
        Me.lbl_05.Size = New System.Drawing.Size(66, 19)
        Me.lbl_05.TabIndex = 18
        Me.lbl_05.Text = "Nb points"
        '
        'txb_Foil_nbPts
        '
        Me.txb_Foil_nbPts.Location = New System.Drawing.Point(71, 24)
        Me.txb_Foil_nbPts.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_Foil_nbPts.Name = "txb_Foil_nbPts"
        Me.txb_Foil_nbPts.Size = New System.Drawing.Size(44, 23)
        Me.txb_Foil_nbPts.TabIndex = 2
        AddHandler Me.txb_Foil_nbPts.TextChanged, AddressOf Me.Foil_nbPtsTextChanged
        AddHandler Me.txb_Foil_nbPts.KeyPress, AddressOf Me.Txb_FoilNbPts_KeyPress
        '
        'btn_AddFlap
        '
        Me.btn_AddFlap.BackColor = System.Drawing.Color.White
        Me.btn_AddFlap.Location = New System.Drawing.Point(96, 66)
        Me.btn_AddFlap.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_AddFlap.Name = "btn_AddFlap"
        Me.btn_AddFlap.Size = New System.Drawing.Size(79, 37)
        Me.btn_AddFlap.TabIndex = 20
        Me.btn_AddFlap.TabStop = False
        Me.btn_AddFlap.Text = "Add flap"
        Me.btn_AddFlap.UseVisualStyleBackColor = False
        AddHandler Me.btn_AddFlap.Click, AddressOf Me.btn_AddFlapClick
        '
        'btn_Derotate
        '
        Me.btn_Derotate.BackColor = System.Drawing.Color.White
        Me.btn_Derotate.Location = New System.Drawing.Point(96, 21)
        Me.btn_Derotate.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Derotate.Name = "btn_Derotate"
        Me.btn_Derotate.Size = New System.Drawing.Size(79, 37)
        Me.btn_Derotate.TabIndex = 21
        Me.btn_Derotate.TabStop = False
        Me.btn_Derotate.Text = "Derotate"
        Me.btn_Derotate.UseVisualStyleBackColor = False
        AddHandler Me.btn_Derotate.Click, AddressOf Me.btn_DerotateClick
        '
        'btn_Unit
        '
        Me.btn_Unit.BackColor = System.Drawing.Color.White
        Me.btn_Unit.Location = New System.Drawing.Point(9, 21)
        Me.btn_Unit.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Unit.Name = "btn_Unit"
        Me.btn_Unit.Size = New System.Drawing.Size(79, 37)
        Me.btn_Unit.TabIndex = 22
        Me.btn_Unit.TabStop = False
        Me.btn_Unit.Text = "Unit chord"
        Me.btn_Unit.UseVisualStyleBackColor = False
        AddHandler Me.btn_Unit.Click, AddressOf Me.btn_UnitClick
        '
        'btn_Smooth
        '
        Me.btn_Smooth.BackColor = System.Drawing.Color.White
        Me.btn_Smooth.Location = New System.Drawing.Point(9, 66)
        Me.btn_Smooth.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Smooth.Name = "btn_Smooth"
        Me.btn_Smooth.Size = New System.Drawing.Size(79, 37)
        Me.btn_Smooth.TabIndex = 23
        Me.btn_Smooth.TabStop = False
        Me.btn_Smooth.Text = "Smooth"
        Me.btn_Smooth.UseVisualStyleBackColor = False
        AddHandler Me.btn_Smooth.Click, AddressOf Me.btn_SmoothClick
        '
        'btn_MixFoils
        '
        Me.btn_MixFoils.BackColor = System.Drawing.Color.White
        Me.btn_MixFoils.Location = New System.Drawing.Point(7, 66)
        Me.btn_MixFoils.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_MixFoils.Name = "btn_MixFoils"
        Me.btn_MixFoils.Size = New System.Drawing.Size(82, 37)
        Me.btn_MixFoils.TabIndex = 24
        Me.btn_MixFoils.TabStop = False
        Me.btn_MixFoils.Text = "Mix foils"
        Me.btn_MixFoils.UseVisualStyleBackColor = False
        AddHandler Me.btn_MixFoils.Click, AddressOf Me.btn_MixFoilsClick
        '
        'lbl_06
        '
        Me.lbl_06.Location = New System.Drawing.Point(203, 58)
        Me.lbl_06.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_06.Name = "lbl_06"
        Me.lbl_06.Size = New System.Drawing.Size(21, 19)
        Me.lbl_06.TabIndex = 27
        Me.lbl_06.Text = "%"
        '
        'lbl_07
        '
        Me.lbl_07.Location = New System.Drawing.Point(203, 89)
        Me.lbl_07.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_07.Name = "lbl_07"
        Me.lbl_07.Size = New System.Drawing.Size(21, 19)
        Me.lbl_07.TabIndex = 28
        Me.lbl_07.Text = "%"
        '
        'txb_Foil_TEgap
        '
        Me.txb_Foil_TEgap.Location = New System.Drawing.Point(294, 54)
        Me.txb_Foil_TEgap.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_Foil_TEgap.Name = "txb_Foil_TEgap"
        Me.txb_Foil_TEgap.Size = New System.Drawing.Size(44, 23)
        Me.txb_Foil_TEgap.TabIndex = 7
        AddHandler Me.txb_Foil_TEgap.TextChanged, AddressOf Me.Foil_TEgapTextChanged
        AddHandler Me.txb_Foil_TEgap.KeyPress, AddressOf Me.Txb_FoilDimension_KeyPress
        '
        'lbl_08
        '
        Me.lbl_08.Location = New System.Drawing.Point(339, 58)
        Me.lbl_08.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_08.Name = "lbl_08"
        Me.lbl_08.Size = New System.Drawing.Size(30, 19)
        Me.lbl_08.TabIndex = 41
        Me.lbl_08.Text = "%"
        '
        'lbl_09
        '
        Me.lbl_09.Location = New System.Drawing.Point(248, 58)
        Me.lbl_09.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_09.Name = "lbl_09"
        Me.lbl_09.Size = New System.Drawing.Size(62, 22)
        Me.lbl_09.TabIndex = 42
        Me.lbl_09.Text = "TE gap"
        '
        'lbl_10
        '
        Me.lbl_10.Location = New System.Drawing.Point(237, 87)
        Me.lbl_10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_10.Name = "lbl_10"
        Me.lbl_10.Size = New System.Drawing.Size(73, 23)
        Me.lbl_10.TabIndex = 45
        Me.lbl_10.Text = "LE radius"
        '
        'lbl_11
        '
        Me.lbl_11.Location = New System.Drawing.Point(339, 89)
        Me.lbl_11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_11.Name = "lbl_11"
        Me.lbl_11.Size = New System.Drawing.Size(30, 19)
        Me.lbl_11.TabIndex = 44
        Me.lbl_11.Text = "%"
        '
        'txb_Foil_LErad
        '
        Me.txb_Foil_LErad.Location = New System.Drawing.Point(294, 84)
        Me.txb_Foil_LErad.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_Foil_LErad.Name = "txb_Foil_LErad"
        Me.txb_Foil_LErad.Size = New System.Drawing.Size(44, 23)
        Me.txb_Foil_LErad.TabIndex = 8
        AddHandler Me.txb_Foil_LErad.TextChanged, AddressOf Me.Foil_LEradTextChanged
        AddHandler Me.txb_Foil_LErad.KeyPress, AddressOf Me.Txb_FoilDimension_KeyPress
        '
        'btn_SplineToFoil
        '
        Me.btn_SplineToFoil.BackColor = System.Drawing.Color.White
        Me.btn_SplineToFoil.Location = New System.Drawing.Point(614, 12)
        Me.btn_SplineToFoil.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_SplineToFoil.Name = "btn_SplineToFoil"
        Me.btn_SplineToFoil.Size = New System.Drawing.Size(107, 33)
        Me.btn_SplineToFoil.TabIndex = 46
        Me.btn_SplineToFoil.TabStop = False
        Me.btn_SplineToFoil.Text = "To current foil ->"
        Me.btn_SplineToFoil.UseVisualStyleBackColor = False
        Me.btn_SplineToFoil.Visible = False
        AddHandler Me.btn_SplineToFoil.Click, AddressOf Me.btn_BezierToFoilClick
        '
        'btn_FlipFoil
        '
        Me.btn_FlipFoil.BackColor = System.Drawing.Color.White
        Me.btn_FlipFoil.Location = New System.Drawing.Point(96, 66)
        Me.btn_FlipFoil.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_FlipFoil.Name = "btn_FlipFoil"
        Me.btn_FlipFoil.Size = New System.Drawing.Size(79, 37)
        Me.btn_FlipFoil.TabIndex = 47
        Me.btn_FlipFoil.TabStop = False
        Me.btn_FlipFoil.Text = "Miror"
        Me.btn_FlipFoil.UseVisualStyleBackColor = False
        AddHandler Me.btn_FlipFoil.Click, AddressOf Me.btn_FlipFoilClick
        '
        'btn_ResetFoil
        '
        Me.btn_ResetFoil.BackColor = System.Drawing.Color.White
        Me.btn_ResetFoil.Location = New System.Drawing.Point(9, 66)
        Me.btn_ResetFoil.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ResetFoil.Name = "btn_ResetFoil"
        Me.btn_ResetFoil.Size = New System.Drawing.Size(79, 37)
        Me.btn_ResetFoil.TabIndex = 48
        Me.btn_ResetFoil.TabStop = False
        Me.btn_ResetFoil.Text = "Clear"
        Me.btn_ResetFoil.UseVisualStyleBackColor = False
        AddHandler Me.btn_ResetFoil.Click, AddressOf Me.btn_ResetFoilClick
        '
        'btn_SaveDxfFoil
        '
        Me.btn_SaveDxfFoil.BackColor = System.Drawing.Color.White
        Me.btn_SaveDxfFoil.Location = New System.Drawing.Point(96, 66)
        Me.btn_SaveDxfFoil.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_SaveDxfFoil.Name = "btn_SaveDxfFoil"
        Me.btn_SaveDxfFoil.Size = New System.Drawing.Size(79, 37)
        Me.btn_SaveDxfFoil.TabIndex = 49
        Me.btn_SaveDxfFoil.TabStop = False
        Me.btn_SaveDxfFoil.Text = "Export dxf"
        Me.btn_SaveDxfFoil.UseVisualStyleBackColor = False
        AddHandler Me.btn_SaveDxfFoil.Click, AddressOf Me.btn_SaveDxfFoilClick
        '
        'grb_05
        '
        Me.grb_05.Controls.Add(Me.btn_ApplyChanges)
        Me.grb_05.Controls.Add(Me.txb_Foil_LErad)
        Me.grb_05.Controls.Add(Me.txb_Foil_TEgap)
        Me.grb_05.Controls.Add(Me.txb_Foil_CambPos)
        Me.grb_05.Controls.Add(Me.txb_Foil_EpPos)
        Me.grb_05.Controls.Add(Me.txb_Foil_nbPts)
        Me.grb_05.Controls.Add(Me.txb_Foil_Camb)
        Me.grb_05.Controls.Add(Me.txb_Foil_Ep)
        Me.grb_05.Controls.Add(Me.lbl_10)
        Me.grb_05.Controls.Add(Me.lbl_11)
        Me.grb_05.Controls.Add(Me.lbl_09)
        Me.grb_05.Controls.Add(Me.lbl_08)
        Me.grb_05.Controls.Add(Me.lbl_07)
        Me.grb_05.Controls.Add(Me.lbl_06)
        Me.grb_05.Controls.Add(Me.lbl_05)
        Me.grb_05.Controls.Add(Me.lbl_03)
        Me.grb_05.Controls.Add(Me.lbl_04)
        Me.grb_05.Controls.Add(Me.lbl_02)
        Me.grb_05.Controls.Add(Me.lbl_01)
        Me.grb_05.Location = New System.Drawing.Point(10, 456)
        Me.grb_05.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_05.Name = "grb_05"
        Me.grb_05.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_05.Size = New System.Drawing.Size(382, 116)
        Me.grb_05.TabIndex = 50
        Me.grb_05.TabStop = False
        Me.grb_05.Text = "Geometric characteristics"
        '
        'grb_01
        '
        Me.grb_01.Controls.Add(Me.ckb_DXFtext)
        Me.grb_01.Controls.Add(Me.btn_SaveDxfFoil)
        Me.grb_01.Controls.Add(Me.btn_ResetFoil)
        Me.grb_01.Controls.Add(Me.btn_SaveFoil)
        Me.grb_01.Controls.Add(Me.btn_LoadFoil)
        Me.grb_01.Location = New System.Drawing.Point(10, 330)
        Me.grb_01.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_01.Name = "grb_01"
        Me.grb_01.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_01.Size = New System.Drawing.Size(184, 116)
        Me.grb_01.TabIndex = 51
        Me.grb_01.TabStop = False
        Me.grb_01.Text = "File"
        '
        'grb_02
        '
        Me.grb_02.Controls.Add(Me.btn_ShowBezier)
        Me.grb_02.Controls.Add(Me.btn_NacaFoil)
        Me.grb_02.Controls.Add(Me.btn_MixFoils)
        Me.grb_02.Controls.Add(Me.btn_FlipFoil)
        Me.grb_02.Location = New System.Drawing.Point(205, 330)
        Me.grb_02.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_02.Name = "grb_02"
        Me.grb_02.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_02.Size = New System.Drawing.Size(184, 116)
        Me.grb_02.TabIndex = 52
        Me.grb_02.TabStop = False
        Me.grb_02.Text = "Design"
        '
        'grb_03
        '
        Me.grb_03.Controls.Add(Me.btn_Unit)
        Me.grb_03.Controls.Add(Me.ckb_RePane)
        Me.grb_03.Controls.Add(Me.btn_Derotate)
        Me.grb_03.Controls.Add(Me.btn_Smooth)
        Me.grb_03.Controls.Add(Me.btn_AddFlap)
        Me.grb_03.Location = New System.Drawing.Point(400, 330)
        Me.grb_03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_03.Name = "grb_03"
        Me.grb_03.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_03.Size = New System.Drawing.Size(184, 116)
        Me.grb_03.TabIndex = 53
        Me.grb_03.TabStop = False
        Me.grb_03.Text = "Shape"
        '
        'ckb_RePane
        '
        Me.ckb_RePane.BackColor = System.Drawing.Color.Transparent
        Me.ckb_RePane.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ckb_RePane.ForeColor = System.Drawing.Color.Transparent
        Me.ckb_RePane.Location = New System.Drawing.Point(71, 86)
        Me.ckb_RePane.Margin = New System.Windows.Forms.Padding(4)
        Me.ckb_RePane.Name = "ckb_RePane"
        Me.ckb_RePane.Size = New System.Drawing.Size(15, 15)
        Me.ckb_RePane.TabIndex = 76
        Me.ckb_RePane.TabStop = False
        Me.ckb_RePane.UseVisualStyleBackColor = False
        AddHandler Me.ckb_RePane.CheckedChanged, AddressOf Me.ckb_RePaneCheckedChanged
        '
        'btn_ImageUp
        '
        Me.btn_ImageUp.BackColor = System.Drawing.Color.White
        Me.btn_ImageUp.Location = New System.Drawing.Point(73, 13)
        Me.btn_ImageUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ImageUp.Name = "btn_ImageUp"
        Me.btn_ImageUp.Size = New System.Drawing.Size(23, 28)
        Me.btn_ImageUp.TabIndex = 48
        Me.btn_ImageUp.TabStop = False
        Me.btn_ImageUp.Text = "↑"
        Me.btn_ImageUp.UseVisualStyleBackColor = False
        AddHandler Me.btn_ImageUp.MouseDown, AddressOf Me.btn_ImageUpClick
        '
        'btn_ImageDown
        '
        Me.btn_ImageDown.BackColor = System.Drawing.Color.White
        Me.btn_ImageDown.Location = New System.Drawing.Point(73, 60)
        Me.btn_ImageDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ImageDown.Name = "btn_ImageDown"
        Me.btn_ImageDown.Size = New System.Drawing.Size(23, 31)
        Me.btn_ImageDown.TabIndex = 54
        Me.btn_ImageDown.TabStop = False
        Me.btn_ImageDown.Text = "↓"
        Me.btn_ImageDown.UseVisualStyleBackColor = False
        AddHandler Me.btn_ImageDown.MouseDown, AddressOf Me.btn_ImageDownClick
        '
        'btn_ImageLeft
        '
        Me.btn_ImageLeft.BackColor = System.Drawing.Color.White
        Me.btn_ImageLeft.Location = New System.Drawing.Point(47, 39)
        Me.btn_ImageLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ImageLeft.Name = "btn_ImageLeft"
        Me.btn_ImageLeft.Size = New System.Drawing.Size(28, 23)
        Me.btn_ImageLeft.TabIndex = 55
        Me.btn_ImageLeft.TabStop = False
        Me.btn_ImageLeft.Text = "←"
        Me.btn_ImageLeft.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ImageLeft.UseVisualStyleBackColor = False
        AddHandler Me.btn_ImageLeft.MouseDown, AddressOf Me.btn_ImageLeftClick
        '
        'btn_ImageRight
        '
        Me.btn_ImageRight.BackColor = System.Drawing.Color.White
        Me.btn_ImageRight.Location = New System.Drawing.Point(94, 39)
        Me.btn_ImageRight.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ImageRight.Name = "btn_ImageRight"
        Me.btn_ImageRight.Size = New System.Drawing.Size(28, 23)
        Me.btn_ImageRight.TabIndex = 56
        Me.btn_ImageRight.TabStop = False
        Me.btn_ImageRight.Text = "→"
        Me.btn_ImageRight.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ImageRight.UseVisualStyleBackColor = False
        AddHandler Me.btn_ImageRight.MouseDown, AddressOf Me.btn_ImageRightClick
        '
        'btn_ImageZoomPlus
        '
        Me.btn_ImageZoomPlus.BackColor = System.Drawing.Color.White
        Me.btn_ImageZoomPlus.Location = New System.Drawing.Point(7, 15)
        Me.btn_ImageZoomPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ImageZoomPlus.Name = "btn_ImageZoomPlus"
        Me.btn_ImageZoomPlus.Size = New System.Drawing.Size(28, 23)
        Me.btn_ImageZoomPlus.TabIndex = 57
        Me.btn_ImageZoomPlus.TabStop = False
        Me.btn_ImageZoomPlus.Text = "+"
        Me.btn_ImageZoomPlus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ImageZoomPlus.UseVisualStyleBackColor = False
        AddHandler Me.btn_ImageZoomPlus.MouseDown, AddressOf Me.btn_ImageZoomPlusClick
        '
        'btn_ImageZoomMinus
        '
        Me.btn_ImageZoomMinus.BackColor = System.Drawing.Color.White
        Me.btn_ImageZoomMinus.Location = New System.Drawing.Point(7, 68)
        Me.btn_ImageZoomMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ImageZoomMinus.Name = "btn_ImageZoomMinus"
        Me.btn_ImageZoomMinus.Size = New System.Drawing.Size(28, 23)
        Me.btn_ImageZoomMinus.TabIndex = 58
        Me.btn_ImageZoomMinus.TabStop = False
        Me.btn_ImageZoomMinus.Text = "-"
        Me.btn_ImageZoomMinus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ImageZoomMinus.UseVisualStyleBackColor = False
        AddHandler Me.btn_ImageZoomMinus.MouseDown, AddressOf Me.btn_ImageZoomMinusClick
        '
        'grb_AdjustImage
        '
        Me.grb_AdjustImage.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.grb_AdjustImage.Controls.Add(Me.btn_ImageLeft)
        Me.grb_AdjustImage.Controls.Add(Me.btn_ImageRotMinus)
        Me.grb_AdjustImage.Controls.Add(Me.btn_ImageRotPlus)
        Me.grb_AdjustImage.Controls.Add(Me.btn_ImageZoomMinus)
        Me.grb_AdjustImage.Controls.Add(Me.btn_ImageZoomPlus)
        Me.grb_AdjustImage.Controls.Add(Me.btn_ImageRight)
        Me.grb_AdjustImage.Controls.Add(Me.btn_ImageDown)
        Me.grb_AdjustImage.Controls.Add(Me.btn_ImageUp)
        Me.grb_AdjustImage.Controls.Add(Me.ckb_Ratio)
        Me.grb_AdjustImage.Location = New System.Drawing.Point(546, 215)
        Me.grb_AdjustImage.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_AdjustImage.Name = "grb_AdjustImage"
        Me.grb_AdjustImage.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_AdjustImage.Size = New System.Drawing.Size(136, 96)
        Me.grb_AdjustImage.TabIndex = 59
        Me.grb_AdjustImage.TabStop = False
        Me.grb_AdjustImage.Text = "Adjust image"
        Me.grb_AdjustImage.Visible = False
        '
        'btn_ImageRotMinus
        '
        Me.btn_ImageRotMinus.BackColor = System.Drawing.Color.White
        Me.btn_ImageRotMinus.Location = New System.Drawing.Point(103, 68)
        Me.btn_ImageRotMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ImageRotMinus.Name = "btn_ImageRotMinus"
        Me.btn_ImageRotMinus.Size = New System.Drawing.Size(28, 23)
        Me.btn_ImageRotMinus.TabIndex = 60
        Me.btn_ImageRotMinus.TabStop = False
        Me.btn_ImageRotMinus.Text = "↻"
        Me.btn_ImageRotMinus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ImageRotMinus.UseVisualStyleBackColor = False
        AddHandler Me.btn_ImageRotMinus.MouseDown, AddressOf Me.btn_ImageRotMinusClick
        '
        'btn_ImageRotPlus
        '
        Me.btn_ImageRotPlus.BackColor = System.Drawing.Color.White
        Me.btn_ImageRotPlus.Location = New System.Drawing.Point(103, 13)
        Me.btn_ImageRotPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_ImageRotPlus.Name = "btn_ImageRotPlus"
        Me.btn_ImageRotPlus.Size = New System.Drawing.Size(28, 23)
        Me.btn_ImageRotPlus.TabIndex = 59
        Me.btn_ImageRotPlus.TabStop = False
        Me.btn_ImageRotPlus.Text = "↺"
        Me.btn_ImageRotPlus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ImageRotPlus.UseVisualStyleBackColor = False
        AddHandler Me.btn_ImageRotPlus.MouseDown, AddressOf Me.btn_ImageRotPlusClick
        '
        'ckb_Ratio
        '
        Me.ckb_Ratio.Location = New System.Drawing.Point(8, 38)
        Me.ckb_Ratio.Margin = New System.Windows.Forms.Padding(4)
        Me.ckb_Ratio.Name = "ckb_Ratio"
        Me.ckb_Ratio.Size = New System.Drawing.Size(48, 27)
        Me.ckb_Ratio.TabIndex = 61
        Me.ckb_Ratio.Text = "x10"
        Me.ckb_Ratio.UseVisualStyleBackColor = True
        AddHandler Me.ckb_Ratio.CheckedChanged, AddressOf Me.ckB_RatioCheckedChanged
        '
        'grb_04
        '
        Me.grb_04.Controls.Add(Me.btn_BackPic)
        Me.grb_04.Controls.Add(Me.btn_BackFoil)
        Me.grb_04.Location = New System.Drawing.Point(604, 330)
        Me.grb_04.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_04.Name = "grb_04"
        Me.grb_04.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grb_04.Size = New System.Drawing.Size(102, 116)
        Me.grb_04.TabIndex = 60
        Me.grb_04.TabStop = False
        Me.grb_04.Text = "Background"
        '
        'btn_BackPic
        '
        Me.btn_BackPic.BackColor = System.Drawing.Color.White
        Me.btn_BackPic.Location = New System.Drawing.Point(11, 21)
        Me.btn_BackPic.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BackPic.Name = "btn_BackPic"
        Me.btn_BackPic.Size = New System.Drawing.Size(79, 37)
        Me.btn_BackPic.TabIndex = 22
        Me.btn_BackPic.TabStop = False
        Me.btn_BackPic.Text = "Import pic"
        Me.btn_BackPic.UseVisualStyleBackColor = False
        AddHandler Me.btn_BackPic.Click, AddressOf Me.btn_BackPicClick
        '
        'btn_BackFoil
        '
        Me.btn_BackFoil.BackColor = System.Drawing.Color.White
        Me.btn_BackFoil.Location = New System.Drawing.Point(11, 66)
        Me.btn_BackFoil.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_BackFoil.Name = "btn_BackFoil"
        Me.btn_BackFoil.Size = New System.Drawing.Size(79, 37)
        Me.btn_BackFoil.TabIndex = 23
        Me.btn_BackFoil.TabStop = False
        Me.btn_BackFoil.Text = "Import foil"
        Me.btn_BackFoil.UseVisualStyleBackColor = False
        AddHandler Me.btn_BackFoil.Click, AddressOf Me.btn_BackFoilClick
        '
        'ckb_InitBL
        '
        Me.ckb_InitBL.Location = New System.Drawing.Point(216, 68)
        Me.ckb_InitBL.Margin = New System.Windows.Forms.Padding(4)
        Me.ckb_InitBL.Name = "ckb_InitBL"
        Me.ckb_InitBL.Size = New System.Drawing.Size(78, 22)
        Me.ckb_InitBL.TabIndex = 61
        Me.ckb_InitBL.TabStop = False
        Me.ckb_InitBL.Text = "InitBL"
        Me.ckb_InitBL.UseVisualStyleBackColor = True
        AddHandler Me.ckb_InitBL.CheckedChanged, AddressOf Me.ckb_InitBLCheckedChanged
        '
        'grb_06
        '
        Me.grb_06.Controls.Add(Me.btn_PolarShow)
        Me.grb_06.Controls.Add(Me.btn_PolarMake)
        Me.grb_06.Controls.Add(Me.txb_AlphaStep)
        Me.grb_06.Controls.Add(Me.txb_AlphaMax)
        Me.grb_06.Controls.Add(Me.txb_AlphaMin)
        Me.grb_06.Controls.Add(Me.lbl_27)
        Me.grb_06.Controls.Add(Me.lbl_26)
        Me.grb_06.Controls.Add(Me.lbl_25)
        Me.grb_06.Controls.Add(Me.txb_XtrBot)
        Me.grb_06.Controls.Add(Me.txb_XtrTop)
        Me.grb_06.Controls.Add(Me.txb_nCrit)
        Me.grb_06.Controls.Add(Me.lbl_24)
        Me.grb_06.Controls.Add(Me.lbl_23)
        Me.grb_06.Controls.Add(Me.lbl_22)
        Me.grb_06.Controls.Add(Me.lbl_21)
        Me.grb_06.Controls.Add(Me.lbl_20)
        Me.grb_06.Controls.Add(Me.ckb_InitBL)
        Me.grb_06.Controls.Add(Me.ckb_ShowCPgraph)
        Me.grb_06.Location = New System.Drawing.Point(400, 456)
        Me.grb_06.Name = "grb_06"
        Me.grb_06.Size = New System.Drawing.Size(306, 116)
        Me.grb_06.TabIndex = 62
        Me.grb_06.TabStop = False
        Me.grb_06.Text = "xFoil"
        '
        'btn_PolarShow
        '
        Me.btn_PolarShow.BackColor = System.Drawing.Color.White
        Me.btn_PolarShow.Location = New System.Drawing.Point(215, 43)
        Me.btn_PolarShow.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_PolarShow.Name = "btn_PolarShow"
        Me.btn_PolarShow.Size = New System.Drawing.Size(79, 24)
        Me.btn_PolarShow.TabIndex = 76
        Me.btn_PolarShow.TabStop = False
        Me.btn_PolarShow.Text = "Show polar"
        Me.btn_PolarShow.UseVisualStyleBackColor = False
        AddHandler Me.btn_PolarShow.Click, AddressOf Me.btn_PolarShowClick
        '
        'txb_AlphaStep
        '
        Me.txb_AlphaStep.Location = New System.Drawing.Point(156, 84)
        Me.txb_AlphaStep.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_AlphaStep.Name = "txb_AlphaStep"
        Me.txb_AlphaStep.Size = New System.Drawing.Size(44, 23)
        Me.txb_AlphaStep.TabIndex = 75
        '
        'txb_AlphaMax
        '
        Me.txb_AlphaMax.Location = New System.Drawing.Point(156, 55)
        Me.txb_AlphaMax.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_AlphaMax.Name = "txb_AlphaMax"
        Me.txb_AlphaMax.Size = New System.Drawing.Size(44, 23)
        Me.txb_AlphaMax.TabIndex = 73
        '
        'txb_AlphaMin
        '
        Me.txb_AlphaMin.Location = New System.Drawing.Point(156, 27)
        Me.txb_AlphaMin.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_AlphaMin.Name = "txb_AlphaMin"
        Me.txb_AlphaMin.Size = New System.Drawing.Size(44, 23)
        Me.txb_AlphaMin.TabIndex = 70
        '
        'lbl_27
        '
        Me.lbl_27.Location = New System.Drawing.Point(118, 87)
        Me.lbl_27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_27.Name = "lbl_27"
        Me.lbl_27.Size = New System.Drawing.Size(44, 22)
        Me.lbl_27.TabIndex = 74
        Me.lbl_27.Text = "α step"
        '
        'lbl_26
        '
        Me.lbl_26.Location = New System.Drawing.Point(117, 58)
        Me.lbl_26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_26.Name = "lbl_26"
        Me.lbl_26.Size = New System.Drawing.Size(44, 22)
        Me.lbl_26.TabIndex = 72
        Me.lbl_26.Text = "α max"
        '
        'lbl_25
        '
        Me.lbl_25.Location = New System.Drawing.Point(118, 30)
        Me.lbl_25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_25.Name = "lbl_25"
        Me.lbl_25.Size = New System.Drawing.Size(44, 22)
        Me.lbl_25.TabIndex = 71
        Me.lbl_25.Text = "α min"
        '
        'txb_XtrBot
        '
        Me.txb_XtrBot.Location = New System.Drawing.Point(51, 83)
        Me.txb_XtrBot.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_XtrBot.Name = "txb_XtrBot"
        Me.txb_XtrBot.Size = New System.Drawing.Size(44, 23)
        Me.txb_XtrBot.TabIndex = 67
        AddHandler Me.txb_XtrBot.TextChanged, AddressOf Me.Txb_XtrBotTextChanged
        AddHandler Me.txb_XtrBot.KeyPress, AddressOf Me.Txb_XfoilSetting_KeyPress
        '
        'txb_XtrTop
        '
        Me.txb_XtrTop.Location = New System.Drawing.Point(51, 54)
        Me.txb_XtrTop.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_XtrTop.Name = "txb_XtrTop"
        Me.txb_XtrTop.Size = New System.Drawing.Size(44, 23)
        Me.txb_XtrTop.TabIndex = 65
        AddHandler Me.txb_XtrTop.TextChanged, AddressOf Me.Txb_XtrTopTextChanged
        AddHandler Me.txb_XtrTop.KeyPress, AddressOf Me.Txb_XfoilSetting_KeyPress
        '
        'txb_nCrit
        '
        Me.txb_nCrit.Location = New System.Drawing.Point(51, 26)
        Me.txb_nCrit.Margin = New System.Windows.Forms.Padding(4)
        Me.txb_nCrit.Name = "txb_nCrit"
        Me.txb_nCrit.Size = New System.Drawing.Size(44, 23)
        Me.txb_nCrit.TabIndex = 62
        AddHandler Me.txb_nCrit.TextChanged, AddressOf Me.Txb_nCritTextChanged
        AddHandler Me.txb_nCrit.KeyPress, AddressOf Me.Txb_XfoilSetting_KeyPress
        '
        'lbl_24
        '
        Me.lbl_24.Location = New System.Drawing.Point(97, 88)
        Me.lbl_24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_24.Name = "lbl_24"
        Me.lbl_24.Size = New System.Drawing.Size(30, 19)
        Me.lbl_24.TabIndex = 69
        Me.lbl_24.Text = "%"
        '
        'lbl_23
        '
        Me.lbl_23.Location = New System.Drawing.Point(97, 58)
        Me.lbl_23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_23.Name = "lbl_23"
        Me.lbl_23.Size = New System.Drawing.Size(30, 19)
        Me.lbl_23.TabIndex = 68
        Me.lbl_23.Text = "%"
        '
        'lbl_22
        '
        Me.lbl_22.Location = New System.Drawing.Point(7, 87)
        Me.lbl_22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_22.Name = "lbl_22"
        Me.lbl_22.Size = New System.Drawing.Size(55, 19)
        Me.lbl_22.TabIndex = 66
        Me.lbl_22.Text = "xtr bot."
        '
        'lbl_21
        '
        Me.lbl_21.Location = New System.Drawing.Point(10, 58)
        Me.lbl_21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_21.Name = "lbl_21"
        Me.lbl_21.Size = New System.Drawing.Size(52, 22)
        Me.lbl_21.TabIndex = 64
        Me.lbl_21.Text = "xtr top"
        '
        'lbl_20
        '
        Me.lbl_20.Location = New System.Drawing.Point(17, 30)
        Me.lbl_20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_20.Name = "lbl_20"
        Me.lbl_20.Size = New System.Drawing.Size(33, 22)
        Me.lbl_20.TabIndex = 63
        Me.lbl_20.Text = "nCrit"
        '
        'grb_PolData
        '
        Me.grb_PolData.Controls.Add(Me.btn_UserNote)
        Me.grb_PolData.Controls.Add(Me.btn_Pol3D)
        Me.grb_PolData.Controls.Add(Me.btn_PolarSave)
        Me.grb_PolData.Controls.Add(Me.ltb_PolData)
        Me.grb_PolData.Location = New System.Drawing.Point(8, 8)
        Me.grb_PolData.Name = "grb_PolData"
        Me.grb_PolData.Size = New System.Drawing.Size(504, 564)
        Me.grb_PolData.TabIndex = 63
        Me.grb_PolData.TabStop = False
        Me.grb_PolData.Text = "Polar data"
        Me.grb_PolData.Visible = False
        '
        'btn_UserNote
        '
        Me.btn_UserNote.BackColor = System.Drawing.Color.White
        Me.btn_UserNote.Location = New System.Drawing.Point(339, 16)
        Me.btn_UserNote.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_UserNote.Name = "btn_UserNote"
        Me.btn_UserNote.Size = New System.Drawing.Size(70, 24)
        Me.btn_UserNote.TabIndex = 8
        Me.btn_UserNote.TabStop = False
        Me.btn_UserNote.Text = "Notes"
        Me.btn_UserNote.UseVisualStyleBackColor = False
        AddHandler Me.btn_UserNote.Click, AddressOf Me.btn_UserNoteClick
        '
        'btn_Pol3D
        '
        Me.btn_Pol3D.BackColor = System.Drawing.Color.White
        Me.btn_Pol3D.Location = New System.Drawing.Point(261, 16)
        Me.btn_Pol3D.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Pol3D.Name = "btn_Pol3D"
        Me.btn_Pol3D.Size = New System.Drawing.Size(70, 24)
        Me.btn_Pol3D.TabIndex = 7
        Me.btn_Pol3D.TabStop = False
        Me.btn_Pol3D.Text = "3D viewer"
        Me.btn_Pol3D.UseVisualStyleBackColor = False
        AddHandler Me.btn_Pol3D.Click, AddressOf Me.btn_Pol3DClick
        '
        'btn_PolarSave
        '
        Me.btn_PolarSave.BackColor = System.Drawing.Color.White
        Me.btn_PolarSave.Location = New System.Drawing.Point(417, 16)
        Me.btn_PolarSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_PolarSave.Name = "btn_PolarSave"
        Me.btn_PolarSave.Size = New System.Drawing.Size(70, 24)
        Me.btn_PolarSave.TabIndex = 5
        Me.btn_PolarSave.TabStop = False
        Me.btn_PolarSave.Text = "Save polar"
        Me.btn_PolarSave.UseVisualStyleBackColor = False
        AddHandler Me.btn_PolarSave.Click, AddressOf Me.btn_SavePolClick
        '
        'ltb_PolData
        '
        Me.ltb_PolData.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ltb_PolData.FormattingEnabled = True
        Me.ltb_PolData.ItemHeight = 15
        Me.ltb_PolData.Location = New System.Drawing.Point(8, 24)
        Me.ltb_PolData.Name = "ltb_PolData"
        Me.ltb_PolData.Size = New System.Drawing.Size(488, 529)
        Me.ltb_PolData.TabIndex = 0
        AddHandler Me.ltb_PolData.SelectedIndexChanged, AddressOf Me.ltb_PolDataSelectedIndexChanged
        '
        'ckb_Confirm
        '
        Me.ckb_Confirm.Location = New System.Drawing.Point(188, 477)
        Me.ckb_Confirm.Name = "ckb_Confirm"
        Me.ckb_Confirm.Size = New System.Drawing.Size(83, 22)
        Me.ckb_Confirm.TabIndex = 64
        Me.ckb_Confirm.Text = "Confirm"
        Me.ckb_Confirm.UseVisualStyleBackColor = True
        '
        'btn_Undo
        '
        Me.btn_Undo.BackColor = System.Drawing.Color.White
        Me.btn_Undo.Location = New System.Drawing.Point(20, 302)
        Me.btn_Undo.Name = "btn_Undo"
        Me.btn_Undo.Size = New System.Drawing.Size(58, 24)
        Me.btn_Undo.TabIndex = 65
        Me.btn_Undo.Text = "Undo"
        Me.btn_Undo.UseVisualStyleBackColor = False
        AddHandler Me.btn_Undo.Click, AddressOf Me.btn_UndoClick
        '
        'grb_MixFoils
        '
        Me.grb_MixFoils.Controls.Add(Me.btn_MixFoils_RatioDn2)
        Me.grb_MixFoils.Controls.Add(Me.btn_MixFoils_RatioDn1)
        Me.grb_MixFoils.Controls.Add(Me.btn_MixFoils_RatioUp2)
        Me.grb_MixFoils.Controls.Add(Me.btn_MixFoils_RatioUp1)
        Me.grb_MixFoils.Controls.Add(Me.btn_MixFoils_lbl2)
        Me.grb_MixFoils.Controls.Add(Me.btn_MixFoils_lbl1)
        Me.grb_MixFoils.Controls.Add(Me.btn_MixFoils_Load2)
        Me.grb_MixFoils.Controls.Add(Me.btn_MixFoils_Load1)
        Me.grb_MixFoils.Controls.Add(Me.trb_MixFoils_2)
        Me.grb_MixFoils.Controls.Add(Me.trb_MixFoils_1)
        Me.grb_MixFoils.Location = New System.Drawing.Point(205, 250)
        Me.grb_MixFoils.Name = "grb_MixFoils"
        Me.grb_MixFoils.Size = New System.Drawing.Size(335, 140)
        Me.grb_MixFoils.TabIndex = 66
        Me.grb_MixFoils.TabStop = False
        Me.grb_MixFoils.Text = "Mix foils"
        Me.grb_MixFoils.Visible = False
        '
        'btn_MixFoils_RatioDn2
        '
        Me.btn_MixFoils_RatioDn2.Location = New System.Drawing.Point(300, 89)
        Me.btn_MixFoils_RatioDn2.Name = "btn_MixFoils_RatioDn2"
        Me.btn_MixFoils_RatioDn2.Size = New System.Drawing.Size(30, 14)
        Me.btn_MixFoils_RatioDn2.TabIndex = 22
        Me.btn_MixFoils_RatioDn2.Text = "50%"
        '
        'btn_MixFoils_RatioDn1
        '
        Me.btn_MixFoils_RatioDn1.Location = New System.Drawing.Point(107, 89)
        Me.btn_MixFoils_RatioDn1.Name = "btn_MixFoils_RatioDn1"
        Me.btn_MixFoils_RatioDn1.Size = New System.Drawing.Size(35, 14)
        Me.btn_MixFoils_RatioDn1.TabIndex = 21
        Me.btn_MixFoils_RatioDn1.Text = "50%"
        '
        'btn_MixFoils_RatioUp2
        '
        Me.btn_MixFoils_RatioUp2.Location = New System.Drawing.Point(300, 46)
        Me.btn_MixFoils_RatioUp2.Name = "btn_MixFoils_RatioUp2"
        Me.btn_MixFoils_RatioUp2.Size = New System.Drawing.Size(30, 14)
        Me.btn_MixFoils_RatioUp2.TabIndex = 19
        Me.btn_MixFoils_RatioUp2.Text = "50%"
        '
        'btn_MixFoils_RatioUp1
        '
        Me.btn_MixFoils_RatioUp1.BackColor = System.Drawing.Color.Transparent
        Me.btn_MixFoils_RatioUp1.Location = New System.Drawing.Point(107, 46)
        Me.btn_MixFoils_RatioUp1.Name = "btn_MixFoils_RatioUp1"
        Me.btn_MixFoils_RatioUp1.Size = New System.Drawing.Size(35, 14)
        Me.btn_MixFoils_RatioUp1.TabIndex = 18
        Me.btn_MixFoils_RatioUp1.Text = "50%"
        '
        'btn_MixFoils_lbl2
        '
        Me.btn_MixFoils_lbl2.Location = New System.Drawing.Point(6, 87)
        Me.btn_MixFoils_lbl2.Name = "btn_MixFoils_lbl2"
        Me.btn_MixFoils_lbl2.Size = New System.Drawing.Size(100, 14)
        Me.btn_MixFoils_lbl2.TabIndex = 16
        Me.btn_MixFoils_lbl2.Text = "Lower side ratio"
        '
        'btn_MixFoils_lbl1
        '
        Me.btn_MixFoils_lbl1.Location = New System.Drawing.Point(6, 46)
        Me.btn_MixFoils_lbl1.Name = "btn_MixFoils_lbl1"
        Me.btn_MixFoils_lbl1.Size = New System.Drawing.Size(100, 14)
        Me.btn_MixFoils_lbl1.TabIndex = 15
        Me.btn_MixFoils_lbl1.Text = "Upper side ratio"
        '
        'btn_MixFoils_Load2
        '
        Me.btn_MixFoils_Load2.BackColor = System.Drawing.Color.White
        Me.btn_MixFoils_Load2.Location = New System.Drawing.Point(233, 16)
        Me.btn_MixFoils_Load2.Name = "btn_MixFoils_Load2"
        Me.btn_MixFoils_Load2.Size = New System.Drawing.Size(95, 24)
        Me.btn_MixFoils_Load2.TabIndex = 14
        Me.btn_MixFoils_Load2.Text = "Load foil 2"
        Me.btn_MixFoils_Load2.UseVisualStyleBackColor = False
        AddHandler Me.btn_MixFoils_Load2.Click, AddressOf Me.btn_MixFoilsLoad_Click
        '
        'btn_MixFoils_Load1
        '
        Me.btn_MixFoils_Load1.BackColor = System.Drawing.Color.White
        Me.btn_MixFoils_Load1.Location = New System.Drawing.Point(111, 16)
        Me.btn_MixFoils_Load1.Name = "btn_MixFoils_Load1"
        Me.btn_MixFoils_Load1.Size = New System.Drawing.Size(95, 24)
        Me.btn_MixFoils_Load1.TabIndex = 13
        Me.btn_MixFoils_Load1.Text = "Load foil 1"
        Me.btn_MixFoils_Load1.UseVisualStyleBackColor = False
        AddHandler Me.btn_MixFoils_Load1.Click, AddressOf Me.btn_MixFoilsLoad_Click
        '
        'trb_MixFoils_2
        '
        Me.trb_MixFoils_2.AllowDrop = True
        Me.trb_MixFoils_2.Location = New System.Drawing.Point(133, 87)
        Me.trb_MixFoils_2.Maximum = 50
        Me.trb_MixFoils_2.Minimum = -50
        Me.trb_MixFoils_2.Name = "trb_MixFoils_2"
        Me.trb_MixFoils_2.Size = New System.Drawing.Size(172, 45)
        Me.trb_MixFoils_2.TabIndex = 20
        Me.trb_MixFoils_2.TickFrequency = 5
        AddHandler Me.trb_MixFoils_2.ValueChanged, AddressOf Me.trb_MixFoils_ValueChanged
        '
        'trb_MixFoils_1
        '
        Me.trb_MixFoils_1.Location = New System.Drawing.Point(133, 46)
        Me.trb_MixFoils_1.Maximum = 50
        Me.trb_MixFoils_1.Minimum = -50
        Me.trb_MixFoils_1.Name = "trb_MixFoils_1"
        Me.trb_MixFoils_1.Size = New System.Drawing.Size(172, 45)
        Me.trb_MixFoils_1.TabIndex = 17
        Me.trb_MixFoils_1.TickFrequency = 5
        AddHandler Me.trb_MixFoils_1.ValueChanged, AddressOf Me.trb_MixFoils_ValueChanged
        '
        'btn_Set
        '
        Me.btn_Set.BackColor = System.Drawing.Color.White
        Me.btn_Set.Location = New System.Drawing.Point(BEZIER_pts, 302)
        Me.btn_Set.Name = "btn_Set"
        Me.btn_Set.Size = New System.Drawing.Size(58, 24)
        Me.btn_Set.TabIndex = 67
        Me.btn_Set.Text = "Set"
        Me.btn_Set.UseVisualStyleBackColor = False
        AddHandler Me.btn_Set.Click, AddressOf Me.Btn_SetClick
        '
        'rbt_Spline
        '
        Me.rbt_Spline.Checked = True
        Me.rbt_Spline.Location = New System.Drawing.Point(70, 17)
        Me.rbt_Spline.Name = "rbt_Spline"
        Me.rbt_Spline.Size = New System.Drawing.Size(58, 20)
        Me.rbt_Spline.TabIndex = 68
        Me.rbt_Spline.TabStop = True
        Me.rbt_Spline.Text = "Spline"
        Me.rbt_Spline.UseVisualStyleBackColor = True
        AddHandler Me.rbt_Spline.CheckedChanged, AddressOf Me.rbt_SplineLines_CheckedChanged
        '
        'rbt_Lines
        '
        Me.rbt_Lines.Location = New System.Drawing.Point(70, 37)
        Me.rbt_Lines.Name = "rbt_Lines"
        Me.rbt_Lines.Size = New System.Drawing.Size(58, 20)
        Me.rbt_Lines.TabIndex = 69
        Me.rbt_Lines.Text = "Lines"
        Me.rbt_Lines.UseVisualStyleBackColor = True
        AddHandler Me.rbt_Lines.CheckedChanged, AddressOf Me.rbt_SplineLines_CheckedChanged
        '
        'ckb_DXFtext
        '
        Me.ckb_DXFtext.BackColor = System.Drawing.Color.Transparent
        Me.ckb_DXFtext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ckb_DXFtext.ForeColor = System.Drawing.Color.Transparent
        Me.ckb_DXFtext.Location = New System.Drawing.Point(157, 86)
        Me.ckb_DXFtext.Margin = New System.Windows.Forms.Padding(4)
        Me.ckb_DXFtext.Name = "ckb_DXFtext"
        Me.ckb_DXFtext.Size = New System.Drawing.Size(15, 15)
        Me.ckb_DXFtext.TabIndex = 77
        Me.ckb_DXFtext.TabStop = False
        Me.ckb_DXFtext.UseVisualStyleBackColor = False
        '
        'Form05_FoilGeo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(868, 578)
        Me.Controls.Add(Me.rbt_Lines)
        Me.Controls.Add(Me.rbt_Spline)
        Me.Controls.Add(Me.btn_Set)
        Me.Controls.Add(Me.grb_MixFoils)
        Me.Controls.Add(Me.btn_Undo)
        Me.Controls.Add(Me.ckb_Confirm)
        Me.Controls.Add(Me.grb_06)
        Me.Controls.Add(Me.grb_04)
        Me.Controls.Add(Me.grb_AdjustImage)
        Me.Controls.Add(Me.grb_03)
        Me.Controls.Add(Me.grb_02)
        Me.Controls.Add(Me.grb_01)
        Me.Controls.Add(Me.grb_05)
        Me.Controls.Add(Me.btn_SplineToFoil)
        Me.Controls.Add(Me.ltb_FoilPoints)
        Me.Controls.Add(Me.cht_Foil)
        Me.Controls.Add(Me.grb_PolData)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "Form05_FoilGeo"
        Me.Text = "Airfoil workshop"
        CType(Me.cht_Foil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_05.ResumeLayout(False)
        Me.grb_05.PerformLayout()
        Me.grb_01.ResumeLayout(False)
        Me.grb_02.ResumeLayout(False)
        Me.grb_03.ResumeLayout(False)
        Me.grb_AdjustImage.ResumeLayout(False)
        Me.grb_04.ResumeLayout(False)
        Me.grb_06.ResumeLayout(False)
        Me.grb_06.PerformLayout()
        Me.grb_PolData.ResumeLayout(False)
        Me.grb_MixFoils.ResumeLayout(False)
        Me.grb_MixFoils.PerformLayout()
        CType(Me.trb_MixFoils_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trb_MixFoils_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend btn_LoadFoil As System.Windows.Forms.Button
    Friend btn_NacaFoil As System.Windows.Forms.Button
    Friend btn_PolarMake As System.Windows.Forms.Button
    Friend ckb_ShowCPgraph As System.Windows.Forms.CheckBox
    Friend btn_SaveFoil As System.Windows.Forms.Button
    Friend btn_ApplyChanges As System.Windows.Forms.Button
    Friend lbl_01 As System.Windows.Forms.Label
    Friend lbl_02 As System.Windows.Forms.Label
    Friend lbl_03 As System.Windows.Forms.Label
    Friend lbl_04 As System.Windows.Forms.Label
    Friend lbl_05 As System.Windows.Forms.Label
    Friend btn_AddFlap As System.Windows.Forms.Button
    Friend btn_Derotate As System.Windows.Forms.Button
    Friend btn_Unit As System.Windows.Forms.Button
    Friend btn_Smooth As System.Windows.Forms.Button
    Friend btn_MixFoils As System.Windows.Forms.Button
    Friend lbl_06 As System.Windows.Forms.Label
    Friend lbl_07 As System.Windows.Forms.Label
    Friend lbl_08 As System.Windows.Forms.Label
    Friend lbl_09 As System.Windows.Forms.Label
    Friend lbl_10 As System.Windows.Forms.Label
    Friend lbl_11 As System.Windows.Forms.Label
    Friend btn_FlipFoil As System.Windows.Forms.Button
    Friend btn_ResetFoil As System.Windows.Forms.Button
    Friend btn_SaveDxfFoil As System.Windows.Forms.Button
    Friend grb_05 As System.Windows.Forms.GroupBox
    Friend grb_01 As System.Windows.Forms.GroupBox
    Friend grb_02 As System.Windows.Forms.GroupBox
    Friend grb_03 As System.Windows.Forms.GroupBox
    Friend ckb_RePane As System.Windows.Forms.CheckBox
    Friend btn_ImageUp As System.Windows.Forms.Button
    Friend btn_ImageDown As System.Windows.Forms.Button
    Friend btn_ImageLeft As System.Windows.Forms.Button
    Friend btn_ImageRight As System.Windows.Forms.Button
    Friend btn_ImageZoomPlus As System.Windows.Forms.Button
    Friend btn_ImageZoomMinus As System.Windows.Forms.Button
    Friend grb_AdjustImage As System.Windows.Forms.GroupBox
    Friend btn_ImageRotMinus As System.Windows.Forms.Button
    Friend btn_ImageRotPlus As System.Windows.Forms.Button
    Friend ckb_Ratio As System.Windows.Forms.CheckBox
    Friend grb_04 As System.Windows.Forms.GroupBox
    Friend btn_BackPic As System.Windows.Forms.Button
    Friend btn_BackFoil As System.Windows.Forms.Button
    Friend ckb_InitBL As System.Windows.Forms.CheckBox
    Friend grb_06 As System.Windows.Forms.GroupBox
    Friend lbl_27 As System.Windows.Forms.Label
    Friend lbl_26 As System.Windows.Forms.Label
    Friend lbl_25 As System.Windows.Forms.Label
    Friend lbl_24 As System.Windows.Forms.Label
    Friend lbl_23 As System.Windows.Forms.Label
    Friend lbl_22 As System.Windows.Forms.Label
    Friend lbl_21 As System.Windows.Forms.Label
    Friend lbl_20 As System.Windows.Forms.Label
    Friend btn_UserNote As System.Windows.Forms.Button
    Friend btn_Pol3D As System.Windows.Forms.Button
    Friend btn_PolarSave As System.Windows.Forms.Button
    Friend btn_Undo As System.Windows.Forms.Button
    Friend grb_MixFoils As System.Windows.Forms.GroupBox
    Friend btn_MixFoils_lbl2 As System.Windows.Forms.Label
    Friend btn_MixFoils_lbl1 As System.Windows.Forms.Label
    Friend btn_MixFoils_Load2 As System.Windows.Forms.Button
    Friend btn_Set As System.Windows.Forms.Button
    Friend rbt_Spline As System.Windows.Forms.RadioButton
    Friend rbt_Lines As System.Windows.Forms.RadioButton
    Friend ckb_DXFtext As System.Windows.Forms.CheckBox
End Class
