Namespace Interpol
Public Class BezierCurve

#Region "Interpolation of XY points"

    ''' <summary>
    ''' Samples the Bezier curve whose control polygon is (xIn, yIn) at xOut.Length values of t
    ''' evenly spaced from 0 to 1, so the outputs start on the first control point and end on the
    ''' last. xIndexed is kept for the common InterpolXY signature; t does not depend on it.
    ''' </summary>
    Public Sub InterpolXY(ByVal xIndexed As Boolean,
                          ByVal xIn() As Double, ByVal yIn() As Double,
                          ByRef xOut() As Double, ByRef yOut() As Double)

        If xIn Is Nothing OrElse yIn Is Nothing OrElse xIn.Length <> yIn.Length OrElse xIn.Length = 0 Then Exit Sub

        Dim n As Integer = xOut.Length
        ReDim xOut(n - 1)
        ReDim yOut(n - 1)
        For i As Integer = 0 To n - 1
            Dim t As Double = i / Math.Max(1, n - 1)
            ' De Casteljau: repeated linear blends of the control polygon.
            Dim px() As Double = CType(xIn.Clone, Double())
            Dim py() As Double = CType(yIn.Clone, Double())
            For level As Integer = px.Length - 1 To 1 Step -1
                For k As Integer = 0 To level - 1
                    px(k) = (1 - t) * px(k) + t * px(k + 1)
                    py(k) = (1 - t) * py(k) + t * py(k + 1)
                Next
            Next
            xOut(i) = px(0)
            yOut(i) = py(0)
        Next

    End Sub

#End Region

End Class
End Namespace
