' Feeds the pick-and-place arm form's display and keeps its controls in step with the parameter
' objects. A scope tick samples axis feedback, flow values, vacuum states and move values into
' chart series, and two timers refresh sensor label colours and check for hardware errors.
' Changing tabs recolours the vacuum buttons for the current status and attaches or detaches the
' change-tracking handlers. UpdateForm copies parameters into the controls and UpdateData writes
' them back. Showing the form turns vacuum on and starts both timers, and once the modal dialog
' closes the vacuum is set to NoGo.
Imports Cognex.VisionPro.Display.Controls
Imports MessageBox

Imports EltaRixVision.PPVision
Imports TopShareClass
Imports System.Threading
Imports System.Threading.Timer
Imports System.Math
Imports MotionDriver.Motion
Imports IODriver.IODriver
Imports RunReport.RunReportClass
Imports RealTimer.RealTimerClass
Imports FileIO
Imports ExtendMethod.Methods
Imports PPparameter.PPArmPos
Imports PPparameter
Imports HardwareInitialize
Partial Public Class PPArm
    Inherits System.Windows.Forms.Form

#Region "Tick"
    ''' <summary>
    ''' Takes one sample per series on each scope tick, mostly axis feedback positions and flow and
    ''' vacuum values converted with CSng.
    ''' </summary>
    Private Sub Scope_TickRaised() Handles Scope.TickRaised

#Region "NewScope"
        mNeedle_Series.SetValue(CSng(PParmhardware.Needle.FeedbackPosition))
        mPPX_Series.SetValue(CSng(PParmhardware.PPX.FeedbackPosition))
        mPPY_Series.SetValue(CSng(PParmhardware.PPY.FeedbackPosition))
        mPPZ1_Series.SetValue(CSng(PParmhardware.PPZ1.FeedbackPosition))
        mPPZ2_Series.SetValue(CSng(PParmhardware.PPZ2.FeedbackPosition))


        mFlowSensor1_Series.SetValue(CSng(mPP1FlowValue))
        mFlowSensor2_Series.SetValue(CSng(mPP2FlowValue))
        ' The trash-can trace is the product of the trash-can GoStatus and the flow check status,
        ' so it reads zero whenever either factor is zero; for example, status 1 with flow status
        ' 0 plots 0.
        mTrashCan_Series.SetValue(CSng(PParmhardware.DieTrashCan.GoStatus * mPPTable.aaRd_CheckFlowStatus))

        mPPX_Pick_Move_Series.SetValue(CSng(mPPTable.aaRd_PPX_PickMoveValue))
        mPPX_Place_Move_Series.SetValue(CSng(mPPTable.aaRd_PPX_PlaceMoveValue))

        mPP_Flow1_Series.SetValue(PParmhardware.PP1Flow.CheckSensorActive()) '抽件成功Die(移出
        mPP_Flow2_Series.SetValue(PParmhardware.PP2Flow.CheckSensorActive()) '抽件成功Die(移入
        mPP_PP1_Vacuum_Series.SetValue(CSng(PParmhardware.PP1Vacuum.GoStatus))
        mPP_PP2_Vacuum_Series.SetValue(CSng(PParmhardware.PP2Vacuum.GoStatus))

#End Region
    End Sub
#End Region


#Region "Callback evevnt other form"
    ''' <summary>
    ''' The head passed in gets the empty threshold and the other head gets the exist threshold. 1 -
    ''' CInt(head) maps 0 to 1 and 1 to 0, which selects the opposite head only while the enum
    ''' values are 0 and 1.
    ''' </summary>
    Public Sub SetCheckDieEmptyExistThreshold(ByVal PickToPlaceHead As e_PPArmHeadNum)
        mfrmADFlow.SetCheckDieEmptyThreshold(PickToPlaceHead)
        mfrmADFlow.SetCheckDieExistThreshold(CType(1 - CInt(PickToPlaceHead), e_PPArmHeadNum))
    End Sub
#End Region
#Region "OutOfRange Count"
    ''' <summary>
    ''' Keeps the out-of-range list at TotalVisionCount entries under mMaxOutOfRangeLock. When the
    ''' list is too long, one call drops only the oldest entry, so 12 entries against a total of 10
    ''' become 11. When it is short, True entries pad it to full length.
    ''' </summary>
    Private Sub SetPickYieldCount()
        SyncLock mMaxOutOfRangeLock
            If mMaxOutOfRangeC.Count > aaRd_PPParameter.aaRd_PPArmAlarm.TotalVisionCount Then
                mMaxOutOfRangeC.RemoveAt(0)
            Else
                ' The loop runs TotalVisionCount - Count times: with a total of 10 and 7 entries
                ' it runs from 0 to 2 and adds 3. At exactly the total it runs from 0 to -1 and
                ' adds nothing.
                For intloop = 0 To aaRd_PPParameter.aaRd_PPArmAlarm.TotalVisionCount - 1 - mMaxOutOfRangeC.Count
                    mMaxOutOfRangeC.Add(True)
                Next
            End If

        End SyncLock
    End Sub

