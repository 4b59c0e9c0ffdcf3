Imports System.Globalization
Imports System.Reflection
Imports System.Text

''' <summary>
''' Shared helpers of every part: language, licence notice, form layout, arrays, numbers, input
''' boxes, DXF writing and GDI+ markers.
''' </summary>
Public Module Common

    ''' <summary>
    ''' Index of the txt_ arrays: 0 English, 1 French.
    ''' </summary>
    Public LangIndex As Integer = 0
    ''' <summary>
    ''' The position of a code in this array is the index into every txt_ array, so the order here
    ''' must match theirs; GetLang searches it.
    ''' </summary>
    Public Langs() As String = {"en", "fr"}

    ''' <summary>
    ''' No range check is made, so callers must pass an index that every txt_ array has.
    ''' </summary>
    Public Sub SetLang(ByVal i As Integer)
        LangIndex = i
    End Sub

    ''' <summary>
    ''' An unknown language code gives English.
    ''' </summary>
    Public Sub GetLang(ByVal code As String)
        ' Array.IndexOf gives -1 for a code that is not listed, and Math.Max lifts that to 0. For
        ' example "de" gives 0 and "fr" gives 1. The match is exact and case-sensitive.
        LangIndex = Math.Max(0, Array.IndexOf(Langs, code))
    End Sub

    ''' <summary>
    ''' Licence check. This build verifies no key, so it only tells the user: no stored key is a
    ''' trial, a stored key is one it cannot accept. ApplicationIU is left as it is.
    ''' </summary>
    Public Sub checkDS()
        ' The configuration must be loaded before this is called, or the call fails before any
        ' message is shown.
        If init Is Nothing Then Throw New InvalidOperationException("No configuration")
        ' A Nothing key and an empty key both count as no key.
        If String.IsNullOrEmpty(init.UnlockKey) Then
            MsgBox(txt_NoLicence(LangIndex), MsgBoxStyle.Information, ApplicationTitle)
        Else
            MsgBox(txt_WrongLicence(LangIndex), MsgBoxStyle.Exclamation, ApplicationTitle)
        End If
    End Sub

    ''' <summary>
    ''' Paints a group box drawn over other controls: its frame and its caption.
    ''' </summary>
    Public Sub grb_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        ' The sender must be a GroupBox, since CType throws for any other control.
        Dim box As GroupBox = CType(sender, GroupBox)
        Dim textSize As SizeF = e.Graphics.MeasureString(box.Text, box.Font)
        ' The frame begins half the caption height down, so the caption sits across its top edge.
        ' A caption 16 pixels high puts the frame top at 8.
        Dim top As Integer = CInt(textSize.Height / 2)
        ' Clearing to the back colour first removes whatever was already drawn on the box's
        ' surface, so only this frame and caption remain.
        e.Graphics.Clear(box.BackColor)
        e.Graphics.DrawRectangle(Pens.DarkGray, 0, top, box.Width - 1, box.Height - top - 1)
        Using back As New SolidBrush(box.BackColor), fore As New SolidBrush(box.ForeColor)
            ' Filling the caption's rectangle with the back colour hides the frame line behind the
            ' text, which starts 6 pixels from the left.
            e.Graphics.FillRectangle(back, 6, 0, textSize.Width, textSize.Height)
            e.Graphics.DrawString(box.Text, box.Font, fore, 6, 0)
        End Using
    End Sub

    ''' <summary>
    ''' The walk is depth-first and pre-order: each control is followed by all of its descendants
    ''' before its next sibling. The parent itself is not included, and each call builds a new list.
    ''' </summary>
    Public Function GetAllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In parent.Controls
            all.Add(c)
            all.AddRange(GetAllControls(c))
        Next
        Return all
    End Function

    ''' <summary>
    ''' Clears the state that makes a control paint a red cross after an exception in its paint,
    ''' where the runtime keeps one.
    ''' </summary>
    Public Sub ResetExceptionState(ByVal c As Control)
        ' SetState is not public on Control, so it is found by reflection with its exact (Integer,
        ' Boolean) signature.
        Dim setState As MethodInfo = GetType(Control).GetMethod("SetState", BindingFlags.NonPublic Or BindingFlags.Instance,
                                                               Nothing, {GetType(Integer), GetType(Boolean)}, Nothing)
        ' When the runtime has no such method, the call does nothing.
        If setState IsNot Nothing Then setState.Invoke(c, New Object() {&H400000, False})
    End Sub

    ''' <summary>
    ''' Puts a window back at its saved size and place when the configuration keeps them and the
    ''' saved size is more than half the window's own.
    ''' </summary>
    Public Sub RestoreSizeLoc(ByVal f As Form, ByVal saved As FormSizeLoc)
        ' For example, an 800x600 form restores a saved 500x350 size, but not a saved 300x350
        ' size, since 300 is not more than 400. init must be loaded before this is called.
        If init.SaveFormsPos AndAlso saved.Size.Width > f.Width / 2 AndAlso saved.Size.Height > f.Height / 2 Then
            ' Without Manual, the form's start position setting would replace the Location when
            ' the form is shown.
            f.StartPosition = FormStartPosition.Manual
            f.Location = saved.Location
            f.Size = saved.Size
        End If
    End Sub

    Public Sub Wait(ByVal seconds As Double)
        ' This blocks the calling thread; on the UI thread the window does not repaint meanwhile.
        ' Seconds become milliseconds, so 0.25 gives 250.
        Threading.Thread.Sleep(CInt(seconds * 1000))
    End Sub

    Public Sub DoEvents()
        ' Pending window messages are processed here, so event handlers can run again in the
        ' middle of the caller's loop.
        Application.DoEvents()
    End Sub

    '================================= Arrays ====================================

    Public Sub Add(Of T)(ByRef arr() As T, ByVal item As T)
        ' The item is inserted at the current length, and a Nothing array counts as empty, so Add
        ' on Nothing gives a one-element array.
        InsertAt(arr, If(arr Is Nothing, 0, arr.Length), item)
    End Sub

    ''' <summary>
    ''' Each call copies the array into a list and back, so the caller's variable receives a new
    ''' array, at a cost that grows with its length. index must be from 0 to the length, or
    ''' List.Insert throws.
    ''' </summary>
    Public Sub InsertAt(Of T)(ByRef arr() As T, ByVal index As Integer, ByVal item As T)
        Dim items As New List(Of T)
        If arr IsNot Nothing Then items.AddRange(arr)
        items.Insert(index, item)
        arr = items.ToArray()
    End Sub

    Public Sub RemoveAt(Of T)(ByRef arr() As T, ByVal index As Integer)
        ' Unlike InsertAt, arr must not be Nothing, because the List constructor rejects it. index
        ' must be below the length.
        Dim items As New List(Of T)(arr)
        items.RemoveAt(index)
        arr = items.ToArray()
    End Sub

    '================================= Numbers ===================================

    Public Function FormatNb(ByVal value As Double, ByVal decimals As Integer) As String
        ' The "F" format always uses '.' whatever the user's locale, so FormatNb(3.14159, 2) gives
        ' "3.14". decimals must not be negative.
        Return value.ToString("F" & decimals, CultureInfo.InvariantCulture)
    End Function

    Public Function RoundToSignificantDigits(ByVal d As Double, ByVal digits As Integer) As Double
        ' Zero, NaN and infinities are returned unchanged, because Log10 of them would give minus
        ' infinity or NaN.
        If d = 0 OrElse Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return d
        ' scale is the power of ten just above |d|, so d / scale lies in [0.1, 1) and rounding it
        ' keeps the wanted number of digits. For example, 1234.5 with 2 digits gives a floor of 3
        ' and a scale of 10^4; 0.12345 rounds to 0.12, and times 10^4 gives 1200. Math.Round
        ' accepts digits only from 0 to 15.
        Dim scale As Double = 10 ^ (Math.Floor(Math.Log10(Math.Abs(d))) + 1)
        Return scale * Math.Round(d / scale, digits)
    End Function

    Public Function NumberOfDecimalPlaces(ByVal d As Double) As Integer
        If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return 0
        ' "R" gives a string that parses back to the same value. That string may carry an
        ' exponent, whose value is subtracted from the mantissa's decimal count. For example,
        ' 1.5E-07 has 1 decimal and exponent -7, which gives 8; 0.125 gives 3.
        Dim s As String = d.ToString("R", CultureInfo.InvariantCulture)
        Dim exponent As Integer = 0
        Dim ePos As Integer = s.IndexOf("E"c)
        If ePos >= 0 Then
            exponent = CInt(s.Substring(ePos + 1))
            s = s.Substring(0, ePos)
        End If
        Dim dot As Integer = s.IndexOf("."c)
        ' Large values with a positive exponent would come out negative, so they are clamped to 0.
        ' For example, 1E+20 gives 0 - 20, which becomes 0.
        Return Math.Max(0, If(dot < 0, 0, s.Length - dot - 1) - exponent)
    End Function

    ''' <summary>
    ''' Decimal place of the first significant digit: 0.05 gives 2, 0.2 gives 1, 25 gives 0.
    ''' </summary>
    Public Function FirstSignificantDecimalPlace(ByVal d As Double) As Integer
        If d = 0 OrElse Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return 0
        ' For 0.05, Log10 is about -1.301 and the floor is -2, which gives 2. For 25 the floor is
        ' 1, which gives 0. The tiny nudge keeps exact powers such as 0.001 at 3 when Log10
        ' returns slightly below -3.
        Return Math.Max(0, -CInt(Math.Floor(Math.Log10(Math.Abs(d)) + 0.000000001)))
    End Function

    '============================== Input boxes ==================================

    ''' <summary>
    ''' Signed decimals: digits, '.', '-' and backspace.
    ''' </summary>
    Public Sub KeyPressed_N01_Handler(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Setting Handled suppresses the key. Only single characters are checked, so a text such
        ' as "1.2-3" can still be typed, and readers of the box must parse it themselves.
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "."c OrElse e.KeyChar = "-"c OrElse e.KeyChar = ChrW(8))
    End Sub

    ''' <summary>
    ''' Positive integers: digits and backspace.
    ''' </summary>
    Public Sub KeyPressed_N1P_Handler(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = ChrW(8))
    End Sub

    ''' <summary>
    ''' Positive decimals: digits, '.' and backspace.
    ''' </summary>
    Public Sub KeyPressed_N01P_Handler(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "."c OrElse e.KeyChar = ChrW(8))
    End Sub

    Private Sub WheelStep(ByVal box As Control, ByVal delta As Integer, ByVal stepValue As Double, ByVal positive As Boolean)
        ' Val reads the leading number with '.' and gives 0 for text that is not numeric. Only the
        ' sign of delta is used, so each wheel event moves exactly one step. Rounding to one
        ' decimal drops binary error, so 0.7 + 0.1 gives 0.8 instead of 0.7999999999999999.
        Dim value As Double = Math.Round(Val(box.Text) + Math.Sign(delta) * stepValue, 1)
        ' For the positive variants, going down from "0" by 1 gives -1, which is clamped back to
        ' 0.
        If positive Then value = Math.Max(0, value)
        ' Writing with the invariant culture keeps '.' as the separator, which Val and the key
        ' filters expect.
        box.Text = value.ToString(CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' The three wheel handlers differ only in step size and clamping: this one steps by 1 and may
    ''' go below zero.
    ''' </summary>
    Public Sub MouseWheel_1_Handler(ByVal sender As Object, ByVal e As MouseEventArgs)
        WheelStep(CType(sender, Control), e.Delta, 1, False)
    End Sub

    Public Sub MouseWheel_1P_Handler(ByVal sender As Object, ByVal e As MouseEventArgs)
        WheelStep(CType(sender, Control), e.Delta, 1, True)
    End Sub

    ''' <summary>
    ''' This handler steps by 0.1 and never goes below zero. Because of the rounding in WheelStep, a
    ''' value with more than one decimal is cut to one decimal on the first step.
    ''' </summary>
    Public Sub MouseWheel_01P_Handler(ByVal sender As Object, ByVal e As MouseEventArgs)
        WheelStep(CType(sender, Control), e.Delta, 0.1, True)
    End Sub

    '================================== Types ====================================

    Public Structure Point2Ddbl
        Public X As Double
        Public Y As Double
        ''' <summary>
        ''' Marked: the point was edited by hand.
        ''' </summary>
        Public m As Boolean
        ''' <summary>
        ''' VB names are not case-sensitive, so the parameters hide the fields, and Me. is what
        ''' assigns the fields.
        ''' </summary>
        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal m As Boolean)
            Me.X = x
            Me.Y = y
            Me.m = m
        End Sub
    End Structure

    Public Structure Point3D
        Public X As Double
        Public Y As Double
        Public Z As Double
    End Structure

    '=================================== DXF =====================================
    ' Plain ASCII DXF: group code and value on two lines, numbers with '.' decimals.

    Private Sub DxfPair(ByVal sb As StringBuilder, ByVal code As Integer, ByVal value As Object)
        sb.AppendLine(code.ToString(CultureInfo.InvariantCulture))
        ' Strings are written as they are. Any other value goes through CDbl, so a colour of 7
        ' gives "7" and 1/3 gives "0.333333" (at most six decimals, with no trailing zeros). A
        ' value that is neither a string nor a number makes CDbl throw.
        If TypeOf value Is String Then
            sb.AppendLine(CStr(value))
        Else
            sb.AppendLine(CDbl(value).ToString("0.######", CultureInfo.InvariantCulture))
        End If
    End Sub

    Private Sub DxfEntity(ByVal sb As StringBuilder, ByVal kind As String, ByVal colour As Integer, ByVal ltype As String)
        DxfPair(sb, 0, kind)
        ' Every entity goes on layer "0". A linetype is written only when one is given, so an
        ' empty ltype leaves the entity with its default linetype.
        DxfPair(sb, 8, "0")
        If ltype <> "" Then DxfPair(sb, 6, ltype)
        DxfPair(sb, 62, colour)
    End Sub

    Private Sub DxfLineType(ByVal sb As StringBuilder, ByVal name As String, ByVal description As String, ByVal dashes() As Double)
        DxfPair(sb, 0, "LTYPE")
        DxfPair(sb, 2, name)
        DxfPair(sb, 70, 0)
        DxfPair(sb, 3, description)
        DxfPair(sb, 72, 65)
        DxfPair(sb, 73, dashes.Length)
        ' Group 40 is the total pattern length, the sum of the absolute dash lengths: {25.4,
        ' -6.35, 0, -6.35} gives 38.1. Negative entries are gaps and 0 is a dot. CONTINUOUS has no
        ' dashes, so it writes 0 and 0.
        DxfPair(sb, 40, dashes.Sum(Function(d) Math.Abs(d)))
        For Each d As Double In dashes
            DxfPair(sb, 49, d)
        Next
    End Sub

    ''' <summary>
    ''' Calls must come in this order: DxfInit, then the entity writers, then DxfEnd. DxfInit leaves
    ''' the ENTITIES section open, and DxfEnd closes it.
    ''' </summary>
    Public Sub DxfInit(ByVal sb As StringBuilder)
        DxfPair(sb, 0, "SECTION")
        DxfPair(sb, 2, "HEADER")
        DxfPair(sb, 9, "$ACADVER")
        DxfPair(sb, 1, "AC1009")
        DxfPair(sb, 0, "ENDSEC")
        DxfPair(sb, 0, "SECTION")
        DxfPair(sb, 2, "TABLES")
        DxfPair(sb, 0, "TABLE")
        DxfPair(sb, 2, "LTYPE")
        ' Group 70 gives the number of entries in the table, and it matches the two LTYPE entries
        ' below. It must change if an entry is added.
        DxfPair(sb, 70, 2)
        DxfLineType(sb, "CONTINUOUS", "Solid line", {})
        DxfLineType(sb, "DASHDOTX2", "Dash dot (2x) ____ . ____ .", {25.4, -6.35, 0, -6.35})
        DxfPair(sb, 0, "ENDTAB")
        DxfPair(sb, 0, "ENDSEC")
        DxfPair(sb, 0, "SECTION")
        DxfPair(sb, 2, "ENTITIES")
    End Sub

    Public Sub DxfEnd(ByVal sb As StringBuilder)
        DxfPair(sb, 0, "ENDSEC")
        DxfPair(sb, 0, "EOF")
    End Sub

    Public Sub DxfLine(ByVal sb As StringBuilder, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double,
                       ByVal colour As Integer, ByVal ltype As String)
        DxfEntity(sb, "LINE", colour, ltype)
        DxfPair(sb, 10, x1)
        DxfPair(sb, 20, y1)
        DxfPair(sb, 30, 0)
        DxfPair(sb, 11, x2)
        DxfPair(sb, 21, y2)
        DxfPair(sb, 31, 0)
    End Sub

    ''' <summary>
    ''' Each point is scaled, rotated by rotDeg about the origin, then moved to (x0, y0, z0).
    ''' </summary>
    Public Sub DxfPolyline(ByVal sb As StringBuilder, ByVal x0 As Double, ByVal y0 As Double, ByVal z0 As Double, ByVal scale As Double,
                           ByVal rotDeg As Double, ByVal pts() As Point2Ddbl, ByVal colour As Integer, ByVal ltype As String)
        ' The standard rotation turns points counterclockwise. For example, (1, 0) with scale 2,
        ' rotation 90 and origin (10, 5) ends at (10, 7). Cosine noise near zero disappears at six
        ' decimals.
        Dim c As Double = Math.Cos(rotDeg * Math.PI / 180)
        Dim s As Double = Math.Sin(rotDeg * Math.PI / 180)
        DxfEntity(sb, "POLYLINE", colour, ltype)
        ' Group 66 says that vertices follow. The polyline's own point is zero because every
        ' vertex carries its final position. Group 70 set to 0 makes an open polyline, so a closed
        ' shape must repeat its first point in pts.
        DxfPair(sb, 66, 1)
        DxfPair(sb, 10, 0)
        DxfPair(sb, 20, 0)
        DxfPair(sb, 30, z0)
        DxfPair(sb, 70, 0)
        For Each p As Point2Ddbl In pts
            DxfPair(sb, 0, "VERTEX")
            DxfPair(sb, 8, "0")
            DxfPair(sb, 10, x0 + scale * (p.X * c - p.Y * s))
            DxfPair(sb, 20, y0 + scale * (p.X * s + p.Y * c))
            DxfPair(sb, 30, z0)
        Next
        ' SEQEND ends the vertex list and must also carry a layer.
        DxfPair(sb, 0, "SEQEND")
        DxfPair(sb, 8, "0")
    End Sub

    Public Sub DxfText(ByVal sb As StringBuilder, ByVal x As Double, ByVal y As Double, ByVal height As Double, ByVal rotDeg As Double,
                       ByVal colour As Integer, ByVal text As String)
        ' Text takes no linetype. Group 50 is its rotation in degrees.
        DxfEntity(sb, "TEXT", colour, "")
        DxfPair(sb, 10, x)
        DxfPair(sb, 20, y)
        DxfPair(sb, 30, 0)
        DxfPair(sb, 40, height)
        DxfPair(sb, 1, text)
        DxfPair(sb, 50, rotDeg)
    End Sub

    Private Sub DxfArc(ByVal sb As StringBuilder, ByVal xc As Double, ByVal yc As Double, ByVal r As Double, ByVal startDeg As Double,
                       ByVal endDeg As Double, ByVal colour As Integer, ByVal ltype As String)
        DxfEntity(sb, "ARC", colour, ltype)
        DxfPair(sb, 10, xc)
        DxfPair(sb, 20, yc)
        DxfPair(sb, 30, 0)
        DxfPair(sb, 40, r)
        DxfPair(sb, 50, startDeg)
        DxfPair(sb, 51, endDeg)
    End Sub

    Public Sub DxfRoundedRectangleCentered(ByVal sb As StringBuilder, ByVal xc As Double, ByVal yc As Double, ByVal w As Double, ByVal h As Double,
                                           ByVal r As Double, ByVal colour As Integer, ByVal ltype As String)
        ' Each side is shortened by r at both ends, and the corners are quarter arcs, which DXF
        ' draws counterclockwise from the start angle to the end angle. For example, with xc 0, w
        ' 10 and r 2, the bottom line runs from -3 to 3 and the bottom-right arc is centred at (3,
        ' y1 + 2). r must not exceed half the shorter side.
        Dim x1 As Double = xc - w / 2, x2 As Double = xc + w / 2
        Dim y1 As Double = yc - h / 2, y2 As Double = yc + h / 2
        DxfLine(sb, x1 + r, y1, x2 - r, y1, colour, ltype)
        DxfLine(sb, x2, y1 + r, x2, y2 - r, colour, ltype)
        DxfLine(sb, x2 - r, y2, x1 + r, y2, colour, ltype)
        DxfLine(sb, x1, y2 - r, x1, y1 + r, colour, ltype)
        DxfArc(sb, x2 - r, y1 + r, r, 270, 360, colour, ltype)
        DxfArc(sb, x2 - r, y2 - r, r, 0, 90, colour, ltype)
        DxfArc(sb, x1 + r, y2 - r, r, 90, 180, colour, ltype)
        DxfArc(sb, x1 + r, y1 + r, r, 180, 270, colour, ltype)
    End Sub

    '================================== GDI+ =====================================

    ''' <summary>
    ''' Neutral-point marker: a circle of radius r with two opposite quarters filled.
    ''' </summary>
    Public Sub DrawNP(ByVal g As Graphics, ByVal pt As Point, ByVal r As Single, ByVal p As Pen, ByVal b As Brush)
        ' GDI+ angles run clockwise because y points down, so 0 to 90 fills the lower-right
        ' quarter and 180 to 270 fills the upper-left. The outline is drawn last so it lies over
        ' the fills.
        g.FillPie(b, pt.X - r, pt.Y - r, 2 * r, 2 * r, 0, 90)
        g.FillPie(b, pt.X - r, pt.Y - r, 2 * r, 2 * r, 180, 90)
        g.DrawEllipse(p, pt.X - r, pt.Y - r, 2 * r, 2 * r)
    End Sub

    Public Sub DrawRoundedRectangleCentered(ByVal g As Graphics, ByVal centre As Point, ByVal w As Integer, ByVal h As Integer,
                                            ByVal r As Integer, ByVal p As Pen)
        ' Integer division rounds down, so a width of 11 puts x at centre.X - 5.
        Dim x As Integer = centre.X - w \ 2, y As Integer = centre.Y - h \ 2
        ' d is the corner diameter: 2r, limited by the shorter side and kept at 1 or more. For
        ' example, w 40, h 20 and r 15 give d 20, so the short ends become half circles.
        Dim d As Integer = Math.Max(1, Math.Min(2 * r, Math.Min(w, h)))
        Using path As New Drawing2D.GraphicsPath
            ' The arcs go clockwise from the top-left corner. The path joins each arc to the next
            ' with a straight line, and CloseFigure adds the last side.
            path.AddArc(x, y, d, d, 180, 90)
            path.AddArc(x + w - d, y, d, d, 270, 90)
            path.AddArc(x + w - d, y + h - d, d, d, 0, 90)
            path.AddArc(x, y + h - d, d, d, 90, 90)
            path.CloseFigure()
            g.DrawPath(p, path)
        End Using
    End Sub

