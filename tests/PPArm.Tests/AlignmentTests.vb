Imports System.IO

''' <summary>Job 22: the alignment tab (UserPPAlignment) of the arm window.</summary>
Public Class AlignmentTests

    ''' <summary>
    ''' xUnit makes a new class instance for each test, so every test starts with an empty list of
    ''' message-box texts.
    ''' </summary>
    Private ReadOnly Texts As New List(Of String)

    ''' <summary>The arm from the start, homed, on the alignment tab; message box texts recorded.</summary>
    Private Function AlignmentTab(Hw As HardwareInitialize.Hardware, Optional Home As Boolean = True) As PPArm.PPArm
        Dim Arm = NewArm(Hw)
        ' Every message box is answered at once with the same value and its text recorded, so
        ' tests never block on a dialog and can assert on what was shown.
        MessageBox.Msgbox.Answer = Function(Text)
                                       Texts.Add(Text)
                                       Return 2
                                   End Function
        ' Homing is waited for before the window opens; ZButtonBeforeAHeadIsChosenAsksForPP1OrPP2
        ' passes Home:=False to test the buttons on an arm that has not been homed.
        If Home Then Arm.aaa_Home_Thread() : Arm.aaa_WaitHomeFinish()
        Arm.Show(3)
        ' Pumps the message queue so the form's show and load handlers run before the test clicks
        ' buttons.
        Application.DoEvents()
        Return Arm
    End Function

    Private Shared Function PosFile() As String
        ' The saved position file, read before and after the nudges to prove that nudges change
        ' only the positions held in memory.
        Return Path.Combine(ShareVariable.UserPath.Machine.ParametersPath, "PPArm", "PPArm", "PPArmPos.xml")
    End Function

    <Fact>
    Public Sub HeadSelectionMovesTheAxesAndTheLabelsFollow()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = AlignmentTab(Hw)
        Dim U = Arm.UserPPAlignment1, Pos = Arm.aaRd_PPParameter.aaRd_PPArmPos, Cross = Arm.aaRd_PPParameter.aaRd_PPCrossLine
        ' A snapshot of the file, compared at the end of the nudges.
        Dim Before As String = File.ReadAllText(PosFile())
        Try
            ' PP2 first (model PA): PP2 picks with PPZ2, PP1 places with PPZ1.
            U.btnPlaceHead.PerformClick()
            Assert.Equal({Pos.PP2Pos.XPickDie, Pos.PP2Pos.PPYPickDiePos}, {Hw.Axis.PPX.CommandPosition, Hw.Axis.PPY.CommandPosition})
            ' Only one cross is left on the display, the PP2 pick cross; choosing a head replaces
            ' the previous cross.
            Assert.Equal({CObj(Cross.PP2PickCrossLine)}, U.CogDisplay1.Crosses.Keys.ToArray())
            ' A position under 1000 shows with four digits.
            Pos.PP2Pos.ZPickDie = 500
            U.btnPickHeadDown.PerformClick()
            Assert.Equal(500.0, Hw.Axis.PPZ2.CommandPosition)
            U.btnPlaceHeadUp.PerformClick()
            Assert.Equal(Pos.PP1Pos.ZgoUpPos, Hw.Axis.PPZ1.CommandPosition)
            ' The pick label pads 500 to "0500", while the place label is expected to equal the
            ' plain ToString of ZgoUpPos.
            Assert.Equal({"0500", Pos.PP1Pos.ZgoUpPos.ToString}, {U.labPickPos.Text, U.labPlacePos.Text})

            ' Choosing PP1 swaps the roles: PP1 picks on PPZ1 and PP2 places on PPZ2.
            U.btnPickHead.PerformClick()
            Assert.Equal({Pos.PP1Pos.XPickDie, Pos.PP1Pos.PPYPickDiePos}, {Hw.Axis.PPX.CommandPosition, Hw.Axis.PPY.CommandPosition})
            Assert.Equal({CObj(Cross.PP1PickCrossLine)}, U.CogDisplay1.Crosses.Keys.ToArray())
            U.TxtStep.Text = "10"
            ' With a step of 10, a place-head step down adds 10 to PPZ2's command position, so
            ' PPZ2 ends at ZPlaceDie + 10.
            U.btnPlaceHeadDown.PerformClick() : U.btnPlaceHeadStepDown.PerformClick()
            ' A needle step up also adds 10, so NeedleZ ends at NZGoUpPos + 10.
            U.btnNeedleUp.PerformClick() : U.btnNeedleStepUp.PerformClick()
            Assert.Equal({Pos.PP2Pos.ZPlaceDie + 10, Pos.NZGoUpPos + 10}, {Hw.Axis.PPZ2.CommandPosition, Hw.Axis.NeedleZ.CommandPosition})
            Assert.Equal({(Pos.PP2Pos.ZPlaceDie + 10).ToString, (Pos.NZGoUpPos + 10).ToString}, {U.labPlacePos.Text, U.labNeedlePos.Text})
            U.btnNeedleDown.PerformClick() : U.btnNeedleStepUp.PerformClick()
            Assert.Equal((Pos.NZGobackPos + 10).ToString("0000"), U.labNeedlePos.Text)
            ' After moving down to NZGobackPos, one step up gives NZGobackPos + 10, and this step
            ' down takes it back to exactly NZGobackPos on both the label and the axis.
            U.btnNeedleStepDown.PerformClick()
            Assert.Equal({Pos.NZGobackPos.ToString("0000"), Pos.NZGobackPos}, {U.labNeedlePos.Text, CObj(Hw.Axis.NeedleZ.CommandPosition)})

            ' Nudges change the stored positions, not the file.
            Dim Y = Pos.PP1Pos.PPYPickDiePos, X = Pos.PP1Pos.XPickDie
            ' Each nudge adds the step of 10 to the stored PP1 pick Y and X and moves the axes
            ' there, while the file stays as it was.
            U.btnPPYPickDown.PerformClick() : U.btnPPXLeft.PerformClick()
            Assert.Equal({Y + 10, X + 10}, {Pos.PP1Pos.PPYPickDiePos, Pos.PP1Pos.XPickDie})
            Assert.Equal({Y + 10, X + 10}, {Hw.Axis.PPY.CommandPosition, Hw.Axis.PPX.CommandPosition})
            Assert.Equal(Before, File.ReadAllText(PosFile()))

            ' Each pair is a button and the stored X it must send PPX to.
            For Each Go In {Tuple.Create(U.btnPP2TrashCan, Pos.PP2Pos.XGoTrashCan), Tuple.Create(U.btnPP1ChangeCup, Pos.PP1Pos.XGoSpace),
                            Tuple.Create(U.btnStartAcquire, Pos.PP1Pos.XStartAcquirePos), Tuple.Create(U.btnEndAcquire, Pos.PP1Pos.XEndAcquirePos)}
                Go.Item1.PerformClick()
                Assert.Equal(Go.Item2, Hw.Axis.PPX.CommandPosition)
            Next

            U.btnPP1VacuumOff.PerformClick() : U.btnTrashCanVacuumOn.PerformClick()
            U.RefreshStatus()
            ' After RefreshStatus, the active vacuum buttons turn Green and the inactive PP1
            ' vacuum-on button turns Lavender.
            Assert.Equal({Color.Green, Color.Lavender, Color.Green}, {U.btnPP1VacuumOff.BackColor, U.btnPP1VacuumOn.BackColor, U.btnTrashCanVacuumOn.BackColor})
            ' The models whose status refresh shows the Z positions: PPZ1 picks (PP1 chosen), PPZ2 places.
            Hw.Axis.PPZ1.StartGoAbs_n_Wait(300) : Hw.Axis.PPZ2.StartGoAbs_n_Wait(400)
            ' Only these two models show Z positions on refresh: PPZ1's 300 goes on the pick label
            ' because PP1 is chosen, and PPZ2's 400 goes on the place label.
            For Each Model In {ShareVariable.e_MachineModel.ZSM1T, ShareVariable.e_MachineModel.ZSM200B}
                ShareVariable.UserPath.MachineInfo.MachineModel = Model
                U.RefreshStatus()
                Assert.Equal({"0300", "0400"}, {U.labPickPos.Text, U.labPlacePos.Text})
            Next
            ' MachineModel is shared static state, so it is put back before the camera steps, and
            ' again in Finally in case an assert fails.
            ShareVariable.UserPath.MachineInfo.MachineModel = ShareVariable.e_MachineModel.PA

            U.rdbBin.Checked = True : U.rdbBinLight2.Checked = True
            ' Choosing the bin camera starts its live view on this display, with the exposure
            ' taken from the second bin slider.
            Assert.Same(U.CogDisplay1, Hw.Cam.BinCCD.LiveDisplay)
            Assert.Equal(CDbl(U.hslBinExposure2.Value), Hw.Cam.BinCCD.ExposureTime_ms)

            ' The place measure reaches the calibration of the place head (PP2, axis PPZ2; both Z in alarm).
            Hw.Axis.PPZ1.GetMotorStatus.IsALM = True : Hw.Axis.PPZ2.GetMotorStatus.IsALM = True
            U.btnPlaceMeasure.PerformClick()
            ' With both Z axes in alarm, the first message names PPZ2, the place head's axis, and
            ' PPX stays at PP1's pick X.
            Assert.EndsWith("PPZ2", Texts(0))
            Assert.Equal(Pos.PP1Pos.XPickDie, Hw.Axis.PPX.CommandPosition)
        Finally
            ShareVariable.UserPath.MachineInfo.MachineModel = ShareVariable.e_MachineModel.PA
            Arm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SaveWritesTheFilesAndUndoReloadsThem()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = AlignmentTab(Hw)
        Dim U = Arm.UserPPAlignment1, P = Arm.aaRd_PPParameter
        Try
            U.btnPickHead.PerformClick()
            U.TxtStep.Text = "10"
            ' The save button is already yellow after a head is chosen and the step text is
            ' edited, before any nudge.
            Assert.Equal(Color.Yellow, Arm.btnSave.BackColor)
            U.btnPPYPickDown.PerformClick()
            Dim Y = P.aaRd_PPArmPos.PP1Pos.PPYPickDiePos
            ' An h11 of -70 is saved as 70, and it raises the pick height: 12100 + 70 = 12170.
            U.txt_H11Data.Text = "-70"
            U.hslWaferExposure2.Value = 44
            P.aaRd_PPArmPos.PP1Pos.PickTouchDiePos_µm = 12100

            U.btnSave.PerformClick()
            Assert.Equal({70.0, 12170.0, 44.0}, {P.aaRd_PPArmOffset.h11_PickDieOffset, P.aaRd_PPArmPos.PP1Pos.ZPickDie, P.aaRd_PPArmHabit.WaferLight2})
            ' The nudged Y reaches the position file only through Save.
            Assert.Contains("<PPYPickDiePos>" & Y & "</PPYPickDiePos>", File.ReadAllText(PosFile()))
            Assert.Equal({Color.Transparent, Color.Transparent}, {Arm.btnSave.BackColor, U.btnUndo.BackColor})

            U.btnPPYPickDown.PerformClick()
            P.aaRd_PPArmHabit.WaferLight2 = 55
            U.hslWaferExposure2.Value = 77
            U.btnUndo.PerformClick()
            ' Undo reloads the saved files: Y returns to the saved value, WaferLight2 goes from 55
            ' back to 44, and the slider returns from 77 to 44.
            Assert.Equal({Y, 44.0, 44.0}, {P.aaRd_PPArmPos.PP1Pos.PPYPickDiePos, P.aaRd_PPArmHabit.WaferLight2, CDbl(U.hslWaferExposure2.Value)})
            ' Saving and undoing show no message box.
            Assert.Empty(Texts)
        Finally
            Arm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ZButtonBeforeAHeadIsChosenAsksForPP1OrPP2()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = AlignmentTab(Hw, Home:=False)
        Dim U = Arm.UserPPAlignment1
        Try
            ' With no head chosen, each of the four Z buttons shows the ClickPP1OrPP2First text
            ' and leaves PPZ1 and PPZ2 without a single move.
            For Each Button In {U.btnPickHeadUp, U.btnPickHeadDown, U.btnPlaceHeadUp, U.btnPlaceHeadDown}
                Button.PerformClick()
            Next
            Assert.Equal(Enumerable.Repeat(PPArm.My.Resources.ClickPP1OrPP2First, 4), Texts)
            Assert.Empty(Hw.Axis.PPZ1.Moves.Concat(Hw.Axis.PPZ2.Moves))
        Finally
            Arm.Close()
        End Try
    End Sub

End Class
