Partial Class UserPPAlignment
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserPPAlignment))
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.WaferGroup = New System.Windows.Forms.GroupBox()
        Me.rdbWaferLight3 = New System.Windows.Forms.RadioButton()
        Me.rdbWaferLight2 = New System.Windows.Forms.RadioButton()
        Me.hslWaferExposure1 = New System.Windows.Forms.HScrollBar()
        Me.hslWaferExposure3 = New System.Windows.Forms.HScrollBar()
        Me.hslWaferExposure2 = New System.Windows.Forms.HScrollBar()
        Me.rdbWaferLight1 = New System.Windows.Forms.RadioButton()
        Me.rdbWafer = New System.Windows.Forms.RadioButton()
        Me.rdbBin = New System.Windows.Forms.RadioButton()
        Me.BinGroup = New System.Windows.Forms.GroupBox()
        Me.rdbBinLight3 = New System.Windows.Forms.RadioButton()
        Me.rdbBinLight2 = New System.Windows.Forms.RadioButton()
        Me.hslBinExposure3 = New System.Windows.Forms.HScrollBar()
        Me.rdbBinLight1 = New System.Windows.Forms.RadioButton()
        Me.hslBinExposure2 = New System.Windows.Forms.HScrollBar()
        Me.hslBinExposure1 = New System.Windows.Forms.HScrollBar()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.btnPP1VacuumNoGo = New System.Windows.Forms.Button()
        Me.btnPP1VacuumOff = New System.Windows.Forms.Button()
        Me.btnPP1VacuumOn = New System.Windows.Forms.Button()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.btnTrashCanVacuumOff = New System.Windows.Forms.Button()
        Me.btnTrashCanVacuumOn = New System.Windows.Forms.Button()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.btnPP2VacuumNoGo = New System.Windows.Forms.Button()
        Me.btnPP2VacuumOff = New System.Windows.Forms.Button()
        Me.btnPP2VacuumOn = New System.Windows.Forms.Button()
        Me.PickGroupBox = New System.Windows.Forms.GroupBox()
        Me.labPickPos = New System.Windows.Forms.Label()
        Me.btnPickHeadUp = New System.Windows.Forms.Button()
        Me.btnPickHeadStepDown = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnPickHeadDown = New System.Windows.Forms.Button()
        Me.txt_H11Data = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnHeadZGoNeedleUp = New System.Windows.Forms.Button()
        Me.txt_H3Data = New System.Windows.Forms.TextBox()
        Me.btnPickHeadStepUp = New System.Windows.Forms.Button()
        Me.PlaceGroupBox = New System.Windows.Forms.GroupBox()
        Me.labPlacePos = New System.Windows.Forms.Label()
        Me.btnPlaceHeadStepUp = New System.Windows.Forms.Button()
        Me.btnPlaceHeadStepDown = New System.Windows.Forms.Button()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.btnPlaceHeadUp = New System.Windows.Forms.Button()
        Me.btnPlaceHeadDown = New System.Windows.Forms.Button()
        Me.txt_PlaceOffsetData = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.btnPepperPotVacuumNoGo = New System.Windows.Forms.Button()
        Me.btnPepperPotVacuumOff = New System.Windows.Forms.Button()
        Me.btnPepperPotVacuumOn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.labNeedlePos = New System.Windows.Forms.Label()
        Me.btnNeedleStepDown = New System.Windows.Forms.Button()
        Me.btnNeedleStepUp = New System.Windows.Forms.Button()
        Me.txt_H21Data = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnNeedleDown = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnNeedleUp = New System.Windows.Forms.Button()
        Me.txt_H22Data = New System.Windows.Forms.TextBox()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.txtPP1Up = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblPlaceFlow = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.lblPickFlow = New System.Windows.Forms.Label()
        Me.lblStep = New System.Windows.Forms.Label()
        Me.btnNeedleMeasure = New System.Windows.Forms.Button()
        Me.btnPlaceHead = New System.Windows.Forms.Button()
        Me.btnPlaceMeasure = New System.Windows.Forms.Button()
        Me.TxtStep = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPPYPickDown = New System.Windows.Forms.Button()
        Me.btnPPYPickUp = New System.Windows.Forms.Button()
        Me.txtPPYPick = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnPPXRight = New System.Windows.Forms.Button()
        Me.btnPPXLeft = New System.Windows.Forms.Button()
        Me.btnPickMeasure = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.txtPP2ChangeCup = New System.Windows.Forms.TextBox()
        Me.btnPP2ChangeCup = New System.Windows.Forms.Button()
        Me.txtPP1ChangeCup = New System.Windows.Forms.TextBox()
        Me.btnPP1ChangeCup = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.txtEndAcquire = New System.Windows.Forms.TextBox()
        Me.btnEndAcquire = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.btnPickHead = New System.Windows.Forms.Button()
        Me.txtPickHead = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtStartAcquire = New System.Windows.Forms.TextBox()
        Me.btnStartAcquire = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.txtTrashCan = New System.Windows.Forms.TextBox()
        Me.btnPP2TrashCan = New System.Windows.Forms.Button()
        Me.btnPP1TrashCan = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CogDisplay1 = New Cognex.VisionPro.Display.CogDisplay()
        Me.GroupBox28.SuspendLayout()
        Me.WaferGroup.SuspendLayout()
        Me.BinGroup.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.PickGroupBox.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.PlaceGroupBox.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.CogDisplay1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.WaferGroup)
        Me.GroupBox28.Controls.Add(Me.rdbWafer)
        Me.GroupBox28.Controls.Add(Me.rdbBin)
        Me.GroupBox28.Controls.Add(Me.BinGroup)
        Me.GroupBox28.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GroupBox28.ForeColor = System.Drawing.Color.White
        Me.GroupBox28.Location = New System.Drawing.Point(1, 371)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(480, 238)
        Me.GroupBox28.TabIndex = 86
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "CCD"
        '
        'WaferGroup
        '
        Me.WaferGroup.Controls.Add(Me.rdbWaferLight3)
        Me.WaferGroup.Controls.Add(Me.rdbWaferLight2)
        Me.WaferGroup.Controls.Add(Me.hslWaferExposure1)
        Me.WaferGroup.Controls.Add(Me.hslWaferExposure3)
        Me.WaferGroup.Controls.Add(Me.hslWaferExposure2)
        Me.WaferGroup.Controls.Add(Me.rdbWaferLight1)
        Me.WaferGroup.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.WaferGroup.ForeColor = System.Drawing.Color.White
        Me.WaferGroup.Location = New System.Drawing.Point(14, 63)
        Me.WaferGroup.Name = "WaferGroup"
        Me.WaferGroup.Size = New System.Drawing.Size(190, 161)
        Me.WaferGroup.TabIndex = 73
        Me.WaferGroup.TabStop = False
        Me.WaferGroup.Text = "Wafer CCD"
        '
        'rdbWaferLight3
        '
        Me.rdbWaferLight3.AutoSize = True
        Me.rdbWaferLight3.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rdbWaferLight3.Location = New System.Drawing.Point(8, 124)
        Me.rdbWaferLight3.Name = "rdbWaferLight3"
        Me.rdbWaferLight3.Size = New System.Drawing.Size(56, 16)
        Me.rdbWaferLight3.TabIndex = 63
        Me.rdbWaferLight3.TabStop = True
        Me.rdbWaferLight3.Text = "3.光源"
        Me.rdbWaferLight3.UseVisualStyleBackColor = True
        '
        'rdbWaferLight2
        '
        Me.rdbWaferLight2.AutoSize = True
        Me.rdbWaferLight2.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rdbWaferLight2.Location = New System.Drawing.Point(8, 83)
        Me.rdbWaferLight2.Name = "rdbWaferLight2"
        Me.rdbWaferLight2.Size = New System.Drawing.Size(56, 16)
        Me.rdbWaferLight2.TabIndex = 62
        Me.rdbWaferLight2.TabStop = True
        Me.rdbWaferLight2.Text = "2.光源"
        Me.rdbWaferLight2.UseVisualStyleBackColor = True
        '
        'hslWaferExposure1
        '
        Me.hslWaferExposure1.Location = New System.Drawing.Point(80, 37)
        Me.hslWaferExposure1.Minimum = 1
        Me.hslWaferExposure1.Name = "hslWaferExposure1"
        Me.hslWaferExposure1.Size = New System.Drawing.Size(99, 23)
        Me.hslWaferExposure1.TabIndex = 56
        Me.hslWaferExposure1.Value = 1
        '
        'hslWaferExposure3
        '
        Me.hslWaferExposure3.Location = New System.Drawing.Point(80, 121)
        Me.hslWaferExposure3.Minimum = 1
        Me.hslWaferExposure3.Name = "hslWaferExposure3"
        Me.hslWaferExposure3.Size = New System.Drawing.Size(99, 23)
        Me.hslWaferExposure3.TabIndex = 60
        Me.hslWaferExposure3.Value = 1
        '
        'hslWaferExposure2
        '
        Me.hslWaferExposure2.Location = New System.Drawing.Point(80, 79)
        Me.hslWaferExposure2.Minimum = 1
        Me.hslWaferExposure2.Name = "hslWaferExposure2"
        Me.hslWaferExposure2.Size = New System.Drawing.Size(99, 23)
        Me.hslWaferExposure2.TabIndex = 58
        Me.hslWaferExposure2.Value = 1
        '
        'rdbWaferLight1
        '
        Me.rdbWaferLight1.AutoSize = True
        Me.rdbWaferLight1.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rdbWaferLight1.Location = New System.Drawing.Point(8, 42)
        Me.rdbWaferLight1.Name = "rdbWaferLight1"
        Me.rdbWaferLight1.Size = New System.Drawing.Size(56, 16)
        Me.rdbWaferLight1.TabIndex = 61
        Me.rdbWaferLight1.TabStop = True
        Me.rdbWaferLight1.Text = "1.光源"
        Me.rdbWaferLight1.UseVisualStyleBackColor = True
        '
        'rdbWafer
        '
        Me.rdbWafer.AutoSize = True
        Me.rdbWafer.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rdbWafer.ForeColor = System.Drawing.Color.Black
        Me.rdbWafer.Location = New System.Drawing.Point(30, 29)
        Me.rdbWafer.Margin = New System.Windows.Forms.Padding(4)
        Me.rdbWafer.Name = "rdbWafer"
        Me.rdbWafer.Size = New System.Drawing.Size(64, 20)
        Me.rdbWafer.TabIndex = 71
        Me.rdbWafer.Text = "Wafer"
        Me.rdbWafer.UseVisualStyleBackColor = True
        '
        'rdbBin
        '
        Me.rdbBin.AutoSize = True
        Me.rdbBin.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rdbBin.ForeColor = System.Drawing.Color.Black
        Me.rdbBin.Location = New System.Drawing.Point(257, 31)
        Me.rdbBin.Margin = New System.Windows.Forms.Padding(4)
        Me.rdbBin.Name = "rdbBin"
        Me.rdbBin.Size = New System.Drawing.Size(48, 20)
        Me.rdbBin.TabIndex = 72
        Me.rdbBin.Text = "Bin"
        Me.rdbBin.UseVisualStyleBackColor = True
        '
        'BinGroup
        '
        Me.BinGroup.Controls.Add(Me.rdbBinLight3)
        Me.BinGroup.Controls.Add(Me.rdbBinLight2)
        Me.BinGroup.Controls.Add(Me.hslBinExposure3)
        Me.BinGroup.Controls.Add(Me.rdbBinLight1)
        Me.BinGroup.Controls.Add(Me.hslBinExposure2)
        Me.BinGroup.Controls.Add(Me.hslBinExposure1)
        Me.BinGroup.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.BinGroup.ForeColor = System.Drawing.Color.White
        Me.BinGroup.Location = New System.Drawing.Point(250, 63)
        Me.BinGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.BinGroup.Name = "BinGroup"
        Me.BinGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.BinGroup.Size = New System.Drawing.Size(192, 161)
        Me.BinGroup.TabIndex = 68
        Me.BinGroup.TabStop = False
        Me.BinGroup.Text = "Bin CCD"
        '
        'rdbBinLight3
        '
        Me.rdbBinLight3.AutoSize = True
        Me.rdbBinLight3.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rdbBinLight3.Location = New System.Drawing.Point(7, 123)
        Me.rdbBinLight3.Name = "rdbBinLight3"
        Me.rdbBinLight3.Size = New System.Drawing.Size(56, 16)
        Me.rdbBinLight3.TabIndex = 63
        Me.rdbBinLight3.TabStop = True
        Me.rdbBinLight3.Text = "3.光源"
        Me.rdbBinLight3.UseVisualStyleBackColor = True
        '
        'rdbBinLight2
        '
        Me.rdbBinLight2.AutoSize = True
        Me.rdbBinLight2.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rdbBinLight2.Location = New System.Drawing.Point(7, 82)
        Me.rdbBinLight2.Name = "rdbBinLight2"
        Me.rdbBinLight2.Size = New System.Drawing.Size(56, 16)
        Me.rdbBinLight2.TabIndex = 62
        Me.rdbBinLight2.TabStop = True
        Me.rdbBinLight2.Text = "2.光源"
        Me.rdbBinLight2.UseVisualStyleBackColor = True
        '
        'hslBinExposure3
        '
        Me.hslBinExposure3.Location = New System.Drawing.Point(79, 121)
        Me.hslBinExposure3.Minimum = 1
        Me.hslBinExposure3.Name = "hslBinExposure3"
        Me.hslBinExposure3.Size = New System.Drawing.Size(99, 23)
        Me.hslBinExposure3.TabIndex = 60
        Me.hslBinExposure3.Value = 1
        '
        'rdbBinLight1
        '
        Me.rdbBinLight1.AutoSize = True
        Me.rdbBinLight1.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.rdbBinLight1.Location = New System.Drawing.Point(7, 41)
        Me.rdbBinLight1.Name = "rdbBinLight1"
        Me.rdbBinLight1.Size = New System.Drawing.Size(56, 16)
        Me.rdbBinLight1.TabIndex = 61
        Me.rdbBinLight1.TabStop = True
        Me.rdbBinLight1.Text = "1.光源"
        Me.rdbBinLight1.UseVisualStyleBackColor = True
        '
        'hslBinExposure2
        '
        Me.hslBinExposure2.Location = New System.Drawing.Point(79, 79)
        Me.hslBinExposure2.Minimum = 1
        Me.hslBinExposure2.Name = "hslBinExposure2"
        Me.hslBinExposure2.Size = New System.Drawing.Size(99, 23)
        Me.hslBinExposure2.TabIndex = 58
        Me.hslBinExposure2.Value = 1
        '
        'hslBinExposure1
        '
        Me.hslBinExposure1.Location = New System.Drawing.Point(79, 37)
        Me.hslBinExposure1.Minimum = 1
        Me.hslBinExposure1.Name = "hslBinExposure1"
        Me.hslBinExposure1.Size = New System.Drawing.Size(99, 23)
        Me.hslBinExposure1.TabIndex = 56
        Me.hslBinExposure1.Value = 1
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.btnPP1VacuumNoGo)
        Me.GroupBox27.Controls.Add(Me.btnPP1VacuumOff)
        Me.GroupBox27.Controls.Add(Me.btnPP1VacuumOn)
        Me.GroupBox27.ForeColor = System.Drawing.Color.White
        Me.GroupBox27.Location = New System.Drawing.Point(1021, 324)
        Me.GroupBox27.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox27.Size = New System.Drawing.Size(220, 84)
        Me.GroupBox27.TabIndex = 85
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "PP1 Vacuum"
        '
        'btnPP1VacuumNoGo
        '
        Me.btnPP1VacuumNoGo.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPP1VacuumNoGo.ForeColor = System.Drawing.Color.Black
        Me.btnPP1VacuumNoGo.Location = New System.Drawing.Point(75, 27)
        Me.btnPP1VacuumNoGo.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP1VacuumNoGo.Name = "btnPP1VacuumNoGo"
        Me.btnPP1VacuumNoGo.Size = New System.Drawing.Size(65, 46)
        Me.btnPP1VacuumNoGo.TabIndex = 20
        Me.btnPP1VacuumNoGo.Text = "Off"
        Me.btnPP1VacuumNoGo.UseVisualStyleBackColor = False
        '
        'btnPP1VacuumOff
        '
        Me.btnPP1VacuumOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPP1VacuumOff.ForeColor = System.Drawing.Color.Black
        Me.btnPP1VacuumOff.Location = New System.Drawing.Point(141, 27)
        Me.btnPP1VacuumOff.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP1VacuumOff.Name = "btnPP1VacuumOff"
        Me.btnPP1VacuumOff.Size = New System.Drawing.Size(65, 46)
        Me.btnPP1VacuumOff.TabIndex = 19
        Me.btnPP1VacuumOff.Text = "Air"
        Me.btnPP1VacuumOff.UseVisualStyleBackColor = False
        '
        'btnPP1VacuumOn
        '
        Me.btnPP1VacuumOn.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPP1VacuumOn.ForeColor = System.Drawing.Color.Black
        Me.btnPP1VacuumOn.Location = New System.Drawing.Point(9, 27)
        Me.btnPP1VacuumOn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP1VacuumOn.Name = "btnPP1VacuumOn"
        Me.btnPP1VacuumOn.Size = New System.Drawing.Size(65, 46)
        Me.btnPP1VacuumOn.TabIndex = 18
        Me.btnPP1VacuumOn.Text = "On"
        Me.btnPP1VacuumOn.UseVisualStyleBackColor = False
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.btnTrashCanVacuumOff)
        Me.GroupBox22.Controls.Add(Me.btnTrashCanVacuumOn)
        Me.GroupBox22.ForeColor = System.Drawing.Color.White
        Me.GroupBox22.Location = New System.Drawing.Point(1021, 506)
        Me.GroupBox22.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox22.Size = New System.Drawing.Size(167, 84)
        Me.GroupBox22.TabIndex = 82
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "TrashCan"
        '
        'btnTrashCanVacuumOff
        '
        Me.btnTrashCanVacuumOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnTrashCanVacuumOff.ForeColor = System.Drawing.Color.Black
        Me.btnTrashCanVacuumOff.Location = New System.Drawing.Point(88, 26)
        Me.btnTrashCanVacuumOff.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTrashCanVacuumOff.Name = "btnTrashCanVacuumOff"
        Me.btnTrashCanVacuumOff.Size = New System.Drawing.Size(65, 46)
        Me.btnTrashCanVacuumOff.TabIndex = 19
        Me.btnTrashCanVacuumOff.Text = "Off"
        Me.btnTrashCanVacuumOff.UseVisualStyleBackColor = False
        '
        'btnTrashCanVacuumOn
        '
        Me.btnTrashCanVacuumOn.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnTrashCanVacuumOn.ForeColor = System.Drawing.Color.Black
        Me.btnTrashCanVacuumOn.Location = New System.Drawing.Point(12, 26)
        Me.btnTrashCanVacuumOn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTrashCanVacuumOn.Name = "btnTrashCanVacuumOn"
        Me.btnTrashCanVacuumOn.Size = New System.Drawing.Size(65, 46)
        Me.btnTrashCanVacuumOn.TabIndex = 18
        Me.btnTrashCanVacuumOn.Text = "On"
        Me.btnTrashCanVacuumOn.UseVisualStyleBackColor = False
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.btnPP2VacuumNoGo)
        Me.GroupBox21.Controls.Add(Me.btnPP2VacuumOff)
        Me.GroupBox21.Controls.Add(Me.btnPP2VacuumOn)
        Me.GroupBox21.ForeColor = System.Drawing.Color.White
        Me.GroupBox21.Location = New System.Drawing.Point(1021, 414)
        Me.GroupBox21.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox21.Size = New System.Drawing.Size(220, 84)
        Me.GroupBox21.TabIndex = 81
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "PP2 Vacuum"
        '
        'btnPP2VacuumNoGo
        '
        Me.btnPP2VacuumNoGo.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPP2VacuumNoGo.ForeColor = System.Drawing.Color.Black
        Me.btnPP2VacuumNoGo.Location = New System.Drawing.Point(75, 26)
        Me.btnPP2VacuumNoGo.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP2VacuumNoGo.Name = "btnPP2VacuumNoGo"
        Me.btnPP2VacuumNoGo.Size = New System.Drawing.Size(65, 46)
        Me.btnPP2VacuumNoGo.TabIndex = 22
        Me.btnPP2VacuumNoGo.Text = "Off"
        Me.btnPP2VacuumNoGo.UseVisualStyleBackColor = False
        '
        'btnPP2VacuumOff
        '
        Me.btnPP2VacuumOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPP2VacuumOff.ForeColor = System.Drawing.Color.Black
        Me.btnPP2VacuumOff.Location = New System.Drawing.Point(141, 26)
        Me.btnPP2VacuumOff.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP2VacuumOff.Name = "btnPP2VacuumOff"
        Me.btnPP2VacuumOff.Size = New System.Drawing.Size(65, 46)
        Me.btnPP2VacuumOff.TabIndex = 21
        Me.btnPP2VacuumOff.Text = "Air"
        Me.btnPP2VacuumOff.UseVisualStyleBackColor = False
        '
        'btnPP2VacuumOn
        '
        Me.btnPP2VacuumOn.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPP2VacuumOn.ForeColor = System.Drawing.Color.Black
        Me.btnPP2VacuumOn.Location = New System.Drawing.Point(9, 26)
        Me.btnPP2VacuumOn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP2VacuumOn.Name = "btnPP2VacuumOn"
        Me.btnPP2VacuumOn.Size = New System.Drawing.Size(65, 46)
        Me.btnPP2VacuumOn.TabIndex = 18
        Me.btnPP2VacuumOn.Text = "On"
        Me.btnPP2VacuumOn.UseVisualStyleBackColor = False
        '
        'PickGroupBox
        '
        Me.PickGroupBox.Controls.Add(Me.labPickPos)
        Me.PickGroupBox.Controls.Add(Me.btnPickHeadUp)
        Me.PickGroupBox.Controls.Add(Me.btnPickHeadStepDown)
        Me.PickGroupBox.Controls.Add(Me.GroupBox4)
        Me.PickGroupBox.Controls.Add(Me.GroupBox8)
        Me.PickGroupBox.Controls.Add(Me.btnPickHeadStepUp)
        Me.PickGroupBox.ForeColor = System.Drawing.Color.White
        Me.PickGroupBox.Location = New System.Drawing.Point(490, 1)
        Me.PickGroupBox.Margin = New System.Windows.Forms.Padding(4)
        Me.PickGroupBox.Name = "PickGroupBox"
        Me.PickGroupBox.Padding = New System.Windows.Forms.Padding(4)
        Me.PickGroupBox.Size = New System.Drawing.Size(300, 245)
        Me.PickGroupBox.TabIndex = 80
        Me.PickGroupBox.TabStop = False
        Me.PickGroupBox.Text = "Pick"
        '
        'labPickPos
        '
        Me.labPickPos.AutoSize = True
        Me.labPickPos.BackColor = System.Drawing.Color.Black
        Me.labPickPos.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labPickPos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labPickPos.Location = New System.Drawing.Point(214, 70)
        Me.labPickPos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPickPos.Name = "labPickPos"
        Me.labPickPos.Size = New System.Drawing.Size(40, 16)
        Me.labPickPos.TabIndex = 47
        Me.labPickPos.Text = "0000"
        '
        'btnPickHeadUp
        '
        Me.btnPickHeadUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPickHeadUp.ForeColor = System.Drawing.Color.Black
        Me.btnPickHeadUp.Location = New System.Drawing.Point(21, 20)
        Me.btnPickHeadUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPickHeadUp.Name = "btnPickHeadUp"
        Me.btnPickHeadUp.Size = New System.Drawing.Size(95, 46)
        Me.btnPickHeadUp.TabIndex = 18
        Me.btnPickHeadUp.Text = "Head Z Up"
        Me.btnPickHeadUp.UseVisualStyleBackColor = False
        '
        'btnPickHeadStepDown
        '
        Me.btnPickHeadStepDown.BackColor = System.Drawing.Color.Silver
        Me.btnPickHeadStepDown.Enabled = False
        Me.btnPickHeadStepDown.ForeColor = System.Drawing.Color.Black
        Me.btnPickHeadStepDown.Location = New System.Drawing.Point(210, 98)
        Me.btnPickHeadStepDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPickHeadStepDown.Name = "btnPickHeadStepDown"
        Me.btnPickHeadStepDown.Size = New System.Drawing.Size(78, 40)
        Me.btnPickHeadStepDown.TabIndex = 18
        Me.btnPickHeadStepDown.Text = "Head Z -"
        Me.btnPickHeadStepDown.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnPickHeadDown)
        Me.GroupBox4.Controls.Add(Me.txt_H11Data)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 151)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(194, 86)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        '
        'btnPickHeadDown
        '
        Me.btnPickHeadDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPickHeadDown.ForeColor = System.Drawing.Color.Black
        Me.btnPickHeadDown.Location = New System.Drawing.Point(11, 33)
        Me.btnPickHeadDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPickHeadDown.Name = "btnPickHeadDown"
        Me.btnPickHeadDown.Size = New System.Drawing.Size(95, 46)
        Me.btnPickHeadDown.TabIndex = 18
        Me.btnPickHeadDown.Text = "Head Z Down"
        Me.btnPickHeadDown.UseVisualStyleBackColor = False
        '
        'txt_H11Data
        '
        Me.txt_H11Data.Font = New System.Drawing.Font("PMingLiU", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_H11Data.Location = New System.Drawing.Point(139, 14)
        Me.txt_H11Data.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_H11Data.MaxLength = 4
        Me.txt_H11Data.Name = "txt_H11Data"
        Me.txt_H11Data.Size = New System.Drawing.Size(48, 23)
        Me.txt_H11Data.TabIndex = 65
        Me.txt_H11Data.Text = "100"
        Me.txt_H11Data.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(66, 17)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "過壓高度>0"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Controls.Add(Me.btnHeadZGoNeedleUp)
        Me.GroupBox8.Controls.Add(Me.txt_H3Data)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 62)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox8.Size = New System.Drawing.Size(194, 89)
        Me.GroupBox8.TabIndex = 22
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 19)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 12)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "h3 彈簧夾深度 (正值=夾緊)"
        '
        'btnHeadZGoNeedleUp
        '
        Me.btnHeadZGoNeedleUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnHeadZGoNeedleUp.ForeColor = System.Drawing.Color.Black
        Me.btnHeadZGoNeedleUp.Location = New System.Drawing.Point(13, 35)
        Me.btnHeadZGoNeedleUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHeadZGoNeedleUp.Name = "btnHeadZGoNeedleUp"
        Me.btnHeadZGoNeedleUp.Size = New System.Drawing.Size(95, 46)
        Me.btnHeadZGoNeedleUp.TabIndex = 18
        Me.btnHeadZGoNeedleUp.Text = "Head Z go N-Up"
        Me.btnHeadZGoNeedleUp.UseVisualStyleBackColor = False
        '
        'txt_H3Data
        '
        Me.txt_H3Data.Font = New System.Drawing.Font("PMingLiU", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_H3Data.Location = New System.Drawing.Point(138, 43)
        Me.txt_H3Data.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_H3Data.MaxLength = 4
        Me.txt_H3Data.Name = "txt_H3Data"
        Me.txt_H3Data.Size = New System.Drawing.Size(48, 23)
        Me.txt_H3Data.TabIndex = 63
        Me.txt_H3Data.Text = "50"
        Me.txt_H3Data.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnPickHeadStepUp
        '
        Me.btnPickHeadStepUp.BackColor = System.Drawing.Color.Silver
        Me.btnPickHeadStepUp.Enabled = False
        Me.btnPickHeadStepUp.ForeColor = System.Drawing.Color.Black
        Me.btnPickHeadStepUp.Location = New System.Drawing.Point(210, 22)
        Me.btnPickHeadStepUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPickHeadStepUp.Name = "btnPickHeadStepUp"
        Me.btnPickHeadStepUp.Size = New System.Drawing.Size(78, 40)
        Me.btnPickHeadStepUp.TabIndex = 18
        Me.btnPickHeadStepUp.Text = "Head Z +"
        Me.btnPickHeadStepUp.UseVisualStyleBackColor = False
        '
        'PlaceGroupBox
        '
        Me.PlaceGroupBox.Controls.Add(Me.labPlacePos)
        Me.PlaceGroupBox.Controls.Add(Me.btnPlaceHeadStepUp)
        Me.PlaceGroupBox.Controls.Add(Me.btnPlaceHeadStepDown)
        Me.PlaceGroupBox.Controls.Add(Me.GroupBox16)
        Me.PlaceGroupBox.ForeColor = System.Drawing.Color.White
        Me.PlaceGroupBox.Location = New System.Drawing.Point(798, 1)
        Me.PlaceGroupBox.Margin = New System.Windows.Forms.Padding(4)
        Me.PlaceGroupBox.Name = "PlaceGroupBox"
        Me.PlaceGroupBox.Padding = New System.Windows.Forms.Padding(4)
        Me.PlaceGroupBox.Size = New System.Drawing.Size(215, 245)
        Me.PlaceGroupBox.TabIndex = 77
        Me.PlaceGroupBox.TabStop = False
        Me.PlaceGroupBox.Text = "Place"
        '
        'labPlacePos
        '
        Me.labPlacePos.AutoSize = True
        Me.labPlacePos.BackColor = System.Drawing.Color.Black
        Me.labPlacePos.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labPlacePos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labPlacePos.Location = New System.Drawing.Point(28, 70)
        Me.labPlacePos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPlacePos.Name = "labPlacePos"
        Me.labPlacePos.Size = New System.Drawing.Size(40, 16)
        Me.labPlacePos.TabIndex = 48
        Me.labPlacePos.Text = "0000"
        '
        'btnPlaceHeadStepUp
        '
        Me.btnPlaceHeadStepUp.BackColor = System.Drawing.Color.Silver
        Me.btnPlaceHeadStepUp.Enabled = False
        Me.btnPlaceHeadStepUp.ForeColor = System.Drawing.Color.Black
        Me.btnPlaceHeadStepUp.Location = New System.Drawing.Point(8, 23)
        Me.btnPlaceHeadStepUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPlaceHeadStepUp.Name = "btnPlaceHeadStepUp"
        Me.btnPlaceHeadStepUp.Size = New System.Drawing.Size(78, 40)
        Me.btnPlaceHeadStepUp.TabIndex = 18
        Me.btnPlaceHeadStepUp.Text = "Head Z +"
        Me.btnPlaceHeadStepUp.UseVisualStyleBackColor = False
        '
        'btnPlaceHeadStepDown
        '
        Me.btnPlaceHeadStepDown.BackColor = System.Drawing.Color.Silver
        Me.btnPlaceHeadStepDown.Enabled = False
        Me.btnPlaceHeadStepDown.ForeColor = System.Drawing.Color.Black
        Me.btnPlaceHeadStepDown.Location = New System.Drawing.Point(8, 99)
        Me.btnPlaceHeadStepDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPlaceHeadStepDown.Name = "btnPlaceHeadStepDown"
        Me.btnPlaceHeadStepDown.Size = New System.Drawing.Size(78, 40)
        Me.btnPlaceHeadStepDown.TabIndex = 18
        Me.btnPlaceHeadStepDown.Text = "Head Z -"
        Me.btnPlaceHeadStepDown.UseVisualStyleBackColor = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.btnPlaceHeadUp)
        Me.GroupBox16.Controls.Add(Me.btnPlaceHeadDown)
        Me.GroupBox16.Controls.Add(Me.txt_PlaceOffsetData)
        Me.GroupBox16.Controls.Add(Me.Label11)
        Me.GroupBox16.Location = New System.Drawing.Point(94, 20)
        Me.GroupBox16.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox16.Size = New System.Drawing.Size(110, 214)
        Me.GroupBox16.TabIndex = 31
        Me.GroupBox16.TabStop = False
        '
        'btnPlaceHeadUp
        '
        Me.btnPlaceHeadUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPlaceHeadUp.ForeColor = System.Drawing.Color.Black
        Me.btnPlaceHeadUp.Location = New System.Drawing.Point(8, 27)
        Me.btnPlaceHeadUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPlaceHeadUp.Name = "btnPlaceHeadUp"
        Me.btnPlaceHeadUp.Size = New System.Drawing.Size(97, 46)
        Me.btnPlaceHeadUp.TabIndex = 18
        Me.btnPlaceHeadUp.Text = "Head Z Up"
        Me.btnPlaceHeadUp.UseVisualStyleBackColor = False
        '
        'btnPlaceHeadDown
        '
        Me.btnPlaceHeadDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPlaceHeadDown.ForeColor = System.Drawing.Color.Black
        Me.btnPlaceHeadDown.Location = New System.Drawing.Point(8, 81)
        Me.btnPlaceHeadDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPlaceHeadDown.Name = "btnPlaceHeadDown"
        Me.btnPlaceHeadDown.Size = New System.Drawing.Size(97, 46)
        Me.btnPlaceHeadDown.TabIndex = 18
        Me.btnPlaceHeadDown.Text = "Head Z Down"
        Me.btnPlaceHeadDown.UseVisualStyleBackColor = False
        '
        'txt_PlaceOffsetData
        '
        Me.txt_PlaceOffsetData.Font = New System.Drawing.Font("PMingLiU", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_PlaceOffsetData.Location = New System.Drawing.Point(40, 175)
        Me.txt_PlaceOffsetData.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_PlaceOffsetData.MaxLength = 4
        Me.txt_PlaceOffsetData.Name = "txt_PlaceOffsetData"
        Me.txt_PlaceOffsetData.Size = New System.Drawing.Size(48, 23)
        Me.txt_PlaceOffsetData.TabIndex = 55
        Me.txt_PlaceOffsetData.Text = "100"
        Me.txt_PlaceOffsetData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 137)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 24)
        Me.Label11.TabIndex = 71
        Me.Label11.Text = "過壓高度" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(正值=夾緊)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox23)
        Me.GroupBox5.Controls.Add(Me.GroupBox1)
        Me.GroupBox5.Controls.Add(Me.txt_H21Data)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.btnNeedleDown)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.btnNeedleUp)
        Me.GroupBox5.Controls.Add(Me.txt_H22Data)
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(1021, 1)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Size = New System.Drawing.Size(220, 319)
        Me.GroupBox5.TabIndex = 78
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Needle"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.btnPepperPotVacuumNoGo)
        Me.GroupBox23.Controls.Add(Me.btnPepperPotVacuumOff)
        Me.GroupBox23.Controls.Add(Me.btnPepperPotVacuumOn)
        Me.GroupBox23.ForeColor = System.Drawing.Color.White
        Me.GroupBox23.Location = New System.Drawing.Point(7, 236)
        Me.GroupBox23.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox23.Size = New System.Drawing.Size(205, 75)
        Me.GroupBox23.TabIndex = 56
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Needle Vacuum"
        '
        'btnPepperPotVacuumNoGo
        '
        Me.btnPepperPotVacuumNoGo.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPepperPotVacuumNoGo.ForeColor = System.Drawing.Color.Black
        Me.btnPepperPotVacuumNoGo.Location = New System.Drawing.Point(68, 21)
        Me.btnPepperPotVacuumNoGo.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPepperPotVacuumNoGo.Name = "btnPepperPotVacuumNoGo"
        Me.btnPepperPotVacuumNoGo.Size = New System.Drawing.Size(65, 46)
        Me.btnPepperPotVacuumNoGo.TabIndex = 23
        Me.btnPepperPotVacuumNoGo.Text = "Off"
        Me.btnPepperPotVacuumNoGo.UseVisualStyleBackColor = False
        '
        'btnPepperPotVacuumOff
        '
        Me.btnPepperPotVacuumOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPepperPotVacuumOff.ForeColor = System.Drawing.Color.Black
        Me.btnPepperPotVacuumOff.Location = New System.Drawing.Point(134, 21)
        Me.btnPepperPotVacuumOff.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPepperPotVacuumOff.Name = "btnPepperPotVacuumOff"
        Me.btnPepperPotVacuumOff.Size = New System.Drawing.Size(65, 46)
        Me.btnPepperPotVacuumOff.TabIndex = 22
        Me.btnPepperPotVacuumOff.Text = "Air"
        Me.btnPepperPotVacuumOff.UseVisualStyleBackColor = False
        '
        'btnPepperPotVacuumOn
        '
        Me.btnPepperPotVacuumOn.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnPepperPotVacuumOn.ForeColor = System.Drawing.Color.Black
        Me.btnPepperPotVacuumOn.Location = New System.Drawing.Point(2, 21)
        Me.btnPepperPotVacuumOn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPepperPotVacuumOn.Name = "btnPepperPotVacuumOn"
        Me.btnPepperPotVacuumOn.Size = New System.Drawing.Size(65, 46)
        Me.btnPepperPotVacuumOn.TabIndex = 21
        Me.btnPepperPotVacuumOn.Text = "On"
        Me.btnPepperPotVacuumOn.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.labNeedlePos)
        Me.GroupBox1.Controls.Add(Me.btnNeedleStepDown)
        Me.GroupBox1.Controls.Add(Me.btnNeedleStepUp)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 20)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(108, 136)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        '
        'labNeedlePos
        '
        Me.labNeedlePos.AutoSize = True
        Me.labNeedlePos.BackColor = System.Drawing.Color.Black
        Me.labNeedlePos.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labNeedlePos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labNeedlePos.Location = New System.Drawing.Point(33, 61)
        Me.labNeedlePos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labNeedlePos.Name = "labNeedlePos"
        Me.labNeedlePos.Size = New System.Drawing.Size(40, 16)
        Me.labNeedlePos.TabIndex = 48
        Me.labNeedlePos.Text = "0000"
        '
        'btnNeedleStepDown
        '
        Me.btnNeedleStepDown.BackColor = System.Drawing.Color.Silver
        Me.btnNeedleStepDown.ForeColor = System.Drawing.Color.Black
        Me.btnNeedleStepDown.Location = New System.Drawing.Point(8, 91)
        Me.btnNeedleStepDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNeedleStepDown.Name = "btnNeedleStepDown"
        Me.btnNeedleStepDown.Size = New System.Drawing.Size(93, 40)
        Me.btnNeedleStepDown.TabIndex = 18
        Me.btnNeedleStepDown.Text = "Needle Down -"
        Me.btnNeedleStepDown.UseVisualStyleBackColor = False
        '
        'btnNeedleStepUp
        '
        Me.btnNeedleStepUp.BackColor = System.Drawing.Color.Silver
        Me.btnNeedleStepUp.ForeColor = System.Drawing.Color.Black
        Me.btnNeedleStepUp.Location = New System.Drawing.Point(8, 17)
        Me.btnNeedleStepUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNeedleStepUp.Name = "btnNeedleStepUp"
        Me.btnNeedleStepUp.Size = New System.Drawing.Size(93, 40)
        Me.btnNeedleStepUp.TabIndex = 18
        Me.btnNeedleStepUp.Text = "Needle Up+"
        Me.btnNeedleStepUp.UseVisualStyleBackColor = False
        '
        'txt_H21Data
        '
        Me.txt_H21Data.Font = New System.Drawing.Font("PMingLiU", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_H21Data.Location = New System.Drawing.Point(158, 204)
        Me.txt_H21Data.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_H21Data.MaxLength = 4
        Me.txt_H21Data.Name = "txt_H21Data"
        Me.txt_H21Data.Size = New System.Drawing.Size(48, 23)
        Me.txt_H21Data.TabIndex = 61
        Me.txt_H21Data.Text = "50"
        Me.txt_H21Data.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 169)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 12)
        Me.Label9.TabIndex = 67
        Me.Label9.Text = "h22 往上 Offset (正值)"
        '
        'btnNeedleDown
        '
        Me.btnNeedleDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNeedleDown.ForeColor = System.Drawing.Color.Black
        Me.btnNeedleDown.Location = New System.Drawing.Point(125, 96)
        Me.btnNeedleDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNeedleDown.Name = "btnNeedleDown"
        Me.btnNeedleDown.Size = New System.Drawing.Size(92, 46)
        Me.btnNeedleDown.TabIndex = 18
        Me.btnNeedleDown.Text = "頂針 降"
        Me.btnNeedleDown.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 202)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(113, 12)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "h21 往下Offset (正值)"
        '
        'btnNeedleUp
        '
        Me.btnNeedleUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNeedleUp.ForeColor = System.Drawing.Color.Black
        Me.btnNeedleUp.Location = New System.Drawing.Point(125, 42)
        Me.btnNeedleUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNeedleUp.Name = "btnNeedleUp"
        Me.btnNeedleUp.Size = New System.Drawing.Size(92, 46)
        Me.btnNeedleUp.TabIndex = 18
        Me.btnNeedleUp.Text = "頂針 升"
        Me.btnNeedleUp.UseVisualStyleBackColor = False
        '
        'txt_H22Data
        '
        Me.txt_H22Data.Font = New System.Drawing.Font("PMingLiU", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txt_H22Data.Location = New System.Drawing.Point(158, 165)
        Me.txt_H22Data.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_H22Data.MaxLength = 4
        Me.txt_H22Data.Name = "txt_H22Data"
        Me.txt_H22Data.Size = New System.Drawing.Size(48, 23)
        Me.txt_H22Data.TabIndex = 62
        Me.txt_H22Data.Text = "250"
        Me.txt_H22Data.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnUndo
        '
        Me.btnUndo.BackColor = System.Drawing.Color.Silver
        Me.btnUndo.Location = New System.Drawing.Point(1081, 655)
        Me.btnUndo.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(107, 49)
        Me.btnUndo.TabIndex = 74
        Me.btnUndo.Text = "復原"
        Me.btnUndo.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Silver
        Me.btnSave.Location = New System.Drawing.Point(1081, 598)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(107, 49)
        Me.btnSave.TabIndex = 75
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.txtPP1Up)
        Me.GroupBox18.Controls.Add(Me.Label1)
        Me.GroupBox18.Controls.Add(Me.GroupBox6)
        Me.GroupBox18.Controls.Add(Me.GroupBox14)
        Me.GroupBox18.Controls.Add(Me.lblStep)
        Me.GroupBox18.Controls.Add(Me.btnNeedleMeasure)
        Me.GroupBox18.Controls.Add(Me.btnPlaceHead)
        Me.GroupBox18.Controls.Add(Me.btnPlaceMeasure)
        Me.GroupBox18.Controls.Add(Me.TxtStep)
        Me.GroupBox18.Controls.Add(Me.GroupBox2)
        Me.GroupBox18.Controls.Add(Me.GroupBox7)
        Me.GroupBox18.Controls.Add(Me.btnPickMeasure)
        Me.GroupBox18.Controls.Add(Me.GroupBox12)
        Me.GroupBox18.Controls.Add(Me.GroupBox11)
        Me.GroupBox18.Controls.Add(Me.GroupBox10)
        Me.GroupBox18.Controls.Add(Me.GroupBox9)
        Me.GroupBox18.Controls.Add(Me.GroupBox15)
        Me.GroupBox18.ForeColor = System.Drawing.Color.White
        Me.GroupBox18.Location = New System.Drawing.Point(490, 253)
        Me.GroupBox18.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox18.Size = New System.Drawing.Size(523, 445)
        Me.GroupBox18.TabIndex = 79
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "PP X"
        '
        'txtPP1Up
        '
        Me.txtPP1Up.Location = New System.Drawing.Point(153, 83)
        Me.txtPP1Up.Name = "txtPP1Up"
        Me.txtPP1Up.Size = New System.Drawing.Size(48, 22)
        Me.txtPP1Up.TabIndex = 50
        Me.txtPP1Up.Text = "100"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(110, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 12)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "PP1 Up"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblPlaceFlow)
        Me.GroupBox6.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.White
        Me.GroupBox6.Location = New System.Drawing.Point(313, 92)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(81, 66)
        Me.GroupBox6.TabIndex = 48
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "PP2 Flow"
        '
        'lblPlaceFlow
        '
        Me.lblPlaceFlow.BackColor = System.Drawing.Color.Red
        Me.lblPlaceFlow.Location = New System.Drawing.Point(20, 26)
        Me.lblPlaceFlow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPlaceFlow.Name = "lblPlaceFlow"
        Me.lblPlaceFlow.Size = New System.Drawing.Size(42, 28)
        Me.lblPlaceFlow.TabIndex = 22
        Me.lblPlaceFlow.Text = "  "
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.lblPickFlow)
        Me.GroupBox14.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GroupBox14.ForeColor = System.Drawing.Color.White
        Me.GroupBox14.Location = New System.Drawing.Point(313, 18)
        Me.GroupBox14.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox14.Size = New System.Drawing.Size(80, 66)
        Me.GroupBox14.TabIndex = 47
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "PP1 Flow"
        '
        'lblPickFlow
        '
        Me.lblPickFlow.BackColor = System.Drawing.Color.Red
        Me.lblPickFlow.Location = New System.Drawing.Point(20, 26)
        Me.lblPickFlow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPickFlow.Name = "lblPickFlow"
        Me.lblPickFlow.Size = New System.Drawing.Size(42, 28)
        Me.lblPickFlow.TabIndex = 22
        Me.lblPickFlow.Text = "  "
        '
        'lblStep
        '
        Me.lblStep.AutoSize = True
        Me.lblStep.Location = New System.Drawing.Point(242, 92)
        Me.lblStep.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(25, 12)
        Me.lblStep.TabIndex = 46
        Me.lblStep.Text = "Step"
        '
        'btnNeedleMeasure
        '
        Me.btnNeedleMeasure.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNeedleMeasure.ForeColor = System.Drawing.Color.Black
        Me.btnNeedleMeasure.Location = New System.Drawing.Point(109, 109)
        Me.btnNeedleMeasure.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNeedleMeasure.Name = "btnNeedleMeasure"
        Me.btnNeedleMeasure.Size = New System.Drawing.Size(93, 51)
        Me.btnNeedleMeasure.TabIndex = 18
        Me.btnNeedleMeasure.Text = " Needle 測高"
        Me.btnNeedleMeasure.UseVisualStyleBackColor = False
        '
        'btnPlaceHead
        '
        Me.btnPlaceHead.BackColor = System.Drawing.Color.Yellow
        Me.btnPlaceHead.ForeColor = System.Drawing.Color.Black
        Me.btnPlaceHead.Location = New System.Drawing.Point(416, 190)
        Me.btnPlaceHead.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPlaceHead.Name = "btnPlaceHead"
        Me.btnPlaceHead.Size = New System.Drawing.Size(91, 70)
        Me.btnPlaceHead.TabIndex = 18
        Me.btnPlaceHead.Text = "HEAD 2"
        Me.btnPlaceHead.UseVisualStyleBackColor = False
        '
        'btnPlaceMeasure
        '
        Me.btnPlaceMeasure.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlaceMeasure.ForeColor = System.Drawing.Color.Black
        Me.btnPlaceMeasure.Location = New System.Drawing.Point(210, 25)
        Me.btnPlaceMeasure.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPlaceMeasure.Name = "btnPlaceMeasure"
        Me.btnPlaceMeasure.Size = New System.Drawing.Size(93, 51)
        Me.btnPlaceMeasure.TabIndex = 18
        Me.btnPlaceMeasure.Text = "Place 測高"
        Me.btnPlaceMeasure.UseVisualStyleBackColor = False
        '
        'TxtStep
        '
        Me.TxtStep.Location = New System.Drawing.Point(224, 118)
        Me.TxtStep.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtStep.Name = "TxtStep"
        Me.TxtStep.Size = New System.Drawing.Size(64, 22)
        Me.TxtStep.TabIndex = 45
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnPPYPickDown)
        Me.GroupBox2.Controls.Add(Me.btnPPYPickUp)
        Me.GroupBox2.Controls.Add(Me.txtPPYPick)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 18)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(93, 140)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        '
        'btnPPYPickDown
        '
        Me.btnPPYPickDown.BackColor = System.Drawing.Color.Silver
        Me.btnPPYPickDown.ForeColor = System.Drawing.Color.Black
        Me.btnPPYPickDown.Location = New System.Drawing.Point(8, 94)
        Me.btnPPYPickDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPPYPickDown.Name = "btnPPYPickDown"
        Me.btnPPYPickDown.Size = New System.Drawing.Size(75, 36)
        Me.btnPPYPickDown.TabIndex = 18
        Me.btnPPYPickDown.Text = "PP Y"
        Me.btnPPYPickDown.UseVisualStyleBackColor = False
        '
        'btnPPYPickUp
        '
        Me.btnPPYPickUp.BackColor = System.Drawing.Color.Silver
        Me.btnPPYPickUp.ForeColor = System.Drawing.Color.Black
        Me.btnPPYPickUp.Location = New System.Drawing.Point(8, 18)
        Me.btnPPYPickUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPPYPickUp.Name = "btnPPYPickUp"
        Me.btnPPYPickUp.Size = New System.Drawing.Size(75, 42)
        Me.btnPPYPickUp.TabIndex = 18
        Me.btnPPYPickUp.Text = "PP Y"
        Me.btnPPYPickUp.UseVisualStyleBackColor = False
        '
        'txtPPYPick
        '
        Me.txtPPYPick.Location = New System.Drawing.Point(8, 64)
        Me.txtPPYPick.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPPYPick.Name = "txtPPYPick"
        Me.txtPPYPick.Size = New System.Drawing.Size(73, 22)
        Me.txtPPYPick.TabIndex = 21
        Me.txtPPYPick.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnPPXRight)
        Me.GroupBox7.Controls.Add(Me.btnPPXLeft)
        Me.GroupBox7.ForeColor = System.Drawing.Color.White
        Me.GroupBox7.Location = New System.Drawing.Point(175, 168)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox7.Size = New System.Drawing.Size(193, 115)
        Me.GroupBox7.TabIndex = 32
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "微動 PP X axis"
        '
        'btnPPXRight
        '
        Me.btnPPXRight.BackColor = System.Drawing.Color.Silver
        Me.btnPPXRight.ForeColor = System.Drawing.Color.Black
        Me.btnPPXRight.Location = New System.Drawing.Point(108, 30)
        Me.btnPPXRight.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPPXRight.Name = "btnPPXRight"
        Me.btnPPXRight.Size = New System.Drawing.Size(77, 68)
        Me.btnPPXRight.TabIndex = 18
        Me.btnPPXRight.Text = "Head >"
        Me.btnPPXRight.UseVisualStyleBackColor = False
        '
        'btnPPXLeft
        '
        Me.btnPPXLeft.BackColor = System.Drawing.Color.Silver
        Me.btnPPXLeft.ForeColor = System.Drawing.Color.Black
        Me.btnPPXLeft.Location = New System.Drawing.Point(8, 30)
        Me.btnPPXLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPPXLeft.Name = "btnPPXLeft"
        Me.btnPPXLeft.Size = New System.Drawing.Size(77, 68)
        Me.btnPPXLeft.TabIndex = 18
        Me.btnPPXLeft.Text = "< Head "
        Me.btnPPXLeft.UseVisualStyleBackColor = False
        '
        'btnPickMeasure
        '
        Me.btnPickMeasure.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPickMeasure.ForeColor = System.Drawing.Color.Black
        Me.btnPickMeasure.Location = New System.Drawing.Point(109, 25)
        Me.btnPickMeasure.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPickMeasure.Name = "btnPickMeasure"
        Me.btnPickMeasure.Size = New System.Drawing.Size(93, 51)
        Me.btnPickMeasure.TabIndex = 18
        Me.btnPickMeasure.Text = "Pick 測高"
        Me.btnPickMeasure.UseVisualStyleBackColor = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.txtPP2ChangeCup)
        Me.GroupBox12.Controls.Add(Me.btnPP2ChangeCup)
        Me.GroupBox12.Controls.Add(Me.txtPP1ChangeCup)
        Me.GroupBox12.Controls.Add(Me.btnPP1ChangeCup)
        Me.GroupBox12.ForeColor = System.Drawing.Color.White
        Me.GroupBox12.Location = New System.Drawing.Point(187, 311)
        Me.GroupBox12.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox12.Size = New System.Drawing.Size(162, 126)
        Me.GroupBox12.TabIndex = 38
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "GroupBox12"
        '
        'txtPP2ChangeCup
        '
        Me.txtPP2ChangeCup.Location = New System.Drawing.Point(82, 89)
        Me.txtPP2ChangeCup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPP2ChangeCup.Name = "txtPP2ChangeCup"
        Me.txtPP2ChangeCup.Size = New System.Drawing.Size(72, 22)
        Me.txtPP2ChangeCup.TabIndex = 23
        Me.txtPP2ChangeCup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPP2ChangeCup
        '
        Me.btnPP2ChangeCup.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPP2ChangeCup.ForeColor = System.Drawing.Color.Black
        Me.btnPP2ChangeCup.Location = New System.Drawing.Point(82, 16)
        Me.btnPP2ChangeCup.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP2ChangeCup.Name = "btnPP2ChangeCup"
        Me.btnPP2ChangeCup.Size = New System.Drawing.Size(72, 70)
        Me.btnPP2ChangeCup.TabIndex = 22
        Me.btnPP2ChangeCup.Text = "換吸嘴2"
        Me.btnPP2ChangeCup.UseVisualStyleBackColor = False
        '
        'txtPP1ChangeCup
        '
        Me.txtPP1ChangeCup.Location = New System.Drawing.Point(8, 89)
        Me.txtPP1ChangeCup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPP1ChangeCup.Name = "txtPP1ChangeCup"
        Me.txtPP1ChangeCup.Size = New System.Drawing.Size(72, 22)
        Me.txtPP1ChangeCup.TabIndex = 21
        Me.txtPP1ChangeCup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPP1ChangeCup
        '
        Me.btnPP1ChangeCup.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPP1ChangeCup.ForeColor = System.Drawing.Color.Black
        Me.btnPP1ChangeCup.Location = New System.Drawing.Point(8, 16)
        Me.btnPP1ChangeCup.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP1ChangeCup.Name = "btnPP1ChangeCup"
        Me.btnPP1ChangeCup.Size = New System.Drawing.Size(72, 70)
        Me.btnPP1ChangeCup.TabIndex = 18
        Me.btnPP1ChangeCup.Text = "換吸嘴1"
        Me.btnPP1ChangeCup.UseVisualStyleBackColor = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtEndAcquire)
        Me.GroupBox11.Controls.Add(Me.btnEndAcquire)
        Me.GroupBox11.ForeColor = System.Drawing.Color.White
        Me.GroupBox11.Location = New System.Drawing.Point(368, 286)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox11.Size = New System.Drawing.Size(109, 129)
        Me.GroupBox11.TabIndex = 37
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "GroupBox11"
        '
        'txtEndAcquire
        '
        Me.txtEndAcquire.Location = New System.Drawing.Point(8, 92)
        Me.txtEndAcquire.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEndAcquire.Name = "txtEndAcquire"
        Me.txtEndAcquire.Size = New System.Drawing.Size(89, 22)
        Me.txtEndAcquire.TabIndex = 22
        Me.txtEndAcquire.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnEndAcquire
        '
        Me.btnEndAcquire.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnEndAcquire.ForeColor = System.Drawing.Color.Black
        Me.btnEndAcquire.Location = New System.Drawing.Point(8, 16)
        Me.btnEndAcquire.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEndAcquire.Name = "btnEndAcquire"
        Me.btnEndAcquire.Size = New System.Drawing.Size(91, 70)
        Me.btnEndAcquire.TabIndex = 18
        Me.btnEndAcquire.Text = "取像(PP1)"
        Me.btnEndAcquire.UseVisualStyleBackColor = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.btnPickHead)
        Me.GroupBox10.Controls.Add(Me.txtPickHead)
        Me.GroupBox10.ForeColor = System.Drawing.Color.White
        Me.GroupBox10.Location = New System.Drawing.Point(16, 166)
        Me.GroupBox10.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox10.Size = New System.Drawing.Size(123, 112)
        Me.GroupBox10.TabIndex = 24
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "GroupBox10"
        '
        'btnPickHead
        '
        Me.btnPickHead.BackColor = System.Drawing.Color.Lime
        Me.btnPickHead.ForeColor = System.Drawing.Color.Black
        Me.btnPickHead.Location = New System.Drawing.Point(8, 24)
        Me.btnPickHead.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPickHead.Name = "btnPickHead"
        Me.btnPickHead.Size = New System.Drawing.Size(107, 44)
        Me.btnPickHead.TabIndex = 18
        Me.btnPickHead.Text = "HEAD 1"
        Me.btnPickHead.UseVisualStyleBackColor = False
        '
        'txtPickHead
        '
        Me.txtPickHead.Location = New System.Drawing.Point(11, 76)
        Me.txtPickHead.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPickHead.Name = "txtPickHead"
        Me.txtPickHead.Size = New System.Drawing.Size(104, 22)
        Me.txtPickHead.TabIndex = 21
        Me.txtPickHead.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtStartAcquire)
        Me.GroupBox9.Controls.Add(Me.btnStartAcquire)
        Me.GroupBox9.ForeColor = System.Drawing.Color.White
        Me.GroupBox9.Location = New System.Drawing.Point(42, 286)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox9.Size = New System.Drawing.Size(125, 131)
        Me.GroupBox9.TabIndex = 36
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "GroupBox7"
        '
        'txtStartAcquire
        '
        Me.txtStartAcquire.Location = New System.Drawing.Point(16, 92)
        Me.txtStartAcquire.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStartAcquire.Name = "txtStartAcquire"
        Me.txtStartAcquire.Size = New System.Drawing.Size(89, 22)
        Me.txtStartAcquire.TabIndex = 22
        Me.txtStartAcquire.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnStartAcquire
        '
        Me.btnStartAcquire.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnStartAcquire.ForeColor = System.Drawing.Color.Black
        Me.btnStartAcquire.Location = New System.Drawing.Point(16, 19)
        Me.btnStartAcquire.Margin = New System.Windows.Forms.Padding(4)
        Me.btnStartAcquire.Name = "btnStartAcquire"
        Me.btnStartAcquire.Size = New System.Drawing.Size(91, 70)
        Me.btnStartAcquire.TabIndex = 18
        Me.btnStartAcquire.Text = "取像(PP1)"
        Me.btnStartAcquire.UseVisualStyleBackColor = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.txtTrashCan)
        Me.GroupBox15.Controls.Add(Me.btnPP2TrashCan)
        Me.GroupBox15.Controls.Add(Me.btnPP1TrashCan)
        Me.GroupBox15.ForeColor = System.Drawing.Color.White
        Me.GroupBox15.Location = New System.Drawing.Point(401, 18)
        Me.GroupBox15.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox15.Size = New System.Drawing.Size(116, 152)
        Me.GroupBox15.TabIndex = 36
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "廢晶筒"
        '
        'txtTrashCan
        '
        Me.txtTrashCan.Location = New System.Drawing.Point(8, 119)
        Me.txtTrashCan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTrashCan.Name = "txtTrashCan"
        Me.txtTrashCan.Size = New System.Drawing.Size(102, 22)
        Me.txtTrashCan.TabIndex = 21
        Me.txtTrashCan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPP2TrashCan
        '
        Me.btnPP2TrashCan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPP2TrashCan.ForeColor = System.Drawing.Color.Black
        Me.btnPP2TrashCan.Location = New System.Drawing.Point(8, 20)
        Me.btnPP2TrashCan.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP2TrashCan.Name = "btnPP2TrashCan"
        Me.btnPP2TrashCan.Size = New System.Drawing.Size(102, 46)
        Me.btnPP2TrashCan.TabIndex = 18
        Me.btnPP2TrashCan.Text = "廢晶筒(pp2)"
        Me.btnPP2TrashCan.UseVisualStyleBackColor = False
        '
        'btnPP1TrashCan
        '
        Me.btnPP1TrashCan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPP1TrashCan.ForeColor = System.Drawing.Color.Black
        Me.btnPP1TrashCan.Location = New System.Drawing.Point(8, 70)
        Me.btnPP1TrashCan.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPP1TrashCan.Name = "btnPP1TrashCan"
        Me.btnPP1TrashCan.Size = New System.Drawing.Size(102, 46)
        Me.btnPP1TrashCan.TabIndex = 18
        Me.btnPP1TrashCan.Text = "廢晶筒(PP1)"
        Me.btnPP1TrashCan.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CogDisplay1)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 360)
        Me.Panel1.TabIndex = 88
        '
        'CogDisplay1
        '
        Me.CogDisplay1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CogDisplay1.Location = New System.Drawing.Point(0, 0)
        Me.CogDisplay1.MouseWheelMode = Cognex.VisionPro.Display.CogDisplayMouseWheelModeConstants.Zoom
        Me.CogDisplay1.MouseWheelSensitivity = 1.0R
        Me.CogDisplay1.Name = "CogDisplay1"
        Me.CogDisplay1.OcxState = CType(resources.GetObject("CogDisplay1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CogDisplay1.Size = New System.Drawing.Size(480, 360)
        Me.CogDisplay1.TabIndex = 0
        '
        'UserPPAlignment
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox28)
        Me.Controls.Add(Me.GroupBox27)
        Me.Controls.Add(Me.GroupBox22)
        Me.Controls.Add(Me.GroupBox21)
        Me.Controls.Add(Me.PickGroupBox)
        Me.Controls.Add(Me.PlaceGroupBox)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox18)
        Me.Name = "UserPPAlignment"
        Me.Size = New System.Drawing.Size(1245, 764)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.WaferGroup.ResumeLayout(False)
        Me.WaferGroup.PerformLayout()
        Me.BinGroup.ResumeLayout(False)
        Me.BinGroup.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.PickGroupBox.ResumeLayout(False)
        Me.PickGroupBox.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.PlaceGroupBox.ResumeLayout(False)
        Me.PlaceGroupBox.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.CogDisplay1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
