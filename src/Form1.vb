''' <summary>
''' Simulates an arm with base, shoulder and elbow joints plus a wrist, drawn in 3D perspective and
''' driven by mouse drags in the mode held in TrajMode. Drags change either the joint angles or the
''' end point x, y, z. AngletoPosition and AngleResolve keep the other side in step, and Paint then
''' redraws through DrawArm. Every line is projected by ThreeDto2D or ThreeDto2D2 and scaled by
''' TwoDWtoScrn, which pass results on through the fields swx, swy, sx and sy. A trilateration demo
''' shares the J and Jin fields with AngleResolve, and a laser-meter mode sends the arm to where a
''' beam meets a plane.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Vertices of the trilateration triangle. TriangulationExample sets them on each paint and
    ''' LengthResolve reads them, so a solve uses the values from the last paint.
    ''' </summary>
    Public x1, y1, z1, x2, y2, z2, x3, y3, z3 As Double
    ''' <summary>
    ''' x, y, z is the arm's end point in world units: the target for AngleResolve and the output of
    ''' AngletoPosition. xlb, ylb, zlb is where the laser line meets the chosen plane, and offset is
    ''' added along y or z from that hit to get the target.
    ''' </summary>
    Public x As Double = 400, y As Double = 400, z As Double = 15, xlb, ylb, zlb As Double, offset As Double = 150
    ''' <summary>
    ''' CartRes is the world step per mouse event in the Cartesian and polar modes, and the wheel
    ''' moves ten times it; CamRes is the step of the laser box per event.
    ''' </summary>
    Public CartRes As Double = 1, CamRes As Double = 10, SeqRes As Double = 0.01
    ''' <summary>
    ''' humerus and radius are the upper and fore arm lengths in AngleResolve's error formula. xba
    ''' and yba place the shoulder: the base shaft rises yba along y, and the shoulder sits xba out
    ''' from that axis.
    ''' </summary>
    Public humerus As Double = 700, radius As Double = 830, xba As Double = 300, yba As Double = 600
    ''' <summary>
    ''' Adjugate of J. Its product with the residual, divided by the determinant, gives the Newton
    ''' step in both AngleResolve and LengthResolve, and both overwrite it.
    ''' </summary>
    Public Jin(4, 4) As Double
    ''' <summary>
    ''' Jacobian shared by both solvers; indices start at 1 and index 0 is not used.
    ''' </summary>
    Public J(4, 4) As Double
    ''' <summary>
    ''' Residuals of LengthResolve: squared distance minus squared radius for each vertex.
    ''' </summary>
    Public erf(4) As Double
    Public delta(4) As Double
    ''' <summary>
    ''' Angle step of AngleResolve in radians; delta above is the position step of LengthResolve.
    ''' </summary>
    Public deltang(4) As Double
    ''' <summary>
    ''' tol is shared: AngleResolve sets it to 1/1000 and LengthResolve to 1/1000000 on each entry,
    ''' so each solver resets it before its loop.
    ''' </summary>
    Public sum, rad, tol, Det As Double
    ''' <summary>
    ''' Per-axis convergence flags of whichever solver ran last; a solver treats its loop as
    ''' converged only when all three are 1.
    ''' </summary>
    Public e1, e2, e3 As Integer
    ''' <summary>
    ''' Joint angles in radians. a turns the arm about the vertical y axis, b is the shoulder, and c
    ''' is the elbow relative to the upper arm. d, ea and f are wrist angles used only in drawing.
    ''' The start values are 45°, −144° and 60°.
    ''' </summary>
    Public a As Double = PI / 4, b As Double = -8 * PI / 10, c As Double = PI / 3, d As Double = 0, ea As Double = 0, f As Double = 0
    ''' <summary>
    ''' H is the drawn width and L the length of each link. L2 equals humerus, and L3 + L4 = 645 +
    ''' 185 = 830 equals radius, which keeps AngletoPosition, the Jacobian and AngleResolve's error
    ''' formula on the same geometry.
    ''' </summary>
    Public H2 As Double = 0.1 * humerus, L2 As Double = humerus, H3 As Double = 0.1 * humerus, L3 As Double = 645, H4 As Double = 0.1 * humerus, L4 As Double = 185, H5 As Double = 0.1 * humerus, L5 As Double = 120, H6 As Double = 0.1 * humerus, L6 As Double = 80
    ''' <summary>
    ''' Camera angles applied by ThreeDto2D and ThreeDto2D2: yaw about x, then pitch about y, then
    ''' roll about z. They are changed by Shift-drag.
    ''' </summary>
    Public roll, yaw, pitch As Double
    Public Const PI = 3.1415926
    ''' <summary>
    ''' Projection results handed on through fields: ThreeDto2D and ThreeDto2D2 write swx and swy
    ''' using the focal distance fp, and TwoDWtoScrn reads those and writes the pixel position sx,
    ''' sy.
    ''' </summary>
    Public fp, swy, swx, sx, sy As Double
    ''' <summary>
    ''' Mouse position at the previous MouseMove, in client pixels; each drag delta is measured from
    ''' it.
    ''' </summary>
    Public mousex, mousey As Integer
    Public LocalMousePosition As Point
    ''' <summary>
    ''' Point found by LengthResolve, drawn with lines to each triangle vertex; it is zero until the
    ''' first solve.
    ''' </summary>
    Public xp, yp, zp As Double
    ''' <summary>
    ''' The first index is the coordinate (1 = x, 2 = y, 3 = z) and the second is the point number 1
    ''' to 10. LMBox holds the laser box in its own frame, and LMScr holds the same points after
    ''' DrawLaserBeam rotates and moves them into world space.
    ''' </summary>
    Public LMBox(3, 10), LMScr(3, 10) As Single
    ''' <summary>
    ''' Yaw and pitch of the laser box in radians, changed by left-drag in 3DLaserMeter mode.
    ''' </summary>
    Public LMYw As Single = PI / 3
    Public LMPt As Single = PI / 8
    Public ScaleFact As Single = 100
    ''' <summary>
    ''' Mode names are compared as exact strings in MouseMove, MouseWheel and DrawArm, so every menu
    ''' handler must use the same spelling.
    ''' </summary>
    Public TrajMode As String = "SequentialJoint"
    ''' <summary>
    ''' World position of the laser box origin, moved by right-drag in 3DLaserMeter mode.
    ''' </summary>
    Public LMTrans As RealPoint

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Double buffering avoids flicker, since nearly every mouse event invalidates the whole
        ' form.
        Me.DoubleBuffered = True
        ' Points 1 to 4 are the bottom face at z = −100 and points 5 to 8 the top face at z = +100
        ' of a 100 by 100 by 200 box. DrawArm joins them in this numbering.
        LMBox(1, 1) = -50 : LMBox(2, 1) = -50 : LMBox(3, 1) = -100
        LMBox(1, 2) = 50 : LMBox(2, 2) = -50 : LMBox(3, 2) = -100
        LMBox(1, 3) = 50 : LMBox(2, 3) = 50 : LMBox(3, 3) = -100
        LMBox(1, 4) = -50 : LMBox(2, 4) = 50 : LMBox(3, 4) = -100
        LMBox(1, 5) = -50 : LMBox(2, 5) = 50 : LMBox(3, 5) = 100
        LMBox(1, 6) = 50 : LMBox(2, 6) = 50 : LMBox(3, 6) = 100
        LMBox(1, 7) = 50 : LMBox(2, 7) = -50 : LMBox(3, 7) = 100
        LMBox(1, 8) = -50 : LMBox(2, 8) = -50 : LMBox(3, 8) = 100
        ' Point 9 is the centre of the top face and point 10 lies 100 further along the box axis,
        ' so the line from 9 through 10 gives the beam direction.
        LMBox(1, 9) = 0 : LMBox(2, 9) = 0 : LMBox(3, 9) = 100
        LMBox(1, 10) = 0 : LMBox(2, 10) = 0 : LMBox(3, 10) = 200
        LMTrans.x = 800
        LMTrans.y = 800
        LMTrans.z = 800
        ' The form starts in SequentialJoint mode, so the laser and wrist controls are hidden, as
        ' in mnu_SequentialJoint_Click.
        LaserOptionGroupBox.Visible = False
        RadioButton1.Visible = False
        RadioButton2.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        TextBox8.Visible = False
        TextBox9.Visible = False
        Label14.Visible = False
        Label15.Visible = False
        Label16.Visible = False
        TextBox10.Visible = False
        TextBox11.Visible = False
        TextBox12.Visible = False
    End Sub

    Private Sub Form1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Refreshing the mode box on every paint keeps it current even when TrajMode changes
        ' without a menu click.
        txbxTrajMode.Text = TrajMode
        ' The triangle is drawn before the arm, so the arm lines are painted over it where they
        ' cross.
        TriangulationExample(e)
        DrawArm(e)
        LocalMousePosition = PointToClient(Cursor.Position)
    End Sub

    ''' <summary>
    ''' A value type: assignments such as pt = pt2 and ByVal arguments copy all three coordinates,
    ''' so changing a copy never changes the original.
    ''' </summary>
    Structure RealPoint
        Dim x, y, z As Double
    End Structure

    Public Sub ScaleExample(ByVal e As System.Windows.Forms.PaintEventArgs)


        Dim redPen As New Pen(Color.Red, 0)
        Dim drawingPen As New Pen(Color.Red, 2)
        Dim scaleMatrix As New Drawing2D.Matrix
        scaleMatrix.Scale(2, 2, Drawing2D.MatrixOrder.Append)

        redPen.DashStyle = Drawing2D.DashStyle.Dash
        redPen.Width = 3

    End Sub

    ''' <summary>
    ''' Draws the three world axes 1000 units long in cyan, green and blue, a triangle with
    ''' circumradius 1 in the z = 0 plane, and red lines from the LengthResolve point to each
    ''' vertex. It also sets the vertex fields x1 to z3 that LengthResolve reads.
    ''' </summary>
    Public Sub TriangulationExample(ByVal e As System.Windows.Forms.PaintEventArgs)
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''Draw Laser Triangulation Example''''''''''
        ''''''''''Set three pens for coordiante line'''''''
        Dim PenCX As New Pen(Color.Cyan, 1)
        Dim PenCY As New Pen(Color.LightGreen, 1)
        Dim PenCZ As New Pen(Color.Blue, 1)
        Dim PenLine As New Pen(Color.Red, 0)
        Dim PenTriangle As New Pen(Color.Black, 2)
        rad = 1
        ' The vertices sit at 30°, 150° and 270° on a circle of radius rad, so each side is rad·√3
        ' ≈ 1.732; at that size the triangle is tiny beside the 1000-unit axes.
        x1 = rad * Math.Sqrt(3) / 2
        y1 = rad / 2
        z1 = 0

        x2 = -rad * Math.Sqrt(3) / 2
        y2 = rad / 2
        z2 = 0

        x3 = 0
        y3 = -rad
        z3 = 0

        Dim Position1, Position2 As RealPoint
        '''''''''''''''''''''''''''
        Position1.x = 1000 : Position1.y = 0 : Position1.z = 0 : Position2.x = 0 : Position2.y = 0 : Position2.z = 0
        ' Position2 stays at the origin for all three axis lines, and each step resets only the
        ' coordinate the previous axis set.
        DrawLineonScreen(Position1, Position2, PenCX, e)
        Position1.x = 0 : Position1.y = 1000
        DrawLineonScreen(Position1, Position2, PenCY, e)
        Position1.y = 0 : Position1.z = 1000
        DrawLineonScreen(Position1, Position2, PenCZ, e)
        '''''''''Draw triangle''''''''''''''''
        Position1.x = x1 : Position1.y = y1 : Position1.z = z1
        Position2.x = x2 : Position2.y = y2 : Position2.z = z2
        ' The edges are drawn 1–2, then 3–2, then 3–1, moving one end at a time.
        DrawLineonScreen(Position1, Position2, PenTriangle, e)
        Position1.x = x3 : Position1.y = y3 : Position1.z = z3
        DrawLineonScreen(Position1, Position2, PenTriangle, e)
        Position2.x = x1 : Position2.y = y1 : Position2.z = z1
        DrawLineonScreen(Position1, Position2, PenTriangle, e)
        '''''''''''''''''''''''''''
        Position1.x = xp : Position1.y = yp : Position1.z = zp : Position2.x = x1 : Position2.y = y1 : Position2.z = z1
        ' Position1 stays at the solved point while Position2 steps through the vertices.
        DrawLineonScreen(Position1, Position2, PenLine, e)
        Position2.x = x2 : Position2.y = y2 : Position2.z = z2
        DrawLineonScreen(Position1, Position2, PenLine, e)
        Position2.x = x3 : Position2.y = y3 : Position2.z = z3
        DrawLineonScreen(Position1, Position2, PenLine, e)
        ' A new set of pens is made on every paint, so each set is disposed here.
        PenCX.Dispose() : PenCY.Dispose() : PenCZ.Dispose() : PenLine.Dispose() : PenTriangle.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the base shaft, each link as a rectangle of width H and length L, and the guides for
    ''' the current mode. Links one to three come from MemberPoint and the wrist links from
    ''' ManipulatorPoint. Both read the angle fields a to f at the time of the call, so the drawing
    ''' shows the state the last handler left.
    ''' </summary>
    Public Sub DrawArm(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim PenLink As New Pen(Color.Black, 1)
        Dim PenShaft As New Pen(Color.Black, 3)
        Dim PenSWJ As New Pen(Color.Red, 0)
        Dim PenSWL As New Pen(Color.Red, 0)
        Dim PenMPLL As New Pen(Color.Gray, 1)
        PenSWL.DashStyle = Drawing2D.DashStyle.Dash
        Dim PenMW As New Pen(Color.Black, 0)
        Dim PenMP As New Pen(Color.DarkBlue, 0)
        Dim pt As RealPoint
        PenSWJ.DashStyle = Drawing2D.DashStyle.Dash

        '''''''''''''''''''''Six Link Kinematicanalysis'''''''''''''''''

        pt.x = 0 : pt.y = 0 : pt.z = 0 : Dim pt2 As RealPoint = pt

        ' The shaft runs from the origin up to (0, yba, 0), then out to the shoulder. The shoulder
        ' is MemberPoint with all offsets zero, which is (xba·cos a, yba, −xba·sin a); with a = 0
        ' that is (300, 600, 0).
        pt2.x = 0 : pt2.y = yba : pt2.z = 0 : DrawLineonScreen(pt, pt2, PenShaft, e)            ''''''Shoulder point
        pt = pt2 : pt2 = MemberPoint(0, 0, 0, 0, 0, 0) : DrawLineonScreen(pt, pt2, PenShaft, e)

        '''''''''''''''''''First Link''''''''''''''''''''''''''
        pt = MemberPoint(0, 0, 0, 0, 0, 0) : pt2 = MemberPoint(H2, 0, 0, 0, 0, 0)
        ' Corners are offsets in the upper-arm frame: the second argument runs along the link and
        ' the first runs across it by H2.
        Dim pt3 As RealPoint = MemberPoint(H2, L2, 0, 0, 0, 0)
        Dim pt4 As RealPoint = MemberPoint(0, L2, 0, 0, 0, 0)
        DrawLineonScreen(pt, pt2, PenLink, e)
        DrawLineonScreen(pt2, pt3, PenLink, e)
        DrawLineonScreen(pt3, pt4, PenLink, e)
        DrawLineonScreen(pt4, pt, PenLink, e)
        '''''''''''''''''''Second Link''''''''''''''''''''''''
        Dim pt5, pt6, pt7, pt8 As RealPoint
        pt5 = MemberPoint(0, L2, 0, 0, 0, 0) : pt6 = MemberPoint(0, L2, H3, 0, 0, 0)
        pt7 = MemberPoint(0, L2, H3, L3, 0, 0) : pt8 = MemberPoint(0, L2, 0, L3, 0, 0)

        DrawLineonScreen(pt5, pt6, PenLink, e)
        DrawLineonScreen(pt6, pt7, PenLink, e)
        DrawLineonScreen(pt7, pt8, PenLink, e)
        DrawLineonScreen(pt8, pt5, PenLink, e)
        '''''''''''''''''''Third Link'''''''''''''''''''''''''
        pt5 = MemberPoint(0, L2, 0, L3, 0, 0) : pt6 = MemberPoint(0, L2, 0, L3, H4, 0)
        ' This pt8, with offsets L2, L3 and L4 along the links and no sideways offset, has the
        ' same formula as AngletoPosition. It is therefore the end point x, y, z that the
        ' Cartesian modes move and that the guide lines below start from.
        pt7 = MemberPoint(0, L2, 0, L3, H4, L4) : pt8 = MemberPoint(0, L2, 0, L3, 0, L4)

        DrawLineonScreen(pt5, pt6, PenLink, e)
        DrawLineonScreen(pt6, pt7, PenLink, e)
        DrawLineonScreen(pt7, pt8, PenLink, e)
        DrawLineonScreen(pt8, pt5, PenLink, e)
        '''''''''''''''''''Fourth Link'''''''''''''''''''''''''
        pt = ManipulatorPoint(0, L4, 0, 0, 0, 0) : pt2 = ManipulatorPoint(0, L4, H5, 0, 0, 0)
        pt3 = ManipulatorPoint(0, L4, H5, L5, 0, 0) : pt4 = ManipulatorPoint(0, L4, 0, L5, 0, 0)

        DrawLineonScreen(pt, pt2, PenMPLL, e)
        DrawLineonScreen(pt2, pt3, PenMPLL, e)
        DrawLineonScreen(pt3, pt4, PenMPLL, e)
        DrawLineonScreen(pt4, pt, PenMPLL, e)
        '''''''''''''''''''Fifth Link'''''''''''''''''''''''''
        pt = ManipulatorPoint(0, L4, 0, L5, 0, 0) : pt2 = ManipulatorPoint(0, L4, 0, L5, H6, 0)
        pt3 = ManipulatorPoint(0, L4, 0, L5, H6, L6) : pt4 = ManipulatorPoint(0, L4, 0, L5, 0, L6)
        DrawLineonScreen(pt, pt2, PenMPLL, e)
        DrawLineonScreen(pt2, pt3, PenMPLL, e)
        DrawLineonScreen(pt3, pt4, PenMPLL, e)
        DrawLineonScreen(pt4, pt, PenMPLL, e)
        '''''''''''''''''''Cartesian Resolve - XY'''''''''''''''''''''''''
        Dim StartPosition, EndPosition As RealPoint
        ' The guide lines drop the end point pt8 onto the z = 0 plane and from there to the x and
        ' y axes, marking the two coordinates this mode drags.
        If TrajMode = "CartesianXY" Then
            StartPosition.x = pt8.x
            StartPosition.y = pt8.y
            StartPosition.z = 0
            DrawLineonScreen(StartPosition, pt8, PenSWJ, e)
            StartPosition.x = pt8.x
            StartPosition.y = pt8.y
            StartPosition.z = 0
            EndPosition.x = pt8.x
            EndPosition.y = 0
            EndPosition.z = 0
            DrawLineonScreen(StartPosition, EndPosition, PenSWJ, e)
            StartPosition.x = pt8.x
            StartPosition.y = pt8.y
            StartPosition.z = 0
            EndPosition.x = 0
            EndPosition.y = pt8.y
            EndPosition.z = 0
            DrawLineonScreen(StartPosition, EndPosition, PenSWJ, e)
        End If
        '''''''''''''Cartsian XZ & Polar''''''''''''''''''
        If TrajMode = "CartesianXZ" Or TrajMode = "Polar" Then
            StartPosition.x = pt8.x
            StartPosition.y = 0
            StartPosition.z = pt8.z
            DrawLineonScreen(StartPosition, pt8, PenSWJ, e)
            StartPosition.x = pt8.x
            StartPosition.y = 0
            StartPosition.z = pt8.z
            EndPosition.x = pt8.x
            EndPosition.y = 0
            EndPosition.z = 0
            DrawLineonScreen(StartPosition, EndPosition, PenSWJ, e)
            StartPosition.x = pt8.x
            StartPosition.y = 0
            StartPosition.z = pt8.z
            EndPosition.x = 0
            EndPosition.y = 0
            EndPosition.z = pt8.z
            DrawLineonScreen(StartPosition, EndPosition, PenSWJ, e)
        End If
        '''''''''''''''''''Cartesian Resolve - YZ'''''''''''''''''''''''''
        If TrajMode = "CartesianYZ" Then
            StartPosition.x = 0
            StartPosition.y = pt8.y
            StartPosition.z = pt8.z
            DrawLineonScreen(StartPosition, pt8, PenSWJ, e)
            StartPosition.x = 0
            StartPosition.y = pt8.y
            StartPosition.z = pt8.z
            EndPosition.x = 0
            EndPosition.y = 0
            EndPosition.z = pt8.z
            DrawLineonScreen(StartPosition, EndPosition, PenSWJ, e)
            StartPosition.x = 0
            StartPosition.y = pt8.y
            StartPosition.z = pt8.z
            EndPosition.x = 0
            EndPosition.y = pt8.y
            EndPosition.z = 0
            DrawLineonScreen(StartPosition, EndPosition, PenSWJ, e)
        End If
        '''''''''''''''''''3D Laser Meter'''''''''''''''''''''''''
        If TrajMode = "3DLaserMeter" Then
            DrawLineonScreen2(LMScr(1, 1), LMScr(2, 1), LMScr(3, 1), LMScr(1, 2), LMScr(2, 2), LMScr(3, 2), PenMW, e)
            DrawLineonScreen2(LMScr(1, 2), LMScr(2, 2), LMScr(3, 2), LMScr(1, 3), LMScr(2, 3), LMScr(3, 3), PenMW, e)
            DrawLineonScreen2(LMScr(1, 3), LMScr(2, 3), LMScr(3, 3), LMScr(1, 4), LMScr(2, 4), LMScr(3, 4), PenMW, e)
            DrawLineonScreen2(LMScr(1, 4), LMScr(2, 4), LMScr(3, 4), LMScr(1, 1), LMScr(2, 1), LMScr(3, 1), PenMW, e)
            DrawLineonScreen2(LMScr(1, 4), LMScr(2, 4), LMScr(3, 4), LMScr(1, 5), LMScr(2, 5), LMScr(3, 5), PenMW, e)
            DrawLineonScreen2(LMScr(1, 5), LMScr(2, 5), LMScr(3, 5), LMScr(1, 6), LMScr(2, 6), LMScr(3, 6), PenMW, e)
            DrawLineonScreen2(LMScr(1, 6), LMScr(2, 6), LMScr(3, 6), LMScr(1, 7), LMScr(2, 7), LMScr(3, 7), PenMW, e)
            DrawLineonScreen2(LMScr(1, 7), LMScr(2, 7), LMScr(3, 7), LMScr(1, 8), LMScr(2, 8), LMScr(3, 8), PenMW, e)
            DrawLineonScreen2(LMScr(1, 8), LMScr(2, 8), LMScr(3, 8), LMScr(1, 5), LMScr(2, 5), LMScr(3, 5), PenMW, e)
            DrawLineonScreen2(LMScr(1, 1), LMScr(2, 1), LMScr(3, 1), LMScr(1, 8), LMScr(2, 8), LMScr(3, 8), PenMW, e)
            DrawLineonScreen2(LMScr(1, 3), LMScr(2, 3), LMScr(3, 3), LMScr(1, 6), LMScr(2, 6), LMScr(3, 6), PenMW, e)
            DrawLineonScreen2(LMScr(1, 7), LMScr(2, 7), LMScr(3, 7), LMScr(1, 2), LMScr(2, 2), LMScr(3, 2), PenMW, e)
            DrawLineonScreen2(LMScr(1, 9), LMScr(2, 9), LMScr(3, 9), xlb, ylb, zlb, PenSWL, e)
            '
            If RadioButton1.Checked Then
                DrawLineonScreen2(xlb - 20, ylb, zlb, xlb + 20, ylb, zlb, PenMP, e)
                DrawLineonScreen2(xlb, ylb, zlb - 20, xlb, ylb, zlb + 20, PenMP, e)
            ElseIf RadioButton2.Checked Then
                DrawLineonScreen2(xlb - 20, ylb, zlb, xlb + 20, ylb, zlb, PenMP, e)
                DrawLineonScreen2(xlb, ylb - 20, zlb, xlb, ylb + 20, zlb, PenMP, e)
            End If
            ' The last dashed line goes from the hit point to the arm's target, which is offset
            ' from it.
            DrawLineonScreen2(xlb, ylb, zlb, x, y, z, PenSWL, e)

        End If
        PenLink.Dispose() : PenShaft.Dispose() : PenSWJ.Dispose() : PenSWL.Dispose() : PenMPLL.Dispose() : PenMW.Dispose() : PenMP.Dispose()

    End Sub

    ''' <summary>
    ''' When this handler runs, the message appears only if Shift is held.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '''''''''''''''''''''Sense if shift key down for world coordinate
        ''' for the key board of KeyDown type, only One Button could be deteted.
        If My.Computer.Keyboard.ShiftKeyDown = True Then MessageBox.Show(" Enter Key is Pressed", "Error")
    End Sub

    Public Sub ClosedCurve(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Create points that define curve.
        Dim curvePoints() As Point = {New Point(20, 5), _
           New Point(100, 30), New Point(80, 100), _
           New Point(120, 120), New Point(60, 140), _
           New Point(5, 60)}

        ' Create array of dash and space values.
        Dim dashValues() As Single = {10, 2, 5, 2}

        ' Create a new pen.
        Dim closedCurvePen As New Pen(Color.DarkSlateBlue, 3)

        ' Set pen's dash pattern.
        closedCurvePen.DashPattern = dashValues

        ' Set pen's dash style to custom.
        closedCurvePen.DashStyle = Drawing2D.DashStyle.Custom

        ' Create path gradient brush.
        Dim pthGrBrush As New _
           Drawing2D.HatchBrush(Drawing2D.HatchStyle.LargeConfetti, _
           Color.Blue, Color.LightBlue)

        ' Draw filled curve to screen.
        e.Graphics.FillClosedCurve(pthGrBrush, curvePoints)

        ' Draw curve to screen.
        e.Graphics.DrawClosedCurve(closedCurvePen, curvePoints)
    End Sub

    Private Sub Form1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        ''various derived control from form can throw events which can be captured here''
    End Sub

    ''' <summary>
    ''' Without Shift, the drag is applied to the joint angles, the target point or the laser box
    ''' according to TrajMode; with Shift, it moves the camera. mousex and mousey are updated at the
    ''' end of every call, with or without a button, so each event sees only the motion since the
    ''' previous one.
    ''' </summary>
    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim dphi, dx, dy, drho, rho, dz As Double
        LocalMousePosition = PointToClient(Cursor.Position)
        '''''''Control Point for single Click control for world coordinate''''''''''''
        If My.Computer.Keyboard.ShiftKeyDown = False Then
            If TrajMode = "SequentialJoint" Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    ' The joint modes turn one degree per pixel. Horizontal drag turns a, vertical
                    ' drag turns b, and vertical right-drag turns c; a 12-pixel move right adds
                    ' 12° to a.
                    a = a + (PI / 180) * (LocalMousePosition.X - mousex)
                    b = b - (PI / 180) * (LocalMousePosition.Y - mousey)
                    Me.Invalidate()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    c = c - (PI / 180) * (LocalMousePosition.Y - mousey)
                    Me.Invalidate()
                End If
                ' These lines run on every move even with no button held, so the angle and
                ' position boxes are rewritten each time, and AngletoPosition makes x, y, z follow
                ' the new angles.
                a = LimitAngle(a) : b = LimitAngle(b) : c = LimitAngle(c)
                TextBox1.Text = Format(180 / PI * a, "0.0000")
                TextBox2.Text = Format(180 / PI * b, "0.0000")
                TextBox3.Text = Format(180 / PI * c, "0.0000")
                AngletoPosition()
                TextBox4.Text = Format(x, "0.0000")
                TextBox5.Text = Format(y, "0.0000")
                TextBox6.Text = Format(z, "0.0000")
            End If
            ' The wrist angles d, ea and f do not enter pt8 or x, y, z, so this mode runs no
            ' solver and only redraws.
            If TrajMode = "ManipulatorMotion" Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    d = d + (PI / 180) * (LocalMousePosition.X - mousex)
                    ea = ea - (PI / 180) * (LocalMousePosition.Y - mousey)
                    Me.Invalidate()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    f = f - (PI / 180) * (LocalMousePosition.Y - mousey)
                    Me.Invalidate()
                End If
                d = LimitAngle(d) : ea = LimitAngle(ea) : f = LimitAngle(f)
                TextBox10.Text = Format(180 / PI * d, "0.0000")
                TextBox11.Text = Format(180 / PI * ea, "0.0000")
                TextBox12.Text = Format(180 / PI * f, "0.0000")
            End If
            If TrajMode = "CartesianXY" Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    ' Cartesian steps use only the sign of the mouse motion, so every event moves
                    ' by CartRes whatever the pixel count: a 15-pixel jump and a 1-pixel nudge
                    ' both move 1 unit. dy is subtracted, so dragging up raises y.
                    dx = CartRes * Math.Sign(LocalMousePosition.X - mousex)
                    dy = CartRes * Math.Sign(LocalMousePosition.Y - mousey)
                    x = x + dx
                    y = y - dy
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    ' AngleResolve then moves a, b and c to reach the new x, y, z, or restores
                    ' both on failure, which is why the angle boxes are refilled after it.
                    AngleResolve()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")

                    Me.Invalidate()
                End If
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    ' Right-drag moves z by the horizontal mouse motion.
                    dz = CartRes * Math.Sign(LocalMousePosition.X - mousex)
                    z = z + dz
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    AngleResolve()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                    Me.Invalidate()
                End If
            End If
            ' In XZ mode, left-drag moves x by horizontal and z by vertical motion, and right-drag
            ' moves y by vertical motion.
            If TrajMode = "CartesianXZ" Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    dx = CartRes * Math.Sign(LocalMousePosition.X - mousex)
                    dz = CartRes * Math.Sign(LocalMousePosition.Y - mousey)
                    x = x + dx
                    z = z + dz
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    AngleResolve()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                    Me.Invalidate()
                End If
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    dy = CartRes * Math.Sign(LocalMousePosition.Y - mousey)
                    y = y + dy
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    AngleResolve()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                    Me.Invalidate()
                End If
            End If
            ' In YZ mode, left-drag moves z by horizontal and y by vertical motion, both with
            ' inverted sign, and right-drag moves x.
            If TrajMode = "CartesianYZ" Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    dy = CartRes * Math.Sign(LocalMousePosition.Y - mousey)
                    dz = CartRes * Math.Sign(LocalMousePosition.X - mousex)
                    y = y - dy
                    z = z - dz
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    AngleResolve()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                    Me.Invalidate()
                End If
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    dx = CartRes * Math.Sign(LocalMousePosition.X - mousex)
                    x = x - dx
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    AngleResolve()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                    Me.Invalidate()
                End If
            End If
            If TrajMode = "Polar" Then
                ' These are the polar coordinates of the target about the y axis: dphi is the
                ' angle in the x–z plane and rho the distance from that axis. For x = 400 and z =
                ' 15, rho ≈ 400.28 and dphi ≈ 2.15°.
                dphi = Math.Atan2(z, x)
                rho = Math.Sqrt(x ^ 2 + z ^ 2)
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    ' Left-drag changes rho by CartRes per event from vertical motion and turns
                    ' dphi one degree per pixel from horizontal motion.
                    drho = CartRes * Math.Sign(LocalMousePosition.Y - mousey)
                    dphi = dphi + (PI / 180) * (LocalMousePosition.X - mousex)
                    rho = rho + drho
                    x = rho * Math.Cos(dphi)
                    z = rho * Math.Sin(dphi)
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    AngleResolve()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                    Me.Invalidate()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    ' Right-drag changes only y; x and z are rebuilt from the unchanged rho and
                    ' dphi, which gives the same values up to rounding.
                    dy = CartRes * Math.Sign(LocalMousePosition.Y - mousey)
                    y = y - dy
                    x = rho * Math.Cos(dphi)
                    z = rho * Math.Sin(dphi)
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    AngleResolve()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                    Me.Invalidate()
                End If
            End If
            ' In laser-meter mode, left-drag turns the box by 0.3° per pixel, with vertical motion
            ' going into LMYw and horizontal motion into LMPt; right-drag moves the box. Either
            ' way the box is recomputed, the beam from point 9 through point 10 is cut with a
            ' plane, and the arm is sent to the hit plus offset.
            If TrajMode = "3DLaserMeter" Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    LMYw = LMYw - ((PI / 180) * (LocalMousePosition.Y - mousey) * 0.3)
                    LMPt = LMPt + ((PI / 180) * (LocalMousePosition.X - mousex) * 0.3)
                    DrawLaserBeam(10)
                    If RadioButton1.Checked = True Then
                        ' The line parameter where the beam reaches the plane y = TextBox8 is t =
                        ' (target − y9)/(y10 − y9); each coordinate is then point 9 plus t times
                        ' (point 10 − point 9). With LMYw 60°, LMPt 22.5° and the box at 800, y9 ≈
                        ' 713.4 and y10 ≈ 626.8, so a plane at 0 gives t ≈ 8.24 and a hit near
                        ' (976.7, 0, 1226.7). A beam parallel to the plane makes the divisor zero,
                        ' and non-numeric text makes CDbl throw.
                        dz = (CDbl(TextBox8.Text) - LMScr(2, 9)) / (LMScr(2, 10) - LMScr(2, 9))
                        xlb = LMScr(1, 9) + (LMScr(1, 10) - LMScr(1, 9)) * dz
                        ylb = LMScr(2, 9) + (LMScr(2, 10) - LMScr(2, 9)) * dz
                        zlb = LMScr(3, 9) + (LMScr(3, 10) - LMScr(3, 9)) * dz
                        x = xlb
                        ' The arm target is placed offset units from the hit along y rather than
                        ' on the plane itself.
                        offset = CDbl(TextBox9.Text)
                        y = ylb + offset
                        z = zlb
                    ElseIf RadioButton2.Checked = True Then
                        ' The same cut is made for the plane z = TextBox8, with offset added along
                        ' z.
                        dz = (CDbl(TextBox8.Text) - LMScr(3, 9)) / (LMScr(3, 10) - LMScr(3, 9))
                        xlb = LMScr(1, 9) + (LMScr(1, 10) - LMScr(1, 9)) * dz
                        ylb = LMScr(2, 9) + (LMScr(2, 10) - LMScr(2, 9)) * dz
                        zlb = LMScr(3, 9) + (LMScr(3, 10) - LMScr(3, 9)) * dz
                        x = xlb
                        offset = CDbl(TextBox9.Text)
                        y = ylb
                        z = zlb + offset
                    End If
                    ' AngleResolve runs after x, y, z are set. If it fails, it overwrites them
                    ' with the old reachable point, so the boxes show that point instead.
                    AngleResolve()
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    Me.Invalidate()
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    ' Right-drag moves the box by CamRes per event in x and y, and also in z while
                    ' Ctrl is held, using only the sign of the motion.
                    LMTrans.x = LMTrans.x + CamRes * Math.Sign(LocalMousePosition.X - mousex)
                    LMTrans.y = LMTrans.y - CamRes * Math.Sign(LocalMousePosition.Y - mousey)
                    If My.Computer.Keyboard.CtrlKeyDown = True Then
                        LMTrans.z = LMTrans.z + CamRes * Math.Sign(LocalMousePosition.X - mousex)
                    End If
                    DrawLaserBeam(10)
                    If RadioButton1.Checked = True Then
                        dz = (CDbl(TextBox8.Text) - LMScr(2, 9)) / (LMScr(2, 10) - LMScr(2, 9))
                        xlb = LMScr(1, 9) + (LMScr(1, 10) - LMScr(1, 9)) * dz
                        ylb = LMScr(2, 9) + (LMScr(2, 10) - LMScr(2, 9)) * dz
                        zlb = LMScr(3, 9) + (LMScr(3, 10) - LMScr(3, 9)) * dz
                        x = xlb
                        offset = CDbl(TextBox9.Text)
                        y = ylb + offset
                        z = zlb
                    ElseIf RadioButton2.Checked = True Then
                        dz = (CDbl(TextBox8.Text) - LMScr(3, 9)) / (LMScr(3, 10) - LMScr(3, 9))
                        xlb = LMScr(1, 9) + (LMScr(1, 10) - LMScr(1, 9)) * dz
                        ylb = LMScr(2, 9) + (LMScr(2, 10) - LMScr(2, 9)) * dz
                        zlb = LMScr(3, 9) + (LMScr(3, 10) - LMScr(3, 9)) * dz
                        x = xlb
                        offset = CDbl(TextBox9.Text)
                        y = ylb
                        z = zlb + offset
                    End If
                    AngleResolve()
                    TextBox4.Text = Format(x, "0.0000")
                    TextBox5.Text = Format(y, "0.0000")
                    TextBox6.Text = Format(z, "0.0000")
                    TextBox1.Text = Format(180 / PI * a, "0.0000")
                    TextBox2.Text = Format(180 / PI * b, "0.0000")
                    TextBox3.Text = Format(180 / PI * c, "0.0000")
                    Me.Invalidate()
                End If  'For E.button
            End If

        End If
        ''''''''''''Control Point for single Click control for Arm angle control''''''''''''''''
        If My.Computer.Keyboard.ShiftKeyDown = True Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                pitch = pitch - (PI / 180) * (LocalMousePosition.X - mousex)
                yaw = yaw - (PI / 180) * (LocalMousePosition.Y - mousey)
                Me.Invalidate()
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                roll = roll + (PI / 180) * (LocalMousePosition.X - mousex)
                zm = zm + (LocalMousePosition.Y - mousey)
                Me.Invalidate()
            End If
        End If
        ' The position is stored after all branches, so every event measures from the previous
        ' one.
        mousex = LocalMousePosition.X : mousey = LocalMousePosition.Y
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Newton solver from the target x, y, z to the joint angles a, b, c, using the closed-form
    ''' Jacobian of AngletoPosition's formula. Each step solves J·Δ = error through the adjugate, as
    ''' Δ = Jin·error / DetJ. Success is reported in TextBox7 and leaves x, y, z as given.
    ''' </summary>
    Public Sub AngleResolve()
        '''''''''''''''''''''Jacobin Based''''''''''''''''''''''''''
        Dim error1(3), tol1, a1, b1, c1, dx, dy, dz, dx2, dy2, dz2, DetJ As Double
        Dim i1, j1, k1, Resolve As Integer
        ' The shared tol field is set here, replacing LengthResolve's smaller value; all three
        ' coordinate errors must fall under 1/1000 world unit.
        tol = 1 / 1000

        ' The entry angles are kept so a failed solve can put them back.
        a1 = a : b1 = b : c1 = c

        tol1 = 1 / 1000

        k1 = 0
        ' Newton iteration on the joint angles a, b, c toward the target x, y, z. Each pass checks
        ' the error before updating, so a target already within tolerance leaves the angles
        ' untouched. If the Jacobian is singular, or there are too many passes, the angles go back
        ' to their values on entry and the target to the point those angles reach. The move is
        ' then rejected and the text boxes show the old values.
        Do While Resolve <> 1
            ' This is the same position formula as AngletoPosition, written with humerus and
            ' radius in place of L2 and L3 + L4, which hold equal values. At a = b = c = 0 it
            ' gives (300, 2130, 0).
            dx = Math.Cos(a) * (-humerus * Math.Sin(b) - radius * Math.Sin(b + c) + xba)
            dy = humerus * Math.Cos(b) + radius * Math.Cos(b + c) + yba
            dz = -Math.Sin(a) * (-humerus * Math.Sin(b) - radius * Math.Sin(b + c) + xba)
            error1(1) = x - dx : error1(2) = y - dy : error1(3) = z - dz
            If Math.Abs(error1(1)) < tol Then e1 = 1 Else e1 = 0
            If Math.Abs(error1(2)) < tol Then e2 = 1 Else e2 = 0
            If Math.Abs(error1(3)) < tol Then e3 = 1 Else e3 = 0
            Resolve = 0
            ' All three flags must be set, so two out of three keeps iterating. Resolve is a fresh
            ' local starting at 0, so the loop body runs at least once.
            If e1 + e2 + e3 > 2 Then Resolve = 1 : TextBox7.Text = "Resolved"
            ' Column 1 is the derivative by a, column 2 by b and column 3 by c. Row 2 has no a
            ' term because the height y does not depend on the base turn.
            J(1, 1) = -Math.Sin(a) * (-(L4 + L3) * Math.Sin(b + c) - L2 * Math.Sin(b) + xba) : J(2, 1) = 0 : J(3, 1) = -Math.Cos(a) * (-(L4 + L3) * Math.Sin(b + c) - L2 * Math.Sin(b) + xba)
            J(1, 2) = Math.Cos(a) * (-Math.Cos(b + c) * (L3 + L4) - Math.Cos(b) * L2) : J(2, 2) = -(L3 + L4) * Math.Sin(b + c) - Math.Sin(b) * L2 : J(3, 2) = -Math.Sin(a) * (-Math.Cos(b + c) * (L3 + L4) - Math.Cos(b) * L2)
            J(1, 3) = -Math.Cos(a) * Math.Cos(b + c) * (L3 + L4) : J(2, 3) = -Math.Sin(b + c) * (L3 + L4) : J(3, 3) = Math.Sin(a) * Math.Cos(b + c) * (L3 + L4)
            ' dx2, dy2 and dz2 are the 2×2 minors of rows 1 and 2, so DetJ is the determinant
            ' expanded along row 3.
            dx2 = J(1, 1) * J(2, 2) - J(1, 2) * J(2, 1) : dy2 = J(1, 3) * J(2, 1) - J(1, 1) * J(2, 3) : dz2 = J(1, 2) * J(2, 3) - J(1, 3) * J(2, 2)
            DetJ = (dx2) * J(3, 3) + (dy2) * J(3, 2) + (dz2) * J(3, 1)
            ' The Jacobian is near singular when c is 0 or 180°, with the arm straight or folded,
            ' or when the end point lies on the vertical y axis. In that case the solve stops and
            ' the target snaps back to the point the entry angles reach.
            If Math.Abs(DetJ) < tol1 Then TextBox7.Text = "Indeterminant Position" : a = a1 : b = b1 : c = c1 : AngletoPosition() : TextBox4.Text = Format(x, "0.0000") : TextBox5.Text = Format(y, "0.0000") : TextBox6.Text = Format(z, "0.0000") : Exit Sub
            ' Jin is the adjugate, the transposed cofactor matrix, of J, so Jin divided by DetJ is
            ' the inverse of J.
            Jin(1, 1) = J(2, 2) * J(3, 3) - J(2, 3) * J(3, 2) : Jin(1, 2) = J(1, 3) * J(3, 2) - J(1, 2) * J(3, 3) : Jin(1, 3) = J(1, 2) * J(2, 3) - J(1, 3) * J(2, 2)
            Jin(2, 1) = J(2, 3) * J(3, 1) - J(2, 1) * J(3, 3) : Jin(2, 2) = J(1, 1) * J(3, 3) - J(1, 3) * J(3, 1) : Jin(2, 3) = J(1, 3) * J(2, 1) - J(1, 1) * J(2, 3)
            Jin(3, 1) = J(2, 1) * J(3, 2) - J(2, 2) * J(3, 1) : Jin(3, 2) = J(1, 2) * J(3, 1) - J(1, 1) * J(3, 2) : Jin(3, 3) = J(1, 1) * J(2, 2) - J(1, 2) * J(2, 1)
            For i1 = 1 To 3
                sum = 0
                For j1 = 1 To 3
                    sum = sum + Jin(i1, j1) * error1(j1)
                Next
                deltang(i1) = sum / DetJ
            Next
            ' Newton update: the angles move by J⁻¹ times the remaining error and are then wrapped
            ' by LimitAngle.
            a = a + deltang(1) : b = b + deltang(2) : c = c + deltang(3)
            a = LimitAngle(a) : b = LimitAngle(b) : c = LimitAngle(c)

            k1 = k1 + 1
            ' After 26 passes without convergence, the entry state is restored and TextBox7 shows
            ' Unresolved.
            If k1 > 25 Then a = a1 : b = b1 : c = c1 : AngletoPosition() : TextBox4.Text = Format(x, "0.0000") : TextBox5.Text = Format(y, "0.0000") : TextBox6.Text = Format(z, "0.0000") : TextBox7.Text = "Unresolved" : Exit Sub
        Loop

    End Sub

    ''' <summary>
    ''' Forward kinematics: r = −L2·sin b − (L3+L4)·sin(b+c) + xba is the horizontal reach from the
    ''' base axis, y is the height, and a turns r about y. The start angles 45°, −144° and 60° give
    ''' r ≈ 1536.9 and about (1086.7, 120.4, −1086.7).
    ''' </summary>
    Public Sub AngletoPosition()
        x = Math.Cos(a) * (-L2 * Math.Sin(b) - (L3 + L4) * Math.Sin(b + c) + xba)
        y = L2 * Math.Cos(b) + (L3 + L4) * Math.Cos(b + c) + yba
        z = -Math.Sin(a) * (-L2 * Math.Sin(b) - (L3 + L4) * Math.Sin(b + c) + xba)

    End Sub

    ''' <summary>
    ''' Planar two-link position with x from cosines, y from sines and z fixed at 0. It does not
    ''' read a, and its angle convention differs from AngletoPosition's.
    ''' </summary>
    Public Function ArmAngletoPosition() As RealPoint

        ArmAngletoPosition.x = humerus * Math.Cos(b) + radius * Math.Cos(b + c) + xba
        ArmAngletoPosition.y = humerus * Math.Sin(b) + radius * Math.Sin(b + c) + yba
        ArmAngletoPosition.z = 0
    End Function

    ''' <summary>
    ''' Trilateration by Newton iteration: finds (xp, yp, zp) whose distances to the three triangle
    ''' vertices are r1, r2 and r3, starting from (1, 1, 1). Errors are shown in a message box and
    ''' leave xp, yp, zp at (1, 1, 1) or at the last iterate.
    ''' </summary>
    Public Sub LengthResolve(ByVal r1 As Double, ByVal r2 As Double, ByVal r3 As Double)
        Dim k As Integer
        Dim i1, j1 As Integer
        tol = 1 / 1000000
        Dim cf As Integer
        Dim Det_check As Double = 1 / 1000000
        k = 0
        xp = 1 : yp = 1 : zp = 1
        ' Each pair of radii must differ by no more than the distance between those two vertices,
        ' or the two spheres cannot meet. With rad = 1 that distance is √3 ≈ 1.732, so r1 = 3 with
        ' r2 = 1 is rejected.
        If Math.Abs(r1 - r2) > Math.Sqrt((x1 - x2) ^ 2 + (y1 - y2) ^ 2) Then MessageBox.Show(" Check R1 or R2 ", "Error") : Exit Sub
        If Math.Abs(r2 - r3) > Math.Sqrt((x2 - x3) ^ 2 + (y2 - y3) ^ 2) Then MessageBox.Show(" Check R2 or R3 ", "Error") : Exit Sub
        If Math.Abs(r3 - r1) > Math.Sqrt((x3 - x1) ^ 2 + (y3 - y1) ^ 2) Then MessageBox.Show(" Check R3 or R1 ", "Error") : Exit Sub

        ' cf is a fresh local at 0, so at least one pass runs; the loop ends through cf = 1 or one
        ' of the error exits.
        Do While cf <> 1

            ' The residual is squared distance minus squared radius. It is zero exactly on each
            ' sphere and has the simple derivative used in J.
            erf(1) = (x1 - xp) ^ 2 + (y1 - yp) ^ 2 + (z1 - zp) ^ 2 - r1 ^ 2
            erf(2) = (x2 - xp) ^ 2 + (y2 - yp) ^ 2 + (z2 - zp) ^ 2 - r2 ^ 2
            erf(3) = (x3 - xp) ^ 2 + (y3 - yp) ^ 2 + (z3 - zp) ^ 2 - r3 ^ 2

            If Math.Abs(erf(1)) < tol Then e1 = 1 Else e1 = 0
            If Math.Abs(erf(2)) < tol Then e2 = 1 Else e2 = 0
            If Math.Abs(erf(3)) < tol Then e3 = 1 Else e3 = 0
            cf = 0
            If e1 + e2 + e3 > 2 Then cf = 1

            ' Row i is the gradient of residual i, −2 times (vertex − point). Since every vertex
            ' has z = 0, the third column is 2·zp in every row, so a point in the triangle's plane
            ' makes the determinant zero.
            J(1, 1) = -2 * (x1 - xp) : J(1, 2) = -2 * (y1 - yp) : J(1, 3) = -2 * (z1 - zp)
            J(2, 1) = -2 * (x2 - xp) : J(2, 2) = -2 * (y2 - yp) : J(2, 3) = -2 * (z2 - zp)
            J(3, 1) = -2 * (x3 - xp) : J(3, 2) = -2 * (y3 - yp) : J(3, 3) = -2 * (z3 - zp)
            ' The determinant is expanded along row 3 as in AngleResolve, and a value under
            ' 1/1000000 stops the solve.
            Det = (J(1, 1) * J(2, 2) - J(1, 2) * J(2, 1)) * J(3, 3) + (J(1, 3) * J(2, 1) - J(1, 1) * J(2, 3)) * J(3, 2) + (J(1, 2) * J(2, 3) - J(1, 3) * J(2, 2)) * J(3, 1)
            If Math.Abs(Det) < Det_check Then MessageBox.Show("Det too small", "Error") : Exit Sub


            Jin(1, 1) = J(2, 2) * J(3, 3) - J(2, 3) * J(3, 2) : Jin(1, 2) = J(1, 3) * J(3, 2) - J(1, 2) * J(3, 3) : Jin(1, 3) = J(1, 2) * J(2, 3) - J(1, 3) * J(2, 2)
            Jin(2, 1) = J(2, 3) * J(3, 1) - J(2, 1) * J(3, 3) : Jin(2, 2) = J(1, 1) * J(3, 3) - J(1, 3) * J(3, 1) : Jin(2, 3) = J(1, 3) * J(2, 1) - J(1, 1) * J(2, 3)
            Jin(3, 1) = J(2, 1) * J(3, 2) - J(2, 2) * J(3, 1) : Jin(3, 2) = J(1, 2) * J(3, 1) - J(1, 1) * J(3, 2) : Jin(3, 3) = J(1, 1) * J(2, 2) - J(1, 2) * J(2, 1)

            For i1 = 1 To 3
                sum = 0
                For j1 = 1 To 3
                    sum = sum + Jin(i1, j1) * erf(j1)
                Next
                ' delta = J⁻¹·erf, so subtracting it is the Newton step toward zero residual.
                delta(i1) = sum / Det
            Next

            xp = xp - delta(1)
            yp = yp - delta(2)
            zp = zp - delta(3)
            k = k + 1
            ' The same 26-pass limit applies as in AngleResolve.
            If k > 25 Then MessageBox.Show("Iteration Limit Exceeded", "Error") : Exit Sub

        Loop
    End Sub
    ''' <summary>
    ''' Projects a world point: rotate by yaw about x, pitch about y and roll about z, add zm to the
    ''' depth, then divide by 1 − depth/fp with fp = 2000. A point at depth 1000 is enlarged 2×, one
    ''' at −2000 is halved, and at depth 2000 the divisor is zero. The results go to swx and swy.
    ''' </summary>
    Public Sub ThreeDto2D2(ByVal Position As RealPoint)

        Dim xatyaw, yatyaw, zatyaw, xatpitch, yatpitch, zatpitch, xatroll, zatroll, yatroll, dx, dy, dz As Double
        dy = 0
        dz = 0
        fp = 2000
        xatyaw = Position.x
        yatyaw = Math.Cos(yaw) * Position.y - Math.Sin(yaw) * Position.z
        zatyaw = Math.Sin(yaw) * Position.y + Math.Cos(yaw) * Position.z

        xatpitch = Math.Cos(pitch) * xatyaw + Math.Sin(pitch) * zatyaw
        yatpitch = yatyaw
        zatpitch = -Math.Sin(pitch) * xatyaw + Math.Cos(pitch) * zatyaw

        xatroll = Math.Cos(roll) * xatpitch - Math.Sin(roll) * yatpitch
        yatroll = Math.Sin(roll) * xatpitch + Math.Cos(roll) * yatpitch

        zatroll = zatpitch
        xatroll = xatroll + dx
        yatroll = yatroll + dy
        zatroll = zatroll + zm
        swx = xatroll / (1 - zatroll / fp)
        swy = yatroll / (1 - zatroll / fp)


    End Sub

    ''' <summary>
    ''' The same projection as ThreeDto2D2, taking the coordinates as separate values; its
    ''' parameters x, y, z shadow the target fields inside it.
    ''' </summary>
    Public Sub ThreeDto2D(ByVal x As Double, ByVal y As Double, ByVal z As Double)

        Dim xatyaw, yatyaw, zatyaw, xatpitch, yatpitch, zatpitch, xatroll, zatroll, yatroll, dx, dy, dz As Double
        dy = 0
        dz = 0
        fp = 2000
        xatyaw = x
        yatyaw = Math.Cos(yaw) * y - Math.Sin(yaw) * z
        zatyaw = Math.Sin(yaw) * y + Math.Cos(yaw) * z

        xatpitch = Math.Cos(pitch) * xatyaw + Math.Sin(pitch) * zatyaw
        yatpitch = yatyaw
        zatpitch = -Math.Sin(pitch) * xatyaw + Math.Cos(pitch) * zatyaw

        xatroll = Math.Cos(roll) * xatpitch - Math.Sin(roll) * yatpitch
        yatroll = Math.Sin(roll) * xatpitch + Math.Cos(roll) * yatpitch

        zatroll = zatpitch
        xatroll = xatroll + dx
        yatroll = yatroll + dy
        zatroll = zatroll + zm
        swx = xatroll / (1 - zatroll / fp)
        swy = yatroll / (1 - zatroll / fp)


    End Sub

    ''' <summary>
    ''' Maps view coordinates to pixels: the span from LeftMax to RightMax fills 0.75 of the form
    ''' width and the span from TopMax to BottomMax fills its height, each shifted by 100 pixels,
    ''' with half of TopMax subtracted for y. For example, LeftMax −2000, RightMax 2000, width 1000
    ''' and swx 0 give sx = 375 + 100 = 475. The limits are read from text boxes for every point, so
    ''' non-numeric text throws during paint.
    ''' </summary>
    Public Sub TwoDWtoScrn()
        sx = CInt(0.75 * Width * (swx - CInt(LeftMax.Text)) / (CInt(RightMax.Text) - CInt(LeftMax.Text))) + 100
        sy = CInt(Height * (swy - CInt(TopMax.Text / 2)) / (CInt(BottomMax.Text) - CInt(TopMax.Text))) + 100
    End Sub


    ''' <summary>
    ''' Projection and scaling in one call; the result is left in sx and sy.
    ''' </summary>
    Public Sub TranstoScrn(ByVal Position As RealPoint)
        ThreeDto2D2(Position)
        TwoDWtoScrn()
    End Sub

    ''' <summary>
    ''' The first point's pixels are copied to locals before the second projection, because
    ''' TranstoScrn writes both points into the same sx and sy fields.
    ''' </summary>
    Public Sub DrawLineonScreen(ByVal Position1 As RealPoint, ByVal Position2 As RealPoint, ByVal pen As System.Drawing.Pen, ByVal e As System.Windows.Forms.PaintEventArgs)
        TranstoScrn(Position1)
        Dim tempx, tempy As Integer
        tempx = sx : tempy = sy
        TranstoScrn(Position2)
        e.Graphics.DrawLine(pen, New Point(tempx, tempy), New Point(sx, sy))

    End Sub
    ''' <summary>
    ''' Works like DrawLineonScreen for coordinates given as Single values; Double arguments such as
    ''' xlb are narrowed on the way in.
    ''' </summary>
    Public Sub DrawLineonScreen2(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single, ByVal pen As System.Drawing.Pen, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim tempx, tempy As Single
        ThreeDto2D(x1, y1, z1)
        TwoDWtoScrn()
        tempx = sx : tempy = sy
        ThreeDto2D(x2, y2, z2)
        TwoDWtoScrn()
        e.Graphics.DrawLine(pen, New Point(tempx, tempy), New Point(sx, sy))

    End Sub

    ''' <summary>
    ''' Reads the three distances from TextBox1 to TextBox3, the same boxes that show the joint
    ''' angles in degrees. It then solves and repaints so the lines to the new point appear.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim r1, r2, r3 As Double
        r1 = CDbl(TextBox1.Text)
        r2 = CDbl(TextBox2.Text)
        r3 = CDbl(TextBox3.Text)

        LengthResolve(r1, r2, r3)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Closed-form position on the first three links. (x2, y2) is an offset in the upper-arm frame,
    ''' (x3, y3) an offset in the forearm frame, and (x4, y4) an offset in the third link's frame,
    ''' where d turns x4 about the link. With all offsets zero it returns the shoulder.
    ''' </summary>
    Private Function MemberPoint(ByVal x2 As Double, ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double, ByVal x4 As Double, ByVal y4 As Double) As RealPoint
        MemberPoint.x = Math.Cos(a) * (-(y3 + y4) * Math.Sin(b + c) - y2 * Math.Sin(b) + xba + Math.Cos(b + c) * (Math.Cos(d) * x4 + x3) + x2 * Math.Cos(b)) - Math.Sin(a) * Math.Sin(d) * x4
        MemberPoint.y = yba + (y3 + y4) * Math.Cos(b + c) + y2 * Math.Cos(b) + (Math.Cos(d) * x4 + x3) * Math.Sin(b + c) + x2 * Math.Sin(b)
        MemberPoint.z = -Math.Sin(a) * (-Math.Sin(c + b) * (y3 + y4) - y2 * Math.Sin(b) + xba + Math.Cos(b + c) * (Math.Cos(d) * x4 + x3) + x2 * Math.Cos(b)) - Math.Cos(a) * Math.Sin(d) * x4

    End Function
    ''' <summary>
    ''' When |angle| &gt; 2π, subtracts 2π times the rounded angle integer-divided by 6. For
    ''' example, 7.0 gives 7 \ 6 = 1 and 7 − 2π ≈ 0.717, and 13.0 gives 2 and 13 − 4π ≈ 0.434.
    ''' Values within ±2π pass through unchanged, and the result is a Single.
    ''' </summary>
    Private Function LimitAngle(ByVal angle As Double) As Single
        Dim cf As Double
        cf = CLng(angle) \ 6
        If Math.Abs(angle) > 2 * PI Then LimitAngle = angle - cf * 2 * PI Else LimitAngle = angle

    End Function

    ''' <summary>
    ''' Each mode handler sets TrajMode, shows it, and toggles two optional control groups: the
    ''' laser plane options and the wrist angle boxes Label14 to Label16 and TextBox10 to TextBox12.
    ''' The laser plane options are the group box, the radio buttons, Label2, Label3, TextBox8 and
    ''' TextBox9. The joint, Cartesian and polar modes hide both groups.
    ''' </summary>
    Private Sub mnu_SequentialJoint_Click(sender As Object, e As EventArgs) Handles mnu_SequentialJoint.Click
        TrajMode = "SequentialJoint" : txbxTrajMode.Text = TrajMode
        LaserOptionGroupBox.Visible = False
        RadioButton1.Visible = False
        RadioButton2.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        TextBox8.Visible = False
        TextBox9.Visible = False
        Label14.Visible = False
        Label15.Visible = False
        Label16.Visible = False
        TextBox10.Visible = False
        TextBox11.Visible = False
        TextBox12.Visible = False
    End Sub

    Private Sub mnu_CartesianXY_Click(sender As Object, e As EventArgs) Handles mnu_CartesianXY.Click
        TrajMode = "CartesianXY" : txbxTrajMode.Text = TrajMode
        LaserOptionGroupBox.Visible = False
        RadioButton1.Visible = False
        RadioButton2.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        TextBox8.Visible = False
        TextBox9.Visible = False
        Label14.Visible = False
        Label15.Visible = False
        Label16.Visible = False
        TextBox10.Visible = False
        TextBox11.Visible = False
        TextBox12.Visible = False
    End Sub

    Private Sub mnu_Polar_Click(sender As Object, e As EventArgs) Handles mnu_Polar.Click
        TrajMode = "Polar" : txbxTrajMode.Text = TrajMode
        LaserOptionGroupBox.Visible = False
        RadioButton1.Visible = False
        RadioButton2.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        TextBox8.Visible = False
        TextBox9.Visible = False
        Label14.Visible = False
        Label15.Visible = False
        Label16.Visible = False
        TextBox10.Visible = False
        TextBox11.Visible = False
        TextBox12.Visible = False
    End Sub

    Private Sub mnu_CartesianXZ_Click(sender As Object, e As EventArgs) Handles mnu_CartesianXZ.Click
        TrajMode = "CartesianXZ" : txbxTrajMode.Text = TrajMode
        LaserOptionGroupBox.Visible = False
        RadioButton1.Visible = False
        RadioButton2.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        TextBox8.Visible = False
        TextBox9.Visible = False
        Label14.Visible = False
        Label15.Visible = False
        Label16.Visible = False
        TextBox10.Visible = False
        TextBox11.Visible = False
        TextBox12.Visible = False
    End Sub

    Private Sub mnu_CartesianYZ_Click(sender As Object, e As EventArgs) Handles mnu_CartesianYZ.Click
        TrajMode = "CartesianYZ" : txbxTrajMode.Text = TrajMode
        LaserOptionGroupBox.Visible = False
        RadioButton1.Visible = False
        RadioButton2.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        TextBox8.Visible = False
        TextBox9.Visible = False
        Label14.Visible = False
        Label15.Visible = False
        Label16.Visible = False
        TextBox10.Visible = False
        TextBox11.Visible = False
        TextBox12.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the laser plane options that MouseMove reads through RadioButton1, RadioButton2,
    ''' TextBox8 and TextBox9, and hides the wrist boxes. LMScr is filled only on the next drag.
    ''' </summary>
    Private Sub mnu_3DLaserMeter_Click(sender As Object, e As EventArgs) Handles mnu_3DLaserMeter.Click
        TrajMode = "3DLaserMeter" : txbxTrajMode.Text = TrajMode
        LaserOptionGroupBox.Visible = True
        RadioButton1.Visible = True
        RadioButton2.Visible = True
        Label2.Visible = True
        Label3.Visible = True
        TextBox8.Visible = True
        TextBox9.Visible = True

        Label14.Visible = False
        Label15.Visible = False
        Label16.Visible = False
        TextBox10.Visible = False
        TextBox11.Visible = False
        TextBox12.Visible = False
    End Sub

    ''' <summary>
    ''' Switches the arm to its other elbow solution for the same end point. cphi is the angle of
    ''' the line from the shoulder to the target, taken from the horizontal distance √(x² + z²) −
    ''' xba and the height y − yba. The target x, y, z is not changed, only shown again.
    ''' </summary>
    Private Sub Form1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick
        ''''''Double Click to define an in-Line point for Minimum movement of Motor B''''''''''
        Dim cphi, deltaphi As Double
        cphi = Math.Atan2(y - yba, Math.Sqrt(x ^ 2 + z ^ 2) - xba)
        deltaphi = b - cphi - (PI / 2)
        ' The upper-arm direction is b + 90° in this plane. Reflecting it about cphi gives 2·cphi
        ' − b − 90°, which differs from b − 2·deltaphi by a full turn only, so the elbow lands on
        ' the mirror side.
        b = b - 2 * deltaphi
        b = LimitAngle(b)
        ' Negating c mirrors the forearm against the upper arm, which puts the hand back on the
        ' same point.
        c = -c
        TextBox4.Text = Format(x, "0.0000")
        TextBox5.Text = Format(y, "0.0000")
        TextBox6.Text = Format(z, "0.0000")
        TextBox1.Text = Format(180 / PI * a, "0.0000")
        TextBox2.Text = Format(180 / PI * b, "0.0000")
        TextBox3.Text = Format(180 / PI * c, "0.0000")
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Rotates each of the ten box points by LMYw about x, then by LMPt about y, and adds LMTrans,
    ''' writing LMScr. Point 9 at (0, 0, 100), with LMYw 60°, LMPt 22.5° and LMTrans (800, 800,
    ''' 800), becomes about (819.1, 713.4, 846.2).
    ''' </summary>
    Public Sub DrawLaserBeam(ByVal Scfact As Single)
        Dim k As Integer
        For k = 1 To 10
            Dim TempX, TempY, TempZ As Single
            TempX = LMBox(1, k)
            TempY = Math.Cos(LMYw) * LMBox(2, k) - Math.Sin(LMYw) * LMBox(3, k)
            TempZ = Math.Sin(LMYw) * LMBox(2, k) + Math.Cos(LMYw) * LMBox(3, k)
            LMScr(1, k) = (Math.Cos(LMPt) * TempX + Math.Sin(LMPt) * TempZ)
            LMScr(2, k) = (TempY)
            LMScr(3, k) = (-Math.Sin(LMPt) * TempX + Math.Cos(LMPt) * TempZ)
            LMScr(1, k) = LMScr(1, k) + LMTrans.x
            LMScr(2, k) = LMScr(2, k) + LMTrans.y
            LMScr(3, k) = LMScr(3, k) + LMTrans.z

        Next
    End Sub

    ''' <summary>
    ''' The wheel steps 10 × CartRes along the axis the left-drag plane leaves out: z in XY mode, y
    ''' in XZ mode and x in YZ mode. Only the sign of Delta counts. The solve and redraw below run
    ''' in every mode, so in other modes they only re-run AngleResolve on the unchanged target.
    ''' </summary>
    Private Sub Form1_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        Dim dxw, dyw, dzw As Double
        If TrajMode = "CartesianXY" Then
            dzw = CartRes * 10
            If e.Delta > 0 Then
                z = z + dzw
            Else
                z = z - dzw
            End If

        End If
        If TrajMode = "CartesianXZ" Then
            dyw = CartRes * 10
            If e.Delta > 0 Then
                y = y + dyw
            Else
                y = y - dyw
            End If
        End If

        If TrajMode = "CartesianYZ" Then
            dxw = CartRes * 10
            If e.Delta > 0 Then
                x = x + dxw
            Else
                x = x - dxw
            End If
        End If
        TextBox4.Text = Format(x, "0.0000")
        TextBox5.Text = Format(y, "0.0000")
        TextBox6.Text = Format(z, "0.0000")
        AngleResolve()
        TextBox1.Text = Format(180 / PI * a, "0.0000")
        TextBox2.Text = Format(180 / PI * b, "0.0000")
        TextBox3.Text = Format(180 / PI * c, "0.0000")
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Multiplies four 4×4 homogeneous transforms and applies them to (x6, y6, 0, 1). temp1 turns
    ''' by a and b + c and places the elbow; temp2 turns d about y and shifts L3 along y; temp4
    ''' turns ea about x and shifts by (x4, y4); temp6 turns f about y and shifts by (x5, y5). Only
    ''' indices 1 to 4 of the arrays are used.
    ''' </summary>
    Private Function ManipulatorPoint(ByVal x4 As Double, ByVal y4 As Double, ByVal x5 As Double, ByVal y5 As Double, ByVal x6 As Double, ByVal y6 As Double) As RealPoint
        Dim i, j1, k As Integer
        Dim temp1(5, 5), temp2(5, 5), temp3(5, 5), temp4(5, 5), temp5(5, 5), temp6(5, 5), final(5, 5) As Double
        Dim x6y6a(5) As Double
        Dim armend(5) As Double
        Dim sumx As Double
        temp1(1, 1) = Math.Cos(a) * Math.Cos(c + b) : temp1(1, 2) = -Math.Cos(a) * Math.Sin(c + b) : temp1(1, 3) = Math.Sin(a) : temp1(1, 4) = Math.Cos(a) * (-Math.Sin(b) * L2 + xba)
        temp1(2, 1) = Math.Sin(c + b) : temp1(2, 2) = Math.Cos(c + b) : temp1(2, 3) = 0 : temp1(2, 4) = yba + Math.Cos(b) * L2
        temp1(3, 1) = -Math.Sin(a) * Math.Cos(c + b) : temp1(3, 2) = Math.Sin(a) * Math.Sin(c + b) : temp1(3, 3) = Math.Cos(a) : temp1(3, 4) = -Math.Sin(a) * (-Math.Sin(b) * L2 + xba)
        temp1(4, 1) = 0 : temp1(4, 2) = 0 : temp1(4, 3) = 0 : temp1(4, 4) = 1
        temp2(1, 1) = Math.Cos(d) : temp2(1, 2) = 0 : temp2(1, 3) = Math.Sin(d) : temp2(1, 4) = 0
        temp2(2, 1) = 0 : temp2(2, 2) = 1 : temp2(2, 3) = 0 : temp2(2, 4) = L3
        temp2(3, 1) = -Math.Sin(d) : temp2(3, 2) = 0 : temp2(3, 3) = Math.Cos(d) : temp2(3, 4) = 0
        temp2(4, 1) = 0 : temp2(4, 2) = 0 : temp2(4, 3) = 0 : temp2(4, 4) = 1
        ' temp3 = temp1 · temp2, then temp5 = temp3 · temp4 and final = temp5 · temp6, so the last
        ' transform applied is the one nearest the point.
        For i = 1 To 4
            For j1 = 1 To 4
                sumx = 0
                For k = 1 To 4
                    sumx = sumx + temp1(i, k) * temp2(k, j1)
                Next
                temp3(i, j1) = sumx
            Next
        Next
        temp4(1, 1) = 1 : temp4(1, 2) = 0 : temp4(1, 3) = 0 : temp4(1, 4) = x4
        temp4(2, 1) = 0 : temp4(2, 2) = Math.Cos(ea) : temp4(2, 3) = -Math.Sin(ea) : temp4(2, 4) = y4
        temp4(3, 1) = 0 : temp4(3, 2) = Math.Sin(ea) : temp4(3, 3) = Math.Cos(ea) : temp4(3, 4) = 0
        temp4(4, 1) = 0 : temp4(4, 2) = 0 : temp4(4, 3) = 0 : temp4(4, 4) = 1
        For i = 1 To 4
            For j1 = 1 To 4
                sumx = 0
                For k = 1 To 4
                    sumx = sumx + temp3(i, k) * temp4(k, j1)
                Next
                temp5(i, j1) = sumx
            Next
        Next
        temp6(1, 1) = Math.Cos(f) : temp6(1, 2) = 0 : temp6(1, 3) = Math.Sin(f) : temp6(1, 4) = x5
        temp6(2, 1) = 0 : temp6(2, 2) = 1 : temp6(2, 3) = 0 : temp6(2, 4) = y5
        temp6(3, 1) = -Math.Sin(f) : temp6(3, 2) = 0 : temp6(3, 3) = Math.Cos(f) : temp6(3, 4) = 0
        temp6(4, 1) = 0 : temp6(4, 2) = 0 : temp6(4, 3) = 0 : temp6(4, 4) = 1
        For i = 1 To 4
            For j1 = 1 To 4
                sumx = 0
                For k = 1 To 4
                    sumx = sumx + temp5(i, k) * temp6(k, j1)
                Next
                final(i, j1) = sumx
            Next
        Next
        x6y6a(1) = x6
        x6y6a(2) = y6
        x6y6a(3) = 0
        x6y6a(4) = 1

        ' Only the first three rows of the product are returned; row 4 stays 1 for these matrices.
        For i = 1 To 4
            sumx = 0
            For j1 = 1 To 4
                sumx = sumx + final(i, j1) * x6y6a(j1)
            Next
            armend(i) = sumx
        Next
        ManipulatorPoint.x = armend(1)
        ManipulatorPoint.y = armend(2)
        ManipulatorPoint.z = armend(3)

    End Function

    ''' <summary>
    ''' Shows the wrist angle boxes that MouseMove fills in this mode and hides the laser options.
    ''' </summary>
    Private Sub ManipulatorMotionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManipulatorMotionToolStripMenuItem.Click
        TrajMode = "ManipulatorMotion" : txbxTrajMode.Text = TrajMode
        LaserOptionGroupBox.Visible = False
        RadioButton1.Visible = False
        RadioButton2.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        TextBox8.Visible = False
        TextBox9.Visible = False
        Label14.Visible = True
        Label15.Visible = True
        Label16.Visible = True
        TextBox10.Visible = True
        TextBox11.Visible = True
        TextBox12.Visible = True
    End Sub
End Class
