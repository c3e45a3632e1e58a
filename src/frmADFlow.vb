' Calibrates and applies AD flow thresholds for two pick-place heads, PP1 on AD0/Group0 and PP2 on
' AD1/Group1, through an AD_DAGo device driven over RS232. Each head keeps a baseline reading
' (PPxReadValue, stored without offset) and an offset. Every threshold is a percentage of the
' baseline with the offset added back before it is written to the device. External code assigns
' the public IO fields and calls Initialize before using the device. The public methods then
' refresh, rewrite or read thresholds during the process. The form itself shows live readings from
' a polling timer, lets the operator capture baselines and measure offsets, and saves everything
' to file and to the device EEPROM.
Imports System.Threading
Imports Communication
Imports Communication.AD_DA
Imports Communication.AD_DA.AD_DAGo
Imports ExtendMethod
Imports IODriver
Imports ShareVariable
Imports TopShareClass

Partial Public Class frmADFlow
    ' ------ Class Main Event System ------
#Region "MainEvent"
    ''' <summary>
    ''' Raised by the GoSpace buttons with the head number; the handler runs synchronously on the UI
    ''' thread.
    ''' </summary>
    Public Event PPGoSpace(ByVal WorkHead As Integer)
#End Region

    ' ------ Class define ------
#Region "Class Define"

#End Region

    ' ------ Class variable ------
#Region "Variable"
    ' ------ Class input variable ------
#Region "Input Variable"
    ''' <summary>
    ''' Latch, comparator and input IO, the serial port and the timer are assigned from outside;
    ''' Initialize hands the IO and port to mAD_DA.
    ''' </summary>
    Public aaIO_Lath_0 As Cylinder
    Public aaIO_Lath_1 As Cylinder
    Public aaIO_Cmp_HL_0 As Cylinder
    Public aaIO_Cmp_HL_1 As Cylinder
    Public aaIO_Input_0 As Sensor
    Public aaIO_Input_1 As Sensor
    Public Rs232 As ComRS232
    ''' <summary>
    ''' Used for blocking delays: 5 s while measuring offsets, 400 ms before the debug read.
    ''' </summary>
    Public aaTimer As RealTimer.QueryPerformanceTimer
#End Region

    ' ------ Class variable ------
#Region "Class Variable"
    ''' <summary>
    ''' Controls head vacuum for offset measurement and the Vacuum/Air buttons; it must be assigned
    ''' before the form loads, because Load turns the vacuum on.
    ''' </summary>
    Public aa_SystemPP As PPArm
    ' ------ Private variable ------
    Private mADFlowParameter As ADFlowParameter
    ''' <summary>
    ''' Per-head offsets subtracted from raw AD values; thresholds sent to the device add them back
    ''' so the device compares raw values.
    ''' </summary>
    Private mADFlowOffset As ADFlowOffset
    Private mAD_DA As AD_DA.AD_DAGo
#End Region
#End Region

    ''' <summary>
    ''' Forces a window handle at construction so UpdateReadSetValue can test InvokeRequired and
    ''' Invoke from other threads before the form is first shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        If Me.IsHandleCreated = False Then Me.CreateHandle()
        mAD_DA = New AD_DA.AD_DAGo
        mADFlowParameter = New ADFlowParameter
        mADFlowOffset = New ADFlowOffset
    End Sub

    ' ------ Class Event Function ------
