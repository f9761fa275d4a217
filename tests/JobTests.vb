''' <summary>One test for each job of the shown main window.</summary>
Public Class JobTests
    ''' <summary>
    ''' Converts degrees to radians; the form keeps the joint angles a, b and c in radians, while
    ''' TextBox1 to TextBox3 are expected to show them in degrees.
    ''' </summary>
    Private Const Deg = Math.PI / 180

    ''' <summary>
    ''' Checks the three signs of a good solve together: the status box reads "Resolved", the
    ''' forward model in Reach puts the arm's end on the target x, y, z to two decimals, and the
    ''' angle boxes match the angles to three decimals.
    ''' </summary>
    Private Shared Sub AssertReached(f As Form1)
        Assert.Equal("Resolved", Box(f, "TextBox7").Text)
        AssertReaches(f, {f.x, f.y, f.z})
        Assert.Equal(f.a / Deg, Number(f, "TextBox1"), 3)
        Assert.Equal(f.b / Deg, Number(f, "TextBox2"), 3)
        Assert.Equal(f.c / Deg, Number(f, "TextBox3"), 3)
    End Sub

    <Fact>
    Public Sub StartOpensInSequentialJointWithArmAxesAndTriangleDrawn()
        Using f = Shown()
            Dim bmp = Painted(f)
            Assert.Equal("SequentialJoint", Box(f, "txbxTrajMode").Text)
            ' Only lower bounds on each colour's pixel count are checked, so the test sees that
            ' each part is drawn without fixing its exact shape.
            Assert.True(Pixels(bmp, Color.Cyan).Count > 50)
            Assert.True(Pixels(bmp, Color.LightGreen).Count > 20)
            Assert.True(Pixels(bmp, Color.Black).Count > 200)
            ' Expects x1 ≈ 0.866025 (√3/2) and y3 = -1 to six decimals.
            Assert.Equal(Math.Sqrt(3) / 2, f.x1, 6) : Assert.Equal(-1.0, f.y3, 6)
        End Using
    End Sub

    <Fact>
    Public Sub TrajectoryMenuShowsEachModeAndOnlyItsControls()
        Using f = Shown()
            ' Each entry is "menu text:mode text"; "Polar " keeps its trailing space because
            ' Choose matches the item's Text exactly.
            For Each m In {"Cartesian_XY:CartesianXY", "Cartesian_XZ:CartesianXZ", "Cartesian_YZ:CartesianYZ",
                           "Polar :Polar", "3D_LaserMeter:3DLaserMeter", "Manipulator_Motion:ManipulatorMotion",
                           "Sequential_Joint:SequentialJoint"}
                Dim item = m.Split(":"c)
                Choose(f, item(0))
                Assert.Equal(item(1), Box(f, "txbxTrajMode").Text)
                ' The laser controls must be visible only in 3DLaserMeter mode and the wrist
                ' controls only in ManipulatorMotion mode, so the expected value is the Boolean
                ' mode test itself.
                For Each laser In {"LaserOptionGroupBox", "TextBox8", "TextBox9", "Label2", "Label3"}
                    Assert.Equal(item(1) = "3DLaserMeter", Box(f, laser).Visible)
                Next
                For Each wrist In {"TextBox10", "TextBox11", "TextBox12", "Label14", "Label15", "Label16"}
                    Assert.Equal(item(1) = "ManipulatorMotion", Box(f, wrist).Visible)
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SequentialJointDragsTurnJointsOneDegreeAPixel()
        Using f = Shown()
            ' Drag first moves to (300, 200) with no button, then to (310, 205) with Left held, so
            ' the form sees a 10 by 5 pixel move; this is expected to bring TextBox1 to 55 and
            ' TextBox2 to -149, and the later 3-pixel right drag to bring TextBox3 to 57.
            Drag(f, 300, 200, 310, 205, MouseButtons.Left)
            Assert.Equal(55, Number(f, "TextBox1"), 3)
            Assert.Equal(-149, Number(f, "TextBox2"), 3)
            Drag(f, 310, 205, 310, 208, MouseButtons.Right)
            Assert.Equal(57, Number(f, "TextBox3"), 3)
            ' TextBox4 to TextBox6 must show the end point that the new angles reach.
            Dim r = Reach(f)
            Assert.Equal(r(0), Number(f, "TextBox4"), 3)
            Assert.Equal(r(1), Number(f, "TextBox5"), 3)
            Assert.Equal(r(2), Number(f, "TextBox6"), 3)
        End Using
    End Sub

    ''' <summary>
    ''' Each row gives a mode and the expected x, y, z steps for the left drag, the right drag and
    ''' one wheel notch; in Cartesian_XY the 5 by 3 pixel left drag moves x by +1 and y by -1, not
    ''' by 5 and 3.
    ''' </summary>
    <Theory>
    <InlineData("Cartesian_XY", 1, -1, 0, 0, 0, 1, 0, 0, 10)>
    <InlineData("Cartesian_XZ", 1, 0, 1, 0, 1, 0, 0, 10, 0)>
    <InlineData("Cartesian_YZ", 0, -1, -1, -1, 0, 0, 10, 0, 0)>
    Public Sub CartesianDragsAndWheelMoveTheTargetAndSolve(mode As String, lx As Double, ly As Double, lz As Double,
                                                             rx As Double, ry As Double, rz As Double,
                                                             wx As Double, wy As Double, wz As Double)
        Using f = Shown()
            ' Placing the cursor at the drag's start point first means the first move of the later
            ' drag starts where the cursor already is.
            MoveTo(f, 300, 200)
            ' The red pixel count taken before the mode switch is the baseline for the check that
            ' more than 20 red pixels are added.
            Dim guides = Pixels(Painted(f), Color.Red).Count
            Choose(f, mode)
            Dim p = {f.x, f.y, f.z}
            Drag(f, 300, 200, 305, 203, MouseButtons.Left)
            Assert.Equal({p(0) + lx, p(1) + ly, p(2) + lz}, {f.x, f.y, f.z})
            AssertReached(f)
            Drag(f, 305, 203, 308, 206, MouseButtons.Right)
            Assert.Equal({p(0) + lx + rx, p(1) + ly + ry, p(2) + lz + rz}, {f.x, f.y, f.z})
            AssertReached(f)
            Raise(f, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 308, 206, 120))
            Assert.Equal({p(0) + lx + rx + wx, p(1) + ly + ry + wy, p(2) + lz + rz + wz}, {f.x, f.y, f.z})
            Assert.Equal(f.z, Number(f, "TextBox6"), 3)
            AssertReached(f)
            Assert.True(Pixels(Painted(f), Color.Red).Count > guides + 20)
            ' 400 more notches move the target 4000 units further along one axis, beyond the arm's
            ' reach.
            For i = 1 To 400
                Raise(f, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 308, 206, 120))
            Next
            Assert.Equal("Unresolved", Box(f, "TextBox7").Text)
            ' Even unresolved, the end point boxes must hold the point that the arm's current
            ' angles reach.
            AssertReaches(f, {Number(f, "TextBox4"), Number(f, "TextBox5"), Number(f, "TextBox6")})
            ' A single notch back, only 10 units, is expected to resolve again, so the target must
            ' not have kept advancing while out of reach.
            Raise(f, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 308, 206, -120))
            AssertReached(f)
        End Using
    End Sub

    <Fact>
    Public Sub PolarDragsChangeRadiusAngleAndHeight()
        Using f = Shown()
            MoveTo(f, 300, 200)
            Choose(f, "Polar ")
            ' Records the start in polar form: rho is the distance in the x-z plane, phi is
            ' atan2(z, x), and y is the height.
            Dim rho = Math.Sqrt(f.x ^ 2 + f.z ^ 2), phi = Math.Atan2(f.z, f.x), y = f.y
            ' A 5 by 1 pixel left drag is expected to add 5° to phi and 1 to rho; the 2-pixel
            ' downward right drag below is expected to lower y by 1.
            Drag(f, 300, 200, 305, 201, MouseButtons.Left)
            Assert.Equal(rho + 1, Math.Sqrt(f.x ^ 2 + f.z ^ 2), 6)
            Assert.Equal(phi + 5 * Deg, Math.Atan2(f.z, f.x), 6)
            AssertReached(f)
            Drag(f, 305, 201, 305, 203, MouseButtons.Right)
            Assert.Equal(y - 1, f.y, 6)
            AssertReached(f)
        End Using
    End Sub

    <Fact>
    Public Sub LaserMeterBeamHitBecomesTheArmTarget()
        Using f = Shown()
            MoveTo(f, 300, 200)
            Choose(f, "3D_LaserMeter")
            Dim before = Painted(f)
            Drag(f, 300, 200, 310, 200, MouseButtons.Left)
            ' The 10-pixel left drag is expected to leave the meter's angle LMPt at π/8 + 3°, that
            ' is 25.5°, compared as a Single.
            Assert.Equal(CSng(Math.PI / 8 + 3 * Deg), f.LMPt, 5)
            Assert.Equal(0, f.ylb, 3)
            ' The hit lies on the beam through meter points 9 and 10.
            Dim t = (f.xlb - f.LMScr(1, 9)) / (f.LMScr(1, 10) - f.LMScr(1, 9))
            ' t is the fraction of the way from meter point 9 to point 10 in x; interpolating z
            ' with the same t must give zlb to two decimals.
            Assert.Equal(f.zlb, f.LMScr(3, 9) + t * (f.LMScr(3, 10) - f.LMScr(3, 9)), 2)
            ' The arm's target is the hit point raised 150 in y, so with ylb = 0 TextBox5 reads
            ' 150.
            Assert.Equal({f.xlb, f.ylb + 150, f.zlb}, {f.x, f.y, f.z})
            Assert.Equal(150, Number(f, "TextBox5"), 4)
            AssertReached(f)
            Dim after = Painted(f)
            Assert.True(Pixels(after, Color.Black).Count > Pixels(before, Color.Black).Count + 50)
            Assert.True(Pixels(after, Color.Red).Count > Pixels(before, Color.Red).Count + 5)
            Assert.False(Pixels(after, Color.DarkBlue).SetEquals(Pixels(before, Color.DarkBlue)))

            ' Ctrl is pressed as a real key so the form's keyboard check sees it; Finally releases
            ' it even if the drag throws, so later tests do not start with Ctrl held.
            Key("ctrl", True)
            Try
                Drag(f, 310, 200, 313, 196, MouseButtons.Right)
            Finally
                Key("ctrl", False)
            End Try
            ' A Ctrl right drag is expected to set the meter's translation to 810 on each axis
            ' while leaving the arm's target on the hit point.
            Assert.Equal({810.0, 810.0, 810.0}, {f.LMTrans.x, f.LMTrans.y, f.LMTrans.z})
            Assert.Equal({f.xlb, f.ylb + 150, f.zlb}, {f.x, f.y, f.z})

            ' With RadioButton2 checked and 1100 in TextBox8, the hit is expected at z = 1100 and
            ' the 150 offset moves from y to z.
            CType(Box(f, "RadioButton2"), RadioButton).Checked = True
            Box(f, "TextBox8").Text = "1100"
            Drag(f, 313, 196, 314, 196, MouseButtons.Left)
            Assert.Equal(1100, f.zlb, 3)
            Assert.Equal({f.xlb, f.ylb, f.zlb + 150}, {f.x, f.y, f.z})
            AssertReached(f)
        End Using
    End Sub

    <Fact>
    Public Sub ManipulatorMotionDragsTurnTheWristJoints()
        Using f = Shown()
            Choose(f, "Manipulator_Motion")
            Dim before = Painted(f)
            ' The wrist drags must give 30, -20 and -30 in TextBox10 to TextBox12 while a, b and c
            ' stay exactly as they were.
            Dim arm = {f.a, f.b, f.c}
            Drag(f, 300, 200, 330, 220, MouseButtons.Left)
            Drag(f, 330, 220, 330, 250, MouseButtons.Right)
            Assert.Equal(30, Number(f, "TextBox10"), 3)
            Assert.Equal(-20, Number(f, "TextBox11"), 3)
            Assert.Equal(-30, Number(f, "TextBox12"), 3)
            Assert.Equal(arm, {f.a, f.b, f.c})
            Dim after = Painted(f)
            Assert.False(Pixels(before, Color.Gray).SetEquals(Pixels(after, Color.Gray)))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickFlipsTheElbowAndKeepsTheEndPoint()
        Using f = Shown()
            MoveTo(f, 300, 200)
            ' A double click is expected to negate c and change b while the end point stays at p,
            ' so the arm takes the other elbow pose for the same point.
            Dim p = {f.x, f.y, f.z}, b = f.b, c = f.c
            Raise(f, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 300, 200, 0))
            Assert.Equal(-c, f.c, 6)
            Assert.NotEqual(b, f.b, 3)
            AssertReaches(f, p)
            Assert.Equal(f.b / Deg, Number(f, "TextBox2"), 3)
        End Using
    End Sub

    <Fact>
    Public Sub ShiftDragsTurnRollAndMoveTheView()
        Using f = Shown()
            Dim arm = {f.a, f.b, f.c}
            ' Shift is held for both drags; the left drag of (10, 5) must give pitch -10° and yaw
            ' -5°, and the right drag of (3, 4) must give roll 3° and zm -996, with the arm
            ' unchanged.
            Key("shift", True)
            Try
                Drag(f, 300, 200, 310, 205, MouseButtons.Left)
                Drag(f, 310, 205, 313, 209, MouseButtons.Right)
            Finally
                Key("shift", False)
            End Try
            Assert.Equal(-10 * Deg, f.pitch, 6)
            Assert.Equal(-5 * Deg, f.yaw, 6)
            Assert.Equal(3 * Deg, f.roll, 6)
            Assert.Equal(-996, f.zm)
            Assert.Equal(arm, {f.a, f.b, f.c})
        End Using
    End Sub

    <Fact>
    Public Sub LimitBoxesSetTheWindowOfTheWorld()
        Using f = Shown()
            ' The default RealPoint is mapped to the screen twice: first it is expected at
            ' (0.75·Width/2 + 100, Height/4 + 100), then, after the limit boxes change, at (100,
            ' 100).
            Dim origin As New Form1.RealPoint()
            f.TranstoScrn(origin)
            Assert.Equal(CInt(0.75 * f.Width / 2) + 100, f.sx)
            Assert.Equal(CInt(f.Height / 4) + 100, f.sy)
            Box(f, "LeftMax").Text = "0" : Box(f, "TopMax").Text = "0" : Box(f, "BottomMax").Text = "-4000"
            f.TranstoScrn(origin)
            Assert.Equal(100, f.sx) : Assert.Equal(100, f.sy)
        End Using
    End Sub

    <Fact>
    Public Sub TriangulateFindsThePointAtThreeDistances()
        Using f = Shown()
            Painted(f)
            ' Equal distances of 2 are expected to give the point (0, 0, √3).
            Box(f, "TextBox1").Text = "2" : Box(f, "TextBox2").Text = "2" : Box(f, "TextBox3").Text = "2"
            CType(Box(f, "Button1"), Button).PerformClick()
            Assert.Equal(0, f.xp, 6) : Assert.Equal(0, f.yp, 6) : Assert.Equal(Math.Sqrt(3), f.zp, 6)

            ' With R1 = 1 and R2 = 3, the button must show the " Check R1 or R2 " box, which
            ' MessageOf closes, and leave xp, yp and zp at 1.
            Box(f, "TextBox1").Text = "1" : Box(f, "TextBox2").Text = "3"
            Assert.Equal(" Check R1 or R2 ", MessageOf(Sub() CType(Box(f, "Button1"), Button).PerformClick()))
            Assert.Equal({1.0, 1.0, 1.0}, {f.xp, f.yp, f.zp})
        End Using
    End Sub
End Class
