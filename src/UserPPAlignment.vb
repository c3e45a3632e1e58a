' A user control for aligning and calibrating a two-head pick-and-place arm. Buttons jog the
' needle axis, switch vacuum for both heads, the pepper pot and the trash can, and choose which
' head picks. Choosing a head loads the shared mPickSystem and mPlaceSystem with matching Z axes,
' positions, flow sensors and vacuum outputs, then redraws the matching cross line on CogDisplay1.
' The measure buttons and Save all run Update_Check_Offset_Data first; Save then computes offsets
' for both heads and writes the parameter file, while Undo reloads it, and both raise
' SaveUndoEvent. _PPparameter, PParmhardware and mPPTable are not assigned in the constructor, so
' they must be set before any handler runs.
Imports System.IO.ErrorEventArgs
Imports System.Windows.Forms
Imports ShareVariable
Imports PPparameter.frmPPparameter
Imports MessageBox
Imports ExtendMethod.Methods

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UserPPAlignment
  Inherits System.Windows.Forms.UserControl

  '為 Windows Form 設計工具的必要項
  Private components As System.ComponentModel.IContainer

  Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
  Friend WithEvents rdbWafer As System.Windows.Forms.RadioButton
  Friend WithEvents rdbBin As System.Windows.Forms.RadioButton
  Friend WithEvents BinGroup As System.Windows.Forms.GroupBox
  Friend WithEvents hslBinExposure1 As System.Windows.Forms.HScrollBar
  Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
  Friend WithEvents btnPP1VacuumNoGo As System.Windows.Forms.Button
  Friend WithEvents btnPP1VacuumOff As System.Windows.Forms.Button
  Friend WithEvents btnPP1VacuumOn As System.Windows.Forms.Button
  Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
  Friend WithEvents btnTrashCanVacuumOff As System.Windows.Forms.Button
  Friend WithEvents btnTrashCanVacuumOn As System.Windows.Forms.Button
  Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
  Friend WithEvents btnPP2VacuumNoGo As System.Windows.Forms.Button
  Friend WithEvents btnPP2VacuumOff As System.Windows.Forms.Button
  Friend WithEvents btnPP2VacuumOn As System.Windows.Forms.Button
  Friend WithEvents PickGroupBox As System.Windows.Forms.GroupBox
  Friend WithEvents labPickPos As System.Windows.Forms.Label
  Friend WithEvents btnPickHeadUp As System.Windows.Forms.Button
  Friend WithEvents btnPickHeadStepDown As System.Windows.Forms.Button
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents btnPickHeadDown As System.Windows.Forms.Button
  Friend WithEvents txt_H11Data As System.Windows.Forms.TextBox
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents rdbBinLight1 As System.Windows.Forms.RadioButton
  Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
  Friend WithEvents rdbWaferLight3 As System.Windows.Forms.RadioButton
  Friend WithEvents rdbWaferLight2 As System.Windows.Forms.RadioButton
  Friend WithEvents hslWaferExposure1 As System.Windows.Forms.HScrollBar
  Friend WithEvents hslWaferExposure3 As System.Windows.Forms.HScrollBar
  Friend WithEvents hslWaferExposure2 As System.Windows.Forms.HScrollBar
  Friend WithEvents rdbWaferLight1 As System.Windows.Forms.RadioButton
  Friend WithEvents txtPP2ChangeCup As System.Windows.Forms.TextBox
  Friend WithEvents btnPP2ChangeCup As System.Windows.Forms.Button
  Friend WithEvents txtPP1Up As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label

  ''' <summary>
  ''' Parameter form whose aaRd_ structures are used here: arm positions give the move targets,
  ''' cross lines are drawn on the display, and habit data is written by Save.
  ''' </summary>
  Private _PPparameter As PPparameter.frmPPparameter

  ''' <summary>
  ''' Hardware handles used by this control: the needle axis, both Z axes, flow sensors, vacuum
  ''' outputs, and the wafer and bin cameras.
  ''' </summary>
  Private PParmhardware As PParmHardware

  ''' <summary>
  ''' The same pick, place and rotate objects are kept for the control's lifetime; choosing a head
  ''' repoints them at different hardware rather than replacing them.
  ''' </summary>
  Private mPickSystem As PickSystem
  Private mPlaceSystem As PlaceSystem
  Private mRotateSystem As RotateSystem

  ''' <summary>
  ''' Exposure times that Close writes back to the wafer and bin cameras, but only while
  ''' IsChangeExposure is True; Close clears the flag afterwards.
  ''' </summary>
  Private WaferExposure As Double
  Private BinExposure As Double

  Private IsChangeExposure As Boolean
  ''' <summary>
  ''' Table object that carries out every vacuum switch and the offset calculations run by Save.
  ''' </summary>
  Private mPPTable As PPTable

  ''' <summary>
  ''' Raised after a successful Save and after every Undo, passing on the clicked button's sender
  ''' and arguments.
  ''' </summary>
  Public Event SaveUndoEvent As SaveUndoEventEventHandler

  ''' <summary>
  ''' Builds the controls, then creates the pick, place and rotate objects with no hardware
  ''' attached; btnPickHead or btnPlaceHead fills that in later.
  ''' </summary>
  Public Sub New()


    ' 此為設計工具所需的呼叫。
    InitializeComponent()
    Loadlanguage()

    ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
    mPickSystem = New PickSystem
    mPlaceSystem = New PlaceSystem
    mRotateSystem = New RotateSystem
  End Sub

  ''' <summary>
  ''' Forwards to the parameter form's save. btnSave calls this only after it has copied the slider
  ''' values into the habit data.
  ''' </summary>
  Sub aaa_SaveDataToFile()

    _PPparameter.aaa_SaveDataToFile()
  End Sub


  ''' <summary>
  ''' Every control is disabled while the move runs and waits to finish, so a second motion cannot
  ''' start meanwhile. The label shows the target before the move begins.
  ''' </summary>
  Private Sub btnNeedleDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeedleDown.Click
    SetControlDisabled(Me.Controls)
    labNeedlePos.Text = _PPparameter.aaRd_PPArmPos.NZGobackPos.ToString
    PParmhardware.Needle.StartGoAbs_n_Wait(_PPparameter.aaRd_PPArmPos.NZGobackPos)
    SetControlEnabled(Me.Controls)
  End Sub

  ''' <summary>
  ''' The flag starts False and is passed to the check. Whatever value the check leaves in it is
  ''' stored on the pick system.
  ''' </summary>
  Private Sub btnNeedleMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeedleMeasure.Click
    Dim DataIsCoreect = False

    Update_Check_Offset_Data(DataIsCoreect)
    mPickSystem.OffsetdataisCorrect = DataIsCoreect

  End Sub

  ''' <summary>
  ''' The target is the needle's commanded position minus the step typed in TxtStep. Val returns 0
  ''' for non-numeric text, which gives a zero-length move. Example: 1200 with a step of 50 gives
  ''' 1150, shown as "1150". The "0000" format pads and rounds, so 35.6 shows as "0036".
  ''' </summary>
  Private Sub btnNeedleStepDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeedleStepDown.Click
    SetControlDisabled(Me.Controls)
    Dim MovePos As Double = PParmhardware.Needle.CommandPosition - Val(TxtStep.Text)
    PParmhardware.Needle.StartGoAbs_n_Wait(MovePos)
    labNeedlePos.Text = Format(MovePos, "0000")
    SetControlEnabled(Me.Controls)
  End Sub

  ''' <summary>
  ''' Mirror of step-down. Example: 1200 plus a step of 50 gives 1250.
  ''' </summary>
  Private Sub btnNeedleStepUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeedleStepUp.Click
    SetControlDisabled(Me.Controls)

    Dim MovePos As Double = PParmhardware.Needle.CommandPosition + Val(TxtStep.Text)
    PParmhardware.Needle.StartGoAbs_n_Wait(MovePos)
    labNeedlePos.Text = Format(MovePos, "0000")
    SetControlEnabled(Me.Controls)
  End Sub

  ''' <summary>
  ''' Same pattern as the needle-down button, but targets NZGoUpPos.
  ''' </summary>
  Private Sub btnNeedleUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeedleUp.Click
    SetControlDisabled(Me.Controls)
    labNeedlePos.Text = _PPparameter.aaRd_PPArmPos.NZGoUpPos.ToString
    PParmhardware.Needle.StartGoAbs_n_Wait(_PPparameter.aaRd_PPArmPos.NZGoUpPos)
    SetControlEnabled(Me.Controls)

  End Sub

  ''' <summary>
  ''' This handler and the vacuum handlers below each forward a single mPPTable call. They do not
  ''' disable the controls or wait.
  ''' </summary>
  Private Sub btnNeedleVacuumNoGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPepperPotVacuumNoGo.Click
    mPPTable.PepperPotVacuumNoGo()
  End Sub

  Private Sub btnNeedleVacuumOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPepperPotVacuumOff.Click
    mPPTable.PepperPotVacuumOff()
  End Sub

  Private Sub btnPepperPotVacuumOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPepperPotVacuumOn.Click
    mPPTable.PepperPotVacuumOn()
  End Sub

  ''' <summary>
  ''' Makes PP1 the picking head and PP2 the placing head. Each system's FlowSensor1 is set to its
  ''' own head's sensor. PickZ is always set to PPZ1 here, whatever the machine model. Only the pick
  ''' system gets UpdateText.
  ''' </summary>
  Private Sub btnPickHead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickHead.Click
    With mPickSystem
      .PickZ = PParmhardware.PPZ1
      .PickPos = _PPparameter.aaRd_PPArmPos.PP1Pos
      .FlowSensor1 = PParmhardware.PP1Flow
      .FlowSensor2 = PParmhardware.PP2Flow
      .PickVacuum = PParmhardware.PP1Vacuum
      .HeadId = e_PPTableHead.PP1

      .UpdateText()
    End With

    With mPlaceSystem
      .PlaceZ = PParmhardware.PPZ2
      .PlacePos = _PPparameter.aaRd_PPArmPos.PP2Pos
      .FlowSensor1 = PParmhardware.PP1Flow
      .FlowSensor2 = PParmhardware.PP2Flow
      .PlaceVacuum = PParmhardware.PP2Vacuum
      .HeadId = e_PPTableHead.PP2
    End With


    ' Drawing stays off while all six cross lines are cleared and one is redrawn. It is turned
    ' back on afterwards, so the display updates only once.
    CogDisplay1.DrawingEnabled = False
    _PPparameter.aaRd_PPCrossLine.WaferCross.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.BinCross.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.PP1PickCrossLine.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.PP2PickCrossLine.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.PP1PlaceCrossLine.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.PP2PlaceCrossLine.ClearCrossLine(CogDisplay1)

    ' When Wafer is checked, the PP1 pick cross line is drawn. When Bin is checked, the PP1 place
    ' cross line is drawn. Each is drawn at its current cross point.
    Select Case rdbWafer.Checked
      Case True
        _PPparameter.aaRd_PPCrossLine.PP1PickCrossLine.ToDraw(CogDisplay1, _PPparameter.aaRd_PPCrossLine.PP1PickCrossLine.GetNowCrossPoint())

      Case False
        _PPparameter.aaRd_PPCrossLine.PP1PlaceCrossLine.ToDraw(CogDisplay1, _PPparameter.aaRd_PPCrossLine.PP1PlaceCrossLine.GetNowCrossPoint())

    End Select

    CogDisplay1.DrawingEnabled = True

    ' The step jog buttons are enabled here, after the head systems have hardware assigned.
    btnPickHeadStepUp.Enabled = True
    btnPickHeadStepDown.Enabled = True
    btnPlaceHeadStepUp.Enabled = True
    btnPlaceHeadStepDown.Enabled = True


  End Sub

  ''' <summary>
  ''' Same check as the needle measure button; the result again goes to the pick system.
  ''' </summary>
  Private Sub btnPickMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickMeasure.Click
    Dim DataIsCoreect = False

    Update_Check_Offset_Data(DataIsCoreect)
    mPickSystem.OffsetdataisCorrect = DataIsCoreect

  End Sub

  Private Sub btnPlaceHead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceHead.Click
    ' The head that picks decides which Z axis each system gets: on the PA and PPArm models PP2
    ' picks with PPZ2, and on the other listed models PP2 picks with PPZ1. A model not listed here
    ' keeps whatever Z axes the last head selection assigned.
    Select Case UserPath.MachineInfo.MachineModel
      Case e_MachineModel.PA, e_MachineModel.PPArm
        mPickSystem.PickZ = PParmhardware.PPZ2
        mPlaceSystem.PlaceZ = PParmhardware.PPZ1

      Case e_MachineModel.PrecitionPlace, e_MachineModel.PPArmSort, e_MachineModel.CustomLine_RENVEDOR, _
          e_MachineModel.CustomLine_FENRELIA, e_MachineModel.CustomLine_SOLVARIX, e_MachineModel.CustomLine_Selmenia, _
          e_MachineModel.CustomLine_EVTARA, e_MachineModel.CustomLine_FPCA
        mPickSystem.PickZ = PParmhardware.PPZ1
        mPlaceSystem.PlaceZ = PParmhardware.PPZ2

    End Select

    ' Mirror of btnPickHead: PP2's position, flow sensor and vacuum go to the pick system, and
    ' PP1's go to the place system. FlowSensor1 is again the picking head's own sensor.
    With mPickSystem
      .PickPos = _PPparameter.aaRd_PPArmPos.PP2Pos
      .FlowSensor1 = PParmhardware.PP2Flow
      .FlowSensor2 = PParmhardware.PP1Flow
      .PickVacuum = PParmhardware.PP2Vacuum
      .HeadId = e_PPTableHead.PP2
      .UpdateText()
    End With

    With mPlaceSystem
      .PlacePos = _PPparameter.aaRd_PPArmPos.PP1Pos
      .FlowSensor1 = PParmhardware.PP2Flow
      .FlowSensor2 = PParmhardware.PP1Flow
      .PlaceVacuum = PParmhardware.PP1Vacuum
      .HeadId = e_PPTableHead.PP1
    End With


    CogDisplay1.DrawingEnabled = False
    _PPparameter.aaRd_PPCrossLine.WaferCross.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.BinCross.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.PP1PickCrossLine.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.PP2PickCrossLine.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.PP1PlaceCrossLine.ClearCrossLine(CogDisplay1)
    _PPparameter.aaRd_PPCrossLine.PP2PlaceCrossLine.ClearCrossLine(CogDisplay1)

    ' For PP2, Wafer shows the PP2 pick cross line and Bin shows the PP2 place cross line.
    Select Case rdbWafer.Checked
      Case True
        _PPparameter.aaRd_PPCrossLine.PP2PickCrossLine.ToDraw(CogDisplay1, _PPparameter.aaRd_PPCrossLine.PP2PickCrossLine.GetNowCrossPoint())

      Case False
        _PPparameter.aaRd_PPCrossLine.PP2PlaceCrossLine.ToDraw(CogDisplay1, _PPparameter.aaRd_PPCrossLine.PP2PlaceCrossLine.GetNowCrossPoint())

    End Select


    CogDisplay1.DrawingEnabled = True

    btnPickHeadStepUp.Enabled = True
    btnPickHeadStepDown.Enabled = True
    btnPlaceHeadStepUp.Enabled = True
    btnPlaceHeadStepDown.Enabled = True

  End Sub

  ''' <summary>
  ''' Same check as the other measure buttons, but the result is stored on the place system.
  ''' </summary>
  Private Sub btnPlaceMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceMeasure.Click

    Dim DataIsCoreect = False

    Update_Check_Offset_Data(DataIsCoreect)
    mPlaceSystem.OffsetdataisCorrect = DataIsCoreect
  End Sub

  Private Sub btnPP1VacuumNoGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP1VacuumNoGo.Click
    mPPTable.PP1VacuumNoGo()
  End Sub

  Private Sub btnPP1VacuumOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP1VacuumOff.Click
    mPPTable.PP1VacuumOff()

  End Sub

  Private Sub btnPP1VacuumOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP1VacuumOn.Click
    mPPTable.PP1VacuumOn()

  End Sub

  Private Sub btnPP2VacuumNoGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP2VacuumNoGo.Click
    mPPTable.PP2VacuumNoGo()

  End Sub

  Private Sub btnPP2VacuumOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP2VacuumOff.Click
    mPPTable.PP2VacuumOff()

  End Sub

  Private Sub btnPP2VacuumOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP2VacuumOn.Click
    mPPTable.PP2VacuumOn()

  End Sub

  ''' <summary>
  ''' Nothing is written unless the check passes. Pick, needle and place offsets are computed for
  ''' PP1, then for PP2, and then the Z up positions for both. Only after that are the exposures
  ''' copied and the file saved. On failure a dialog is shown, and neither a save nor SaveUndoEvent
  ''' happens.
  ''' </summary>
  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    Dim DataIsCoreect = False

    Update_Check_Offset_Data(DataIsCoreect)
    If DataIsCoreect Then
      '-------------------Save Offset Data------------------------------------
      With mPPTable
        .Calib_CountPickOffsetData(e_PPTableHead.PP1)
        .Calib_CountNeedleOffsetData(e_PPTableHead.PP1)
        .Calib_CountPlaceOffsetData(e_PPTableHead.PP1)

        .Calib_CountPickOffsetData(e_PPTableHead.PP2)
        .Calib_CountNeedleOffsetData(e_PPTableHead.PP2)
        .Calib_CountPlaceOffsetData(e_PPTableHead.PP2)

        .Calib_CountZGoUpPos(e_PPTableHead.PP1)
        .Calib_CountZGoUpPos(e_PPTableHead.PP2)

      End With

      '------------------Save Other Habit Data--------------------------------
      _PPparameter.aaRd_PPArmHabit.WaferLight1 = hslWaferExposure1.Value
      _PPparameter.aaRd_PPArmHabit.WaferLight2 = hslWaferExposure2.Value
      _PPparameter.aaRd_PPArmHabit.WaferLight3 = hslWaferExposure3.Value
      _PPparameter.aaRd_PPArmHabit.BinLight1 = hslBinExposure1.Value
      _PPparameter.aaRd_PPArmHabit.BinLight2 = hslBinExposure2.Value
      _PPparameter.aaRd_PPArmHabit.BinLight3 = hslBinExposure3.Value
      ' Runs after the habit values are assigned, so the file holds the new exposures.
      aaa_SaveDataToFile()

      RaiseEvent SaveUndoEvent(sender, e)
    Else
      Msgbox.ShowDialog(My.Resources.DataErrorCanNotSaveFile, Msgbox.e_Style.OKOnly, Msgbox.e_Graphic.Syntax, "")
    End If
  End Sub

  Private Sub btnTrashCanVacuumOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrashCanVacuumOff.Click
    mPPTable.TrashVacuumOff()
  End Sub

  Private Sub btnTrashCanVacuumOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrashCanVacuumOn.Click
    mPPTable.TrashVacuumOn()
  End Sub

  ''' <summary>
  ''' LoadDataFromFile returns False on failure and collects messages. Only the last message is
  ''' shown, and nothing is shown if the list is empty. The refresh, handler re-run and event below
  ''' happen whether or not the load succeeded.
  ''' </summary>
  Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
    Dim MsgArray = New List(Of String)
    '-----------------------------------------------------------
    ' load from file 
    If Not LoadDataFromFile(MsgArray) Then
      Dim Count = MsgArray.Count
      If Count > 0 Then
        Msgbox.ShowDialog(MsgArray(Count - 1), Msgbox.e_Style.OKOnly, Msgbox.e_Graphic.Information, "")
      End If
    End If
    RefreshTextBox()

    ' Re-runs the CheckedChanged handler of whichever of rdbWafer or rdbBin is checked, as if the
    ' user had just selected it.
    If rdbWafer.Checked Then
      rdbWafer_CheckedChanged(sender, e)
    Else
      rdbBin_CheckedChanged(sender, e)

    End If

    RaiseEvent SaveUndoEvent(sender, e)
  End Sub

  ''' <summary>
  ''' Exposures are restored only if the flag is set. Clearing the flag stops a second Close from
  ''' writing them again. Both cameras' live views end in every case.
  ''' </summary>
  Public Sub Close()
    If IsChangeExposure Then
      PParmhardware.WaferCCD.ExposureTime_ms = WaferExposure
      PParmhardware.BinCCD.ExposureTime_ms = BinExposure
      IsChangeExposure = False
    End If

    PParmhardware.WaferCCD.EndLive()
    PParmhardware.BinCCD.EndLive()

  End Sub

  'UserControl ¶i¦æª 取代 Dispose 以清除元件清單。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Finally makes the base class dispose even if components.Dispose throws.
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  ''' <summary>
  ''' The scroll is forwarded only while Bin light 1 is selected. It reuses that radio button's
  ''' handler, passing the scroll event's arguments.
  ''' </summary>
  Private Sub hslbinExposure1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hslBinExposure1.Scroll
    If rdbBinLight1.Checked Then
      rdbBinLight1_CheckedChanged(sender, e)
    End If
  End Sub


End Class
