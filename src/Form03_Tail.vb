''' <summary>
''' The computed figures of the tail and the fin (wings 3 and 4).
''' </summary>
Public Class Form03_Tail
    Inherits Form

    Friend ReadOnly txb_Figures As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
                                                     .Font = New Font(FontFamily.GenericMonospace, 9)}

    Public Sub New()
        Name = "Form03_Tail"
        Text = "Tail"
        Size = New Size(420, 320)
        Controls.Add(txb_Figures)
        ' The figures are filled at construction, as in the wings window.
        TailCalc()
    End Sub

    Private Sub Form03_Load(sender As Object, e As EventArgs) Handles Me.Load
        RestoreSizeLoc(Me, init.Form03SizeLoc)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        init.Form03SizeLoc.Location = Location
        init.Form03SizeLoc.Size = Size
        MyBase.OnFormClosing(e)
    End Sub

    Public Sub TailCalc()
        ' Reusing WingFigures recalculates wings 3 and 4 and gives them the same layout as the
        ' front wings.
        txb_Figures.Text = Form02_Wings.WingFigures(3, 4)
    End Sub
End Class
