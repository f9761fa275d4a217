<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives a shown Form1 the way a user does: menu items by PerformClick, mouse gestures by placing
''' the real cursor and raising the form's own mouse events, Shift and Ctrl by real X key presses.
''' </summary>
Module FormDriver
    Friend Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Form1 as the program's start makes it: the My application's main form, shown.</summary>
    Function Shown() As Form1
        Dim app = Activator.CreateInstance(GetType(Form1).Assembly.GetType("Matrix_Transform.My.MyApplication"), True)
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Dim f As Form1 = app.GetType().GetProperty("MainForm", Hidden).GetValue(app)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function Box(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Function Number(f As Form, name As String) As Double
        Return CDbl(Box(f, name).Text)
    End Function

    Sub Raise(f As Form, handler As String, args As EventArgs)
        GetType(Control).GetMethod(handler, Hidden).Invoke(f, {args})
    End Sub

    Sub MoveTo(f As Form, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.None)
        Cursor.Position = f.PointToScreen(New Point(x, y))
        Raise(f, "OnMouseMove", New MouseEventArgs(button, 0, x, y, 0))
    End Sub

    Sub Drag(f As Form, x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer, button As MouseButtons)
        MoveTo(f, x0, y0)
        MoveTo(f, x1, y1, button)
    End Sub

    Sub Choose(f As Form, item As String)
        For Each m As ToolStripItem In CType(f.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems
            If m.Text = item Then m.PerformClick()
        Next
    End Sub

    ''' <summary>Presses (or releases) a real key, so that My.Computer.Keyboard sees it.</summary>
    Sub Key(name As String, down As Boolean)
        Diagnostics.Process.Start("xdotool", If(down, "keydown ", "keyup ") & name).WaitForExit()
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    Function Painted(f As Form) As Bitmap
        Dim bmp As New Bitmap(f.ClientSize.Width, f.ClientSize.Height)
        Using g = Graphics.FromImage(bmp)
            Raise(f, "OnPaint", New PaintEventArgs(g, New Rectangle(Point.Empty, bmp.Size)))
        End Using
        Return bmp
    End Function

    Function Pixels(bmp As Bitmap, c As Color) As Collections.Generic.HashSet(Of Point)
        Pixels = New Collections.Generic.HashSet(Of Point)
        For px = 0 To bmp.Width - 1
            For py = 0 To bmp.Height - 1
                If bmp.GetPixel(px, py).ToArgb() = c.ToArgb() Then Pixels.Add(New Point(px, py))
            Next
        Next
    End Function

    ''' <summary>The end point that the arm's angles reach (the program's forward model).</summary>
    Function Reach(f As Form1) As Double()
        Dim r = -700 * Math.Sin(f.b) - 830 * Math.Sin(f.b + f.c) + 300
        Return {Math.Cos(f.a) * r, 700 * Math.Cos(f.b) + 830 * Math.Cos(f.b + f.c) + 600, -Math.Sin(f.a) * r}
    End Function

    Sub AssertReaches(f As Form1, p As Double())
        Dim r = Reach(f)
        Assert.Equal(p(0), r(0), 2) : Assert.Equal(p(1), r(1), 2) : Assert.Equal(p(2), r(2), 2)
    End Sub

    ''' <summary>Runs act, closing the message box it opens; returns that box's text.</summary>
    Function MessageOf(act As Action) As String
        Dim text As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms
                                   If TypeOf o IsNot Form1 Then
                                       text = o.GetType().GetField("msgbox_text", Hidden).GetValue(o)
                                       o.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        act()
        t.Stop()
        Return text
    End Function
End Module
