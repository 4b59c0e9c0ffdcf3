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
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers each modal window it opens: the window's message (or
    ''' caption) is recorded, then the window is closed.
    ''' </summary>
    Friend Function Answering(ByVal action As Action) As List(Of String)
        Return AnsweringFile(Nothing, action)
    End Function

    ''' <summary>
    ''' As Answering, and a file dialog gets the given file name, then Open or Save.
    ''' </summary>
    Friend Function AnsweringFile(ByVal fileName As String, ByVal action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                    Dim nameBox As ComboBox = GetAllControls(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    Dim accept As Button = GetAllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open" OrElse b.Text = "Save")
                    If f.Modal AndAlso fileName IsNot Nothing AndAlso nameBox IsNot Nothing AndAlso accept IsNot Nothing Then
                        seen.Add(f.Text)
                        nameBox.Text = fileName
                        accept.PerformClick()
                    ElseIf f.Modal Then
                        Dim text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        seen.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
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
        Dim seen As List(Of String) = AnsweringFile(IO.Path.Combine(DirMyPlanes.Replace("\", "/"), "Trainer.xml"),
                                                    Sub() Planes(1) = MyPlane.Load())
        Planes(1).Calc()
    End Sub
End Module
