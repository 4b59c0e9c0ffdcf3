Imports System.Reflection

''' <summary>
''' The plane-analysis window on the shipped plane.
''' </summary>
Public Class PlaneAnalysisTests

    Private Shared Function Field(Of T)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).GetValue(form), T)
    End Function

    <Fact>
    Public Sub ATooNarrowEnvelopeIsRefusedWithItsMessage()
        FreshConfig()
        OpenTrainer()
        Using f As New Form10_PlaneAnalysis
            f.Show()
            Field(Of TextBox)(f, "txb_AlphaMax").Text = "-5"
            Dim seen As List(Of String) = Answering(Sub() f.PerfsCalc(True))
            Assert.Single(seen)
        End Using
    End Sub
End Class