#End Region
#Region "ShowForm"
    ''' <summary>
    ''' ShowForm runs before the base Show, so vacuum, the timers and the field values are all set
    ''' up before the form appears.
    ''' </summary>
    Public Overloads Sub Show()
        ShowForm()
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Skips ShowForm, so vacuum, the timers and the field refresh are left as they were. Setting
    ''' SelectedIndex runs the tab handler only when the index actually changes.
    ''' </summary>
    Public Overloads Sub Show(ByVal TabIndex As Integer)
        TabControl1.SelectedIndex = TabIndex
        MyBase.Show()
    End Sub


    ''' <summary>
    ''' MyBase.ShowDialog blocks until the dialog closes. After that, the handle is recreated if it
    ''' is gone and the vacuum is switched to NoGo.
    ''' </summary>
    Public Overloads Sub ShowDialog()
        ShowForm()
        MyBase.ShowDialog()
        If Me.IsHandleCreated = False Then Me.CreateHandle()
        aaa_PPVacuumNoGo()

    End Sub
    ''' <summary>
    ''' Centres the form, turns vacuum on, starts both timers, loads the parameter values into the
    ''' controls and shows the alignment control.
    ''' </summary>
    Private Sub ShowForm()
        Me.CenterToScreen()
        aaa_PPVacuumOn() '進入此畫面打開真空
        Timer1.Enabled = True
        Timer2.Enabled = True
        UpdateForm()
        UserPPAlignment1.Show()
    End Sub
#End Region

#Region "Set Message"
    Public Sub ShowMessageString(ByVal MessageName As String, ByVal FunctionName As String)
        ' Calls from other threads are queued to the UI thread with BeginInvoke and return at
        ' once. The message is applied later, and its handle is kept in mShowMessageAsyncResult.
        If aaWt_PPArmMessage.InvokeRequired Then
            Dim d As New ShowMessageStringDelegate(AddressOf ShowMessageString)
            mShowMessageAsyncResult = aaWt_PPArmMessage.BeginInvoke(d, MessageName, FunctionName)
        Else
            ' While the label is red, every message is ignored, and nothing in this method turns
            ' it back to another colour. While it is yellow, only text containing "[E" in any
            ' letter case gets through. Any other message is accepted.
            If Not (aaWt_PPArmMessage.ForeColor = Color.Red OrElse (aaWt_PPArmMessage.ForeColor = Color.Yellow AndAlso MessageName.ToUpper.IndexOf("[E") < 0)) Then
                ' Repeating the message already on display does not log it again or add another
                ' history line.
                If aaWt_PPArmMessage.Text <> MessageName Then
                    ShareVariable.Log.SaveLogDayThread(MessageName, aaWt_SysFatherName, mSystemName, FunctionName)

                    lbMessage.Items.Insert(0, String.Format("{0}  {1}/{2}/{3}   {4}", MessageName, aaWt_SysFatherName, mSystemName, FunctionName, Now.ToString()))
                    ' The newest entry sits at index 0, and the history is capped at 300 lines by
                    ' dropping the oldest line at the end.
                    If lbMessage.Items.Count > 300 Then
                        lbMessage.Items.RemoveAt(lbMessage.Items.Count - 1)
                    End If
                End If
                aaWt_PPArmMessage.Text = MessageName
                ' "[EP" must be tested before "[E" because every "[EP" text also contains "[E"; in
                ' the other order "[EP01]" would turn red instead of yellow.
                If MessageName.ToUpper.IndexOf("[EP") >= 0 Then
                    aaWt_PPArmMessage.ForeColor = Color.Yellow
                ElseIf MessageName.ToUpper.IndexOf("[E") >= 0 Then
                    aaWt_PPArmMessage.ForeColor = Color.Red
                ElseIf aaWt_PPArmMessage.ForeColor <> Color.White Then
                    aaWt_PPArmMessage.ForeColor = Color.White
                End If
            End If
        End If
    End Sub
