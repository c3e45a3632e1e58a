' Auto-run entry points of the pick-and-place arm form, each wrapping calls on mPPTable and
' aaRd_PPParameter. Manual commands either log a resource message, check IsSystemReady(False) and
' report through a ByRef Status, or move aaRd_Status_System_Ready from Ready to Busy and back
' around the motion. The production path runs in three steps: aaa_Pick_n_PlaceThread arms the loop
' flags and the work head, aaa_PickPlaceLoopStart launches the loop delegate asynchronously, and
' aaa_Place or aaa_Place2 run one rotate-and-exchange step. The two place routines share the
' per-head fail counters, the PP1/PP2NextToCheckFlowSensor flags and the mMaxOutOfRangeC history,
' so each call judges its outcome against flags left by the previous call.
Imports TopShareClass
Imports IODriver

Partial Public Class PPArm
    Inherits System.Windows.Forms.Form

    'Function/Sub: Auto running 1040
#Region "Function/Sub: Auto running 1040"
    ''' <summary>
    ''' Fails only when mNoIcCanRunF is False and the X axis reports not home-safe; in that case the
    ''' X servo is switched off before returning False. With mNoIcCanRunF True the X position is not
    ''' checked at all and True is returned.
    ''' </summary>
    Public Function aaa_IsPP_GoHomeSafe() As Boolean
        If (mNoIcCanRunF = False) AndAlso (mPPTable.IsPPX_HomeSafe = False) Then
            mPPTable.aaa_PPX_ServoOff()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Forwards both arguments unchanged to the table, so the result is whatever mPPTable reports
    ''' for that head.
    ''' </summary>
    Public Function aaa_IsPPZFlowSensorActive(ByVal HeadId As e_PPArmHeadNum, ByVal IsNoCardRunReturnStatus As Boolean) As Boolean
        Return mPPTable.IsPPZFlowSensorActive(HeadId, IsNoCardRunReturnStatus)
    End Function

    ''' <summary>
    ''' Loads system parameters first and process data only after they load; on a parameter failure
    ''' it returns False at once, leaving aaRd_PPCrossLine and the process data untouched. Messages
    ''' from every loader are appended to the same LoadMessage list.
    ''' </summary>
    Public Function aaa_LoadDataFromFile(ByRef LoadMessage As List(Of String)) As Boolean
        ' Assumed good until the parameter load says otherwise; this flag is also the return
        ' value.
        aaRd_Status_System_Data = True
        If aaRd_PPParameter.aaa_LoadDataFromFile(mSystemName, LoadMessage) = False Then
            aaRd_Status_System_Data = False
            Return False
        End If

        ' Cross-line data is copied out only after a successful parameter load, so the form's copy
        ' matches the file just read.
        aaRd_PPCrossLine = aaRd_PPParameter.aaRd_PPCrossLine

        If aaRd_Status_System_Data = False Then
            ShowMessageString(My.Resources.Err_MsgString_E608, "aaa_LoadDataFromFile")
        End If

        ' The result is not used here; aaa_LoadProcessDataFromFile returns True in every case.
        aaa_LoadProcessDataFromFile(LoadMessage)

        Return aaRd_Status_System_Data
    End Function

    ''' <summary>
    ''' Loads the flow form, then the parameter process data for mSystemName, then the table's own
    ''' process data, in that order. It always returns True, so problems surface only through
    ''' LoadMessage or inside the callees.
    ''' </summary>
    Public Function aaa_LoadProcessDataFromFile(ByRef LoadMessage As List(Of String)) As Boolean
        mfrmADFlow.LoadDataFormFile(LoadMessage)
        aaRd_PPParameter.LoadProcessDataFromFile(mSystemName, LoadMessage)
        mPPTable.LoadProcessDataFromFile()
        Return True
    End Function

    ''' <summary>
    ''' Status is False only when the system is not ready; once the move is issued, Status becomes
    ''' True without the move's outcome being checked.
    ''' </summary>
    Public Sub aaa_NeedleGoDown(ByRef Status As Boolean)
        ShowMessageString(My.Resources.Cmd_MsgString_S634, "aaa_NeedleGoDown")
        ' On failure nothing moves and Status is cleared; the other needle and measuring commands
        ' below use the same gate.
        If IsSystemReady(False) = False Then Status = False : Exit Sub
        mPPTable.SUB_NeedleGoDown_n_WaitStop()
        Status = True
    End Sub

    Public Sub aaa_NeedleGoHomePosition(ByRef Status As Boolean)
        ShowMessageString(My.Resources.Cmd_MsgString_S635, "aaa_NeedleGoHomePosition")
        If IsSystemReady(False) = False Then Status = False : Exit Sub
        mPPTable.SUB_NeedleGoHomePosition_n_WaitStop()
        Status = True
    End Sub
    ''' <summary>
    ''' Releases the pepper-pot vacuum before homing the needle, so the needle is not retracted
    ''' while suction is still applied.
    ''' </summary>
    Public Sub aaa_NeedleGoHomePosition_n_VacuumOffNoGo(ByRef Status As Boolean)
        ShowMessageString(My.Resources.Cmd_MsgString_S633, "aaa_NeedleGoDown_n_VacuumOffNoGo")
        If IsSystemReady(False) = False Then Status = False : Exit Sub
        ' NoGo is held for 20 ms before the valve is switched Off; the needle is homed only after
        ' both vacuum steps.
        mPPTable.VacuumGo(e_PPArmVacuumID.VacPepperPot, e_IOStatusMode.NoGo)
        WaitmS(20)
        mPPTable.VacuumGo(e_PPArmVacuumID.VacPepperPot, e_IOStatusMode.Off)
        mPPTable.SUB_NeedleGoHomePosition_n_WaitStop()
        Status = True
    End Sub

    ''' <summary>
    ''' This is the reverse order of the homing routine: vacuum is switched on before the needle
    ''' rises. Status is set True as soon as SUB_NeedleGoUp returns.
    ''' </summary>
    Public Sub aaa_NeedleGoUp_n_VacuumOn(ByRef Status As Boolean)
        ShowMessageString(My.Resources.Cmd_MsgString_S632, "aaa_NeedleGoUp_n_VacuumOn")
        If IsSystemReady(False) = False Then Status = False : Exit Sub
        mPPTable.VacuumGo(e_PPArmVacuumID.VacPepperPot, e_IOStatusMode.Go)
        mPPTable.SUB_NeedleGoUp()
        Status = True
    End Sub

    ''' <summary>
    ''' Always measures with Head1. Once the readiness gate passes, Status is left entirely to
    ''' Calib_NeedleHeight.
    ''' </summary>
    Public Sub aaa_NeedleMeasureUsePPHead1(ByVal ShowMeasureForm As Boolean, ByVal PPMoveHeight As Double, ByRef Status As Boolean)
        ShowMessageString(My.Resources.Cmd_MsgString_S631, "aaa_NeedleMeasureUsePPHead1")
        If IsSystemReady(False) = False Then Status = False : Exit Sub
        mPPTable.Calib_NeedleHeight(e_PPArmHeadNum.Head1, PPMoveHeight, ShowMeasureForm, Status)
    End Sub

#Region "aaa_Pick_n_Place"
    ''' <summary>
    ''' Arms the pick-and-place loop rather than running it. It records WorkHead, zeroes the table's
    ''' pick and place move values and sets mPickPlaceLoopStart, which aaa_PickPlaceLoopStart later
    ''' clears when it launches the loop. Status is True only when arming happened.
    ''' </summary>
    Public Sub aaa_Pick_n_PlaceThread(ByVal WorkHead As e_PPArmHeadNum, ByRef Status As Boolean)
