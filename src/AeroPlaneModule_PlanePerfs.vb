' Covers three jobs for a plane's analysis results: exporting motor and propeller figures to CSV,
' turning one analysis run into a two-table performance record, and writing the plane outline to
' DXF. BuildPlanePerfExport picks one of three stored result arrays, writes a one-row summary
' table and then one data row per result entry. MyPlanePerfs records can be saved to and loaded
' from XML, exported as CSV, and collected eight at a time in MyPlanePerfsComparison. Every file
' operation first shows a dialog and stops quietly if the user cancels.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Management
Imports System.Xml

Partial Public Module AeroPlaneModule

    Partial Public Class MyPlane

        ''' <summary>
        ''' Writes a semicolon-separated file in two blocks separated by a blank line: a header plus
        ''' one row of propeller and motor settings, then a header plus one row per MotorPropData
        ''' entry. The file is overwritten, and any write failure shows a localized message instead
        ''' of throwing.
        ''' </summary>
        Public Sub ExportMotorPerfsLevelCSV()

            Dim SaveFich As New System.Windows.Forms.SaveFileDialog

            SaveFich.InitialDirectory = DirMyExports
            SaveFich.Filter = "CSV Files (*.csv) | *.csv"
            SaveFich.RestoreDirectory = True

            If SaveFich.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Try
                Using SW As New StreamWriter(SaveFich.FileName, False)

                    Dim lineMain = ""

                    lineMain = String.Join(";", New String() {"Propeller diameter", "Propeller pitch", "Blades width", "Blades qty", "N1 (rpm)", "N0 (rpm)", "Rho (kg/dm3)"})
                    SW.WriteLine(lineMain)

                    ' Both rpm figures are scaled by the throttle percentage, e.g. GearedRpm 10000
                    ' at Throttle 80 gives 10000 * 80 / 100 = 8000.
                    lineMain = String.Join(";", New Object() {Propellers(1).Diameter, Propellers(1).Pitch, Propellers(1).Type, Propellers(1).BladeCount, Motors(1).GearedRpm * Motors(1).Throttle / 100, Motors(1).GearedNoLoadRpm * Motors(1).Throttle / 100, PerfsSettings.Rho})
                    SW.WriteLine(lineMain)

                    SW.WriteLine()

                    lineMain = String.Join(";", New String() {"Plane speed (m/s)", "Propeller rpm", "Propeller power out (W)", "Propeller thrust (N)", "Propeller tip speed (ms/)", "Motor current draw (A)"})
                    SW.WriteLine(lineMain)
                    For i = 0 To MotorPropData.Length - 1 'build the Csv file data
                        With MotorPropData(i)
                            ' Values come from MotorPropData in the order V, N, P, T, S, I, which
                            ' matches the column header written just before the loop.
                            lineMain = String.Join(";", New Object() {.V, .N, .P, .T, .S, .I})
                        End With
                        SW.WriteLine(lineMain)
                    Next
                End Using
            Catch Ex As Exception
                MsgBox(txt_FileWriteError(LangIndex))
            End Try

        End Sub


        ''' <summary>
        ''' Returns Nothing when PerfsType is not one of the three known names, because PlaneDatas
        ''' then keeps its one-element starting array. It also returns Nothing when the chosen
        ''' result array has fewer than two entries. The label appended to PerfsType comes from the
        ''' first entry, plus the roll angle for FixedLift or the motor and propeller settings for
        ''' MotorClimb.
        ''' </summary>
        Public Function BuildPlanePerfExport(ByVal PerfsType As String) As MyPlanePerfs

            Dim PlaneDatas(0) As MyPlaneDatas

            If PerfsType = "FixedSpeed" Then
                ' Array Clone copies only the array, so the entries are the same MyPlaneDatas
                ' objects as in PerfsDatas1; they are only read here.
                PlaneDatas = CType(PerfsDatas1.Clone, MyPlaneDatas())
                PerfsType &= " " & FormatNb(PlaneDatas(0).Speed, 1) & " m/s"
            ElseIf PerfsType = "FixedLift" Then
                PlaneDatas = CType(PerfsDatas2.Clone, MyPlaneDatas())
                PerfsType = PerfsType & " " & FormatNb(PlaneDatas(0).Weight, 1) & " kg , roll inclination " & PerfsSettings.RollAngle & "°"
            ElseIf PerfsType = "MotorClimb" Then
                PlaneDatas = CType(PerfsDatas3.Clone, MyPlaneDatas())
                PerfsType &= " " & FormatNb(PlaneDatas(0).Weight, 1) & " kg"
                ' The rpm in this label uses the same throttle scaling as the motor CSV export, so
                ' the two outputs agree.
                PerfsType &= " , " & Motors(1).Qty & "MP : " & Motors(1).Voltage & "V " & Motors(1).Current & "A " & Propellers(1).Diameter & "''x" & Propellers(1).Pitch & "'' " & Motors(1).GearedRpm * Motors(1).Throttle / 100 & "rpm"
            End If

            If PlaneDatas.Length < 2 Then Return Nothing
            Dim Perfs As New MyPlanePerfs With {.UserNote = UserNote}

            ' Summary columns are typed String, so the formatted text in the row below is stored
            ' exactly as built.
            Perfs.Conditions.Columns.AddRange(MyPlanePerfs.HeaderConditions.Select(Function(s) New DataColumn(s, GetType(String))).ToArray)

            ' Ten values, one per HeaderConditions column and in the same order. Wings(1) supplies
            ' the MAC and wing area, Wings(3) the tail area and Wings(4) the fin area, matching
            ' the header labels.
            Dim line = {Name & ".xml", PerfsType, FormatNb(PlaneDatas(0).Rho, 3), FormatNb(PlaneDatas(0).CG, 1) & " (" & FormatNb(CgPercent, 1) & "%)",
                FormatNb(Wings(1).MeanAerodynamicChords2(0), 1), FormatNb(Wings(1).PanelAreas2(0), 2), FormatNb(Wings(3).PanelAreas2(0), 2), FormatNb(Wings(4).PanelAreas2(0), 2),
                FormatNb(Fuselages(1).SurfaceArea, 2), FormatNb(TailVolume, 3)}
            Perfs.Conditions.Rows.Add(line)

            ' Data columns are typed Double, so the row strings built below are converted back to
            ' numbers by the DataTable when each row is added.
            Perfs.Data.Columns.AddRange(MyPlanePerfs.HeaderData.Select(Function(s) New DataColumn(s, GetType(Double))).ToArray)
            For i = 0 To PlaneDatas.Length - 1
                With PlaneDatas(i)
                    ' Holds 51 values, one per HeaderData entry and in the same order. Adding,
                    ' removing or reordering a field here requires the same change in HeaderData,
                    ' or values land under the wrong column.
                    Dim lineD As String() = {.Alpha, .Speed, .Cl_D, .Cl_L, .Cl_N, .Cd_L, .Cd_N, .CmCG_D, .CmCG_L, .CmCG_N, .dCmCG_D, .dCmCG_L, .dCmCG_N,
                        .Pw_L, .Pw_N, .ClCd_L, .ClCd_N, .Sink_L, .Sink_N, .Wings(1).Cl_D, .Wings(1).Cl_L, .Wings(1).Cl_N, .Wings(1).Cd_L, .Wings(1).Cd_N, .Wings(1).Cdi_L, .Wings(1).Cdi_N,
                        .Wings(1).CmCG_D, .Wings(1).CmCG_L, .Wings(1).CmCG_N, .Wings(3).Cl_D, .Wings(3).Cl_L, .Wings(3).Cl_N, .Wings(3).Cd_L, .Wings(3).Cd_N, .Wings(3).Cdi_L, .Wings(3).Cdi_N,
                        .Wings(3).CmCG_D, .Wings(3).CmCG_L, .Wings(3).CmCG_N, .Wings(4).Cd_L, .Wings(4).Cd_N, .Fuselages(1).Cd, .Fuselages(1).CmCG,
                        .MotorProp.Vx, .MotorProp.Vz, .MotorProp.Ga, .MotorProp.N, .MotorProp.P, .MotorProp.T, .MotorProp.S, .MotorProp.I}
                    Perfs.Data.Rows.Add(lineD)
                End With
            Next

            Return Perfs
        End Function

        ''' <summary>
        ''' The whole DXF text is built before the dialog is shown, so cancelling just discards it.
        ''' Wings 1 to 4 and then fuselage 1 are written between DxfInit and DxfEnd, each shifted by
        ''' DecX and DecY.
        ''' </summary>
        Public Sub WriteDXF(ByVal DecX As Integer, ByVal DecY As Integer)

            Dim DxfString As New StringBuilder

            DxfInit(DxfString)
            For i = 1 To 4
                Wings(i).WriteDXF(DxfString, DecX, DecY)
            Next
            Fuselages(1).WriteDXF(DxfString, DecX, DecY)
            DxfEnd(DxfString)

            Dim SaveFich As New System.Windows.Forms.SaveFileDialog

            SaveFich.InitialDirectory = DirMyExports
            SaveFich.Filter = "DXF Files (*.dxf)|*.dxf"
            SaveFich.FileName = Name & ".dxf"
            If SaveFich.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            IO.File.WriteAllText(SaveFich.FileName, DxfString.ToString)

        End Sub

    End Class

    ''' <summary>
    ''' The constructor fills only the first two of the three Speed slots. RollAngle keeps its
    ''' default of 0, which the FixedLift label then shows.
    ''' </summary>
    Public Class MyPerfsSettings
        Public Rho As Single
        Public AlphaMin As Single
        Public AlphaMax As Single
        Public AlphaStep As Single
        Public CGPos As Single
        Public Speed(2) As Single
        Public Weight As Single
        Public RollAngle As Single
        Public ClimbResol As Integer

        Public Sub New()
            AlphaMin = -5
            AlphaMax = 15
            AlphaStep = 0.5
            Rho = 1.2
            CGPos = 0
            Speed(0) = 20
            Speed(1) = 20
            Weight = 1
            ClimbResol = 0
        End Sub

    End Class

    ''' <summary>
    ''' Per-wing results for one alpha step; BuildPlanePerfExport reads only the Cl, Cd, Cdi and
    ''' CmCG fields from it.
    ''' </summary>
    Public Class MyWingDatas
        Public Alpha As Single
        Public Speed As Single
        Public Rho As Single
        Public CG As Single

        Public Cl_D As Double
        Public Cl_L As Double
        Public Cl_N As Double
        Public Cd_L As Double
        Public Cd_N As Double
        Public Cdi_L As Double
        Public Cdi_N As Double
        Public Cdtot_L As Double
        Public Cdtot_N As Double
        Public Cm_D As Double
        Public Cm_L As Double
        Public Cm_N As Double
        Public CmCG_D As Double
        Public CmCG_L As Double
        Public CmCG_N As Double
        Public ClCd_L As Double
        Public ClCd_N As Double

        Public Pw_L As Double
        Public Pw_N As Double

    End Class

    Public Class MyFuseDatas
        Public CmCG As Double
        Public Cd As Double
    End Class

    Public Class MyMotorPropDatas
        Public V As Single
        Public Vx As Single
        Public Vz As Single
        Public Ga As Single
        Public N As Single
        Public T As Single
        Public P As Single
        Public I As Single
        Public S As Single
    End Class

    ''' <summary>
    ''' Wings is sized for indexes 0 to 4 and Fuselages for 0 to 1, but the constructor fills only
    ''' Wings(1) to Wings(4) and Fuselages(1). Index 0 in each stays Nothing, so code must use the
    ''' 1-based slots.
    ''' </summary>
    Public Class MyPlaneDatas
        Public Wings(4) As MyWingDatas
        Public Fuselages(1) As MyFuseDatas
        Public MotorProp As MyMotorPropDatas

        Public Alpha As Single
        Public Speed As Single
        Public Weight As Single
        Public Rho As Single
        Public CG As Single
        Public Cl_D As Double
        Public Cl_L As Double
        Public Cl_N As Double
        Public Cd_L As Double
        Public Cd_N As Double
        Public ClCd_L As Double
        Public ClCd_N As Double
        Public CmCG_D As Double
        Public CmCG_L As Double
        Public CmCG_N As Double
        Public dCmCG_D As Double
        Public dCmCG_L As Double
        Public dCmCG_N As Double
        Public D_L As Double
        Public D_N As Double
        Public L_L As Double
        Public L_N As Double
        Public Pw_L As Double
        Public Pw_N As Double
        Public Sink_L As Double
        Public Sink_N As Double

        Public Sub New()
            For i = 1 To 4
                Wings(i) = New MyWingDatas
            Next
            Fuselages(1) = New MyFuseDatas
            MotorProp = New MyMotorPropDatas
        End Sub

    End Class

    ''' <summary>
    ''' One analysis run stored as a one-row Conditions table and a Data table. XmlSerializer writes
    ''' the public instance fields Conditions, Data and UserNote, while the Shared header arrays are
    ''' not part of the saved file.
    ''' </summary>
    Public Class MyPlanePerfs
        Implements IDisposable
        Public Conditions As New DataTable("Summary")
        Public Data As New DataTable("Data")
        Public UserNote As String = ""
        Friend Shared HeaderConditions() As String
        Friend Shared HeaderConditions1() As String
        Friend Shared HeaderData() As String

        ''' <summary>
        ''' HeaderConditions1 has the same ten entries in the same order as HeaderConditions, with
        ''' different labels. The summary table itself is always built from HeaderConditions.
        ''' </summary>
        Shared Sub New()
            HeaderConditions = {"File(s)", "Analysis", "Rho (kg/dm3)", "CG pos (mm)", "Wing M.A.C (mm)", "Wing ref. area (dm2)",
            "Tail ref. area (dm2)", "Fin ref. area (dm2)", "Fuse ref. area (dm2)", "Tail volume"}
            HeaderConditions1 = {"Fichier(s)", "Analyse", "Rho (kg/dm3)", "CG pos (mm)", "Aile C.A.M. (mm)", "Aile surf. ref.(dm2)",
             "Stab surf. ref. (dm2)", "Dérive surf. ref. dm2)", "Fuselage surf. ref. (dm2)", "Vstab"}
            HeaderData = {"Alpha (°)", "Speed (m/s)", "Plane Cl_D", "Plane Cl_L", "Plane Cl_N", "Plane Cd_L", "Plane Cd_N",
                 "Plane CmCG_D", "Plane CmCG_L", "Plane CmCG_N", "Plane dCmCG_D", "Plane dCmCG_L", "Plane dCmCG_N", "Plane Pw_L (W)", "Plane Pw_N (W)", "Plane Cl/Cd_L", "Plane Cl/Cd_N", "Plane SinkRate_L (m/s)", "Plane SinkRate_N (m/s)",
                "Wing1 Cl_D", "Wing1 Cl_L", "Wing1 Cl_N", "Wing1 foil(s) Cd_L", "Wing1 foil(s) Cd_N", "Wing1 Cdi_L", "Wing1 Cdi_N", "Wing1 CmCG_D", "Wing1 CmCG_L", "Wing1 CmCG_N",
                "Tail Cl_D", "Tail Cl_L", "Tail Cl_N", "Tail foil(s) Cd_L", "Tail foil(s) Cd_N", "Tail Cdi_L", "Tail Cdi_N", "Tail CmCG_D", "Tail CmCG_L", "Tail CmCG_N",
                "Fin foil Cd_L", "Fin foil Cd_N", "Fuse Cd", "Fuse CmCG", "Climb Vx (m/s)", "Climb Vz (m/s)", "Climb slope (°)", "Climb prop rpm", "Climb prop power out (W)", "Climb prop thrust (N)", "Climb prop tip speed (ms/)", "Climb motor current draw (A)"}
        End Sub

        ''' <summary>
        ''' Returns Nothing if the dialog is cancelled or if reading fails at any step, including a
        ''' file whose Conditions table has no row. In that failure case a localized error message
        ''' is shown first.
        ''' </summary>
        Public Shared Function Load() As MyPlanePerfs

            Dim Perfs As MyPlanePerfs
            Dim OpenFich As New System.Windows.Forms.OpenFileDialog
            Dim FileNameOnly As String
            Dim PlaneName As String

            OpenFich.InitialDirectory = DirMyPlanePerfs
            OpenFich.Filter = "Plane Perfs Comparison Files (*.xml)|*.xml"
            OpenFich.RestoreDirectory = True

            If OpenFich.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Function
            Try
                Dim Ser As New Xml.Serialization.XmlSerializer(GetType(MyPlanePerfs))
                Using SR = XmlReader.Create(OpenFich.FileName)
                    Perfs = CType(Ser.Deserialize(SR), MyPlanePerfs)
                End Using
                ' Renames columns in place so files whose headers contain "1.5" match the current
                ' HeaderData names. For example, a column saved as "Wing1.5 Cl_D" becomes "Wing
                ' Cl_D".
                For Each col As DataColumn In Perfs.Data.Columns 'Check for old version
                    col.ColumnName = col.ColumnName.Replace("1.5", "")
                Next
                For Each col As DataColumn In Perfs.Conditions.Columns 'Check for old version
                    ' This rename must run before the lookup below, which finds the first summary
                    ' column by its current name.
                    col.ColumnName = col.ColumnName.Replace("Plane file name", HeaderConditions(0))
                Next
                ' The stored plane name is moved into a display label. For example, loading
                ' "run1.xml" whose cell holds "Glider.xml" gives "run1.xml (Plane = Glider.xml)".
                PlaneName = CStr(Perfs.Conditions.Rows(0).Item(HeaderConditions(0)))
                FileNameOnly = IO.Path.GetFileName(OpenFich.FileName) & " (Plane = " & PlaneName & ")"
                Perfs.Conditions.Rows(0).Item(HeaderConditions(0)) = FileNameOnly
            Catch Ex As Exception
                MsgBox(txt_FileReadError(LangIndex))
                Exit Function
            End Try

            Load = Perfs

        End Function

        ''' <summary>
        ''' Serializes this whole record to the chosen file; a failure shows a localized message and
        ''' the method ends without raising.
        ''' </summary>
        Public Sub Save()

            Dim SaveFich As New System.Windows.Forms.SaveFileDialog

            SaveFich.InitialDirectory = DirMyPlanePerfs
            SaveFich.Filter = "Plane Perfs Files (*.xml)|*.xml"
            SaveFich.RestoreDirectory = True

            If SaveFich.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Try
                Dim Ser As New Xml.Serialization.XmlSerializer(GetType(MyPlanePerfs))
                Using Sw = XmlWriter.Create(SaveFich.FileName)
                    Ser.Serialize(Sw, Me)
                End Using
            Catch Ex As Exception
                MsgBox(txt_FileWriteError(LangIndex))
                Exit Sub
            End Try

        End Sub

        ''' <summary>
        ''' Writes the summary table, a blank line, then the data table. Each block has a header row
        ''' built from the column names, and each field is written as its ToString text joined by
        ''' semicolons with no quoting.
        ''' </summary>
        Public Sub ExportCSV()

            Dim SaveFich As New System.Windows.Forms.SaveFileDialog

            SaveFich.InitialDirectory = DirMyExports
            SaveFich.Filter = "CSV Files (*.csv) | *.csv"
            SaveFich.RestoreDirectory = True

            If SaveFich.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Try
                Using SW As New StreamWriter(SaveFich.FileName, False)

                    ' Write sheet 1
                    Dim header0 = (From column As DataColumn In Conditions.Columns Select column.ColumnName).ToArray
                    SW.WriteLine(String.Join(";", header0))
                    For Each dr1 As DataRow In Conditions.Rows
                        Dim fields = dr1.ItemArray.Select(Function(field) field.ToString).ToArray
                        SW.WriteLine(String.Join(";", fields))
                    Next

                    SW.WriteLine()
                    ' Write sheet 2
                    Dim header = (From column As DataColumn In Data.Columns Select column.ColumnName).ToArray
                    SW.WriteLine(String.Join(";", header))
                    For Each dr As DataRow In Data.Rows
                        Dim fields = dr.ItemArray.Select(Function(field) field.ToString).ToArray
                        SW.WriteLine(String.Join(";", fields))
                    Next
                End Using

            Catch Ex As Exception
                MsgBox(txt_FileWriteError(LangIndex))
                Exit Sub
            End Try

        End Sub

        ''' <summary>
        ''' MemberwiseClone copies only the field references, so the clone shares the same
        ''' Conditions and Data tables. Disposing or editing either copy affects both.
        ''' </summary>
        Public Function Clone() As MyPlanePerfs
            Return CType(MemberwiseClone(), MyPlanePerfs)
        End Function

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The flag makes repeated Dispose calls do nothing after the first. The tables are
            ' released only on the explicit path where disposing is True.
            If Not Me.disposedValue Then
                If disposing Then
                    Conditions.Dispose()
                    Data.Dispose()
                End If

                UserNote = Nothing
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

    Partial Public Class MyPlanePerfsComparison

        ''' <summary>
        ''' Eight comparison slots, indexes 0 to 7, each created empty and marked as shown. This
        ''' constructor leaves ChartTemplate and UserNote unset.
        ''' </summary>
        Public PlanePerfs(7) As MyPlanePerfs
        Public showPerfs(7) As Boolean
        Public ChartTemplate(5) As MyChartTemplate
        Public UserNote As String

        Public Sub New()
            For i = 0 To 7
                PlanePerfs(i) = New MyPlanePerfs
                showPerfs(i) = True
            Next
        End Sub

    End Class

End Module