#End Region

#Region "TabControl"
    ''' <summary>
    ''' Handlers for page 2 and page 3 are always removed first and added back only when that page
    ''' is selected. This stops them stacking up on repeated tab changes and keeps mNeedSaveEvent
    ''' live only on the visible page.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        SetControlChangeEventsRemove(TabControl1.TabPages(2).Controls, mNeedSaveEvent)
        If TabControl1.SelectedIndex = 1 Then
            btnPepperPotVacuumOn.BackColor = Color.Transparent
            btnPepperPotVacuumNoGo.BackColor = Color.Transparent
            btnPepperPotVacuumOff.BackColor = Color.Transparent
            ' Every button is reset to transparent first, then only the one matching the current
            ' status turns green. A status outside the listed cases leaves all of them
            ' transparent.
            Select Case mPPTable.PepperPotVacuumStatus
                Case e_IOStatusMode.VacuumOFF
                    btnPepperPotVacuumOff.BackColor = Color.Green
                Case e_IOStatusMode.VacuumON
                    btnPepperPotVacuumOn.BackColor = Color.Green
                Case e_IOStatusMode.NoGo
                    btnPepperPotVacuumNoGo.BackColor = Color.Green
            End Select
            btnTrashVacuumOn.BackColor = Color.Transparent
            btnTrashVacuumOff.BackColor = Color.Transparent
            ' The trash vacuum has only on and off buttons, so a NoGo status leaves both
            ' transparent.
            Select Case mPPTable.TrashVacuumStatus
                Case e_IOStatusMode.VacuumOFF
                    btnTrashVacuumOff.BackColor = Color.Green
                Case e_IOStatusMode.VacuumON
                    btnTrashVacuumOn.BackColor = Color.Green
            End Select
            btnPPZ1VacuumOn.BackColor = Color.Transparent
            btnPPZ1VacuumNoGo.BackColor = Color.Transparent
            btnPPZ1VacuumOff.BackColor = Color.Transparent
            Select Case mPPTable.PPZ1VacuumStatus
                Case e_IOStatusMode.VacuumOFF
                    btnPPZ1VacuumOff.BackColor = Color.Green
                Case e_IOStatusMode.VacuumON
                    btnPPZ1VacuumOn.BackColor = Color.Green
                Case e_IOStatusMode.NoGo
                    btnPPZ1VacuumNoGo.BackColor = Color.Green
            End Select
            btnPPZ2VacuumOn.BackColor = Color.Transparent
            btnPPZ2VacuumNoGo.BackColor = Color.Transparent
            btnPPZ2VacuumOff.BackColor = Color.Transparent
            Select Case mPPTable.PPZ2VacuumStatus
                Case e_IOStatusMode.VacuumOFF
                    btnPPZ2VacuumOff.BackColor = Color.Green
                Case e_IOStatusMode.VacuumON
                    btnPPZ2VacuumOn.BackColor = Color.Green
                Case e_IOStatusMode.NoGo
                    btnPPZ2VacuumNoGo.BackColor = Color.Green
            End Select
        End If
        If TabControl1.SelectedIndex = 2 Then
            ' UpdateForm runs before the handlers are added, so loading values into page 2 does
            ' not trigger mNeedSaveEvent.
            UpdateForm()
            SetControlChangeEventsAdd(TabControl1.TabPages(2).Controls, mNeedSaveEvent)
        End If
        SetControlChangeEventsRemove(TabControl1.TabPages(3).Controls, mNeedSaveEvent)
        If TabControl1.SelectedIndex = 3 Then
            SetControlChangeEventsAdd(TabControl1.TabPages(3).Controls, mNeedSaveEvent)
            ' The two radio buttons are detached after the page handlers are added, so forcing
            ' rdbWafer on when neither is checked does not mark the page as needing a save.
            RemoveHandler UserPPAlignment1.rdbWafer.CheckedChanged, mNeedSaveEvent
            RemoveHandler UserPPAlignment1.rdbBin.CheckedChanged, mNeedSaveEvent
            If UserPPAlignment1.rdbWafer.Checked = False AndAlso UserPPAlignment1.rdbBin.Checked = False Then
                UserPPAlignment1.rdbWafer.Checked = True
            End If
            UserPPAlignment1.Show()
        End If
        ' The alignment control stays open on tabs 3 and 4 and is closed on every other tab.
        If TabControl1.SelectedIndex <> 3 AndAlso Not TabControl1.SelectedIndex = 4 Then
            UserPPAlignment1.Close()
        End If
    End Sub
