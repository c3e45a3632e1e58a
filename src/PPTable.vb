' Drives a pick-and-place arm with five axes (PPX, PPY, PPZ1, PPZ2 and the needle) and its
' vacuums. It homes the axes, calibrates touch heights for the two heads and the needle, runs
' timed pick and place cycles, and measures motion times for a time chart. Every move goes through
' TableGo, which maps an axis ID to a motor and reports start errors through ShowMessageString.
' Two delegate loops wait on start flags that StartPickPlace and PParmPlaceDie_Thread raise, and
' set finish flags when a cycle ends. Timing with other units runs through flags and timestamps on
' the shared AutoRunWaittingTime object, polled with 1 ms joins.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Threading.Thread
Imports System.Drawing
Imports ShareVariable
Imports MotionDriver
Imports IODriver
Imports PPparameter
Imports RunReport
Imports RealTimer
Imports TopShareClass

'************************************************************************
'********************     Machine Control Table   ***********************
'************************************************************************
''' <summary>
''' PPTable drives the arm's five axes (PPX, PPY, PPZ1, PPZ2 and the needle) and its vacuums. Pick
''' and place each run on a background loop started once by aaa_PickLoopStart and
''' aaa_PlaceLoopStart. Each cycle is then triggered through the start and finish flags.
''' </summary>
Public Class PPTable


  ''' <summary>
  ''' Hardware container for every motor, vacuum output and sensor used here. Only aaa_Initialize
  ''' sets it, so that call must come before any other member is used.
  ''' </summary>
  Private mPParmhardware As PParmHardware
  ''' <summary>
  ''' Parameter form whose aaRd_PPArmPos, aaRd_PPArmOffset and counters are read during motion and
  ''' written by the calibration routines.
  ''' </summary>
  Private mfrmPPParameter As PPparameter.frmPPparameter
  ''' <summary>
  ''' Shared handshake object: this class polls its Is...Ready and Is...Success flags, clears some
  ''' of them to consume a signal, and writes pepper pot and cycle timestamps back into it.
  ''' </summary>
  Public Property aaWt_AutoRun_WaittingTime As TopShareClass.TimeChartParameter.AutoRunWaittingTime
  Public Property aaWt_AutoPP_Process_Par As TopShareClass.TimeChartParameter.P_N_P_SettingTime_Parameter
  Public Property aaWt_CycleRunOption As CycleRunOption.frmCycleRunOption
  Public Property aaWt_CustomProductParameter As ShareVariable.CustomProductParameter
  Public Property aaWt_CustomerParameter As ShareVariable.Parameter
  Public Property aaWt_frmMachineReport As RunReport.frmMachineReport
  Public Property aaWt_frmADFlow As frmADFlow
  ''' <summary>
  ''' Progress markers: PickDownFinish and the rotate routines set aaRd_PPX_PickMoveValue to step
  ''' values (200 up to 1800), and the place routines set aaRd_PPX_PlaceMoveValue, so the last value
  ''' shows which step a cycle reached.
  ''' </summary>
  Public Property aaRd_PPX_PickMoveValue As Integer
  Public Property aaRd_PPX_PlaceMoveValue As Integer
  Public Property IsUseBinIslandVacuum As Boolean
  Public Property IsUsePepperPopVacuum As Boolean
  ''' <summary>
  ''' Extra wait in ms after PPX reports stopped, applied by PickDownFinish and PlaceDownFinish on
  ''' every model except VA and VT_S1; 0 skips the wait.
  ''' </summary>
  Public PPX_StopDelayTime As Double
  Public PPX_Name As String, PPY_Name As String, PPZ1_Name As String, PPZ2_Name As String
  ''' <summary>
  ''' Receives the durations measured by the time-chart routines; aaa_Initialize stores the
  ''' reference the caller passes.
  ''' </summary>
  Private mPP_WorkTime As TopShareClass.TimeChartParameter.PP_System_WorkTime
  ''' <summary>
  ''' Timer for every ms delay and timestamp in this class. aaa_Initialize does not assign it, so it
  ''' must be set before any wait, calibration or cycle runs.
  ''' </summary>
  Public Property Timer As RealTimer.QueryPerformanceTimer

  ''' <summary>
  ''' Stores the references that every other member uses. aaWt_CustomerParameter is read at the end
  ''' of this method, so it must be assigned before the call or the customer test dereferences
  ''' Nothing.
  ''' </summary>
  Public Sub aaa_Initialize(ByVal PParmhardware As PParmHardware, ByVal frmPPParameter As frmPPparameter, ByVal AutoRun_WaittingTime As TopShareClass.TimeChartParameter.AutoRunWaittingTime, _
                            ByVal AutoPP_Process_Par As TopShareClass.TimeChartParameter.P_N_P_SettingTime_Parameter, ByVal PP_WorkTime As TopShareClass.TimeChartParameter.PP_System_WorkTime)
    mPParmhardware = PParmhardware
    mfrmPPParameter = frmPPParameter
    aaWt_AutoRun_WaittingTime = AutoRun_WaittingTime
    aaWt_AutoPP_Process_Par = AutoPP_Process_Par
    mPP_WorkTime = PP_WorkTime

    ' Default axis labels; PPX_Name and PPY_Name are substituted into the homing error texts in
    ' aaa_Home.
    PPX_Name = "PP X"
    PPY_Name = "PP Y"
    PPZ1_Name = "PP Z1"
    PPZ2_Name = "PP Z2"
    ' For one customer value the four labels are replaced with that customer's axis names; only
    ' the string differs, no motion depends on it.
    If aaWt_CustomerParameter.Customer = "Panasonic" Then
      PPX_Name = "PP Rotation"
      PPY_Name = "Needle Unit Y"
      PPZ1_Name = "Needle Cover"
      PPZ2_Name = "Bin Island"
    End If
  End Sub


#Region "MEMBER:Commeon Sub"

#Region "SUB: Vacuum/Air Sub"
  ''' <summary>
  ''' When True, IsPPZFlowSensorActive returns the caller's fallback value instead of reading a
  ''' sensor, and the rotate routines take die presence from the test map data instead of from flow
  ''' sensors.
  ''' </summary>
  Public Property mNoICcanRunF As Boolean
  ''' <summary>
  ''' Read-only views of each vacuum output's GoStatus, the same property PickandPlace_01_Rotate
  ''' compares with Off before switching a head to OnNoGo.
  ''' </summary>
  Public ReadOnly Property PepperPotVacuumStatus As IODriver.e_IOStatusMode
    Get
      Return mPParmhardware.PepperPotVacuum.GoStatus
    End Get
  End Property
  Public ReadOnly Property TrashVacuumStatus As IODriver.e_IOStatusMode
    Get
      Return mPParmhardware.DieTrashCan.GoStatus
    End Get
  End Property
  Public ReadOnly Property PPZ1VacuumStatus As IODriver.e_IOStatusMode
    Get
      Return mPParmhardware.PP1Vacuum.GoStatus
    End Get
  End Property
  Public ReadOnly Property PPZ2VacuumStatus As IODriver.e_IOStatusMode
    Get
      Return mPParmhardware.PP2Vacuum.GoStatus
    End Get
  End Property

#End Region

#End Region


#Region "String Sub Function"
  ''' <summary>
  ''' Touch-search helpers reused by every calibration: Calib_CleanCupHeight, Calib_NeedleHeight and
  ''' Calib_PickHeight configure CalibPickHead, and Calib_PlaceHeight configures CalibPlaceHead. A
  ''' field one call sets and a later call does not overwrite keeps its old value.
  ''' </summary>
  Public Property CalibPickHead As CalibHeight = New CalibHeight
  Public Property CalibPlaceHead As CalibHeight = New CalibHeight
  ''' <summary>
  ''' Set to 100 by the rotate routines just before they read the head flow sensors.
  ''' </summary>
  Public Property aaRd_CheckFlowStatus As Integer

#Region "Show String Sub"
  ''' <summary>
  ''' Subsystem label written into every log line and list entry by ShowMessageString.
  ''' </summary>
  Private SystemName As String = "PPTable"
  Public Property aaWt_SysFatherName As String
  ''' <summary>
  ''' Message history, newest at index 0; ShowMessageString inserts and then trims, so after each
  ''' insert it holds at most 300 entries.
  ''' </summary>
  Public aaWt_ListBox As System.Windows.Forms.ListBox
  Public aaWt_PPArmMessage As System.Windows.Forms.Label

  Private Delegate Sub ShowMessageStringDelegate(ByVal MessageName As String, ByVal FunctionName As String)
  Private Delegate Sub ClearMessageStringDelegate()

  ''' <summary>
  ''' Shows a status message on the arm label, logs it and adds it to the history list. From a
  ''' non-UI thread it re-posts itself with BeginInvoke, which returns at once, so motion loops
  ''' never wait for the UI. On the UI thread a red label acts as a latch: every later message is
  ''' dropped until ClearMessageString sets the colour back to white.
  ''' </summary>
  Private Sub ShowMessageString(ByVal MessageName As String, ByVal FunctionName As String)
    If aaWt_PPArmMessage.InvokeRequired Then
      Dim showStringDelegate As New ShowMessageStringDelegate(AddressOf Me.ShowMessageString)

      aaWt_PPArmMessage.BeginInvoke(showStringDelegate, New Object() {MessageName, FunctionName})
    Else
      ' Red is set only for error messages, so this test keeps the first error on screen and out
      ' of the log until it is cleared.
      If aaWt_PPArmMessage.ForeColor <> Color.Red Then
        ' The same text twice in a row updates nothing but the colour; it is not logged or listed
        ' again.
        If MessageName <> aaWt_PPArmMessage.Text Then
          Log.SaveLogDayThread(MessageName, aaWt_SysFatherName, SystemName, FunctionName)
          aaWt_ListBox.Items.Insert(0, String.Format("{0}  {1}/{2}/{3}   {4}", MessageName, aaWt_SysFatherName, SystemName, FunctionName, Now.ToString))
          ' Removing the oldest entry after each insert keeps the list at 300; at 301 entries one
          ' is removed.
          If aaWt_ListBox.Items.Count > 300 Then
            aaWt_ListBox.Items.RemoveAt(aaWt_ListBox.Items.Count - 1)
          End If
        End If
        aaWt_PPArmMessage.Text = MessageName
        ' The match ignores case because the text is upper-cased first, so "[e12" also turns red.
        ' "[E" is tested before "[R", so a message containing both is red; anything else resets
        ' the colour to white.
        If MessageName.ToUpper.IndexOf("[E") >= 0 Then
          aaWt_PPArmMessage.ForeColor = Color.Red
        ElseIf MessageName.ToUpper.IndexOf("[R") >= 0 Then
          aaWt_PPArmMessage.ForeColor = Color.Yellow
        ElseIf aaWt_PPArmMessage.ForeColor <> Color.White Then
          aaWt_PPArmMessage.ForeColor = Color.White
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Clears the label and resets its colour to white, which releases the red latch in
  ''' ShowMessageString. Unlike ShowMessageString it marshals with Invoke, so the caller waits until
  ''' the UI thread has cleared the label.
  ''' </summary>
  Private Sub ClearMessageString()
    If aaWt_PPArmMessage.InvokeRequired Then
      Dim ClearMessageStringDelegate As New ClearMessageStringDelegate(AddressOf Me.ClearMessageString)
      aaWt_PPArmMessage.Invoke(ClearMessageStringDelegate)

    Else
      If Not aaWt_PPArmMessage Is Nothing Then
        aaWt_PPArmMessage.Text = ""
        aaWt_PPArmMessage.ForeColor = Color.White
      End If
    End If
  End Sub
#End Region

#End Region

#Region "MEMBER:Go Home"
  ''' <summary>
  ''' Homes all axes in a fixed order and returns Status False at the first axis that fails. The
  ''' needle is homed and waited on before any Z axis moves. PPZ1, PPZ2 and PPY then home together.
  ''' On the listed models PPX starts at the same time, but on PA only after both Z axes are home. A
  ''' failure shows its error and skips all later waits.
  ''' </summary>
  Public Sub aaa_Home(ByRef Status As Boolean)

    ' The needle finishes homing before the heads move.
    TableGoHome(e_PPMotorID.NeedleZ)

    '等Command Home Finish
    WaitTableGohome(e_PPMotorID.NeedleZ, Status)
    If Not Status Then
      ShowMessageString(My.Resources.Err_MsgString_E756c, "Home")
      Exit Sub
    End If
    ' These three start together; their completion is checked further down, after the vacuum
    ' outputs are set.
    TableGoHome(e_PPMotorID.PPZ1)
    TableGoHome(e_PPMotorID.PPZ2)
    TableGoHome(e_PPMotorID.PPY)

    ' On these models PPX homes alongside the Z axes; PA starts PPX only after PPZ1 and PPZ2
    ' report home.
    Select Case ShareVariable.UserPath.MachineInfo.MachineModel
      Case e_MachineModel.RA, e_MachineModel.SA, e_MachineModel.ULA, e_MachineModel.Reflow, e_MachineModel.QAS, e_MachineModel.VA, e_MachineModel.VT_S1, e_MachineModel.VT_S2
        TableGoHome(e_PPMotorID.PPX)
    End Select


    ' Trash vacuum off, pepper pot to OnNoGo and both head vacuums on, set while the axes are
    ' still homing.
    TrashVacuumOff()
    PepperPotVacuumNoGo()
    PP1VacuumOn()
    PP2VacuumOn()

    '等Command Home Finish
    WaitTableGohome(e_PPMotorID.PPZ1, Status)
    If Not Status Then
      ShowMessageString(My.Resources.Err_MsgString_E754c, "Home")
      Exit Sub
    End If

    WaitTableGohome(e_PPMotorID.PPZ2, Status)
    If Not Status Then
      ShowMessageString(My.Resources.Err_MsgString_E755c, "Home")
      Exit Sub
    End If

    ' PA rotates only after both heads have finished homing.
    If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.PA Then
      TableGoHome(e_PPMotorID.PPX)
    End If

    ' PPX completion is awaited for every model, whichever branch started its homing.
    WaitTableGohome(e_PPMotorID.PPX, Status)
    If Not Status Then
      ' The resource text names the axis as "PPX"; Replace swaps in the configured label.
      ShowMessageString(My.Resources.Err_MsgString_E757b.Replace("PPX", PPX_Name), "Home")
      Exit Sub
    End If
    ' On these models both heads are raised to their go-up heights after PPX is home and before
    ' PPY is checked.
    Select Case ShareVariable.UserPath.MachineInfo.MachineModel
      Case e_MachineModel.RA, e_MachineModel.SA, e_MachineModel.ULA, e_MachineModel.Reflow, e_MachineModel.QAS, e_MachineModel.VA, e_MachineModel.VT_S1, e_MachineModel.VT_S2
        TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZgoUpPos)
        TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZgoUpPos)
        aaa_WaitTableStop(e_PPMotorID.PPZ1)
        aaa_WaitTableStop(e_PPMotorID.PPZ2)
    End Select

    WaitTableGohome(e_PPMotorID.PPY, Status)
    If Not Status Then
      ShowMessageString(My.Resources.Err_MsgString_E758b.Replace("PPY", PPY_Name), "Home")
      Exit Sub
    End If

  End Sub
#End Region