End Module

''' <summary>
''' Keeps each control's bounds relative to the form size recorded by FindAllControls, and scales
''' them in proportion when the form is resized.
''' </summary>
Public Class FormResizer
    ''' <summary>
    ''' These are the bounds recorded at the last FindAllControls, keyed by the control itself.
    ''' </summary>
    Private ReadOnly bounds As New Dictionary(Of Control, Rectangle)
    Private formSize As Size

    ''' <summary>
    ''' This must run while the form is at its design layout and before any resize. Calling it again
    ''' takes a new baseline. A control added afterwards is not scaled until this is called again.
    ''' </summary>
    Public Sub FindAllControls(ByVal form As Control)
        formSize = form.Size
        bounds.Clear()
        For Each c As Control In GetAllControls(form)
            bounds(c) = c.Bounds
        Next
    End Sub

    Public Sub ResizeAllControls(ByVal form As Control, ByVal width As Integer, ByVal height As Integer)
        ' Before FindAllControls the size is empty, so nothing is scaled; this also avoids
        ' dividing by a zero size.
        If formSize.Width = 0 OrElse formSize.Height = 0 Then Exit Sub
        ' The factors are taken from the recorded baseline, not the last size, so rounding does
        ' not build up over repeated resizes. For example, 400 to 600 gives 1.5, so x 10 becomes
        ' 15 and width 101 becomes 152.
        Dim kx As Double = width / formSize.Width
        Dim ky As Double = height / formSize.Height
        For Each pair As KeyValuePair(Of Control, Rectangle) In bounds
            Dim r As Rectangle = pair.Value
            ' Only the bounds change; fonts keep their size. Nested controls are scaled within
            ' their parents, which are scaled too, so the proportions hold.
            pair.Key.Bounds = New Rectangle(CInt(r.X * kx), CInt(r.Y * ky), CInt(r.Width * kx), CInt(r.Height * ky))
        Next
    End Sub
End Class
