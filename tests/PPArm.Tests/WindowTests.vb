Imports System.IO
Imports IODriver
Imports TopShareClass

''' <summary>The arm window's jobs (JOBS.md 1-12), clicked through its controls on the arm as the start builds it.</summary>
Public Class WindowTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own
    ''' hardware, its own arm and its own data folder; Hw is passed to NewArm so the test reads the
    ''' same axes, cylinders, sensors and camera that the arm drives.
    ''' </summary>
    Private ReadOnly Hw As New HardwareInitialize.Hardware
    Private ReadOnly Arm As PPArm.PPArm = NewArm(Hw)
    ''' <summary>The texts of the message boxes shown (each answered OK).</summary>
    Private ReadOnly Boxes As New List(Of String)

    ''' <summary>
    ''' Field initializers run before this body, so NewArm's own answer is replaced only after the
    ''' arm is built; from here on every box text is recorded and answered with 2, letting tests
    ''' assert that no box appeared or check which text one showed.
    ''' </summary>
    Public Sub New()
        MessageBox.Msgbox.Answer = Function(Text)
                                       Boxes.Add(Text)
                                       Return 2
                                   End Function
    End Sub

    ''' <summary>
    ''' Disposing the arm removes its window from Application.OpenForms, so a later WhileOpen cannot
    ''' count a leftover PPArm form; tests run one at a time because the assembly disables
    ''' parallelization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Arm.Dispose()
    End Sub

    Private ReadOnly Property Pos As PPparameter.PPArmPos
        Get
            ' Read anew on each access, so asserts compare against the position object the arm
            ' holds now, including values changed by Save or Undo.
            Return Arm.aaRd_PPParameter.aaRd_PPArmPos
        End Get
    End Property

    ''' <summary>Shows the window on its first tab and homes the arm with the Home button.</summary>
    Private Sub ShowHomed()
        Arm.Show(0)
        ' The assert right after the click needs the home flag to be set by the time PerformClick
        ' returns; the other tests rely on this before they move any axis.
        Arm.btnPP_Home.PerformClick()
        Assert.True(Arm.aaRd_Status_System_Home)
    End Sub

    ''' <summary>Runs Modal; each form of type T it opens gets Action (from a timer on this thread) and is then closed, which ends Modal. Returns how many opened.</summary>
    Private Shared Function WhileOpen(Of T As Form)(Modal As Action, Optional Action As Action(Of T) = Nothing) As Integer
        ' The tick lambda captures both variables; an exception from Action is stored rather than
        ' thrown inside the timer, so it surfaces after Modal returns.
        Dim Count As Integer, Failure As Exception = Nothing
        ' A Windows Forms timer raises Tick through the message loop of the thread that created
        ' it, so ticks keep arriving while Modal runs its own modal loop, and Action runs on the
        ' thread that owns the dialog.
        Using Tick As New Timer With {.Interval = 50}
            AddHandler Tick.Tick, Sub()
                                      ' Only visible forms are taken, and ToList copies them first
                                      ' because Close changes Application.OpenForms during the
                                      ' loop; for ShowDialog on the arm, the first tick finds the
                                      ' one PPArm, runs Action, closes it, and Count ends at 1.
                                      For Each Dialog In Application.OpenForms.OfType(Of T).Where(Function(f) f.Visible).ToList()
                                          Count += 1
                                          Try
                                              Action?.Invoke(Dialog)
                                          Catch ex As Exception
                                              Failure = ex
                                          End Try
                                          ' Close runs even when Action threw, so the modal loop
                                          ' always ends and the test cannot hang on an open
                                          ' dialog.
                                          Dialog.Close()
                                      Next
                                  End Sub
            Tick.Start()
            ' If Modal opens no form of type T, it returns on its own and Count stays 0, as in the
            ' refused axis button below.
            Modal()
        End Using
        ' Thrown only after Using has disposed the timer, so no further tick fires while the test
        ' goes on.
        If Failure IsNot Nothing Then Throw New InvalidOperationException("in the dialog", Failure)
        Return Count
    End Function

    <Fact>
    Public Sub StartShowsTheWindowEveryTabWorksAndClosingEndsIt()
        ' Both lists are filled inside the dialog action, because the window's tabs and the camera
        ' are read while ShowDialog is still running.
        Dim Captions As New List(Of String), Live As New List(Of Boolean)
        Assert.Equal(1, WhileOpen(Of PPArm.PPArm)(AddressOf Arm.ShowDialog,
            Sub(Window)
                Window.btnPP_Home.PerformClick()
                ' Live is recorded after each switch: tabs 1, 2, 3, 0, 3 give False, False, True,
                ' False, True, so the wafer camera has a live display only while tab 3 is
                ' selected, and leaving that tab removes it.
                For Each Index In {1, 2, 3, 0, 3}
                    Window.TabControl1.SelectedIndex = Index
                    Live.Add(Hw.Cam.WaferCCD.LiveDisplay IsNot Nothing)
                Next
                Captions.AddRange(Window.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            End Sub))
        Assert.Equal("PPArm", Arm.Text)
        Assert.Equal({"Basic Functions", "Debug", "Parameters", "Extension"}, Captions)
        Assert.Equal("Product name: Default", Arm.lblProductName.Text)
        Assert.Equal({False, False, True, False, True}, Live)
        ' Closing: safe status (X at PP1's space, pepper pot no-go, alignment view ended), hidden, ShowDialog returned.
        Assert.False(Arm.Visible)
        Assert.Equal(Pos.PP1Pos.XGoSpace, Hw.Axis.PPX.CommandPosition)
        Assert.Equal(e_IOStatusMode.NoGo, Hw.Cyl.PepperPotVacuum.GoStatus)
        Assert.Null(Hw.Cam.WaferCCD.LiveDisplay)
    End Sub

    <Fact>
    Public Sub HomeHomesEveryAxisAndSetsTheVacuums()
        ShowHomed()
        ' All five axes report a complete home; NeedleZ is included although the Pick test lists
        ' it separately.
        For Each Axis In {Hw.Axis.PPX, Hw.Axis.PPY, Hw.Axis.PPZ1, Hw.Axis.PPZ2, Hw.Axis.NeedleZ}
            Assert.Equal(MotionDriver.e_MotorHomeStatus.Complete, Axis.IsGoHomeReady)
        Next
        Assert.Equal(e_IOStatusMode.Off, Hw.Cyl.DieTrashCan.GoStatus)
        Assert.Equal(e_IOStatusMode.OnNoGo, Hw.Cyl.PepperPotVacuum.GoStatus)
        Assert.Equal(e_IOStatusMode.On, Hw.Cyl.PP1Vacuum.GoStatus)
        Assert.Equal(e_IOStatusMode.On, Hw.Cyl.PP2Vacuum.GoStatus)
        Assert.Equal(PPArm.PPArm.e_SystemStatus.Ready, Arm.aaRd_Status_System_Ready)
        Assert.StartsWith("[S639]", Arm.aaWt_PPArmMessage.Text)
        ' The main program's way: on a worker thread, then waited for.
        Arm.aaRd_Status_System_Ready = PPArm.PPArm.e_SystemStatus.Busy
        Arm.aaa_Home_Thread()
        ' The asserts that follow read the flags straight away, so they rely on WaitHomeFinish
        ' returning only after the worker's home has finished.
        Arm.aaa_WaitHomeFinish()
        Assert.True(Arm.aaRd_Status_System_Home)
        Assert.Equal(PPArm.PPArm.e_SystemStatus.Ready, Arm.aaRd_Status_System_Ready)
        ' Neither home, by click or by thread, showed a message box.
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub PickWithHead1ThenHead2()
        ShowHomed()
        Dim Board = Hw.Port.LightControl.Rs232
        ' These set values drive the board thresholds asserted below: 80 % and 50 % of 1000 give
        ' 800 and 500 for head 1, and of 2000 give 1600 and 1000 for head 2.
        Arm.aaa_FlowUpdateReadSetValue(e_PPArmHeadNum.PP1, 1000)
        Arm.aaa_FlowUpdateReadSetValue(e_PPArmHeadNum.PP2, 2000)
        ' Zeroing the board's thresholds first means any value found after the pick was written by
        ' the pick.
        Array.Clear(Board.Threshold, 0, Board.Threshold.Length)
        ' Use is read once here and asserted after both clicks, so the counters it holds change as
        ' the arm picks.
        Dim Use = Arm.aaRd_PPParameter.aaRd_MachineUseFrequency
        Arm.btnPP_Pick.PerformClick()
        Assert.Equal(Pos.PP1Pos.XPickDie, Hw.Axis.PPX.CommandPosition)
        Assert.Contains(Pos.PP1Pos.ZPickDie, Hw.Axis.PPZ1.Moves)
        Assert.Contains(Pos.NZGoUpPos, Hw.Axis.NeedleZ.Moves)
        ' Pick (80 %) and place (50 %) thresholds of both heads on the board; head 1 checked empty, head 2 for a die.
        Assert.Equal({800, 500, 1600, 1000}, Board.Threshold.Cast(Of Integer))
        Assert.Equal({0, 1}, Board.Signal)
        ' One pick with head 1 counts head 1 once, head 2 not at all, and the needle once; each
        ' pick adds one to the needle.
        Assert.Equal({1, 0, 1}, {Use.PP1PickUseTimes, Use.PP2PickUseTimes, Use.NeedleUseTimes})
        Assert.Equal(1, Arm.aaWt_frmMachineReport.PP1UseCount)

        ' Choosing this radio button moves the next pick to head 2, as the X target becomes head
        ' 2's pick position.
        Arm.RadioButton1.Checked = True
        Arm.btnPP_Pick.PerformClick()
        Assert.Equal(Pos.PP2Pos.XPickDie, Hw.Axis.PPX.CommandPosition)
        Assert.Contains(Pos.PP2Pos.ZPickDie, Hw.Axis.PPZ2.Moves)
        Assert.Equal({1, 1, 2}, {Use.PP1PickUseTimes, Use.PP2PickUseTimes, Use.NeedleUseTimes})
        ' After the two picks the report shows 2 needle uses and 2 head uses in total, one per
        ' head.
        Assert.Equal({2, 2}, {Arm.aaWt_frmMachineReport.NeedleUseCount, Arm.aaWt_frmMachineReport.PP1UseCount + Arm.aaWt_frmMachineReport.PP2UseCount})
        ' Home is enabled again once the pick has finished.
        Assert.True(Arm.btnPP_Home.Enabled)
    End Sub

    <Fact>
    Public Sub PlaceTurnsThisHeadToPlaceAndLiftsIt()
        ShowHomed()
        ' With no head chosen, head 1 places: Z1 passes its place height and ends at its up
        ' height, while X ends at head 2's pick position.
        Arm.btnPP_Place.PerformClick()
        Assert.Equal(Pos.PP2Pos.XPickDie, Hw.Axis.PPX.CommandPosition)
        Assert.Contains(Pos.PP1Pos.ZPlaceDie, Hw.Axis.PPZ1.Moves)
        Assert.Equal(Pos.PP1Pos.ZgoUpPos, Hw.Axis.PPZ1.CommandPosition)
    End Sub

    <Fact>
    Public Sub PickAndPlacePicksWhenTheOtherHeadHoldsADieThenPlaces()
        ShowHomed()
        ' An active flow sensor on head 2 reports a die held there, which is the case where
        ' pick-and-place picks with head 1 and then places.
        Hw.Sen.PPZ2FlowSensor.State = e_ActNorMode.Active
        ' A cycle time of -1 lets the later non-negative check show that the run wrote a new cycle
        ' time.
        Arm.aaWt_AutoRun_WaittingTime.CycleTime = -1
        Arm.btnPP_PickPlace.PerformClick()
        ' Z1 goes down to pick, up, to 0, down to place and back up, while X visits head 1's pick
        ' position and then head 2's.
        Assert.Equal({Pos.PP1Pos.ZPickDie, Pos.PP1Pos.ZgoUpPos, 0, Pos.PP1Pos.ZPlaceDie, Pos.PP1Pos.ZgoUpPos}, Hw.Axis.PPZ1.Moves)
        Assert.Equal({Pos.PP1Pos.XPickDie, Pos.PP2Pos.XPickDie}, Hw.Axis.PPX.Moves)
        Assert.True(Arm.aaWt_AutoRun_WaittingTime.CycleTime >= 0)
        Assert.Equal(PPArm.PPArm.e_SystemStatus.Ready, Arm.aaRd_Status_System_Ready)
        ' A die still on the picking head: the place is skipped and the status shows the error.
        Hw.Sen.PPZ1FlowSensor.State = e_ActNorMode.Active
        ' With both flow sensors active, the place is skipped, so the count of place moves below
        ' stays at the one from the first run.
        Arm.btnPP_PickPlace.PerformClick()
        Assert.Equal(PPArm.PPArm.e_SystemStatus.eError, Arm.aaRd_Status_System_Ready)
        Assert.Equal(1, Hw.Axis.PPZ1.Moves.Where(Function(z) z = Pos.PP1Pos.ZPlaceDie).Count())
    End Sub

    <Fact>
    Public Sub EjectDropsTheDieInTheTrashCan()
        ShowHomed()
        ' Head 2 is given die data so that Eject has a die to drop, and the radio button then
        ' selects head 2.
        Arm.aaa_SetPickHeadDieData(e_PPArmHeadNum.PP2, New MapSystem.WaferMapPoint, False)
        Arm.RadioButton1.Checked = True
        Arm.btnPP_GiveupDie.PerformClick()
        Assert.Equal(Pos.PP2Pos.XGoTrashCan, Hw.Axis.PPX.CommandPosition)
        Assert.False(Arm.aaa_CheckHeadDieExist(e_PPArmHeadNum.PP2))
        Assert.Equal(e_IOStatusMode.On, Hw.Cyl.PP2Vacuum.GoStatus)
        Assert.Equal(PPArm.PPArm.e_SystemStatus.Ready, Arm.aaRd_Status_System_Ready)
    End Sub

    <Fact>
    Public Sub SpaceAndTrashButtonsAndTheFlowDialogsSpaceButton()
        ShowHomed()
        Arm.btnPPGoSpace.PerformClick()
        ' Space puts X at head 1's space position, raises both Z heads and sends the needle to 0.
        Assert.Equal({Pos.PP1Pos.XGoSpace, Pos.PP1Pos.ZgoUpPos, Pos.PP2Pos.ZgoUpPos, 0.0},
                     {Hw.Axis.PPX.CommandPosition, Hw.Axis.PPZ1.CommandPosition, Hw.Axis.PPZ2.CommandPosition, Hw.Axis.NeedleZ.CommandPosition})
        Arm.btnPPGoTrashCan.PerformClick()
        Assert.Equal(Pos.PP1Pos.XGoTrashCan, Hw.Axis.PPX.CommandPosition)
        ' The flow dialog is shown modally; its head-2 space button moves X to head 2's space
        ' position before WhileOpen closes the dialog.
        WhileOpen(Of PPArm.frmADFlow)(AddressOf Arm.aaa_ShowDialogADFlowForm, Sub(Dialog) Dialog.btnPP2GoSpace.PerformClick())
        Assert.Equal(Pos.PP2Pos.XGoSpace, Hw.Axis.PPX.CommandPosition)
        Assert.Equal(PPArm.PPArm.e_SystemStatus.Ready, Arm.aaRd_Status_System_Ready)
    End Sub

    <Fact>
    Public Sub VacuumButtonsSwitchTheValvesAndShowTheirState()
        ' Only the Debug tab is shown, without homing; the valve buttons still switch the valves.
        Arm.Show(1)
        Arm.btnPPZ1VacuumOff.PerformClick()
        Arm.btnPPZ2VacuumNoGo.PerformClick()
        Arm.btnPepperPotVacuumOn.PerformClick()
        Arm.btnTrashVacuumOn.PerformClick()
        Assert.Equal({e_IOStatusMode.Off, e_IOStatusMode.OnNoGo, e_IOStatusMode.On, e_IOStatusMode.On},
                     {Hw.Cyl.PP1Vacuum.GoStatus, Hw.Cyl.PP2Vacuum.GoStatus, Hw.Cyl.PepperPotVacuum.GoStatus, Hw.Cyl.DieTrashCan.GoStatus})
        ' Only the button that matches a valve's state turns green; the other buttons of that
        ' valve stay transparent.
        Assert.Equal({Color.Transparent, Color.Transparent, Color.Green}, {Arm.btnPPZ1VacuumOn.BackColor, Arm.btnPPZ1VacuumNoGo.BackColor, Arm.btnPPZ1VacuumOff.BackColor})
        Assert.Equal(Color.Green, Arm.btnTrashVacuumOn.BackColor)
        ' The main program switches the valves; coming back to the tab re-reads them.
        Arm.aaa_PPVacuumNoGo()
        Arm.aaa_PPVacuumOff(e_PPArmHeadNum.PP2)
        Hw.Cyl.DieTrashCan.StartGo(e_IOStatusMode.Off)
        Arm.TabControl1.SelectedIndex = 0
        Arm.TabControl1.SelectedIndex = 1
        Assert.Equal({Color.Transparent, Color.Green, Color.Transparent}, {Arm.btnPPZ1VacuumOn.BackColor, Arm.btnPPZ1VacuumNoGo.BackColor, Arm.btnPPZ1VacuumOff.BackColor})
        Assert.Equal(Color.Green, Arm.btnPPZ2VacuumOff.BackColor)
        Assert.Equal({Color.Transparent, Color.Green}, {Arm.btnTrashVacuumOn.BackColor, Arm.btnTrashVacuumOff.BackColor})
        ' Called with no head argument, On switches on the vacuum of both heads.
        Arm.aaa_PPVacuumOn()
        Assert.Equal({e_IOStatusMode.On, e_IOStatusMode.On}, {Hw.Cyl.PP1Vacuum.GoStatus, Hw.Cyl.PP2Vacuum.GoStatus})
    End Sub

    <Fact>
    Public Sub AxisButtonsOpenTheAxisDialogAndCopyTheSpeedFile()
        Arm.Show(1)
        Dim Process As String = ShareVariable.UserPath.Process.ProcessPath
        Dim Axes = {Hw.Axis.PPX, Hw.Axis.PPZ1, Hw.Axis.PPZ2, Hw.Axis.NeedleZ}
        For Each Axis In Axes
            ' Deleting each axis's parameter folder means every Speeds.xml found afterwards was
            ' written by a button click.
            Directory.Delete(Axis.Parameters(Process), True)
        Next
        ' Five buttons open five motion dialogs; PPY is clicked too, although its folder is not
        ' checked.
        Assert.Equal(5, WhileOpen(Of HardwareInitialize.frmDebugMotion)(
            Sub()
                For Each Button In {Arm.btnPPX, Arm.btnPPY, Arm.btnPPZ1, Arm.btnPPZ2, Arm.btnNeedle}
                    Button.PerformClick()
                Next
            End Sub))
        For Each Axis In Axes
            ' The axis name is the failure message, so a failing assert names the axis that lacks
            ' its file.
            Assert.True(File.Exists(Path.Combine(Axis.Parameters(Process), "Speeds.xml")), Axis.AxisName)
        Next
    End Sub

    <Fact>
    Public Sub TimersShowTheSensorsAndBlinkAnAxisInAlarm()
        Arm.Show(1)
        Hw.Sen.PPZ1FlowSensor.State = e_ActNorMode.Active
        Hw.Sen.PPXHomeSafe.State = e_ActNorMode.Normal
        Hw.Cyl.PP1Vacuum.StartGo(e_IOStatusMode.Off)
        ' WaitUntil pumps the UI thread's messages, which lets Timer1's ticks run and refresh the
        ' sensor labels.
        Arm.Timer1.Enabled = True
        WaitUntil(Function() Arm.lblPPZ1FlowSensor.ForeColor = Color.Red, 5)
        ' Head 2's flow sensor is inactive and shows white, the vacuum-OK label is red after head
        ' 1's vacuum was switched off, and the home-safe label is white with its sensor at Normal.
        Assert.Equal({Color.White, Color.Red, Color.White}, {Arm.lblPPZ2FlowSensor.ForeColor, Arm.lblPPVacuumOK.ForeColor, Arm.lblPPXHomeSafeSensor.ForeColor})
        Assert.Equal(Color.Green, Arm.UserPPAlignment1.btnPP1VacuumOff.BackColor)
        ' Timer2's check: the axis in alarm blinks, the others stay plain.
        Hw.Axis.PPZ2.GetMotorStatus.IsALM = True
        ' Each call toggles the alarmed axis's button between red and transparent, so repeated
        ' calls blink it, and the call returns False while PPZ2 is in alarm; after the alarm
        ' clears it returns True.
        Assert.False(Arm.aaa_IsHardwareError())
        Assert.Equal({Color.Red, Color.Transparent}, {Arm.btnPPZ2.BackColor, Arm.btnPPZ1.BackColor})
        Assert.False(Arm.aaa_IsHardwareError())
        Assert.Equal(Color.Transparent, Arm.btnPPZ2.BackColor)
        Hw.Axis.PPZ2.GetMotorStatus.IsALM = False
        Assert.True(Arm.aaa_IsHardwareError())
    End Sub

    <Fact>
    Public Sub ParametersSaveWritesTheFilesAndUndoReadsThemBack()
        Arm.Show(2)
        ' The Parameters tab fills its text boxes from the loaded positions.
        Assert.Equal(Pos.PP1Pos.XPickDie.ToString, Arm.txtXPickDie1.Text)
        Arm.txtPickTouchDiePos1.Text = "13000"
        Arm.txt_H11Data.Text = "70"
        Arm.txtPPXdelaytime.Text = "7"
        Arm.txtAirCup.Text = ""
        ' Any edit turns Save yellow, marking unsaved changes.
        Assert.Equal(Color.Yellow, Arm.btnSave.BackColor)
        Arm.btnSave.PerformClick()
        ' The saved pick height is the touch position plus the H11 value: 13000 + 70 = 13070.
        Assert.Equal(13070.0, Pos.PP1Pos.ZPickDie)
        ' An empty air cup field is saved as 0.
        Assert.Equal(0, Arm.aaRd_PPParameter.aaRd_PPArmPar.AirCupPickUpTimes)
        ' A restart on the same data hands the arm the saved process times.
        Assert.Equal(7, PPArm.Program.CreateArm(New HardwareInitialize.Hardware).aaWt_AutoPP_Process_Par.SettingTime_PP_X_E)
        Dim Machine As String = Path.Combine(ShareVariable.UserPath.Machine.ParametersPath, "PPArm", "PPArm")
        Assert.Contains("<ZPickDie>13070<", File.ReadAllText(Path.Combine(Machine, "PPArmPos.xml")))
        Assert.True(Arm.aaRd_Status_System_Data)
        Arm.txtPickTouchDiePos1.Text = "1"
        ' Both the text box and the value in memory are changed, so Undo has to restore each of
        ' them from the saved data.
        Pos.PP1Pos.PickTouchDiePos_µm = 1
        Arm.btnUndo.PerformClick()
        Assert.Equal("13000", Arm.txtPickTouchDiePos1.Text)
        Assert.Equal(13000.0, Pos.PP1Pos.PickTouchDiePos_µm)
        ' The add-blue fields with btn_Save / btn_Undo.
        Arm.txt_AddBlue_µm.Text = "22"
        Arm.btn_Save.PerformClick()
        Assert.Contains(">22</AddBlue_", File.ReadAllText(Path.Combine(ShareVariable.UserPath.Process.ProcessPath, "PPArm", "PPArm", "PPFilmPar.xml")))
        Arm.txt_AddBlue_µm.Text = "5"
        Arm.btn_Undo.PerformClick()
        Assert.Equal("22", Arm.txt_AddBlue_µm.Text)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub MessagesColourTheLabelAndFillTheList()
        ' The label colour follows the code prefix: [S…] gives white, [EP…] yellow and [E…] red,
        ' and a later [S…] message does not replace a warning's yellow.
        Arm.ShowMessageString("[S1] one", "T")
        Assert.Equal(Color.White, Arm.aaWt_PPArmMessage.ForeColor)
        Arm.ShowMessageString("[EP22] cup", "T")
        Assert.Equal(Color.Yellow, Arm.aaWt_PPArmMessage.ForeColor)
        Arm.ShowMessageString("[S2] not over a warning", "T")
        Arm.ShowMessageString("[E1] fault", "T")
        Arm.ShowMessageString("[E1] fault", "T")
        Assert.Equal(Color.Red, Arm.aaWt_PPArmMessage.ForeColor)
        Assert.Equal("[E1] fault", Arm.aaa_GetErrorMessage())
        ' The newest entry is at the top of the list, followed by its source path,
        ' Machine/PPArm/T.
        Assert.StartsWith("[E1] fault  Machine/PPArm/T", Arm.lbMessage.Items(0).ToString)
        Assert.Equal(3, Arm.lbMessage.Items.Count)
        Dim Log = File.ReadAllLines(Path.Combine(ShareVariable.UserPath.Root, "Log", Now.ToString("yyyyMMdd") & ".log"))
        ' Although [E1] was shown twice, the day's log under Root\Log holds a single line for it.
        Assert.Single(Log.Where(Function(l) l.EndsWith(vbTab & "[E1] fault")))
        Arm.aaa_ClearMessageString()
        For i = 1 To 310
            Arm.ShowMessageString("m" & i, "T")
        Next
        ' Sending 310 messages leaves 300 entries with m310 first, so the list drops its oldest
        ' entries beyond 300.
        Assert.Equal(300, Arm.lbMessage.Items.Count)
        Assert.StartsWith("m310 ", Arm.lbMessage.Items(0).ToString)
        ' From a worker thread (the main program's calls).
        Dim Text As String = Nothing
        Dim Worker As New Threading.Thread(Sub()
                                               Arm.aaa_SetChangeCupButtonColor(Color.Red)
                                               Arm.aaa_SetChangeNeedleButtonColor(Color.Blue)
                                               Arm.ShowMessageString("[EP25] from the worker", "W")
                                               Text = Arm.aaa_GetErrorMessage()
                                               Arm.aaa_ClearMessageString()
                                           End Sub)
        Worker.Start()
        ' The wait pumps the UI thread's messages, so any update the worker passes to the window
        ' can run while the worker is still alive.
        WaitUntil(Function() Not Worker.IsAlive AndAlso Arm.aaWt_ChangeNeedle.BackColor = Color.Blue, 10)
        Assert.Equal("[EP25] from the worker", Text)
        Assert.Equal(Color.Red, Arm.aaWt_ChangeCup.BackColor)
        ' Clearing from the worker leaves the label empty and white again.
        Assert.Equal({"", Color.White.Name}, {Arm.aaWt_PPArmMessage.Text, Arm.aaWt_PPArmMessage.ForeColor.Name})
    End Sub

    <Fact>
    Public Sub RefusalsBeforeHomeUnderEmergencyStopAndWithEmoOn()
        Arm.Show(0)
        ' Before homing, Pick is refused with [E601], shown once in a box with the same text, and
        ' no axis moves.
        Arm.btnPP_Pick.PerformClick()
        Assert.StartsWith("[E601]", Arm.aaWt_PPArmMessage.Text)
        Assert.Equal({Arm.aaWt_PPArmMessage.Text}, Boxes)
        Assert.Empty(Hw.Axis.PPX.Moves.Concat(Hw.Axis.PPZ1.Moves).Concat(Hw.Axis.NeedleZ.Moves))
        ' Emergency stop pressed: Home refuses.
        Arm.aaa_ClearMessageString()
        ' A Close state on the stop sensor makes the threaded home fail with [E606], so no axis is
        ' homed and the status becomes eError.
        Hw.Sen.EMSSTOP.State = e_ActNorMode.Close
        Arm.aaa_Home_Thread()
        Arm.aaa_WaitHomeFinish()
        ' The refusal message may arrive after WaitHomeFinish returns, so the test waits for it.
        WaitUntil(Function() Arm.aaWt_PPArmMessage.Text.StartsWith("[E606]"), 5)
        Assert.Equal(PPArm.PPArm.e_SystemStatus.eError, Arm.aaRd_Status_System_Ready)
        Assert.False(Arm.aaRd_Status_System_Home)
        Assert.Equal(MotionDriver.e_MotorHomeStatus.NoReady, Hw.Axis.NeedleZ.IsGoHomeReady)
        ' The EMO check of the axis buttons.
        Hw.Sen.EMSSTOP.State = e_ActNorMode.Normal
        Arm.TabControl1.SelectedIndex = 1
        ' Even with the stop sensor back at Normal, the X axis button opens no motion dialog, and
        ' the last box reads "EMO ON".
        Assert.Equal(0, WhileOpen(Of HardwareInitialize.frmDebugMotion)(AddressOf Arm.btnPPX.PerformClick))
        Assert.Equal("EMO ON", Boxes.Last)
    End Sub

    <Fact>
    Public Sub EjectWithTheDieStillOnAndAnOutOfRangeParameter()
        ShowHomed()
        Arm.aaa_SetPickHeadDieData(e_PPArmHeadNum.PP1, New MapSystem.WaferMapPoint, False)
        Hw.Sen.PPZ1FlowSensor.State = e_ActNorMode.Active
        ' The AD value 1234 on channel 0 shows up in the eject error text.
        Hw.Port.LightControl.Rs232.ADValue(0) = 1234
        Arm.btnPP_GiveupDie.PerformClick()
        Assert.StartsWith("[E753]", Arm.aaWt_PPArmMessage.Text)
        Assert.Contains("1234", Arm.aaWt_PPArmMessage.Text)
        Assert.Equal(PPArm.PPArm.e_SystemStatus.eError, Arm.aaRd_Status_System_Ready)
        Dim Status As Boolean = True
        ' The direct call reports the failed eject through the ByRef Status.
        Arm.aaa_GiveUpDie(e_PPArmHeadNum.PP1, Status)
        Assert.False(Status)
        Hw.Sen.PPZ1FlowSensor.State = e_ActNorMode.Normal
        Assert.True(Arm.aaa_CheckHeadDieExist(e_PPArmHeadNum.PP1)) ' the die data is kept
        ' A stored value outside its field's range (trash pulses 0..10): message, data marked unsaved.
        Dim Alarm As String = Path.Combine(ShareVariable.UserPath.Machine.ParametersPath, "PPArm", "PPArm", "PPArmAlarm.xml")
        ' Setting the trash pulse count to 55, outside its range of 0 to 10, makes the stored file
        ' invalid.
        File.WriteAllText(Alarm, File.ReadAllText(Alarm).Replace("<TrashCanOnOff_C>2<", "<TrashCanOnOff_C>55<"))
        ' The load itself still succeeds; the range check runs when the Parameters tab opens,
        ' showing exactly one box and marking the data as unsaved.
        Assert.True(Arm.aaa_LoadDataFromFile(New List(Of String)))
        Arm.TabControl1.SelectedIndex = 2
        Assert.Contains("Minimum and Maximum", Boxes.Single())
        Assert.False(Arm.aaRd_Status_System_Data)
    End Sub

End Class
