Namespace Interpol
Public Class StepCurve

#Region "Interpolation of XY points"

    ''' <summary>
    ''' Resamples the same way as LinearCurve.InterpolXY: xOut must be allocated and sets the number
    ''' of output points. x follows the curve linearly, while each y keeps the value of the input
    ''' point that starts its segment.
    ''' </summary>
    Public Sub InterpolXY(ByVal xIndexed As Boolean,
                           ByVal xIn() As Double, ByVal yIn() As Double,
                           ByRef xOut() As Double, ByRef yOut() As Double)
        'for step
        '   x values are interpolated linearly, y values are stepped
        If (xIn IsNot Nothing AndAlso yIn IsNot Nothing) AndAlso
            xIn.Length = yIn.Length Then

            'get arc length
            Dim arcLength As Object
            Dim yPartDiff As Object, xPartDiff As Object
            Dim fullLength As Object = xOut.Length - 1
            Dim i As Integer, iMax As Object = xIn.Length - 1
            Dim pointDist As Object = New Double(iMax) {}

            For i = 1 To iMax

                xPartDiff = xIn(i) - xIn(i - 1)
                yPartDiff = yIn(i) - yIn(i - 1)
                arcLength = If(xIndexed, xPartDiff, Math.Sqrt(xPartDiff ^ 2 + yPartDiff ^ 2))
                pointDist(i) = pointDist(i - 1) + arcLength

            Next

            Dim deltaPerPointDist As Double = pointDist(iMax) / fullLength
            Dim xInterp() As Double = (From id In Enumerable.Range(0, fullLength + 1) Select id * deltaPerPointDist).ToArray
            ' n * (total / n) can round above the total, which no segment reaches, so the last
            ' target is the total itself.
            xInterp(fullLength) = pointDist(iMax)

            'This values must be interpolated
            InterpolateLinear(pointDist, xIn, xInterp, xOut)
            InterpolateStepped(pointDist, yIn, xInterp, yOut)

        End If

    End Sub

    ''' <summary>
    ''' The same rules as LinearCurve.Interpolate apply: targets must be increasing and xOrig
    ''' non-decreasing, and targets beyond the end stay 0.
    ''' </summary>
    Private Sub InterpolateLinear(ByVal xOrig() As Double,
                                  ByVal yOrig() As Double, ByVal xInterp() As Double,
                                  ByRef yInterp() As Double)

        'interpolation from x to y (x =pts x position; y = actual curve x/y positions)

        ReDim yInterp(xInterp.Length - 1)

        Dim numerator, denominator, ratio As Object 'dim as object solves a strange bug for step via a user-based situation
        Dim j As Integer, j0 As Integer

        For i As Integer = 0 To yInterp.Length - 1
            For j = j0 To xOrig.Length - 2
                If xOrig(j + 1) >= xInterp(i) Then
                    denominator = xOrig(j + 1) - xOrig(j)
                    numerator = xInterp(i) - xOrig(j)
                    ' A segment of zero length (a repeated point) gives its first point.
                    ratio = If(denominator = 0, 0, numerator / denominator)
                    yInterp(i) = (1 - ratio) * yOrig(j) + ratio * yOrig(j + 1)
                    j0 = j
                    Exit For
                End If
            Next
        Next

    End Sub

    Private Sub InterpolateStepped(ByVal xOrig() As Double,
                                   ByVal yOrig() As Double, ByVal xInterp() As Double,
                                   ByRef yInterp() As Double)
        'Description
        'We assume that xOrig is an increasing array sequence of abstract integers
        'interpolation from x to y

        ReDim yInterp(xInterp.Length - 1)
        Dim j As Integer, j0 As Integer

        For i As Integer = 0 To yInterp.Length - 1
            For j = j0 To xOrig.Length - 2
                If xOrig(j + 1) >= xInterp(i) Then
                    ' A target lying exactly on an input point takes the value of the preceding
                    ' segment. So when the last segment has non-zero length, the final output
                    ' point gets the y of the point before the last.
                    yInterp(i) = yOrig(j)
                    j0 = j
                    Exit For
                End If
            Next
        Next

    End Sub

#End Region

End Class
End Namespace
