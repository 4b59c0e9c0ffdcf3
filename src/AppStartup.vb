Module AppStartup
    ''' <summary>
    ''' Reads Update flags and pass updates to related forms
    ''' </summary>
    Public Sub FormUpdate(ByVal FormName As String)
        ' Forms that need Invoke belong to another thread and are skipped, so their calculations
        ' are not refreshed by this call.
        For Each FrmObj As Form In Application.OpenForms
            If FrmObj.InvokeRequired = False Then
                If FrmObj.Name = FormName Then
                    If FrmObj.Name = "Form01_Main" Then
                        ' The cast relies on the form's Name matching its class; a form of another
                        ' type given that name makes the cast throw.
                        Dim F As Form01_Main = FrmObj
                        F.PlaneCalc()
                    End If
                    If FrmObj.Name = "Form02_Wings" Then
                        Dim F As Form02_Wings = FrmObj
                        F.WingCalc()
                    End If
                    If FrmObj.Name = "Form03_Tail" Then
                        Dim F As Form03_Tail = FrmObj
                        F.TailCalc()
                    End If
                    If FrmObj.Name = "Form04_Fuse" Then
                        Dim F As Form04_Fuse = FrmObj
                        F.FuseCalc()
                    End If
                    If FrmObj.Name = "Form07_VLM" Then
                        Dim F As Form07_VLM = FrmObj
                        F.UpdatePlot()
                    End If
                    If FrmObj.Name = "Form10_PlaneAnalysis" Then
                        Dim F As Form10_PlaneAnalysis = FrmObj
                        ' These three run in this order on each refresh of the analysis form.
                        F.CalcWingLoad("")
                        F.CalcStaticMargin()
                        F.PerfsCalc(False)
                    End If
                End If
            End If
        Next
    End Sub

    ' Windows Application Check
    Private Function AppIsAlreadyRunning() As Boolean
        Dim tmp As Integer
        Dim CurrentProcess As Process = Process.GetCurrentProcess()

        ' Affect process ProcessName 
        Dim ProcessName As String = CurrentProcess.ProcessName

        ' get other process with the same processname
        Dim AllProcesses() As Process = Process.GetProcessesByName(ProcessName)

        ' Treat only if more than one instance of current program
        If (AllProcesses.Length = 1) Then
            Return False
        Else
            ' Compare StartTime from current process to the other process
            For tmp = 0 To AllProcesses.Length - 1
                ' ICI ON COMPARE L'HEURE DE DEMARRAGE
                ' Selon qu'on veux savoir si c'est le premier demarrage ou le dernier
                ' utiliser < ou > pour l'algorithme de recherche
                If AllProcesses(tmp).StartTime < CurrentProcess.StartTime Then
                    Return True ' exit
                End If
            Next

        End If
        Return False
    End Function

    Private Sub OnThreadException(sender As Object, e As System.Threading.ThreadExceptionEventArgs)

        ' Only Abort exits; Retry and Ignore both return and let the program carry on.
        Dim result As DialogResult = ShowThreadExceptionDialog(e.Exception)

        ' Exits the program when the user clicks Abort.
        If (result = DialogResult.Abort) Then
            Application.Exit()
        End If
    End Sub


    ' Handle the unhandled exceptions by showing a dialog box, and asking the user whether or 
    ' not they wish to abort execution.
    ' NOTE: This exception cannot be kept from terminating the application - it can only 
    ' log the event, and inform the user about it. 
    Private Sub UnhandledExceptionEventRaised(sender As Object, e As UnhandledExceptionEventArgs)
        Dim ex As Exception = e.ExceptionObject
        Dim result As DialogResult = ShowThreadExceptionDialog(ex)

        ' Exits the program when the user clicks Abort.
        If (result = DialogResult.Abort) Then
            Application.Exit()
        End If
    End Sub


    ' Creates the error message, logs it and displays a notice.
    Private Function ShowThreadExceptionDialog(e As Exception) As DialogResult
        Dim errorMsg As String = String.Format("Exception Type : {0}", e.[GetType]().Name) & vbLf
        errorMsg &= "Stack Trace :" & vbLf & e.StackTrace.ToString()

        ' Log exception to a file on disk. A log that cannot be written (a read-only program
        ' folder) must not hide the error: the notice still shows.
        Try
            Using logWriter As New System.IO.StreamWriter(Application.StartupPath & "\errorlog.txt", True)
                logWriter.Write("Date/Time: " & DateTime.Now.ToString() & vbCrLf)
                logWriter.Write(errorMsg & vbCrLf)
                logWriter.Write("================================================" & vbCrLf)
            End Using
        Catch
        End Try

        errorMsg = "An unexpected error occurred :(" & vbLf & vbLf
        errorMsg &= "Please contact Fabrikam Flight Labs team" & vbLf
        errorMsg &= " with the contents of the file ''errorlog.txt''"

        Return MessageBox.Show(errorMsg, "Application Error", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Stop)
    End Function

    ''' <summary>
    ''' The main entry point for the application.
    ''' </summary>
    <STAThread()>
    Friend Sub Main()

        'Exception declarations
        AddHandler Application.ThreadException, AddressOf OnThreadException
        ' The first handler covers exceptions in the Windows Forms message loop; this one covers
        ' the rest.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionEventRaised

        ' Chargement et test de la configuration
        init = New AeroPlaneModule.MyAppConfig()
        init.Load()
        If Not init.IsLoaded() Then
            ' Startup goes on after this notice with whatever values the configuration object
            ' holds.
            MsgBox("Unable to load configuration file")
        End If

        ' Loading language and attachment to 'en'
        If init.Language = "" Or init.Language = Langs(0) Then
            SetLang(0)
        Else
            GetLang(init.Language)
        End If

        ' The invariant culture makes number formatting independent of the Windows regional
        ' settings.
        Application.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
        ' Mono's Application.CurrentCulture keeps its own value and leaves the thread's culture,
        ' which formatting and parsing use, at the system's.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
        Application.EnableVisualStyles()
        ' Must be called before any window is created, or it throws.
        Application.SetCompatibleTextRenderingDefault(False)

        ' Setting default Units
        For N As Integer = 0 To 2
            If init.ForceUnit = Force.Unit(N) Then
                init.ForceCoeff = Force.Coeff(N)
                init.ForceRound = Force.Round(N)
                init.ForceNgraph = Force.NGraph(N)
            End If
            If init.SpeedUnit = Speed.Unit(N) Then
                init.SpeedCoeff = Speed.Coeff(N)
                init.SpeedRound = Speed.Round(N)
                init.SpeedNgraph = Speed.NGraph(N)
            End If
        Next

        ' Running the Program
        Application.Run(New Form01_Main())
    End Sub
End Module