#Region "MEMBER:Calibration Sub"
#Region "Count Offset Sub"
  ''' <summary>
  ''' Recomputes every derived height for one head. The order matters: the needle step reads
  ''' ZPickDie from the pick step, and the go-up step on PA averages ZPickDie and ZPlaceDie.
  ''' </summary>
  Public Sub Calib_CountAllOffsetData(ByVal CalibHeadId01 As Integer)
    Calib_CountPickOffsetData(CalibHeadId01)
    Calib_CountPlaceOffsetData(CalibHeadId01)
    Calib_CountNeedleOffsetData(CalibHeadId01)
    Calib_CountZGoUpPos(CalibHeadId01)
  End Sub


  ''' <summary>
  ''' Derives ZPickDie by moving h11_PickDieOffset beyond the calibrated pick touch, away from zero,
  ''' whichever sign the axis uses. Touch 5000 with offset 200 gives 5200, and touch -5000 gives
  ''' -5200. HeadId 0 selects PP1 and any other value selects PP2.
  ''' </summary>
  Public Sub Calib_CountPickOffsetData(ByVal HeadId As Integer)

    Dim PPZPos As PPparameter.PPArmPos.PPpos
    If HeadId = 0 Then
      PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If


    With PPZPos
      If .PickTouchDiePos_µm > 0 Then
        .ZPickDie = .PickTouchDiePos_µm + mfrmPPParameter.aaRd_PPArmOffset.h11_PickDieOffset
      Else
        .ZPickDie = .PickTouchDiePos_µm - mfrmPPParameter.aaRd_PPArmOffset.h11_PickDieOffset
      End If
    End With


  End Sub

  ''' <summary>
  ''' Derives ZPlaceDie as the place touch moved back toward zero by the die height and then outward
  ''' by PlaceHeadOffset. Touch 6000, die height 150 and offset 30 give 6000 - 150 + 30 = 5880;
  ''' touch -6000 gives -5880.
  ''' </summary>
  Public Sub Calib_CountPlaceOffsetData(ByVal HeadId As Integer)

    Dim PPZPos As PPparameter.PPArmPos.PPpos
    If HeadId = 0 Then
      PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If


    With PPZPos
      If .PlaceTouchDiePos_µm > 0 Then
        .ZPlaceDie = .PlaceTouchDiePos_µm - aaWt_CustomProductParameter.DieHeight + mfrmPPParameter.aaRd_PPArmOffset.PlaceHeadOffset
      Else
        .ZPlaceDie = .PlaceTouchDiePos_µm + aaWt_CustomProductParameter.DieHeight - mfrmPPParameter.aaRd_PPArmOffset.PlaceHeadOffset
      End If
    End With

  End Sub


  ''' <summary>
  ''' Derives the needle go-back and go-up heights from NZTouchPos_µm, copies them for PP2 with a
  ''' height difference, and sets ZGoUpForNeedle for the chosen head. The needle values are shared
  ''' by both heads, so HeadId only decides which head's ZGoUpForNeedle is updated.
  ''' </summary>
  Public Sub Calib_CountNeedleOffsetData(ByVal HeadId As Integer)
    Dim PPZMoveHeadPos As PPparameter.PPArmPos.PPpos

    Dim PP2_NeedleDiff As Double = 0, h22_NeedleGoUpOffset As Double
    With mfrmPPParameter.aaRd_PPArmPos

      If HeadId = 0 Then
        PPZMoveHeadPos = .PP1Pos
      Else
        PPZMoveHeadPos = .PP2Pos
      End If


      ' PA: go-back is touch - h21 and go-up is touch + h22. Other models: go-back also clears the
      ' die height and SafeHeight, and go-up uses h11. Touch 1000, die 150, SafeHeight 100 and h21
      ' 50 give go-back 1000 - 250 - 50 = 700; h11 200 gives go-up 1200. Models in neither list
      ' keep their old values.
      Select Case ShareVariable.UserPath.MachineInfo.MachineModel
        Case e_MachineModel.PA
          .NZGobackPos = .NZTouchPos_µm - mfrmPPParameter.aaRd_PPArmOffset.h21_NeedleGoBackOffset
          .NZGoUpPos = .NZTouchPos_µm + mfrmPPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset
        Case e_MachineModel.RA, e_MachineModel.SA, e_MachineModel.ULA, e_MachineModel.Reflow, e_MachineModel.QAS, e_MachineModel.VA, e_MachineModel.VT_S1, e_MachineModel.VT_S2
          .NZGobackPos = .NZTouchPos_µm - (aaWt_CustomProductParameter.DieHeight + mfrmPPParameter.aaRd_PPArmOffset.SafeHeight) - mfrmPPParameter.aaRd_PPArmOffset.h21_NeedleGoBackOffset
          .NZGoUpPos = .NZTouchPos_µm + mfrmPPParameter.aaRd_PPArmOffset.h11_PickDieOffset
      End Select

      ' PP2 needle positions are offset by the difference between the two heads' pick touch
      ' heights. PP1 at 5000 and PP2 at 5040 add 40 to each PP2 needle value. PA, and any model
      ' outside both lists, keeps the initial 0.
      Select Case ShareVariable.UserPath.MachineInfo.MachineModel
        Case e_MachineModel.PA
          PP2_NeedleDiff = 0
        Case e_MachineModel.RA, e_MachineModel.SA, e_MachineModel.ULA, e_MachineModel.Reflow, e_MachineModel.QAS, e_MachineModel.VA, e_MachineModel.VT_S1, e_MachineModel.VT_S2
          PP2_NeedleDiff = .PP2Pos.PickTouchDiePos_µm - .PP1Pos.PickTouchDiePos_µm
      End Select

      .NZGobackForPP2Pos = .NZGobackPos + PP2_NeedleDiff
      .NZGoUpForPP2Pos = .NZGoUpPos + PP2_NeedleDiff
      .NZTouchForPP2Pos_µm = .NZTouchPos_µm + PP2_NeedleDiff

      ' ZGoUpForNeedle is ZPickDie backed toward zero by h22. ZPickDie 5200 with h22 300 gives
      ' 4900, and -5200 gives -4900.
      With PPZMoveHeadPos
        h22_NeedleGoUpOffset = mfrmPPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset
        If .ZPickDie > 0 Then
          .ZGoUpForNeedle = .ZPickDie - h22_NeedleGoUpOffset
        Else
          .ZGoUpForNeedle = .ZPickDie + h22_NeedleGoUpOffset
        End If
      End With

    End With


  End Sub

  ''' <summary>
  ''' Sets the go-up heights the heads lift to between moves. PA: the given head's midpoint of pick
  ''' and place, so 5200 and 5880 give 5540. Other models set both heads whatever HeadId is: PP1
  ''' from PP1's pick touch minus (die + SafeHeight), PP2 from PP1's place touch minus (2 x die +
  ''' SafeHeight). For example 6000 - (300 + 100) = 5600.
  ''' </summary>
  Public Sub Calib_CountZGoUpPos(ByVal HeadId As Integer)

    Select Case ShareVariable.UserPath.MachineInfo.MachineModel
      Case e_MachineModel.PA
        If HeadId <> 0 Then
          With mfrmPPParameter.aaRd_PPArmPos.PP2Pos
            .ZgoUpPos = (.ZPickDie + .ZPlaceDie) / 2
          End With
        Else
          With mfrmPPParameter.aaRd_PPArmPos.PP1Pos
            .ZgoUpPos = (.ZPickDie + .ZPlaceDie) / 2
          End With
        End If

      Case e_MachineModel.RA, e_MachineModel.SA, e_MachineModel.ULA, e_MachineModel.Reflow, e_MachineModel.QAS, e_MachineModel.VA, e_MachineModel.VT_S1, e_MachineModel.VT_S2
        With mfrmPPParameter.aaRd_PPArmPos.PP1Pos
          .ZgoUpPos = .PickTouchDiePos_µm - (aaWt_CustomProductParameter.DieHeight + mfrmPPParameter.aaRd_PPArmOffset.SafeHeight)
        End With
        mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZgoUpPos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos.PlaceTouchDiePos_µm - (aaWt_CustomProductParameter.DieHeight * 2 + mfrmPPParameter.aaRd_PPArmOffset.SafeHeight)
    End Select
  End Sub
#End Region

#Region "Pick/Place Head Dist/ Needle Height"

  ''' <summary>
  ''' Measures the clean-cup touch height for one head. The head vacuum runs for 1.2 s, the
  ''' resulting flow reading becomes that head's set value, and the clean-cup threshold is applied
  ''' before the search. PP1 searches with PPZ1 toward its positive maximum, PP2 with PPZ2 toward
  ''' its negative maximum. Only a confirming dialog stores the result. The pick/place threshold is
  ''' restored and the axes lifted on every path.
  ''' </summary>
  Public Sub Calib_CleanCupHeight(ByVal UseHeadId As e_PPArmHeadNum, ByRef RunSucceed As Boolean)

    SUB_NeedleGoHomePosition_n_WaitStop()

    If UseHeadId = e_PPArmHeadNum.PP1Head Then
      PP1VacuumOn()
    Else
      PP2VacuumOn()
    End If
    ' Lets the vacuum flow settle before the baseline reading is taken.
    Timer.RealDelayIn_ms(1200)

    Dim CurrentFlowValue As Integer
    '讀現在氣流
    CurrentFlowValue = aaWt_frmADFlow.ReadNewValue(UseHeadId)
    aaWt_frmADFlow.UpdateReadSetValue(UseHeadId, CurrentFlowValue)

    '設定清表量測高的閥植
    aaWt_frmADFlow.SetCleanCupThreshold(UseHeadId)

    Dim PPZPos As PPparameter.PPArmPos.PPpos, PPZMotor As Motor
    With CalibPickHead
      .aaWt_WorkPPHeadNum = UseHeadId
      .aaWt_frmADFlow = aaWt_frmADFlow
      If UseHeadId = e_PPArmHeadNum.PP1Head Then
        .aaWt_Star_Pos = 0
        .aaWt_End_Pos = mPParmhardware.PPZ1.Parameters.RunScalePosition.MaxPosition
        .MeasureMotor = mPParmhardware.PPZ1

        .TouchSensor = mPParmhardware.PP1Flow
        PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos

        PPZMotor = mPParmhardware.PPZ1
        .ActionVac = mPParmhardware.PP1Vacuum
      Else
        .aaWt_Star_Pos = 0
        ' PPZ2 is searched toward the negative end, matching the sign tests in the offset
        ' calculations.
        .aaWt_End_Pos = -mPParmhardware.PPZ2.Parameters.RunScalePosition.MaxPosition
        .MeasureMotor = mPParmhardware.PPZ2

        .TouchSensor = mPParmhardware.PP2Flow
        PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP2Pos

        PPZMotor = mPParmhardware.PPZ2
        .ActionVac = mPParmhardware.PP2Vacuum
      End If

      ' Needle and both Z axes go home before PPX rotates to this head's pick X.
      SUB_PPXRotateToPickPos_n_NeedleGoHome(UseHeadId)

      ' Search step settings repeated in each calibration here; the needle pass in
      ' Calib_NeedleHeight uses 5 for the big step and runs only once.
      .aaWt_Step_Move_Big = 30
      .aaWt_Step_Delay_Big = 30
      .aaWt_Step_Move_Small = 5
      .aaWt_Step_Delay_Small = 50

      .aaWt_WhenFindGobackDistance = 250
      .Set_NeedHomeFirst = False
      .Set_AfterFindPointStop = True
      .Set_Calib2Times = True


    End With


    ' Searches with the head vacuum on and no measurement form; RunSucceed reports whether a touch
    ' point was found.
    CalibPickHead.CalibVacuumOn(False, RunSucceed)
    If RunSucceed Then
      ' Shows the stored and the measured values; only a dialog result of 2 stores the
      ' measurement, and any other result keeps the old value.
      If MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S695 + PPZPos.CleanTouchPos_µm.ToString + vbCrLf + _
                                      My.Resources.Cmd_MsgString_S691 + CalibPickHead.aaRd_TouchPointPos.ToString + vbCrLf + _
                                      My.Resources.Cmd_MsgString_S692, MessageBox.Msgbox.e_Style.YesNo, MessageBox.Msgbox.e_Graphic.None, "") = 2 Then
        PPZPos.CleanTouchPos_µm = CalibPickHead.aaRd_TouchPointPos
        Calib_CountPickOffsetData(UseHeadId)
      End If
    Else
      MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S696, MessageBox.Msgbox.e_Style.Critical, MessageBox.Msgbox.e_Graphic.Critical)
    End If

    ' The pick/place threshold is restored after success, rejection and failure alike.
    aaWt_frmADFlow.SetPickPlaceThreshold(UseHeadId)
    SUB_NeedleGoHome_ZgoUp()
  End Sub


  ''' <summary>
  ''' Two-stage needle height calibration. First the head is searched down to its touch point and
  ''' backed off by PPMoveHeight. Then the needle searches up from its home with that head's flow
  ''' sensor as the trigger. PA subtracts PPMoveHeight from the needle result. A result above the
  ''' needle's soft maximum after adding working heights only raises a warning. Accepting the dialog
  ''' stores NZTouchPos_µm and recomputes the needle offsets.
  ''' </summary>
  Public Sub Calib_NeedleHeight(ByVal PickHeadId As e_PPArmHeadNum, ByVal PPMoveHeight As Double, ByVal ShowMeasureForm As Boolean, ByRef RunSucceed As Boolean)

    SUB_NeedleGoHomePosition_n_WaitStop()

    PepperPotVacuumOn()

    '設定check die進氣流量的閥值
    aaWt_frmADFlow.SetMessureCupThreshold(PickHeadId)

    Dim PPZPos As PPparameter.PPArmPos.PPpos, PPZMotor As Motor
    With CalibPickHead
      .aaWt_WorkPPHeadNum = PickHeadId
      .aaWt_frmADFlow = aaWt_frmADFlow
      If PickHeadId = e_PPArmHeadNum.PP1Head Then
        .aaWt_Star_Pos = 0
        .aaWt_End_Pos = mPParmhardware.PPZ1.Parameters.RunScalePosition.MaxPosition
        .MeasureMotor = mPParmhardware.PPZ1

        .TouchSensor = mPParmhardware.PP1Flow
        PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos

        PPZMotor = mPParmhardware.PPZ1
        .ActionVac = mPParmhardware.PP1Vacuum
      Else
        .aaWt_Star_Pos = 0
        ' Only PA moves PPZ2 for the PP2 head; other models search with PPZ1 toward its positive
        ' maximum while still reading PP2's flow sensor.
        If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.PA Then
          .aaWt_End_Pos = -mPParmhardware.PPZ2.Parameters.RunScalePosition.MaxPosition
          .MeasureMotor = mPParmhardware.PPZ2
        Else
          .aaWt_End_Pos = mPParmhardware.PPZ1.Parameters.RunScalePosition.MaxPosition
          .MeasureMotor = mPParmhardware.PPZ1
        End If


        .TouchSensor = mPParmhardware.PP2Flow
        PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP2Pos

        ' The back-off after the touch moves the axis that measured it.
        PPZMotor = .MeasureMotor
        .ActionVac = mPParmhardware.PP2Vacuum
      End If

      ' The search helper's PpZMotor is the same axis that measures.
      .PpZMotor = .MeasureMotor

      SUB_PPXRotateToPickPos_n_NeedleGoHome(PickHeadId)

      .aaWt_Step_Move_Big = 30
      .aaWt_Step_Delay_Big = 30
      .aaWt_Step_Move_Small = 5
      .aaWt_Step_Delay_Small = 50

      .aaWt_WhenFindGobackDistance = 250
      .Set_NeedHomeFirst = False
      .Set_AfterFindPointStop = True
      .Set_Calib2Times = True


    End With

    WaitmS(20)
    ' IsMeasureVacuumOff selects a vacuum-off search instead of a vacuum-on one; all four
    ' calibrations use the same switch.
    If mfrmPPParameter.aaRd_PPArmPar.IsMeasureVacuumOff = False Then
      CalibPickHead.CalibVacuumOn(ShowMeasureForm, RunSucceed)
    Else
      CalibPickHead.CalibVacuumOff(ShowMeasureForm, RunSucceed)
    End If
    ' On a failed head search the axes are lifted and the pick/place threshold restored before
    ' returning, and the needle pass is skipped.
    If Not RunSucceed Then
      SUB_NeedleGoHome_ZgoUp()
      '設定check die exist進氣流量的閥值
      aaWt_frmADFlow.SetPickPlaceThreshold(PickHeadId)
      Exit Sub
    End If
    WaitmS(10)

    ' The head vacuum is turned off before the head backs off and before the needle search.
    If PickHeadId = e_PPArmHeadNum.PP1Head Then
      PP1VacuumOff()
    Else
      PP2VacuumOff()
    End If
    WaitmS(20)

    'Needle Go Touch 再升Needle Up Offset
    Dim NeedleDirectTouchPos As Double
    NeedleDirectTouchPos = CalibPickHead.aaRd_TouchPointPos

    ' Backs the head off toward zero by PPMoveHeight from the touch point. Touch 5000 with
    ' PPMoveHeight 300 goes to 4700; touch -5000 goes to -4700.
    If NeedleDirectTouchPos > 0 Then
      PPZMotor.StartGoAbs_n_Wait(NeedleDirectTouchPos - PPMoveHeight)
    Else
      PPZMotor.StartGoAbs_n_Wait(NeedleDirectTouchPos + PPMoveHeight)
    End If

    ' Pepper pot vacuum switches to OnNoGo once the head is in position.
    PepperPotVacuumNoGo()


    'Needle Calib Position need up 500 case need calib the down point again
    Dim RunEndPos As Double
    If mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos + 500 >= mPParmhardware.Needle.Parameters.RunScalePosition.MaxPosition Then
      RunEndPos = mPParmhardware.Needle.Parameters.RunScalePosition.MaxPosition
    Else
      RunEndPos = mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos + 500
    End If
    RunEndPos = mMaxNeedle_MoveDistance

    ' The needle pass starts at the needle's home position and trips on the flow sensor of the
    ' head being calibrated.
    With CalibPickHead
      .aaWt_Star_Pos = mPParmhardware.Needle.Parameters.RunScalePosition.HomePosition
      .aaWt_End_Pos = RunEndPos

      .aaWt_Step_Move_Big = 5
      .aaWt_Step_Delay_Big = 30

      .aaWt_Step_Move_Small = 5
      .aaWt_Step_Delay_Small = 50

      .MeasureMotor = mPParmhardware.Needle

      If PickHeadId = e_PPArmHeadNum.PP1Head Then
        .TouchSensor = mPParmhardware.PP1Flow
      Else
        .TouchSensor = mPParmhardware.PP2Flow
      End If


      .aaWt_WhenFindGobackDistance = 250
      .Set_NeedHomeFirst = False
      .Set_AfterFindPointStop = True
      .Set_Calib2Times = False

    End With


    'check die場面有die vacuum off OK 再測高
    If mfrmPPParameter.aaRd_PPArmPar.IsMeasureVacuumOff = False Then
      CalibPickHead.CalibVacuumOn(ShowMeasureForm, RunSucceed)
    Else
      CalibPickHead.CalibVacuumOff(ShowMeasureForm, RunSucceed)
    End If

    Dim NeedleDownTouchPos As Double
    If RunSucceed Then

      ' On PA the head's back-off is taken out of the needle result. A touch at 1500 with
      ' PPMoveHeight 300 stores 1200; other models store the raw touch.
      If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.PA Then
        NeedleDownTouchPos = CalibPickHead.aaRd_TouchPointPos - PPMoveHeight
      Else
        NeedleDownTouchPos = CalibPickHead.aaRd_TouchPointPos
      End If


      ' Range check against the needle's soft maximum: PA adds MaxWorkNeedleHeight, other models
      ' add blue tape height and h11. Exceeding it only shows a dialog; the confirmation still
      ' follows.
      If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.PA Then
        If NeedleDownTouchPos + mfrmPPParameter.aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight > mPParmhardware.Needle.Parameters.RunScalePosition.MaxPosition Then
          MessageBox.Msgbox.ShowDialog("Touch Position = " & NeedleDownTouchPos & " + " & mfrmPPParameter.aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight & " > Needle Motor Software Max Value", MessageBox.Msgbox.e_Style.Critical, MessageBox.Msgbox.e_Graphic.Critical)
        End If
      Else
        If NeedleDownTouchPos + mfrmPPParameter.aaRd_PPArmOffset.BlueHeight + mfrmPPParameter.aaRd_PPArmOffset.h11_PickDieOffset > mPParmhardware.Needle.Parameters.RunScalePosition.MaxPosition Then
          MessageBox.Msgbox.ShowDialog("Touch Position = " & NeedleDownTouchPos & " + Blue Tape = " & mfrmPPParameter.aaRd_PPArmOffset.BlueHeight & " + Pick Over = " & mfrmPPParameter.aaRd_PPArmOffset.h11_PickDieOffset & " > Needle Motor Software Max Value", MessageBox.Msgbox.e_Style.Critical, MessageBox.Msgbox.e_Graphic.Critical)
        End If
      End If


      ' Only a dialog result of 2 stores the new needle touch and re-derives every needle position
      ' from it.
      If MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S690 + mfrmPPParameter.aaRd_PPArmPos.NZTouchPos_µm.ToString + vbCrLf + _
                                      My.Resources.Cmd_MsgString_S691 + NeedleDownTouchPos.ToString + vbCrLf + _
                                      My.Resources.Cmd_MsgString_S692, MessageBox.Msgbox.e_Style.YesNo, MessageBox.Msgbox.e_Graphic.None, "") = 2 Then

        mfrmPPParameter.aaRd_PPArmPos.NZTouchPos_µm = NeedleDownTouchPos
        Calib_CountNeedleOffsetData(PickHeadId)
      End If
    End If
    ' Runs whether or not the needle search succeeded.
    SUB_NeedleGoHome_ZgoUp()

    '設定check die exist進氣流量的閥值
    aaWt_frmADFlow.SetPickPlaceThreshold(PickHeadId)
  End Sub


  ''' <summary>
  ''' Measures a head's pick touch height. With IsAutoCalib the confirmation and the failure dialog
  ''' are skipped, so a found touch is stored at once. When stored, the pick offset and then the
  ''' go-up heights are recomputed from it. Afterwards pepper pot vacuum goes Off, then OnNoGo, both
  ''' heads lift, and the pick/place threshold is restored.
  ''' </summary>
  Public Sub Calib_PickHeight(ByVal PickHeadId As e_PPArmHeadNum, ByVal ShowMeasureForm As Boolean, ByVal IsAutoCalib As Boolean, ByRef RunSucceed As Boolean)


    SUB_NeedleGoHomePosition_n_WaitStop()


    PepperPotVacuumOn()

    '設定check pick進氣流量的閥值
    aaWt_frmADFlow.SetMessureCupThreshold(PickHeadId)

    Dim PPZPos As PPparameter.PPArmPos.PPpos
    With CalibPickHead
      .aaWt_WorkPPHeadNum = PickHeadId
      .aaWt_frmADFlow = aaWt_frmADFlow

      If PickHeadId = e_PPArmHeadNum.PP1Head Then
        .aaWt_Star_Pos = 0
        .aaWt_End_Pos = mPParmhardware.PPZ1.Parameters.RunScalePosition.MaxPosition
        .MeasureMotor = mPParmhardware.PPZ1

        .TouchSensor = mPParmhardware.PP1Flow
        PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
        .ActionVac = mPParmhardware.PP1Vacuum
      Else
        .aaWt_Star_Pos = 0
        ' Same axis split as the needle calibration: only PA moves PPZ2 for the PP2 head.
        If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.PA Then
          .aaWt_End_Pos = -mPParmhardware.PPZ2.Parameters.RunScalePosition.MaxPosition
          .MeasureMotor = mPParmhardware.PPZ2
        Else
          .aaWt_End_Pos = mPParmhardware.PPZ1.Parameters.RunScalePosition.MaxPosition
          .MeasureMotor = mPParmhardware.PPZ1
        End If


        .TouchSensor = mPParmhardware.PP2Flow
        PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
        .ActionVac = mPParmhardware.PP2Vacuum
      End If


      .PpZMotor = .MeasureMotor

      SUB_PPXRotateToPickPos_n_NeedleGoHome(PickHeadId)

      .aaWt_Step_Move_Big = 30
      .aaWt_Step_Delay_Big = 30
      .aaWt_Step_Move_Small = 5
      .aaWt_Step_Delay_Small = 50

      .aaWt_WhenFindGobackDistance = 250
      .Set_NeedHomeFirst = False
      .Set_AfterFindPointStop = True
      .Set_Calib2Times = True

    End With


    'Pick Head Vacuum On 量高度
    If mfrmPPParameter.aaRd_PPArmPar.IsMeasureVacuumOff = False Then
      CalibPickHead.CalibVacuumOn(ShowMeasureForm, RunSucceed)
    Else
      CalibPickHead.CalibVacuumOff(ShowMeasureForm, RunSucceed)
    End If

    If RunSucceed Then

      If IsAutoCalib OrElse MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S693 + _
                                                      PPZPos.PickTouchDiePos_µm.ToString + vbCrLf + _
                                                      My.Resources.Cmd_MsgString_S691 + _
                                                      CalibPickHead.aaRd_TouchPointPos.ToString + vbCrLf + _
                                                      My.Resources.Cmd_MsgString_S692, MessageBox.Msgbox.e_Style.YesNo, MessageBox.Msgbox.e_Graphic.None, "") = 2 Then


        PPZPos.PickTouchDiePos_µm = CalibPickHead.aaRd_TouchPointPos
        Calib_CountPickOffsetData(PickHeadId)
        ' Go-up comes after the pick offset because on PA it averages the new ZPickDie.
        Calib_CountZGoUpPos(PickHeadId)
      End If

    Else
      If Not IsAutoCalib Then
        MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S694 + vbCrLf + _
                                     My.Resources.Cmd_MsgString_S702 + vbCrLf + _
                                     My.Resources.Cmd_MsgString_S703, MessageBox.Msgbox.e_Style.Critical, MessageBox.Msgbox.e_Graphic.Critical)
      End If
    End If

    ' Off for 20 ms, then OnNoGo.
    PepperPotVacuumOff()
    WaitmS(20)

    PepperPotVacuumNoGo()


    ' Both heads lift to go-up heights that may have just been recomputed.
    SUB_AllZMotorGoUp()


    '設定check die exist進氣流量的閥值
    aaWt_frmADFlow.SetPickPlaceThreshold(PickHeadId)
  End Sub


  ''' <summary>
  ''' Measures a head's place touch height and then checks that the head's cup seals. On PA, PP1
  ''' searches with PPZ1 toward its negative maximum; on other models it searches with PPZ2 toward
  ''' the positive end. PP2 always uses PPZ2. After storing, the head is pressed past the touch
  ''' point; if IsCupReady fails, RunSucceed becomes False and the error is shown as a dialog or, in
  ''' auto mode, as a status message.
  ''' </summary>
  Public Sub Calib_PlaceHeight(ByVal PlaceHeadId As e_PPArmHeadNum, ByVal ShowMeasureForm As Boolean, ByVal IsAutoCalib As Boolean, ByRef RunSucceed As Boolean)

    SUB_NeedleGoHomePosition_n_WaitStop()

    '設定check place進氣流量的閥值
    aaWt_frmADFlow.SetMessureCupThreshold(PlaceHeadId)

    Dim PPZPos As PPparameter.PPArmPos.PPpos
    With CalibPlaceHead
      .aaWt_WorkPPHeadNum = PlaceHeadId
      .aaWt_frmADFlow = aaWt_frmADFlow

      If PlaceHeadId = e_PPArmHeadNum.PP1Head Then
        .aaWt_Star_Pos = 0
        If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.PA Then
          .aaWt_End_Pos = -mPParmhardware.PPZ1.Parameters.RunScalePosition.MaxPosition
          .MeasureMotor = mPParmhardware.PPZ1
        Else
          .aaWt_End_Pos = mPParmhardware.PPZ2.Parameters.RunScalePosition.MaxPosition
          .MeasureMotor = mPParmhardware.PPZ2
        End If

        .TouchSensor = mPParmhardware.PP1Flow
        PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
        .ActionVac = mPParmhardware.PP1Vacuum
      Else
        .aaWt_Star_Pos = 0
        .aaWt_End_Pos = mPParmhardware.PPZ2.Parameters.RunScalePosition.MaxPosition
        .MeasureMotor = mPParmhardware.PPZ2

        .TouchSensor = mPParmhardware.PP2Flow
        PPZPos = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
        .ActionVac = mPParmhardware.PP2Vacuum
      End If

      .PpZMotor = .MeasureMotor

      ' PPX rotates to the other head's pick X (head 0 uses PP2's position, head 1 uses PP1's),
      ' the same pairing the cycle uses when one head picks while the other places.
      SUB_PPXRotateToPickPos_n_NeedleGoHome(1 - PlaceHeadId)


      .aaWt_Step_Move_Big = 30
      .aaWt_Step_Delay_Big = 30
      .aaWt_Step_Move_Small = 5
      .aaWt_Step_Delay_Small = 50

      .aaWt_WhenFindGobackDistance = 250
      .Set_NeedHomeFirst = False
      .Set_AfterFindPointStop = True
      .Set_Calib2Times = True

    End With

    If mfrmPPParameter.aaRd_PPArmPar.IsMeasureVacuumOff = False Then
      CalibPlaceHead.CalibVacuumOn(ShowMeasureForm, RunSucceed)
    Else
      CalibPlaceHead.CalibVacuumOff(ShowMeasureForm, RunSucceed)
    End If


    If RunSucceed Then
      If IsAutoCalib OrElse MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S701 + PPZPos.PlaceTouchDiePos_µm.ToString + vbCrLf + _
                                                         My.Resources.Cmd_MsgString_S691 + CalibPlaceHead.aaRd_TouchPointPos.ToString + vbCrLf + _
                                                         My.Resources.Cmd_MsgString_S692, MessageBox.Msgbox.e_Style.YesNo, MessageBox.Msgbox.e_Graphic.None, "") = 2 Then

        PPZPos.PlaceTouchDiePos_µm = CalibPlaceHead.aaRd_TouchPointPos
        Calib_CountPlaceOffsetData(PlaceHeadId)
        Calib_CountZGoUpPos(PlaceHeadId)

        ' Presses the head past the place touch with its vacuum on, so IsCupReady tests the seal
        ' at the new height.
        SUB_PPZ_GoPressPosition_n_WaitStop(PlaceHeadId)
        If Not aaWt_frmADFlow.IsCupReady(PlaceHeadId) Then
          RunSucceed = False
          If Not IsAutoCalib Then
            MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S686, MessageBox.Msgbox.e_Style.Critical, MessageBox.Msgbox.e_Graphic.Critical)
          Else
            ShowMessageString(My.Resources.Cmd_MsgString_S686, "Calib_PlaceHeight")
          End If
        End If

        ' The vacuum goes off before the lift and comes back on 100 ms after it, with 300 ms to
        ' settle.
        CalibPlaceHead.ActionVac.StartGo(IODriver.e_IOStatusMode.Off)
        SUB_AllZMotorGoUp()

        Timer.RealDelayIn_ms(100)

        CalibPlaceHead.ActionVac.StartGo(IODriver.e_IOStatusMode.On)
        Timer.RealDelayIn_ms(300)
      End If

    Else
      If Not IsAutoCalib Then
        MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S687 + vbCrLf + _
                                     My.Resources.Cmd_MsgString_S702 + vbCrLf + _
                                     My.Resources.Cmd_MsgString_S703, MessageBox.Msgbox.e_Style.Critical, MessageBox.Msgbox.e_Graphic.Critical)
      End If

    End If

    SUB_AllZMotorGoUp()

    '設定check die exist進氣流量的閥值
    aaWt_frmADFlow.SetPickPlaceThreshold(PlaceHeadId)
  End Sub


#End Region

#End Region

#Region "PairProduct:Test Sub"
  ''' <summary>
  ''' Map points for the die each head should carry; the rotate routines treat Nothing on the
  ''' checked head as "no die expected" in no-card and full-die test modes.
  ''' </summary>
  Public PP1_Head_DieTestData As MapSystem.WaferMapPoint
  Public PP2_Head_DieTestData As MapSystem.WaferMapPoint

#End Region

#Region "SUB: Motor Sub Function"
  ''' <summary>
  ''' How far the needle goes down below its go-back (or start) position.
  ''' </summary>
  Const NeedleGodownForSpeed As Integer = 400
  ''' <summary>
  ''' Needle search end position that Calib_NeedleHeight passes to the search helper.
  ''' </summary>
  Private Const mMaxNeedle_MoveDistance As Integer = 1800
#End Region

#Region "MEMBER:PickAndPlace Sub"