#Region "Public Event Function"
    ''' <summary>
    ''' Changes only the in-memory flag; it reaches the file only when the form is saved.
    ''' </summary>
    Public Sub aaa_SetAutoFlow(ByVal IsUse As Boolean)
        mADFlowParameter.IsUse = IsUse
    End Sub
#End Region

    ' ------ Class Property Function ------
#Region "Property Function"

#End Region

    ' ------ Class Public Function ------
#Region "Public Function"
    ''' <summary>
    ''' Reading this property has a side effect: once more than three consecutive low readings are
    ''' counted, it returns True and resets the counter, so a second read returns False until four
    ''' more low readings arrive.
    ''' </summary>
    Public ReadOnly Property IsChangeCup1() As Boolean
        Get
            If _ChangeCupCount1 > 3 Then
                _ChangeCupCount1 = 0
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property IsChangeCup2() As Boolean
        Get
            If _ChangeCupCount2 > 3 Then
                _ChangeCupCount2 = 0
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property IsAutoUse() As Boolean
        Get
            Return mADFlowParameter.IsUse
        End Get
    End Property

    ''' <summary>
    ''' Call after the public IO fields and Rs232 are assigned and before any device access, because
    ''' all threshold and read methods go through mAD_DA. Register0 and Register1 receive fixed
    ''' values here.
    ''' </summary>
    Public Sub Initialize()
        mAD_DA.Rs232 = Me.Rs232
        mAD_DA.Latch0 = Me.aaIO_Lath_0
        mAD_DA.Latch1 = Me.aaIO_Lath_1
        mAD_DA.Cmp_HL_0 = Me.aaIO_Cmp_HL_0
        mAD_DA.Cmp_HL_1 = Me.aaIO_Cmp_HL_1
        mAD_DA.Input0 = Me.aaIO_Input_0
        mAD_DA.Input1 = Me.aaIO_Input_1
        mAD_DA.Register0 = 6
        mAD_DA.Register1 = 7
    End Sub

    ''' <summary>
    ''' Returns the measure-cup percentage, not a level; callers scale it by a baseline themselves.
    ''' </summary>
    Public Function GetMeasureCupScale() As Integer
        Return mADFlowParameter.MessureScale
    End Function

    ''' <summary>
    ''' Expresses an offset-corrected amount as a percent of the head's baseline. Example:
    ''' OffsetValue 50 with PP1ReadValue 1000 gives 50 / 1000 * 100 = 5.0, because VB's / divides as
    ''' floating point. A zero baseline returns 0 instead of dividing.
    ''' </summary>
    Public Function GetPercentage(ByVal WorkHead As e_PPArmHeadNum, ByVal OffsetValue As Integer) As Double
        If WorkHead = e_PPArmHeadNum.PP1 Then
            If mADFlowParameter.PP1ReadValue * 100 <> 0 Then
                Return OffsetValue / mADFlowParameter.PP1ReadValue * 100
            Else
                Return 0
            End If
        Else
            If mADFlowParameter.PP2ReadValue * 100 <> 0 Then
                Return OffsetValue / mADFlowParameter.PP2ReadValue * 100
            Else
                Return 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Takes a fresh offset-corrected reading and compares it with PlaceCupScale percent of the
    ''' baseline. Example: baseline 1000 and PlaceCupScale 70 give a limit of 700; a reading of 650
    ''' returns True, while 700 or more returns False.
    ''' </summary>
    Public Function IsCupReady(ByVal WorkHead As e_PPArmHeadNum) As Boolean
        Dim tNowValue As Integer
        tNowValue = ReadNewValue(WorkHead)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            If CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.PlaceCupScale / 100.0) <= tNowValue Then
                Return False
            End If
        Else
            If CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.PlaceCupScale / 100.0) <= tNowValue Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Re-bases a head's thresholds on a live reading, used for automatic flow correction. The
    ''' reading is clamped to 0, offset-corrected and counted toward the change-cup counter. It is
    ''' adopted as the new baseline only when a baseline already exists and the reading lies within
    ''' MinCupLevel..MaxCupLevel; otherwise the old thresholds stay and the case is logged.
    ''' </summary>
    Public Sub UpdatePickPlaceThreshold(ByVal WorkHead As e_PPArmHeadNum)
        Dim tPick As Integer = 0
        Dim tPlace As Integer = 0
        Dim tNowValue As Integer = 0
        Dim tFunctionName As String = "UpdatePickPlaceThreshold"
        If WorkHead = e_PPArmHeadNum.PP1 Then
            Call mAD_DA.GetADValue_n_WaitStop(e_ADNumber.AD0, tNowValue)
            ' A negative raw value is treated as zero before any comparison.
            If tNowValue < 0 Then tNowValue = 0
            ' The change-cup count, like the range check below, compares the offset-corrected
            ' value.
            If tNowValue - mADFlowOffset.PP1Offset < mADFlowParameter.MinCupLevel Then
                ' Counts consecutive low readings for IsChangeCup1; any reading at or above
                ' MinCupLevel restarts the count.
                _ChangeCupCount1 += 1
            Else
                _ChangeCupCount1 = 0
            End If
            tNowValue = tNowValue - mADFlowOffset.PP1Offset
            ' A zero baseline means no calibration was captured, so nothing is re-based.
            If mADFlowParameter.PP1ReadValue <> 0 Then
                If (tNowValue >= mADFlowParameter.MinCupLevel) AndAlso (tNowValue <= mADFlowParameter.MaxCupLevel) Then
                    mADFlowParameter.PP1ReadValue = tNowValue
                    ' Example: raw 1200 with offset 200 gives 1000, which is within a 500..1500
                    ' range. PickScale 80 then gives CInt(800.0) + 200 = 1000 and PlaceScale 60
                    ' gives 600 + 200 = 800. CInt rounds halves to even, so 501.5 becomes 502.
                    tPick = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.PickScale / 100.0) + mADFlowOffset.PP1Offset
                    tPlace = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.PlaceScale / 100.0) + mADFlowOffset.PP1Offset
                    ' Joining the current thread with a 1 ms timeout is a short blocking pause
                    ' between consecutive serial writes.
                    Threading.Thread.CurrentThread.Join(1)
                    ' Register0 holds the pick threshold and Register1 the place threshold for the
                    ' group.
                    mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group0, e_RegisterNumber.Register0, tPick)
                    Threading.Thread.CurrentThread.Join(1)
                    mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group0, e_RegisterNumber.Register1, tPlace)
                    Log.SaveLogDayThread("Auto Update Pick = " & tPick & " , Place = " & tPlace, "", "", tFunctionName)
                ElseIf (mADFlowParameter.MinCupLevel > tNowValue) Then
                    Log.SaveLogDayThread(My.Resources.Resources.Err_MsgString_E762 & " PP1 Flow Min Cup Level = " & mADFlowParameter.MinCupLevel & " < Read Value = " & tNowValue, "", "", tFunctionName)
                Else
                    Log.SaveLogDayThread(My.Resources.Resources.Err_MsgString_E762 & " PP1 Flow Max Cup Level = " & mADFlowParameter.MaxCupLevel & " > Read Value = " & tNowValue, "", "", tFunctionName)
                End If
            Else
                Log.SaveLogDayThread(My.Resources.Resources.Err_MsgString_E763 & " PP1 Flow ReadValue = 0", "", "", tFunctionName)
            End If
        Else
            ' PP2 mirrors PP1 on AD1/Group1 with PP2Offset and _ChangeCupCount2; dividing by 100
            ' instead of 100.0 gives the same floating result.
            Call mAD_DA.GetADValue_n_WaitStop(e_ADNumber.AD1, tNowValue)
            If tNowValue < 0 Then tNowValue = 0
            If tNowValue - mADFlowOffset.PP2Offset < mADFlowParameter.MinCupLevel Then
                _ChangeCupCount2 += 1
            Else
                _ChangeCupCount2 = 0
            End If
            tNowValue = tNowValue - mADFlowOffset.PP2Offset
            If mADFlowParameter.PP2ReadValue <> 0 Then
                If (tNowValue >= mADFlowParameter.MinCupLevel) AndAlso (tNowValue <= mADFlowParameter.MaxCupLevel) Then
                    mADFlowParameter.PP2ReadValue = tNowValue
                    tPick = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.PickScale / 100) + mADFlowOffset.PP2Offset
                    tPlace = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.PlaceScale / 100) + mADFlowOffset.PP2Offset
                    Threading.Thread.CurrentThread.Join(1)
                    mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group1, e_RegisterNumber.Register0, tPick)
                    Threading.Thread.CurrentThread.Join(1)
                    mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group1, e_RegisterNumber.Register1, tPlace)
                    Log.SaveLogDayThread("Auto Update Pick = " & tPick & " , Place = " & tPlace, "", "", tFunctionName)
                ElseIf (mADFlowParameter.MinCupLevel > tNowValue) Then
                    Log.SaveLogDayThread(My.Resources.Resources.Err_MsgString_E764 & " PP2 Flow Min Cup Level = " & mADFlowParameter.MinCupLevel & " < Read Value = " & tNowValue, "", "", tFunctionName)
                Else
                    Log.SaveLogDayThread(My.Resources.Resources.Err_MsgString_E764 & " PP2 Flow Max Cup Level = " & mADFlowParameter.MaxCupLevel & " > Read Value = " & tNowValue, "", "", tFunctionName)
                End If
            Else
                Log.SaveLogDayThread(My.Resources.Resources.Err_MsgString_E765 & " PP2 Flow ReadValue = 0", "", "", tFunctionName)
            End If
        End If
        ' Runs on every path, including when no write happened, and records an exception only if
        ' the device reports an error.
        Call CheckAD_DAReady(tFunctionName)
    End Sub

    ''' <summary>
    ''' Rewrites both pick and place thresholds from the stored baseline without taking a new
    ''' reading; Load uses it to push saved settings to the device.
    ''' </summary>
    Public Sub SetPickPlaceThreshold(ByVal WorkHead As e_PPArmHeadNum)
        Dim tPick As Integer
        Dim tPlace As Integer
        If WorkHead = e_PPArmHeadNum.PP1 Then
            tPick = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.PickScale / 100) + mADFlowOffset.PP1Offset
            tPlace = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.PlaceScale / 100) + mADFlowOffset.PP1Offset
            mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group0, e_RegisterNumber.Register0, tPick)
            Threading.Thread.CurrentThread.Join(1)
            mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group0, e_RegisterNumber.Register1, tPlace)
        Else
            tPick = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.PickScale / 100) + mADFlowOffset.PP2Offset
            tPlace = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.PlaceScale / 100) + mADFlowOffset.PP2Offset
            mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group1, e_RegisterNumber.Register0, tPick)
            Threading.Thread.CurrentThread.Join(1)
            mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group1, e_RegisterNumber.Register1, tPlace)
        End If
        Call CheckAD_DAReady("SetPickPlaceThreshold")
    End Sub

    ''' <summary>
    ''' Overwrites Register1, the place threshold, with the clean-cup level. Place detection
    ''' therefore uses the clean level until SetPickPlaceThreshold or UpdatePickPlaceThreshold
    ''' writes Register1 again.
    ''' </summary>
    Public Sub SetCleanCupThreshold(ByVal WorkHead As e_PPArmHeadNum)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group0, e_RegisterNumber.Register1, CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.CleanScale / 100.0) + mADFlowOffset.PP1Offset)
            Threading.Thread.CurrentThread.Join(1)
        Else
            mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group1, e_RegisterNumber.Register1, CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.CleanScale / 100.0) + mADFlowOffset.PP2Offset)
            Threading.Thread.CurrentThread.Join(1)
        End If
        ' Selects Register1 through SetSignal after the write, so the signal follows the newly
        ' written level.
        Call SetCheckDieExistThreshold(WorkHead)
        Call CheckAD_DAReady("SetCleanCupThreshold")
    End Sub

    ''' <summary>
    ''' Like SetCleanCupThreshold, this replaces the place threshold in Register1 with the
    ''' measure-cup level until pick/place thresholds are rewritten.
    ''' </summary>
    Public Sub SetMessureCupThreshold(ByVal WorkHead As e_PPArmHeadNum)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group0, e_RegisterNumber.Register1, CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.MessureScale / 100.0) + mADFlowOffset.PP1Offset)
            Threading.Thread.CurrentThread.Join(1)
        Else
            mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group1, e_RegisterNumber.Register1, CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.MessureScale / 100.0) + mADFlowOffset.PP2Offset)
            Threading.Thread.CurrentThread.Join(1)
        End If
        Call SetCheckDieExistThreshold(WorkHead)
        Call CheckAD_DAReady("SetMessureCupThreshold")
    End Sub

    ''' <summary>
    ''' Shadows the base ShowDialog. If no window handle exists after the dialog closes, it creates
    ''' one, so cross-thread Invoke calls keep working while the form is hidden.
    ''' </summary>
    Public Sub ShowDialog()
        MyBase.ShowDialog()
        If Me.IsHandleCreated = False Then Me.CreateHandle()
    End Sub

    ''' <summary>
    ''' Loads parameters and offsets into the same message list. Only the parameter load decides the
    ''' result, and the form is refreshed either way.
    ''' </summary>
    Public Function LoadDataFormFile(ByRef LoadMessage As List(Of String)) As Boolean
        Dim tISOK As Boolean
        ' Refreshing the form sets the NumericUpDown values; any value that changes fires its
        ' ValueChanged handlers, and the pick/place handlers write to the device.
        tISOK = mADFlowParameter.LoadDataFromFile(LoadMessage)
        mADFlowOffset.LoadDataFromFile(LoadMessage)
        UpdatForm()
        Return tISOK
    End Function

    ''' <summary>
    ''' Saves only the in-memory objects; form edits reach them through UpdateData, which btnSave
    ''' calls first.
    ''' </summary>
    Public Sub SaveDataToFile()
        mADFlowParameter.SaveDataToFile()
        mADFlowOffset.SaveDataToFile()
    End Sub

    ''' <summary>
    ''' Returns the raw reading minus the head's offset. Unlike UpdatePickPlaceThreshold, it does
    ''' not clamp negatives, so the result can be below zero.
    ''' </summary>
    Public Function ReadNewValue(ByVal WorkHead As e_PPArmHeadNum) As Integer
        Dim tNowValue As Integer = 0
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mAD_DA.GetADValue_n_WaitStop(e_ADNumber.AD0, tNowValue)
            Return tNowValue - mADFlowOffset.PP1Offset
        Else
            mAD_DA.GetADValue_n_WaitStop(e_ADNumber.AD1, tNowValue)
            Return tNowValue - mADFlowOffset.PP2Offset
        End If
    End Function

    ''' <summary>
    ''' Returns the stored baseline, which is offset-corrected and does not come from a new read.
    ''' </summary>
    Public Function ReadSetValue(ByVal WorkHead As e_PPArmHeadNum) As Integer
        If WorkHead = e_PPArmHeadNum.PP1 Then
            Return mADFlowParameter.PP1ReadValue
        Else
            Return mADFlowParameter.PP2ReadValue
        End If
    End Function

    Public Sub LatchStart(ByVal WorkHead As e_PPArmHeadNum)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mAD_DA.LatchStart(e_GroupNumber.Group0)
        Else
            mAD_DA.LatchStart(e_GroupNumber.Group1)
        End If
    End Sub

    Public Sub LatchClose(ByVal WorkHead As e_PPArmHeadNum)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mAD_DA.LatchClose(e_GroupNumber.Group0)
        Else
            mAD_DA.LatchClose(e_GroupNumber.Group1)
        End If
    End Sub

    ''' <summary>
    ''' Register1 is the place/clean/measure register, and Register0 is the pick register used by
    ''' SetCheckDieEmptyThreshold.
    ''' </summary>
    Public Sub SetCheckDieExistThreshold(ByVal WorkHead As e_PPArmHeadNum)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mAD_DA.SetSignal(e_GroupNumber.Group0, e_RegisterNumber.Register1)
        Else
            mAD_DA.SetSignal(e_GroupNumber.Group1, e_RegisterNumber.Register1)
        End If
    End Sub

    Public Sub SetCheckDieEmptyThreshold(ByVal WorkHead As e_PPArmHeadNum)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mAD_DA.SetSignal(e_GroupNumber.Group0, e_RegisterNumber.Register0)
        Else
            mAD_DA.SetSignal(e_GroupNumber.Group1, e_RegisterNumber.Register0)
        End If
    End Sub
