Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Main_Tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Meter_Present = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Status = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Nor_dis = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Frequency_Display = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Papp = New System.Windows.Forms.Label()
        Me.Prea = New System.Windows.Forms.Label()
        Me.Pact = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Ir = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Vr = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Big_dis = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.freq_ins = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.I = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.VA = New System.Windows.Forms.Label()
        Me.VAR = New System.Windows.Forms.Label()
        Me.W = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.V = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Com_select = New System.Windows.Forms.Label()
        Me.RegView = New System.Windows.Forms.DataGridView()
        Me.Slno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.addr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.regs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.attrb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.length = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.monitor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Reg_update = New System.Windows.Forms.ProgressBar()
        Me.Debug_button = New System.Windows.Forms.Button()
        Me.RefreshAll = New System.Windows.Forms.Button()
        Me.RefreshInstantaniousData = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.SelectCom1 = New System.Windows.Forms.ComboBox()
        Me.RefreshList = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.StatusCalibration = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Meter_Present_2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Cal_I = New System.Windows.Forms.TextBox()
        Me.Cal_V = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Max_Line_Current = New System.Windows.Forms.Label()
        Me.Max_Current = New System.Windows.Forms.TextBox()
        Me.Multi_Point = New System.Windows.Forms.Button()
        Me.Single_point = New System.Windows.Forms.Button()
        Me.Cal_prog = New System.Windows.Forms.ProgressBar()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Meter_Const_Enter = New System.Windows.Forms.NumericUpDown()
        Me.LINE_CYC_NUM = New System.Windows.Forms.TextBox()
        Me.Freq_sel = New System.Windows.Forms.ComboBox()
        Me.Line_Freq_Enter = New System.Windows.Forms.TextBox()
        Me.Line_Cyc = New System.Windows.Forms.Label()
        Me.Meter_Const = New System.Windows.Forms.Label()
        Me.Line_Freq = New System.Windows.Forms.Label()
        Me.SaveAndExit = New System.Windows.Forms.Button()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.C1_Current = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Initiate_NO = New System.Windows.Forms.Button()
        Me.C2_Current_R = New System.Windows.Forms.TextBox()
        Me.Initiate_YES = New System.Windows.Forms.Button()
        Me.C2_PF_R = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.C4_PF = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.C3_PF = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.C2_Current = New System.Windows.Forms.TextBox()
        Me.C2_Voltage_R = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.C1_PF = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.C4_Current = New System.Windows.Forms.TextBox()
        Me.C3_Current = New System.Windows.Forms.TextBox()
        Me.C2_PF = New System.Windows.Forms.TextBox()
        Me.C4_Voltage = New System.Windows.Forms.TextBox()
        Me.C3_Voltage = New System.Windows.Forms.TextBox()
        Me.C2_Voltage = New System.Windows.Forms.TextBox()
        Me.C1_Voltage = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Cal_Stage = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.EnterCalibration = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.Start_Curr_NL = New System.Windows.Forms.TextBox()
        Me.Max_Volt_NL = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Meter_const_num = New System.Windows.Forms.NumericUpDown()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Cal_status = New System.Windows.Forms.ProgressBar()
        Me.Save = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Energy = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.React_prev_cal_1 = New System.Windows.Forms.Label()
        Me.Act_prev_cal_2 = New System.Windows.Forms.Label()
        Me.Act_prev_cal_1 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Reac_cal_1 = New System.Windows.Forms.Button()
        Me.React_cal_val_1 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Act_cal_2 = New System.Windows.Forms.Button()
        Me.Act_cal_val_2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Act_cal_1 = New System.Windows.Forms.Button()
        Me.Act_cal_val_1 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Meter_Present_3 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Save_Cal = New System.Windows.Forms.Button()
        Me.Save_Status = New System.Windows.Forms.ProgressBar()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.F_CAL_VAR_D = New System.Windows.Forms.RadioButton()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.F_CAL_VAR_P = New System.Windows.Forms.ProgressBar()
        Me.F_CAL_VAR_B = New System.Windows.Forms.Button()
        Me.F_CAL_VAR_E = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.F_CAL_VAR = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.F_CAL_VAR_IP = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.F_CAL_W_PF_D = New System.Windows.Forms.RadioButton()
        Me.F_CAL_W_D = New System.Windows.Forms.RadioButton()
        Me.F_CAL_W_PF_P = New System.Windows.Forms.ProgressBar()
        Me.F_CAL_W_PF_B = New System.Windows.Forms.Button()
        Me.F_CAL_W_PF_E = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.F_CAL_W_PF = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.F_CAL_W_PF_IP = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.F_CAL_W_P = New System.Windows.Forms.ProgressBar()
        Me.F_CAL_W_B = New System.Windows.Forms.Button()
        Me.F_CAL_W_E = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.F_CAL_W = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.F_CAL_W_IP = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.F_CAL_I_P = New System.Windows.Forms.ProgressBar()
        Me.F_CAL_I_B = New System.Windows.Forms.Button()
        Me.F_CAL_I_E = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.F_CAL_I = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.F_CAL_I_IP = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.F_CAL_V_P = New System.Windows.Forms.ProgressBar()
        Me.F_CAL_V_B = New System.Windows.Forms.Button()
        Me.F_CAL_V_E = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.F_CAL_V = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.F_CAL_V_IP = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Meter_Const_IP = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Meter_Present_4 = New System.Windows.Forms.Label()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.UpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Meter_detect_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.UpdateCurrentTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Main_Tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Nor_dis.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Big_dis.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        CType(Me.RegView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        CType(Me.Meter_Const_Enter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox21.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        CType(Me.Meter_const_num, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Energy.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox20.SuspendLayout()
        CType(Me.Meter_Const_IP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Main_Tabs
        '
        Me.Main_Tabs.Controls.Add(Me.TabPage1)
        Me.Main_Tabs.Controls.Add(Me.TabPage2)
        Me.Main_Tabs.Controls.Add(Me.TabPage3)
        Me.Main_Tabs.Controls.Add(Me.TabPage4)
        Me.Main_Tabs.Location = New System.Drawing.Point(4, 6)
        Me.Main_Tabs.Name = "Main_Tabs"
        Me.Main_Tabs.SelectedIndex = 0
        Me.Main_Tabs.Size = New System.Drawing.Size(863, 690)
        Me.Main_Tabs.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(855, 664)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Energy Meter"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Meter_Present)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.GroupBox14)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(829, 672)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Single Phase Energy Meter"
        '
        'Meter_Present
        '
        Me.Meter_Present.AutoSize = True
        Me.Meter_Present.BackColor = System.Drawing.Color.Red
        Me.Meter_Present.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Meter_Present.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Meter_Present.Location = New System.Drawing.Point(44, 73)
        Me.Meter_Present.Name = "Meter_Present"
        Me.Meter_Present.Size = New System.Drawing.Size(170, 20)
        Me.Meter_Present.TabIndex = 8
        Me.Meter_Present.Text = "Meter Disconnected"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Location = New System.Drawing.Point(700, 616)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(122, 37)
        Me.GroupBox9.TabIndex = 7
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Software Version"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Version:    4.0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label7.Location = New System.Drawing.Point(266, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(347, 26)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Single Phase Energy Meter"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(344, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(164, 44)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Status)
        Me.GroupBox14.Location = New System.Drawing.Point(16, 616)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(672, 37)
        Me.GroupBox14.TabIndex = 4
        Me.GroupBox14.TabStop = False
        '
        'Status
        '
        Me.Status.AutoSize = True
        Me.Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status.Location = New System.Drawing.Point(29, 16)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(0, 17)
        Me.Status.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Nor_dis)
        Me.GroupBox4.Controls.Add(Me.Big_dis)
        Me.GroupBox4.Controls.Add(Me.Com_select)
        Me.GroupBox4.Controls.Add(Me.RegView)
        Me.GroupBox4.Controls.Add(Me.Reg_update)
        Me.GroupBox4.Controls.Add(Me.Debug_button)
        Me.GroupBox4.Controls.Add(Me.RefreshAll)
        Me.GroupBox4.Controls.Add(Me.RefreshInstantaniousData)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 96)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(809, 514)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'Nor_dis
        '
        Me.Nor_dis.Controls.Add(Me.GroupBox8)
        Me.Nor_dis.Controls.Add(Me.GroupBox7)
        Me.Nor_dis.Controls.Add(Me.GroupBox6)
        Me.Nor_dis.Controls.Add(Me.GroupBox5)
        Me.Nor_dis.Location = New System.Drawing.Point(18, 19)
        Me.Nor_dis.Name = "Nor_dis"
        Me.Nor_dis.Size = New System.Drawing.Size(758, 135)
        Me.Nor_dis.TabIndex = 73
        Me.Nor_dis.TabStop = False
        Me.Nor_dis.Text = "Instantaneous Parameters"
        Me.Nor_dis.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.Label4)
        Me.GroupBox8.Controls.Add(Me.Frequency_Display)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Location = New System.Drawing.Point(550, 19)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(184, 107)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Frequency"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(97, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "0.00"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "PF:"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(152, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Hz"
        '
        'Frequency_Display
        '
        Me.Frequency_Display.AutoSize = True
        Me.Frequency_Display.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frequency_Display.Location = New System.Drawing.Point(97, 48)
        Me.Frequency_Display.Name = "Frequency_Display"
        Me.Frequency_Display.Size = New System.Drawing.Size(36, 16)
        Me.Frequency_Display.TabIndex = 1
        Me.Frequency_Display.Text = "0.00"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Frequency:"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.Papp)
        Me.GroupBox7.Controls.Add(Me.Prea)
        Me.GroupBox7.Controls.Add(Me.Pact)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Location = New System.Drawing.Point(245, 19)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(244, 107)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Instantaneous Power"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(198, 75)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(36, 16)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "kVA"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(198, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 16)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "kVAr"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(198, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(30, 16)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "kW"
        '
        'Papp
        '
        Me.Papp.AutoSize = True
        Me.Papp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Papp.Location = New System.Drawing.Point(92, 75)
        Me.Papp.Name = "Papp"
        Me.Papp.Size = New System.Drawing.Size(16, 16)
        Me.Papp.TabIndex = 5
        Me.Papp.Text = "0"
        '
        'Prea
        '
        Me.Prea.AutoSize = True
        Me.Prea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Prea.Location = New System.Drawing.Point(92, 48)
        Me.Prea.Name = "Prea"
        Me.Prea.Size = New System.Drawing.Size(16, 16)
        Me.Prea.TabIndex = 4
        Me.Prea.Text = "0"
        '
        'Pact
        '
        Me.Pact.AutoSize = True
        Me.Pact.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pact.Location = New System.Drawing.Point(92, 23)
        Me.Pact.Name = "Pact"
        Me.Pact.Size = New System.Drawing.Size(16, 16)
        Me.Pact.TabIndex = 3
        Me.Pact.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Apparent:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 16)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Reactive:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(6, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Active:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Ir)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Location = New System.Drawing.Point(25, 75)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(152, 51)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Currents (RMS)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(128, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(18, 16)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "A"
        '
        'Ir
        '
        Me.Ir.AutoSize = True
        Me.Ir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ir.Location = New System.Drawing.Point(78, 23)
        Me.Ir.Name = "Ir"
        Me.Ir.Size = New System.Drawing.Size(16, 16)
        Me.Ir.TabIndex = 3
        Me.Ir.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Current:"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Vr)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Location = New System.Drawing.Point(25, 19)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(153, 50)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Voltages (RMS)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(129, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 16)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "V"
        '
        'Vr
        '
        Me.Vr.AutoSize = True
        Me.Vr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Vr.Location = New System.Drawing.Point(78, 23)
        Me.Vr.Name = "Vr"
        Me.Vr.Size = New System.Drawing.Size(16, 16)
        Me.Vr.TabIndex = 3
        Me.Vr.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Voltage:"
        '
        'Big_dis
        '
        Me.Big_dis.Controls.Add(Me.GroupBox11)
        Me.Big_dis.Controls.Add(Me.GroupBox18)
        Me.Big_dis.Controls.Add(Me.GroupBox13)
        Me.Big_dis.Controls.Add(Me.GroupBox19)
        Me.Big_dis.Location = New System.Drawing.Point(18, 48)
        Me.Big_dis.Name = "Big_dis"
        Me.Big_dis.Size = New System.Drawing.Size(752, 273)
        Me.Big_dis.TabIndex = 74
        Me.Big_dis.TabStop = False
        Me.Big_dis.Text = "Instantaneous Parameters"
        Me.Big_dis.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.freq_ins)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Location = New System.Drawing.Point(27, 183)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(249, 63)
        Me.GroupBox11.TabIndex = 7
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Frequency"
        '
        'freq_ins
        '
        Me.freq_ins.AutoSize = True
        Me.freq_ins.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.freq_ins.Location = New System.Drawing.Point(126, 21)
        Me.freq_ins.Name = "freq_ins"
        Me.freq_ins.Size = New System.Drawing.Size(21, 22)
        Me.freq_ins.TabIndex = 2
        Me.freq_ins.Text = "0"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(209, 21)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 22)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Hz"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 22)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Frequency:"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label32)
        Me.GroupBox18.Controls.Add(Me.I)
        Me.GroupBox18.Controls.Add(Me.Label34)
        Me.GroupBox18.Location = New System.Drawing.Point(27, 103)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(249, 62)
        Me.GroupBox18.TabIndex = 6
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Currents (RMS)"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(213, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(23, 22)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "A"
        '
        'I
        '
        Me.I.AutoSize = True
        Me.I.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.I.Location = New System.Drawing.Point(122, 24)
        Me.I.Name = "I"
        Me.I.Size = New System.Drawing.Size(21, 22)
        Me.I.TabIndex = 3
        Me.I.Text = "0"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(6, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(83, 22)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Current:"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label23)
        Me.GroupBox13.Controls.Add(Me.Label24)
        Me.GroupBox13.Controls.Add(Me.Label25)
        Me.GroupBox13.Controls.Add(Me.VA)
        Me.GroupBox13.Controls.Add(Me.VAR)
        Me.GroupBox13.Controls.Add(Me.W)
        Me.GroupBox13.Controls.Add(Me.Label29)
        Me.GroupBox13.Controls.Add(Me.Label30)
        Me.GroupBox13.Controls.Add(Me.Label31)
        Me.GroupBox13.Location = New System.Drawing.Point(340, 25)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(383, 222)
        Me.GroupBox13.TabIndex = 1
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Instantaneous Power"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(318, 179)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 22)
        Me.Label23.TabIndex = 9
        Me.Label23.Text = "kVA"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(318, 104)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 22)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "kVAr"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(318, 41)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(38, 22)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "kW"
        '
        'VA
        '
        Me.VA.AutoSize = True
        Me.VA.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VA.Location = New System.Drawing.Point(172, 179)
        Me.VA.Name = "VA"
        Me.VA.Size = New System.Drawing.Size(21, 22)
        Me.VA.TabIndex = 5
        Me.VA.Text = "0"
        '
        'VAR
        '
        Me.VAR.AutoSize = True
        Me.VAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VAR.Location = New System.Drawing.Point(172, 104)
        Me.VAR.Name = "VAR"
        Me.VAR.Size = New System.Drawing.Size(21, 22)
        Me.VAR.TabIndex = 4
        Me.VAR.Text = "0"
        '
        'W
        '
        Me.W.AutoSize = True
        Me.W.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.W.Location = New System.Drawing.Point(172, 41)
        Me.W.Name = "W"
        Me.W.Size = New System.Drawing.Size(21, 22)
        Me.W.TabIndex = 3
        Me.W.Text = "0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(34, 179)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(97, 22)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Apparent:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(34, 104)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(94, 22)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Reactive:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(34, 41)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(71, 22)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Active:"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox19.Controls.Add(Me.Label35)
        Me.GroupBox19.Controls.Add(Me.V)
        Me.GroupBox19.Controls.Add(Me.Label37)
        Me.GroupBox19.Location = New System.Drawing.Point(27, 25)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(250, 63)
        Me.GroupBox19.TabIndex = 0
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Voltages (RMS)"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(214, 28)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(23, 22)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "V"
        '
        'V
        '
        Me.V.AutoSize = True
        Me.V.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.V.Location = New System.Drawing.Point(123, 28)
        Me.V.Name = "V"
        Me.V.Size = New System.Drawing.Size(21, 22)
        Me.V.TabIndex = 3
        Me.V.Text = "0"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(8, 28)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(84, 22)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Voltage:"
        '
        'Com_select
        '
        Me.Com_select.AutoSize = True
        Me.Com_select.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Com_select.Location = New System.Drawing.Point(283, 16)
        Me.Com_select.Name = "Com_select"
        Me.Com_select.Size = New System.Drawing.Size(279, 25)
        Me.Com_select.TabIndex = 7
        Me.Com_select.Text = "Please select the COM Port"
        '
        'RegView
        '
        Me.RegView.AllowUserToOrderColumns = True
        Me.RegView.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.RegView.BackgroundColor = System.Drawing.SystemColors.ControlLight
        Me.RegView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RegView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Slno, Me.addr, Me.regs, Me.attrb, Me.length, Me.value, Me.monitor})
        Me.RegView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.RegView.Location = New System.Drawing.Point(18, 210)
        Me.RegView.Name = "RegView"
        Me.RegView.RowHeadersWidth = 15
        Me.RegView.Size = New System.Drawing.Size(758, 252)
        Me.RegView.TabIndex = 72
        Me.RegView.Visible = False
        '
        'Slno
        '
        Me.Slno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Slno.HeaderText = "Sl.No"
        Me.Slno.Name = "Slno"
        Me.Slno.ReadOnly = True
        Me.Slno.Width = 35
        '
        'addr
        '
        Me.addr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.addr.HeaderText = "Register Address"
        Me.addr.Name = "addr"
        Me.addr.ReadOnly = True
        Me.addr.Width = 70
        '
        'regs
        '
        Me.regs.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.regs.HeaderText = "Registers"
        Me.regs.Name = "regs"
        Me.regs.ReadOnly = True
        Me.regs.Width = 250
        '
        'attrb
        '
        Me.attrb.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.attrb.HeaderText = "Attribute"
        Me.attrb.Name = "attrb"
        Me.attrb.ReadOnly = True
        Me.attrb.Width = 70
        '
        'length
        '
        Me.length.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.length.HeaderText = "Register Length (Bytes)"
        Me.length.Name = "length"
        Me.length.ReadOnly = True
        Me.length.Width = 50
        '
        'value
        '
        Me.value.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.value.HeaderText = "Value"
        Me.value.Name = "value"
        Me.value.Width = 210
        '
        'monitor
        '
        Me.monitor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.monitor.HeaderText = "Monitor"
        Me.monitor.Name = "monitor"
        Me.monitor.Width = 55
        '
        'Reg_update
        '
        Me.Reg_update.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Reg_update.ForeColor = System.Drawing.Color.Lime
        Me.Reg_update.Location = New System.Drawing.Point(398, 480)
        Me.Reg_update.Name = "Reg_update"
        Me.Reg_update.Size = New System.Drawing.Size(353, 12)
        Me.Reg_update.TabIndex = 76
        Me.Reg_update.Visible = False
        '
        'Debug_button
        '
        Me.Debug_button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Debug_button.Location = New System.Drawing.Point(47, 473)
        Me.Debug_button.Name = "Debug_button"
        Me.Debug_button.Size = New System.Drawing.Size(157, 32)
        Me.Debug_button.TabIndex = 74
        Me.Debug_button.Text = "Enter Debug Mode"
        Me.Debug_button.UseVisualStyleBackColor = True
        Me.Debug_button.Visible = False
        '
        'RefreshAll
        '
        Me.RefreshAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RefreshAll.Location = New System.Drawing.Point(246, 473)
        Me.RefreshAll.Name = "RefreshAll"
        Me.RefreshAll.Size = New System.Drawing.Size(125, 32)
        Me.RefreshAll.TabIndex = 69
        Me.RefreshAll.Text = "Refresh Meter Registers"
        Me.RefreshAll.UseVisualStyleBackColor = True
        Me.RefreshAll.Visible = False
        '
        'RefreshInstantaniousData
        '
        Me.RefreshInstantaniousData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefreshInstantaniousData.Location = New System.Drawing.Point(324, 347)
        Me.RefreshInstantaniousData.Name = "RefreshInstantaniousData"
        Me.RefreshInstantaniousData.Size = New System.Drawing.Size(153, 38)
        Me.RefreshInstantaniousData.TabIndex = 68
        Me.RefreshInstantaniousData.Text = "Start Refresh &Instantaneous Data"
        Me.RefreshInstantaniousData.UseVisualStyleBackColor = True
        Me.RefreshInstantaniousData.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.SelectCom1)
        Me.GroupBox3.Controls.Add(Me.RefreshList)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(234, 45)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "COM Port Selection"
        '
        'SelectCom1
        '
        Me.SelectCom1.FormattingEnabled = True
        Me.SelectCom1.Location = New System.Drawing.Point(131, 19)
        Me.SelectCom1.Name = "SelectCom1"
        Me.SelectCom1.Size = New System.Drawing.Size(87, 21)
        Me.SelectCom1.TabIndex = 1
        '
        'RefreshList
        '
        Me.RefreshList.BackColor = System.Drawing.Color.Transparent
        Me.RefreshList.Location = New System.Drawing.Point(16, 17)
        Me.RefreshList.Name = "RefreshList"
        Me.RefreshList.Size = New System.Drawing.Size(90, 23)
        Me.RefreshList.TabIndex = 0
        Me.RefreshList.Text = "&Refresh List"
        Me.RefreshList.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox16)
        Me.TabPage2.Controls.Add(Me.GroupBox15)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(855, 664)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Meter Parameters"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.StatusCalibration)
        Me.GroupBox16.Location = New System.Drawing.Point(7, 656)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(838, 35)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        '
        'StatusCalibration
        '
        Me.StatusCalibration.AutoSize = True
        Me.StatusCalibration.Location = New System.Drawing.Point(15, 16)
        Me.StatusCalibration.Name = "StatusCalibration"
        Me.StatusCalibration.Size = New System.Drawing.Size(0, 13)
        Me.StatusCalibration.TabIndex = 0
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Meter_Present_2)
        Me.GroupBox15.Controls.Add(Me.GroupBox2)
        Me.GroupBox15.Controls.Add(Me.Multi_Point)
        Me.GroupBox15.Controls.Add(Me.Single_point)
        Me.GroupBox15.Controls.Add(Me.Cal_prog)
        Me.GroupBox15.Controls.Add(Me.GroupBox24)
        Me.GroupBox15.Controls.Add(Me.SaveAndExit)
        Me.GroupBox15.Controls.Add(Me.GroupBox21)
        Me.GroupBox15.Controls.Add(Me.GroupBox17)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 10)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(837, 640)
        Me.GroupBox15.TabIndex = 0
        Me.GroupBox15.TabStop = False
        '
        'Meter_Present_2
        '
        Me.Meter_Present_2.AutoSize = True
        Me.Meter_Present_2.BackColor = System.Drawing.Color.Red
        Me.Meter_Present_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Meter_Present_2.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.Meter_Present_2.Location = New System.Drawing.Point(96, 104)
        Me.Meter_Present_2.Name = "Meter_Present_2"
        Me.Meter_Present_2.Size = New System.Drawing.Size(170, 20)
        Me.Meter_Present_2.TabIndex = 36
        Me.Meter_Present_2.Text = "Meter Disconnected"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Cal_I)
        Me.GroupBox2.Controls.Add(Me.Cal_V)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Max_Line_Current)
        Me.GroupBox2.Controls.Add(Me.Max_Current)
        Me.GroupBox2.Location = New System.Drawing.Point(429, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(351, 95)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Calibration Parameters"
        '
        'Cal_I
        '
        Me.Cal_I.Location = New System.Drawing.Point(246, 43)
        Me.Cal_I.Name = "Cal_I"
        Me.Cal_I.Size = New System.Drawing.Size(50, 20)
        Me.Cal_I.TabIndex = 13
        Me.Cal_I.Text = "10"
        Me.Cal_I.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cal_V
        '
        Me.Cal_V.Location = New System.Drawing.Point(245, 19)
        Me.Cal_V.Name = "Cal_V"
        Me.Cal_V.Size = New System.Drawing.Size(51, 20)
        Me.Cal_V.TabIndex = 12
        Me.Cal_V.Text = "240"
        Me.Cal_V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 46)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(145, 13)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Calibration Base Current  (A) :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(147, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Calibration Base Voltage  (V) :"
        '
        'Max_Line_Current
        '
        Me.Max_Line_Current.AutoSize = True
        Me.Max_Line_Current.Location = New System.Drawing.Point(16, 72)
        Me.Max_Line_Current.Name = "Max_Line_Current"
        Me.Max_Line_Current.Size = New System.Drawing.Size(142, 13)
        Me.Max_Line_Current.TabIndex = 7
        Me.Max_Line_Current.Text = "Maximum Line Current (A)    :"
        '
        'Max_Current
        '
        Me.Max_Current.Location = New System.Drawing.Point(245, 69)
        Me.Max_Current.Name = "Max_Current"
        Me.Max_Current.Size = New System.Drawing.Size(51, 20)
        Me.Max_Current.TabIndex = 9
        Me.Max_Current.Text = "20"
        Me.Max_Current.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Multi_Point
        '
        Me.Multi_Point.Enabled = False
        Me.Multi_Point.Location = New System.Drawing.Point(625, 205)
        Me.Multi_Point.Name = "Multi_Point"
        Me.Multi_Point.Size = New System.Drawing.Size(155, 34)
        Me.Multi_Point.TabIndex = 34
        Me.Multi_Point.Text = "Multi Point Calibration"
        Me.Multi_Point.UseVisualStyleBackColor = True
        '
        'Single_point
        '
        Me.Single_point.Enabled = False
        Me.Single_point.Location = New System.Drawing.Point(429, 205)
        Me.Single_point.Name = "Single_point"
        Me.Single_point.Size = New System.Drawing.Size(148, 33)
        Me.Single_point.TabIndex = 33
        Me.Single_point.Text = "Single Point Calibration"
        Me.Single_point.UseVisualStyleBackColor = True
        '
        'Cal_prog
        '
        Me.Cal_prog.Location = New System.Drawing.Point(183, 580)
        Me.Cal_prog.Name = "Cal_prog"
        Me.Cal_prog.Size = New System.Drawing.Size(451, 13)
        Me.Cal_prog.TabIndex = 32
        Me.Cal_prog.Visible = False
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Meter_Const_Enter)
        Me.GroupBox24.Controls.Add(Me.LINE_CYC_NUM)
        Me.GroupBox24.Controls.Add(Me.Freq_sel)
        Me.GroupBox24.Controls.Add(Me.Line_Freq_Enter)
        Me.GroupBox24.Controls.Add(Me.Line_Cyc)
        Me.GroupBox24.Controls.Add(Me.Meter_Const)
        Me.GroupBox24.Controls.Add(Me.Line_Freq)
        Me.GroupBox24.Location = New System.Drawing.Point(18, 138)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(367, 97)
        Me.GroupBox24.TabIndex = 31
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Meter Specifications"
        '
        'Meter_Const_Enter
        '
        Me.Meter_Const_Enter.Location = New System.Drawing.Point(270, 40)
        Me.Meter_Const_Enter.Name = "Meter_Const_Enter"
        Me.Meter_Const_Enter.ReadOnly = True
        Me.Meter_Const_Enter.Size = New System.Drawing.Size(49, 20)
        Me.Meter_Const_Enter.TabIndex = 37
        Me.Meter_Const_Enter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LINE_CYC_NUM
        '
        Me.LINE_CYC_NUM.Location = New System.Drawing.Point(327, 16)
        Me.LINE_CYC_NUM.Name = "LINE_CYC_NUM"
        Me.LINE_CYC_NUM.Size = New System.Drawing.Size(8, 20)
        Me.LINE_CYC_NUM.TabIndex = 11
        Me.LINE_CYC_NUM.Visible = False
        '
        'Freq_sel
        '
        Me.Freq_sel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Freq_sel.FormattingEnabled = True
        Me.Freq_sel.Location = New System.Drawing.Point(270, 66)
        Me.Freq_sel.Name = "Freq_sel"
        Me.Freq_sel.Size = New System.Drawing.Size(51, 21)
        Me.Freq_sel.TabIndex = 10
        Me.Freq_sel.Text = "128"
        '
        'Line_Freq_Enter
        '
        Me.Line_Freq_Enter.Location = New System.Drawing.Point(270, 16)
        Me.Line_Freq_Enter.Name = "Line_Freq_Enter"
        Me.Line_Freq_Enter.Size = New System.Drawing.Size(51, 20)
        Me.Line_Freq_Enter.TabIndex = 3
        Me.Line_Freq_Enter.Text = "50"
        Me.Line_Freq_Enter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Line_Cyc
        '
        Me.Line_Cyc.AutoSize = True
        Me.Line_Cyc.Location = New System.Drawing.Point(17, 69)
        Me.Line_Cyc.Name = "Line_Cyc"
        Me.Line_Cyc.Size = New System.Drawing.Size(208, 13)
        Me.Line_Cyc.TabIndex = 2
        Me.Line_Cyc.Text = "Number of Line Cycles per Computation    :"
        '
        'Meter_Const
        '
        Me.Meter_Const.AutoSize = True
        Me.Meter_Const.Location = New System.Drawing.Point(17, 43)
        Me.Meter_Const.Name = "Meter_Const"
        Me.Meter_Const.Size = New System.Drawing.Size(149, 13)
        Me.Meter_Const.TabIndex = 1
        Me.Meter_Const.Text = "Meter Constant (imp/kWH)    :"
        '
        'Line_Freq
        '
        Me.Line_Freq.AutoSize = True
        Me.Line_Freq.Location = New System.Drawing.Point(17, 19)
        Me.Line_Freq.Name = "Line_Freq"
        Me.Line_Freq.Size = New System.Drawing.Size(114, 13)
        Me.Line_Freq.TabIndex = 0
        Me.Line_Freq.Text = "Line Frequency (Hz)   :"
        '
        'SaveAndExit
        '
        Me.SaveAndExit.Enabled = False
        Me.SaveAndExit.Location = New System.Drawing.Point(15, 599)
        Me.SaveAndExit.Name = "SaveAndExit"
        Me.SaveAndExit.Size = New System.Drawing.Size(806, 35)
        Me.SaveAndExit.TabIndex = 29
        Me.SaveAndExit.Text = "Save to EEPROM"
        Me.SaveAndExit.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.PictureBox2)
        Me.GroupBox21.Controls.Add(Me.GroupBox10)
        Me.GroupBox21.Controls.Add(Me.Cal_Stage)
        Me.GroupBox21.Location = New System.Drawing.Point(17, 241)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(814, 333)
        Me.GroupBox21.TabIndex = 21
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Active and Reactive Energy"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(516, 159)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(216, 109)
        Me.PictureBox2.TabIndex = 54
        Me.PictureBox2.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.C1_Current)
        Me.GroupBox10.Controls.Add(Me.Label2)
        Me.GroupBox10.Controls.Add(Me.Initiate_NO)
        Me.GroupBox10.Controls.Add(Me.C2_Current_R)
        Me.GroupBox10.Controls.Add(Me.Initiate_YES)
        Me.GroupBox10.Controls.Add(Me.C2_PF_R)
        Me.GroupBox10.Controls.Add(Me.Label80)
        Me.GroupBox10.Controls.Add(Me.C4_PF)
        Me.GroupBox10.Controls.Add(Me.Label96)
        Me.GroupBox10.Controls.Add(Me.C3_PF)
        Me.GroupBox10.Controls.Add(Me.Label82)
        Me.GroupBox10.Controls.Add(Me.Label81)
        Me.GroupBox10.Controls.Add(Me.C2_Current)
        Me.GroupBox10.Controls.Add(Me.C2_Voltage_R)
        Me.GroupBox10.Controls.Add(Me.Label79)
        Me.GroupBox10.Controls.Add(Me.C1_PF)
        Me.GroupBox10.Controls.Add(Me.Label68)
        Me.GroupBox10.Controls.Add(Me.C4_Current)
        Me.GroupBox10.Controls.Add(Me.C3_Current)
        Me.GroupBox10.Controls.Add(Me.C2_PF)
        Me.GroupBox10.Controls.Add(Me.C4_Voltage)
        Me.GroupBox10.Controls.Add(Me.C3_Voltage)
        Me.GroupBox10.Controls.Add(Me.C2_Voltage)
        Me.GroupBox10.Controls.Add(Me.C1_Voltage)
        Me.GroupBox10.Controls.Add(Me.Label74)
        Me.GroupBox10.Controls.Add(Me.Label73)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(428, 308)
        Me.GroupBox10.TabIndex = 53
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Course Calibration"
        '
        'C1_Current
        '
        Me.C1_Current.Location = New System.Drawing.Point(243, 61)
        Me.C1_Current.Name = "C1_Current"
        Me.C1_Current.Size = New System.Drawing.Size(53, 20)
        Me.C1_Current.TabIndex = 32
        Me.C1_Current.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 15)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Calibration Stage 2"
        '
        'Initiate_NO
        '
        Me.Initiate_NO.Enabled = False
        Me.Initiate_NO.Location = New System.Drawing.Point(243, 273)
        Me.Initiate_NO.Name = "Initiate_NO"
        Me.Initiate_NO.Size = New System.Drawing.Size(85, 29)
        Me.Initiate_NO.TabIndex = 50
        Me.Initiate_NO.Text = "SKIP"
        Me.Initiate_NO.UseVisualStyleBackColor = True
        '
        'C2_Current_R
        '
        Me.C2_Current_R.Location = New System.Drawing.Point(243, 152)
        Me.C2_Current_R.Name = "C2_Current_R"
        Me.C2_Current_R.Size = New System.Drawing.Size(53, 20)
        Me.C2_Current_R.TabIndex = 46
        Me.C2_Current_R.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Initiate_YES
        '
        Me.Initiate_YES.Enabled = False
        Me.Initiate_YES.Location = New System.Drawing.Point(125, 273)
        Me.Initiate_YES.Name = "Initiate_YES"
        Me.Initiate_YES.Size = New System.Drawing.Size(89, 29)
        Me.Initiate_YES.TabIndex = 49
        Me.Initiate_YES.Text = "PROCEED"
        Me.Initiate_YES.UseVisualStyleBackColor = True
        '
        'C2_PF_R
        '
        Me.C2_PF_R.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.C2_PF_R.Location = New System.Drawing.Point(335, 152)
        Me.C2_PF_R.Name = "C2_PF_R"
        Me.C2_PF_R.ReadOnly = True
        Me.C2_PF_R.Size = New System.Drawing.Size(55, 20)
        Me.C2_PF_R.TabIndex = 42
        Me.C2_PF_R.Text = "0.5"
        Me.C2_PF_R.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(6, 248)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(134, 15)
        Me.Label80.TabIndex = 28
        Me.Label80.Text = "Calibration Stage 5 "
        '
        'C4_PF
        '
        Me.C4_PF.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.C4_PF.Location = New System.Drawing.Point(335, 247)
        Me.C4_PF.Name = "C4_PF"
        Me.C4_PF.ReadOnly = True
        Me.C4_PF.Size = New System.Drawing.Size(55, 20)
        Me.C4_PF.TabIndex = 48
        Me.C4_PF.Text = "1.0"
        Me.C4_PF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(6, 200)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(130, 15)
        Me.Label96.TabIndex = 23
        Me.Label96.Text = "Calibration Stage 4"
        '
        'C3_PF
        '
        Me.C3_PF.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.C3_PF.Location = New System.Drawing.Point(335, 200)
        Me.C3_PF.Name = "C3_PF"
        Me.C3_PF.ReadOnly = True
        Me.C3_PF.Size = New System.Drawing.Size(55, 20)
        Me.C3_PF.TabIndex = 47
        Me.C3_PF.Text = "1.0"
        Me.C3_PF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(6, 154)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(130, 15)
        Me.Label82.TabIndex = 18
        Me.Label82.Text = "Calibration Stage 3"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label81.Location = New System.Drawing.Point(319, 13)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(103, 17)
        Me.Label81.TabIndex = 36
        Me.Label81.Text = "Power Factor"
        '
        'C2_Current
        '
        Me.C2_Current.Location = New System.Drawing.Point(243, 108)
        Me.C2_Current.Name = "C2_Current"
        Me.C2_Current.Size = New System.Drawing.Size(53, 20)
        Me.C2_Current.TabIndex = 46
        Me.C2_Current.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'C2_Voltage_R
        '
        Me.C2_Voltage_R.Location = New System.Drawing.Point(160, 153)
        Me.C2_Voltage_R.Name = "C2_Voltage_R"
        Me.C2_Voltage_R.Size = New System.Drawing.Size(54, 20)
        Me.C2_Voltage_R.TabIndex = 38
        Me.C2_Voltage_R.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(6, 62)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(130, 15)
        Me.Label79.TabIndex = 3
        Me.Label79.Text = "Calibration Stage 1"
        '
        'C1_PF
        '
        Me.C1_PF.AllowDrop = True
        Me.C1_PF.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.C1_PF.Location = New System.Drawing.Point(335, 60)
        Me.C1_PF.Name = "C1_PF"
        Me.C1_PF.ReadOnly = True
        Me.C1_PF.Size = New System.Drawing.Size(55, 20)
        Me.C1_PF.TabIndex = 45
        Me.C1_PF.Text = "1.0"
        Me.C1_PF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label68.Location = New System.Drawing.Point(6, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(139, 17)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "Calibration stage"
        '
        'C4_Current
        '
        Me.C4_Current.Location = New System.Drawing.Point(243, 247)
        Me.C4_Current.Name = "C4_Current"
        Me.C4_Current.Size = New System.Drawing.Size(53, 20)
        Me.C4_Current.TabIndex = 44
        Me.C4_Current.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'C3_Current
        '
        Me.C3_Current.Location = New System.Drawing.Point(243, 200)
        Me.C3_Current.Name = "C3_Current"
        Me.C3_Current.Size = New System.Drawing.Size(53, 20)
        Me.C3_Current.TabIndex = 43
        Me.C3_Current.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'C2_PF
        '
        Me.C2_PF.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.C2_PF.Location = New System.Drawing.Point(335, 107)
        Me.C2_PF.Name = "C2_PF"
        Me.C2_PF.ReadOnly = True
        Me.C2_PF.Size = New System.Drawing.Size(55, 20)
        Me.C2_PF.TabIndex = 42
        Me.C2_PF.Text = "0.5"
        Me.C2_PF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'C4_Voltage
        '
        Me.C4_Voltage.Location = New System.Drawing.Point(160, 247)
        Me.C4_Voltage.Name = "C4_Voltage"
        Me.C4_Voltage.Size = New System.Drawing.Size(54, 20)
        Me.C4_Voltage.TabIndex = 40
        Me.C4_Voltage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'C3_Voltage
        '
        Me.C3_Voltage.Location = New System.Drawing.Point(160, 199)
        Me.C3_Voltage.Name = "C3_Voltage"
        Me.C3_Voltage.Size = New System.Drawing.Size(54, 20)
        Me.C3_Voltage.TabIndex = 39
        Me.C3_Voltage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'C2_Voltage
        '
        Me.C2_Voltage.Location = New System.Drawing.Point(160, 109)
        Me.C2_Voltage.Name = "C2_Voltage"
        Me.C2_Voltage.Size = New System.Drawing.Size(54, 20)
        Me.C2_Voltage.TabIndex = 38
        Me.C2_Voltage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'C1_Voltage
        '
        Me.C1_Voltage.Location = New System.Drawing.Point(160, 60)
        Me.C1_Voltage.Name = "C1_Voltage"
        Me.C1_Voltage.Size = New System.Drawing.Size(54, 20)
        Me.C1_Voltage.TabIndex = 37
        Me.C1_Voltage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label74.Location = New System.Drawing.Point(240, 16)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(62, 17)
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "Current"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label73.Location = New System.Drawing.Point(157, 16)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(63, 17)
        Me.Label73.TabIndex = 1
        Me.Label73.Text = "Voltage"
        '
        'Cal_Stage
        '
        Me.Cal_Stage.BackColor = System.Drawing.Color.Silver
        Me.Cal_Stage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal_Stage.Location = New System.Drawing.Point(476, 16)
        Me.Cal_Stage.Name = "Cal_Stage"
        Me.Cal_Stage.Size = New System.Drawing.Size(328, 112)
        Me.Cal_Stage.TabIndex = 51
        Me.Cal_Stage.Text = "Initiate Calibration Process ?"
        Me.Cal_Stage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.EnterCalibration)
        Me.GroupBox17.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(813, 68)
        Me.GroupBox17.TabIndex = 17
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Enter Calibration Mode"
        '
        'EnterCalibration
        '
        Me.EnterCalibration.Enabled = False
        Me.EnterCalibration.Location = New System.Drawing.Point(11, 19)
        Me.EnterCalibration.Name = "EnterCalibration"
        Me.EnterCalibration.Size = New System.Drawing.Size(785, 37)
        Me.EnterCalibration.TabIndex = 0
        Me.EnterCalibration.Text = "&Enter Calibration Mode"
        Me.EnterCalibration.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox27)
        Me.TabPage3.Controls.Add(Me.PictureBox3)
        Me.TabPage3.Controls.Add(Me.Cal_status)
        Me.TabPage3.Controls.Add(Me.Save)
        Me.TabPage3.Controls.Add(Me.RichTextBox1)
        Me.TabPage3.Controls.Add(Me.Energy)
        Me.TabPage3.Controls.Add(Me.Meter_Present_3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(855, 664)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Energy Calibration"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.Start_Curr_NL)
        Me.GroupBox27.Controls.Add(Me.Max_Volt_NL)
        Me.GroupBox27.Controls.Add(Me.Label58)
        Me.GroupBox27.Controls.Add(Me.Label41)
        Me.GroupBox27.Controls.Add(Me.Meter_const_num)
        Me.GroupBox27.Controls.Add(Me.Label60)
        Me.GroupBox27.Location = New System.Drawing.Point(546, 8)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(225, 113)
        Me.GroupBox27.TabIndex = 62
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Meter Specifications"
        '
        'Start_Curr_NL
        '
        Me.Start_Curr_NL.Location = New System.Drawing.Point(167, 78)
        Me.Start_Curr_NL.Name = "Start_Curr_NL"
        Me.Start_Curr_NL.Size = New System.Drawing.Size(46, 20)
        Me.Start_Curr_NL.TabIndex = 6
        Me.Start_Curr_NL.Text = "30"
        Me.Start_Curr_NL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Max_Volt_NL
        '
        Me.Max_Volt_NL.Location = New System.Drawing.Point(166, 51)
        Me.Max_Volt_NL.Name = "Max_Volt_NL"
        Me.Max_Volt_NL.Size = New System.Drawing.Size(47, 20)
        Me.Max_Volt_NL.TabIndex = 5
        Me.Max_Volt_NL.Text = "288"
        Me.Max_Volt_NL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(6, 83)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(110, 13)
        Me.Label58.TabIndex = 4
        Me.Label58.Text = "Starting Current (mA) :"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 54)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(136, 13)
        Me.Label41.TabIndex = 3
        Me.Label41.Text = "Maximum Input Voltage (V):"
        '
        'Meter_const_num
        '
        Me.Meter_const_num.Location = New System.Drawing.Point(165, 23)
        Me.Meter_const_num.Maximum = New Decimal(New Integer() {16000, 0, 0, 0})
        Me.Meter_const_num.Name = "Meter_const_num"
        Me.Meter_const_num.ReadOnly = True
        Me.Meter_const_num.Size = New System.Drawing.Size(49, 20)
        Me.Meter_const_num.TabIndex = 2
        Me.Meter_const_num.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Meter_const_num.Value = New Decimal(New Integer() {3200, 0, 0, 0})
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(6, 25)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(149, 13)
        Me.Label60.TabIndex = 1
        Me.Label60.Text = "Meter Constant (imp/kWH)    :"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(292, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(217, 115)
        Me.PictureBox3.TabIndex = 61
        Me.PictureBox3.TabStop = False
        '
        'Cal_status
        '
        Me.Cal_status.Location = New System.Drawing.Point(200, 587)
        Me.Cal_status.Name = "Cal_status"
        Me.Cal_status.Size = New System.Drawing.Size(451, 13)
        Me.Cal_status.TabIndex = 59
        Me.Cal_status.Visible = False
        '
        'Save
        '
        Me.Save.Enabled = False
        Me.Save.Location = New System.Drawing.Point(68, 606)
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(703, 35)
        Me.Save.TabIndex = 58
        Me.Save.Text = "Save to EEPROM"
        Me.Save.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.RichTextBox1.Location = New System.Drawing.Point(68, 489)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(703, 82)
        Me.RichTextBox1.TabIndex = 57
        Me.RichTextBox1.Text = ""
        '
        'Energy
        '
        Me.Energy.Controls.Add(Me.Label40)
        Me.Energy.Controls.Add(Me.Label39)
        Me.Energy.Controls.Add(Me.React_prev_cal_1)
        Me.Energy.Controls.Add(Me.Act_prev_cal_2)
        Me.Energy.Controls.Add(Me.Act_prev_cal_1)
        Me.Energy.Controls.Add(Me.Label38)
        Me.Energy.Controls.Add(Me.Label36)
        Me.Energy.Controls.Add(Me.Reac_cal_1)
        Me.Energy.Controls.Add(Me.React_cal_val_1)
        Me.Energy.Controls.Add(Me.Label33)
        Me.Energy.Controls.Add(Me.Label28)
        Me.Energy.Controls.Add(Me.Act_cal_2)
        Me.Energy.Controls.Add(Me.Act_cal_val_2)
        Me.Energy.Controls.Add(Me.Label27)
        Me.Energy.Controls.Add(Me.Act_cal_1)
        Me.Energy.Controls.Add(Me.Act_cal_val_1)
        Me.Energy.Controls.Add(Me.Label26)
        Me.Energy.Controls.Add(Me.Label22)
        Me.Energy.Location = New System.Drawing.Point(68, 125)
        Me.Energy.Name = "Energy"
        Me.Energy.Size = New System.Drawing.Size(703, 358)
        Me.Energy.TabIndex = 55
        Me.Energy.TabStop = False
        Me.Energy.Text = "Energy Calibration"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(454, 265)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(84, 13)
        Me.Label40.TabIndex = 17
        Me.Label40.Text = "Previous Error %"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(317, 265)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(107, 13)
        Me.Label39.TabIndex = 16
        Me.Label39.Text = "Error % for Calibration"
        '
        'React_prev_cal_1
        '
        Me.React_prev_cal_1.AutoSize = True
        Me.React_prev_cal_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.React_prev_cal_1.Location = New System.Drawing.Point(473, 301)
        Me.React_prev_cal_1.Name = "React_prev_cal_1"
        Me.React_prev_cal_1.Size = New System.Drawing.Size(39, 25)
        Me.React_prev_cal_1.TabIndex = 15
        Me.React_prev_cal_1.Text = "0.0"
        '
        'Act_prev_cal_2
        '
        Me.Act_prev_cal_2.AutoSize = True
        Me.Act_prev_cal_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Act_prev_cal_2.Location = New System.Drawing.Point(473, 150)
        Me.Act_prev_cal_2.Name = "Act_prev_cal_2"
        Me.Act_prev_cal_2.Size = New System.Drawing.Size(39, 25)
        Me.Act_prev_cal_2.TabIndex = 14
        Me.Act_prev_cal_2.Text = "0.0"
        '
        'Act_prev_cal_1
        '
        Me.Act_prev_cal_1.AutoSize = True
        Me.Act_prev_cal_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Act_prev_cal_1.Location = New System.Drawing.Point(473, 94)
        Me.Act_prev_cal_1.Name = "Act_prev_cal_1"
        Me.Act_prev_cal_1.Size = New System.Drawing.Size(39, 25)
        Me.Act_prev_cal_1.TabIndex = 13
        Me.Act_prev_cal_1.Text = "0.0"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(454, 61)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(84, 13)
        Me.Label38.TabIndex = 12
        Me.Label38.Text = "Previous Error %"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(317, 61)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(107, 13)
        Me.Label36.TabIndex = 11
        Me.Label36.Text = "Error % for Calibration"
        '
        'Reac_cal_1
        '
        Me.Reac_cal_1.Location = New System.Drawing.Point(570, 298)
        Me.Reac_cal_1.Name = "Reac_cal_1"
        Me.Reac_cal_1.Size = New System.Drawing.Size(101, 30)
        Me.Reac_cal_1.TabIndex = 10
        Me.Reac_cal_1.Text = "Calibrate"
        Me.Reac_cal_1.UseVisualStyleBackColor = True
        '
        'React_cal_val_1
        '
        Me.React_cal_val_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.React_cal_val_1.Location = New System.Drawing.Point(332, 298)
        Me.React_cal_val_1.Name = "React_cal_val_1"
        Me.React_cal_val_1.Size = New System.Drawing.Size(80, 30)
        Me.React_cal_val_1.TabIndex = 9
        Me.React_cal_val_1.Text = "0.0"
        Me.React_cal_val_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(34, 303)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(254, 25)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "3. Error % at PF = 0.5 LAG :"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(228, 223)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(247, 25)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Reactive Energy Error %"
        '
        'Act_cal_2
        '
        Me.Act_cal_2.Location = New System.Drawing.Point(570, 145)
        Me.Act_cal_2.Name = "Act_cal_2"
        Me.Act_cal_2.Size = New System.Drawing.Size(101, 30)
        Me.Act_cal_2.TabIndex = 6
        Me.Act_cal_2.Text = "Calibrate"
        Me.Act_cal_2.UseVisualStyleBackColor = True
        '
        'Act_cal_val_2
        '
        Me.Act_cal_val_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Act_cal_val_2.Location = New System.Drawing.Point(332, 147)
        Me.Act_cal_val_2.Name = "Act_cal_val_2"
        Me.Act_cal_val_2.Size = New System.Drawing.Size(80, 30)
        Me.Act_cal_val_2.TabIndex = 5
        Me.Act_cal_val_2.Text = "0.0"
        Me.Act_cal_val_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(32, 152)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(254, 25)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "2. Error % at PF = 0.5 LAG :"
        '
        'Act_cal_1
        '
        Me.Act_cal_1.Location = New System.Drawing.Point(570, 91)
        Me.Act_cal_1.Name = "Act_cal_1"
        Me.Act_cal_1.Size = New System.Drawing.Size(101, 30)
        Me.Act_cal_1.TabIndex = 3
        Me.Act_cal_1.Text = "Calibrate"
        Me.Act_cal_1.UseVisualStyleBackColor = True
        '
        'Act_cal_val_1
        '
        Me.Act_cal_val_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Act_cal_val_1.Location = New System.Drawing.Point(332, 91)
        Me.Act_cal_val_1.Name = "Act_cal_val_1"
        Me.Act_cal_val_1.Size = New System.Drawing.Size(80, 30)
        Me.Act_cal_val_1.TabIndex = 2
        Me.Act_cal_val_1.Text = "0.0"
        Me.Act_cal_val_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(32, 96)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(209, 25)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "1. Error % at PF = 1.0 :"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(239, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(224, 25)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Active Energy Error %"
        '
        'Meter_Present_3
        '
        Me.Meter_Present_3.AutoSize = True
        Me.Meter_Present_3.BackColor = System.Drawing.Color.Red
        Me.Meter_Present_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Meter_Present_3.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.Meter_Present_3.Location = New System.Drawing.Point(64, 51)
        Me.Meter_Present_3.Name = "Meter_Present_3"
        Me.Meter_Present_3.Size = New System.Drawing.Size(170, 20)
        Me.Meter_Present_3.TabIndex = 7
        Me.Meter_Present_3.Text = "Meter Disconnected"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Save_Cal)
        Me.TabPage4.Controls.Add(Me.Save_Status)
        Me.TabPage4.Controls.Add(Me.GroupBox26)
        Me.TabPage4.Controls.Add(Me.GroupBox25)
        Me.TabPage4.Controls.Add(Me.GroupBox23)
        Me.TabPage4.Controls.Add(Me.GroupBox22)
        Me.TabPage4.Controls.Add(Me.PictureBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox20)
        Me.TabPage4.Controls.Add(Me.Meter_Present_4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(855, 664)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Power Calibration"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Save_Cal
        '
        Me.Save_Cal.Location = New System.Drawing.Point(15, 603)
        Me.Save_Cal.Name = "Save_Cal"
        Me.Save_Cal.Size = New System.Drawing.Size(826, 35)
        Me.Save_Cal.TabIndex = 68
        Me.Save_Cal.Text = "Save to EEPROM"
        Me.Save_Cal.UseVisualStyleBackColor = True
        '
        'Save_Status
        '
        Me.Save_Status.Location = New System.Drawing.Point(207, 575)
        Me.Save_Status.Name = "Save_Status"
        Me.Save_Status.Size = New System.Drawing.Size(451, 13)
        Me.Save_Status.TabIndex = 67
        Me.Save_Status.Visible = False
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.F_CAL_VAR_D)
        Me.GroupBox26.Controls.Add(Me.Label64)
        Me.GroupBox26.Controls.Add(Me.F_CAL_VAR_P)
        Me.GroupBox26.Controls.Add(Me.F_CAL_VAR_B)
        Me.GroupBox26.Controls.Add(Me.F_CAL_VAR_E)
        Me.GroupBox26.Controls.Add(Me.Label65)
        Me.GroupBox26.Controls.Add(Me.F_CAL_VAR)
        Me.GroupBox26.Controls.Add(Me.Label67)
        Me.GroupBox26.Controls.Add(Me.F_CAL_VAR_IP)
        Me.GroupBox26.Controls.Add(Me.Label69)
        Me.GroupBox26.Location = New System.Drawing.Point(6, 416)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(841, 79)
        Me.GroupBox26.TabIndex = 66
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Reactive Power (VAR)"
        '
        'F_CAL_VAR_D
        '
        Me.F_CAL_VAR_D.AutoSize = True
        Me.F_CAL_VAR_D.Location = New System.Drawing.Point(23, 40)
        Me.F_CAL_VAR_D.Name = "F_CAL_VAR_D"
        Me.F_CAL_VAR_D.Size = New System.Drawing.Size(14, 13)
        Me.F_CAL_VAR_D.TabIndex = 19
        Me.F_CAL_VAR_D.TabStop = True
        Me.F_CAL_VAR_D.UseVisualStyleBackColor = True
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(6, 16)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(90, 15)
        Me.Label64.TabIndex = 9
        Me.Label64.Text = "PF = 0.5 LAG"
        '
        'F_CAL_VAR_P
        '
        Me.F_CAL_VAR_P.Location = New System.Drawing.Point(757, 40)
        Me.F_CAL_VAR_P.Name = "F_CAL_VAR_P"
        Me.F_CAL_VAR_P.Size = New System.Drawing.Size(78, 13)
        Me.F_CAL_VAR_P.TabIndex = 8
        Me.F_CAL_VAR_P.Visible = False
        '
        'F_CAL_VAR_B
        '
        Me.F_CAL_VAR_B.Enabled = False
        Me.F_CAL_VAR_B.Location = New System.Drawing.Point(640, 32)
        Me.F_CAL_VAR_B.Name = "F_CAL_VAR_B"
        Me.F_CAL_VAR_B.Size = New System.Drawing.Size(102, 28)
        Me.F_CAL_VAR_B.TabIndex = 6
        Me.F_CAL_VAR_B.Text = "Calibrate"
        Me.F_CAL_VAR_B.UseVisualStyleBackColor = True
        '
        'F_CAL_VAR_E
        '
        Me.F_CAL_VAR_E.Location = New System.Drawing.Point(562, 37)
        Me.F_CAL_VAR_E.Name = "F_CAL_VAR_E"
        Me.F_CAL_VAR_E.Size = New System.Drawing.Size(64, 20)
        Me.F_CAL_VAR_E.TabIndex = 5
        Me.F_CAL_VAR_E.Text = "0.00"
        Me.F_CAL_VAR_E.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(505, 40)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(43, 13)
        Me.Label65.TabIndex = 4
        Me.Label65.Text = "Error %:"
        '
        'F_CAL_VAR
        '
        Me.F_CAL_VAR.AutoSize = True
        Me.F_CAL_VAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F_CAL_VAR.Location = New System.Drawing.Point(413, 40)
        Me.F_CAL_VAR.Name = "F_CAL_VAR"
        Me.F_CAL_VAR.Size = New System.Drawing.Size(25, 13)
        Me.F_CAL_VAR.TabIndex = 3
        Me.F_CAL_VAR.Text = "0.0"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(260, 40)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(147, 13)
        Me.Label67.TabIndex = 2
        Me.Label67.Text = "Meter Reactive Power (VAR):"
        '
        'F_CAL_VAR_IP
        '
        Me.F_CAL_VAR_IP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F_CAL_VAR_IP.Location = New System.Drawing.Point(166, 37)
        Me.F_CAL_VAR_IP.Name = "F_CAL_VAR_IP"
        Me.F_CAL_VAR_IP.Size = New System.Drawing.Size(72, 20)
        Me.F_CAL_VAR_IP.TabIndex = 1
        Me.F_CAL_VAR_IP.Text = "2078.460"
        Me.F_CAL_VAR_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(43, 40)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(117, 13)
        Me.Label69.TabIndex = 0
        Me.Label69.Text = "Reactive Power (VAR):"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_PF_D)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_D)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_PF_P)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_PF_B)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_PF_E)
        Me.GroupBox25.Controls.Add(Me.Label59)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_PF)
        Me.GroupBox25.Controls.Add(Me.Label57)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_PF_IP)
        Me.GroupBox25.Controls.Add(Me.Label56)
        Me.GroupBox25.Controls.Add(Me.Label55)
        Me.GroupBox25.Controls.Add(Me.Label52)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_P)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_B)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_E)
        Me.GroupBox25.Controls.Add(Me.Label49)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W)
        Me.GroupBox25.Controls.Add(Me.Label53)
        Me.GroupBox25.Controls.Add(Me.F_CAL_W_IP)
        Me.GroupBox25.Controls.Add(Me.Label54)
        Me.GroupBox25.Location = New System.Drawing.Point(6, 264)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(841, 123)
        Me.GroupBox25.TabIndex = 65
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Active Power (W)"
        '
        'F_CAL_W_PF_D
        '
        Me.F_CAL_W_PF_D.AutoSize = True
        Me.F_CAL_W_PF_D.Location = New System.Drawing.Point(23, 96)
        Me.F_CAL_W_PF_D.Name = "F_CAL_W_PF_D"
        Me.F_CAL_W_PF_D.Size = New System.Drawing.Size(14, 13)
        Me.F_CAL_W_PF_D.TabIndex = 20
        Me.F_CAL_W_PF_D.TabStop = True
        Me.F_CAL_W_PF_D.UseVisualStyleBackColor = True
        '
        'F_CAL_W_D
        '
        Me.F_CAL_W_D.AutoSize = True
        Me.F_CAL_W_D.Location = New System.Drawing.Point(23, 40)
        Me.F_CAL_W_D.Name = "F_CAL_W_D"
        Me.F_CAL_W_D.Size = New System.Drawing.Size(14, 13)
        Me.F_CAL_W_D.TabIndex = 19
        Me.F_CAL_W_D.TabStop = True
        Me.F_CAL_W_D.UseVisualStyleBackColor = True
        '
        'F_CAL_W_PF_P
        '
        Me.F_CAL_W_PF_P.Location = New System.Drawing.Point(757, 96)
        Me.F_CAL_W_PF_P.Name = "F_CAL_W_PF_P"
        Me.F_CAL_W_PF_P.Size = New System.Drawing.Size(78, 13)
        Me.F_CAL_W_PF_P.TabIndex = 18
        Me.F_CAL_W_PF_P.Visible = False
        '
        'F_CAL_W_PF_B
        '
        Me.F_CAL_W_PF_B.Enabled = False
        Me.F_CAL_W_PF_B.Location = New System.Drawing.Point(640, 88)
        Me.F_CAL_W_PF_B.Name = "F_CAL_W_PF_B"
        Me.F_CAL_W_PF_B.Size = New System.Drawing.Size(102, 28)
        Me.F_CAL_W_PF_B.TabIndex = 17
        Me.F_CAL_W_PF_B.Text = "Calibrate"
        Me.F_CAL_W_PF_B.UseVisualStyleBackColor = True
        '
        'F_CAL_W_PF_E
        '
        Me.F_CAL_W_PF_E.Location = New System.Drawing.Point(562, 93)
        Me.F_CAL_W_PF_E.Name = "F_CAL_W_PF_E"
        Me.F_CAL_W_PF_E.Size = New System.Drawing.Size(64, 20)
        Me.F_CAL_W_PF_E.TabIndex = 16
        Me.F_CAL_W_PF_E.Text = "0.00"
        Me.F_CAL_W_PF_E.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(505, 94)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(51, 15)
        Me.Label59.TabIndex = 15
        Me.Label59.Text = "Error %:"
        '
        'F_CAL_W_PF
        '
        Me.F_CAL_W_PF.AutoSize = True
        Me.F_CAL_W_PF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F_CAL_W_PF.Location = New System.Drawing.Point(413, 96)
        Me.F_CAL_W_PF.Name = "F_CAL_W_PF"
        Me.F_CAL_W_PF.Size = New System.Drawing.Size(25, 13)
        Me.F_CAL_W_PF.TabIndex = 14
        Me.F_CAL_W_PF.Text = "0.0"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(260, 96)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(136, 15)
        Me.Label57.TabIndex = 13
        Me.Label57.Text = "Meter Active Power (W):"
        '
        'F_CAL_W_PF_IP
        '
        Me.F_CAL_W_PF_IP.Location = New System.Drawing.Point(166, 93)
        Me.F_CAL_W_PF_IP.Name = "F_CAL_W_PF_IP"
        Me.F_CAL_W_PF_IP.ReadOnly = True
        Me.F_CAL_W_PF_IP.Size = New System.Drawing.Size(72, 20)
        Me.F_CAL_W_PF_IP.TabIndex = 12
        Me.F_CAL_W_PF_IP.Text = "1200.000"
        Me.F_CAL_W_PF_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(43, 96)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(101, 15)
        Me.Label56.TabIndex = 11
        Me.Label56.Text = "Active Power (W):"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(6, 69)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(90, 15)
        Me.Label55.TabIndex = 10
        Me.Label55.Text = "PF = 0.5 LAG"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(6, 16)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(60, 15)
        Me.Label52.TabIndex = 9
        Me.Label52.Text = "PF = 1.0"
        '
        'F_CAL_W_P
        '
        Me.F_CAL_W_P.Location = New System.Drawing.Point(757, 40)
        Me.F_CAL_W_P.Name = "F_CAL_W_P"
        Me.F_CAL_W_P.Size = New System.Drawing.Size(78, 13)
        Me.F_CAL_W_P.TabIndex = 8
        Me.F_CAL_W_P.Visible = False
        '
        'F_CAL_W_B
        '
        Me.F_CAL_W_B.Enabled = False
        Me.F_CAL_W_B.Location = New System.Drawing.Point(640, 32)
        Me.F_CAL_W_B.Name = "F_CAL_W_B"
        Me.F_CAL_W_B.Size = New System.Drawing.Size(102, 28)
        Me.F_CAL_W_B.TabIndex = 6
        Me.F_CAL_W_B.Text = "Calibrate"
        Me.F_CAL_W_B.UseVisualStyleBackColor = True
        '
        'F_CAL_W_E
        '
        Me.F_CAL_W_E.Location = New System.Drawing.Point(562, 37)
        Me.F_CAL_W_E.Name = "F_CAL_W_E"
        Me.F_CAL_W_E.Size = New System.Drawing.Size(64, 20)
        Me.F_CAL_W_E.TabIndex = 5
        Me.F_CAL_W_E.Text = "0.00"
        Me.F_CAL_W_E.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(505, 38)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(51, 15)
        Me.Label49.TabIndex = 4
        Me.Label49.Text = "Error %:"
        '
        'F_CAL_W
        '
        Me.F_CAL_W.AutoSize = True
        Me.F_CAL_W.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F_CAL_W.Location = New System.Drawing.Point(413, 40)
        Me.F_CAL_W.Name = "F_CAL_W"
        Me.F_CAL_W.Size = New System.Drawing.Size(25, 13)
        Me.F_CAL_W.TabIndex = 3
        Me.F_CAL_W.Text = "0.0"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(260, 38)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(136, 15)
        Me.Label53.TabIndex = 2
        Me.Label53.Text = "Meter Active Power (W):"
        '
        'F_CAL_W_IP
        '
        Me.F_CAL_W_IP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F_CAL_W_IP.Location = New System.Drawing.Point(166, 37)
        Me.F_CAL_W_IP.Name = "F_CAL_W_IP"
        Me.F_CAL_W_IP.Size = New System.Drawing.Size(72, 20)
        Me.F_CAL_W_IP.TabIndex = 1
        Me.F_CAL_W_IP.Text = "2400.000"
        Me.F_CAL_W_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(43, 38)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(101, 15)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "Active Power (W):"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.F_CAL_I_P)
        Me.GroupBox23.Controls.Add(Me.F_CAL_I_B)
        Me.GroupBox23.Controls.Add(Me.F_CAL_I_E)
        Me.GroupBox23.Controls.Add(Me.Label48)
        Me.GroupBox23.Controls.Add(Me.F_CAL_I)
        Me.GroupBox23.Controls.Add(Me.Label50)
        Me.GroupBox23.Controls.Add(Me.F_CAL_I_IP)
        Me.GroupBox23.Controls.Add(Me.Label51)
        Me.GroupBox23.Location = New System.Drawing.Point(6, 171)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(841, 66)
        Me.GroupBox23.TabIndex = 64
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Current (A)"
        '
        'F_CAL_I_P
        '
        Me.F_CAL_I_P.Location = New System.Drawing.Point(757, 33)
        Me.F_CAL_I_P.Name = "F_CAL_I_P"
        Me.F_CAL_I_P.Size = New System.Drawing.Size(78, 13)
        Me.F_CAL_I_P.TabIndex = 8
        Me.F_CAL_I_P.Visible = False
        '
        'F_CAL_I_B
        '
        Me.F_CAL_I_B.Location = New System.Drawing.Point(640, 25)
        Me.F_CAL_I_B.Name = "F_CAL_I_B"
        Me.F_CAL_I_B.Size = New System.Drawing.Size(102, 28)
        Me.F_CAL_I_B.TabIndex = 6
        Me.F_CAL_I_B.Text = "Calibrate"
        Me.F_CAL_I_B.UseVisualStyleBackColor = True
        '
        'F_CAL_I_E
        '
        Me.F_CAL_I_E.Location = New System.Drawing.Point(562, 30)
        Me.F_CAL_I_E.Name = "F_CAL_I_E"
        Me.F_CAL_I_E.Size = New System.Drawing.Size(64, 20)
        Me.F_CAL_I_E.TabIndex = 5
        Me.F_CAL_I_E.Text = "0.00"
        Me.F_CAL_I_E.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(505, 33)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(51, 15)
        Me.Label48.TabIndex = 4
        Me.Label48.Text = "Error %:"
        '
        'F_CAL_I
        '
        Me.F_CAL_I.AutoSize = True
        Me.F_CAL_I.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F_CAL_I.Location = New System.Drawing.Point(413, 33)
        Me.F_CAL_I.Name = "F_CAL_I"
        Me.F_CAL_I.Size = New System.Drawing.Size(25, 13)
        Me.F_CAL_I.TabIndex = 3
        Me.F_CAL_I.Text = "0.0"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(260, 31)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(103, 15)
        Me.Label50.TabIndex = 2
        Me.Label50.Text = "Meter Current (A):"
        '
        'F_CAL_I_IP
        '
        Me.F_CAL_I_IP.Location = New System.Drawing.Point(166, 30)
        Me.F_CAL_I_IP.Name = "F_CAL_I_IP"
        Me.F_CAL_I_IP.Size = New System.Drawing.Size(60, 20)
        Me.F_CAL_I_IP.TabIndex = 1
        Me.F_CAL_I_IP.Text = "10.00"
        Me.F_CAL_I_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(20, 31)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(130, 15)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "Calibration Current (A):"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.F_CAL_V_P)
        Me.GroupBox22.Controls.Add(Me.F_CAL_V_B)
        Me.GroupBox22.Controls.Add(Me.F_CAL_V_E)
        Me.GroupBox22.Controls.Add(Me.Label47)
        Me.GroupBox22.Controls.Add(Me.F_CAL_V)
        Me.GroupBox22.Controls.Add(Me.Label46)
        Me.GroupBox22.Controls.Add(Me.F_CAL_V_IP)
        Me.GroupBox22.Controls.Add(Me.Label45)
        Me.GroupBox22.Location = New System.Drawing.Point(6, 78)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(841, 66)
        Me.GroupBox22.TabIndex = 63
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Voltage (V)"
        '
        'F_CAL_V_P
        '
        Me.F_CAL_V_P.Location = New System.Drawing.Point(757, 33)
        Me.F_CAL_V_P.Name = "F_CAL_V_P"
        Me.F_CAL_V_P.Size = New System.Drawing.Size(78, 13)
        Me.F_CAL_V_P.TabIndex = 7
        Me.F_CAL_V_P.Visible = False
        '
        'F_CAL_V_B
        '
        Me.F_CAL_V_B.Location = New System.Drawing.Point(640, 25)
        Me.F_CAL_V_B.Name = "F_CAL_V_B"
        Me.F_CAL_V_B.Size = New System.Drawing.Size(102, 28)
        Me.F_CAL_V_B.TabIndex = 6
        Me.F_CAL_V_B.Text = "Calibrate"
        Me.F_CAL_V_B.UseVisualStyleBackColor = True
        '
        'F_CAL_V_E
        '
        Me.F_CAL_V_E.Location = New System.Drawing.Point(562, 30)
        Me.F_CAL_V_E.Name = "F_CAL_V_E"
        Me.F_CAL_V_E.Size = New System.Drawing.Size(64, 20)
        Me.F_CAL_V_E.TabIndex = 5
        Me.F_CAL_V_E.Text = "0.00"
        Me.F_CAL_V_E.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(505, 31)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(51, 15)
        Me.Label47.TabIndex = 4
        Me.Label47.Text = "Error %:"
        '
        'F_CAL_V
        '
        Me.F_CAL_V.AutoSize = True
        Me.F_CAL_V.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F_CAL_V.Location = New System.Drawing.Point(413, 33)
        Me.F_CAL_V.Name = "F_CAL_V"
        Me.F_CAL_V.Size = New System.Drawing.Size(25, 13)
        Me.F_CAL_V.TabIndex = 3
        Me.F_CAL_V.Text = "0.0"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(260, 31)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(104, 15)
        Me.Label46.TabIndex = 2
        Me.Label46.Text = "Meter Voltage (V):"
        '
        'F_CAL_V_IP
        '
        Me.F_CAL_V_IP.Location = New System.Drawing.Point(166, 30)
        Me.F_CAL_V_IP.Name = "F_CAL_V_IP"
        Me.F_CAL_V_IP.Size = New System.Drawing.Size(60, 20)
        Me.F_CAL_V_IP.TabIndex = 1
        Me.F_CAL_V_IP.Text = "240.0"
        Me.F_CAL_V_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(20, 31)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(131, 15)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Calibration Voltage (V):"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(330, 6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(164, 44)
        Me.PictureBox5.TabIndex = 62
        Me.PictureBox5.TabStop = False
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Meter_Const_IP)
        Me.GroupBox20.Controls.Add(Me.Label44)
        Me.GroupBox20.Location = New System.Drawing.Point(593, 6)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(225, 55)
        Me.GroupBox20.TabIndex = 61
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Meter Specifications"
        '
        'Meter_Const_IP
        '
        Me.Meter_Const_IP.Location = New System.Drawing.Point(165, 23)
        Me.Meter_Const_IP.Name = "Meter_Const_IP"
        Me.Meter_Const_IP.ReadOnly = True
        Me.Meter_Const_IP.Size = New System.Drawing.Size(49, 20)
        Me.Meter_Const_IP.TabIndex = 2
        Me.Meter_Const_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 25)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(149, 13)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "Meter Constant (imp/kWH)    :"
        '
        'Meter_Present_4
        '
        Me.Meter_Present_4.AutoSize = True
        Me.Meter_Present_4.BackColor = System.Drawing.Color.Red
        Me.Meter_Present_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Meter_Present_4.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.Meter_Present_4.Location = New System.Drawing.Point(61, 23)
        Me.Meter_Present_4.Name = "Meter_Present_4"
        Me.Meter_Present_4.Size = New System.Drawing.Size(170, 20)
        Me.Meter_Present_4.TabIndex = 8
        Me.Meter_Present_4.Text = "Meter Disconnected"
        '
        'SerialPort1
        '
        Me.SerialPort1.ReadTimeout = 5000
        Me.SerialPort1.WriteTimeout = 1000
        '
        'UpdateTimer
        '
        Me.UpdateTimer.Interval = 500
        '
        'Meter_detect_Timer
        '
        Me.Meter_detect_Timer.Interval = 300
        '
        'UpdateCurrentTimer
        '
        Me.UpdateCurrentTimer.Interval = 2000
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(165, 23)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(49, 20)
        Me.NumericUpDown1.TabIndex = 2
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 25)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(149, 13)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "Meter Constant (imp/kWH)    :"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 694)
        Me.Controls.Add(Me.Main_Tabs)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Norvador Energy Meter - 1 Phase"
        Me.Main_Tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Nor_dis.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Big_dis.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.RegView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.Meter_Const_Enter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox21.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        CType(Me.Meter_const_num, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Energy.ResumeLayout(False)
        Me.Energy.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        CType(Me.Meter_Const_IP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
