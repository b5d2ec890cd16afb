Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.ErrBeepOn = New System.Windows.Forms.RadioButton()
        Me.ErrBeepOff = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BeepOn = New System.Windows.Forms.RadioButton()
        Me.BeepOff = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Normal = New System.Windows.Forms.RadioButton()
        Me.OPOS = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Sentinels = New System.Windows.Forms.CheckBox()
        Me.LRC = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Track1 = New System.Windows.Forms.CheckBox()
        Me.Track2 = New System.Windows.Forms.CheckBox()
        Me.Track3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Delay = New System.Windows.Forms.ComboBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.MsrDataPreamble = New System.Windows.Forms.TextBox()
        Me.btnMsrDataPreamble = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Track1Preamble = New System.Windows.Forms.TextBox()
        Me.btnTrack1Preamble = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Track2Preamble = New System.Windows.Forms.TextBox()
        Me.btnTrack2Preamble = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Track3Preamble = New System.Windows.Forms.TextBox()
        Me.btnTrack3Preamble = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TrackSeparator = New System.Windows.Forms.TextBox()
        Me.btnTrackSeparator = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.MsrDataPostamble = New System.Windows.Forms.TextBox()
        Me.btnMsrDataPostamble = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Track1Postamble = New System.Windows.Forms.TextBox()
        Me.btnTrack1Postamble = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Track2Postamble = New System.Windows.Forms.TextBox()
        Me.btnTrack2Postamble = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Track3Postamble = New System.Windows.Forms.TextBox()
        Me.btnTrack3Postamble = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.EndofDataTerminator = New System.Windows.Forms.TextBox()
        Me.btnEndofDataTerminator = New System.Windows.Forms.Button()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.iButtonPreamble = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.iButtonPostamble = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.iButtonLiftOff = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.Keyboard = New System.Windows.Forms.ComboBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.iButtonRawData = New System.Windows.Forms.RadioButton()
        Me.iButtonKeyboardData = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.LoadFromFile = New System.Windows.Forms.Button()
        Me.SaveToFile = New System.Windows.Forms.Button()
        Me.LoadFromMSR = New System.Windows.Forms.Button()
        Me.SaveToMSR = New System.Windows.Forms.Button()
        Me.ExitProgram = New System.Windows.Forms.Button()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Location = New System.Drawing.Point(170, 150)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 132)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(21, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(261, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(21, 74)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(261, 25)
        Me.ProgressBar1.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 24)
        Me.MenuStrip1.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(12, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(616, 390)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(608, 364)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Main"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox19)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(608, 364)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.GroupBox18)
        Me.TabPage2.Controls.Add(Me.GroupBox20)
        Me.TabPage2.Controls.Add(Me.GroupBox21)
        Me.TabPage2.Controls.Add(Me.GroupBox22)
        Me.TabPage2.Controls.Add(Me.GroupBox23)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.btnClearAll)
        Me.TabPage2.Controls.Add(Me.btnOK)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(608, 364)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Advanced"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox17)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(608, 364)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Firmware"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label13)
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.Label4)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.Controls.Add(Me.Button11)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.Label14)
        Me.TabPage5.Controls.Add(Me.Button10)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(608, 364)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Fuses"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Button7)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Button8)
        Me.Panel2.Location = New System.Drawing.Point(6, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(596, 352)
        Me.Panel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Power-On Hours ="
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(20, 115)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Power Cycles ="
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Dim Timeout ="
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(400, 170)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(170, 40)
        Me.Button7.TabIndex = 4
        Me.Button7.Text = "Set Dim Timeout"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 240)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Dim Brightness ="
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(400, 230)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(170, 40)
        Me.Button8.TabIndex = 6
        Me.Button8.Text = "Set Dim Brightness"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.ErrBeepOn)
        Me.GroupBox19.Controls.Add(Me.ErrBeepOff)
        Me.GroupBox19.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(180, 60)
        Me.GroupBox19.TabIndex = 0
        Me.GroupBox19.Text = "Error Beep"
        '
        'ErrBeepOn
        '
        Me.ErrBeepOn.Location = New System.Drawing.Point(15, 25)
        Me.ErrBeepOn.Name = "ErrBeepOn"
        Me.ErrBeepOn.Size = New System.Drawing.Size(70, 17)
        Me.ErrBeepOn.TabIndex = 0
        Me.ErrBeepOn.TabStop = True
        Me.ErrBeepOn.Text = "On"
        Me.ErrBeepOn.UseVisualStyleBackColor = True
        '
        'ErrBeepOff
        '
        Me.ErrBeepOff.Location = New System.Drawing.Point(95, 25)
        Me.ErrBeepOff.Name = "ErrBeepOff"
        Me.ErrBeepOff.Size = New System.Drawing.Size(70, 17)
        Me.ErrBeepOff.TabIndex = 1
        Me.ErrBeepOff.TabStop = True
        Me.ErrBeepOff.Text = "Off"
        Me.ErrBeepOff.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BeepOn)
        Me.GroupBox1.Controls.Add(Me.BeepOff)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(180, 60)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Text = "Beep"
        '
        'BeepOn
        '
        Me.BeepOn.Location = New System.Drawing.Point(15, 25)
        Me.BeepOn.Name = "BeepOn"
        Me.BeepOn.Size = New System.Drawing.Size(70, 17)
        Me.BeepOn.TabIndex = 0
        Me.BeepOn.TabStop = True
        Me.BeepOn.Text = "On"
        Me.BeepOn.UseVisualStyleBackColor = True
        '
        'BeepOff
        '
        Me.BeepOff.Location = New System.Drawing.Point(95, 25)
        Me.BeepOff.Name = "BeepOff"
        Me.BeepOff.Size = New System.Drawing.Size(70, 17)
        Me.BeepOff.TabIndex = 1
        Me.BeepOff.TabStop = True
        Me.BeepOff.Text = "Off"
        Me.BeepOff.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Normal)
        Me.GroupBox4.Controls.Add(Me.OPOS)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 150)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(180, 60)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.Text = "Emulation"
        '
        'Normal
        '
        Me.Normal.Location = New System.Drawing.Point(15, 25)
        Me.Normal.Name = "Normal"
        Me.Normal.Size = New System.Drawing.Size(70, 17)
        Me.Normal.TabIndex = 0
        Me.Normal.TabStop = True
        Me.Normal.Text = "Normal"
        Me.Normal.UseVisualStyleBackColor = True
        '
        'OPOS
        '
        Me.OPOS.Location = New System.Drawing.Point(95, 25)
        Me.OPOS.Name = "OPOS"
        Me.OPOS.Size = New System.Drawing.Size(70, 17)
        Me.OPOS.TabIndex = 1
        Me.OPOS.TabStop = True
        Me.OPOS.Text = "OPOS"
        Me.OPOS.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Sentinels)
        Me.GroupBox5.Controls.Add(Me.LRC)
        Me.GroupBox5.Location = New System.Drawing.Point(210, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(180, 80)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.Text = "Data"
        '
        'Sentinels
        '
        Me.Sentinels.Location = New System.Drawing.Point(15, 22)
        Me.Sentinels.Name = "Sentinels"
        Me.Sentinels.Size = New System.Drawing.Size(150, 17)
        Me.Sentinels.TabIndex = 0
        Me.Sentinels.Text = "Send Sentinels"
        Me.Sentinels.UseVisualStyleBackColor = True
        '
        'LRC
        '
        Me.LRC.Location = New System.Drawing.Point(15, 48)
        Me.LRC.Name = "LRC"
        Me.LRC.Size = New System.Drawing.Size(150, 17)
        Me.LRC.TabIndex = 1
        Me.LRC.Text = "Send LRC"
        Me.LRC.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Track1)
        Me.GroupBox2.Controls.Add(Me.Track2)
        Me.GroupBox2.Controls.Add(Me.Track3)
        Me.GroupBox2.Location = New System.Drawing.Point(210, 100)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(180, 100)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.Text = "Tracks"
        '
        'Track1
        '
        Me.Track1.Location = New System.Drawing.Point(15, 22)
        Me.Track1.Name = "Track1"
        Me.Track1.Size = New System.Drawing.Size(150, 17)
        Me.Track1.TabIndex = 0
        Me.Track1.Text = "Track 1"
        Me.Track1.UseVisualStyleBackColor = True
        '
        'Track2
        '
        Me.Track2.Location = New System.Drawing.Point(15, 46)
        Me.Track2.Name = "Track2"
        Me.Track2.Size = New System.Drawing.Size(150, 17)
        Me.Track2.TabIndex = 1
        Me.Track2.Text = "Track 2"
        Me.Track2.UseVisualStyleBackColor = True
        '
        'Track3
        '
        Me.Track3.Location = New System.Drawing.Point(15, 70)
        Me.Track3.Name = "Track3"
        Me.Track3.Size = New System.Drawing.Size(150, 17)
        Me.Track3.TabIndex = 2
        Me.Track3.Text = "Track 3"
        Me.Track3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Delay)
        Me.GroupBox3.Location = New System.Drawing.Point(410, 10)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(180, 60)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.Text = "Inter-character Delay"
        '
        'Delay
        '
        Me.Delay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Delay.FormattingEnabled = True
        Me.Delay.Location = New System.Drawing.Point(15, 25)
        Me.Delay.Name = "Delay"
        Me.Delay.Size = New System.Drawing.Size(150, 21)
        Me.Delay.TabIndex = 0
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(410, 150)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(180, 40)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "Reset MSR"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 230)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Save to MSR writes these settings to the reader."
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.GroupBox16)
        Me.GroupBox12.Controls.Add(Me.GroupBox14)
        Me.GroupBox12.Controls.Add(Me.GroupBox6)
        Me.GroupBox12.Controls.Add(Me.GroupBox8)
        Me.GroupBox12.Controls.Add(Me.GroupBox10)
        Me.GroupBox12.Controls.Add(Me.GroupBox15)
        Me.GroupBox12.Controls.Add(Me.GroupBox13)
        Me.GroupBox12.Controls.Add(Me.GroupBox7)
        Me.GroupBox12.Controls.Add(Me.GroupBox9)
        Me.GroupBox12.Controls.Add(Me.GroupBox11)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(400, 294)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.Text = "MSR Data"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.MsrDataPreamble)
        Me.GroupBox16.Controls.Add(Me.btnMsrDataPreamble)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox16.TabIndex = 0
        Me.GroupBox16.Text = "MSR Preamble"
        '
        'MsrDataPreamble
        '
        Me.MsrDataPreamble.Location = New System.Drawing.Point(6, 20)
        Me.MsrDataPreamble.Name = "MsrDataPreamble"
        Me.MsrDataPreamble.ReadOnly = True
        Me.MsrDataPreamble.Size = New System.Drawing.Size(120, 20)
        Me.MsrDataPreamble.TabIndex = 0
        '
        'btnMsrDataPreamble
        '
        Me.btnMsrDataPreamble.Location = New System.Drawing.Point(132, 16)
        Me.btnMsrDataPreamble.Name = "btnMsrDataPreamble"
        Me.btnMsrDataPreamble.Size = New System.Drawing.Size(50, 27)
        Me.btnMsrDataPreamble.TabIndex = 1
        Me.btnMsrDataPreamble.Text = "Edit"
        Me.btnMsrDataPreamble.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Track1Preamble)
        Me.GroupBox14.Controls.Add(Me.btnTrack1Preamble)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 72)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox14.TabIndex = 1
        Me.GroupBox14.Text = "Track 1 Preamble"
        '
        'Track1Preamble
        '
        Me.Track1Preamble.Location = New System.Drawing.Point(6, 20)
        Me.Track1Preamble.Name = "Track1Preamble"
        Me.Track1Preamble.ReadOnly = True
        Me.Track1Preamble.Size = New System.Drawing.Size(120, 20)
        Me.Track1Preamble.TabIndex = 0
        '
        'btnTrack1Preamble
        '
        Me.btnTrack1Preamble.Location = New System.Drawing.Point(132, 16)
        Me.btnTrack1Preamble.Name = "btnTrack1Preamble"
        Me.btnTrack1Preamble.Size = New System.Drawing.Size(50, 27)
        Me.btnTrack1Preamble.TabIndex = 1
        Me.btnTrack1Preamble.Text = "Edit"
        Me.btnTrack1Preamble.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Track2Preamble)
        Me.GroupBox6.Controls.Add(Me.btnTrack2Preamble)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 126)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.Text = "Track 2 Preamble"
        '
        'Track2Preamble
        '
        Me.Track2Preamble.Location = New System.Drawing.Point(6, 20)
        Me.Track2Preamble.Name = "Track2Preamble"
        Me.Track2Preamble.ReadOnly = True
        Me.Track2Preamble.Size = New System.Drawing.Size(120, 20)
        Me.Track2Preamble.TabIndex = 0
        '
        'btnTrack2Preamble
        '
        Me.btnTrack2Preamble.Location = New System.Drawing.Point(132, 16)
        Me.btnTrack2Preamble.Name = "btnTrack2Preamble"
        Me.btnTrack2Preamble.Size = New System.Drawing.Size(50, 27)
        Me.btnTrack2Preamble.TabIndex = 1
        Me.btnTrack2Preamble.Text = "Edit"
        Me.btnTrack2Preamble.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Track3Preamble)
        Me.GroupBox8.Controls.Add(Me.btnTrack3Preamble)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 180)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.Text = "Track 3 Preamble"
        '
        'Track3Preamble
        '
        Me.Track3Preamble.Location = New System.Drawing.Point(6, 20)
        Me.Track3Preamble.Name = "Track3Preamble"
        Me.Track3Preamble.ReadOnly = True
        Me.Track3Preamble.Size = New System.Drawing.Size(120, 20)
        Me.Track3Preamble.TabIndex = 0
        '
        'btnTrack3Preamble
        '
        Me.btnTrack3Preamble.Location = New System.Drawing.Point(132, 16)
        Me.btnTrack3Preamble.Name = "btnTrack3Preamble"
        Me.btnTrack3Preamble.Size = New System.Drawing.Size(50, 27)
        Me.btnTrack3Preamble.TabIndex = 1
        Me.btnTrack3Preamble.Text = "Edit"
        Me.btnTrack3Preamble.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.TrackSeparator)
        Me.GroupBox10.Controls.Add(Me.btnTrackSeparator)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 234)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox10.TabIndex = 4
        Me.GroupBox10.Text = "Track Separator"
        '
        'TrackSeparator
        '
        Me.TrackSeparator.Location = New System.Drawing.Point(6, 20)
        Me.TrackSeparator.Name = "TrackSeparator"
        Me.TrackSeparator.ReadOnly = True
        Me.TrackSeparator.Size = New System.Drawing.Size(120, 20)
        Me.TrackSeparator.TabIndex = 0
        '
        'btnTrackSeparator
        '
        Me.btnTrackSeparator.Location = New System.Drawing.Point(132, 16)
        Me.btnTrackSeparator.Name = "btnTrackSeparator"
        Me.btnTrackSeparator.Size = New System.Drawing.Size(50, 27)
        Me.btnTrackSeparator.TabIndex = 1
        Me.btnTrackSeparator.Text = "Edit"
        Me.btnTrackSeparator.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.MsrDataPostamble)
        Me.GroupBox15.Controls.Add(Me.btnMsrDataPostamble)
        Me.GroupBox15.Location = New System.Drawing.Point(202, 18)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox15.TabIndex = 5
        Me.GroupBox15.Text = "MSR Postamble"
        '
        'MsrDataPostamble
        '
        Me.MsrDataPostamble.Location = New System.Drawing.Point(6, 20)
        Me.MsrDataPostamble.Name = "MsrDataPostamble"
        Me.MsrDataPostamble.ReadOnly = True
        Me.MsrDataPostamble.Size = New System.Drawing.Size(120, 20)
        Me.MsrDataPostamble.TabIndex = 0
        '
        'btnMsrDataPostamble
        '
        Me.btnMsrDataPostamble.Location = New System.Drawing.Point(132, 16)
        Me.btnMsrDataPostamble.Name = "btnMsrDataPostamble"
        Me.btnMsrDataPostamble.Size = New System.Drawing.Size(50, 27)
        Me.btnMsrDataPostamble.TabIndex = 1
        Me.btnMsrDataPostamble.Text = "Edit"
        Me.btnMsrDataPostamble.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Track1Postamble)
        Me.GroupBox13.Controls.Add(Me.btnTrack1Postamble)
        Me.GroupBox13.Location = New System.Drawing.Point(202, 72)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox13.TabIndex = 6
        Me.GroupBox13.Text = "Track 1 Postamble"
        '
        'Track1Postamble
        '
        Me.Track1Postamble.Location = New System.Drawing.Point(6, 20)
        Me.Track1Postamble.Name = "Track1Postamble"
        Me.Track1Postamble.ReadOnly = True
        Me.Track1Postamble.Size = New System.Drawing.Size(120, 20)
        Me.Track1Postamble.TabIndex = 0
        '
        'btnTrack1Postamble
        '
        Me.btnTrack1Postamble.Location = New System.Drawing.Point(132, 16)
        Me.btnTrack1Postamble.Name = "btnTrack1Postamble"
        Me.btnTrack1Postamble.Size = New System.Drawing.Size(50, 27)
        Me.btnTrack1Postamble.TabIndex = 1
        Me.btnTrack1Postamble.Text = "Edit"
        Me.btnTrack1Postamble.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Track2Postamble)
        Me.GroupBox7.Controls.Add(Me.btnTrack2Postamble)
        Me.GroupBox7.Location = New System.Drawing.Point(202, 126)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.Text = "Track 2 Postamble"
        '
        'Track2Postamble
        '
        Me.Track2Postamble.Location = New System.Drawing.Point(6, 20)
        Me.Track2Postamble.Name = "Track2Postamble"
        Me.Track2Postamble.ReadOnly = True
        Me.Track2Postamble.Size = New System.Drawing.Size(120, 20)
        Me.Track2Postamble.TabIndex = 0
        '
        'btnTrack2Postamble
        '
        Me.btnTrack2Postamble.Location = New System.Drawing.Point(132, 16)
        Me.btnTrack2Postamble.Name = "btnTrack2Postamble"
        Me.btnTrack2Postamble.Size = New System.Drawing.Size(50, 27)
        Me.btnTrack2Postamble.TabIndex = 1
        Me.btnTrack2Postamble.Text = "Edit"
        Me.btnTrack2Postamble.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Track3Postamble)
        Me.GroupBox9.Controls.Add(Me.btnTrack3Postamble)
        Me.GroupBox9.Location = New System.Drawing.Point(202, 180)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.Text = "Track 3 Postamble"
        '
        'Track3Postamble
        '
        Me.Track3Postamble.Location = New System.Drawing.Point(6, 20)
        Me.Track3Postamble.Name = "Track3Postamble"
        Me.Track3Postamble.ReadOnly = True
        Me.Track3Postamble.Size = New System.Drawing.Size(120, 20)
        Me.Track3Postamble.TabIndex = 0
        '
        'btnTrack3Postamble
        '
        Me.btnTrack3Postamble.Location = New System.Drawing.Point(132, 16)
        Me.btnTrack3Postamble.Name = "btnTrack3Postamble"
        Me.btnTrack3Postamble.Size = New System.Drawing.Size(50, 27)
        Me.btnTrack3Postamble.TabIndex = 1
        Me.btnTrack3Postamble.Text = "Edit"
        Me.btnTrack3Postamble.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.EndofDataTerminator)
        Me.GroupBox11.Controls.Add(Me.btnEndofDataTerminator)
        Me.GroupBox11.Location = New System.Drawing.Point(202, 234)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox11.TabIndex = 9
        Me.GroupBox11.Text = "End of Data Terminator"
        '
        'EndofDataTerminator
        '
        Me.EndofDataTerminator.Location = New System.Drawing.Point(6, 20)
        Me.EndofDataTerminator.Name = "EndofDataTerminator"
        Me.EndofDataTerminator.ReadOnly = True
        Me.EndofDataTerminator.Size = New System.Drawing.Size(120, 20)
        Me.EndofDataTerminator.TabIndex = 0
        '
        'btnEndofDataTerminator
        '
        Me.btnEndofDataTerminator.Location = New System.Drawing.Point(132, 16)
        Me.btnEndofDataTerminator.Name = "btnEndofDataTerminator"
        Me.btnEndofDataTerminator.Size = New System.Drawing.Size(50, 27)
        Me.btnEndofDataTerminator.TabIndex = 1
        Me.btnEndofDataTerminator.Text = "Edit"
        Me.btnEndofDataTerminator.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.iButtonPreamble)
        Me.GroupBox18.Controls.Add(Me.Button3)
        Me.GroupBox18.Location = New System.Drawing.Point(412, 6)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox18.TabIndex = 1
        Me.GroupBox18.Text = "iButton Preamble"
        '
        'iButtonPreamble
        '
        Me.iButtonPreamble.Location = New System.Drawing.Point(6, 20)
        Me.iButtonPreamble.Name = "iButtonPreamble"
        Me.iButtonPreamble.ReadOnly = True
        Me.iButtonPreamble.Size = New System.Drawing.Size(120, 20)
        Me.iButtonPreamble.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(132, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(50, 27)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "Edit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.iButtonPostamble)
        Me.GroupBox20.Controls.Add(Me.Button4)
        Me.GroupBox20.Location = New System.Drawing.Point(412, 60)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox20.TabIndex = 2
        Me.GroupBox20.Text = "iButton Postamble"
        '
        'iButtonPostamble
        '
        Me.iButtonPostamble.Location = New System.Drawing.Point(6, 20)
        Me.iButtonPostamble.Name = "iButtonPostamble"
        Me.iButtonPostamble.ReadOnly = True
        Me.iButtonPostamble.Size = New System.Drawing.Size(120, 20)
        Me.iButtonPostamble.TabIndex = 0
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(132, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(50, 27)
        Me.Button4.TabIndex = 1
        Me.Button4.Text = "Edit"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.iButtonLiftOff)
        Me.GroupBox21.Controls.Add(Me.Button6)
        Me.GroupBox21.Location = New System.Drawing.Point(412, 114)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(190, 52)
        Me.GroupBox21.TabIndex = 3
        Me.GroupBox21.Text = "iButton LiftOff"
        '
        'iButtonLiftOff
        '
        Me.iButtonLiftOff.Location = New System.Drawing.Point(6, 20)
        Me.iButtonLiftOff.Name = "iButtonLiftOff"
        Me.iButtonLiftOff.ReadOnly = True
        Me.iButtonLiftOff.Size = New System.Drawing.Size(120, 20)
        Me.iButtonLiftOff.TabIndex = 0
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(132, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(50, 27)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "Edit"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Keyboard)
        Me.GroupBox22.Location = New System.Drawing.Point(412, 168)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(190, 50)
        Me.GroupBox22.TabIndex = 4
        Me.GroupBox22.Text = "Keyboard"
        '
        'Keyboard
        '
        Me.Keyboard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Keyboard.FormattingEnabled = True
        Me.Keyboard.Items.AddRange(New Object() {"US English", "UK English", "German", "French", "Spanish", "Italian"})
        Me.Keyboard.Location = New System.Drawing.Point(6, 19)
        Me.Keyboard.Name = "Keyboard"
        Me.Keyboard.Size = New System.Drawing.Size(176, 21)
        Me.Keyboard.TabIndex = 0
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.iButtonRawData)
        Me.GroupBox23.Controls.Add(Me.iButtonKeyboardData)
        Me.GroupBox23.Location = New System.Drawing.Point(412, 222)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(190, 70)
        Me.GroupBox23.TabIndex = 5
        Me.GroupBox23.Text = "iButton Data"
        '
        'iButtonRawData
        '
        Me.iButtonRawData.Location = New System.Drawing.Point(10, 20)
        Me.iButtonRawData.Name = "iButtonRawData"
        Me.iButtonRawData.Size = New System.Drawing.Size(170, 17)
        Me.iButtonRawData.TabIndex = 0
        Me.iButtonRawData.TabStop = True
        Me.iButtonRawData.Text = "Raw Data"
        Me.iButtonRawData.UseVisualStyleBackColor = True
        '
        'iButtonKeyboardData
        '
        Me.iButtonKeyboardData.Location = New System.Drawing.Point(10, 44)
        Me.iButtonKeyboardData.Name = "iButtonKeyboardData"
        Me.iButtonKeyboardData.Size = New System.Drawing.Size(170, 17)
        Me.iButtonKeyboardData.TabIndex = 1
        Me.iButtonKeyboardData.TabStop = True
        Me.iButtonKeyboardData.Text = "Keyboard Data"
        Me.iButtonKeyboardData.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 310)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Caret notation: ^M is CR, ^[ is ESC."
        '
        'btnClearAll
        '
        Me.btnClearAll.Location = New System.Drawing.Point(412, 305)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(90, 35)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "Clear All"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(512, 305)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 35)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label8)
        Me.GroupBox17.Controls.Add(Me.TextBox1)
        Me.GroupBox17.Controls.Add(Me.Button2)
        Me.GroupBox17.Controls.Add(Me.Button1)
        Me.GroupBox17.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(585, 120)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.Text = "Firmware"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Intel HEX file:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 42)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(450, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(470, 40)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Browse..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(470, 75)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Program"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Program erases the reader's flash, writes the file and verifies it."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Fuse Bits"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(10, 35)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(150, 35)
        Me.Button9.TabIndex = 1
        Me.Button9.Text = "Read Fuse Bits"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(180, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Low ="
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(180, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "High ="
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(180, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Extended ="
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 120)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "Fuse bits are not set correctly."
        Me.Label16.Visible = False
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(10, 145)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(150, 35)
        Me.Button11.TabIndex = 6
        Me.Button11.Text = "Repair Fuse Bits"
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Fuse bits are correct."
        Me.Label17.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 200)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "EEPROM image: c:\eeprom.hex"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(10, 225)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(150, 35)
        Me.Button10.TabIndex = 9
        Me.Button10.Text = "Program EEPROM"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'LoadFromFile
        '
        Me.LoadFromFile.Location = New System.Drawing.Point(12, 425)
        Me.LoadFromFile.Name = "LoadFromFile"
        Me.LoadFromFile.Size = New System.Drawing.Size(115, 40)
        Me.LoadFromFile.TabIndex = 3
        Me.LoadFromFile.Text = "Load from File"
        Me.LoadFromFile.UseVisualStyleBackColor = True
        '
        'SaveToFile
        '
        Me.SaveToFile.Location = New System.Drawing.Point(133, 425)
        Me.SaveToFile.Name = "SaveToFile"
        Me.SaveToFile.Size = New System.Drawing.Size(115, 40)
        Me.SaveToFile.TabIndex = 4
        Me.SaveToFile.Text = "Save to File"
        Me.SaveToFile.UseVisualStyleBackColor = True
        '
        'LoadFromMSR
        '
        Me.LoadFromMSR.Location = New System.Drawing.Point(254, 425)
        Me.LoadFromMSR.Name = "LoadFromMSR"
        Me.LoadFromMSR.Size = New System.Drawing.Size(115, 40)
        Me.LoadFromMSR.TabIndex = 5
        Me.LoadFromMSR.Text = "Load from MSR"
        Me.LoadFromMSR.UseVisualStyleBackColor = True
        '
        'SaveToMSR
        '
        Me.SaveToMSR.Location = New System.Drawing.Point(375, 425)
        Me.SaveToMSR.Name = "SaveToMSR"
        Me.SaveToMSR.Size = New System.Drawing.Size(115, 40)
        Me.SaveToMSR.TabIndex = 6
        Me.SaveToMSR.Text = "Save to MSR"
        Me.SaveToMSR.UseVisualStyleBackColor = True
        '
        'ExitProgram
        '
        Me.ExitProgram.Location = New System.Drawing.Point(513, 425)
        Me.ExitProgram.Name = "ExitProgram"
        Me.ExitProgram.Size = New System.Drawing.Size(115, 40)
        Me.ExitProgram.TabIndex = 7
        Me.ExitProgram.Text = "Exit"
        Me.ExitProgram.UseVisualStyleBackColor = True
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 477)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LoadFromFile)
        Me.Controls.Add(Me.SaveToFile)
        Me.Controls.Add(Me.LoadFromMSR)
        Me.Controls.Add(Me.SaveToMSR)
        Me.Controls.Add(Me.ExitProgram)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "J2225 Configuration Utility"
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
