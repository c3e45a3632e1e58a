' Readiness checks for the pick-and-place arm form, plus language setup, unsaved-edit marking and
' a short pick-and-place cycle. IsCylinderReady, IsMotorReady and IsSystemReady show a message for
' each failed condition and return False. On emergency stop, IsMotorReady and IsSystemReady clear
' aaRd_Status_System_Home. After that, IsCylinderReady skips its cylinder-state test, and
' IsSystemReady reports not homed unless the home check is bypassed. PickandPlace1Short calls
' mPPTable steps in a fixed order, then records cycle time and sets aaRd_Status_System_Ready.
Imports IODriver
Imports MotionDriver
Imports mBasicParamClass
Imports TopShareClass
Imports MapSystem
Imports ParameterInterface.PPParameter
Imports ShareVariable

Partial Public Class PPArm
    Inherits System.Windows.Forms.Form


#Region "Property & Variable"

#End Region

#Region "Controls"

#End Region

    ''' <summary>
    ''' Returns False on a cylinder Err or ErrTimeOut, or when the PressureOK sensor reads Open. The
    ''' cylinder message ends with the status name, for example "ErrTimeOut".
    ''' </summary>
    Private Function IsCylinderReady(ByVal Cylinder As Cylinder) As Boolean

        ' The cylinder's own state is only read once the system is homed. Before homing, a
        ' cylinder passes on the pressure check alone.
        If aaRd_Status_System_Home = True Then
            Dim Status As e_ReadyMode = Cylinder.CheckCylinderReady
            Select Case Status
                Case e_ReadyMode.Err, e_ReadyMode.ErrTimeOut
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E636 & Cylinder.CylinderName & My.Resources.Resources.Err_MsgString_CYLE & _
                                      " " & Status.ToString, "IsCylinderError")
                    Return False
                ' Every other ready mode falls through to the pressure check below.
                Case Else : ' OK 不用理他
            End Select
        End If

        ' Pressure is checked whether or not the system is homed. An Open reading fails even when
        ' the cylinder itself reported OK.
        If PParmhardware.PressureOK.CheckSensorActive = e_ActNorMode.Open Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E607, "IsCylinderError")
            Return False
        Else

            Return True
        End If

    End Function

    ''' <summary>
    ''' Checks run in a fixed priority: emergency stop, homing error, pressure, then drive alarm.
    ''' Only the first failure is reported, because each branch returns at once.
    ''' </summary>
    Private Function IsMotorReady(ByVal Motor As Motor) As Boolean

        If PParmhardware.EMSSTOP.CheckSensorNormal = e_ActNorMode.Close Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E606, "IsMotorError")
            ' Clearing the home flag makes a later IsSystemReady without bypass fail with E601.
            ' IsCylinderReady also skips cylinder-state checks until the system is homed again.
            aaRd_Status_System_Home = False
            Return False
        ElseIf Motor.IsGoHomeReady = e_MotorHomeStatus.ReadyError Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E634 & " " & Motor.AxisName & My.Resources.Resources.Err_HomeNoReady, "IsMotorError")
            Return False
        ElseIf PParmhardware.PressureOK.CheckSensorActive = e_ActNorMode.Open Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E607, "IsMotorError")
            Return False
        ElseIf Motor.GetMotorStatus.IsALM Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E635 & " " & Motor.AxisName & My.Resources.Resources.Err_MotorERR, "IsMotorError")
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Unlike IsMotorReady, every check runs and each failure posts its own message, so one call
    ''' can report several problems at once. Passing True for IsPassCheckHomeFlag skips the home
    ''' flag and the four per-axis homing checks. Emergency stop, pressure and alarm checks run in
    ''' both cases.
    ''' </summary>
    Private Function IsSystemReady(ByVal IsPassCheckHomeFlag As Boolean _
                                   ) As Boolean

        ' Starts True and is only ever set False. Adding a check means adding another "IsReady =
        ' False" branch.
        Dim IsReady As Boolean = True

        ' Everything inside this block covers homing only: the global home flag, then X, Y, Z1 and
        ' Z2 in that order.
        If IsPassCheckHomeFlag = False Then 'Hey!!! Please don't remove these two line. Cause of Check Home!
            If aaRd_Status_System_Home = False Then
                ShowMessageString(My.Resources.Resources.Err_MsgString_E601, "IsSystemReady")
                IsReady = False
            End If
            'Began 檢查軸回Home中
            Select Case PParmhardware.PPX.IsGoHomeReady
                ' NoReady and ReadyError both fail the axis. ReadyError also appends the axis's
                ' HomeErrorCode, converted with CInt, after " ErrorCode = ".
                Case e_MotorHomeStatus.NoReady
                    ' Replace swaps the default "PP X" in the resource text for the configured
                    ' axis name from mPPTable, so a renamed axis is shown under its own name.
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E738.Replace("PP X", mPPTable.PPX_Name), "IsSystemReady")
                    IsReady = False
                Case e_MotorHomeStatus.ReadyError
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E738.Replace("PP X", mPPTable.PPX_Name) & _
                                      " ErrorCode = " & CInt(PParmhardware.PPX.HomeErrorCode), "IsSystemReady")
                    IsReady = False
            End Select
            Select Case PParmhardware.PPY.IsGoHomeReady
                Case e_MotorHomeStatus.NoReady
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E739.Replace("PP Y", mPPTable.PPY_Name), "IsSystemReady")
                    IsReady = False
                Case e_MotorHomeStatus.ReadyError
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E739.Replace("PP Y", mPPTable.PPY_Name) & _
                                      " ErrorCode = " & CInt(PParmhardware.PPY.HomeErrorCode), "IsSystemReady")
                    IsReady = False
            End Select
            Select Case PParmhardware.PPZ1.IsGoHomeReady
                Case e_MotorHomeStatus.NoReady
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E740.Replace("PP Z1", mPPTable.PPZ1_Name), "IsSystemReady")
                    IsReady = False
                Case e_MotorHomeStatus.ReadyError
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E740.Replace("PP Z1", mPPTable.PPZ1_Name) & _
                                      " ErrorCode = " & CInt(PParmhardware.PPZ1.HomeErrorCode), "IsSystemReady")
                    IsReady = False
            End Select
            Select Case PParmhardware.PPZ2.IsGoHomeReady
                Case e_MotorHomeStatus.NoReady
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E741.Replace("PP Z2", mPPTable.PPZ2_Name), "IsSystemReady")
                    IsReady = False
                Case e_MotorHomeStatus.ReadyError
                    ShowMessageString(My.Resources.Resources.Err_MsgString_E741.Replace("PP Z2", mPPTable.PPZ2_Name) & _
                                      " ErrorCode = " & CInt(PParmhardware.PPZ2.HomeErrorCode), "IsSystemReady")
                    IsReady = False
            End Select
        End If

        ' Runs even when the homing checks are bypassed.
        If PParmhardware.EMSSTOP.CheckSensorNormal = e_ActNorMode.Close Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E606, "IsSystemReady")
            ' As in IsMotorReady, an emergency stop forces a new homing.
            aaRd_Status_System_Home = False
            IsReady = False
        End If
        If PParmhardware.PressureOK.CheckSensorActive = e_ActNorMode.Open Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E607, "IsSystemReady")
            IsReady = False
        End If

        '檢查馬達有沒有ALarm
        If PParmhardware.PPX.GetMotorStatus.IsALM Then
            ' Each alarm message reuses the same resource as that axis's homing failure, so the
            ' text alone does not tell an alarm from a homing problem.
            ShowMessageString(My.Resources.Resources.Err_MsgString_E738.Replace("PP X", mPPTable.PPX_Name), "IsSystemReady")
            IsReady = False
        End If
        If PParmhardware.PPY.GetMotorStatus.IsALM Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E739.Replace("PP Y", mPPTable.PPY_Name), "IsSystemReady")
            IsReady = False
        End If
        If PParmhardware.PPZ1.GetMotorStatus.IsALM Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E740.Replace("PP Z1", mPPTable.PPZ1_Name), "IsSystemReady")
            IsReady = False
        End If
        If PParmhardware.PPZ2.GetMotorStatus.IsALM Then
            ShowMessageString(My.Resources.Resources.Err_MsgString_E741.Replace("PP Z2", mPPTable.PPZ2_Name), "IsSystemReady")
            IsReady = False
        End If

        ' Status is only ever downgraded here. A fully passing call leaves
        ' aaRd_Status_System_Ready as it was, never setting it to Ready.
        If IsReady = False Then
            aaRd_Status_System_Ready = e_SystemStatus.eError
        End If

        Return IsReady

    End Function

    ''' <summary>
    ''' Replaces a typed period with the null character so the keystroke adds no decimal point. All
    ''' other keys pass unchanged.
    ''' </summary>
    Private Sub KeyCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = "."c Then e.KeyChar = Nothing
    End Sub

    ''' <summary>
    ''' Fills control captions from the resource strings. A few captions are fixed literals that
    ''' stay the same in every language, and the axis buttons and group boxes take their names from
    ''' mPPTable.
    ''' </summary>
    Private Sub LoadLanguage()


        Label8.Text = My.Resources.Resources.Label_Max
        Label9.Text = My.Resources.Resources.Label_Min

        TabPage4.Text = My.Resources.Resources.BasicFun_TabPage_E02


        GroupBox1.Text = My.Resources.Resources.PPSys_Label_E79
        rbWorkHead1.Text = My.Resources.Resources.PP1_RadioButton_E11
        RadioButton1.Text = My.Resources.Resources.PP2_RadioButton_E12
        GroupBox2.Text = My.Resources.Resources.MoveCmd_Label_E57
        btnPP_Home.Text = My.Resources.Resources.PPHome_Button_E50
        btnPP_Pick.Text = My.Resources.Resources.PPick_Button_E51
        btnPP_Place.Text = My.Resources.Resources.PBond_Button_E52
        btnPP_PickPlace.Text = My.Resources.Resources.PnP_Button_E53
        btnPP_GiveupDie.Text = My.Resources.Resources.PEject_Button_E54
        GroupBox7.Text = My.Resources.Resources.Go_Label_E80
        btnPPGoSpace.Text = My.Resources.Resources.PSpace_Button_E55
        btnPPGoTrashCan.Text = My.Resources.Resources.PTrash_Button_E56

        TabPage2.Text = My.Resources.Resources.Debug_TabPage_E08
        GroupBox29.Text = My.Resources.Resources.Vacuum_Label_E81
        btnPPZ1VacuumOn.Text = My.Resources.Resources.PP1VOn_Button_E57
        btnPPZ1VacuumNoGo.Text = My.Resources.Resources.PP1VOff_Button_E58
        btnPPZ1VacuumOff.Text = My.Resources.Resources.PP1Air_Button_E59
        btnPPZ2VacuumOn.Text = My.Resources.Resources.PP2VOn_Button_E60
        btnPPZ2VacuumNoGo.Text = My.Resources.Resources.PP2VOff_Button_E61
        btnPPZ2VacuumOff.Text = My.Resources.Resources.PP2Air_Button_E62
        btnPepperPotVacuumOn.Text = My.Resources.Resources.NVON_Button_E63
        btnPepperPotVacuumNoGo.Text = My.Resources.Resources.NVOff_Button_E64
        btnPepperPotVacuumOff.Text = My.Resources.Resources.NAir_Button_E65
        ' Each "_" in these two resource strings becomes a line break, so the button text wraps
        ' onto two lines.
        btnTrashVacuumOn.Text = My.Resources.Resources.TCANVON_Button_E66.Replace("_", ControlChars.NewLine)
        btnTrashVacuumOff.Text = My.Resources.Resources.TVOFF_Button_E67.Replace("_", ControlChars.NewLine)

        GroupBox31.Text = My.Resources.Resources.Motor_Label_E59
        GroupBox30.Text = My.Resources.Resources.Sensor_Label_E60
        lblPepperPotVacuumOK.Text = My.Resources.Resources.PepperVOK_Label_E82
        lblPPVacuumOK.Text = My.Resources.Resources.PPVOK_Label_E83
        lblPPZ1FlowSensor.Text = My.Resources.Resources.PP1Flow_Label_E84
        lblPPZ2FlowSensor.Text = My.Resources.Resources.PP2Flow_Label_E85

        TabPage3.Text = My.Resources.Resources.Para_TabPage_E03
        GroupBox33.Text = My.Resources.Resources.Position_Label_E63
        lblNZGobackPos.Text = My.Resources.Resources.NZBack_Label_E86
        lblNZGoUpPos.Text = My.Resources.Resources.NZUp_Label_E87
        lblNZTouchPos.Text = My.Resources.Resources.NZTouch_Label_E88

        GroupBox4.Text = My.Resources.Resources.PP1_Label_E90
        GroupBox5.Text = My.Resources.Resources.PP2_Label_E91
        lblXPickDie1.Text = My.Resources.Resources.XPick_Label_E92
        lblXPickDie2.Text = My.Resources.Resources.XPick_Label_E92
        lblXGoSpace1.Text = My.Resources.Resources.XSpace_Label_E93
        lblXGoSpace2.Text = My.Resources.Resources.XSpace_Label_E93
        Label5.Text = My.Resources.Resources.XClean_Label_E94
        Label3.Text = My.Resources.Resources.XClean_Label_E94
        lblXGoTrashCan1.Text = My.Resources.Resources.XEjector_Label_E95
        lblXGoTrashCan2.Text = My.Resources.Resources.XEjector_Label_E95
        lblXStartAcquirePos1.Text = My.Resources.Resources.XStartAcq_Label_E96
        lblXStartAcquirePos2.Text = My.Resources.Resources.XStartAcq_Label_E96
        lblXEndAcquirePos1.Text = My.Resources.Resources.XEndAcq_Label_E97
        lblXEndAcquirePos2.Text = My.Resources.Resources.XEndAcq_Label_E97
        lblPPYPickDiePos1.Text = My.Resources.Resources.PPYPick_Label_E98
        lblPPYPickDiePos2.Text = My.Resources.Resources.PPYPick_Label_E98
        lblPickTouchDiePos1.Text = My.Resources.Resources.PickTouch_Label_E99
        lblPickTouchDiePos2.Text = My.Resources.Resources.PickTouch_Label_E99
        lblPlaceTouchDiePos1.Text = My.Resources.Resources.PlaceTouch_Label_E100
        lblPlaceTouchDiePos2.Text = My.Resources.Resources.PlaceTouch_Label_E100
        Label7.Text = My.Resources.Resources.CleanTouch_Label_E101
        Label6.Text = My.Resources.Resources.CleanTouch_Label_E101


        ' The "(Process)" suffix is appended after the localized text, not taken from the
        ' resources.
        GroupBox32.Text = My.Resources.Resources.DelaySet_Label_E111 & "(Process)"
        lblPPXdelaytime.Text = My.Resources.Resources.PPX_Label_E112
        labDispenseDie.Text = My.Resources.Resources.Dispense_Label_E113

        GroupBox12.Text = My.Resources.Resources.Alarm_Label_E72
        lbl_maxPickFailC.Text = My.Resources.Resources.PickLoss_Label_E117
        Label14.Text = My.Resources.Resources.Label_ContinuePickLossCount
        lbl_MaxChangeHeadC.Text = My.Resources.Resources.ReplaceTimes_Label_C44
        lbl_MaxCleanHeadC.Text = My.Resources.Resources.WipeTimes_Label_C45
        lbl_MaxCleanNeedleC.Text = My.Resources.Resources.TipChange_Label_C57
        Label4.Text = My.Resources.Resources.AutoBlow_Label_C43

        GroupBox34.Text = My.Resources.Resources.Offset_Label_E102
        Label31.Text = My.Resources.Resources.H3_Label_E103
        Label32.Text = My.Resources.Resources.PickOverdrive_Label_E104
        Label33.Text = My.Resources.Resources.PlaceOverdrive_Label_E105
        Label34.Text = My.Resources.Resources.TUpCompen_Label_E106
        Label35.Text = My.Resources.Resources.TDCompen_Label_E107
        Label36.Text = My.Resources.Resources.TipPre_Label_E108
        Label1.Text = My.Resources.Resources.DieHeight_Label_E109
        Label2.Text = My.Resources.Resources.ZMoveSafe_Label_E110

        GroupBox6.Text = My.Resources.Resources.PPPurge_Label_E118
        Label28.Text = My.Resources.Resources.Purge_Label_E119
        btnSave.Text = My.Resources.Resources.Save_Button_C46
        btnUndo.Text = My.Resources.Resources.Redo_Button_C28

        GroupBox3.Text = My.Resources.Resources.GroupBox_ProductParameter
        lblTotalVisionFailCount.Text = My.Resources.Resources.Label_DifferentCupContinuePickLossYield
        lbl_maxPlaceFailC.Text = My.Resources.Resources.Label_BondFailContinueCount
        GroupBox9.Text = "Needle(Process)"
        lblNeedleUpDelay.Text = My.Resources.Resources.NUPDelay_Label_E114
        lblPepperpotVac.Text = My.Resources.Resources.PotVON_Label_E115
        lblPepperpotVacOff.Text = My.Resources.Resources.PotVacOff_Label_E116

        Label30.Text = My.Resources.Resources.NoGo_Label_E120
        Label29.Text = My.Resources.Resources.Times_Label_E121

        TabPage1.Text = My.Resources.Resources.Extention_TabPage_E10

        GroupBox15.Text = "自動補償藍膜厚(Process)"
        Label18.Text = "吸嘴使用次數(千)"
        Label21.Text = "補償藍膜厚(µm)"

        ' The axis buttons show the configured axis names, not resource text.
        btnPPX.Text = mPPTable.PPX_Name
        btnPPY.Text = mPPTable.PPY_Name
        btnPPZ1.Text = mPPTable.PPZ1_Name
        btnPPZ2.Text = mPPTable.PPZ2_Name

        ' These edit the current captions, so they only change something while the text still
        ' contains the default "PP X", "PP Z1" or "PP Z2". A second call after a rename leaves
        ' them as they are.
        GroupBox17.Text = GroupBox17.Text.Replace("PP X", mPPTable.PPX_Name)
        GroupBox11.Text = GroupBox11.Text.Replace("PP Z1", mPPTable.PPZ1_Name)
        GroupBox14.Text = GroupBox14.Text.Replace("PP Z2", mPPTable.PPZ2_Name)

    End Sub

    ''' <summary>
    ''' Hides the form's control box so the title-bar buttons are gone while edits are pending. It
    ''' also marks the save and undo buttons yellow, both on this form and on UserPPAlignment1.
    ''' Nothing here restores them.
    ''' </summary>
    Private Sub NeedSave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ControlBox = False
        btnSave.BackColor = Color.Yellow
        btnUndo.BackColor = Color.Yellow
        UserPPAlignment1.btnSave.BackColor = Color.Yellow
        UserPPAlignment1.btnUndo.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Delegates straight to mPPTable with no checks of its own.
    ''' </summary>
    Public Sub NewTimeChart_GetZTime()
        mPPTable.NewTimeChart_GetZTime()
    End Sub

    ''' <summary>
    ''' Runs one pick-and-place pass for the given head. The rotate step comes first; the finish and
    ''' needle steps run only if a die was found; placing runs only if there was no error. Cycle
    ''' time and status are then written in every case.
    ''' </summary>
    Private Sub PickandPlace1Short(ByVal NowPickHeadID01 As TopShareClass.e_PPArmHeadNum)

        Dim IsHaveError01 As Boolean = False
        Dim IsFindHaveDie01 As Boolean = False
        ' The start time comes from the shared cycle start, not from now, so CycleTime includes
        ' everything since that mark. For example, a start of 1000 ms and an end of 1850 ms give
        ' 850.
        Dim CycleTimerStart1 As Double = aaWt_AutoRun_WaittingTime.CycleStartTime

        ' IsHaveError01 and IsFindHaveDie01 are read after this call as its results.
        mPPTable.PickandPlace_01_Rotate(NowPickHeadID01, CycleTimerStart1, IsHaveError01, IsFindHaveDie01)

        '硬體部分要接下一顆晶粒
        _aaRd_PP_CanPickDie_Status = True

        ' Both follow-up steps get the local IsHaveDie, which is always True at this point.
        If IsFindHaveDie01 = True Then
            Dim IsHaveDie As Boolean = True
            mPPTable.PickandPlace_02_Finish(NowPickHeadID01, CycleTimerStart1, IsHaveDie, False)
            mPPTable.PickUp_NeedleUp_n_StartNeedleDown(NowPickHeadID01, CycleTimerStart1, IsHaveDie, True)
        End If

        ' Placing is skipped when the rotate step reported an error. The cycle time below is
        ' still written in that case, and the status is set to eError instead of Ready.
        If IsHaveError01 = False Then
            mPPTable.PPArmSingleHeadDiePlace(NowPickHeadID01)
        End If

        ' Subtracts the shared start time from the current real timer value in milliseconds, so
        ' the result is in milliseconds too.
        mPPTable.aaWt_AutoRun_WaittingTime.CycleTime = Timer.GetRealTimerInMs - CycleTimerStart1
        ' The status comes only from the rotate step's error flag. Nothing the finish, needle or
        ' place steps return is used here.
        aaRd_Status_System_Ready = If(IsHaveError01, e_SystemStatus.eError, e_SystemStatus.Ready)

    End Sub


End Class
