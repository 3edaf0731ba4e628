Partial Class Form3
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SearchPort = New System.IO.Ports.SerialPort(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CheckBox_Fanstage_3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Fanstage_2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Fanstage_1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Fanstage_0 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Fanstage_Auto = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBox_Auto_OCC = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Checksum = New System.Windows.Forms.ComboBox()
        Me.ComboBox_SmartAck = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown_Hysterese_Humi = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Hysterese_Temp = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_HeartBeat = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_WakeUp = New System.Windows.Forms.NumericUpDown()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Fanstage = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Humi = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Temp = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ComboBox_Show_OCC = New System.Windows.Forms.ComboBox()
        Me.ComboBox_DSP_ON_State = New System.Windows.Forms.ComboBox()
        Me.ComboBox_DSP_State = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown_DSP_Delay = New System.Windows.Forms.NumericUpDown()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SetpointText = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox_Temp_Scale = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Temp_Unit = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Setpoint_Type = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Setpoint_Shift = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Basesetpoint = New System.Windows.Forms.NumericUpDown()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Label_FirmwareVersion = New System.Windows.Forms.Label()
        Me.Label_EnOceanID = New System.Windows.Forms.Label()
        Me.Label_Frequenz = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParameterDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerätetypToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OhneFeuchtemessungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCD2TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCD2TToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCD4TTyp1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCD4TTyp2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCD4TTyp3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MitFeuchtemessungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCDRH2TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCDRH2TToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCDRH4TTyp1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCDRH4TTyp2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCDRH4TTyp3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OEMGeräteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCD4TTypZenlelinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SR06LCDRH4TTypZenlelinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.CommunicationPort = New System.IO.Ports.SerialPort(Me.components)
        Me.Scheduler = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerNoCOM = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.EEP_Label = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Hysterese_Humi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Hysterese_Temp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_HeartBeat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_WakeUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown_DSP_Delay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.NumericUpDown_Setpoint_Shift, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Basesetpoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(39, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Device-Type:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 111)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Firmware Version:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "EnOcean-ID:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Frequency:"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(712, 678)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 50)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Exit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.CheckBox_Fanstage_3)
        Me.TabPage4.Controls.Add(Me.CheckBox_Fanstage_2)
        Me.TabPage4.Controls.Add(Me.CheckBox_Fanstage_1)
        Me.TabPage4.Controls.Add(Me.CheckBox_Fanstage_0)
        Me.TabPage4.Controls.Add(Me.CheckBox_Fanstage_Auto)
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(784, 396)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Fanstages"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(297, 214)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(13, 13)
        Me.Label30.TabIndex = 10
        Me.Label30.Text = "3"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(273, 137)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(13, 13)
        Me.Label29.TabIndex = 9
        Me.Label29.Text = "2"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(242, 91)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(13, 13)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "1"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(195, 59)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(13, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(124, 47)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 13)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Auto"
        '
        'CheckBox_Fanstage_3
        '
        Me.CheckBox_Fanstage_3.AutoSize = True
        Me.CheckBox_Fanstage_3.Location = New System.Drawing.Point(283, 215)
        Me.CheckBox_Fanstage_3.Name = "CheckBox_Fanstage_3"
        Me.CheckBox_Fanstage_3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Fanstage_3.TabIndex = 4
        Me.CheckBox_Fanstage_3.UseVisualStyleBackColor = True
        '
        'CheckBox_Fanstage_2
        '
        Me.CheckBox_Fanstage_2.AutoSize = True
        Me.CheckBox_Fanstage_2.Location = New System.Drawing.Point(272, 153)
        Me.CheckBox_Fanstage_2.Name = "CheckBox_Fanstage_2"
        Me.CheckBox_Fanstage_2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Fanstage_2.TabIndex = 3
        Me.CheckBox_Fanstage_2.UseVisualStyleBackColor = True
        '
        'CheckBox_Fanstage_1
        '
        Me.CheckBox_Fanstage_1.AutoSize = True
        Me.CheckBox_Fanstage_1.Location = New System.Drawing.Point(242, 107)
        Me.CheckBox_Fanstage_1.Name = "CheckBox_Fanstage_1"
        Me.CheckBox_Fanstage_1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Fanstage_1.TabIndex = 2
        Me.CheckBox_Fanstage_1.UseVisualStyleBackColor = True
        '
        'CheckBox_Fanstage_0
        '
        Me.CheckBox_Fanstage_0.AutoSize = True
        Me.CheckBox_Fanstage_0.Location = New System.Drawing.Point(195, 74)
        Me.CheckBox_Fanstage_0.Name = "CheckBox_Fanstage_0"
        Me.CheckBox_Fanstage_0.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Fanstage_0.TabIndex = 1
        Me.CheckBox_Fanstage_0.UseVisualStyleBackColor = True
        '
        'CheckBox_Fanstage_Auto
        '
        Me.CheckBox_Fanstage_Auto.AutoSize = True
        Me.CheckBox_Fanstage_Auto.Location = New System.Drawing.Point(131, 63)
        Me.CheckBox_Fanstage_Auto.Name = "CheckBox_Fanstage_Auto"
        Me.CheckBox_Fanstage_Auto.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Fanstage_Auto.TabIndex = 0
        Me.CheckBox_Fanstage_Auto.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(30, 79)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(250, 250)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.PictureBox5)
        Me.TabPage3.Controls.Add(Me.Label37)
        Me.TabPage3.Controls.Add(Me.TextBox4)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Controls.Add(Me.Label35)
        Me.TabPage3.Controls.Add(Me.TextBox3)
        Me.TabPage3.Controls.Add(Me.TextBox2)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.ComboBox_Auto_OCC)
        Me.TabPage3.Controls.Add(Me.ComboBox_Checksum)
        Me.TabPage3.Controls.Add(Me.ComboBox_SmartAck)
        Me.TabPage3.Controls.Add(Me.NumericUpDown_Hysterese_Humi)
        Me.TabPage3.Controls.Add(Me.NumericUpDown_Hysterese_Temp)
        Me.TabPage3.Controls.Add(Me.NumericUpDown_HeartBeat)
        Me.TabPage3.Controls.Add(Me.NumericUpDown_WakeUp)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(784, 396)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "General settings"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.TextBox11)
        Me.GroupBox3.Controls.Add(Me.TextBox10)
        Me.GroupBox3.Controls.Add(Me.TextBox9)
        Me.GroupBox3.Controls.Add(Me.TextBox8)
        Me.GroupBox3.Controls.Add(Me.TextBox7)
        Me.GroupBox3.Controls.Add(Me.TextBox6)
        Me.GroupBox3.Controls.Add(Me.PictureBox6)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(120, 77)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(544, 225)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Visible = False
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(150, 182)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(123, 23)
        Me.Button11.TabIndex = 9
        Me.Button11.Text = "Close"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(14, 182)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(123, 23)
        Me.Button10.TabIndex = 12
        Me.Button10.Text = "Email to Dornevia"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(14, 153)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(123, 23)
        Me.Button9.TabIndex = 11
        Me.Button9.Text = "Data Sheet"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox11.Enabled = False
        Me.TextBox11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(14, 125)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(276, 15)
        Me.TextBox11.TabIndex = 10
        Me.TextBox11.Text = "Tel.: 0049 1234 5678 0"
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox10.Enabled = False
        Me.TextBox10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(14, 104)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(276, 15)
        Me.TextBox10.TabIndex = 9
        Me.TextBox10.Text = "12345 Musterstadt / GERMANY"
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox9.Enabled = False
        Me.TextBox9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(14, 86)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(276, 15)
        Me.TextBox9.TabIndex = 8
        Me.TextBox9.Text = "Musterstrasse 1"
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox8.Enabled = False
        Me.TextBox8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(14, 69)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(276, 15)
        Me.TextBox8.TabIndex = 7
        Me.TextBox8.Text = "Dornevia Sensortechnik GmbH"
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox7.Enabled = False
        Me.TextBox7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(14, 42)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(276, 16)
        Me.TextBox7.TabIndex = 6
        Me.TextBox7.Text = "Version: 1.0.4"
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox6.Enabled = False
        Me.TextBox6.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(14, 19)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(294, 19)
        Me.TextBox6.TabIndex = 5
        Me.TextBox6.Text = "SR06 LCD Configurationsoftware"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.SR06_LCD_GE2rws_Makro
        Me.PictureBox6.Location = New System.Drawing.Point(314, 19)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(214, 186)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 4
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.SmartAck_WEB
        Me.PictureBox5.Location = New System.Drawing.Point(488, 18)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(150, 22)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 25
        Me.PictureBox5.TabStop = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(202, 61)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(99, 13)
        Me.Label37.TabIndex = 24
        Me.Label37.Text = "resulting Heartbeat:"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(202, 76)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(150, 20)
        Me.TextBox4.TabIndex = 23
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(202, 210)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(126, 13)
        Me.Label36.TabIndex = 22
        Me.Label36.Text = "Hysteresis Humidity (%rH)"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(202, 150)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(118, 13)
        Me.Label35.TabIndex = 21
        Me.Label35.Text = "Hysteresis Temperature"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(202, 225)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(150, 20)
        Me.TextBox3.TabIndex = 18
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(202, 165)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(150, 20)
        Me.TextBox2.TabIndex = 17
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(488, 150)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 13)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Auto Occupancy"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(488, 90)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "Checksum"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(30, 210)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(127, 13)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "Hysteresis Humidity (LSB)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(30, 150)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(147, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Hysteresis Temperature (LSB)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(30, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Heartbeat Cycle"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(30, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "WakeUp Time (s)"
        '
        'ComboBox_Auto_OCC
        '
        Me.ComboBox_Auto_OCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Auto_OCC.FormattingEnabled = True
        Me.ComboBox_Auto_OCC.Items.AddRange(New Object() {" active", " inactive"})
        Me.ComboBox_Auto_OCC.Location = New System.Drawing.Point(488, 165)
        Me.ComboBox_Auto_OCC.Name = "ComboBox_Auto_OCC"
        Me.ComboBox_Auto_OCC.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_Auto_OCC.TabIndex = 9
        '
        'ComboBox_Checksum
        '
        Me.ComboBox_Checksum.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Checksum.FormattingEnabled = True
        Me.ComboBox_Checksum.Items.AddRange(New Object() {" simple checksum", " CRC8"})
        Me.ComboBox_Checksum.Location = New System.Drawing.Point(488, 104)
        Me.ComboBox_Checksum.Name = "ComboBox_Checksum"
        Me.ComboBox_Checksum.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_Checksum.TabIndex = 8
        '
        'ComboBox_SmartAck
        '
        Me.ComboBox_SmartAck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_SmartAck.FormattingEnabled = True
        Me.ComboBox_SmartAck.Items.AddRange(New Object() {" inactive", " active"})
        Me.ComboBox_SmartAck.Location = New System.Drawing.Point(488, 44)
        Me.ComboBox_SmartAck.Name = "ComboBox_SmartAck"
        Me.ComboBox_SmartAck.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_SmartAck.TabIndex = 7
        '
        'NumericUpDown_Hysterese_Humi
        '
        Me.NumericUpDown_Hysterese_Humi.Location = New System.Drawing.Point(30, 225)
        Me.NumericUpDown_Hysterese_Humi.Name = "NumericUpDown_Hysterese_Humi"
        Me.NumericUpDown_Hysterese_Humi.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown_Hysterese_Humi.TabIndex = 6
        '
        'NumericUpDown_Hysterese_Temp
        '
        Me.NumericUpDown_Hysterese_Temp.Location = New System.Drawing.Point(30, 165)
        Me.NumericUpDown_Hysterese_Temp.Name = "NumericUpDown_Hysterese_Temp"
        Me.NumericUpDown_Hysterese_Temp.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown_Hysterese_Temp.TabIndex = 5
        '
        'NumericUpDown_HeartBeat
        '
        Me.NumericUpDown_HeartBeat.Location = New System.Drawing.Point(30, 105)
        Me.NumericUpDown_HeartBeat.Name = "NumericUpDown_HeartBeat"
        Me.NumericUpDown_HeartBeat.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown_HeartBeat.TabIndex = 4
        '
        'NumericUpDown_WakeUp
        '
        Me.NumericUpDown_WakeUp.Location = New System.Drawing.Point(30, 45)
        Me.NumericUpDown_WakeUp.Name = "NumericUpDown_WakeUp"
        Me.NumericUpDown_WakeUp.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown_WakeUp.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.ComboBox_Show_OCC)
        Me.TabPage2.Controls.Add(Me.ComboBox_DSP_ON_State)
        Me.TabPage2.Controls.Add(Me.ComboBox_DSP_State)
        Me.TabPage2.Controls.Add(Me.NumericUpDown_DSP_Delay)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(784, 396)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Display"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox_Fanstage)
        Me.GroupBox1.Controls.Add(Me.CheckBox_Humi)
        Me.GroupBox1.Controls.Add(Me.CheckBox_Temp)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 210)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 106)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Toggle Values"
        '
        'CheckBox_Fanstage
        '
        Me.CheckBox_Fanstage.AutoSize = True
        Me.CheckBox_Fanstage.Location = New System.Drawing.Point(17, 75)
        Me.CheckBox_Fanstage.Name = "CheckBox_Fanstage"
        Me.CheckBox_Fanstage.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox_Fanstage.TabIndex = 10
        Me.CheckBox_Fanstage.Text = "Fanstage"
        Me.CheckBox_Fanstage.UseVisualStyleBackColor = True
        '
        'CheckBox_Humi
        '
        Me.CheckBox_Humi.AutoSize = True
        Me.CheckBox_Humi.Location = New System.Drawing.Point(17, 52)
        Me.CheckBox_Humi.Name = "CheckBox_Humi"
        Me.CheckBox_Humi.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox_Humi.TabIndex = 9
        Me.CheckBox_Humi.Text = "Humidity"
        Me.CheckBox_Humi.UseVisualStyleBackColor = True
        '
        'CheckBox_Temp
        '
        Me.CheckBox_Temp.AutoSize = True
        Me.CheckBox_Temp.Location = New System.Drawing.Point(17, 29)
        Me.CheckBox_Temp.Name = "CheckBox_Temp"
        Me.CheckBox_Temp.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox_Temp.TabIndex = 8
        Me.CheckBox_Temp.Text = "Temperature"
        Me.CheckBox_Temp.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(30, 150)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(142, 13)
        Me.Label25.TabIndex = 23
        Me.Label25.Text = "Displayed value ""always on"""
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(30, 90)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 13)
        Me.Label24.TabIndex = 22
        Me.Label24.Text = "Displaystate"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(30, 30)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(85, 13)
        Me.Label23.TabIndex = 21
        Me.Label23.Text = "Display Delay (s)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(230, 30)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(99, 13)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Display Occupancy"
        '
        'ComboBox_Show_OCC
        '
        Me.ComboBox_Show_OCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Show_OCC.FormattingEnabled = True
        Me.ComboBox_Show_OCC.Items.AddRange(New Object() {" inactive", " active"})
        Me.ComboBox_Show_OCC.Location = New System.Drawing.Point(230, 45)
        Me.ComboBox_Show_OCC.Name = "ComboBox_Show_OCC"
        Me.ComboBox_Show_OCC.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_Show_OCC.TabIndex = 19
        '
        'ComboBox_DSP_ON_State
        '
        Me.ComboBox_DSP_ON_State.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_DSP_ON_State.FormattingEnabled = True
        Me.ComboBox_DSP_ON_State.Items.AddRange(New Object() {" Setpoint", " Temperatur", " Feuchte", " Lüfterstufe"})
        Me.ComboBox_DSP_ON_State.Location = New System.Drawing.Point(30, 165)
        Me.ComboBox_DSP_ON_State.Name = "ComboBox_DSP_ON_State"
        Me.ComboBox_DSP_ON_State.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_DSP_ON_State.TabIndex = 10
        '
        'ComboBox_DSP_State
        '
        Me.ComboBox_DSP_State.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_DSP_State.FormattingEnabled = True
        Me.ComboBox_DSP_State.Items.AddRange(New Object() {" on after keypress", " always on"})
        Me.ComboBox_DSP_State.Location = New System.Drawing.Point(30, 105)
        Me.ComboBox_DSP_State.Name = "ComboBox_DSP_State"
        Me.ComboBox_DSP_State.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_DSP_State.TabIndex = 6
        '
        'NumericUpDown_DSP_Delay
        '
        Me.NumericUpDown_DSP_Delay.Location = New System.Drawing.Point(30, 45)
        Me.NumericUpDown_DSP_Delay.Name = "NumericUpDown_DSP_Delay"
        Me.NumericUpDown_DSP_Delay.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown_DSP_Delay.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.SetpointText)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.ComboBox_Temp_Scale)
        Me.TabPage1.Controls.Add(Me.ComboBox_Temp_Unit)
        Me.TabPage1.Controls.Add(Me.ComboBox_Setpoint_Type)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.NumericUpDown_Setpoint_Shift)
        Me.TabPage1.Controls.Add(Me.NumericUpDown_Basesetpoint)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(784, 396)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Temperature"
        '
        'SetpointText
        '
        Me.SetpointText.Location = New System.Drawing.Point(30, 45)
        Me.SetpointText.Name = "SetpointText"
        Me.SetpointText.Size = New System.Drawing.Size(134, 20)
        Me.SetpointText.TabIndex = 21
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(230, 150)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(86, 13)
        Me.Label34.TabIndex = 20
        Me.Label34.Text = "Displayed Value:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(230, 165)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(141, 20)
        Me.TextBox1.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(30, 270)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 13)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Temperaturescaling"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(30, 210)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 13)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Temperature Unit"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(30, 150)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Setpoint Type"
        '
        'ComboBox_Temp_Scale
        '
        Me.ComboBox_Temp_Scale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Temp_Scale.FormattingEnabled = True
        Me.ComboBox_Temp_Scale.Items.AddRange(New Object() {"  8 bit", " 10 bit"})
        Me.ComboBox_Temp_Scale.Location = New System.Drawing.Point(30, 285)
        Me.ComboBox_Temp_Scale.Name = "ComboBox_Temp_Scale"
        Me.ComboBox_Temp_Scale.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_Temp_Scale.TabIndex = 10
        '
        'ComboBox_Temp_Unit
        '
        Me.ComboBox_Temp_Unit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Temp_Unit.FormattingEnabled = True
        Me.ComboBox_Temp_Unit.Items.AddRange(New Object() {" °C", " °F"})
        Me.ComboBox_Temp_Unit.Location = New System.Drawing.Point(30, 225)
        Me.ComboBox_Temp_Unit.Name = "ComboBox_Temp_Unit"
        Me.ComboBox_Temp_Unit.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_Temp_Unit.TabIndex = 9
        '
        'ComboBox_Setpoint_Type
        '
        Me.ComboBox_Setpoint_Type.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox_Setpoint_Type.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Setpoint_Type.FormattingEnabled = True
        Me.ComboBox_Setpoint_Type.Items.AddRange(New Object() {" relative", " absolute"})
        Me.ComboBox_Setpoint_Type.Location = New System.Drawing.Point(30, 165)
        Me.ComboBox_Setpoint_Type.Name = "ComboBox_Setpoint_Type"
        Me.ComboBox_Setpoint_Type.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox_Setpoint_Type.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(30, 90)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(149, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Setpoint Correction +/- (°C/°F)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(30, 30)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Basesetpoint"
        '
        'NumericUpDown_Setpoint_Shift
        '
        Me.NumericUpDown_Setpoint_Shift.Location = New System.Drawing.Point(30, 105)
        Me.NumericUpDown_Setpoint_Shift.Name = "NumericUpDown_Setpoint_Shift"
        Me.NumericUpDown_Setpoint_Shift.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown_Setpoint_Shift.TabIndex = 1
        '
        'NumericUpDown_Basesetpoint
        '
        Me.NumericUpDown_Basesetpoint.Location = New System.Drawing.Point(30, 45)
        Me.NumericUpDown_Basesetpoint.Name = "NumericUpDown_Basesetpoint"
        Me.NumericUpDown_Basesetpoint.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown_Basesetpoint.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 243)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(792, 422)
        Me.TabControl1.TabIndex = 0
        '
        'Label_FirmwareVersion
        '
        Me.Label_FirmwareVersion.AutoSize = True
        Me.Label_FirmwareVersion.Location = New System.Drawing.Point(135, 111)
        Me.Label_FirmwareVersion.Name = "Label_FirmwareVersion"
        Me.Label_FirmwareVersion.Size = New System.Drawing.Size(45, 13)
        Me.Label_FirmwareVersion.TabIndex = 18
        Me.Label_FirmwareVersion.Text = "Label32"
        '
        'Label_EnOceanID
        '
        Me.Label_EnOceanID.AutoSize = True
        Me.Label_EnOceanID.Location = New System.Drawing.Point(135, 71)
        Me.Label_EnOceanID.Name = "Label_EnOceanID"
        Me.Label_EnOceanID.Size = New System.Drawing.Size(45, 13)
        Me.Label_EnOceanID.TabIndex = 19
        Me.Label_EnOceanID.Text = "Label33"
        '
        'Label_Frequenz
        '
        Me.Label_Frequenz.AutoSize = True
        Me.Label_Frequenz.Location = New System.Drawing.Point(135, 91)
        Me.Label_Frequenz.Name = "Label_Frequenz"
        Me.Label_Frequenz.Size = New System.Drawing.Size(45, 13)
        Me.Label_Frequenz.TabIndex = 20
        Me.Label_Frequenz.Text = "Label34"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(216, 678)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 50)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Default Settings"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(316, 678)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 50)
        Me.Button3.TabIndex = 23
        Me.Button3.Text = "Factory Reset"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(16, 678)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(87, 50)
        Me.Button4.TabIndex = 24
        Me.Button4.Text = "Read Parameters"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(416, 678)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(87, 50)
        Me.Button5.TabIndex = 25
        Me.Button5.Text = "Activate Shipping Mode"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(116, 678)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(87, 50)
        Me.Button6.TabIndex = 26
        Me.Button6.Text = "Write Parameters"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 746)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(816, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 32
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(60, 17)
        Me.ToolStripStatusLabel1.Text = " ComPort:"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(62, 17)
        Me.ToolStripStatusLabel2.Text = "Not found"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel7.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(663, 17)
        Me.ToolStripStatusLabel7.Spring = True
        Me.ToolStripStatusLabel7.Text = "device status"
        Me.ToolStripStatusLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel3.Image = My.Resources.Resources.Grafik3
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(16, 17)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.GerätetypToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(816, 24)
        Me.MenuStrip1.TabIndex = 34
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem, Me.ToolStripSeparator2, Me.DruckenToolStripMenuItem, Me.ParameterDruckenToolStripMenuItem, Me.ToolStripSeparator1, Me.BeendenToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItem1.Text = "File"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ÖffnenToolStripMenuItem.Text = "Load Parameters"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.SpeichernToolStripMenuItem.Text = "Save Parameters"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.DruckenToolStripMenuItem.Text = "File Print"
        '
        'ParameterDruckenToolStripMenuItem
        '
        Me.ParameterDruckenToolStripMenuItem.Name = "ParameterDruckenToolStripMenuItem"
        Me.ParameterDruckenToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ParameterDruckenToolStripMenuItem.Text = "Parameters Print"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.BeendenToolStripMenuItem.Text = "Exit"
        '
        'GerätetypToolStripMenuItem
        '
        Me.GerätetypToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OhneFeuchtemessungToolStripMenuItem, Me.MitFeuchtemessungToolStripMenuItem, Me.OEMGeräteToolStripMenuItem})
        Me.GerätetypToolStripMenuItem.Name = "GerätetypToolStripMenuItem"
        Me.GerätetypToolStripMenuItem.Size = New System.Drawing.Size(83, 20)
        Me.GerätetypToolStripMenuItem.Text = "Device Type"
        '
        'OhneFeuchtemessungToolStripMenuItem
        '
        Me.OhneFeuchtemessungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SR06LCD2TToolStripMenuItem, Me.SR06LCD2TToolStripMenuItem1, Me.SR06LCD4TTyp1ToolStripMenuItem, Me.SR06LCD4TTyp2ToolStripMenuItem, Me.SR06LCD4TTyp3ToolStripMenuItem})
        Me.OhneFeuchtemessungToolStripMenuItem.Name = "OhneFeuchtemessungToolStripMenuItem"
        Me.OhneFeuchtemessungToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.OhneFeuchtemessungToolStripMenuItem.Text = "Without humidity measurement"
        '
        'SR06LCD2TToolStripMenuItem
        '
        Me.SR06LCD2TToolStripMenuItem.Name = "SR06LCD2TToolStripMenuItem"
        Me.SR06LCD2TToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SR06LCD2TToolStripMenuItem.Text = "SR06 LCD 2T"
        '
        'SR06LCD2TToolStripMenuItem1
        '
        Me.SR06LCD2TToolStripMenuItem1.Name = "SR06LCD2TToolStripMenuItem1"
        Me.SR06LCD2TToolStripMenuItem1.Size = New System.Drawing.Size(169, 22)
        Me.SR06LCD2TToolStripMenuItem1.Text = "SR06 LCD 2T+"
        '
        'SR06LCD4TTyp1ToolStripMenuItem
        '
        Me.SR06LCD4TTyp1ToolStripMenuItem.Name = "SR06LCD4TTyp1ToolStripMenuItem"
        Me.SR06LCD4TTyp1ToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SR06LCD4TTyp1ToolStripMenuItem.Text = "SR06 LCD 4T Typ1"
        '
        'SR06LCD4TTyp2ToolStripMenuItem
        '
        Me.SR06LCD4TTyp2ToolStripMenuItem.Name = "SR06LCD4TTyp2ToolStripMenuItem"
        Me.SR06LCD4TTyp2ToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SR06LCD4TTyp2ToolStripMenuItem.Text = "SR06 LCD 4T Typ2"
        '
        'SR06LCD4TTyp3ToolStripMenuItem
        '
        Me.SR06LCD4TTyp3ToolStripMenuItem.Name = "SR06LCD4TTyp3ToolStripMenuItem"
        Me.SR06LCD4TTyp3ToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SR06LCD4TTyp3ToolStripMenuItem.Text = "SR06 LCD 4T Typ3"
        '
        'MitFeuchtemessungToolStripMenuItem
        '
        Me.MitFeuchtemessungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SR06LCDRH2TToolStripMenuItem, Me.SR06LCDRH2TToolStripMenuItem1, Me.SR06LCDRH4TTyp1ToolStripMenuItem, Me.SR06LCDRH4TTyp2ToolStripMenuItem, Me.SR06LCDRH4TTyp3ToolStripMenuItem})
        Me.MitFeuchtemessungToolStripMenuItem.Name = "MitFeuchtemessungToolStripMenuItem"
        Me.MitFeuchtemessungToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.MitFeuchtemessungToolStripMenuItem.Text = "With humidity measurement"
        '
        'SR06LCDRH2TToolStripMenuItem
        '
        Me.SR06LCDRH2TToolStripMenuItem.Name = "SR06LCDRH2TToolStripMenuItem"
        Me.SR06LCDRH2TToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SR06LCDRH2TToolStripMenuItem.Text = "SR06 LCD rH 2T"
        '
        'SR06LCDRH2TToolStripMenuItem1
        '
        Me.SR06LCDRH2TToolStripMenuItem1.Name = "SR06LCDRH2TToolStripMenuItem1"
        Me.SR06LCDRH2TToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.SR06LCDRH2TToolStripMenuItem1.Text = "SR06 LCD rH 2T+"
        '
        'SR06LCDRH4TTyp1ToolStripMenuItem
        '
        Me.SR06LCDRH4TTyp1ToolStripMenuItem.Name = "SR06LCDRH4TTyp1ToolStripMenuItem"
        Me.SR06LCDRH4TTyp1ToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SR06LCDRH4TTyp1ToolStripMenuItem.Text = "SR06 LCD rH 4T Typ1"
        '
        'SR06LCDRH4TTyp2ToolStripMenuItem
        '
        Me.SR06LCDRH4TTyp2ToolStripMenuItem.Name = "SR06LCDRH4TTyp2ToolStripMenuItem"
        Me.SR06LCDRH4TTyp2ToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SR06LCDRH4TTyp2ToolStripMenuItem.Text = "SR06 LCD rH 4T Typ2"
        '
        'SR06LCDRH4TTyp3ToolStripMenuItem
        '
        Me.SR06LCDRH4TTyp3ToolStripMenuItem.Name = "SR06LCDRH4TTyp3ToolStripMenuItem"
        Me.SR06LCDRH4TTyp3ToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SR06LCDRH4TTyp3ToolStripMenuItem.Text = "SR06 LCD rH 4T Typ3"
        '
        'OEMGeräteToolStripMenuItem
        '
        Me.OEMGeräteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SR06LCD4TTypZenlelinToolStripMenuItem, Me.SR06LCDRH4TTypZenlelinToolStripMenuItem})
        Me.OEMGeräteToolStripMenuItem.Name = "OEMGeräteToolStripMenuItem"
        Me.OEMGeräteToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.OEMGeräteToolStripMenuItem.Text = "OEM Devices"
        '
        'SR06LCD4TTypZenlelinToolStripMenuItem
        '
        Me.SR06LCD4TTypZenlelinToolStripMenuItem.Name = "SR06LCD4TTypZenlelinToolStripMenuItem"
        Me.SR06LCD4TTypZenlelinToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.SR06LCD4TTypZenlelinToolStripMenuItem.Text = "SR06 LCD 4T Typ Zenlelin"
        '
        'SR06LCDRH4TTypZenlelinToolStripMenuItem
        '
        Me.SR06LCDRH4TTypZenlelinToolStripMenuItem.Name = "SR06LCDRH4TTypZenlelinToolStripMenuItem"
        Me.SR06LCDRH4TTypZenlelinToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.SR06LCDRH4TTypZenlelinToolStripMenuItem.Text = "SR06 LCD rH 4T Typ Zenlelin"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HilfeToolStripMenuItem.Text = "Help"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(134, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 15)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Not selected"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(108, 17)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(86, 20)
        Me.NumericUpDown1.TabIndex = 42
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(38, 190)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(156, 25)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Factory Mode"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(11, 51)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(102, 17)
        Me.RadioButton1.TabIndex = 44
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "calibration value"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(11, 74)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton2.TabIndex = 45
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "offset"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox2.Location = New System.Drawing.Point(600, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 107)
        Me.GroupBox2.TabIndex = 46
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Factory Settings"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 13)
        Me.Label31.TabIndex = 47
        Me.Label31.Text = "Label31"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(107, 46)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(87, 50)
        Me.Button7.TabIndex = 46
        Me.Button7.Text = "write calibration value"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(135, 151)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 13)
        Me.Label32.TabIndex = 49
        Me.Label32.Text = "Label32"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(40, 151)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(84, 20)
        Me.Label33.TabIndex = 48
        Me.Label33.Text = "Shipping Mode:"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(355, 107)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 20)
        Me.TextBox5.TabIndex = 13
        Me.TextBox5.Visible = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Scheduler
        '
        Me.Scheduler.Interval = 333
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 133
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'TimerNoCOM
        '
        Me.TimerNoCOM.Interval = 250
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(712, 749)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(92, 18)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 54
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(619, 678)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(87, 50)
        Me.Button8.TabIndex = 55
        Me.Button8.Text = "Find COM Port"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.CreatePrompt = True
        Me.SaveFileDialog1.InitialDirectory = "C:\Program Files (x86)\Dornevia\SR06LCD\Projects\"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowPrintToFile = False
        Me.PrintDialog1.UseEXDialog = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'EEP_Label
        '
        Me.EEP_Label.AutoSize = True
        Me.EEP_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EEP_Label.Location = New System.Drawing.Point(362, 219)
        Me.EEP_Label.Name = "EEP_Label"
        Me.EEP_Label.Size = New System.Drawing.Size(0, 16)
        Me.EEP_Label.TabIndex = 57
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(374, 42)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(83, 45)
        Me.PictureBox4.TabIndex = 56
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.SR06_LEER
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(326, 33)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(178, 178)
        Me.PictureBox3.TabIndex = 29
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(572, 43)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(251, 77)
        Me.PictureBox2.TabIndex = 28
        Me.PictureBox2.TabStop = False
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(816, 768)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.EEP_Label)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label_Frequenz)
        Me.Controls.Add(Me.Label_EnOceanID)
        Me.Controls.Add(Me.Label_FirmwareVersion)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SR06-LCD Configurationsoftware"
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Hysterese_Humi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Hysterese_Temp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_HeartBeat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_WakeUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown_DSP_Delay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.NumericUpDown_Setpoint_Shift, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Basesetpoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
