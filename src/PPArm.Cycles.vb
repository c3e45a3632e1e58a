Imports System.Threading

Imports TopShareClass
Imports IODriver
Imports MotionDriver
Imports ShareVariable
Imports ParameterInterface
Imports MapSystem
Imports PPparameter
Imports Cognex.VisionPro
Imports RealTimer
Imports FileIO
Imports ExtendMethod

Partial Public Class PPArm
    Inherits System.Windows.Forms.Form

#Region " Subs Function "

#Region "Home"
#End Region
    
#Region " Subs Function "
    ''' <summary>
    ''' For PP2 '3 Short, One loop for pick and place
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub PickandPlace2Short(ByVal NowPickHeadID As e_PPArmHeadNum)
        ''Change the cycle time menu for Cycle time
        Dim IsGoodStatus As Boolean = False
        Dim IsBadStatus As Boolean = False
        Dim IsHit As Boolean = False

        ' Every time check in this cycle, including the both-fail wait, is measured from the cycle
        ' start stamp taken here, not from the moment this sub is entered.
        Dim ActionStartTime As Double = aaWt_AutoRun_WaittingTime.CycleStartTime


        ' The rotate step yields four outcomes. Not bad and hit means full success. Not bad and
        ' not hit means the other head's pick is checked. Bad and hit means this head's place
        ' failed. Bad and not hit means both failed.
        mPPTable.PickandPlace_01_Rotate(NowPickHeadID, ActionStartTime, IsBadStatus, IsHit)

        ' Both status flags start every cycle as True. Only the failure branches clear them and
        ' record which head failed.
        _aaRd_PP_CanPickDie_Status = True '20141217
        _aaRd_PP_CanPlaceDie_Status = True

        '@@@@@Rotate success action@@@@@
        If (IsBadStatus = False And IsHit = True) Then
            IsGoodStatus = True
            '==============Step5 stage3 go second to do 1.Go target XY
            '==========================================================
            mPPTable.PickandPlace_02_Finish(NowPickHeadID, ActionStartTime, IsGoodStatus, True)
            ''Bond environment, And bond success get true
            ''No program to change this environment, So it is true
            _aaRd_IsBond = True
            _aaRd_IsNeedleUp = mPPTable.IsSecondAlignmentSuccess
            _aaRd_IsDataCanTransform = True

            mPPTable.PickUp_NeedleUp_n_StartNeedleDown(NowPickHeadID, ActionStartTime, IsGoodStatus, _aaRd_IsNeedleUp)
            '==========================================================
            '3 action may return 2 thing,Success, then next pick and place check
            ' The status ID should be reset for next time, who's fail or success
            '==========================================================
            If (NowPickHeadID = e_PPArmHeadNum.PP1HeadID) Then
                ' While PP1 picks, PP2's result is counted only if its flow sensor was marked for
                ' checking last cycle. A success clears PP2's pick fail count and the cross-cup
                ' streak, and it adds True to the out-of-range history under its lock.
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
            ' For the next cycle, the picking head is checked only if the needle went up. The
            ' other head is always checked after a full success.
            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                If _aaRd_IsNeedleUp = True Then
                    PP1NextToCheckFlowSensor = True
                Else
                    PP1NextToCheckFlowSensor = False
                End If
                PP2NextToCheckFlowSensor = True
            Else
                If _aaRd_IsNeedleUp = True Then
                    PP2NextToCheckFlowSensor = True
                Else
                    PP2NextToCheckFlowSensor = False
                End If
                PP1NextToCheckFlowSensor = True
            End If
        ElseIf (IsBadStatus = False And IsHit = False) Then
            '@@@@@Rotate action fail, can not hit the table
            '@@@@@So the Pick Position 1 is good@@@@@
            IsGoodStatus = True
            If (NowPickHeadID = e_PPArmHeadNum.PP1HeadID) Then
                '==========================================================
                '3 action may return 2 thing,Success, then next pick and place check
                ' The status ID should be reset for next time, who's fail or success
                '==========================================================
                If PP2NextToCheckFlowSensor = True Then
                    ' The other head's missed pick is logged under the CanPlaceDie flag and fail
                    ' head while its pick fail count grows. IsGoodStatus turns False only when
                    ' that head was being checked.
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.PP2HeadID

                    mPP2PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                    IsGoodStatus = False
                End If
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PlaceFailTimes = 0
                End If
            Else
                '==========================================================
                '3 action may return 2 thing,Success, then next pick and place check
                ' The status ID should be reset for next time, who's fail or success
                '==========================================================
                If PP1NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.PP1HeadID

                    mPP1PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                    IsGoodStatus = False
                End If
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PlaceFailTimes = 0
                End If
            End If
            '==============Step5 stage3 go second to do 1.Go target XY
            '===========================================================
            '==========================================================
            '3 action may return 2 thing,Success, then next pick and place check
            ' The status ID should be reset for next time, who's fail or success
            '==========================================================
            mPPTable.PickandPlace_02_Finish(NowPickHeadID, ActionStartTime, IsGoodStatus, False)
            ''Bond environment, And bond success get true
            ''No program to change this environment, So it is true
            _aaRd_IsBond = False
            ' The needle goes up only if the other head's check did not fail and the second
            ' alignment succeeded.
            _aaRd_IsNeedleUp = IsGoodStatus AndAlso mPPTable.IsSecondAlignmentSuccess
            _aaRd_IsDataCanTransform = True
            mPPTable.PickUp_NeedleUp_n_StartNeedleDown(NowPickHeadID, ActionStartTime, IsGoodStatus, _aaRd_IsNeedleUp)

            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                If _aaRd_IsNeedleUp = True Then
                    PP1NextToCheckFlowSensor = True
                Else
                    PP1NextToCheckFlowSensor = False
                End If
                ' After a not-hit cycle, the other head is not checked next time.
                PP2NextToCheckFlowSensor = False
            Else
                If _aaRd_IsNeedleUp = True Then
                    PP2NextToCheckFlowSensor = True
                Else
                    PP2NextToCheckFlowSensor = False
                End If
                PP1NextToCheckFlowSensor = False
            End If
        ElseIf (IsBadStatus = True And IsHit = True) Then

            IsGoodStatus = False
            '@@@@@Rotate Fail@@@@@
            '@@@@@Pick Position 2 is OK
            '===========================================================
            '@@@@@Rotate Fail@@@@@
            '@@@@@Pick up position 2 is fail to go
            '@@@@@If Head number is a head id number
            'Then put the head id number to be pick up fail
            '==========================================================
            '3 action may return 2 thing,Success, then next pick and place check
            ' The status ID should be reset for next time, who's fail or success
            '==========================================================================
            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                ' A bad rotate counts as a place failure of the picking head and is logged under
                ' the CanPickDie flag and fail head. The needle stays down below.
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.PP1HeadID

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
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.PP2HeadID

                mPP2PlaceFailTimes += 1
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
            End If
            '==============Step5 stage3 go second to do 1.Go target XY
            '===========================================================
            _aaRd_IsBond = True
            _aaRd_IsNeedleUp = False
            _aaRd_IsDataCanTransform = True

            '==========================================================
            '3 action may return 2 thing,Success, then next pick and place check
            ' The status ID should be reset for next time, who's fail or success
            '==========================================================
            mPPTable.PickandPlace_02_Finish(NowPickHeadID, ActionStartTime, IsGoodStatus, True)

            mPPTable.PickUp_NeedleUp_n_StartNeedleDown(NowPickHeadID, ActionStartTime, IsGoodStatus, _aaRd_IsNeedleUp)

            ' The failed picking head is not checked next cycle, and the other head is.
            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                PP1NextToCheckFlowSensor = False
                PP2NextToCheckFlowSensor = True
            Else
                PP1NextToCheckFlowSensor = True
                PP2NextToCheckFlowSensor = False
            End If
        ElseIf (IsBadStatus = True And IsHit = False) Then
            '@@@@@Both Fail@@@@@
            'Given all waiting time for Pick and Place is finished
            '@@@@@@@Head ID1 pick failed go to pick return point 2
            '@@@@@@so the NowPick table pick fail case is the OtherID
            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                ' When both fail, the other head's missed pick is counted only if it was marked
                ' for checking. The picking head's place failure is always counted.
                If PP2NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.PP2HeadID

                    mPP2PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.PP1HeadID
                mPP1PlaceFailTimes += 1
            Else
                If PP1NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.PP1HeadID

                    mPP1PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
                _aaRd_PP_CanPickDie_Status = False
                _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.PP2HeadID
                mPP2PlaceFailTimes += 1
            End If
            _aaRd_IsBond = False
            _aaRd_IsNeedleUp = False
            _aaRd_IsDataCanTransform = True
            '20121126 So close to pick and place finish again at wait time
            Do
                ' Busy-wait of about 1 ms per pass until the time since ActionStartTime reaches
                ' the wafer-go wait plus the cycle work time plus the PPX settling time. A
                ' both-fail cycle therefore takes no less than a normal one. For example, with 120
                ' + 300 + 30 the loop holds until 450 ms after the cycle start.
                Thread.CurrentThread.Join(1)
            Loop While Timer.GetRealTimerInMs - ActionStartTime < aaWt_AutoRun_WaittingTime.PPX_Wait_WaferGo_X + aaRd_PP_WorkTime.PPX_Cycle_Run_C.WorkTime + aaWt_AutoPP_Process_Par.SettingTime_PP_X_E

            ' No flow-sensor check on either head in the cycle after a both-fail.
            PP1NextToCheckFlowSensor = False
            PP2NextToCheckFlowSensor = False
            
        End If

        '200801 If Set Pick yield, if sorting at pick step, set the pick yield
        SetPickYieldCount()

        ' Every outcome ends by resetting the flow-check status and reporting the system Ready.
        mPPTable.aaRd_CheckFlowStatus = 1
        'For 500up, Go Earlier Return point
        mPPTable.aaRd_PPX_PickMoveValue = 1500
        aaRd_Status_System_Ready = e_SystemStatus.Ready



        Exit Sub
    End Sub

    ''' <summary>
    ''' One pick and place cycle for the picking head. PickMoveValue steps through 200, 300 and 400
    ''' to mark progress. Needle-up and bond come from StartPickPlace, and the outcome handling
    ''' mirrors PickandPlace2Short.
    ''' </summary>
    Private Sub PickandPlace3Short(ByVal NowPickHeadID As e_PPArmHeadNum)
        ''Change the cycle time menu for Cycle time
        Dim IsGoodStatus As Boolean = False
        Dim IsBadStatus As Boolean = False
        Dim IsHit As Boolean = False

        ''add move flying motion
        mPPTable.aaRd_PPX_PickMoveValue = 200
        Dim RotateNo As Integer = 1
        ' With RotateNo 1, the argument is 1 minus the head's enum value.
        mPPTable.aaa_WaitPickMoveSafe(RotateNo - NowPickHeadID)
        mPPTable.aaRd_PPX_PickMoveValue = 300
        mPPTable.aaa_WaitPlaceMoveSafe(RotateNo - NowPickHeadID)

        '@@@@@Rotate to bond position @@@@@
        mPPTable.aaRd_PPX_PickMoveValue = 400
        mPPTable.PickandPlace_Rotate(NowPickHeadID, IsBadStatus, IsHit)

        _aaRd_PP_CanPickDie_Status = True '20141217
        _aaRd_PP_CanPlaceDie_Status = True

        '@@@@@Rotate success action@@@@@
        If (IsBadStatus = False And IsHit = True) Then
            IsGoodStatus = True
            '==============Step5 stage3 go second to do 1.Go target XY
            '==========================================================
            ''Bond environment, And bond success get true
            ''No program to change this environment, So it is true
            mPPTable.StartPickPlace(NowPickHeadID, IsGoodStatus, True, _aaRd_IsNeedleUp, _aaRd_IsBond)
            _aaRd_IsDataCanTransform = True

            mPPTable.WaitPickPlaceFinish()
            '==========================================================
            '3 action may return 2 thing,Success, then next pick and place check
            ' The status ID should be reset for next time, who's fail or success
            '==========================================================
            If (NowPickHeadID = e_PPArmHeadNum.PP1HeadID) Then
                ' The flags set below read _aaRd_IsNeedleUp as it stands after StartPickPlace and
                ' WaitPickPlaceFinish.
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
            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                If _aaRd_IsNeedleUp = True Then
                    PP1NextToCheckFlowSensor = True
                Else
                    PP1NextToCheckFlowSensor = False
                End If
                PP2NextToCheckFlowSensor = True
            Else
                If _aaRd_IsNeedleUp = True Then
                    PP2NextToCheckFlowSensor = True
                Else
                    PP2NextToCheckFlowSensor = False
                End If
                PP1NextToCheckFlowSensor = True
            End If
        ElseIf (IsBadStatus = False And IsHit = False) Then
            '@@@@@Rotate action fail, can not hit the table
            '@@@@@So the Pick Position 1 is good@@@@@
            IsGoodStatus = True
            If (NowPickHeadID = e_PPArmHeadNum.PP1HeadID) Then
                '==========================================================
                '3 action may return 2 thing,Success, then next pick and place check
                ' The status ID should be reset for next time, who's fail or success
                '==========================================================
                If PP2NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.PP2HeadID

                    mPP2PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                    IsGoodStatus = False
                End If
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PlaceFailTimes = 0
                End If
            Else
                '==========================================================
                '3 action may return 2 thing,Success, then next pick and place check
                ' The status ID should be reset for next time, who's fail or success
                '==========================================================
                If PP1NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.PP1HeadID

                    mPP1PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                    IsGoodStatus = False
                End If
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PlaceFailTimes = 0
                End If
            End If
            '==============Step5 stage3 go second to do 1.Go target XY
            '===========================================================
            '==========================================================
            '3 action may return 2 thing,Success, then next pick and place check
            ' The status ID should be reset for next time, who's fail or success
            '==========================================================
            ''Bond environment, And bond success get true
            ''No program to change this environment, So it is true
            mPPTable.StartPickPlace(NowPickHeadID, IsGoodStatus, False, _aaRd_IsNeedleUp, _aaRd_IsBond)
            _aaRd_IsDataCanTransform = True

            mPPTable.WaitPickPlaceFinish()

            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                If _aaRd_IsNeedleUp = True Then
                    PP1NextToCheckFlowSensor = True
                Else
                    PP1NextToCheckFlowSensor = False
                End If
                PP2NextToCheckFlowSensor = False
            Else
                If _aaRd_IsNeedleUp = True Then
                    PP2NextToCheckFlowSensor = True
                Else
                    PP2NextToCheckFlowSensor = False
                End If
                PP1NextToCheckFlowSensor = False
            End If
        ElseIf (IsBadStatus = True And IsHit = True) Then
            IsGoodStatus = False
            '@@@@@Rotate Fail@@@@@
            '@@@@@Pick Position 2 is OK
            '===========================================================
            '@@@@@Rotate Fail@@@@@
            '@@@@@Pick up position 2 is fail to go
            '@@@@@If Head number is a head id number
            'Then put the head id number to be pick up fail
            '==========================================================
            '3 action may return 2 thing,Success, then next pick and place check
            ' The status ID should be reset for next time, who's fail or success
            '==========================================================================
            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                ' Unlike the two-head variant, the place failure is counted only when _aaRd_IsBond
                ' is set. At this point it still holds the value left by the previous
                ' StartPickPlace, because this cycle's StartPickPlace runs after this block.
                If _aaRd_IsBond = True Then
                    _aaRd_PP_CanPickDie_Status = False
                    _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.PP1HeadID
                    mPP1PlaceFailTimes += 1
                End If
                If PP2NextToCheckFlowSensor = True Then
                    mPP2PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
            Else
                If _aaRd_IsBond = True Then
                    _aaRd_PP_CanPickDie_Status = False
                    _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.PP2HeadID
                    mPP2PlaceFailTimes += 1
                End If
                If PP1NextToCheckFlowSensor = True Then
                    mPP1PickFailTimes = 0
                    mDifferentCupContinuePickFailCount = 0
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(True)
                    End SyncLock
                End If
            End If
            '==============Step5 stage3 go second to do 1.Go target XY
            '===========================================================
            mPPTable.StartPickPlace(NowPickHeadID, IsGoodStatus, True, _aaRd_IsNeedleUp, _aaRd_IsBond)
            _aaRd_IsDataCanTransform = True

            mPPTable.WaitPickPlaceFinish()

            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                PP1NextToCheckFlowSensor = False
                PP2NextToCheckFlowSensor = True
            Else
                PP1NextToCheckFlowSensor = True
                PP2NextToCheckFlowSensor = False
            End If
        ElseIf (IsBadStatus = True And IsHit = False) Then
            '@@@@@Both Fail@@@@@
            '@@@@@@@Head ID1 pick failed go to pick return point 2
            '@@@@@@so the NowPick table pick fail case is the OtherID
            If NowPickHeadID = e_PPArmHeadNum.PP1HeadID Then
                If PP2NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.PP2HeadID

                    mPP2PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
                ' As in the bad-and-hit branch, the picking head's place failure counts only when
                ' _aaRd_IsBond is set.
                If _aaRd_IsBond = True Then
                    _aaRd_PP_CanPickDie_Status = False
                    _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.PP1HeadID
                    mPP1PlaceFailTimes += 1
                End If
            Else
                If PP1NextToCheckFlowSensor = True Then
                    _aaRd_PP_CanPlaceDie_Status = False
                    _aaRd_PP_CanPlaceDieFailHead = e_PPArmHeadNum.PP1HeadID

                    mPP1PickFailTimes += 1
                    mDifferentCupContinuePickFailCount += 1
                    SyncLock mMaxOutOfRangeLock
                        mMaxOutOfRangeC.Add(False)
                    End SyncLock
                End If
                If _aaRd_IsBond = True Then
                    _aaRd_PP_CanPickDie_Status = False
                    _aaRd_PP_CanPickDieFailHead = e_PPArmHeadNum.PP2HeadID
                    mPP2PlaceFailTimes += 1
                End If
            End If
            '==============Step5 stage3 go second to do 1.Go target XY
            '===========================================================
            mPPTable.StartPickPlace(NowPickHeadID, False, False, _aaRd_IsNeedleUp, _aaRd_IsBond)
            _aaRd_IsDataCanTransform = True

            ' In a both-fail cycle, StartPickPlace has run with good and hit both False, and its
            ' end is awaited before the flags are cleared.
            mPPTable.WaitPickPlaceFinish()

            PP1NextToCheckFlowSensor = False
            PP2NextToCheckFlowSensor = False
        End If
        SetPickYieldCount()
        '@@@@@@
        If aaWt_AutoRun_WaittingTime.IsThisTimeCanPickPlace = False Then
            ''=====================2008816=======================
            mPPTable.aaa_WaitTableStop(e_PPMotorID.PPZ1)
            mPPTable.aaa_WaitTableStop(e_PPMotorID.PPZ2)
            mPPTable.aaa_WaitTableStop(e_PPMotorID.NeedleZ)

            ' Only reached when this cycle may not pick and place. PPZ1, PPZ2 and NeedleZ have
            ' been waited to stop first, so the up moves start from rest.
            mPPTable.aaa_PickMoveNextUpPosition()
            mPPTable.aaa_PlaceMoveNextUpPosition(NowPickHeadID)
            '===================================================================
        End If

        '-------------------------------------------
        If Not (IsBadStatus = True And IsHit = False) Then
            ' Cycle time is not measured on a both-fail cycle and the start stamp is kept, so the
            ' next measured cycle also includes the failed one. For example, a start at 1000 ms
            ' and now at 1350 ms gives CycleTime 350, and the start moves to 1350.
            aaWt_AutoRun_WaittingTime.CycleTime = Timer.GetRealTimerInMs - aaWt_AutoRun_WaittingTime.CycleStartTime
            aaWt_AutoRun_WaittingTime.CycleStartTime = Timer.GetRealTimerInMs
        End If

        '-------------------------------------------------------------


        mPPTable.aaRd_CheckFlowStatus = 1
        aaRd_Status_System_Ready = e_SystemStatus.Ready

        Exit Sub
    End Sub

    ''' <summary>
    ''' Body of the pick and place worker thread. It runs at highest priority as a foreground
    ''' thread, so the process stays alive until the loop exits.
    ''' </summary>
    Private Sub PickPlaceLoop()
        Thread.CurrentThread.Priority = ThreadPriority.Highest
        Thread.CurrentThread.IsBackground = False
        Thread.CurrentThread.CurrentCulture = aaWt_CultureInfo
        Thread.CurrentThread.CurrentUICulture = aaWt_CultureInfo
        While True 'Always do in up task

            ''@@@@@@@Detect Pick Place Process
            Do While mPickPlaceLoopStart = False
                ' Cancel is checked only while idle. A started cycle always runs to its end first.
                If mPickPlaceLoopCancel = True Then Exit While '32620

                Thread.CurrentThread.Join(1)
            Loop

            ' Move values reset to 100 at cycle start, and PickandPlace3Short raises PickMoveValue
            ' from there.
            mPPTable.aaRd_PPX_PickMoveValue = 100
            mPPTable.aaRd_PPX_PlaceMoveValue = 100
            '33712
            mPickPlaceLoopStart = False
            PickandPlace3Short(mWorkHead)
            ' This loop only sets Finish and never clears it.
            mPickPlaceLoopFinish = True
        End While
    End Sub
    ''' <summary>
    ''' Same polling loop as PickPlaceLoop, but it runs PickandPlace2Short on mWorkHead.
    ''' </summary>
    Private Sub PickPlaceLoopST600()
        Thread.CurrentThread.Priority = ThreadPriority.Highest
        Thread.CurrentThread.IsBackground = False
        Thread.CurrentThread.CurrentCulture = aaWt_CultureInfo
        Thread.CurrentThread.CurrentUICulture = aaWt_CultureInfo
        While True 'Always do in up task

            ''@@@@@@@Detect Pick Place Process
            Do While mPickPlaceLoopStart = False
                If mPickPlaceLoopCancel = True Then Exit While '32620

                Thread.CurrentThread.Join(1)
            Loop

            mPPTable.aaRd_PPX_PickMoveValue = 100
            mPPTable.aaRd_PPX_PlaceMoveValue = 100
            '33712
            mPickPlaceLoopStart = False

            PickandPlace2Short(mWorkHead)
            '52xx one loop for 52 system
            mPickPlaceLoopFinish = True
        End While
    End Sub
