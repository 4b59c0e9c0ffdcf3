Namespace Interpol
Public Class LinearCurve

#Region "Interpolation of XY points"

    ''' <summary>
    ''' Resamples the curve to as many evenly spaced points as xOut already holds, so the caller
    ''' must allocate xOut. Both outputs are replaced. With xIndexed, spacing follows x; otherwise
    ''' it follows arc length.
    ''' </summary>
    Public Sub InterpolXY(ByVal xIndexed As Boolean,
                          ByVal xIn() As Double, ByVal yIn() As Double,
                          ByRef xOut() As Double, ByRef yOut() As Double)

        'Description
        'linear interpolation

        If (xIn IsNot Nothing AndAlso yIn IsNot Nothing) AndAlso
            xIn.Length = yIn.Length Then

            Dim arcLength As Object
            Dim yPartDiff As Object, xPartDiff As Object
            ' This is the number of gaps between output points. An xOut of one element makes the
            ' divisor below zero.
            Dim fullLength As Object = xOut.Length - 1
            Dim i As Integer, iMax As Object = xIn.Length - 1
            Dim pointDist As Object = New Double(iMax) {}

            For i = 1 To iMax

                xPartDiff = xIn(i) - xIn(i - 1)
                yPartDiff = yIn(i) - yIn(i - 1)
                arcLength = If(xIndexed, xPartDiff, Math.Sqrt(xPartDiff ^ 2 + yPartDiff ^ 2))
                ' Cumulative distance from the first point, which starts at 0. Example:
                ' (0,0),(3,4),(3,5) give 0, 5, 6 by arc length, or 0, 3, 3 by x.
                pointDist(i) = pointDist(i - 1) + arcLength

            Next

            Dim deltaPerPointDist As Double = pointDist(iMax) / fullLength
            ' Targets run evenly from 0 to the full distance. For example, a distance of 6 with 4
            ' output points gives 0, 2, 4, 6.
            Dim xInterp() As Double = (From id In Enumerable.Range(0, fullLength + 1) Select id * deltaPerPointDist).ToArray
            ' n * (total / n) can round above the total, which no segment reaches, so the last
            ' target is the total itself.
            xInterp(fullLength) = pointDist(iMax)

            'This values must be interpolated
            Interpolate(pointDist, xIn, xInterp, xOut)
            Interpolate(pointDist, yIn, xInterp, yOut)

        End If

    End Sub

    Public Function InterpolY(ByVal xIn() As Double, ByVal yIn() As Double, ByVal X As Double) As Double

        'Description
        ' interpolation

        'Parameters
        'X : a x values
        'xIn and yIn = arrays of x and y values

        'retrieve an approximate y value for a given x
        If (xIn Is Nothing OrElse yIn Is Nothing) OrElse
            xIn.Length <> yIn.Length Then Return Double.NaN

        Dim bIntervalFound As Boolean = False, n As Integer
        ' The first segment that crosses or ends at X is used, so x may rise or fall. An empty xIn
        ' throws here, and an X outside the range returns NaN.
        If xIn(0) > X Then
            For n = 1 To xIn.Length - 1
                If xIn(n) <= X Then
                    bIntervalFound = True
                    Exit For
                End If
            Next
        Else
            For n = 1 To xIn.Length - 1
                If xIn(n) >= X OrElse xIn(0) = X Then
                    bIntervalFound = True
                    Exit For
                End If
            Next
        End If

        If bIntervalFound Then
            InterpolY = yIn(n - 1) + (X - xIn(n - 1)) * (yIn(n) - yIn(n - 1)) / (xIn(n) - xIn(n - 1))
        Else
            Return Double.NaN
        End If

    End Function

    ''' <summary>
    ''' xOrig must be non-decreasing and xInterp increasing, because the search resumes at the last
    ''' matched segment. Targets beyond the last xOrig stay 0, so the last target must not pass it.
    ''' </summary>
    Private Sub Interpolate(ByVal xOrig() As Double,
                            ByVal yOrig() As Double, ByVal xInterp() As Double,
                            ByRef yInterp() As Double)

        'interpolation from x to y (x =pts x position; y = actual curve x/y positions)

        ReDim yInterp(xInterp.Length - 1)

        Dim numerator, denominator, ratio As Object 'dim as object solves a strange bug for via a user-based situation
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

#End Region

#Region "Linear fit and distance"

    Public Function LinearFit(ByVal PtX As Collection, ByVal PtY As Collection, ByRef a As Double, ByRef b As Double) As Double
        'Description
        'For a collection of points
        'Computes linear coefficients of the line z=ax+b fitting the given points in the minimum least square sense.
        'Return s the minimized root sum of squares error.

        Dim err As Double

        Dim m As Double = PtX.Count
        Dim i As Integer
        Dim Sx As Double = 0.0
        Dim St As Double = 0.0
        Dim Stt As Double = 0.0
        Dim Sxt As Double = 0.0

        ' Collection items are 1-based, and PtY must hold at least as many items as PtX.
        For i = 1 To PtX.Count
            Sx += PtX(i)
            St += PtY(i)
            Stt += PtX(i) * PtX(i)
            Sxt += PtX(i) * PtY(i)
        Next i

        'computes the coefficients a and b of the formula z = a * x + b of the
        'line that minimizes the functional 
        'sum((z - a * x + b)^2)
        'where the sum extends over all data respoints.
        a = (Sxt * m - Sx * St) / (Stt * m - Sx * Sx)
        ' Example: (0,1),(1,3),(2,5) give a = 2, b = 1 and an error of 0. With one point, or with
        ' all x equal, both denominators are zero.
        b = (Sxt * Sx - St * Stt) / (Sx * Sx - m * Stt)

        'compute root sum of errors
        err = Math.Sqrt(ErrorSquared(PtX, PtY, a, b))
        LinearFit = err

    End Function

    Public Function ErrorSquared(ByVal PtX As Collection, ByVal PtY As Collection, ByVal m As Double, ByVal b As Double) As Double
        'Description
        'Computes the minimized error to the given data points from the line z=m * x + b.
        Dim i As Integer
        Dim err, sum As Double
        sum = 0

        For i = 1 To PtX.Count
            ' Only the vertical distance is measured.
            err = PtY(i) - (m * PtX(i) + b) 'get yz distance
            sum += err * err 'sommation of square distance
        Next

        ErrorSquared = sum

    End Function

#End Region

End Class
End Namespace
