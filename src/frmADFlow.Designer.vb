<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADFlow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblReadValue2 = New System.Windows.Forms.Label()
        Me.btnUpdateReadValue2 = New System.Windows.Forms.Button()
        Me.lblFlow2 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPP2CleanValue = New System.Windows.Forms.Label()
        Me.lblPP2CleanLevel = New System.Windows.Forms.Label()
        Me.lblPP2MessureValue = New System.Windows.Forms.Label()
        Me.lblPP2MessureLevel = New System.Windows.Forms.Label()
        Me.btnPP2GoSpace = New System.Windows.Forms.Button()
        Me.lblPP2PickValue = New System.Windows.Forms.Label()
        Me.lblPP2PlaceValue = New System.Windows.Forms.Label()
        Me.lblPP2PlaceLevel = New System.Windows.Forms.Label()
        Me.lblPP2PickLevel = New System.Windows.Forms.Label()
        Me.lblPP1PlaceValue = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.nudMaxCupLevel = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudMinCupLevel = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.lblPP2PlaceCupValue = New System.Windows.Forms.Label()
        Me.lblPP2PlaceCupLevel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.lblPP1PlaceCupValue = New System.Windows.Forms.Label()
        Me.lblPP1PlaceCupLevel = New System.Windows.Forms.Label()
        Me.lblPP1CleanValue = New System.Windows.Forms.Label()
        Me.lblPP1CleanLevel = New System.Windows.Forms.Label()
        Me.lblPP1MessureValue = New System.Windows.Forms.Label()
        Me.lblPP1MessureLevel = New System.Windows.Forms.Label()
        Me.lblPP1PickValue = New System.Windows.Forms.Label()
        Me.lblPP1PlaceLevel = New System.Windows.Forms.Label()
        Me.lblPP1PickLevel = New System.Windows.Forms.Label()
        Me.nudPPPlaceCupScale = New System.Windows.Forms.NumericUpDown()
        Me.nudPPCleanScale = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudPPMessureScale = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudPPPlaceScale = New System.Windows.Forms.NumericUpDown()
        Me.nudPPPickScale = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lblReadValue1 = New System.Windows.Forms.Label()
        Me.btnUpdateReadValue1 = New System.Windows.Forms.Button()
        Me.lblFlow1 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnPP1GoSpace = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbAutoUse = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblRealPP2Value = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnUpdateFlow2Offset = New System.Windows.Forms.Button()
        Me.lblFlow1Offset = New System.Windows.Forms.Label()
        Me.lblFlow2Offset = New System.Windows.Forms.Label()
        Me.btnUpdateFlow1Offset = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblFlow2Measure = New System.Windows.Forms.Label()
        Me.lblFlow1Measure = New System.Windows.Forms.Label()
        Me.btnMeasureFlowOffset = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblRealPP1Value = New System.Windows.Forms.Label()
        Me.btnPP1PP2Vacuum = New System.Windows.Forms.Button()
        Me.btnPP1PP2Air = New System.Windows.Forms.Button()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.nudMaxCupLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMinCupLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.nudPPPlaceCupScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPPCleanScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPPMessureScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPPPlaceScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPPPickScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblReadValue2)
        Me.GroupBox7.Controls.Add(Me.btnUpdateReadValue2)
        Me.GroupBox7.Controls.Add(Me.lblFlow2)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Location = New System.Drawing.Point(270, 24)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(215, 129)
        Me.GroupBox7.TabIndex = 53
        Me.GroupBox7.TabStop = False
        '
        'lblReadValue2
        '
        Me.lblReadValue2.AutoSize = True
        Me.lblReadValue2.Location = New System.Drawing.Point(134, 53)
        Me.lblReadValue2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReadValue2.Name = "lblReadValue2"
        Me.lblReadValue2.Size = New System.Drawing.Size(16, 16)
        Me.lblReadValue2.TabIndex = 33
        Me.lblReadValue2.Text = "0"
        '
        'btnUpdateReadValue2
        '
        Me.btnUpdateReadValue2.ForeColor = System.Drawing.Color.Black
        Me.btnUpdateReadValue2.Location = New System.Drawing.Point(78, 72)
        Me.btnUpdateReadValue2.Name = "btnUpdateReadValue2"
        Me.btnUpdateReadValue2.Size = New System.Drawing.Size(72, 38)
        Me.btnUpdateReadValue2.TabIndex = 31
        Me.btnUpdateReadValue2.Text = "更新"
        Me.btnUpdateReadValue2.UseVisualStyleBackColor = True
        '
        'lblFlow2
        '
        Me.lblFlow2.AutoSize = True
        Me.lblFlow2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFlow2.Location = New System.Drawing.Point(134, 25)
        Me.lblFlow2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFlow2.Name = "lblFlow2"
        Me.lblFlow2.Size = New System.Drawing.Size(18, 18)
        Me.lblFlow2.TabIndex = 3
        Me.lblFlow2.Text = "0"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label22.Location = New System.Drawing.Point(32, 26)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(94, 15)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Flow 2"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 53)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 15)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "LastValue"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPP2CleanValue
        '
        Me.lblPP2CleanValue.AutoSize = True
        Me.lblPP2CleanValue.Location = New System.Drawing.Point(7, 125)
        Me.lblPP2CleanValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2CleanValue.Name = "lblPP2CleanValue"
        Me.lblPP2CleanValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP2CleanValue.TabIndex = 50
        Me.lblPP2CleanValue.Text = "ON"
        '
        'lblPP2CleanLevel
        '
        Me.lblPP2CleanLevel.AutoSize = True
        Me.lblPP2CleanLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP2CleanLevel.Location = New System.Drawing.Point(41, 125)
        Me.lblPP2CleanLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2CleanLevel.Name = "lblPP2CleanLevel"
        Me.lblPP2CleanLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP2CleanLevel.TabIndex = 49
        Me.lblPP2CleanLevel.Text = "ON"
        '
        'lblPP2MessureValue
        '
        Me.lblPP2MessureValue.AutoSize = True
        Me.lblPP2MessureValue.Location = New System.Drawing.Point(7, 91)
        Me.lblPP2MessureValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2MessureValue.Name = "lblPP2MessureValue"
        Me.lblPP2MessureValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP2MessureValue.TabIndex = 48
        Me.lblPP2MessureValue.Text = "ON"
        '
        'lblPP2MessureLevel
        '
        Me.lblPP2MessureLevel.AutoSize = True
        Me.lblPP2MessureLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP2MessureLevel.Location = New System.Drawing.Point(41, 91)
        Me.lblPP2MessureLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2MessureLevel.Name = "lblPP2MessureLevel"
        Me.lblPP2MessureLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP2MessureLevel.TabIndex = 47
        Me.lblPP2MessureLevel.Text = "ON"
        '
        'btnPP2GoSpace
        '
        Me.btnPP2GoSpace.ForeColor = System.Drawing.Color.Black
        Me.btnPP2GoSpace.Location = New System.Drawing.Point(898, 238)
        Me.btnPP2GoSpace.Name = "btnPP2GoSpace"
        Me.btnPP2GoSpace.Size = New System.Drawing.Size(99, 49)
        Me.btnPP2GoSpace.TabIndex = 35
        Me.btnPP2GoSpace.Text = "PP2 Go Space"
        Me.btnPP2GoSpace.UseVisualStyleBackColor = True
        '
        'lblPP2PickValue
        '
        Me.lblPP2PickValue.AutoSize = True
        Me.lblPP2PickValue.Location = New System.Drawing.Point(7, 57)
        Me.lblPP2PickValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2PickValue.Name = "lblPP2PickValue"
        Me.lblPP2PickValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP2PickValue.TabIndex = 11
        Me.lblPP2PickValue.Text = "ON"
        '
        'lblPP2PlaceValue
        '
        Me.lblPP2PlaceValue.AutoSize = True
        Me.lblPP2PlaceValue.Location = New System.Drawing.Point(7, 23)
        Me.lblPP2PlaceValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2PlaceValue.Name = "lblPP2PlaceValue"
        Me.lblPP2PlaceValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP2PlaceValue.TabIndex = 13
        Me.lblPP2PlaceValue.Text = "ON"
        '
        'lblPP2PlaceLevel
        '
        Me.lblPP2PlaceLevel.AutoSize = True
        Me.lblPP2PlaceLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP2PlaceLevel.Location = New System.Drawing.Point(41, 23)
        Me.lblPP2PlaceLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2PlaceLevel.Name = "lblPP2PlaceLevel"
        Me.lblPP2PlaceLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP2PlaceLevel.TabIndex = 11
        Me.lblPP2PlaceLevel.Text = "ON"
        '
        'lblPP2PickLevel
        '
        Me.lblPP2PickLevel.AutoSize = True
        Me.lblPP2PickLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP2PickLevel.Location = New System.Drawing.Point(41, 57)
        Me.lblPP2PickLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2PickLevel.Name = "lblPP2PickLevel"
        Me.lblPP2PickLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP2PickLevel.TabIndex = 10
        Me.lblPP2PickLevel.Text = "ON"
        '
        'lblPP1PlaceValue
        '
        Me.lblPP1PlaceValue.AutoSize = True
        Me.lblPP1PlaceValue.Location = New System.Drawing.Point(5, 23)
        Me.lblPP1PlaceValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1PlaceValue.Name = "lblPP1PlaceValue"
        Me.lblPP1PlaceValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP1PlaceValue.TabIndex = 12
        Me.lblPP1PlaceValue.Text = "ON"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.GroupBox7)
        Me.GroupBox12.Controls.Add(Me.GroupBox9)
        Me.GroupBox12.Controls.Add(Me.GroupBox8)
        Me.GroupBox12.ForeColor = System.Drawing.Color.White
        Me.GroupBox12.Location = New System.Drawing.Point(28, 33)
        Me.GroupBox12.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox12.Size = New System.Drawing.Size(505, 463)
        Me.GroupBox12.TabIndex = 8
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "ADC Flow"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.nudMaxCupLevel)
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Controls.Add(Me.nudMinCupLevel)
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.GroupBox10)
        Me.GroupBox9.Controls.Add(Me.nudPPPlaceCupScale)
        Me.GroupBox9.Controls.Add(Me.nudPPCleanScale)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.nudPPMessureScale)
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Controls.Add(Me.nudPPPlaceScale)
        Me.GroupBox9.Controls.Add(Me.nudPPPickScale)
        Me.GroupBox9.Controls.Add(Me.Label21)
        Me.GroupBox9.Controls.Add(Me.Label20)
        Me.GroupBox9.Location = New System.Drawing.Point(17, 160)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(468, 284)
        Me.GroupBox9.TabIndex = 44
        Me.GroupBox9.TabStop = False
        '
        'nudMaxCupLevel
        '
        Me.nudMaxCupLevel.Location = New System.Drawing.Point(177, 203)
        Me.nudMaxCupLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.nudMaxCupLevel.Maximum = New Decimal(New Integer() {4095, 0, 0, 0})
        Me.nudMaxCupLevel.Name = "nudMaxCupLevel"
        Me.nudMaxCupLevel.Size = New System.Drawing.Size(64, 27)
        Me.nudMaxCupLevel.TabIndex = 55
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(13, 239)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(156, 22)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "正常吸嘴流量最小值"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudMinCupLevel
        '
        Me.nudMinCupLevel.Location = New System.Drawing.Point(176, 236)
        Me.nudMinCupLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.nudMinCupLevel.Maximum = New Decimal(New Integer() {4095, 0, 0, 0})
        Me.nudMinCupLevel.Name = "nudMinCupLevel"
        Me.nudMinCupLevel.Size = New System.Drawing.Size(64, 27)
        Me.nudMinCupLevel.TabIndex = 29
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.lblPP2PlaceCupValue)
        Me.GroupBox11.Controls.Add(Me.lblPP2PlaceCupLevel)
        Me.GroupBox11.Controls.Add(Me.lblPP2CleanValue)
        Me.GroupBox11.Controls.Add(Me.lblPP2CleanLevel)
        Me.GroupBox11.Controls.Add(Me.lblPP2MessureValue)
        Me.GroupBox11.Controls.Add(Me.lblPP2MessureLevel)
        Me.GroupBox11.Controls.Add(Me.lblPP2PickValue)
        Me.GroupBox11.Controls.Add(Me.lblPP2PlaceValue)
        Me.GroupBox11.Controls.Add(Me.lblPP2PlaceLevel)
        Me.GroupBox11.Controls.Add(Me.lblPP2PickLevel)
        Me.GroupBox11.ForeColor = System.Drawing.Color.White
        Me.GroupBox11.Location = New System.Drawing.Point(358, 21)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(96, 190)
        Me.GroupBox11.TabIndex = 53
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "2"
        '
        'lblPP2PlaceCupValue
        '
        Me.lblPP2PlaceCupValue.AutoSize = True
        Me.lblPP2PlaceCupValue.Location = New System.Drawing.Point(7, 159)
        Me.lblPP2PlaceCupValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2PlaceCupValue.Name = "lblPP2PlaceCupValue"
        Me.lblPP2PlaceCupValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP2PlaceCupValue.TabIndex = 52
        Me.lblPP2PlaceCupValue.Text = "ON"
        '
        'lblPP2PlaceCupLevel
        '
        Me.lblPP2PlaceCupLevel.AutoSize = True
        Me.lblPP2PlaceCupLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP2PlaceCupLevel.Location = New System.Drawing.Point(41, 159)
        Me.lblPP2PlaceCupLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP2PlaceCupLevel.Name = "lblPP2PlaceCupLevel"
        Me.lblPP2PlaceCupLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP2PlaceCupLevel.TabIndex = 51
        Me.lblPP2PlaceCupLevel.Text = "ON"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(13, 206)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 22)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "正常吸嘴流量最大值"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lblPP1PlaceCupValue)
        Me.GroupBox10.Controls.Add(Me.lblPP1PlaceCupLevel)
        Me.GroupBox10.Controls.Add(Me.lblPP1CleanValue)
        Me.GroupBox10.Controls.Add(Me.lblPP1CleanLevel)
        Me.GroupBox10.Controls.Add(Me.lblPP1MessureValue)
        Me.GroupBox10.Controls.Add(Me.lblPP1MessureLevel)
        Me.GroupBox10.Controls.Add(Me.lblPP1PlaceValue)
        Me.GroupBox10.Controls.Add(Me.lblPP1PickValue)
        Me.GroupBox10.Controls.Add(Me.lblPP1PlaceLevel)
        Me.GroupBox10.Controls.Add(Me.lblPP1PickLevel)
        Me.GroupBox10.ForeColor = System.Drawing.Color.White
        Me.GroupBox10.Location = New System.Drawing.Point(247, 21)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(96, 190)
        Me.GroupBox10.TabIndex = 43
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "1"
        '
        'lblPP1PlaceCupValue
        '
        Me.lblPP1PlaceCupValue.AutoSize = True
        Me.lblPP1PlaceCupValue.Location = New System.Drawing.Point(5, 156)
        Me.lblPP1PlaceCupValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1PlaceCupValue.Name = "lblPP1PlaceCupValue"
        Me.lblPP1PlaceCupValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP1PlaceCupValue.TabIndex = 44
        Me.lblPP1PlaceCupValue.Text = "ON"
        '
        'lblPP1PlaceCupLevel
        '
        Me.lblPP1PlaceCupLevel.AutoSize = True
        Me.lblPP1PlaceCupLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP1PlaceCupLevel.Location = New System.Drawing.Point(41, 156)
        Me.lblPP1PlaceCupLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1PlaceCupLevel.Name = "lblPP1PlaceCupLevel"
        Me.lblPP1PlaceCupLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP1PlaceCupLevel.TabIndex = 43
        Me.lblPP1PlaceCupLevel.Text = "ON"
        '
        'lblPP1CleanValue
        '
        Me.lblPP1CleanValue.AutoSize = True
        Me.lblPP1CleanValue.Location = New System.Drawing.Point(5, 125)
        Me.lblPP1CleanValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1CleanValue.Name = "lblPP1CleanValue"
        Me.lblPP1CleanValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP1CleanValue.TabIndex = 42
        Me.lblPP1CleanValue.Text = "ON"
        '
        'lblPP1CleanLevel
        '
        Me.lblPP1CleanLevel.AutoSize = True
        Me.lblPP1CleanLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP1CleanLevel.Location = New System.Drawing.Point(41, 125)
        Me.lblPP1CleanLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1CleanLevel.Name = "lblPP1CleanLevel"
        Me.lblPP1CleanLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP1CleanLevel.TabIndex = 41
        Me.lblPP1CleanLevel.Text = "ON"
        '
        'lblPP1MessureValue
        '
        Me.lblPP1MessureValue.AutoSize = True
        Me.lblPP1MessureValue.Location = New System.Drawing.Point(5, 91)
        Me.lblPP1MessureValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1MessureValue.Name = "lblPP1MessureValue"
        Me.lblPP1MessureValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP1MessureValue.TabIndex = 40
        Me.lblPP1MessureValue.Text = "ON"
        '
        'lblPP1MessureLevel
        '
        Me.lblPP1MessureLevel.AutoSize = True
        Me.lblPP1MessureLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP1MessureLevel.Location = New System.Drawing.Point(41, 91)
        Me.lblPP1MessureLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1MessureLevel.Name = "lblPP1MessureLevel"
        Me.lblPP1MessureLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP1MessureLevel.TabIndex = 39
        Me.lblPP1MessureLevel.Text = "ON"
        '
        'lblPP1PickValue
        '
        Me.lblPP1PickValue.AutoSize = True
        Me.lblPP1PickValue.Location = New System.Drawing.Point(5, 57)
        Me.lblPP1PickValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1PickValue.Name = "lblPP1PickValue"
        Me.lblPP1PickValue.Size = New System.Drawing.Size(30, 16)
        Me.lblPP1PickValue.TabIndex = 10
        Me.lblPP1PickValue.Text = "ON"
        '
        'lblPP1PlaceLevel
        '
        Me.lblPP1PlaceLevel.AutoSize = True
        Me.lblPP1PlaceLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP1PlaceLevel.Location = New System.Drawing.Point(41, 23)
        Me.lblPP1PlaceLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1PlaceLevel.Name = "lblPP1PlaceLevel"
        Me.lblPP1PlaceLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP1PlaceLevel.TabIndex = 9
        Me.lblPP1PlaceLevel.Text = "ON"
        '
        'lblPP1PickLevel
        '
        Me.lblPP1PickLevel.AutoSize = True
        Me.lblPP1PickLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPP1PickLevel.Location = New System.Drawing.Point(41, 57)
        Me.lblPP1PickLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPP1PickLevel.Name = "lblPP1PickLevel"
        Me.lblPP1PickLevel.Size = New System.Drawing.Size(32, 18)
        Me.lblPP1PickLevel.TabIndex = 8
        Me.lblPP1PickLevel.Text = "ON"
        '
        'nudPPPlaceCupScale
        '
        Me.nudPPPlaceCupScale.Location = New System.Drawing.Point(177, 170)
        Me.nudPPPlaceCupScale.Margin = New System.Windows.Forms.Padding(4)
        Me.nudPPPlaceCupScale.Name = "nudPPPlaceCupScale"
        Me.nudPPPlaceCupScale.Size = New System.Drawing.Size(64, 27)
        Me.nudPPPlaceCupScale.TabIndex = 29
        '
        'nudPPCleanScale
        '
        Me.nudPPCleanScale.Location = New System.Drawing.Point(177, 137)
        Me.nudPPCleanScale.Margin = New System.Windows.Forms.Padding(4)
        Me.nudPPCleanScale.Name = "nudPPCleanScale"
        Me.nudPPCleanScale.Size = New System.Drawing.Size(64, 27)
        Me.nudPPCleanScale.TabIndex = 38
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(13, 173)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(156, 22)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "吸嘴漏氣(15%)"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Location = New System.Drawing.Point(13, 140)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(156, 22)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "CleanCup(%)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudPPMessureScale
        '
        Me.nudPPMessureScale.Location = New System.Drawing.Point(177, 104)
        Me.nudPPMessureScale.Margin = New System.Windows.Forms.Padding(4)
        Me.nudPPMessureScale.Name = "nudPPMessureScale"
        Me.nudPPMessureScale.Size = New System.Drawing.Size(64, 27)
        Me.nudPPMessureScale.TabIndex = 36
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(13, 107)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 22)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "MeasureCup(%)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudPPPlaceScale
        '
        Me.nudPPPlaceScale.Location = New System.Drawing.Point(176, 38)
        Me.nudPPPlaceScale.Margin = New System.Windows.Forms.Padding(4)
        Me.nudPPPlaceScale.Name = "nudPPPlaceScale"
        Me.nudPPPlaceScale.Size = New System.Drawing.Size(64, 27)
        Me.nudPPPlaceScale.TabIndex = 6
        '
        'nudPPPickScale
        '
        Me.nudPPPickScale.Location = New System.Drawing.Point(176, 71)
        Me.nudPPPickScale.Margin = New System.Windows.Forms.Padding(4)
        Me.nudPPPickScale.Name = "nudPPPickScale"
        Me.nudPPPickScale.Size = New System.Drawing.Size(64, 27)
        Me.nudPPPickScale.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label21.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label21.Location = New System.Drawing.Point(13, 41)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(156, 22)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "DieExist(%)"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label20.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label20.Location = New System.Drawing.Point(13, 74)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(156, 22)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "DieUnexist(%)"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblReadValue1)
        Me.GroupBox8.Controls.Add(Me.btnUpdateReadValue1)
        Me.GroupBox8.Controls.Add(Me.lblFlow1)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Location = New System.Drawing.Point(17, 24)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(215, 129)
        Me.GroupBox8.TabIndex = 43
        Me.GroupBox8.TabStop = False
        '
        'lblReadValue1
        '
        Me.lblReadValue1.AutoSize = True
        Me.lblReadValue1.Location = New System.Drawing.Point(125, 53)
        Me.lblReadValue1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReadValue1.Name = "lblReadValue1"
        Me.lblReadValue1.Size = New System.Drawing.Size(16, 16)
        Me.lblReadValue1.TabIndex = 31
        Me.lblReadValue1.Text = "0"
        '
        'btnUpdateReadValue1
        '
        Me.btnUpdateReadValue1.ForeColor = System.Drawing.Color.Black
        Me.btnUpdateReadValue1.Location = New System.Drawing.Point(69, 72)
        Me.btnUpdateReadValue1.Name = "btnUpdateReadValue1"
        Me.btnUpdateReadValue1.Size = New System.Drawing.Size(72, 38)
        Me.btnUpdateReadValue1.TabIndex = 30
        Me.btnUpdateReadValue1.Text = "更新"
        Me.btnUpdateReadValue1.UseVisualStyleBackColor = True
        '
        'lblFlow1
        '
        Me.lblFlow1.AutoSize = True
        Me.lblFlow1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFlow1.Location = New System.Drawing.Point(125, 25)
        Me.lblFlow1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFlow1.Name = "lblFlow1"
        Me.lblFlow1.Size = New System.Drawing.Size(18, 18)
        Me.lblFlow1.TabIndex = 1
        Me.lblFlow1.Text = "0"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label19.Location = New System.Drawing.Point(23, 26)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(94, 15)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Flow 1"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("PMingLiU", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 53)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 15)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "LastValue"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPP1GoSpace
        '
        Me.btnPP1GoSpace.ForeColor = System.Drawing.Color.Black
        Me.btnPP1GoSpace.Location = New System.Drawing.Point(898, 179)
        Me.btnPP1GoSpace.Name = "btnPP1GoSpace"
        Me.btnPP1GoSpace.Size = New System.Drawing.Size(99, 49)
        Me.btnPP1GoSpace.TabIndex = 34
        Me.btnPP1GoSpace.Text = "PP1 Go Space"
        Me.btnPP1GoSpace.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'btnUndo
        '
        Me.btnUndo.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnUndo.ForeColor = System.Drawing.Color.Black
        Me.btnUndo.Location = New System.Drawing.Point(898, 102)
        Me.btnUndo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(99, 49)
        Me.btnUndo.TabIndex = 27
        Me.btnUndo.Text = "Undo"
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Black
        Me.btnSave.Location = New System.Drawing.Point(898, 33)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(99, 49)
        Me.btnSave.TabIndex = 26
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(615, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(69, 27)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "Debug"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(9, 26)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(585, 84)
        Me.ListBox1.TabIndex = 31
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblStatus)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.ListBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(28, 516)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(823, 148)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(626, 94)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(55, 16)
        Me.lblStatus.TabIndex = 41
        Me.lblStatus.Text = "Normal"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(636, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 16)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Status"
        '
        'cbAutoUse
        '
        Me.cbAutoUse.AutoSize = True
        Me.cbAutoUse.ForeColor = System.Drawing.Color.Black
        Me.cbAutoUse.Location = New System.Drawing.Point(17, 35)
        Me.cbAutoUse.Name = "cbAutoUse"
        Me.cbAutoUse.Size = New System.Drawing.Size(139, 20)
        Me.cbAutoUse.TabIndex = 36
        Me.cbAutoUse.Text = "自動修正感度值"
        Me.cbAutoUse.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbAutoUse)
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(811, 619)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(249, 74)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "功能使用"
        Me.GroupBox2.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblRealPP2Value)
        Me.GroupBox3.Controls.Add(Me.GroupBox6)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.lblRealPP1Value)
        Me.GroupBox3.ForeColor = System.Drawing.Color.White
        Me.GroupBox3.Location = New System.Drawing.Point(561, 33)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(290, 463)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Flow Offset"
        '
        'lblRealPP2Value
        '
        Me.lblRealPP2Value.AutoSize = True
        Me.lblRealPP2Value.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRealPP2Value.ForeColor = System.Drawing.Color.White
        Me.lblRealPP2Value.Location = New System.Drawing.Point(146, 336)
        Me.lblRealPP2Value.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRealPP2Value.Name = "lblRealPP2Value"
        Me.lblRealPP2Value.Size = New System.Drawing.Size(18, 18)
        Me.lblRealPP2Value.TabIndex = 33
        Me.lblRealPP2Value.Text = "0"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.btnUpdateFlow2Offset)
        Me.GroupBox6.Controls.Add(Me.lblFlow1Offset)
        Me.GroupBox6.Controls.Add(Me.lblFlow2Offset)
        Me.GroupBox6.Controls.Add(Me.btnUpdateFlow1Offset)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.ForeColor = System.Drawing.Color.White
        Me.GroupBox6.Location = New System.Drawing.Point(13, 166)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(265, 120)
        Me.GroupBox6.TabIndex = 40
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Update"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(136, 32)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 16)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Flow 2"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnUpdateFlow2Offset
        '
        Me.btnUpdateFlow2Offset.Enabled = False
        Me.btnUpdateFlow2Offset.ForeColor = System.Drawing.Color.Black
        Me.btnUpdateFlow2Offset.Location = New System.Drawing.Point(139, 66)
        Me.btnUpdateFlow2Offset.Name = "btnUpdateFlow2Offset"
        Me.btnUpdateFlow2Offset.Size = New System.Drawing.Size(87, 26)
        Me.btnUpdateFlow2Offset.TabIndex = 34
        Me.btnUpdateFlow2Offset.Text = "更新 2"
        Me.btnUpdateFlow2Offset.UseVisualStyleBackColor = True
        '
        'lblFlow1Offset
        '
        Me.lblFlow1Offset.AutoSize = True
        Me.lblFlow1Offset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFlow1Offset.ForeColor = System.Drawing.Color.White
        Me.lblFlow1Offset.Location = New System.Drawing.Point(84, 32)
        Me.lblFlow1Offset.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFlow1Offset.Name = "lblFlow1Offset"
        Me.lblFlow1Offset.Size = New System.Drawing.Size(18, 18)
        Me.lblFlow1Offset.TabIndex = 32
        Me.lblFlow1Offset.Text = "0"
        '
        'lblFlow2Offset
        '
        Me.lblFlow2Offset.AutoSize = True
        Me.lblFlow2Offset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFlow2Offset.ForeColor = System.Drawing.Color.White
        Me.lblFlow2Offset.Location = New System.Drawing.Point(208, 32)
        Me.lblFlow2Offset.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFlow2Offset.Name = "lblFlow2Offset"
        Me.lblFlow2Offset.Size = New System.Drawing.Size(18, 18)
        Me.lblFlow2Offset.TabIndex = 35
        Me.lblFlow2Offset.Text = "0"
        '
        'btnUpdateFlow1Offset
        '
        Me.btnUpdateFlow1Offset.Enabled = False
        Me.btnUpdateFlow1Offset.ForeColor = System.Drawing.Color.Black
        Me.btnUpdateFlow1Offset.Location = New System.Drawing.Point(18, 67)
        Me.btnUpdateFlow1Offset.Name = "btnUpdateFlow1Offset"
        Me.btnUpdateFlow1Offset.Size = New System.Drawing.Size(87, 25)
        Me.btnUpdateFlow1Offset.TabIndex = 31
        Me.btnUpdateFlow1Offset.Text = "更新 1"
        Me.btnUpdateFlow1Offset.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(10, 32)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Flow 1"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblFlow2Measure)
        Me.GroupBox5.Controls.Add(Me.lblFlow1Measure)
        Me.GroupBox5.Controls.Add(Me.btnMeasureFlowOffset)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(13, 23)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(265, 130)
        Me.GroupBox5.TabIndex = 39
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Measure"
        '
        'lblFlow2Measure
        '
        Me.lblFlow2Measure.AutoSize = True
        Me.lblFlow2Measure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFlow2Measure.ForeColor = System.Drawing.Color.White
        Me.lblFlow2Measure.Location = New System.Drawing.Point(83, 73)
        Me.lblFlow2Measure.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFlow2Measure.Name = "lblFlow2Measure"
        Me.lblFlow2Measure.Size = New System.Drawing.Size(18, 18)
        Me.lblFlow2Measure.TabIndex = 41
        Me.lblFlow2Measure.Text = "0"
        '
        'lblFlow1Measure
        '
        Me.lblFlow1Measure.AutoSize = True
        Me.lblFlow1Measure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFlow1Measure.ForeColor = System.Drawing.Color.White
        Me.lblFlow1Measure.Location = New System.Drawing.Point(83, 37)
        Me.lblFlow1Measure.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFlow1Measure.Name = "lblFlow1Measure"
        Me.lblFlow1Measure.Size = New System.Drawing.Size(18, 18)
        Me.lblFlow1Measure.TabIndex = 38
        Me.lblFlow1Measure.Text = "0"
        '
        'btnMeasureFlowOffset
        '
        Me.btnMeasureFlowOffset.ForeColor = System.Drawing.Color.Black
        Me.btnMeasureFlowOffset.Location = New System.Drawing.Point(148, 37)
        Me.btnMeasureFlowOffset.Name = "btnMeasureFlowOffset"
        Me.btnMeasureFlowOffset.Size = New System.Drawing.Size(100, 25)
        Me.btnMeasureFlowOffset.TabIndex = 36
        Me.btnMeasureFlowOffset.Text = "量測(5 Sec)"
        Me.btnMeasureFlowOffset.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(25, 37)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 16)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "Flow 1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(26, 73)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(51, 16)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Flow 2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(10, 336)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 16)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Flow ADC Value 2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(10, 302)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Flow ADC Value 1"
        '
        'lblRealPP1Value
        '
        Me.lblRealPP1Value.AutoSize = True
        Me.lblRealPP1Value.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRealPP1Value.ForeColor = System.Drawing.Color.White
        Me.lblRealPP1Value.Location = New System.Drawing.Point(146, 302)
        Me.lblRealPP1Value.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRealPP1Value.Name = "lblRealPP1Value"
        Me.lblRealPP1Value.Size = New System.Drawing.Size(18, 18)
        Me.lblRealPP1Value.TabIndex = 31
        Me.lblRealPP1Value.Text = "0"
        '
        'btnPP1PP2Vacuum
        '
        Me.btnPP1PP2Vacuum.ForeColor = System.Drawing.Color.Black
        Me.btnPP1PP2Vacuum.Location = New System.Drawing.Point(898, 316)
        Me.btnPP1PP2Vacuum.Name = "btnPP1PP2Vacuum"
        Me.btnPP1PP2Vacuum.Size = New System.Drawing.Size(99, 49)
        Me.btnPP1PP2Vacuum.TabIndex = 39
        Me.btnPP1PP2Vacuum.Text = "PP1 PP2 Vacuum"
        Me.btnPP1PP2Vacuum.UseVisualStyleBackColor = True
        '
        'btnPP1PP2Air
        '
        Me.btnPP1PP2Air.ForeColor = System.Drawing.Color.Black
        Me.btnPP1PP2Air.Location = New System.Drawing.Point(898, 374)
        Me.btnPP1PP2Air.Name = "btnPP1PP2Air"
        Me.btnPP1PP2Air.Size = New System.Drawing.Size(99, 49)
        Me.btnPP1PP2Air.TabIndex = 40
        Me.btnPP1PP2Air.Text = "PP1 PP2 Air"
        Me.btnPP1PP2Air.UseVisualStyleBackColor = True
        '
        'frmADFlow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(1044, 705)
        Me.Controls.Add(Me.btnPP1PP2Air)
        Me.Controls.Add(Me.btnPP1PP2Vacuum)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.btnPP1GoSpace)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnPP2GoSpace)
        Me.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmADFlow"
        Me.Text = "frmADFlow"
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.nudMaxCupLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMinCupLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.nudPPPlaceCupScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPPCleanScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPPMessureScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPPPlaceScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPPPickScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPP2PlaceLevel As System.Windows.Forms.Label
    Friend WithEvents lblPP2PickLevel As System.Windows.Forms.Label
    Friend WithEvents lblFlow2 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPP1PlaceLevel As System.Windows.Forms.Label
    Friend WithEvents lblPP1PickLevel As System.Windows.Forms.Label
    Friend WithEvents nudPPPlaceScale As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPPPickScale As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblFlow1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPP2PickValue As System.Windows.Forms.Label
    Friend WithEvents lblPP1PickValue As System.Windows.Forms.Label
    Friend WithEvents nudMinCupLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPP2PlaceValue As System.Windows.Forms.Label
    Friend WithEvents lblPP1PlaceValue As System.Windows.Forms.Label
    Friend WithEvents btnUpdateReadValue2 As System.Windows.Forms.Button
    Friend WithEvents btnUpdateReadValue1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblReadValue2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblReadValue1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPP1GoSpace As System.Windows.Forms.Button
    Friend WithEvents btnPP2GoSpace As System.Windows.Forms.Button
    Friend WithEvents cbAutoUse As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFlow2Offset As System.Windows.Forms.Label
    Friend WithEvents btnUpdateFlow2Offset As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblFlow1Offset As System.Windows.Forms.Label
    Friend WithEvents btnUpdateFlow1Offset As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblRealPP2Value As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblRealPP1Value As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPP2CleanValue As System.Windows.Forms.Label
    Friend WithEvents lblPP2CleanLevel As System.Windows.Forms.Label
    Friend WithEvents lblPP2MessureValue As System.Windows.Forms.Label
    Friend WithEvents lblPP2MessureLevel As System.Windows.Forms.Label
    Friend WithEvents lblPP1CleanValue As System.Windows.Forms.Label
    Friend WithEvents lblPP1CleanLevel As System.Windows.Forms.Label
    Friend WithEvents lblPP1MessureValue As System.Windows.Forms.Label
    Friend WithEvents lblPP1MessureLevel As System.Windows.Forms.Label
    Friend WithEvents nudPPCleanScale As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudPPMessureScale As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudPPPlaceCupScale As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFlow2Measure As System.Windows.Forms.Label
    Friend WithEvents lblFlow1Measure As System.Windows.Forms.Label
    Friend WithEvents btnMeasureFlowOffset As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents nudMaxCupLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblPP2PlaceCupValue As System.Windows.Forms.Label
    Friend WithEvents lblPP2PlaceCupLevel As System.Windows.Forms.Label
    Friend WithEvents lblPP1PlaceCupValue As System.Windows.Forms.Label
    Friend WithEvents lblPP1PlaceCupLevel As System.Windows.Forms.Label
    Friend WithEvents btnPP1PP2Vacuum As System.Windows.Forms.Button
    Friend WithEvents btnPP1PP2Air As System.Windows.Forms.Button
End Class
