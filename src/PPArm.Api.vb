' Serves as the public control surface of a two-head pick-and-place arm form: other systems call
' these methods to move heads, discard dies, read vacuum-flow values and check wear and failure
' counters. Motion work goes to mPPTable, flow reading and latching to mfrmADFlow, and use
' counters to aaRd_PPParameter.aaRd_MachineUseFrequency. Methods that move hardware first pass
' IsSystemReady, set aaRd_Status_System_Ready to Busy, and set it back to Ready when the move
' finishes; checks that fail set it to eError instead. The constructor only builds the helper
' objects, so aaa_Initialize must run before any motion or flow call.
Imports System.Threading
Imports System.Threading.Thread
Imports TopShareClass
Imports HardwareInitialize
Imports FileIO
Imports ExtendMethod
Imports CycleRunOption
Imports PPparameter.PPArmAlarm
Imports ZngScopes
Imports MapSystem

Partial Public Class PPArm
    Inherits System.Windows.Forms.Form


    ''' <summary>定義變動改變的事件, 通知外面系統對應的桿建改變了</summary>
    Public Event NeedleChangedEvent As NeedleChangedEventHandler
    ''' <summary>定義變動改變的事件, 通知外面系統對應的桿建改變了</summary>
    Public Event PP1CupChangedEvent As PP1CupChangedEventHandler
    ''' <summary>定義變動改變的事件, 通知外面系統對應的桿建改變了</summary>
    Public Event PP2CupChangedEvent As PP2CupChangedEventHandler
    ''' <summary>
    ''' WithEvents field that the constructor never assigns; aaa_Initialize registers data series on
    ''' it only when something else has set it first.
    ''' </summary>
    Private WithEvents Scope As CScope '示波器

    ''' <summary>
    ''' Builds every helper object empty; hardware references are attached later by aaa_Initialize.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        mSystemName = Me.Name
        ' Creating the window handle now lets Invoke calls that target this form work before it is
        ' first shown.
        If Not Me.IsHandleCreated Then
            Me.CreateHandle()
        End If
        _PPParameter = New PPparameter.frmPPparameter
        aaRd_PP_WorkTime = New TopShareClass.TimeChartParameter.PP_System_WorkTime
        PParmhardware = New PParmHardware
        ' These CSerialData objects stay unnamed and unattached until aaa_Initialize names them
        ' and adds them to Scope.
        mNeedle_Series = New CSerialData
        mPPX_Series = New CSerialData
        mPPY_Series = New CSerialData
        mPPZ1_Series = New CSerialData
        mPPZ2_Series = New CSerialData
        mFlowSensor1_Series = New CSerialData
        mFlowSensor2_Series = New CSerialData
        mTrashCan_Series = New CSerialData
        mPPX_Pick_Move_Series = New CSerialData
        mPPX_Place_Move_Series = New CSerialData
        mPP_Flow1_Series = New CSerialData
        mPP_Flow2_Series = New CSerialData
        mPP_PP1_Vacuum_Series = New CSerialData
        mPP_PP2_Vacuum_Series = New CSerialData
        mPPTable = New PPTable
        mfrmADFlow = New frmADFlow
        ' This lock object guards mMaxOutOfRangeC, the list of pick outcomes that
        ' aaa_CheckPickPlaceReady reads to compute a success rate.
        mMaxOutOfRangeLock = New Object
        mMaxOutOfRangeC = New List(Of Boolean)
    End Sub

    Public Sub aaa_aaa_SetAutoFlow(ByVal IsUse As Boolean)
        mfrmADFlow.aaa_SetAutoFlow(IsUse)
    End Sub

    ''' <summary>
    ''' Closes the flow latch on both heads; aaa_GiveUpDie calls this before dropping a die.
    ''' </summary>
    Public Sub aaa_AllFlowLatchClose()
        mfrmADFlow.LatchClose(e_PPArmHeadNum.PP1)
        mfrmADFlow.LatchClose(e_PPArmHeadNum.PP2)
    End Sub

    Public Sub aaa_Calib_CountAllOFfsetData(ByVal CalibHead As e_PPArmHeadNum)
        mPPTable.Calib_CountAllOffsetData(CalibHead)
    End Sub

    ''' <summary>
    ''' Unlike aaa_Go_Space, a system that is not ready gets an error message here. After the head
    ''' moves to its space position, that head's cup use counter and its report count are both
    ''' reset.
    ''' </summary>
    Public Sub aaa_ChangeCup(ByVal WorkHead As e_PPArmHeadNum)
        ShowMessageString(My.Resources.Cmd_MsgString_S622, "aaa_Go_Space")
        If Not IsSystemReady(False) Then ShowMessageString(My.Resources.Err_MsgString_E742, "aaa_Go_Space") : Exit Sub
        aaRd_Status_System_Ready = e_SystemStatus.Busy
        mPPTable.SUB_PPArmGoSpace(WorkHead)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            aaRd_PPParameter.aaRd_MachineUseFrequency.ChangePP1Cup()
            aaWt_frmMachineReport.aaa_ClearPP1UseCount()
        Else
            aaRd_PPParameter.aaRd_MachineUseFrequency.ChangePP2Cup()
            aaWt_frmMachineReport.aaa_ClearPP2UseCount()
        End If
        aaRd_Status_System_Ready = e_SystemStatus.Ready
    End Sub

    ''' <summary>
    ''' Resets the needle use counter and its report count without a readiness check and without
    ''' moving any axis.
    ''' </summary>
    Public Sub aaa_ChangeNeedle()
        aaRd_PPParameter.aaRd_MachineUseFrequency.ChangeNeedle()
        aaWt_frmMachineReport.aaa_ClearNeedleUseCount()
    End Sub

    Public Sub aaa_CheckChangeNeedle(ByRef Status As Boolean)
        ' Uses a strict comparison, so with an alarm threshold of 1000, a use count of 1000 passes
        ' and 1001 raises the error.
        If aaRd_PPParameter.aaRd_PPArmPar.ChangeNeedleAlarmTimes < aaRd_PPParameter.aaRd_MachineUseFrequency.NeedleUseTimes Then
            ShowMessageString(My.Resources.Err_MsgString_EP28, "aaa_ToChangeNeedle")
            aaRd_Status_System_Ready = e_SystemStatus.eError
            Status = False
            Exit Sub
        End If
        Status = True
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: PP1 use count, PP1 flow-form flag, PP2 use count, PP2 flow-form
    ''' flag. The first failure exits, so when PP1 fails, IsCup2Good keeps whatever value it had
    ''' before.
    ''' </summary>
    Public Sub aaa_CheckCupChange(ByRef Status As Boolean)
        Status = True
        IsCup1Good = True
        ' An alarm fires only once PP1PickUseTimes is strictly greater than ChangeCupAlarmTimes.
        If aaRd_PPParameter.aaRd_PPArmPar.ChangeCupAlarmTimes < aaRd_PPParameter.aaRd_MachineUseFrequency.PP1PickUseTimes Then
            ShowMessageString(My.Resources.Err_MsgString_EP22, "aaa_CheckCupChange")
            Status = False
            aaRd_Status_System_Ready = e_SystemStatus.eError
            IsCup1Good = False
            Exit Sub
        End If
        ' Even when the use count is under the limit, the flow form can still request a cup
        ' change.
        If mfrmADFlow.IsChangeCup1 Then
            ShowMessageString(My.Resources.Err_MsgString_EP24, "aaa_CheckCupChange")
            Status = False
            aaRd_Status_System_Ready = e_SystemStatus.eError
            IsCup1Good = False
            Exit Sub
        End If

        '-----------
        IsCup2Good = True
        If aaRd_PPParameter.aaRd_PPArmPar.ChangeCupAlarmTimes < aaRd_PPParameter.aaRd_MachineUseFrequency.PP2PickUseTimes Then
            ShowMessageString(My.Resources.Err_MsgString_EP23, "aaa_CheckCupChange")
            Status = False
            aaRd_Status_System_Ready = e_SystemStatus.eError
            IsCup2Good = False
            Exit Sub
        End If
        If mfrmADFlow.IsChangeCup2 Then
            ShowMessageString(My.Resources.Err_MsgString_EP25, "aaa_CheckCupChange")
            Status = False
            aaRd_Status_System_Ready = e_SystemStatus.eError
            IsCup2Good = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' 潔淨針頭, 目前仍然是需要手動吸取!!!
    ''' </summary>
    ''' <param name="WorkHead"></param>
    ''' <param name="Status"></param>
    Public Sub aaa_CheckCupClean(ByRef WorkHead As e_PPArmHeadNum, ByRef Status As Boolean)
        ' Checks only the requested head, but any failure clears the clean flags of both heads.
        Status = True
        If WorkHead = e_PPArmHeadNum.PP1 Then
            IsCup1Clean = True
            If aaRd_PPParameter.aaRd_PPArmPar.CleanCupPickUpTimes < aaRd_PPParameter.aaRd_MachineUseFrequency.PP1CleanCupUseTime Then
                ShowMessageString(My.Resources.Err_MsgString_EP26, "aaa_CheckCupClean")
                Status = False
                aaRd_Status_System_Ready = e_SystemStatus.eError
                IsCup1Clean = False
                IsCup2Clean = False
                Exit Sub
            End If
        Else
            IsCup2Clean = True
            If aaRd_PPParameter.aaRd_PPArmPar.CleanCupPickUpTimes < aaRd_PPParameter.aaRd_MachineUseFrequency.PP2CleanCupUseTime Then
                ShowMessageString(My.Resources.Err_MsgString_EP27, "aaa_CheckCupClean")
                Status = False
                aaRd_Status_System_Ready = e_SystemStatus.eError
                IsCup1Clean = False
                IsCup2Clean = False
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' In no-IC mode this defers to aaa_CheckHeadDieExist. Otherwise a head counts as loaded only
    ''' when it has a test-data record and IsHeadWithDie also reports a die.
    ''' </summary>
    Public Function aaa_CheckHeadData_n_FlowDieExist(ByVal WorkHead As e_PPArmHeadNum) As Boolean
        If mNoIcCanRunF Then Return aaa_CheckHeadDieExist(WorkHead)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            If mPPTable.PP1_Head_DieTestData IsNot Nothing AndAlso mPPTable.IsHeadWithDie(WorkHead) Then Return True
        Else
            If mPPTable.PP2_Head_DieTestData IsNot Nothing AndAlso mPPTable.IsHeadWithDie(WorkHead) Then Return True
        End If
        Return False
    End Function

    Public Function aaa_CheckHeadDieExist(ByVal WorkHead As e_PPArmHeadNum) As Boolean
        ' Outside no-IC mode, a die reported by IsHeadWithDie is enough on its own. In no-IC mode
        ' that check is skipped and only the stored test-data record counts.
        If Not mNoIcCanRunF AndAlso mPPTable.IsHeadWithDie(WorkHead) Then Return True
        If WorkHead = e_PPArmHeadNum.PP1 Then
            If mPPTable.PP1_Head_DieTestData IsNot Nothing Then Return True
        Else
            If mPPTable.PP2_Head_DieTestData IsNot Nothing Then Return True
        End If
        Return False
    End Function

    Public Function aaa_CheckHomeFinishSystemReady() As Boolean
        Return IsSystemReady(False)
    End Function

    ''' <summary>
    ''' Stops at the first alarm, checked in this order: PP1 pick failures, PP2 pick failures,
    ''' consecutive vision failures across cups, overall pick success rate, then PP1 and PP2 place
    ''' failures.
    ''' </summary>
    Public Sub aaa_CheckPickPlaceReady(ByRef Status As Boolean)
        Status = True
        With aaRd_PPParameter.aaRd_PPArmAlarm
            ' Pick failures alarm on reaching the limit (<=), while the cross-cup vision count
            ' below alarms only after exceeding it (<).
            If .PickUpFailMaxCount <= mPP1PickFailTimes Then
                ShowMessageString(My.Resources.Err_MsgString_E768 & mPP1PickFailTimes, "aaa_CheckPickPlaceReady")
                ' Each pick-related alarm resets the pick failure counters, so the same count does
                ' not fire again on the next check.
                ClearPickFailCount()
                Status = False
                aaRd_Status_System_Ready = e_SystemStatus.eError
                Exit Sub
            ElseIf .PickUpFailMaxCount <= mPP2PickFailTimes Then
                ShowMessageString(My.Resources.Err_MsgString_E769 & mPP2PickFailTimes, "aaa_CheckPickPlaceReady")
                ClearPickFailCount()
                Status = False
                aaRd_Status_System_Ready = e_SystemStatus.eError
                Exit Sub
            ElseIf .DifferentCupContinueVisionFailMaxCount < mDifferentCupContinuePickFailCount Then
                ShowMessageString(My.Resources.Err_MsgString_E772 & " " & mDifferentCupContinuePickFailCount, "aaa_CheckPickPlaceReady")
                ClearPickFailCount()
                Status = False
                aaRd_Status_System_Ready = e_SystemStatus.eError
                Exit Sub
            End If
            '---拾取失敗率過高判斷---
            If .TotalVisionFailCount <> .TotalVisionCount Then
                SyncLock mMaxOutOfRangeLock
                    Dim mOutOfRangeCCount As Integer = mMaxOutOfRangeC.Count              '資料檔數
                    Dim mVisionTotalCount As Integer = .TotalVisionCount                    '視覺總檢查次數
                    ' Runs only when at least as many pick outcomes are recorded as there were
                    ' vision checks, which keeps the division below from using zero.
                    If mOutOfRangeCCount > 0 AndAlso mOutOfRangeCCount >= mVisionTotalCount AndAlso mVisionTotalCount > 0 Then   '資料量大於總檢查次數
                        Dim mPickSuccesses = mMaxOutOfRangeC.Where(Function(item) item)
                        ' Example: with 200 vision checks and 10 failures the vision rate is
                        ' 95.00. If the list holds 250 outcomes with 230 True, the pick rate is
                        ' 92.00, which is below 95.00, so the alarm fires.
                        Dim mSuccessRate As Double = Math.Round((mVisionTotalCount - .TotalVisionFailCount) / mVisionTotalCount * 100, 2, MidpointRounding.AwayFromZero)
                        Dim mPickSuccessRate As Double = Math.Round(mPickSuccesses.Count / mOutOfRangeCCount * 100, 2, MidpointRounding.AwayFromZero)
                        If mPickSuccessRate < mSuccessRate Then   '拾取失敗率過高報警
                            ' The list is emptied only when the alarm fires, so the next
                            ' comparison starts from new pick outcomes.
                            mMaxOutOfRangeC.Clear()
                            ShowMessageString(My.Resources.Err_MsgString_E773, "aaa_CheckPickPlaceReady")
                            Status = False
                            aaRd_Status_System_Ready = e_SystemStatus.eError
                            Exit Sub
                        End If
                    End If
                End SyncLock
            End If

            ' Only the counter of the head that raised the alarm is zeroed; the other head's count
            ' stays.
            If .PlaceFailMaxCount <= mPP1PlaceFailTimes Then
                ShowMessageString(My.Resources.Err_MsgString_E760 & mPP1PlaceFailTimes, "aaa_CheckPickPlaceReady")
                mPP1PlaceFailTimes = 0
                Status = False
                aaRd_Status_System_Ready = e_SystemStatus.eError
                Exit Sub
            ElseIf .PlaceFailMaxCount <= mPP2PlaceFailTimes Then
                ShowMessageString(My.Resources.Err_MsgString_E761 & mPP2PlaceFailTimes, "aaa_CheckPickPlaceReady")
                mPP2PlaceFailTimes = 0
                Status = False
                aaRd_Status_System_Ready = e_SystemStatus.eError
                Exit Sub
            End If
        End With
    End Sub

    ''' <summary>
    ''' Marks the head's cup as clean and resets the clean-cup counter that aaa_CheckCupClean
    ''' compares.
    ''' </summary>
    Public Sub aaa_ClearCleanCupCount(ByVal WorkHead As e_PPArmHeadNum)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            IsCup1Clean = True
            aaRd_PPParameter.aaRd_MachineUseFrequency.CleanPP1Cup()
        Else
            IsCup2Clean = True
            aaRd_PPParameter.aaRd_MachineUseFrequency.CleanPP2Cup()
        End If
    End Sub

    ''' <summary>
    ''' Clears both heads' flow-check flags, resets pick failure counts and zeroes the PPX stop
    ''' delay.
    ''' </summary>
    Public Sub aaa_ClearFlowSensorStatus_n_Count()
        PP1NextToCheckFlowSensor = False
        PP2NextToCheckFlowSensor = False
        ClearPickFailCount()
        aa_PPX_StopDelayTime = 0
    End Sub

    Public Sub aaa_ClearMessageString()
        ' When called from a worker thread, this posts itself back to the label's UI thread and
        ' runs the branch below there.
        If aaWt_PPArmMessage.InvokeRequired Then
            Dim d As New ClearMessageStringDelegate(AddressOf aaa_ClearMessageString)
            aaWt_PPArmMessage.Invoke(d)
        Else
            If aaWt_PPArmMessage IsNot Nothing Then
                aaWt_PPArmMessage.Text = ""
                aaWt_PPArmMessage.ForeColor = Color.White
            End If
        End If
    End Sub

    ''' <summary>
    ''' 讀取流量數值
    ''' </summary>
    ''' <param name="WorkHead">PPArm 頭</param>
    ''' <returns>流量數值</returns>
    Public Function aaa_FlowReadNewValue(ByVal WorkHead As e_PPArmHeadNum) As Integer
        Return mfrmADFlow.ReadNewValue(WorkHead)
    End Function

    Public Function aaa_FlowReadSetValue(ByVal WorkHead As e_PPArmHeadNum) As Integer
        Return mfrmADFlow.ReadSetValue(WorkHead)
    End Function

    Public Sub aaa_FlowUpdateReadSetValue(ByVal WorkHead As e_PPArmHeadNum, ByVal ReadValue As Integer)
        mfrmADFlow.UpdateReadSetValue(WorkHead, ReadValue)
    End Sub

    Public Function aaa_GetErrorMessage() As String
        ' Reads the message label's text on its UI thread, marshalling through Invoke when needed.
        If aaWt_PPArmMessage.InvokeRequired Then
            Dim d As New GetErrorMessageDelegate(AddressOf aaa_GetErrorMessage)
            Return CStr(aaWt_PPArmMessage.Invoke(d))
        Else
            Return aaWt_PPArmMessage.Text
        End If
    End Function

    Public Function aaa_GetNeedleGoBackPosition() As Double
        Return mPPTable.GetNeedleGoBackPosition()
    End Function

    ''' <summary>
    ''' Takes over the head's die record: the caller gets it and the slot is cleared, so a second
    ''' call returns Nothing. Unless the sensor reports a die, aaa_CheckHeadDieExist for that head
    ''' then returns False.
    ''' </summary>
    Public Sub aaa_GetPlaceHeadDieData(ByVal WorkHead As e_PPArmHeadNum, ByRef PlaceDieData As MapSystem.WaferMapPoint)
        If WorkHead = e_PPArmHeadNum.PP1 Then
            PlaceDieData = mPPTable.PP1_Head_DieTestData
            mPPTable.PP1_Head_DieTestData = Nothing
        Else
            PlaceDieData = mPPTable.PP2_Head_DieTestData
            mPPTable.PP2_Head_DieTestData = Nothing
        End If
    End Sub

    Public Function aaa_GetPPX_12_SpacePosition() As Double
        Return mPPTable.GetPPX_12_SpacePos
    End Function

    Public Function aaa_GetPPX_StartAcquirePos(ByVal WorkHead As e_PPArmHeadNum) As Double
        Return mPPTable.GetPPX_StartAcquirePos(WorkHead)
    End Function

    Public Function aaa_GetPPYGoPickPos(ByVal WorkHead As e_PPArmHeadNum) As Double
        Return mPPTable.GetPPY_PickPos(WorkHead)
    End Function

    ''' <summary>
    ''' Returns the run-scale travel limits of both Z axes, read straight from the axis parameters.
    ''' </summary>
    Public Sub aaa_GetPPZ_MinMaxValue(ByRef PPZ1_Min As Double, ByRef PPZ1_Max As Double, _
                                        ByRef PPZ2_Min As Double, ByRef PPZ2_Max As Double)
        PPZ1_Min = PParmhardware.PPZ1.Parameters.RunScalePosition.MinPosition
        PPZ1_Max = PParmhardware.PPZ1.Parameters.RunScalePosition.MaxPosition
        PPZ2_Min = PParmhardware.PPZ2.Parameters.RunScalePosition.MinPosition
        PPZ2_Max = PParmhardware.PPZ2.Parameters.RunScalePosition.MaxPosition
    End Sub

    ''' <summary>放掉晶粒到廢料盒</summary>
    ''' <param name="WorkHead">0: 第一頭; 1: 第二頭 ,-1:全部換頭</param>
    Public Sub aaa_GiveUpDie(ByVal WorkHead As e_PPArmHeadNum, ByRef Status As Boolean, Optional ByVal PickOrPlace As String = "")

        ' Set only for the "Do Pick" tag; it is passed to the trash-can move so flow detection is
        ' switched off while picking.
        Dim mIsDoPickFlow As Boolean = False
        Dim alarm As String = ""

        '流量值
        Dim FlowValue As Integer = 0

        ' Reads the current flow first, and stores it per head, so both the pre-message and the
        ' failure message show the value from before the dump.
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mPP1FlowValue = mfrmADFlow.ReadNewValue(WorkHead)
            FlowValue = mPP1FlowValue
        Else
            mPP2FlowValue = mfrmADFlow.ReadNewValue(WorkHead)
            FlowValue = mPP2FlowValue
        End If

        '在取晶粒前後有時需要分別顯示

        Select Case PickOrPlace
            ' An empty tag shows no message before the dump, "Count" shows a fixed text, and any
            ' other tag shows the flow value with the tag in brackets.
            Case ""
                alarm = String.Empty
            Case "Count"
                alarm = My.Resources.Cmd_MsgString_S700
            Case Else
                alarm = My.Resources.Err_MsgString_S618 & " , Flow = " & FlowValue & " (" & PickOrPlace & ")"

                If PickOrPlace = "Do Pick" Then mIsDoPickFlow = True '如果是取片的時候關閉流量偵測功能，以防失敗

        End Select

        ' The message is shown before the readiness check, so a busy system can display it and
        ' still return False without an error state.
        If alarm <> "" Then ShowMessageString(alarm & " " & WorkHead.ToString & My.Resources.Cmd_MsgString_S623, "aaa_GiveUpDie")
        If Not IsSystemReady(False) Then Status = False : Exit Sub
        aaRd_Status_System_Ready = e_SystemStatus.Busy
        ' Closes both flow latches before the die is moved to the trash can.
        aaa_AllFlowLatchClose()
        mPPTable.SUB_PutDie_to_UnloadTrashCan(WorkHead, mfrmADFlow, mIsDoPickFlow, Status)
        ' On failure the message includes the flow value and its percentage from GetPercentage.
        ' The head's die record is left in place and the system goes to eError.
        If Not Status Then
            If PickOrPlace = "" OrElse PickOrPlace = "Count" Then
                    ShowMessageString(My.Resources.Err_MsgString_E753 & WorkHead.ToString.Substring(4, 1) & _
                                                         My.Resources.Err_Flow & " = " & FlowValue.ToString & " ， " & _
                                                         Format(mfrmADFlow.GetPercentage(WorkHead, FlowValue), "0.0") & "%", "aaa_GiveUpDie")
            Else
                    ShowMessageString(My.Resources.Err_MsgString_E753 & WorkHead.ToString.Substring(4, 1) & _
                                                         My.Resources.Err_Flow & " = " & FlowValue.ToString & " ， " & _
                                                         Format(mfrmADFlow.GetPercentage(WorkHead, FlowValue), "0.0") & "% (" & PickOrPlace & ") ", "aaa_GiveUpDie")

            End If

            aaRd_Status_System_Ready = e_SystemStatus.eError
            Exit Sub
        End If
        ' On success, clears only the dumped head's die record and flow-check flag, but zeroes the
        ' stored flow values of both heads.
        If WorkHead = e_PPArmHeadNum.PP1 Then
            mPPTable.PP1_Head_DieTestData = Nothing
            PP1NextToCheckFlowSensor = False
        Else
            mPPTable.PP2_Head_DieTestData = Nothing
            PP2NextToCheckFlowSensor = False
        End If
        mPP1FlowValue = 0
        mPP2FlowValue = 0
        aaRd_Status_System_Ready = e_SystemStatus.Ready
    End Sub

    ''' <summary>
    ''' Also handles PPGoSpace from the flow form. If the system is not ready it returns
    ''' without any error message.
    ''' </summary>
    Public Sub aaa_Go_Space(ByVal WorkHead As Integer) Handles mfrmADFlow.PPGoSpace
        ' The integer head number from the flow form's event is passed to SUB_PPArmGoSpace as
        ' given.
        ShowMessageString(My.Resources.Cmd_MsgString_S622, "aaa_Go_Space")
        If Not IsSystemReady(False) Then Exit Sub
        aaRd_Status_System_Ready = e_SystemStatus.Busy
        mPPTable.SUB_PPArmGoSpace(WorkHead)
        aaRd_Status_System_Ready = e_SystemStatus.Ready
    End Sub

    '搞這一段只是因為, 按鈕會一直閃動...
    Private mCHomeDelegate As New CHomeDelegate(AddressOf Home)
    ''' <summary>
    ''' Runs Home on a thread-pool thread through the delegate's BeginInvoke. The returned
    ''' IAsyncResult is kept in mHomeAsyncResult so completion can be checked or waited on later.
    ''' </summary>
    Public Sub aaa_Home_Thread()
        mHomeAsyncResult = mCHomeDelegate.BeginInvoke(Nothing, Nothing)
    End Sub

    ''' <summary>初始化數據</summary>
    Public Sub aaa_Initialize(ByVal Hardware As HardwareInitialize.Hardware)
        ' Copies axis, cylinder, sensor and camera references from the shared hardware object;
        ' later calls on mPPTable and UserPPAlignment1 use this bundle.
        With PParmhardware
            .PPX = Hardware.Axis.PPX
            .PPY = Hardware.Axis.PPY
            .PPZ1 = Hardware.Axis.PPZ1
            .PPZ2 = Hardware.Axis.PPZ2
            .Needle = Hardware.Axis.NeedleZ
            .DieTrashCan = Hardware.Cyl.DieTrashCan
            .PepperPotVacuum = Hardware.Cyl.PepperPotVacuum
            .BinIslandVacuum = Hardware.Cyl.BinIslandVacuum
            .PP1Flow = Hardware.Sen.PPZ1FlowSensor
            .PP2Flow = Hardware.Sen.PPZ2FlowSensor
            .PParmVacuumOK = Hardware.Sen.PParmVacuumOK
            .PepperPotVacuumOK = Hardware.Sen.PepperPotVacuumOK
            .PPXHomeSafe = Hardware.Sen.PPXHomeSafe
            .PP1Vacuum = Hardware.Cyl.PP1Vacuum
            .PP2Vacuum = Hardware.Cyl.PP2Vacuum
            .EMSSTOP = Hardware.Sen.EMSSTOP
            .PressureOK = Hardware.Sen.PressureOK
            .Door1 = Hardware.Sen.DoorOpen1
            .Door2 = Hardware.Sen.DoorOpen2
            .Door3 = Hardware.Sen.DoorOpen3
            .Door4 = Hardware.Sen.DoorOpen4
            .WaferCCD = Hardware.Cam.WaferCCD
            .BinCCD = Hardware.Cam.BinCCD
        End With

        ' The flow form gets its serial port, latch and compare outputs, and the two flow sensor
        ' inputs before its Initialize runs.
        mfrmADFlow.Rs232 = Hardware.Port.LightControl.Rs232

        mfrmADFlow.aaIO_Lath_0 = Hardware.Cyl.ADFlowLath0
        mfrmADFlow.aaIO_Lath_1 = Hardware.Cyl.ADFlowLath1
        mfrmADFlow.aaIO_Cmp_HL_0 = Hardware.Cyl.ADFlowCmpHL0
        mfrmADFlow.aaIO_Cmp_HL_1 = Hardware.Cyl.ADFlowCmpHL1

        mfrmADFlow.aaIO_Input_0 = Hardware.Sen.PPZ1FlowSensor
        mfrmADFlow.aaIO_Input_1 = Hardware.Sen.PPZ2FlowSensor

        ' The shared timer and a back-reference to this form are set before Initialize so the flow
        ' form can use them when it starts.
        mfrmADFlow.aaTimer = Timer
        mfrmADFlow.aa_SystemPP = Me
        mfrmADFlow.Initialize()
        aaRd_PPParameter.aaa_Initalize()

        mPPTable.aaWt_frmMachineReport = aaWt_frmMachineReport
        mPPTable.aaWt_CustomProductParameter = aaWt_CustomProductParameter
        mPPTable.aaWt_CustomerParameter = aaWt_CustomerParameter
        mPPTable.aaWt_CycleRunOption = aaWt_CycleRunOption
        ' Builds the name as a path made of the parent system name, a slash, and this form's name.
        mPPTable.aaWt_SysFatherName = String.Format("{0}/{1}", aaWt_SysFatherName, mSystemName)

        mPPTable.aaWt_ListBox = lbMessage
        mPPTable.aaWt_PPArmMessage = aaWt_PPArmMessage

        ' Runs only after the report, parameter and message targets above are assigned; Timer and
        ' the flow form are attached right after.
        mPPTable.aaa_Initialize(PParmhardware, aaRd_PPParameter, aaWt_AutoRun_WaittingTime, aaWt_AutoPP_Process_Par, aaRd_PP_WorkTime)
        mPPTable.Timer = Timer
        mPPTable.aaWt_frmADFlow = mfrmADFlow

        ' Each series gets a fixed name before it is added, so traces in the scope can be told
        ' apart by name.
        If Scope IsNot Nothing Then
            mNeedle_Series.Name = "Motor_Needle"
            Scope.SeriesList.Add(mNeedle_Series)
            mPPX_Series.Name = "Motor_PPX"
            Scope.SeriesList.Add(mPPX_Series)
            mPPY_Series.Name = "Motor_PPY"
            Scope.SeriesList.Add(mPPY_Series)
            mPPZ1_Series.Name = "Motor_PPZ1"
            Scope.SeriesList.Add(mPPZ1_Series)
            mPPZ2_Series.Name = "Motor_PPZ2"
            Scope.SeriesList.Add(mPPZ2_Series)

            mFlowSensor1_Series.Name = "Sensor_Flow1"
            Scope.SeriesList.Add(mFlowSensor1_Series)
            mFlowSensor2_Series.Name = "Sensor_Flow2"
            Scope.SeriesList.Add(mFlowSensor2_Series)
            mTrashCan_Series.Name = "Cylinder_TrashCan"
            Scope.SeriesList.Add(mTrashCan_Series)

            mPPX_Pick_Move_Series.Name = "PP X Pick Move Command"
            Scope.SeriesList.Add(mPPX_Pick_Move_Series)
            mPPX_Place_Move_Series.Name = "PP X Place Move Command"
            Scope.SeriesList.Add(mPPX_Place_Move_Series)

            mPP_Flow1_Series.Name = "PP 1 Flow"
            Scope.SeriesList.Add(mPP_Flow1_Series)
            mPP_Flow2_Series.Name = "PP 2 Flow"
            Scope.SeriesList.Add(mPP_Flow2_Series)
            mPP_PP1_Vacuum_Series.Name = "PP 1 Vacuum"
            Scope.SeriesList.Add(mPP_PP1_Vacuum_Series)
            mPP_PP2_Vacuum_Series.Name = "PP 2 Vacuum"
            Scope.SeriesList.Add(mPP_PP2_Vacuum_Series)
        End If

        ' Wired last, because it needs the fully initialized hardware bundle and mPPTable.
        With UserPPAlignment1
            .PPparameter = aaRd_PPParameter
            .Initialize(PParmhardware, mPPTable)
        End With
    End Sub

    ''' <summary>
    ''' When the air-use count passes the limit, it is reset to zero and True is returned once.
    ''' Example: with a limit of 50, use 51 returns True and the next call returns False until the
    ''' count passes 50 again.
    ''' </summary>
    Public Function aaa_IsAirCup(ByVal WorkHead As e_PPArmHeadNum) As Boolean
        If WorkHead = e_PPArmHeadNum.PP1 Then
            If aaRd_PPParameter.aaRd_PPArmPar.AirCupPickUpTimes < aaRd_PPParameter.aaRd_MachineUseFrequency.PP1CupAirUseTimes Then
                aaRd_PPParameter.aaRd_MachineUseFrequency.ClearPP1AirCount()
                ShowMessageString(My.Resources.Cmd_MsgString_S640, "aaa_ToChangeNeedle")
                Return True
            End If
        Else
            If aaRd_PPParameter.aaRd_PPArmPar.AirCupPickUpTimes < aaRd_PPParameter.aaRd_MachineUseFrequency.PP2CupAirUseTimes Then
                aaRd_PPParameter.aaRd_MachineUseFrequency.ClearPP2AirCount()
                ShowMessageString(My.Resources.Cmd_MsgString_S641, "aaa_ToChangeNeedle")
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks all five axes on every call and returns False if any one is not ready; an axis that
    ''' is ready has its button restored to transparent.
    ''' </summary>
    Public Function aaa_IsHardwareError() As Boolean
        Dim Status As Boolean = True
        ' A False result from IsMotorReady marks the axis as faulty. The button colour toggles on
        ' each call, so polling makes faulty axes blink.
        If Not (IsMotorReady(PParmhardware.PPX)) Then
            Status = False
            If btnPPX.BackColor = Color.Red Then
                btnPPX.BackColor = Color.Transparent
            Else
                btnPPX.BackColor = Color.Red
            End If

        Else
            btnPPX.BackColor = Color.Transparent
        End If

        If Not (IsMotorReady(PParmhardware.PPY)) Then
            Status = False
            If btnPPY.BackColor = Color.Red Then
                btnPPY.BackColor = Color.Transparent
            Else
                btnPPY.BackColor = Color.Red
            End If
        Else
            btnPPY.BackColor = Color.Transparent
        End If

        If Not (IsMotorReady(PParmhardware.PPZ1)) Then
            Status = False
            If btnPPZ1.BackColor = Color.Red Then
                btnPPZ1.BackColor = Color.Transparent
            Else
                btnPPZ1.BackColor = Color.Red
            End If
        Else
            btnPPZ1.BackColor = Color.Transparent
        End If

        If Not (IsMotorReady(PParmhardware.PPZ2)) Then
            Status = False
            If btnPPZ2.BackColor = Color.Red Then
                btnPPZ2.BackColor = Color.Transparent
            Else
                btnPPZ2.BackColor = Color.Red
            End If
        Else
            btnPPZ2.BackColor = Color.Transparent
        End If

        ' Every branch of the needle check returns, so it also serves as the method's single exit
        ' with the combined status.
        If Not (IsMotorReady(PParmhardware.Needle)) Then
            Status = False
            If btnNeedle.BackColor = Color.Red Then
                btnNeedle.BackColor = Color.Transparent
                Return Status
            Else
                btnNeedle.BackColor = Color.Red
                Return Status
            End If
        Else
            btnNeedle.BackColor = Color.Transparent
            Return Status
        End If
    End Function

    ''' <summary>
    ''' Handler delegates created once when the form is built, so the same instance can be attached
    ''' to and later detached from control events.
    ''' </summary>
    Dim mKeyCheckEvent As New System.Windows.Forms.KeyPressEventHandler(AddressOf KeyCheck)

    Dim mNeedSaveEvent As New System.EventHandler(AddressOf NeedSave)
End Class
