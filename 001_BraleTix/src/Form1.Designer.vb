Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.wpi_txtbox = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.isz_txtbox = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.isw_txtbox = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.isl_txtbox = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.isz = New System.Windows.Forms.NumericUpDown()
        Me.isw = New System.Windows.Forms.NumericUpDown()
        Me.isl = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.set_ten_btn = New System.Windows.Forms.Button()
        Me.nr_textbox = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.z_TextBox = New System.Windows.Forms.TextBox()
        Me.y_TextBox = New System.Windows.Forms.TextBox()
        Me.x_textbox = New System.Windows.Forms.TextBox()
        Me.tare_btn = New System.Windows.Forms.Button()
        Me.vol_label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.log_btn = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.vol_textbox = New System.Windows.Forms.TextBox()
        Me.vw_txtbox = New System.Windows.Forms.TextBox()
        Me.vw_lbl = New System.Windows.Forms.Label()
        Me.w_TextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.user_value7_txtbox = New System.Windows.Forms.TextBox()
        Me.user_Value7_lbl = New System.Windows.Forms.Label()
        Me.user_value6_txtbox = New System.Windows.Forms.TextBox()
        Me.user_value5_txtbox = New System.Windows.Forms.TextBox()
        Me.user_value4_txtbox = New System.Windows.Forms.TextBox()
        Me.user_Value6_lbl = New System.Windows.Forms.Label()
        Me.user_Value5_lbl = New System.Windows.Forms.Label()
        Me.user_Value4_lbl = New System.Windows.Forms.Label()
        Me.user_value3_txtbox = New System.Windows.Forms.TextBox()
        Me.user_value2_txtbox = New System.Windows.Forms.TextBox()
        Me.user_value1_txtbox = New System.Windows.Forms.TextBox()
        Me.user_Value3_lbl = New System.Windows.Forms.Label()
        Me.user_Value2_lbl = New System.Windows.Forms.Label()
        Me.user_Value1_lbl = New System.Windows.Forms.Label()
        Me.serial_data_TextBox = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PauseSerialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoCalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoCalibrateDimensionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdminLoginToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimWeiLoginToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ip_statuslable = New System.Windows.Forms.ToolStripStatusLabel()
        Me.port_statuslabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.com_StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.saved_tare_lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tare_StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.oemurlToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.kbdTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.bntStop = New System.Windows.Forms.Button()
        Me.bntStart = New System.Windows.Forms.Button()
        Me.bntSave = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.register_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.VideoSourcePlayer1 = New AForge.Controls.VideoSourcePlayer()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.WeightTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox3.SuspendLayout()
        CType(Me.isz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.isw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.isl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.wpi_txtbox)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.isz_txtbox)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.isw_txtbox)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.isl_txtbox)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.isz)
        Me.GroupBox3.Controls.Add(Me.isw)
        Me.GroupBox3.Controls.Add(Me.isl)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(533, 17)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(170, 249)
        Me.GroupBox3.TabIndex = 46
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Item stacking"
        '
        'wpi_txtbox
        '
        Me.wpi_txtbox.BackColor = System.Drawing.Color.White
        Me.wpi_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wpi_txtbox.Enabled = False
        Me.wpi_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wpi_txtbox.Location = New System.Drawing.Point(114, 218)
        Me.wpi_txtbox.Name = "wpi_txtbox"
        Me.wpi_txtbox.Size = New System.Drawing.Size(50, 22)
        Me.wpi_txtbox.TabIndex = 48
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 220)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(101, 16)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "Weight per item"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 183)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(98, 16)
        Me.Label17.TabIndex = 45
        Me.Label17.Text = "Height per item"
        '
        'isz_txtbox
        '
        Me.isz_txtbox.BackColor = System.Drawing.Color.White
        Me.isz_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.isz_txtbox.Enabled = False
        Me.isz_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isz_txtbox.Location = New System.Drawing.Point(115, 181)
        Me.isz_txtbox.Name = "isz_txtbox"
        Me.isz_txtbox.Size = New System.Drawing.Size(50, 22)
        Me.isz_txtbox.TabIndex = 44
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(131, 154)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 18)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "pcs"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 117)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 16)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Width per item"
        '
        'isw_txtbox
        '
        Me.isw_txtbox.BackColor = System.Drawing.Color.White
        Me.isw_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.isw_txtbox.Enabled = False
        Me.isw_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isw_txtbox.Location = New System.Drawing.Point(114, 115)
        Me.isw_txtbox.Name = "isw_txtbox"
        Me.isw_txtbox.Size = New System.Drawing.Size(50, 22)
        Me.isw_txtbox.TabIndex = 41
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(130, 89)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 18)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "pcs"
        '
        'isl_txtbox
        '
        Me.isl_txtbox.BackColor = System.Drawing.Color.White
        Me.isl_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.isl_txtbox.Enabled = False
        Me.isl_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isl_txtbox.Location = New System.Drawing.Point(115, 51)
        Me.isl_txtbox.Name = "isl_txtbox"
        Me.isl_txtbox.Size = New System.Drawing.Size(50, 22)
        Me.isl_txtbox.TabIndex = 39
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 16)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Length per item"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(131, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 18)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "pcs"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 154)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Height"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 16)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Width"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Length"
        '
        'isz
        '
        Me.isz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isz.Location = New System.Drawing.Point(64, 152)
        Me.isz.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.isz.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.isz.Name = "isz"
        Me.isz.Size = New System.Drawing.Size(49, 22)
        Me.isz.TabIndex = 2
        Me.isz.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'isw
        '
        Me.isw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isw.Location = New System.Drawing.Point(64, 87)
        Me.isw.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.isw.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.isw.Name = "isw"
        Me.isw.Size = New System.Drawing.Size(49, 22)
        Me.isw.TabIndex = 1
        Me.isw.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'isl
        '
        Me.isl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isl.Location = New System.Drawing.Point(64, 22)
        Me.isl.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.isl.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.isl.Name = "isl"
        Me.isl.Size = New System.Drawing.Size(49, 22)
        Me.isl.TabIndex = 0
        Me.isl.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.set_ten_btn)
        Me.GroupBox2.Controls.Add(Me.nr_textbox)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(533, 272)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(170, 90)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Item Counting"
        '
        'set_ten_btn
        '
        Me.set_ten_btn.BackColor = System.Drawing.Color.White
        Me.set_ten_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.set_ten_btn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.set_ten_btn.Location = New System.Drawing.Point(6, 19)
        Me.set_ten_btn.Name = "set_ten_btn"
        Me.set_ten_btn.Size = New System.Drawing.Size(157, 35)
        Me.set_ten_btn.TabIndex = 8
        Me.set_ten_btn.Text = "Set weight of 10pcs"
        Me.set_ten_btn.UseVisualStyleBackColor = False
        '
        'nr_textbox
        '
        Me.nr_textbox.Enabled = False
        Me.nr_textbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nr_textbox.Location = New System.Drawing.Point(72, 58)
        Me.nr_textbox.Name = "nr_textbox"
        Me.nr_textbox.Size = New System.Drawing.Size(91, 22)
        Me.nr_textbox.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "# of pcs"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.serial_data_TextBox, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 162.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(276, 455)
        Me.TableLayoutPanel1.TabIndex = 43
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.z_TextBox)
        Me.Panel1.Controls.Add(Me.y_TextBox)
        Me.Panel1.Controls.Add(Me.x_textbox)
        Me.Panel1.Controls.Add(Me.tare_btn)
        Me.Panel1.Controls.Add(Me.vol_label)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.log_btn)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.vol_textbox)
        Me.Panel1.Controls.Add(Me.vw_txtbox)
        Me.Panel1.Controls.Add(Me.vw_lbl)
        Me.Panel1.Controls.Add(Me.w_TextBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(272, 158)
        Me.Panel1.TabIndex = 14
        '
        'z_TextBox
        '
        Me.z_TextBox.BackColor = System.Drawing.Color.White
        Me.z_TextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.z_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.z_TextBox.Location = New System.Drawing.Point(73, 65)
        Me.z_TextBox.Name = "z_TextBox"
        Me.z_TextBox.Size = New System.Drawing.Size(46, 22)
        Me.z_TextBox.TabIndex = 41
        '
        'y_TextBox
        '
        Me.y_TextBox.BackColor = System.Drawing.Color.White
        Me.y_TextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.y_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.y_TextBox.Location = New System.Drawing.Point(73, 36)
        Me.y_TextBox.Name = "y_TextBox"
        Me.y_TextBox.Size = New System.Drawing.Size(46, 22)
        Me.y_TextBox.TabIndex = 40
        '
        'x_textbox
        '
        Me.x_textbox.BackColor = System.Drawing.Color.White
        Me.x_textbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.x_textbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.x_textbox.Location = New System.Drawing.Point(73, 7)
        Me.x_textbox.Name = "x_textbox"
        Me.x_textbox.Size = New System.Drawing.Size(46, 22)
        Me.x_textbox.TabIndex = 39
        '
        'tare_btn
        '
        Me.tare_btn.BackColor = System.Drawing.Color.IndianRed
        Me.tare_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tare_btn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tare_btn.Location = New System.Drawing.Point(128, 7)
        Me.tare_btn.Name = "tare_btn"
        Me.tare_btn.Size = New System.Drawing.Size(32, 85)
        Me.tare_btn.TabIndex = 38
        Me.tare_btn.Text = "TARE"
        Me.tare_btn.UseVisualStyleBackColor = False
        '
        'vol_label
        '
        Me.vol_label.AutoSize = True
        Me.vol_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vol_label.Location = New System.Drawing.Point(145, 98)
        Me.vol_label.Name = "vol_label"
        Me.vol_label.Size = New System.Drawing.Size(29, 18)
        Me.vol_label.TabIndex = 37
        Me.vol_label.Text = "m3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(119, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 20)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "="
        '
        'log_btn
        '
        Me.log_btn.BackColor = System.Drawing.Color.LightSteelBlue
        Me.log_btn.Enabled = False
        Me.log_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.log_btn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.log_btn.Location = New System.Drawing.Point(170, 7)
        Me.log_btn.Margin = New System.Windows.Forms.Padding(2)
        Me.log_btn.Name = "log_btn"
        Me.log_btn.Size = New System.Drawing.Size(92, 85)
        Me.log_btn.TabIndex = 19
        Me.log_btn.Text = "Register" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Enter)"
        Me.log_btn.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 16)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Volume"
        '
        'vol_textbox
        '
        Me.vol_textbox.BackColor = System.Drawing.Color.White
        Me.vol_textbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vol_textbox.Enabled = False
        Me.vol_textbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vol_textbox.Location = New System.Drawing.Point(73, 96)
        Me.vol_textbox.Name = "vol_textbox"
        Me.vol_textbox.Size = New System.Drawing.Size(65, 22)
        Me.vol_textbox.TabIndex = 33
        '
        'vw_txtbox
        '
        Me.vw_txtbox.BackColor = System.Drawing.Color.White
        Me.vw_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vw_txtbox.Enabled = False
        Me.vw_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vw_txtbox.Location = New System.Drawing.Point(139, 128)
        Me.vw_txtbox.Name = "vw_txtbox"
        Me.vw_txtbox.Size = New System.Drawing.Size(48, 22)
        Me.vw_txtbox.TabIndex = 30
        '
        'vw_lbl
        '
        Me.vw_lbl.AutoSize = True
        Me.vw_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vw_lbl.Location = New System.Drawing.Point(192, 131)
        Me.vw_lbl.Name = "vw_lbl"
        Me.vw_lbl.Size = New System.Drawing.Size(68, 15)
        Me.vw_lbl.TabIndex = 29
        Me.vw_lbl.Text = "Vol. Weight"
        '
        'w_TextBox
        '
        Me.w_TextBox.BackColor = System.Drawing.Color.White
        Me.w_TextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.w_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.w_TextBox.Location = New System.Drawing.Point(73, 127)
        Me.w_TextBox.Name = "w_TextBox"
        Me.w_TextBox.Size = New System.Drawing.Size(46, 22)
        Me.w_TextBox.TabIndex = 42
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 16)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Weight"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 16)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Height"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 16)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Width"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Length"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.user_value7_txtbox)
        Me.GroupBox1.Controls.Add(Me.user_Value7_lbl)
        Me.GroupBox1.Controls.Add(Me.user_value6_txtbox)
        Me.GroupBox1.Controls.Add(Me.user_value5_txtbox)
        Me.GroupBox1.Controls.Add(Me.user_value4_txtbox)
        Me.GroupBox1.Controls.Add(Me.user_Value6_lbl)
        Me.GroupBox1.Controls.Add(Me.user_Value5_lbl)
        Me.GroupBox1.Controls.Add(Me.user_Value4_lbl)
        Me.GroupBox1.Controls.Add(Me.user_value3_txtbox)
        Me.GroupBox1.Controls.Add(Me.user_value2_txtbox)
        Me.GroupBox1.Controls.Add(Me.user_value1_txtbox)
        Me.GroupBox1.Controls.Add(Me.user_Value3_lbl)
        Me.GroupBox1.Controls.Add(Me.user_Value2_lbl)
        Me.GroupBox1.Controls.Add(Me.user_Value1_lbl)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(2, 164)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(272, 232)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "User defined values"
        '
        'user_value7_txtbox
        '
        Me.user_value7_txtbox.BackColor = System.Drawing.Color.White
        Me.user_value7_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.user_value7_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_value7_txtbox.Location = New System.Drawing.Point(123, 196)
        Me.user_value7_txtbox.Margin = New System.Windows.Forms.Padding(2)
        Me.user_value7_txtbox.Name = "user_value7_txtbox"
        Me.user_value7_txtbox.Size = New System.Drawing.Size(141, 22)
        Me.user_value7_txtbox.TabIndex = 49
        '
        'user_Value7_lbl
        '
        Me.user_Value7_lbl.AutoSize = True
        Me.user_Value7_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_Value7_lbl.Location = New System.Drawing.Point(8, 198)
        Me.user_Value7_lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.user_Value7_lbl.Name = "user_Value7_lbl"
        Me.user_Value7_lbl.Size = New System.Drawing.Size(81, 16)
        Me.user_Value7_lbl.TabIndex = 12
        Me.user_Value7_lbl.Text = "user_value7"
        '
        'user_value6_txtbox
        '
        Me.user_value6_txtbox.BackColor = System.Drawing.Color.White
        Me.user_value6_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.user_value6_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_value6_txtbox.Location = New System.Drawing.Point(123, 167)
        Me.user_value6_txtbox.Margin = New System.Windows.Forms.Padding(2)
        Me.user_value6_txtbox.Name = "user_value6_txtbox"
        Me.user_value6_txtbox.Size = New System.Drawing.Size(141, 22)
        Me.user_value6_txtbox.TabIndex = 48
        '
        'user_value5_txtbox
        '
        Me.user_value5_txtbox.BackColor = System.Drawing.Color.White
        Me.user_value5_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.user_value5_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_value5_txtbox.Location = New System.Drawing.Point(123, 138)
        Me.user_value5_txtbox.Margin = New System.Windows.Forms.Padding(2)
        Me.user_value5_txtbox.Name = "user_value5_txtbox"
        Me.user_value5_txtbox.Size = New System.Drawing.Size(141, 22)
        Me.user_value5_txtbox.TabIndex = 47
        '
        'user_value4_txtbox
        '
        Me.user_value4_txtbox.BackColor = System.Drawing.Color.White
        Me.user_value4_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.user_value4_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_value4_txtbox.Location = New System.Drawing.Point(123, 109)
        Me.user_value4_txtbox.Margin = New System.Windows.Forms.Padding(2)
        Me.user_value4_txtbox.Name = "user_value4_txtbox"
        Me.user_value4_txtbox.Size = New System.Drawing.Size(141, 22)
        Me.user_value4_txtbox.TabIndex = 46
        '
        'user_Value6_lbl
        '
        Me.user_Value6_lbl.AutoSize = True
        Me.user_Value6_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_Value6_lbl.Location = New System.Drawing.Point(8, 169)
        Me.user_Value6_lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.user_Value6_lbl.Name = "user_Value6_lbl"
        Me.user_Value6_lbl.Size = New System.Drawing.Size(81, 16)
        Me.user_Value6_lbl.TabIndex = 8
        Me.user_Value6_lbl.Text = "user_value6"
        '
        'user_Value5_lbl
        '
        Me.user_Value5_lbl.AutoSize = True
        Me.user_Value5_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_Value5_lbl.Location = New System.Drawing.Point(8, 140)
        Me.user_Value5_lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.user_Value5_lbl.Name = "user_Value5_lbl"
        Me.user_Value5_lbl.Size = New System.Drawing.Size(81, 16)
        Me.user_Value5_lbl.TabIndex = 7
        Me.user_Value5_lbl.Text = "user_value5"
        '
        'user_Value4_lbl
        '
        Me.user_Value4_lbl.AutoSize = True
        Me.user_Value4_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_Value4_lbl.Location = New System.Drawing.Point(8, 111)
        Me.user_Value4_lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.user_Value4_lbl.Name = "user_Value4_lbl"
        Me.user_Value4_lbl.Size = New System.Drawing.Size(81, 16)
        Me.user_Value4_lbl.TabIndex = 6
        Me.user_Value4_lbl.Text = "user_value4"
        '
        'user_value3_txtbox
        '
        Me.user_value3_txtbox.BackColor = System.Drawing.Color.White
        Me.user_value3_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.user_value3_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_value3_txtbox.Location = New System.Drawing.Point(124, 78)
        Me.user_value3_txtbox.Margin = New System.Windows.Forms.Padding(2)
        Me.user_value3_txtbox.Name = "user_value3_txtbox"
        Me.user_value3_txtbox.Size = New System.Drawing.Size(141, 22)
        Me.user_value3_txtbox.TabIndex = 45
        '
        'user_value2_txtbox
        '
        Me.user_value2_txtbox.BackColor = System.Drawing.Color.White
        Me.user_value2_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.user_value2_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_value2_txtbox.Location = New System.Drawing.Point(124, 49)
        Me.user_value2_txtbox.Margin = New System.Windows.Forms.Padding(2)
        Me.user_value2_txtbox.Name = "user_value2_txtbox"
        Me.user_value2_txtbox.Size = New System.Drawing.Size(141, 22)
        Me.user_value2_txtbox.TabIndex = 44
        '
        'user_value1_txtbox
        '
        Me.user_value1_txtbox.BackColor = System.Drawing.Color.White
        Me.user_value1_txtbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.user_value1_txtbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_value1_txtbox.Location = New System.Drawing.Point(124, 20)
        Me.user_value1_txtbox.Margin = New System.Windows.Forms.Padding(2)
        Me.user_value1_txtbox.Name = "user_value1_txtbox"
        Me.user_value1_txtbox.Size = New System.Drawing.Size(141, 22)
        Me.user_value1_txtbox.TabIndex = 43
        '
        'user_Value3_lbl
        '
        Me.user_Value3_lbl.AutoSize = True
        Me.user_Value3_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_Value3_lbl.Location = New System.Drawing.Point(9, 80)
        Me.user_Value3_lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.user_Value3_lbl.Name = "user_Value3_lbl"
        Me.user_Value3_lbl.Size = New System.Drawing.Size(81, 16)
        Me.user_Value3_lbl.TabIndex = 2
        Me.user_Value3_lbl.Text = "user_value3"
        '
        'user_Value2_lbl
        '
        Me.user_Value2_lbl.AutoSize = True
        Me.user_Value2_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_Value2_lbl.Location = New System.Drawing.Point(9, 51)
        Me.user_Value2_lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.user_Value2_lbl.Name = "user_Value2_lbl"
        Me.user_Value2_lbl.Size = New System.Drawing.Size(81, 16)
        Me.user_Value2_lbl.TabIndex = 1
        Me.user_Value2_lbl.Text = "user_value2"
        '
        'user_Value1_lbl
        '
        Me.user_Value1_lbl.AutoSize = True
        Me.user_Value1_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user_Value1_lbl.Location = New System.Drawing.Point(9, 22)
        Me.user_Value1_lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.user_Value1_lbl.Name = "user_Value1_lbl"
        Me.user_Value1_lbl.Size = New System.Drawing.Size(81, 16)
        Me.user_Value1_lbl.TabIndex = 0
        Me.user_Value1_lbl.Text = "user_value1"
        '
        'serial_data_TextBox
        '
        Me.serial_data_TextBox.Location = New System.Drawing.Point(3, 401)
        Me.serial_data_TextBox.Name = "serial_data_TextBox"
        Me.serial_data_TextBox.Size = New System.Drawing.Size(100, 20)
        Me.serial_data_TextBox.TabIndex = 29
        Me.serial_data_TextBox.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.Zallatec307
        Me.PictureBox1.Location = New System.Drawing.Point(393, 429)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(310, 57)
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.White
        Me.MenuStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.EditToolStripMenuItem, Me.RunToolStripMenuItem, Me.UnitsToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.MenuStrip.Size = New System.Drawing.Size(935, 28)
        Me.MenuStrip.TabIndex = 42
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewCSVToolStripMenuItem, Me.PauseSerialToolStripMenuItem})
        Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(43, 24)
        Me.ToolStripMenuItem1.Text = "File"
        '
        'ViewCSVToolStripMenuItem
        '
        Me.ViewCSVToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewCSVToolStripMenuItem.Name = "ViewCSVToolStripMenuItem"
        Me.ViewCSVToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ViewCSVToolStripMenuItem.Text = "View CSV"
        '
        'PauseSerialToolStripMenuItem
        '
        Me.PauseSerialToolStripMenuItem.Enabled = False
        Me.PauseSerialToolStripMenuItem.Name = "PauseSerialToolStripMenuItem"
        Me.PauseSerialToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.PauseSerialToolStripMenuItem.Text = "Pause Serial"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurationToolStripMenuItem, Me.AutoCalibrationToolStripMenuItem, Me.AutoCalibrateDimensionsToolStripMenuItem, Me.AdminLoginToolStripMenuItem, Me.DimWeiLoginToolStripMenuItem})
        Me.EditToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(45, 24)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.Enabled = False
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.ConfigurationToolStripMenuItem.Text = "Configuration"
        '
        'AutoCalibrationToolStripMenuItem
        '
        Me.AutoCalibrationToolStripMenuItem.Enabled = False
        Me.AutoCalibrationToolStripMenuItem.Name = "AutoCalibrationToolStripMenuItem"
        Me.AutoCalibrationToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.AutoCalibrationToolStripMenuItem.Text = "Auto Calibrate weight"
        '
        'AutoCalibrateDimensionsToolStripMenuItem
        '
        Me.AutoCalibrateDimensionsToolStripMenuItem.Enabled = False
        Me.AutoCalibrateDimensionsToolStripMenuItem.Name = "AutoCalibrateDimensionsToolStripMenuItem"
        Me.AutoCalibrateDimensionsToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.AutoCalibrateDimensionsToolStripMenuItem.Text = "Auto Calibrate dimensions"
        '
        'AdminLoginToolStripMenuItem
        '
        Me.AdminLoginToolStripMenuItem.Name = "AdminLoginToolStripMenuItem"
        Me.AdminLoginToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.AdminLoginToolStripMenuItem.Text = "Admin login"
        '
        'DimWeiLoginToolStripMenuItem
        '
        Me.DimWeiLoginToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DimWeiLoginToolStripMenuItem.Name = "DimWeiLoginToolStripMenuItem"
        Me.DimWeiLoginToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.DimWeiLoginToolStripMenuItem.Text = "DimWei login"
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(47, 24)
        Me.RunToolStripMenuItem.Text = "Run"
        '
        'UnitsToolStripMenuItem
        '
        Me.UnitsToolStripMenuItem.Enabled = False
        Me.UnitsToolStripMenuItem.Name = "UnitsToolStripMenuItem"
        Me.UnitsToolStripMenuItem.Size = New System.Drawing.Size(55, 24)
        Me.UnitsToolStripMenuItem.Text = "units"
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.White
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ip_statuslable, Me.port_statuslabel, Me.com_StatusLabel, Me.ToolStripStatusLabel1, Me.saved_tare_lbl, Me.tare_StatusLabel, Me.oemurlToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 485)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(1, 0, 10, 0)
        Me.StatusStrip.Size = New System.Drawing.Size(935, 25)
        Me.StatusStrip.TabIndex = 47
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ip_statuslable
        '
        Me.ip_statuslable.Name = "ip_statuslable"
        Me.ip_statuslable.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ip_statuslable.Size = New System.Drawing.Size(65, 20)
        Me.ip_statuslable.Text = "IP Address"
        '
        'port_statuslabel
        '
        Me.port_statuslabel.Name = "port_statuslabel"
        Me.port_statuslabel.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.port_statuslabel.Size = New System.Drawing.Size(32, 20)
        Me.port_statuslabel.Text = "Port"
        '
        'com_StatusLabel
        '
        Me.com_StatusLabel.Name = "com_StatusLabel"
        Me.com_StatusLabel.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.com_StatusLabel.Size = New System.Drawing.Size(64, 20)
        Me.com_StatusLabel.Text = "Com Port:"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(36, 20)
        Me.ToolStripStatusLabel1.Text = "TARE"
        '
        'saved_tare_lbl
        '
        Me.saved_tare_lbl.BackColor = System.Drawing.Color.IndianRed
        Me.saved_tare_lbl.Name = "saved_tare_lbl"
        Me.saved_tare_lbl.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.saved_tare_lbl.Size = New System.Drawing.Size(28, 20)
        Me.saved_tare_lbl.Text = "000"
        '
        'tare_StatusLabel
        '
        Me.tare_StatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.tare_StatusLabel.Name = "tare_StatusLabel"
        Me.tare_StatusLabel.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.tare_StatusLabel.Size = New System.Drawing.Size(28, 20)
        Me.tare_StatusLabel.Text = "000"
        Me.tare_StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'oemurlToolStripStatusLabel
        '
        Me.oemurlToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oemurlToolStripStatusLabel.ForeColor = System.Drawing.Color.DodgerBlue
        Me.oemurlToolStripStatusLabel.Margin = New System.Windows.Forms.Padding(40, 3, 0, 2)
        Me.oemurlToolStripStatusLabel.Name = "oemurlToolStripStatusLabel"
        Me.oemurlToolStripStatusLabel.Size = New System.Drawing.Size(150, 20)
        Me.oemurlToolStripStatusLabel.Text = "www.vendor.example"
        '
        'SerialPort1
        '
        Me.SerialPort1.PortName = "COM3"
        '
        'kbdTimer
        '
        Me.kbdTimer.Enabled = True
        Me.kbdTimer.Interval = 150
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'SerialPort2
        '
        Me.SerialPort2.PortName = "COM4"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(361, 368)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(285, 51)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 48
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(281, 28)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(246, 334)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 44
        Me.PictureBox2.TabStop = False
        '
        'bntStop
        '
        Me.bntStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bntStop.Location = New System.Drawing.Point(777, 230)
        Me.bntStop.Name = "bntStop"
        Me.bntStop.Size = New System.Drawing.Size(49, 23)
        Me.bntStop.TabIndex = 52
        Me.bntStop.Text = "Stop"
        Me.bntStop.UseVisualStyleBackColor = True
        Me.bntStop.Visible = False
        '
        'bntStart
        '
        Me.bntStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bntStart.Location = New System.Drawing.Point(730, 230)
        Me.bntStart.Name = "bntStart"
        Me.bntStart.Size = New System.Drawing.Size(41, 23)
        Me.bntStart.TabIndex = 51
        Me.bntStart.Text = "Start"
        Me.bntStart.UseVisualStyleBackColor = True
        Me.bntStart.Visible = False
        '
        'bntSave
        '
        Me.bntSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bntSave.Location = New System.Drawing.Point(832, 230)
        Me.bntSave.Name = "bntSave"
        Me.bntSave.Size = New System.Drawing.Size(79, 23)
        Me.bntSave.TabIndex = 55
        Me.bntSave.Text = "Save Image"
        Me.bntSave.UseVisualStyleBackColor = True
        Me.bntSave.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(718, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Camera"
        '
        'register_Timer
        '
        Me.register_Timer.Enabled = True
        Me.register_Timer.Interval = 50
        '
        'VideoSourcePlayer1
        '
        Me.VideoSourcePlayer1.Location = New System.Drawing.Point(709, 44)
        Me.VideoSourcePlayer1.Name = "VideoSourcePlayer1"
        Me.VideoSourcePlayer1.Size = New System.Drawing.Size(218, 180)
        Me.VideoSourcePlayer1.TabIndex = 58
        Me.VideoSourcePlayer1.Text = "VideoSourcePlayer1"
        Me.VideoSourcePlayer1.VideoSource = Nothing
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.Filter = "lwh"
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'WeightTimer
        '
        Me.WeightTimer.Interval = 200
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(935, 510)
        Me.Controls.Add(Me.VideoSourcePlayer1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.bntSave)
        Me.Controls.Add(Me.bntStop)
        Me.Controls.Add(Me.bntStart)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BraleTix"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.isz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.isw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.isl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents wpi_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents isz_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents isw_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents isl_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents isz As System.Windows.Forms.NumericUpDown
    Friend WithEvents isw As System.Windows.Forms.NumericUpDown
    Friend WithEvents isl As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents set_ten_btn As System.Windows.Forms.Button
    Friend WithEvents nr_textbox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tare_btn As System.Windows.Forms.Button
    Friend WithEvents vol_label As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents log_btn As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents vol_textbox As System.Windows.Forms.TextBox
    Friend WithEvents vw_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents vw_lbl As System.Windows.Forms.Label
    Friend WithEvents w_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents user_value3_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents user_value2_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents user_value1_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents user_Value3_lbl As System.Windows.Forms.Label
    Friend WithEvents user_Value2_lbl As System.Windows.Forms.Label
    Friend WithEvents user_Value1_lbl As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewCSVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PauseSerialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoCalibrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ip_statuslable As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents port_statuslabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents com_StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents saved_tare_lbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tare_StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents user_value7_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents user_Value7_lbl As System.Windows.Forms.Label
    Friend WithEvents user_value6_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents user_value5_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents user_value4_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents user_Value6_lbl As System.Windows.Forms.Label
    Friend WithEvents user_Value5_lbl As System.Windows.Forms.Label
    Friend WithEvents user_Value4_lbl As System.Windows.Forms.Label

    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
End Class
