Partial Class Form10_PlaneAnalysis
    Inherits System.Windows.Forms.Form
    
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea31 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend17 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series57 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint47 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 1.0R)
        Dim Series58 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint48 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim ChartArea32 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend18 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series59 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint49 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 99.0R)
        Dim Series60 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series61 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea33 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend19 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series62 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint50 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, "0,0")
        Dim Series63 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series64 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series65 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series66 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series67 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series68 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea34 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine1 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Legend20 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series69 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint51 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series70 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series71 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea35 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend21 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series72 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint52 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series73 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series74 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea36 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine2 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Legend22 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series75 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint53 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series76 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series77 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series78 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series79 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series80 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea37 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend23 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series81 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint54 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 1.0R)
        Dim Series82 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint55 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series83 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint56 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series84 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint57 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series85 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint58 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series86 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint59 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim ChartArea38 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend24 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series87 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint60 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 99.0R)
        Dim Series88 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series89 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea39 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend25 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series90 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint61 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, "0,0")
        Dim Series91 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series92 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea40 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine3 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Legend26 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series93 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint62 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series94 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series95 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea41 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend27 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series96 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint63 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series97 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series98 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series99 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series100 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series101 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series102 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea42 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine4 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Legend28 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series103 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint64 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series104 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series105 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series106 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series107 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series108 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series109 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea43 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend29 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series110 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint65 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 1.0R)
        Dim Series111 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint66 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series112 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint67 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series113 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint68 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series114 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint69 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series115 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint70 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim ChartArea44 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend30 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series116 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint71 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 99.0R)
        Dim Series117 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series118 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea45 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend31 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series119 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint72 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, "0,0")
        Dim Series120 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series121 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea46 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine5 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Legend32 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series122 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint73 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series123 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series124 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series125 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series126 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea47 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend33 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series127 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint74 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series128 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series129 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series130 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series131 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series132 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series133 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea48 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine6 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Legend34 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series134 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint75 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 0.0R)
        Dim Series135 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series136 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series137 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series138 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series139 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series140 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea49 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend35 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series141 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint76 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 9.0R)
        Dim Series142 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series143 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series144 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea50 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend36 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series145 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint77 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 9.0R)
        Dim Series146 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series147 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea51 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend37 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series148 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint78 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 9.0R)
        Dim Series149 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series150 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea52 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend38 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series151 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint79 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 19.0R)
        Dim Series152 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series153 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series154 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea53 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend39 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series155 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint80 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 9.9R)
        Dim Series156 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series157 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series158 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series159 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series160 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series161 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form10_PlaneAnalysis))
        Me.lbl_12 = New System.Windows.Forms.Label()
        Me.lbl_10 = New System.Windows.Forms.Label()
        Me.lbl_01 = New System.Windows.Forms.Label()
        Me.lbl_03 = New System.Windows.Forms.Label()
        Me.mtb_PlaneWeight1 = New System.Windows.Forms.MaskedTextBox()
        Me.mtb_WingSpeed = New System.Windows.Forms.MaskedTextBox()
        Me.mtb_CGposmm = New System.Windows.Forms.MaskedTextBox()
        Me.mtb_rho = New System.Windows.Forms.MaskedTextBox()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.tab1 = New System.Windows.Forms.TabPage()
        Me.pnl_01 = New System.Windows.Forms.Panel()
        Me.cbb_Wing_DragRCl = New System.Windows.Forms.ComboBox()
        Me.cht_Wing_DragRCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Wing_PwCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Wing_ClCd = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Wing_ClCdCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Wing_ClAlpha = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Wing_CmCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.rbt_Tail = New System.Windows.Forms.RadioButton()
        Me.rbt_Wing = New System.Windows.Forms.RadioButton()
        Me.tab2 = New System.Windows.Forms.TabPage()
        Me.pnl_02 = New System.Windows.Forms.Panel()
        Me.cbb_PlaneSpeed_DragRCl = New System.Windows.Forms.ComboBox()
        Me.cht_PlaneSpeed_DragRCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneSpeed_PwCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneSpeed_ClCd = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneSpeed_ClCdCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneSpeed_ClAlpha = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneSpeed_CmCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btn_ExportPerfsXML_Speed = New System.Windows.Forms.Button()
        Me.btn_ExportPerfCSV_Speed = New System.Windows.Forms.Button()
        Me.mtb_PlaneSpeed = New System.Windows.Forms.MaskedTextBox()
        Me.lbl_11 = New System.Windows.Forms.Label()
        Me.tab3 = New System.Windows.Forms.TabPage()
        Me.cbb_RollAngle = New System.Windows.Forms.ComboBox()
        Me.lbl_18 = New System.Windows.Forms.Label()
        Me.pnl_03 = New System.Windows.Forms.Panel()
        Me.cbb_PlaneLift_DragRV = New System.Windows.Forms.ComboBox()
        Me.cht_PlaneLift_DragRV = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneLift_PwV = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneLift_ClCd = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneLift_ClCdV = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneLift_ClSpeed = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_PlaneLift_CmCl = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btn_ExportPerfsXML_Weight = New System.Windows.Forms.Button()
        Me.btn_ExportPerfCSV_Weight = New System.Windows.Forms.Button()
        Me.lbl_WingLoad1 = New System.Windows.Forms.Label()
        Me.lbl_13 = New System.Windows.Forms.Label()
        Me.tab4 = New System.Windows.Forms.TabPage()
        Me.spl_01 = New System.Windows.Forms.Label()
        Me.pnl_04 = New System.Windows.Forms.Panel()
        Me.cht_Climb_RPMV = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Climb_Angle = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Climb_Speed = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Motor_RPMV = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cht_Motor_PwV = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btn_ExportPerfsXML_Climb = New System.Windows.Forms.Button()
        Me.cbb_Throttle = New System.Windows.Forms.ComboBox()
        Me.lbl_17 = New System.Windows.Forms.Label()
        Me.cbb_PowerPlantQty = New System.Windows.Forms.ComboBox()
        Me.lbl_16 = New System.Windows.Forms.Label()
        Me.btn_ExportPerfsCSV_Climb = New System.Windows.Forms.Button()
        Me.btn_ExportPerfCSV_Level = New System.Windows.Forms.Button()
        Me.cbb_Resolution = New System.Windows.Forms.ComboBox()
        Me.pgb_ClimbRate = New System.Windows.Forms.ProgressBar()
        Me.btn_SolveClimb = New System.Windows.Forms.Button()
        Me.lbl_WingLoad2 = New System.Windows.Forms.Label()
        Me.mtb_PlaneWeight2 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl_15 = New System.Windows.Forms.Label()
        Me.lbl_14 = New System.Windows.Forms.Label()
        Me.btn_RunAnalysis = New System.Windows.Forms.Button()
        Me.txb_AlphaStep = New System.Windows.Forms.TextBox()
        Me.txb_AlphaMax = New System.Windows.Forms.TextBox()
        Me.txb_AlphaMin = New System.Windows.Forms.TextBox()
        Me.lbl_06 = New System.Windows.Forms.Label()
        Me.lbl_05 = New System.Windows.Forms.Label()
        Me.lbl_04 = New System.Windows.Forms.Label()
        Me.ckb_AutoUpdate = New System.Windows.Forms.CheckBox()
        Me.lbl_02 = New System.Windows.Forms.Label()
        Me.lbl_StaticMargin = New System.Windows.Forms.Label()
        Me.btn_UserNote = New System.Windows.Forms.Button()
        Me.tabControl1.SuspendLayout()
        Me.tab1.SuspendLayout()
        Me.pnl_01.SuspendLayout()
        CType(Me.cht_Wing_DragRCl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Wing_PwCl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Wing_ClCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Wing_ClCdCl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Wing_ClAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Wing_CmCl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab2.SuspendLayout()
        Me.pnl_02.SuspendLayout()
        CType(Me.cht_PlaneSpeed_DragRCl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneSpeed_PwCl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneSpeed_ClCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneSpeed_ClCdCl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneSpeed_ClAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneSpeed_CmCl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab3.SuspendLayout()
        Me.pnl_03.SuspendLayout()
        CType(Me.cht_PlaneLift_DragRV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneLift_PwV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneLift_ClCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneLift_ClCdV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneLift_ClSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_PlaneLift_CmCl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab4.SuspendLayout()
        Me.pnl_04.SuspendLayout()
        CType(Me.cht_Climb_RPMV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Climb_Angle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Climb_Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Motor_RPMV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cht_Motor_PwV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_12
        '
        Me.lbl_12.Location = New System.Drawing.Point(28, 12)
        Me.lbl_12.Name = "lbl_12"
        Me.lbl_12.Size = New System.Drawing.Size(77, 20)
        Me.lbl_12.TabIndex = 0
        Me.lbl_12.Text = "Weight (kg)"
        '
        'lbl_10
        '
        Me.lbl_10.Location = New System.Drawing.Point(24, 12)
        Me.lbl_10.Name = "lbl_10"
        Me.lbl_10.Size = New System.Drawing.Size(84, 20)
        Me.lbl_10.TabIndex = 1
        Me.lbl_10.Text = "Speed (m/s)"
        '
        'lbl_01
        '
        Me.lbl_01.Location = New System.Drawing.Point(17, 13)
        Me.lbl_01.Name = "lbl_01"
        Me.lbl_01.Size = New System.Drawing.Size(110, 17)
        Me.lbl_01.TabIndex = 2
        Me.lbl_01.Text = "CG position (mm)"
        '
        'lbl_03
        '
        Me.lbl_03.Location = New System.Drawing.Point(420, 13)
        Me.lbl_03.Name = "lbl_03"
        Me.lbl_03.Size = New System.Drawing.Size(84, 17)
        Me.lbl_03.TabIndex = 3
        Me.lbl_03.Text = "rho (kg/m3)"
        '
        'mtb_PlaneWeight1
        '
        Me.mtb_PlaneWeight1.Location = New System.Drawing.Point(103, 9)
        Me.mtb_PlaneWeight1.Name = "mtb_PlaneWeight1"
        Me.mtb_PlaneWeight1.Size = New System.Drawing.Size(65, 23)
        Me.mtb_PlaneWeight1.TabIndex = 19
        AddHandler Me.mtb_PlaneWeight1.TextChanged, AddressOf Me.mtb_PlaneWeightTextChanged
        '
        'mtb_WingSpeed
        '
        Me.mtb_WingSpeed.Location = New System.Drawing.Point(103, 9)
        Me.mtb_WingSpeed.Name = "mtb_WingSpeed"
        Me.mtb_WingSpeed.Size = New System.Drawing.Size(65, 23)
        Me.mtb_WingSpeed.TabIndex = 13
        AddHandler Me.mtb_WingSpeed.TextChanged, AddressOf Me.mtb_WingSpeedTextChanged
        '
        'mtb_CGposmm
        '
        Me.mtb_CGposmm.Location = New System.Drawing.Point(121, 9)
        Me.mtb_CGposmm.Name = "mtb_CGposmm"
        Me.mtb_CGposmm.Size = New System.Drawing.Size(65, 23)
        Me.mtb_CGposmm.TabIndex = 1
        AddHandler Me.mtb_CGposmm.TextChanged, AddressOf Me.mtb_CGposmmTextChanged
        '
        'mtb_rho
        '
        Me.mtb_rho.Location = New System.Drawing.Point(493, 9)
        Me.mtb_rho.Name = "mtb_rho"
        Me.mtb_rho.Size = New System.Drawing.Size(51, 23)
        Me.mtb_rho.TabIndex = 2
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tab1)
        Me.tabControl1.Controls.Add(Me.tab2)
        Me.tabControl1.Controls.Add(Me.tab3)
        Me.tabControl1.Controls.Add(Me.tab4)
        Me.tabControl1.Location = New System.Drawing.Point(14, 37)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(1245, 673)
        Me.tabControl1.TabIndex = 12
        AddHandler Me.tabControl1.SelectedIndexChanged, AddressOf Me.TabControl1SelectedIndexChanged
        '
        'tab1
        '
        Me.tab1.BackColor = System.Drawing.SystemColors.Control
        Me.tab1.Controls.Add(Me.pnl_01)
        Me.tab1.Controls.Add(Me.mtb_WingSpeed)
        Me.tab1.Controls.Add(Me.rbt_Tail)
        Me.tab1.Controls.Add(Me.rbt_Wing)
        Me.tab1.Controls.Add(Me.lbl_10)
        Me.tab1.Location = New System.Drawing.Point(4, 24)
        Me.tab1.Name = "tab1"
        Me.tab1.Padding = New System.Windows.Forms.Padding(3)
        Me.tab1.Size = New System.Drawing.Size(1237, 645)
        Me.tab1.TabIndex = 0
        Me.tab1.Text = "Lifting surface alone"
        '
        'pnl_01
        '
        Me.pnl_01.Controls.Add(Me.cbb_Wing_DragRCl)
        Me.pnl_01.Controls.Add(Me.cht_Wing_DragRCl)
        Me.pnl_01.Controls.Add(Me.cht_Wing_PwCl)
        Me.pnl_01.Controls.Add(Me.cht_Wing_ClCd)
        Me.pnl_01.Controls.Add(Me.cht_Wing_ClCdCl)
        Me.pnl_01.Controls.Add(Me.cht_Wing_ClAlpha)
        Me.pnl_01.Controls.Add(Me.cht_Wing_CmCl)
        Me.pnl_01.Location = New System.Drawing.Point(0, 35)
        Me.pnl_01.Name = "pnl_01"
        Me.pnl_01.Size = New System.Drawing.Size(1237, 610)
        Me.pnl_01.TabIndex = 21
        '
        'cbb_Wing_DragRCl
        '
        Me.cbb_Wing_DragRCl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbb_Wing_DragRCl.FormattingEnabled = True
        Me.cbb_Wing_DragRCl.Items.AddRange(New Object() {"Linear", "Non-Linear"})
        Me.cbb_Wing_DragRCl.Location = New System.Drawing.Point(1121, 13)
        Me.cbb_Wing_DragRCl.Name = "cbb_Wing_DragRCl"
        Me.cbb_Wing_DragRCl.Size = New System.Drawing.Size(88, 23)
        Me.cbb_Wing_DragRCl.TabIndex = 20
        AddHandler Me.cbb_Wing_DragRCl.SelectedIndexChanged, AddressOf Me.cbb_Wing_DragRClSelectedIndexChanged
        '
        'cht_Wing_DragRCl
        '
        Me.cht_Wing_DragRCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea31.AxisX.Interval = 0.5R
        ChartArea31.AxisX.IsLabelAutoFit = False
        ChartArea31.AxisX.IsMarksNextToAxis = False
        ChartArea31.AxisX.LabelStyle.Format = "N1"
        ChartArea31.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea31.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea31.AxisX.Maximum = 1.5R
        ChartArea31.AxisX.Minimum = -0.5R
        ChartArea31.AxisX.MinorGrid.Enabled = True
        ChartArea31.AxisX.MinorGrid.Interval = 0.1R
        ChartArea31.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea31.AxisX.Title = "Cl"
        ChartArea31.AxisY.IsLabelAutoFit = False
        ChartArea31.AxisY.IsMarksNextToAxis = False
        ChartArea31.AxisY.LabelStyle.Format = "N0"
        ChartArea31.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea31.AxisY.Minimum = 0.0R
        ChartArea31.AxisY.MinorGrid.Enabled = True
        ChartArea31.AxisY.MinorGrid.Interval = 5.0R
        ChartArea31.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea31.AxisY.Title = "Drag ratio"
        ChartArea31.AxisY2.Interval = 1.0R
        ChartArea31.AxisY2.IsLabelAutoFit = False
        ChartArea31.BackColor = System.Drawing.Color.FloralWhite
        ChartArea31.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea31.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea31.BorderColor = System.Drawing.Color.DimGray
        ChartArea31.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea31.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea31.Name = "ChartArea1"
        ChartArea31.Position.Auto = False
        ChartArea31.Position.Height = 100.0!
        ChartArea31.Position.Width = 100.0!
        ChartArea31.ShadowOffset = 2
        Me.cht_Wing_DragRCl.ChartAreas.Add(ChartArea31)
        Legend17.Enabled = False
        Legend17.Name = "Legend1"
        Me.cht_Wing_DragRCl.Legends.Add(Legend17)
        Me.cht_Wing_DragRCl.Location = New System.Drawing.Point(822, 19)
        Me.cht_Wing_DragRCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Wing_DragRCl.Name = "cht_Wing_DragRCl"
        Series57.ChartArea = "ChartArea1"
        Series57.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series57.Color = System.Drawing.Color.Blue
        Series57.Legend = "Legend1"
        Series57.Name = "Drag_foil"
        DataPoint47.IsEmpty = True
        Series57.Points.Add(DataPoint47)
        Series58.ChartArea = "ChartArea1"
        Series58.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series58.Color = System.Drawing.Color.Red
        Series58.Legend = "Legend1"
        Series58.Name = "Drag_induced"
        DataPoint48.IsEmpty = True
        Series58.Points.Add(DataPoint48)
        Me.cht_Wing_DragRCl.Series.Add(Series57)
        Me.cht_Wing_DragRCl.Series.Add(Series58)
        Me.cht_Wing_DragRCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_Wing_DragRCl.TabIndex = 19
        Me.cht_Wing_DragRCl.TabStop = False
        '
        'cht_Wing_PwCl
        '
        Me.cht_Wing_PwCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea32.AxisX.Interval = 0.5R
        ChartArea32.AxisX.IsLabelAutoFit = False
        ChartArea32.AxisX.IsMarksNextToAxis = False
        ChartArea32.AxisX.LabelStyle.Format = "N1"
        ChartArea32.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea32.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea32.AxisX.Maximum = 1.5R
        ChartArea32.AxisX.Minimum = -0.5R
        ChartArea32.AxisX.MinorGrid.Enabled = True
        ChartArea32.AxisX.MinorGrid.Interval = 0.1R
        ChartArea32.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea32.AxisX.Title = "Cl"
        ChartArea32.AxisY.IsLabelAutoFit = False
        ChartArea32.AxisY.IsMarksNextToAxis = False
        ChartArea32.AxisY.LabelStyle.Format = "N0"
        ChartArea32.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea32.AxisY.Minimum = 0.0R
        ChartArea32.AxisY.MinorGrid.Enabled = True
        ChartArea32.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea32.AxisY.Title = "Power (W)"
        ChartArea32.AxisY2.Interval = 1.0R
        ChartArea32.AxisY2.IsLabelAutoFit = False
        ChartArea32.BackColor = System.Drawing.Color.FloralWhite
        ChartArea32.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea32.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea32.BorderColor = System.Drawing.Color.DimGray
        ChartArea32.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea32.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea32.Name = "ChartArea1"
        ChartArea32.Position.Auto = False
        ChartArea32.Position.Height = 100.0!
        ChartArea32.Position.Width = 100.0!
        ChartArea32.ShadowOffset = 2
        Me.cht_Wing_PwCl.ChartAreas.Add(ChartArea32)
        Legend18.Enabled = False
        Legend18.Name = "Legend1"
        Me.cht_Wing_PwCl.Legends.Add(Legend18)
        Me.cht_Wing_PwCl.Location = New System.Drawing.Point(822, 312)
        Me.cht_Wing_PwCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Wing_PwCl.Name = "cht_Wing_PwCl"
        Series59.ChartArea = "ChartArea1"
        Series59.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series59.Color = System.Drawing.Color.Red
        Series59.IsVisibleInLegend = False
        Series59.LabelFormat = "f4"
        Series59.Legend = "Legend1"
        Series59.MarkerSize = 4
        Series59.Name = "Default"
        Series59.Points.Add(DataPoint49)
        Series60.ChartArea = "ChartArea1"
        Series60.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series60.Color = System.Drawing.Color.Blue
        Series60.Legend = "Legend1"
        Series60.Name = "PW_linear"
        Series61.ChartArea = "ChartArea1"
        Series61.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series61.Color = System.Drawing.Color.Red
        Series61.Legend = "Legend1"
        Series61.Name = "PW_non-linear"
        Me.cht_Wing_PwCl.Series.Add(Series59)
        Me.cht_Wing_PwCl.Series.Add(Series60)
        Me.cht_Wing_PwCl.Series.Add(Series61)
        Me.cht_Wing_PwCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_Wing_PwCl.TabIndex = 17
        Me.cht_Wing_PwCl.TabStop = False
        '
        'cht_Wing_ClCd
        '
        Me.cht_Wing_ClCd.BackColor = System.Drawing.SystemColors.Control
        ChartArea33.AxisX.Interval = 0.05R
        ChartArea33.AxisX.IsLabelAutoFit = False
        ChartArea33.AxisX.IsMarksNextToAxis = False
        ChartArea33.AxisX.IsStartedFromZero = False
        ChartArea33.AxisX.LabelStyle.Format = "N2"
        ChartArea33.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea33.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea33.AxisX.Maximum = 0.2R
        ChartArea33.AxisX.Minimum = 0.0R
        ChartArea33.AxisX.MinorGrid.Enabled = True
        ChartArea33.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea33.AxisX.Title = "Cd"
        ChartArea33.AxisY.Interval = 0.5R
        ChartArea33.AxisY.IsLabelAutoFit = False
        ChartArea33.AxisY.IsMarksNextToAxis = False
        ChartArea33.AxisY.IsStartedFromZero = False
        ChartArea33.AxisY.LabelStyle.Format = "N1"
        ChartArea33.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea33.AxisY.Maximum = 1.5R
        ChartArea33.AxisY.Minimum = -0.5R
        ChartArea33.AxisY.MinorGrid.Enabled = True
        ChartArea33.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea33.AxisY.Title = "Cl"
        ChartArea33.AxisY2.Interval = 1.0R
        ChartArea33.AxisY2.IsLabelAutoFit = False
        ChartArea33.BackColor = System.Drawing.Color.FloralWhite
        ChartArea33.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea33.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea33.BorderColor = System.Drawing.Color.DimGray
        ChartArea33.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea33.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea33.Name = "ChartArea1"
        ChartArea33.Position.Auto = False
        ChartArea33.Position.Height = 100.0!
        ChartArea33.Position.Width = 100.0!
        ChartArea33.ShadowOffset = 2
        Me.cht_Wing_ClCd.ChartAreas.Add(ChartArea33)
        Legend19.Enabled = False
        Legend19.Name = "Legend1"
        Me.cht_Wing_ClCd.Legends.Add(Legend19)
        Me.cht_Wing_ClCd.Location = New System.Drawing.Point(6, 19)
        Me.cht_Wing_ClCd.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Wing_ClCd.Name = "cht_Wing_ClCd"
        Series62.ChartArea = "ChartArea1"
        Series62.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series62.Legend = "Legend1"
        Series62.Name = "Default"
        Series62.Points.Add(DataPoint50)
        Series62.YValuesPerPoint = 2
        Series63.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series63.ChartArea = "ChartArea1"
        Series63.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series63.Color = System.Drawing.Color.Blue
        Series63.Legend = "Legend1"
        Series63.Name = "Cd_foil_linear"
        Series64.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series64.ChartArea = "ChartArea1"
        Series64.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series64.Color = System.Drawing.Color.Red
        Series64.Legend = "Legend1"
        Series64.Name = "Cd_foil_non-linear"
        Series65.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        Series65.ChartArea = "ChartArea1"
        Series65.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series65.Color = System.Drawing.Color.Blue
        Series65.Legend = "Legend1"
        Series65.Name = "Cd_induced_linear"
        Series66.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        Series66.ChartArea = "ChartArea1"
        Series66.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series66.Color = System.Drawing.Color.Red
        Series66.Legend = "Legend1"
        Series66.Name = "Cd_induced_non-linear"
        Series67.ChartArea = "ChartArea1"
        Series67.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series67.Color = System.Drawing.Color.Blue
        Series67.Legend = "Legend1"
        Series67.Name = "Cd_total_linear"
        Series68.ChartArea = "ChartArea1"
        Series68.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series68.Color = System.Drawing.Color.Red
        Series68.Legend = "Legend1"
        Series68.Name = "Cd_total_non-linear"
        Me.cht_Wing_ClCd.Series.Add(Series62)
        Me.cht_Wing_ClCd.Series.Add(Series63)
        Me.cht_Wing_ClCd.Series.Add(Series64)
        Me.cht_Wing_ClCd.Series.Add(Series65)
        Me.cht_Wing_ClCd.Series.Add(Series66)
        Me.cht_Wing_ClCd.Series.Add(Series67)
        Me.cht_Wing_ClCd.Series.Add(Series68)
        Me.cht_Wing_ClCd.Size = New System.Drawing.Size(400, 288)
        Me.cht_Wing_ClCd.TabIndex = 13
        Me.cht_Wing_ClCd.TabStop = False
        '
        'cht_Wing_ClCdCl
        '
        Me.cht_Wing_ClCdCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea34.AxisX.Interval = 0.5R
        ChartArea34.AxisX.IsLabelAutoFit = False
        ChartArea34.AxisX.IsMarksNextToAxis = False
        ChartArea34.AxisX.LabelStyle.Format = "N1"
        ChartArea34.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea34.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea34.AxisX.Maximum = 1.5R
        ChartArea34.AxisX.Minimum = -0.5R
        ChartArea34.AxisX.MinorGrid.Enabled = True
        ChartArea34.AxisX.MinorGrid.Interval = 0.1R
        ChartArea34.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea34.AxisX.Title = "Cl"
        ChartArea34.AxisY.Interval = 10.0R
        ChartArea34.AxisY.IsLabelAutoFit = False
        ChartArea34.AxisY.IsMarksNextToAxis = False
        ChartArea34.AxisY.IsStartedFromZero = False
        ChartArea34.AxisY.LabelStyle.Format = "N0"
        ChartArea34.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea34.AxisY.Maximum = 50.0R
        ChartArea34.AxisY.Minimum = -20.0R
        ChartArea34.AxisY.MinorGrid.Enabled = True
        ChartArea34.AxisY.MinorGrid.Interval = 5.0R
        ChartArea34.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        StripLine1.BorderColor = System.Drawing.Color.Red
        ChartArea34.AxisY.StripLines.Add(StripLine1)
        ChartArea34.AxisY.Title = "Cl / Cd"
        ChartArea34.AxisY2.Interval = 1.0R
        ChartArea34.AxisY2.IsLabelAutoFit = False
        ChartArea34.BackColor = System.Drawing.Color.FloralWhite
        ChartArea34.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea34.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea34.BorderColor = System.Drawing.Color.DimGray
        ChartArea34.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea34.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea34.Name = "ChartArea1"
        ChartArea34.Position.Auto = False
        ChartArea34.Position.Height = 100.0!
        ChartArea34.Position.Width = 100.0!
        ChartArea34.ShadowOffset = 2
        Me.cht_Wing_ClCdCl.ChartAreas.Add(ChartArea34)
        Legend20.Enabled = False
        Legend20.Name = "Legend1"
        Me.cht_Wing_ClCdCl.Legends.Add(Legend20)
        Me.cht_Wing_ClCdCl.Location = New System.Drawing.Point(414, 312)
        Me.cht_Wing_ClCdCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Wing_ClCdCl.Name = "cht_Wing_ClCdCl"
        Series69.ChartArea = "ChartArea1"
        Series69.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series69.Color = System.Drawing.Color.Red
        Series69.IsVisibleInLegend = False
        Series69.LabelFormat = "f4"
        Series69.Legend = "Legend1"
        Series69.MarkerSize = 4
        Series69.Name = "Default"
        Series69.Points.Add(DataPoint51)
        Series70.ChartArea = "ChartArea1"
        Series70.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series70.Color = System.Drawing.Color.Blue
        Series70.Legend = "Legend1"
        Series70.Name = "ClCd_linear"
        Series71.ChartArea = "ChartArea1"
        Series71.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series71.Color = System.Drawing.Color.Red
        Series71.Legend = "Legend1"
        Series71.Name = "ClCd_non-linear"
        Me.cht_Wing_ClCdCl.Series.Add(Series69)
        Me.cht_Wing_ClCdCl.Series.Add(Series70)
        Me.cht_Wing_ClCdCl.Series.Add(Series71)
        Me.cht_Wing_ClCdCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_Wing_ClCdCl.TabIndex = 16
        Me.cht_Wing_ClCdCl.TabStop = False
        '
        'cht_Wing_ClAlpha
        '
        Me.cht_Wing_ClAlpha.BackColor = System.Drawing.SystemColors.Control
        ChartArea35.AxisX.Interval = 5.0R
        ChartArea35.AxisX.IsLabelAutoFit = False
        ChartArea35.AxisX.IsMarksNextToAxis = False
        ChartArea35.AxisX.IsStartedFromZero = False
        ChartArea35.AxisX.LabelStyle.Format = "N0"
        ChartArea35.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea35.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea35.AxisX.Maximum = 15.0R
        ChartArea35.AxisX.Minimum = -10.0R
        ChartArea35.AxisX.MinorGrid.Enabled = True
        ChartArea35.AxisX.MinorGrid.Interval = 1.0R
        ChartArea35.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea35.AxisX.Title = "Alpha (°)"
        ChartArea35.AxisY.Interval = 0.5R
        ChartArea35.AxisY.IsLabelAutoFit = False
        ChartArea35.AxisY.IsMarksNextToAxis = False
        ChartArea35.AxisY.IsStartedFromZero = False
        ChartArea35.AxisY.LabelStyle.Format = "N1"
        ChartArea35.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea35.AxisY.Maximum = 1.5R
        ChartArea35.AxisY.Minimum = -0.5R
        ChartArea35.AxisY.MinorGrid.Enabled = True
        ChartArea35.AxisY.MinorGrid.Interval = 0.1R
        ChartArea35.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea35.AxisY.Title = "Cl"
        ChartArea35.AxisY2.Interval = 1.0R
        ChartArea35.AxisY2.IsLabelAutoFit = False
        ChartArea35.BackColor = System.Drawing.Color.FloralWhite
        ChartArea35.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea35.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea35.BorderColor = System.Drawing.Color.DimGray
        ChartArea35.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea35.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea35.Name = "ChartArea1"
        ChartArea35.Position.Auto = False
        ChartArea35.Position.Height = 100.0!
        ChartArea35.Position.Width = 100.0!
        ChartArea35.ShadowOffset = 2
        Me.cht_Wing_ClAlpha.ChartAreas.Add(ChartArea35)
        Legend21.Enabled = False
        Legend21.Name = "Legend1"
        Me.cht_Wing_ClAlpha.Legends.Add(Legend21)
        Me.cht_Wing_ClAlpha.Location = New System.Drawing.Point(414, 19)
        Me.cht_Wing_ClAlpha.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Wing_ClAlpha.Name = "cht_Wing_ClAlpha"
        Series72.ChartArea = "ChartArea1"
        Series72.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series72.Legend = "Legend1"
        Series72.Name = "Default"
        DataPoint52.MarkerSize = 0
        Series72.Points.Add(DataPoint52)
        Series73.ChartArea = "ChartArea1"
        Series73.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series73.Color = System.Drawing.Color.Blue
        Series73.Legend = "Legend1"
        Series73.Name = "Cl_linear"
        Series74.ChartArea = "ChartArea1"
        Series74.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series74.Color = System.Drawing.Color.Red
        Series74.Legend = "Legend1"
        Series74.Name = "Cl_non-linear"
        Me.cht_Wing_ClAlpha.Series.Add(Series72)
        Me.cht_Wing_ClAlpha.Series.Add(Series73)
        Me.cht_Wing_ClAlpha.Series.Add(Series74)
        Me.cht_Wing_ClAlpha.Size = New System.Drawing.Size(400, 288)
        Me.cht_Wing_ClAlpha.TabIndex = 14
        Me.cht_Wing_ClAlpha.TabStop = False
        '
        'cht_Wing_CmCl
        '
        Me.cht_Wing_CmCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea36.AxisX.Interval = 0.5R
        ChartArea36.AxisX.IsLabelAutoFit = False
        ChartArea36.AxisX.IsMarksNextToAxis = False
        ChartArea36.AxisX.LabelStyle.Format = "N1"
        ChartArea36.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea36.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea36.AxisX.Maximum = 1.5R
        ChartArea36.AxisX.Minimum = -0.5R
        ChartArea36.AxisX.MinorGrid.Enabled = True
        ChartArea36.AxisX.MinorGrid.Interval = 0.1R
        ChartArea36.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea36.AxisX.Title = "Cl"
        ChartArea36.AxisY.Interval = 0.05R
        ChartArea36.AxisY.IsLabelAutoFit = False
        ChartArea36.AxisY.IsMarksNextToAxis = False
        ChartArea36.AxisY.IsStartedFromZero = False
        ChartArea36.AxisY.LabelStyle.Format = "N2"
        ChartArea36.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea36.AxisY.Maximum = 0.2R
        ChartArea36.AxisY.Minimum = -0.2R
        StripLine2.BorderColor = System.Drawing.Color.Red
        ChartArea36.AxisY.StripLines.Add(StripLine2)
        ChartArea36.AxisY.Title = "Cm  &  CmCG"
        ChartArea36.AxisY2.Interval = 1.0R
        ChartArea36.AxisY2.IsLabelAutoFit = False
        ChartArea36.BackColor = System.Drawing.Color.FloralWhite
        ChartArea36.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea36.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea36.BorderColor = System.Drawing.Color.DimGray
        ChartArea36.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea36.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea36.Name = "ChartArea1"
        ChartArea36.Position.Auto = False
        ChartArea36.Position.Height = 100.0!
        ChartArea36.Position.Width = 100.0!
        ChartArea36.ShadowOffset = 2
        Me.cht_Wing_CmCl.ChartAreas.Add(ChartArea36)
        Legend22.Enabled = False
        Legend22.Name = "Legend1"
        Me.cht_Wing_CmCl.Legends.Add(Legend22)
        Me.cht_Wing_CmCl.Location = New System.Drawing.Point(6, 312)
        Me.cht_Wing_CmCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Wing_CmCl.Name = "cht_Wing_CmCl"
        Series75.ChartArea = "ChartArea1"
        Series75.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series75.Color = System.Drawing.Color.Red
        Series75.IsVisibleInLegend = False
        Series75.LabelFormat = "f4"
        Series75.Legend = "Legend1"
        Series75.MarkerSize = 4
        Series75.Name = "Default"
        Series75.Points.Add(DataPoint53)
        Series76.ChartArea = "ChartArea1"
        Series76.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series76.Color = System.Drawing.Color.Blue
        Series76.Legend = "Legend1"
        Series76.Name = "Cm_foil_linear"
        Series77.ChartArea = "ChartArea1"
        Series77.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series77.Color = System.Drawing.Color.Red
        Series77.Legend = "Legend1"
        Series77.Name = "Cm_foil_non-linear"
        Series78.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series78.ChartArea = "ChartArea1"
        Series78.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series78.Color = System.Drawing.Color.Blue
        Series78.Legend = "Legend1"
        Series78.Name = "CmCG_linear"
        Series79.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series79.ChartArea = "ChartArea1"
        Series79.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series79.Color = System.Drawing.Color.Red
        Series79.Legend = "Legend1"
        Series79.Name = "CmCG_non-linear"
        Series80.ChartArea = "ChartArea1"
        Series80.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series80.Color = System.Drawing.Color.Lime
        Series80.Legend = "Legend1"
        Series80.Name = "CmCG_1.5D"
        Me.cht_Wing_CmCl.Series.Add(Series75)
        Me.cht_Wing_CmCl.Series.Add(Series76)
        Me.cht_Wing_CmCl.Series.Add(Series77)
        Me.cht_Wing_CmCl.Series.Add(Series78)
        Me.cht_Wing_CmCl.Series.Add(Series79)
        Me.cht_Wing_CmCl.Series.Add(Series80)
        Me.cht_Wing_CmCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_Wing_CmCl.TabIndex = 15
        Me.cht_Wing_CmCl.TabStop = False
        '
        'rbt_Tail
        '
        Me.rbt_Tail.Location = New System.Drawing.Point(261, 9)
        Me.rbt_Tail.Name = "rbt_Tail"
        Me.rbt_Tail.Size = New System.Drawing.Size(56, 24)
        Me.rbt_Tail.TabIndex = 15
        Me.rbt_Tail.Text = "Tail"
        Me.rbt_Tail.UseVisualStyleBackColor = True
        AddHandler Me.rbt_Tail.CheckedChanged, AddressOf Me.rbt_TailCheckedChanged
        '
        'rbt_Wing
        '
        Me.rbt_Wing.Checked = True
        Me.rbt_Wing.Location = New System.Drawing.Point(196, 9)
        Me.rbt_Wing.Name = "rbt_Wing"
        Me.rbt_Wing.Size = New System.Drawing.Size(65, 24)
        Me.rbt_Wing.TabIndex = 14
        Me.rbt_Wing.TabStop = True
        Me.rbt_Wing.Text = "Wing"
        Me.rbt_Wing.UseVisualStyleBackColor = True
        AddHandler Me.rbt_Wing.CheckedChanged, AddressOf Me.rbt_WingCheckedChanged
        '
        'tab2
        '
        Me.tab2.BackColor = System.Drawing.SystemColors.Control
        Me.tab2.Controls.Add(Me.pnl_02)
        Me.tab2.Controls.Add(Me.btn_ExportPerfsXML_Speed)
        Me.tab2.Controls.Add(Me.btn_ExportPerfCSV_Speed)
        Me.tab2.Controls.Add(Me.mtb_PlaneSpeed)
        Me.tab2.Controls.Add(Me.lbl_11)
        Me.tab2.Location = New System.Drawing.Point(4, 24)
        Me.tab2.Name = "tab2"
        Me.tab2.Size = New System.Drawing.Size(1237, 645)
        Me.tab2.TabIndex = 3
        Me.tab2.Text = "Plane, Fixed speed"
        '
        'pnl_02
        '
        Me.pnl_02.Controls.Add(Me.cbb_PlaneSpeed_DragRCl)
        Me.pnl_02.Controls.Add(Me.cht_PlaneSpeed_DragRCl)
        Me.pnl_02.Controls.Add(Me.cht_PlaneSpeed_PwCl)
        Me.pnl_02.Controls.Add(Me.cht_PlaneSpeed_ClCd)
        Me.pnl_02.Controls.Add(Me.cht_PlaneSpeed_ClCdCl)
        Me.pnl_02.Controls.Add(Me.cht_PlaneSpeed_ClAlpha)
        Me.pnl_02.Controls.Add(Me.cht_PlaneSpeed_CmCl)
        Me.pnl_02.Location = New System.Drawing.Point(0, 35)
        Me.pnl_02.Name = "pnl_02"
        Me.pnl_02.Size = New System.Drawing.Size(1237, 611)
        Me.pnl_02.TabIndex = 35
        '
        'cbb_PlaneSpeed_DragRCl
        '
        Me.cbb_PlaneSpeed_DragRCl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbb_PlaneSpeed_DragRCl.FormattingEnabled = True
        Me.cbb_PlaneSpeed_DragRCl.Items.AddRange(New Object() {"Linear", "Non-Linear"})
        Me.cbb_PlaneSpeed_DragRCl.Location = New System.Drawing.Point(1122, 14)
        Me.cbb_PlaneSpeed_DragRCl.Name = "cbb_PlaneSpeed_DragRCl"
        Me.cbb_PlaneSpeed_DragRCl.Size = New System.Drawing.Size(88, 23)
        Me.cbb_PlaneSpeed_DragRCl.TabIndex = 33
        AddHandler Me.cbb_PlaneSpeed_DragRCl.SelectedIndexChanged, AddressOf Me.cbb_PlaneSpeed_DragRClSelectedIndexChanged
        '
        'cht_PlaneSpeed_DragRCl
        '
        Me.cht_PlaneSpeed_DragRCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea37.AxisX.Interval = 0.5R
        ChartArea37.AxisX.IsLabelAutoFit = False
        ChartArea37.AxisX.IsMarksNextToAxis = False
        ChartArea37.AxisX.LabelStyle.Format = "N1"
        ChartArea37.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea37.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea37.AxisX.Maximum = 1.5R
        ChartArea37.AxisX.Minimum = -0.5R
        ChartArea37.AxisX.MinorGrid.Enabled = True
        ChartArea37.AxisX.MinorGrid.Interval = 0.1R
        ChartArea37.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea37.AxisX.Title = "Cl"
        ChartArea37.AxisY.IsLabelAutoFit = False
        ChartArea37.AxisY.IsMarksNextToAxis = False
        ChartArea37.AxisY.LabelStyle.Format = "N0"
        ChartArea37.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea37.AxisY.Minimum = 0.0R
        ChartArea37.AxisY.MinorGrid.Enabled = True
        ChartArea37.AxisY.MinorGrid.Interval = 5.0R
        ChartArea37.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea37.AxisY.Title = "Drag ratio"
        ChartArea37.AxisY2.Interval = 1.0R
        ChartArea37.AxisY2.IsLabelAutoFit = False
        ChartArea37.BackColor = System.Drawing.Color.FloralWhite
        ChartArea37.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea37.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea37.BorderColor = System.Drawing.Color.DimGray
        ChartArea37.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea37.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea37.Name = "ChartArea1"
        ChartArea37.Position.Auto = False
        ChartArea37.Position.Height = 100.0!
        ChartArea37.Position.Width = 100.0!
        ChartArea37.ShadowOffset = 2
        Me.cht_PlaneSpeed_DragRCl.ChartAreas.Add(ChartArea37)
        Legend23.Enabled = False
        Legend23.Name = "Legend1"
        Me.cht_PlaneSpeed_DragRCl.Legends.Add(Legend23)
        Me.cht_PlaneSpeed_DragRCl.Location = New System.Drawing.Point(822, 19)
        Me.cht_PlaneSpeed_DragRCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneSpeed_DragRCl.Name = "cht_PlaneSpeed_DragRCl"
        Series81.ChartArea = "ChartArea1"
        Series81.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series81.Color = System.Drawing.Color.Blue
        Series81.Legend = "Legend1"
        Series81.Name = "Wing_Drag_foil"
        DataPoint54.IsEmpty = True
        Series81.Points.Add(DataPoint54)
        Series82.ChartArea = "ChartArea1"
        Series82.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series82.Color = System.Drawing.Color.Red
        Series82.Legend = "Legend1"
        Series82.Name = "Wing_Drag_induced"
        DataPoint55.IsEmpty = True
        Series82.Points.Add(DataPoint55)
        Series83.ChartArea = "ChartArea1"
        Series83.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series83.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series83.Legend = "Legend1"
        Series83.Name = "Tail_Drag_foil"
        Series83.Points.Add(DataPoint56)
        Series84.ChartArea = "ChartArea1"
        Series84.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series84.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series84.Legend = "Legend1"
        Series84.Name = "Tail_Drag_induced"
        Series84.Points.Add(DataPoint57)
        Series85.ChartArea = "ChartArea1"
        Series85.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series85.Color = System.Drawing.Color.Cyan
        Series85.Legend = "Legend1"
        Series85.Name = "Fin_Drag"
        Series85.Points.Add(DataPoint58)
        Series86.ChartArea = "ChartArea1"
        Series86.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series86.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Series86.Legend = "Legend1"
        Series86.Name = "Fuse_Drag"
        Series86.Points.Add(DataPoint59)
        Me.cht_PlaneSpeed_DragRCl.Series.Add(Series81)
        Me.cht_PlaneSpeed_DragRCl.Series.Add(Series82)
        Me.cht_PlaneSpeed_DragRCl.Series.Add(Series83)
        Me.cht_PlaneSpeed_DragRCl.Series.Add(Series84)
        Me.cht_PlaneSpeed_DragRCl.Series.Add(Series85)
        Me.cht_PlaneSpeed_DragRCl.Series.Add(Series86)
        Me.cht_PlaneSpeed_DragRCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneSpeed_DragRCl.TabIndex = 30
        Me.cht_PlaneSpeed_DragRCl.TabStop = False
        '
        'cht_PlaneSpeed_PwCl
        '
        Me.cht_PlaneSpeed_PwCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea38.AxisX.Interval = 0.5R
        ChartArea38.AxisX.IsLabelAutoFit = False
        ChartArea38.AxisX.IsMarksNextToAxis = False
        ChartArea38.AxisX.LabelStyle.Format = "N1"
        ChartArea38.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea38.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea38.AxisX.Maximum = 1.5R
        ChartArea38.AxisX.Minimum = -0.5R
        ChartArea38.AxisX.MinorGrid.Enabled = True
        ChartArea38.AxisX.MinorGrid.Interval = 0.1R
        ChartArea38.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea38.AxisX.Title = "Cl"
        ChartArea38.AxisY.IsLabelAutoFit = False
        ChartArea38.AxisY.IsMarksNextToAxis = False
        ChartArea38.AxisY.LabelStyle.Format = "N0"
        ChartArea38.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea38.AxisY.Minimum = 0.0R
        ChartArea38.AxisY.MinorGrid.Enabled = True
        ChartArea38.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea38.AxisY.Title = "Power (W)"
        ChartArea38.AxisY2.Interval = 1.0R
        ChartArea38.AxisY2.IsLabelAutoFit = False
        ChartArea38.BackColor = System.Drawing.Color.FloralWhite
        ChartArea38.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea38.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea38.BorderColor = System.Drawing.Color.DimGray
        ChartArea38.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea38.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea38.Name = "ChartArea1"
        ChartArea38.Position.Auto = False
        ChartArea38.Position.Height = 100.0!
        ChartArea38.Position.Width = 100.0!
        ChartArea38.ShadowOffset = 2
        Me.cht_PlaneSpeed_PwCl.ChartAreas.Add(ChartArea38)
        Legend24.Enabled = False
        Legend24.Name = "Legend1"
        Me.cht_PlaneSpeed_PwCl.Legends.Add(Legend24)
        Me.cht_PlaneSpeed_PwCl.Location = New System.Drawing.Point(822, 309)
        Me.cht_PlaneSpeed_PwCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneSpeed_PwCl.Name = "cht_PlaneSpeed_PwCl"
        Series87.ChartArea = "ChartArea1"
        Series87.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series87.Color = System.Drawing.Color.Red
        Series87.IsVisibleInLegend = False
        Series87.LabelFormat = "f4"
        Series87.Legend = "Legend1"
        Series87.MarkerSize = 4
        Series87.Name = "Default"
        Series87.Points.Add(DataPoint60)
        Series88.ChartArea = "ChartArea1"
        Series88.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series88.Color = System.Drawing.Color.Blue
        Series88.Legend = "Legend1"
        Series88.Name = "PW_linear"
        Series89.ChartArea = "ChartArea1"
        Series89.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series89.Color = System.Drawing.Color.Red
        Series89.Legend = "Legend1"
        Series89.Name = "PW_non-linear"
        Me.cht_PlaneSpeed_PwCl.Series.Add(Series87)
        Me.cht_PlaneSpeed_PwCl.Series.Add(Series88)
        Me.cht_PlaneSpeed_PwCl.Series.Add(Series89)
        Me.cht_PlaneSpeed_PwCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneSpeed_PwCl.TabIndex = 27
        Me.cht_PlaneSpeed_PwCl.TabStop = False
        '
        'cht_PlaneSpeed_ClCd
        '
        Me.cht_PlaneSpeed_ClCd.BackColor = System.Drawing.SystemColors.Control
        ChartArea39.AxisX.Interval = 0.05R
        ChartArea39.AxisX.IsLabelAutoFit = False
        ChartArea39.AxisX.IsMarksNextToAxis = False
        ChartArea39.AxisX.IsStartedFromZero = False
        ChartArea39.AxisX.LabelStyle.Format = "N2"
        ChartArea39.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea39.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea39.AxisX.Maximum = 0.2R
        ChartArea39.AxisX.Minimum = 0.0R
        ChartArea39.AxisX.MinorGrid.Enabled = True
        ChartArea39.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea39.AxisX.Title = "Cd"
        ChartArea39.AxisY.Interval = 0.5R
        ChartArea39.AxisY.IsLabelAutoFit = False
        ChartArea39.AxisY.IsMarksNextToAxis = False
        ChartArea39.AxisY.IsStartedFromZero = False
        ChartArea39.AxisY.LabelStyle.Format = "N1"
        ChartArea39.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea39.AxisY.Maximum = 1.5R
        ChartArea39.AxisY.Minimum = -0.5R
        ChartArea39.AxisY.MinorGrid.Enabled = True
        ChartArea39.AxisY.MinorGrid.Interval = 0.1R
        ChartArea39.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea39.AxisY.Title = "Cl"
        ChartArea39.AxisY2.Interval = 1.0R
        ChartArea39.AxisY2.IsLabelAutoFit = False
        ChartArea39.BackColor = System.Drawing.Color.FloralWhite
        ChartArea39.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea39.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea39.BorderColor = System.Drawing.Color.DimGray
        ChartArea39.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea39.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea39.Name = "ChartArea1"
        ChartArea39.Position.Auto = False
        ChartArea39.Position.Height = 100.0!
        ChartArea39.Position.Width = 100.0!
        ChartArea39.ShadowOffset = 2
        Me.cht_PlaneSpeed_ClCd.ChartAreas.Add(ChartArea39)
        Legend25.Enabled = False
        Legend25.Name = "Legend1"
        Me.cht_PlaneSpeed_ClCd.Legends.Add(Legend25)
        Me.cht_PlaneSpeed_ClCd.Location = New System.Drawing.Point(6, 19)
        Me.cht_PlaneSpeed_ClCd.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneSpeed_ClCd.Name = "cht_PlaneSpeed_ClCd"
        Series90.ChartArea = "ChartArea1"
        Series90.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series90.Legend = "Legend1"
        Series90.Name = "Default"
        Series90.Points.Add(DataPoint61)
        Series90.YValuesPerPoint = 2
        Series91.ChartArea = "ChartArea1"
        Series91.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series91.Color = System.Drawing.Color.Blue
        Series91.Legend = "Legend1"
        Series91.Name = "Cd_linear"
        Series92.ChartArea = "ChartArea1"
        Series92.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series92.Color = System.Drawing.Color.Red
        Series92.Legend = "Legend1"
        Series92.Name = "Cd_non-linear"
        Me.cht_PlaneSpeed_ClCd.Series.Add(Series90)
        Me.cht_PlaneSpeed_ClCd.Series.Add(Series91)
        Me.cht_PlaneSpeed_ClCd.Series.Add(Series92)
        Me.cht_PlaneSpeed_ClCd.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneSpeed_ClCd.TabIndex = 22
        Me.cht_PlaneSpeed_ClCd.TabStop = False
        '
        'cht_PlaneSpeed_ClCdCl
        '
        Me.cht_PlaneSpeed_ClCdCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea40.AxisX.Interval = 0.5R
        ChartArea40.AxisX.IsLabelAutoFit = False
        ChartArea40.AxisX.IsMarksNextToAxis = False
        ChartArea40.AxisX.LabelStyle.Format = "N1"
        ChartArea40.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea40.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea40.AxisX.Maximum = 1.5R
        ChartArea40.AxisX.Minimum = -0.5R
        ChartArea40.AxisX.MinorGrid.Enabled = True
        ChartArea40.AxisX.MinorGrid.Interval = 0.1R
        ChartArea40.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea40.AxisX.Title = "Cl"
        ChartArea40.AxisY.Interval = 10.0R
        ChartArea40.AxisY.IsLabelAutoFit = False
        ChartArea40.AxisY.IsMarksNextToAxis = False
        ChartArea40.AxisY.IsStartedFromZero = False
        ChartArea40.AxisY.LabelStyle.Format = "N0"
        ChartArea40.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea40.AxisY.Maximum = 30.0R
        ChartArea40.AxisY.Minimum = -10.0R
        ChartArea40.AxisY.MinorGrid.Enabled = True
        ChartArea40.AxisY.MinorGrid.Interval = 2.0R
        ChartArea40.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        StripLine3.BorderColor = System.Drawing.Color.Red
        ChartArea40.AxisY.StripLines.Add(StripLine3)
        ChartArea40.AxisY.Title = "Cl / Cd"
        ChartArea40.AxisY2.Interval = 1.0R
        ChartArea40.AxisY2.IsLabelAutoFit = False
        ChartArea40.BackColor = System.Drawing.Color.FloralWhite
        ChartArea40.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea40.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea40.BorderColor = System.Drawing.Color.DimGray
        ChartArea40.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea40.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea40.Name = "ChartArea1"
        ChartArea40.Position.Auto = False
        ChartArea40.Position.Height = 100.0!
        ChartArea40.Position.Width = 100.0!
        ChartArea40.ShadowOffset = 2
        Me.cht_PlaneSpeed_ClCdCl.ChartAreas.Add(ChartArea40)
        Legend26.Enabled = False
        Legend26.Name = "Legend1"
        Me.cht_PlaneSpeed_ClCdCl.Legends.Add(Legend26)
        Me.cht_PlaneSpeed_ClCdCl.Location = New System.Drawing.Point(414, 312)
        Me.cht_PlaneSpeed_ClCdCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneSpeed_ClCdCl.Name = "cht_PlaneSpeed_ClCdCl"
        Series93.ChartArea = "ChartArea1"
        Series93.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series93.Color = System.Drawing.Color.Red
        Series93.IsVisibleInLegend = False
        Series93.LabelFormat = "f4"
        Series93.Legend = "Legend1"
        Series93.MarkerSize = 4
        Series93.Name = "Default"
        Series93.Points.Add(DataPoint62)
        Series94.ChartArea = "ChartArea1"
        Series94.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series94.Color = System.Drawing.Color.Blue
        Series94.Legend = "Legend1"
        Series94.Name = "ClCd_linear"
        Series95.ChartArea = "ChartArea1"
        Series95.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series95.Color = System.Drawing.Color.Red
        Series95.Legend = "Legend1"
        Series95.Name = "ClCd_non-linear"
        Me.cht_PlaneSpeed_ClCdCl.Series.Add(Series93)
        Me.cht_PlaneSpeed_ClCdCl.Series.Add(Series94)
        Me.cht_PlaneSpeed_ClCdCl.Series.Add(Series95)
        Me.cht_PlaneSpeed_ClCdCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneSpeed_ClCdCl.TabIndex = 25
        Me.cht_PlaneSpeed_ClCdCl.TabStop = False
        '
        'cht_PlaneSpeed_ClAlpha
        '
        Me.cht_PlaneSpeed_ClAlpha.BackColor = System.Drawing.SystemColors.Control
        ChartArea41.AxisX.Interval = 5.0R
        ChartArea41.AxisX.IsLabelAutoFit = False
        ChartArea41.AxisX.IsMarksNextToAxis = False
        ChartArea41.AxisX.IsStartedFromZero = False
        ChartArea41.AxisX.LabelStyle.Format = "N0"
        ChartArea41.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea41.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea41.AxisX.Maximum = 15.0R
        ChartArea41.AxisX.Minimum = -10.0R
        ChartArea41.AxisX.MinorGrid.Enabled = True
        ChartArea41.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea41.AxisX.Title = "Alpha (°)"
        ChartArea41.AxisY.Interval = 0.5R
        ChartArea41.AxisY.IsLabelAutoFit = False
        ChartArea41.AxisY.IsMarksNextToAxis = False
        ChartArea41.AxisY.IsStartedFromZero = False
        ChartArea41.AxisY.LabelStyle.Format = "N1"
        ChartArea41.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea41.AxisY.Maximum = 1.5R
        ChartArea41.AxisY.Minimum = -0.5R
        ChartArea41.AxisY.MinorGrid.Enabled = True
        ChartArea41.AxisY.MinorGrid.Interval = 0.1R
        ChartArea41.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea41.AxisY.Title = "Cl"
        ChartArea41.AxisY2.Interval = 1.0R
        ChartArea41.AxisY2.IsLabelAutoFit = False
        ChartArea41.BackColor = System.Drawing.Color.FloralWhite
        ChartArea41.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea41.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea41.BorderColor = System.Drawing.Color.DimGray
        ChartArea41.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea41.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea41.Name = "ChartArea1"
        ChartArea41.Position.Auto = False
        ChartArea41.Position.Height = 100.0!
        ChartArea41.Position.Width = 100.0!
        ChartArea41.ShadowOffset = 2
        Me.cht_PlaneSpeed_ClAlpha.ChartAreas.Add(ChartArea41)
        Legend27.Enabled = False
        Legend27.Name = "Legend1"
        Me.cht_PlaneSpeed_ClAlpha.Legends.Add(Legend27)
        Me.cht_PlaneSpeed_ClAlpha.Location = New System.Drawing.Point(414, 19)
        Me.cht_PlaneSpeed_ClAlpha.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneSpeed_ClAlpha.Name = "cht_PlaneSpeed_ClAlpha"
        Series96.ChartArea = "ChartArea1"
        Series96.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series96.Legend = "Legend1"
        Series96.Name = "Default"
        DataPoint63.MarkerSize = 0
        Series96.Points.Add(DataPoint63)
        Series97.ChartArea = "ChartArea1"
        Series97.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series97.Color = System.Drawing.Color.Blue
        Series97.Legend = "Legend1"
        Series97.Name = "Cl_plane_linear"
        Series98.ChartArea = "ChartArea1"
        Series98.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series98.Color = System.Drawing.Color.Red
        Series98.Legend = "Legend1"
        Series98.Name = "Cl_plane_non-linear"
        Series99.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series99.ChartArea = "ChartArea1"
        Series99.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series99.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series99.Legend = "Legend1"
        Series99.Name = "Cl_wing_linear"
        Series100.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series100.ChartArea = "ChartArea1"
        Series100.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series100.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series100.Legend = "Legend1"
        Series100.Name = "Cl_wing_non-linear"
        Series101.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDotDot
        Series101.ChartArea = "ChartArea1"
        Series101.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series101.Color = System.Drawing.Color.Cyan
        Series101.Legend = "Legend1"
        Series101.Name = "Cl_tail_linear"
        Series102.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDotDot
        Series102.ChartArea = "ChartArea1"
        Series102.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series102.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Series102.Legend = "Legend1"
        Series102.Name = "Cl_tail_non-linear"
        Me.cht_PlaneSpeed_ClAlpha.Series.Add(Series96)
        Me.cht_PlaneSpeed_ClAlpha.Series.Add(Series97)
        Me.cht_PlaneSpeed_ClAlpha.Series.Add(Series98)
        Me.cht_PlaneSpeed_ClAlpha.Series.Add(Series99)
        Me.cht_PlaneSpeed_ClAlpha.Series.Add(Series100)
        Me.cht_PlaneSpeed_ClAlpha.Series.Add(Series101)
        Me.cht_PlaneSpeed_ClAlpha.Series.Add(Series102)
        Me.cht_PlaneSpeed_ClAlpha.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneSpeed_ClAlpha.TabIndex = 23
        Me.cht_PlaneSpeed_ClAlpha.TabStop = False
        '
        'cht_PlaneSpeed_CmCl
        '
        Me.cht_PlaneSpeed_CmCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea42.AxisX.Interval = 0.5R
        ChartArea42.AxisX.IsLabelAutoFit = False
        ChartArea42.AxisX.IsMarksNextToAxis = False
        ChartArea42.AxisX.LabelStyle.Format = "N1"
        ChartArea42.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea42.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea42.AxisX.Maximum = 1.5R
        ChartArea42.AxisX.Minimum = -0.5R
        ChartArea42.AxisX.MinorGrid.Enabled = True
        ChartArea42.AxisX.MinorGrid.Interval = 0.1R
        ChartArea42.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea42.AxisX.Title = "Cl"
        ChartArea42.AxisY.Interval = 0.05R
        ChartArea42.AxisY.IsLabelAutoFit = False
        ChartArea42.AxisY.IsMarksNextToAxis = False
        ChartArea42.AxisY.IsStartedFromZero = False
        ChartArea42.AxisY.LabelStyle.Format = "N2"
        ChartArea42.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea42.AxisY.Maximum = 0.2R
        ChartArea42.AxisY.Minimum = -0.2R
        StripLine4.BorderColor = System.Drawing.Color.Red
        ChartArea42.AxisY.StripLines.Add(StripLine4)
        ChartArea42.AxisY.Title = "CmCG & dCmCG"
        ChartArea42.AxisY2.Interval = 1.0R
        ChartArea42.AxisY2.IsLabelAutoFit = False
        ChartArea42.BackColor = System.Drawing.Color.FloralWhite
        ChartArea42.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea42.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea42.BorderColor = System.Drawing.Color.DimGray
        ChartArea42.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea42.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea42.Name = "ChartArea1"
        ChartArea42.Position.Auto = False
        ChartArea42.Position.Height = 100.0!
        ChartArea42.Position.Width = 100.0!
        ChartArea42.ShadowOffset = 2
        Me.cht_PlaneSpeed_CmCl.ChartAreas.Add(ChartArea42)
        Legend28.Enabled = False
        Legend28.Name = "Legend1"
        Me.cht_PlaneSpeed_CmCl.Legends.Add(Legend28)
        Me.cht_PlaneSpeed_CmCl.Location = New System.Drawing.Point(6, 312)
        Me.cht_PlaneSpeed_CmCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneSpeed_CmCl.Name = "cht_PlaneSpeed_CmCl"
        Series103.ChartArea = "ChartArea1"
        Series103.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series103.Color = System.Drawing.Color.Red
        Series103.IsVisibleInLegend = False
        Series103.LabelFormat = "f4"
        Series103.Legend = "Legend1"
        Series103.MarkerSize = 4
        Series103.Name = "Default"
        Series103.Points.Add(DataPoint64)
        Series104.ChartArea = "ChartArea1"
        Series104.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series104.Color = System.Drawing.Color.Lime
        Series104.Legend = "Legend1"
        Series104.Name = "CmCG_1.5D"
        Series105.ChartArea = "ChartArea1"
        Series105.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series105.Color = System.Drawing.Color.Blue
        Series105.Legend = "Legend1"
        Series105.Name = "CmCG_linear"
        Series106.ChartArea = "ChartArea1"
        Series106.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series106.Color = System.Drawing.Color.Red
        Series106.Legend = "Legend1"
        Series106.Name = "CmCG_non-linear"
        Series107.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series107.ChartArea = "ChartArea1"
        Series107.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series107.Color = System.Drawing.Color.Lime
        Series107.Legend = "Legend1"
        Series107.Name = "dCmCG_1.5D"
        Series108.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series108.ChartArea = "ChartArea1"
        Series108.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series108.Color = System.Drawing.Color.Blue
        Series108.Legend = "Legend1"
        Series108.Name = "dCmCG_linear"
        Series109.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series109.ChartArea = "ChartArea1"
        Series109.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series109.Color = System.Drawing.Color.Red
        Series109.Legend = "Legend1"
        Series109.Name = "dCmCG_non-linear"
        Me.cht_PlaneSpeed_CmCl.Series.Add(Series103)
        Me.cht_PlaneSpeed_CmCl.Series.Add(Series104)
        Me.cht_PlaneSpeed_CmCl.Series.Add(Series105)
        Me.cht_PlaneSpeed_CmCl.Series.Add(Series106)
        Me.cht_PlaneSpeed_CmCl.Series.Add(Series107)
        Me.cht_PlaneSpeed_CmCl.Series.Add(Series108)
        Me.cht_PlaneSpeed_CmCl.Series.Add(Series109)
        Me.cht_PlaneSpeed_CmCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneSpeed_CmCl.TabIndex = 24
        Me.cht_PlaneSpeed_CmCl.TabStop = False
        '
        'btn_ExportPerfsXML_Speed
        '
        Me.btn_ExportPerfsXML_Speed.BackColor = System.Drawing.Color.White
        Me.btn_ExportPerfsXML_Speed.Location = New System.Drawing.Point(1104, 8)
        Me.btn_ExportPerfsXML_Speed.Name = "btn_ExportPerfsXML_Speed"
        Me.btn_ExportPerfsXML_Speed.Size = New System.Drawing.Size(128, 24)
        Me.btn_ExportPerfsXML_Speed.TabIndex = 18
        Me.btn_ExportPerfsXML_Speed.Text = "Save to XML"
        Me.btn_ExportPerfsXML_Speed.UseVisualStyleBackColor = False
        AddHandler Me.btn_ExportPerfsXML_Speed.Click, AddressOf Me.btn_ExportPerfs_Speed_Click
        '
        'btn_ExportPerfCSV_Speed
        '
        Me.btn_ExportPerfCSV_Speed.BackColor = System.Drawing.Color.White
        Me.btn_ExportPerfCSV_Speed.Location = New System.Drawing.Point(976, 8)
        Me.btn_ExportPerfCSV_Speed.Name = "btn_ExportPerfCSV_Speed"
        Me.btn_ExportPerfCSV_Speed.Size = New System.Drawing.Size(128, 24)
        Me.btn_ExportPerfCSV_Speed.TabIndex = 17
        Me.btn_ExportPerfCSV_Speed.Text = "Export to CSV"
        Me.btn_ExportPerfCSV_Speed.UseVisualStyleBackColor = False
        AddHandler Me.btn_ExportPerfCSV_Speed.Click, AddressOf Me.btn_ExportCSV_Speed_Click
        '
        'mtb_PlaneSpeed
        '
        Me.mtb_PlaneSpeed.Location = New System.Drawing.Point(103, 9)
        Me.mtb_PlaneSpeed.Name = "mtb_PlaneSpeed"
        Me.mtb_PlaneSpeed.Size = New System.Drawing.Size(65, 23)
        Me.mtb_PlaneSpeed.TabIndex = 16
        AddHandler Me.mtb_PlaneSpeed.TextChanged, AddressOf Me.mtb_PlaneSpeedTextChanged
        '
        'lbl_11
        '
        Me.lbl_11.Location = New System.Drawing.Point(24, 12)
        Me.lbl_11.Name = "lbl_11"
        Me.lbl_11.Size = New System.Drawing.Size(84, 20)
        Me.lbl_11.TabIndex = 20
        Me.lbl_11.Text = "Speed (m/s)"
        '
        'tab3
        '
        Me.tab3.BackColor = System.Drawing.SystemColors.Control
        Me.tab3.Controls.Add(Me.cbb_RollAngle)
        Me.tab3.Controls.Add(Me.lbl_18)
        Me.tab3.Controls.Add(Me.pnl_03)
        Me.tab3.Controls.Add(Me.btn_ExportPerfsXML_Weight)
        Me.tab3.Controls.Add(Me.btn_ExportPerfCSV_Weight)
        Me.tab3.Controls.Add(Me.mtb_PlaneWeight1)
        Me.tab3.Controls.Add(Me.lbl_WingLoad1)
        Me.tab3.Controls.Add(Me.lbl_13)
        Me.tab3.Controls.Add(Me.lbl_12)
        Me.tab3.Location = New System.Drawing.Point(4, 24)
        Me.tab3.Name = "tab3"
        Me.tab3.Padding = New System.Windows.Forms.Padding(3)
        Me.tab3.Size = New System.Drawing.Size(1237, 645)
        Me.tab3.TabIndex = 1
        Me.tab3.Text = "Plane, Fixed lift"
        '
        'cbb_RollAngle
        '
        Me.cbb_RollAngle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbb_RollAngle.FormattingEnabled = True
        Me.cbb_RollAngle.Items.AddRange(New Object() {"0", "10", "20", "30", "40", "50", "60", "70"})
        Me.cbb_RollAngle.Location = New System.Drawing.Point(475, 9)
        Me.cbb_RollAngle.Name = "cbb_RollAngle"
        Me.cbb_RollAngle.Size = New System.Drawing.Size(44, 23)
        Me.cbb_RollAngle.TabIndex = 20
        AddHandler Me.cbb_RollAngle.SelectedIndexChanged, AddressOf Me.cbb_RollInclinationSelectedIndexChanged
        '
        'lbl_18
        '
        Me.lbl_18.Location = New System.Drawing.Point(369, 12)
        Me.lbl_18.Name = "lbl_18"
        Me.lbl_18.Size = New System.Drawing.Size(117, 20)
        Me.lbl_18.TabIndex = 44
        Me.lbl_18.Text = "Roll inclination (°)"
        '
        'pnl_03
        '
        Me.pnl_03.Controls.Add(Me.cbb_PlaneLift_DragRV)
        Me.pnl_03.Controls.Add(Me.cht_PlaneLift_DragRV)
        Me.pnl_03.Controls.Add(Me.cht_PlaneLift_PwV)
        Me.pnl_03.Controls.Add(Me.cht_PlaneLift_ClCd)
        Me.pnl_03.Controls.Add(Me.cht_PlaneLift_ClCdV)
        Me.pnl_03.Controls.Add(Me.cht_PlaneLift_ClSpeed)
        Me.pnl_03.Controls.Add(Me.cht_PlaneLift_CmCl)
        Me.pnl_03.Location = New System.Drawing.Point(-1, 35)
        Me.pnl_03.Name = "pnl_03"
        Me.pnl_03.Size = New System.Drawing.Size(1238, 610)
        Me.pnl_03.TabIndex = 43
        '
        'cbb_PlaneLift_DragRV
        '
        Me.cbb_PlaneLift_DragRV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbb_PlaneLift_DragRV.FormattingEnabled = True
        Me.cbb_PlaneLift_DragRV.Items.AddRange(New Object() {"Linear", "Non-Linear"})
        Me.cbb_PlaneLift_DragRV.Location = New System.Drawing.Point(1122, 13)
        Me.cbb_PlaneLift_DragRV.Name = "cbb_PlaneLift_DragRV"
        Me.cbb_PlaneLift_DragRV.Size = New System.Drawing.Size(88, 23)
        Me.cbb_PlaneLift_DragRV.TabIndex = 40
        AddHandler Me.cbb_PlaneLift_DragRV.SelectedIndexChanged, AddressOf Me.cbb_PlaneLift_DragRVSelectedIndexChanged
        '
        'cht_PlaneLift_DragRV
        '
        Me.cht_PlaneLift_DragRV.BackColor = System.Drawing.SystemColors.Control
        ChartArea43.AxisX.IsLabelAutoFit = False
        ChartArea43.AxisX.IsMarksNextToAxis = False
        ChartArea43.AxisX.LabelStyle.Format = "N0"
        ChartArea43.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea43.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea43.AxisX.Maximum = 50.0R
        ChartArea43.AxisX.Minimum = 0.0R
        ChartArea43.AxisX.MinorGrid.Enabled = True
        ChartArea43.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea43.AxisX.Title = "Speed (m/s)"
        ChartArea43.AxisY.IsLabelAutoFit = False
        ChartArea43.AxisY.IsMarksNextToAxis = False
        ChartArea43.AxisY.LabelStyle.Format = "N0"
        ChartArea43.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea43.AxisY.Minimum = 0.0R
        ChartArea43.AxisY.MinorGrid.Enabled = True
        ChartArea43.AxisY.MinorGrid.Interval = 5.0R
        ChartArea43.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea43.AxisY.Title = "Drag ratio"
        ChartArea43.AxisY2.Interval = 1.0R
        ChartArea43.AxisY2.IsLabelAutoFit = False
        ChartArea43.BackColor = System.Drawing.Color.FloralWhite
        ChartArea43.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea43.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea43.BorderColor = System.Drawing.Color.DimGray
        ChartArea43.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea43.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea43.Name = "ChartArea1"
        ChartArea43.Position.Auto = False
        ChartArea43.Position.Height = 100.0!
        ChartArea43.Position.Width = 100.0!
        ChartArea43.ShadowOffset = 2
        Me.cht_PlaneLift_DragRV.ChartAreas.Add(ChartArea43)
        Legend29.Enabled = False
        Legend29.Name = "Legend1"
        Me.cht_PlaneLift_DragRV.Legends.Add(Legend29)
        Me.cht_PlaneLift_DragRV.Location = New System.Drawing.Point(823, 19)
        Me.cht_PlaneLift_DragRV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneLift_DragRV.Name = "cht_PlaneLift_DragRV"
        Series110.ChartArea = "ChartArea1"
        Series110.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series110.Color = System.Drawing.Color.Blue
        Series110.Legend = "Legend1"
        Series110.Name = "Wing_Drag_foil"
        DataPoint65.IsEmpty = True
        Series110.Points.Add(DataPoint65)
        Series111.ChartArea = "ChartArea1"
        Series111.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series111.Color = System.Drawing.Color.Red
        Series111.Legend = "Legend1"
        Series111.Name = "Wing_Drag_induced"
        DataPoint66.IsEmpty = True
        Series111.Points.Add(DataPoint66)
        Series112.ChartArea = "ChartArea1"
        Series112.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series112.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series112.Legend = "Legend1"
        Series112.Name = "Tail_Drag_foil"
        Series112.Points.Add(DataPoint67)
        Series113.ChartArea = "ChartArea1"
        Series113.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series113.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series113.Legend = "Legend1"
        Series113.Name = "Tail_Drag_induced"
        Series113.Points.Add(DataPoint68)
        Series114.ChartArea = "ChartArea1"
        Series114.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series114.Color = System.Drawing.Color.Cyan
        Series114.Legend = "Legend1"
        Series114.Name = "Fin_Drag"
        Series114.Points.Add(DataPoint69)
        Series115.ChartArea = "ChartArea1"
        Series115.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea100
        Series115.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Series115.Legend = "Legend1"
        Series115.Name = "Fuse_Drag"
        Series115.Points.Add(DataPoint70)
        Me.cht_PlaneLift_DragRV.Series.Add(Series110)
        Me.cht_PlaneLift_DragRV.Series.Add(Series111)
        Me.cht_PlaneLift_DragRV.Series.Add(Series112)
        Me.cht_PlaneLift_DragRV.Series.Add(Series113)
        Me.cht_PlaneLift_DragRV.Series.Add(Series114)
        Me.cht_PlaneLift_DragRV.Series.Add(Series115)
        Me.cht_PlaneLift_DragRV.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneLift_DragRV.TabIndex = 36
        Me.cht_PlaneLift_DragRV.TabStop = False
        '
        'cht_PlaneLift_PwV
        '
        Me.cht_PlaneLift_PwV.BackColor = System.Drawing.SystemColors.Control
        ChartArea44.AxisX.IsLabelAutoFit = False
        ChartArea44.AxisX.IsMarksNextToAxis = False
        ChartArea44.AxisX.LabelStyle.Format = "N0"
        ChartArea44.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea44.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea44.AxisX.Maximum = 50.0R
        ChartArea44.AxisX.Minimum = 0.0R
        ChartArea44.AxisX.MinorGrid.Enabled = True
        ChartArea44.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea44.AxisX.Title = "Speed (m/s)"
        ChartArea44.AxisY.IsLabelAutoFit = False
        ChartArea44.AxisY.IsMarksNextToAxis = False
        ChartArea44.AxisY.LabelStyle.Format = "N0"
        ChartArea44.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea44.AxisY.Minimum = 0.0R
        ChartArea44.AxisY.MinorGrid.Enabled = True
        ChartArea44.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea44.AxisY.Title = "Power (W)"
        ChartArea44.AxisY2.Interval = 1.0R
        ChartArea44.AxisY2.IsLabelAutoFit = False
        ChartArea44.BackColor = System.Drawing.Color.FloralWhite
        ChartArea44.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea44.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea44.BorderColor = System.Drawing.Color.DimGray
        ChartArea44.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea44.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea44.Name = "ChartArea1"
        ChartArea44.Position.Auto = False
        ChartArea44.Position.Height = 100.0!
        ChartArea44.Position.Width = 100.0!
        ChartArea44.ShadowOffset = 2
        Me.cht_PlaneLift_PwV.ChartAreas.Add(ChartArea44)
        Legend30.Enabled = False
        Legend30.Name = "Legend1"
        Me.cht_PlaneLift_PwV.Legends.Add(Legend30)
        Me.cht_PlaneLift_PwV.Location = New System.Drawing.Point(823, 312)
        Me.cht_PlaneLift_PwV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneLift_PwV.Name = "cht_PlaneLift_PwV"
        Series116.ChartArea = "ChartArea1"
        Series116.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series116.Color = System.Drawing.Color.Red
        Series116.IsVisibleInLegend = False
        Series116.LabelFormat = "f4"
        Series116.Legend = "Legend1"
        Series116.MarkerSize = 4
        Series116.Name = "Default"
        Series116.Points.Add(DataPoint71)
        Series117.ChartArea = "ChartArea1"
        Series117.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series117.Color = System.Drawing.Color.Blue
        Series117.Legend = "Legend1"
        Series117.Name = "PW_linear"
        Series118.ChartArea = "ChartArea1"
        Series118.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series118.Color = System.Drawing.Color.Red
        Series118.Legend = "Legend1"
        Series118.Name = "PW_non-linear"
        Me.cht_PlaneLift_PwV.Series.Add(Series116)
        Me.cht_PlaneLift_PwV.Series.Add(Series117)
        Me.cht_PlaneLift_PwV.Series.Add(Series118)
        Me.cht_PlaneLift_PwV.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneLift_PwV.TabIndex = 35
        Me.cht_PlaneLift_PwV.TabStop = False
        '
        'cht_PlaneLift_ClCd
        '
        Me.cht_PlaneLift_ClCd.BackColor = System.Drawing.SystemColors.Control
        ChartArea45.AxisX.Interval = 0.05R
        ChartArea45.AxisX.IsLabelAutoFit = False
        ChartArea45.AxisX.IsMarksNextToAxis = False
        ChartArea45.AxisX.IsStartedFromZero = False
        ChartArea45.AxisX.LabelStyle.Format = "N2"
        ChartArea45.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea45.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea45.AxisX.Maximum = 0.2R
        ChartArea45.AxisX.Minimum = 0.0R
        ChartArea45.AxisX.MinorGrid.Enabled = True
        ChartArea45.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea45.AxisX.Title = "Cd"
        ChartArea45.AxisY.Interval = 0.5R
        ChartArea45.AxisY.IsLabelAutoFit = False
        ChartArea45.AxisY.IsMarksNextToAxis = False
        ChartArea45.AxisY.IsStartedFromZero = False
        ChartArea45.AxisY.LabelStyle.Format = "N1"
        ChartArea45.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea45.AxisY.Maximum = 1.5R
        ChartArea45.AxisY.Minimum = -0.5R
        ChartArea45.AxisY.MinorGrid.Enabled = True
        ChartArea45.AxisY.MinorGrid.Interval = 0.1R
        ChartArea45.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea45.AxisY.Title = "Cl"
        ChartArea45.AxisY2.Interval = 1.0R
        ChartArea45.AxisY2.IsLabelAutoFit = False
        ChartArea45.BackColor = System.Drawing.Color.FloralWhite
        ChartArea45.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea45.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea45.BorderColor = System.Drawing.Color.DimGray
        ChartArea45.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea45.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea45.Name = "ChartArea1"
        ChartArea45.Position.Auto = False
        ChartArea45.Position.Height = 100.0!
        ChartArea45.Position.Width = 100.0!
        ChartArea45.ShadowOffset = 2
        Me.cht_PlaneLift_ClCd.ChartAreas.Add(ChartArea45)
        Legend31.Enabled = False
        Legend31.Name = "Legend1"
        Me.cht_PlaneLift_ClCd.Legends.Add(Legend31)
        Me.cht_PlaneLift_ClCd.Location = New System.Drawing.Point(7, 19)
        Me.cht_PlaneLift_ClCd.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneLift_ClCd.Name = "cht_PlaneLift_ClCd"
        Series119.ChartArea = "ChartArea1"
        Series119.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series119.Legend = "Legend1"
        Series119.Name = "Default"
        Series119.Points.Add(DataPoint72)
        Series119.YValuesPerPoint = 2
        Series120.ChartArea = "ChartArea1"
        Series120.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series120.Color = System.Drawing.Color.Blue
        Series120.Legend = "Legend1"
        Series120.Name = "Cd_linear"
        Series121.ChartArea = "ChartArea1"
        Series121.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series121.Color = System.Drawing.Color.Red
        Series121.Legend = "Legend1"
        Series121.Name = "Cd_non-linear"
        Me.cht_PlaneLift_ClCd.Series.Add(Series119)
        Me.cht_PlaneLift_ClCd.Series.Add(Series120)
        Me.cht_PlaneLift_ClCd.Series.Add(Series121)
        Me.cht_PlaneLift_ClCd.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneLift_ClCd.TabIndex = 31
        Me.cht_PlaneLift_ClCd.TabStop = False
        '
        'cht_PlaneLift_ClCdV
        '
        Me.cht_PlaneLift_ClCdV.BackColor = System.Drawing.SystemColors.Control
        ChartArea46.AxisX.IsLabelAutoFit = False
        ChartArea46.AxisX.IsMarksNextToAxis = False
        ChartArea46.AxisX.LabelStyle.Format = "N0"
        ChartArea46.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea46.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea46.AxisX.Maximum = 50.0R
        ChartArea46.AxisX.Minimum = 0.0R
        ChartArea46.AxisX.MinorGrid.Enabled = True
        ChartArea46.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea46.AxisX.Title = "Speed (m/s)"
        ChartArea46.AxisY.Interval = 10.0R
        ChartArea46.AxisY.IsLabelAutoFit = False
        ChartArea46.AxisY.IsMarksNextToAxis = False
        ChartArea46.AxisY.IsStartedFromZero = False
        ChartArea46.AxisY.LabelStyle.Format = "N0"
        ChartArea46.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea46.AxisY.Maximum = 30.0R
        ChartArea46.AxisY.Minimum = -10.0R
        ChartArea46.AxisY.MinorGrid.Enabled = True
        ChartArea46.AxisY.MinorGrid.Interval = 2.0R
        ChartArea46.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        StripLine5.BorderColor = System.Drawing.Color.Red
        ChartArea46.AxisY.StripLines.Add(StripLine5)
        ChartArea46.AxisY.Title = "Sink rate (m/s) - Glide ratio Cl / Cd"
        ChartArea46.AxisY2.Interval = 1.0R
        ChartArea46.AxisY2.IsLabelAutoFit = False
        ChartArea46.BackColor = System.Drawing.Color.FloralWhite
        ChartArea46.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea46.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea46.BorderColor = System.Drawing.Color.DimGray
        ChartArea46.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea46.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea46.Name = "ChartArea1"
        ChartArea46.Position.Auto = False
        ChartArea46.Position.Height = 100.0!
        ChartArea46.Position.Width = 100.0!
        ChartArea46.ShadowOffset = 2
        Me.cht_PlaneLift_ClCdV.ChartAreas.Add(ChartArea46)
        Legend32.Enabled = False
        Legend32.Name = "Legend1"
        Me.cht_PlaneLift_ClCdV.Legends.Add(Legend32)
        Me.cht_PlaneLift_ClCdV.Location = New System.Drawing.Point(415, 312)
        Me.cht_PlaneLift_ClCdV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneLift_ClCdV.Name = "cht_PlaneLift_ClCdV"
        Series122.ChartArea = "ChartArea1"
        Series122.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series122.Color = System.Drawing.Color.Red
        Series122.IsVisibleInLegend = False
        Series122.LabelFormat = "f4"
        Series122.Legend = "Legend1"
        Series122.MarkerSize = 4
        Series122.Name = "Default"
        Series122.Points.Add(DataPoint73)
        Series123.ChartArea = "ChartArea1"
        Series123.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series123.Color = System.Drawing.Color.Blue
        Series123.Legend = "Legend1"
        Series123.Name = "ClCd_linear"
        Series124.ChartArea = "ChartArea1"
        Series124.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series124.Color = System.Drawing.Color.Red
        Series124.Legend = "Legend1"
        Series124.Name = "ClCd_non-linear"
        Series125.ChartArea = "ChartArea1"
        Series125.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series125.Color = System.Drawing.Color.Blue
        Series125.Legend = "Legend1"
        Series125.Name = "SinkRate_linear"
        Series126.ChartArea = "ChartArea1"
        Series126.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series126.Color = System.Drawing.Color.Red
        Series126.Legend = "Legend1"
        Series126.Name = "SinkRate_non-linear"
        Me.cht_PlaneLift_ClCdV.Series.Add(Series122)
        Me.cht_PlaneLift_ClCdV.Series.Add(Series123)
        Me.cht_PlaneLift_ClCdV.Series.Add(Series124)
        Me.cht_PlaneLift_ClCdV.Series.Add(Series125)
        Me.cht_PlaneLift_ClCdV.Series.Add(Series126)
        Me.cht_PlaneLift_ClCdV.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneLift_ClCdV.TabIndex = 34
        Me.cht_PlaneLift_ClCdV.TabStop = False
        '
        'cht_PlaneLift_ClSpeed
        '
        Me.cht_PlaneLift_ClSpeed.BackColor = System.Drawing.SystemColors.Control
        ChartArea47.AxisX.IsLabelAutoFit = False
        ChartArea47.AxisX.IsMarksNextToAxis = False
        ChartArea47.AxisX.IsStartedFromZero = False
        ChartArea47.AxisX.LabelStyle.Format = "N0"
        ChartArea47.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea47.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea47.AxisX.Maximum = 50.0R
        ChartArea47.AxisX.Minimum = 0.0R
        ChartArea47.AxisX.MinorGrid.Enabled = True
        ChartArea47.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea47.AxisX.Title = "Speed (m/s)"
        ChartArea47.AxisY.Interval = 0.5R
        ChartArea47.AxisY.IsLabelAutoFit = False
        ChartArea47.AxisY.IsMarksNextToAxis = False
        ChartArea47.AxisY.IsStartedFromZero = False
        ChartArea47.AxisY.LabelStyle.Format = "N1"
        ChartArea47.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea47.AxisY.Maximum = 1.5R
        ChartArea47.AxisY.Minimum = -0.5R
        ChartArea47.AxisY.MinorGrid.Enabled = True
        ChartArea47.AxisY.MinorGrid.Interval = 0.1R
        ChartArea47.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea47.AxisY.Title = "Cl"
        ChartArea47.AxisY2.Interval = 1.0R
        ChartArea47.AxisY2.IsLabelAutoFit = False
        ChartArea47.BackColor = System.Drawing.Color.FloralWhite
        ChartArea47.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea47.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea47.BorderColor = System.Drawing.Color.DimGray
        ChartArea47.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea47.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea47.Name = "ChartArea1"
        ChartArea47.Position.Auto = False
        ChartArea47.Position.Height = 100.0!
        ChartArea47.Position.Width = 100.0!
        ChartArea47.ShadowOffset = 2
        Me.cht_PlaneLift_ClSpeed.ChartAreas.Add(ChartArea47)
        Legend33.Enabled = False
        Legend33.Name = "Legend1"
        Me.cht_PlaneLift_ClSpeed.Legends.Add(Legend33)
        Me.cht_PlaneLift_ClSpeed.Location = New System.Drawing.Point(415, 19)
        Me.cht_PlaneLift_ClSpeed.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneLift_ClSpeed.Name = "cht_PlaneLift_ClSpeed"
        Series127.ChartArea = "ChartArea1"
        Series127.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series127.Legend = "Legend1"
        Series127.Name = "Default"
        DataPoint74.MarkerSize = 0
        Series127.Points.Add(DataPoint74)
        Series128.ChartArea = "ChartArea1"
        Series128.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series128.Color = System.Drawing.Color.Blue
        Series128.Legend = "Legend1"
        Series128.Name = "Cl_plane_linear"
        Series129.ChartArea = "ChartArea1"
        Series129.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series129.Color = System.Drawing.Color.Red
        Series129.Legend = "Legend1"
        Series129.Name = "Cl_plane_non-linear"
        Series130.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series130.ChartArea = "ChartArea1"
        Series130.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series130.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series130.Legend = "Legend1"
        Series130.Name = "Cl_wing_linear"
        Series131.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series131.ChartArea = "ChartArea1"
        Series131.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series131.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Series131.Legend = "Legend1"
        Series131.Name = "Cl_wing_non-linear"
        Series132.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDotDot
        Series132.ChartArea = "ChartArea1"
        Series132.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series132.Color = System.Drawing.Color.Cyan
        Series132.Legend = "Legend1"
        Series132.Name = "Cl_tail_linear"
        Series133.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDotDot
        Series133.ChartArea = "ChartArea1"
        Series133.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series133.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Series133.Legend = "Legend1"
        Series133.Name = "Cl_tail_non-linear"
        Me.cht_PlaneLift_ClSpeed.Series.Add(Series127)
        Me.cht_PlaneLift_ClSpeed.Series.Add(Series128)
        Me.cht_PlaneLift_ClSpeed.Series.Add(Series129)
        Me.cht_PlaneLift_ClSpeed.Series.Add(Series130)
        Me.cht_PlaneLift_ClSpeed.Series.Add(Series131)
        Me.cht_PlaneLift_ClSpeed.Series.Add(Series132)
        Me.cht_PlaneLift_ClSpeed.Series.Add(Series133)
        Me.cht_PlaneLift_ClSpeed.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneLift_ClSpeed.TabIndex = 32
        Me.cht_PlaneLift_ClSpeed.TabStop = False
        '
        'cht_PlaneLift_CmCl
        '
        Me.cht_PlaneLift_CmCl.BackColor = System.Drawing.SystemColors.Control
        ChartArea48.AxisX.Interval = 0.5R
        ChartArea48.AxisX.IsLabelAutoFit = False
        ChartArea48.AxisX.IsMarksNextToAxis = False
        ChartArea48.AxisX.LabelStyle.Format = "N1"
        ChartArea48.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea48.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea48.AxisX.Maximum = 1.5R
        ChartArea48.AxisX.Minimum = -0.5R
        ChartArea48.AxisX.MinorGrid.Enabled = True
        ChartArea48.AxisX.MinorGrid.Interval = 0.1R
        ChartArea48.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea48.AxisX.Title = "Cl"
        ChartArea48.AxisY.Interval = 0.05R
        ChartArea48.AxisY.IsLabelAutoFit = False
        ChartArea48.AxisY.IsMarksNextToAxis = False
        ChartArea48.AxisY.IsStartedFromZero = False
        ChartArea48.AxisY.LabelStyle.Format = "N2"
        ChartArea48.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea48.AxisY.Maximum = 0.2R
        ChartArea48.AxisY.Minimum = -0.2R
        StripLine6.BorderColor = System.Drawing.Color.Red
        ChartArea48.AxisY.StripLines.Add(StripLine6)
        ChartArea48.AxisY.Title = "CmCG & dCmCG"
        ChartArea48.AxisY2.Interval = 1.0R
        ChartArea48.AxisY2.IsLabelAutoFit = False
        ChartArea48.BackColor = System.Drawing.Color.FloralWhite
        ChartArea48.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea48.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea48.BorderColor = System.Drawing.Color.DimGray
        ChartArea48.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea48.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea48.Name = "ChartArea1"
        ChartArea48.Position.Auto = False
        ChartArea48.Position.Height = 100.0!
        ChartArea48.Position.Width = 100.0!
        ChartArea48.ShadowOffset = 2
        Me.cht_PlaneLift_CmCl.ChartAreas.Add(ChartArea48)
        Legend34.Enabled = False
        Legend34.Name = "Legend1"
        Me.cht_PlaneLift_CmCl.Legends.Add(Legend34)
        Me.cht_PlaneLift_CmCl.Location = New System.Drawing.Point(7, 312)
        Me.cht_PlaneLift_CmCl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_PlaneLift_CmCl.Name = "cht_PlaneLift_CmCl"
        Series134.ChartArea = "ChartArea1"
        Series134.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series134.Color = System.Drawing.Color.Red
        Series134.IsVisibleInLegend = False
        Series134.LabelFormat = "f4"
        Series134.Legend = "Legend1"
        Series134.MarkerSize = 4
        Series134.Name = "Default"
        Series134.Points.Add(DataPoint75)
        Series135.ChartArea = "ChartArea1"
        Series135.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series135.Color = System.Drawing.Color.Lime
        Series135.Legend = "Legend1"
        Series135.Name = "CmCG_1.5D"
        Series136.ChartArea = "ChartArea1"
        Series136.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series136.Color = System.Drawing.Color.Blue
        Series136.Legend = "Legend1"
        Series136.Name = "CmCG_linear"
        Series137.ChartArea = "ChartArea1"
        Series137.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series137.Color = System.Drawing.Color.Red
        Series137.Legend = "Legend1"
        Series137.Name = "CmCG_non-linear"
        Series138.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series138.ChartArea = "ChartArea1"
        Series138.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series138.Color = System.Drawing.Color.Lime
        Series138.Legend = "Legend1"
        Series138.Name = "dCmCG_1.5D"
        Series139.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series139.ChartArea = "ChartArea1"
        Series139.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series139.Color = System.Drawing.Color.Blue
        Series139.Legend = "Legend1"
        Series139.Name = "dCmCG_linear"
        Series140.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series140.ChartArea = "ChartArea1"
        Series140.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series140.Color = System.Drawing.Color.Red
        Series140.Legend = "Legend1"
        Series140.Name = "dCmCG_non-linear"
        Me.cht_PlaneLift_CmCl.Series.Add(Series134)
        Me.cht_PlaneLift_CmCl.Series.Add(Series135)
        Me.cht_PlaneLift_CmCl.Series.Add(Series136)
        Me.cht_PlaneLift_CmCl.Series.Add(Series137)
        Me.cht_PlaneLift_CmCl.Series.Add(Series138)
        Me.cht_PlaneLift_CmCl.Series.Add(Series139)
        Me.cht_PlaneLift_CmCl.Series.Add(Series140)
        Me.cht_PlaneLift_CmCl.Size = New System.Drawing.Size(400, 288)
        Me.cht_PlaneLift_CmCl.TabIndex = 33
        Me.cht_PlaneLift_CmCl.TabStop = False
        '
        'btn_ExportPerfsXML_Weight
        '
        Me.btn_ExportPerfsXML_Weight.BackColor = System.Drawing.Color.White
        Me.btn_ExportPerfsXML_Weight.Location = New System.Drawing.Point(1104, 8)
        Me.btn_ExportPerfsXML_Weight.Name = "btn_ExportPerfsXML_Weight"
        Me.btn_ExportPerfsXML_Weight.Size = New System.Drawing.Size(128, 24)
        Me.btn_ExportPerfsXML_Weight.TabIndex = 22
        Me.btn_ExportPerfsXML_Weight.Text = "Save to XML"
        Me.btn_ExportPerfsXML_Weight.UseVisualStyleBackColor = False
        AddHandler Me.btn_ExportPerfsXML_Weight.Click, AddressOf Me.btn_ExportPerfs_Weight_Click
        '
        'btn_ExportPerfCSV_Weight
        '
        Me.btn_ExportPerfCSV_Weight.BackColor = System.Drawing.Color.White
        Me.btn_ExportPerfCSV_Weight.Location = New System.Drawing.Point(976, 8)
        Me.btn_ExportPerfCSV_Weight.Name = "btn_ExportPerfCSV_Weight"
        Me.btn_ExportPerfCSV_Weight.Size = New System.Drawing.Size(128, 24)
        Me.btn_ExportPerfCSV_Weight.TabIndex = 21
        Me.btn_ExportPerfCSV_Weight.Text = "Export to CSV"
        Me.btn_ExportPerfCSV_Weight.UseVisualStyleBackColor = False
        AddHandler Me.btn_ExportPerfCSV_Weight.Click, AddressOf Me.btn_ExportCSV_Weight_Click
        '
        'lbl_WingLoad1
        '
        Me.lbl_WingLoad1.Location = New System.Drawing.Point(313, 12)
        Me.lbl_WingLoad1.Name = "lbl_WingLoad1"
        Me.lbl_WingLoad1.Size = New System.Drawing.Size(47, 21)
        Me.lbl_WingLoad1.TabIndex = 38
        Me.lbl_WingLoad1.Text = "-"
        '
        'lbl_13
        '
        Me.lbl_13.Location = New System.Drawing.Point(184, 12)
        Me.lbl_13.Name = "lbl_13"
        Me.lbl_13.Size = New System.Drawing.Size(139, 20)
        Me.lbl_13.TabIndex = 37
        Me.lbl_13.Text = "Wing loading (g/dm²) :"
        '
        'tab4
        '
        Me.tab4.BackColor = System.Drawing.SystemColors.Control
        Me.tab4.Controls.Add(Me.spl_01)
        Me.tab4.Controls.Add(Me.pnl_04)
        Me.tab4.Controls.Add(Me.btn_ExportPerfsXML_Climb)
        Me.tab4.Controls.Add(Me.cbb_Throttle)
        Me.tab4.Controls.Add(Me.lbl_17)
        Me.tab4.Controls.Add(Me.cbb_PowerPlantQty)
        Me.tab4.Controls.Add(Me.lbl_16)
        Me.tab4.Controls.Add(Me.btn_ExportPerfsCSV_Climb)
        Me.tab4.Controls.Add(Me.btn_ExportPerfCSV_Level)
        Me.tab4.Controls.Add(Me.cbb_Resolution)
        Me.tab4.Controls.Add(Me.pgb_ClimbRate)
        Me.tab4.Controls.Add(Me.btn_SolveClimb)
        Me.tab4.Controls.Add(Me.lbl_WingLoad2)
        Me.tab4.Controls.Add(Me.mtb_PlaneWeight2)
        Me.tab4.Controls.Add(Me.lbl_15)
        Me.tab4.Controls.Add(Me.lbl_14)
        Me.tab4.Location = New System.Drawing.Point(4, 24)
        Me.tab4.Name = "tab4"
        Me.tab4.Padding = New System.Windows.Forms.Padding(3)
        Me.tab4.Size = New System.Drawing.Size(1237, 645)
        Me.tab4.TabIndex = 2
        Me.tab4.Text = "Plane, Motor fligth"
        '
        'spl_01
        '
        Me.spl_01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spl_01.Location = New System.Drawing.Point(481, 7)
        Me.spl_01.Name = "spl_01"
        Me.spl_01.Size = New System.Drawing.Size(2, 632)
        Me.spl_01.TabIndex = 115
        '
        'pnl_04
        '
        Me.pnl_04.Controls.Add(Me.cht_Climb_RPMV)
        Me.pnl_04.Controls.Add(Me.cht_Climb_Angle)
        Me.pnl_04.Controls.Add(Me.cht_Climb_Speed)
        Me.pnl_04.Controls.Add(Me.cht_Motor_RPMV)
        Me.pnl_04.Controls.Add(Me.cht_Motor_PwV)
        Me.pnl_04.Location = New System.Drawing.Point(-1, 57)
        Me.pnl_04.Name = "pnl_04"
        Me.pnl_04.Size = New System.Drawing.Size(1238, 588)
        Me.pnl_04.TabIndex = 117
        '
        'cht_Climb_RPMV
        '
        Me.cht_Climb_RPMV.BackColor = System.Drawing.SystemColors.Control
        ChartArea49.AxisX.IsLabelAutoFit = False
        ChartArea49.AxisX.IsMarksNextToAxis = False
        ChartArea49.AxisX.LabelStyle.Format = "N0"
        ChartArea49.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea49.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea49.AxisX.Maximum = 50.0R
        ChartArea49.AxisX.Minimum = 0.0R
        ChartArea49.AxisX.MinorGrid.Enabled = True
        ChartArea49.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea49.AxisX.Title = "Horizontal Speed (m/s)"
        ChartArea49.AxisY.IsLabelAutoFit = False
        ChartArea49.AxisY.IsMarksNextToAxis = False
        ChartArea49.AxisY.LabelStyle.Format = "N0"
        ChartArea49.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea49.AxisY.Minimum = 0.0R
        ChartArea49.AxisY.MinorGrid.Enabled = True
        ChartArea49.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea49.AxisY.Title = "I (A)  /  Vp (x10 m/s)  /  N (x1000 rpm)"
        ChartArea49.AxisY2.IsLabelAutoFit = False
        ChartArea49.AxisY2.IsMarksNextToAxis = False
        ChartArea49.AxisY2.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea49.AxisY2.Minimum = 0.0R
        ChartArea49.AxisY2.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea49.AxisY2.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated270
        ChartArea49.AxisY2.Title = "Forces (gF)"
        ChartArea49.BackColor = System.Drawing.Color.FloralWhite
        ChartArea49.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea49.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea49.BorderColor = System.Drawing.Color.DimGray
        ChartArea49.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea49.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea49.Name = "ChartArea1"
        ChartArea49.Position.Auto = False
        ChartArea49.Position.Height = 100.0!
        ChartArea49.Position.Width = 100.0!
        ChartArea49.ShadowOffset = 2
        Me.cht_Climb_RPMV.ChartAreas.Add(ChartArea49)
        Legend35.Enabled = False
        Legend35.Name = "Legend1"
        Me.cht_Climb_RPMV.Legends.Add(Legend35)
        Me.cht_Climb_RPMV.Location = New System.Drawing.Point(502, 295)
        Me.cht_Climb_RPMV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Climb_RPMV.Name = "cht_Climb_RPMV"
        Series141.ChartArea = "ChartArea1"
        Series141.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series141.Color = System.Drawing.Color.Red
        Series141.IsVisibleInLegend = False
        Series141.LabelFormat = "f4"
        Series141.Legend = "Legend1"
        Series141.MarkerSize = 4
        Series141.Name = "Default"
        Series141.Points.Add(DataPoint76)
        Series142.ChartArea = "ChartArea1"
        Series142.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series142.Color = System.Drawing.Color.Blue
        Series142.Legend = "Legend1"
        Series142.Name = "RPM(x1000)"
        Series143.ChartArea = "ChartArea1"
        Series143.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series143.Color = System.Drawing.Color.Red
        Series143.Legend = "Legend1"
        Series143.Name = "Current"
        Series144.ChartArea = "ChartArea1"
        Series144.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series144.Color = System.Drawing.Color.Fuchsia
        Series144.Legend = "Legend1"
        Series144.Name = "BladesTipSpeed(x10)"
        Me.cht_Climb_RPMV.Series.Add(Series141)
        Me.cht_Climb_RPMV.Series.Add(Series142)
        Me.cht_Climb_RPMV.Series.Add(Series143)
        Me.cht_Climb_RPMV.Series.Add(Series144)
        Me.cht_Climb_RPMV.Size = New System.Drawing.Size(409, 288)
        Me.cht_Climb_RPMV.TabIndex = 49
        Me.cht_Climb_RPMV.TabStop = False
        '
        'cht_Climb_Angle
        '
        Me.cht_Climb_Angle.BackColor = System.Drawing.SystemColors.Control
        ChartArea50.AxisX.Interval = 10.0R
        ChartArea50.AxisX.IsLabelAutoFit = False
        ChartArea50.AxisX.IsMarksNextToAxis = False
        ChartArea50.AxisX.LabelStyle.Format = "N0"
        ChartArea50.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea50.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea50.AxisX.Maximum = 90.0R
        ChartArea50.AxisX.Minimum = 0.0R
        ChartArea50.AxisX.MinorGrid.Enabled = True
        ChartArea50.AxisX.MinorGrid.Interval = 2.0R
        ChartArea50.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea50.AxisX.Title = "Climb Angle (°)"
        ChartArea50.AxisY.IsLabelAutoFit = False
        ChartArea50.AxisY.IsMarksNextToAxis = False
        ChartArea50.AxisY.LabelStyle.Format = "N0"
        ChartArea50.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea50.AxisY.Minimum = 0.0R
        ChartArea50.AxisY.MinorGrid.Enabled = True
        ChartArea50.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea50.AxisY.Title = "Climb rate (m/s)"
        ChartArea50.AxisY2.IsLabelAutoFit = False
        ChartArea50.AxisY2.IsMarksNextToAxis = False
        ChartArea50.AxisY2.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea50.AxisY2.Minimum = 0.0R
        ChartArea50.AxisY2.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea50.AxisY2.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated270
        ChartArea50.AxisY2.Title = "Forces (gF)"
        ChartArea50.BackColor = System.Drawing.Color.FloralWhite
        ChartArea50.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea50.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea50.BorderColor = System.Drawing.Color.DimGray
        ChartArea50.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea50.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea50.Name = "ChartArea1"
        ChartArea50.Position.Auto = False
        ChartArea50.Position.Height = 100.0!
        ChartArea50.Position.Width = 100.0!
        ChartArea50.ShadowOffset = 2
        Me.cht_Climb_Angle.ChartAreas.Add(ChartArea50)
        Legend36.Enabled = False
        Legend36.Name = "Legend1"
        Me.cht_Climb_Angle.Legends.Add(Legend36)
        Me.cht_Climb_Angle.Location = New System.Drawing.Point(917, 2)
        Me.cht_Climb_Angle.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Climb_Angle.Name = "cht_Climb_Angle"
        Series145.ChartArea = "ChartArea1"
        Series145.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series145.Color = System.Drawing.Color.Red
        Series145.IsVisibleInLegend = False
        Series145.LabelFormat = "f4"
        Series145.Legend = "Legend1"
        Series145.MarkerSize = 4
        Series145.Name = "Default"
        Series145.Points.Add(DataPoint77)
        Series146.ChartArea = "ChartArea1"
        Series146.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series146.Color = System.Drawing.Color.Blue
        Series146.Legend = "Legend1"
        Series146.Name = "Linear"
        Series147.ChartArea = "ChartArea1"
        Series147.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series147.Color = System.Drawing.Color.Red
        Series147.Legend = "Legend1"
        Series147.Name = "Non-Linear"
        Me.cht_Climb_Angle.Series.Add(Series145)
        Me.cht_Climb_Angle.Series.Add(Series146)
        Me.cht_Climb_Angle.Series.Add(Series147)
        Me.cht_Climb_Angle.Size = New System.Drawing.Size(307, 288)
        Me.cht_Climb_Angle.TabIndex = 42
        Me.cht_Climb_Angle.TabStop = False
        '
        'cht_Climb_Speed
        '
        Me.cht_Climb_Speed.BackColor = System.Drawing.SystemColors.Control
        ChartArea51.AxisX.IsLabelAutoFit = False
        ChartArea51.AxisX.IsMarksNextToAxis = False
        ChartArea51.AxisX.LabelStyle.Format = "N0"
        ChartArea51.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea51.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea51.AxisX.Maximum = 50.0R
        ChartArea51.AxisX.Minimum = 0.0R
        ChartArea51.AxisX.MinorGrid.Enabled = True
        ChartArea51.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea51.AxisX.Title = "Horizontal Speed (m/s)"
        ChartArea51.AxisY.IsLabelAutoFit = False
        ChartArea51.AxisY.IsMarksNextToAxis = False
        ChartArea51.AxisY.LabelStyle.Format = "N0"
        ChartArea51.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea51.AxisY.Minimum = 0.0R
        ChartArea51.AxisY.MinorGrid.Enabled = True
        ChartArea51.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea51.AxisY.Title = "Climb rate (m/s)"
        ChartArea51.AxisY2.IsLabelAutoFit = False
        ChartArea51.AxisY2.IsMarksNextToAxis = False
        ChartArea51.AxisY2.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea51.AxisY2.Minimum = 0.0R
        ChartArea51.AxisY2.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea51.AxisY2.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated270
        ChartArea51.AxisY2.Title = "Forces (gF)"
        ChartArea51.BackColor = System.Drawing.Color.FloralWhite
        ChartArea51.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea51.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea51.BorderColor = System.Drawing.Color.DimGray
        ChartArea51.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea51.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea51.Name = "ChartArea1"
        ChartArea51.Position.Auto = False
        ChartArea51.Position.Height = 100.0!
        ChartArea51.Position.Width = 100.0!
        ChartArea51.ShadowOffset = 2
        Me.cht_Climb_Speed.ChartAreas.Add(ChartArea51)
        Legend37.Enabled = False
        Legend37.Name = "Legend1"
        Me.cht_Climb_Speed.Legends.Add(Legend37)
        Me.cht_Climb_Speed.Location = New System.Drawing.Point(502, 2)
        Me.cht_Climb_Speed.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Climb_Speed.Name = "cht_Climb_Speed"
        Series148.ChartArea = "ChartArea1"
        Series148.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series148.Color = System.Drawing.Color.Red
        Series148.IsVisibleInLegend = False
        Series148.LabelFormat = "f4"
        Series148.Legend = "Legend1"
        Series148.MarkerSize = 4
        Series148.Name = "Default"
        Series148.Points.Add(DataPoint78)
        Series149.ChartArea = "ChartArea1"
        Series149.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series149.Color = System.Drawing.Color.Blue
        Series149.Legend = "Legend1"
        Series149.Name = "Linear"
        Series150.ChartArea = "ChartArea1"
        Series150.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series150.Color = System.Drawing.Color.Red
        Series150.Legend = "Legend1"
        Series150.Name = "Non-Linear"
        Me.cht_Climb_Speed.Series.Add(Series148)
        Me.cht_Climb_Speed.Series.Add(Series149)
        Me.cht_Climb_Speed.Series.Add(Series150)
        Me.cht_Climb_Speed.Size = New System.Drawing.Size(409, 288)
        Me.cht_Climb_Speed.TabIndex = 41
        Me.cht_Climb_Speed.TabStop = False
        '
        'cht_Motor_RPMV
        '
        Me.cht_Motor_RPMV.BackColor = System.Drawing.SystemColors.Control
        ChartArea52.AxisX.IsLabelAutoFit = False
        ChartArea52.AxisX.IsMarksNextToAxis = False
        ChartArea52.AxisX.LabelStyle.Format = "N0"
        ChartArea52.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea52.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea52.AxisX.Maximum = 50.0R
        ChartArea52.AxisX.Minimum = 0.0R
        ChartArea52.AxisX.MinorGrid.Enabled = True
        ChartArea52.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea52.AxisX.Title = "Level flight Speed (m/s)"
        ChartArea52.AxisY.IsLabelAutoFit = False
        ChartArea52.AxisY.IsMarksNextToAxis = False
        ChartArea52.AxisY.LabelStyle.Format = "N0"
        ChartArea52.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea52.AxisY.Minimum = 0.0R
        ChartArea52.AxisY.MinorGrid.Enabled = True
        ChartArea52.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea52.AxisY.Title = "I (A)  /  Vp (x10 m/s)  /  N (x1000 rpm)"
        ChartArea52.AxisY2.IsLabelAutoFit = False
        ChartArea52.AxisY2.IsMarksNextToAxis = False
        ChartArea52.AxisY2.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea52.AxisY2.Minimum = 0.0R
        ChartArea52.AxisY2.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea52.AxisY2.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated270
        ChartArea52.AxisY2.Title = "Forces (gF)"
        ChartArea52.BackColor = System.Drawing.Color.FloralWhite
        ChartArea52.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea52.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea52.BorderColor = System.Drawing.Color.DimGray
        ChartArea52.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea52.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea52.Name = "ChartArea1"
        ChartArea52.Position.Auto = False
        ChartArea52.Position.Height = 100.0!
        ChartArea52.Position.Width = 100.0!
        ChartArea52.ShadowOffset = 2
        Me.cht_Motor_RPMV.ChartAreas.Add(ChartArea52)
        Legend38.Enabled = False
        Legend38.Name = "Legend1"
        Me.cht_Motor_RPMV.Legends.Add(Legend38)
        Me.cht_Motor_RPMV.Location = New System.Drawing.Point(8, 295)
        Me.cht_Motor_RPMV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Motor_RPMV.Name = "cht_Motor_RPMV"
        Series151.ChartArea = "ChartArea1"
        Series151.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series151.Color = System.Drawing.Color.Red
        Series151.IsVisibleInLegend = False
        Series151.LabelFormat = "f4"
        Series151.Legend = "Legend1"
        Series151.MarkerSize = 4
        Series151.Name = "Default"
        Series151.Points.Add(DataPoint79)
        Series152.ChartArea = "ChartArea1"
        Series152.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series152.Color = System.Drawing.Color.Blue
        Series152.Legend = "Legend1"
        Series152.Name = "RPM(x1000)"
        Series153.ChartArea = "ChartArea1"
        Series153.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series153.Color = System.Drawing.Color.Red
        Series153.Legend = "Legend1"
        Series153.Name = "Current"
        Series154.ChartArea = "ChartArea1"
        Series154.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series154.Color = System.Drawing.Color.Fuchsia
        Series154.Legend = "Legend1"
        Series154.Name = "BladesTipSpeed(x10)"
        Me.cht_Motor_RPMV.Series.Add(Series151)
        Me.cht_Motor_RPMV.Series.Add(Series152)
        Me.cht_Motor_RPMV.Series.Add(Series153)
        Me.cht_Motor_RPMV.Series.Add(Series154)
        Me.cht_Motor_RPMV.Size = New System.Drawing.Size(406, 288)
        Me.cht_Motor_RPMV.TabIndex = 40
        Me.cht_Motor_RPMV.TabStop = False
        '
        'cht_Motor_PwV
        '
        Me.cht_Motor_PwV.BackColor = System.Drawing.SystemColors.Control
        ChartArea53.AxisX.IsLabelAutoFit = False
        ChartArea53.AxisX.IsMarksNextToAxis = False
        ChartArea53.AxisX.LabelStyle.Format = "N0"
        ChartArea53.AxisX.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea53.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea53.AxisX.Maximum = 50.0R
        ChartArea53.AxisX.Minimum = 0.0R
        ChartArea53.AxisX.MinorGrid.Enabled = True
        ChartArea53.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea53.AxisX.Title = "Level flight Speed (m/s)"
        ChartArea53.AxisY.IsLabelAutoFit = False
        ChartArea53.AxisY.IsMarksNextToAxis = False
        ChartArea53.AxisY.LabelStyle.Format = "N0"
        ChartArea53.AxisY.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea53.AxisY.Minimum = 0.0R
        ChartArea53.AxisY.MinorGrid.Enabled = True
        ChartArea53.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea53.AxisY.Title = "Forces (daN)"
        ChartArea53.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea53.AxisY2.IsLabelAutoFit = False
        ChartArea53.AxisY2.IsMarksNextToAxis = False
        ChartArea53.AxisY2.MajorGrid.LineColor = System.Drawing.Color.LightBlue
        ChartArea53.AxisY2.Minimum = 0.0R
        ChartArea53.AxisY2.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea53.AxisY2.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated270
        ChartArea53.AxisY2.Title = "Power (W)"
        ChartArea53.BackColor = System.Drawing.Color.FloralWhite
        ChartArea53.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Left
        ChartArea53.BackImageWrapMode = System.Windows.Forms.DataVisualization.Charting.ChartImageWrapMode.Unscaled
        ChartArea53.BorderColor = System.Drawing.Color.DimGray
        ChartArea53.CursorX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea53.CursorY.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea53.Name = "ChartArea1"
        ChartArea53.Position.Auto = False
        ChartArea53.Position.Height = 100.0!
        ChartArea53.Position.Width = 100.0!
        ChartArea53.ShadowOffset = 2
        Me.cht_Motor_PwV.ChartAreas.Add(ChartArea53)
        Legend39.Enabled = False
        Legend39.Name = "Legend1"
        Me.cht_Motor_PwV.Legends.Add(Legend39)
        Me.cht_Motor_PwV.Location = New System.Drawing.Point(6, 2)
        Me.cht_Motor_PwV.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cht_Motor_PwV.Name = "cht_Motor_PwV"
        Series155.ChartArea = "ChartArea1"
        Series155.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series155.Color = System.Drawing.Color.Red
        Series155.IsVisibleInLegend = False
        Series155.LabelFormat = "f4"
        Series155.Legend = "Legend1"
        Series155.MarkerSize = 4
        Series155.Name = "Default"
        Series155.Points.Add(DataPoint80)
        Series156.ChartArea = "ChartArea1"
        Series156.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series156.Color = System.Drawing.Color.Blue
        Series156.Legend = "Legend1"
        Series156.Name = "PW_linear"
        Series156.YAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        Series157.ChartArea = "ChartArea1"
        Series157.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series157.Color = System.Drawing.Color.Red
        Series157.Legend = "Legend1"
        Series157.Name = "PW_non-linear"
        Series157.YAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        Series158.ChartArea = "ChartArea1"
        Series158.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series158.Color = System.Drawing.Color.Fuchsia
        Series158.Legend = "Legend1"
        Series158.Name = "PW_Propeller"
        Series158.YAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        Series159.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series159.ChartArea = "ChartArea1"
        Series159.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series159.Color = System.Drawing.Color.Blue
        Series159.Legend = "Legend1"
        Series159.Name = "Drag_linear"
        Series160.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series160.ChartArea = "ChartArea1"
        Series160.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series160.Color = System.Drawing.Color.Red
        Series160.Legend = "Legend1"
        Series160.Name = "Drag_non-linear"
        Series161.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series161.ChartArea = "ChartArea1"
        Series161.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series161.Color = System.Drawing.Color.Fuchsia
        Series161.Legend = "Legend1"
        Series161.Name = "Thrust_Propeller"
        Me.cht_Motor_PwV.Series.Add(Series155)
        Me.cht_Motor_PwV.Series.Add(Series156)
        Me.cht_Motor_PwV.Series.Add(Series157)
        Me.cht_Motor_PwV.Series.Add(Series158)
        Me.cht_Motor_PwV.Series.Add(Series159)
        Me.cht_Motor_PwV.Series.Add(Series160)
        Me.cht_Motor_PwV.Series.Add(Series161)
        Me.cht_Motor_PwV.Size = New System.Drawing.Size(446, 288)
        Me.cht_Motor_PwV.TabIndex = 36
        Me.cht_Motor_PwV.TabStop = False
        '
        'btn_ExportPerfsXML_Climb
        '
        Me.btn_ExportPerfsXML_Climb.BackColor = System.Drawing.Color.White
        Me.btn_ExportPerfsXML_Climb.Location = New System.Drawing.Point(1104, 8)
        Me.btn_ExportPerfsXML_Climb.Name = "btn_ExportPerfsXML_Climb"
        Me.btn_ExportPerfsXML_Climb.Size = New System.Drawing.Size(128, 24)
        Me.btn_ExportPerfsXML_Climb.TabIndex = 30
        Me.btn_ExportPerfsXML_Climb.Text = "Save to XML"
        Me.btn_ExportPerfsXML_Climb.UseVisualStyleBackColor = False
        AddHandler Me.btn_ExportPerfsXML_Climb.Click, AddressOf Me.btn_ExportPerfs_Climb_Clic
        '
        'cbb_Throttle
        '
        Me.cbb_Throttle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbb_Throttle.FormattingEnabled = True
        Me.cbb_Throttle.Items.AddRange(New Object() {"100", "95", "90", "85", "80", "75", "70", "65", "60", "55", "50", "45", "40", "35", "30", "25", "20", "15", "10", "5"})
        Me.cbb_Throttle.Location = New System.Drawing.Point(253, 35)
        Me.cbb_Throttle.Name = "cbb_Throttle"
        Me.cbb_Throttle.Size = New System.Drawing.Size(65, 23)
        Me.cbb_Throttle.TabIndex = 25
        AddHandler Me.cbb_Throttle.SelectedIndexChanged, AddressOf Me.cbb_ThrottleSelectedIndexChanged
        '
        'lbl_17
        '
        Me.lbl_17.Location = New System.Drawing.Point(182, 37)
        Me.lbl_17.Name = "lbl_17"
        Me.lbl_17.Size = New System.Drawing.Size(68, 21)
        Me.lbl_17.TabIndex = 52
        Me.lbl_17.Text = "Throttle %"
        '
        'cbb_PowerPlantQty
        '
        Me.cbb_PowerPlantQty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbb_PowerPlantQty.FormattingEnabled = True
        Me.cbb_PowerPlantQty.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cbb_PowerPlantQty.Location = New System.Drawing.Point(103, 35)
        Me.cbb_PowerPlantQty.Name = "cbb_PowerPlantQty"
        Me.cbb_PowerPlantQty.Size = New System.Drawing.Size(65, 23)
        Me.cbb_PowerPlantQty.TabIndex = 24
        AddHandler Me.cbb_PowerPlantQty.SelectedIndexChanged, AddressOf Me.cbb_PowerPlantQtySelectedIndexChanged
        '
        'lbl_16
        '
        Me.lbl_16.Location = New System.Drawing.Point(8, 37)
        Me.lbl_16.Name = "lbl_16"
        Me.lbl_16.Size = New System.Drawing.Size(97, 17)
        Me.lbl_16.TabIndex = 50
        Me.lbl_16.Text = "Powerplant qty"
        '
        'btn_ExportPerfsCSV_Climb
        '
        Me.btn_ExportPerfsCSV_Climb.BackColor = System.Drawing.Color.White
        Me.btn_ExportPerfsCSV_Climb.Location = New System.Drawing.Point(976, 8)
        Me.btn_ExportPerfsCSV_Climb.Name = "btn_ExportPerfsCSV_Climb"
        Me.btn_ExportPerfsCSV_Climb.Size = New System.Drawing.Size(128, 24)
        Me.btn_ExportPerfsCSV_Climb.TabIndex = 29
        Me.btn_ExportPerfsCSV_Climb.Text = "Export to CSV"
        Me.btn_ExportPerfsCSV_Climb.UseVisualStyleBackColor = False
        AddHandler Me.btn_ExportPerfsCSV_Climb.Click, AddressOf Me.btn_ExportCSV_Climb_Click
        '
        'btn_ExportPerfCSV_Level
        '
        Me.btn_ExportPerfCSV_Level.BackColor = System.Drawing.Color.White
        Me.btn_ExportPerfCSV_Level.Location = New System.Drawing.Point(346, 8)
        Me.btn_ExportPerfCSV_Level.Name = "btn_ExportPerfCSV_Level"
        Me.btn_ExportPerfCSV_Level.Size = New System.Drawing.Size(128, 24)
        Me.btn_ExportPerfCSV_Level.TabIndex = 26
        Me.btn_ExportPerfCSV_Level.Text = "Export to CSV"
        Me.btn_ExportPerfCSV_Level.UseVisualStyleBackColor = False
        AddHandler Me.btn_ExportPerfCSV_Level.Click, AddressOf Me.btn_ExportCSV_Level_Click
        '
        'cbb_Resolution
        '
        Me.cbb_Resolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbb_Resolution.FormattingEnabled = True
        Me.cbb_Resolution.Location = New System.Drawing.Point(524, 18)
        Me.cbb_Resolution.Name = "cbb_Resolution"
        Me.cbb_Resolution.Size = New System.Drawing.Size(88, 23)
        Me.cbb_Resolution.TabIndex = 27
        '
        'pgb_ClimbRate
        '
        Me.pgb_ClimbRate.Location = New System.Drawing.Point(755, 19)
        Me.pgb_ClimbRate.Name = "pgb_ClimbRate"
        Me.pgb_ClimbRate.Size = New System.Drawing.Size(156, 23)
        Me.pgb_ClimbRate.Step = 1
        Me.pgb_ClimbRate.TabIndex = 45
        '
        'btn_SolveClimb
        '
        Me.btn_SolveClimb.BackColor = System.Drawing.Color.White
        Me.btn_SolveClimb.Location = New System.Drawing.Point(618, 15)
        Me.btn_SolveClimb.Name = "btn_SolveClimb"
        Me.btn_SolveClimb.Size = New System.Drawing.Size(131, 29)
        Me.btn_SolveClimb.TabIndex = 28
        Me.btn_SolveClimb.Text = "Solve climb rate"
        Me.btn_SolveClimb.UseVisualStyleBackColor = False
        AddHandler Me.btn_SolveClimb.Click, AddressOf Me.Btn_SolveClimbClick
        '
        'lbl_WingLoad2
        '
        Me.lbl_WingLoad2.Location = New System.Drawing.Point(313, 12)
        Me.lbl_WingLoad2.Name = "lbl_WingLoad2"
        Me.lbl_WingLoad2.Size = New System.Drawing.Size(47, 21)
        Me.lbl_WingLoad2.TabIndex = 43
        Me.lbl_WingLoad2.Text = "-"
        '
        'mtb_PlaneWeight2
        '
        Me.mtb_PlaneWeight2.Location = New System.Drawing.Point(103, 9)
        Me.mtb_PlaneWeight2.Name = "mtb_PlaneWeight2"
        Me.mtb_PlaneWeight2.Size = New System.Drawing.Size(65, 23)
        Me.mtb_PlaneWeight2.TabIndex = 23
        AddHandler Me.mtb_PlaneWeight2.TextChanged, AddressOf Me.mtb_PlaneWeightTextChanged
        '
        'lbl_15
        '
        Me.lbl_15.Location = New System.Drawing.Point(184, 12)
        Me.lbl_15.Name = "lbl_15"
        Me.lbl_15.Size = New System.Drawing.Size(139, 20)
        Me.lbl_15.TabIndex = 39
        Me.lbl_15.Text = "Wing loading (g/dm²) :"
        '
        'lbl_14
        '
        Me.lbl_14.Location = New System.Drawing.Point(28, 12)
        Me.lbl_14.Name = "lbl_14"
        Me.lbl_14.Size = New System.Drawing.Size(77, 20)
        Me.lbl_14.TabIndex = 37
        Me.lbl_14.Text = "Weight (kg)"
        '
        'btn_RunAnalysis
        '
        Me.btn_RunAnalysis.BackColor = System.Drawing.Color.White
        Me.btn_RunAnalysis.Location = New System.Drawing.Point(880, 8)
        Me.btn_RunAnalysis.Name = "btn_RunAnalysis"
        Me.btn_RunAnalysis.Size = New System.Drawing.Size(131, 29)
        Me.btn_RunAnalysis.TabIndex = 6
        Me.btn_RunAnalysis.Text = "Run analysis"
        Me.btn_RunAnalysis.UseVisualStyleBackColor = False
        AddHandler Me.btn_RunAnalysis.Click, AddressOf Me.btn_RunAnalysisClick
        '
        'txb_AlphaStep
        '
        Me.txb_AlphaStep.Location = New System.Drawing.Point(809, 9)
        Me.txb_AlphaStep.Margin = New System.Windows.Forms.Padding(5)
        Me.txb_AlphaStep.Name = "txb_AlphaStep"
        Me.txb_AlphaStep.Size = New System.Drawing.Size(51, 23)
        Me.txb_AlphaStep.TabIndex = 5
        '
        'txb_AlphaMax
        '
        Me.txb_AlphaMax.Location = New System.Drawing.Point(705, 9)
        Me.txb_AlphaMax.Margin = New System.Windows.Forms.Padding(5)
        Me.txb_AlphaMax.Name = "txb_AlphaMax"
        Me.txb_AlphaMax.Size = New System.Drawing.Size(51, 23)
        Me.txb_AlphaMax.TabIndex = 4
        '
        'txb_AlphaMin
        '
        Me.txb_AlphaMin.Location = New System.Drawing.Point(604, 9)
        Me.txb_AlphaMin.Margin = New System.Windows.Forms.Padding(5)
        Me.txb_AlphaMin.Name = "txb_AlphaMin"
        Me.txb_AlphaMin.Size = New System.Drawing.Size(51, 23)
        Me.txb_AlphaMin.TabIndex = 3
        '
        'lbl_06
        '
        Me.lbl_06.Location = New System.Drawing.Point(768, 13)
        Me.lbl_06.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbl_06.Name = "lbl_06"
        Me.lbl_06.Size = New System.Drawing.Size(44, 17)
        Me.lbl_06.TabIndex = 80
        Me.lbl_06.Text = "α step"
        '
        'lbl_05
        '
        Me.lbl_05.Location = New System.Drawing.Point(664, 13)
        Me.lbl_05.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbl_05.Name = "lbl_05"
        Me.lbl_05.Size = New System.Drawing.Size(45, 17)
        Me.lbl_05.TabIndex = 78
        Me.lbl_05.Text = "α max"
        '
        'lbl_04
        '
        Me.lbl_04.Location = New System.Drawing.Point(566, 13)
        Me.lbl_04.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbl_04.Name = "lbl_04"
        Me.lbl_04.Size = New System.Drawing.Size(44, 17)
        Me.lbl_04.TabIndex = 77
        Me.lbl_04.Text = "α min"
        '
        'ckb_AutoUpdate
        '
        Me.ckb_AutoUpdate.Location = New System.Drawing.Point(1022, 8)
        Me.ckb_AutoUpdate.Name = "ckb_AutoUpdate"
        Me.ckb_AutoUpdate.Size = New System.Drawing.Size(106, 29)
        Me.ckb_AutoUpdate.TabIndex = 7
        Me.ckb_AutoUpdate.Text = "Auto update"
        Me.ckb_AutoUpdate.UseVisualStyleBackColor = True
        '
        'lbl_02
        '
        Me.lbl_02.Location = New System.Drawing.Point(204, 13)
        Me.lbl_02.Name = "lbl_02"
        Me.lbl_02.Size = New System.Drawing.Size(155, 17)
        Me.lbl_02.TabIndex = 83
        Me.lbl_02.Text = "Static Margin 1D (% MAC) :"
        '
        'lbl_StaticMargin
        '
        Me.lbl_StaticMargin.Location = New System.Drawing.Point(364, 13)
        Me.lbl_StaticMargin.Name = "lbl_StaticMargin"
        Me.lbl_StaticMargin.Size = New System.Drawing.Size(47, 17)
        Me.lbl_StaticMargin.TabIndex = 84
        Me.lbl_StaticMargin.Text = "-"
        '
        'btn_UserNote
        '
        Me.btn_UserNote.BackColor = System.Drawing.Color.White
        Me.btn_UserNote.Location = New System.Drawing.Point(1160, 9)
        Me.btn_UserNote.Name = "btn_UserNote"
        Me.btn_UserNote.Size = New System.Drawing.Size(93, 28)
        Me.btn_UserNote.TabIndex = 8
        Me.btn_UserNote.Text = "Notes"
        Me.btn_UserNote.UseVisualStyleBackColor = False
        AddHandler Me.btn_UserNote.Click, AddressOf Me.btn_UserNoteClick
        '
        'Form10_PlaneAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 718)
        Me.Controls.Add(Me.btn_UserNote)
        Me.Controls.Add(Me.lbl_StaticMargin)
        Me.Controls.Add(Me.lbl_02)
        Me.Controls.Add(Me.ckb_AutoUpdate)
        Me.Controls.Add(Me.txb_AlphaStep)
        Me.Controls.Add(Me.txb_AlphaMax)
        Me.Controls.Add(Me.txb_AlphaMin)
        Me.Controls.Add(Me.lbl_06)
        Me.Controls.Add(Me.lbl_05)
        Me.Controls.Add(Me.lbl_04)
        Me.Controls.Add(Me.btn_RunAnalysis)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.mtb_rho)
        Me.Controls.Add(Me.mtb_CGposmm)
        Me.Controls.Add(Me.lbl_03)
        Me.Controls.Add(Me.lbl_01)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form10_PlaneAnalysis"
        Me.Text = "Plane analysis"
        Me.tabControl1.ResumeLayout(False)
        Me.tab1.ResumeLayout(False)
        Me.tab1.PerformLayout()
        Me.pnl_01.ResumeLayout(False)
        CType(Me.cht_Wing_DragRCl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Wing_PwCl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Wing_ClCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Wing_ClCdCl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Wing_ClAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Wing_CmCl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab2.ResumeLayout(False)
        Me.tab2.PerformLayout()
        Me.pnl_02.ResumeLayout(False)
        CType(Me.cht_PlaneSpeed_DragRCl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneSpeed_PwCl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneSpeed_ClCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneSpeed_ClCdCl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneSpeed_ClAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneSpeed_CmCl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab3.ResumeLayout(False)
        Me.tab3.PerformLayout()
        Me.pnl_03.ResumeLayout(False)
        CType(Me.cht_PlaneLift_DragRV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneLift_PwV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneLift_ClCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneLift_ClCdV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneLift_ClSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_PlaneLift_CmCl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab4.ResumeLayout(False)
        Me.tab4.PerformLayout()
        Me.pnl_04.ResumeLayout(False)
        CType(Me.cht_Climb_RPMV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Climb_Angle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Climb_Speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Motor_RPMV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cht_Motor_PwV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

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

    Friend lbl_12 As System.Windows.Forms.Label
    Friend lbl_10 As System.Windows.Forms.Label
    Friend lbl_01 As System.Windows.Forms.Label
    Friend lbl_03 As System.Windows.Forms.Label
    Friend mtb_WingSpeed As System.Windows.Forms.MaskedTextBox
    Friend mtb_rho As System.Windows.Forms.MaskedTextBox
    Friend tab1 As System.Windows.Forms.TabPage
    Friend pnl_01 As System.Windows.Forms.Panel
    Friend rbt_Tail As System.Windows.Forms.RadioButton
    Friend rbt_Wing As System.Windows.Forms.RadioButton
    Friend tab2 As System.Windows.Forms.TabPage
    Friend pnl_02 As System.Windows.Forms.Panel
    Friend btn_ExportPerfsXML_Speed As System.Windows.Forms.Button
    Friend btn_ExportPerfCSV_Speed As System.Windows.Forms.Button
    Friend mtb_PlaneSpeed As System.Windows.Forms.MaskedTextBox
    Friend lbl_11 As System.Windows.Forms.Label
    Friend tab3 As System.Windows.Forms.TabPage
    Friend cbb_RollAngle As System.Windows.Forms.ComboBox
    Friend lbl_18 As System.Windows.Forms.Label
    Friend pnl_03 As System.Windows.Forms.Panel
    Friend btn_ExportPerfsXML_Weight As System.Windows.Forms.Button
    Friend btn_ExportPerfCSV_Weight As System.Windows.Forms.Button
    Friend lbl_13 As System.Windows.Forms.Label
    Friend tab4 As System.Windows.Forms.TabPage
    Friend spl_01 As System.Windows.Forms.Label
    Friend pnl_04 As System.Windows.Forms.Panel
    Friend btn_ExportPerfsXML_Climb As System.Windows.Forms.Button
    Friend cbb_Throttle As System.Windows.Forms.ComboBox
    Friend lbl_17 As System.Windows.Forms.Label
    Friend cbb_PowerPlantQty As System.Windows.Forms.ComboBox
    Friend lbl_16 As System.Windows.Forms.Label
    Friend btn_ExportPerfsCSV_Climb As System.Windows.Forms.Button
    Friend btn_ExportPerfCSV_Level As System.Windows.Forms.Button
    Friend cbb_Resolution As System.Windows.Forms.ComboBox
    Friend pgb_ClimbRate As System.Windows.Forms.ProgressBar
    Friend btn_SolveClimb As System.Windows.Forms.Button
    Friend lbl_15 As System.Windows.Forms.Label
    Friend lbl_14 As System.Windows.Forms.Label
    Friend btn_RunAnalysis As System.Windows.Forms.Button
    Friend txb_AlphaStep As System.Windows.Forms.TextBox
    Friend txb_AlphaMax As System.Windows.Forms.TextBox
    Friend txb_AlphaMin As System.Windows.Forms.TextBox
    Friend lbl_06 As System.Windows.Forms.Label
    Friend lbl_05 As System.Windows.Forms.Label
    Friend lbl_04 As System.Windows.Forms.Label
    Friend ckb_AutoUpdate As System.Windows.Forms.CheckBox
    Friend lbl_02 As System.Windows.Forms.Label
    Friend btn_UserNote As System.Windows.Forms.Button
End Class