' Any state other than Ready or eError, for example Busy during a running place cycle, jumps
' straight back here, so the caller is blocked until one of those two states appears.
Jmp_ReStart:
        Status = False

        If aaRd_Status_System_Ready = e_SystemStatus.Ready Then
            ' Claiming Busy means a second call made now spins at Jmp_ReStart until a place cycle
            ' sets the state back to Ready.
            aaRd_Status_System_Ready = e_SystemStatus.Busy

            ' Data transfer stays blocked until a place cycle sets _aaRd_IsDataCanTransform back
            ' to True.
            _aaRd_IsDataCanTransform = False
            mPPTable.aaRd_PPX_PickMoveValue = 0
            mPPTable.aaRd_PPX_PlaceMoveValue = 0
            mWorkHead = WorkHead
            mPickPlaceLoopFinish = False
            mPickPlaceLoopStart = True
            Status = True

            Return
        ElseIf aaRd_Status_System_Ready = e_SystemStatus.eError Then
            ' An error state returns at once with Status False and nothing armed.
            Status = False
            Return
        Else
            GoTo Jmp_ReStart
        End If

    End Sub

    ''' <summary>
    ''' Swaps the handshake flags set by aaa_Pick_n_PlaceThread (start True, finish False) to start
    ''' False and finish True, and clears any cancel request. It then launches the loop delegate
    ''' through BeginInvoke and keeps the IAsyncResult in mPickPlaceLoopAsyncResult.
    ''' </summary>
    Public Sub aaa_PickPlaceLoopStart()
        mPickPlaceLoopFinish = True
        mPickPlaceLoopStart = False
        mPickPlaceLoopCancel = False

        ' The ST600 model runs its own loop delegate and skips the table's pick loop; both paths
        ' start the table's place loop afterwards.
        If ShareVariable.UserPath.MachineInfo.MachineModel = ShareVariable.e_MachineModel.Model_ST600 Then
            mPickPlaceLoopAsyncResult = mPickPlaceLoopST600Delegate.BeginInvoke(Nothing, Nothing)
        Else
            mPickPlaceLoopAsyncResult = mPickPlaceLoopDelegate.BeginInvoke(Nothing, Nothing)
            mPPTable.aaa_PickLoopStart()
        End If

        mPPTable.aaa_PlaceLoopStart()
    End Sub

    ''' <summary>
    ''' Runs one exchange step on the time-based table API: rotate, read which heads carry a die,
    ''' then finish the move and update the per-head fail counters. The state stays Busy for the
    ''' whole call and is set to Ready only at the end.
    ''' </summary>
    Public Sub aaa_Place(ByVal PlaceHead As e_PPArmHeadNum)
        aaRd_Status_System_Ready = e_SystemStatus.Busy

        Dim bIsPickHeadWithDie As Boolean = False
        Dim bIsPlaceHeadWithDie As Boolean = False
        ' Assumes the two head values are 0 and 1, with the pick head always being the other head:
        ' PlaceHead 0 gives PickHead 1, and PlaceHead 1 gives PickHead 0.
        Dim PickHead As e_PPArmHeadNum = CType(1 - CInt(PlaceHead), e_PPArmHeadNum)
        ' Every timed step in this cycle, including the fallback wait in the last branch, is
        ' measured from this start time.
        Dim StartWatchTime As Double = aaWt_AutoRun_WaittingTime.CycleStartTime

        ' The two die flags handed to the rotate choose one of the four outcome branches below.
        mPPTable.PickandPlace_01_Rotate(PickHead, StartWatchTime, bIsPickHeadWithDie, bIsPlaceHeadWithDie)

        ' Both statuses start True each cycle and are cleared only by a failure branch, which also
        ' records the failing head.
        _aaRd_PP_CanPickDie_Status = True
        _aaRd_PP_CanPlaceDie_Status = True
        ' Passed into the finish and needle calls; its value afterwards is not read in this
        ' method.
        Dim DontCarePickMove As Boolean = False
        ' bIsPlaceHeadWithDie decides the pick-fail count of PlaceHead, judged only when that head's
        ' check flag is set. bIsPickHeadWithDie decides the place-fail count of PickHead: it always
        ' rises when true, and is reset only when flagged when false. Each pick-fail reset appends True to
        ' mMaxOutOfRangeC, each pick-fail increment appends False.
        If (Not bIsPickHeadWithDie) And (bIsPlaceHeadWithDie = True) Then
            ' Pick head without a die and place head with one is the good cycle: the bond is set,
            ' and the flagged counters of both heads are reset.
            _aaRd_IsBond = True
            _aaRd_IsNeedleUp = False
            _aaRd_IsDataCanTransform = True
            mPPTable.PickandPlace_02_Finish(PickHead, StartWatchTime, DontCarePickMove, True)
            mPPTable.PickUp_NeedleUp_n_StartNeedleDown(PickHead, StartWatchTime, DontCarePickMove, _aaRd_IsNeedleUp)

            'This last die is a normal die so can clean PPxx actflow sensor fail alarm If true
            If PickHead = e_PPArmHeadNum.Head1 Then
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0

                    ' Every append to mMaxOutOfRangeC in this file is made under
                    ' mMaxOutOfRangeLock; True records a pick-fail reset.
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock

                End If
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PlaceFailTimes = 0
                End If
            Else
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PlaceFailTimes = 0
                End If
            End If

            ' The place head that held a die is flagged for checking, so the counters tied to it
            ' are judged on the next call; the other flag is cleared.
            If PlaceHead = e_PPArmHeadNum.Head1 Then
                PP1NextToCheckFlowSensor = True
                PP2NextToCheckFlowSensor = False
            Else
                PP2NextToCheckFlowSensor = True
                PP1NextToCheckFlowSensor = False
            End If
        ElseIf (Not bIsPickHeadWithDie) And (Not bIsPlaceHeadWithDie) Then
            ' Neither head has a die, so there is no bond. If the place head was flagged,
            ' CanPlaceDie fails for that head and its pick-fail count and the continuous count
            ' rise.
            _aaRd_IsBond = False
            _aaRd_IsNeedleUp = False
            _aaRd_IsDataCanTransform = True
            mPPTable.PickandPlace_02_Finish(PickHead, StartWatchTime, DontCarePickMove, False)
            mPPTable.PickUp_NeedleUp_n_StartNeedleDown(PickHead, StartWatchTime, DontCarePickMove, _aaRd_IsNeedleUp)

            If PlaceHead = e_PPArmHeadNum.Head1 Then
                If PP1NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.Head1
                    ' Example: with PlaceHead Head1 flagged and mPP1PickFailTimes at 2, the count
                    ' becomes 3 and False is appended to the history.
                    mPP1PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PlaceFailTimes = 0
                End If
            Else
                If PP2NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.Head2
                    mPP2PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PlaceFailTimes = 0
                End If
            End If

            ' Both flags are cleared, so the next call changes no flag-gated counter; only the
            ' unconditional place-fail increments can still apply.
            PP1NextToCheckFlowSensor = False
            PP2NextToCheckFlowSensor = False
        ElseIf (bIsPickHeadWithDie) And (bIsPlaceHeadWithDie = True) Then
            ' Both heads have a die: the place head's die is still bonded, but the pick head's
            ' place-fail count rises unconditionally and CanPickDie fails for that head.
            _aaRd_IsBond = True
            _aaRd_IsNeedleUp = False
            _aaRd_IsDataCanTransform = True
            ' A literal False is passed here where the other branches pass DontCarePickMove.
            mPPTable.PickandPlace_02_Finish(PickHead, StartWatchTime, False, True)
            mPPTable.PickUp_NeedleUp_n_StartNeedleDown(PickHead, StartWatchTime, DontCarePickMove, _aaRd_IsNeedleUp)

            ' Example: with PickHead Head1 and mPP1PlaceFailTimes at 1, the count becomes 2, while
            ' mPP2PickFailTimes drops to 0 if PP2 was flagged.
            If PickHead = e_PPArmHeadNum.Head1 Then
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.Head1
                mPP1PlaceFailTimes += 1

                If PP2NextToCheckFlowSensor = True Then
                    mPP2PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
            Else
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.Head2
                mPP2PlaceFailTimes += 1

                If PP1NextToCheckFlowSensor = True Then
                    mPP1PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
            End If

            If PlaceHead = e_PPArmHeadNum.Head1 Then
                PP1NextToCheckFlowSensor = True
                PP2NextToCheckFlowSensor = False
            Else
                PP2NextToCheckFlowSensor = True
                PP1NextToCheckFlowSensor = False
            End If
        ElseIf (bIsPickHeadWithDie) And (Not bIsPlaceHeadWithDie) Then
            ' Pick head with a die and place head without one: no finish call is made. Instead the
            ' thread waits out the planned cycle time, and then both heads' counters are charged.
            _aaRd_IsBond = False
            _aaRd_IsNeedleUp = False
            _aaRd_IsDataCanTransform = True

            ' Sleeps in 1 ms steps until the time since StartWatchTime reaches the wafer wait,
            ' plus the X cycle work time, plus the X settling time. For example, 10 + 50 + 5 ends
            ' the loop 65 ms after the cycle start. Because the test follows the body, it sleeps
            ' at least once even if that time has already passed.
            Do
                System.Threading.Thread.CurrentThread.Join(1)
            Loop While ((Timer.GetRealTimerInMs - StartWatchTime) < _
                                        (aaWt_AutoRun_WaittingTime.PPX_Wait_WaferGo_X _
                                        + aaRd_PP_WorkTime.PPX_Cycle_Run_C.WorkTime _
                                        + aaWt_AutoPP_Process_Par.SettingTime_PP_X_E))

            If PlaceHead = e_PPArmHeadNum.Head1 Then
                If PP1NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.Head1
                    mPP1PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
            Else
                If PP2NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.Head2
                    mPP2PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
            End If

            ' The pick head's place-fail count rises without any flag check, the same as in the
            ' both-with-die branch.
            If PickHead = e_PPArmHeadNum.Head1 Then
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.Head1
                mPP1PlaceFailTimes += 1
            Else
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.Head2
                mPP2PlaceFailTimes += 1
            End If

            PP1NextToCheckFlowSensor = False
            PP2NextToCheckFlowSensor = False
        End If

        ' Runs after every branch, so yield counting sees the counters already updated above.
        SetPickYieldCount()


        ' The flow-check status is reset to 1 and the pick move value set to 1500 before the state
        ' returns to Ready; aaa_Place2 sets only the first of these.
        mPPTable.aaRd_CheckFlowStatus = 1
        mPPTable.aaRd_PPX_PickMoveValue = 1500
        aaRd_Status_System_Ready = e_SystemStatus.Ready
    End Sub

    ''' <summary>
    ''' Same four-way outcome logic as aaa_Place, but on the start/wait table API. It waits for
    ''' PlaceHead's pick and place moves to be safe before rotating. It never assigns _aaRd_IsBond
    ''' or _aaRd_IsNeedleUp itself; these fields are passed to StartPickPlace instead.
    ''' </summary>
    Public Sub aaa_Place2(ByVal PlaceHead As e_PPArmHeadNum)
        aaRd_Status_System_Ready = e_SystemStatus.Busy

        Dim bIsPickHeadWithDie As Boolean = False
        Dim bIsPlaceHeadWithDie As Boolean = False
        Dim PickHead As e_PPArmHeadNum = CType(1 - CInt(PlaceHead), e_PPArmHeadNum)

        ' For the first die to bond, permission for this cycle is forced on before anything moves.
        If aaWt_AutoRun_WaittingTime.IsFirstDieToBond Then
            aaWt_AutoRun_WaittingTime.IsThisTimeCanPickPlace = True
        End If

        ' The rotate is issued only after both wait calls have returned.
        mPPTable.aaa_WaitPickMoveSafe(PlaceHead)
        mPPTable.aaa_WaitPlaceMoveSafe(PlaceHead)

        mPPTable.PickandPlace_Rotate(PickHead, bIsPickHeadWithDie, bIsPlaceHeadWithDie)

        _aaRd_PP_CanPickDie_Status = True
        _aaRd_PP_CanPlaceDie_Status = True

        'Put die to bond no need offset
        Dim bDontCarePickMove As Boolean = False

        ' Outcome handling matches aaa_Place: bIsPlaceHeadWithDie judges PlaceHead's pick count,
        ' bIsPickHeadWithDie judges PickHead's place count.
        If (Not bIsPickHeadWithDie) And (bIsPlaceHeadWithDie = True) Then

            ' The third argument is True exactly in the two branches where the place head holds a
            ' die.
            mPPTable.StartPickPlace(PickHead, bDontCarePickMove, True, _aaRd_IsNeedleUp, _aaRd_IsBond)
            ' Set between the start and the wait, so data transfer is allowed while the exchange
            ' is still in motion.
            _aaRd_IsDataCanTransform = True
            mPPTable.WaitPickPlaceFinish()

            'This last die is a normal die so can clean PPxx actflow sensor fail alarm If true
            If PickHead = e_PPArmHeadNum.Head1 Then
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock

                End If
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PlaceFailTimes = 0
                End If
            Else
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PlaceFailTimes = 0
                End If
            End If

            If PlaceHead = e_PPArmHeadNum.Head1 Then
                PP1NextToCheckFlowSensor = True
                PP2NextToCheckFlowSensor = False
            Else
                PP2NextToCheckFlowSensor = True
                PP1NextToCheckFlowSensor = False
            End If

        ElseIf (Not bIsPickHeadWithDie) And (Not bIsPlaceHeadWithDie) Then

            ' False as the third argument: the place head has no die, so nothing is bonded.
            mPPTable.StartPickPlace(PickHead, bDontCarePickMove, False, _aaRd_IsNeedleUp, _aaRd_IsBond)
            _aaRd_IsDataCanTransform = True
            mPPTable.WaitPickPlaceFinish()

            If PlaceHead = e_PPArmHeadNum.Head1 Then
                If PP1NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.Head1
                    mPP1PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PlaceFailTimes = 0
                End If
            Else
                If PP2NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.Head2
                    mPP2PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PlaceFailTimes = 0
                End If
            End If

            PP1NextToCheckFlowSensor = False
            PP2NextToCheckFlowSensor = False
        ElseIf (bIsPickHeadWithDie) And (bIsPlaceHeadWithDie = True) Then

            mPPTable.StartPickPlace(PickHead, bDontCarePickMove, True, _aaRd_IsNeedleUp, _aaRd_IsBond)
            _aaRd_IsDataCanTransform = True
            mPPTable.WaitPickPlaceFinish()

            If PickHead = e_PPArmHeadNum.Head1 Then
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.Head1
                mPP1PlaceFailTimes += 1

                If PP2NextToCheckFlowSensor = True Then
                    mPP2PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
            Else
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.Head2
                mPP2PlaceFailTimes += 1

                If PP1NextToCheckFlowSensor = True Then
                    mPP1PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
            End If

            If PlaceHead = e_PPArmHeadNum.Head1 Then
                PP1NextToCheckFlowSensor = True
                PP2NextToCheckFlowSensor = False
            Else
                PP2NextToCheckFlowSensor = True
                PP1NextToCheckFlowSensor = False
            End If
        ElseIf (bIsPickHeadWithDie) And (Not bIsPlaceHeadWithDie) Then

            ' This case also goes through StartPickPlace, here with False, rather than the timed
            ' wait aaa_Place uses for it.
            mPPTable.StartPickPlace(PickHead, bDontCarePickMove, False, _aaRd_IsNeedleUp, _aaRd_IsBond)

            _aaRd_IsDataCanTransform = True
            mPPTable.WaitPickPlaceFinish()


            If PlaceHead = e_PPArmHeadNum.Head1 Then
                If PP1NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.Head1
                    mPP1PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
            Else
                If PP2NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.Head2
                    mPP2PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1

                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
            End If

            ' As in aaa_Place, the pick head's place-fail count rises here whatever the flags are.
            If PickHead = e_PPArmHeadNum.Head1 Then
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.Head1
                mPP1PlaceFailTimes += 1
            Else
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.Head2
                mPP2PlaceFailTimes += 1
            End If

            PP1NextToCheckFlowSensor = False
            PP2NextToCheckFlowSensor = False
        End If

        ' Counters are final at this point, so yield is counted once per cycle.
        SetPickYieldCount()


        ' Unlike aaa_Place, aaRd_PPX_PickMoveValue is left unchanged here.
        mPPTable.aaRd_CheckFlowStatus = 1
        aaRd_Status_System_Ready = e_SystemStatus.Ready

    End Sub

#End Region

    ''' <summary>
    ''' Switches the head's vacuum off, rotates it to the pick position with the needle homed, then
    ''' optionally drives Z toward the clean-cup touch height. When the system is not ready, it
    ''' returns silently and reports nothing.
    ''' </summary>
    Public Sub aaa_PPArmAir_n_GoPick_n_ZGoClean_n_WaitStop(ByVal WorkHead As e_PPArmHeadNum, ByVal IsCheckZDownSensorStatus As Boolean, ByVal ZCleanOffset As Double)
        ShowMessageString(My.Resources.Cmd_MsgString_S627, "aaa_PPArmAir_n_GoPick_n_ZGoClean_n_WaitStop")

        If IsSystemReady(False) Then
            aaRd_Status_System_Ready = e_SystemStatus.Busy
            If WorkHead = e_PPArmHeadNum.Head1 Then
                mPPTable.PP1VacuumOff()
            Else
                mPPTable.PP2VacuumOff()
            End If

            ' The head enum is passed as its integer index.
            mPPTable.SUB_PPXRotateToPickPos_n_NeedleGoHome(CInt(WorkHead))

            If IsCheckZDownSensorStatus Then
                Dim ZCupCleanPos As Double
                Dim TempCupCleanPos As Double

                If WorkHead = e_PPArmHeadNum.Head1 Then
                    TempCupCleanPos = aaRd_PPParameter.aaRd_PPArmPos.PP1Pos.CleanTouchPos_µm
                Else
                    TempCupCleanPos = aaRd_PPParameter.aaRd_PPArmPos.PP2Pos.CleanTouchPos_µm
                End If

                ' ZCleanOffset moves the target toward zero whatever the sign of the stored touch
                ' position: 2000 with an offset of 300 gives 1700, and -2000 gives -1700. A stored
                ' 0 takes the else branch and gives +300.
                If TempCupCleanPos > 0.0 Then
                    ZCupCleanPos = TempCupCleanPos - ZCleanOffset
                Else
                    ZCupCleanPos = TempCupCleanPos + ZCleanOffset
                End If

                mPPTable.SUB_PPArmZGoTargetPos_n_WaitStop(WorkHead, ZCupCleanPos)
            End If

            aaRd_Status_System_Ready = e_SystemStatus.Ready
        End If

    End Sub

    ''' <summary>
    ''' Starts the vibration delegate asynchronously and returns at once, keeping the IAsyncResult
    ''' in mPPArmVibrationAsyncResult. The state is set to Busy here and is not set back to Ready by
    ''' this method.
    ''' </summary>
    Public Sub aaa_PPArmVibrationThread(ByVal WorkHead As e_PPArmHeadNum, ByVal OffsetPitch As Double, ByVal TotalTimeSec As Integer, ByVal StopDelayTimeMs As Integer)
        ShowMessageString(My.Resources.Cmd_MsgString_S626, "aaa_PPArmVibrationThread")

        If IsSystemReady(False) Then
            aaRd_Status_System_Ready = e_SystemStatus.Busy
            mPPArmVibrationAsyncResult = mPPArmVibrationDelegate.BeginInvoke(WorkHead, OffsetPitch, TotalTimeSec, StopDelayTimeMs, Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Once readiness passes, Status is whatever Calib_CleanCupHeight reports for WorkHead.
    ''' </summary>
    Public Sub aaa_PPArmZCupCleanMeasure(ByVal WorkHead As e_PPArmHeadNum, ByRef Status As Boolean)
        ShowMessageString(My.Resources.Cmd_MsgString_S628, "aaa_PPArmZCupCleanMeasure")

        If IsSystemReady(False) = False Then Status = False : Exit Sub

        mPPTable.Calib_CleanCupHeight(WorkHead, Status)
    End Sub

    ''' <summary>
    ''' ShowMeasureForm and IsAutoCalib are passed unchanged to Calib_PickHeight, which sets Status.
    ''' </summary>
    Public Sub aaa_PPArmZCupPickMeasure(ByVal WorkHead As e_PPArmHeadNum, ByVal ShowMeasureForm As Boolean, ByVal IsAutoCalib As Boolean, ByRef Status As Boolean)
        ShowMessageString(My.Resources.Cmd_MsgString_S629, "aaa_PPArmZCupPickMeasure")

        If IsSystemReady(False) = False Then Status = False : Exit Sub

        mPPTable.Calib_PickHeight(WorkHead, ShowMeasureForm, IsAutoCalib, Status)
    End Sub

    ''' <summary>
    ''' Same gate as the pick measurement; the place calibration runs on PlaceHead and sets Status.
    ''' </summary>
    Public Sub aaa_PPArmZCupPlaceMeasure(ByVal PlaceHead As e_PPArmHeadNum, ByVal ShowMeasureForm As Boolean, ByVal IsAutoCalib As Boolean, ByRef Status As Boolean)
        ShowMessageString(My.Resources.Cmd_MsgString_S630, "aaa_PPArmZCupPlaceMeasure")

        If IsSystemReady(False) = False Then Status = False : Exit Sub

        mPPTable.Calib_PlaceHeight(PlaceHead, ShowMeasureForm, IsAutoCalib, Status)
    End Sub

    ''' <summary>
    ''' Puts the arm into a rest state with no readiness check and without touching
    ''' aaRd_Status_System_Ready. Pepper-pot vacuum goes to NoGo and both heads' vacuum goes on,
    ''' then the needle homes with Z up, X moves to PP1's XGoSpace position, and the alignment form
    ''' is closed.
    ''' </summary>
    Public Sub aaa_PPGoSafeStatus()
        mPPTable.PepperPotVacuumNoGo()
        mPPTable.PP1VacuumOn()
        mPPTable.PP2VacuumOn()
        ' Needle and Z are commanded before X, so the X move is issued only after this call
        ' returns.
        mPPTable.SUB_NeedleGoHome_ZgoUp()
        mPPTable.TableGo(e_PPMotorID.PPX, aaRd_PPParameter.aaRd_PPArmPos.PP1Pos.XGoSpace, 1)
        UserPPAlignment1.Close()
    End Sub

    ''' <summary>
    ''' Both heads are set to NoGo together.
    ''' </summary>
    Public Sub aaa_PPVacuumNoGo()
        mPPTable.PP1VacuumNoGo()
        mPPTable.PP2VacuumNoGo()
    End Sub

    ''' <summary>
    ''' Any value other than Head1 switches off Head2's vacuum.
    ''' </summary>
    Public Sub aaa_PPVacuumOff(ByVal WorkHead As e_PPArmHeadNum)
        If WorkHead = e_PPArmHeadNum.Head1 Then
            mPPTable.PP1VacuumOff()
        Else
            mPPTable.PP2VacuumOff()
        End If
    End Sub
#End Region


End Class