#End Region



#Region "Put Time Chart Function"
    ''' <summary>
    ''' Passes Nothing for the ByRef scope dictionary and leaves the work to mPPTable.
    ''' </summary>
    Public Sub TimeChart_GetNeedleTime()
        TimeChart_GetNeedleTime(Nothing)
    End Sub

    Public Sub TimeChart_GetNeedleTime(ByRef NeedleUpScope As Dictionary(Of Double, Double))
        mPPTable.TimeChart_GetNeedleTime(NeedleUpScope)
    End Sub

    Public Sub TimeChart_GetXTime()
        mPPTable.TimeChart_GetXTime()
    End Sub


    Public Sub TimeChart_GetZTime()
        TimeChart_GetZTime(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Forwards both ByRef dictionaries to mPPTable, so anything it assigns to them reaches the
    ''' caller.
    ''' </summary>
    Public Sub TimeChart_GetZTime(ByRef PPZ1_UpScope As Dictionary(Of Double, Double), ByRef PPZ2_UpScope As Dictionary(Of Double, Double))
        mPPTable.TimeChart_GetZTime(PPZ1_UpScope, PPZ2_UpScope)
    End Sub
#End Region
#Region "Timer"


    ''' <summary>
    ''' The alignment status refreshes on every tick, but the sensor labels update only while tab 1
    ''' is shown; red means the check returned True.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        UserPPAlignment1.RefreshStatus()

        If TabControl1.SelectedIndex = 1 Then
            If mPPTable.IsPPZFlowSensorActive(e_PPArmHeadNum.PP_1, False) Then '殘檢
                lblPPZ1FlowSensor.ForeColor = Color.Red
            Else
                lblPPZ1FlowSensor.ForeColor = Color.White
            End If

            If mPPTable.IsPPZFlowSensorActive(e_PPArmHeadNum.PP_2, False) Then '抽檢
                lblPPZ2FlowSensor.ForeColor = Color.Red
            Else
                lblPPZ2FlowSensor.ForeColor = Color.White
            End If

            If mPPTable.IsNeedleFlowActive Then
                lblPepperPotVacuumOK.ForeColor = Color.Red
            Else
                lblPepperPotVacuumOK.ForeColor = Color.White
            End If
            If mPPTable.IsSystemVacActive Then
                lblPPVacuumOK.ForeColor = Color.Red
            Else
                lblPPVacuumOK.ForeColor = Color.White
            End If
            If mPPTable.IsPPX_HomeSafe Then
                lblPPXHomeSafeSensor.ForeColor = Color.Red
            Else
                lblPPXHomeSafeSensor.ForeColor = Color.White
            End If
        End If

    End Sub

    ''' <summary>
    ''' Timer2 only runs the hardware error check, and ShowForm starts it together with Timer1.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        aaa_IsHardwareError()
    End Sub

#End Region


