' Adds rectangle zoom, panning, editable axis bounds, a crosshair with a nearest-point tooltip,
' PNG export and a maximize toggle to Windows Forms Chart controls. SetChartZoomWindows must run
' once for each chart: it stores a ChartScaleData in the chart's Tag, builds a context menu whose
' item Names ("1.0" to "7.0", "5.1" to "5.4") route clicks through menuItemClicked, and wires the
' mouse, key and tooltip handlers. A menu choice only arms zooming or panning in the Tag; the next
' left press, the moves and the release then carry out the drag, using drag fields kept at module
' level and shared by every chart. Zoom, pan and typed bounds all end in SetAxisFormats, which
' recomputes label formats, intervals and grid offsets for X, Y and Y2. ChartScaleData keeps the
' base scale that Restore brings back and the background image that zoom and pan re-render.
Partial Public Module ChartZoomPan

    ''' <summary>
    ''' Zoom rectangle in chart client pixels. During a drag its Width and Height are the pointer
    ''' minus the press point and can be negative; Chart_MouseUp normalizes it before zooming.
    ''' </summary>
    Friend zoomRect As Rectangle
    ''' <summary>
    ''' Pixel position of the previous pan step, not of the press: Chart_MouseMove shifts the axes
    ''' by the value difference from this point and then overwrites it, so each move applies only
    ''' its own increment.
    ''' </summary>
    Friend panStart As Point
    Friend panEnd As Point
    ''' <summary>
    ''' These two flags, like zoomRect and panStart, live in the module rather than in a chart's
    ''' Tag, so all charts share one drag in progress; Chart_MouseDown sets one of them and
    ''' Chart_MouseUp clears both.
    ''' </summary>
    Friend panningNow As Boolean = False
    Friend zoomingNow As Boolean = False
    ''' <summary>
    ''' Re-entrancy guard for a drag step. SetAxisFormats calls Application.DoEvents, which can
    ''' dispatch another MouseMove while a pan step is still running; while the flag is set, that
    ''' nested move skips its step instead of shifting the axes a second time.
    ''' </summary>
    Friend isCalcPanZoom As Boolean = False
    ''' <summary>
    ''' Delimiter for the axis bound boxes, which hold "min ; max ; interval"; Split leaves the
    ''' surrounding spaces inside each part.
    ''' </summary>
    Friend separator() As String = {";"}
    ''' <summary>
    ''' When a box is rewritten after invalid input, a live axis value with more decimal places than
    ''' this, as counted by NumberOfDecimalPlaces, is shown as "Auto" instead.
    ''' </summary>
    Friend DecimalLimit As Integer = 5
    ''' <summary>
    ''' Marker size given to the nearest data point while the crosshair is on and the chart's
    ''' ShowSnap is set.
    ''' </summary>
    Friend DefaultMarkerSize As Integer = 8
    ''' <summary>
    ''' Significant digits used when menuItemOpening replaces numeric box fields with the live axis
    ''' values.
    ''' </summary>
    Friend SignificantDigits As Integer = 3
    ''' <summary>
    ''' A single tooltip for the whole module: each SetChartZoomWindows call replaces it with a new
    ''' owner-drawn ToolTip, and the handlers of every chart then use that latest instance.
    ''' </summary>
    Friend tt As ToolTip
    ''' <summary>
    ''' ttCol1 colours the first tooltip line (current position) and ttCol2 the second (nearest
    ''' point); Chart_MouseMove sets ttCol2 to the colour of the series that was hit.
    ''' </summary>
    Friend ttCol1 As Color = Color.DimGray
    Friend ttCol2 As Color = Color.DimGray
    ''' <summary>
    ''' Each txt_ array holds one text per language, English at index 0 and French at index 1, and
    ''' LangIndex picks the entry whenever a menu is built or relabelled.
    ''' </summary>
    Private txt_ZoomWindow() As String = {"Zoom window", "Zoom fenêtre"}
    Private txt_Pan() As String = {"Pan", "Déplace"}
    Private txt_Restore() As String = {"Restore view", "Restaure la vue"}
    Private txt_ChartBounds() As String = {"Chart axis bounds", "Limites des axes"}
    Private txt_SetBounds() As String = {"Set new bounds", "Enregistre les limites"}
    Private txt_SaveImg() As String = {"Save as image", "Enregistre en image"}
    Private txt_HideCross() As String = {"Hide cross", "Cache la croix"}
    Private txt_ShowCross() As String = {"Show cross", "Montre la croix"}
    Private txt_MaximizeSize() As String = {"Maximize size", "Agrandit le graphique"}
    Private txt_NormalSize() As String = {"Return to normal size", "Réduit le graphique"}
    Private txt_AxisMinMax() As String = {"axis min / max / interval (numerical value or 'Auto')",
                                          "min / max / intervale (valeur numérique ou 'Auto')"}

    ''' <summary>
    ''' Must run for a chart before any handler here fires, since every handler reads chart.Tag as a
    ''' ChartScaleData. Each call creates a new Tag, which recaptures the base scales, and a new
    ''' menu, and runs every AddHandler again. MaximizeAllowed controls whether item 7 is added;
    ''' SnapAllowed becomes Tag.ShowSnap, which turns the enlarged nearest-point marker on.
    ''' </summary>
    Friend Sub SetChartZoomWindows(ByVal chart As DataVisualization.Charting.Chart,
                                   Optional ByVal MaximizeAllowed As Boolean = True,
                                   Optional ByVal SnapAllowed As Boolean = True)
        'ini chart
        chart.Tag = New ChartScaleData(chart)
        ' Tag is typed Object, so ShowSnap and the other ChartScaleData members are reached by
        ' late binding, and a misspelt member fails only at run time.
        chart.Tag.ShowSnap = SnapAllowed
        ' A cursor interval of 0 lets the crosshair lines sit at any value instead of snapping to
        ' steps, so they follow the pointer pixel by pixel.
        chart.ChartAreas(0).CursorX.Interval = 0
        chart.ChartAreas(0).CursorY.Interval = 0

        'chart context menu
        Dim chartContext As New ContextMenuStrip
        ' Actions are identified by item Names, not by texts: menuItemClicked selects on "1.0" to
        ' "7.0" and "5.4", and the bound handlers find the boxes by "5.1" to "5.3". The language
        ' of the texts therefore never affects routing.
        chartContext.Name = chart.Name
        'chart menu item 1 : zoom
        chartContext.Items.Add(New ToolStripMenuItem With {.Name = "1.0", _
                                                           .Text = txt_ZoomWindow(LangIndex)})
        'chart menu item 2 : pan
        chartContext.Items.Add(New ToolStripMenuItem With {.Name = "2.0", _
                                                           .Text = txt_Pan(LangIndex)})
        'chart menu item 3 : restore
        chartContext.Items.Add(New ToolStripMenuItem With {.Name = "3.0", _
                                                           .Text = txt_Restore(LangIndex)})
        'chart menu item separator 1
        chartContext.Items.Add(New ToolStripSeparator)
        'chart menu item 4 : hide/show cross
        chartContext.Items.Add(New ToolStripMenuItem With {.Name = "4.0", _
                                                           .Text = If(chart.Tag.showingCross, _
                                                                      txt_HideCross(LangIndex), _
                                                                      txt_ShowCross(LangIndex))})
        'chart menu item separator 2
        chartContext.Items.Add(New ToolStripSeparator)
        'chart menu item 5 : chart bounds parameters
        Dim MenuItem_ChartBounds As ToolStripMenuItem = New ToolStripMenuItem With {.Name = "5.0", _
                                                                                    .Text = txt_ChartBounds(LangIndex)}
        ' The bounds drop-down holds one text box per axis plus the "Set new bounds" item. Its
        ' ItemClicked goes to the same menuItemClicked as the main menu, but with the drop-down
        ' rather than the context menu as sender.
        Dim DDMenuItem_ChartBounds As ToolStripDropDown = New ToolStripDropDown
        ' A base value whose string form is "NaN" is shown as "Auto". UpdateAxisBaseData passes
        ' NaN bounds through unchanged, so an axis that had no computed limits when the Tag was
        ' built starts out as Auto.
        Dim xMx_str As String = If(CStr(chart.Tag.xBaseMax) <> "NaN", chart.Tag.xBaseMax, "Auto")
        Dim xMn_str As String = If(CStr(chart.Tag.xBaseMin) <> "NaN", chart.Tag.xBaseMin, "Auto")
        ' An interval of 0 is shown as "Auto" as well, matching SetAxisFormats, which replaces an
        ' interval of 0 with a fifth of the range.
        Dim xIt_str As String = If(CStr(chart.Tag.xBaseInt) <> "NaN" AndAlso chart.Tag.xBaseInt <> 0, chart.Tag.xBaseInt, "Auto")
        Dim yMx_str As String = If(CStr(chart.Tag.yBaseMax) <> "NaN", chart.Tag.yBaseMax, "Auto")
        Dim yMn_str As String = If(CStr(chart.Tag.yBaseMin) <> "NaN", chart.Tag.yBaseMin, "Auto")
        Dim yIt_str As String = If(CStr(chart.Tag.yBaseInt) <> "NaN" AndAlso chart.Tag.yBaseInt <> 0, chart.Tag.yBaseInt, "Auto")
        Dim y2Mx_str As String = If(CStr(chart.Tag.y2BaseMax) <> "NaN", chart.Tag.y2BaseMax, "Auto")
        Dim y2Mn_str As String = If(CStr(chart.Tag.y2BaseMin) <> "NaN", chart.Tag.y2BaseMin, "Auto")
        Dim y2It_str As String = If(CStr(chart.Tag.y2BaseInt) <> "NaN" AndAlso chart.Tag.y2BaseInt <> 0, chart.Tag.y2BaseInt, "Auto")
        ' Box text has the form "min ; max ; interval", for example "0 ; 100 ; 20", which the
        ' handlers split back on separator.
        Dim MenuItem_xMnMxIt As ToolStripTextBox = New ToolStripTextBox With {.Name = "5.1", _
                                                                              .Text = xMn_str & " ; " & _
                                                                                      xMx_str & " ; " & _
                                                                                      xIt_str, _
                                                                              .ToolTipText = "X " & txt_AxisMinMax(LangIndex)}
        Dim MenuItem_yMnMxIt As ToolStripTextBox = New ToolStripTextBox With {.Name = "5.2", _
                                                                              .Text = yMn_str & " ; " & _
                                                                                      yMx_str & " ; " & _
                                                                                      yIt_str, _
                                                                              .ToolTipText = "Y " & txt_AxisMinMax(LangIndex)}
        Dim MenuItem_y2MnMxIt As ToolStripTextBox = New ToolStripTextBox With {.Name = "5.3", _
                                                                               .Text = y2Mn_str & " ; " & _
                                                                                       y2Mx_str & " ; " & _
                                                                                       y2It_str, _
                                                                               .ToolTipText = "Y2 " & txt_AxisMinMax(LangIndex)}
        With DDMenuItem_ChartBounds.Items
            .Add(MenuItem_xMnMxIt)
            .Add(MenuItem_yMnMxIt)
            ' The Y2 box enters the drop-down only if AxisY2 is enabled at this moment; the
            ' handlers check AxisY2.Enabled again before they read "5.3".
            If chart.ChartAreas(0).AxisY2.Enabled Then .Add(MenuItem_y2MnMxIt)
            .Add(New ToolStripMenuItem With {.Name = "5.4", _
                                             .Text = txt_SetBounds(LangIndex)})
        End With
        MenuItem_ChartBounds.DropDown = DDMenuItem_ChartBounds
        chartContext.Items.Add(MenuItem_ChartBounds)
        'chart menu items separator
        chartContext.Items.Add(New ToolStripSeparator)
        'chart menu item 6 : save chart image
        chartContext.Items.Add(New ToolStripMenuItem With {.Name = "6.0", _
                                                           .Text = txt_SaveImg(LangIndex)})
        'chart menu items separator
        If MaximizeAllowed = True Then
            ' This separator is added only together with the maximize item, so the menu never ends
            ' with a separator.
            chartContext.Items.Add(New ToolStripSeparator)
            'chart menu item 7 : maximize chart size
            chartContext.Items.Add(New ToolStripMenuItem With {.Name = "7.0", _
                                                               .Text = If(chart.Tag.IsMaximized, txt_NormalSize(LangIndex), txt_MaximizeSize(LangIndex))})
        End If


        ' With the strip assigned, a right-click on the chart opens it and sets its SourceControl,
        ' which every handler uses to get back to the chart.
        chart.ContextMenuStrip = chartContext

        ' menuOpening can cancel the whole menu before it shows; menuItemOpening refreshes the
        ' three boxes each time the bounds drop-down opens.
        AddHandler chartContext.Opening, AddressOf menuOpening
        AddHandler DDMenuItem_ChartBounds.Opening, AddressOf menuItemOpening
        AddHandler DDMenuItem_ChartBounds.ItemClicked, AddressOf menuItemClicked
        AddHandler chartContext.ItemClicked, AddressOf menuItemClicked
        'define events for converted charts
        AddHandler chart.MouseDown, AddressOf Chart_MouseDown
        AddHandler chart.MouseMove, AddressOf Chart_MouseMove
        AddHandler chart.MouseUp, AddressOf Chart_MouseUp
        AddHandler chart.MouseLeave, AddressOf Chart_MouseLeave
        ' Enter in any of the three boxes applies that box alone, without the "Set new bounds"
        ' item being clicked.
        AddHandler MenuItem_xMnMxIt.KeyDown, AddressOf EnterKeyPressed
        AddHandler MenuItem_yMnMxIt.KeyDown, AddressOf EnterKeyPressed
        AddHandler MenuItem_y2MnMxIt.KeyDown, AddressOf EnterKeyPressed
        ' Mono gives Enter in a box to the drop-down, which closes and then clicks the box: a click
        ' that finds the drop-down closed is that Enter.
        For Each box As ToolStripTextBox In {MenuItem_xMnMxIt, MenuItem_yMnMxIt, MenuItem_y2MnMxIt}
            AddHandler box.Click, Sub(s, e) If Not box.Owner.Visible Then EnterKeyPressed(s, New KeyEventArgs(Keys.Enter))
        Next
        tt = New ToolTip
        ' With OwnerDraw set, toolTip_Draw paints the text itself, which lets the two lines take
        ' different colours.
        tt.OwnerDraw = True
        AddHandler tt.Draw, AddressOf toolTip_Draw
    End Sub

    ''' <summary>
    ''' Cancels the context menu when the Tag's openingAllowed is False. Nothing in this module
    ''' changes that flag from its default True; it only reads it here.
    ''' </summary>
    Private Sub menuOpening(sender As Object, e As ComponentModel.CancelEventArgs)
        Dim menu As ContextMenuStrip = CType(sender, ContextMenuStrip)
        Dim chart As DataVisualization.Charting.Chart = TryCast(menu.SourceControl, DataVisualization.Charting.Chart)
        If Not chart.Tag.openingAllowed Then e.Cancel = True
    End Sub

    Private Sub menuItemOpening(sender As Object, e As ComponentModel.CancelEventArgs)
        Dim dropDown As ToolStripDropDown = CType(sender, ToolStripDropDown)
        ' The drop-down's OwnerItem is the "5.0" item, whose Owner is the context menu; that
        ' menu's SourceControl is the chart.
        Dim menu As ContextMenuStrip = CType(dropDown.OwnerItem.Owner, ContextMenuStrip)
        If menu Is Nothing Or menu.SourceControl Is Nothing Then Exit Sub
        Dim chart As DataVisualization.Charting.Chart = TryCast(menu.SourceControl, DataVisualization.Charting.Chart)

        Dim splitStr() As String

        ' Each opening refreshes the boxes from the live axes, for example after a zoom or pan.
        ' Only fields that already hold a number are replaced. "Auto" stays "Auto". A box edited
        ' to fewer than three parts is padded, and its missing parts become "Auto".
        splitStr = dropDown.Items("5.1").Text.Split(separator, StringSplitOptions.RemoveEmptyEntries)
        ' ReDim Preserve keeps at most three parts, so a fourth part typed into a box is dropped.
        ' Padded elements are Nothing, and IsNumeric rejects them.
        ReDim Preserve splitStr(2)
        ' The typed number itself is not kept: a numeric field is replaced by the live Minimum,
        ' Maximum or Interval passed through RoundToSignificantDigits with SignificantDigits. A
        ' box reading "0 ; 10 ; Auto" therefore shows the panned bounds after a pan, and its third
        ' field stays "Auto".
        splitStr(0) = If(IsNumeric(splitStr(0)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisX.Minimum), SignificantDigits), "Auto")
        splitStr(1) = If(IsNumeric(splitStr(1)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisX.Maximum), SignificantDigits), "Auto")
        splitStr(2) = If(IsNumeric(splitStr(2)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisX.Interval), SignificantDigits), "Auto")
        dropDown.Items.Item("5.1").Text = splitStr(0) & " ; " & splitStr(1) & " ; " & splitStr(2)

        splitStr = dropDown.Items("5.2").Text.Split(separator, StringSplitOptions.RemoveEmptyEntries)
        ReDim Preserve splitStr(2)
        splitStr(0) = If(IsNumeric(splitStr(0)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisY.Minimum), SignificantDigits), "Auto")
        splitStr(1) = If(IsNumeric(splitStr(1)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisY.Maximum), SignificantDigits), "Auto")
        splitStr(2) = If(IsNumeric(splitStr(2)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisY.Interval), SignificantDigits), "Auto")
        dropDown.Items.Item("5.2").Text = splitStr(0) & " ; " & splitStr(1) & " ; " & splitStr(2)

        ' The "5.3" box exists only if Y2 was enabled at setup, so it is refreshed only while Y2
        ' is enabled.
        If chart.ChartAreas(0).AxisY2.Enabled Then
            splitStr = dropDown.Items("5.3").Text.Split(separator, StringSplitOptions.RemoveEmptyEntries)
            ReDim Preserve splitStr(2)
            splitStr(0) = If(IsNumeric(splitStr(0)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisY2.Minimum), SignificantDigits), "Auto")
            splitStr(1) = If(IsNumeric(splitStr(1)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisY2.Maximum), SignificantDigits), "Auto")
            splitStr(2) = If(IsNumeric(splitStr(2)), RoundToSignificantDigits(CDbl(chart.ChartAreas(0).AxisY2.Interval), SignificantDigits), "Auto")
            dropDown.Items.Item("5.3").Text = splitStr(0) & " ; " & splitStr(1) & " ; " & splitStr(2)
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Name. Main menu items arrive with the ContextMenuStrip as
    ''' sender, while "5.4" arrives with the bounds drop-down as sender, so each case finds the
    ''' chart in its own way; a sender that is not the expected type leaves cM Nothing.
    ''' </summary>
    Private Sub menuItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        Select Case e.ClickedItem.Name
            'chart context menu item 1
            Case "1.0"
                ' Choosing zoom only arms it: the rectangle starts at the next left press in
                ' Chart_MouseDown, and Chart_MouseUp disarms it after that drag.
                Dim cM As ContextMenuStrip = TryCast(sender, ContextMenuStrip)
                If cM Is Nothing Or cM.SourceControl Is Nothing Then Exit Sub
                Dim chart As DataVisualization.Charting.Chart = TryCast(cM.SourceControl, DataVisualization.Charting.Chart)
                'make mouse events active
                chart.Tag.zoomingAllowed = True

                'chart context menu item 2
            Case "2.0"
                Dim cM As ContextMenuStrip = TryCast(sender, ContextMenuStrip)
                If cM Is Nothing Or cM.SourceControl Is Nothing Then Exit Sub
                Dim chart As DataVisualization.Charting.Chart = TryCast(cM.SourceControl, DataVisualization.Charting.Chart)
                'make mouse events active
                chart.Cursor = Cursors.SizeAll
                ' Pan is armed in the same way; the SizeAll cursor stays until Chart_MouseUp sets
                ' the default cursor back.
                chart.Tag.panningAllowed = True

                'chart context menu item 3
            Case "3.0"
                Dim cM As ContextMenuStrip = TryCast(sender, ContextMenuStrip)
                If cM Is Nothing Or cM.SourceControl Is Nothing Then Exit Sub
                Dim chart As DataVisualization.Charting.Chart = TryCast(cM.SourceControl, DataVisualization.Charting.Chart)

                ' Puts back the base scales and background image captured in ChartScaleData,
                ' undoing every zoom, pan and typed bound since the last capture.
                chart.Tag.ResetAxisScale()

                'chart context menu item 4
            Case "4.0"
                Dim cM As ContextMenuStrip = TryCast(sender, ContextMenuStrip)
                If cM Is Nothing Or cM.SourceControl Is Nothing Then Exit Sub
                Dim chart As DataVisualization.Charting.Chart = TryCast(cM.SourceControl, DataVisualization.Charting.Chart)

                ' Toggles the flag that Chart_MouseMove checks before drawing the crosshair and
                ' tooltip, and relabels the item to name the next action.
                If Not chart.Tag.showingCross Then
                    'make mouse events active
                    chart.Tag.showingCross = True
                    cM.Items("4.0").Text = txt_HideCross(LangIndex)
                Else
                    chart.Tag.showingCross = False
                    cM.Items("4.0").Text = txt_ShowCross(LangIndex)
                End If

                'chart context drop down menu item 5.x.4
            Case "5.4"
                ' Here sender is the drop-down, so the chart is found through its OwnerItem
                ' ("5.0") and the Owner of that item, the context menu.
                Dim dropDown As ToolStripDropDown = CType(sender, ToolStripDropDown)
                Dim menu As ContextMenuStrip = CType(dropDown.OwnerItem.Owner, ContextMenuStrip)
                If menu Is Nothing Or menu.SourceControl Is Nothing Then Exit Sub
                Dim chart As DataVisualization.Charting.Chart = TryCast(menu.SourceControl, DataVisualization.Charting.Chart)

                ' Set when any box fails, so a single message covers all boxes; boxes that are
                ' valid are still applied.
                Dim invalidInput As Boolean = False
                Dim splitStr() As String

                ' A box is applied only when it splits into exactly three non-empty parts. For
                ' example, "Auto ; 10 ; 2" sets Minimum to NaN, which returns that bound to
                ' automatic, Maximum to 10 and Interval to 2, whereas "0 ;; 10" leaves two parts
                ' after RemoveEmptyEntries and is rejected.
                splitStr = dropDown.Items("5.1").Text.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                If splitStr.Length - 1 = 2 Then
                    ' IsNumeric decides whether a part is a number, and Val reads it; a part such
                    ' as "Auto" becomes NaN.
                    chart.ChartAreas(0).AxisX.Minimum = If(IsNumeric(splitStr(0)), Val(splitStr(0)), Double.NaN)
                    chart.ChartAreas(0).AxisX.Maximum = If(IsNumeric(splitStr(1)), Val(splitStr(1)), Double.NaN)
                    chart.ChartAreas(0).AxisX.Interval = If(IsNumeric(splitStr(2)), Val(splitStr(2)), Double.NaN)
                Else
                    invalidInput = True
                    ' Rejected text is replaced with the live axis values, so the box shows a
                    ' usable triple again, and any value with more than DecimalLimit decimal
                    ' places is written as "Auto".
                    ReDim splitStr(2)
                    splitStr(0) = CStr(chart.ChartAreas(0).AxisX.Minimum)
                    splitStr(1) = CStr(chart.ChartAreas(0).AxisX.Maximum)
                    splitStr(2) = CStr(chart.ChartAreas(0).AxisX.Interval)
                    If NumberOfDecimalPlaces(CDbl(splitStr(0))) > DecimalLimit Then splitStr(0) = "Auto"
                    If NumberOfDecimalPlaces(CDbl(splitStr(1))) > DecimalLimit Then splitStr(1) = "Auto"
                    If NumberOfDecimalPlaces(CDbl(splitStr(2))) > DecimalLimit Then splitStr(2) = "Auto"
                    dropDown.Items.Item("5.1").Text = splitStr(0) & " ; " & splitStr(1) & " ; " & splitStr(2)
                End If

                splitStr = dropDown.Items("5.2").Text.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                If splitStr.Length - 1 = 2 Then
                    chart.ChartAreas(0).AxisY.Minimum = If(IsNumeric(splitStr(0)), Val(splitStr(0)), Double.NaN)
                    chart.ChartAreas(0).AxisY.Maximum = If(IsNumeric(splitStr(1)), Val(splitStr(1)), Double.NaN)
                    chart.ChartAreas(0).AxisY.Interval = If(IsNumeric(splitStr(2)), Val(splitStr(2)), Double.NaN)
                Else
                    invalidInput = True
                    ReDim splitStr(2)
                    splitStr(0) = CStr(chart.ChartAreas(0).AxisY.Minimum)
                    splitStr(1) = CStr(chart.ChartAreas(0).AxisY.Maximum)
                    splitStr(2) = CStr(chart.ChartAreas(0).AxisY.Interval)
                    If NumberOfDecimalPlaces(CDbl(splitStr(0))) > DecimalLimit Then splitStr(0) = "Auto"
                    If NumberOfDecimalPlaces(CDbl(splitStr(1))) > DecimalLimit Then splitStr(1) = "Auto"
                    If NumberOfDecimalPlaces(CDbl(splitStr(2))) > DecimalLimit Then splitStr(2) = "Auto"
                    dropDown.Items.Item("5.2").Text = splitStr(0) & " ; " & splitStr(1) & " ; " & splitStr(2)
                End If

                If chart.ChartAreas(0).AxisY2.Enabled Then
                    splitStr = dropDown.Items("5.3").Text.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                    If splitStr.Length - 1 = 2 Then
                        chart.ChartAreas(0).AxisY2.Minimum = If(IsNumeric(splitStr(0)), Val(splitStr(0)), Double.NaN)
                        chart.ChartAreas(0).AxisY2.Maximum = If(IsNumeric(splitStr(1)), Val(splitStr(1)), Double.NaN)
                        chart.ChartAreas(0).AxisY2.Interval = If(IsNumeric(splitStr(2)), Val(splitStr(2)), Double.NaN)
                    Else
                        invalidInput = True
                        ReDim splitStr(2)
                        splitStr(0) = CStr(chart.ChartAreas(0).AxisY2.Minimum)
                        splitStr(1) = CStr(chart.ChartAreas(0).AxisY2.Maximum)
                        splitStr(2) = CStr(chart.ChartAreas(0).AxisY2.Interval)
                        If NumberOfDecimalPlaces(CDbl(splitStr(0))) > DecimalLimit Then splitStr(0) = "Auto"
                        If NumberOfDecimalPlaces(CDbl(splitStr(1))) > DecimalLimit Then splitStr(1) = "Auto"
                        If NumberOfDecimalPlaces(CDbl(splitStr(2))) > DecimalLimit Then splitStr(2) = "Auto"
                        dropDown.Items.Item("5.3").Text = splitStr(0) & " ; " & splitStr(1) & " ; " & splitStr(2)
                    End If
                End If

                ' Shown once, after every box has been processed.
                If invalidInput Then MsgBox("Invalid input !")

                ' Recomputes label formats, intervals and grid offsets of all three axes from the
                ' bounds just set.
                SetAxisFormats(chart)

                'chart context menu item 6
            Case "6.0"
                Dim cM As ContextMenuStrip = TryCast(sender, ContextMenuStrip)
                If cM Is Nothing Or cM.SourceControl Is Nothing Then Exit Sub
                Dim chart As DataVisualization.Charting.Chart = TryCast(cM.SourceControl, DataVisualization.Charting.Chart)
                ' The menu is hidden before the modal save dialog opens, so it does not stay on
                ' screen over it.
                cM.Hide()

                Using savFileDlg As New SaveFileDialog
                    savFileDlg.InitialDirectory = DirMyImages
                    ' Only PNG is offered, which matches the ChartImageFormat.Png passed to
                    ' SaveImage below.
                    savFileDlg.Filter = "Images Files (*.png)|*.png"
                    savFileDlg.AddExtension = True

                    If savFileDlg.ShowDialog() = DialogResult.OK Then
                        chart.SaveImage(savFileDlg.FileName, DataVisualization.Charting.ChartImageFormat.Png)
                    End If
                End Using

                'chart context menu item 7
            Case "7.0"
                Dim cM As ContextMenuStrip = TryCast(sender, ContextMenuStrip)
                If cM Is Nothing Or cM.SourceControl Is Nothing Then Exit Sub
                Dim chart As DataVisualization.Charting.Chart = TryCast(cM.SourceControl, DataVisualization.Charting.Chart)

                ' Maximize first stores the current location and size in the Tag so that the
                ' restore branch can put them back. A parent of 800 x 600 gives a chart of 790 x
                ' 590 at (5, 5), a 5-pixel margin on every side.
                If Not chart.Tag.isMaximized Then
                    'maximize chart size
                    chart.BringToFront()
                    chart.Tag.Location = chart.Location
                    chart.Tag.Size = chart.Size
                    chart.Size = New Size(chart.Parent.Size.Width - 10, chart.Parent.Size.Height - 10)
                    chart.Location = New Point(5, 5)
                    chart.Tag.isMaximized = True
                    cM.Items("7.0").Text = txt_NormalSize(LangIndex)
                Else
                    'restore previous coordinates
                    chart.SendToBack()
                    chart.Size = CType(chart.Tag.Size(), Size)
                    chart.Location = CType(chart.Tag.Location(), Point)
                    chart.Tag.isMaximized = False
                    cM.Items("7.0").Text = txt_MaximizeSize(LangIndex)
                End If


        End Select

    End Sub

    ''' <summary>
    ''' Applies a single box when Enter is pressed in it, using the same three-part rule as "5.4";
    ''' the chart lookup runs for every key, but any key other than Enter then does nothing.
    ''' </summary>
    Private Sub EnterKeyPressed(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        Dim box As ToolStripTextBox = CType(sender, ToolStripTextBox)
        ' Mono leaves OwnerItem Nothing for an item of a drop-down: the drop-down's own OwnerItem
        ' is the same item, and is set.
        Dim menu As ContextMenuStrip = CType(CType(box.Owner, ToolStripDropDown).OwnerItem.Owner, ContextMenuStrip)
        If menu Is Nothing Or menu.SourceControl Is Nothing Then Exit Sub
        Dim chart As DataVisualization.Charting.Chart = TryCast(menu.SourceControl, DataVisualization.Charting.Chart)

        If e.KeyCode = Keys.Enter Then
            Dim splitStr() As String

            ' sender is the box itself, reached late-bound, and its Name picks the axis in both
            ' branches below.
            splitStr = sender.Text.Split(separator, StringSplitOptions.RemoveEmptyEntries)
            If splitStr.Length - 1 = 2 Then
                Select Case sender.Name
                    Case "5.1"
                        chart.ChartAreas(0).AxisX.Minimum = If(IsNumeric(splitStr(0)), Val(splitStr(0)), Double.NaN)
                        chart.ChartAreas(0).AxisX.Maximum = If(IsNumeric(splitStr(1)), Val(splitStr(1)), Double.NaN)
                        chart.ChartAreas(0).AxisX.Interval = If(IsNumeric(splitStr(2)), Val(splitStr(2)), Double.NaN)
                    Case "5.2"
                        chart.ChartAreas(0).AxisY.Minimum = If(IsNumeric(splitStr(0)), Val(splitStr(0)), Double.NaN)
                        chart.ChartAreas(0).AxisY.Maximum = If(IsNumeric(splitStr(1)), Val(splitStr(1)), Double.NaN)
                        chart.ChartAreas(0).AxisY.Interval = If(IsNumeric(splitStr(2)), Val(splitStr(2)), Double.NaN)
                    Case "5.3"
                        chart.ChartAreas(0).AxisY2.Minimum = If(IsNumeric(splitStr(0)), Val(splitStr(0)), Double.NaN)
                        chart.ChartAreas(0).AxisY2.Maximum = If(IsNumeric(splitStr(1)), Val(splitStr(1)), Double.NaN)
                        chart.ChartAreas(0).AxisY2.Interval = If(IsNumeric(splitStr(2)), Val(splitStr(2)), Double.NaN)
                End Select
            Else
                ' Unlike "5.4", the box is rewritten and the message shown right away, since only
                ' this one box is involved.
                ReDim splitStr(2)
                Select Case sender.Name
                    Case "5.1"
                        splitStr(0) = CStr(chart.ChartAreas(0).AxisX.Minimum)
                        splitStr(1) = CStr(chart.ChartAreas(0).AxisX.Maximum)
                        splitStr(2) = CStr(chart.ChartAreas(0).AxisX.Interval)
                    Case "5.2"
                        splitStr(0) = CStr(chart.ChartAreas(0).AxisY.Minimum)
                        splitStr(1) = CStr(chart.ChartAreas(0).AxisY.Maximum)
                        splitStr(2) = CStr(chart.ChartAreas(0).AxisY.Interval)
                    Case "5.3"
                        splitStr(0) = CStr(chart.ChartAreas(0).AxisY2.Minimum)
                        splitStr(1) = CStr(chart.ChartAreas(0).AxisY2.Maximum)
                        splitStr(2) = CStr(chart.ChartAreas(0).AxisY2.Interval)
                End Select
                If NumberOfDecimalPlaces(CDbl(splitStr(0))) > DecimalLimit Then splitStr(0) = "Auto"
                If NumberOfDecimalPlaces(CDbl(splitStr(1))) > DecimalLimit Then splitStr(1) = "Auto"
                If NumberOfDecimalPlaces(CDbl(splitStr(2))) > DecimalLimit Then splitStr(2) = "Auto"
                box.Text = splitStr(0) & " ; " & splitStr(1) & " ; " & splitStr(2)
                MsgBox("Invalid input !")
            End If
            ' Runs after either branch, so formats are recomputed even when the input was
            ' rejected.
            SetAxisFormats(chart)
        End If
    End Sub

    ''' <summary>
    ''' Does three jobs on each move: a zoom or pan step while one is armed, restoring the
    ''' previously enlarged marker, and the crosshair with its tooltip when no drag is in progress.
    ''' </summary>
    Private Sub Chart_MouseMove(chart As Object, e As System.Windows.Forms.MouseEventArgs)
        ' With On Error Resume Next, a statement that throws is skipped and the next one runs; so,
        ' for example, isCalcPanZoom is still cleared after a failing pan step.
        On Error Resume Next
        ' Axis work happens only while zoom or pan is armed from the menu; otherwise only the
        ' crosshair part below runs.
        If chart.Tag.zoomingAllowed Or chart.Tag.panningAllowed Then
            'Get axes
            Dim AxX As DataVisualization.Charting.Axis = chart.ChartAreas(0).AxisX
            Dim AxY As DataVisualization.Charting.Axis = chart.ChartAreas(0).AxisY
            Dim AxY2 As DataVisualization.Charting.Axis = chart.ChartAreas(0).AxisY2

            '  Keep mouse pointer coordinates inside
            '  the chart area (Max & Min axes values)
            Dim AxXMin As Single = AxX.ValueToPixelPosition(AxX.Minimum)
            Dim AxXMax As Single = AxX.ValueToPixelPosition(AxX.Maximum)
            Dim AxYMin As Single = AxY.ValueToPixelPosition(AxY.Minimum)
            Dim AxYMax As Single = AxY.ValueToPixelPosition(AxY.Maximum)

            ' This clamps the pointer to the plot area. Pixel Y grows downward, so the Y maximum
            ' has the smaller pixel value unless the axis is reversed: the clamps are the smaller
            ' and the larger pixel of either axis.
            Dim mouseX As Integer = CInt(Math.Max(Math.Min(AxXMin, AxXMax), Math.Min(CSng(e.X), Math.Max(AxXMin, AxXMax))))
            Dim mouseY As Integer = CInt(Math.Max(Math.Min(AxYMax, AxYMin), Math.Min(CSng(e.Y), Math.Max(AxYMax, AxYMin))))

            If zoomingNow Then
                If isCalcPanZoom = False Then
                    isCalcPanZoom = True
                    'Erase the previous zoom rectangle by drawing over it
                    DrawZoomRect(chart)
                    'Update the actual zoom rectangle
                    zoomRect.Width = mouseX - zoomRect.Left
                    zoomRect.Height = mouseY - zoomRect.Top
                    'Draw the new zoom rectangle
                    DrawZoomRect(chart)
                    isCalcPanZoom = False
                End If
            ElseIf panningNow Then
                If isCalcPanZoom = False Then
                    isCalcPanZoom = True
                    ' The value under the pointer minus the value under the previous step's pixel.
                    ' If 50 pixels to the right span 2 units of X, dragging right by 50 pixels
                    ' gives dValX = 2.
                    Dim dValX As Double = AxX.PixelPositionToValue(mouseX) - AxX.PixelPositionToValue(panStart.X)
                    Dim dValY As Double = AxY.PixelPositionToValue(mouseY) - AxY.PixelPositionToValue(panStart.Y)
                    Dim dValY2 As Double = AxY2.PixelPositionToValue(mouseY) - AxY2.PixelPositionToValue(panStart.Y)

                    ' Both bounds move by the same amount, so the range keeps its width; with
                    ' dValX = 2, an X range of 0 to 10 becomes -2 to 8 and the data follows the
                    ' pointer to the right. A downward drag gives a negative dValY and raises the
                    ' Y bounds, moving the data down.
                    AxX.Minimum -= dValX
                    AxX.Maximum -= dValX
                    AxY.Minimum -= dValY
                    AxY.Maximum -= dValY
                    AxY2.Minimum -= dValY2
                    AxY2.Maximum -= dValY2
                    SetAxisFormats(chart)

                    ' The image shift uses panStart before it is overwritten below, and is the
                    ' pixel step in the opposite direction to the pointer.
                    If chart.tag.backImgExist = True Then
                        PanBackImage(CType(chart, DataVisualization.Charting.Chart), panStart.X - mouseX, panStart.Y - mouseY)
                    End If

                    ' The next move measures from here, so every step adds only the distance moved
                    ' since the previous one.
                    panStart.X = mouseX
                    panStart.Y = mouseY
                    isCalcPanZoom = False
                End If
            End If
        End If

        ' The point enlarged on the previous move gets its saved size and style back before a new
        ' hit test picks the next one.
        If Not IsNothing(chart.Tag.LastPoint) And chart.Tag.ShowSnap Then
            chart.Tag.LastPoint.MarkerSize = chart.Tag.LastMarkerSize
            chart.Tag.LastPoint.MarkerStyle = chart.Tag.LastMarkerStyle
        End If
        ' The crosshair and tooltip are left alone during a drag, which keeps the reversible zoom
        ' frame and the pan steps free of them.
        If chart.Tag.showingCross And Not zoomingNow And Not panningNow Then
            Dim HitTest_Result As DataVisualization.Charting.HitTestResult = chart.HitTest(e.X, e.Y)

            Dim curPos As String = Nothing
            Dim ptTrace As String = Nothing
            Dim cArea As DataVisualization.Charting.ChartArea = chart.ChartAreas(0)
            Dim AxX As DataVisualization.Charting.Axis = cArea.AxisX
            Dim AxY As DataVisualization.Charting.Axis = cArea.AxisY
            ' Pointer position in X and Y axis values; Y2 is not used for the crosshair.
            Dim mouseX As Double = AxX.PixelPositionToValue(e.X)
            Dim mouseY As Double = AxY.PixelPositionToValue(e.Y)

            If HitTest_Result.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
                Dim Idx As Integer = HitTest_Result.PointIndex
                ' HitTest gives a point index; that point and the one before it are compared by
                ' their distance to the pointer, measured in axis values, and the closer one is
                ' kept. With Idx 5, d1 = 0.3 to point 4 and d2 = 0.7 to point 5, Idx becomes 4,
                ' and a tie also picks the earlier point.
                If Idx > 0 Then
                    Dim Pt1_X As Single = CSng(HitTest_Result.Series.Points(Idx - 1).XValue)
                    Dim Pt1_Y As Single = CSng(HitTest_Result.Series.Points(Idx - 1).YValues(0))
                    Dim Pt2_X As Single = CSng(HitTest_Result.Series.Points(Idx).XValue)
                    Dim Pt2_Y As Single = CSng(HitTest_Result.Series.Points(Idx).YValues(0))
                    Dim d1 As Single = CSng((((Pt1_X - mouseX) ^ 2 + (Pt1_Y - mouseY) ^ 2) ^ 0.5))
                    Dim d2 As Single = CSng((((Pt2_X - mouseX) ^ 2 + (Pt2_Y - mouseY) ^ 2) ^ 0.5))
                    If d1 <= d2 Then Idx -= 1
                End If
                Dim curPt As DataVisualization.Charting.DataPoint = HitTest_Result.Series.Points(Idx)
                Dim xVal As Single = CSng(Math.Round(curPt.XValue, 4))
                Dim yVal As Single = CSng(Math.Round(curPt.YValues(0), 4))
                ' The marker is saved before it is enlarged, which is what the restore at the top
                ' of the next move puts back.
                If chart.Tag.ShowSnap Then
                    chart.Tag.LastMarkerSize = curPt.MarkerSize
                    chart.Tag.LastMarkerStyle = curPt.MarkerStyle
                    curPt.MarkerSize = DefaultMarkerSize
                    curPt.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                End If
                curPt = Nothing
                ' Remembers the enlarged point so the next move can restore it.
                chart.Tag.LastPoint = HitTest_Result.Series.Points(Idx)
                ttCol2 = HitTest_Result.Series.Color
                ptTrace = "Nearest pt : [" & HitTest_Result.Series.Name & "] " & _
                                    FormatCoord(xVal) & " , " & FormatCoord(yVal)
            End If

            ' The crosshair is drawn only over a chart area and strictly inside the X and Y axis
            ' ranges; a pointer exactly on a bound counts as outside.
            If Not HitTest_Result.ChartArea Is Nothing And _
                mouseX > AxX.Minimum And mouseX < AxX.Maximum And _
                mouseY > AxY.Minimum And mouseY < AxY.Maximum Then

                'Extend lines from plot area edges to cursor position
                Dim tl As Point = New Point(e.X, e.Y)
                With chart.ChartAreas(0)
                    .CursorX.LineWidth = 1
                    .CursorY.LineWidth = 1
                    ' The second argument False places the cursor lines at the exact pointer pixel
                    ' instead of rounding them to a boundary.
                    .CursorX.SetCursorPixelPosition(tl, False)
                    .CursorY.SetCursorPixelPosition(tl, False)
                End With

                ' The tooltip is shown again only when the pointer location differs from tl, the
                ' location stored on the previous move.
                If e.Location <> CType(chart.Tag.tl, Point) Then
                    curPos = "Current pos. : " & FormatCoord(CSng(mouseX)) & " , " & FormatCoord(CSng(mouseY))
                    ' The two lines are joined by vbCrLf, which toolTip_Draw splits to colour each
                    ' one; the tip appears 10 pixels below and right of the pointer.
                    tt.Show(curPos & vbCrLf & ptTrace, chart, New Point(e.X + 10, e.Y + 10))
                End If
                chart.Tag.tl = e.Location
            Else
                ' Outside the plot the tooltip is cleared and hidden, but the cursor lines keep
                ' their last position until the block below or Chart_MouseLeave hides them.
                tt.SetToolTip(CType(chart, Control), Nothing)
                tt.Hide(CType(chart, IWin32Window))
            End If
        End If

        ' With the cross switched off, width 0 hides the cursor lines and the tooltip is removed.
        If Not chart.Tag.showingCross And Not zoomingNow And Not panningNow Then
            chart.ChartAreas(0).CursorX.LineWidth = 0
            chart.ChartAreas(0).CursorY.LineWidth = 0
            tt.SetToolTip(CType(chart, Control), Nothing)
            tt.Hide(CType(chart, IWin32Window))
        End If
    End Sub

    ''' <summary>
    ''' A left press starts the zoom rectangle or the pan that the chart menu allowed. It leaves
    ''' openingAllowed alone, which the form's own handler may have set just before.
    ''' </summary>
    Private Sub Chart_MouseDown(chart As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Only the left button drags, so the right-click that opens the menu never starts or ends
        ' a zoom.
        If e.Button <> MouseButtons.Left Then Exit Sub
        If chart.Tag.zoomingAllowed Then
            ' A zero-size frame is drawn at the press point so that the first erase draw in
            ' Chart_MouseMove has a frame to cancel.
            zoomRect = New Rectangle(e.Location, Size.Empty)
            zoomingNow = True
            DrawZoomRect(chart)
        ElseIf chart.Tag.panningAllowed Then
            ' The press point is the first reference for the pan steps in Chart_MouseMove.
            panStart = e.Location
            panningNow = True
        End If
    End Sub

    ''' <summary>
    ''' The left release ends the zoom (the rectangle made positive, then applied) or the pan, and
    ''' the menu action with it.
    ''' </summary>
    Private Sub Chart_MouseUp(chart As Object, e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Exit Sub
        If zoomingNow Then
            ' Drawing the last frame once more erases it before the axes change.
            DrawZoomRect(chart)
            ' Makes the rectangle positive: a press at (200, 150) released at (100, 50) leaves
            ' Left 200 and Width -100, which becomes (100, 50) to (200, 150).
            zoomRect = Rectangle.FromLTRB(Math.Min(zoomRect.Left, zoomRect.Right), Math.Min(zoomRect.Top, zoomRect.Bottom),
                                          Math.Max(zoomRect.Left, zoomRect.Right), Math.Max(zoomRect.Top, zoomRect.Bottom))
            ZoomInToZoomRect(chart)
        End If
        ' Both modes are disarmed on every left release, so each menu choice serves one drag, and
        ' a click without a drag disarms it too.
        zoomingNow = False
        panningNow = False
        chart.Tag.zoomingAllowed = False
        chart.Tag.panningAllowed = False
        chart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hides the crosshair and tooltip when the pointer leaves the chart; with the cross off,
    ''' Chart_MouseMove has already hidden them.
    ''' </summary>
    Private Sub Chart_MouseLeave(chart As Object, e As System.EventArgs)
        On Error Resume Next
        If chart.Tag.showingCross Then
            chart.ChartAreas(0).CursorX.LineWidth = 0
            chart.ChartAreas(0).CursorY.LineWidth = 0
            tt.SetToolTip(CType(chart, Control), Nothing)
            tt.Hide(CType(chart, IWin32Window))
        End If
    End Sub

    ''' <summary>
    ''' Draws zoomRect as a reversible frame on the screen in the chart's back colour; drawing the
    ''' same rectangle a second time restores the pixels underneath, which is how the move and
    ''' release handlers erase it.
    ''' </summary>
    Private Sub DrawZoomRect(chart As DataVisualization.Charting.Chart)

        'Draw a variable zoom toRectangle
        Dim rc As Rectangle = chart.RectangleToScreen(zoomRect)

        ' DrawReversibleFrame works in screen coordinates, hence RectangleToScreen.
        ControlPaint.DrawReversibleFrame(rc, chart.BackColor, FrameStyle.Thick)
    End Sub

    Private Sub DrawPanDir(chart As DataVisualization.Charting.Chart)

        'Draw a variable panning line
        Dim rc1 As Point = chart.PointToScreen(panStart)
        Dim rc2 As Point = chart.PointToScreen(panEnd)

        ControlPaint.DrawReversibleLine(rc1, rc2, chart.BackColor)
    End Sub

    Private Sub ZoomInToZoomRect(chart As DataVisualization.Charting.Chart)
        ' A click without a drag gives zero width or height, and the axes stay unchanged.
        If zoomRect.Width = 0 Or zoomRect.Height = 0 Then Exit Sub

        'Get a copy of the zoomRect and clip it to fit 
        'inside the chart's plot area
        Dim newZoomRect As Rectangle = zoomRect
        ' The rectangle is clipped to the inner plot area computed by ChartScaleData, so a frame
        ' that goes past the axes zooms only to the plot edge; a frame that lies entirely outside
        ' the plot does nothing.
        Dim scaleData As ChartScaleData = TryCast(chart.Tag, ChartScaleData)
        Dim plotAreaRect As Rectangle = scaleData.innerPlotRectangle
        If newZoomRect.IntersectsWith(plotAreaRect) Then
            newZoomRect.Intersect(plotAreaRect)
            SetZoomAxisScale(chart, chart.ChartAreas(0).AxisX, newZoomRect.Left, newZoomRect.Right)
            ' Bottom is the low pixel for Y because pixel Y grows downward, so the bottom edge
            ' holds the smaller value.
            SetZoomAxisScale(chart, chart.ChartAreas(0).AxisY, newZoomRect.Bottom, newZoomRect.Top)
            ' Y2 receives the same pixel span and converts it with its own scale.
            SetZoomAxisScale(chart, chart.ChartAreas(0).AxisY2, newZoomRect.Bottom, newZoomRect.Top)
            ' The image is rescaled after the axes, because ZoomBackImage reads the new axis
            ' bounds.
            If scaleData.backImgExist Then
                ZoomBackImage(chart, newZoomRect.Left, newZoomRect.Top)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns a pixel span into new axis bounds and sets five major divisions; pxLow and pxHi are
    ''' the pixels of the lower and upper values on an axis that is not reversed.
    ''' </summary>
    Private Sub SetZoomAxisScale(chart As DataVisualization.Charting.Chart, axis As DataVisualization.Charting.Axis, pxLow As Integer, pxHi As Integer)

        Dim axMax, axMin As Double
        If axis.IsReversed = False Then
            ' The converted values are clamped to the current bounds, so a zoom can only narrow
            ' the range, never widen it.
            axMin = Math.Max(axis.Minimum, axis.PixelPositionToValue(pxLow))
            axMax = Math.Min(axis.Maximum, axis.PixelPositionToValue(pxHi))
        Else
            ' On a reversed axis the low pixel holds the larger value; the same clamping applies.
            axMax = Math.Min(axis.Maximum, axis.PixelPositionToValue(pxLow))
            axMin = Math.Max(axis.Minimum, axis.PixelPositionToValue(pxHi))
        End If

        ' Five major intervals: bounds of 2.5 and 7.5 give an interval of 1. The minor grid is
        ' switched off after a zoom, and SetAxisFormats then sets its interval to a fifth of the
        ' new one.
        Dim axInt As Double = (axMax - axMin) / 5
        axis.Minimum = axMin
        axis.Maximum = axMax
        axis.Interval = axInt
        axis.MinorGrid.Enabled = False
        SetAxisFormats(chart)
    End Sub

    Private Sub ZoomBackImage(chart As DataVisualization.Charting.Chart, startX As Integer, startY As Integer)
        Dim imgPosX As Single = chart.Tag.backImgPosX
        Dim imgPosY As Single = chart.Tag.backImgPosY
        Dim imgScaleX As Single, imgScaleY As Single

        'get x-scale change
        Dim axX As DataVisualization.Charting.Axis = chart.ChartAreas(0).AxisX
        ' Scale factor is the base range over the current range: a base X range of 0 to 100 zoomed
        ' to 20 to 70 gives 100 / 50 = 2.
        imgScaleX = CSng((chart.Tag.xBaseMax - chart.Tag.xBaseMin) / _
                        (axX.Maximum - axX.Minimum))
        ' The new offset is the previous offset divided by the new scale plus the distance in
        ' pixels from the plot's left edge to the zoom frame's left edge.
        imgPosX = CSng(imgPosX / imgScaleX + startX - axX.ValueToPixelPosition(axX.Minimum))

        'get y-scale change
        Dim axY As DataVisualization.Charting.Axis = chart.ChartAreas(0).AxisY
        imgScaleY = CSng((chart.Tag.yBaseMax - chart.Tag.yBaseMin) / _
                        (axY.Maximum - axY.Minimum))
        ' For Y, the frame's top is measured from the pixel of the axis Maximum, which lies at the
        ' top of a Y axis that is not reversed.
        imgPosY = CSng(imgPosY / imgScaleY + startY - axY.ValueToPixelPosition(axY.Maximum))

        ' The scale and position are stored in the Tag, where PanBackImage and SetChartImage read
        ' them.
        chart.Tag.backImgScaleX = imgScaleX
        chart.Tag.backImgScaleY = imgScaleY
        chart.Tag.backImgPosX = imgPosX
        chart.Tag.backImgPosY = imgPosY

        ' Re-renders the background from the stored source image using the values just saved.
        SetChartImage(chart)
    End Sub

    Private Sub PanBackImage(chart As DataVisualization.Charting.Chart, imgDecX As Integer, imgDecY As Integer)

        Dim imgScaleX As Double = chart.Tag.backImgScaleX
        Dim imgScaleY As Double = chart.Tag.backImgScaleY

        ' A pixel step divided by the scale gives the offset in source-image pixels: a 10-pixel
        ' step at scale 2 adds 5. The result is rounded to a whole pixel by CInt.
        imgDecX = CInt(imgDecX / imgScaleX + chart.Tag.backImgPosX)
        imgDecY = CInt(imgDecY / imgScaleY + chart.Tag.backImgPosY)

        chart.Tag.backImgPosX = imgDecX
        chart.Tag.backImgPosY = imgDecY

        SetChartImage(chart)
    End Sub

    Private Sub SetChartImage(chart As DataVisualization.Charting.Chart)

        Dim imgScaleX As Single = chart.Tag.backImgScaleX
        Dim imgScaleY As Single = chart.Tag.backImgScaleY
        Dim imgPosX As Single = chart.Tag.backImgPosX
        Dim imgPosY As Single = chart.Tag.backImgPosY

        ' The source is the copy held in the Tag, never the chart's current background image, so
        ' every zoom and pan re-renders from the original.
        Dim cht_img As Bitmap = CType(chart.Tag.backImg, Bitmap)

        ' The canvas is twice as wide and four times as tall as the source image, and anything the
        ' transform places outside it is cut off.
        Dim newImage As New Bitmap(cht_img.Width * 2, cht_img.Height * 4)
        newImage.SetResolution(cht_img.HorizontalResolution, cht_img.VerticalResolution)

        Using g As Graphics = Graphics.FromImage(newImage)
            ' Both calls use the default prepend order, so the translation applies first and the
            ' scale second: a source pixel x maps to (x - imgPosX) * imgScaleX. With imgPosX 50
            ' and scale 2, source x 50 lands at 0 and x 60 at 20.
            g.ScaleTransform(imgScaleX, imgScaleY)
            g.TranslateTransform(-imgPosX, -imgPosY)
            g.DrawImage(cht_img, New PointF(0, 0))
        End Using

        Try
            Dim NewImg As String = "MyPic"
            ' The previous named images are disposed before the collection is cleared, so each
            ' render releases the bitmap of the one before.
            For Each img As DataVisualization.Charting.NamedImage In chart.Images
                img.Dispose()
            Next
            chart.Images.Clear()
            ' The name "MyPic" is also what UpdateAxisBaseData searches for when it captures the
            ' background image.
            chart.Images.Add(New DataVisualization.Charting.NamedImage(NewImg, newImage))
            chart.ChartAreas(0).BackImage = NewImg
        Catch ex As Exception
            ' If replacing the image fails, the chart area is left without a background image.
            chart.ChartAreas(0).BackImage = ""
        End Try
    End Sub

    ''' <summary>
    ''' Per-chart state stored in chart.Tag: the base axis scales that Restore returns to, the
    ''' background image and its current zoom and pan, the armed menu modes, and the maximize and
    ''' snap bookkeeping.
    ''' </summary>
    Public Class ChartScaleData

        Public chart As DataVisualization.Charting.Chart
        ''' <summary>
        ''' Base values captured by UpdateAxisBaseData, read by ResetAxisScale and by
        ''' SetChartZoomWindows for the initial box texts; ZoomBackImage also uses the X and Y
        ''' ranges as the unzoomed reference.
        ''' </summary>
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

        ''' <summary>
        ''' When True, UpdateAxisBaseData rounds the captured bounds and intervals to two
        ''' significant digits.
        ''' </summary>
        Public RoundAxisScales As Boolean = True
        Public isZoomed As Boolean = False
        ''' <summary>
        ''' Private copy of the chart's "MyPic" image; ZoomBackImage and PanBackImage re-render the
        ''' background from it, and ResetAxisScale restores it.
        ''' </summary>
        Public backImg As Bitmap
        Public backImgExist As Boolean = False
        ''' <summary>
        ''' Background offset in source-image pixels and scale factors; 0 and 1 mean the image is
        ''' shown unzoomed and unpanned.
        ''' </summary>
        Public backImgPosX As Single
        Public backImgPosY As Single
        Public backImgScaleX As Single
        Public backImgScaleY As Single
        Public openingAllowed As Boolean = True
        ''' <summary>
        ''' Armed by the zoom and pan menu items and cleared on every left release.
        ''' </summary>
        Public zoomingAllowed As Boolean = False
        Public panningAllowed As Boolean = False
        ''' <summary>
        ''' The crosshair is on from the start until the menu toggles it.
        ''' </summary>
        Public showingCross As Boolean = True
        ''' <summary>
        ''' Location and size the chart had before it was maximized.
        ''' </summary>
        Public Location As Point
        Public Size As Size
        Public isMaximized As Boolean = False
        ''' <summary>
        ''' Pointer location at the previous tooltip update, used to avoid showing the same tooltip
        ''' again.
        ''' </summary>
        Public tl As Point = Point.Empty
        ''' <summary>
        ''' Marker size and style that LastPoint had before it was enlarged, put back on the next
        ''' move.
        ''' </summary>
        Public LastMarkerSize As Integer
        Public LastMarkerStyle As DataVisualization.Charting.MarkerStyle
        Public LastPoint As DataVisualization.Charting.DataPoint
        Public ShowSnap As Boolean = False
        ''' <summary>
        ''' The constructor captures the base data at once, so the axes and any "MyPic" image should
        ''' already be in place when SetChartZoomWindows runs.
        ''' </summary>
        Public Sub New(chart As DataVisualization.Charting.Chart)
            Me.chart = chart
            Me.UpdateAxisBaseData()
        End Sub

        ''' <summary>
        ''' Captures the current axes as the base scale; calling it again later makes Restore return
        ''' to that new view.
        ''' </summary>
        Public Sub UpdateAxisBaseData()
            With chart.ChartAreas(0).AxisX
                If RoundAxisScales Then
                    xBaseMin = RoundToSignificantDigits(.Minimum, 2)
                    xBaseMax = RoundToSignificantDigits(.Maximum, 2)
                    xBaseInt = RoundToSignificantDigits(.Interval, 2)
                    xBaseMinorInt = RoundToSignificantDigits(.MinorGrid.Interval, 2)
                Else
                    xBaseMin = .Minimum
                    xBaseMax = .Maximum
                    xBaseInt = .Interval
                    xBaseMinorInt = .MinorGrid.Interval
                End If

                ' The X minimum snaps to 0 when it lies above -0.05 and no series has a negative X
                ' value; for example, a minimum of 0.02 with all X values at or above 0 becomes 0.
                Dim xMinToZero As Boolean = xBaseMin > -0.05
                For Each curSerie As DataVisualization.Charting.Series In chart.Series
                    If curSerie.Points.Count > 0 AndAlso curSerie.Points.FindMinByValue("X").XValue < 0 Then
                        xMinToZero = False
                    End If
                Next
                If xMinToZero Then
                    xBaseMin = 0
                End If
                ' Bounds smaller than 0.01 in magnitude count as 0. If min and max then become
                ' equal, max is set to min + 1: 0.004 and 0.006 become 0 and 1. NaN fails every
                ' one of these tests and passes through unchanged.
                If Math.Abs(xBaseMin) < 0.01 Then xBaseMin = 0
                If Math.Abs(xBaseMax) < 0.01 Then xBaseMax = 0
                If xBaseMax = xBaseMin Then xBaseMax = xBaseMin + 1

                xMinorGridEnabled = .MinorGrid.Enabled
                xLabelStyle = LabelStyleFormat(xBaseInt, xBaseMin, xBaseMax)
            End With
            With chart.ChartAreas(0).AxisY
                If RoundAxisScales Then
                    yBaseMin = RoundToSignificantDigits(.Minimum, 2)
                    yBaseMax = RoundToSignificantDigits(.Maximum, 2)
                    yBaseInt = RoundToSignificantDigits(.Interval, 2)
                    yBaseMinorInt = RoundToSignificantDigits(.MinorGrid.Interval, 2)
                Else
                    yBaseMin = .Minimum
                    yBaseMax = .Maximum
                    yBaseInt = .Interval
                    yBaseMinorInt = .MinorGrid.Interval
                End If

                If Math.Abs(yBaseMin) < 0.01 Then yBaseMin = 0
                If Math.Abs(yBaseMax) < 0.01 Then yBaseMax = 0
                If yBaseMax = yBaseMin Then yBaseMax = yBaseMin + 1

                yMinorGridEnabled = .MinorGrid.Enabled
                yLabelStyle = LabelStyleFormat(yBaseInt, yBaseMin, yBaseMax)
            End With
            With chart.ChartAreas(0).AxisY2
                If RoundAxisScales Then
                    y2BaseMin = RoundToSignificantDigits(.Minimum, 2)
                    y2BaseMax = RoundToSignificantDigits(.Maximum, 2)
                    y2BaseInt = RoundToSignificantDigits(.Interval, 2)
                    y2BaseMinorInt = RoundToSignificantDigits(.MinorGrid.Interval, 2)
                Else
                    y2BaseMin = .Minimum
                    y2BaseMax = .Maximum
                    y2BaseInt = .Interval
                    y2BaseMinorInt = .MinorGrid.Interval
                End If

                If Math.Abs(y2BaseMin) < 0.01 Then y2BaseMin = 0
                If Math.Abs(y2BaseMax) < 0.01 Then y2BaseMax = 0
                If y2BaseMax = y2BaseMin Then y2BaseMax = y2BaseMin + 1

                y2MinorGridEnabled = .MinorGrid.Enabled
                y2LabelStyle = LabelStyleFormat(y2BaseInt, y2BaseMin, y2BaseMax)
            End With

            backImgExist = False
            ' Only an image named "MyPic" is captured, copied into a new Bitmap, with scale 1 and
            ' offset 0; with no such image, backImgExist stays False and zoom and pan leave the
            ' background alone.
            For Each img As DataVisualization.Charting.NamedImage In chart.Images
                If img.Name = "MyPic" Then
                    backImg = New Bitmap(chart.Images("MyPic").Image)
                    backImgScaleX = 1
                    backImgScaleY = 1
                    backImgPosX = 0
                    backImgPosY = 0
                    backImgExist = True
                End If
            Next

            ' DoEvents processes pending window messages, which can include other events of this
            ' chart, before the call returns.
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Writes the captured base values back to all three axes, clears the interval offsets that
        ''' SetAxisFormats set, and rebuilds the background from the stored image.
        ''' </summary>
        Public Sub ResetAxisScale()
            With chart.ChartAreas(0).AxisX
                .Minimum = xBaseMin
                .Maximum = xBaseMax
                .Interval = xBaseInt
                .IntervalOffset = 0
                .MinorGrid.Enabled = xMinorGridEnabled
                .MinorGrid.Interval = xBaseMinorInt
                .MinorGrid.IntervalOffset = 0
                .LabelStyle.Format = xLabelStyle
            End With
            With chart.ChartAreas(0).AxisY
                .Maximum = yBaseMax
                .Minimum = yBaseMin
                .Interval = yBaseInt
                .IntervalOffset = 0
                .MinorGrid.Enabled = yMinorGridEnabled
                .MinorGrid.Interval = yBaseMinorInt
                .MinorGrid.IntervalOffset = 0
                .LabelStyle.Format = yLabelStyle
            End With
            With chart.ChartAreas(0).AxisY2
                .Maximum = y2BaseMax
                .Minimum = y2BaseMin
                .Interval = y2BaseInt
                .IntervalOffset = 0
                .MinorGrid.Enabled = y2MinorGridEnabled
                .MinorGrid.Interval = y2BaseMinorInt
                .MinorGrid.IntervalOffset = 0
                .LabelStyle.Format = y2LabelStyle
            End With
            ' The chart's named images are disposed and cleared first, so whatever zoom or pan
            ' rendered last is released.
            For Each img As DataVisualization.Charting.NamedImage In chart.Images
                img.Dispose()
            Next
            chart.Images.Clear()
            chart.ChartAreas(0).BackImage = ""
            If backImgExist Then
                ' A copy, as the named images are disposed with their image at the next change.
                chart.Images.Add(New DataVisualization.Charting.NamedImage("MyPic", New Bitmap(backImg)))
                chart.ChartAreas(0).BackImage = "MyPic"
                backImgScaleX = 1
                backImgScaleY = 1
                backImgPosX = 0
                backImgPosY = 0
            End If
            ' isZoomed is reset together with the scales.
            isZoomed = False
            Application.DoEvents()
        End Sub

        Private ReadOnly Property chartAreaRectangleF As RectangleF
            Get
                'Calculate size and position of the chart area
                'in the ClientRectangle of the chart
                Dim area As Rectangle = chart.ClientRectangle
                Dim pa As RectangleF = chart.ChartAreas(0).Position.ToRectangleF()
                ' ChartArea.Position is given in percent of the chart: with Left at 10 and a
                ' client width of 500 pixels, the area starts at x 50.
                Dim _x As Single = pa.Left * area.Width / 100.0F
                Dim _y As Single = pa.Top * area.Height / 100.0F
                Dim _w As Single = pa.Width * area.Width / 100.0F
                Dim _h As Single = pa.Height * area.Height / 100.0F

                Return New RectangleF(_x, _y, _w, _h)
            End Get
        End Property

        Public ReadOnly Property chartAreaRectangle As Rectangle
            Get
                Return Rectangle.Round(chartAreaRectangleF)
            End Get
        End Property

        Private ReadOnly Property innerPlotRectangleF As RectangleF
            Get
                'Calculate size and position of the inner plot area
                'in the ClientRectangle of the chart
                Dim pia As RectangleF = chart.ChartAreas(0).InnerPlotPosition.ToRectangleF()
                Dim area As RectangleF = chartAreaRectangleF
                ' InnerPlotPosition is given in percent of the chart area, not of the chart: an
                ' area from x 50 that is 400 pixels wide, with an inner Left of 10, gives a plot
                ' starting at x 90.
                Dim _x As Single = area.X + pia.Left * area.Width / 100.0F
                Dim _y As Single = area.Y + pia.Top * area.Height / 100.0F
                Dim _w As Single = pia.Width * area.Width / 100.0F
                Dim _h As Single = pia.Height * area.Height / 100.0F

                Return New RectangleF(_x, _y, _w, _h)
            End Get
        End Property

        Public ReadOnly Property innerPlotRectangle As Rectangle
            Get
                ' Rounded to whole pixels; ZoomInToZoomRect clips the zoom frame to this
                ' rectangle.
                Return Rectangle.Round(innerPlotRectangleF)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Recomputes, for each axis, the label format, the major and minor intervals and their offsets
    ''' from the current bounds; zoom, pan and typed bounds all call it.
    ''' </summary>
    Public Sub SetAxisFormats(ByVal chart As DataVisualization.Charting.Chart)
        With chart.ChartAreas(0).AxisX
            ' An interval of 0 is replaced by a fifth of the range, e.g. 0 to 10 gives 2.
            If .Interval = 0 Then .Interval = (.Maximum - .Minimum) / 5
            .LabelStyle.Format = LabelStyleFormat(.Interval, .Minimum, .Maximum)
            ' The offset is the negated remainder of Maximum by Interval: a Maximum of 10.5 with
            ' Interval 2 gives -0.5, and a Maximum that is a whole multiple gives 0.
            .IntervalOffset = -.Maximum Mod .Interval
            ' Minor grid lines are a fifth of the major interval, with an offset computed in the
            ' same way from Maximum.
            .MinorGrid.Interval = .Interval / 5
            .MinorGrid.IntervalOffset = -.Maximum Mod .MinorGrid.Interval
        End With
        With chart.ChartAreas(0).AxisY
            If .Interval = 0 Then .Interval = (.Maximum - .Minimum) / 5
            .LabelStyle.Format = LabelStyleFormat(.Interval, .Minimum, .Maximum)
            .IntervalOffset = -.Maximum Mod .Interval
            .MinorGrid.Interval = .Interval / 5
            .MinorGrid.IntervalOffset = -.Maximum Mod .MinorGrid.Interval
        End With
        With chart.ChartAreas(0).AxisY2
            If .Interval = 0 Then .Interval = (.Maximum - .Minimum) / 5
            .LabelStyle.Format = LabelStyleFormat(.Interval, .Minimum, .Maximum)
            .IntervalOffset = -.Maximum Mod .Interval
            .MinorGrid.Interval = .Interval / 5
            .MinorGrid.IntervalOffset = -.Maximum Mod .MinorGrid.Interval
        End With
        ' DoEvents lets pending messages run here, including further MouseMove events, which is
        ' why the pan step is guarded by isCalcPanZoom.
        Application.DoEvents()
    End Sub

    Private Function RangeFormatString(ByVal interval As Double, _
                                       ByVal minVal As Double, _
                                       ByVal maxVal As Double, _
                                       ByVal xtraDigits As Integer) As String
        Try
            Dim range As Double = Math.Max(Math.Abs(minVal), Math.Abs(maxVal))
            Dim iBase10 As Integer = Base10Exponent(interval)
            Dim rBase10 As Integer = Base10Exponent(range)

            If rBase10 < -4 OrElse 3 < rBase10 Then
                Return "E" & (xtraDigits + rBase10 - iBase10).ToString()
            Else
                Return "F" & (xtraDigits + Math.Max(0, 0 - iBase10).ToString())
            End If

        Catch
            Return "N1"
        End Try
    End Function

    Private Function Base10Exponent(ByVal num As Double) As Integer
        If (num = 0) Then
            Return -2147483647
        End If

        Return Convert.ToInt32(Math.Floor(Math.Log10(Math.Abs(num))))
    End Function

    Private Function LabelStyleFormat(ByVal interval As Double, ByVal minVal As Double, ByVal maxVal As Double) As String
        ' A positive interval sets the number of decimals through FirstSignificantDecimalPlace;
        ' NaN and non-positive intervals take the other branch.
        If interval > 0 Then
            Return "N" & FirstSignificantDecimalPlace(interval)
        Else
            ' A zero range yields whole numbers; otherwise a fifth of the range, rounded to one
            ' significant digit, stands in for the interval.
            If maxVal - minVal = 0 Then Return "N0"
            interval = RoundToSignificantDigits((maxVal - minVal) / 5, 1)
            Return "N" & FirstSignificantDecimalPlace(interval)
        End If
    End Function

    Private Sub toolTip_Popup(sender As Object, e As PopupEventArgs)
        Dim width As Integer = e.ToolTipSize.Width + 4
        Dim height As Integer = e.ToolTipSize.Height + 4
        e.ToolTipSize = New Size(width, height)
    End Sub

    Private Sub toolTip_Draw(sender As Object, e As DrawToolTipEventArgs)
        ' Splitting on vbCr alone leaves the vbLf at the start of the second part, so that part
        ' draws one line lower even though both parts are drawn at the same point.
        Dim toolTipTitle() As String = e.ToolTipText.Split(CChar(vbCr))
        ' Ensures a second element exists even when the text has no line break.
        ReDim Preserve toolTipTitle(1)
        Dim myFont As New Font("Calibri", 9)

        sender.BackColor = Color.White
        ' sender is the tooltip, whose back colour was just set to white, so the whole tip is
        ' filled white before the text is drawn.
        Dim background As New SolidBrush(tt.BackColor)
        e.Graphics.FillRectangle(background, e.Bounds)
        e.Graphics.DrawString(toolTipTitle(0), myFont, New SolidBrush(ttCol1), New PointF(2, 2))
        e.Graphics.DrawString(toolTipTitle(1), myFont, New SolidBrush(ttCol2), New PointF(2, 2))
    End Sub
End Module