#Region "Parameter"
  ''' <summary>
  ''' Both loops start asynchronously through delegate BeginInvoke and run until cancelled.
  ''' </summary>
  Private Delegate Sub PickLoopDelegate()
  Private Delegate Sub PlaceLoopDelegate()

  ''' <summary>
  ''' Head that picks in the current cycle, shared by both loops. StartPickPlace and
  ''' PParmPlaceDie_Thread write it before raising a start flag, and a loop reads it after taking
  ''' that flag.
  ''' </summary>
  Private mNowPickHeadID As e_PPArmHeadNum
  ''' <summary>
  ''' Handshake per loop: a caller sets Start and clears Finish, the loop clears Start when it takes
  ''' the cycle and sets Finish when done, and Cancel is seen only while the loop is idle. Finish
  ''' starts True so the wait methods return at once before any cycle.
  ''' </summary>
  Private mPickLoopCancel As Boolean
  Private mPickLoopStart As Boolean
  Private mPickLoopFinish As Boolean = True
  Private mPickLoopDelegate As New PickLoopDelegate(AddressOf PickLoop)

  Private mPickLoopAsyncResult As IAsyncResult

  Private mPlaceLoopCancel As Boolean
  Private mPlaceLoopStart As Boolean
  Private mPlaceLoopFinish As Boolean = True
  ''' <summary>
  ''' PA places through PParmPlaceDieLoop; every other model uses PlaceLoop.
  ''' </summary>
  Private mPlaceLoopST600Delegate As New PlaceLoopDelegate(AddressOf PParmPlaceDieLoop)
  Private mPlaceLoopDelegate As New PlaceLoopDelegate(AddressOf PlaceLoop)
  Private mPlaceLoopAsyncResult As IAsyncResult
  ''' <summary>
  ''' Cycle start time handed from PParmPlaceDie_Thread to PParmPlaceDie for its timed wait.
  ''' </summary>
  Private mCycleStartTimer As Double
#End Region

#Region "SUB:Pick and Place Sub"
#Region "Table Sub"
#Region "Public Pick/Place Sub"
  ''' <summary>
  ''' Blocks until both loops report finish, pick first; Join(1) on the current thread serves as a 1
  ''' ms sleep.
  ''' </summary>
  Public Sub WaitPickPlaceFinish()

    Do While mPickLoopFinish = False
      Thread.CurrentThread.Join(1)
    Loop

    Do While mPlaceLoopFinish = False
      Thread.CurrentThread.Join(1)
    Loop

  End Sub

  Public Sub WaitPPplaceFinish()

    Do While mPlaceLoopFinish = False
      Thread.CurrentThread.Join(1)
    Loop

  End Sub

  ''' <summary>
  ''' Triggers one cycle. It first waits for IsCanCheckBinAOI_Status, then starts nothing unless
  ''' IsThisTimeCanPickPlace is set. Place is triggered before pick. Pick also requires second
  ''' alignment success, which blocks until alignment has been checked. IsPick and IsPlace report
  ''' which loops were started; both triggers write the same head ID.
  ''' </summary>
  Public Sub StartPickPlace(ByVal NowPickHeadID As TopShareClass.e_PPArmHeadNum, ByVal EnablePickHead As Boolean, ByVal EnablePlaceHead As Boolean, ByRef IsPick As Boolean, ByRef IsPlace As Boolean)
    IsPick = False
    IsPlace = False
    aaRd_PPX_PickMoveValue = 950

    Do While Not aaWt_AutoRun_WaittingTime.IsCanCheckBinAOI_Status
      Thread.CurrentThread.Join(1)
    Loop

    If aaWt_AutoRun_WaittingTime.IsThisTimeCanPickPlace Then
      If EnablePlaceHead Then
        mNowPickHeadID = NowPickHeadID
        mPlaceLoopFinish = False
        mPlaceLoopStart = True
        IsPlace = True
      End If

      ' AndAlso means the alignment wait happens only when the pick head is enabled.
      If EnablePickHead AndAlso IsSecondAlignmentSuccess() Then
        mNowPickHeadID = NowPickHeadID
        mPickLoopFinish = False
        mPickLoopStart = True
        IsPick = True
      End If
    End If
  End Sub
#End Region

#Region "Public Pick Sub"

  ''' <summary>
  ''' Resets the handshake so no cycle is pending and starts PickLoop asynchronously; the
  ''' IAsyncResult is kept for aaa_WaitPickLoopEnd.
  ''' </summary>
  Public Sub aaa_PickLoopStart()
    mPickLoopFinish = True
    mPickLoopStart = False
    mPickLoopCancel = False
    mPickLoopAsyncResult = mPickLoopDelegate.BeginInvoke(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Requests cancel and polls until the loop has returned; a cycle in progress runs to its end
  ''' first, because the loop checks cancel only while idle. Does nothing if the loop was never
  ''' started.
  ''' </summary>
  Public Sub aaa_WaitPickLoopEnd()
    mPickLoopCancel = True
    If Not (mPickLoopAsyncResult Is Nothing) Then
      If mPickLoopAsyncResult.IsCompleted = False Then
        Do
          Thread.CurrentThread.Join(1)
        Loop Until mPickLoopAsyncResult.IsCompleted
      End If
    End If
  End Sub


  ''' <summary>
  ''' Starts the moves to the heights used between picks, without waiting. It takes the lower of the
  ''' two heads' pick touch heights and the lower needle go-back. PPZ1 goes to touch - (die +
  ''' SafeHeight); the needle goes to go-back - 2 x (die + SafeHeight). Touches 5000/5040, die 150
  ''' and SafeHeight 100 give PPZ1 4750; go-back 700 gives needle 200. PPZ1 is moved for either
  ''' head.
  ''' </summary>
  Public Sub aaa_PickMoveNextUpPosition()
    Dim NearPickDieHeadPos As Double, NearGoBackPos As Double
    With mfrmPPParameter.aaRd_PPArmPos
      If .PP1Pos.PickTouchDiePos_µm < .PP2Pos.PickTouchDiePos_µm Then
        NearPickDieHeadPos = .PP1Pos.PickTouchDiePos_µm
      Else
        NearPickDieHeadPos = .PP2Pos.PickTouchDiePos_µm
      End If

      If .NZGobackPos < .NZGobackForPP2Pos Then
        NearGoBackPos = .NZGobackPos
      Else
        NearGoBackPos = .NZGobackForPP2Pos
      End If
    End With

    Dim PP1_NextUpPos As Double, NeedleNextUpPos As Double, NeedleMinPos As Double
    PP1_NextUpPos = NearPickDieHeadPos - (aaWt_CustomProductParameter.DieHeight + mfrmPPParameter.aaRd_PPArmOffset.SafeHeight)
    NeedleNextUpPos = NearGoBackPos - 2 * (aaWt_CustomProductParameter.DieHeight + mfrmPPParameter.aaRd_PPArmOffset.SafeHeight)

    NeedleMinPos = mPParmhardware.Needle.Parameters.RunScalePosition.MinPosition
    ' A needle target below the soft minimum is placed 10 above it; minimum 300 turns 200 into
    ' 310.
    If NeedleNextUpPos < NeedleMinPos Then
      NeedleNextUpPos = NeedleMinPos + 10
    End If

    TableGo(e_PPMotorID.NeedleZ, NeedleNextUpPos)
    TableGo(e_PPMotorID.PPZ1, PP1_NextUpPos)
  End Sub
#End Region

#Region "Public Place Sub"

  Public Sub aaa_PlaceLoopStart()
    mPlaceLoopFinish = True
    mPlaceLoopStart = False
    mPlaceLoopCancel = False
    If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.PA Then
      mPlaceLoopAsyncResult = mPlaceLoopST600Delegate.BeginInvoke(Nothing, Nothing)
    Else
      mPlaceLoopAsyncResult = mPlaceLoopDelegate.BeginInvoke(Nothing, Nothing)
    End If

  End Sub


  Public Sub aaa_WaitPlaceLoopEnd()
    mPlaceLoopCancel = True
    If Not (mPlaceLoopAsyncResult Is Nothing) Then
      If mPlaceLoopAsyncResult.IsCompleted = False Then
        Do
          Thread.CurrentThread.Join(1)
        Loop Until mPlaceLoopAsyncResult.IsCompleted
      End If
    End If
  End Sub

  ''' <summary>
  ''' Starts PPZ2, without waiting, toward the given head's place touch minus (2 x die +
  ''' SafeHeight): 6000 - 400 = 5600. PPZ2 is moved whichever head is passed.
  ''' </summary>
  Public Sub aaa_PlaceMoveNextUpPosition(ByVal NowPickHeadID As TopShareClass.e_PPArmHeadNum)
    Dim PPZMovePos As PPparameter.PPArmPos.PPpos
    Dim PPZNextUpPos As Double
    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      PPZMovePos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      PPZMovePos = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    PPZNextUpPos = PPZMovePos.PlaceTouchDiePos_µm - (aaWt_CustomProductParameter.DieHeight * 2 + mfrmPPParameter.aaRd_PPArmOffset.SafeHeight)
    TableGo(e_PPMotorID.PPZ2, PPZNextUpPos)
  End Sub

#End Region

#End Region

#Region "Need Wait Motor Stop Sub"
  ''' <summary>
  ''' Waits for PPZ1 to stop, then busy-waits, without sleeping, until the needle encoder is at or
  ''' below the head's needle touch minus SafeHeight, or the needle stops. For touch 1000 and
  ''' SafeHeight 100 it returns once the needle reaches 900.
  ''' </summary>
  Public Sub aaa_WaitPickMoveSafe(ByVal NowPickHeadID As e_PPArmHeadNum)
    Dim GoCmdRunPos As Double

    '等Command Run Finish
    aaa_WaitTableStop(e_PPMotorID.PPZ1)

    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      GoCmdRunPos = mfrmPPParameter.aaRd_PPArmPos.NZTouchPos_µm - mfrmPPParameter.aaRd_PPArmOffset.SafeHeight
    Else
      GoCmdRunPos = mfrmPPParameter.aaRd_PPArmPos.NZTouchForPP2Pos_µm - mfrmPPParameter.aaRd_PPArmOffset.SafeHeight
    End If
    'Run(PP Die + Safe High) and need Wait Motor Stop Motor
    Do While GetEncoderPosition(e_PPMotorID.NeedleZ) > GoCmdRunPos AndAlso Not IsTableStop(e_PPMotorID.NeedleZ)
    Loop

  End Sub


  ''' <summary>
  ''' Busy-waits, without sleeping, until PPZ2 reaches the placing head's place touch minus (die +
  ''' SafeHeight), or PPZ2 stops. The placing head is the other one, so a PP1 pick uses PP2's
  ''' values. 6000 - 250 means it returns at 5750.
  ''' </summary>
  Public Sub aaa_WaitPlaceMoveSafe(ByVal NowPickHeadID As e_PPArmHeadNum)
    Dim PPz2PlaceMovePos As PPparameter.PPArmPos.PPpos
    Dim PPZ2PlaceDownMotor As e_PPMotorID = e_PPMotorID.PPZ2

    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      PPz2PlaceMovePos = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    Else
      PPz2PlaceMovePos = mfrmPPParameter.aaRd_PPArmPos.PP1Pos

    End If

    'Run(PP Die + Safe High) and need Wait Motor Stop Motor
    Do While GetEncoderPosition(PPZ2PlaceDownMotor) > PPz2PlaceMovePos.PlaceTouchDiePos_µm - (aaWt_CustomProductParameter.DieHeight + mfrmPPParameter.aaRd_PPArmOffset.SafeHeight) AndAlso Not IsTableStop(PPZ2PlaceDownMotor)
    Loop

  End Sub

  ''' <summary>
  ''' Polls the axis every 1 ms until it reports stopped. An ID outside the five cases leaves
  ''' TableStop False, so the call never returns.
  ''' </summary>
  Public Sub aaa_WaitTableStop(ByVal AxisID As e_PPMotorID)
    Do While True
      Dim TableStop As Boolean = False
      Select Case AxisID
        Case e_PPMotorID.PPX
          TableStop = mPParmhardware.PPX.IsTableStop()

        Case e_PPMotorID.PPZ1
          TableStop = mPParmhardware.PPZ1.IsTableStop()

        Case e_PPMotorID.PPZ2
          TableStop = mPParmhardware.PPZ2.IsTableStop()

        Case e_PPMotorID.NeedleZ
          TableStop = mPParmhardware.Needle.IsTableStop()

        Case e_PPMotorID.PPY
          TableStop = mPParmhardware.PPY.IsTableStop()

      End Select
      If TableStop Then
        Exit Do
      End If
      Thread.CurrentThread.Join(1)
    Loop
  End Sub

  Public Sub WaitmS(ByVal waittime_Ms As Double)
    Timer.RealDelayIn_ms(waittime_Ms)
  End Sub

  Public Sub WaitS(ByVal waittime_S As Double)
    Timer.RealDelayInSec(waittime_S)
  End Sub

#End Region

#Region "Other Sub"

  ''' <summary>
  ''' With auto needle supply on, raises h22_NeedleGoUpOffset by the wear accumulated over the
  ''' needle's recorded uses. Wear per use is |Max - Min work height| / ChangeNeedleAlarmTimes. Max
  ''' 800, Min 200 and 60000 times give 0.01 per use, so 20000 uses add 200. The offset is capped at
  ''' MaxWorkNeedleHeight, and all head-0 offsets are recomputed. A zero alarm count skips the
  ''' update and avoids the division.
  ''' </summary>
  Public Sub aaa_SetNewNeedleGoUpOffset()

    If aaWt_CycleRunOption.aaa_GetIsUseAutoNeedleUpSupply Then

      With mfrmPPParameter

        Dim NeedleCutHeight_µm As Double = Math.Abs(.aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight - .aaRd_DieSizeNeedleHeight.MinWorkNeedleHeight)

        If .aaRd_PPArmPar.ChangeNeedleAlarmTimes <> 0 Then
          Dim NeedleCutPerUse_µm As Double = NeedleCutHeight_µm / .aaRd_PPArmPar.ChangeNeedleAlarmTimes
          .aaRd_PPArmOffset.h22_NeedleGoUpOffset += CInt(NeedleCutPerUse_µm * .aaRd_MachineUseFrequency.NeedleUseTimes)

          If .aaRd_PPArmOffset.h22_NeedleGoUpOffset > .aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight Then
            .aaRd_PPArmOffset.h22_NeedleGoUpOffset = .aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight
          End If

          Calib_CountAllOffsetData(0)
        End If
      End With
    End If

  End Sub

  ''' <summary>
  ''' Needle uses since the last automatic height increase; AddNeedleHeight_n_Count resets it.
  ''' </summary>
  Private mNeedleUseCounter As Integer
  ''' <summary>
  ''' Counts one needle use in the parameters and the machine report. With auto supply on, every
  ''' 10000th call adds 10000 uses' worth of wear to h22_NeedleGoUpOffset: 0.01 per use adds 100.
  ''' The offset is capped at MaxWorkNeedleHeight and the offsets recomputed. Turning auto supply
  ''' off resets the counter, so the next 10000 start from zero.
  ''' </summary>
  Private Sub AddNeedleHeight_n_Count()
    With mfrmPPParameter
      '加計針數
      .aaRd_MachineUseFrequency.NeedleToUse()
      aaWt_frmMachineReport.aaa_AddNeedleUseCount()


      '加針高
      If aaWt_CycleRunOption.aaa_GetIsUseAutoNeedleUpSupply Then
        mNeedleUseCounter += 1
        If mNeedleUseCounter >= 10000 Then
          mNeedleUseCounter = 0

          Dim NeedleCutHeight_µm As Double = Math.Abs(.aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight - .aaRd_DieSizeNeedleHeight.MinWorkNeedleHeight)

          If .aaRd_PPArmPar.ChangeNeedleAlarmTimes <> 0 Then
            Dim NeedleCutPerUse_µm As Double = NeedleCutHeight_µm / .aaRd_PPArmPar.ChangeNeedleAlarmTimes
            .aaRd_PPArmOffset.h22_NeedleGoUpOffset += CInt(NeedleCutPerUse_µm * 10000)

            If .aaRd_PPArmOffset.h22_NeedleGoUpOffset > .aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight Then
              .aaRd_PPArmOffset.h22_NeedleGoUpOffset = .aaRd_DieSizeNeedleHeight.MaxWorkNeedleHeight
            End If

            Calib_CountAllOffsetData(0)
          End If
        End If
      Else
        mNeedleUseCounter = 0
      End If
    End With

  End Sub

#End Region
#End Region

#Region "Table Setting Func"

#Region "Table Check_Status"

  ''' <summary>
  ''' Returns False if any door sensor is Active, unless the DoorOpenRun try mode is on, if the
  ''' emergency stop is Active, or if the pressure sensor reads Normal, meaning not active. Door4 is
  ''' checked only when the hardware has one. Homing commands and home waits depend on this result.
  ''' </summary>
  Private Function CheckSystemStatus() As Boolean
    If Not aaWt_CycleRunOption.aaa_TryRunMode(CycleRunOption.frmCycleRunOption.e_TryRunMode.DoorOpenRun) Then
      If mPParmhardware.Door1.CheckSensorNormal() = IODriver.e_ActNorMode.Active Then
        Return False
      End If
      If mPParmhardware.Door2.CheckSensorNormal() = IODriver.e_ActNorMode.Active Then
        Return False
      End If
      If mPParmhardware.Door3.CheckSensorNormal() = IODriver.e_ActNorMode.Active Then
        Return False
      End If
      If Not mPParmhardware.Door4 Is Nothing AndAlso mPParmhardware.Door4.CheckSensorNormal() = IODriver.e_ActNorMode.Active Then
        Return False
      End If
    End If

    If mPParmhardware.EMSSTOP.CheckSensorNormal() = IODriver.e_ActNorMode.Active Then
      Return False
    ElseIf mPParmhardware.PressureOK.CheckSensorActive() = IODriver.e_ActNorMode.Normal Then
      Return False
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' Returns 0 for an unlisted axis ID, which cannot be told apart from a real position of 0.
  ''' </summary>
  Function GetCommandPosition(ByVal AxisID As e_PPMotorID) As Double
    Select Case AxisID
      Case e_PPMotorID.PPX
        Return mPParmhardware.PPX.CommandPosition

      Case e_PPMotorID.PPZ1
        Return mPParmhardware.PPZ1.CommandPosition

      Case e_PPMotorID.PPZ2
        Return mPParmhardware.PPZ2.CommandPosition

      Case e_PPMotorID.NeedleZ
        Return mPParmhardware.Needle.CommandPosition

      Case e_PPMotorID.PPY
        Return mPParmhardware.PPY.CommandPosition


      Case Else
        Return 0
    End Select

  End Function


  ''' <summary>
  ''' Feedback counterpart of GetCommandPosition; the wait loops here compare these readings against
  ''' thresholds. An unlisted ID also returns 0.
  ''' </summary>
  Function GetEncoderPosition(ByVal AxisID As e_PPMotorID) As Double
    Select Case AxisID
      Case e_PPMotorID.PPX
        Return mPParmhardware.PPX.FeedbackPosition

      Case e_PPMotorID.PPZ1
        Return mPParmhardware.PPZ1.FeedbackPosition

      Case e_PPMotorID.PPZ2
        Return mPParmhardware.PPZ2.FeedbackPosition

      Case e_PPMotorID.NeedleZ
        Return mPParmhardware.Needle.FeedbackPosition

      Case e_PPMotorID.PPY
        Return mPParmhardware.PPY.FeedbackPosition

      Case Else
        Return 0
    End Select
  End Function

  ''' <summary>
  ''' Returns the lower of the two needle go-back positions; when they are equal the PP2 field is
  ''' returned, which holds the same number.
  ''' </summary>
  Public Function GetNeedleGoBackPosition() As Double

    If mfrmPPParameter.aaRd_PPArmPos.NZGobackPos >= mfrmPPParameter.aaRd_PPArmPos.NZGobackForPP2Pos Then
      Return mfrmPPParameter.aaRd_PPArmPos.NZGobackForPP2Pos
    Else
      Return mfrmPPParameter.aaRd_PPArmPos.NZGobackPos

    End If

  End Function
  ''' <summary>
  ''' Both branches read PP1Pos: the PP1 head gets its start-acquire X, and any other head gets
  ''' PP1's end-acquire X.
  ''' </summary>
  Public Function GetPPX_StartAcquirePos(ByVal NowPickHeadID As e_PPArmHeadNum) As Double
    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      Return mfrmPPParameter.aaRd_PPArmPos.PP1Pos.XStartAcquirePos
    Else
      Return mfrmPPParameter.aaRd_PPArmPos.PP1Pos.XEndAcquirePos

    End If
  End Function

  Public Function GetPPX_12_SpacePos() As Double
    Return mfrmPPParameter.aaRd_PPArmPos.PP2Pos.XGoSpace
  End Function

  Public Function GetPPY_PickPos(ByVal NowPickHeadID As e_PPArmHeadNum) As Double
    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then

      Return mfrmPPParameter.aaRd_PPArmPos.PP1Pos.PPYPickDiePos
    Else
      Return mfrmPPParameter.aaRd_PPArmPos.PP2Pos.PPYPickDiePos

    End If

  End Function

  ''' <summary>
  ''' True only when that head's flow sensor is Active; unlike IsPPZFlowSensorActive it ignores
  ''' mNoICcanRunF, and any other head value returns False.
  ''' </summary>
  Public Function IsHeadWithDie(ByVal WorkHead As TopShareClass.e_PPArmHeadNum) As Boolean
    Select Case WorkHead
      Case e_PPArmHeadNum.PP1Head
        If mPParmhardware.PP1Flow.CheckSensorActive() = IODriver.e_ActNorMode.Active Then
          Return True
        End If
      Case e_PPArmHeadNum.PP2Head
        If mPParmhardware.PP2Flow.CheckSensorActive() = IODriver.e_ActNorMode.Active Then
          Return True
        End If
    End Select
    Return False
  End Function

  Public Function IsNeedleFlowActive() As Boolean
    Dim IsActive As Boolean = False
    If mPParmhardware.PepperPotVacuumOK.CheckSensorActive() = IODriver.e_ActNorMode.Active Then
      IsActive = True
    End If
    Return IsActive
  End Function

  Public Function IsSystemVacActive() As Boolean
    Dim IsActive As Boolean = False
    If mPParmhardware.PParmVacuumOK.CheckSensorActive() = IODriver.e_ActNorMode.Active Then
      IsActive = True
    End If
    Return IsActive
  End Function

  ''' <summary>
  ''' A missing sensor counts as True; only a present sensor reading Normal returns False.
  ''' </summary>
  Public Function IsPPX_HomeSafe() As Boolean
    If Not mPParmhardware.PPXHomeSafe Is Nothing AndAlso mPParmhardware.PPXHomeSafe.CheckSensorActive() = IODriver.e_ActNorMode.Normal Then
      Return False
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' With mNoICcanRunF set, the caller's fallback is returned without reading a sensor. Otherwise
  ''' PP1 reads PP1Flow and any other head reads PP2Flow.
  ''' </summary>
  Public Function IsPPZFlowSensorActive(ByVal HeadId As TopShareClass.e_PPArmHeadNum, ByVal IsNoCardRunReturnStatus As Boolean) As Boolean
    If mNoICcanRunF Then
      Return IsNoCardRunReturnStatus
    End If

    If HeadId = e_PPArmHeadNum.PP1Head Then
      If mPParmhardware.PP1Flow.CheckSensorActive() = IODriver.e_ActNorMode.Active Then
        Return True
      End If
    Else
      If mPParmhardware.PP2Flow.CheckSensorActive() = IODriver.e_ActNorMode.Active Then
        Return True
      End If
    End If
    Return False
  End Function

  ''' <summary>
  ''' Blocks until alignment has been checked, then returns its result; neither flag is cleared
  ''' here.
  ''' </summary>
  Public Function IsSecondAlignmentSuccess() As Boolean
    Do While Not aaWt_AutoRun_WaittingTime.IsCheckSecondAlignment
      Thread.CurrentThread.Join(1)
    Loop
    Return aaWt_AutoRun_WaittingTime.IsSecondAlignmentSuccess
  End Function

  ''' <summary>
  ''' Non-blocking home check. While the axis is busy it returns False quietly. Idle but not
  ''' Complete shows an error and returns False. An unlisted ID keeps the defaults, which also leads
  ''' to the error.
  ''' </summary>
  Function IsTableGoHome(ByVal AxisID As e_PPMotorID) As Boolean
    Dim IsGoHomeReady As e_MotorHomeStatus = e_MotorHomeStatus.Ready, IsGoHomeBusy As Boolean = False
    Select Case AxisID
      Case e_PPMotorID.PPX
        IsGoHomeBusy = mPParmhardware.PPX.IsGoHomeBusy
        IsGoHomeReady = mPParmhardware.PPX.IsGoHomeReady
      Case e_PPMotorID.PPZ1
        IsGoHomeBusy = mPParmhardware.PPZ1.IsGoHomeBusy
        IsGoHomeReady = mPParmhardware.PPZ1.IsGoHomeReady

      Case e_PPMotorID.PPZ2
        IsGoHomeBusy = mPParmhardware.PPZ2.IsGoHomeBusy
        IsGoHomeReady = mPParmhardware.PPZ2.IsGoHomeReady

      Case e_PPMotorID.NeedleZ
        IsGoHomeBusy = mPParmhardware.Needle.IsGoHomeBusy
        IsGoHomeReady = mPParmhardware.Needle.IsGoHomeReady

      Case e_PPMotorID.PPY
        IsGoHomeBusy = mPParmhardware.PPY.IsGoHomeBusy
        IsGoHomeReady = mPParmhardware.PPY.IsGoHomeReady

    End Select

    If Not IsGoHomeBusy And IsGoHomeReady = e_MotorHomeStatus.Complete Then
      Return True
    ElseIf Not IsGoHomeBusy And IsGoHomeReady <> e_MotorHomeStatus.Complete Then
      ShowMessageString(My.Resources.Err_MsgString_E656a + " " + AxisID.ToString, "IsTableGoHome")
      Return False
    Else
      Return False
    End If

  End Function

  Function IsTableStop(ByVal AxisID As e_PPMotorID) As Boolean

    Select Case AxisID
      Case e_PPMotorID.PPX
        Return mPParmhardware.PPX.IsTableStop()
      Case e_PPMotorID.PPZ1
        Return mPParmhardware.PPZ1.IsTableStop()
      Case e_PPMotorID.PPZ2
        Return mPParmhardware.PPZ2.IsTableStop()
      Case e_PPMotorID.NeedleZ
        Return mPParmhardware.Needle.IsTableStop()
      Case e_PPMotorID.PPY
        Return mPParmhardware.PPY.IsTableStop()
      Case Else
        Return False
    End Select

  End Function

  ''' <summary>
  ''' PA only. Clamps every PPX speed item's Max_Constrained_Vel and Max_Vel into 350000 to 600000,
  ''' so 700000 becomes 600000 and 200000 becomes 350000. PPX speed item 1 gets item 0's
  ''' acceleration and deceleration. PPZ1 and PPZ2 velocities are capped at 90000, with no lower
  ''' bound. Each axis writes its speeds to the process path only if one of its values changed.
  ''' </summary>
  Public Sub SetPPMaxSpeed()

    If ShareVariable.UserPath.MachineInfo.MachineModel <> e_MachineModel.PA Then
      Exit Sub
    End If

    Dim ProcessPath As String = ShareVariable.UserPath.Process.ProcessPath
    Dim SaveProcess As Boolean = False
    For L As Integer = 0 To mPParmhardware.PPX.Parameters.RunSpeeds.Items.Count - 1

      If mPParmhardware.PPX.Parameters.RunSpeeds.Items(L).Max_Constrained_Vel > 600000 Then
        mPParmhardware.PPX.Parameters.RunSpeeds.Items(L).Max_Constrained_Vel = 600000
        SaveProcess = True
      End If
      If mPParmhardware.PPX.Parameters.RunSpeeds.Items(L).Max_Constrained_Vel < 350000 Then
        mPParmhardware.PPX.Parameters.RunSpeeds.Items(L).Max_Constrained_Vel = 350000
        SaveProcess = True
      End If

      If mPParmhardware.PPX.Parameters.RunSpeeds.Items(L).Max_Vel > 600000 Then
        mPParmhardware.PPX.Parameters.RunSpeeds.Items(L).Max_Vel = 600000
        SaveProcess = True
      End If
      If mPParmhardware.PPX.Parameters.RunSpeeds.Items(L).Max_Vel < 350000 Then
        mPParmhardware.PPX.Parameters.RunSpeeds.Items(L).Max_Vel = 350000
        SaveProcess = True
      End If

    Next
    ' Item 1 copies item 0's ramps only when both items exist.
    If mPParmhardware.PPX.Parameters.RunSpeeds.Items.Count > 1 Then
      If mPParmhardware.PPX.Parameters.RunSpeeds.Items(1).Tacc <> mPParmhardware.PPX.Parameters.RunSpeeds.Items(0).Tacc Then
        mPParmhardware.PPX.Parameters.RunSpeeds.Items(1).Tacc = mPParmhardware.PPX.Parameters.RunSpeeds.Items(0).Tacc
        SaveProcess = True
      End If
      If mPParmhardware.PPX.Parameters.RunSpeeds.Items(1).Tdec <> mPParmhardware.PPX.Parameters.RunSpeeds.Items(0).Tdec Then
        mPParmhardware.PPX.Parameters.RunSpeeds.Items(1).Tdec = mPParmhardware.PPX.Parameters.RunSpeeds.Items(0).Tdec
        SaveProcess = True
      End If
    End If

    If SaveProcess Then
      mPParmhardware.PPX.Parameters.CopyMotorSpeedsFile(ProcessPath)
    End If

    SaveProcess = False
    For L As Integer = 0 To mPParmhardware.PPZ1.Parameters.RunSpeeds.Items.Count - 1
      If mPParmhardware.PPZ1.Parameters.RunSpeeds.Items(L).Max_Constrained_Vel > 90000 Then
        mPParmhardware.PPZ1.Parameters.RunSpeeds.Items(L).Max_Constrained_Vel = 90000
        SaveProcess = True
      End If
      If mPParmhardware.PPZ1.Parameters.RunSpeeds.Items(L).Max_Vel > 90000 Then
        mPParmhardware.PPZ1.Parameters.RunSpeeds.Items(L).Max_Vel = 90000
        SaveProcess = True
      End If
    Next

    If SaveProcess Then
      mPParmhardware.PPZ1.Parameters.CopyMotorSpeedsFile(ProcessPath)
    End If

    SaveProcess = False
    For L As Integer = 0 To mPParmhardware.PPZ2.Parameters.RunSpeeds.Items.Count - 1
      If mPParmhardware.PPZ2.Parameters.RunSpeeds.Items(L).Max_Constrained_Vel > 90000 Then
        mPParmhardware.PPZ2.Parameters.RunSpeeds.Items(L).Max_Constrained_Vel = 90000
        SaveProcess = True
      End If
      If mPParmhardware.PPZ2.Parameters.RunSpeeds.Items(L).Max_Vel > 90000 Then
        mPParmhardware.PPZ2.Parameters.RunSpeeds.Items(L).Max_Vel = 90000
        SaveProcess = True
      End If
    Next

    If SaveProcess Then
      mPParmhardware.PPZ2.Parameters.CopyMotorSpeedsFile(ProcessPath)
    End If

  End Sub


  ''' <summary>
  ''' Prepares and loads process speed files for the needle, PPX, PPZ1 and PPZ2; PPY is not handled.
  ''' When the directory Parameters yields for the process path is missing, the current speeds are
  ''' copied there first. Each axis reloads its speeds only when ReplaceMotorSpeedsFile returns
  ''' True. The PA limits are applied afterwards, and True is returned only when all four replace
  ''' calls returned True.
  ''' </summary>
  Public Function LoadProcessDataFromFile() As Boolean
    Dim ProcessPath As String = ShareVariable.UserPath.Process.ProcessPath
    If Not Directory.Exists(mPParmhardware.Needle.Parameters(ProcessPath)) Then '檔案不存在ㄚ，表示以前沒有存過檔案，那需將原有目錄中的檔案copy
      mPParmhardware.Needle.Parameters.CopyMotorSpeedsFile(ProcessPath)
    End If

    If Not Directory.Exists(mPParmhardware.PPX.Parameters(ProcessPath)) Then '檔案不存在ㄚ，表示以前沒有存過檔案，那需將原有目錄中的檔案copy
      mPParmhardware.PPX.Parameters.CopyMotorSpeedsFile(ProcessPath)
    End If


    If Not Directory.Exists(mPParmhardware.PPZ1.Parameters(ProcessPath)) Then '檔案不存在ㄚ，表示以前沒有存過檔案，那需將原有目錄中的檔案copy
      mPParmhardware.PPZ1.Parameters.CopyMotorSpeedsFile(ProcessPath)
    End If

    If Not Directory.Exists(mPParmhardware.PPZ2.Parameters(ProcessPath)) Then '檔案不存在ㄚ，表示以前沒有存過檔案，那需將原有目錄中的檔案copy
      mPParmhardware.PPZ2.Parameters.CopyMotorSpeedsFile(ProcessPath)
    End If


    Dim LoadNeedleProcessNeedSave As Boolean = mPParmhardware.Needle.Parameters.ReplaceMotorSpeedsFile(ProcessPath)
    If LoadNeedleProcessNeedSave Then
      mPParmhardware.Needle.Parameters.LoadMotorSpeeds()
    End If

    Dim LoadPPXProcessNeedSave As Boolean = mPParmhardware.PPX.Parameters.ReplaceMotorSpeedsFile(ProcessPath)
    If LoadPPXProcessNeedSave Then
      mPParmhardware.PPX.Parameters.LoadMotorSpeeds()
    End If

    Dim LoadPPZ1ProcessNeedSave As Boolean = mPParmhardware.PPZ1.Parameters.ReplaceMotorSpeedsFile(ProcessPath)
    If LoadPPZ1ProcessNeedSave Then
      mPParmhardware.PPZ1.Parameters.LoadMotorSpeeds()
    End If

    Dim LoadPPZ2ProcessNeedSave As Boolean = mPParmhardware.PPZ2.Parameters.ReplaceMotorSpeedsFile(ProcessPath)
    If LoadPPZ2ProcessNeedSave Then
      mPParmhardware.PPZ2.Parameters.LoadMotorSpeeds()
    End If

    SetPPMaxSpeed()

    Return LoadNeedleProcessNeedSave And LoadPPXProcessNeedSave And LoadPPZ1ProcessNeedSave And LoadPPZ2ProcessNeedSave
  End Function

  Public Sub aaa_PPX_ServoOff()
    mPParmhardware.PPX.ServoOff()
  End Sub

  Public Sub PPX_ServoOFF()
    mPParmhardware.PPX.ServoOff()
  End Sub