#Region "Update Data"

    ''' <summary>
    ''' Does the reverse of UpdateForm. Val reads only the leading number and yields 0 for
    ''' non-numeric text, so "12abc" is stored as 12 and "abc" as 0, with no error shown.
    ''' </summary>
    Private Sub UpdateData()
        With aaRd_PPParameter
            .aaRd_PPArmTimer.TrashCanVacOnmS = Val(txtTrash_AirOn.Text)
            .aaRd_PPArmTimer.TrashCanVacOFFmS = Val(txtTrash_AirOFF.Text)
            .aaRd_PPArmAlarm.TrashCanOnOff_C = CInt(nudTrash_AirC.Value)
        End With

        With aaRd_PPParameter.aaRd_PPArmOffset
            .h3_Gap_PickZnNeedleWhenNGopUp = Val(txt_H3Data.Text)
            ' Abs stores the pick offset as a positive number whatever the sign typed, so "-5"
            ' becomes 5.
            .h11_PickDieOffset = Abs(Val(txt_H11Data.Text))
            .PlaceHeadOffset = Val(txt_PlaceOffsetData.Text)
            .h22_NeedleGoUpOffset = Val(txt_H22Data.Text)
            .h21_NeedleGoBackOffset = Val(txt_H21Data.Text)
            .NeedleFirstGoDis = Val(txt_NeedleFirstGoDis.Text)
            .SafeHeight = Val(txt_SafeHeight.Text)
        End With
        aaWt_CustomProductParameter.DieHeight = Val(txt_DieHeight.Text)
        ' CInt rounds to the nearest integer, with halves going to the even neighbour, so "2.5"
        ' becomes 2 and "3.5" becomes 4.
        aaWt_AutoPP_Process_Par.SettingTime_PP_X_E = CInt(Val(txtPPXdelaytime.Text))
        aaWt_AutoPP_Process_Par.SettingTime_NeedleUpDelayTime = CInt(Val(txtNeedleUpDelay.Text))
        aaWt_AutoPP_Process_Par.SettingTime_PepperVacuumOn = CInt(Val(txtPepperpotVac.Text))
        aaWt_AutoPP_Process_Par.SettingTime_PepperVacuumOff = CInt(Val(txtPepperpotVacOff.Text))

        aaRd_PPParameter.aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight = Val(txtNeedleMax.Text)
        aaRd_PPParameter.aaRd_DieSizeNeedleHeight.MinWorkNeedleHeight = Val(txtNeedleMin.Text)


        aaRd_PPParameter.aaRd_PPArmAlarm.PickUpFailMaxCount = CInt(nudSameCupContinueVisionFailCount.Value)
        aaRd_PPParameter.aaRd_PPArmAlarm.DifferentCupContinueVisionFailMaxCount = CInt(nudDifferentCupContinueVisionFailCount.Value)
        aaRd_PPParameter.aaRd_PPArmAlarm.TotalVisionFailCount = CInt(nudTotalVisionFailCount.Value)
        aaRd_PPParameter.aaRd_PPArmAlarm.PlaceFailMaxCount = CInt(nudmaxPlaceFailC.Value)

        ' These counts are entered in thousands and stored as raw counts, so "3" is saved as 3000;
        ' UpdateForm divides by 1000 to show them again.
        aaRd_PPParameter.aaRd_PPArmPar.CleanCupPickUpTimes = Val(txt_MaxCleanHeadC.Text) * 1000
        aaRd_PPParameter.aaRd_PPArmPar.ChangeNeedleAlarmTimes = Val(txt_MaxCleanNeedleC.Text) * 1000
        aaRd_PPParameter.aaRd_PPArmPar.ChangeCupAlarmTimes = Val(txt_MaxChangeHeadC.Text) * 1000
        ' Unlike the three lines above, CInt rounds before the multiply, so "2.5" is saved as 2000
        ' instead of 2500.
        aaRd_PPParameter.aaRd_PPArmPar.AirCupPickUpTimes = CInt(Val(txtAirCup.Text)) * 1000

        ' Rounds before multiplying, the same way as the air cup count.
        aaRd_PPParameter.aaRd_PPFilmPar.AddBlue_CupUsedTimes = CInt(Val(txt_AddBlue_UsedCupTimes.Text)) * 1000
        aaRd_PPParameter.aaRd_PPFilmPar.AddBlue_µm = Val(txt_AddBlue_µm.Text)
        With aaRd_PPParameter.aaRd_PPArmPos.PP1Pos
            .XPickDie = Val(txtXPickDie1.Text)
            .XGoSpace = Val(txtXGoSpace1.Text)
            .XGoTrashCan = Val(txtXGoTrashCan1.Text)
            .XStartAcquirePos = Val(txtXStartAcquirePos1.Text)
            .XEndAcquirePos = Val(txtXEndAcquirePos1.Text)
            .PPYPickDiePos = Val(txtPPYPickDiePos1.Text)
            .PickTouchDiePos_µm = Val(txtPickTouchDiePos1.Text)
            .PlaceTouchDiePos_µm = Val(txtPlaceTouchDiePos1.Text)
            .CleanTouchPos_µm = Val(txtCleanTouchDiePos1.Text)
        End With

        With aaRd_PPParameter.aaRd_PPArmPos.PP2Pos
            .XPickDie = Val(txtXPickDie2.Text)
            .XGoSpace = Val(txtXGoSpace2.Text)
            .XGoTrashCan = Val(txtXGoTrashCan2.Text)
            .XStartAcquirePos = Val(txtXStartAcquirePos2.Text)
            .XEndAcquirePos = Val(txtXEndAcquirePos2.Text)
            .PPYPickDiePos = Val(txtPPYPickDiePos2.Text)
            .PickTouchDiePos_µm = Val(txtPickTouchDiePos2.Text)
            .PlaceTouchDiePos_µm = Val(txtPlaceTouchDiePos2.Text)
            .CleanTouchPos_µm = Val(txtCleanTouchDiePos2.Text)
        End With

        With aaRd_PPParameter.aaRd_PPArmPos
            .NZGobackPos = Val(txtNZGobackPos.Text)
            .NZGoUpPos = Val(txtNZGoUpPos.Text)
            .NZTouchPos_µm = Val(txtNZTouchPos.Text)
        End With
        ' Checking the vacuum option stores IsMeasureVacuumOff as False; any other state of the
        ' option stores True.
        If rbMeasureVacuum.Checked = True Then
            aaRd_PPParameter.aaRd_PPArmPar.IsMeasureVacuumOff = False
        Else
            aaRd_PPParameter.aaRd_PPArmPar.IsMeasureVacuumOff = True
        End If
    End Sub
