Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports IODriver
Imports TopShareClass
Imports R = PPArm.My.Resources.Resources

''' <summary>Jobs 17 (height calibration) and 21 (the AD flow dialog and the flow API).</summary>
Public Class CalibrationFlowTests

    ''' <summary>A homed arm whose Z axes scan only 0..400, with every message text recorded (all answered OK/Yes).</summary>
    Private Shared Function HomedArm(Hw As HardwareInitialize.Hardware, Texts As List(Of String)) As PPArm.PPArm
        ' The message hook is installed before homing, so prompts raised while homing are recorded
        ' and answered as well.
        Dim Arm = NewArm(Hw)
        MessageBox.Msgbox.Answer = Function(Text)
                                       Texts.Add(Text)
                                       Return 2
                                   End Function
        Arm.aaa_Home_Thread()
        Arm.aaa_WaitHomeFinish()
        ' The Z limits are set only after homing has finished, so homing runs with the limits
        ' NewArm gave the axes.
        Hw.Axis.PPZ1.Parameters.RunScalePosition.MaxPosition = 400
        Hw.Axis.PPZ2.Parameters.RunScalePosition.MaxPosition = 400
        Return Arm
    End Function

    ''' <summary>Runs Work while a timer calls Act on each open form of type T (Act closes it when done);
    ''' a failure in Act closes the form and is thrown after Work.</summary>
    Private Shared Sub WithForm(Of T As Form)(Act As Action(Of T), Work As Action)
        ' Holds only the first failure from any tick; later failures still close their forms but
        ' are dropped.
        Dim Failure As Exception = Nothing
        Dim Closer As New Timer With {.Interval = 300}
        AddHandler Closer.Tick, Sub()
                                    ' ToList takes a snapshot first, because Act usually closes
                                    ' the form, and closing changes Application.OpenForms while it
                                    ' is being enumerated.
                                    For Each F In Application.OpenForms.OfType(Of T).ToList()
                                        Try
                                            Act(F)
                                        Catch ex As Exception
                                            Failure = If(Failure, ex)
                                            ' Closing the failed form lets a dialog opened by Work
                                            ' return, so the test ends with the failure instead of
                                            ' staying open.
                                            F.Close()
                                        End Try
                                    Next
                                End Sub
        Closer.Start()
        Try
            Work()
        Finally
            ' The timer is disposed in Finally, so a Work that throws leaves no timer acting on
            ' forms opened later.
            Closer.Dispose()
        End Try
        ' The captured failure is rethrown with its original stack trace, so the report points at
        ' the failing assertion inside Act.
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>Runs Work and returns the series of each measure chart it showed, closing the charts.</summary>
    Private Shared Function Charts(Work As Action) As List(Of Series())
        Dim Shown As New List(Of Series())
        WithForm(Of PPArm.frmMeasureHeight)(Sub(F)
                                                ' The series are copied to an array before Close, so
                                                ' later asserts read the chart's data after the form
                                                ' is gone.
                                                Shown.Add(F.Chart1.Series.ToArray())
                                                F.Close()
                                            End Sub, Work)
        Return Shown
    End Function

    <Fact>
    Public Sub VacuumOnPickCalibrationFindsTheFlowSensorTouchAndNothingOnAFlatScan()
        Dim Hw As New HardwareInitialize.Hardware, Texts As New List(Of String)
        Dim Arm = HomedArm(Hw, Texts)
        ' Pos is the head 1 position set where the measured touch and the derived pick height are
        ' stored.
        Dim Z = Hw.Axis.PPZ1, Pos = Arm.aaRd_PPParameter.aaRd_PPArmPos.PP1Pos
        ' The head's cup meets the die at Z 330: the flow sensor trips and the flow falls.
        Hw.Sen.PPZ1FlowSensor.StateWhen = Function() If(Z.FeedbackPosition >= 330, e_ActNorMode.Active, e_ActNorMode.Normal)
        ' AD channel 0 is head 1's flow here, with a baseline of 800 that falls to 100 from the
        ' touch height onward.
        Hw.Port.LightControl.Rs232.ADValueWhen(0) = Function() If(Z.FeedbackPosition >= 330, 100, 800)
        Dim Status As Boolean
        Dim Shown = Charts(Sub() Arm.aaa_PPArmZCupPickMeasure(e_PPArmHeadNum.Head1, True, False, Status))

        Assert.True(Status)
        Assert.Equal(330.0, Pos.PickTouchDiePos_µm)
        ' Pick height is the touch height plus the pick-die offset, so with offset h11 it is 330 +
        ' h11.
        Assert.Equal(330.0 + Arm.aaRd_PPParameter.aaRd_PPArmOffset.h11_PickDieOffset, Pos.ZPickDie)
        Assert.Contains(Texts, Function(t) t.Contains(R.Cmd_MsgString_S691 & "330"))
        Dim Chart = Assert.Single(Shown)
        Assert.Equal(2, Chart.Length)
        ' Series 0 is the flow reading against Z: 800 just before the touch at 325 and 100 at 330.
        Assert.Equal(800.0, Chart(0).Points.First(Function(p) p.XValue = 325).YValues(0))
        Assert.Equal(100.0, Chart(0).Points.First(Function(p) p.XValue = 330).YValues(0))
        ' Series 1 is a red marker drawn only at the touch height, so all of its points sit at X
        ' 330.
        Assert.Equal(Color.Red, Chart(1).Color)
        Assert.All(Chart(1).Points, Sub(p) Assert.Equal(330.0, p.XValue))

        ' Nothing changes over the whole scan: "not found", Status False, the heights kept.
        Hw.Sen.PPZ1FlowSensor.StateWhen = Nothing
        ' Clearing makes Texts(0) the first message of this run.
        Texts.Clear()
        Shown = Charts(Sub() Arm.aaa_PPArmZCupPickMeasure(e_PPArmHeadNum.Head1, True, False, Status))
        Assert.False(Status)
        Assert.Equal(R.Cmd_MsgString_S698, Texts(0))
        ' A failed run leaves the earlier 330 in place instead of writing a new height.
        Assert.Equal(330.0, Pos.PickTouchDiePos_µm)
        ' When nothing is found, the chart has only the flow series and no marker series.
        Assert.Single(Assert.Single(Shown))

        ' A sensor that rests on "signal on" and drops at the touch: the second pass starts from its rest state.
        Hw.Sen.PPZ1FlowSensor.StateWhen = Function() If(Z.FeedbackPosition >= 250, e_ActNorMode.Normal, e_ActNorMode.Detect)
        Charts(Sub() Arm.aaa_PPArmZCupPickMeasure(e_PPArmHeadNum.Head1, True, False, Status))
        Assert.True(Status)
        ' The touch is taken where the state leaves its rest value (Detect to Normal at 250), not
        ' where it reaches one fixed value.
        Assert.Equal(250.0, Pos.PickTouchDiePos_µm)
    End Sub

    <Fact>
    Public Sub NeedleCalibrationWithPP2OnTheRaModelBacksOffTheAxisThatTouched()
        ' The machine model is shared state, so the Finally block sets it back to PA and other
        ' tests are not affected.
        ShareVariable.UserPath.MachineInfo.MachineModel = ShareVariable.e_MachineModel.RA
        Dim Hw As New HardwareInitialize.Hardware, Texts As New List(Of String)
        Dim Arm = HomedArm(Hw, Texts)
        Dim U = Arm.UserPPAlignment1
        Try
            ' PP2's cup meets the die at PPZ1 330; backed off by 100, the needle lifts the die to it at 500.
            Hw.Sen.PPZ2FlowSensor.StateWhen = Function() If(Hw.Axis.PPZ1.FeedbackPosition >= 330 OrElse Hw.Axis.NeedleZ.FeedbackPosition >= 500, e_ActNorMode.Active, e_ActNorMode.Normal)
            Arm.Show(3)
            U.btnPickHead.PerformClick() : U.btnPlaceHead.PerformClick()
            ' 100 is the distance the touching axis backs off before the needle measure starts.
            U.txtPP1Up.Text = "100"
            ' Two charts are shown: the cup touch scan and then the needle scan.
            Assert.Equal(2, Charts(AddressOf U.btnNeedleMeasure.PerformClick).Count)
            ' The move right after reaching 330 goes to 330 − 100 = 230, which shows that PPZ1,
            ' the axis that touched, is the one backed off.
            Assert.Equal(230.0, Hw.Axis.PPZ1.Moves(Hw.Axis.PPZ1.Moves.LastIndexOf(330.0) + 1))
            ' The needle branch of the sensor trips at NeedleZ 500, and that height is stored as
            ' the needle touch.
            Assert.Equal(500.0, Arm.aaRd_PPParameter.aaRd_PPArmPos.NZTouchPos_µm)
        Finally
            Arm.Close()
            ShareVariable.UserPath.MachineInfo.MachineModel = ShareVariable.e_MachineModel.PA
        End Try
    End Sub

    <Fact>
    Public Sub VacuumOffPlaceCalibrationFindsWhereTheADFlowFallsBelowTheMeasureScale()
        Dim Hw As New HardwareInitialize.Hardware, Texts As New List(Of String)
        Dim Arm = HomedArm(Hw, Texts)
        ' This flag selects the AD flow path for measurement, in place of the flow sensor state.
        Arm.aaRd_PPParameter.aaRd_PPArmPar.IsMeasureVacuumOff = True
        ' 800 becomes head 2's reference, so the 50 % measure scale puts the touch level at 400;
        ' the 300 reading falls below it.
        Arm.aaa_FlowUpdateReadSetValue(e_PPArmHeadNum.Head2, 800)
        Dim Z = Hw.Axis.PPZ2, Pos = Arm.aaRd_PPParameter.aaRd_PPArmPos.PP2Pos
        ' Head 2's flow (AD1) falls to 300 at Z 265: below 50 % (the measure scale) of its 800 baseline.
        Hw.Port.LightControl.Rs232.ADValueWhen(1) = Function() If(Z.FeedbackPosition >= 265, 300, 800)
        Dim Status As Boolean
        Dim Shown = Charts(Sub() Arm.aaa_PPArmZCupPlaceMeasure(e_PPArmHeadNum.Head2, True, False, Status))

        Assert.True(Status)
        Assert.Equal(265.0, Pos.PlaceTouchDiePos_µm)
        ' Place height is touch − die height + place offset, so 265 − DieHeight + PlaceHeadOffset.
        Assert.Equal(265.0 - Arm.aaWt_CustomProductParameter.DieHeight + Arm.aaRd_PPParameter.aaRd_PPArmOffset.PlaceHeadOffset, Pos.ZPlaceDie)
        ' The go-up height is the midpoint of the pick and place heights.
        Assert.Equal((Pos.ZPickDie + Pos.ZPlaceDie) / 2, Pos.ZgoUpPos)
        Dim Chart = Assert.Single(Shown)
        Assert.Equal(300.0, Chart(0).Points.First(Function(p) p.XValue = 265).YValues(0))
        Assert.All(Chart(1).Points, Sub(p) Assert.Equal(265.0, p.XValue))
        Assert.DoesNotContain(R.Cmd_MsgString_S686, Texts)
    End Sub

    <Fact>
    Public Sub FlowApiWritesThresholdsAndAutoUpdatesOnlyInsideTheCupLevels()
        Dim Hw As New HardwareInitialize.Hardware
        Dim Arm = NewArm(Hw)
        Dim Rs = Hw.Port.LightControl.Rs232
        ' Every log file is read again on each call, so an assert sees any line written up to that
        ' moment.
        Dim LogText = Function() String.Concat(Directory.GetFiles(Path.Combine(ShareVariable.UserPath.Root, "Log")).Select(AddressOf File.ReadAllText))
        Rs.ADValue(0) = 2100 : Rs.ADValue(1) = 3500

        ' No reference captured yet: nothing written, only a log line.
        Arm.aaa_aaa_SetAutoFlow(True)
        Arm.aaa_UpdatePickPlaceThreshold()
        Assert.Equal(0, Rs.Threshold(0, 0))
        Assert.Contains(R.Err_MsgString_E763, LogText())

        ' References, cup levels and a clean scale from the file.
        Dim Xml = Path.Combine(ShareVariable.UserPath.Process.ProcessPath, "ADFlow.Xml")
        ' The edits are plain text replacements, so they depend on the file holding 0 for the
        ' references and cup levels and 50 for the clean scale.
        File.WriteAllText(Xml, File.ReadAllText(Xml).Replace("<PP1ReadValue>0", "<PP1ReadValue>2000").Replace("<PP2ReadValue>0", "<PP2ReadValue>1500") _
                          .Replace("<MinCupLevel>0", "<MinCupLevel>500").Replace("<MaxCupLevel>0", "<MaxCupLevel>3000").Replace("<CleanScale>50", "<CleanScale>40"))
        Arm.aaa_LoadProcessDataFromFile(New List(Of String))
        Arm.aaa_SetCheckDieExistThreshold()
        ' Each head gets 80 % and 50 % of its reference: 2000 gives 1600 and 1000, and 1500 gives
        ' 1200 and 750.
        Assert.Equal({1600, 1000, 1200, 750}, {Rs.Threshold(0, 0), Rs.Threshold(0, 1), Rs.Threshold(1, 0), Rs.Threshold(1, 1)})
        Arm.aaa_SetCleanCupThreshold(e_PPArmHeadNum.Head2)
        ' The clean scale of 40 % replaces head 2's second threshold: 1500 × 0.4 = 600.
        Assert.Equal(600, Rs.Threshold(1, 1))
        Assert.Equal(1, Rs.Signal(1))
        Arm.SetCheckDieEmptyExistThreshold(e_PPArmHeadNum.Head2)
        Assert.Equal({1, 0}, {Rs.Signal(0), Rs.Signal(1)})

        ' Auto update (read from the file as off, switched on): head 1 reads 2100, inside 500..3000,
        ' and takes it as its reference; head 2 reads 3500, above the maximum, and keeps its thresholds.
        Arm.aaa_UpdatePickPlaceThreshold()
        ' Loading the file turned auto update off, so the 2100 reading changes nothing yet.
        Assert.Equal(1600, Rs.Threshold(0, 0))
        Arm.aaa_aaa_SetAutoFlow(True)
        Arm.aaa_UpdatePickPlaceThreshold()
        Assert.Equal(2100, Arm.aaa_FlowReadSetValue(e_PPArmHeadNum.Head1))
        ' Head 1 gets 2100 × 0.8 = 1680 and 2100 × 0.5 = 1050, while head 2 keeps 1200 and the
        ' clean-cup 600.
        Assert.Equal({1680, 1050, 1200, 600}, {Rs.Threshold(0, 0), Rs.Threshold(0, 1), Rs.Threshold(1, 0), Rs.Threshold(1, 1)})
        Assert.Contains(R.Err_MsgString_E764 & " PP2 Flow Max Cup Level = 3000 > Read Value = 3500", LogText())

        ' Head 1's cup flow below the minimum four times running: logged, kept, and a change-cup alarm.
        Rs.ADValue(0) = 300
        ' Four updates in a row read 300, below the 500 minimum; each reading is rejected and the
        ' threshold stays the same.
        For i As Integer = 1 To 4
            Arm.aaa_UpdatePickPlaceThreshold()
        Next
        Assert.Equal(1680, Rs.Threshold(0, 0))
        Assert.Contains(R.Err_MsgString_E762 & " PP1 Flow Min Cup Level = 500 < Read Value = 300", LogText())
        Dim Status As Boolean
        ' After the repeated low readings, the cup check reports failure and sets the change-cup
        ' error EP24.
        Arm.aaa_CheckCupChange(Status)
        Assert.False(Status)
        Assert.Equal(R.Err_MsgString_EP24, Arm.aaa_GetErrorMessage())

        Rs.Latched(0) = True : Rs.Latched(1) = True
        Arm.aaa_AllFlowLatchClose()
        Assert.False(Rs.Latched(0) OrElse Rs.Latched(1))
    End Sub

    <Fact>
    Public Sub ThresholdsWrittenAtTheStartIncludeTheOffsets()
        ' Creating an arm first makes sure both flow files exist before they are edited below.
        NewArm()
        Dim Xml = Path.Combine(ShareVariable.UserPath.Process.ProcessPath, "ADFlow.Xml")
        Dim Offset = Path.Combine(ShareVariable.UserPath.Machine.ParametersPath, "Flow", "Offset.Xml")
        File.WriteAllText(Xml, File.ReadAllText(Xml).Replace("<PP1ReadValue>0", "<PP1ReadValue>2000").Replace("<PP2ReadValue>0", "<PP2ReadValue>1500"))
        File.WriteAllText(Offset, File.ReadAllText(Offset).Replace("<PP1Offset>0", "<PP1Offset>100").Replace("<PP2Offset>0", "<PP2Offset>50"))
        Dim Hw As New HardwareInitialize.Hardware
        PPArm.Program.CreateArm(Hw)
        Dim Rs = Hw.Port.LightControl.Rs232
        ' The offset is added to both thresholds of its head: 1600 + 100, 1000 + 100, 1200 + 50
        ' and 750 + 50.
        Assert.Equal({1700, 1100, 1250, 800}, {Rs.Threshold(0, 0), Rs.Threshold(0, 1), Rs.Threshold(1, 0), Rs.Threshold(1, 1)})
        ' ADFlow.Xml still in the old Flow folder, beside Offset.Xml: moved in, the offsets kept.
        File.Move(Xml, Path.Combine(ShareVariable.UserPath.Machine.ParametersPath, "Flow", "ADFlow.Xml"))
        Hw = New HardwareInitialize.Hardware
        PPArm.Program.CreateArm(Hw)
        Rs = Hw.Port.LightControl.Rs232
        Assert.Equal({1700, 1100, 1250, 800}, {Rs.Threshold(0, 0), Rs.Threshold(0, 1), Rs.Threshold(1, 0), Rs.Threshold(1, 1)})
        ' The file has been moved back to the process path, and the thresholds above show the
        ' offsets were still applied.
        Assert.True(File.Exists(Xml))
    End Sub

    <Fact>
    Public Sub FlowDialogUpdatesSavesUndoesAndMovesTheArm()
        Dim Hw As New HardwareInitialize.Hardware, Texts As New List(Of String)
        Dim Arm = HomedArm(Hw, Texts)
        Dim Rs = Hw.Port.LightControl.Rs232
        Rs.ADValue(0) = 2100 : Rs.ADValue(1) = 1800
        Dim Xml = Path.Combine(ShareVariable.UserPath.Process.ProcessPath, "ADFlow.Xml")
        Dim Offset = Path.Combine(ShareVariable.UserPath.Machine.ParametersPath, "Flow", "Offset.Xml")
        ' The offset is loaded into memory and the file is then deleted, so the check at 237
        ' proves that Save writes the offset file again from memory.
        File.WriteAllText(Offset, File.ReadAllText(Offset).Replace("<PP1Offset>0", "<PP1Offset>100"))
        Arm.aaa_LoadProcessDataFromFile(New List(Of String))
        File.Delete(Offset)
        Dim Ticks As Integer = 0, Done As Boolean
        WithForm(Of PPArm.frmADFlow)(
            Sub(D)
                Ticks += 1
                If Done OrElse Ticks < 3 Then Return ' the live values of both heads are read in turn
                ' The label shows the reading minus the offset: 2100 − 100 = 2000, and 1800 for
                ' head 2, which has no offset.
                Assert.Equal("2000", D.lblFlow1.Text)
                Assert.Equal("1800", D.lblFlow2.Text)
                Assert.Equal(e_IOStatusMode.On, Hw.Cyl.PP1Vacuum.GoStatus)
                D.btnUpdateReadValue1.PerformClick()
                ' The displayed 2000 becomes the reference: 2000 × 0.8 + 100 = 1700 and 2000 × 0.5
                ' + 100 = 1100.
                Assert.Equal({1700, 1100}, {Rs.Threshold(0, 0), Rs.Threshold(0, 1)})
                D.btnSave.PerformClick()
                Assert.Contains("<PP1ReadValue>2000<", File.ReadAllText(Xml))
                Assert.Contains("<PP1Offset>100<", File.ReadAllText(Offset))
                ' Save also writes the first threshold to EEPROM.
                Assert.Equal(1700, Rs.EEPROM(0, 0))

                Rs.ADValue(0) = 1500
                D.btnUpdateReadValue1.PerformClick()
                D.nudPPPickScale.Value = 60
                ' The changed scale is not saved yet, and the yellow Save button marks the pending
                ' change.
                Assert.Equal(Color.Yellow, D.btnSave.BackColor)
                D.btnUndo.PerformClick()
                ' Undo brings back the saved state: scale 80 and reference 2000, in the label and
                ' in the arm itself.
                Assert.Equal(80D, D.nudPPPickScale.Value)
                Assert.Equal("2000", D.lblReadValue1.Text)
                Assert.Equal(2000, Arm.aaa_FlowReadSetValue(e_PPArmHeadNum.Head1))

                D.btnPP2GoSpace.PerformClick()
                Assert.Equal(Arm.aaRd_PPParameter.aaRd_PPArmPos.PP2Pos.XGoSpace, Hw.Axis.PPX.FeedbackPosition)
                D.btnPP1PP2Air.PerformClick()
                Assert.Equal({e_IOStatusMode.Off, e_IOStatusMode.Off}, {Hw.Cyl.PP1Vacuum.GoStatus, Hw.Cyl.PP2Vacuum.GoStatus})
                ' With the vacuum off, updating the read value is disabled.
                Assert.False(D.btnUpdateReadValue1.Enabled)
                D.btnPP1PP2Vacuum.PerformClick()
                Assert.Equal(e_IOStatusMode.On, Hw.Cyl.PP2Vacuum.GoStatus)
                Done = True
                D.Close()
            End Sub, AddressOf Arm.aaa_ShowDialogADFlowForm)
        ' Done shows the checks above actually ran; without it, a dialog that never opened would
        ' let the test pass.
        Assert.True(Done)
        ' Closing the dialog leaves head 1's vacuum at NoGo.
        Assert.Equal(e_IOStatusMode.NoGo, Hw.Cyl.PP1Vacuum.GoStatus)
    End Sub

End Class
