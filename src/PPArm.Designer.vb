Partial Class PPArm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.rbWorkHead1 = New System.Windows.Forms.RadioButton()
        Me.btnPP_Pick = New System.Windows.Forms.Button()
        Me.btnPP_Place = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnPPGoTrashCan = New System.Windows.Forms.Button()
        Me.btnPPGoSpace = New System.Windows.Forms.Button()
        Me.btnPP_PickPlace = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPP_Home = New System.Windows.Forms.Button()
        Me.btnPP_GiveupDie = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.btnTrashVacuumOff = New System.Windows.Forms.Button()
        Me.btnTrashVacuumOn = New System.Windows.Forms.Button()
        Me.btnPepperPotVacuumOff = New System.Windows.Forms.Button()
        Me.btnPepperPotVacuumNoGo = New System.Windows.Forms.Button()
        Me.btnPepperPotVacuumOn = New System.Windows.Forms.Button()
        Me.btnPPZ2VacuumOff = New System.Windows.Forms.Button()
        Me.btnPPZ2VacuumNoGo = New System.Windows.Forms.Button()
        Me.btnPPZ2VacuumOn = New System.Windows.Forms.Button()
        Me.btnPPZ1VacuumOff = New System.Windows.Forms.Button()
        Me.btnPPZ1VacuumNoGo = New System.Windows.Forms.Button()
        Me.btnPPZ1VacuumOn = New System.Windows.Forms.Button()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.lblPPXHomeSafeSensor = New System.Windows.Forms.Label()
        Me.lblPepperPotVacuumOK = New System.Windows.Forms.Label()
        Me.lblPPZ2FlowSensor = New System.Windows.Forms.Label()
        Me.lblPPZ1FlowSensor = New System.Windows.Forms.Label()
        Me.lblPPVacuumOK = New System.Windows.Forms.Label()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnPPY = New System.Windows.Forms.Button()
        Me.btnNeedle = New System.Windows.Forms.Button()
        Me.btnPPZ2 = New System.Windows.Forms.Button()
        Me.btnPPZ1 = New System.Windows.Forms.Button()
        Me.btnPPX = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.txt_AddBlue_µm = New System.Windows.Forms.TextBox()
        Me.txt_AddBlue_UsedCupTimes = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudmaxPlaceFailC = New System.Windows.Forms.NumericUpDown()
        Me.lbl_maxPlaceFailC = New System.Windows.Forms.Label()
        Me.nudDifferentCupContinueVisionFailCount = New System.Windows.Forms.NumericUpDown()
        Me.lbl_maxPickFailC = New System.Windows.Forms.Label()
        Me.nudTotalVisionFailCount = New System.Windows.Forms.NumericUpDown()
        Me.lblTotalVisionFailCount = New System.Windows.Forms.Label()
        Me.nudSameCupContinueVisionFailCount = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.rbMeasureAir = New System.Windows.Forms.RadioButton()
        Me.rbMeasureVacuum = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtNeedleMin = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNeedleMax = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btn_Undo = New System.Windows.Forms.Button()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.nudTrash_AirC = New System.Windows.Forms.NumericUpDown()
        Me.txtTrash_AirOn = New System.Windows.Forms.TextBox()
        Me.txtTrash_AirOFF = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.txt_SafeHeight = New System.Windows.Forms.TextBox()
        Me.txt_DieHeight = New System.Windows.Forms.TextBox()
        Me.txt_NeedleFirstGoDis = New System.Windows.Forms.TextBox()
        Me.txt_H21Data = New System.Windows.Forms.TextBox()
        Me.txt_H22Data = New System.Windows.Forms.TextBox()
        Me.txt_PlaceOffsetData = New System.Windows.Forms.TextBox()
        Me.txt_H11Data = New System.Windows.Forms.TextBox()
        Me.txt_H3Data = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.txtNZTouchPos = New System.Windows.Forms.TextBox()
        Me.txtNZGoUpPos = New System.Windows.Forms.TextBox()
        Me.txtNZGobackPos = New System.Windows.Forms.TextBox()
        Me.lblNZTouchPos = New System.Windows.Forms.Label()
        Me.lblNZGoUpPos = New System.Windows.Forms.Label()
        Me.lblNZGobackPos = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtCleanTouchDiePos2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtXGoCleanCup2 = New System.Windows.Forms.TextBox()
        Me.txtXPickDie2 = New System.Windows.Forms.TextBox()
        Me.txtXGoSpace2 = New System.Windows.Forms.TextBox()
        Me.txtXGoTrashCan2 = New System.Windows.Forms.TextBox()
        Me.txtPlaceTouchDiePos2 = New System.Windows.Forms.TextBox()
        Me.txtXStartAcquirePos2 = New System.Windows.Forms.TextBox()
        Me.txtPickTouchDiePos2 = New System.Windows.Forms.TextBox()
        Me.txtXEndAcquirePos2 = New System.Windows.Forms.TextBox()
        Me.txtPPYPickDiePos2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPlaceTouchDiePos2 = New System.Windows.Forms.Label()
        Me.lblPPYPickDiePos2 = New System.Windows.Forms.Label()
        Me.lblPickTouchDiePos2 = New System.Windows.Forms.Label()
        Me.lblXPickDie2 = New System.Windows.Forms.Label()
        Me.lblXGoSpace2 = New System.Windows.Forms.Label()
        Me.lblXGoTrashCan2 = New System.Windows.Forms.Label()
        Me.lblXStartAcquirePos2 = New System.Windows.Forms.Label()
        Me.lblXEndAcquirePos2 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCleanTouchDiePos1 = New System.Windows.Forms.TextBox()
        Me.txtXGoCleanCup1 = New System.Windows.Forms.TextBox()
        Me.txtXPickDie1 = New System.Windows.Forms.TextBox()
        Me.txtXGoSpace1 = New System.Windows.Forms.TextBox()
        Me.txtXGoTrashCan1 = New System.Windows.Forms.TextBox()
        Me.txtPlaceTouchDiePos1 = New System.Windows.Forms.TextBox()
        Me.txtXStartAcquirePos1 = New System.Windows.Forms.TextBox()
        Me.txtPickTouchDiePos1 = New System.Windows.Forms.TextBox()
        Me.txtXEndAcquirePos1 = New System.Windows.Forms.TextBox()
        Me.txtPPYPickDiePos1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPlaceTouchDiePos1 = New System.Windows.Forms.Label()
        Me.lblPickTouchDiePos1 = New System.Windows.Forms.Label()
        Me.lblPPYPickDiePos1 = New System.Windows.Forms.Label()
        Me.lblXPickDie1 = New System.Windows.Forms.Label()
        Me.lblXGoSpace1 = New System.Windows.Forms.Label()
        Me.lblXGoTrashCan1 = New System.Windows.Forms.Label()
        Me.lblXStartAcquirePos1 = New System.Windows.Forms.Label()
        Me.lblXEndAcquirePos1 = New System.Windows.Forms.Label()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.txtPepperpotVac = New System.Windows.Forms.TextBox()
        Me.txtPepperpotVacOff = New System.Windows.Forms.TextBox()
        Me.txtNeedleUpDelay = New System.Windows.Forms.TextBox()
        Me.txtDispenseDie = New System.Windows.Forms.TextBox()
        Me.txtPPXdelaytime = New System.Windows.Forms.TextBox()
        Me.lblPepperpotVac = New System.Windows.Forms.Label()
        Me.lblPepperpotVacOff = New System.Windows.Forms.Label()
        Me.lblNeedleUpDelay = New System.Windows.Forms.Label()
        Me.labDispenseDie = New System.Windows.Forms.Label()
        Me.lblPPXdelaytime = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtAirCup = New System.Windows.Forms.TextBox()
        Me.txt_MaxChangeHeadC = New System.Windows.Forms.TextBox()
        Me.txt_MaxCleanNeedleC = New System.Windows.Forms.TextBox()
        Me.txt_MaxCleanHeadC = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_MaxChangeHeadC = New System.Windows.Forms.Label()
        Me.lbl_MaxCleanNeedleC = New System.Windows.Forms.Label()
        Me.lbl_MaxCleanHeadC = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.UserPPAlignment1 = New UserPPAlignment()
        Me.lbMessage = New System.Windows.Forms.ListBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.nudmaxPlaceFailC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDifferentCupContinueVisionFailCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalVisionFailCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSameCupContinueVisionFailCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nudTrash_AirC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.ItemSize = New System.Drawing.Size(120, 35)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1264, 780)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 11
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.SteelBlue
        Me.TabPage4.Controls.Add(Me.GroupBox20)
        Me.TabPage4.Location = New System.Drawing.Point(4, 39)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1256, 737)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "基本功能"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.Color.SteelBlue
        Me.GroupBox20.Controls.Add(Me.GroupBox1)
        Me.GroupBox20.ForeColor = System.Drawing.Color.White
        Me.GroupBox20.Location = New System.Drawing.Point(8, 13)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(734, 523)
        Me.GroupBox20.TabIndex = 8
        Me.GroupBox20.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.btnPP_Pick)
        Me.GroupBox1.Controls.Add(Me.btnPP_Place)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.btnPP_PickPlace)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(718, 497)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PP System"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RadioButton1)
        Me.GroupBox8.Controls.Add(Me.rbWorkHead1)
        Me.GroupBox8.Location = New System.Drawing.Point(10, 19)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(271, 61)
        Me.GroupBox8.TabIndex = 16
        Me.GroupBox8.TabStop = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.Location = New System.Drawing.Point(142, 25)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(91, 20)
        Me.RadioButton1.TabIndex = 15
        Me.RadioButton1.Text = "PP Head 2"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'rbWorkHead1
        '
        Me.rbWorkHead1.AutoSize = True
        Me.rbWorkHead1.Checked = True
        Me.rbWorkHead1.ForeColor = System.Drawing.Color.Black
        Me.rbWorkHead1.Location = New System.Drawing.Point(8, 25)
        Me.rbWorkHead1.Name = "rbWorkHead1"
        Me.rbWorkHead1.Size = New System.Drawing.Size(91, 20)
        Me.rbWorkHead1.TabIndex = 14
        Me.rbWorkHead1.TabStop = True
        Me.rbWorkHead1.Text = "PP Head 1"
        Me.rbWorkHead1.UseVisualStyleBackColor = True
        '
        'btnPP_Pick
        '
        Me.btnPP_Pick.ForeColor = System.Drawing.Color.Black
        Me.btnPP_Pick.Location = New System.Drawing.Point(18, 276)
        Me.btnPP_Pick.Name = "btnPP_Pick"
        Me.btnPP_Pick.Size = New System.Drawing.Size(196, 65)
        Me.btnPP_Pick.TabIndex = 7
        Me.btnPP_Pick.Text = "PP_Cmd_Pick"
        Me.btnPP_Pick.UseVisualStyleBackColor = True
        '
        'btnPP_Place
        '
        Me.btnPP_Place.ForeColor = System.Drawing.Color.Black
        Me.btnPP_Place.Location = New System.Drawing.Point(18, 350)
        Me.btnPP_Place.Name = "btnPP_Place"
        Me.btnPP_Place.Size = New System.Drawing.Size(196, 65)
        Me.btnPP_Place.TabIndex = 2
        Me.btnPP_Place.Text = "PP_Cmd_Place"
        Me.btnPP_Place.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnPPGoTrashCan)
        Me.GroupBox7.Controls.Add(Me.btnPPGoSpace)
        Me.GroupBox7.ForeColor = System.Drawing.Color.White
        Me.GroupBox7.Location = New System.Drawing.Point(276, 86)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(240, 184)
        Me.GroupBox7.TabIndex = 10
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Go"
        '
        'btnPPGoTrashCan
        '
        Me.btnPPGoTrashCan.BackColor = System.Drawing.Color.Transparent
        Me.btnPPGoTrashCan.ForeColor = System.Drawing.Color.Black
        Me.btnPPGoTrashCan.Location = New System.Drawing.Point(30, 105)
        Me.btnPPGoTrashCan.Name = "btnPPGoTrashCan"
        Me.btnPPGoTrashCan.Size = New System.Drawing.Size(180, 61)
        Me.btnPPGoTrashCan.TabIndex = 6
        Me.btnPPGoTrashCan.Text = "PP Go TrashCan"
        Me.btnPPGoTrashCan.UseVisualStyleBackColor = False
        '
        'btnPPGoSpace
        '
        Me.btnPPGoSpace.BackColor = System.Drawing.Color.Transparent
        Me.btnPPGoSpace.ForeColor = System.Drawing.Color.Black
        Me.btnPPGoSpace.Location = New System.Drawing.Point(30, 34)
        Me.btnPPGoSpace.Name = "btnPPGoSpace"
        Me.btnPPGoSpace.Size = New System.Drawing.Size(180, 61)
        Me.btnPPGoSpace.TabIndex = 0
        Me.btnPPGoSpace.Text = "PP Go Space"
        Me.btnPPGoSpace.UseVisualStyleBackColor = False
        '
        'btnPP_PickPlace
        '
        Me.btnPP_PickPlace.ForeColor = System.Drawing.Color.Black
        Me.btnPP_PickPlace.Location = New System.Drawing.Point(18, 424)
        Me.btnPP_PickPlace.Name = "btnPP_PickPlace"
        Me.btnPP_PickPlace.Size = New System.Drawing.Size(196, 65)
        Me.btnPP_PickPlace.TabIndex = 1
        Me.btnPP_PickPlace.Text = "PP_Cmd_Pick_n_place"
        Me.btnPP_PickPlace.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnPP_Home)
        Me.GroupBox2.Controls.Add(Me.btnPP_GiveupDie)
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(6, 86)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(224, 184)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Command"
        '
        'btnPP_Home
        '
        Me.btnPP_Home.ForeColor = System.Drawing.Color.Black
        Me.btnPP_Home.Location = New System.Drawing.Point(12, 31)
        Me.btnPP_Home.Name = "btnPP_Home"
        Me.btnPP_Home.Size = New System.Drawing.Size(196, 65)
        Me.btnPP_Home.TabIndex = 8
        Me.btnPP_Home.Text = "PP_Cmd_Home"
        Me.btnPP_Home.UseVisualStyleBackColor = True
        '
        'btnPP_GiveupDie
        '
        Me.btnPP_GiveupDie.ForeColor = System.Drawing.Color.Black
        Me.btnPP_GiveupDie.Location = New System.Drawing.Point(12, 105)
        Me.btnPP_GiveupDie.Name = "btnPP_GiveupDie"
        Me.btnPP_GiveupDie.Size = New System.Drawing.Size(196, 65)
        Me.btnPP_GiveupDie.TabIndex = 0
        Me.btnPP_GiveupDie.Text = "PPCmd_GiveUpDie"
        Me.btnPP_GiveupDie.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.SteelBlue
        Me.TabPage2.Controls.Add(Me.GroupBox29)
        Me.TabPage2.Controls.Add(Me.GroupBox30)
        Me.TabPage2.Controls.Add(Me.GroupBox31)
        Me.TabPage2.Location = New System.Drawing.Point(4, 39)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1256, 737)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "除錯"
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.btnTrashVacuumOff)
        Me.GroupBox29.Controls.Add(Me.btnTrashVacuumOn)
        Me.GroupBox29.Controls.Add(Me.btnPepperPotVacuumOff)
        Me.GroupBox29.Controls.Add(Me.btnPepperPotVacuumNoGo)
        Me.GroupBox29.Controls.Add(Me.btnPepperPotVacuumOn)
        Me.GroupBox29.Controls.Add(Me.btnPPZ2VacuumOff)
        Me.GroupBox29.Controls.Add(Me.btnPPZ2VacuumNoGo)
        Me.GroupBox29.Controls.Add(Me.btnPPZ2VacuumOn)
        Me.GroupBox29.Controls.Add(Me.btnPPZ1VacuumOff)
        Me.GroupBox29.Controls.Add(Me.btnPPZ1VacuumNoGo)
        Me.GroupBox29.Controls.Add(Me.btnPPZ1VacuumOn)
        Me.GroupBox29.ForeColor = System.Drawing.Color.White
        Me.GroupBox29.Location = New System.Drawing.Point(18, 26)
        Me.GroupBox29.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox29.Size = New System.Drawing.Size(357, 464)
        Me.GroupBox29.TabIndex = 31
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Vacuum"
        '
        'btnTrashVacuumOff
        '
        Me.btnTrashVacuumOff.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnTrashVacuumOff.ForeColor = System.Drawing.Color.Black
        Me.btnTrashVacuumOff.Location = New System.Drawing.Point(122, 338)
        Me.btnTrashVacuumOff.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnTrashVacuumOff.Name = "btnTrashVacuumOff"
        Me.btnTrashVacuumOff.Size = New System.Drawing.Size(114, 89)
        Me.btnTrashVacuumOff.TabIndex = 18
        Me.btnTrashVacuumOff.Text = "Trash OFF"
        Me.btnTrashVacuumOff.UseVisualStyleBackColor = True
        '
        'btnTrashVacuumOn
        '
        Me.btnTrashVacuumOn.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnTrashVacuumOn.ForeColor = System.Drawing.Color.Black
        Me.btnTrashVacuumOn.Location = New System.Drawing.Point(7, 338)
        Me.btnTrashVacuumOn.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnTrashVacuumOn.Name = "btnTrashVacuumOn"
        Me.btnTrashVacuumOn.Size = New System.Drawing.Size(109, 89)
        Me.btnTrashVacuumOn.TabIndex = 17
        Me.btnTrashVacuumOn.Text = "Trash Vac"
        Me.btnTrashVacuumOn.UseVisualStyleBackColor = True
        '
        'btnPepperPotVacuumOff
        '
        Me.btnPepperPotVacuumOff.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnPepperPotVacuumOff.ForeColor = System.Drawing.Color.Black
        Me.btnPepperPotVacuumOff.Location = New System.Drawing.Point(243, 234)
        Me.btnPepperPotVacuumOff.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPepperPotVacuumOff.Name = "btnPepperPotVacuumOff"
        Me.btnPepperPotVacuumOff.Size = New System.Drawing.Size(107, 89)
        Me.btnPepperPotVacuumOff.TabIndex = 16
        Me.btnPepperPotVacuumOff.Text = "Needle Air"
        Me.btnPepperPotVacuumOff.UseVisualStyleBackColor = True
        '
        'btnPepperPotVacuumNoGo
        '
        Me.btnPepperPotVacuumNoGo.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnPepperPotVacuumNoGo.ForeColor = System.Drawing.Color.Black
        Me.btnPepperPotVacuumNoGo.Location = New System.Drawing.Point(122, 234)
        Me.btnPepperPotVacuumNoGo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPepperPotVacuumNoGo.Name = "btnPepperPotVacuumNoGo"
        Me.btnPepperPotVacuumNoGo.Size = New System.Drawing.Size(114, 89)
        Me.btnPepperPotVacuumNoGo.TabIndex = 15
        Me.btnPepperPotVacuumNoGo.Text = "Needle Vacuum Off"
        Me.btnPepperPotVacuumNoGo.UseVisualStyleBackColor = True
        '
        'btnPepperPotVacuumOn
        '
        Me.btnPepperPotVacuumOn.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnPepperPotVacuumOn.ForeColor = System.Drawing.Color.Black
        Me.btnPepperPotVacuumOn.Location = New System.Drawing.Point(7, 234)
        Me.btnPepperPotVacuumOn.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPepperPotVacuumOn.Name = "btnPepperPotVacuumOn"
        Me.btnPepperPotVacuumOn.Size = New System.Drawing.Size(109, 89)
        Me.btnPepperPotVacuumOn.TabIndex = 14
        Me.btnPepperPotVacuumOn.Text = "Needle Vacuum On"
        Me.btnPepperPotVacuumOn.UseVisualStyleBackColor = True
        '
        'btnPPZ2VacuumOff
        '
        Me.btnPPZ2VacuumOff.ForeColor = System.Drawing.Color.Black
        Me.btnPPZ2VacuumOff.Location = New System.Drawing.Point(243, 130)
        Me.btnPPZ2VacuumOff.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPZ2VacuumOff.Name = "btnPPZ2VacuumOff"
        Me.btnPPZ2VacuumOff.Size = New System.Drawing.Size(107, 89)
        Me.btnPPZ2VacuumOff.TabIndex = 13
        Me.btnPPZ2VacuumOff.Text = "PP2 Air"
        Me.btnPPZ2VacuumOff.UseVisualStyleBackColor = True
        '
        'btnPPZ2VacuumNoGo
        '
        Me.btnPPZ2VacuumNoGo.ForeColor = System.Drawing.Color.Black
        Me.btnPPZ2VacuumNoGo.Location = New System.Drawing.Point(123, 130)
        Me.btnPPZ2VacuumNoGo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPZ2VacuumNoGo.Name = "btnPPZ2VacuumNoGo"
        Me.btnPPZ2VacuumNoGo.Size = New System.Drawing.Size(114, 89)
        Me.btnPPZ2VacuumNoGo.TabIndex = 12
        Me.btnPPZ2VacuumNoGo.Text = "PP1 Vacuum Off"
        Me.btnPPZ2VacuumNoGo.UseVisualStyleBackColor = True
        '
        'btnPPZ2VacuumOn
        '
        Me.btnPPZ2VacuumOn.ForeColor = System.Drawing.Color.Black
        Me.btnPPZ2VacuumOn.Location = New System.Drawing.Point(7, 130)
        Me.btnPPZ2VacuumOn.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPZ2VacuumOn.Name = "btnPPZ2VacuumOn"
        Me.btnPPZ2VacuumOn.Size = New System.Drawing.Size(109, 89)
        Me.btnPPZ2VacuumOn.TabIndex = 11
        Me.btnPPZ2VacuumOn.Text = "PP2 Vacuum On"
        Me.btnPPZ2VacuumOn.UseVisualStyleBackColor = True
        '
        'btnPPZ1VacuumOff
        '
        Me.btnPPZ1VacuumOff.ForeColor = System.Drawing.Color.Black
        Me.btnPPZ1VacuumOff.Location = New System.Drawing.Point(244, 26)
        Me.btnPPZ1VacuumOff.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPZ1VacuumOff.Name = "btnPPZ1VacuumOff"
        Me.btnPPZ1VacuumOff.Size = New System.Drawing.Size(107, 89)
        Me.btnPPZ1VacuumOff.TabIndex = 10
        Me.btnPPZ1VacuumOff.Text = "PP1 Air"
        Me.btnPPZ1VacuumOff.UseVisualStyleBackColor = True
        '
        'btnPPZ1VacuumNoGo
        '
        Me.btnPPZ1VacuumNoGo.ForeColor = System.Drawing.Color.Black
        Me.btnPPZ1VacuumNoGo.Location = New System.Drawing.Point(124, 26)
        Me.btnPPZ1VacuumNoGo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPZ1VacuumNoGo.Name = "btnPPZ1VacuumNoGo"
        Me.btnPPZ1VacuumNoGo.Size = New System.Drawing.Size(114, 89)
        Me.btnPPZ1VacuumNoGo.TabIndex = 9
        Me.btnPPZ1VacuumNoGo.Text = "PP1 Vacuum Off"
        Me.btnPPZ1VacuumNoGo.UseVisualStyleBackColor = True
        '
        'btnPPZ1VacuumOn
        '
        Me.btnPPZ1VacuumOn.ForeColor = System.Drawing.Color.Black
        Me.btnPPZ1VacuumOn.Location = New System.Drawing.Point(7, 26)
        Me.btnPPZ1VacuumOn.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPZ1VacuumOn.Name = "btnPPZ1VacuumOn"
        Me.btnPPZ1VacuumOn.Size = New System.Drawing.Size(109, 89)
        Me.btnPPZ1VacuumOn.TabIndex = 5
        Me.btnPPZ1VacuumOn.Text = "PP1 Vacuum On"
        Me.btnPPZ1VacuumOn.UseVisualStyleBackColor = True
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.lblPPXHomeSafeSensor)
        Me.GroupBox30.Controls.Add(Me.lblPepperPotVacuumOK)
        Me.GroupBox30.Controls.Add(Me.lblPPZ2FlowSensor)
        Me.GroupBox30.Controls.Add(Me.lblPPZ1FlowSensor)
        Me.GroupBox30.Controls.Add(Me.lblPPVacuumOK)
        Me.GroupBox30.ForeColor = System.Drawing.Color.White
        Me.GroupBox30.Location = New System.Drawing.Point(67, 498)
        Me.GroupBox30.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox30.Size = New System.Drawing.Size(308, 191)
        Me.GroupBox30.TabIndex = 27
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Sensor"
        '
        'lblPPXHomeSafeSensor
        '
        Me.lblPPXHomeSafeSensor.AutoSize = True
        Me.lblPPXHomeSafeSensor.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblPPXHomeSafeSensor.Location = New System.Drawing.Point(31, 147)
        Me.lblPPXHomeSafeSensor.Name = "lblPPXHomeSafeSensor"
        Me.lblPPXHomeSafeSensor.Size = New System.Drawing.Size(112, 16)
        Me.lblPPXHomeSafeSensor.TabIndex = 23
        Me.lblPPXHomeSafeSensor.Text = "PP X Home Safe"
        '
        'lblPepperPotVacuumOK
        '
        Me.lblPepperPotVacuumOK.AutoSize = True
        Me.lblPepperPotVacuumOK.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblPepperPotVacuumOK.Location = New System.Drawing.Point(31, 35)
        Me.lblPepperPotVacuumOK.Name = "lblPepperPotVacuumOK"
        Me.lblPepperPotVacuumOK.Size = New System.Drawing.Size(146, 16)
        Me.lblPepperPotVacuumOK.TabIndex = 22
        Me.lblPepperPotVacuumOK.Text = "PepperPotVacuumOK"
        '
        'lblPPZ2FlowSensor
        '
        Me.lblPPZ2FlowSensor.AutoSize = True
        Me.lblPPZ2FlowSensor.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblPPZ2FlowSensor.Location = New System.Drawing.Point(31, 119)
        Me.lblPPZ2FlowSensor.Name = "lblPPZ2FlowSensor"
        Me.lblPPZ2FlowSensor.Size = New System.Drawing.Size(114, 16)
        Me.lblPPZ2FlowSensor.TabIndex = 11
        Me.lblPPZ2FlowSensor.Text = "PPZ2FlowSensor"
        '
        'lblPPZ1FlowSensor
        '
        Me.lblPPZ1FlowSensor.AutoSize = True
        Me.lblPPZ1FlowSensor.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblPPZ1FlowSensor.Location = New System.Drawing.Point(31, 91)
        Me.lblPPZ1FlowSensor.Name = "lblPPZ1FlowSensor"
        Me.lblPPZ1FlowSensor.Size = New System.Drawing.Size(114, 16)
        Me.lblPPZ1FlowSensor.TabIndex = 10
        Me.lblPPZ1FlowSensor.Text = "PPZ1FlowSensor"
        '
        'lblPPVacuumOK
        '
        Me.lblPPVacuumOK.AutoSize = True
        Me.lblPPVacuumOK.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblPPVacuumOK.Location = New System.Drawing.Point(31, 63)
        Me.lblPPVacuumOK.Name = "lblPPVacuumOK"
        Me.lblPPVacuumOK.Size = New System.Drawing.Size(99, 16)
        Me.lblPPVacuumOK.TabIndex = 9
        Me.lblPPVacuumOK.Text = "PPVacuumOK"
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.GroupBox14)
        Me.GroupBox31.Controls.Add(Me.GroupBox13)
        Me.GroupBox31.Controls.Add(Me.GroupBox11)
        Me.GroupBox31.Controls.Add(Me.GroupBox17)
        Me.GroupBox31.Controls.Add(Me.btnPPY)
        Me.GroupBox31.Controls.Add(Me.btnNeedle)
        Me.GroupBox31.Controls.Add(Me.btnPPZ2)
        Me.GroupBox31.Controls.Add(Me.btnPPZ1)
        Me.GroupBox31.Controls.Add(Me.btnPPX)
        Me.GroupBox31.ForeColor = System.Drawing.Color.White
        Me.GroupBox31.Location = New System.Drawing.Point(402, 26)
        Me.GroupBox31.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox31.Size = New System.Drawing.Size(504, 663)
        Me.GroupBox31.TabIndex = 26
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Motor"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label16)
        Me.GroupBox14.Controls.Add(Me.Label17)
        Me.GroupBox14.ForeColor = System.Drawing.Color.White
        Me.GroupBox14.Location = New System.Drawing.Point(171, 271)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(173, 100)
        Me.GroupBox14.TabIndex = 17
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "PP Z2 Speed"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(17, 71)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(123, 16)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "2. Touch Cup(Up)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(17, 37)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 16)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "1. Back"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label12)
        Me.GroupBox13.Controls.Add(Me.Label13)
        Me.GroupBox13.ForeColor = System.Drawing.Color.White
        Me.GroupBox13.Location = New System.Drawing.Point(171, 518)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(181, 100)
        Me.GroupBox13.TabIndex = 16
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Needle Speed"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(117, 16)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "2. Blue Tape(Up)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(144, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "1. Move Down(Back)"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label10)
        Me.GroupBox11.Controls.Add(Me.Label11)
        Me.GroupBox11.ForeColor = System.Drawing.Color.White
        Me.GroupBox11.Location = New System.Drawing.Point(171, 149)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(302, 100)
        Me.GroupBox11.TabIndex = 15
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "PP Z1 Speed"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(179, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "2. Needle Up Height(Back)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(278, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "1. Touch Cup(Up) And Move Down(Back)"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label19)
        Me.GroupBox17.Controls.Add(Me.Label20)
        Me.GroupBox17.ForeColor = System.Drawing.Color.White
        Me.GroupBox17.Location = New System.Drawing.Point(171, 27)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(160, 100)
        Me.GroupBox17.TabIndex = 14
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "PP X Speed"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 66)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(107, 16)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "2. Center ( 90° )"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(100, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "1. Run ( 180° )"
        '
        'btnPPY
        '
        Me.btnPPY.BackColor = System.Drawing.Color.Transparent
        Me.btnPPY.ForeColor = System.Drawing.Color.Black
        Me.btnPPY.Location = New System.Drawing.Point(31, 395)
        Me.btnPPY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPY.Name = "btnPPY"
        Me.btnPPY.Size = New System.Drawing.Size(112, 112)
        Me.btnPPY.TabIndex = 4
        Me.btnPPY.Text = "PPY"
        Me.btnPPY.UseVisualStyleBackColor = False
        '
        'btnNeedle
        '
        Me.btnNeedle.BackColor = System.Drawing.Color.Transparent
        Me.btnNeedle.ForeColor = System.Drawing.Color.Black
        Me.btnNeedle.Location = New System.Drawing.Point(31, 518)
        Me.btnNeedle.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnNeedle.Name = "btnNeedle"
        Me.btnNeedle.Size = New System.Drawing.Size(112, 112)
        Me.btnNeedle.TabIndex = 3
        Me.btnNeedle.Text = "Needle"
        Me.btnNeedle.UseVisualStyleBackColor = False
        '
        'btnPPZ2
        '
        Me.btnPPZ2.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ2.ForeColor = System.Drawing.Color.Black
        Me.btnPPZ2.Location = New System.Drawing.Point(31, 272)
        Me.btnPPZ2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPZ2.Name = "btnPPZ2"
        Me.btnPPZ2.Size = New System.Drawing.Size(112, 112)
        Me.btnPPZ2.TabIndex = 2
        Me.btnPPZ2.Text = "PPZ2"
        Me.btnPPZ2.UseVisualStyleBackColor = False
        '
        'btnPPZ1
        '
        Me.btnPPZ1.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ1.ForeColor = System.Drawing.Color.Black
        Me.btnPPZ1.Location = New System.Drawing.Point(31, 149)
        Me.btnPPZ1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPZ1.Name = "btnPPZ1"
        Me.btnPPZ1.Size = New System.Drawing.Size(112, 112)
        Me.btnPPZ1.TabIndex = 1
        Me.btnPPZ1.Text = "PPZ1"
        Me.btnPPZ1.UseVisualStyleBackColor = False
        '
        'btnPPX
        '
        Me.btnPPX.BackColor = System.Drawing.Color.Transparent
        Me.btnPPX.ForeColor = System.Drawing.Color.Black
        Me.btnPPX.Location = New System.Drawing.Point(31, 26)
        Me.btnPPX.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPPX.Name = "btnPPX"
        Me.btnPPX.Size = New System.Drawing.Size(112, 112)
        Me.btnPPX.TabIndex = 0
        Me.btnPPX.Text = "PPX"
        Me.btnPPX.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.SteelBlue
        Me.TabPage3.Controls.Add(Me.GroupBox15)
        Me.TabPage3.Controls.Add(Me.GroupBox12)
        Me.TabPage3.Controls.Add(Me.GroupBox10)
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Controls.Add(Me.lblProductName)
        Me.TabPage3.Controls.Add(Me.btnUndo)
        Me.TabPage3.Controls.Add(Me.btnSave)
        Me.TabPage3.Controls.Add(Me.btn_Undo)
        Me.TabPage3.Controls.Add(Me.btn_Save)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox34)
        Me.TabPage3.Controls.Add(Me.GroupBox33)
        Me.TabPage3.Controls.Add(Me.GroupBox32)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 39)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1256, 737)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "參數"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.txt_AddBlue_µm)
        Me.GroupBox15.Controls.Add(Me.txt_AddBlue_UsedCupTimes)
        Me.GroupBox15.Controls.Add(Me.Label21)
        Me.GroupBox15.Controls.Add(Me.Label18)
        Me.GroupBox15.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox15.Location = New System.Drawing.Point(918, 523)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(297, 100)
        Me.GroupBox15.TabIndex = 28
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "自動補償藍膜厚 (Process)"
        '
        'txt_AddBlue_µm
        '
        Me.txt_AddBlue_µm.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_AddBlue_µm.Location = New System.Drawing.Point(224, 58)
        Me.txt_AddBlue_µm.Name = "txt_AddBlue_µm"
        Me.txt_AddBlue_µm.Size = New System.Drawing.Size(61, 27)
        Me.txt_AddBlue_µm.TabIndex = 13
        '
        'txt_AddBlue_UsedCupTimes
        '
        Me.txt_AddBlue_UsedCupTimes.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_AddBlue_UsedCupTimes.Location = New System.Drawing.Point(224, 25)
        Me.txt_AddBlue_UsedCupTimes.Name = "txt_AddBlue_UsedCupTimes"
        Me.txt_AddBlue_UsedCupTimes.Size = New System.Drawing.Size(61, 27)
        Me.txt_AddBlue_UsedCupTimes.TabIndex = 12
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(15, 58)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(211, 27)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "補償藍膜厚(µm)"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(15, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(211, 27)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Cup使用次數(千)"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label14)
        Me.GroupBox12.Controls.Add(Me.nudmaxPlaceFailC)
        Me.GroupBox12.Controls.Add(Me.lbl_maxPlaceFailC)
        Me.GroupBox12.Controls.Add(Me.nudDifferentCupContinueVisionFailCount)
        Me.GroupBox12.Controls.Add(Me.lbl_maxPickFailC)
        Me.GroupBox12.Controls.Add(Me.nudTotalVisionFailCount)
        Me.GroupBox12.Controls.Add(Me.lblTotalVisionFailCount)
        Me.GroupBox12.Controls.Add(Me.nudSameCupContinueVisionFailCount)
        Me.GroupBox12.Controls.Add(Me.Label15)
        Me.GroupBox12.ForeColor = System.Drawing.Color.White
        Me.GroupBox12.Location = New System.Drawing.Point(306, 525)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(449, 184)
        Me.GroupBox12.TabIndex = 27
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Alarm"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 61)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(311, 25)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "不同吸嘴連續挑揀失敗暫停(次數)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudmaxPlaceFailC
        '
        Me.nudmaxPlaceFailC.Location = New System.Drawing.Point(323, 137)
        Me.nudmaxPlaceFailC.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudmaxPlaceFailC.Name = "nudmaxPlaceFailC"
        Me.nudmaxPlaceFailC.Size = New System.Drawing.Size(71, 27)
        Me.nudmaxPlaceFailC.TabIndex = 8
        '
        'lbl_maxPlaceFailC
        '
        Me.lbl_maxPlaceFailC.Location = New System.Drawing.Point(6, 138)
        Me.lbl_maxPlaceFailC.Name = "lbl_maxPlaceFailC"
        Me.lbl_maxPlaceFailC.Size = New System.Drawing.Size(311, 25)
        Me.lbl_maxPlaceFailC.TabIndex = 7
        Me.lbl_maxPlaceFailC.Text = "連續放置失敗數暫停"
        Me.lbl_maxPlaceFailC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudDifferentCupContinueVisionFailCount
        '
        Me.nudDifferentCupContinueVisionFailCount.Location = New System.Drawing.Point(323, 59)
        Me.nudDifferentCupContinueVisionFailCount.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudDifferentCupContinueVisionFailCount.Name = "nudDifferentCupContinueVisionFailCount"
        Me.nudDifferentCupContinueVisionFailCount.Size = New System.Drawing.Size(71, 27)
        Me.nudDifferentCupContinueVisionFailCount.TabIndex = 12
        '
        'lbl_maxPickFailC
        '
        Me.lbl_maxPickFailC.Location = New System.Drawing.Point(6, 34)
        Me.lbl_maxPickFailC.Name = "lbl_maxPickFailC"
        Me.lbl_maxPickFailC.Size = New System.Drawing.Size(311, 25)
        Me.lbl_maxPickFailC.TabIndex = 11
        Me.lbl_maxPickFailC.Text = "單一吸嘴連續挑揀失敗暫停(次數)"
        Me.lbl_maxPickFailC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudTotalVisionFailCount
        '
        Me.nudTotalVisionFailCount.Location = New System.Drawing.Point(323, 88)
        Me.nudTotalVisionFailCount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalVisionFailCount.Name = "nudTotalVisionFailCount"
        Me.nudTotalVisionFailCount.Size = New System.Drawing.Size(71, 27)
        Me.nudTotalVisionFailCount.TabIndex = 10
        '
        'lblTotalVisionFailCount
        '
        Me.lblTotalVisionFailCount.Location = New System.Drawing.Point(6, 88)
        Me.lblTotalVisionFailCount.Name = "lblTotalVisionFailCount"
        Me.lblTotalVisionFailCount.Size = New System.Drawing.Size(311, 25)
        Me.lblTotalVisionFailCount.TabIndex = 9
        Me.lblTotalVisionFailCount.Text = "不同吸嘴挑揀晶片累計失敗良率(失敗次數)"
        Me.lblTotalVisionFailCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudSameCupContinueVisionFailCount
        '
        Me.nudSameCupContinueVisionFailCount.Location = New System.Drawing.Point(323, 30)
        Me.nudSameCupContinueVisionFailCount.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudSameCupContinueVisionFailCount.Name = "nudSameCupContinueVisionFailCount"
        Me.nudSameCupContinueVisionFailCount.Size = New System.Drawing.Size(71, 27)
        Me.nudSameCupContinueVisionFailCount.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(395, 92)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 16)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "/ 1000"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.rbMeasureAir)
        Me.GroupBox10.Controls.Add(Me.rbMeasureVacuum)
        Me.GroupBox10.ForeColor = System.Drawing.Color.White
        Me.GroupBox10.Location = New System.Drawing.Point(918, 39)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(153, 100)
        Me.GroupBox10.TabIndex = 26
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Measure"
        '
        'rbMeasureAir
        '
        Me.rbMeasureAir.AutoSize = True
        Me.rbMeasureAir.ForeColor = System.Drawing.Color.Black
        Me.rbMeasureAir.Location = New System.Drawing.Point(18, 64)
        Me.rbMeasureAir.Name = "rbMeasureAir"
        Me.rbMeasureAir.Size = New System.Drawing.Size(46, 20)
        Me.rbMeasureAir.TabIndex = 1
        Me.rbMeasureAir.TabStop = True
        Me.rbMeasureAir.Text = "Air"
        Me.rbMeasureAir.UseVisualStyleBackColor = True
        '
        'rbMeasureVacuum
        '
        Me.rbMeasureVacuum.AutoSize = True
        Me.rbMeasureVacuum.ForeColor = System.Drawing.Color.Black
        Me.rbMeasureVacuum.Location = New System.Drawing.Point(18, 33)
        Me.rbMeasureVacuum.Name = "rbMeasureVacuum"
        Me.rbMeasureVacuum.Size = New System.Drawing.Size(79, 20)
        Me.rbMeasureVacuum.TabIndex = 0
        Me.rbMeasureVacuum.TabStop = True
        Me.rbMeasureVacuum.Text = "Vacuum"
        Me.rbMeasureVacuum.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtNeedleMin)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtNeedleMax)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.ForeColor = System.Drawing.Color.White
        Me.GroupBox9.Location = New System.Drawing.Point(918, 178)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(153, 127)
        Me.GroupBox9.TabIndex = 25
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Needle"
        '
        'txtNeedleMin
        '
        Me.txtNeedleMin.Location = New System.Drawing.Point(88, 78)
        Me.txtNeedleMin.Name = "txtNeedleMin"
        Me.txtNeedleMin.Size = New System.Drawing.Size(48, 27)
        Me.txtNeedleMin.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(15, 81)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Min"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNeedleMax
        '
        Me.txtNeedleMax.Location = New System.Drawing.Point(88, 41)
        Me.txtNeedleMax.Name = "txtNeedleMax"
        Me.txtNeedleMax.Size = New System.Drawing.Size(48, 27)
        Me.txtNeedleMax.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Max"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.ForeColor = System.Drawing.Color.White
        Me.lblProductName.Location = New System.Drawing.Point(10, 10)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(51, 16)
        Me.lblProductName.TabIndex = 24
        Me.lblProductName.Text = "Label2"
        '
        'btnUndo
        '
        Me.btnUndo.Location = New System.Drawing.Point(1106, 146)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(129, 72)
        Me.btnUndo.TabIndex = 23
        Me.btnUndo.Text = "Undo"
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(1106, 39)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(129, 72)
        Me.btnSave.TabIndex = 23
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btn_Undo
        '
        Me.btn_Undo.ForeColor = System.Drawing.Color.Black
        Me.btn_Undo.Location = New System.Drawing.Point(1373, 154)
        Me.btn_Undo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Undo.Name = "btn_Undo"
        Me.btn_Undo.Size = New System.Drawing.Size(107, 100)
        Me.btn_Undo.TabIndex = 21
        Me.btn_Undo.Text = "Undo "
        Me.btn_Undo.UseVisualStyleBackColor = True
        '
        'btn_Save
        '
        Me.btn_Save.ForeColor = System.Drawing.Color.Black
        Me.btn_Save.Location = New System.Drawing.Point(1373, 29)
        Me.btn_Save.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(107, 100)
        Me.btn_Save.TabIndex = 20
        Me.btn_Save.Text = "存檔"
        Me.btn_Save.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.nudTrash_AirC)
        Me.GroupBox6.Controls.Add(Me.txtTrash_AirOn)
        Me.GroupBox6.Controls.Add(Me.txtTrash_AirOFF)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.ForeColor = System.Drawing.Color.White
        Me.GroupBox6.Location = New System.Drawing.Point(918, 344)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Size = New System.Drawing.Size(207, 140)
        Me.GroupBox6.TabIndex = 19
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "PP 吹廢晶動作參數"
        '
        'nudTrash_AirC
        '
        Me.nudTrash_AirC.Location = New System.Drawing.Point(124, 101)
        Me.nudTrash_AirC.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudTrash_AirC.Name = "nudTrash_AirC"
        Me.nudTrash_AirC.Size = New System.Drawing.Size(47, 27)
        Me.nudTrash_AirC.TabIndex = 6
        '
        'txtTrash_AirOn
        '
        Me.txtTrash_AirOn.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtTrash_AirOn.Location = New System.Drawing.Point(124, 23)
        Me.txtTrash_AirOn.MaxLength = 4
        Me.txtTrash_AirOn.Name = "txtTrash_AirOn"
        Me.txtTrash_AirOn.Size = New System.Drawing.Size(55, 27)
        Me.txtTrash_AirOn.TabIndex = 5
        Me.txtTrash_AirOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTrash_AirOFF
        '
        Me.txtTrash_AirOFF.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtTrash_AirOFF.Location = New System.Drawing.Point(124, 62)
        Me.txtTrash_AirOFF.MaxLength = 4
        Me.txtTrash_AirOFF.Name = "txtTrash_AirOFF"
        Me.txtTrash_AirOFF.Size = New System.Drawing.Size(55, 27)
        Me.txtTrash_AirOFF.TabIndex = 1
        Me.txtTrash_AirOFF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(16, 29)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(102, 16)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Air(300ms)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(16, 103)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(102, 16)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "次數(1)"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(16, 65)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(102, 16)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "No Go(200ms)"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.txt_SafeHeight)
        Me.GroupBox34.Controls.Add(Me.txt_DieHeight)
        Me.GroupBox34.Controls.Add(Me.txt_NeedleFirstGoDis)
        Me.GroupBox34.Controls.Add(Me.txt_H21Data)
        Me.GroupBox34.Controls.Add(Me.txt_H22Data)
        Me.GroupBox34.Controls.Add(Me.txt_PlaceOffsetData)
        Me.GroupBox34.Controls.Add(Me.txt_H11Data)
        Me.GroupBox34.Controls.Add(Me.txt_H3Data)
        Me.GroupBox34.Controls.Add(Me.Label35)
        Me.GroupBox34.Controls.Add(Me.Label33)
        Me.GroupBox34.Controls.Add(Me.Label32)
        Me.GroupBox34.Controls.Add(Me.Label2)
        Me.GroupBox34.Controls.Add(Me.Label1)
        Me.GroupBox34.Controls.Add(Me.Label36)
        Me.GroupBox34.Controls.Add(Me.Label34)
        Me.GroupBox34.Controls.Add(Me.Label31)
        Me.GroupBox34.ForeColor = System.Drawing.Color.White
        Me.GroupBox34.Location = New System.Drawing.Point(585, 232)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(311, 287)
        Me.GroupBox34.TabIndex = 18
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Offset"
        '
        'txt_SafeHeight
        '
        Me.txt_SafeHeight.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_SafeHeight.Location = New System.Drawing.Point(219, 243)
        Me.txt_SafeHeight.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_SafeHeight.Name = "txt_SafeHeight"
        Me.txt_SafeHeight.Size = New System.Drawing.Size(60, 27)
        Me.txt_SafeHeight.TabIndex = 83
        '
        'txt_DieHeight
        '
        Me.txt_DieHeight.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_DieHeight.Location = New System.Drawing.Point(219, 212)
        Me.txt_DieHeight.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_DieHeight.Name = "txt_DieHeight"
        Me.txt_DieHeight.Size = New System.Drawing.Size(60, 27)
        Me.txt_DieHeight.TabIndex = 81
        '
        'txt_NeedleFirstGoDis
        '
        Me.txt_NeedleFirstGoDis.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_NeedleFirstGoDis.Location = New System.Drawing.Point(219, 181)
        Me.txt_NeedleFirstGoDis.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_NeedleFirstGoDis.Name = "txt_NeedleFirstGoDis"
        Me.txt_NeedleFirstGoDis.Size = New System.Drawing.Size(60, 27)
        Me.txt_NeedleFirstGoDis.TabIndex = 79
        '
        'txt_H21Data
        '
        Me.txt_H21Data.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_H21Data.Location = New System.Drawing.Point(219, 150)
        Me.txt_H21Data.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_H21Data.MaxLength = 4
        Me.txt_H21Data.Name = "txt_H21Data"
        Me.txt_H21Data.Size = New System.Drawing.Size(60, 27)
        Me.txt_H21Data.TabIndex = 75
        '
        'txt_H22Data
        '
        Me.txt_H22Data.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_H22Data.Location = New System.Drawing.Point(219, 119)
        Me.txt_H22Data.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_H22Data.MaxLength = 4
        Me.txt_H22Data.Name = "txt_H22Data"
        Me.txt_H22Data.Size = New System.Drawing.Size(60, 27)
        Me.txt_H22Data.TabIndex = 76
        '
        'txt_PlaceOffsetData
        '
        Me.txt_PlaceOffsetData.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_PlaceOffsetData.Location = New System.Drawing.Point(219, 88)
        Me.txt_PlaceOffsetData.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_PlaceOffsetData.MaxLength = 4
        Me.txt_PlaceOffsetData.Name = "txt_PlaceOffsetData"
        Me.txt_PlaceOffsetData.Size = New System.Drawing.Size(60, 27)
        Me.txt_PlaceOffsetData.TabIndex = 73
        '
        'txt_H11Data
        '
        Me.txt_H11Data.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_H11Data.Location = New System.Drawing.Point(219, 57)
        Me.txt_H11Data.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_H11Data.MaxLength = 4
        Me.txt_H11Data.Name = "txt_H11Data"
        Me.txt_H11Data.Size = New System.Drawing.Size(60, 27)
        Me.txt_H11Data.TabIndex = 71
        '
        'txt_H3Data
        '
        Me.txt_H3Data.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_H3Data.Location = New System.Drawing.Point(219, 26)
        Me.txt_H3Data.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_H3Data.MaxLength = 4
        Me.txt_H3Data.Name = "txt_H3Data"
        Me.txt_H3Data.Size = New System.Drawing.Size(60, 27)
        Me.txt_H3Data.TabIndex = 69
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(17, 153)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(194, 16)
        Me.Label35.TabIndex = 77
        Me.Label35.Text = "Needle 下降 Offset (正值)"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(17, 91)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(194, 16)
        Me.Label33.TabIndex = 74
        Me.Label33.Text = "Place Die Offset (正值=夾緊)"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(17, 60)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(194, 16)
        Me.Label32.TabIndex = 72
        Me.Label32.Text = "Pick Die Offset  (正值=往下)"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(17, 246)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 16)
        Me.Label2.TabIndex = 84
        Me.Label2.Text = "安全飛行高度(µm)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 215)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 16)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "晶粒高度(µm)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(17, 184)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(194, 16)
        Me.Label36.TabIndex = 80
        Me.Label36.Text = "Needle 先走高度(%)"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(17, 122)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(194, 16)
        Me.Label34.TabIndex = 78
        Me.Label34.Text = "Needle 頂高 Offset (正值)"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(17, 29)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(194, 16)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "h3 彈簧夾深度 (正值=夾緊)"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.txtNZTouchPos)
        Me.GroupBox33.Controls.Add(Me.txtNZGoUpPos)
        Me.GroupBox33.Controls.Add(Me.txtNZGobackPos)
        Me.GroupBox33.Controls.Add(Me.lblNZTouchPos)
        Me.GroupBox33.Controls.Add(Me.lblNZGoUpPos)
        Me.GroupBox33.Controls.Add(Me.lblNZGobackPos)
        Me.GroupBox33.Controls.Add(Me.GroupBox5)
        Me.GroupBox33.Controls.Add(Me.GroupBox4)
        Me.GroupBox33.ForeColor = System.Drawing.Color.White
        Me.GroupBox33.Location = New System.Drawing.Point(14, 40)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(549, 479)
        Me.GroupBox33.TabIndex = 17
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Position"
        '
        'txtNZTouchPos
        '
        Me.txtNZTouchPos.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtNZTouchPos.Location = New System.Drawing.Point(170, 90)
        Me.txtNZTouchPos.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNZTouchPos.Name = "txtNZTouchPos"
        Me.txtNZTouchPos.Size = New System.Drawing.Size(100, 27)
        Me.txtNZTouchPos.TabIndex = 70
        '
        'txtNZGoUpPos
        '
        Me.txtNZGoUpPos.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtNZGoUpPos.Location = New System.Drawing.Point(170, 55)
        Me.txtNZGoUpPos.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNZGoUpPos.Name = "txtNZGoUpPos"
        Me.txtNZGoUpPos.Size = New System.Drawing.Size(100, 27)
        Me.txtNZGoUpPos.TabIndex = 64
        '
        'txtNZGobackPos
        '
        Me.txtNZGobackPos.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtNZGobackPos.Location = New System.Drawing.Point(170, 20)
        Me.txtNZGobackPos.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNZGobackPos.Name = "txtNZGobackPos"
        Me.txtNZGobackPos.Size = New System.Drawing.Size(100, 27)
        Me.txtNZGobackPos.TabIndex = 62
        '
        'lblNZTouchPos
        '
        Me.lblNZTouchPos.Location = New System.Drawing.Point(16, 91)
        Me.lblNZTouchPos.Name = "lblNZTouchPos"
        Me.lblNZTouchPos.Size = New System.Drawing.Size(148, 16)
        Me.lblNZTouchPos.TabIndex = 69
        Me.lblNZTouchPos.Text = "Needle Touch Position"
        Me.lblNZTouchPos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNZGoUpPos
        '
        Me.lblNZGoUpPos.Location = New System.Drawing.Point(16, 59)
        Me.lblNZGoUpPos.Name = "lblNZGoUpPos"
        Me.lblNZGoUpPos.Size = New System.Drawing.Size(148, 16)
        Me.lblNZGoUpPos.TabIndex = 63
        Me.lblNZGoUpPos.Text = "Needle Up Position"
        Me.lblNZGoUpPos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNZGobackPos
        '
        Me.lblNZGobackPos.Location = New System.Drawing.Point(16, 27)
        Me.lblNZGobackPos.Name = "lblNZGobackPos"
        Me.lblNZGobackPos.Size = New System.Drawing.Size(148, 16)
        Me.lblNZGobackPos.TabIndex = 61
        Me.lblNZGobackPos.Text = "Needle Down Position"
        Me.lblNZGobackPos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtCleanTouchDiePos2)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.txtXGoCleanCup2)
        Me.GroupBox5.Controls.Add(Me.txtXPickDie2)
        Me.GroupBox5.Controls.Add(Me.txtXGoSpace2)
        Me.GroupBox5.Controls.Add(Me.txtXGoTrashCan2)
        Me.GroupBox5.Controls.Add(Me.txtPlaceTouchDiePos2)
        Me.GroupBox5.Controls.Add(Me.txtXStartAcquirePos2)
        Me.GroupBox5.Controls.Add(Me.txtPickTouchDiePos2)
        Me.GroupBox5.Controls.Add(Me.txtXEndAcquirePos2)
        Me.GroupBox5.Controls.Add(Me.txtPPYPickDiePos2)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.lblPlaceTouchDiePos2)
        Me.GroupBox5.Controls.Add(Me.lblPPYPickDiePos2)
        Me.GroupBox5.Controls.Add(Me.lblPickTouchDiePos2)
        Me.GroupBox5.Controls.Add(Me.lblXPickDie2)
        Me.GroupBox5.Controls.Add(Me.lblXGoSpace2)
        Me.GroupBox5.Controls.Add(Me.lblXGoTrashCan2)
        Me.GroupBox5.Controls.Add(Me.lblXStartAcquirePos2)
        Me.GroupBox5.Controls.Add(Me.lblXEndAcquirePos2)
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(280, 123)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(262, 345)
        Me.GroupBox5.TabIndex = 68
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "PP2"
        '
        'txtCleanTouchDiePos2
        '
        Me.txtCleanTouchDiePos2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtCleanTouchDiePos2.Location = New System.Drawing.Point(182, 306)
        Me.txtCleanTouchDiePos2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCleanTouchDiePos2.Name = "txtCleanTouchDiePos2"
        Me.txtCleanTouchDiePos2.Size = New System.Drawing.Size(69, 27)
        Me.txtCleanTouchDiePos2.TabIndex = 64
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 309)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(173, 16)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "CleanTouchDiePos_µm"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtXGoCleanCup2
        '
        Me.txtXGoCleanCup2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXGoCleanCup2.Location = New System.Drawing.Point(164, 82)
        Me.txtXGoCleanCup2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXGoCleanCup2.Name = "txtXGoCleanCup2"
        Me.txtXGoCleanCup2.Size = New System.Drawing.Size(87, 27)
        Me.txtXGoCleanCup2.TabIndex = 62
        '
        'txtXPickDie2
        '
        Me.txtXPickDie2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXPickDie2.Location = New System.Drawing.Point(164, 18)
        Me.txtXPickDie2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXPickDie2.Name = "txtXPickDie2"
        Me.txtXPickDie2.Size = New System.Drawing.Size(87, 27)
        Me.txtXPickDie2.TabIndex = 46
        '
        'txtXGoSpace2
        '
        Me.txtXGoSpace2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXGoSpace2.Location = New System.Drawing.Point(164, 50)
        Me.txtXGoSpace2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXGoSpace2.Name = "txtXGoSpace2"
        Me.txtXGoSpace2.Size = New System.Drawing.Size(87, 27)
        Me.txtXGoSpace2.TabIndex = 48
        '
        'txtXGoTrashCan2
        '
        Me.txtXGoTrashCan2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXGoTrashCan2.Location = New System.Drawing.Point(164, 114)
        Me.txtXGoTrashCan2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXGoTrashCan2.Name = "txtXGoTrashCan2"
        Me.txtXGoTrashCan2.Size = New System.Drawing.Size(87, 27)
        Me.txtXGoTrashCan2.TabIndex = 50
        '
        'txtPlaceTouchDiePos2
        '
        Me.txtPlaceTouchDiePos2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPlaceTouchDiePos2.Location = New System.Drawing.Point(182, 274)
        Me.txtPlaceTouchDiePos2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPlaceTouchDiePos2.Name = "txtPlaceTouchDiePos2"
        Me.txtPlaceTouchDiePos2.Size = New System.Drawing.Size(69, 27)
        Me.txtPlaceTouchDiePos2.TabIndex = 60
        '
        'txtXStartAcquirePos2
        '
        Me.txtXStartAcquirePos2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXStartAcquirePos2.Location = New System.Drawing.Point(164, 146)
        Me.txtXStartAcquirePos2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXStartAcquirePos2.Name = "txtXStartAcquirePos2"
        Me.txtXStartAcquirePos2.Size = New System.Drawing.Size(87, 27)
        Me.txtXStartAcquirePos2.TabIndex = 52
        '
        'txtPickTouchDiePos2
        '
        Me.txtPickTouchDiePos2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPickTouchDiePos2.Location = New System.Drawing.Point(182, 242)
        Me.txtPickTouchDiePos2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPickTouchDiePos2.Name = "txtPickTouchDiePos2"
        Me.txtPickTouchDiePos2.Size = New System.Drawing.Size(69, 27)
        Me.txtPickTouchDiePos2.TabIndex = 58
        '
        'txtXEndAcquirePos2
        '
        Me.txtXEndAcquirePos2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXEndAcquirePos2.Location = New System.Drawing.Point(164, 178)
        Me.txtXEndAcquirePos2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXEndAcquirePos2.Name = "txtXEndAcquirePos2"
        Me.txtXEndAcquirePos2.Size = New System.Drawing.Size(87, 27)
        Me.txtXEndAcquirePos2.TabIndex = 54
        '
        'txtPPYPickDiePos2
        '
        Me.txtPPYPickDiePos2.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPPYPickDiePos2.Location = New System.Drawing.Point(164, 210)
        Me.txtPPYPickDiePos2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPPYPickDiePos2.Name = "txtPPYPickDiePos2"
        Me.txtPPYPickDiePos2.Size = New System.Drawing.Size(87, 27)
        Me.txtPPYPickDiePos2.TabIndex = 56
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(2, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 16)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "XGoCleanCup"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPlaceTouchDiePos2
        '
        Me.lblPlaceTouchDiePos2.Location = New System.Drawing.Point(6, 274)
        Me.lblPlaceTouchDiePos2.Name = "lblPlaceTouchDiePos2"
        Me.lblPlaceTouchDiePos2.Size = New System.Drawing.Size(175, 19)
        Me.lblPlaceTouchDiePos2.TabIndex = 59
        Me.lblPlaceTouchDiePos2.Text = "PlaceTouchDiePos_µm"
        Me.lblPlaceTouchDiePos2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPPYPickDiePos2
        '
        Me.lblPPYPickDiePos2.Location = New System.Drawing.Point(2, 213)
        Me.lblPPYPickDiePos2.Name = "lblPPYPickDiePos2"
        Me.lblPPYPickDiePos2.Size = New System.Drawing.Size(156, 16)
        Me.lblPPYPickDiePos2.TabIndex = 55
        Me.lblPPYPickDiePos2.Text = "PPYPickDiePos"
        Me.lblPPYPickDiePos2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPickTouchDiePos2
        '
        Me.lblPickTouchDiePos2.Location = New System.Drawing.Point(5, 242)
        Me.lblPickTouchDiePos2.Name = "lblPickTouchDiePos2"
        Me.lblPickTouchDiePos2.Size = New System.Drawing.Size(174, 19)
        Me.lblPickTouchDiePos2.TabIndex = 57
        Me.lblPickTouchDiePos2.Text = "PickTouchDiePos_µm"
        Me.lblPickTouchDiePos2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXPickDie2
        '
        Me.lblXPickDie2.Location = New System.Drawing.Point(2, 21)
        Me.lblXPickDie2.Name = "lblXPickDie2"
        Me.lblXPickDie2.Size = New System.Drawing.Size(156, 16)
        Me.lblXPickDie2.TabIndex = 45
        Me.lblXPickDie2.Text = "XPickDie"
        Me.lblXPickDie2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXGoSpace2
        '
        Me.lblXGoSpace2.Location = New System.Drawing.Point(2, 53)
        Me.lblXGoSpace2.Name = "lblXGoSpace2"
        Me.lblXGoSpace2.Size = New System.Drawing.Size(156, 16)
        Me.lblXGoSpace2.TabIndex = 47
        Me.lblXGoSpace2.Text = "XGoSpace"
        Me.lblXGoSpace2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXGoTrashCan2
        '
        Me.lblXGoTrashCan2.Location = New System.Drawing.Point(2, 117)
        Me.lblXGoTrashCan2.Name = "lblXGoTrashCan2"
        Me.lblXGoTrashCan2.Size = New System.Drawing.Size(156, 16)
        Me.lblXGoTrashCan2.TabIndex = 49
        Me.lblXGoTrashCan2.Text = "XGoTrashCan"
        Me.lblXGoTrashCan2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXStartAcquirePos2
        '
        Me.lblXStartAcquirePos2.Location = New System.Drawing.Point(2, 149)
        Me.lblXStartAcquirePos2.Name = "lblXStartAcquirePos2"
        Me.lblXStartAcquirePos2.Size = New System.Drawing.Size(156, 16)
        Me.lblXStartAcquirePos2.TabIndex = 51
        Me.lblXStartAcquirePos2.Text = "XStartAcquirePos"
        Me.lblXStartAcquirePos2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXEndAcquirePos2
        '
        Me.lblXEndAcquirePos2.Location = New System.Drawing.Point(2, 181)
        Me.lblXEndAcquirePos2.Name = "lblXEndAcquirePos2"
        Me.lblXEndAcquirePos2.Size = New System.Drawing.Size(156, 16)
        Me.lblXEndAcquirePos2.TabIndex = 53
        Me.lblXEndAcquirePos2.Text = "XEndAcquirePos"
        Me.lblXEndAcquirePos2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.txtCleanTouchDiePos1)
        Me.GroupBox4.Controls.Add(Me.txtXGoCleanCup1)
        Me.GroupBox4.Controls.Add(Me.txtXPickDie1)
        Me.GroupBox4.Controls.Add(Me.txtXGoSpace1)
        Me.GroupBox4.Controls.Add(Me.txtXGoTrashCan1)
        Me.GroupBox4.Controls.Add(Me.txtPlaceTouchDiePos1)
        Me.GroupBox4.Controls.Add(Me.txtXStartAcquirePos1)
        Me.GroupBox4.Controls.Add(Me.txtPickTouchDiePos1)
        Me.GroupBox4.Controls.Add(Me.txtXEndAcquirePos1)
        Me.GroupBox4.Controls.Add(Me.txtPPYPickDiePos1)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.lblPlaceTouchDiePos1)
        Me.GroupBox4.Controls.Add(Me.lblPickTouchDiePos1)
        Me.GroupBox4.Controls.Add(Me.lblPPYPickDiePos1)
        Me.GroupBox4.Controls.Add(Me.lblXPickDie1)
        Me.GroupBox4.Controls.Add(Me.lblXGoSpace1)
        Me.GroupBox4.Controls.Add(Me.lblXGoTrashCan1)
        Me.GroupBox4.Controls.Add(Me.lblXStartAcquirePos1)
        Me.GroupBox4.Controls.Add(Me.lblXEndAcquirePos1)
        Me.GroupBox4.ForeColor = System.Drawing.Color.White
        Me.GroupBox4.Location = New System.Drawing.Point(6, 123)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(268, 345)
        Me.GroupBox4.TabIndex = 68
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "PP1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 309)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(171, 16)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "CleanTouchDiePos_µm"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCleanTouchDiePos1
        '
        Me.txtCleanTouchDiePos1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtCleanTouchDiePos1.Location = New System.Drawing.Point(180, 306)
        Me.txtCleanTouchDiePos1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCleanTouchDiePos1.Name = "txtCleanTouchDiePos1"
        Me.txtCleanTouchDiePos1.Size = New System.Drawing.Size(71, 27)
        Me.txtCleanTouchDiePos1.TabIndex = 66
        '
        'txtXGoCleanCup1
        '
        Me.txtXGoCleanCup1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXGoCleanCup1.Location = New System.Drawing.Point(164, 82)
        Me.txtXGoCleanCup1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXGoCleanCup1.Name = "txtXGoCleanCup1"
        Me.txtXGoCleanCup1.Size = New System.Drawing.Size(87, 27)
        Me.txtXGoCleanCup1.TabIndex = 62
        '
        'txtXPickDie1
        '
        Me.txtXPickDie1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXPickDie1.Location = New System.Drawing.Point(164, 18)
        Me.txtXPickDie1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXPickDie1.Name = "txtXPickDie1"
        Me.txtXPickDie1.Size = New System.Drawing.Size(87, 27)
        Me.txtXPickDie1.TabIndex = 46
        '
        'txtXGoSpace1
        '
        Me.txtXGoSpace1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXGoSpace1.Location = New System.Drawing.Point(164, 50)
        Me.txtXGoSpace1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXGoSpace1.Name = "txtXGoSpace1"
        Me.txtXGoSpace1.Size = New System.Drawing.Size(87, 27)
        Me.txtXGoSpace1.TabIndex = 48
        '
        'txtXGoTrashCan1
        '
        Me.txtXGoTrashCan1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXGoTrashCan1.Location = New System.Drawing.Point(164, 114)
        Me.txtXGoTrashCan1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXGoTrashCan1.Name = "txtXGoTrashCan1"
        Me.txtXGoTrashCan1.Size = New System.Drawing.Size(87, 27)
        Me.txtXGoTrashCan1.TabIndex = 50
        '
        'txtPlaceTouchDiePos1
        '
        Me.txtPlaceTouchDiePos1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPlaceTouchDiePos1.Location = New System.Drawing.Point(180, 274)
        Me.txtPlaceTouchDiePos1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPlaceTouchDiePos1.Name = "txtPlaceTouchDiePos1"
        Me.txtPlaceTouchDiePos1.Size = New System.Drawing.Size(71, 27)
        Me.txtPlaceTouchDiePos1.TabIndex = 60
        '
        'txtXStartAcquirePos1
        '
        Me.txtXStartAcquirePos1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXStartAcquirePos1.Location = New System.Drawing.Point(164, 146)
        Me.txtXStartAcquirePos1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXStartAcquirePos1.Name = "txtXStartAcquirePos1"
        Me.txtXStartAcquirePos1.Size = New System.Drawing.Size(87, 27)
        Me.txtXStartAcquirePos1.TabIndex = 52
        '
        'txtPickTouchDiePos1
        '
        Me.txtPickTouchDiePos1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPickTouchDiePos1.Location = New System.Drawing.Point(180, 242)
        Me.txtPickTouchDiePos1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPickTouchDiePos1.Name = "txtPickTouchDiePos1"
        Me.txtPickTouchDiePos1.Size = New System.Drawing.Size(71, 27)
        Me.txtPickTouchDiePos1.TabIndex = 58
        '
        'txtXEndAcquirePos1
        '
        Me.txtXEndAcquirePos1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtXEndAcquirePos1.Location = New System.Drawing.Point(164, 178)
        Me.txtXEndAcquirePos1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtXEndAcquirePos1.Name = "txtXEndAcquirePos1"
        Me.txtXEndAcquirePos1.Size = New System.Drawing.Size(87, 27)
        Me.txtXEndAcquirePos1.TabIndex = 54
        '
        'txtPPYPickDiePos1
        '
        Me.txtPPYPickDiePos1.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPPYPickDiePos1.Location = New System.Drawing.Point(164, 210)
        Me.txtPPYPickDiePos1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPPYPickDiePos1.Name = "txtPPYPickDiePos1"
        Me.txtPPYPickDiePos1.Size = New System.Drawing.Size(87, 27)
        Me.txtPPYPickDiePos1.TabIndex = 56
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 16)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "XGoCleanCup"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPlaceTouchDiePos1
        '
        Me.lblPlaceTouchDiePos1.Location = New System.Drawing.Point(6, 274)
        Me.lblPlaceTouchDiePos1.Name = "lblPlaceTouchDiePos1"
        Me.lblPlaceTouchDiePos1.Size = New System.Drawing.Size(171, 19)
        Me.lblPlaceTouchDiePos1.TabIndex = 59
        Me.lblPlaceTouchDiePos1.Text = "PlaceTouchDiePos_µm"
        Me.lblPlaceTouchDiePos1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPickTouchDiePos1
        '
        Me.lblPickTouchDiePos1.Location = New System.Drawing.Point(9, 242)
        Me.lblPickTouchDiePos1.Name = "lblPickTouchDiePos1"
        Me.lblPickTouchDiePos1.Size = New System.Drawing.Size(168, 19)
        Me.lblPickTouchDiePos1.TabIndex = 57
        Me.lblPickTouchDiePos1.Text = "PickTouchDiePos_µm"
        Me.lblPickTouchDiePos1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPPYPickDiePos1
        '
        Me.lblPPYPickDiePos1.Location = New System.Drawing.Point(6, 213)
        Me.lblPPYPickDiePos1.Name = "lblPPYPickDiePos1"
        Me.lblPPYPickDiePos1.Size = New System.Drawing.Size(156, 16)
        Me.lblPPYPickDiePos1.TabIndex = 55
        Me.lblPPYPickDiePos1.Text = "PPYPickDiePos"
        Me.lblPPYPickDiePos1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXPickDie1
        '
        Me.lblXPickDie1.Location = New System.Drawing.Point(6, 21)
        Me.lblXPickDie1.Name = "lblXPickDie1"
        Me.lblXPickDie1.Size = New System.Drawing.Size(156, 16)
        Me.lblXPickDie1.TabIndex = 45
        Me.lblXPickDie1.Text = "XPickDie"
        Me.lblXPickDie1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXGoSpace1
        '
        Me.lblXGoSpace1.Location = New System.Drawing.Point(6, 53)
        Me.lblXGoSpace1.Name = "lblXGoSpace1"
        Me.lblXGoSpace1.Size = New System.Drawing.Size(156, 16)
        Me.lblXGoSpace1.TabIndex = 47
        Me.lblXGoSpace1.Text = "XGoSpace"
        Me.lblXGoSpace1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXGoTrashCan1
        '
        Me.lblXGoTrashCan1.Location = New System.Drawing.Point(6, 117)
        Me.lblXGoTrashCan1.Name = "lblXGoTrashCan1"
        Me.lblXGoTrashCan1.Size = New System.Drawing.Size(156, 16)
        Me.lblXGoTrashCan1.TabIndex = 49
        Me.lblXGoTrashCan1.Text = "XGoTrashCan"
        Me.lblXGoTrashCan1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXStartAcquirePos1
        '
        Me.lblXStartAcquirePos1.Location = New System.Drawing.Point(6, 149)
        Me.lblXStartAcquirePos1.Name = "lblXStartAcquirePos1"
        Me.lblXStartAcquirePos1.Size = New System.Drawing.Size(156, 16)
        Me.lblXStartAcquirePos1.TabIndex = 51
        Me.lblXStartAcquirePos1.Text = "XStartAcquirePos"
        Me.lblXStartAcquirePos1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblXEndAcquirePos1
        '
        Me.lblXEndAcquirePos1.Location = New System.Drawing.Point(6, 181)
        Me.lblXEndAcquirePos1.Name = "lblXEndAcquirePos1"
        Me.lblXEndAcquirePos1.Size = New System.Drawing.Size(156, 16)
        Me.lblXEndAcquirePos1.TabIndex = 53
        Me.lblXEndAcquirePos1.Text = "XEndAcquirePos"
        Me.lblXEndAcquirePos1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.txtPepperpotVac)
        Me.GroupBox32.Controls.Add(Me.txtPepperpotVacOff)
        Me.GroupBox32.Controls.Add(Me.txtNeedleUpDelay)
        Me.GroupBox32.Controls.Add(Me.txtDispenseDie)
        Me.GroupBox32.Controls.Add(Me.txtPPXdelaytime)
        Me.GroupBox32.Controls.Add(Me.lblPepperpotVac)
        Me.GroupBox32.Controls.Add(Me.lblPepperpotVacOff)
        Me.GroupBox32.Controls.Add(Me.lblNeedleUpDelay)
        Me.GroupBox32.Controls.Add(Me.labDispenseDie)
        Me.GroupBox32.Controls.Add(Me.lblPPXdelaytime)
        Me.GroupBox32.ForeColor = System.Drawing.Color.White
        Me.GroupBox32.Location = New System.Drawing.Point(14, 525)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(274, 192)
        Me.GroupBox32.TabIndex = 16
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Delay Time"
        '
        'txtPepperpotVac
        '
        Me.txtPepperpotVac.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPepperpotVac.Location = New System.Drawing.Point(194, 121)
        Me.txtPepperpotVac.Name = "txtPepperpotVac"
        Me.txtPepperpotVac.Size = New System.Drawing.Size(74, 27)
        Me.txtPepperpotVac.TabIndex = 21
        '
        'txtPepperpotVacOff
        '
        Me.txtPepperpotVacOff.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPepperpotVacOff.Location = New System.Drawing.Point(194, 153)
        Me.txtPepperpotVacOff.Name = "txtPepperpotVacOff"
        Me.txtPepperpotVacOff.Size = New System.Drawing.Size(74, 27)
        Me.txtPepperpotVacOff.TabIndex = 19
        '
        'txtNeedleUpDelay
        '
        Me.txtNeedleUpDelay.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtNeedleUpDelay.Location = New System.Drawing.Point(194, 89)
        Me.txtNeedleUpDelay.Name = "txtNeedleUpDelay"
        Me.txtNeedleUpDelay.Size = New System.Drawing.Size(74, 27)
        Me.txtNeedleUpDelay.TabIndex = 17
        '
        'txtDispenseDie
        '
        Me.txtDispenseDie.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtDispenseDie.Location = New System.Drawing.Point(194, 57)
        Me.txtDispenseDie.Name = "txtDispenseDie"
        Me.txtDispenseDie.Size = New System.Drawing.Size(74, 27)
        Me.txtDispenseDie.TabIndex = 15
        '
        'txtPPXdelaytime
        '
        Me.txtPPXdelaytime.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtPPXdelaytime.Location = New System.Drawing.Point(194, 25)
        Me.txtPPXdelaytime.Name = "txtPPXdelaytime"
        Me.txtPPXdelaytime.Size = New System.Drawing.Size(74, 27)
        Me.txtPPXdelaytime.TabIndex = 13
        '
        'lblPepperpotVac
        '
        Me.lblPepperpotVac.Location = New System.Drawing.Point(15, 125)
        Me.lblPepperpotVac.Name = "lblPepperpotVac"
        Me.lblPepperpotVac.Size = New System.Drawing.Size(177, 16)
        Me.lblPepperpotVac.TabIndex = 20
        Me.lblPepperpotVac.Text = "PepperPot Vacuum On(ms)"
        Me.lblPepperpotVac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPepperpotVacOff
        '
        Me.lblPepperpotVacOff.Location = New System.Drawing.Point(15, 156)
        Me.lblPepperpotVacOff.Name = "lblPepperpotVacOff"
        Me.lblPepperpotVacOff.Size = New System.Drawing.Size(177, 16)
        Me.lblPepperpotVacOff.TabIndex = 18
        Me.lblPepperpotVacOff.Text = "PepperPot Vacuum Off(ms)"
        Me.lblPepperpotVacOff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNeedleUpDelay
        '
        Me.lblNeedleUpDelay.Location = New System.Drawing.Point(15, 94)
        Me.lblNeedleUpDelay.Name = "lblNeedleUpDelay"
        Me.lblNeedleUpDelay.Size = New System.Drawing.Size(177, 16)
        Me.lblNeedleUpDelay.TabIndex = 16
        Me.lblNeedleUpDelay.Text = "Needle Up Delay Time(ms)"
        Me.lblNeedleUpDelay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labDispenseDie
        '
        Me.labDispenseDie.Location = New System.Drawing.Point(15, 63)
        Me.labDispenseDie.Name = "labDispenseDie"
        Me.labDispenseDie.Size = New System.Drawing.Size(177, 16)
        Me.labDispenseDie.TabIndex = 14
        Me.labDispenseDie.Text = "DispenseDieTime(ms)"
        Me.labDispenseDie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPPXdelaytime
        '
        Me.lblPPXdelaytime.Location = New System.Drawing.Point(15, 32)
        Me.lblPPXdelaytime.Name = "lblPPXdelaytime"
        Me.lblPPXdelaytime.Size = New System.Drawing.Size(177, 16)
        Me.lblPPXdelaytime.TabIndex = 12
        Me.lblPPXdelaytime.Text = "PP X Delay Time(ms)"
        Me.lblPPXdelaytime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtAirCup)
        Me.GroupBox3.Controls.Add(Me.txt_MaxChangeHeadC)
        Me.GroupBox3.Controls.Add(Me.txt_MaxCleanNeedleC)
        Me.GroupBox3.Controls.Add(Me.txt_MaxCleanHeadC)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lbl_MaxChangeHeadC)
        Me.GroupBox3.Controls.Add(Me.lbl_MaxCleanNeedleC)
        Me.GroupBox3.Controls.Add(Me.lbl_MaxCleanHeadC)
        Me.GroupBox3.ForeColor = System.Drawing.Color.White
        Me.GroupBox3.Location = New System.Drawing.Point(585, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(311, 168)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "產品參數"
        '
        'txtAirCup
        '
        Me.txtAirCup.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtAirCup.Location = New System.Drawing.Point(205, 129)
        Me.txtAirCup.Name = "txtAirCup"
        Me.txtAirCup.Size = New System.Drawing.Size(74, 27)
        Me.txtAirCup.TabIndex = 13
        '
        'txt_MaxChangeHeadC
        '
        Me.txt_MaxChangeHeadC.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_MaxChangeHeadC.Location = New System.Drawing.Point(205, 26)
        Me.txt_MaxChangeHeadC.Name = "txt_MaxChangeHeadC"
        Me.txt_MaxChangeHeadC.Size = New System.Drawing.Size(74, 27)
        Me.txt_MaxChangeHeadC.TabIndex = 11
        '
        'txt_MaxCleanNeedleC
        '
        Me.txt_MaxCleanNeedleC.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_MaxCleanNeedleC.Location = New System.Drawing.Point(205, 95)
        Me.txt_MaxCleanNeedleC.Name = "txt_MaxCleanNeedleC"
        Me.txt_MaxCleanNeedleC.Size = New System.Drawing.Size(74, 27)
        Me.txt_MaxCleanNeedleC.TabIndex = 9
        '
        'txt_MaxCleanHeadC
        '
        Me.txt_MaxCleanHeadC.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_MaxCleanHeadC.Location = New System.Drawing.Point(205, 61)
        Me.txt_MaxCleanHeadC.Name = "txt_MaxCleanHeadC"
        Me.txt_MaxCleanHeadC.Size = New System.Drawing.Size(74, 27)
        Me.txt_MaxCleanHeadC.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(193, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "吸嘴自動吹氣次數(千)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_MaxChangeHeadC
        '
        Me.lbl_MaxChangeHeadC.Location = New System.Drawing.Point(6, 29)
        Me.lbl_MaxChangeHeadC.Name = "lbl_MaxChangeHeadC"
        Me.lbl_MaxChangeHeadC.Size = New System.Drawing.Size(193, 16)
        Me.lbl_MaxChangeHeadC.TabIndex = 10
        Me.lbl_MaxChangeHeadC.Text = "換吸嘴工作次數(千)"
        Me.lbl_MaxChangeHeadC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_MaxCleanNeedleC
        '
        Me.lbl_MaxCleanNeedleC.Location = New System.Drawing.Point(6, 101)
        Me.lbl_MaxCleanNeedleC.Name = "lbl_MaxCleanNeedleC"
        Me.lbl_MaxCleanNeedleC.Size = New System.Drawing.Size(193, 16)
        Me.lbl_MaxCleanNeedleC.TabIndex = 8
        Me.lbl_MaxCleanNeedleC.Text = "頂針更換次數(千)"
        Me.lbl_MaxCleanNeedleC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_MaxCleanHeadC
        '
        Me.lbl_MaxCleanHeadC.Location = New System.Drawing.Point(6, 65)
        Me.lbl_MaxCleanHeadC.Name = "lbl_MaxCleanHeadC"
        Me.lbl_MaxCleanHeadC.Size = New System.Drawing.Size(193, 16)
        Me.lbl_MaxCleanHeadC.TabIndex = 6
        Me.lbl_MaxCleanHeadC.Text = "擦拭吸嘴工作次數(千)"
        Me.lbl_MaxCleanHeadC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.SteelBlue
        Me.TabPage1.Controls.Add(Me.UserPPAlignment1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 39)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1256, 737)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "取放參數"
        '
        'UserPPAlignment1
        '
        Me.UserPPAlignment1.BackColor = System.Drawing.Color.SteelBlue
        Me.UserPPAlignment1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserPPAlignment1.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.UserPPAlignment1.Location = New System.Drawing.Point(3, 3)
        Me.UserPPAlignment1.Name = "UserPPAlignment1"
        Me.UserPPAlignment1.Size = New System.Drawing.Size(1250, 731)
        Me.UserPPAlignment1.TabIndex = 0
        '
        'lbMessage
        '
        Me.lbMessage.BackColor = System.Drawing.Color.SteelBlue
        Me.lbMessage.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbMessage.ForeColor = System.Drawing.Color.White
        Me.lbMessage.FormattingEnabled = True
        Me.lbMessage.ItemHeight = 16
        Me.lbMessage.Location = New System.Drawing.Point(0, 788)
        Me.lbMessage.Name = "lbMessage"
        Me.lbMessage.Size = New System.Drawing.Size(1264, 164)
        Me.lbMessage.TabIndex = 0
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'PPArm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 952)
        Me.Controls.Add(Me.lbMessage)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PPArm"
        Me.Text = "Form1"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.nudmaxPlaceFailC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDifferentCupContinueVisionFailCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalVisionFailCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSameCupContinueVisionFailCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nudTrash_AirC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