#End Region

#Region "Form"

    ''' <summary>
    ''' Closing is cancelled so the form is only hidden and can be shown again. Timers and change
    ''' handlers are detached, and the arm is sent to its safe status first.
    ''' </summary>
    Private Sub PPArm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        Timer1.Enabled = False
        Timer2.Enabled = False
        Methods.SetControlChangeEventsRemove(Me.TabControl1.TabPages(2).Controls, mNeedSaveEvent)
        Methods.SetControlChangeEventsRemove(Me.TabControl1.TabPages(3).Controls, mNeedSaveEvent)
        Methods.SetControlKeyPressEventsRemove(Me.TabControl1.TabPages(2).Controls, mKeyCheckEvent)
        aaa_PPGoSafeStatus()

        Me.Hide()
    End Sub

    Private Sub PPArm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = mSystemName
        Me.CenterToScreen()
        LoadLanguage()

        Me.TabControl1.SizeMode = TabSizeMode.Normal
        Me.TabControl1.SizeMode = TabSizeMode.Fixed


        ''Remove Key press event, and then add it, for control fo everything's KeyEvent is once
        Methods.SetControlKeyPressEventsRemove(Me.TabControl1.TabPages(2).Controls, mKeyCheckEvent)
        Methods.SetControlKeyPressEventsAdd(Me.TabControl1.TabPages(2).Controls, mKeyCheckEvent)
        Methods.SetControlKeyPressEventsRemove(Me.TabControl1.TabPages(3).Controls, mKeyCheckEvent)
        Methods.SetControlKeyPressEventsAdd(Me.TabControl1.TabPages(3).Controls, mKeyCheckEvent)
        ' Applies the current tab's setup once at load, since no tab change has fired yet.
        TabControl1_SelectedIndexChanged(sender, e)

        If UserPath.MachineInfo.MachineModel = ShareVariable.e_MachineModel.ST600 Then
            lblPPXHomeSafeSensor.Visible = False
        Else
            lblPPXHomeSafeSensor.Visible = True
        End If
        ' For this one customer, the vision-fail limits are hidden and forced to 1000 and 99999,
        ' so the user cannot edit them on this window.
        If aaWt_CustomerParameter.Customer = "Lorvolin" Then
            GroupBox15.Visible = False

            lblTotalVisionFailCount.Visible = False
            nudTotalVisionFailCount.Visible = False
            Label15.Visible = False
            aaRd_PPParameter.aaRd_PPArmAlarm.TotalVisionFailCount = 1000

            nudDifferentCupContinueVisionFailCount.Visible = False
            Label14.Visible = False
            aaRd_PPParameter.aaRd_PPArmAlarm.DifferentCupContinueVisionFailMaxCount = 99999

        End If
        lblProductName.Text = String.Format(My.Resources.ProductName_Label_E62 & "{0}", UserPath.Product.ProductName)
        ' When the data status is False, the form starts in the need-save state.
        If aaRd_Status_System_Data = False Then
            NeedSave(sender, e)
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Shakes the arm around its position by ±OffsetPitch/2, so the full swing equals OffsetPitch.
    ''' For example, a pitch of 2.0 moves +1.0 then -1.0, with StopDelayTimeMs after each stop.
    ''' </summary>
    Private Sub PPArmVibration(ByVal WorkHead As e_PPArmHeadNum, ByVal OffsetPitch As Double, ByVal TotalTimeSec As Integer, ByVal StopDelayTimeMs As Integer)
        Dim VibrationTimer As New QueryPerformanceTimer
        Dim StartTime As Double = VibrationTimer.GetRealTimerInSec

        Do
            mPPTable.SUB_PPXRotate_n_GoOffset_n_WaitStop(WorkHead, OffsetPitch / 2, StopDelayTimeMs)
            mPPTable.SUB_PPXRotate_n_GoOffset_n_WaitStop(WorkHead, -OffsetPitch / 2, StopDelayTimeMs)
        Loop While VibrationTimer.GetRealTimerInSec - StartTime < TotalTimeSec

        aaRd_Status_System_Ready = e_SystemStatus.Ready
    End Sub

    Private Sub PPParameter_NeedleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _PPParameter.NeedleChangedEvent
        ' Re-raises the parameter object's event from this form with the original sender and
        ' arguments.
        RaiseEvent NeedleChangedEvent(sender, e)
    End Sub
    Private Sub PPParameter_PP1CupChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _PPParameter.PP1CupChangedEvent
        RaiseEvent PP1CupChangedEvent(sender, e)
    End Sub
    Private Sub PPParameter_PP2CupChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _PPParameter.PP2CupChangedEvent
        RaiseEvent PP2CupChangedEvent(sender, e)
    End Sub
#End Region


End Class
