''' <summary>
''' The computed figures of the front wings (wings 1 and 2).
''' </summary>
Public Class Form02_Wings
    Inherits Form

    Friend ReadOnly txb_Figures As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
                                                     .Font = New Font(FontFamily.GenericMonospace, 9)}

    Public Sub New()
        Name = "Form02_Wings"
        Text = "Wings"
        Size = New Size(420, 320)
        Controls.Add(txb_Figures)
        ' The figures are filled at construction, so the window shows current values as soon as it
        ' opens.
        WingCalc()
    End Sub

    Private Sub Form02_Load(sender As Object, e As EventArgs) Handles Me.Load
        RestoreSizeLoc(Me, init.Form02SizeLoc)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        init.Form02SizeLoc.Location = Location
        init.Form02SizeLoc.Size = Size
        ' Only the in-memory settings change here; they are saved to disk when the main window
        ' closes.
        MyBase.OnFormClosing(e)
    End Sub

    Public Sub WingCalc()
        txb_Figures.Text = WingFigures(1, 2)
    End Sub

    ''' <summary>
    ''' Recalculates the given wings of Planes(1) and lists their area, span, aspect ratio, MAC
    ''' and neutral point.
    ''' </summary>
    Friend Shared Function WingFigures(ByVal ParamArray wings() As Integer) As String
        ' Each wing number passed gives one block, in the order given; for example (1, 2) lists
        ' wing 1, then wing 2. No arguments give an empty string. Form03_Tail calls this with 3
        ' and 4.
        Dim text As New System.Text.StringBuilder
        For Each i As Integer In wings
            With Planes(1).Wings(i)
                ' Calc runs before any figure is read, so the listed values match the current
                ' geometry even if nothing else recalculated the wing.
                .Calc()
                text.AppendLine("Wing " & i)
                text.AppendLine("  Area (dm2)           " & FormatNb(.PanelAreas2(0), 2))
                text.AppendLine("  Span (mm)            " & FormatNb(.ENV_F, 1))
                text.AppendLine("  Aspect ratio         " & FormatNb(.AspectRatio2, 2))
                text.AppendLine("  MAC (mm)             " & FormatNb(.MeanAerodynamicChords2(0), 1))
                ' The neutral point is shown twice: as a position in mm and as a percentage of the
                ' MAC.
                text.AppendLine("  Neutral point (mm)   " & FormatNb(.FocusX2(0), 1) & " (" & FormatNb(.NPpc, 1) & " % MAC)")
            End With
        Next
        Return text.ToString
    End Function
End Class