#End Region

#Region "TableGoHome()/WaitHome()"
  ''' <summary>
  ''' Starts homing one axis without waiting, and does nothing when CheckSystemStatus fails. PPX,
  ''' PPZ1 and PPZ2 are servoed on first; any pending home is cancelled before a new one starts. A
  ''' PPX that is already homed and above 5000 first moves to 2000 at speed index 1 and waits, plus
  ''' 50 ms, so feedback 80000 homes starting from 2000.
  ''' </summary>
  Public Sub TableGoHome(ByVal AxisID As e_PPMotorID)

    If CheckSystemStatus() = False Then Exit Sub
    Select Case AxisID
      Case e_PPMotorID.PPX
        mPParmhardware.PPX.ServoOn()
        mPParmhardware.PPX.SetGoHomeCancel()
        If mPParmhardware.PPX.IsGoHomeReady = e_MotorHomeStatus.Complete AndAlso mPParmhardware.PPX.FeedbackPosition > 5000 Then
          TableGo(AxisID, 2000, 1)
          aaa_WaitTableStop(AxisID)
          Timer.RealDelayIn_ms(50)
        End If
        mPParmhardware.PPX.GoHome()
      Case e_PPMotorID.PPZ1
        mPParmhardware.PPZ1.ServoOn()
        mPParmhardware.PPZ1.SetGoHomeCancel()
        mPParmhardware.PPZ1.GoHome()
      Case e_PPMotorID.PPZ2
        mPParmhardware.PPZ2.ServoOn()
        mPParmhardware.PPZ2.SetGoHomeCancel()
        mPParmhardware.PPZ2.GoHome()
      Case e_PPMotorID.NeedleZ
        mPParmhardware.Needle.SetGoHomeCancel()
        mPParmhardware.Needle.GoHome()
      Case e_PPMotorID.PPY
        mPParmhardware.PPY.SetGoHomeCancel()
        mPParmhardware.PPY.GoHome()
    End Select

  End Sub


  ''' <summary>
  ''' Blocks until the axis finishes homing, with no time limit. Every pass rechecks
  ''' CheckSystemStatus; on failure it cancels homing and stops all five axes, then returns False.
  ''' Not busy and Complete returns True. Not busy and not Complete shows the error and returns
  ''' False. While busy it waits 1 ms.
  ''' </summary>
  Public Sub WaitTableGohome(ByVal AxisID As e_PPMotorID, ByRef Status As Boolean)

    Do While True

      If CheckSystemStatus() = False Then
        mPParmhardware.PPX.SetGoHomeCancel()
        mPParmhardware.PPX.StopNow()

        mPParmhardware.PPZ1.SetGoHomeCancel()
        mPParmhardware.PPZ1.StopNow()

        mPParmhardware.PPZ2.SetGoHomeCancel()
        mPParmhardware.PPZ2.StopNow()

        mPParmhardware.Needle.SetGoHomeCancel()
        mPParmhardware.Needle.StopNow()

        mPParmhardware.PPY.SetGoHomeCancel()
        mPParmhardware.PPY.StopNow()

        Status = False
        Exit Do
      End If

      Dim IsGoHomeReady As e_MotorHomeStatus = e_MotorHomeStatus.Ready, IsGoHomeBusy As Boolean = False
      Select Case AxisID
        Case e_PPMotorID.PPX
          IsGoHomeBusy = mPParmhardware.PPX.IsGoHomeBusy
          IsGoHomeReady = mPParmhardware.PPX.IsGoHomeReady


        Case e_PPMotorID.PPZ1
          IsGoHomeBusy = mPParmhardware.PPZ1.IsGoHomeBusy
          IsGoHomeReady = mPParmhardware.PPZ1.IsGoHomeReady

        Case e_PPMotorID.PPZ2
          IsGoHomeBusy = mPParmhardware.PPZ2.IsGoHomeBusy
          IsGoHomeReady = mPParmhardware.PPZ2.IsGoHomeReady


        Case e_PPMotorID.NeedleZ
          IsGoHomeBusy = mPParmhardware.Needle.IsGoHomeBusy
          IsGoHomeReady = mPParmhardware.Needle.IsGoHomeReady

        Case e_PPMotorID.PPY
          IsGoHomeBusy = mPParmhardware.PPY.IsGoHomeBusy
          IsGoHomeReady = mPParmhardware.PPY.IsGoHomeReady


      End Select
      If Not IsGoHomeBusy And IsGoHomeReady = e_MotorHomeStatus.Complete Then
        Status = True
        Exit Do
      ElseIf Not IsGoHomeBusy And IsGoHomeReady <> e_MotorHomeStatus.Complete Then
        ShowMessageString(My.Resources.Err_MsgString_E656b + " " + AxisID.ToString, "WaitTableGohome")
        Status = False
        Exit Do
      End If
      Thread.CurrentThread.Join(1)
    Loop

  End Sub

#End Region

