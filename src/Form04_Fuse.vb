''' <summary>
''' The fuselage's computed figures.
''' </summary>
Public Class Form04_Fuse
    Inherits Form

    Friend ReadOnly txb_Figures As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
                                                     .Font = New Font(FontFamily.GenericMonospace, 9)}

    Public Sub New()
        Name = "Form04_Fuse"
        Text = "Fuselage"
        Size = New Size(420, 200)
        Controls.Add(txb_Figures)
        ' The figures are filled at construction, so the window opens with current values.
        FuseCalc()
    End Sub

    Public Sub FuseCalc()
        With Planes(1).Fuselages(1)
            ' Only fuselage 1 is recalculated and shown, and Calc runs before any of its areas or
            ' lengths are read.
            .Calc()
            ' The lines are joined with CR-LF because a multiline TextBox breaks lines only on
            ' that pair.
            txb_Figures.Text = String.Join(vbCrLf, {
                "Surface area (dm2)     " & FormatNb(.SurfaceArea, 2),
                "Wetted area (dm2)      " & FormatNb(.WettedArea, 2),
                "Frontal area (dm2)     " & FormatNb(.FrontalArea, 2),
                "Mean diameter (mm)     " & FormatNb(.MeanDiameter, 1),
                "Aero centre (mm)       " & FormatNb(.TransitionX, 1)})
        End With
    End Sub

    Private Sub Form04_Load(sender As Object, e As EventArgs) Handles Me.Load
        RestoreSizeLoc(Me, init.Form04SizeLoc)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        init.Form04SizeLoc.Location = Location
        init.Form04SizeLoc.Size = Size
        ' Only the in-memory settings change here; they are written when the main window closes.
        MyBase.OnFormClosing(e)
    End Sub
End Class
