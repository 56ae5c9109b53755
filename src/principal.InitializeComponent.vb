Partial Class principal
    Inherits System.Windows.Forms.Form
    
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(principal))
        Me.Picture_logo = New System.Windows.Forms.PictureBox()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.programmation = New System.Windows.Forms.Button()
        Me.Label_infos = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton5_0 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Picture4 = New System.Windows.Forms.PictureBox()
        Me.Picture3 = New System.Windows.Forms.PictureBox()
        Me.RadioButton1_0 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1_1 = New System.Windows.Forms.RadioButton()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2_1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2_3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2_5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2_4 = New System.Windows.Forms.RadioButton()
        Me.Button_RAZ_INC = New System.Windows.Forms.Button()
        Me.RadioButton2_2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2_0 = New System.Windows.Forms.RadioButton()
        Me.Picture5 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Picture7 = New System.Windows.Forms.PictureBox()
        Me.RadioButton4_1 = New System.Windows.Forms.RadioButton()
        Me.Picture6 = New System.Windows.Forms.PictureBox()
        Me.RadioButton4_0 = New System.Windows.Forms.RadioButton()
        Me.Button_RAZ_ABS = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3_1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3_0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Picture_connexion_encoder = New System.Windows.Forms.PictureBox()
        Me.Picture_connexion_usb = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.menu_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_1_sub_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_1_sub_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_1_sub_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_sub_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_sub_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.sub_menu_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lecture = New System.Windows.Forms.Button()
        Me.Button_led = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox0 = New System.Windows.Forms.PictureBox()
        Me.Text2 = New System.Windows.Forms.TextBox()
        CType(Me.Picture_logo, System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.GroupBox2.SuspendLayout
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.GroupBox3.SuspendLayout
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage2.SuspendLayout
        Me.GroupBox7.SuspendLayout
        CType(Me.Picture7, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Picture6, System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox6.SuspendLayout
        Me.GroupBox5.SuspendLayout
        Me.Panel3.SuspendLayout
        CType(Me.Picture_connexion_encoder, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Picture_connexion_usb, System.ComponentModel.ISupportInitialize).BeginInit
        Me.MainMenu1.SuspendLayout
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox0, System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'Picture_logo
        '
        Me.Picture_logo.BackColor = System.Drawing.Color.White
        Me.Picture_logo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture_logo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture_logo.Image = CType(resources.GetObject("Picture_logo.Image"),System.Drawing.Image)
        Me.Picture_logo.Location = New System.Drawing.Point(524, 24)
        Me.Picture_logo.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture_logo.Name = "Picture_logo"
        Me.Picture_logo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture_logo.Size = New System.Drawing.Size(252, 44)
        Me.Picture_logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_logo.TabIndex = 0
        Me.Picture_logo.TabStop = false
        '
        'programmation
        '
        Me.programmation.BackColor = System.Drawing.Color.WhiteSmoke
        Me.programmation.Cursor = System.Windows.Forms.Cursors.Default
        Me.programmation.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.programmation.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.programmation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.programmation.Location = New System.Drawing.Point(526, 343)
        Me.programmation.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.programmation.Name = "programmation"
        Me.programmation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.programmation.Size = New System.Drawing.Size(248, 49)
        Me.programmation.TabIndex = 30
        Me.programmation.Text = "Program Encoder"
        Me.programmation.UseVisualStyleBackColor = false
        '
        'Label_infos
        '
        Me.Label_infos.BackColor = System.Drawing.Color.White
        Me.Label_infos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_infos.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_infos.Font = New System.Drawing.Font("Consolas", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label_infos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_infos.Location = New System.Drawing.Point(20, 302)
        Me.Label_infos.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label_infos.Name = "Label_infos"
        Me.Label_infos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_infos.Size = New System.Drawing.Size(753, 33)
        Me.Label_infos.TabIndex = 31
        Me.Label_infos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TabControl1.HotTrack = true
        Me.TabControl1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TabControl1.Location = New System.Drawing.Point(19, 403)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(25, 0)
        Me.TabControl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(757, 382)
        Me.TabControl1.TabIndex = 37
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.ForeColor = System.Drawing.SystemColors.Control
        Me.TabPage1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage1.Size = New System.Drawing.Size(749, 351)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "INCREMENTAL"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.RadioButton5_0)
        Me.GroupBox4.Controls.Add(Me.RadioButton5_1)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(312, 14)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox4.Size = New System.Drawing.Size(77, 145)
        Me.GroupBox4.TabIndex = 45
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "OUTPUT"
        '
        'RadioButton5_0
        '
        Me.RadioButton5_0.AutoSize = true
        Me.RadioButton5_0.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadioButton5_0.Location = New System.Drawing.Point(14, 98)
        Me.RadioButton5_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton5_0.Name = "RadioButton5_0"
        Me.RadioButton5_0.Size = New System.Drawing.Size(48, 24)
        Me.RadioButton5_0.TabIndex = 26
        Me.RadioButton5_0.Text = "TTL"
        Me.RadioButton5_0.UseVisualStyleBackColor = true
        '
        'RadioButton5_1
        '
        Me.RadioButton5_1.AutoSize = true
        Me.RadioButton5_1.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadioButton5_1.Location = New System.Drawing.Point(14, 40)
        Me.RadioButton5_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton5_1.Name = "RadioButton5_1"
        Me.RadioButton5_1.Size = New System.Drawing.Size(50, 24)
        Me.RadioButton5_1.TabIndex = 25
        Me.RadioButton5_1.Text = "HTL"
        Me.RadioButton5_1.UseVisualStyleBackColor = true
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.PictureBox9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Picture4)
        Me.GroupBox2.Controls.Add(Me.Picture3)
        Me.GroupBox2.Controls.Add(Me.RadioButton1_0)
        Me.GroupBox2.Controls.Add(Me.RadioButton1_1)
        Me.GroupBox2.Controls.Add(Me.Picture2)
        Me.GroupBox2.Controls.Add(Me.Picture1)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(14, 178)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(375, 155)
        Me.GroupBox2.TabIndex = 44
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "PHASE ADVANCE"
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"),System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(16, 131)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(55, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.TabIndex = 27
        Me.PictureBox9.TabStop = false
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(76, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(262, 20)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Shaft CW Rotation viewed from flange side"
        '
        'Picture4
        '
        Me.Picture4.BackColor = System.Drawing.Color.White
        Me.Picture4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture4.Image = CType(resources.GetObject("Picture4.Image"),System.Drawing.Image)
        Me.Picture4.Location = New System.Drawing.Point(214, 30)
        Me.Picture4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture4.Name = "Picture4"
        Me.Picture4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture4.Size = New System.Drawing.Size(110, 40)
        Me.Picture4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture4.TabIndex = 25
        Me.Picture4.TabStop = false
        '
        'Picture3
        '
        Me.Picture3.BackColor = System.Drawing.Color.White
        Me.Picture3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture3.Image = CType(resources.GetObject("Picture3.Image"),System.Drawing.Image)
        Me.Picture3.Location = New System.Drawing.Point(214, 80)
        Me.Picture3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3.Size = New System.Drawing.Size(110, 40)
        Me.Picture3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture3.TabIndex = 24
        Me.Picture3.TabStop = false
        '
        'RadioButton1_0
        '
        Me.RadioButton1_0.AutoSize = true
        Me.RadioButton1_0.Location = New System.Drawing.Point(29, 44)
        Me.RadioButton1_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton1_0.Name = "RadioButton1_0"
        Me.RadioButton1_0.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton1_0.TabIndex = 23
        Me.RadioButton1_0.UseVisualStyleBackColor = true
        '
        'RadioButton1_1
        '
        Me.RadioButton1_1.AutoSize = true
        Me.RadioButton1_1.Location = New System.Drawing.Point(29, 93)
        Me.RadioButton1_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton1_1.Name = "RadioButton1_1"
        Me.RadioButton1_1.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton1_1.TabIndex = 22
        Me.RadioButton1_1.UseVisualStyleBackColor = true
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.Color.White
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"),System.Drawing.Image)
        Me.Picture2.Location = New System.Drawing.Point(50, 80)
        Me.Picture2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(110, 40)
        Me.Picture2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture2.TabIndex = 17
        Me.Picture2.TabStop = false
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.White
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"),System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(50, 30)
        Me.Picture1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(110, 40)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture1.TabIndex = 14
        Me.Picture1.TabStop = false
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(14, 14)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(250, 145)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "RESOLUTION"
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Consolas", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ComboBox1.FormattingEnabled = true
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99", "100", "101", "102", "103", "104", "105", "106", "107", "108", "109", "110", "111", "112", "113", "114", "115", "116", "117", "118", "119", "120", "121", "122", "123", "124", "125", "126", "127", "128", "129", "130", "131", "132", "133", "134", "135", "136", "137", "138", "139", "140", "141", "142", "143", "144", "145", "146", "147", "148", "149", "150", "151", "152", "153", "154", "155", "156", "157", "158", "159", "160", "161", "162", "163", "164", "165", "166", "167", "168", "169", "170", "171", "172", "173", "174", "175", "176", "177", "178", "179", "180", "181", "182", "183", "184", "185", "186", "187", "188", "189", "190", "191", "192", "193", "194", "195", "196", "197", "198", "199", "200"})
        Me.ComboBox1.Location = New System.Drawing.Point(77, 22)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(69, 32)
        Me.ComboBox1.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Consolas", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(7, 25)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(64, 24)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "x"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(94,Byte),Integer), CType(CType(209,Byte),Integer))
        Me.Panel2.Controls.Add(Me.Text2)
        Me.Panel2.Location = New System.Drawing.Point(164, 64)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(60, 47)
        Me.Panel2.TabIndex = 14
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(94,Byte),Integer), CType(CType(209,Byte),Integer))
        Me.Panel1.Controls.Add(Me.Text1)
        Me.Panel1.Location = New System.Drawing.Point(14, 64)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(132, 47)
        Me.Panel1.TabIndex = 13
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = true
        Me.Text1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217,Byte),Integer), CType(CType(231,Byte),Integer), CType(CType(248,Byte),Integer))
        Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("Consolas", 24!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(1, 1)
        Me.Text1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Text1.MaxLength = 6
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(130, 45)
        Me.Text1.TabIndex = 13
        Me.Text1.Text = "-----"
        Me.Text1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(152, 116)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(86, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "UVW:1..16"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(28, 116)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(104, 17)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "1..10000"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.RadioButton2_1)
        Me.GroupBox3.Controls.Add(Me.RadioButton2_3)
        Me.GroupBox3.Controls.Add(Me.RadioButton2_5)
        Me.GroupBox3.Controls.Add(Me.RadioButton2_4)
        Me.GroupBox3.Controls.Add(Me.Button_RAZ_INC)
        Me.GroupBox3.Controls.Add(Me.RadioButton2_2)
        Me.GroupBox3.Controls.Add(Me.RadioButton2_0)
        Me.GroupBox3.Controls.Add(Me.Picture5)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(430, 14)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(301, 319)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Z PULSE"
        '
        'RadioButton2_1
        '
        Me.RadioButton2_1.AutoSize = true
        Me.RadioButton2_1.Location = New System.Drawing.Point(29, 57)
        Me.RadioButton2_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton2_1.Name = "RadioButton2_1"
        Me.RadioButton2_1.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton2_1.TabIndex = 25
        Me.RadioButton2_1.UseVisualStyleBackColor = true
        '
        'RadioButton2_3
        '
        Me.RadioButton2_3.AutoSize = true
        Me.RadioButton2_3.Location = New System.Drawing.Point(29, 101)
        Me.RadioButton2_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton2_3.Name = "RadioButton2_3"
        Me.RadioButton2_3.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton2_3.TabIndex = 23
        Me.RadioButton2_3.UseVisualStyleBackColor = true
        '
        'RadioButton2_5
        '
        Me.RadioButton2_5.AutoSize = true
        Me.RadioButton2_5.Location = New System.Drawing.Point(29, 147)
        Me.RadioButton2_5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton2_5.Name = "RadioButton2_5"
        Me.RadioButton2_5.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton2_5.TabIndex = 22
        Me.RadioButton2_5.UseVisualStyleBackColor = true
        '
        'RadioButton2_4
        '
        Me.RadioButton2_4.AutoSize = true
        Me.RadioButton2_4.Location = New System.Drawing.Point(29, 125)
        Me.RadioButton2_4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton2_4.Name = "RadioButton2_4"
        Me.RadioButton2_4.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton2_4.TabIndex = 21
        Me.RadioButton2_4.UseVisualStyleBackColor = true
        '
        'Button_RAZ_INC
        '
        Me.Button_RAZ_INC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button_RAZ_INC.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button_RAZ_INC.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_RAZ_INC.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Button_RAZ_INC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button_RAZ_INC.Location = New System.Drawing.Point(106, 254)
        Me.Button_RAZ_INC.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button_RAZ_INC.Name = "Button_RAZ_INC"
        Me.Button_RAZ_INC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button_RAZ_INC.Size = New System.Drawing.Size(90, 50)
        Me.Button_RAZ_INC.TabIndex = 20
        Me.Button_RAZ_INC.Text = "SET Z location"
        Me.Button_RAZ_INC.UseVisualStyleBackColor = false
        '
        'RadioButton2_2
        '
        Me.RadioButton2_2.AutoSize = true
        Me.RadioButton2_2.Location = New System.Drawing.Point(29, 80)
        Me.RadioButton2_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton2_2.Name = "RadioButton2_2"
        Me.RadioButton2_2.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton2_2.TabIndex = 14
        Me.RadioButton2_2.UseVisualStyleBackColor = true
        '
        'RadioButton2_0
        '
        Me.RadioButton2_0.AutoSize = true
        Me.RadioButton2_0.Location = New System.Drawing.Point(29, 35)
        Me.RadioButton2_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton2_0.Name = "RadioButton2_0"
        Me.RadioButton2_0.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton2_0.TabIndex = 13
        Me.RadioButton2_0.UseVisualStyleBackColor = true
        '
        'Picture5
        '
        Me.Picture5.BackColor = System.Drawing.Color.White
        Me.Picture5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture5.Image = CType(resources.GetObject("Picture5.Image"),System.Drawing.Image)
        Me.Picture5.Location = New System.Drawing.Point(49, 29)
        Me.Picture5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture5.Name = "Picture5"
        Me.Picture5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture5.Size = New System.Drawing.Size(210, 204)
        Me.Picture5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture5.TabIndex = 12
        Me.Picture5.TabStop = false
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.CausesValidation = false
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage2.Size = New System.Drawing.Size(749, 351)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ABSOLUTE SSI"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.White
        Me.GroupBox7.Controls.Add(Me.Picture7)
        Me.GroupBox7.Controls.Add(Me.RadioButton4_1)
        Me.GroupBox7.Controls.Add(Me.Picture6)
        Me.GroupBox7.Controls.Add(Me.RadioButton4_0)
        Me.GroupBox7.Controls.Add(Me.Button_RAZ_ABS)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox7.Location = New System.Drawing.Point(14, 163)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox7.Size = New System.Drawing.Size(716, 170)
        Me.GroupBox7.TabIndex = 40
        Me.GroupBox7.TabStop = false
        Me.GroupBox7.Text = "COUNT DIRECTION with shaft CW rotation viewed from flange side"
        '
        'Picture7
        '
        Me.Picture7.BackColor = System.Drawing.Color.White
        Me.Picture7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture7.Image = CType(resources.GetObject("Picture7.Image"),System.Drawing.Image)
        Me.Picture7.Location = New System.Drawing.Point(130, 98)
        Me.Picture7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture7.Name = "Picture7"
        Me.Picture7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture7.Size = New System.Drawing.Size(110, 40)
        Me.Picture7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture7.TabIndex = 27
        Me.Picture7.TabStop = false
        '
        'RadioButton4_1
        '
        Me.RadioButton4_1.AutoSize = true
        Me.RadioButton4_1.Location = New System.Drawing.Point(23, 105)
        Me.RadioButton4_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton4_1.Name = "RadioButton4_1"
        Me.RadioButton4_1.Size = New System.Drawing.Size(78, 24)
        Me.RadioButton4_1.TabIndex = 25
        Me.RadioButton4_1.Text = "Increase"
        Me.RadioButton4_1.UseVisualStyleBackColor = true
        '
        'Picture6
        '
        Me.Picture6.BackColor = System.Drawing.Color.White
        Me.Picture6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture6.Image = CType(resources.GetObject("Picture6.Image"),System.Drawing.Image)
        Me.Picture6.Location = New System.Drawing.Point(130, 38)
        Me.Picture6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture6.Name = "Picture6"
        Me.Picture6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture6.Size = New System.Drawing.Size(110, 40)
        Me.Picture6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture6.TabIndex = 26
        Me.Picture6.TabStop = false
        '
        'RadioButton4_0
        '
        Me.RadioButton4_0.AutoSize = true
        Me.RadioButton4_0.Location = New System.Drawing.Point(23, 48)
        Me.RadioButton4_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton4_0.Name = "RadioButton4_0"
        Me.RadioButton4_0.Size = New System.Drawing.Size(85, 24)
        Me.RadioButton4_0.TabIndex = 24
        Me.RadioButton4_0.Text = "Decrease"
        Me.RadioButton4_0.UseVisualStyleBackColor = true
        '
        'Button_RAZ_ABS
        '
        Me.Button_RAZ_ABS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button_RAZ_ABS.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button_RAZ_ABS.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_RAZ_ABS.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Button_RAZ_ABS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button_RAZ_ABS.Location = New System.Drawing.Point(517, 65)
        Me.Button_RAZ_ABS.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button_RAZ_ABS.Name = "Button_RAZ_ABS"
        Me.Button_RAZ_ABS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button_RAZ_ABS.Size = New System.Drawing.Size(90, 50)
        Me.Button_RAZ_ABS.TabIndex = 19
        Me.Button_RAZ_ABS.Text = "RESET code"
        Me.Button_RAZ_ABS.UseVisualStyleBackColor = false
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.White
        Me.GroupBox6.Controls.Add(Me.RadioButton3_1)
        Me.GroupBox6.Controls.Add(Me.RadioButton3_0)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(312, 14)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox6.Size = New System.Drawing.Size(418, 130)
        Me.GroupBox6.TabIndex = 39
        Me.GroupBox6.TabStop = false
        Me.GroupBox6.Text = "CODE TYPE"
        '
        'RadioButton3_1
        '
        Me.RadioButton3_1.AutoSize = true
        Me.RadioButton3_1.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadioButton3_1.Location = New System.Drawing.Point(22, 84)
        Me.RadioButton3_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton3_1.Name = "RadioButton3_1"
        Me.RadioButton3_1.Size = New System.Drawing.Size(116, 24)
        Me.RadioButton3_1.TabIndex = 25
        Me.RadioButton3_1.Text = "BINARY CODE"
        Me.RadioButton3_1.UseVisualStyleBackColor = true
        '
        'RadioButton3_0
        '
        Me.RadioButton3_0.AutoSize = true
        Me.RadioButton3_0.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadioButton3_0.Location = New System.Drawing.Point(22, 35)
        Me.RadioButton3_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RadioButton3_0.Name = "RadioButton3_0"
        Me.RadioButton3_0.Size = New System.Drawing.Size(105, 24)
        Me.RadioButton3_0.TabIndex = 24
        Me.RadioButton3_0.Text = "GRAY CODE"
        Me.RadioButton3_0.UseVisualStyleBackColor = true
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.Panel3)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox5.Location = New System.Drawing.Point(14, 14)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox5.Size = New System.Drawing.Size(250, 130)
        Me.GroupBox5.TabIndex = 34
        Me.GroupBox5.TabStop = false
        Me.GroupBox5.Text = "RESOLUTION in BITS"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(94,Byte),Integer), CType(CType(209,Byte),Integer))
        Me.Panel3.Controls.Add(Me.Text3)
        Me.Panel3.Location = New System.Drawing.Point(102, 35)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(54, 47)
        Me.Panel3.TabIndex = 14
        '
        'Text3
        '
        Me.Text3.AcceptsReturn = true
        Me.Text3.BackColor = System.Drawing.Color.FromArgb(CType(CType(217,Byte),Integer), CType(CType(231,Byte),Integer), CType(CType(248,Byte),Integer))
        Me.Text3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text3.Font = New System.Drawing.Font("Consolas", 24!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text3.Location = New System.Drawing.Point(1, 1)
        Me.Text3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Text3.MaxLength = 2
        Me.Text3.Name = "Text3"
        Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text3.Size = New System.Drawing.Size(52, 45)
        Me.Text3.TabIndex = 13
        Me.Text3.Text = "--"
        Me.Text3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(78, 87)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "5..16"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Picture_connexion_encoder
        '
        Me.Picture_connexion_encoder.Image = CType(resources.GetObject("Picture_connexion_encoder.Image"),System.Drawing.Image)
        Me.Picture_connexion_encoder.Location = New System.Drawing.Point(530, 199)
        Me.Picture_connexion_encoder.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture_connexion_encoder.Name = "Picture_connexion_encoder"
        Me.Picture_connexion_encoder.Size = New System.Drawing.Size(40, 40)
        Me.Picture_connexion_encoder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_connexion_encoder.TabIndex = 39
        Me.Picture_connexion_encoder.TabStop = false
        '
        'Picture_connexion_usb
        '
        Me.Picture_connexion_usb.Image = CType(resources.GetObject("Picture_connexion_usb.Image"),System.Drawing.Image)
        Me.Picture_connexion_usb.Location = New System.Drawing.Point(214, 199)
        Me.Picture_connexion_usb.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture_connexion_usb.Name = "Picture_connexion_usb"
        Me.Picture_connexion_usb.Size = New System.Drawing.Size(40, 40)
        Me.Picture_connexion_usb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_connexion_usb.TabIndex = 46
        Me.Picture_connexion_usb.TabStop = false
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(222, 136)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "USB"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(527, 136)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Encoder"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_1, Me.menu_2})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(794, 24)
        Me.MainMenu1.TabIndex = 51
        '
        'menu_1
        '
        Me.menu_1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_1_sub_0, Me.menu_1_sub_1, Me.menu_1_sub_2})
        Me.menu_1.Name = "menu_1"
        Me.menu_1.Size = New System.Drawing.Size(37, 20)
        Me.menu_1.Text = "File"
        '
        'menu_1_sub_0
        '
        Me.menu_1_sub_0.Name = "menu_1_sub_0"
        Me.menu_1_sub_0.Size = New System.Drawing.Size(123, 22)
        Me.menu_1_sub_0.Text = "Open..."
        '
        'menu_1_sub_1
        '
        Me.menu_1_sub_1.Name = "menu_1_sub_1"
        Me.menu_1_sub_1.Size = New System.Drawing.Size(123, 22)
        Me.menu_1_sub_1.Text = "Save As..."
        '
        'menu_1_sub_2
        '
        Me.menu_1_sub_2.Name = "menu_1_sub_2"
        Me.menu_1_sub_2.Size = New System.Drawing.Size(123, 22)
        Me.menu_1_sub_2.Text = "Exit"
        '
        'menu_2
        '
        Me.menu_2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_2_sub_0, Me.menu_2_sub_1})
        Me.menu_2.Name = "menu_2"
        Me.menu_2.Size = New System.Drawing.Size(44, 20)
        Me.menu_2.Text = "Help"
        '
        'menu_2_sub_0
        '
        Me.menu_2_sub_0.Name = "menu_2_sub_0"
        Me.menu_2_sub_0.Size = New System.Drawing.Size(127, 22)
        Me.menu_2_sub_0.Text = "View Help"
        '
        'menu_2_sub_1
        '
        Me.menu_2_sub_1.Name = "menu_2_sub_1"
        Me.menu_2_sub_1.Size = New System.Drawing.Size(127, 22)
        Me.menu_2_sub_1.Text = "About"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(346, 362)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(106, 20)
        Me.TextBox1.TabIndex = 52
        Me.TextBox1.Visible = false
        '
        'sub_menu_2
        '
        Me.sub_menu_2.Name = "sub_menu_2"
        Me.sub_menu_2.Size = New System.Drawing.Size(183, 22)
        Me.sub_menu_2.Text = "Quit"
        '
        'lecture
        '
        Me.lecture.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lecture.Cursor = System.Windows.Forms.Cursors.Default
        Me.lecture.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.lecture.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lecture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lecture.Location = New System.Drawing.Point(18, 343)
        Me.lecture.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lecture.Name = "lecture"
        Me.lecture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lecture.Size = New System.Drawing.Size(248, 49)
        Me.lecture.TabIndex = 53
        Me.lecture.Text = "Read Encoder"
        Me.lecture.UseVisualStyleBackColor = false
        '
        'Button_led
        '
        Me.Button_led.Enabled = false
        Me.Button_led.Location = New System.Drawing.Point(530, 251)
        Me.Button_led.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button_led.Name = "Button_led"
        Me.Button_led.Size = New System.Drawing.Size(40, 12)
        Me.Button_led.TabIndex = 54
        Me.Button_led.UseVisualStyleBackColor = true
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.White
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"),System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(18, 791)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureBox5.Size = New System.Drawing.Size(756, 44)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 56
        Me.PictureBox5.TabStop = false
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Silver
        Me.Label7.Location = New System.Drawing.Point(8, 37)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(339, 31)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Programmable Encoder Series"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"),System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(597, 94)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(175, 175)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 59
        Me.PictureBox1.TabStop = false
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"),System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(597, 94)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(175, 175)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 61
        Me.PictureBox3.TabStop = false
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"),System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(310, 94)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(172, 169)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 62
        Me.PictureBox4.TabStop = false
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"),System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(23, 108)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(156, 131)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 63
        Me.PictureBox6.TabStop = false
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"),System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(208, 152)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(52, 41)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 64
        Me.PictureBox7.TabStop = false
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"),System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(526, 152)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(52, 41)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 65
        Me.PictureBox8.TabStop = false
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"),System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(597, 94)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(175, 175)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 60
        Me.PictureBox2.TabStop = false
        '
        'PictureBox0
        '
        Me.PictureBox0.Image = CType(resources.GetObject("PictureBox0.Image"),System.Drawing.Image)
        Me.PictureBox0.Location = New System.Drawing.Point(597, 94)
        Me.PictureBox0.Name = "PictureBox0"
        Me.PictureBox0.Size = New System.Drawing.Size(175, 175)
        Me.PictureBox0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox0.TabIndex = 66
        Me.PictureBox0.TabStop = false
        '
        'Text2
        '
        Me.Text2.AcceptsReturn = true
        Me.Text2.BackColor = System.Drawing.Color.FromArgb(CType(CType(217,Byte),Integer), CType(CType(231,Byte),Integer), CType(CType(248,Byte),Integer))
        Me.Text2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.Font = New System.Drawing.Font("Consolas", 24!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text2.Location = New System.Drawing.Point(1, 1)
        Me.Text2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Text2.MaxLength = 2
        Me.Text2.Name = "Text2"
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.Size = New System.Drawing.Size(58, 45)
        Me.Text2.TabIndex = 13
        Me.Text2.Text = "--"
        Me.Text2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(794, 847)
        Me.Controls.Add(Me.PictureBox0)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.Button_led)
        Me.Controls.Add(Me.lecture)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Picture_connexion_usb)
        Me.Controls.Add(Me.Picture_connexion_encoder)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.programmation)
        Me.Controls.Add(Me.Label_infos)
        Me.Controls.Add(Me.Picture_logo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ForeColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.KeyPreview = true
        Me.Location = New System.Drawing.Point(10, 52)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = false
        Me.Name = "principal"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        CType(Me.Picture_logo, System.ComponentModel.ISupportInitialize).EndInit
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPage2.ResumeLayout(false)
        Me.GroupBox7.ResumeLayout(false)
        Me.GroupBox7.PerformLayout
        CType(Me.Picture7, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Picture6, System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox6.ResumeLayout(false)
        Me.GroupBox6.PerformLayout
        Me.GroupBox5.ResumeLayout(false)
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        CType(Me.Picture_connexion_encoder, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Picture_connexion_usb, System.ComponentModel.ISupportInitialize).EndInit
        Me.MainMenu1.ResumeLayout(false)
        Me.MainMenu1.PerformLayout
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox0, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
End Class
