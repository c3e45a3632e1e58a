' Runs the pick-and-place alignment panel: it loads arm position and habit data from files, fills
' the text boxes and exposure sliders from the shared parameter object, and writes edits back into
' it. The wafer and bin radio buttons choose the camera shown in CogDisplay1. Switching ends live
' video on both cameras, starts the chosen one, draws that side's cross lines and clears the other
' side's. RefreshStatus paints the vacuum, flow and axis-position indicators from the hardware
' object. Show records the cameras' exposures once, selects light 1 on both sides and then
' refreshes the text boxes.
Imports ZngScopes
Imports Cognex.VisionPro
Imports CycleRunOption
Imports RunReport




Partial Public Class UserPPAlignment
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Each load is in its own If, so the habit data is still loaded when the position load fails.
    ''' Both loaders get the same message list. The result is False if either load reports failure.
    ''' </summary>
    Public Function LoadDataFromFile(ByRef LoadMessage As List(Of String)) As Boolean
        Dim AllLoaded As Boolean = True

        If (Not _PPparameter.aaRd_PPArmPos.LoadDataFromFile(LoadMessage)) Then AllLoaded = False
        If (Not _PPparameter.aaRd_PPArmHabit.LoadDataFromFile(LoadMessage)) Then AllLoaded = False
        LoadDataFromFile = AllLoaded

    End Function


    ''' <summary>
    ''' Sets captions from the resources. The wafer and bin light buttons share the same L1 to L3
    ''' strings, and the pick and place fine buttons share one up string and one down string.
    ''' </summary>
    Private Sub Loadlanguage()
        rdbWaferLight1.Text = My.Resources.radiobutton_L1
        rdbWaferLight2.Text = My.Resources.radiobutton_L2
        rdbWaferLight3.Text = My.Resources.radiobutton_L3
        rdbBinLight1.Text = My.Resources.radiobutton_L1
        rdbBinLight2.Text = My.Resources.radiobutton_L2
        rdbBinLight3.Text = My.Resources.radiobutton_L3
        PickGroupBox.Text = My.Resources.PickGroupBox
        btnPickHeadUp.Text = My.Resources.Button_PickZup
        Label2.Text = My.Resources.label_h3offset
        btnHeadZGoNeedleUp.Text = My.Resources.label_ZupNup
        Label6.Text = My.Resources.label_overdrive
        btnPickHeadDown.Text = My.Resources.Button_PickZDown
        btnPickHeadStepUp.Text = My.Resources.Button_FineUp
        btnPlaceHeadStepUp.Text = My.Resources.Button_FineUp
        btnPickHeadStepDown.Text = My.Resources.Button_FineDown
        btnPlaceHeadStepDown.Text = My.Resources.Button_FineDown
        btnPP1TrashCan.Text = My.Resources.Button_GiveUpDiePP1
        btnPP2TrashCan.Text = My.Resources.Button_GiveUpDiePP2
        PlaceGroupBox.Text = My.Resources.PlaceGroupBox
        Label11.Text = My.Resources.label_overdriveBond
        GroupBox5.Text = My.Resources.GroupBox5_Needle
        btnNeedleStepUp.Text = My.Resources.Button_FineUpT
        btnNeedleStepDown.Text = My.Resources.Button_FineDownT
        btnNeedleUp.Text = My.Resources.Button_TipUp
        btnNeedleDown.Text = My.Resources.Button_TipDown
        Label9.Text = My.Resources.label_UpOffset
        Label10.Text = My.Resources.label_DownOffset
        GroupBox23.Text = My.Resources.Groupbox_NeedleV
        GroupBox27.Text = My.Resources.Groupbox_PP1V
        GroupBox21.Text = My.Resources.Groupbox_PP2V
        GroupBox22.Text = My.Resources.Groupbox_Eject
        btnSave.Text = My.Resources.Save_Button_C46
        btnUndo.Text = My.Resources.Redo_Button_C28
        GroupBox14.Text = My.Resources.Groupbox_Sen1
        GroupBox6.Text = My.Resources.Groupbox_Sen2
        btnPPYPickUp.Text = My.Resources.Button_PPY1Pos
        btnPPYPickDown.Text = My.Resources.Button_PPY2Pos
        btnPickMeasure.Text = My.Resources.Button_PickH
        btnPlaceMeasure.Text = My.Resources.Button_PlaceH
        btnNeedleMeasure.Text = My.Resources.Button_TipH
        GroupBox10.Text = My.Resources.GroupBox10_PPmove
        btnPickHead.Text = My.Resources.Button_PP1Click
        btnPlaceHead.Text = My.Resources.Button_PP2Click
        GroupBox7.Text = My.Resources.Button_FinePPX
        btnPPXLeft.Text = My.Resources.Botton_PPXL
        btnPPXRight.Text = My.Resources.Botton_PPXR
        GroupBox9.Text = My.Resources.Groupbox_ACQ1
        GroupBox11.Text = My.Resources.Groupbox_ACQ2
        btnStartAcquire.Text = My.Resources.Button_AcqS
        btnEndAcquire.Text = My.Resources.Button_AcqE
        GroupBox12.Text = My.Resources.Groupbox_ChangeCup
        btnPP1ChangeCup.Text = My.Resources.Button_PP1C
        btnPP2ChangeCup.Text = My.Resources.Button_PP2C
    End Sub

    ''' <summary>
    ''' Handles CheckedChanged without testing rdbBin.Checked, so it applies the bin layout whenever
    ''' the button's state changes, including when it is unchecked.
    ''' </summary>
    Private Sub rdbBin_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbBin.CheckedChanged
        WaferGroup.Enabled = False : BinGroup.Enabled = True
        ' Both cameras stop before the bin camera starts, so only one live feed draws into
        ' CogDisplay1.
        PParmhardware.WaferCCD.EndLive() : PParmhardware.BinCCD.EndLive()
        PParmhardware.BinCCD.StartLive(CogDisplay1)
        ' Pick cross lines belong to the wafer view and are removed. The place cross lines are
        ' drawn at each one's current cross point.
        _PPparameter.aaRd_PPCrossLine.PP1PickCrossLine.ClearCrossLine(Me.CogDisplay1)
        _PPparameter.aaRd_PPCrossLine.PP2PickCrossLine.ClearCrossLine(Me.CogDisplay1)
        _PPparameter.aaRd_PPCrossLine.PP1PlaceCrossLine.ToDraw(Me.CogDisplay1, _PPparameter.aaRd_PPCrossLine.PP1PlaceCrossLine.GetNowCrossPoint())
        _PPparameter.aaRd_PPCrossLine.PP2PlaceCrossLine.ToDraw(Me.CogDisplay1, _PPparameter.aaRd_PPCrossLine.PP2PlaceCrossLine.GetNowCrossPoint())
    End Sub


    ''' <summary>
    ''' Copies the matching bin slider into the bin camera's exposure. Like the other light
    ''' handlers, it runs on check and on uncheck because it never tests Checked.
    ''' </summary>
    Private Sub rdbBinLight1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbBinLight1.CheckedChanged
        PParmhardware.BinCCD.ExposureTime_ms = CDbl(Me.hslBinExposure1.Value)
    End Sub

    Private Sub rdbBinLight2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbBinLight2.CheckedChanged
        PParmhardware.BinCCD.ExposureTime_ms = CDbl(Me.hslBinExposure2.Value)
    End Sub

    Private Sub rdbBinLight3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbBinLight3.CheckedChanged
        PParmhardware.BinCCD.ExposureTime_ms = CDbl(Me.hslBinExposure3.Value)
    End Sub

    ''' <summary>
    ''' Mirror of rdbBin_CheckedChanged for the wafer camera: enables the wafer controls, starts
    ''' wafer live video, draws the pick cross lines and clears the place ones.
    ''' </summary>
    Private Sub rdbWafer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbWafer.CheckedChanged
        WaferGroup.Enabled = True : BinGroup.Enabled = False
        PParmhardware.WaferCCD.EndLive() : PParmhardware.BinCCD.EndLive()
        PParmhardware.WaferCCD.StartLive(CogDisplay1)
        _PPparameter.aaRd_PPCrossLine.PP1PickCrossLine.ToDraw(Me.CogDisplay1, _PPparameter.aaRd_PPCrossLine.PP1PickCrossLine.GetNowCrossPoint())
        _PPparameter.aaRd_PPCrossLine.PP2PickCrossLine.ToDraw(Me.CogDisplay1, _PPparameter.aaRd_PPCrossLine.PP2PickCrossLine.GetNowCrossPoint())
        _PPparameter.aaRd_PPCrossLine.PP1PlaceCrossLine.ClearCrossLine(Me.CogDisplay1)
        _PPparameter.aaRd_PPCrossLine.PP2PlaceCrossLine.ClearCrossLine(Me.CogDisplay1)
    End Sub


    Private Sub rdbWaferLight1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbWaferLight1.CheckedChanged
        PParmhardware.WaferCCD.ExposureTime_ms = CDbl(Me.hslWaferExposure1.Value)
    End Sub

    Private Sub rdbWaferLight2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbWaferLight2.CheckedChanged
        PParmhardware.WaferCCD.ExposureTime_ms = CDbl(Me.hslWaferExposure2.Value)
    End Sub

    Private Sub rdbWaferLight3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbWaferLight3.CheckedChanged
        PParmhardware.WaferCCD.ExposureTime_ms = CDbl(Me.hslWaferExposure3.Value)
    End Sub

    ''' <summary>
    ''' For each vacuum, all of its buttons are reset to Lavender and then exactly one is turned
    ''' green. GoOn lights On, GoOFF lights Off, and any other status lights NoGo.
    ''' </summary>
    Public Sub RefreshStatus()

        btnPP2VacuumOn.BackColor = System.Drawing.Color.Lavender : btnPP2VacuumOff.BackColor = System.Drawing.Color.Lavender : btnPP2VacuumNoGo.BackColor = System.Drawing.Color.Lavender
        If PParmhardware.PP2Vacuum.GoStatus = IODriver.e_IOStatusMode.GoOn Then
            btnPP2VacuumOn.BackColor = Color.Green
        ElseIf PParmhardware.PP2Vacuum.GoStatus = IODriver.e_IOStatusMode.GoOFF Then
            btnPP2VacuumOff.BackColor = Color.Green
        Else
            btnPP2VacuumNoGo.BackColor = Color.Green
        End If

        btnPP1VacuumOn.BackColor = System.Drawing.Color.Lavender : btnPP1VacuumOff.BackColor = System.Drawing.Color.Lavender : btnPP1VacuumNoGo.BackColor = System.Drawing.Color.Lavender
        If PParmhardware.PP1Vacuum.GoStatus = IODriver.e_IOStatusMode.GoOn Then
            btnPP1VacuumOn.BackColor = Color.Green
        ElseIf PParmhardware.PP1Vacuum.GoStatus = IODriver.e_IOStatusMode.GoOFF Then
            btnPP1VacuumOff.BackColor = Color.Green
        Else
            btnPP1VacuumNoGo.BackColor = Color.Green
        End If

        btnPepperPotVacuumOn.BackColor = System.Drawing.Color.Lavender : btnPepperPotVacuumOff.BackColor = System.Drawing.Color.Lavender : btnPepperPotVacuumNoGo.BackColor = System.Drawing.Color.Lavender
        If PParmhardware.PepperPotVacuum.GoStatus = IODriver.e_IOStatusMode.GoOn Then
            btnPepperPotVacuumOn.BackColor = Color.Green
        ElseIf PParmhardware.PepperPotVacuum.GoStatus = IODriver.e_IOStatusMode.GoOFF Then
            btnPepperPotVacuumOff.BackColor = Color.Green
        Else
            btnPepperPotVacuumNoGo.BackColor = Color.Green
        End If

        ' The trash can has only two buttons, so any status other than GoOn shows as Off.
        btnTrashCanVacuumOn.BackColor = System.Drawing.Color.Lavender : btnTrashCanVacuumOff.BackColor = System.Drawing.Color.Lavender
        If PParmhardware.DieTrashCan.GoStatus = IODriver.e_IOStatusMode.GoOn Then
            btnTrashCanVacuumOn.BackColor = Color.Green
        Else
            btnTrashCanVacuumOff.BackColor = Color.Green
        End If

        ' A flow label turns red while its flow sensor reports Active and stays Lavender
        ' otherwise.
        lblPickFlow.BackColor = IIf(PParmhardware.PP1Flow.CheckSensorActive() = IODriver.e_ActNorMode.Active, Color.Red, System.Drawing.Color.Lavender)
        lblPlaceFlow.BackColor = IIf(PParmhardware.PP2Flow.CheckSensorActive() = IODriver.e_ActNorMode.Active, Color.Red, System.Drawing.Color.Lavender)
        ' Machine models not listed in either Case leave the pick and place position labels
        ' unchanged.
        Select Case ShareVariable.UserPath.MachineInfo.MachineModel

            Case ShareVariable.e_MachineModel.ZSM1T
                ' On ZSM1T the pick and place roles follow the current head. When the pick
                ' system's head is not PP1, PPZ2 is shown as pick and PPZ1 as place.
                If mPickSystem.HeadId <> Global.PPparameter.PPClass.ePPArm.PP1 Then
                    Me.labPickPos.Text = Format(PParmhardware.PPZ2.CommandPosition, "0000")
                    Me.labPlacePos.Text = Format(PParmhardware.PPZ1.CommandPosition, "0000")
                Else
                    Me.labPickPos.Text = Format(PParmhardware.PPZ1.CommandPosition, "0000")
                    Me.labPlacePos.Text = Format(PParmhardware.PPZ2.CommandPosition, "0000")
                End If

            Case ShareVariable.e_MachineModel.ZSM200B, ShareVariable.e_MachineModel.ZSM1B, ShareVariable.e_MachineModel.AttachingMachineCameraLink, ShareVariable.e_MachineModel.AttachingMachine, ShareVariable.e_MachineModel.ZSM100B, _
                 ShareVariable.e_MachineModel.ZSM300B, ShareVariable.e_MachineModel.ZSM200S, ShareVariable.e_MachineModel.AttachingMachineCQFP
                ' The "0000" format pads the command position to four digits, so a position of 37
                ' shows as 0037.
                Me.labPickPos.Text = Format(PParmhardware.PPZ1.CommandPosition, "0000")
                Me.labPlacePos.Text = Format(PParmhardware.PPZ2.CommandPosition, "0000")
        End Select

        Me.labNeedlePos.Text = Format(PParmhardware.Needle.CommandPosition, "0000")
    End Sub
    Private Sub RefreshTextBox()
        ' PPOffset refers to the shared offset object. Setting it to Nothing later only drops this
        ' local reference.
        Dim PPOffset As PPparameter.PP_Offset = _PPparameter.aaRd_PPArmOffset

        Me.txt_H21Data.Text = PPOffset.h21_NeedleGoBackOffset.ToString
        Me.txt_H22Data.Text = PPOffset.h22_NeedleGoUpOffset.ToString
        Me.txt_H3Data.Text = PPOffset.h3_Gap_PickZnNeedleWhenNGopUp.ToString

        Me.txt_H11Data.Text = PPOffset.h11_PickDieOffset.ToString
        Me.txt_PlaceOffsetData.Text = PPOffset.PlaceHeadOffset.ToString
        PPOffset = Nothing


        Me.txtPP1ChangeCup.Text = _PPparameter.aaRd_PPArmPos.PP1Pos.XGoSpace.ToString
        Me.txtPP2ChangeCup.Text = _PPparameter.aaRd_PPArmPos.PP2Pos.XGoSpace.ToString

        ' Both fixed crosses are drawn at the centre that PixelSize gives for a 1280 by 1024
        ' image.
        Dim PicSize As ParameterInterface.PixelSize = New ParameterInterface.PixelSize(1280.0, 1024.0)
        _PPparameter.aaRd_PPCrossLine.WaferCross.ToDraw(Me.CogDisplay1, PicSize.CenterX_Pixel, PicSize.CenterY_Pixel)
        _PPparameter.aaRd_PPCrossLine.BinCross.ToDraw(Me.CogDisplay1, PicSize.CenterX_Pixel, PicSize.CenterY_Pixel)


        ' Assigning these Text values raises TextChanged. The handlers below then write the parsed
        ' value straight back into PP1Pos.
        Me.txtStartAcquire.Text = _PPparameter.aaRd_PPArmPos.PP1Pos.XStartAcquirePos.ToString
        Me.txtEndAcquire.Text = _PPparameter.aaRd_PPArmPos.PP1Pos.XEndAcquirePos.ToString

        ' CInt rounds half to even, so a stored light of 12.5 sets the slider to 12.
        hslWaferExposure1.Value = CInt(_PPparameter.aaRd_PPArmHabit.WaferLight1)
        hslWaferExposure2.Value = CInt(_PPparameter.aaRd_PPArmHabit.WaferLight2)
        hslWaferExposure3.Value = CInt(_PPparameter.aaRd_PPArmHabit.WaferLight3)

        hslBinExposure1.Value = CInt(_PPparameter.aaRd_PPArmHabit.BinLight1)
        hslBinExposure2.Value = CInt(_PPparameter.aaRd_PPArmHabit.BinLight2)
        hslBinExposure3.Value = CInt(_PPparameter.aaRd_PPArmHabit.BinLight3)
    End Sub

    ''' <summary>
    ''' Declared without Overrides, so it hides the inherited Control.Show when called through this
    ''' type.
    ''' </summary>
    Public Sub Show()

        ' IsChangeExposure latches after the first call. The exposures in effect before this panel
        ' changes them are recorded only once, and later calls do not overwrite them.
        If Not IsChangeExposure Then
            WaferExposure = PParmhardware.WaferCCD.ExposureTime_ms
            BinExposure = PParmhardware.BinCCD.ExposureTime_ms
            IsChangeExposure = True
        End If

        ' Setting Checked raises CheckedChanged only when the value actually changes. If light 1
        ' is already selected, this line does not reapply its exposure.
        Me.rdbWaferLight1.Checked = True
        Me.rdbBinLight1.Checked = True
        RefreshTextBox()
    End Sub


