' Stand-in for the CNC tools import library that MyFoil.LoadFoil calls (outside code that can't be
' had): it reads the outline of a foil drawn in a DXF, HPGL (.plt, .prn, .hpgl) or EPS file, as
' the points of the file in their order, with the extents of the drawing.
Imports System.Globalization

Public Module CNCTools

    Public Structure ProfilDATDXF
        Public X As Single
        Public Y As Single
    End Structure

    ''' <summary>
    ''' Non-zero: the reader is there.
    ''' </summary>
    Public Function CNCToolsVersion() As Integer
        Return 1
    End Function

    ''' <summary>
    ''' Reads the outline of the file into Profil (resized to the points, in the file's order), sets
    ''' the extents and returns the point count.
    ''' </summary>
    Public Function CNCToolsRead(ByRef Profil() As ProfilDATDXF, ByVal path As String, ByRef xmin As Single, ByRef xmax As Single,
                                 ByRef ymax As Single, ByRef ymin As Single, ByRef Pname As String) As Integer
        Dim text As String = IO.File.ReadAllText(path)
        Dim pts As List(Of PointF)
        Select Case IO.Path.GetExtension(path).ToLowerInvariant()
            Case ".dxf" : pts = ReadDxf(text)
            Case ".eps" : pts = ReadEps(text)
            Case Else : pts = ReadHpgl(text)
        End Select
        ' A point repeated at once adds nothing to the outline.
        pts = pts.Where(Function(p, i) i = 0 OrElse p <> pts(i - 1)).ToList
        ReDim Profil(Math.Max(0, pts.Count - 1))
        For i As Integer = 0 To pts.Count - 1
            Profil(i).X = pts(i).X
            Profil(i).Y = pts(i).Y
        Next
        If pts.Count > 0 Then
            xmin = pts.Min(Function(p) p.X) : xmax = pts.Max(Function(p) p.X)
            ymin = pts.Min(Function(p) p.Y) : ymax = pts.Max(Function(p) p.Y)
        End If
        Return pts.Count
    End Function

    Private Function Number(ByVal s As String) As Single
        Return Single.Parse(s.Trim, NumberStyles.Float, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The vertices of the longest POLYLINE or LWPOLYLINE; without one, the chain of LINE ends.
    ''' </summary>
    Private Function ReadDxf(ByVal text As String) As List(Of PointF)
        Dim lines() As String = text.Replace(vbCr, "").Split(ControlChars.Lf)
        Dim polylines As New List(Of List(Of PointF))
        Dim linePts As New List(Of PointF)
        Dim entity As String = ""
        Dim x, y, x2 As Single
        For i As Integer = 0 To lines.Length - 2 Step 2
            Dim code As String = lines(i).Trim
            Dim value As String = lines(i + 1).Trim
            Select Case code
                Case "0"
                    entity = value
                    If entity = "POLYLINE" OrElse entity = "LWPOLYLINE" Then polylines.Add(New List(Of PointF))
                Case "10" : x = Number(value)
                Case "20"
                    y = Number(value)
                    If entity = "VERTEX" OrElse entity = "LWPOLYLINE" Then polylines(polylines.Count - 1).Add(New PointF(x, y))
                    If entity = "LINE" AndAlso (linePts.Count = 0 OrElse linePts(linePts.Count - 1) <> New PointF(x, y)) Then linePts.Add(New PointF(x, y))
                Case "11" : x2 = Number(value)
                Case "21" : If entity = "LINE" Then linePts.Add(New PointF(x2, Number(value)))
            End Select
        Next
        If polylines.Count > 0 Then Return polylines.OrderByDescending(Function(p) p.Count).First
        Return linePts
    End Function

    ''' <summary>
    ''' The coordinate pairs of the PU, PD and PA commands.
    ''' </summary>
    Private Function ReadHpgl(ByVal text As String) As List(Of PointF)
        Dim pts As New List(Of PointF)
        For Each command As String In text.Split(";"c)
            command = command.Trim
            If command.Length < 2 Then Continue For
            Dim mnemonic As String = command.Substring(0, 2).ToUpperInvariant()
            If mnemonic <> "PU" AndAlso mnemonic <> "PD" AndAlso mnemonic <> "PA" Then Continue For
            Dim values() As String = command.Substring(2).Split({","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To values.Length - 2 Step 2
                pts.Add(New PointF(Number(values(i)), Number(values(i + 1))))
            Next
        Next
        Return pts
    End Function

    ''' <summary>
    ''' The coordinates of each moveto and lineto.
    ''' </summary>
    Private Function ReadEps(ByVal text As String) As List(Of PointF)
        Dim pts As New List(Of PointF)
        Dim tokens() As String = text.Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 2 To tokens.Length - 1
            If (tokens(i) = "moveto" OrElse tokens(i) = "lineto") AndAlso IsNumeric(tokens(i - 2)) AndAlso IsNumeric(tokens(i - 1)) Then
                pts.Add(New PointF(Number(tokens(i - 2)), Number(tokens(i - 1))))
            End If
        Next
        Return pts
    End Function

End Module
