''' <summary>The joint solver's branches and the angle wrap that the jobs rest on.</summary>
Public Class RuleTests
    ''' <summary>
    ''' Sets the target, runs the solver and returns its status text, so each test can check both
    ''' the branch taken and the pose left behind.
    ''' </summary>
    Private Shared Function Solved(f As Form1, x As Double, y As Double, z As Double) As String
        f.x = x : f.y = y : f.z = z
        f.AngleResolve()
        Return Box(f, "TextBox7").Text
    End Function

    <Fact>
    Public Sub SolverReachesATargetInItsReach()
        Using f = Shown()
            MoveTo(f, 300, 200)
            Assert.Equal("Resolved", Solved(f, f.x + 200, f.y - 150, f.z + 100))
            AssertReaches(f, {f.x, f.y, f.z})
        End Using
    End Sub

    <Fact>
    Public Sub SolverKeepsTheArmForATargetOutOfReach()
        Using f = Shown()
            MoveTo(f, 300, 200)
            Dim arm = {f.a, f.b, f.c}
            ' 5000 is taken to be beyond the arm's reach; the angles must not change, and x, y, z
            ' must end on the point those angles reach.
            Assert.Equal("Unresolved", Solved(f, 5000, 600, 0))
            Assert.Equal(arm, {f.a, f.b, f.c})
            AssertReaches(f, {f.x, f.y, f.z})
        End Using
    End Sub

    <Fact>
    Public Sub SolverKeepsTheArmInASingularPose()
        Using f = Shown()
            ' A zero elbow angle, with AngletoPosition moving x, y, z onto that pose, puts the
            ' solver in its "Indeterminant Position" branch.
            f.c = 0
            f.AngletoPosition()
            Dim arm = {f.a, f.b, f.c}
            Assert.Equal("Indeterminant Position", Solved(f, f.x + 10, f.y, f.z))
            Assert.Equal(arm, {f.a, f.b, f.c})
            AssertReaches(f, {f.x, f.y, f.z})
        End Using
    End Sub

    <Fact>
    Public Sub LimitAngleWrapsOnlyBeyondAFullTurn()
        Using f = Shown()
            ' LimitAngle is non-public, so it is called by reflection; 6 stays unchanged because
            ' it is below 2π ≈ 6.283, while 7, -7 and 13 shift by whole turns.
            Dim limit = GetType(Form1).GetMethod("LimitAngle", Hidden)
            Assert.Equal(7 - 2 * Form1.PI, limit.Invoke(f, {7.0}), 5)
            Assert.Equal(-7 + 2 * Form1.PI, limit.Invoke(f, {-7.0}), 5)
            Assert.Equal(13 - 4 * Form1.PI, limit.Invoke(f, {13.0}), 5)
            Assert.Equal(6.0, limit.Invoke(f, {6.0}), 5)
        End Using
    End Sub
End Class