#Region "textbox change event"

    ''' <summary>
    ''' Val reads only the leading number: "12abc" gives 12, and empty text gives 0. Each keystroke
    ''' updates the parameter at once.
    ''' </summary>
    Private Sub txtEndAcquire_TextChanged(sender As Object, e As EventArgs) Handles txtEndAcquire.TextChanged
        _PPparameter.aaRd_PPArmPos.PP1Pos.XEndAcquirePos = Val(txtEndAcquire.Text)
    End Sub

    Private Sub txtStartAcquire_TextChanged(sender As Object, e As EventArgs) Handles txtStartAcquire.TextChanged
        _PPparameter.aaRd_PPArmPos.PP1Pos.XStartAcquirePos = Val(txtStartAcquire.Text)
    End Sub
#End Region

    ''' <summary>
    ''' Clears any highlight on the five offset boxes, then parses each box into the shared offset
    ''' object.
    ''' </summary>
    Private Sub Update_Check_Offset_Data(ByRef DataCorrect As Boolean)
        Me.txt_H21Data.BackColor = Drawing.Color.White : Me.txt_H22Data.BackColor = Drawing.Color.White : Me.txt_H3Data.BackColor = Drawing.Color.White
        Me.txt_H11Data.BackColor = Drawing.Color.White : Me.txt_PlaceOffsetData.BackColor = Drawing.Color.White

        With _PPparameter.aaRd_PPArmOffset
            .h21_NeedleGoBackOffset = Val(Me.txt_H21Data.Text)
            .h22_NeedleGoUpOffset = Val(Me.txt_H22Data.Text)
            .h3_Gap_PickZnNeedleWhenNGopUp = Val(Me.txt_H3Data.Text)
            ' The pick die offset is forced non-negative, and the box is rewritten to show it. For
            ' example, "-0.5" is stored as 0.5 and the box then reads 0.5.
            .h11_PickDieOffset = System.Math.Abs(Val(Me.txt_H11Data.Text))
            Me.txt_H11Data.Text = .h11_PickDieOffset.ToString

            .PlaceHeadOffset = Val(Me.txt_PlaceOffsetData.Text)
        End With
        ' DataCorrect is set True on every path, because Val never fails on bad text.
        DataCorrect = True
        _PPparameter.aaRd_PPArmPos.SaveDataToFile()

    End Sub

#Region "show change light"
    ''' <summary>
    ''' Fires both when the panel is shown and when it is hidden. It replays whichever camera
    ''' handler matches the selected source, which restarts live video and redraws the cross lines.
    ''' </summary>
    Private Sub UserPPAlignment_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' Without a handle the display and controls are not ready, so nothing is redrawn yet.
        If Not Me.IsHandleCreated Then Exit Sub
        If Me.rdbWafer.Checked Then
            rdbWafer_CheckedChanged(sender, e)
        Else
            rdbBin_CheckedChanged(sender, e)
        End If
    End Sub

#End Region

End Class