#End Region

#Region "Update Form"
    ''' <summary>
    ''' Copies the stored parameters into the page controls, the reverse of UpdateData.
    ''' </summary>
    Private Sub UpdateForm()
        Try
#Region "parameter"
            With aaRd_PPParameter
                txtTrash_AirOn.Text = .aaRd_PPArmTimer.TrashCanVacOnmS.ToString
                txtTrash_AirOFF.Text = .aaRd_PPArmTimer.TrashCanVacOFFmS.ToString
                ' Setting a NumericUpDown Value outside its Minimum and Maximum throws, and the
                ' catch below then skips every assignment after it.
                nudTrash_AirC.Value = .aaRd_PPArmAlarm.TrashCanOnOff_C
            End With
            With aaRd_PPParameter.aaRd_PPArmOffset
                txt_H3Data.Text = .h3_Gap_PickZnNeedleWhenNGopUp.ToString
                txt_H11Data.Text = .h11_PickDieOffset.ToString
                txt_PlaceOffsetData.Text = .PlaceHeadOffset.ToString
                txt_H22Data.Text = .h22_NeedleGoUpOffset.ToString
                txt_H21Data.Text = .h21_NeedleGoBackOffset.ToString
                txt_NeedleFirstGoDis.Text = .NeedleFirstGoDis.ToString
                txt_DieHeight.Text = aaWt_CustomProductParameter.DieHeight.ToString
                txt_SafeHeight.Text = .SafeHeight.ToString
            End With
            txtPPXdelaytime.Text = aaWt_AutoPP_Process_Par.SettingTime_PP_X_E.ToString
            txtNeedleUpDelay.Text = aaWt_AutoPP_Process_Par.SettingTime_NeedleUpDelayTime.ToString
            txtPepperpotVac.Text = aaWt_AutoPP_Process_Par.SettingTime_PepperVacuumOn.ToString
            txtPepperpotVacOff.Text = aaWt_AutoPP_Process_Par.SettingTime_PepperVacuumOff.ToString

            txtNeedleMax.Text = aaRd_PPParameter.aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight.ToString
            txtNeedleMin.Text = aaRd_PPParameter.aaRd_DieSizeNeedleHeight.MinWorkNeedleHeight.ToString

            nudSameCupContinueVisionFailCount.Value = aaRd_PPParameter.aaRd_PPArmAlarm.PickUpFailMaxCount
            nudDifferentCupContinueVisionFailCount.Value = aaRd_PPParameter.aaRd_PPArmAlarm.DifferentCupContinueVisionFailMaxCount
            nudTotalVisionFailCount.Value = aaRd_PPParameter.aaRd_PPArmAlarm.TotalVisionFailCount
            nudmaxPlaceFailC.Value = aaRd_PPParameter.aaRd_PPArmAlarm.PlaceFailMaxCount

            ' Stored counts are shown in thousands, so 3000 is displayed as "3" and 2500 as "2.5".
            txt_MaxCleanHeadC.Text = (aaRd_PPParameter.aaRd_PPArmPar.CleanCupPickUpTimes / 1000).ToString
            txt_MaxCleanNeedleC.Text = (aaRd_PPParameter.aaRd_PPArmPar.ChangeNeedleAlarmTimes / 1000).ToString
            txt_MaxChangeHeadC.Text = (aaRd_PPParameter.aaRd_PPArmPar.ChangeCupAlarmTimes / 1000).ToString
            txtAirCup.Text = (aaRd_PPParameter.aaRd_PPArmPar.AirCupPickUpTimes / 1000).ToString

#Region "UI Position Parameter"
            txt_AddBlue_UsedCupTimes.Text = (aaRd_PPParameter.aaRd_PPFilmPar.AddBlue_CupUsedTimes / 1000).ToString
            txt_AddBlue_µm.Text = aaRd_PPParameter.aaRd_PPFilmPar.AddBlue_µm.ToString
            With aaRd_PPParameter.aaRd_PPArmPos.PP1Pos
                txtXPickDie1.Text = .XPickDie.ToString
                txtXGoSpace1.Text = .XGoSpace.ToString
                txtXGoTrashCan1.Text = .XGoTrashCan.ToString
                txtXStartAcquirePos1.Text = .XStartAcquirePos.ToString
                txtXEndAcquirePos1.Text = .XEndAcquirePos.ToString
                txtPPYPickDiePos1.Text = .PPYPickDiePos.ToString
                txtPickTouchDiePos1.Text = .PickTouchDiePos_µm.ToString

                txtPlaceTouchDiePos1.Text = .PlaceTouchDiePos_µm.ToString
                txtCleanTouchDiePos1.Text = .CleanTouchPos_µm.ToString
            End With
            With aaRd_PPParameter.aaRd_PPArmPos.PP2Pos
                txtXPickDie2.Text = .XPickDie.ToString
                txtXGoSpace2.Text = .XGoSpace.ToString
                txtXGoTrashCan2.Text = .XGoTrashCan.ToString
                txtXStartAcquirePos2.Text = .XStartAcquirePos.ToString
                txtXEndAcquirePos2.Text = .XEndAcquirePos.ToString
                txtPPYPickDiePos2.Text = .PPYPickDiePos.ToString
                txtPickTouchDiePos2.Text = .PickTouchDiePos_µm.ToString
                txtPlaceTouchDiePos2.Text = .PlaceTouchDiePos_µm.ToString
                txtCleanTouchDiePos2.Text = .CleanTouchPos_µm.ToString
            End With
            With aaRd_PPParameter.aaRd_PPArmPos
                txtNZGobackPos.Text = .NZGobackPos.ToString
                txtNZGoUpPos.Text = .NZGoUpPos.ToString
                txtNZTouchPos.Text = .NZTouchPos_µm.ToString
            End With
            If aaRd_PPParameter.aaRd_PPArmPar.IsMeasureVacuumOff = False Then
                rbMeasureVacuum.Checked = True
            Else
                rbMeasureAir.Checked = True
            End If
#End Region
#End Region
        Catch ex As Exception
            ' On any exception, a critical dialog shows the message and aaRd_Status_System_Data is
            ' cleared. Controls after the failing assignment keep their old contents.
            Msgbox.ShowDialog(ex.Message, Msgbox.e_Style.Critical, Msgbox.e_Graphic.Critical, "")
            aaRd_Status_System_Data = False
        End Try
    End Sub
#End Region

#Region "Wait"
    ''' <summary>
    ''' A thin wrapper that passes the wait in milliseconds straight to RealDelayIn_ms.
    ''' </summary>
    Private Sub WaitmS(ByVal waittime_Ms As Integer)
        RealDelayIn_ms(waittime_Ms)
    End Sub

    ''' <summary>
    ''' Returns at once when no vibration call is pending or it has already finished. Otherwise it
    ''' polls IsCompleted about every millisecond, because Join(1) on the current thread simply
    ''' waits out the timeout, and it blocks the caller until the call completes.
    ''' </summary>
    Public Sub WaitPPArmVibrationFinish()
        If Not mPPArmVibrationAsyncResult Is Nothing AndAlso mPPArmVibrationAsyncResult.IsCompleted = False Then
            Do
                Thread.CurrentThread.Join(1)
            Loop While mPPArmVibrationAsyncResult.IsCompleted = False
        End If
    End Sub

    ''' <summary>
    ''' A thin wrapper that passes the wait in seconds, which may be fractional, to RealDelayInSec.
    ''' </summary>
    Private Sub WaitS(ByVal waittime_S As Double)
        RealDelayInSec(waittime_S)
    End Sub

#End Region

End Class