#End Region

    ' ------ Class Private Function ------
#Region "Private Function"
    ''' <summary>
    ''' Constructing SaveExceptionFile is the whole action; the instance is not kept.
    ''' </summary>
    Private Sub CheckAD_DAReady(ByVal FunctionName As String)
        If mAD_DA.IsError Then
            Dim SaveExceptionFile As New FileIO.SaveExceptionFile(New Exception("AD RS232 Send Fail ," & FunctionName))
        End If
    End Sub

    ''' <summary>
    ''' Undoes NeedSave: restores the close box and clears the Save/Undo highlight.
    ''' </summary>
    Private Sub ClickReady()
        Me.ControlBox = True
        btnSave.BackColor = Color.Transparent
        btnUndo.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Re-enables controls after each SetControlDisabled in the scale handlers and in offset
    ''' measurement.
    ''' </summary>
    Private Sub mSetControlEnabledWithout()
        Call Methods.SetControlEnabled(Me.Controls)
    End Sub

    ''' <summary>
    ''' Copies form state into the parameter and offset objects before saving. Val reads leading
    ''' digits of the read-value labels and returns 0 for text that does not start with a number,
    ''' while the offset labels go through CInt directly.
    ''' </summary>
    Private Sub UpdateData()
        mADFlowParameter.PP1ReadValue = CInt(Val(lblReadValue1.Text))
        mADFlowParameter.PP2ReadValue = CInt(Val(lblReadValue2.Text))
        mADFlowParameter.PickScale = Convert.ToInt32(nudPPPickScale.Value)
        mADFlowParameter.PlaceScale = Convert.ToInt32(nudPPPlaceScale.Value)
        mADFlowParameter.CleanScale = Convert.ToInt32(nudPPCleanScale.Value)
        mADFlowParameter.MessureScale = Convert.ToInt32(nudPPMessureScale.Value)
        mADFlowParameter.MinCupLevel = Convert.ToInt32(nudMinCupLevel.Value)
        mADFlowParameter.MaxCupLevel = Convert.ToInt32(nudMaxCupLevel.Value)
        mADFlowParameter.PlaceCupScale = Convert.ToInt32(nudPPPlaceCupScale.Value)
        mADFlowParameter.IsUse = cbAutoUse.Checked
        mADFlowOffset.PP1Offset = CInt(lblFlow1Offset.Text)
        mADFlowOffset.PP2Offset = CInt(lblFlow2Offset.Text)
    End Sub
#End Region

    ''' <summary>
    ''' Order matters here. Labels and NumericUpDowns are filled first, then saved thresholds are
    ''' pushed for both heads. Change and key handlers are removed before being added, so repeated
    ''' loads of this reused dialog do not attach them twice. The vacuum is switched on, and 200 ms
    ''' polling starts last.
    ''' </summary>
    Private Sub frmADFlow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.CenterToScreen()
        Call LoadLanguage()
        Call UpdatForm()
        btnSave.BackColor = Color.Transparent
        btnUndo.BackColor = Color.Transparent
        Call SetPickPlaceThreshold(e_PPArmHeadNum.PP1)
        Call SetPickPlaceThreshold(e_PPArmHeadNum.PP2)
        Call Methods.SetControlChangeEventsRemove(Me.Controls, mNeedSave)
        Call Methods.SetControlChangeEventsAdd(Me.Controls, mNeedSave)
        Call Methods.SetControlKeyPressEventsRemove(Me.Controls, mKeyCheck)
        Call Methods.SetControlKeyPressEventsAdd(Me.Controls, mKeyCheck)
        ' Offsets can be applied only after btnMeasureFlowOffset has produced a measurement in
        ' this session.
        btnUpdateFlow1Offset.Enabled = False
        btnUpdateFlow2Offset.Enabled = False
        btnPP1PP2Vacuum_Click(sender, e)
        Timer1.Interval = 200
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Replaces a typed period with Chr(0), so decimal points are not entered into the form's
    ''' controls.
    ''' </summary>
    Private Sub KeyCheck(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar = "." Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Single delegate instances are kept so that the Remove calls find the same delegates that the
    ''' Add calls attached.
    ''' </summary>
    Private mKeyCheck As New KeyPressEventHandler(AddressOf KeyCheck)
    Private mNeedSave As EventHandler = New EventHandler(AddressOf NeedSave)

    ''' <summary>
    ''' Detaches handlers and stops polling so the hidden dialog no longer reads the port.
    ''' </summary>
    Private Sub frmADFlow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call Methods.SetControlChangeEventsRemove(Me.Controls, mNeedSave)
        Call Methods.SetControlKeyPressEventsRemove(Me.Controls, mKeyCheck)
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Each tick reads only one head and alternates through _Timer1_TickIs1, so at 200 ms each head
    ''' refreshes every 400 ms. Later error checks overwrite earlier ones, so Port Error outranks
    ''' Port Busy, which outranks Port Close.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim tADValue As Integer = 0
        Dim tErrMsg As String = ""
        If mAD_DA.IsOpen = False Then
            tErrMsg = "Port Close"
        End If
        If mAD_DA.IsBusy Then
            tErrMsg = "Port Busy"
        End If
        If _Timer1_TickIs1 = False Then
            If mAD_DA.GetADValue_n_WaitStop(e_ADNumber.AD0, tADValue) = False Then
                tErrMsg = "Port Error"
            End If
            ' The displayed flow is offset-corrected, matching the baseline and level labels it is
            ' compared with below.
            lblFlow1.Text = (tADValue) - Val(lblFlow1Offset.Text)
            Threading.Thread.CurrentThread.Join(1)
            ' The pick and place indicators turn red when the device reports the register signal
            ' as active; the other indicators turn red when the corrected flow is below the
            ' computed level.
            lblPP1PickValue.BackColor = IIf(mAD_DA.ReadSignal(e_GroupNumber.Group0, e_RegisterNumber.Register0) = e_ActNorMode.Act, Color.Red, Color.White)
            Threading.Thread.CurrentThread.Join(1)
            lblPP1PlaceValue.BackColor = IIf(mAD_DA.ReadSignal(e_GroupNumber.Group0, e_RegisterNumber.Register1) = e_ActNorMode.Act, Color.Red, Color.White)
            lblPP1MessureValue.BackColor = IIf(Val(lblFlow1.Text) < CInt(Val(lblPP1MessureLevel.Text)), Color.Red, Color.White)
            lblPP1CleanValue.BackColor = IIf(Val(lblFlow1.Text) < CInt(Val(lblPP1CleanLevel.Text)), Color.Red, Color.White)
            lblPP1PlaceCupValue.BackColor = IIf(Val(lblFlow1.Text) < CInt(Val(lblPP1PlaceCupLevel.Text)), Color.Red, Color.White)
            _Timer1_TickIs1 = True
        Else
            If mAD_DA.GetADValue_n_WaitStop(e_ADNumber.AD1, tADValue) = False Then
                tErrMsg = "Port Error"
            End If
            lblFlow2.Text = (tADValue) - Val(lblFlow2Offset.Text)
            Threading.Thread.CurrentThread.Join(1)
            lblPP2PickValue.BackColor = IIf(mAD_DA.ReadSignal(e_GroupNumber.Group1, e_RegisterNumber.Register0) = e_ActNorMode.Act, Color.Red, Color.White)
            Threading.Thread.CurrentThread.Join(1)
            lblPP2PlaceValue.BackColor = IIf(mAD_DA.ReadSignal(e_GroupNumber.Group1, e_RegisterNumber.Register1) = e_ActNorMode.Act, Color.Red, Color.White)
            lblPP2MessureValue.BackColor = IIf(Val(lblFlow2.Text) < CInt(Val(lblPP2MessureLevel.Text)), Color.Red, Color.White)
            lblPP2CleanValue.BackColor = IIf(Val(lblFlow2.Text) < CInt(Val(lblPP2CleanLevel.Text)), Color.Red, Color.White)
            lblPP2PlaceCupValue.BackColor = IIf(Val(lblFlow2.Text) < CInt(Val(lblPP2PlaceCupLevel.Text)), Color.Red, Color.White)
            _Timer1_TickIs1 = False
        End If
        ' The "real" values add the offsets back to show the raw AD readings, using the most
        ' recent value of each head.
        lblRealPP1Value.Text = CStr(Val(lblFlow1.Text) + Val(lblFlow1Offset.Text))
        lblRealPP2Value.Text = CStr(Val(lblFlow2.Text) + Val(lblFlow2Offset.Text))
        If tErrMsg = "" Then
            lblStatus.ForeColor = Color.White
            lblStatus.Text = "Port OK"
        Else
            lblStatus.ForeColor = Color.Red
            lblStatus.Text = tErrMsg
        End If
    End Sub

    ''' <summary>
    ''' Captures the currently displayed flow as the PP1 baseline and reruns every PP1 scale
    ''' handler. This rewrites pick/place thresholds on the device and recomputes the level labels;
    ''' the string label is converted implicitly to the integer baseline.
    ''' </summary>
    Private Sub btnUpdateReadValue1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateReadValue1.Click
        lblReadValue1.Text = lblFlow1.Text
        mADFlowParameter.PP1ReadValue = lblReadValue1.Text
        Call nudPP1PickScale_ValueChanged(sender, e)
        Call nudPP1PlaceScale_ValueChanged(sender, e)
        Call nudPP1CleanScale_ValueChanged(sender, e)
        Call nudPP1MessureScale_ValueChanged(sender, e)
        Call nudPP1PlaceCupScale_ValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The PP2 counterpart uses the PP2 labels and handlers.
    ''' </summary>
    Private Sub btnUpdateReadValue2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateReadValue2.Click
        lblReadValue2.Text = lblFlow2.Text
        mADFlowParameter.PP2ReadValue = lblReadValue2.Text
        Call nudPP2PickScale_ValueChanged(sender, e)
        Call nudPP2PlaceScale_ValueChanged(sender, e)
        Call nudPP2CleanScale_ValueChanged(sender, e)
        Call nudPP2MessureScale_ValueChanged(sender, e)
        Call nudPP2PlaceCupScale_ValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Level labels show baseline times percent without the offset, while the values written to the
    ''' device include the offset.
    ''' </summary>
    Private Sub UpdatForm()
        lblReadValue1.Text = mADFlowParameter.PP1ReadValue.ToString()
        lblReadValue2.Text = mADFlowParameter.PP2ReadValue.ToString()
        lblFlow1Offset.Text = mADFlowOffset.PP1Offset
        lblFlow2Offset.Text = mADFlowOffset.PP2Offset
        ' Setting these values fires ValueChanged for both heads whenever a value actually
        ' changes.
        nudPPPickScale.Value = mADFlowParameter.PickScale
        nudPPPlaceScale.Value = mADFlowParameter.PlaceScale
        nudMinCupLevel.Value = mADFlowParameter.MinCupLevel
        nudMaxCupLevel.Value = mADFlowParameter.MaxCupLevel
        nudPPPlaceCupScale.Value = mADFlowParameter.PlaceCupScale
        nudPPCleanScale.Value = mADFlowParameter.CleanScale
        nudPPMessureScale.Value = mADFlowParameter.MessureScale
        cbAutoUse.Checked = mADFlowParameter.IsUse
        lblPP1PickLevel.Text = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.PickScale / 100).ToString
        lblPP1PlaceLevel.Text = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.PlaceScale / 100).ToString
        lblPP2PickLevel.Text = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.PickScale / 100).ToString
        lblPP2PlaceLevel.Text = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.PlaceScale / 100).ToString
        lblPP1CleanLevel.Text = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.CleanScale / 100).ToString
        lblPP1MessureLevel.Text = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.MessureScale / 100).ToString
        lblPP1PlaceCupLevel.Text = CInt(mADFlowParameter.PP1ReadValue * mADFlowParameter.PlaceCupScale / 100).ToString
        lblPP2CleanLevel.Text = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.CleanScale / 100).ToString
        lblPP2MessureLevel.Text = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.MessureScale / 100).ToString
        lblPP2PlaceCupLevel.Text = CInt(mADFlowParameter.PP2ReadValue * mADFlowParameter.PlaceCupScale / 100).ToString
    End Sub

    ''' <summary>
    ''' The scale controls are shared by both heads. A change to nudPPPickScale runs this handler
    ''' and nudPP2PickScale_ValueChanged, so both groups' Register0 are rewritten. Example: 80% of
    ''' 1000 with offset 200 writes 1000.
    ''' </summary>
    Private Sub nudPP1PickScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPPickScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP1PickLevel.Text = Convert.ToInt32(nudPPPickScale.Value * mADFlowParameter.PP1ReadValue / 100).ToString
        Call mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group0, e_RegisterNumber.Register0, CInt(lblPP1PickLevel.Text) + CInt(lblFlow1Offset.Text))
        Call mSetControlEnabledWithout()
    End Sub

    Private Sub nudPP2PickScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPPickScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP2PickLevel.Text = Convert.ToInt32(nudPPPickScale.Value * mADFlowParameter.PP2ReadValue / 100).ToString
        Call mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group1, e_RegisterNumber.Register0, CInt(lblPP2PickLevel.Text) + CInt(lblFlow2Offset.Text))
        Call mSetControlEnabledWithout()
    End Sub

    ''' <summary>
    ''' Place scale changes rewrite Register1 for both heads in the same way.
    ''' </summary>
    Private Sub nudPP1PlaceScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPPlaceScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP1PlaceLevel.Text = Convert.ToInt32(nudPPPlaceScale.Value * mADFlowParameter.PP1ReadValue / 100).ToString
        Call mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group0, e_RegisterNumber.Register1, CInt(lblPP1PlaceLevel.Text) + CInt(lblFlow1Offset.Text))
        Call mSetControlEnabledWithout()
    End Sub

    Private Sub nudPP2PlaceScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPPlaceScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP2PlaceLevel.Text = Convert.ToInt32(nudPPPlaceScale.Value * mADFlowParameter.PP2ReadValue / 100).ToString
        Call mAD_DA.WriteThreshold_n_WaitStop(e_GroupNumber.Group1, e_RegisterNumber.Register1, CInt(lblPP2PlaceLevel.Text) + CInt(lblFlow2Offset.Text))
        Call mSetControlEnabledWithout()
    End Sub

    ''' <summary>
    ''' Clean, measure and place-cup scale changes only update labels. Those levels reach the device
    ''' only through SetCleanCupThreshold and SetMessureCupThreshold, and the place-cup level is
    ''' used only by IsCupReady.
    ''' </summary>
    Private Sub nudPP1CleanScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPCleanScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP1CleanLevel.Text = Convert.ToInt32(nudPPCleanScale.Value * mADFlowParameter.PP1ReadValue / 100).ToString
        Call mSetControlEnabledWithout()
    End Sub

    Private Sub nudPP2CleanScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPCleanScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP2CleanLevel.Text = Convert.ToInt32(nudPPCleanScale.Value * mADFlowParameter.PP2ReadValue / 100).ToString
        Call mSetControlEnabledWithout()
    End Sub

    Private Sub nudPP1MessureScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPMessureScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP1MessureLevel.Text = Convert.ToInt32(nudPPMessureScale.Value * mADFlowParameter.PP1ReadValue / 100).ToString
        Call mSetControlEnabledWithout()
    End Sub

    Private Sub nudPP2MessureScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPMessureScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP2MessureLevel.Text = Convert.ToInt32(nudPPMessureScale.Value * mADFlowParameter.PP2ReadValue / 100).ToString
        Call mSetControlEnabledWithout()
    End Sub

    Private Sub nudPP1PlaceCupScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPPlaceCupScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP1PlaceCupLevel.Text = Convert.ToInt32(nudPPPlaceCupScale.Value * mADFlowParameter.PP1ReadValue / 100).ToString
        Call mSetControlEnabledWithout()
    End Sub

    Private Sub nudPP2PlaceCupScale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPPPlaceCupScale.ValueChanged
        Call Methods.SetControlDisabled(Me.Controls)
        lblPP2PlaceCupLevel.Text = Convert.ToInt32(nudPPPlaceCupScale.Value * mADFlowParameter.PP2ReadValue / 100).ToString
        Call mSetControlEnabledWithout()
    End Sub

    ''' <summary>
    ''' Attached to every control's change event. It hides the close box and highlights Save/Undo
    ''' until ClickReady runs after a save or an undo.
    ''' </summary>
    Private Sub NeedSave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ControlBox = False
        btnSave.BackColor = Color.Yellow
        btnUndo.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Runs synchronously on the UI thread. DoEvents lets the cleared labels and yellow button
    ''' paint first, then the vacuum is switched through aaa_PPVacuumNoGo. After a blocking 5 s
    ''' wait, both channels are read as offset candidates and the vacuum is turned back on.
    ''' </summary>
    Private Sub btnMeasureFlowOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeasureFlowOffset.Click
        Dim tValue As Integer = 0
        Call Methods.SetControlDisabled(Me.Controls)
        Me.ControlBox = False
        btnMeasureFlowOffset.BackColor = Color.Yellow
        lblFlow1Measure.Text = ""
        lblFlow2Measure.Text = ""
        Application.DoEvents()
        aa_SystemPP.aaa_PPVacuumNoGo()
        aaTimer.RealDelayInSec(5)
        mAD_DA.GetADValue_n_WaitStop(e_ADNumber.AD0, tValue)
        ' The reading is shown without becoming the offset; btnUpdateFlow1Offset applies it.
        lblFlow1Measure.Text = CType(tValue, String)
        mAD_DA.GetADValue_n_WaitStop(e_ADNumber.AD1, tValue)
        lblFlow2Measure.Text = CType(tValue, String)
        aa_SystemPP.aaa_PPVacuumOn()
        btnUpdateFlow1Offset.Enabled = True
        btnUpdateFlow2Offset.Enabled = True
        btnMeasureFlowOffset.BackColor = Color.Transparent
        Call mSetControlEnabledWithout()
        Me.ControlBox = True
    End Sub

    ''' <summary>
    ''' Keeps the raw baseline fixed while swapping offsets. Example: old offset 200 and baseline
    ''' 1000 give raw 1200; a measured offset of 300 makes the baseline 900. The thresholds written
    ''' by the rerun handlers are therefore unchanged.
    ''' </summary>
    Private Sub btnUpdateFlow1Offset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateFlow1Offset.Click
        Call Log.SaveLogDayThread("Update Flow 1 = " & lblFlow1Measure.Text, "", "", "btnUpdateFlow1Offset_Click")
        Dim tmpADvalue As Integer
        tmpADvalue = CInt(Val(lblFlow1Offset.Text) + Val(lblReadValue1.Text))
        lblFlow1Offset.Text = lblFlow1Measure.Text
        mADFlowOffset.PP1Offset = CInt(Val(lblFlow1Offset.Text))
        lblReadValue1.Text = CStr(tmpADvalue - mADFlowOffset.PP1Offset)
        mADFlowParameter.PP1ReadValue = CInt(lblReadValue1.Text)
        Call nudPP1PickScale_ValueChanged(sender, e)
        Call nudPP1PlaceScale_ValueChanged(sender, e)
        Call nudPP1CleanScale_ValueChanged(sender, e)
        Call nudPP1MessureScale_ValueChanged(sender, e)
        Call nudPP1PlaceCupScale_ValueChanged(sender, e)
        ' Only Save is highlighted here; the new offset and baseline reach the file only through
        ' btnSave.
        btnSave.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' The PP2 counterpart applies lblFlow2Measure to PP2Offset with the same raw-preserving
    ''' recalculation.
    ''' </summary>
    Private Sub btnUpdateFlow2Offset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateFlow2Offset.Click
        Call Log.SaveLogDayThread("Update Flow 2 = " & lblFlow2Measure.Text, "", "", "btnUpdateFlow2Offset_Click")
        Dim tmpADvalue As Integer
        tmpADvalue = CInt(Val(lblFlow2Offset.Text) + Val(lblReadValue2.Text))
        lblFlow2Offset.Text = lblFlow2Measure.Text
        mADFlowOffset.PP2Offset = CInt(Val(lblFlow2Offset.Text))
        lblReadValue2.Text = CStr(tmpADvalue - mADFlowOffset.PP2Offset)
        mADFlowParameter.PP2ReadValue = CInt(lblReadValue2.Text)
        Call nudPP2PickScale_ValueChanged(sender, e)
        Call nudPP2PlaceScale_ValueChanged(sender, e)
        Call nudPP2CleanScale_ValueChanged(sender, e)
        Call nudPP2MessureScale_ValueChanged(sender, e)
        Call nudPP2PlaceCupScale_ValueChanged(sender, e)
        btnSave.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Lets UpdateReadSetValue call itself on the UI thread when it is invoked from another thread.
    ''' </summary>
    Private Delegate Sub UpdateReadSetValueDelegate(ByVal WorkHead As e_PPArmHeadNum, ByVal ReadValue As Integer)

    ''' <summary>
    ''' Marshals to the UI thread, shows the given value as the head's flow and then runs the
    ''' baseline capture. The value becomes the new baseline, and the pick/place thresholds are
    ''' written to the device.
    ''' </summary>
    Public Sub UpdateReadSetValue(ByVal WorkHead As e_PPArmHeadNum, ByVal ReadValue As Integer)
        If InvokeRequired Then
            Dim d As New UpdateReadSetValueDelegate(AddressOf UpdateReadSetValue)
            Me.Invoke(d, New Object() {WorkHead, ReadValue})
        Else
            If WorkHead = e_PPArmHeadNum.PP1 Then
                lblFlow1.Text = ReadValue.ToString
                btnUpdateReadValue1_Click(Me, New EventArgs())
            Else
                lblFlow2.Text = ReadValue.ToString
                btnUpdateReadValue2_Click(Me, New EventArgs())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters: form values are copied into the objects, written to file and then committed
    ''' on the device with SaveToEEPROM; the highlight is cleared last.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateData()
        SaveDataToFile()
        mAD_DA.SaveToEEPROM_n_WaitStop()
        ClickReady()
    End Sub

    Private Sub btnPP1GoSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP1GoSpace.Click
        btnPP1GoSpace.Enabled = False
        btnPP2GoSpace.Enabled = False
        btnPP1GoSpace.BackColor = Color.Yellow
        ' RaiseEvent runs the handlers synchronously, so both buttons stay disabled until the move
        ' returns.
        RaiseEvent PPGoSpace(e_PPArmHeadNum.PP1)
        btnPP1GoSpace.BackColor = Color.Transparent
        btnPP1GoSpace.Enabled = True
        btnPP2GoSpace.Enabled = True
    End Sub

    Private Sub btnPP2GoSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP2GoSpace.Click
        btnPP1GoSpace.Enabled = False
        btnPP2GoSpace.Enabled = False
        btnPP2GoSpace.BackColor = Color.Yellow
        RaiseEvent PPGoSpace(e_PPArmHeadNum.PP2)
        btnPP2GoSpace.BackColor = Color.Transparent
        btnPP1GoSpace.Enabled = True
        btnPP2GoSpace.Enabled = True
    End Sub

    ''' <summary>
    ''' Also called from Load. Baselines can be captured only while the vacuum is on, because the
    ''' Air button disables capture.
    ''' </summary>
    Private Sub btnPP1PP2Vacuum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP1PP2Vacuum.Click
        btnUpdateReadValue1.Enabled = True
        btnUpdateReadValue2.Enabled = True
        aa_SystemPP.aaa_PPVacuumOn()
        btnPP1PP2Vacuum.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' The yellow Vacuum button marks that the heads are on air and that baseline capture is
    ''' blocked.
    ''' </summary>
    Private Sub btnPP1PP2Air_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP1PP2Air.Click
        btnPP1PP2Vacuum.BackColor = Color.Yellow
        btnUpdateReadValue1.Enabled = False
        btnUpdateReadValue2.Enabled = False
        aa_SystemPP.aaa_PPVacuumOff(e_PPArmHeadNum.PP1)
        aa_SystemPP.aaa_PPVacuumOff(e_PPArmHeadNum.PP2)
    End Sub

    ''' <summary>
    ''' A message appears only when the parameter load fails and produced messages; the form is
    ''' refreshed and marked clean in either case.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Dim tErrList As New List(Of String)
        If LoadDataFormFile(tErrList) = False Then
            If tErrList.Count > 0 Then
                Global.MessageBox.Msgbox.ShowDialog(Join(tErrList.ToArray, vbCrLf), Global.MessageBox.Msgbox.e_Style.OKOnly, Global.MessageBox.Msgbox.e_Graphic.Information, "")
            End If
        End If
        UpdatForm()
        ClickReady()
    End Sub

    ''' <summary>
    ''' Polling is stopped so the debug request does not share the port with timer reads.
    ''' ReceiveData is split on CRLF, lines of five characters or fewer are dropped, and each kept
    ''' line is stamped with the current time.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Timer1.Enabled = False
        aaTimer.RealDelayIn_ms(400)
        mAD_DA.GetLightPR_n_WaitStop()
        ListBox1.Items.Clear()
        For Each tLine As String In Split(mAD_DA.ReceiveData, vbCrLf)
            If tLine.Length > 5 Then
                ListBox1.Items.Add(String.Format("{0} {1}", tLine, Now.ToString))
            End If
        Next
        Timer1.Enabled = True
    End Sub

#Region "Language"
    ''' <summary>
    ''' An underscore in the GoSpace captions becomes a line break. The "(5 Sec)" suffix matches the
    ''' measurement delay in btnMeasureFlowOffset.
    ''' </summary>
    Private Sub LoadLanguage()
        Label1.Text = My.Resources.Resources.Label_CupFlowMaxValue
        Label11.Text = My.Resources.Resources.Label_CupFlowMinValue
        GroupBox2.Text = My.Resources.Resources.Enable_Label_F13
        cbAutoUse.Text = My.Resources.Resources.AutoFix_CheckBox_F08
        Label19.Text = My.Resources.Resources.Flow1_Label_F14
        Label22.Text = My.Resources.Resources.Flow2_Label_F15
        Label2.Text = My.Resources.Resources.FlowSet_Label_F16
        Label3.Text = My.Resources.Resources.FlowSet_Label_F16
        Label21.Text = My.Resources.Resources.DExist_Label_F17
        Label20.Text = My.Resources.Resources.DUnExist_Label_F18
        Label5.Text = My.Resources.Resources.MCup_Label_F19
        Label8.Text = My.Resources.Resources.CCup_Label_F20
        Label17.Text = My.Resources.Resources.CupLeak_Label_F21
        btnPP1GoSpace.Text = My.Resources.Resources.PP1Spa_Button_F10.Replace("_", vbCrLf)
        btnPP2GoSpace.Text = My.Resources.Resources.PP2Spa_Button_F11.Replace("_", vbCrLf)
        GroupBox3.Text = My.Resources.Resources.FOffset_Label_F23
        Label4.Text = My.Resources.Resources.F1Off_Label_F24
        Label7.Text = My.Resources.Resources.F2Off_Label_F25
        btnSave.Text = My.Resources.Resources.Save_Button_C46
        btnUndo.Text = My.Resources.Resources.Redo_Button_C28
        GroupBox1.Text = My.Resources.Resources.GB_Msg
        Button1.Text = My.Resources.Resources.Button_Debug
        GroupBox12.Text = "ADC Flow(Process)"
        btnMeasureFlowOffset.Text = My.Resources.Resources.Button_MeasureFlowOffset & "(5 Sec)"
    End Sub
#End Region

    ''' <summary>
    ''' Consecutive low-reading counts per head, incremented by UpdatePickPlaceThreshold and reset
    ''' to zero by a normal reading or by reading IsChangeCup1/IsChangeCup2.
    ''' </summary>
    Private _ChangeCupCount1 As Integer
    Private _ChangeCupCount2 As Integer
    ''' <summary>
    ''' False means the next tick reads PP1, and True means it reads PP2.
    ''' </summary>
    Private _Timer1_TickIs1 As Boolean
End Class