#Region "TableGo/Cmd Sub"
  ''' <summary>
  ''' Starts an absolute move and returns at once; callers wait separately. True only for RunIngOK.
  ''' The five listed errors are shown; CannotMoving, which an unlisted ID also gets, returns False
  ''' silently. Index 0 is the default speed item; many callers pass 1.
  ''' </summary>
  Public Function TableGo(ByVal AxisID As e_PPMotorID, ByVal TargetPosition As Double, Optional ByVal RunSpeedIndex As Integer = 0) As Boolean
    Dim ReturnStatus As MotionDriver.e_MotorReturnStatus = e_MotorReturnStatus.CannotMoving
    Select Case AxisID
      Case e_PPMotorID.PPX
        ReturnStatus = mPParmhardware.PPX.StartGoAbs(TargetPosition, RunSpeedIndex)


      Case e_PPMotorID.PPZ1
        ReturnStatus = mPParmhardware.PPZ1.StartGoAbs(TargetPosition, RunSpeedIndex)


      Case e_PPMotorID.PPZ2
        ReturnStatus = mPParmhardware.PPZ2.StartGoAbs(TargetPosition, RunSpeedIndex)


      Case e_PPMotorID.NeedleZ
        ReturnStatus = mPParmhardware.Needle.StartGoAbs(TargetPosition, RunSpeedIndex)


      Case e_PPMotorID.PPY
        ReturnStatus = mPParmhardware.PPY.StartGoAbs(TargetPosition, RunSpeedIndex)


    End Select

    Select Case ReturnStatus
      Case e_MotorReturnStatus.RunIngOK
        Return True
      Case e_MotorReturnStatus.RunError_NoHome
        ShowMessageString(My.Resources.Err_MsgString_E655 + AxisID.ToString, "TableGo")
      Case e_MotorReturnStatus.RunError_OverMaxValue
        ShowMessageString(My.Resources.Err_MsgString_E654 + CStr(TargetPosition) + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
      Case e_MotorReturnStatus.RunError_LessMinValue
        ShowMessageString(My.Resources.Err_MsgString_E653 + CStr(TargetPosition) + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
      Case e_MotorReturnStatus.RunError_AboveHomePulse
        ShowMessageString(My.Resources.Err_MsgString_E652 + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
      Case e_MotorReturnStatus.RunError_OverPostiveLimit
        ShowMessageString(My.Resources.Err_MsgString_E651 + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
    End Select
    Return False
  End Function

#End Region

#Region "NeedleTableGo/Cmd Sub "
  ''' <summary>
  ''' Starts the chosen head and then the needle on the head's speed item 0, so both travel at one
  ''' profile, and waits for neither. Any axis other than PPZ1 or PPZ2 returns False before anything
  ''' moves. The needle's start result is checked first, then the head's; any error returns False.
  ''' </summary>
  Public Function NeedleUsePPZ_SameSpeedTableGo(ByVal AxisID As e_PPMotorID, ByVal NeedleTargetPosition As Double, ByVal PPZTargetPosition As Double) As Boolean
    Dim NeedleRunStatus As e_MotorReturnStatus, PPZRunStatus As e_MotorReturnStatus

    Dim NeedleRunSpeed As MotionSpeedParameter
    Select Case AxisID
      Case e_PPMotorID.PPZ1
        NeedleRunSpeed = mPParmhardware.PPZ1.GetItemSpeed(0)

      Case e_PPMotorID.PPZ2
        NeedleRunSpeed = mPParmhardware.PPZ2.GetItemSpeed(0)

      Case Else
        Return False

    End Select

    Select Case AxisID
      Case e_PPMotorID.PPZ1
        PPZRunStatus = mPParmhardware.PPZ1.StartGoAbs(PPZTargetPosition, NeedleRunSpeed)

      Case e_PPMotorID.PPZ2
        PPZRunStatus = mPParmhardware.PPZ2.StartGoAbs(PPZTargetPosition, NeedleRunSpeed)

      Case Else
        PPZRunStatus = e_MotorReturnStatus.CannotMoving

    End Select

    NeedleRunStatus = mPParmhardware.Needle.StartGoAbs(NeedleTargetPosition, NeedleRunSpeed)

    Select Case NeedleRunStatus
      Case e_MotorReturnStatus.RunError_NoHome
        ShowMessageString(My.Resources.Err_MsgString_E655 + AxisID.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.RunError_OverMaxValue
        ShowMessageString(My.Resources.Err_MsgString_E654 + CStr(NeedleTargetPosition) + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.RunError_LessMinValue
        ShowMessageString(My.Resources.Err_MsgString_E653 + CStr(NeedleTargetPosition) + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.RunError_AboveHomePulse
        ShowMessageString(My.Resources.Err_MsgString_E652 + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.RunError_OverPostiveLimit
        ShowMessageString(My.Resources.Err_MsgString_E651 + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.CannotMoving
        ShowMessageString(My.Resources.Err_MsgString_E657 + AxisID.ToString, "TableGo")
        Return False
      Case Else
        Select Case PPZRunStatus
          Case e_MotorReturnStatus.RunError_NoHome
            ShowMessageString(My.Resources.Err_MsgString_E655 + AxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.RunError_OverMaxValue
            ShowMessageString(My.Resources.Err_MsgString_E654 + CStr(PPZTargetPosition) + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.RunError_LessMinValue
            ShowMessageString(My.Resources.Err_MsgString_E653 + CStr(PPZTargetPosition) + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.RunError_AboveHomePulse
            ShowMessageString(My.Resources.Err_MsgString_E652 + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.RunError_OverPostiveLimit
            ShowMessageString(My.Resources.Err_MsgString_E651 + My.Resources.Err_Axis + AxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.CannotMoving
            ShowMessageString(My.Resources.Err_MsgString_E657 + AxisID.ToString, "TableGo")
            Return False
          Case Else
            Return True
        End Select
    End Select


  End Function

  ''' <summary>
  ''' Starts the needle on its speed item 1 and busy-waits, sleeping 1 ms a pass, until its encoder
  ''' reaches PPZCanGoNeedlePosition or it stops. Then it starts the head on the same speed. With
  ''' touch 1000 and h11 200 the head starts once the needle passes 1200. Both start results are
  ''' checked only after the head has been commanded.
  ''' </summary>
  Public Function PPZ_UseNeedleSameSpeedTableGo(ByVal PPAxisID As e_PPMotorID, ByVal PPZCanGoNeedlePosition As Double, ByVal NeedleTargetPosition As Double, ByVal PPZTargetPosition As Double) As Boolean
    Dim PPZRunStatus As e_MotorReturnStatus
    Dim NeedleRunSpeed As MotionSpeedParameter = mPParmhardware.Needle.GetItemSpeed(1)
    Dim NeedleRunStatus As e_MotorReturnStatus = mPParmhardware.Needle.StartGoAbs(NeedleTargetPosition, NeedleRunSpeed)

    '等針到位置後PPZ才能動
    Do
      Thread.CurrentThread.Join(1)
    Loop While GetEncoderPosition(e_PPMotorID.NeedleZ) - PPZCanGoNeedlePosition < 0 AndAlso Not IsTableStop(e_PPMotorID.NeedleZ)

    Select Case PPAxisID
      Case e_PPMotorID.PPZ1
        PPZRunStatus = mPParmhardware.PPZ1.StartGoAbs(PPZTargetPosition, NeedleRunSpeed)

      Case e_PPMotorID.PPZ2
        PPZRunStatus = mPParmhardware.PPZ2.StartGoAbs(PPZTargetPosition, NeedleRunSpeed)

      Case Else
        PPZRunStatus = e_MotorReturnStatus.CannotMoving

    End Select

    Select Case NeedleRunStatus
      Case e_MotorReturnStatus.RunError_NoHome
        ShowMessageString(My.Resources.Err_MsgString_E655 + e_PPMotorID.NeedleZ.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.RunError_OverMaxValue
        ShowMessageString(My.Resources.Err_MsgString_E654 + CStr(NeedleTargetPosition) + My.Resources.Err_Axis + e_PPMotorID.NeedleZ.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.RunError_LessMinValue
        ShowMessageString(My.Resources.Err_MsgString_E653 + CStr(NeedleTargetPosition) + My.Resources.Err_Axis + e_PPMotorID.NeedleZ.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.RunError_AboveHomePulse
        ShowMessageString(My.Resources.Err_MsgString_E652 + My.Resources.Err_Axis + e_PPMotorID.NeedleZ.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.RunError_OverPostiveLimit
        ShowMessageString(My.Resources.Err_MsgString_E651 + My.Resources.Err_Axis + e_PPMotorID.NeedleZ.ToString, "TableGo")
        Return False
      Case e_MotorReturnStatus.CannotMoving
        ShowMessageString(My.Resources.Err_MsgString_E657 + e_PPMotorID.NeedleZ.ToString, "TableGo")
        Return False
      Case Else
        Select Case PPZRunStatus
          Case e_MotorReturnStatus.RunError_NoHome
            ShowMessageString(My.Resources.Err_MsgString_E655 + PPAxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.RunError_OverMaxValue
            ShowMessageString(My.Resources.Err_MsgString_E654 + CStr(PPZTargetPosition) + My.Resources.Err_Axis + PPAxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.RunError_LessMinValue
            ShowMessageString(My.Resources.Err_MsgString_E653 + CStr(PPZTargetPosition) + My.Resources.Err_Axis + PPAxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.RunError_AboveHomePulse
            ShowMessageString(My.Resources.Err_MsgString_E652 + My.Resources.Err_Axis + PPAxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.RunError_OverPostiveLimit
            ShowMessageString(My.Resources.Err_MsgString_E651 + My.Resources.Err_Axis + PPAxisID.ToString, "TableGo")
            Return False
          Case e_MotorReturnStatus.CannotMoving
            ShowMessageString(My.Resources.Err_MsgString_E657 + PPAxisID.ToString, "TableGo")
            Return False
          Case Else
            Return True
        End Select
    End Select

  End Function

  ''' <summary>
  ''' PPZ2 target is PP2's pick height backed toward zero by PP1's distance between go-up and place.
  ''' PP2 ZPickDie 5200, PP1 ZgoUp 5540 and ZPlaceDie 5880 give 5200 - 340 = 4860. It always moves
  ''' PPZ2 at speed index 0, without waiting.
  ''' </summary>
  Private Sub PPZ2GoForPickUpPosition(ByVal PPPosition As PPparameter.PPArmPos)
    Dim PPZGoTargetPos As Double
    Dim PP2Pos As PPparameter.PPArmPos.PPpos = PPPosition.PP2Pos
    Dim PP1Pos As PPparameter.PPArmPos.PPpos = PPPosition.PP1Pos

    If PP2Pos.ZPickDie > 0 Then
      PPZGoTargetPos = PP2Pos.ZPickDie - Math.Abs(PP1Pos.ZgoUpPos - PP1Pos.ZPlaceDie)
    Else
      PPZGoTargetPos = PP2Pos.ZPickDie + Math.Abs(PP1Pos.ZgoUpPos - PP1Pos.ZPlaceDie)
    End If

    TableGo(e_PPMotorID.PPZ2, PPZGoTargetPos)
  End Sub

  ''' <summary>
  ''' Mirror of PPZ2GoForPickUpPosition: PPZ2 goes to PP2's place height backed off by PP1's go-up
  ''' to pick distance. 5880 - |5540 - 5200| = 5540, at the given speed index.
  ''' </summary>
  Private Sub PPZ2GoForPlaceUpPosition(ByVal PPPosition As PPparameter.PPArmPos, ByVal RunSpeedIndex As Integer)
    Dim PPZGoTargetPos As Double
    Dim PP2Pos As PPparameter.PPArmPos.PPpos = PPPosition.PP2Pos
    Dim PP1Pos As PPparameter.PPArmPos.PPpos = PPPosition.PP1Pos

    If PP2Pos.ZPlaceDie > 0 Then
      PPZGoTargetPos = PP2Pos.ZPlaceDie - Math.Abs(PP1Pos.ZgoUpPos - PP1Pos.ZPickDie)
    Else
      PPZGoTargetPos = PP2Pos.ZPlaceDie + Math.Abs(PP1Pos.ZgoUpPos - PP1Pos.ZPickDie)
    End If

    TableGo(e_PPMotorID.PPZ2, PPZGoTargetPos, RunSpeedIndex)
  End Sub


#End Region

#Region "PPZRunSpeed Change"
  ''' <summary>
  ''' Changes a running PPZ move to speed item 0's Max_Vel and Tacc. The callers start a lift at
  ''' index 1 and switch to item 0 once the head has cleared a set distance. Other IDs are ignored.
  ''' </summary>
  Public Sub PPZChangeRunSpeed(ByVal AxisID As e_PPMotorID)
    Dim PPZRunSpeed As MotionSpeedParameter
    Select Case AxisID
      Case e_PPMotorID.PPZ1
        PPZRunSpeed = mPParmhardware.PPZ1.GetItemSpeed(0)
        mPParmhardware.PPZ1.RunVelChange(PPZRunSpeed.Max_Vel, PPZRunSpeed.Tacc)

      Case e_PPMotorID.PPZ2
        PPZRunSpeed = mPParmhardware.PPZ2.GetItemSpeed(0)
        mPParmhardware.PPZ2.RunVelChange(PPZRunSpeed.Max_Vel, PPZRunSpeed.Tacc)


    End Select
  End Sub

#End Region

#End Region

#Region "PickAndPlace_New"

#Region "PickUP Sub"


  ''' <summary>
  ''' Runs at highest thread priority. It idles in 1 ms steps until a start arrives, leaving only
  ''' when cancel is seen while idle. It clears the start flag, runs one PickDownFinish for the
  ''' current head and then reports finish.
  ''' </summary>
  Private Sub PickLoop()
    System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Highest
    Do While True
      Do Until mPickLoopStart
        If mPickLoopCancel Then
          Exit Sub
        End If
        Thread.CurrentThread.Join(1)
      Loop
      mPickLoopStart = False

      PickDownFinish(mNowPickHeadID)
      mPickLoopFinish = True
    Loop
  End Sub

  ''' <summary>
  ''' 要先等Place to die finish 才能run
  ''' 要先等X Run Pick to Cal Vac on 才能run
  ''' </summary>
  ''' <param name="NowPickHeadID"></param>
  ''' <remarks></remarks>
  Private Sub PickDownFinish(ByVal NowPickHeadID As TopShareClass.e_PPArmHeadNum)
    ' Waits for PPX to stop and takes the timestamp that the settling waits below are measured
    ' from.
    aaRd_PPX_PickMoveValue = 1000
    Do While Not IsTableStop(e_PPMotorID.PPX)
      Thread.CurrentThread.Join(1)
    Loop
    Dim NowTime As Double
    NowTime = Timer.GetRealTimerInMs

    Dim NowPickPPZPosition As PPparameter.PPArmPos.PPpos, NowPlacePPZPosition As PPparameter.PPArmPos.PPpos
    Dim PickDie_BlueHeight As Double

    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      ' The blue tape wear increment for the picking head, added to the needle up target further
      ' down.
      PickDie_BlueHeight = aaa_CalAddBlueHeight(e_PPArmHeadNum.PP1Head)
    Else
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      PickDie_BlueHeight = aaa_CalAddBlueHeight(e_PPArmHeadNum.PP2Head)
    End If

    ' Needle up target for this head; PP2 uses the copy offset by the head height difference.
    Dim NeedleUpTouchPos As Double
    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      NeedleUpTouchPos = mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos
    Else
      NeedleUpTouchPos = mfrmPPParameter.aaRd_PPArmPos.NZGoUpForPP2Pos
    End If

    aaRd_PPX_PickMoveValue = 1100
    Dim PPXActual As Double, PPZActual As Double
    If aaWt_AutoRun_WaittingTime.IsUseFastMode Then
      '-------Fast Mode
      If aaWt_AutoPP_Process_Par.SettingTime_PP_INP_DelayTime = 0 Then
        'No need Time Chart
      Else
        ' Spins while within 2 ms of the target and sleeps 1 ms when further away, so the exit
        ' lands close to the set time. With a 15 ms delay, 10 ms elapsed gives -5 and a sleep;
        ' 13.5 ms gives -1.5 and a spin.
        Do
          PPZActual = Timer.GetRealTimerInMs - NowTime - aaWt_AutoPP_Process_Par.SettingTime_PP_INP_DelayTime
          If PPZActual >= 0 Then
            Exit Do
          End If
          If PPZActual < -2 Then
            Thread.CurrentThread.Join(1)
          End If
        Loop While True
      End If
    Else
      '----Norml Mode Delay to Wait Check Pick Vac On Finish
      If aaWt_AutoPP_Process_Par.SettingTime_PP_X_E = 0 Then
        'No need Time Chart
      Else
        Do
          PPZActual = Timer.GetRealTimerInMs - NowTime - aaWt_AutoPP_Process_Par.SettingTime_PP_X_E
          If PPZActual < 0 Then
            If PPZActual < -2 Then
              Thread.CurrentThread.Join(1)
            End If
          Else
            Exit Do
          End If
        Loop While True
      End If
    End If


    '--------Current is Fast and Normal Common-----------------
    aaRd_PPX_PickMoveValue = 1150

    Select Case ShareVariable.UserPath.MachineInfo.MachineModel
      Case e_MachineModel.VA
      Case e_MachineModel.VT_S1
      Case Else
        If PPX_StopDelayTime = 0 Then

        Else
          '判定X run finish 時機
          NowTime = Timer.GetRealTimerInMs
          Do
            PPXActual = Timer.GetRealTimerInMs - NowTime - PPX_StopDelayTime
            If PPXActual < 0 Then
              If PPXActual < -2 Then
                Thread.CurrentThread.Join(1)
              End If
            Else
              Exit Do
            End If
          Loop While True
        End If
    End Select

    aaRd_PPX_PickMoveValue = 1200
    ' Waits for the wafer-side in-position signal and clears it, so the next cycle waits for a
    ' fresh one.
    Do While aaWt_AutoRun_WaittingTime.IsWaferINP_Ready = False
      Thread.CurrentThread.Join(1)
    Loop

    aaWt_AutoRun_WaittingTime.IsWaferINP_Ready = False

    aaRd_PPX_PickMoveValue = 1300


    'Fast Mode and Normal Mode Need wait xgo to Pick Die
    Dim PickPPZAxis As e_PPMotorID = e_PPMotorID.PPZ1
    Dim NoCardRunOneNeddleOutSignal As Boolean = aaWt_CycleRunOption.aaa_TryRunMode(CycleRunOption.frmCycleRunOption.e_TryRunMode.PickOnlyOneNeedleBall)
    If NoCardRunOneNeddleOutSignal = False Then
      ' Needle and head start together on the head's speed profile, without waiting; the
      ' one-needle test mode skips the needle and sends PPZ1 only to the pick touch.
      NeedleUsePPZ_SameSpeedTableGo(PickPPZAxis, NeedleUpTouchPos, NowPickPPZPosition.ZPickDie)
      AddNeedleHeight_n_Count()
    Else
      'Not need Wait Z Actual Pos
      TableGo(PickPPZAxis, NowPickPPZPosition.PickTouchDiePos_µm)
    End If


    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      mfrmPPParameter.aaRd_MachineUseFrequency.PP1CupToUse()
      aaWt_frmMachineReport.aaa_AddPP1UseCount()
    Else
      mfrmPPParameter.aaRd_MachineUseFrequency.PP2CupToUse()
      aaWt_frmMachineReport.aaa_AddPP2UseCount()
    End If

    aaa_WaitTableStop(PickPPZAxis)

    aaRd_PPX_PickMoveValue = 1400

    ' When IsUsePepperPopVacuum is False this method does not set the start flag, so the wait
    ' below depends on another writer of the shared object.
    If IsUsePepperPopVacuum Then
      PepperPotVacuumOn()
      aaWt_AutoRun_WaittingTime.PepperPotVacuumStartOnTime = Timer.GetRealTimerInMs
      aaWt_AutoRun_WaittingTime.IsPepperPopVacuumStartOn = True
    End If


    '----判定Pepper pot vacuum sensor reach then need  check this time stamp
    Do While Not aaWt_AutoRun_WaittingTime.IsPepperPopVacuumStartOn
      Thread.CurrentThread.Join(1)
    Loop
    aaWt_AutoRun_WaittingTime.IsPepperPopVacuumStartOn = False

    '-----vacuum setting time
    Do While Timer.GetRealTimerInMs - aaWt_AutoRun_WaittingTime.PepperPotVacuumStartOnTime <= aaWt_AutoPP_Process_Par.SettingTime_PepperVacuumOn
      Thread.CurrentThread.Join(1)
    Loop


    aaa_WaitTableStop(e_PPMotorID.NeedleZ)

    aaRd_PPX_PickMoveValue = 1500
    ' A nonzero Double converts to True in Visual Basic, so only a zero delay is skipped.
    If aaWt_AutoPP_Process_Par.SettingTime_PPZDown Then
      Timer.RealDelayIn_ms(aaWt_AutoPP_Process_Par.SettingTime_PPZDown)
    End If

    ' The set blue tape height plus the wear increment from aaa_CalAddBlueHeight.
    Dim TotalBlueHeight As Double = mfrmPPParameter.aaRd_PPArmOffset.BlueHeight + PickDie_BlueHeight

    Dim NeedleUpTargetPos As Double = NeedleUpTouchPos + TotalBlueHeight
    ' The head ends h22 - h11 - blue short of its pick touch, never beyond it, since a negative
    ' result is set to 0. h22 300, h11 200 and blue 30 give 70, so touch 5000 targets 4930 while
    ' the needle targets go-up 1200 + 30 = 1230.
    Dim NeddleGoDownZgoUpOffset As Double = mfrmPPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset - mfrmPPParameter.aaRd_PPArmOffset.h11_PickDieOffset - TotalBlueHeight
    If NeddleGoDownZgoUpOffset < 0 Then NeddleGoDownZgoUpOffset = 0
    Dim PP1TouchPosNeedleGoUpOffset As Double = NowPickPPZPosition.PickTouchDiePos_µm - NeddleGoDownZgoUpOffset


    ' Together, both axes start at once; otherwise the head waits until the needle has stopped.
    If aaWt_AutoRun_WaittingTime.IsNeedleUpPapperPopTogetherDown Then
      '----------針與Paaper Pop 一起降
      If NoCardRunOneNeddleOutSignal = False Then
        TableGo(e_PPMotorID.NeedleZ, NeedleUpTargetPos, 1)
      End If
      TableGo(PickPPZAxis, PP1TouchPosNeedleGoUpOffset, 1)
      aaa_WaitTableStop(e_PPMotorID.NeedleZ)
      aaa_WaitTableStop(PickPPZAxis)
    Else
      '要先降Needle出來才降Pepper pot
      If NoCardRunOneNeddleOutSignal = False Then
        TableGo(e_PPMotorID.NeedleZ, NeedleUpTargetPos, 1)
      End If

      aaa_WaitTableStop(e_PPMotorID.NeedleZ)
      TableGo(PickPPZAxis, PP1TouchPosNeedleGoUpOffset, 1)
      aaa_WaitTableStop(PickPPZAxis)
    End If

    aaRd_PPX_PickMoveValue = 1600
    If aaWt_AutoPP_Process_Par.SettingTime_NeedleUpDelayTime Then
      Timer.RealDelayIn_ms(aaWt_AutoPP_Process_Par.SettingTime_NeedleUpDelayTime)
    End If

    ' For one customer value the head moves a further PepperpotDownAgain toward zero and
    ' optionally dwells before lifting.
    If aaWt_CustomerParameter.Customer = "加賀東芝" Then
      Dim PepperPotAgainDownPos As Double = PP1TouchPosNeedleGoUpOffset - aaWt_AutoPP_Process_Par.PepperpotDownAgain
      TableGo(PickPPZAxis, PepperPotAgainDownPos, 1)

      aaa_WaitTableStop(PickPPZAxis)

      '判定Pepper Pot 定位浪費時間
      If Not aaWt_AutoPP_Process_Par.PepperpotDownDelayTime_ms = 0 Then
        Timer.RealDelayIn_ms(aaWt_AutoPP_Process_Par.PepperpotDownDelayTime_ms)
      End If
    End If

    aaRd_PPX_PickMoveValue = 1700
    ' Starts the between-picks heights without waiting; the next cycle's start depends on them.
    aaa_PickMoveNextUpPosition()

    aaRd_PPX_PickMoveValue = 1800

  End Sub

#End Region
#Region "PlaceDie Sub"

  ''' <summary>
  ''' Same handshake as PickLoop, running PlaceDownFinish for the current head.
  ''' </summary>
  Private Sub PlaceLoop()
    System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Highest
    Do While True
      Do Until mPlaceLoopStart
        If mPlaceLoopCancel Then
          Exit Sub
        End If
        Thread.CurrentThread.Join(1)
      Loop
      mPlaceLoopStart = False

      PlaceDownFinish(mNowPickHeadID)
      mPlaceLoopFinish = True
    Loop
  End Sub

  ''' <summary>
  ''' PA variant of PlaceLoop; it also passes the cycle start time that PParmPlaceDie_Thread stored.
  ''' </summary>
  Private Sub PParmPlaceDieLoop()
    System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Highest
    Do While True
      Do Until mPlaceLoopStart
        If mPlaceLoopCancel Then
          Exit Sub
        End If
        Thread.CurrentThread.Join(1)
      Loop
      mPlaceLoopStart = False

      PParmPlaceDie(mNowPickHeadID, mCycleStartTimer)
      mPlaceLoopFinish = True
    Loop
  End Sub

  ''' <summary>
  ''' 要確定PPX is Place to die OK
  ''' </summary>
  ''' <param name="NowPickHeadID"></param>
  ''' <remarks></remarks>
  Private Sub PlaceDownFinish(ByVal NowPickHeadID As TopShareClass.e_PPArmHeadNum)
    ' Places with the head opposite the picking head, always on the PPZ2 axis. It waits for PPX to
    ' stop, the X settle time, the fast-mode in-position time and the PPX stop delay. It then
    ' consumes the bin-side in-position signal, lowers to ZPlaceDie at speed 1, counts the bond
    ' and starts the lift.
    aaRd_PPX_PlaceMoveValue = 200

    Do While Not IsTableStop(e_PPMotorID.PPX)
      Thread.CurrentThread.Join(1)
    Loop

    Dim NowTime As Double, PPXActual As Double
    NowTime = Timer.GetRealTimerInMs

    Dim NowPlacePPZPosition As PPparameter.PPArmPos.PPpos
    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    Else
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    End If

    aaRd_PPX_PlaceMoveValue = 300
    'Wait Back from RA Cup to RA Place Die Start
    If aaWt_AutoPP_Process_Par.SettingTime_PP_X_E = 0 Then
      'No need Time Chart
    Else
      Do
        PPXActual = Timer.GetRealTimerInMs - NowTime - aaWt_AutoPP_Process_Par.SettingTime_PP_X_E
        If PPXActual < 0 Then
          If PPXActual < -2 Then
            Thread.CurrentThread.Join(1)
          End If
        Else
          Exit Do
        End If
      Loop While True

    End If

    aaRd_PPX_PlaceMoveValue = 350

    ' Measured from the same stamp as the X settle wait, so the total is additive: X_E 20 and INP
    ' 10 end 30 ms after PPX stopped.
    If aaWt_AutoRun_WaittingTime.IsUseFastMode AndAlso Not aaWt_AutoPP_Process_Par.SettingTime_PP_INP_DelayTime = 0 Then
      '目前PA Fast Mode為Pick Place 同時Run不同時，所以時間上不須等Fast Mode
      'Wait Check Place Vac On Finish Start
      Do
        PPXActual = Timer.GetRealTimerInMs - NowTime - aaWt_AutoPP_Process_Par.SettingTime_PP_X_E - aaWt_AutoPP_Process_Par.SettingTime_PP_INP_DelayTime
        If PPXActual < 0 Then
          If PPXActual < -2 Then
            Thread.CurrentThread.Join(1)
          End If
        Else
          Exit Do
        End If
      Loop While True

    End If

    aaRd_PPX_PlaceMoveValue = 400

    Select Case ShareVariable.UserPath.MachineInfo.MachineModel
      Case e_MachineModel.VA
      Case e_MachineModel.VT_S1
      Case Else
        If PPX_StopDelayTime = 0 Then

        Else
          '判定X run finish 時機
          NowTime = Timer.GetRealTimerInMs
          Do
            PPXActual = Timer.GetRealTimerInMs - NowTime - PPX_StopDelayTime
            If PPXActual < 0 Then
              If PPXActual < -2 Then
                Thread.CurrentThread.Join(1)
              End If
            Else
              Exit Do
            End If
          Loop While True
        End If
    End Select

    aaRd_PPX_PlaceMoveValue = 500
    ' Consumes the bin-side in-position signal so the next placement needs a new one.
    Do While aaWt_AutoRun_WaittingTime.IsBinINP_Ready = False
      Thread.CurrentThread.Join(1)
    Loop

    aaWt_AutoRun_WaittingTime.IsBinINP_Ready = False

    aaRd_PPX_PlaceMoveValue = 600

    'Go Away from RA Place Die Start
    Dim PlacePPZAxis As e_PPMotorID = e_PPMotorID.PPZ2

    TableGo(PlacePPZAxis, NowPlacePPZPosition.ZPlaceDie, 1)

    aaRd_PPX_PlaceMoveValue = 700
    mfrmPPParameter.aaRd_MachineUseFrequency.AddBondDieCount()
    aaWt_frmMachineReport.aaa_AddBondCount()

    aaa_WaitTableStop(PlacePPZAxis)

    aaRd_PPX_PlaceMoveValue = 800

    'Place Down Bin Island Vacuum
    If Not mPParmhardware.BinIslandVacuum Is Nothing AndAlso IsUseBinIslandVacuum Then
      BinIslandVacuumOn()
    End If
    aaRd_PPX_PlaceMoveValue = 850

    ' With place air on, the placing head's vacuum goes off on the die and returns to OnNoGo after
    ' the lift has started.
    If aaWt_AutoRun_WaittingTime.IsUsePlaceAir Then

      If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
        PP2VacuumOff()
      Else
        PP1VacuumOff()
      End If
    End If

    aaRd_PPX_PlaceMoveValue = 900

    Dim PlaceDelayTime As Double
    PlaceDelayTime = aaWt_AutoPP_Process_Par.SettingTime_PlaceDelayTime
    If Not PlaceDelayTime = 0 Then
      Timer.RealDelayIn_ms(PlaceDelayTime)
    End If

    aaRd_PPX_PlaceMoveValue = 1000
    aaa_PlaceMoveNextUpPosition(NowPickHeadID)

    If aaWt_AutoRun_WaittingTime.IsUsePlaceAir Then
      If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
        PP2VacuumNoGo()
      Else
        PP1VacuumNoGo()
      End If
    End If

    aaRd_PPX_PlaceMoveValue = 1100
  End Sub

  ''' <summary>
  ''' PA placement. Head 0 picking means PP2 places on PPZ2; otherwise PP1 places on PPZ1. It
  ''' consumes IsBinGoSuccess, then waits until PPZPlaceGoDown_Wait_PPX_Z + BinDelayTime after the
  ''' cycle start: start 1000 ms with 40 + 15 lowers at 1055 ms. After the place delay PPZ1 lifts to
  ''' go-up, and PPZ2 lifts through PPZ2GoForPickUpPosition.
  ''' </summary>
  Private Sub PParmPlaceDie(ByVal NowPickHeadID As Integer, ByVal CycleStartTimer As Double)
    System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Highest
    System.Threading.Thread.CurrentThread.IsBackground = False

    Dim NowPlacePPZPosition As PPparameter.PPArmPos.PPpos, NowPlacePPZMotor As e_PPMotorID
    Dim PlaceDelayTime As Double
    If NowPickHeadID = 0 Then
      NowPlacePPZMotor = e_PPMotorID.PPZ2
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    Else
      NowPlacePPZMotor = e_PPMotorID.PPZ1
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    End If

    aaRd_PPX_PlaceMoveValue = 200
    Do While Not aaWt_AutoRun_WaittingTime.IsBinGoSuccess
      Thread.CurrentThread.Join(1)
    Loop
    aaWt_AutoRun_WaittingTime.IsBinGoSuccess = False

    aaRd_PPX_PlaceMoveValue = 300
    Do While Timer.GetRealTimerInMs - CycleStartTimer < aaWt_AutoRun_WaittingTime.PPZPlaceGoDown_Wait_PPX_Z + aaWt_AutoRun_WaittingTime.BinDelayTime
      Thread.CurrentThread.Join(1)
    Loop

    aaRd_PPX_PlaceMoveValue = 400
    TableGo(NowPlacePPZMotor, NowPlacePPZPosition.ZPlaceDie)

    aaRd_PPX_PlaceMoveValue = 500
    mfrmPPParameter.aaRd_MachineUseFrequency.AddBondDieCount()
    aaWt_frmMachineReport.aaa_AddBondCount()

    aaa_WaitTableStop(NowPlacePPZMotor)

    aaRd_PPX_PlaceMoveValue = 600
    If Not mPParmhardware.BinIslandVacuum Is Nothing AndAlso IsUseBinIslandVacuum Then
      BinIslandVacuumOn()
    End If

    aaRd_PPX_PlaceMoveValue = 650
    If aaWt_AutoRun_WaittingTime.IsUsePlaceAir Then
      If NowPickHeadID = 0 Then
        PP2VacuumOff()
      Else
        PP1VacuumOff()
      End If
    End If

    aaRd_PPX_PlaceMoveValue = 700
    PlaceDelayTime = aaWt_AutoPP_Process_Par.SettingTime_PlaceDelayTime
    If Not PlaceDelayTime = 0 Then
      Timer.RealDelayIn_ms(PlaceDelayTime)
    End If

    aaRd_PPX_PlaceMoveValue = 800
    If NowPlacePPZMotor = e_PPMotorID.PPZ1 Then
      TableGo(NowPlacePPZMotor, NowPlacePPZPosition.ZgoUpPos)
    Else
      PPZ2GoForPickUpPosition(mfrmPPParameter.aaRd_PPArmPos)
    End If

    aaRd_PPX_PlaceMoveValue = 900
  End Sub

#End Region

#End Region


#End Region

#Region "Pick/Place to Go Home"


#Region "撿起再放"

  ''' <summary>
  ''' Each vacuum helper starts one output in the named mode without waiting; On, Off and OnNoGo are
  ''' the three modes this class uses.
  ''' </summary>
  Public Sub PP1VacuumOn()
    mPParmhardware.PP1Vacuum.StartGo(e_IOStatusMode.On)
  End Sub

  Public Sub PP2VacuumOn()
    mPParmhardware.PP2Vacuum.StartGo(e_IOStatusMode.On)
  End Sub

  Public Sub PP1VacuumOff()
    mPParmhardware.PP1Vacuum.StartGo(e_IOStatusMode.Off)
  End Sub

  Public Sub PP2VacuumOff()
    mPParmhardware.PP2Vacuum.StartGo(e_IOStatusMode.Off)
  End Sub

  Public Sub PP1VacuumNoGo()
    mPParmhardware.PP1Vacuum.StartGo(e_IOStatusMode.OnNoGo)
  End Sub

  Public Sub PP2VacuumNoGo()
    mPParmhardware.PP2Vacuum.StartGo(e_IOStatusMode.OnNoGo)
  End Sub

  ''' <summary>
  ''' Unlisted vacuum IDs are ignored.
  ''' </summary>
  Public Sub VacuumGo(ByVal VacuumID As e_PPArmVacuumID, ByVal Action As e_IOStatusMode)
    Select Case VacuumID
      Case e_PPArmVacuumID.VacPPZ1
        mPParmhardware.PP1Vacuum.StartGo(Action)

      Case e_PPArmVacuumID.VacPPZ2
        mPParmhardware.PP2Vacuum.StartGo(Action)

      Case e_PPArmVacuumID.VacPepperPot
        mPParmhardware.PepperPotVacuum.StartGo(Action)

      Case e_PPArmVacuumID.VacTrashCan
        mPParmhardware.DieTrashCan.StartGo(Action)

    End Select
  End Sub

  Public Sub PepperPotVacuumOn()
    mPParmhardware.PepperPotVacuum.StartGo(e_IOStatusMode.On)
  End Sub
  Public Sub PepperPotVacuumOff()
    mPParmhardware.PepperPotVacuum.StartGo(e_IOStatusMode.Off)
  End Sub
  Public Sub PepperPotVacuumNoGo()
    mPParmhardware.PepperPotVacuum.StartGo(e_IOStatusMode.OnNoGo)
  End Sub
  Public Sub BinIslandVacuumOn()
    mPParmhardware.BinIslandVacuum.StartGo(e_IOStatusMode.On)
  End Sub

#End Region

#Region "垃圾桶 Bin Island Sub"
  Public Sub TrashVacuumOn()
    mPParmhardware.DieTrashCan.StartGo(e_IOStatusMode.On)
  End Sub

  Public Sub TrashVacuumOff()
    mPParmhardware.DieTrashCan.StartGo(e_IOStatusMode.Off)
  End Sub

  ''' <summary>
  ''' Drops a die stuck on a head into the trash can. It sets the die-exist threshold, homes the
  ''' needle and lifts both heads, then rotates PPX to the trash X and lets it settle. With the head
  ''' vacuum off, the trash vacuum pulses TrashCanOnOff_C times; the head vacuum then returns and
  ''' settles 500 ms. Status is True once the head's flow sensor no longer reads Active; under
  ''' mNoICcanRunF that check is skipped, so Status is True.
  ''' </summary>
  Public Sub SUB_PutDie_to_UnloadTrashCan(ByVal HeadId As TopShareClass.e_PPArmHeadNum, ByVal ADFlow As frmADFlow, ByVal IsAddCount As Boolean, ByRef Status As Boolean)
    Dim PPZPosition As PPparameter.PPArmPos.PPpos
    Dim VacuumID As e_PPArmVacuumID
    If HeadId = e_PPArmHeadNum.PP1Head Then
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      VacuumID = e_PPArmVacuumID.VacPPZ1
    Else
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      VacuumID = e_PPArmVacuumID.VacPPZ2
    End If

    ADFlow.SetCheckDieExistThreshold(HeadId)
    SUB_NeedleGoHome_ZgoUp()

    TableGo(e_PPMotorID.PPX, PPZPosition.XGoTrashCan, 1)
    aaa_WaitTableStop(e_PPMotorID.PPX)
    WaitmS(aaWt_AutoPP_Process_Par.SettingTime_PP_X_E)

    VacuumGo(VacuumID, e_IOStatusMode.Off)

    ' A pulse count of 0 is replaced with 1 in the parameters, so at least one pulse runs and the
    ' stored value changes.
    If mfrmPPParameter.aaRd_PPArmAlarm.TrashCanOnOff_C = 0 Then
      mfrmPPParameter.aaRd_PPArmAlarm.TrashCanOnOff_C = 1
    End If
    For L As Integer = 1 To mfrmPPParameter.aaRd_PPArmAlarm.TrashCanOnOff_C
      TrashVacuumOn()
      WaitmS(mfrmPPParameter.aaRd_PPArmTimer.TrashCanVacOnmS)
      TrashVacuumOff()
      WaitmS(mfrmPPParameter.aaRd_PPArmTimer.TrashCanVacOFFmS)
    Next

    VacuumGo(VacuumID, e_IOStatusMode.On)
    WaitmS(500)

    If IsAddCount Then
      mfrmPPParameter.aaRd_MachineUseFrequency.AddPickupFailCount()
      aaWt_frmMachineReport.aaa_AddPickupFailCount()
    End If

    Status = Not IsPPZFlowSensorActive(HeadId, False)
  End Sub


#End Region

  ''' <summary>
  '''  - 更新計算PickBlueHeigh
  '''  - 計算藍膜
  ''' </summary>
  ''' <param name="HeadID"></param>
  ''' <remarks></remarks>
  Public Function aaa_CalAddBlueHeight(ByVal HeadID As TopShareClass.e_PPArmHeadNum) As Double

    ' Blue tape height increment from the head's pick count: whole multiples of
    ' AddBlue_CupUsedTimes times AddBlue_µm, capped at 100. 2500 picks at 1000 per step and 5 µm
    ' give 2 x 5 = 10. A step count of 0 returns 0.
    Dim UseTime As Double
    If HeadID = e_PPArmHeadNum.PP1Head Then
      UseTime = mfrmPPParameter.aaRd_MachineUseFrequency.PP1PickUseTimes
    Else
      UseTime = mfrmPPParameter.aaRd_MachineUseFrequency.PP2PickUseTimes

    End If
    With mfrmPPParameter.aaRd_PPFilmPar

      If .AddBlue_CupUsedTimes = 0 Then
        Return 0

      End If

      Dim nBlue As Double
      nBlue = CLng(UseTime) \ .AddBlue_CupUsedTimes
      Dim BlueDiffHeigh As Double
      BlueDiffHeigh = nBlue * .AddBlue_µm

      If BlueDiffHeigh > 100 Then
        BlueDiffHeigh = 100
      End If
      Return BlueDiffHeigh

    End With

  End Function

#Region "Single Head Use SUB"

  ''' <summary>
  ''' One head alone picks a die. After the rotate phase, a die still on the pick head goes to the
  ''' trash, with an error if it stays attached. Otherwise the finish phase runs with pick only,
  ''' then the needle sequence. Afterwards the pepper pot vacuum goes off and the off time is
  ''' recorded.
  ''' </summary>
  Public Sub PPArmSingleHeadDiePick(ByVal PickHeadID01 As TopShareClass.e_PPArmHeadNum, ByVal ADFlow As frmADFlow)
    Dim PPickHeadwithDie As Boolean = False
    Dim PPlaceHeadwithDie As Boolean = False
    Dim CycleStartTime As Double = Timer.GetRealTimerInMs

    PickandPlace_01_Rotate(PickHeadID01, CycleStartTime, PPickHeadwithDie, PPlaceHeadwithDie)

    If PPickHeadwithDie Then
      '吸頭上還有die，先丟到垃圾桶
      Dim PutDieStatus As Boolean = False
      SUB_PutDie_to_UnloadTrashCan(PickHeadID01, ADFlow, True, PutDieStatus)
      If Not PutDieStatus Then
        ' The message uses the first four characters of the head's enum name.
        ShowMessageString(My.Resources.Err_MsgString_E753 + PickHeadID01.ToString.Substring(0, 4) + My.Resources.Err_Attach, "PPArmSingleHeadDiePick")
      End If
    Else
      Dim EnablePickHead As Boolean = True
      PickandPlace_02_Finish(PickHeadID01, CycleStartTime, EnablePickHead, False)
      PickUp_NeedleUp_n_StartNeedleDown(PickHeadID01, CycleStartTime, EnablePickHead, True)
      PepperPotVacuumOff()
      aaWt_AutoRun_WaittingTime.PepperPotVacuumStartOffTime = Timer.GetRealTimerInMs
    End If
  End Sub

  ''' <summary>
  ''' One head alone places: PPX rotates to the other head's pick X, then the head goes down to
  ''' ZPlaceDie and back to ZgoUpPos, waiting after each move. PP2Head uses PPZ2; any other value
  ''' uses PPZ1.
  ''' </summary>
  Public Sub PPArmSingleHeadDiePlace(ByVal PlaceHeadId01 As TopShareClass.e_PPArmHeadNum)
    Dim PickPPZPosition As PPparameter.PPArmPos.PPpos, PlacePPZPosition As PPparameter.PPArmPos.PPpos
    Dim PlacePPZMotor As Motor
    Dim PlacePPZMotorID As e_PPMotorID
    Dim PlaceVacuumID As e_PPArmVacuumID

    If PlaceHeadId01 = e_PPArmHeadNum.PP2Head Then
      PickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      PlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      PlaceVacuumID = e_PPArmVacuumID.VacPPZ2
      PlacePPZMotorID = e_PPMotorID.PPZ2
      PlacePPZMotor = mPParmhardware.PPZ2
    Else
      PickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      PlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      PlaceVacuumID = e_PPArmVacuumID.VacPPZ1
      PlacePPZMotorID = e_PPMotorID.PPZ1
      PlacePPZMotor = mPParmhardware.PPZ1
    End If

    SUB_PPXRotateToPickPos_n_NeedleGoHome(1 - PlaceHeadId01)

    TableGo(PlacePPZMotorID, PlacePPZPosition.ZPlaceDie)
    aaa_WaitTableStop(PlacePPZMotorID)

    TableGo(PlacePPZMotorID, PlacePPZPosition.ZgoUpPos)
    aaa_WaitTableStop(PlacePPZMotorID)
    WaitmS(2)
  End Sub

#End Region

#Region "Test Flow"
  ''' <summary>
  ''' Test rotation. PPX moves to the pick head's X, the needle waits and then goes to the lower
  ''' go-back, and the latches and flow thresholds are reset. After PPX stops, it reports whether
  ''' the pick head still holds a die and whether the other head holds one.
  ''' </summary>
  Public Sub PickandPlace_Rotate(ByVal NowPickHeadID As TopShareClass.e_PPArmHeadNum, ByRef PPickHeadwithDie As Boolean, ByRef PPlaceHeadwithDie As Boolean)

    Dim PPXRunValue As Integer = 0

    Dim NowPickPPZPosition As PPparameter.PPArmPos.PPpos, NowPlacePPZPosition As PPparameter.PPArmPos.PPpos
    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    Else
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    End If

    ' Speed index 1 is used only when the place head's X differs from the current PPX command by
    ' more than 1; with command 10000 and XPickDie 10000.5 the move uses index 0.
    If Math.Abs(NowPlacePPZPosition.XPickDie - mPParmhardware.PPX.CommandPosition) > 1 Then '如果與前一站相同就不必再計PPXRunValue
      PPXRunValue = 1
    End If

    aaRd_PPX_PickMoveValue = 500
    TableGo(e_PPMotorID.PPX, NowPickPPZPosition.XPickDie, PPXRunValue)

    aaRd_PPX_PickMoveValue = 600

    'Run Needle Min(Pick, Place Head) 與Need等PPZ2 run到 Pre-Bond
    Dim GoNeedlePosition As Double
    With mfrmPPParameter.aaRd_PPArmPos
      If .NZGobackPos < .NZGobackForPP2Pos Then
        GoNeedlePosition = .NZGobackPos
      Else
        GoNeedlePosition = .NZGobackForPP2Pos

      End If
    End With

    '先停住Run Needle
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)

    TableGo(e_PPMotorID.NeedleZ, GoNeedlePosition)

    If aaWt_AutoRun_WaittingTime.IsUsePlaceAir Then
      PP1VacuumOn()
      PP2VacuumOn()
    End If

    Dim ChkHeadId01 As TopShareClass.e_PPArmHeadNum = 1 - NowPickHeadID
    aaWt_frmADFlow.LatchClose(e_PPArmHeadNum.PP1Head)
    aaWt_frmADFlow.LatchClose(e_PPArmHeadNum.PP2Head)

    aaWt_frmADFlow.SetCheckDieEmptyThreshold(NowPickHeadID)
    aaWt_frmADFlow.SetCheckDieExistThreshold(ChkHeadId01)

    Dim CheckDieMapHasData As Boolean = True '先設定是待吸會來的作場

    If ChkHeadId01 = e_PPArmHeadNum.PP1Head Then
      If PP1_Head_DieTestData Is Nothing Then
        CheckDieMapHasData = False
      End If
    Else
      If PP2_Head_DieTestData Is Nothing Then
        CheckDieMapHasData = False
      End If
    End If


    aaRd_PPX_PickMoveValue = 700

    '等到Table Stop再做動作
    Do While Not IsTableStop(e_PPMotorID.PPX)
      Thread.CurrentThread.Join(1)
    Loop

    aaRd_PPX_PickMoveValue = 800
    '要等OK才算
    If mNoICcanRunF Then
      PPickHeadwithDie = False
      PPlaceHeadwithDie = CheckDieMapHasData

    Else
      aaRd_CheckFlowStatus = 100
      PPickHeadwithDie = False
      ' A die is reported on the pick head only when its flow is Active and the empty-die test
      ' mode is off; in that case its latch is started. The other head counts as loaded when its
      ' flow is Active or the full-die test mode has map data; otherwise its latch is started.
      If Not IsPPZFlowSensorActive(NowPickHeadID, True) OrElse aaWt_CycleRunOption.aaa_TryRunMode(CycleRunOption.frmCycleRunOption.e_TryRunMode.EmptyDieWithStopRunAfter4strip) Then
        PPickHeadwithDie = False
      Else
        ' 這有無die要看你程式中對於此動作時pick的站有無die
        aaWt_frmADFlow.LatchStart(NowPickHeadID)
        PPickHeadwithDie = True
      End If

      If IsPPZFlowSensorActive(ChkHeadId01, True) OrElse (aaWt_CycleRunOption.aaa_TryRunMode(CycleRunOption.frmCycleRunOption.e_TryRunMode.FullDieWithStopRunAfter3strip) And CheckDieMapHasData) Then
        '這有無die要看你程式中對於此動作時prace的站有無die & Finish Run N Pick And Place
        PPlaceHeadwithDie = True
      Else
        aaWt_frmADFlow.LatchStart(ChkHeadId01)
        PPlaceHeadwithDie = False
      End If
    End If
    aaRd_PPX_PickMoveValue = 900

  End Sub


  ''' <summary>
  ''' Rotate phase of a full cycle. It first waits until both heads are clear of their stations: the
  ''' other head far enough from its pick height, the pick head far enough from its place touch.
  ''' Each wait may end early once 100 ms have passed and the axis has stopped. It then waits for
  ''' the wafer delay and starts PPX toward the pick X. CycleStartTime is rewritten for the caller,
  ''' and die presence on both heads is reported.
  ''' </summary>
  Public Sub PickandPlace_01_Rotate(ByVal NowPickHeadID As TopShareClass.e_PPArmHeadNum, ByRef CycleStartTime As Double, ByRef PPickHeadwithDie As Boolean, ByRef PPlaceHeadwithDie As Boolean)
    Dim PPXRunValue As Integer = 0
    aaRd_PPX_PickMoveValue = 200

    Dim PPZPosition As Double, OverWaitMs As Double
    Dim NowPickPPZPosition As PPparameter.PPArmPos.PPpos, NowPlacePPZPosition As PPparameter.PPArmPos.PPpos
    Dim WaitUpPPZPosition As PPparameter.PPArmPos.PPpos, WaitDownPPZPosition As PPparameter.PPArmPos.PPpos
    Dim NowPickPPZMotor As e_PPMotorID, NowPlacePPZMotor As e_PPMotorID
    Dim WaitUpPPZMotor As e_PPMotorID, WaitDownPPZMotor As e_PPMotorID
    Dim ClearDistance As Double
    Dim NowTime As Double
    Dim WaitLoopCount As Integer

    ' ChkHeadId01 is the other head (1 − pick head, so 0↔1). Its flow is checked for a die,
    ' while the pick head's flow is checked for empty.
    Dim ChkHeadId01 As TopShareClass.e_PPArmHeadNum = 1 - NowPickHeadID

    '設定check die exist進氣流量的閥值
    'check die exist的時候有die存在才吸，沒有die才放
    aaWt_frmADFlow.LatchClose(e_PPArmHeadNum.PP1Head)
    aaWt_frmADFlow.LatchClose(e_PPArmHeadNum.PP2Head)

    aaWt_frmADFlow.SetCheckDieEmptyThreshold(NowPickHeadID)
    aaWt_frmADFlow.SetCheckDieExistThreshold(ChkHeadId01)

    '先設定是待吸會來的作場
    Dim CheckDieMapHasData As Boolean = True

    If ChkHeadId01 = e_PPArmHeadNum.PP1Head Then
      If PP1_Head_DieTestData Is Nothing Then
        CheckDieMapHasData = False
      End If
    Else
      If PP2_Head_DieTestData Is Nothing Then
        CheckDieMapHasData = False
      End If
    End If

    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      WaitUpPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      WaitDownPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
      NowPlacePPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      WaitUpPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
      WaitDownPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      NowPickPPZMotor = e_PPMotorID.PPZ1
      NowPlacePPZMotor = e_PPMotorID.PPZ2
      WaitUpPPZMotor = e_PPMotorID.PPZ2
      WaitDownPPZMotor = e_PPMotorID.PPZ1
    Else
      NowPickPPZMotor = e_PPMotorID.PPZ2
      NowPlacePPZMotor = e_PPMotorID.PPZ1
      WaitUpPPZMotor = e_PPMotorID.PPZ1
      WaitDownPPZMotor = e_PPMotorID.PPZ2
    End If

    NowTime = Timer.GetRealTimerInMs

    '-------------PPX Move Up and Run Down Start------------------------------------
    aaRd_PPX_PickMoveValue = 300
    ' Clearance for the other head is the larger of SafeHeight + h22 and SafeHeight + die, plus
    ' that head's ZPickDie-to-touch gap. SafeHeight 100, h22 300, die 150 and gap 200 give 400 +
    ' 200 = 600; with h22 100 it is 250 + 200 = 450.
    ClearDistance = mfrmPPParameter.aaRd_PPArmOffset.SafeHeight + mfrmPPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset

    Dim GoSafeTouchDieHeight As Double
    GoSafeTouchDieHeight = mfrmPPParameter.aaRd_PPArmOffset.SafeHeight + aaWt_CustomProductParameter.DieHeight
    Dim ZTouchDieDiff_µm As Double
    ZTouchDieDiff_µm = Math.Abs(WaitUpPPZPosition.ZPickDie - WaitUpPPZPosition.PickTouchDiePos_µm)
    If ClearDistance > GoSafeTouchDieHeight Then
      ClearDistance += ZTouchDieDiff_µm
    Else
      ClearDistance = GoSafeTouchDieHeight + ZTouchDieDiff_µm
    End If

    WaitLoopCount = 0
    ' Sleeps 1 ms only every 12th pass to keep the poll fast. It leaves when the clearance is
    ' reached, or after 100 ms from NowTime once the axis has stopped.
    Do
      PPZPosition = GetEncoderPosition(WaitUpPPZMotor)
      If WaitLoopCount > 10 Then
        Thread.CurrentThread.Join(1)
        WaitLoopCount = 0
      Else
        WaitLoopCount += 1
      End If
    Loop While Math.Abs(PPZPosition - WaitUpPPZPosition.ZPickDie) < ClearDistance AndAlso (Timer.GetRealTimerInMs - NowTime <= 100 OrElse Not IsTableStop(WaitUpPPZMotor))

    aaRd_PPX_PickMoveValue = 400

    ClearDistance = mfrmPPParameter.aaRd_PPArmOffset.SafeHeight + aaWt_CustomProductParameter.DieHeight

    WaitLoopCount = 0
    Do
      PPZPosition = GetEncoderPosition(WaitDownPPZMotor)
      If WaitLoopCount > 10 Then
        Thread.CurrentThread.Join(1)
        WaitLoopCount = 0
      Else
        WaitLoopCount += 1
      End If
    Loop While Math.Abs(PPZPosition - WaitDownPPZPosition.PlaceTouchDiePos_µm) < ClearDistance AndAlso (Timer.GetRealTimerInMs - NowTime <= 100 OrElse Not IsTableStop(WaitDownPPZMotor))

    aaRd_PPX_PickMoveValue = 500

    ' Only a head whose vacuum is Off is switched to OnNoGo.
    If aaWt_AutoRun_WaittingTime.IsUsePlaceAir Then
      If mPParmhardware.PP1Vacuum.GoStatus = e_IOStatusMode.Off Then
        PP1VacuumNoGo()
      End If

      If mPParmhardware.PP2Vacuum.GoStatus = e_IOStatusMode.Off Then
        PP2VacuumNoGo()
      End If
    End If

    '-------X Run On Deg Start--------
    aaRd_PPX_PickMoveValue = 600

    Do While aaWt_AutoRun_WaittingTime.IsWaferDelayTime1Ready = False
      Thread.CurrentThread.Join(1)
    Loop
    '-------X Run On Deg End--------
    aaRd_PPX_PickMoveValue = 700
    Do
      ' PPX may start only after PPX_Wait_WaferGo_X + WaferDelayTime1 from the cycle start: 30 +
      ' 20 means 50 ms.
      OverWaitMs = Timer.GetRealTimerInMs - CycleStartTime - (aaWt_AutoRun_WaittingTime.PPX_Wait_WaferGo_X + aaWt_AutoRun_WaittingTime.WaferDelayTime1)
      If OverWaitMs < 0 Then
        If OverWaitMs < -2 Then
          Thread.CurrentThread.Join(1)
        End If
      Else
        Exit Do
      End If
    Loop While True

    aaRd_PPX_PickMoveValue = 800
    '-------------PPX Move Up and Run Down End------------------------------------

    If Math.Abs(NowPlacePPZPosition.XPickDie - mPParmhardware.PPX.CommandPosition) > 1 Then '如果與前一站相同就不必再計PPXRunValue
      PPXRunValue = 1
    End If

    aaRd_PPX_PickMoveValue = 900

    TableGo(e_PPMotorID.PPX, NowPickPPZPosition.XPickDie, PPXRunValue)
    ' Backdates the new cycle start by PPX_Wait_WaferGo_X, so later offsets share the caller's
    ' time base: PPX starting at 1000 ms with a wait of 30 stores 970.
    CycleStartTime = Timer.GetRealTimerInMs - aaWt_AutoRun_WaittingTime.PPX_Wait_WaferGo_X

    If aaWt_AutoRun_WaittingTime.IsUsePlaceAir Then
      PP1VacuumOn()
      PP2VacuumOn()
    End If

    '-------------Needle Move Up and Run Down Start--------------
    aaRd_PPX_PickMoveValue = 1000

    Do
      ' Die checks happen PPZPickGoDown_Wait_PPX_Y + 2 ms after the rewritten cycle start.
      OverWaitMs = Timer.GetRealTimerInMs - CycleStartTime - (aaWt_AutoRun_WaittingTime.PPZPickGoDown_Wait_PPX_Y + 2)
      If OverWaitMs < 0 Then
        If OverWaitMs < -2 Then
          Thread.CurrentThread.Join(1)
        End If
      Else
        Exit Do
      End If
    Loop While True


    aaRd_PPX_PickMoveValue = 1100

    If mNoICcanRunF Then
      PPickHeadwithDie = False
      PPlaceHeadwithDie = CheckDieMapHasData
    Else
      aaRd_CheckFlowStatus = 100
      If Not IsPPZFlowSensorActive(NowPickHeadID, True) OrElse aaWt_CycleRunOption.aaa_TryRunMode(CycleRunOption.frmCycleRunOption.e_TryRunMode.EmptyDieWithStopRunAfter4strip) Then
        PPickHeadwithDie = False
      Else
        ' 這有無die要看你程式中對於此動作時pick的站有無die
        aaWt_frmADFlow.LatchStart(NowPickHeadID)
        PPickHeadwithDie = True
      End If

      If IsPPZFlowSensorActive(ChkHeadId01, True) OrElse (aaWt_CycleRunOption.aaa_TryRunMode(CycleRunOption.frmCycleRunOption.e_TryRunMode.FullDieWithStopRunAfter3strip) And CheckDieMapHasData) Then
        '這有無die要看你程式中對於此動作時prace的站有無die & Finish Run N Pick And Place
        PPlaceHeadwithDie = True
      Else
        aaWt_frmADFlow.LatchStart(ChkHeadId01)
        PPlaceHeadwithDie = False
      End If
    End If


    aaRd_PPX_PickMoveValue = 1200
    Do
      OverWaitMs = Timer.GetRealTimerInMs - CycleStartTime - (aaWt_AutoRun_WaittingTime.PPZPickGoDown_Wait_PPX_Y + 2)
      If OverWaitMs < 0 Then
        If OverWaitMs < -2 Then
          Thread.CurrentThread.Join(1)
        End If
      Else
        Exit Do
      End If
    Loop While True

    aaRd_PPX_PickMoveValue = 1300
  End Sub


  ''' <summary>
  ''' Finish phase of a cycle. It triggers the place loop, waits for IsWaferGoSuccess without
  ''' clearing it, then waits WaferDelayTime2. If pick is still enabled after the alignment check,
  ''' the pick head lowers to ZPickDie and its use is counted. The needle goes to NZGobackPos for
  ''' either head. After PPX and the head stop and the settle times pass, a picking cycle waits for
  ''' the wafer in-position flag, without clearing it, and for the pepper pot vacuum.
  ''' </summary>
  Public Sub PickandPlace_02_Finish(ByVal NowPickHeadID As TopShareClass.e_PPArmHeadNum, ByVal CycleStartTime As Double, ByVal EnablePickHead As Boolean, ByVal EnablePlaceHead As Boolean)

    Dim NowPickPPZPosition As PPparameter.PPArmPos.PPpos, NowPickPPZMotor As e_PPMotorID, NextPickPPZMotor As e_PPMotorID
    If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
      NowPickPPZMotor = e_PPMotorID.PPZ1
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos

      NextPickPPZMotor = e_PPMotorID.PPZ2
    Else
      NowPickPPZMotor = e_PPMotorID.PPZ2
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos

      NextPickPPZMotor = e_PPMotorID.PPZ1
    End If

    '要先等Run Go Pre Bond is Finish
    '要先等Run Needle Up is Finish
    Dim PPZWaitINPTIme As Double, PPZNowTime As Double
    If EnablePlaceHead Then
      ' Only raises the place loop's start flag; placement then runs in parallel with this method.
      PParmPlaceDie_Thread(NowPickHeadID, CycleStartTime)
    End If

    Do While aaWt_AutoRun_WaittingTime.IsWaferGoSuccess = False
      Thread.CurrentThread.Join(1)
    Loop

    '先等PPX run到Pick Die Start
    PPZWaitINPTIme = aaWt_AutoRun_WaittingTime.WaferDelayTime2

    If PPZWaitINPTIme > 0 Then
      Dim StartTime As Double
      StartTime = Timer.GetRealTimerInMs
      Do While Timer.GetRealTimerInMs - StartTime < PPZWaitINPTIme
        Thread.CurrentThread.Join(1)
      Loop
    End If
    If EnablePickHead Then
      ' EnablePickHead is passed by value, so losing alignment disables picking only for this
      ' call.
      EnablePickHead = IsSecondAlignmentSuccess()
    End If

    If EnablePickHead Then
      TableGo(NowPickPPZMotor, NowPickPPZPosition.ZPickDie)
      If NowPickHeadID = e_PPArmHeadNum.PP1Head Then
        mfrmPPParameter.aaRd_MachineUseFrequency.PP1CupToUse()
        aaWt_frmMachineReport.aaa_AddPP1UseCount()
      Else
        mfrmPPParameter.aaRd_MachineUseFrequency.PP2CupToUse()
        aaWt_frmMachineReport.aaa_AddPP2UseCount()
      End If

    End If

    TableGo(e_PPMotorID.NeedleZ, mfrmPPParameter.aaRd_PPArmPos.NZGobackPos)

    ' With pick disabled on PP2, PPZ2 waits and then moves to its place-up height; with place
    ' disabled on PP1, PPZ2 moves to its pick-up height.
    If Not EnablePickHead AndAlso NowPickPPZMotor = e_PPMotorID.PPZ2 Then
      aaa_WaitTableStop(e_PPMotorID.PPZ2)
      PPZ2GoForPlaceUpPosition(mfrmPPParameter.aaRd_PPArmPos, 1)
    End If

    If Not EnablePlaceHead AndAlso NowPickPPZMotor = e_PPMotorID.PPZ1 Then
      '要等Run PPZ2才run PPZ1
      aaa_WaitTableStop(e_PPMotorID.PPZ2)
      PPZ2GoForPickUpPosition(mfrmPPParameter.aaRd_PPArmPos)
    End If

    'check Run N Finish
    aaa_WaitTableStop(e_PPMotorID.PPX)

    ' The X settle wait below counts from here, so the head's travel and the PPZDown delay already
    ' use part of it.
    PPZNowTime = Timer.GetRealTimerInMs
    aaa_WaitTableStop(NowPickPPZMotor)

    WaitmS(aaWt_AutoPP_Process_Par.SettingTime_PPZDown)

    Do While Timer.GetRealTimerInMs - PPZNowTime < aaWt_AutoPP_Process_Par.SettingTime_PP_X_E
      Thread.CurrentThread.Join(1)
    Loop


    If EnablePickHead Then
      '等到Bin Run到位後就判定Input Bin Flag Reach
      Do Until aaWt_AutoRun_WaittingTime.IsWaferINP_Ready
        Thread.CurrentThread.Join(1)
      Loop


      If IsUsePepperPopVacuum Then
        PepperPotVacuumOn()
        aaWt_AutoRun_WaittingTime.PepperPotVacuumStartOnTime = Timer.GetRealTimerInMs
        aaWt_AutoRun_WaittingTime.IsPepperPopVacuumStartOn = True
      End If

      '----判定Pepper pot vacuum sensor reach then need  check this time stamp
      Do While Not aaWt_AutoRun_WaittingTime.IsPepperPopVacuumStartOn
        Thread.CurrentThread.Join(1)
      Loop
      aaWt_AutoRun_WaittingTime.IsPepperPopVacuumStartOn = False

      '-----vacuum setting time
      Do While Timer.GetRealTimerInMs - aaWt_AutoRun_WaittingTime.PepperPotVacuumStartOnTime <= aaWt_AutoPP_Process_Par.SettingTime_PepperVacuumOn
        Thread.CurrentThread.Join(1)
      Loop

    End If


  End Sub


#End Region

#Region "Pick/Place Sub"
#Region "Starter"
#Region "Place SUB"
  ''' <summary>
  ''' Only a trigger: it stores the head and cycle start, then clears finish before raising start,
  ''' so the place loop reads the current values.
  ''' </summary>
  Public Sub PParmPlaceDie_Thread(ByVal NowPickHeadID As Integer, ByVal CycleStartTimer As Double)
    mNowPickHeadID = CType(NowPickHeadID, e_PPArmHeadNum)
    mCycleStartTimer = CycleStartTimer

    mPlaceLoopFinish = False
    mPlaceLoopStart = True
  End Sub

#End Region

#End Region


#Region "Puck Die SUB"

  ''' <summary>
  ''' When picking is enabled, it runs the needle up sequence and then sends the needle down. A
  ''' needle up delay above 0 runs the sequence step by step; otherwise the moves overlap. The
  ''' needle up is skipped in one-needle test mode or when IsDoNeedleUp is False. Either way it
  ''' waits for the place loop, records the cycle time and starts the next cycle's clock.
  ''' </summary>
  Public Sub PickUp_NeedleUp_n_StartNeedleDown(ByVal NowPickHeadID As TopShareClass.e_PPArmHeadNum, ByVal CycleStartTime As Double, ByVal EnablePickHead As Boolean, ByVal IsDoNeedleUp As Boolean)
    '針降到針上
    If EnablePickHead Then

      If (aaWt_AutoPP_Process_Par.SettingTime_NeedleUpDelayTime > 0) Then
        '要做先升針再降X Down
        Pick_NeedleUpThenPickZUp(NowPickHeadID, IsDoNeedleUp AndAlso Not aaWt_CycleRunOption.aaa_TryRunMode(CycleRunOption.frmCycleRunOption.e_TryRunMode.PickOnlyOneNeedleBall))
      Else
        '(升針與降X Down 同時做)
        Pick_NeedleUpPickZUpTogether(NowPickHeadID, IsDoNeedleUp AndAlso Not aaWt_CycleRunOption.aaa_TryRunMode(CycleRunOption.frmCycleRunOption.e_TryRunMode.PickOnlyOneNeedleBall))
      End If


      Dim NeedleGoDownPos As Double, NeedleHomePos As Double
      NeedleGoDownPos = mfrmPPParameter.aaRd_PPArmPos.NZGobackPos - NeedleGodownForSpeed
      NeedleHomePos = mPParmhardware.Needle.Parameters.RunScalePosition.HomePosition

      ' The needle goes NeedleGodownForSpeed below go-back unless that is at or below home.
      ' Go-back 700 gives 300, while 350 gives -50, so the needle goes home instead.
      If NeedleGoDownPos > NeedleHomePos Then
        TableGo(e_PPMotorID.NeedleZ, NeedleGoDownPos, 0)
      Else
        TableGo(e_PPMotorID.NeedleZ, NeedleHomePos, 0)
      End If

    End If


    WaitPPplaceFinish()
    aaWt_AutoRun_WaittingTime.CycleTime = Timer.GetRealTimerInMs - CycleStartTime
    aaWt_AutoRun_WaittingTime.CycleStartTime = Timer.GetRealTimerInMs
  End Sub


  ''' <summary>
  ''' Sequential variant: the needle rises with the head starting once the needle passes touch +
  ''' h11. It waits for the needle, dwells the needle up delay and waits for the head, then lifts
  ''' the head at speed 0. PPZ1 lifts to ZgoUpPos; PPZ2 lifts through PPZ2GoForPlaceUpPosition.
  ''' Without needle up only the lift runs.
  ''' </summary>
  Private Sub Pick_NeedleUpThenPickZUp(ByVal NowPickHeadID01 As Integer, ByVal IsDoNeedleUp As Boolean)

    Dim NowPickPPZPosition As PPparameter.PPArmPos.PPpos, NowPickPPZMotor As e_PPMotorID
    If NowPickHeadID01 = 0 Then
      NowPickPPZMotor = e_PPMotorID.PPZ1
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      NowPickPPZMotor = e_PPMotorID.PPZ2
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If


    Dim PPZCanGoNeedlePosition As Double
    If IsDoNeedleUp Then
      ' With touch 1000 and h11 200 the head follows once the needle has passed 1200.
      PPZCanGoNeedlePosition = mfrmPPParameter.aaRd_PPArmPos.NZTouchPos_µm + mfrmPPParameter.aaRd_PPArmOffset.h11_PickDieOffset
      PPZ_UseNeedleSameSpeedTableGo(NowPickPPZMotor, PPZCanGoNeedlePosition, mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos, NowPickPPZPosition.ZGoUpForNeedle)
      AddNeedleHeight_n_Count()

      aaa_WaitTableStop(e_PPMotorID.NeedleZ)

      '等Need Up Delay Time 再下來
      Timer.RealDelayIn_ms(aaWt_AutoPP_Process_Par.SettingTime_NeedleUpDelayTime)

      '等到針上了才降X Down
      aaa_WaitTableStop(NowPickPPZMotor)
    End If


    If NowPickPPZMotor = e_PPMotorID.PPZ1 Then
      TableGo(NowPickPPZMotor, NowPickPPZPosition.ZgoUpPos)
    Else
      PPZ2GoForPlaceUpPosition(mfrmPPParameter.aaRd_PPArmPos, 0)
    End If

  End Sub

  ''' <summary>
  ''' Overlapped variant: the needle rises at speed 1 and the head starts lifting once the needle
  ''' has moved NeedleFirstGoDis percent of h22 from its touch. NeedleFirstGoDis 50 and h22 300 give
  ''' 150. After the head has moved |h22| from its pick touch, its speed changes to item 0. It
  ''' returns after the needle stops, without waiting for the head.
  ''' </summary>
  Private Sub Pick_NeedleUpPickZUpTogether(ByVal NowPickHeadID01 As Integer, ByVal IsDoNeedleUp As Boolean)
    Dim NowPosition As Double
    Dim NowPickPPZPosition As PPparameter.PPArmPos.PPpos, NowPickPPZMotor As e_PPMotorID
    Dim JoinCount As Integer, CheckDistance As Double, LoopCount As Integer

    If NowPickHeadID01 = 0 Then
      NowPickPPZMotor = e_PPMotorID.PPZ1
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      NowPickPPZMotor = e_PPMotorID.PPZ2
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    If IsDoNeedleUp Then
      TableGo(e_PPMotorID.NeedleZ, mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos, 1)
      AddNeedleHeight_n_Count()
    End If

    JoinCount = 10
    CheckDistance = mfrmPPParameter.aaRd_PPArmOffset.NeedleFirstGoDis / 100 * mfrmPPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset
    LoopCount = 0
    '等針先上升一段距離
    Do
      NowPosition = GetEncoderPosition(e_PPMotorID.NeedleZ)
      If LoopCount > JoinCount Then
        Thread.CurrentThread.Join(1)
        LoopCount = 0
      Else
        LoopCount += 1
      End If
    Loop While Math.Abs(NowPosition - mfrmPPParameter.aaRd_PPArmPos.NZTouchPos_µm) < CheckDistance AndAlso Not IsTableStop(e_PPMotorID.NeedleZ)

    If NowPickPPZMotor = e_PPMotorID.PPZ1 Then
      TableGo(NowPickPPZMotor, NowPickPPZPosition.ZgoUpPos, 1)
    Else
      PPZ2GoForPlaceUpPosition(mfrmPPParameter.aaRd_PPArmPos, 1)
    End If

    CheckDistance = Math.Abs(mfrmPPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset)
    LoopCount = 0
    Do
      NowPosition = GetEncoderPosition(NowPickPPZMotor)
      If LoopCount > JoinCount Then
        Thread.CurrentThread.Join(1)
        LoopCount = 0
      Else
        LoopCount += 1
      End If
    Loop While Math.Abs(NowPickPPZPosition.PickTouchDiePos_µm - NowPosition) < CheckDistance AndAlso Not IsTableStop(NowPickPPZMotor)

    ' Switches the lift to the item-0 profile once the head is h22 clear of the touch.
    PPZChangeRunSpeed(NowPickPPZMotor)
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
  End Sub

#End Region

#End Region

#End Region

#Region "Time Chart"

  ''' <summary>
  ''' Times PPZ1 going from go-up down to its pick touch and PPZ2 going from go-up to its place
  ''' touch, one after the other. Each time runs from just before the move command until the axis
  ''' stops.
  ''' </summary>
  Public Sub NewTimeChart_GetZTime()
    SUB_NeedleGoHome_ZgoUp()
    WaitmS(5)

    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZgoUpPos)
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZgoUpPos)
    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)

    Dim StartTime As Double = Timer.GetRealTimerInMs
    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.PickTouchDiePos_µm)
    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    mPP_WorkTime.PPZ1_DownToTouch = Timer.GetRealTimerInMs - StartTime

    StartTime = Timer.GetRealTimerInMs
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.PlaceTouchDiePos_µm)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
    mPP_WorkTime.PPZ2_DownToTouch = Timer.GetRealTimerInMs - StartTime

    SUB_NeedleGoHome_ZgoUp()
  End Sub

  ''' <summary>
  ''' Overload without sampling; passing Nothing selects the plain wait inside.
  ''' </summary>
  Public Sub TimeChart_GetNeedleTime()
    Dim NeedleUpScope As Dictionary(Of Double, Double) = Nothing
    TimeChart_GetNeedleTime(NeedleUpScope)
  End Sub

  ''' <summary>
  ''' Times the needle rising and falling over the working stroke. The stroke is go-up - touch, so
  ''' the up target equals the touch. Go-up 1200 and touch 1000 give a 200 stroke, target 1000, base
  ''' 800 and start 700 - 200 = 500, with base and start floored at 0. The fall is timed from the up
  ''' position until the encoder is back at the start.
  ''' </summary>
  Public Sub TimeChart_GetNeedleTime(ByRef NeedleUpScope As Dictionary(Of Double, Double))
    SUB_NeedleGoHome_ZgoUp()
    WaitmS(10)

    Dim NeedleUpDistance As Double = mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos - mfrmPPParameter.aaRd_PPArmPos.NZTouchPos_µm
    Dim NeedleUpTargetPos As Double = mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos - NeedleUpDistance
    Dim NeedleBasePos As Double = mfrmPPParameter.aaRd_PPArmPos.NZTouchPos_µm - NeedleUpDistance
    Dim NeedleStartPos As Double
    Dim NeedleGoDownPos As Double, NeedleHomePos As Double

    If NeedleBasePos <= 0 Then
      NeedleBasePos = 0
    End If

    NeedleStartPos = mfrmPPParameter.aaRd_PPArmPos.NZGobackPos - NeedleUpDistance
    If NeedleStartPos <= 0 Then
      NeedleStartPos = 0
    End If

    TableGo(e_PPMotorID.NeedleZ, NeedleStartPos, 1)
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
    WaitmS(10)

    '針上升時間
    TableGo(e_PPMotorID.NeedleZ, NeedleUpTargetPos, 1)
    mPP_WorkTime.Needle_GoUp_JJ.StartTime = Timer.GetRealTimerInMs
    ' With a dictionary supplied, the rise is sampled continuously as time to height above the
    ' base, until the needle stops.
    If NeedleUpScope Is Nothing Then
      aaa_WaitTableStop(e_PPMotorID.NeedleZ)
    Else
      Do
        Dim ScopeTime As Double = Timer.GetRealTimerInMs
        ' Samples are keyed by timestamp; a repeated ms reading is skipped instead of raising a
        ' duplicate-key error.
        If Not NeedleUpScope.ContainsKey(ScopeTime) Then NeedleUpScope.Add(ScopeTime, GetEncoderPosition(e_PPMotorID.NeedleZ) - NeedleBasePos)
      Loop While Not IsTableStop(e_PPMotorID.NeedleZ)
    End If
    mPP_WorkTime.Needle_GoUp_JJ.EndTime = Timer.GetRealTimerInMs
    With mPP_WorkTime.Needle_GoUp_JJ
      .WorkTime = .EndTime - .StartTime
    End With
    WaitmS(5)

    '針下降時間
    NeedleGoDownPos = NeedleStartPos - NeedleGodownForSpeed
    NeedleHomePos = mPParmhardware.Needle.Parameters.RunScalePosition.HomePosition
    If NeedleGoDownPos > NeedleHomePos Then
      TableGo(e_PPMotorID.NeedleZ, NeedleGoDownPos, 0)
    Else
      TableGo(e_PPMotorID.NeedleZ, NeedleHomePos, 0)
    End If
    mPP_WorkTime.Needle_GoDown_N.StartTime = Timer.GetRealTimerInMs

    Do Until GetEncoderPosition(e_PPMotorID.NeedleZ) <= NeedleStartPos Or IsTableStop(e_PPMotorID.NeedleZ)
    Loop

    mPP_WorkTime.Needle_GoDown_N.EndTime = Timer.GetRealTimerInMs
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
    WaitmS(5)
    SUB_NeedleGoHome_ZgoUp()

    With mPP_WorkTime.Needle_GoDown_N
      .WorkTime = .EndTime - .StartTime
    End With
  End Sub

  ''' <summary>
  ''' Times one PPX run from PP1's pick X to PP2's at speed 0. It records the whole run, the segment
  ''' until XStartAcquirePos is reached, and the segment from reaching XEndAcquirePos until stop.
  ''' The checks use &gt;=, so they assume positions increase along the run; otherwise each segment
  ''' ends only when PPX stops. PPX then goes to PP1's space X.
  ''' </summary>
  Public Sub TimeChart_GetXTime()
    PepperPotVacuumNoGo()
    SUB_NeedleGoHome_ZgoUp()

    TableGo(e_PPMotorID.PPX, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.XPickDie, 1)
    aaa_WaitTableStop(e_PPMotorID.PPX)
    WaitmS(5)

    mPP_WorkTime.PPX_Cycle_Run_C.StartTime = Timer.GetRealTimerInMs
    mPP_WorkTime.PPX_StartGo_to_CCDSpace_H.StartTime = Timer.GetRealTimerInMs
    TableGo(e_PPMotorID.PPX, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.XPickDie, 0)

    Do Until GetEncoderPosition(e_PPMotorID.PPX) >= mfrmPPParameter.aaRd_PPArmPos.PP1Pos.XStartAcquirePos Or IsTableStop(e_PPMotorID.PPX)
    Loop
    mPP_WorkTime.PPX_StartGo_to_CCDSpace_H.EndTime = Timer.GetRealTimerInMs

    Do Until GetEncoderPosition(e_PPMotorID.PPX) >= mfrmPPParameter.aaRd_PPArmPos.PP1Pos.XEndAcquirePos Or IsTableStop(e_PPMotorID.PPX)
    Loop
    mPP_WorkTime.PPX_fromCCDSpace_to_Stop_D.StartTime = Timer.GetRealTimerInMs

    aaa_WaitTableStop(e_PPMotorID.PPX)
    mPP_WorkTime.PPX_Cycle_Run_C.EndTime = Timer.GetRealTimerInMs
    mPP_WorkTime.PPX_fromCCDSpace_to_Stop_D.EndTime = Timer.GetRealTimerInMs

    TableGo(e_PPMotorID.PPX, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.XGoSpace, 1)
    aaa_WaitTableStop(e_PPMotorID.PPX)
    WaitmS(5)

    With mPP_WorkTime.PPX_Cycle_Run_C
      ' Truncates to 0.1 ms: 123.47 becomes 123.4.
      .WorkTime = Int(Math.Abs(.EndTime - .StartTime) * 10) / 10
    End With
    With mPP_WorkTime.PPX_StartGo_to_CCDSpace_H
      .WorkTime = Int(Math.Abs(.EndTime - .StartTime) * 10) / 10
    End With
    With mPP_WorkTime.PPX_fromCCDSpace_to_Stop_D
      .WorkTime = Int(Math.Abs(.EndTime - .StartTime) * 10) / 10
    End With
  End Sub

  ''' <summary>
  ''' Overload without up-move sampling.
  ''' </summary>
  Public Sub TimeChart_GetZTime()
    Dim PPZ1_UpScope As Dictionary(Of Double, Double) = Nothing
    Dim PPZ2_UpScope As Dictionary(Of Double, Double) = Nothing
    TimeChart_GetZTime(PPZ1_UpScope, PPZ2_UpScope)
  End Sub

  ''' <summary>
  ''' Times the head moves for the chart. Each head's place down is split into its fast part and its
  ''' slow final part, and its place lift is timed until clear. Pick down and the combined
  ''' needle/head lift are timed per head. The shorter down times and the longer lift and wait times
  ''' are stored. Scopes passed in receive samples of each head lifting from its pick touch.
  ''' </summary>
  Public Sub TimeChart_GetZTime(ByRef PPZ1_UpScope As Dictionary(Of Double, Double), ByRef PPZ2_UpScope As Dictionary(Of Double, Double))
    Dim PPZ1WaitNeedlemS As Double = 0
    Dim PPZ2WaitNeedlemS As Double = 0
    Dim PPZ1GoNeedleHeightmS As Double = 0
    Dim PPZ2GoNeedleHeightmS As Double = 0

    SUB_NeedleGoHome_ZgoUp()
    WaitmS(5)

    Dim PPZPosition As Double
    ' The final approach region: with die 150, SafeHeight 100 and PlaceHeadOffset 30, the straight
    ' part ends 430 from ZPlaceDie.
    Dim PlaceStraightDistance As Double = aaWt_CustomProductParameter.DieHeight * 2 + mfrmPPParameter.aaRd_PPArmOffset.SafeHeight + mfrmPPParameter.aaRd_PPArmOffset.PlaceHeadOffset
    Dim PPZ1PlaceDownTime As Double, PPZ1PlaceSlowTime As Double, PlaceUpCheckDistance As Double
    Dim PPZ1PlaceUpTime As Double
    Dim PPZ2PlaceDownTime As Double, PPZ2PlaceSlowTime As Double
    Dim PPZ2PlaceUpTime As Double
    Dim PPZ1PickDownTime As Double, PPZ2PickDownTime As Double
    Dim PPZ1NeedleUpDownTime As Double, PPZ2NeedleUpDownTime As Double

    '-----PPZ1 Place Down
    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZPlaceDie)
    mPP_WorkTime.PPZ_Place_GoDown_G.StartTime = Timer.GetRealTimerInMs
    mPP_WorkTime.PPZ_Place_Straight_I.StartTime = Timer.GetRealTimerInMs
    Do
      PPZPosition = GetEncoderPosition(e_PPMotorID.PPZ1)
    Loop While Math.Abs(mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZPlaceDie - PPZPosition) > PlaceStraightDistance AndAlso Not IsTableStop(e_PPMotorID.PPZ1)
    mPP_WorkTime.PPZ_Place_Straight_I.EndTime = Timer.GetRealTimerInMs
    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    mPP_WorkTime.PPZ_Place_GoDown_G.EndTime = Timer.GetRealTimerInMs
    WaitmS(5)

    With mPP_WorkTime.PPZ_Place_GoDown_G
      PPZ1PlaceDownTime = .EndTime - .StartTime
    End With
    ' Slow time is the full down time minus the straight part: 80 ms with 60 ms straight gives 20
    ' ms.
    PPZ1PlaceSlowTime = PPZ1PlaceDownTime - (mPP_WorkTime.PPZ_Place_Straight_I.EndTime - mPP_WorkTime.PPZ_Place_Straight_I.StartTime)

    '-----PPZ1 Place Up
    PlaceUpCheckDistance = mfrmPPParameter.aaRd_PPArmOffset.SafeHeight + mfrmPPParameter.aaRd_PPArmOffset.PlaceHeadOffset
    mPP_WorkTime.PlaceZGoUP_PP.StartTime = Timer.GetRealTimerInMs
    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZgoUpPos, 1)
    Do While Math.Abs(GetEncoderPosition(e_PPMotorID.PPZ1) - mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZPlaceDie) < PlaceUpCheckDistance AndAlso Not IsTableStop(e_PPMotorID.PPZ1)
    Loop
    mPP_WorkTime.PlaceZGoUP_PP.EndTime = Timer.GetRealTimerInMs
    With mPP_WorkTime.PlaceZGoUP_PP
      PPZ1PlaceUpTime = .EndTime - .StartTime
    End With
    PPZChangeRunSpeed(e_PPMotorID.PPZ1)
    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    WaitmS(5)

    '-----PPZ2 Place Down
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZPlaceDie)
    mPP_WorkTime.PPZ_Place_GoDown_G.StartTime = Timer.GetRealTimerInMs
    mPP_WorkTime.PPZ_Place_Straight_I.StartTime = Timer.GetRealTimerInMs
    Do
      PPZPosition = GetEncoderPosition(e_PPMotorID.PPZ2)
    Loop While Math.Abs(mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZPlaceDie - PPZPosition) > PlaceStraightDistance AndAlso Not IsTableStop(e_PPMotorID.PPZ2)
    mPP_WorkTime.PPZ_Place_Straight_I.EndTime = Timer.GetRealTimerInMs
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
    mPP_WorkTime.PPZ_Place_GoDown_G.EndTime = Timer.GetRealTimerInMs
    WaitmS(5)

    With mPP_WorkTime.PPZ_Place_GoDown_G
      PPZ2PlaceDownTime = .EndTime - .StartTime
    End With
    PPZ2PlaceSlowTime = PPZ2PlaceDownTime - (mPP_WorkTime.PPZ_Place_Straight_I.EndTime - mPP_WorkTime.PPZ_Place_Straight_I.StartTime)

    '-----PPZ2 Place Up
    mPP_WorkTime.PlaceZGoUP_PP.StartTime = Timer.GetRealTimerInMs
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZgoUpPos, 1)
    Do While Math.Abs(GetEncoderPosition(e_PPMotorID.PPZ2) - mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZPlaceDie) < PlaceUpCheckDistance AndAlso Not IsTableStop(e_PPMotorID.PPZ2)
    Loop
    mPP_WorkTime.PlaceZGoUP_PP.EndTime = Timer.GetRealTimerInMs
    With mPP_WorkTime.PlaceZGoUP_PP
      PPZ2PlaceUpTime = .EndTime - .StartTime
    End With
    PPZChangeRunSpeed(e_PPMotorID.PPZ2)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
    WaitmS(5)

    ' The longer of the two lift times is stored; the down and slow times below keep the shorter
    ' value, with the slow time stored in PPZ_Place_Straight_I.
    mPP_WorkTime.PlaceZGoUP_PP.WorkTime = If(PPZ1PlaceUpTime > PPZ2PlaceUpTime, PPZ1PlaceUpTime, PPZ2PlaceUpTime)

    If PPZ1PlaceDownTime < PPZ2PlaceDownTime Then
      mPP_WorkTime.PPZ_Place_GoDown_G.WorkTime = Int(PPZ1PlaceDownTime * 10) / 10
    Else
      mPP_WorkTime.PPZ_Place_GoDown_G.WorkTime = Int(PPZ2PlaceDownTime * 10) / 10
    End If

    If PPZ1PlaceSlowTime < PPZ2PlaceSlowTime Then
      mPP_WorkTime.PPZ_Place_Straight_I.WorkTime = Int(PPZ1PlaceSlowTime * 10) / 10
    Else
      mPP_WorkTime.PPZ_Place_Straight_I.WorkTime = Int(PPZ2PlaceSlowTime * 10) / 10
    End If

    '-----PPZ1 Pick Down
    SUB_NeedleGoHome_ZgoUp()
    WaitmS(5)

    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZgoUpPos)
    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    WaitmS(5)

    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZPickDie)
    mPP_WorkTime.PPZ_Pick_GoDown_F.StartTime = Timer.GetRealTimerInMs
    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    mPP_WorkTime.PPZ_Pick_GoDown_F.EndTime = Timer.GetRealTimerInMs
    WaitmS(5)
    PPZ1PickDownTime = mPP_WorkTime.PPZ_Pick_GoDown_F.EndTime - mPP_WorkTime.PPZ_Pick_GoDown_F.StartTime

    '-----PPZ2 Pick Down
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZgoUpPos)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
    WaitmS(5)

    mPP_WorkTime.PPZ_Pick_GoDown_F.StartTime = Timer.GetRealTimerInMs
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZPickDie)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
    mPP_WorkTime.PPZ_Pick_GoDown_F.EndTime = Timer.GetRealTimerInMs
    WaitmS(5)
    PPZ2PickDownTime = mPP_WorkTime.PPZ_Pick_GoDown_F.EndTime - mPP_WorkTime.PPZ_Pick_GoDown_F.StartTime

    If PPZ1PickDownTime < PPZ2PickDownTime Then
      mPP_WorkTime.PPZ_Pick_GoDown_F.WorkTime = Int(PPZ1PickDownTime * 10) / 10
    Else
      mPP_WorkTime.PPZ_Pick_GoDown_F.WorkTime = Int(PPZ2PickDownTime * 10) / 10
    End If

    '-----PPZ1 Needle Up and Down
    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZPickDie)
    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    TableGo(e_PPMotorID.NeedleZ, mfrmPPParameter.aaRd_PPArmPos.NZGobackPos)
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
    WaitmS(5)

    mPP_WorkTime.Needle_GoUp_n_Down_KK.StartTime = Timer.GetRealTimerInMs
    TimeChart_NeedleUpPickZUpTogether(0, PPZ1WaitNeedlemS, PPZ1GoNeedleHeightmS)
    mPP_WorkTime.Needle_GoUp_n_Down_KK.EndTime = Timer.GetRealTimerInMs
    With mPP_WorkTime.Needle_GoUp_n_Down_KK
      PPZ1NeedleUpDownTime = .EndTime - .StartTime
    End With

    '-----PPZ2 Needle Up and Down
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZPickDie)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
    TableGo(e_PPMotorID.NeedleZ, mfrmPPParameter.aaRd_PPArmPos.NZGobackPos)
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
    WaitmS(5)

    mPP_WorkTime.Needle_GoUp_n_Down_KK.StartTime = Timer.GetRealTimerInMs
    TimeChart_NeedleUpPickZUpTogether(1, PPZ2WaitNeedlemS, PPZ2GoNeedleHeightmS)
    mPP_WorkTime.Needle_GoUp_n_Down_KK.EndTime = Timer.GetRealTimerInMs
    With mPP_WorkTime.Needle_GoUp_n_Down_KK
      PPZ2NeedleUpDownTime = .EndTime - .StartTime
    End With
    WaitmS(5)

    SUB_NeedleGoHome_ZgoUp()

    ' The longer value of each needle measurement across the two heads is stored.
    mPP_WorkTime.Needle_GoUp_n_Down_KK.WorkTime = If(PPZ2NeedleUpDownTime > PPZ1NeedleUpDownTime, PPZ2NeedleUpDownTime, PPZ1NeedleUpDownTime)
    mPP_WorkTime.ZWaitNeedleGoUpDelaytime_DD.WorkTime = If(PPZ1WaitNeedlemS > PPZ2WaitNeedlemS, PPZ1WaitNeedlemS, PPZ2WaitNeedlemS)
    mPP_WorkTime.PPZ_Pick_GoNeedleHiehgt.WorkTime = If(PPZ1GoNeedleHeightmS > PPZ2GoNeedleHeightmS, PPZ1GoNeedleHeightmS, PPZ2GoNeedleHeightmS)

    If PPZ1_UpScope IsNot Nothing Then
      TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.PickTouchDiePos_µm)
      aaa_WaitTableStop(e_PPMotorID.PPZ1)
      WaitmS(5)

      Dim PPZ1StartPos As Double = mfrmPPParameter.aaRd_PPArmPos.PP1Pos.PickTouchDiePos_µm
      TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZgoUpPos, 1)
      Do
        Dim ScopeTime As Double = Timer.GetRealTimerInMs
        If Not PPZ1_UpScope.ContainsKey(ScopeTime) Then
          PPZPosition = GetEncoderPosition(e_PPMotorID.PPZ1)
          PPZ1_UpScope.Add(ScopeTime, Math.Abs(PPZPosition - PPZ1StartPos))
        End If
      Loop While Not IsTableStop(e_PPMotorID.PPZ1)
    End If

    If PPZ2_UpScope IsNot Nothing Then
      TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.PickTouchDiePos_µm)
      aaa_WaitTableStop(e_PPMotorID.PPZ2)
      WaitmS(5)

      Dim PPZ2StartPos As Double = mfrmPPParameter.aaRd_PPArmPos.PP2Pos.PickTouchDiePos_µm
      TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZgoUpPos, 1)
      Do
        Dim ScopeTime As Double = Timer.GetRealTimerInMs
        If Not PPZ2_UpScope.ContainsKey(ScopeTime) Then
          PPZPosition = GetEncoderPosition(e_PPMotorID.PPZ2)
          PPZ2_UpScope.Add(ScopeTime, Math.Abs(PPZPosition - PPZ2StartPos))
        End If
      Loop While Not IsTableStop(e_PPMotorID.PPZ2)
    End If
  End Sub

  ''' <summary>
  ''' Timing copy of Pick_NeedleUpPickZUpTogether that reports its two phases. The needle target is
  ''' go-back minus the go-up/go-back distance: go-up 1200 and go-back 700 give a target of 200.
  ''' PPZWaitNeedlemS is the time until the needle has moved NeedleFirstGoDis percent of h22 from
  ''' go-back. PPZGoNeedleHeight_Ms is the time the head then takes to move |h22| from its pick
  ''' touch.
  ''' </summary>
  Private Sub TimeChart_NeedleUpPickZUpTogether(ByVal NowPickHeadID01 As Integer, ByRef PPZWaitNeedlemS As Double, ByRef PPZGoNeedleHeight_Ms As Double)
    Dim NowPosition As Double
    Dim NowPickPPZPosition As PPparameter.PPArmPos.PPpos, NowPickPPZMotor As e_PPMotorID
    Dim StartTime As Double = Timer.GetRealTimerInMs
    Dim NeedleUpDistance As Double, NeedleTargetPos As Double
    Dim JoinCount As Integer, CheckDistance As Double, LoopCount As Integer

    If NowPickHeadID01 = 0 Then
      NowPickPPZMotor = e_PPMotorID.PPZ1
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      NowPickPPZMotor = e_PPMotorID.PPZ2
      NowPickPPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    NeedleUpDistance = mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos - mfrmPPParameter.aaRd_PPArmPos.NZGobackPos
    NeedleTargetPos = mfrmPPParameter.aaRd_PPArmPos.NZGobackPos - NeedleUpDistance
    TableGo(e_PPMotorID.NeedleZ, NeedleTargetPos, 1)

    JoinCount = 10
    CheckDistance = mfrmPPParameter.aaRd_PPArmOffset.NeedleFirstGoDis / 100 * mfrmPPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset
    LoopCount = 0
    Do
      NowPosition = GetEncoderPosition(e_PPMotorID.NeedleZ)
      If LoopCount > JoinCount Then
        Thread.CurrentThread.Join(1)
        LoopCount = 0
      Else
        LoopCount += 1
      End If
    Loop While Math.Abs(NowPosition - mfrmPPParameter.aaRd_PPArmPos.NZGobackPos) < CheckDistance AndAlso Not IsTableStop(e_PPMotorID.NeedleZ)

    PPZWaitNeedlemS = Timer.GetRealTimerInMs - StartTime
    StartTime = Timer.GetRealTimerInMs

    If NowPickPPZMotor = e_PPMotorID.PPZ1 Then
      TableGo(NowPickPPZMotor, NowPickPPZPosition.ZgoUpPos, 1)
    Else
      PPZ2GoForPlaceUpPosition(mfrmPPParameter.aaRd_PPArmPos, 1)
    End If

    CheckDistance = Math.Abs(mfrmPPParameter.aaRd_PPArmOffset.h22_NeedleGoUpOffset)
    LoopCount = 0
    Do
      NowPosition = GetEncoderPosition(NowPickPPZMotor)
      If LoopCount > JoinCount Then
        Thread.CurrentThread.Join(1)
        LoopCount = 0
      Else
        LoopCount += 1
      End If
    Loop While Math.Abs(NowPickPPZPosition.PickTouchDiePos_µm - NowPosition) < CheckDistance AndAlso Not IsTableStop(NowPickPPZMotor)

    PPZGoNeedleHeight_Ms = Timer.GetRealTimerInMs - StartTime
    PPZChangeRunSpeed(NowPickPPZMotor)
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
  End Sub

#End Region

#Region "Calib Table Sub"
  '由Calib Table Class Call
  Public Sub SUB_AllZMotorGoUp()
    ' Both heads start together and are then both awaited.
    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZgoUpPos)
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZgoUpPos)

    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)

  End Sub

  ''' <summary>
  ''' Needle to the lower go-back, waited, before both heads go home.
  ''' </summary>
  Public Sub SUB_NeedleDown_ZgoHome()
    SUB_NeedleGoDown_n_WaitStop()

    TableGo(e_PPMotorID.PPZ1, mPParmhardware.PPZ1.Parameters.RunScalePosition.HomePosition)
    TableGo(e_PPMotorID.PPZ2, mPParmhardware.PPZ2.Parameters.RunScalePosition.HomePosition)

    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
  End Sub

  ''' <summary>
  ''' The working head goes to its pick height and the other head to its place height, after the
  ''' needle has gone to go-back.
  ''' </summary>
  Public Sub SUB_NeedleDown_ZgoPick(ByVal WorkHead As TopShareClass.e_PPArmHeadNum)
    SUB_NeedleGoDown_n_WaitStop()

    If WorkHead = e_PPArmHeadNum.PP1Head Then
      TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZPickDie)
      TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZPlaceDie)
    Else
      TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZPlaceDie)
      TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZPickDie)
    End If

    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
  End Sub

  ''' <summary>
  ''' Takes the lower go-back position; ties use NZGobackPos.
  ''' </summary>
  Public Sub SUB_NeedleGoDown_n_WaitStop()
    Dim NeedleGoBackPos As Double
    With mfrmPPParameter.aaRd_PPArmPos
      If .NZGobackPos <= .NZGobackForPP2Pos Then
        NeedleGoBackPos = .NZGobackPos
      Else
        NeedleGoBackPos = .NZGobackForPP2Pos
      End If
    End With

    TableGo(e_PPMotorID.NeedleZ, NeedleGoBackPos)
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
  End Sub

  '由Calib Table Class Call
  Public Sub SUB_NeedleGoHome_ZgoHome()
    ' The needle reaches home before either head moves.
    SUB_NeedleGoHomePosition_n_WaitStop()


    '需要先等針回到Home Position才能動作PPZ1
    TableGo(e_PPMotorID.PPZ1, mPParmhardware.PPZ1.Parameters.RunScalePosition.HomePosition)

    TableGo(e_PPMotorID.PPZ2, mPParmhardware.PPZ2.Parameters.RunScalePosition.HomePosition)

    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)

  End Sub

  ''' <summary>
  ''' Neutral position used before most calibration and timing moves: needle home first, then both
  ''' heads at their go-up heights.
  ''' </summary>
  Public Sub SUB_NeedleGoHome_ZgoUp()
    SUB_NeedleGoHomePosition_n_WaitStop()

    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.ZgoUpPos)
    TableGo(e_PPMotorID.PPZ2, mfrmPPParameter.aaRd_PPArmPos.PP2Pos.ZgoUpPos)

    aaa_WaitTableStop(e_PPMotorID.PPZ1)
    aaa_WaitTableStop(e_PPMotorID.PPZ2)
  End Sub

  Public Sub SUB_NeedleGoHomePosition_n_WaitStop()
    TableGo(e_PPMotorID.NeedleZ, mPParmhardware.Needle.Parameters.RunScalePosition.HomePosition)
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
  End Sub

  Public Sub SUB_NeedleGoUp()
    TableGo(e_PPMotorID.NeedleZ, mfrmPPParameter.aaRd_PPArmPos.NZGoUpPos)
    aaa_WaitTableStop(e_PPMotorID.NeedleZ)
  End Sub

  ''' <summary>
  ''' Lifts everything to neutral before PPX moves to the head's space X.
  ''' </summary>
  Public Sub SUB_PPArmGoSpace(ByVal HeadId As TopShareClass.e_PPArmHeadNum)
    Dim PPZPosition As PPparameter.PPArmPos.PPpos
    If HeadId = e_PPArmHeadNum.PP1Head Then
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    SUB_NeedleGoHome_ZgoUp()
    TableGo(e_PPMotorID.PPX, PPZPosition.XGoSpace, 1)
    aaa_WaitTableStop(e_PPMotorID.PPX)
  End Sub

  ''' <summary>
  ''' Both heads are lifted to go-up before the chosen head goes to the target.
  ''' </summary>
  Public Sub SUB_PPArmZGoTargetPos_n_WaitStop(ByVal HeadId As TopShareClass.e_PPArmHeadNum, ByVal TargetPosition As Double)
    Dim PPZMotor As e_PPMotorID
    If HeadId = e_PPArmHeadNum.PP1Head Then
      PPZMotor = e_PPMotorID.PPZ1
    Else
      PPZMotor = e_PPMotorID.PPZ2
    End If

    SUB_NeedleGoHome_ZgoUp()
    TableGo(PPZMotor, TargetPosition)
    aaa_WaitTableStop(PPZMotor)
  End Sub

  ''' <summary>
  ''' PPX goes to the head's pick X plus OffsetPulse at speed 1, then waits DelayTime ms after
  ''' stopping.
  ''' </summary>
  Public Sub SUB_PPXRotate_n_GoOffset_n_WaitStop(ByVal HeadId As Integer, ByVal OffsetPulse As Double, ByVal DelayTime As Double)
    Dim PPZPosition As PPparameter.PPArmPos.PPpos
    If HeadId = 0 Then
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    TableGo(e_PPMotorID.PPX, PPZPosition.XPickDie + OffsetPulse, 1)
    aaa_WaitTableStop(e_PPMotorID.PPX)
    WaitmS(DelayTime)
  End Sub

  ''' <summary>
  ''' PPX and PPY move together to the head's pick station, then the X settle time passes.
  ''' </summary>
  Public Sub SUB_PPXRotate_n_WaitStopReady(ByVal HeadId As Integer)
    Dim PPZPosition As PPparameter.PPArmPos.PPpos
    If HeadId = 0 Then
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    TableGo(e_PPMotorID.PPX, PPZPosition.XPickDie, 1)
    TableGo(e_PPMotorID.PPY, PPZPosition.PPYPickDiePos, 0)
    aaa_WaitTableStop(e_PPMotorID.PPX)
    aaa_WaitTableStop(e_PPMotorID.PPY)
    WaitmS(aaWt_AutoPP_Process_Par.SettingTime_PP_X_E)
  End Sub

  ''' <summary>
  ''' Needle and both heads go home before PPX rotates, then the X settle time passes.
  ''' </summary>
  Public Sub SUB_PPXRotateToPickPos_n_NeedleGoHome(ByVal TargetHeadId01 As Integer)
    SUB_NeedleGoHome_ZgoHome()

    Dim PPZPosition As PPparameter.PPArmPos.PPpos
    If TargetHeadId01 = 0 Then
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    TableGo(e_PPMotorID.PPX, PPZPosition.XPickDie, 1)
    aaa_WaitTableStop(e_PPMotorID.PPX)
    WaitmS(aaWt_AutoPP_Process_Par.SettingTime_PP_X_E)
  End Sub

  Public Sub SUB_PPY_GoPick_n_WaitINPStop(ByVal HeadId As TopShareClass.e_PPArmHeadNum)
    Dim PPZPosition As PPparameter.PPArmPos.PPpos
    If HeadId = e_PPArmHeadNum.PP1Head Then
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP1Pos
    Else
      PPZPosition = mfrmPPParameter.aaRd_PPArmPos.PP2Pos
    End If

    TableGo(e_PPMotorID.PPY, PPZPosition.PPYPickDiePos, 0)
    aaa_WaitTableStop(e_PPMotorID.PPY)
  End Sub

  ''' <summary>
  ''' Presses a head past its place touch by PlaceHeadOffset, away from zero, and then turns its
  ''' vacuum on. Touch 6000 with offset 30 gives 6030. PP1 uses the offset's absolute value; PP2
  ''' uses it as signed. On PA the PP1 head moves PPZ1, otherwise PPZ2, the same split as
  ''' Calib_PlaceHeight. A 100 ms pause follows.
  ''' </summary>
  Public Sub SUB_PPZ_GoPressPosition_n_WaitStop(ByVal HeadId As TopShareClass.e_PPArmHeadNum)
    Dim PressPosition As Double
    If HeadId = e_PPArmHeadNum.PP1Head Then
      With mfrmPPParameter.aaRd_PPArmPos.PP1Pos
        If .PlaceTouchDiePos_µm > 0 Then
          PressPosition = .PlaceTouchDiePos_µm + Math.Abs(mfrmPPParameter.aaRd_PPArmOffset.PlaceHeadOffset)
        Else
          PressPosition = .PlaceTouchDiePos_µm - Math.Abs(mfrmPPParameter.aaRd_PPArmOffset.PlaceHeadOffset)
        End If
      End With

      If ShareVariable.UserPath.MachineInfo.MachineModel = e_MachineModel.PA Then
        TableGo(e_PPMotorID.PPZ1, PressPosition)
        aaa_WaitTableStop(e_PPMotorID.PPZ1)
      Else
        TableGo(e_PPMotorID.PPZ2, PressPosition)
        aaa_WaitTableStop(e_PPMotorID.PPZ2)
      End If
      PP1VacuumOn()
    Else
      With mfrmPPParameter.aaRd_PPArmPos.PP2Pos
        If .PlaceTouchDiePos_µm > 0 Then
          PressPosition = .PlaceTouchDiePos_µm + mfrmPPParameter.aaRd_PPArmOffset.PlaceHeadOffset
        Else
          PressPosition = .PlaceTouchDiePos_µm - mfrmPPParameter.aaRd_PPArmOffset.PlaceHeadOffset
        End If
      End With

      TableGo(e_PPMotorID.PPZ2, PressPosition)
      aaa_WaitTableStop(e_PPMotorID.PPZ2)
      PP2VacuumOn()
    End If

    Timer.RealDelayIn_ms(100)
  End Sub

  ''' <summary>
  ''' Moves PPZ1 to PP1's pick touch and waits for it to stop.
  ''' </summary>
  Public Sub SUB_PPZ1GoTouch()

    TableGo(e_PPMotorID.PPZ1, mfrmPPParameter.aaRd_PPArmPos.PP1Pos.PickTouchDiePos_µm)

    '----------Need Wait PPZ1 No use stop if need Next Pick Pos run not judge Motor Stop Can Use
    aaa_WaitTableStop(e_PPMotorID.PPZ1)


  End Sub
#End Region

End Class
