' Operator commands and button handlers for a two-head pick-and-place arm form, each passing its
' work to the mPPTable motion object. Command methods first check IsSystemReady, set
' aaRd_Status_System_Ready to Busy while the motion runs, and set it back to Ready once the calls
' return. Button handlers read the head from rbWorkHead1 (checked means PP1, otherwise PP2) and
' wrap each action in ButtonClickStart and ButtonClickEnd, which lock the form and must be called
' as a pair. Wait methods poll async results or flags in short sleeps, so callers block until
' homing, the pick-place loop or message display is done. Save, undo and home handlers keep the
' parameter files, the form fields and the home status flags in step.
Imports ShareVariable
Imports TopShareClass
Imports MapSystem
Imports PPparameter
Imports MotionDriver
Imports MessageBox

Partial Public Class PPArm
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component list
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項

    Sub aaa_PPVacuumOn()
        ' Both head vacuums are turned on together, with PP1 first.
        mPPTable.PP1VacuumOn()
        mPPTable.PP2VacuumOn()
    End Sub


    ''' <summary>將PPX_n_PPY_n_PPZ移到Pick的位置並等待停止</summary>
    ''' <param name="WorkHead">PP目前作用的Head index</param>
    ''' <remarks>Command Code : 624</remarks>
    Sub aaa_PPX_n_PPY_n_PPZ_GoPickPosition_n_WaitStopReady(ByVal WorkHead As TopShareClass.e_PPArmHeadNum)
        ' The message is shown before the ready check, so it appears even when the move is then
        ' skipped.
        ShowMessageString(My.Resources.Cmd_MsgString_S624, "aaa_PPX_n_PPY_GoPickPosition_n_WaitStopReady")
        ' When the system is not ready the call does nothing and gives no result back to the
        ' caller.
        If Me.IsSystemReady(False) = True Then
            aaRd_Status_System_Ready = e_SystemStatus.Busy
            If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.DE100 Then
                mPPTable.SUB_NeedleDown_ZgoHome() 'DE100 拿藥缸時針頭要在上面
            End If
            ' PPX is rotated to the chosen head and allowed to stop before the needle goes down,
            ' so Z never descends while the arm is still moving.
            mPPTable.SUB_PPXRotate_n_WaitStopReady(WorkHead)
            mPPTable.SUB_NeedleDown_ZgoPick(WorkHead)
            ' Ready is restored only after both moves return.
            aaRd_Status_System_Ready = e_SystemStatus.Ready
        End If
    End Sub

    ''' <summary>將PPY移到Pick的位置並等待停止</summary>
    ''' <param name="WorkHead">PP目前作用的Head index</param>
    ''' <remarks>Command Code : 625</remarks>
    Sub aaa_PPY_GoPickPosition_n_WaitINPStop(ByVal WorkHead As TopShareClass.e_PPArmHeadNum)
        ShowMessageString(My.Resources.Cmd_MsgString_S625, "aaa_PPY_GoPickPosition_n_WaitINPStop")
        If Me.IsSystemReady(False) = True Then
            aaRd_Status_System_Ready = e_SystemStatus.Busy
            ' Only PPY moves here; the status stays Busy until it is in position.
            mPPTable.SUB_PPY_GoPick_n_WaitINPStop(WorkHead)
            aaRd_Status_System_Ready = e_SystemStatus.Ready
        End If
    End Sub

    ''' <summary>將PPZ1移到Touch的位置並等待停止</summary>
    ''' <param name="Status">回傳狀態</param>
    Sub aaa_PPZ1GoTouchPosition(ByRef Status As Boolean)
        ' Status reports the outcome to the caller: False when the system is not ready and nothing
        ' moves.
        If Me.IsSystemReady(False) = False Then
            Status = False
            Exit Sub
        End If

        ' Unlike the other command methods, this one does not set the Busy status around the move.
        mPPTable.SUB_PPZ1GoTouch()
        Status = True
    End Sub

    Sub aaa_ReCycleStartTime()
        ' Resets the auto-run cycle timer to the current time in milliseconds, so later
        ' waiting-time checks measure from this point.
        aaWt_AutoRun_WaittingTime.CycleStartTime = Timer.GetRealTimerInMs()
    End Sub

    Public Sub aaa_SaveDataToFile()
        ' The PP parameter file and the auto process parameter file are written one after the
        ' other.
        aaRd_PPParameter.aaa_SaveDataToFile()
        aaWt_AutoPP_Process_Par.SaveDataToFile()
    End Sub

    Delegate Sub SetChangeCupButtonColorDelegate(ByVal Color As System.Drawing.Color)
    Sub aaa_SetChangeCupButtonColor(ByVal Color As System.Drawing.Color)
        ' The color may be set from a worker thread, so the call is marshalled to the button's UI
        ' thread.
        If aaWt_ChangeCup.InvokeRequired = True Then
            Dim fi As New SetChangeCupButtonColorDelegate(AddressOf Me.aaa_SetChangeCupButtonColor)
            ' BeginInvoke is asynchronous: the caller returns before the color is applied, and the
            ' call is re-entered on the UI thread, where it takes the Else branch.
            Me.aaWt_ChangeCup.BeginInvoke(fi, New Object() {Color})
        Else
            aaWt_ChangeCup.BackColor = Color
        End If
    End Sub


    Delegate Sub SetChangeNeedleButtonColorDelegate(ByVal Color As System.Drawing.Color)
    Sub aaa_SetChangeNeedleButtonColor(ByVal Color As System.Drawing.Color)
        ' Same thread marshalling as the change-cup button: off the UI thread the method re-queues
        ' itself with BeginInvoke.
        If aaWt_ChangeNeedle.InvokeRequired = True Then
            Dim fi As New SetChangeNeedleButtonColorDelegate(AddressOf Me.aaa_SetChangeNeedleButtonColor)
            Me.aaWt_ChangeNeedle.BeginInvoke(fi, New Object() {Color})
        Else
            Me.aaWt_ChangeNeedle.BackColor = Color
        End If
    End Sub

    ''' <summary>設定夾頭檢查Die是否存在的Threshold</summary>
    ''' <remarks>Command Code : 634 </remarks>
    Sub aaa_SetCheckDieExistThreshold()
        ' Thresholds are set for both heads, PP1 then PP2, whichever head will be used next.
        mfrmADFlow.SetPickPlaceThreshold(TopShareClass.e_PPArmHeadNum.PP1)
        mfrmADFlow.SetPickPlaceThreshold(TopShareClass.e_PPArmHeadNum.PP2)

    End Sub

    ''' <summary>設定C夾頭檢查杯子是否存在的Threshold</summary>
    ''' <remarks>Command Code : 634 </remarks>
    Sub aaa_SetCleanCupThreshold(ByVal WorkHead As TopShareClass.e_PPArmHeadNum)

        mfrmADFlow.SetCleanCupThreshold(WorkHead)
    End Sub

    Sub aaa_SetNewNeedleGoUpOffset()
        mPPTable.aaa_SetNewNeedleGoUpOffset()
    End Sub

    Sub aaa_SetPickHeadDieData(ByVal WorkHead As TopShareClass.e_PPArmHeadNum, ByVal WaferWorkDieData As WaferMapPoint, ByVal IsAddPickUpDieCount As Boolean)
        ' Any head value other than PP1 is stored in the PP2 slot.
        If WorkHead = TopShareClass.e_PPArmHeadNum.PP1 Then
            ' The stored die data is later read by GetPlaceDieAngleDeg to get the place angle for
            ' this head.
            mPPTable.PP1_Head_DieTestData = WaferWorkDieData
        Else
            mPPTable.PP2_Head_DieTestData = WaferWorkDieData
        End If
        ' The machine pick-up counter grows only when the caller asks for it, so a repeated record
        ' for the same die need not count twice.
        If IsAddPickUpDieCount = True Then
            aaRd_PPParameter.aaRd_MachineUseFrequency.AddPickUpDieCount()
        End If
    End Sub

    ''' <summary>
    ''' WithEvents lets this form handle events raised by the AD flow form.
    ''' </summary>
    Private WithEvents mfrmADFlow As frmADFlow
    Sub aaa_ShowDialogADFlowForm()

        ' Both head vacuums are turned on before the modal dialog opens, and aaa_PPVacuumNoGo runs
        ' once it closes.
        aaa_PPVacuumOn()
        mfrmADFlow.ShowDialog()
        aaa_PPVacuumNoGo()
    End Sub

    Sub aaa_ShowPPalignment()
        ' SelectedIndex is zero-based, so this shows the fourth tab page.
        Me.TabControl1.SelectedIndex = 3
    End Sub

    Sub aaa_UpdatePickPlaceThreshold()

        ' Thresholds are refreshed only when the AD flow form is in auto use.
        If mfrmADFlow.IsAutoUse = True Then

            ' A head's threshold is updated only when aaa_CheckHeadDieExist reports that the head
            ' holds no die.
            If aaa_CheckHeadDieExist(TopShareClass.e_PPArmHeadNum.PP1) = False Then
                mfrmADFlow.UpdatePickPlaceThreshold(TopShareClass.e_PPArmHeadNum.PP1)
                ' The 30 ms pause runs only after PP1 was updated, before PP2 is checked.
                WaitmS(30)
            End If

            If aaa_CheckHeadDieExist(TopShareClass.e_PPArmHeadNum.PP2) = False Then
                mfrmADFlow.UpdatePickPlaceThreshold(TopShareClass.e_PPArmHeadNum.PP2)

            End If
        End If
    End Sub

    Sub aaa_WaitHomeFinish()
        ShowMessageString(My.Resources.Cmd_MsgString_S637, "aaa_WaitHomeFinish")
        ' With no home started (Nothing) or homing already done, the method returns at once.
        If Not (mHomeAsyncResult Is Nothing) AndAlso mHomeAsyncResult.IsCompleted = False Then
            Do
                ' Joining the current thread can never succeed, so Join(5) times out and acts as a
                ' 5 ms wait between checks.
                Threading.Thread.CurrentThread.Join(5)
            Loop While mHomeAsyncResult.IsCompleted = False
        End If
    End Sub

    Sub aaa_WaitPickPlaceLoopEnd()
        ' The cancel flag is set before waiting, so the running loop sees the request and can
        ' finish.
        Me.mPickPlaceLoopCancel = True

        If Not (mPickPlaceLoopAsyncResult Is Nothing) AndAlso mPickPlaceLoopAsyncResult.IsCompleted = False Then
            Do
                Threading.Thread.CurrentThread.Join(1)
            Loop While mPickPlaceLoopAsyncResult.IsCompleted = False
        End If

        ' After the form-level loop ends, the table's own pick and place loops are waited for in
        ' turn.
        mPPTable.aaa_WaitPickLoopEnd()
        mPPTable.aaa_WaitPlaceLoopEnd()
    End Sub


    Sub aaa_WaitPPArmWorkFinish()
        ' No timeout: this blocks until another thread sets mPickPlaceLoopFinish to True.
        While Me.mPickPlaceLoopFinish = False
            Threading.Thread.CurrentThread.Join(1)
        End While
    End Sub

    Sub aaa_WaitShowMessageStringFinish()
        ' Returns at once when no message display is running, otherwise polls every 1 ms until it
        ' completes.
        If Not (mShowMessageAsyncResult Is Nothing) AndAlso mShowMessageAsyncResult.IsCompleted = False Then
            Do
                Threading.Thread.CurrentThread.Join(1)
            Loop While mShowMessageAsyncResult.IsCompleted = False
        End If
    End Sub

    Private Sub btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Save.Click
        '儲存目前參數資料
        UpdateData()
        ' UpdateData copies the form fields into the data first, so the file gets the values being
        ' shown.
        aaRd_PPParameter.aaa_SaveDataToFile()
    End Sub

    Private Sub btn_Undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Undo.Click
        '載入資料(使其不更動)
        UpdateForm()
    End Sub

    ' Needle上面勾正
    Private Sub btnNeedle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeedle.Click
        Dim aFrmDebugMotion As HardwareInitialize.frmDebugMotion
        ' The debug window opens only when the emergency stop sensor is not in its Normal state;
        ' in the Normal state a warning is shown instead.
        If Me.PParmhardware.EMSSTOP.CheckSensorNormal = IODriver.e_ActNorMode.Normal Then
            Msgbox.ShowDialog("EMO ON", Msgbox.e_Style.OK, Msgbox.e_Graphic.Warning, "")
            Exit Sub
        Else
            aFrmDebugMotion = New HardwareInitialize.frmDebugMotion
            aFrmDebugMotion.aaa_Initialize(Me.PParmhardware.Needle)
            aFrmDebugMotion.ShowDialog()
            ' The debug window is disposed right after its modal session, and the needle speed
            ' file is then copied to the process path.
            aFrmDebugMotion.Dispose()
            PParmhardware.Needle.Parameters.CopyMotorSpeedsFile(ShareVariable.UserPath.Process.ProcessPath)
        End If
    End Sub


    ''' <summary>
    ''' The three pepper pot buttons work as a group: the button for the chosen state turns green
    ''' and the other two go transparent.
    ''' </summary>
    Private Sub btnNeedleDisVac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPepperPotVacuumOff.Click
        Me.btnPepperPotVacuumOn.BackColor = System.Drawing.Color.Transparent
        Me.btnPepperPotVacuumNoGo.BackColor = System.Drawing.Color.Transparent
        Me.btnPepperPotVacuumOff.BackColor = System.Drawing.Color.Green
        mPPTable.PepperPotVacuumOff()
    End Sub

    Private Sub btnNeedleOFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPepperPotVacuumNoGo.Click
        Me.btnPepperPotVacuumOn.BackColor = System.Drawing.Color.Transparent
        Me.btnPepperPotVacuumNoGo.BackColor = System.Drawing.Color.Green
        Me.btnPepperPotVacuumOff.BackColor = System.Drawing.Color.Transparent
        mPPTable.PepperPotVacuumNoGo()
    End Sub

    Private Sub btnNeedleVac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPepperPotVacuumOn.Click
        Me.btnPepperPotVacuumOn.BackColor = System.Drawing.Color.Green
        Me.btnPepperPotVacuumNoGo.BackColor = System.Drawing.Color.Transparent
        Me.btnPepperPotVacuumOff.BackColor = System.Drawing.Color.Transparent
        mPPTable.PepperPotVacuumOn()
    End Sub

    Private Sub btnPP_GiveupDie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP_GiveupDie.Click
        ' Like the other motion buttons, a not-ready system shows the current arm message and no
        ' motion runs.
        If Me.IsSystemReady(False) = False Then
            Msgbox.ShowDialog(Me.aaWt_PPArmMessage.Text, Msgbox.e_Style.OK, Msgbox.e_Graphic.Err, "")
            Exit Sub
        Else
            Dim mHead As TopShareClass.e_PPArmHeadNum
            Dim GiveUpStatus As Boolean = False
            ' The form stays locked from here until ButtonClickEnd, so no other control can start
            ' a second action.
            Me.ButtonClickStart(btnPP_GiveupDie)
            If Me.rbWorkHead1.Checked = True Then
                mHead = TopShareClass.e_PPArmHeadNum.PP1
            Else
                mHead = TopShareClass.e_PPArmHeadNum.PP2
            End If
            ' The give-up status is returned by reference but is not looked at afterwards.
            Me.aaa_GiveUpDie(mHead, GiveUpStatus, "")
            Me.ButtonClickEnd(btnPP_GiveupDie)
        End If
    End Sub

    Private Sub btnPP_Home_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP_Home.Click
        ' The True argument matches the check done inside Home.
        If Me.IsSystemReady(True) = False Then
            Msgbox.ShowDialog(Me.aaWt_PPArmMessage.Text, Msgbox.e_Style.OK, Msgbox.e_Graphic.Err, "")
            Exit Sub
        Else
            Me.ButtonClickStart(btnPP_Home)
            Home()
            ' Home clears aaRd_Status_System_Home at its start, so a failed homing still reads
            ' False here and the error is shown.
            If Me.aaRd_Status_System_Home = False Then
                Msgbox.ShowDialog(Me.aaWt_PPArmMessage.Text, Msgbox.e_Style.OK, Msgbox.e_Graphic.Err, "")
            End If
            Me.ButtonClickEnd(btnPP_Home)
        End If
    End Sub

    Private Sub btnPP_Pick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP_Pick.Click
        If Me.IsSystemReady(False) = False Then
            Msgbox.ShowDialog(Me.aaWt_PPArmMessage.Text, Msgbox.e_Style.OK, Msgbox.e_Graphic.Err, "")
            Exit Sub
        Else
            Dim mHead As TopShareClass.e_PPArmHeadNum

            Me.ButtonClickStart(btnPP_Pick)
            If Me.rbWorkHead1.Checked = True Then
                mHead = TopShareClass.e_PPArmHeadNum.PP1
            Else
                mHead = TopShareClass.e_PPArmHeadNum.PP2
            End If
            ' These two flags are set to True so the single pick runs without waiting for the
            ' wafer and vacuum steps of auto run.
            aaWt_AutoRun_WaittingTime.IsWaferGoSuccess = True
            aaWt_AutoRun_WaittingTime.IsPepperPopVacuumStartOn = True
            mPPTable.PepperPotVacuumOn()
            ' Die-exist thresholds for both heads are set before the pick, which checks the die
            ' with the AD flow form.
            Me.aaa_SetCheckDieExistThreshold()
            mPPTable.PPArmSingleHeadDiePick(mHead, mfrmADFlow)
            Me.ButtonClickEnd(btnPP_Pick)

        End If
    End Sub

    Private Sub btnPP_PickPlace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP_PickPlace.Click
        If Me.IsSystemReady(False) = False Then
            Msgbox.ShowDialog(Me.aaWt_PPArmMessage.Text, Msgbox.e_Style.OK, Msgbox.e_Graphic.Err, "")
            Exit Sub
        Else
            Dim mHead As TopShareClass.e_PPArmHeadNum
            Me.ButtonClickStart(btnPP_PickPlace)
            If Me.rbWorkHead1.Checked = True Then
                mHead = TopShareClass.e_PPArmHeadNum.PP1
            Else
                mHead = TopShareClass.e_PPArmHeadNum.PP2
            End If
            ' The same auto-run flags as for a single pick are forced True before the short
            ' pick-and-place.
            aaWt_AutoRun_WaittingTime.IsWaferGoSuccess = True
            aaWt_AutoRun_WaittingTime.IsPepperPopVacuumStartOn = True
            PickandPlace1Short(mHead)
            Me.ButtonClickEnd(btnPP_PickPlace)
        End If
    End Sub

    Private Sub btnPP_Place_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP_Place.Click
        If Me.IsSystemReady(False) = False Then
            Msgbox.ShowDialog(Me.aaWt_PPArmMessage.Text, Msgbox.e_Style.OK, Msgbox.e_Graphic.Err, "")
            Exit Sub
        Else
            Dim mHead As TopShareClass.e_PPArmHeadNum
            Me.ButtonClickStart(btnPP_Place)
            If Me.rbWorkHead1.Checked = True Then
                mHead = TopShareClass.e_PPArmHeadNum.PP1
            Else
                mHead = TopShareClass.e_PPArmHeadNum.PP2
            End If
            ' Place runs without the flag and vacuum setup that Pick does.
            Me.mPPTable.PPArmSingleHeadDiePlace(mHead)
            Me.ButtonClickEnd(btnPP_Place)
        End If
    End Sub

    Private Sub btnPPGoSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPGoSpace.Click
        If Me.IsSystemReady(False) = False Then
            Msgbox.ShowDialog(Me.aaWt_PPArmMessage.Text, Msgbox.e_Style.OK, Msgbox.e_Graphic.Err, "")
            Exit Sub
        Else
            Dim mHead As TopShareClass.e_PPArmHeadNum
            Me.ButtonClickStart(btnPPGoSpace)
            If Me.rbWorkHead1.Checked = True Then
                mHead = TopShareClass.e_PPArmHeadNum.PP1
            Else
                mHead = TopShareClass.e_PPArmHeadNum.PP2
            End If
            Me.aaa_Go_Space(mHead)
            Me.ButtonClickEnd(btnPPGoSpace)
        End If
    End Sub

    Private Sub btnPPGoTrashCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPGoTrashCan.Click
        If Me.IsSystemReady(False) = False Then
            Msgbox.ShowDialog(Me.aaWt_PPArmMessage.Text, Msgbox.e_Style.OK, Msgbox.e_Graphic.Err, "")
            Exit Sub
        Else
            Dim mHead As TopShareClass.e_PPArmHeadNum
            Dim mPPPos As PPparameter.PPArmPos.PPpos
            Me.ButtonClickStart(btnPPGoTrashCan)
            If Me.rbWorkHead1.Checked = True Then
                mHead = TopShareClass.e_PPArmHeadNum.PP1
            Else
                mHead = TopShareClass.e_PPArmHeadNum.PP2
            End If
            ' Each head has its own stored positions, and the head that was chosen picks which set
            ' is used.
            If mHead = TopShareClass.e_PPArmHeadNum.PP1 Then
                mPPPos = aaRd_PPParameter.aaRd_PPArmPos.PP1Pos
            Else
                mPPPos = aaRd_PPParameter.aaRd_PPArmPos.PP2Pos
            End If
            ' The needle goes home and Z goes up before PPX moves, so nothing is down while the
            ' arm travels.
            mPPTable.SUB_NeedleGoHome_ZgoUp()
            ' Only PPX moves to the trash can X position; the arm waits for PPX to stop before the
            ' form is unlocked.
            mPPTable.TableGo(e_PPMotorID.PPX, mPPPos.XGoTrashCan, 1)
            mPPTable.aaa_WaitTableStop(e_PPMotorID.PPX)
            Me.ButtonClickEnd(btnPPGoTrashCan)
        End If
    End Sub

    Private Sub btnPPX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPX.Click
        Dim aFrmDebugMotion As HardwareInitialize.frmDebugMotion
        If Me.PParmhardware.EMSSTOP.CheckSensorNormal = IODriver.e_ActNorMode.Normal Then
            Msgbox.ShowDialog("EMO ON", Msgbox.e_Style.OK, Msgbox.e_Graphic.Warning, "")
            Exit Sub
        Else
            aFrmDebugMotion = New HardwareInitialize.frmDebugMotion
            aFrmDebugMotion.aaa_Initialize(Me.PParmhardware.PPX)
            aFrmDebugMotion.ShowDialog()
            aFrmDebugMotion.Dispose()
            ' After editing PPX in the debug window, the PP maximum speed is applied again; the
            ' PPY and needle handlers do not do this.
            mPPTable.SetPPMaxSpeed()
            PParmhardware.PPX.Parameters.CopyMotorSpeedsFile(ShareVariable.UserPath.Process.ProcessPath)
        End If

    End Sub

    Private Sub btnPPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPY.Click
        Dim aFrmDebugMotion As HardwareInitialize.frmDebugMotion
        If Me.PParmhardware.EMSSTOP.CheckSensorNormal = IODriver.e_ActNorMode.Normal Then
            Msgbox.ShowDialog("EMO ON", Msgbox.e_Style.OK, Msgbox.e_Graphic.Warning, "")
            Exit Sub
        Else
            aFrmDebugMotion = New HardwareInitialize.frmDebugMotion
            aFrmDebugMotion.aaa_Initialize(Me.PParmhardware.PPY)
            aFrmDebugMotion.ShowDialog()
            aFrmDebugMotion.Dispose()
            ' PPY speeds are copied to the process path without calling SetPPMaxSpeed.
            PParmhardware.PPY.Parameters.CopyMotorSpeedsFile(ShareVariable.UserPath.Process.ProcessPath)
        End If
    End Sub

    Private Sub btnPPZ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPZ1.Click
        Dim aFrmDebugMotion As HardwareInitialize.frmDebugMotion
        If Me.PParmhardware.EMSSTOP.CheckSensorNormal = IODriver.e_ActNorMode.Normal Then
            Msgbox.ShowDialog("EMO ON", Msgbox.e_Style.OK, Msgbox.e_Graphic.Warning, "")
            Exit Sub
        Else
            aFrmDebugMotion = New HardwareInitialize.frmDebugMotion
            aFrmDebugMotion.aaa_Initialize(Me.PParmhardware.PPZ1)
            aFrmDebugMotion.ShowDialog()
            aFrmDebugMotion.Dispose()
            ' Z1 motor changes are followed by SetPPMaxSpeed, as for PPX and Z2.
            mPPTable.SetPPMaxSpeed()
            PParmhardware.PPZ1.Parameters.CopyMotorSpeedsFile(ShareVariable.UserPath.Process.ProcessPath)
        End If
    End Sub

    ''' <summary>
    ''' The PP1 vacuum buttons act as a three-way group: on, no-go or off, and the current one is
    ''' shown green.
    ''' </summary>
    Private Sub btnPPZ1DIsVac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPZ1VacuumOff.Click
        Me.btnPPZ1VacuumOn.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ1VacuumNoGo.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ1VacuumOff.BackColor = System.Drawing.Color.Green
        mPPTable.PP1VacuumOff()
    End Sub

    Private Sub btnPPZ1OFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPZ1VacuumNoGo.Click
        Me.btnPPZ1VacuumOn.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ1VacuumNoGo.BackColor = System.Drawing.Color.Green
        Me.btnPPZ1VacuumOff.BackColor = System.Drawing.Color.Transparent
        mPPTable.PP1VacuumNoGo()
    End Sub

    Private Sub btnPPZ1Vac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPZ1VacuumOn.Click
        Me.btnPPZ1VacuumOn.BackColor = System.Drawing.Color.Green
        Me.btnPPZ1VacuumNoGo.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ1VacuumOff.BackColor = System.Drawing.Color.Transparent
        mPPTable.PP1VacuumOn()
    End Sub

    Private Sub btnPPZ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPZ2.Click
        Dim aFrmDebugMotion As HardwareInitialize.frmDebugMotion
        If Me.PParmhardware.EMSSTOP.CheckSensorNormal = IODriver.e_ActNorMode.Normal Then
            Msgbox.ShowDialog("EMO ON", Msgbox.e_Style.OK, Msgbox.e_Graphic.Warning, "")
            Exit Sub
        Else
            aFrmDebugMotion = New HardwareInitialize.frmDebugMotion
            aFrmDebugMotion.aaa_Initialize(Me.PParmhardware.PPZ2)
            aFrmDebugMotion.ShowDialog()
            aFrmDebugMotion.Dispose()
            ' Z2 motor changes also apply the PP maximum speed again before the speed file is
            ' copied.
            mPPTable.SetPPMaxSpeed()
            PParmhardware.PPZ2.Parameters.CopyMotorSpeedsFile(ShareVariable.UserPath.Process.ProcessPath)
        End If
    End Sub

    ''' <summary>
    ''' The PP2 vacuum buttons use the same three-way green highlight as PP1.
    ''' </summary>
    Private Sub btnPPZ2DisVac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPZ2VacuumOff.Click
        Me.btnPPZ2VacuumOn.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ2VacuumNoGo.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ2VacuumOff.BackColor = System.Drawing.Color.Green
        mPPTable.PP2VacuumOff()
    End Sub

    Private Sub btnPPZ2Off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPZ2VacuumNoGo.Click
        Me.btnPPZ2VacuumOn.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ2VacuumNoGo.BackColor = System.Drawing.Color.Green
        Me.btnPPZ2VacuumOff.BackColor = System.Drawing.Color.Transparent
        mPPTable.PP2VacuumNoGo()
    End Sub

    Private Sub btnPPZ2Vac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPZ2VacuumOn.Click
        Me.btnPPZ2VacuumOn.BackColor = System.Drawing.Color.Green
        Me.btnPPZ2VacuumNoGo.BackColor = System.Drawing.Color.Transparent
        Me.btnPPZ2VacuumOff.BackColor = System.Drawing.Color.Transparent
        mPPTable.PP2VacuumOn()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateData()
        ' Offsets are recalculated for index 0 and index 1 after UpdateData, so they use the newly
        ' entered values.
        mPPTable.Calib_CountAllOffsetData(0)
        mPPTable.Calib_CountAllOffsetData(1)
        ' UpdateForm shows the recalculated offsets before both parameter files are written.
        UpdateForm()
        aaa_SaveDataToFile()
        ' ClickReady clears the save and undo highlights and marks the data as ready.
        ClickReady(sender, e)

    End Sub

    ''' <summary>沖水真空ON</summary>
    Private Sub btnTrashVac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrashVacuumOn.Click
        ' The flush vacuum has two states, and the active one is shown green.
        Me.btnTrashVacuumOn.BackColor = System.Drawing.Color.Green
        Me.btnTrashVacuumOff.BackColor = System.Drawing.Color.Transparent
        mPPTable.TrashVacuumOn()
    End Sub

    ''' <summary>沖水真空OFF</summary>
    Private Sub btnTrashVacOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrashVacuumOff.Click
        Me.btnTrashVacuumOn.BackColor = System.Drawing.Color.Transparent
        Me.btnTrashVacuumOff.BackColor = System.Drawing.Color.Green
        mPPTable.TrashVacuumOff()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Dim aFileList As New List(Of String)
        ' When loading fails a warning is shown, but the form is still refreshed from whatever
        ' data is in memory.
        If aaa_LoadDataFromFile(aFileList) = False Then
            Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S656, Msgbox.e_Style.OK, Msgbox.e_Graphic.Warning, "")
        End If
        UpdateForm()
        ClickReady(sender, e)
    End Sub

    Private Sub ButtonClickEnd(ByVal Button As System.Windows.Forms.Button)
        Button.BackColor = System.Drawing.Color.Transparent
        ' Every control is enabled again and the title bar buttons are put back as they were
        ' before ButtonClickStart.
        ExtendMethod.Methods.SetControlEnabled(Me.Controls)
        Me.ControlBox = mSavedControlBox
    End Sub

    Private Sub ButtonClickStart(ByVal Button As System.Windows.Forms.Button)
        ExtendMethod.Methods.SetControlDisabled(Me.Controls)
        ' The ControlBox state is saved only after the controls are disabled; a second Start
        ' before End would overwrite the saved value.
        mSavedControlBox = Me.ControlBox
        Me.ControlBox = False
        ' Yellow marks the button that is running until ButtonClickEnd sets it back to
        ' transparent.
        Button.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary> 將沒pick到的計數歸0</summary>
    Private Sub ClearPickFailCount()
        mPP1PickFailTimes = 0
        mPP2PickFailTimes = 0
        ' The continuous fail count across different cups is reset together with the per-head
        ' counts.
        mDifferentCupContinuePickFailCount = 0
    End Sub

    ''' <summary>
    ''' This also handles SaveUndoEvent from the alignment control, so save or undo there resets
    ''' this form's buttons as well.
    ''' </summary>
    Private Sub ClickReady(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserPPAlignment1.SaveUndoEvent

        Me.ControlBox = True
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnUndo.BackColor = System.Drawing.Color.Transparent
        UserPPAlignment1.btnSave.BackColor = System.Drawing.Color.Transparent
        UserPPAlignment1.btnUndo.BackColor = System.Drawing.Color.Transparent
        ' Marking the data status as True signals that the parameters were saved or reloaded.
        aaRd_Status_System_Data = True

    End Sub

    ''' <summary>當Pick head取得Die時,可作為其他Head place時的對齊依據(角度,
    ''' 不同的模式,取得不同的Die測試資料,作為對齊依據</summary>
    Function GetPlaceDieAngleDeg(ByVal PlaceHeadNum As TopShareClass.e_PPArmHeadNum, ByVal WaferAvgAngleDeg As Double) As Double
        ' Stored die data from aaa_SetPickHeadDieData wins; for example, PP2 with no stored data
        ' falls through and returns WaferAvgAngleDeg.
        If PlaceHeadNum = TopShareClass.e_PPArmHeadNum.PP1 AndAlso mPPTable.PP1_Head_DieTestData IsNot Nothing Then
            Return mPPTable.PP1_Head_DieTestData.Angle_Deg
        ElseIf PlaceHeadNum = TopShareClass.e_PPArmHeadNum.PP2 AndAlso mPPTable.PP2_Head_DieTestData IsNot Nothing Then
            Return mPPTable.PP2_Head_DieTestData.Angle_Deg
        End If
        Return WaferAvgAngleDeg
    End Function

    Function GetPPNextCleanTimes(ByVal WorkHead As TopShareClass.e_PPArmHeadNum) As Double
        If WorkHead = TopShareClass.e_PPArmHeadNum.PP1 Then
            ' Remaining picks before the clean cup is due: with CleanCupPickUpTimes 500 and 480
            ' used, this gives 20; it goes negative once use passes the limit.
            Return aaRd_PPParameter.aaRd_PPArmPar.CleanCupPickUpTimes - aaRd_PPParameter.aaRd_MachineUseFrequency.PP1CleanCupUseTime
        Else
            Return aaRd_PPParameter.aaRd_PPArmPar.CleanCupPickUpTimes - aaRd_PPParameter.aaRd_MachineUseFrequency.PP2CleanCupUseTime
        End If
    End Function

    Private Sub Home()
        ' Culture is set on the calling thread so that resource messages shown during homing use
        ' the chosen language.
        System.Threading.Thread.CurrentThread.CurrentCulture = aaWt_CultureInfo
        System.Threading.Thread.CurrentThread.CurrentUICulture = aaWt_CultureInfo
        ' The home flag is cleared first, so it reads True only after a successful home.
        aaRd_Status_System_Home = False
        If IsSystemReady(True) = True Then

            Dim IsHomeOK As Boolean = False

            aaRd_Status_System_Ready = e_SystemStatus.Busy
            ShowMessageString(My.Resources.Cmd_MsgString_S638, "Home")
            mPPTable.aaa_Home(IsHomeOK)
            If IsHomeOK = True Then
                ShowMessageString(My.Resources.Cmd_MsgString_S639, "Home")
                ' Or followed by Xor always clears the HomeError bits: if they were set, Or keeps
                ' them and Xor removes them; if not, Or adds them and Xor removes them again,
                ' while all other bits stay as they were.
                _Sts = _Sts Or e_PParmStsErrorCode.HomeError
                _Sts = _Sts Xor e_PParmStsErrorCode.HomeError
                aaRd_Status_System_Home = True
                aaRd_Status_System_Ready = e_SystemStatus.Ready
            Else
                ' On failure HomeError is set, and the status goes to eError instead of Ready.
                _Sts = _Sts Or e_PParmStsErrorCode.HomeError
                aaRd_Status_System_Ready = e_SystemStatus.eError
            End If

        End If

    End Sub

End Class
