''' <summary>
''' The main window: the plane's menu, the windows of the program, and the plane drawn in top,
''' front and left views by the model's own draw methods.
''' </summary>
Public Class Form01_Main
    Inherits Form

    Friend ReadOnly mnu_Main As New MenuStrip
    Friend mnu_SavePlane, mnu_ExportDxf As ToolStripMenuItem
    ''' <summary>
    ''' The airfoil workshop is built once; closing it only hides it.
    ''' </summary>
    Friend Workshop As Form05_FoilGeo

    ''' <summary>
    ''' The plane is replaced before the menu is built, and PlaneCalc runs last, so the first paint
    ''' shows a computed fresh plane rather than stale figures.
    ''' </summary>
    Public Sub New()
        Name = "Form01_Main"
        Text = ApplicationTitle
        Size = New Size(1000, 700)
        DoubleBuffered = True
        BackColor = Color.White
        ' Planes(1) is the single plane that every window reads, so whatever it held before is
        ' dropped here.
        Planes(1) = New MyPlane

        Dim file As New ToolStripMenuItem("File")
        file.DropDownItems.Add("New plane", Nothing, Sub() NewPlane())
        file.DropDownItems.Add("Open plane", Nothing, Sub() OpenPlane())
        ' Saving needs the licence, as everywhere in the program.
        mnu_SavePlane = New ToolStripMenuItem("Save plane", Nothing, Sub() Planes(1).Save()) With {.Enabled = ApplicationIU}
        mnu_ExportDxf = New ToolStripMenuItem("Export DXF", Nothing, Sub() Planes(1).WriteDXF(0, 0)) With {.Enabled = ApplicationIU}
        file.DropDownItems.AddRange({mnu_SavePlane, mnu_ExportDxf})
        file.DropDownItems.Add("Exit", Nothing, Sub() Close())
        Dim windows As New ToolStripMenuItem("Windows")
        windows.DropDownItems.Add("Airfoil workshop", Nothing, Sub() ShowWorkshop())
        ' Each click creates a new window instance, so repeated clicks open several copies, unlike
        ' the workshop, which is reused.
        windows.DropDownItems.Add("Plane analysis", Nothing, Sub() Call New Form10_PlaneAnalysis().Show())
        windows.DropDownItems.Add("Wings", Nothing, Sub() Call New Form02_Wings().Show())
        windows.DropDownItems.Add("Tail", Nothing, Sub() Call New Form03_Tail().Show())
        windows.DropDownItems.Add("Fuselage", Nothing, Sub() Call New Form04_Fuse().Show())
        windows.DropDownItems.Add("VLM", Nothing, Sub() Call New Form07_VLM().Show())
        mnu_Main.Items.AddRange({file, windows})
        Controls.Add(mnu_Main)
        MainMenuStrip = mnu_Main
        PlaneCalc()
    End Sub

    Private Sub Form01_Load(sender As Object, e As EventArgs) Handles Me.Load
        RestoreSizeLoc(Me, init.Form01SizeLoc)
    End Sub

    ''' <summary>
    ''' The other windows only store their size and location in init; this is the only call to
    ''' init.Save here, so their positions are written when the main window closes.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        init.Form01SizeLoc.Location = Location
        init.Form01SizeLoc.Size = Size
        init.Save()
        MyBase.OnFormClosing(e)
    End Sub

    Friend Sub ShowWorkshop()
        ' The workshop is created on first use and then shown again on every later call.
        If Workshop Is Nothing Then Workshop = New Form05_FoilGeo
        Workshop.Show()
    End Sub

    Friend Sub NewPlane()
        Planes(1) = New MyPlane
        FollowPlane()
    End Sub

    Friend Sub OpenPlane()
        Dim plane As MyPlane = MyPlane.Load()
        ' Nothing from MyPlane.Load leaves the current plane and the open windows untouched.
        If plane Is Nothing Then Exit Sub
        Planes(1) = plane
        FollowPlane()
    End Sub

    ' The open windows follow the new plane.
    Private Sub FollowPlane()
        ' Form01_Main is in the list so this window also refreshes; Form10_PlaneAnalysis is not,
        ' so an open analysis window keeps the old plane's view.
        For Each formName As String In {"Form01_Main", "Form02_Wings", "Form03_Tail", "Form04_Fuse", "Form07_VLM"}
            FormUpdate(formName)
        Next
    End Sub

    ''' <summary>
    ''' The plane is computed before Invalidate, so the repaint draws up-to-date geometry.
    ''' </summary>
    Public Sub PlaneCalc()
        Planes(1).Calc()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Top view at the centre, front view beside it and left view beyond, at init.ScaleXY.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The origin goes to one fifth of the width and half the height, and the model is then
        ' scaled and shifted so that (CenterX, CenterY) lands there; with a 1000-pixel-wide client
        ' the origin is at x = 200.
        g.TranslateTransform(ClientSize.Width / 5.0F, ClientSize.Height / 2.0F)
        g.ScaleTransform(init.ScaleXY, init.ScaleXY)
        g.TranslateTransform(-init.CenterX, -init.CenterY)
        ' The pen width and r are divided by the scale so they stay 1 and 8 pixels on screen; with
        ' ScaleXY = 0.5 the pen is 2 model units wide.
        Using p As New Pen(Color.Black, 1 / init.ScaleXY), b As New SolidBrush(Color.Black)
            Dim r As Single = 8 / init.ScaleXY
            With Planes(1)
                .Fuselages(1).DrawTop(g, p, r, b)
                ' The translations add up in model units after the scale, so the left view sits at
                ' PosFrontView + PosLeftView from the top view.
                g.TranslateTransform(init.PosFrontView, 0)
                For i As Integer = 1 To 4
                    .Wings(i).DrawFront(g, p)
                Next
                .Fuselages(1).DrawFront(g, p)
                g.TranslateTransform(init.PosLeftView, 0)
                For i As Integer = 1 To 4
                    .Wings(i).DrawLeft(g, p)
                Next
                .Fuselages(1).DrawLeft(g, p, r, b)
            End With
        End Using
    End Sub
End Class
