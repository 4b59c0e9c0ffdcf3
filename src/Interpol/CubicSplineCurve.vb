Namespace Interpol
Public Class CubicSplineCurve

#Region "Interpolation of XY points"

    ''' <summary>
    ''' Resamples the curve as LinearCurve.InterpolXY does, along a natural cubic spline through
    ''' every input point: xOut must be allocated and sets the number of evenly spaced outputs.
    ''' With xIndexed, the spline parameter is x; otherwise it is the arc length. Points that do not
    ''' advance the parameter (repeated points) are skipped, and two points give a straight line.
    ''' </summary>
    Public Sub InterpolXY(ByVal xIndexed As Boolean,
                          ByVal xIn() As Double, ByVal yIn() As Double,
                          ByRef xOut() As Double, ByRef yOut() As Double)

        If xIn Is Nothing OrElse yIn Is Nothing OrElse xIn.Length <> yIn.Length OrElse xIn.Length = 0 Then Exit Sub

        ' Parameter of each kept point, from 0 at the first point; a falling x is read backwards.
        Dim sign As Double = If(xIndexed AndAlso xIn(xIn.Length - 1) < xIn(0), -1, 1)
        Dim t As New List(Of Double) From {0}
        Dim xs As New List(Of Double) From {xIn(0)}
        Dim ys As New List(Of Double) From {yIn(0)}
        For i As Integer = 1 To xIn.Length - 1
            Dim dx As Double = xIn(i) - xs(xs.Count - 1)
            Dim dy As Double = yIn(i) - ys(ys.Count - 1)
            Dim dt As Double = If(xIndexed, sign * dx, Math.Sqrt(dx ^ 2 + dy ^ 2))
            If dt > 0 Then
                t.Add(t(t.Count - 1) + dt)
                xs.Add(xIn(i))
                ys.Add(yIn(i))
            End If
        Next

        Dim n As Integer = xOut.Length
        ReDim xOut(n - 1)
        ReDim yOut(n - 1)
        Dim tIn() As Double = t.ToArray
        Dim xMoments() As Double = SecondDerivatives(tIn, xs.ToArray)
        Dim yMoments() As Double = SecondDerivatives(tIn, ys.ToArray)
        Dim total As Double = tIn(tIn.Length - 1)
        For i As Integer = 0 To n - 1
            ' The last output is the last input point itself.
            Dim target As Double = If(i = n - 1, total, total * i / Math.Max(1, n - 1))
            xOut(i) = Evaluate(tIn, xs, xMoments, target)
            yOut(i) = Evaluate(tIn, ys, yMoments, target)
        Next

    End Sub

    ''' <summary>
    ''' Second derivatives of the natural spline (zero at both ends), by the tridiagonal solve.
    ''' </summary>
    Private Function SecondDerivatives(ByVal t() As Double, ByVal v() As Double) As Double()
        Dim n As Integer = t.Length
        Dim m(n - 1) As Double
        If n < 3 Then Return m
        Dim c(n - 1) As Double
        Dim d(n - 1) As Double
        For i As Integer = 1 To n - 2
            Dim h0 As Double = t(i) - t(i - 1)
            Dim h1 As Double = t(i + 1) - t(i)
            Dim rhs As Double = 6 * ((v(i + 1) - v(i)) / h1 - (v(i) - v(i - 1)) / h0)
            Dim diag As Double = 2 * (h0 + h1) - h0 * c(i - 1)
            c(i) = h1 / diag
            d(i) = (rhs - h0 * d(i - 1)) / diag
        Next
        For i As Integer = n - 2 To 1 Step -1
            m(i) = d(i) - c(i) * m(i + 1)
        Next
        Return m
    End Function

    Private Function Evaluate(ByVal t() As Double, ByVal v As List(Of Double), ByVal m() As Double, ByVal target As Double) As Double
        If t.Length = 1 Then Return v(0)
        Dim j As Integer = 0
        Do While j < t.Length - 2 AndAlso t(j + 1) < target
            j += 1
        Loop
        Dim h As Double = t(j + 1) - t(j)
        Dim a As Double = (t(j + 1) - target) / h
        Dim b As Double = (target - t(j)) / h
        Return a * v(j) + b * v(j + 1) + ((a ^ 3 - a) * m(j) + (b ^ 3 - b) * m(j + 1)) * h ^ 2 / 6
    End Function

#End Region

End Class
End Namespace
