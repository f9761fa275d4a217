<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents dist1 As System.Windows.Forms.Label
    Friend WithEvents dist2 As System.Windows.Forms.Label
    Friend WithEvents dist3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LeftMax As System.Windows.Forms.TextBox
    Friend WithEvents TopMax As System.Windows.Forms.TextBox
    Friend WithEvents BottomMax As System.Windows.Forms.TextBox
    Friend WithEvents RightMax As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TrajectoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_SequentialJoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_CartesianXY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Polar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txbxTrajMode As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents mnu_CartesianXZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_CartesianYZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnu_3DLaserMeter As System.Windows.Forms.ToolStripMenuItem
    Public zm As Double = -1000
    Friend WithEvents LaserOptionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ManipulatorMotionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.dist1 = New System.Windows.Forms.Label()
        Me.dist2 = New System.Windows.Forms.Label()
        Me.dist3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LeftMax = New System.Windows.Forms.TextBox()
        Me.TopMax = New System.Windows.Forms.TextBox()
        Me.BottomMax = New System.Windows.Forms.TextBox()
        Me.RightMax = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TrajectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_SequentialJoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_CartesianXY = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_CartesianXZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_CartesianYZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Polar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_3DLaserMeter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManipulatorMotionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txbxTrajMode = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LaserOptionGroupBox = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.LaserOptionGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(148, 493)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(76, 22)
        Me.TextBox1.TabIndex = 0
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(292, 492)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(78, 22)
        Me.TextBox2.TabIndex = 1
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(456, 493)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(86, 22)
        Me.TextBox3.TabIndex = 2
        '
        'dist1
        '
        Me.dist1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dist1.Location = New System.Drawing.Point(102, 493)
        Me.dist1.Name = "dist1"
        Me.dist1.Size = New System.Drawing.Size(38, 18)
        Me.dist1.TabIndex = 6
        Me.dist1.Text = "A:"
        Me.dist1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dist2
        '
        Me.dist2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dist2.Location = New System.Drawing.Point(246, 492)
        Me.dist2.Name = "dist2"
        Me.dist2.Size = New System.Drawing.Size(41, 18)
        Me.dist2.TabIndex = 7
        Me.dist2.Text = "B:"
        Me.dist2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dist3
        '
        Me.dist3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dist3.Location = New System.Drawing.Point(410, 493)
        Me.dist3.Name = "dist3"
        Me.dist3.Size = New System.Drawing.Size(39, 18)
        Me.dist3.TabIndex = 8
        Me.dist3.Text = "C:"
        Me.dist3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(248, 571)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 19)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Y:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(410, 571)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 19)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Z:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(106, 570)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 18)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "X:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LeftMax
        '
        Me.LeftMax.Location = New System.Drawing.Point(734, 488)
        Me.LeftMax.Name = "LeftMax"
        Me.LeftMax.Size = New System.Drawing.Size(70, 22)
        Me.LeftMax.TabIndex = 12
        Me.LeftMax.Text = "-2000"
        '
        'TopMax
        '
        Me.TopMax.Location = New System.Drawing.Point(894, 487)
        Me.TopMax.Name = "TopMax"
        Me.TopMax.Size = New System.Drawing.Size(71, 22)
        Me.TopMax.TabIndex = 13
        Me.TopMax.Text = "2000"
        '
        'BottomMax
        '
        Me.BottomMax.Location = New System.Drawing.Point(734, 533)
        Me.BottomMax.Name = "BottomMax"
        Me.BottomMax.Size = New System.Drawing.Size(70, 22)
        Me.BottomMax.TabIndex = 14
        Me.BottomMax.Text = "-2000"
        '
        'RightMax
        '
        Me.RightMax.Location = New System.Drawing.Point(894, 534)
        Me.RightMax.Name = "RightMax"
        Me.RightMax.Size = New System.Drawing.Size(71, 22)
        Me.RightMax.TabIndex = 15
        Me.RightMax.Text = "2000"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(649, 492)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 18)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "LEFT"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(820, 534)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 19)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "RIGHT"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(625, 533)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 19)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "BOTTOM"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(839, 488)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 19)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "TOP"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(-1, 482)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 59)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Angles"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(-1, 558)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 37)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "End Point"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrajectoryToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(816, 28)
        Me.MenuStrip1.TabIndex = 23
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'TrajectoryToolStripMenuItem
        '
        Me.TrajectoryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_SequentialJoint, Me.mnu_CartesianXY, Me.mnu_CartesianXZ, Me.mnu_CartesianYZ, Me.mnu_Polar, Me.mnu_3DLaserMeter, Me.ManipulatorMotionToolStripMenuItem})
        Me.TrajectoryToolStripMenuItem.Name = "TrajectoryToolStripMenuItem"
        Me.TrajectoryToolStripMenuItem.Size = New System.Drawing.Size(86, 24)
        Me.TrajectoryToolStripMenuItem.Text = "Trajectory"
        '
        'mnu_SequentialJoint
        '
        Me.mnu_SequentialJoint.Name = "mnu_SequentialJoint"
        Me.mnu_SequentialJoint.Size = New System.Drawing.Size(213, 24)
        Me.mnu_SequentialJoint.Text = "Sequential_Joint"
        '
        'mnu_CartesianXY
        '
        Me.mnu_CartesianXY.Name = "mnu_CartesianXY"
        Me.mnu_CartesianXY.Size = New System.Drawing.Size(213, 24)
        Me.mnu_CartesianXY.Text = "Cartesian_XY"
        '
        'mnu_CartesianXZ
        '
        Me.mnu_CartesianXZ.Name = "mnu_CartesianXZ"
        Me.mnu_CartesianXZ.Size = New System.Drawing.Size(213, 24)
        Me.mnu_CartesianXZ.Text = "Cartesian_XZ"
        '
        'mnu_CartesianYZ
        '
        Me.mnu_CartesianYZ.Name = "mnu_CartesianYZ"
        Me.mnu_CartesianYZ.Size = New System.Drawing.Size(213, 24)
        Me.mnu_CartesianYZ.Text = "Cartesian_YZ"
        '
        'mnu_Polar
        '
        Me.mnu_Polar.Name = "mnu_Polar"
        Me.mnu_Polar.Size = New System.Drawing.Size(213, 24)
        Me.mnu_Polar.Text = "Polar "
        '
        'mnu_3DLaserMeter
        '
        Me.mnu_3DLaserMeter.Name = "mnu_3DLaserMeter"
        Me.mnu_3DLaserMeter.Size = New System.Drawing.Size(213, 24)
        Me.mnu_3DLaserMeter.Text = "3D_LaserMeter"
        '
        'ManipulatorMotionToolStripMenuItem
        '
        Me.ManipulatorMotionToolStripMenuItem.Name = "ManipulatorMotionToolStripMenuItem"
        Me.ManipulatorMotionToolStripMenuItem.Size = New System.Drawing.Size(213, 24)
        Me.ManipulatorMotionToolStripMenuItem.Text = "Manipulator_Motion"
        '
        'txbxTrajMode
        '
        Me.txbxTrajMode.Location = New System.Drawing.Point(42, 57)
        Me.txbxTrajMode.Name = "txbxTrajMode"
        Me.txbxTrajMode.Size = New System.Drawing.Size(160, 22)
        Me.txbxTrajMode.TabIndex = 24
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(62, 38)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(111, 17)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Trajectory Mode"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(148, 565)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(76, 22)
        Me.TextBox4.TabIndex = 26
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(292, 564)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(78, 22)
        Me.TextBox5.TabIndex = 27
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(456, 564)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(86, 22)
        Me.TextBox6.TabIndex = 28
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(805, 450)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(160, 22)
        Me.TextBox7.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(649, 453)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 17)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Resolution Status"
        '
        'LaserOptionGroupBox
        '
        Me.LaserOptionGroupBox.Controls.Add(Me.RadioButton2)
        Me.LaserOptionGroupBox.Controls.Add(Me.RadioButton1)
        Me.LaserOptionGroupBox.Location = New System.Drawing.Point(4, 353)
        Me.LaserOptionGroupBox.Name = "LaserOptionGroupBox"
        Me.LaserOptionGroupBox.Size = New System.Drawing.Size(240, 115)
        Me.LaserOptionGroupBox.TabIndex = 31
        Me.LaserOptionGroupBox.TabStop = False
        Me.LaserOptionGroupBox.Text = "Laser Target"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(64, 70)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(121, 21)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "VerticalPlaneZ"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(64, 43)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(138, 21)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "HorizontalPlaneY"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(54, 263)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(120, 22)
        Me.TextBox8.TabIndex = 32
        Me.TextBox8.Text = "0.00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 245)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(219, 17)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Target Plane Position on Y/Z Axis"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(54, 308)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(120, 22)
        Me.TextBox9.TabIndex = 34
        Me.TextBox9.Text = "150.00"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 290)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(193, 17)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Arm Offset from Target Plane"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(102, 533)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 19)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "D:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(246, 533)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 19)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "E:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(410, 533)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 19)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "F:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(148, 530)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(76, 22)
        Me.TextBox10.TabIndex = 39
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(292, 528)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(76, 22)
        Me.TextBox11.TabIndex = 40
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(456, 528)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(86, 22)
        Me.TextBox12.TabIndex = 41
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(556, 490)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(85, 26)
        Me.Button1.TabIndex = 42
        Me.Button1.Text = "Triangulate"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(816, 513)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.LaserOptionGroupBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txbxTrajMode)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.RightMax)
        Me.Controls.Add(Me.BottomMax)
        Me.Controls.Add(Me.TopMax)
        Me.Controls.Add(Me.LeftMax)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dist3)
        Me.Controls.Add(Me.dist2)
        Me.Controls.Add(Me.dist1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "6DOFRobot4 WelvoLix 2018"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.LaserOptionGroupBox.ResumeLayout(False)
        Me.LaserOptionGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
