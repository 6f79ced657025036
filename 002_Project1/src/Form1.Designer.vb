<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents Command4 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Picture3 As System.Windows.Forms.PictureBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Command4 = New System.Windows.Forms.Button
        Me.Command2 = New System.Windows.Forms.Button
        Me.Picture3 = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Button_Level5 = New System.Windows.Forms.Button
        Me.Button_Level4 = New System.Windows.Forms.Button
        Me.Button_Level3 = New System.Windows.Forms.Button
        Me.Button_Level2 = New System.Windows.Forms.Button
        Me.Button_Level1 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button_LevelEditor = New System.Windows.Forms.Button
        Me.Button_Level16 = New System.Windows.Forms.Button
        Me.Button_Level15 = New System.Windows.Forms.Button
        Me.Button_Level14 = New System.Windows.Forms.Button
        Me.Button_Level13 = New System.Windows.Forms.Button
        Me.Button_Level12 = New System.Windows.Forms.Button
        Me.Button_Level11 = New System.Windows.Forms.Button
        Me.Button_Level10 = New System.Windows.Forms.Button
        Me.Button_Level9 = New System.Windows.Forms.Button
        Me.Button_Level8 = New System.Windows.Forms.Button
        Me.Button_Level7 = New System.Windows.Forms.Button
        Me.Button_Level6 = New System.Windows.Forms.Button
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Command4
        '
        Me.Command4.BackColor = System.Drawing.SystemColors.Control
        Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command4.Location = New System.Drawing.Point(948, 521)
        Me.Command4.Name = "Command4"
        Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command4.Size = New System.Drawing.Size(67, 28)
        Me.Command4.TabIndex = 6
        Me.Command4.Text = "Menu"
        Me.Command4.UseVisualStyleBackColor = False
        Me.Command4.Visible = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Command2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(234, 134)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(222, 30)
        Me.Command2.TabIndex = 4
        Me.Command2.Text = "Level Editor (Random Pattern)"
        Me.Command2.UseVisualStyleBackColor = True
        '
        'Picture3
        '
        Me.Picture3.BackColor = System.Drawing.SystemColors.Control
        Me.Picture3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture3.Image = CType(resources.GetObject("Picture3.Image"), System.Drawing.Image)
        Me.Picture3.Location = New System.Drawing.Point(276, 493)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3.Size = New System.Drawing.Size(17, 17)
        Me.Picture3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture3.TabIndex = 3
        Me.Picture3.TabStop = False
        Me.Picture3.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(253, 497)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(15, 15)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture1.TabIndex = 1
        Me.Picture1.TabStop = False
        Me.Picture1.Visible = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Webdings", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(501, 508)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(70, 37)
        Me.Command1.TabIndex = 0
        Me.Command1.Text = "4"
        Me.Command1.UseVisualStyleBackColor = False
        Me.Command1.Visible = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.Location = New System.Drawing.Point(807, 526)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(135, 21)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Save Level"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(859, 13)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(147, 507)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 600
        '
        'Button_Level5
        '
        Me.Button_Level5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level5.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level5.Location = New System.Drawing.Point(310, 19)
        Me.Button_Level5.Name = "Button_Level5"
        Me.Button_Level5.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level5.TabIndex = 9
        Me.Button_Level5.Text = "Level 5"
        Me.Button_Level5.UseVisualStyleBackColor = True
        '
        'Button_Level4
        '
        Me.Button_Level4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level4.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level4.Location = New System.Drawing.Point(234, 19)
        Me.Button_Level4.Name = "Button_Level4"
        Me.Button_Level4.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level4.TabIndex = 13
        Me.Button_Level4.Text = "Level 4"
        Me.Button_Level4.UseVisualStyleBackColor = True
        '
        'Button_Level3
        '
        Me.Button_Level3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level3.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level3.Location = New System.Drawing.Point(158, 19)
        Me.Button_Level3.Name = "Button_Level3"
        Me.Button_Level3.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level3.TabIndex = 12
        Me.Button_Level3.Text = "Level 3"
        Me.Button_Level3.UseVisualStyleBackColor = True
        '
        'Button_Level2
        '
        Me.Button_Level2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level2.Location = New System.Drawing.Point(82, 19)
        Me.Button_Level2.Name = "Button_Level2"
        Me.Button_Level2.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level2.TabIndex = 11
        Me.Button_Level2.Text = "Level 2"
        Me.Button_Level2.UseVisualStyleBackColor = True
        '
        'Button_Level1
        '
        Me.Button_Level1.BackgroundImage = CType(resources.GetObject("Button_Level1.BackgroundImage"), System.Drawing.Image)
        Me.Button_Level1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_Level1.Location = New System.Drawing.Point(6, 19)
        Me.Button_Level1.Name = "Button_Level1"
        Me.Button_Level1.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level1.TabIndex = 10
        Me.Button_Level1.Text = "Level 1"
        Me.Button_Level1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.GroupBox1.BackgroundImage = CType(resources.GetObject("GroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button_LevelEditor)
        Me.GroupBox1.Controls.Add(Me.Button_Level16)
        Me.GroupBox1.Controls.Add(Me.Button_Level15)
        Me.GroupBox1.Controls.Add(Me.Button_Level14)
        Me.GroupBox1.Controls.Add(Me.Button_Level13)
        Me.GroupBox1.Controls.Add(Me.Command2)
        Me.GroupBox1.Controls.Add(Me.Button_Level12)
        Me.GroupBox1.Controls.Add(Me.Button_Level11)
        Me.GroupBox1.Controls.Add(Me.Button_Level10)
        Me.GroupBox1.Controls.Add(Me.Button_Level9)
        Me.GroupBox1.Controls.Add(Me.Button_Level8)
        Me.GroupBox1.Controls.Add(Me.Button_Level7)
        Me.GroupBox1.Controls.Add(Me.Button_Level6)
        Me.GroupBox1.Controls.Add(Me.Button_Level1)
        Me.GroupBox1.Controls.Add(Me.Button_Level4)
        Me.GroupBox1.Controls.Add(Me.Button_Level5)
        Me.GroupBox1.Controls.Add(Me.Button_Level3)
        Me.GroupBox1.Controls.Add(Me.Button_Level2)
        Me.GroupBox1.Location = New System.Drawing.Point(36, 180)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(615, 172)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.Location = New System.Drawing.Point(558, 134)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 30)
        Me.Button2.TabIndex = 26
        Me.Button2.Text = "Exit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button_LevelEditor
        '
        Me.Button_LevelEditor.BackgroundImage = CType(resources.GetObject("Button_LevelEditor.BackgroundImage"), System.Drawing.Image)
        Me.Button_LevelEditor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_LevelEditor.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_LevelEditor.Location = New System.Drawing.Point(7, 134)
        Me.Button_LevelEditor.Name = "Button_LevelEditor"
        Me.Button_LevelEditor.Size = New System.Drawing.Size(222, 30)
        Me.Button_LevelEditor.TabIndex = 25
        Me.Button_LevelEditor.Text = "Level Editor (Blank Level)"
        Me.Button_LevelEditor.UseVisualStyleBackColor = True
        '
        'Button_Level16
        '
        Me.Button_Level16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level16.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level16.Location = New System.Drawing.Point(538, 67)
        Me.Button_Level16.Name = "Button_Level16"
        Me.Button_Level16.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level16.TabIndex = 24
        Me.Button_Level16.Text = "Level H"
        Me.Button_Level16.UseVisualStyleBackColor = True
        '
        'Button_Level15
        '
        Me.Button_Level15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level15.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level15.Location = New System.Drawing.Point(462, 67)
        Me.Button_Level15.Name = "Button_Level15"
        Me.Button_Level15.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level15.TabIndex = 23
        Me.Button_Level15.Text = "Level F"
        Me.Button_Level15.UseVisualStyleBackColor = True
        '
        'Button_Level14
        '
        Me.Button_Level14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level14.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level14.Location = New System.Drawing.Point(386, 67)
        Me.Button_Level14.Name = "Button_Level14"
        Me.Button_Level14.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level14.TabIndex = 22
        Me.Button_Level14.Text = "Level E"
        Me.Button_Level14.UseVisualStyleBackColor = True
        '
        'Button_Level13
        '
        Me.Button_Level13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level13.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level13.Location = New System.Drawing.Point(310, 67)
        Me.Button_Level13.Name = "Button_Level13"
        Me.Button_Level13.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level13.TabIndex = 21
        Me.Button_Level13.Text = "Level D"
        Me.Button_Level13.UseVisualStyleBackColor = True
        '
        'Button_Level12
        '
        Me.Button_Level12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level12.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level12.Location = New System.Drawing.Point(234, 67)
        Me.Button_Level12.Name = "Button_Level12"
        Me.Button_Level12.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level12.TabIndex = 20
        Me.Button_Level12.Text = "Level C"
        Me.Button_Level12.UseVisualStyleBackColor = True
        '
        'Button_Level11
        '
        Me.Button_Level11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level11.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level11.Location = New System.Drawing.Point(158, 67)
        Me.Button_Level11.Name = "Button_Level11"
        Me.Button_Level11.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level11.TabIndex = 19
        Me.Button_Level11.Text = "Level B"
        Me.Button_Level11.UseVisualStyleBackColor = True
        '
        'Button_Level10
        '
        Me.Button_Level10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level10.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level10.Location = New System.Drawing.Point(82, 67)
        Me.Button_Level10.Name = "Button_Level10"
        Me.Button_Level10.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level10.TabIndex = 18
        Me.Button_Level10.Text = "Level A"
        Me.Button_Level10.UseVisualStyleBackColor = True
        '
        'Button_Level9
        '
        Me.Button_Level9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level9.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level9.Location = New System.Drawing.Point(6, 67)
        Me.Button_Level9.Name = "Button_Level9"
        Me.Button_Level9.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level9.TabIndex = 17
        Me.Button_Level9.Text = "Level 9"
        Me.Button_Level9.UseVisualStyleBackColor = True
        '
        'Button_Level8
        '
        Me.Button_Level8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level8.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level8.Location = New System.Drawing.Point(538, 19)
        Me.Button_Level8.Name = "Button_Level8"
        Me.Button_Level8.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level8.TabIndex = 16
        Me.Button_Level8.Text = "Level 8"
        Me.Button_Level8.UseVisualStyleBackColor = True
        '
        'Button_Level7
        '
        Me.Button_Level7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level7.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level7.Location = New System.Drawing.Point(462, 19)
        Me.Button_Level7.Name = "Button_Level7"
        Me.Button_Level7.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level7.TabIndex = 15
        Me.Button_Level7.Text = "Level 7"
        Me.Button_Level7.UseVisualStyleBackColor = True
        '
        'Button_Level6
        '
        Me.Button_Level6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Level6.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button_Level6.Location = New System.Drawing.Point(386, 19)
        Me.Button_Level6.Name = "Button_Level6"
        Me.Button_Level6.Size = New System.Drawing.Size(70, 40)
        Me.Button_Level6.TabIndex = 14
        Me.Button_Level6.Text = "Level 6"
        Me.Button_Level6.UseVisualStyleBackColor = True
        '
        'Timer3
        '
        Me.Timer3.Interval = 10
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(834, 420)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(66, 61)
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(359, -1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1, 553)
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(311, 486)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(75, 23)
        Me.AxWindowsMediaPlayer1.TabIndex = 17
        Me.AxWindowsMediaPlayer1.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(912, 420)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(63, 60)
        Me.PictureBox3.TabIndex = 18
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'Timer4
        '
        Me.Timer4.Interval = 50
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Courier New", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.OliveDrab
        Me.Label1.Location = New System.Drawing.Point(210, 437)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(600, 33)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(912, 347)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(67, 56)
        Me.PictureBox4.TabIndex = 20
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1018, 552)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Command4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Picture3)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Command1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(169, 110)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Practice of Chaos [Prototype 1 - version A.11]"
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Button_Level5 As System.Windows.Forms.Button
    Friend WithEvents Button_Level4 As System.Windows.Forms.Button
    Friend WithEvents Button_Level3 As System.Windows.Forms.Button
    Friend WithEvents Button_Level2 As System.Windows.Forms.Button
    Friend WithEvents Button_Level1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Button_Level16 As System.Windows.Forms.Button
    Friend WithEvents Button_Level15 As System.Windows.Forms.Button
    Friend WithEvents Button_Level14 As System.Windows.Forms.Button
    Friend WithEvents Button_Level13 As System.Windows.Forms.Button
    Friend WithEvents Button_Level12 As System.Windows.Forms.Button
    Friend WithEvents Button_Level11 As System.Windows.Forms.Button
    Friend WithEvents Button_Level10 As System.Windows.Forms.Button
    Friend WithEvents Button_Level9 As System.Windows.Forms.Button
    Friend WithEvents Button_Level8 As System.Windows.Forms.Button
    Friend WithEvents Button_Level7 As System.Windows.Forms.Button
    Friend WithEvents Button_Level6 As System.Windows.Forms.Button
    Friend WithEvents Button_LevelEditor As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
End Class
