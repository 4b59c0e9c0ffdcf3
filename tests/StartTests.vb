Imports System.Reflection

''' <summary>
''' The start: the licence notice and the main window.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' IsLoaded runs inside Answering, so the licence message box is closed and its text collected.
    ''' The test also expects saving to stay off.
    ''' </summary>
    <Fact>
    Public Sub StartShowsTheTrialNoticeAndLeavesSavingOff()
        FreshConfig()
        Dim seen As List(Of String) = Answering(Sub() Assert.True(init.IsLoaded()))
        Assert.Contains(seen, Function(s) s.StartsWith("Trial version"))
        Assert.False(ApplicationIU)
    End Sub

    <Fact>
    Public Sub AStoredKeyIsNotAcceptedAndAMissingConfigurationDoesNotLoad()
        FreshConfig()
        ' A key that is only stored, not valid, is expected to bring the licence problem message,
        ' and saving stays off.
        init.UnlockKey = "ANY-KEY"
        Dim seen As List(Of String) = Answering(Sub() Assert.True(init.IsLoaded()))
        Assert.Contains(seen, Function(s) s.StartsWith("Your licence seems to have a problem"))
        Assert.False(ApplicationIU)
        ' The configuration object is held in a local before the global is cleared. IsLoaded is
        ' then called on that object with init set to Nothing and is expected to report false.
        Dim config As MyAppConfig = init
        init = Nothing
        Assert.False(config.IsLoaded())
    End Sub

    <Fact>
    Public Sub TheStartReadsFoilsTheSameOnAFrenchSystem()
        FreshConfig()
        ' The foil file is written while the system culture is still in place, so its contents do
        ' not depend on the French setting set further down.
        Dim dat As String = NacaDat(2, 4, 12)
        Dim system As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim loaded As New MyFoil
        ' started is declared before it is assigned, so the lambda can name itself and remove its
        ' own Idle handler.
        Dim started As EventHandler = Nothing
        ' Once the main window is up, a foil is loaded in it and the program is closed.
        started = Sub()
                      ' Idle can fire before the main window exists, so the handler returns until
                      ' that window is open.
                      Dim main As Form = Application.OpenForms.OfType(Of Form01_Main).FirstOrDefault
                      If main Is Nothing Then Exit Sub
                      ' The handler is removed first, so the foil is loaded and the window closed
                      ' only once even if Idle fires again.
                      RemoveHandler Application.Idle, started
                      loaded.LoadFoil(dat)
                      main.Close()
                  End Sub
        AddHandler Application.Idle, started
        ' fr-FR uses a comma as its decimal separator, so the .dat coordinates must be read the
        ' same way whatever the thread's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
        Try
            ' Main runs the message loop until the Idle handler closes the main window, and
            ' Answering closes the start's message boxes meanwhile.
            Answering(Sub() AppStartup.Main())
        Finally
            RemoveHandler Application.Idle, started
            Threading.Thread.CurrentThread.CurrentCulture = system
            ' The start's error handlers go with it.
            Dim handler As MethodInfo = GetType(AppStartup).GetMethod("OnThreadException", BindingFlags.NonPublic Or BindingFlags.Static)
            ' Delegates built from the same static method compare equal, so these RemoveHandler
            ' calls detach the handlers that Main attached. Otherwise they would stay on the
            ' process-wide events for the tests that follow.
            RemoveHandler Application.ThreadException, CType([Delegate].CreateDelegate(GetType(Threading.ThreadExceptionEventHandler), handler), Threading.ThreadExceptionEventHandler)
            handler = GetType(AppStartup).GetMethod("UnhandledExceptionEventRaised", BindingFlags.NonPublic Or BindingFlags.Static)
            RemoveHandler AppDomain.CurrentDomain.UnhandledException, CType([Delegate].CreateDelegate(GetType(UnhandledExceptionEventHandler), handler), UnhandledExceptionEventHandler)
        End Try
        ' The file has 41 upper lines (i = 0 to 40) and 40 lower lines (i > 0). The loaded foil is
        ' expected to count 80 points and a 12 % thickness within 0.1.
        Assert.Equal(80, loaded.nbPts)
        Assert.InRange(loaded.Ep, 11.9, 12.1)
    End Sub

    <Fact>
    Public Sub TheSettingsStayInTheProgramFolderWhateverTheCurrentFolder()
        FreshConfig()
        Dim here As String = Environment.CurrentDirectory
        Try
            ' The configuration is saved from the temp folder and loaded back from the root
            ' folder. The value can only survive if both use the program folder, not the current
            ' one.
            Environment.CurrentDirectory = IO.Path.GetTempPath()
            init.Altitude = 1234
            init.Save()
            Environment.CurrentDirectory = "/"
            init = New MyAppConfig
            init.Load()
            Assert.Equal(1234, init.Altitude)
        Finally
            Environment.CurrentDirectory = here
            ' The ini file is deleted from DirMyApp. Backslashes are turned into forward slashes
            ' so the path also works on a Unix file system.
            IO.File.Delete(IO.Path.Combine(DirMyApp.Replace("\", "/"), MyAppConfig.GeminiIniFile))
        End Try
    End Sub

    <Fact>
    Public Sub AnErrorIsShownWhenItsLogCannotBeWritten()
        ' A folder where the log should be: the log cannot be opened.
        Dim log As String = IO.Path.Combine(Application.StartupPath, "errorlog.txt")
        IO.File.Delete(log)
        ' A directory with the log's name makes any attempt to open errorlog.txt as a file fail.
        IO.Directory.CreateDirectory(log)
        Dim failure As Exception = Nothing
        ' The exception is thrown and caught, rather than only constructed, so it carries a stack
        ' trace like a real failure.
        Try
            Throw New InvalidOperationException("test")
        Catch ex As Exception
            failure = ex
        End Try
        Try
            Dim handler As MethodInfo = GetType(AppStartup).GetMethod("OnThreadException", BindingFlags.NonPublic Or BindingFlags.Static)
            ' The private static handler is invoked with a Nothing sender. Its error message box
            ' is answered and its text collected.
            Dim seen As List(Of String) = Answering(Sub() handler.Invoke(Nothing, {Nothing, New Threading.ThreadExceptionEventArgs(failure)}))
            Assert.Contains(seen, Function(s) s.StartsWith("An unexpected error occurred"))
        Finally
            ' The directory is removed in Finally so later runs can write the log file.
            IO.Directory.Delete(log)
        End Try
    End Sub

    <Fact>
    Public Sub PlaneCalcRecomputesThePlane()
        FreshConfig()
        Using main As New Form01_Main
            Assert.Equal(0, Planes(1).FrontWingArea)
            With Planes(1).Wings(1)
                .Chords(0) = 200 : .Chords(1) = 200 : .PanelLengths(1) = 800
            End With
            FormUpdate("Form01_Main")
            ' With the main window not yet shown, FormUpdate is expected to leave the plane
            ' uncomputed. After Show, the same call computes it.
            Assert.Equal(0, Planes(1).FrontWingArea)
            main.Show()
            FormUpdate("Form01_Main")
            ' The mirrored wing gives 2 × 200 × 800 / 10000 = 32 dm², compared to 1 decimal.
            Assert.Equal(32, Planes(1).FrontWingArea, 1)
        End Using
    End Sub

    <Fact>
    Public Sub TheMainWindowPaintsThePlaneViews()
        FreshConfig()
        Using main As New Form01_Main
            ' The empty plane's count is the baseline, so only what the new wing and fuselage add
            ' is measured.
            Dim empty As Integer = DarkPixels(main)
            With Planes(1)
                .Wings(1).Chords(0) = 200 : .Wings(1).Chords(1) = 150 : .Wings(1).PanelLengths(1) = 800 : .Wings(1).Xrot(1) = 5
                .Fuselages(1).Type = .Fuselages(1).MyType(1) : .Fuselages(1).Shape = .Fuselages(1).MyShape(2)
                .Fuselages(1).SectionLength = 900 : .Fuselages(1).Length = 80 : .Fuselages(1).Height = 100 : .Fuselages(1).Xpos = -300
            End With
            main.PlaneCalc()
            ' At least 200 more dark samples are required, enough to tell drawn views from noise.
            Assert.True(DarkPixels(main) > empty + 200)
        End Using
    End Sub

    ''' <summary>
    ''' Every second pixel in x and y is sampled from row 40 downward, skipping the top 40 rows.
    ''' Each pixel with brightness under 0.3 is counted as dark.
    ''' </summary>
    Private Function DarkPixels(ByVal f As Form) As Integer
        Using bmp As New Bitmap(f.Width, f.Height)
            f.DrawToBitmap(bmp, New Rectangle(0, 0, f.Width, f.Height))
            Dim count As Integer = 0
            For x As Integer = 0 To bmp.Width - 1 Step 2
                For y As Integer = 40 To bmp.Height - 1 Step 2
                    If bmp.GetPixel(x, y).GetBrightness < 0.3 Then count += 1
                Next
            Next
            Return count
        End Using
    End Function
End Class
