Imports System.IO
Imports System.Threading
Imports TopShareClass
Imports IODriver
Imports Status = PPArm.PPArm.e_SystemStatus

''' <summary>The aaa_* API as the machine's main program calls it (jobs 13-16, 18-20).</summary>
Public Class ApiTests

    Private Shared Function Homed(Hw As HardwareInitialize.Hardware) As PPArm.PPArm
        ' The arm is homed on a worker thread and then polled until its status reads Ready, for at
        ' most 5 s each.
        Dim Arm = NewArm(Hw)
        Arm.aaa_Home_Thread()
        Within(5, AddressOf Arm.aaa_WaitHomeFinish)
        WaitUntil(Function() Arm.aaRd_Status_System_Ready = Status.Ready, 5)
        Return Arm
    End Function

    ''' <summary>Runs a blocking call on a worker thread, pumping the UI thread, for at most Seconds.</summary>
    Private Shared Sub Within(Seconds As Double, Action As Action)
        Dim Failure As Exception = Nothing
        ' The action runs on a background thread so the test thread stays free to pump the UI, and
        ' a call that never returns does not keep the process alive.
        Dim Worker As New Thread(Sub()
                                     Try
                                         Action()
                                     Catch ex As Exception
                                         Failure = ex
                                     End Try
                                 End Sub) With {.IsBackground = True}
        Worker.Start()
        WaitUntil(Function() Not Worker.IsAlive, Seconds)
        ' An exception thrown by the action on the worker thread is rethrown here wrapped, so the
        ' test fails on its own thread.
        If Failure IsNot Nothing Then Throw New InvalidOperationException("API call failed", Failure)
    End Sub

    ''' <summary>The standing handshake of an auto run, then the arm's loops started.</summary>
    Private Shared Sub StartLoops(Arm As PPArm.PPArm)
        With Arm.aaWt_AutoRun_WaittingTime
            ' Flags set only once here: bin AOI may be checked, picking and placing are allowed,
            ' and the wafer move succeeded.
            .IsCanCheckBinAOI_Status = True : .IsThisTimeCanPickPlace = True : .IsWaferGoSuccess = True
        End With
        Arm.IsUsePepperPopVacuum = True
        Arm.aaa_PickPlaceLoopStart()
    End Sub

    ''' <summary>Which heads hold a die (their flow sensors), and the per-cycle handshake (wafer and bin in position).</summary>
    Private Shared Sub NextCycle(Arm As PPArm.PPArm, Hw As HardwareInitialize.Hardware, PP1Die As Boolean, PP2Die As Boolean)
        ' An Active flow sensor is what the tests use to mean that the head holds a die.
        Hw.Sen.PPZ1FlowSensor.State = If(PP1Die, e_ActNorMode.Active, e_ActNorMode.Normal)
        Hw.Sen.PPZ2FlowSensor.State = If(PP2Die, e_ActNorMode.Active, e_ActNorMode.Normal)
        With Arm.aaWt_AutoRun_WaittingTime
            ' Wafer and bin in position are set again before every cycle.
            .IsWaferINP_Ready = True : .IsBinGoSuccess = True : .IsBinINP_Ready = True
        End With
    End Sub

    ''' <summary>One cycle of the loop: aaa_Pick_n_PlaceThread and, when it started, aaa_WaitPPArmWorkFinish.</summary>
    Private Shared Function LoopCycle(Arm As PPArm.PPArm, Hw As HardwareInitialize.Hardware, Head As e_PPArmHeadNum, PP1Die As Boolean, PP2Die As Boolean) As Boolean
        NextCycle(Arm, Hw, PP1Die, PP2Die)
        Dim Started As Boolean
        Within(5, Sub()
                      ' Started is set through ByRef by the request; the test waits for the work
                      ' only when the request was accepted, so a refused cycle returns at once.
                      Arm.aaa_Pick_n_PlaceThread(Head, Started)
                      If Started Then Arm.aaa_WaitPPArmWorkFinish()
                  End Sub)
        Return Started
    End Function

    ''' <summary>A loop cycle in which Head picks while the other head places the die it holds: the Z axes
    ''' that got the pick height and the place height, in that order.</summary>
    Private Shared Function PickAndPlaceAxes(Arm As PPArm.PPArm, Hw As HardwareInitialize.Hardware, Head As e_PPArmHeadNum) As String()
        Dim Pos = Arm.aaRd_PPParameter.aaRd_PPArmPos, Z = {Hw.Axis.PPZ1, Hw.Axis.PPZ2}
        ' The pick height is taken from Head's positions and the place height from the other
        ' head's, since the other head places while Head picks.
        Dim Heights = {If(Head = e_PPArmHeadNum.Head1, Pos.PP1Pos, Pos.PP2Pos).ZPickDie, If(Head = e_PPArmHeadNum.Head1, Pos.PP2Pos, Pos.PP1Pos).ZPlaceDie}
        Dim Before = Z.Select(Function(Axis) Axis.Moves.Count).ToArray()
        ' The head that is not picking is the one shown holding a die: PP1Die is True only when
        ' Head2 picks, and PP2Die only when Head1 picks.
        Assert.True(LoopCycle(Arm, Hw, Head, Head = e_PPArmHeadNum.Head2, Head = e_PPArmHeadNum.Head1))
        Assert.Equal(Status.Ready, Arm.aaRd_Status_System_Ready)
        ' For each height, the names of the Z axes whose moves since Before include it, joined by
        ' "+"; e.g. {"PPZ1", "PPZ2"} means PPZ1 got the pick height and PPZ2 the place height, ""
        ' means no axis did, and "PPZ1+PPZ2" means both did.
        Return Heights.Select(Function(Height) String.Join("+", Z.Where(Function(Axis, i) Axis.Moves.Skip(Before(i)).Contains(Height)).Select(Function(Axis) Axis.AxisName))).ToArray()
    End Function

    Private Shared Sub Place(Arm As PPArm.PPArm, Hw As HardwareInitialize.Hardware, Head As e_PPArmHeadNum, PP1Die As Boolean, PP2Die As Boolean)
        NextCycle(Arm, Hw, PP1Die, PP2Die)
        Within(5, Sub() Arm.aaa_Place(Head))
    End Sub

    ''' <summary>
    ''' ByRef matches the aaa_Check* methods, so they can be passed by AddressOf.
    ''' </summary>
    Private Delegate Sub Check(ByRef Ok As Boolean)

    ''' <summary>Runs a check of the main program: it refuses, puts the arm in eError and shows Code.</summary>
    Private Shared Sub Tripped(Arm As PPArm.PPArm, Run As Check, Code As String)
        ' Ok starts True, so Assert.False proves the check cleared it.
        Dim Ok As Boolean = True
        Run(Ok)
        Assert.False(Ok)
        Assert.Equal(Status.eError, Arm.aaRd_Status_System_Ready)
        Assert.StartsWith(Code, Arm.aaa_GetErrorMessage)
    End Sub

    ''' <summary>The PA model (the code's ST600) runs PickPlaceLoopST600 with the per-head place loop.</summary>
    <Fact>
    Public Sub PickPlaceLoopRunsCyclesOnBothHeadsAndEnds()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = Homed(Hw)
        Dim W = Arm.aaWt_AutoRun_WaittingTime, Used = Arm.aaRd_PPParameter.aaRd_MachineUseFrequency
        ' A limit of 1 lets a single failed pick trip the check.
        Arm.aaRd_PPParameter.aaRd_PPArmAlarm.PickUpFailMaxCount = 1
        StartLoops(Arm)
        Arm.aaa_ReCycleStartTime()
        ' The start stamp after aaa_ReCycleStartTime; a completed cycle must set a later one and a
        ' positive CycleTime.
        Dim CycleStart As Double = W.CycleStartTime

        ' Each head picks on its own Z axis while the other head places on its own.
        Assert.Equal({"PPZ1", "PPZ2"}, PickAndPlaceAxes(Arm, Hw, e_PPArmHeadNum.Head1))
        Assert.True(Arm.aaRd_PP_CanPickDie_Status AndAlso Arm.aaRd_PP_CanPlaceDie_Status)
        ' One cycle adds 1 to head 1's pick count, the needle count and the bond count.
        Assert.Equal({1, 1, 1}, {Used.PP1PickUseTimes, Used.NeedleUseTimes, Used.BondDieCount})
        Assert.True(W.CycleTime > 0 AndAlso W.CycleStartTime > CycleStart)
        Assert.Equal({"PPZ2", "PPZ1"}, PickAndPlaceAxes(Arm, Hw, e_PPArmHeadNum.Head2))
        ' Head 2's pick count reaches 1, and the bond count keeps adding up to 2, as does the
        ' report's BondCount.
        Assert.Equal({1, 2}, {Used.PP2PickUseTimes, Used.BondDieCount})
        Assert.Equal(2, Arm.aaWt_frmMachineReport.BondCount)
        Assert.True(Arm.aaRd_PP_CanPickDie_Status AndAlso Arm.aaRd_PP_CanPlaceDie_Status)

        ' Head 1 again, but head 2 shows no die: its pick failed, so head 1 does not pick.
        Assert.True(LoopCycle(Arm, Hw, e_PPArmHeadNum.Head1, False, False))
        Assert.False(Arm.aaRd_PP_CanPlaceDie_Status)
        Assert.Equal(e_PPArmHeadNum.Head2, Arm.aaRd_PP_CanPlaceDieFailHead)
        Assert.Equal(1, Used.PP1PickUseTimes)

        ' The main program checks before the next cycle: the fail count trips, and in eError no cycle starts.
        Dim Ready As Boolean = True
        Arm.aaa_CheckPickPlaceReady(Ready)
        Assert.False(Ready)
        ' E769 is head 2's pick-fail code; its count of 1 reaches the limit of 1.
        Assert.StartsWith("[E769]", Arm.aaa_GetErrorMessage)
        Dim XMoves As Integer = Hw.Axis.PPX.Moves.Count
        ' In eError the request is refused (Started False) and PPX gets no new move.
        Assert.False(LoopCycle(Arm, Hw, e_PPArmHeadNum.Head1, False, False))
        Assert.Equal(XMoves, Hw.Axis.PPX.Moves.Count)

        ' Stopping ends the loops: after a new home a cycle request is no longer served.
        Within(5, AddressOf Arm.aaa_WaitPickPlaceLoopEnd)
        Arm.aaa_Home_Thread()
        Within(5, AddressOf Arm.aaa_WaitHomeFinish)
        XMoves = Hw.Axis.PPX.Moves.Count
        Dim Claimed As Boolean
        ' After the loops have ended and the arm is homed again, the request is still claimed and
        ' the status turns Busy, yet within 300 ms PPX gets no move, because no loop serves it.
        Arm.aaa_Pick_n_PlaceThread(e_PPArmHeadNum.Head1, Claimed)
        Thread.Sleep(300)
        Assert.True(Claimed)
        Assert.Equal(Status.Busy, Arm.aaRd_Status_System_Ready)
        Assert.Equal(XMoves, Hw.Axis.PPX.Moves.Count)
    End Sub

    <Fact>
    Public Sub RaModelRunsTheOrdinaryLoops()
        ' MachineModel is shared static state; the Finally puts PA back for the other tests.
        ShareVariable.UserPath.MachineInfo.MachineModel = ShareVariable.e_MachineModel.RA
        Try
            Dim Hw As New HardwareInitialize.Hardware
            Dim Arm = Homed(Hw)
            Dim Used = Arm.aaRd_PPParameter.aaRd_MachineUseFrequency, W = Arm.aaWt_AutoRun_WaittingTime
            StartLoops(Arm)
            ' The pick is always lowered on PPZ1 and the place on PPZ2, whichever head picks.
            Assert.Equal({"PPZ1", "PPZ2"}, PickAndPlaceAxes(Arm, Hw, e_PPArmHeadNum.Head1))
            Assert.Equal({1, 1, 1}, {Used.PP1PickUseTimes, Used.NeedleUseTimes, Used.BondDieCount})
            Dim CycleStart As Double = W.CycleStartTime
            Assert.Equal({"PPZ1", "PPZ2"}, PickAndPlaceAxes(Arm, Hw, e_PPArmHeadNum.Head2))
            Assert.Equal({1, 2}, {Used.PP2PickUseTimes, Used.BondDieCount})
            Assert.True(Arm.aaRd_PP_CanPickDie_Status AndAlso Arm.aaRd_PP_CanPlaceDie_Status)
            Assert.True(W.CycleTime > 0 AndAlso W.CycleStartTime > CycleStart)
            Within(5, AddressOf Arm.aaa_WaitPickPlaceLoopEnd)
        Finally
            ShareVariable.UserPath.MachineInfo.MachineModel = ShareVariable.e_MachineModel.PA
        End Try
    End Sub

    <Fact>
    Public Sub PlaceAndPlace2PutTheHeldDieDown()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = Homed(Hw)
        Dim Used = Arm.aaRd_PPParameter.aaRd_MachineUseFrequency
        ' The height at which PPZ2 must place head 2's die.
        Dim ZPlace As Double = Arm.aaRd_PPParameter.aaRd_PPArmPos.PP2Pos.ZPlaceDie
        StartLoops(Arm)

        ' Head 2 holds the die (PP2Die True); placing sends PPZ2 to ZPlaceDie and counts one bond.
        Place(Arm, Hw, e_PPArmHeadNum.Head2, False, True)
        Assert.Equal(Status.Ready, Arm.aaRd_Status_System_Ready)
        Assert.Equal(1, Used.BondDieCount)
        Assert.Contains(ZPlace, Hw.Axis.PPZ2.Moves)
        Assert.True(Arm.aaRd_PP_CanPickDie_Status AndAlso Arm.aaRd_PP_CanPlaceDie_Status)

        NextCycle(Arm, Hw, True, False)
        ' Place2 with head 1 holding the die makes the second bond; neither Place nor Place2 adds
        ' to a pick count, so both pick counts stay 0.
        Within(5, Sub() Arm.aaa_Place2(e_PPArmHeadNum.Head1))
        Assert.Equal(Status.Ready, Arm.aaRd_Status_System_Ready)
        Assert.Equal(2, Used.BondDieCount)
        Assert.Equal(0, Used.PP1PickUseTimes + Used.PP2PickUseTimes)
        Within(5, AddressOf Arm.aaa_WaitPickPlaceLoopEnd)
    End Sub

    <Fact>
    Public Sub PickAndPlaceAlarmsTripAtTheirLimits()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = Homed(Hw)
        Dim Limits = Arm.aaRd_PPParameter.aaRd_PPArmAlarm
        Limits.PickUpFailMaxCount = 1 : Limits.PlaceFailMaxCount = 1
        ' Limits set high so that E772 cannot trip, and a vision window in which every check may
        ' fail so that E773 cannot trip, until those codes are tested.
        Limits.DifferentCupContinueVisionFailMaxCount = 99999 : Limits.TotalVisionFailCount = Limits.TotalVisionCount
        StartLoops(Arm)
        Dim Trip = Sub(Code As String)
                        ' The message string is cleared first so StartsWith sees only the new
                        ' code.
                        Arm.aaa_ClearMessageString()
                        Tripped(Arm, AddressOf Arm.aaa_CheckPickPlaceReady, Code)
                    End Sub

        ' A head that placed a die is checked next time; showing no die then is a failed pick.
        Place(Arm, Hw, e_PPArmHeadNum.Head1, True, False)
        ' Head 1 placed its die in the call before, so it is checked now; reading no die counts as
        ' a failed pick, and a count of 1 meets the limit of 1.
        Place(Arm, Hw, e_PPArmHeadNum.Head1, False, False)
        Trip("[E768] PP1 pick fail count = 1")
        Place(Arm, Hw, e_PPArmHeadNum.Head2, False, True)
        Place(Arm, Hw, e_PPArmHeadNum.Head2, False, False)
        Trip("[E769] PP2 pick fail count = 1")

        ' Raising the pick limit to 99 stops E768 and E769, while a both-cups limit of 0 lets one
        ' more loss trip E772.
        Limits.PickUpFailMaxCount = 99 : Limits.DifferentCupContinueVisionFailMaxCount = 0
        Place(Arm, Hw, e_PPArmHeadNum.Head1, True, False)
        Place(Arm, Hw, e_PPArmHeadNum.Head1, False, False)
        Trip("[E772] Both cups pick loss count = 1")

        ' A window of one check that must all succeed, with failed picks in the history.
        Limits.DifferentCupContinueVisionFailMaxCount = 99999 : Limits.TotalVisionCount = 1 : Limits.TotalVisionFailCount = 0
        Trip("[E773]")
        Limits.TotalVisionFailCount = Limits.TotalVisionCount

        ' The picking head still holds a die: its last place failed.
        Place(Arm, Hw, e_PPArmHeadNum.Head2, True, True)
        Assert.False(Arm.aaRd_PP_CanPickDie_Status)
        Assert.Equal(e_PPArmHeadNum.Head1, Arm.aaRd_PP_CanPickDieFailHead)
        Trip("[E760] PP1 place fail count = 1")
        ' The same with the roles swapped: head 2 still holds a die while head 1 places, so E761
        ' is shown for PP2.
        Place(Arm, Hw, e_PPArmHeadNum.Head1, False, True)
        Trip("[E761] PP2 place fail count = 1")

        ' Passed starts False, so True proves the check set it once no new failure had been
        ' counted.
        Dim Passed As Boolean
        Arm.aaa_CheckPickPlaceReady(Passed)
        Assert.True(Passed)
        Within(5, AddressOf Arm.aaa_WaitPickPlaceLoopEnd)
    End Sub

    <Fact>
    Public Sub WearChecksTripAndResetsRaiseTheArmsEvents()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = Homed(Hw)
        Dim Used = Arm.aaRd_PPParameter.aaRd_MachineUseFrequency, Limits = Arm.aaRd_PPParameter.aaRd_PPArmPar
        ' Events are recorded in the order they are raised; the checks raise none, only the change
        ' calls do.
        Dim Raised As New List(Of String)
        AddHandler Arm.PP1CupChangedEvent, Sub() Raised.Add("PP1Cup")
        AddHandler Arm.PP2CupChangedEvent, Sub() Raised.Add("PP2Cup")
        AddHandler Arm.NeedleChangedEvent, Sub() Raised.Add("Needle")
        Dim CupChange As Check = AddressOf Arm.aaa_CheckCupChange

        ' One use over the change-cup limit trips EP22 for cup 1 and marks cup 1 as not good.
        Used.PP1PickUseTimes = Limits.ChangeCupAlarmTimes + 1
        Tripped(Arm, CupChange, "[EP22]")
        Assert.False(Arm.IsCup1Good)
        ' Changing cup 1 resets its count, so the next trip comes from cup 2 alone.
        Arm.aaa_ChangeCup(e_PPArmHeadNum.Head1)
        Used.PP2PickUseTimes = Limits.ChangeCupAlarmTimes + 1
        Tripped(Arm, CupChange, "[EP23]")
        Arm.aaa_ChangeCup(e_PPArmHeadNum.Head2)
        Assert.Equal({0, 0}, {Used.PP1PickUseTimes, Used.PP2PickUseTimes})
        ' Changing cup 2 also clears the report's PP2 use count.
        Assert.Equal(0, Arm.aaWt_frmMachineReport.PP2UseCount)

        ' Four low flow readings in a row, with the automatic flow update on, ask for a new cup.
        Dim FlowFile As String = Path.Combine(ShareVariable.UserPath.Process.ProcessPath, "ADFlow.Xml")
        ' The minimum cup level is raised from 0 to 100 in the process file, and the file is
        ' reloaded so the flow check can see low readings.
        File.WriteAllText(FlowFile, File.ReadAllText(FlowFile).Replace("<MinCupLevel>0</MinCupLevel>", "<MinCupLevel>100</MinCupLevel>"))
        Arm.aaa_LoadProcessDataFromFile(New List(Of String))
        Arm.aaa_aaa_SetAutoFlow(True)
        For Each Low In {0, 1}
            ' One channel reads 0 and the other 500; four updates with channel 0 low trip EP24,
            ' and four with channel 1 low trip EP25.
            Hw.Port.LightControl.Rs232.ADValue(Low) = 0 : Hw.Port.LightControl.Rs232.ADValue(1 - Low) = 500
            For i As Integer = 1 To 4
                Arm.aaa_UpdatePickPlaceThreshold()
            Next
            Tripped(Arm, CupChange, If(Low = 0, "[EP24]", "[EP25]"))
        Next

        ' One use over the clean-cup limit trips EP27 for head 2, and clearing the clean count
        ' lets the check pass (Clean starts False).
        Used.PP2CleanCupUseTime = Limits.CleanCupPickUpTimes + 1
        Dim CupClean As Check = Sub(ByRef Ok As Boolean) Arm.aaa_CheckCupClean(e_PPArmHeadNum.Head2, Ok)
        Tripped(Arm, CupClean, "[EP27]")
        Arm.aaa_ClearCleanCupCount(e_PPArmHeadNum.Head2)
        Dim Clean As Boolean
        CupClean(Clean)
        Assert.True(Clean)
        ' One use over the needle limit trips EP28, and aaa_ChangeNeedle resets the count to 0.
        Used.NeedleUseTimes = Limits.ChangeNeedleAlarmTimes + 1
        Tripped(Arm, AddressOf Arm.aaa_CheckChangeNeedle, "[EP28]")
        Arm.aaa_ChangeNeedle()
        Assert.Equal(0, Used.NeedleUseTimes)
        ' Exactly three events, one for each change call, in call order.
        Assert.Equal({"PP1Cup", "PP2Cup", "Needle"}, Raised)

        ' Past the air-blow count a cup is blown once: the count starts again.
        Arm.aaa_ClearMessageString()
        ' Over the air-blow count, the first call answers True and shows S640; the count then
        ' starts again, so the second call answers False.
        Used.PP1CupAirUseTimes = Limits.AirCupPickUpTimes + 1
        Assert.True(Arm.aaa_IsAirCup(e_PPArmHeadNum.Head1))
        Assert.StartsWith("[S640]", Arm.aaa_GetErrorMessage)
        Assert.False(Arm.aaa_IsAirCup(e_PPArmHeadNum.Head1))
    End Sub

    <Fact>
    Public Sub DieDataIsHandedOverOnce()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = NewArm(Hw)
        Dim Die As New MapSystem.WaferMapPoint With {.Angle_Deg = 3.5}
        ' Passing True adds 1 to PickUpDieCount, and only head 2 then has die data.
        Arm.aaa_SetPickHeadDieData(e_PPArmHeadNum.Head2, Die, True)
        Assert.Equal(1, Arm.aaRd_PPParameter.aaRd_MachineUseFrequency.PickUpDieCount)
        Assert.True(Arm.aaa_CheckHeadDieExist(e_PPArmHeadNum.Head2))
        Assert.False(Arm.aaa_CheckHeadDieExist(e_PPArmHeadNum.Head1))
        Assert.Equal(3.5, Arm.GetPlaceDieAngleDeg(e_PPArmHeadNum.Head2, 9))
        ' A head without die data gives back the fallback angle passed in, here 9.
        Assert.Equal(9, Arm.GetPlaceDieAngleDeg(e_PPArmHeadNum.Head1, 9))
        ' Data and a die on the flow sensor are both needed.
        Assert.False(Arm.aaa_CheckHeadData_n_FlowDieExist(e_PPArmHeadNum.Head2))
        Hw.Sen.PPZ2FlowSensor.State = e_ActNorMode.Active
        Assert.True(Arm.aaa_CheckHeadData_n_FlowDieExist(e_PPArmHeadNum.Head2))

        Dim Handed As MapSystem.WaferMapPoint = Nothing
        Arm.aaa_GetPlaceHeadDieData(e_PPArmHeadNum.Head2, Handed)
        Assert.Same(Die, Handed)
        ' The die is handed over once: the second call gives Nothing, and the head then has no
        ' data.
        Arm.aaa_GetPlaceHeadDieData(e_PPArmHeadNum.Head2, Handed)
        Assert.Null(Handed)
        Assert.False(Arm.aaa_CheckHeadData_n_FlowDieExist(e_PPArmHeadNum.Head2))

        Arm.aa_PPX_StopDelayTime = 5
        ' Clearing the flow-sensor status and counts also sets the PPX stop delay back to 0.
        Arm.aaa_ClearFlowSensorStatus_n_Count()
        Assert.Equal(0, Arm.aa_PPX_StopDelayTime)
    End Sub

    <Fact>
    Public Sub DirectMovesEndAtTheirPositions()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = NewArm(Hw)
        Dim Pos = Arm.aaRd_PPParameter.aaRd_PPArmPos, Ax = Hw.Axis
        Dim Done As Boolean = True
        ' Before homing, the needle move is refused with E601 and eError, and NeedleZ gets no
        ' move.
        Arm.aaa_NeedleGoDown(Done)
        Assert.False(Done)
        Assert.Equal(Status.eError, Arm.aaRd_Status_System_Ready)
        Assert.StartsWith("[E601]", Arm.aaa_GetErrorMessage)
        Assert.Empty(Ax.NeedleZ.Moves)

        Arm.aaa_Home_Thread()
        Within(5, AddressOf Arm.aaa_WaitHomeFinish)
        Arm.aaa_NeedleGoDown(Done)
        Assert.True(Done)
        Assert.Equal(Pos.NZGobackPos, Ax.NeedleZ.CommandPosition)
        Arm.aaa_NeedleGoUp_n_VacuumOn(Done)
        Assert.Equal(Pos.NZGoUpPos, Ax.NeedleZ.CommandPosition)
        Assert.Equal(e_IOStatusMode.On, Hw.Cyl.PepperPotVacuum.GoStatus)
        Arm.aaa_NeedleGoHomePosition_n_VacuumOffNoGo(Done)
        ' Going home sends NeedleZ to 0 and turns the pepper-pot vacuum off.
        Assert.Equal(0, Ax.NeedleZ.CommandPosition)
        Assert.Equal(e_IOStatusMode.Off, Hw.Cyl.PepperPotVacuum.GoStatus)

        ' Head 2 at its pick position, head 1 at its place height.
        Arm.aaa_PPX_n_PPY_n_PPZ_GoPickPosition_n_WaitStopReady(e_PPArmHeadNum.Head2)
        ' Sending head 2 to pick also sends PPZ1 to head 1's place height.
        Assert.Equal({Pos.PP2Pos.XPickDie, Pos.PP2Pos.PPYPickDiePos, Pos.PP1Pos.ZPlaceDie, Pos.PP2Pos.ZPickDie},
                     {Ax.PPX.CommandPosition, Ax.PPY.CommandPosition, Ax.PPZ1.CommandPosition, Ax.PPZ2.CommandPosition})
        Arm.aaa_PPY_GoPickPosition_n_WaitINPStop(e_PPArmHeadNum.Head1)
        Assert.Equal(Pos.PP1Pos.PPYPickDiePos, Ax.PPY.CommandPosition)
        Arm.aaa_PPZ1GoTouchPosition(Done)
        Assert.Equal(Pos.PP1Pos.PickTouchDiePos_µm, Ax.PPZ1.CommandPosition)
        Arm.aaa_PPArmAir_n_GoPick_n_ZGoClean_n_WaitStop(e_PPArmHeadNum.Head2, True, 300)
        ' Clean height = CleanTouchPos_µm - 300, the offset passed in; e.g. a touch position of
        ' 12000 gives 11700, with head 2's vacuum off.
        Assert.Equal({Pos.PP2Pos.XPickDie, Pos.PP2Pos.CleanTouchPos_µm - 300}, {Ax.PPX.CommandPosition, Ax.PPZ2.CommandPosition})
        Assert.Equal(e_IOStatusMode.Off, Hw.Cyl.PP2Vacuum.GoStatus)
        Assert.Equal(Status.Ready, Arm.aaRd_Status_System_Ready)

        Arm.aaa_Go_Space(e_PPArmHeadNum.Head2)
        Assert.Equal(Arm.aaa_GetPPX_12_SpacePosition, Ax.PPX.CommandPosition)
        Assert.True(Arm.IsPP_AtSpace)
        Pos.NZGobackForPP2Pos = Pos.NZGobackPos - 50
        ' After head 2 has gone to the space position, the needle go-back position comes from
        ' NZGobackForPP2Pos.
        Assert.Equal(Pos.NZGobackForPP2Pos, Arm.aaa_GetNeedleGoBackPosition)

        ' The PPX home-safe sensor off: not safe, and the X servo is switched off.
        Assert.True(Arm.aaa_IsPP_GoHomeSafe)
        Hw.Sen.PPXHomeSafe.State = e_ActNorMode.Normal
        Assert.False(Arm.aaa_IsPP_GoHomeSafe)
        ' A home-safe sensor that reads Normal makes the check fail and switches the PPX servo
        ' off.
        Assert.False(Ax.PPX.IsServoOn)

        ' Needle wear: 50000 uses of 400000 over a 400 µm working range raise h22 by 50.
        Arm.aaWt_CycleRunOption.aaa_GetIsUseAutoNeedleUpSupply = True
        Arm.aaRd_PPParameter.aaRd_MachineUseFrequency.NeedleUseTimes = 50000
        Arm.aaa_SetNewNeedleGoUpOffset()
        Assert.Equal(350, Arm.aaRd_PPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset)
        ' The needle's up position follows the new offset: NZTouchPos_µm + 350.
        Assert.Equal(Pos.NZTouchPos_µm + 350, Pos.NZGoUpPos)
        Pos.PP2Pos.PickTouchDiePos_µm = 13000
        Arm.aaa_Calib_CountAllOFfsetData(e_PPArmHeadNum.Head2)
        ' The computed pick height adds 50 to the touch position: 13000 gives 13050.
        Assert.Equal(13050, Pos.PP2Pos.ZPickDie)
    End Sub

    <Fact>
    Public Sub VibrationSwingsAroundThePickXThenReady()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = Homed(Hw)
        Dim PickX As Double = Arm.aaRd_PPParameter.aaRd_PPArmPos.PP1Pos.XPickDie
        Arm.aaa_PPArmVibrationThread(e_PPArmHeadNum.Head1, 200, 0, 5)
        Within(5, AddressOf Arm.WaitPPArmVibrationFinish)
        ' A swing of 200 about the pick X ends with moves to PickX + 100 and PickX - 100, half the
        ' swing to each side.
        Assert.Equal({PickX + 100, PickX - 100}, Hw.Axis.PPX.Moves.Skip(Hw.Axis.PPX.Moves.Count - 2))
        Assert.Equal(Status.Ready, Arm.aaRd_Status_System_Ready)
    End Sub

    <Fact>
    Public Sub TimeChartsWriteTheWorkTimes()
        Dim Arm = Homed(New HardwareInitialize.Hardware)
        Dim T = Arm.aaRd_PP_WorkTime
        Dim Items = {T.Needle_GoUp_JJ, T.Needle_GoDown_N, T.PPX_Cycle_Run_C, T.PPX_StartGo_to_CCDSpace_H, T.PPX_fromCCDSpace_to_Stop_D,
                     T.PPZ_Place_GoDown_G, T.PlaceZGoUP_PP, T.PPZ_Pick_GoDown_F, T.Needle_GoUp_n_Down_KK}
        For Each Item In Items
            ' -1 is a marker: a WorkTime of 0 or more proves that the time charts wrote the item.
            Item.WorkTime = -1
        Next
        T.PPZ1_DownToTouch = -1 : T.PPZ2_DownToTouch = -1
        ' 10 s rather than 5, because the four time charts run one after another.
        Within(10, Sub()
                       Arm.TimeChart_GetNeedleTime()
                       Arm.TimeChart_GetXTime()
                       Arm.TimeChart_GetZTime()
                       Arm.NewTimeChart_GetZTime()
                   End Sub)
        For Each Item In Items
            Assert.True(Item.WorkTime >= 0 AndAlso Item.EndTime >= Item.StartTime AndAlso Item.StartTime > 0)
        Next
        Assert.True(T.PPZ1_DownToTouch >= 0 AndAlso T.PPZ2_DownToTouch >= 0)
    End Sub

    <Fact>
    Public Sub AddBlueHeightGrowsWithCupUseCappedAndZeroWithoutInterval()
        Dim Arm = NewArm()
        Dim Used = Arm.aaRd_PPParameter.aaRd_MachineUseFrequency, Film = Arm.aaRd_PPParameter.aaRd_PPFilmPar
        Film.AddBlue_CupUsedTimes = 10000 : Film.AddBlue_µm = 15
        Used.PP1PickUseTimes = 25000 : Used.PP2PickUseTimes = 90000
        ' The result is whole intervals of cup use times AddBlue_µm: 25000 / 10000 gives 2 whole
        ' intervals, × 15 = 30.
        Assert.Equal(30, Arm(e_PPArmHeadNum.Head1))
        ' 90000 / 10000 gives 9 intervals, × 15 = 135, capped here at 100.
        Assert.Equal(100, Arm(e_PPArmHeadNum.Head2))
        Film.AddBlue_CupUsedTimes = 0
        ' An interval of 0 gives 0 rather than a division by zero.
        Assert.Equal(0, Arm(e_PPArmHeadNum.Head1))
    End Sub

End Class
