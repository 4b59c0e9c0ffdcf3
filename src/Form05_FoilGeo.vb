' Edits an airfoil's geometry in a chart and a point list, and holds the xFoil polar settings.
' Clicks, drags and keys on the chart, the list box and a shared context menu all select and act
' on one point, through the shared CurPointIndex and KeepPointSelected. The dimension text boxes
' only mark pending edits, in bold and with per-field flags, until Enter calls ApplyChanges. The
' constructor must call SetLanguage before the tooltips and size capture. A user close hides the
' form instead of disposing it, and its size and location are saved to init each time.
Option Explicit On
Option Infer On

Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports BrilaRa.Interpol
Imports BrilaRa.AeroPlaneModule
Imports BrilaRa.Common
Partial Class Form05_FoilGeo
    Inherits Form

    Dim tt As New ToolTip
    ''' <summary>
    ''' Class contains info Form's item location, size & state
    ''' </summary>
    Dim rs As New FormResizer ' functions to save/restore forms location, size, state
    Dim CurPoint As DataPoint = Nothing
    ''' <summary>
    ''' Chart width at the last background-image rescale: Form_Resize multiplies imgScale by the new
    ''' width over this one, then stores the new width, so a chart going from 722 to 1444 px doubles
    ''' imgScale.
    ''' </summary>
    Dim cht_Foil_OldWidth As Integer = 722
    ''' <summary>
    ''' Default upper and lower surface points in chord fractions, eight per surface, with x running
    ''' from 0 to 1 and both surfaces meeting at y = 0 at each end.
    ''' </summary>
    Dim xValuesUp As Double() = {0, 0.01, 0.1, 0.2, 0.4, 0.6, 0.8, 1}
    Dim yValuesUp As Double() = {0, 0.03, 0.06, 0.08, 0.09, 0.07, 0.04, 0}
    Dim xValuesDn As Double() = {0, 0.01, 0.1, 0.2, 0.4, 0.6, 0.8, 1}
    Dim yValuesDn As Double() = {0, -0.02, -0.03, -0.035, -0.03, -0.02, -0.01, 0}
    ''' <summary>
    ''' A VB bound of BEZIER_pts (80) gives 81 elements, indices 0..80.
    ''' </summary>
    Dim ptXup(BEZIER_pts) As Double
    ''' <summary>
    ''' All four arrays share the bound BEZIER_pts, so one index addresses the same sample on the
    ''' upper and lower curves.
    ''' </summary>
    Dim ptYup(BEZIER_pts) As Double
    Dim ptXdn(BEZIER_pts) As Double
    Dim ptYdn(BEZIER_pts) As Double
    Dim FoilBezier As New BezierCurve
    Dim rawPolar As New System.Text.StringBuilder
    Dim TriggDist As Single = 4.0F
    ''' <summary>
    ''' ItemClicked matches the clicked item's text against these entries by position, so reordering
    ''' or renaming them changes which action runs; SetLanguage does not translate them.
    ''' </summary>
    Dim MenuItems As String() = {"Unselect", "Edit", "Delete", "Insert (after)"}
    ''' <summary>
    ''' In each of these arrays, index 0 holds the English text and index 1 the French, and the
    ''' entry is chosen by LangIndex.
    ''' </summary>
    Dim txt_MixFoils As String() = {"Mix foils", "Mix profils"}
    Dim txt_MixFoilsEnd As String() = {"End mix", "Fin mix"}
    Dim txt_PolarHide As String() = {"Hide polar", "Cache polaire"}
    Dim txt_PolarShow As String() = {"Show polar", "Voir polaire"}
    Dim txt_BezierShow As String() = {"Bezier foil", "Profil Bezier"}
    Dim txt_BezierHide As String() = {"Hide Bezier", "Cache Bezier"}
    Dim txt_BackFoilImport As String() = {"Import foil", "Profil"}
    Dim txt_BackFoilClear As String() = {"Clear foil", "Efface"}
    Dim txt_BackImgImport As String() = {"Import pic", "Image"}
    Dim txt_BackImgClear As String() = {"Clear pic", "Efface"}
    Dim txt_FileWriteError As String() = {"Unable to write file", "Ecriture fichier impossible"}
    Dim txt_ErrorAbort As String() = {"Something gone wrong, aborting...", "Quelque chose s'est mal passé, annulation..."}
    Dim txt_DerotateFlap As String() = {"Warning : derotating a flapped foil breaks incidence's reference", "Attention, pivoter un profil avec flap fait perdre la référence d'incidence"}
    Dim txt_NotEnoughtPoint As String() = {"Not enougth points", "Nombre de points insuffisant"}
    Dim txt_FoilName As String() = {"Change foil name :", "Nom du profil"}
    Dim txt_FoilCoord As String() = {"Change coordinates of point # ", "Coordonnées du point"}
    Dim txt_BlendLE As String() = {"Blending distance from LE, in %chord, to apply LE radius : ", "Zone de propagation en % de corde depuis le BA"}
    Dim txt_BlendTE As String() = {"Blending distance from TE, in %chord, to apply TE gap : ", "Zone de propagation en % de corde depuis le BF"}
    Dim txt_FlapHingePos As String() = {"Flap x hinge position, in % chord from trailing edge : ", "Position de l'articulation en % corde depuis le bord de fuite : "}
    Dim txt_FlapDeflection As String() = {"Flap deflection in degres (+ down) : ", "Angle de braquage en ° (+ = vers le bas) : "}
    Dim txt_HelpRePane As String() = {"Regenerate paneling, recommanded for Eppler and Selig Airfoils", "Régénère la répartition des points, recommandé pour les profils Eppler et Selig"}
    Dim txt_DXFtext As String() = {"Draw foil with center line and text", "Dessine le profil avec ligne centrale et texte"}
    Dim txt_HelpInitBL As String() = {"Init boundarie layer for each OP point", "Initialise la couche limite à chaque point"}
    Dim txt_HelpShowCPgraph As String() = {"Show xFoil CP graph during polar generation process", "Affiche les graphes Cp de xFoil pendant la génération des polaires"}
    Dim txt_HelpConfirm As String() = {"Show confirmation after modification(s) of foil geometry", "Confirme la modification de géométrie"}
    ''' <summary>
    ''' vbLf splits each message onto two lines in the message box.
    ''' </summary>
    Dim txt_ProcessOK As String() = {"Process completed successfully." & vbLf & "Please check results before saving to disk",
                                     "Processus terminé avec succès." & vbLf & "Merci de vérifier les résultats avant d'enregistrer sur disque"}
    Dim txt_ProcessKO As String() = {"Process completed, but some polars are uncomplete or have failed." & vbLf & "Try to correct airfoil shape or modify wind tunnel settings.",
                                     "Processus terminé, mais certaines polaires sont incomplètes ou vides." & vbLf & "Essayez de modifier le profil et/ou les paramètres de soufflage."}
    ''' <summary>
    ''' Zoom factor of the background picture, rescaled in Form_Resize whenever the chart width
    ''' changes while a background image exists.
    ''' </summary>
    Dim imgScale As Single = 1.0F
    Dim Ratio As Integer = 1
    ''' <summary>
    ''' Background picture: the imported image, its shift and rotation, and the image drawn.
    ''' </summary>
    Dim imgDecX As Single
    Dim imgDecY As Single
    Dim imgRot As Single
    Dim img As Bitmap
    Dim bmp As Bitmap
    ''' <summary>
    ''' While true, entering the chart does not take focus.
    ''' </summary>
    Dim ShowPic As Boolean
    ''' <summary>
    ''' Set while a right-click menu is open or an item is running, so that the next left mouse-up
    ''' on the chart does not unselect the point.
    ''' </summary>
    Dim KeepPointSelected As Boolean
    Dim contextMenuStrip1 As ContextMenuStrip
    ''' <summary>
    ''' Designer size captured in the constructor: Show restores it when positions are not saved,
    ''' and Form_Resize applies fixed Y axis limits when the form is at exactly this size.
    ''' </summary>
    Dim InitialSize As Size

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        SetLanguage() ' mandatory before loading language sensitive controls
        ' Mono draws no text in a label lower than its font's line: the mix panel's labels are 14 px.
        For Each l As Label In grb_MixFoils.Controls.OfType(Of Label)() : l.Height = l.PreferredHeight : Next
        ' Runs after the label heights are adjusted, so the controls are recorded with those
        ' heights.
        rs.FindAllControls(Me)

        InitialSize.Width = Me.Width ' used to restore initial size when multiscreen layout is set
        InitialSize.Height = Me.Height ' used to restore initial size when multiscreen layout is set

        ' Turns off the save and export buttons unless ApplicationIU is set.
        CheckLic()
        SetChartZoomWindows(cht_Foil, False, False)
        cht_Foil.Tag.RoundAxisScales = False
        ' All three group boxes share the same paint handler from Common.
        AddHandler grb_MixFoils.Paint, New PaintEventHandler(AddressOf Common.grb_Paint)
        AddHandler grb_AdjustImage.Paint, New PaintEventHandler(AddressOf Common.grb_Paint)
        AddHandler grb_PolData.Paint, New PaintEventHandler(AddressOf Common.grb_Paint)
        ' Default xFoil settings: Txb_nCritTextChanged keeps nCrit within 1..15.
        txb_nCrit.Text = CStr(9)
        txb_XtrTop.Text = CStr(100)
        txb_XtrBot.Text = CStr(100)

        txb_AlphaMin.Text = CStr(MinAlpha)
        txb_AlphaMax.Text = CStr(MaxAlpha)
        txb_AlphaStep.Text = CStr(StepAlpha)
        ' Creates the three foil slots and both mix foils up front, so every later handler finds
        ' objects there.
        foil(0) = New MyFoil()
        foil(1) = New MyFoil()
        foil(2) = New MyFoil()
        MixFoil1 = New MyFoil()
        MixFoil2 = New MyFoil()

        ' contextMenuStrip1:
        contextMenuStrip1 = New ContextMenuStrip

        ' Pour chaque entrée du menu contextuel :
        For n = 0 To MenuItems.Length - 1
            contextMenuStrip1.Items.Add(MenuItems(n))
        Next
        ' Ajout d'un gestionnaire d'événements Click :
        AddHandler contextMenuStrip1.ItemClicked, AddressOf contextMenuStrip1_ItemClicked

        ' tt ToolTip
        tt.SetToolTip(ckb_RePane, txt_HelpRePane(LangIndex))
        tt.SetToolTip(ckb_DXFtext, txt_DXFtext(LangIndex))
        tt.SetToolTip(ckb_InitBL, txt_HelpInitBL(LangIndex))
        tt.SetToolTip(ckb_ShowCPgraph, txt_HelpShowCPgraph(LangIndex))
        tt.SetToolTip(ckb_Confirm, txt_HelpConfirm(LangIndex))
    End Sub

    Private Sub Form05_Load(sender As Object, e As EventArgs) Handles Me.Load
        If init.SaveFormsPos Then
            ' Restores the saved geometry only if both saved dimensions exceed half the current
            ' size. For example, an 800x600 form needs a saved width above 400 and a saved height
            ' above 300; otherwise the designer start position stays.
            If Val(init.Form05SizeLoc.Size.Width) > CInt(Me.Size.Width / 2) And Val(init.Form05SizeLoc.Size.Height) > CInt(Me.Size.Height / 2) Then
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = init.Form05SizeLoc.Location
                Me.Size = init.Form05SizeLoc.Size
            End If
        End If
    End Sub

    Public Overloads Sub Show()
        ' Without saved positions, every Show brings the form back to its designer size.
        If Not init.SaveFormsPos Then
            Me.Width = InitialSize.Width
            Me.Height = InitialSize.Height
        End If
        ' Charts are reset only when the form is hidden, which covers the first show and a show
        ' after a user close.
        If Not Visible Then ResetCharts()
        MyBase.Show()
    End Sub

    Public Sub Form_Shown()
        ' Update charts coordinates of the scale and capture window borders, for Zoom & Drag purpose
        Form_Resize(Me, Nothing)
        ' The second pass runs with the axis limits and layout that the first pass produced.
        Form_Resize(Me, Nothing)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' Only a user close is turned into a hide; other close reasons proceed normally. Size and
        ' location are saved in both cases.
        If e.CloseReason = CloseReason.UserClosing Then
            ' User changed his mind during click event about to close this form
            e.Cancel = True
            Me.Hide()
            init.Form05SizeLoc.Show = False
        End If
        ' Save Form size/location
        init.Form05SizeLoc.Location = Me.Location
        init.Form05SizeLoc.Size = Me.Size
        init.Save()
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub Form_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' This method handles the resizing of all contained controls OnScreen
        ' Call the resizing code with the current size of this form.
        rs.ResizeAllControls(Me, Me.Width, Me.Height)
        ' Work will take place only if chart is big enought
        Try
            With cht_Foil
                ' At the designer size, the Y axis is fixed to ±0.2 with 0.05 steps.
                If Me.Height = InitialSize.Height And Me.Width = InitialSize.Width Then
                    .ChartAreas(0).AxisY.Maximum = 0.2
                    .ChartAreas(0).AxisY.Minimum = -0.2
                    .ChartAreas(0).AxisY.Interval = 0.05
                ' InnerPlotPosition is zero before the chart has laid out its plot, so this guard
                ' keeps the ratio below from dividing by zero.
                ElseIf .ChartAreas(0).InnerPlotPosition.Height * .ChartAreas(0).InnerPlotPosition.Width > 0 Then
                    ' The full Y span (8 intervals of y) equals the plot's pixel height over its
                    ' pixel width. For example, a 1000x400 chart with an inner plot 90% wide and
                    ' 80% tall gives 32000/90000 = 0.3556, so y = 0.0444 and the axis runs
                    ' ±0.1776.
                    Dim dImageRatio As Double = (.Height * .ChartAreas(0).InnerPlotPosition.Height) /
                                                (.Width * .ChartAreas(0).InnerPlotPosition.Width)
                    Dim y = Round(dImageRatio / 8, 4)
                    .ChartAreas(0).AxisY.Maximum = y * 4
                    .ChartAreas(0).AxisY.Minimum = -y * 4
                    .ChartAreas(0).AxisY.Interval = y
                End If
                ' Processes pending window messages so the chart has redrawn with the new limits
                ' before the axis base data is updated.
                DoEvents()
                .Tag.UpdateAxisBaseData()
                If cht_Foil.Tag.backImgExist Then
                    ' The background image's scale follows the chart width so the picture keeps
                    ' its size relative to the foil.
                    imgScale *= .Width / cht_Foil_OldWidth
                    UpdateView()
                    cht_Foil_OldWidth = .Width
                End If
            End With
        Catch
        End Try

    End Sub

    Private Sub CheckLic()
        If Not ApplicationIU Then
            btn_SaveFoil.Enabled = False
            btn_PolarSave.Enabled = False
            btn_SaveDxfFoil.Enabled = False
        End If
    End Sub

    Private Sub SetLanguage()
        ' Only index 1 replaces the designer texts; any other LangIndex keeps the English texts
        ' set in the designer. The Left shifts are relative, so they apply once for each call.
        If LangIndex = 1 Then
            Me.Text = "Atelier profil"
            btn_AddFlap.Text = "Flap"
            btn_ApplyChanges.Text = "Applique"
            btn_BackFoil.Text = txt_BackFoilImport(1)
            btn_BackPic.Text = txt_BackImgImport(1)
            btn_Derotate.Text = "Redresse"
            btn_FlipFoil.Text = "Miroir"
            btn_LoadFoil.Text = "Charge"
            btn_MixFoils.Text = txt_MixFoils(1)
            btn_MixFoils_lbl1.Text = "Ratio extrados"
            btn_MixFoils_lbl2.Text = "Ratio intrados"
            btn_MixFoils_Load1.Text = "Charge profil 1"
            btn_MixFoils_Load2.Text = "Charge profil 2"
            btn_NacaFoil.Text = "NACA 4/5"
            btn_Pol3D.Text = "3D viewer"
            btn_PolarMake.Text = "Soufflage"
            btn_PolarSave.Text = "Sauve polaire"
            btn_PolarShow.Text = txt_PolarShow(1)
            btn_ResetFoil.Text = "RAZ"
            btn_SaveDxfFoil.Text = "Exporte dxf"
            btn_SaveFoil.Text = "Sauve"
            btn_ShowBezier.Text = txt_BezierShow(1)
            btn_Smooth.Text = "Lisse"
            btn_SplineToFoil.Text = "-> profil courant"
            btn_Undo.Text = "Annule"
            btn_Set.Text = "Fixe"
            btn_Unit.Text = "Corde = 1"
            btn_UserNote.Text = "Notes"

            ckb_Confirm.Text = "Confirme"
            ckb_InitBL.Text = "Init. BL"
            ckb_ShowCPgraph.Text = "Voir CP"
            grb_01.Text = "Fichier"
            grb_02.Text = "Conception"
            grb_03.Text = "Modification"
            grb_04.Text = "Arrière-plan"
            grb_05.Text = "Caractéristiques géométriques"
            grb_06.Text = "xFoil"
            grb_AdjustImage.Text = "Adjuste image"
            grb_MixFoils.Text = "Mix profils"
            grb_PolData.Text = "Points polaire"
            lbl_01.Text = "Epaisseur"
            lbl_04.Text = "Cambrure"
            lbl_04.Left += -12
            lbl_05.Text = "Nb points"
            lbl_09.Text = "Epais. BF"
            lbl_09.Left += -10
            lbl_10.Text = "Rayon BA"
            lbl_10.Left += -4
            lbl_21.Text = "xtr extr."
            lbl_21.Left += -4
            lbl_22.Text = "xtr intr."
            lbl_25.Text = "α min"
            lbl_26.Text = "α max"
            lbl_27.Text = "α pas"
        End If
    End Sub

    Private Sub Chart1MouseDown(sender As Object, e As MouseEventArgs)
        ' Every press first allows opening; a right-click on a point turns it off while the
        ' context menu is used.
        cht_Foil.Tag.openingAllowed = True
        If cht_Foil.HitTest(e.X, e.Y).ChartElementType = ChartElementType.DataPoint Then
            HighLightChartSelectedPoint(e)
            ' The list box's first row is not a point, so list row n maps to point n-1; for
            ' example, row 5 is point 4.
            CurPointIndex = ltb_FoilPoints.SelectedIndex - 1
            If e.Button = MouseButtons.Right Then
                cht_Foil.Tag.openingAllowed = False
                ' The menu appears only when a list row is selected, offset 5 px from the cursor.
                If ltb_FoilPoints.SelectedIndex <> -1 Then
                    KeepPointSelected = True
                    contextMenuStrip1.Show(New Point(MousePosition.X + 5, MousePosition.Y + 5))
                Else
                    contextMenuStrip1.Hide()
                End If
            End If
        End If
    End Sub

    Private Sub Chart1MouseMove(sender As Object, e As MouseEventArgs)
        ' A left drag moves the selected point and marks the foil as unsaved; any other move only
        ' updates the pointer shape.
        If e.Button = MouseButtons.Left Then
            DragChartSelectedPoint(e)
            FoilUnsaved = True
        Else
            ShowHideHandPointer(e)
        End If
    End Sub

    Private Sub Chart1MouseUp(sender As Object, e As MouseEventArgs)
        ' After a right-click menu action, KeepPointSelected suppresses this unselect.
        If e.Button = MouseButtons.Left And Not KeepPointSelected Then UnselectChartSelectedPoint(e)
    End Sub

    Private Sub Chart1DoubleClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            HighLightChartSelectedPoint(e)
            UpdateListBoxSelectedPoint()
        End If
    End Sub

    Private Sub Chart1MouseEnter(sender As Object, e As EventArgs)
        ' we need to give focus to chart to tap PageUp & PageDwn events
        ' but we musn't take focus when displaying pic on foil section.
        If Not ShowPic Then cht_Foil.Focus()
    End Sub

    Private Sub ResetCharts()
        For Each ch In GetAllControls(Me).OfType(Of Chart)
            ResetExceptionState(ch)
            ch.Invalidate()
        Next
        Me.Invalidate()
    End Sub

    Private Sub ltb_FoilPointsDoubleClick(sender As Object, e As EventArgs)
        UpdateListBoxSelectedPoint()
    End Sub

    Private Sub ltb_FoilPointsKeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' we modified coordinates of selected point
            UpdateListBoxSelectedPoint()
            FoilUnsaved = True
        ElseIf e.KeyCode = Keys.Delete Then
            ' we must delete a selected point
            DeleteListBoxSelectedPoint()
        ElseIf e.KeyCode = Keys.Insert Then
            ' we must add a point to foil
            InsertAfterListBoxSelectedPoint()
        End If
    End Sub

    Private Sub ltb_FoilPointsSelectedIndexChanged(sender As Object, e As EventArgs)
        ' Point colours encode state: red with size 4 is plain, blue is selected, green is marked,
        ' and blue-violet is marked and selected. This block returns the previously selected point
        ' to its unselected look, keeping a green mark.
        If CurPointIndex >= 0 Then
            With cht_Foil.Series("Current foil").Points(CurPointIndex)
                If .Color = Color.BlueViolet Then
                    .Color = Color.Green
                    .MarkerSize = 8
                ElseIf .Color = Color.Blue Then
                    .Color = Color.Red
                    .MarkerSize = 4
                End If
            End With
        End If
        ' SkipChange suppresses highlighting when the list is changed from code, and row 0 is
        ' skipped because it holds no point.
        If Not SkipChange And ltb_FoilPoints.SelectedIndex > 0 Then
            CurPointIndex = ltb_FoilPoints.SelectedIndex - 1
            With cht_Foil.Series("Current foil").Points(CurPointIndex)
                If .Color <> Color.Green Then
                    .Color = Color.Blue
                    .MarkerSize = 8
                Else
                    .Color = Color.BlueViolet
                    .MarkerSize = 8
                End If
            End With
        End If
    End Sub

    Private Sub ltb_FoilPointsMouseDown(sender As Object, e As MouseEventArgs)
        ' This Event is used to unselect Point after a right click
        If e.Button = MouseButtons.Right Then
            ' A right-click selects the row under the cursor; over empty space IndexFromPoint
            ' gives -1, so the menu is hidden instead.
            ltb_FoilPoints.SelectedIndex = ltb_FoilPoints.IndexFromPoint(e.Location)
            If ltb_FoilPoints.SelectedIndex <> -1 Then
                contextMenuStrip1.Show(New Point(MousePosition.X + 5, MousePosition.Y + 5))
            Else
                contextMenuStrip1.Hide()
            End If
        End If
        ' Les actions se gèrent dans le Event suivant
    End Sub

    Private Sub contextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        '<- (notre ContextMenuStrip)
        ' Pour connaître l'élément de menu sur lequel l'utilisateur a cliqué, on
        ' examine le paramètre e de type ToolStripItemClickedEventArgs et en
        ' particulier l'élément ClickedItem
        KeepPointSelected = True
        Select Case e.ClickedItem.Text ' (Ce n'est pas très beau, mais ça fait l'affaire)
            Case MenuItems(0)
                UnselectListBoxSelectedPoint()
            Case MenuItems(1)
                UpdateListBoxSelectedPoint()
            Case MenuItems(2)
                DeleteListBoxSelectedPoint()
            Case MenuItems(3)
                InsertAfterListBoxSelectedPoint()
        End Select
        contextMenuStrip1.Hide()
        KeepPointSelected = False
    End Sub

    Private Sub Txb_FoilDimension_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Enter applies the pending edits. Otherwise only digits, the decimal point and backspace
        ' (8) are accepted, so a minus sign cannot be typed.
        If e.KeyChar = ChrW(Keys.Enter) Then
            ApplyChanges()
        ElseIf Not IsNumeric(e.KeyChar) And e.KeyChar <> "." And Not e.KeyChar = ChrW(8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the dimension boxes but without the decimal point, because the point count is
    ''' a whole number.
    ''' </summary>
    Private Sub Txb_FoilNbPts_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            ApplyChanges()
        ElseIf Not IsNumeric(e.KeyChar) And Not e.KeyChar = ChrW(8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Txb_XfoilSetting_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' These boxes do not react to Enter; only digits and backspace get through.
        If Not IsNumeric(e.KeyChar) And Not e.KeyChar = ChrW(8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Foil_nbPtsTextChanged(sender As Object, e As EventArgs)
        ' Changes made from code are ignored through SkipChange. A user edit turns the box bold
        ' and sets OKtoModFoil together with the flag for this field.
        If Not SkipChange Then
            txb_Foil_nbPts.Font = New Font(txb_Foil_nbPts.Font, FontStyle.Bold)
            OKtoModFoil = True
            PtsMod = True
        End If
    End Sub

    Private Sub Foil_EpTextChanged(sender As Object, e As EventArgs)
        If Not SkipChange Then
            txb_Foil_Ep.Font = New Font(txb_Foil_Ep.Font, FontStyle.Bold)
            OKtoModFoil = True
            EpMod = True
        End If
    End Sub

    Private Sub Foil_EpPosTextChanged(sender As Object, e As EventArgs)
        If Not SkipChange Then
            txb_Foil_EpPos.Font = New Font(txb_Foil_EpPos.Font, FontStyle.Bold)
            OKtoModFoil = True
            EpPosMod = True
        End If
    End Sub

    Private Sub Foil_CambTextChanged(sender As Object, e As EventArgs)
        If Not SkipChange Then
            txb_Foil_Camb.Font = New Font(txb_Foil_Camb.Font, FontStyle.Bold)
            OKtoModFoil = True
            CambMod = True
        End If
    End Sub

    Private Sub Foil_CambPosTextChanged(sender As Object, e As EventArgs)
        If Not SkipChange Then
            txb_Foil_CambPos.Font = New Font(txb_Foil_CambPos.Font, FontStyle.Bold)
            OKtoModFoil = True
            CambPosMod = True
        End If
    End Sub

    Private Sub Foil_TEgapTextChanged(sender As Object, e As EventArgs)
        If Not SkipChange Then
            txb_Foil_TEgap.Font = New Font(txb_Foil_TEgap.Font, FontStyle.Bold)
            OKtoModFoil = True
            TEgapMod = True
        End If
    End Sub

    Private Sub Foil_LEradTextChanged(sender As Object, e As EventArgs)
        If Not SkipChange Then
            txb_Foil_LErad.Font = New Font(txb_Foil_LErad.Font, FontStyle.Bold)
            OKtoModFoil = True
            LEradMod = True
        End If
    End Sub

    Private Sub Txb_nCritTextChanged(sender As Object, e As EventArgs)
        ' Clamps nCrit to 1..15; for example, "20" becomes 15 and an empty box (Val gives 0)
        ' becomes 1. Setting Text raises this event again, and that second pass is already in
        ' range, so it stops there.
        If Val(sender.Text) > 15 Then
            sender.Text = 15
        ElseIf Val(sender.text) < 1 Then
            sender.Text = 1
        End If
    End Sub
End Class
