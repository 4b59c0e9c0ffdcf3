Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh configuration as the start makes it, the answering of the modal
''' windows that a job opens, and foils written as .dat files.
''' </summary>
Friend Module TestSupport

    Friend Sub FreshConfig()
        init = New MyAppConfig
        init.SetDefault()
        ApplicationIU = False
        ' Opening a plane leaves the station count of its last wing, the fin's.
        VLMStepL_ = VLMstepList(2)
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers each modal window it opens. A file dialog gets reply
    ''' as its file name, then Open or Save; a window with a text box gets reply, then OK; any other
    ''' window (a message) is closed. The message or caption of each window is returned.
    ''' </summary>
    Friend Function Answering(ByVal action As Action, Optional ByVal reply As String = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim opened As New Dictionary(Of Form, Date)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(w) w.Modal).ToList
                    ' A window is answered once it has been open a moment: Mono's file dialog, clicked
                    ' while it still reads a folder holding a picture, never closes.
                    If Not opened.ContainsKey(f) Then opened(f) = Date.Now
                    If Date.Now - opened(f) < TimeSpan.FromSeconds(0.5) Then Continue For
                    Dim controls As List(Of Control) = GetAllControls(f).ToList
                    Dim nameBox As ComboBox = controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    Dim textBox As TextBox = controls.OfType(Of TextBox).FirstOrDefault(Function(t) Not t.ReadOnly)
                    Dim accept As Button = controls.OfType(Of Button).FirstOrDefault(Function(b) {"Open", "Save", "OK"}.Contains(b.Text))
                    Dim text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    seen.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                    If reply IsNot Nothing AndAlso accept IsNot Nothing AndAlso (nameBox IsNot Nothing OrElse textBox IsNot Nothing) Then
                        If nameBox IsNot Nothing Then nameBox.Text = reply Else textBox.Text = reply
                        accept.PerformClick()
                    Else
                        f.Close()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Clicks the control with the pointer, as a user does (xdotool), then lets the window handle
    ''' the click.
    ''' </summary>
    Friend Sub ClickOn(ByVal c As Control)
        Diagnostics.Process.Start("xdotool", "mousemove --window " & c.Handle.ToInt64 & " 5 5 click 1").WaitForExit()
        Dim clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
        While clock.ElapsedMilliseconds < 300
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' A NACA four-digit foil (m % camber at p tenths, t % thickness) in Selig order, as a .dat
    ''' file without its extension, the way LoadFoil takes it.
    ''' </summary>
    Friend Function NacaDat(ByVal m As Double, ByVal p As Double, ByVal t As Double) As String
        Dim name As String = IO.Path.Combine(IO.Path.GetTempPath(), "naca" & m & p & t)
        Dim lines As New List(Of String) From {"NACA " & m & p & t}
        Dim n As Integer = 40
        Dim up, dn As New List(Of String)
        For i As Integer = 0 To n
            Dim x As Double = (1 - Math.Cos(Math.PI * i / n)) / 2
            Dim yt As Double = t / 100 / 0.2 * (0.2969 * Math.Sqrt(x) - 0.126 * x - 0.3516 * x ^ 2 + 0.2843 * x ^ 3 - 0.1036 * x ^ 4)
            Dim mm As Double = m / 100, pp As Double = p / 10
            Dim yc As Double = If(mm = 0, 0, If(x < pp, mm / pp ^ 2 * (2 * pp * x - x ^ 2), mm / (1 - pp) ^ 2 * (1 - 2 * pp + 2 * pp * x - x ^ 2)))
            up.Insert(0, FormatCoord(CSng(x)) & " " & FormatCoord(CSng(yc + yt)))
            If i > 0 Then dn.Add(FormatCoord(CSng(x)) & " " & FormatCoord(CSng(yc - yt)))
        Next
        lines.AddRange(up)
        lines.AddRange(dn)
        IO.File.WriteAllLines(name & ".dat", lines)
        Return name
    End Function

    ''' <summary>
    ''' A straight wing: one panel of the given half-span and chord, mirrored, flat.
    ''' </summary>
    Friend Function StraightWing(ByVal halfSpan As Single, ByVal chord As Single) As MyWing
        Dim w As New MyWing
        w.Chords(0) = chord
        w.Chords(1) = chord
        w.PanelLengths(1) = halfSpan
        w.Calc()
        Return w
    End Function
End Module

''' <summary>
''' XFoil runs in the program's folder, with the cmd stand-in on PATH.
''' </summary>
Friend Module XfoilPlace
    Friend Sub InProgramFolder()
        Environment.CurrentDirectory = DirMyApp
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(DirMyApp) Then
            Environment.SetEnvironmentVariable("PATH", DirMyApp & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub
End Module

''' <summary>
''' The shipped plane, opened as File > Open plane opens it.
''' </summary>
Friend Module ShippedPlane
    Friend Sub OpenTrainer()
        Answering(Sub() Planes(1) = MyPlane.Load(), TrainerFile)
        Planes(1).Calc()
    End Sub

    Friend ReadOnly Property TrainerFile As String
        Get
            Return IO.Path.Combine(DirMyPlanes.Replace("\", "/"), "Trainer.xml")
        End Get
    End Property
End Module
