' Loads and saves plane performance comparisons and chart axis templates as XML through file
' dialogs, and declares the value structures they carry. Both classes' Load methods deserialize
' with XmlSerializer and then strip the text "1.5" from chart axis titles. The comparison Load
' also renames data and condition columns. Each Save shows a dialog and serializes. Failures in
' either direction are caught and reported in a message box picked by LangIndex, and the loaders
' then return Nothing instead of throwing. The comparison Save writes a shallow copy whose empty
' plane slots are set to Nothing, which is why its Load skips Nothing entries.
Partial Public Module AeroPlaneModule


#Region "Scatter Charts"
    Partial Public Class MyPlanePerfsComparison

        Public Shared Function Load() As MyPlanePerfsComparison
            Dim PlanePerfsComp As MyPlanePerfsComparison
            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1.InitialDirectory = DirMyPlanePerfsComps
            openFileDialog1.Filter = "Plane Perfs Comparison Files (*.xml)|*.xml"
            openFileDialog1.RestoreDirectory = True
            ' Any dialog result other than Cancel goes ahead; a cancelled dialog falls through to
            ' Return Nothing below.
            If openFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Try
                    Dim Reader As New Xml.Serialization.XmlSerializer(GetType(MyPlanePerfsComparison))
                    Using file As Xml.XmlReader = Xml.XmlReader.Create(openFileDialog1.FileName)
                        ' Deserialize returns Object, and the assignment converts it to the
                        ' comparison type. Any exception from opening, parsing or the renaming
                        ' loops below lands in the Catch, so callers get either a fully processed
                        ' object or Nothing.
                        PlanePerfsComp = Reader.Deserialize(file)
                    End Using
                    For Each PlaneData As MyPlanePerfs In PlanePerfsComp.PlanePerfs
                        ' Skips the slots that Save wrote as empty entries.
                        If Not IsNothing(PlaneData) Then
                            For Each column As DataColumn In PlaneData.Data.Columns
                                ' Removes every occurrence of "1.5" from the column name, so a
                                ' column named "Speed1.5" becomes "Speed".
                                column.ColumnName = column.ColumnName.Replace("1.5", "")
                            Next
                            For Each column As DataColumn In PlaneData.Conditions.Columns
                                ' Gives the condition column the same header as
                                ' HeaderConditions(0) wherever it was named "Plane file name".
                                column.ColumnName = column.ColumnName.Replace("Plane file name", MyPlanePerfs.HeaderConditions(0))
                            Next
                        End If
                    Next
                    ' Only xTitle and yTitle are stripped; y2Title keeps its text as read.
                    For i As Integer = 0 To PlanePerfsComp.ChartTemplate.Length - 1
                        PlanePerfsComp.ChartTemplate(i).xTitle = PlanePerfsComp.ChartTemplate(i).xTitle.Replace("1.5", "")
                        PlanePerfsComp.ChartTemplate(i).yTitle = PlanePerfsComp.ChartTemplate(i).yTitle.Replace("1.5", "")
                    Next
                    Return PlanePerfsComp
                Catch
                    MsgBox(txt_FileReadError(LangIndex))
                End Try
            End If
            Return Nothing
        End Function

        Public Sub Save()
            Dim saveFileDialog1 As New SaveFileDialog()
            saveFileDialog1.InitialDirectory = DirMyPlanePerfsComps
            saveFileDialog1.Filter = "Plane Perfs Comparison Files (*.xml)|*.xml"
            saveFileDialog1.RestoreDirectory = True
            If saveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Try
                    Dim Writer As New Xml.Serialization.XmlSerializer(GetType(MyPlanePerfsComparison))
                    ' Mono does not read a column-less table back in step, so the empty slots are
                    ' written as empty entries, which Load skips.
                    Dim saved As MyPlanePerfsComparison = Clone()
                    ' Assigning a new array to the copy leaves the original's PlanePerfs array
                    ' untouched. For example, slots {A, column-less B, Nothing} are written as {A,
                    ' Nothing, Nothing}.
                    saved.PlanePerfs = PlanePerfs.Select(Function(p) If(p Is Nothing OrElse p.Data.Columns.Count = 0, Nothing, p)).ToArray
                    Using file As Xml.XmlWriter = Xml.XmlWriter.Create(saveFileDialog1.FileName)
                        Writer.Serialize(file, saved)
                    End Using
                Catch
                    MsgBox(txt_FileWriteError(LangIndex))
                End Try
            End If
        End Sub

        Public Function Clone() As MyPlanePerfsComparison
            ' Shallow copy: arrays and other reference fields are shared with the original, so
            ' changing an element through the copy changes the original too. Only replacing a
            ' whole field, as Save does, stays local to the copy.
            Return MemberwiseClone()
        End Function
    End Class

    Public Class MyPlanePerfsChartsTemplate
        ''' <summary>
        ''' Bounds 0 to 5 give six chart slots.
        ''' </summary>
        Public ChartTemplate(5) As MyChartTemplate
        Public Shared Function Load(Optional File As String = "") As MyPlanePerfsChartsTemplate
            ' An empty name opens a picker in the template folder. A non-empty name is taken as
            ' relative to that folder, so "A.xml" becomes DirMyPlanePerfsCompsTemplate & "\A.xml".
            If File = "" Then
                Dim openFileDialog1 As New OpenFileDialog()
                openFileDialog1.InitialDirectory = DirMyPlanePerfsCompsTemplate
                openFileDialog1.Filter = "Plane Perfs Comparison Files (*.xml)|*.xml"
                openFileDialog1.RestoreDirectory = True
                If openFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    File = openFileDialog1.FileName
                Else
                    ' Cancel returns Nothing without showing any message, unlike a read failure.
                    Return Nothing
                End If
            Else
                File = DirMyPlanePerfsCompsTemplate & "\" & File
            End If
            Try
                Dim PlanePerfsCompTemplate As MyPlanePerfsChartsTemplate
                Dim Reader As New Xml.Serialization.XmlSerializer(GetType(MyPlanePerfsChartsTemplate))
                Using xmlFile As Xml.XmlReader = Xml.XmlReader.Create(File)
                    PlanePerfsCompTemplate = Reader.Deserialize(xmlFile)
                End Using
                ' Applies the same "1.5" stripping as the comparison Load, to xTitle and yTitle
                ' only.
                For i As Integer = 0 To PlanePerfsCompTemplate.ChartTemplate.Length - 1
                    PlanePerfsCompTemplate.ChartTemplate(i).xTitle = PlanePerfsCompTemplate.ChartTemplate(i).xTitle.Replace("1.5", "")
                    PlanePerfsCompTemplate.ChartTemplate(i).yTitle = PlanePerfsCompTemplate.ChartTemplate(i).yTitle.Replace("1.5", "")
                Next
                Return PlanePerfsCompTemplate
            Catch
                ' Any failure, including a missing named file, shows the template error message
                ' rather than the general read error.
                MsgBox(txt_TemplateFileError(LangIndex))
                Return Nothing
            End Try
        End Function

        Public Sub Save()
            Dim saveFileDialog1 As New SaveFileDialog()
            saveFileDialog1.InitialDirectory = DirMyPlanePerfsCompsTemplate
            saveFileDialog1.Filter = "Plane Perfs Comparison Files (*.xml)|*.xml"
            saveFileDialog1.RestoreDirectory = True
            If saveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Try
                    Dim Writer As New Xml.Serialization.XmlSerializer(GetType(MyPlanePerfsChartsTemplate))
                    Using file As Xml.XmlWriter = Xml.XmlWriter.Create(saveFileDialog1.FileName)
                        ' Serializes the live object directly, with no copy and no slot filtering.
                        Writer.Serialize(file, Me)
                    End Using
                Catch
                    MsgBox(txt_FileWriteError(LangIndex))
                End Try
            End If
        End Sub

        Public Function Clone() As MyPlanePerfsChartsTemplate
            Return MemberwiseClone()
        End Function
    End Class
    ''' <summary>
    ''' Holds a window's visibility, size and position; fields declared with Dim in a Structure are
    ''' public.
    ''' </summary>
    Public Structure FormSizeLoc
        Dim Show As Boolean
        Dim Size As Size
        Dim Location As Point
    End Structure
    ''' <summary>
    ''' Settings for one chart, repeated for the x, y and y2 axes: title, base minimum, maximum,
    ''' major and minor interval, minor-grid flag and label style.
    ''' </summary>
    Public Structure MyChartTemplate
        Public xTitle As String
        Public yTitle As String
        Public y2Title As String
        Public xBaseMin As Double
        Public yBaseMin As Double
        Public y2BaseMin As Double
        Public xBaseMax As Double
        Public yBaseMax As Double
        Public y2BaseMax As Double
        Public xBaseInt As Double
        Public yBaseInt As Double
        Public y2BaseInt As Double
        Public xBaseMinorInt As Double
        Public yBaseMinorInt As Double
        Public y2BaseMinorInt As Double
        Public xMinorGridEnabled As Boolean
        Public yMinorGridEnabled As Boolean
        Public y2MinorGridEnabled As Boolean
        Public xLabelStyle As String
        Public yLabelStyle As String
        Public y2LabelStyle As String
    End Structure
#End Region

End Module
