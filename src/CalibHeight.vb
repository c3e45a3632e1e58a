' Finds the position where the selected head makes contact by stepping MeasureMotor from
' aaWt_Star_Pos toward aaWt_End_Pos and checking a contact signal at each stop. CalibVacuumOff
' detects contact when the flow reading drops below a fraction of the reading taken with vacuum
' off. CalibVacuumOn saves the vacuum-on flow reading as the new setting and detects contact when
' TouchSensor leaves its resting state. Both methods can home first, then run a coarse scan, back
' off against the direction of travel and rescan with the small step. For CalibVacuumOn, the
' rescan only runs when Set_Calib2Times is set. Every move goes through TableGo_n_WaitStopReady,
' and the position-to-flow table can be shown as a chart.
Imports System
Imports System.Threading
Imports TopShareClass
Imports RealTimer
Imports MotionDriver
Imports IODriver
Imports System.Linq

Public Class CalibHeight
    Public Property aaWt_WorkPPHeadNum As e_PPArmHeadNum
    Public Property aaWt_frmADFlow As frmADFlow
    Public Property TouchSensor As Sensor
    Public Property MeasureMotor As Motor
    Public Property PpZMotor As Motor
    Public Property ActionVac As Cylinder
    Public Property aaWt_Step_Move_Big As Double
    Public Property aaWt_Step_Delay_Big As Double
    Public Property aaWt_Step_Move_Small As Double
    Public Property aaWt_Step_Delay_Small As Double
    ''' <summary>
    ''' Distance to step back from the coarse contact before the fine scan. Its sign is ignored,
    ''' because the back-off always runs against the direction of travel.
    ''' </summary>
    Public Property aaWt_WhenFindGobackDistance As Double
    Public Property aaWt_Star_Pos As Double
    Public Property aaWt_End_Pos As Double
    Public Property aaRd_TouchPointPos As Double
    Public Property Set_NeedHomeFirst As Boolean
    ''' <summary>
    ''' Only CalibVacuumOn reads this flag and Set_AfterFindPointStop.
    ''' </summary>
    Public Property Set_Calib2Times As Boolean = False
    Public Property Set_AfterFindPointStop As Boolean = False
    ''' <summary>
    ''' High-resolution timer, used for every delay and for the homing timeout.
    ''' </summary>
    Dim mReadTimer As New RealTimer.QueryPerformanceTimer

    ''' <summary>
    ''' Set at the start of each calibration from whether aaWt_End_Pos is above aaWt_Star_Pos. It
    ''' decides which way the back-off goes.
    ''' </summary>
    Private GoPlusDirection As Boolean '+ or -
    ''' <summary>
    ''' Resting state of TouchSensor, captured in CalibVacuumOn before scanning. Any later reading
    ''' that differs from it counts as contact.
    ''' </summary>
    Private SensorNormalStatus As e_ActNorMode

    ''' <summary>
    ''' Flow-based search. RunStatus ends True only if the fine scan crossed the threshold.
    ''' Afterwards both axes are returned to 0 and vacuum is switched back on.
    ''' </summary>
    Public Sub CalibVacuumOff(IsShowMeasureForm As Boolean, ByRef RunStatus As Boolean)
        Dim WhatPointFindNegative As Double = 0
        Dim IsNegativePointFind As Boolean = True
        Dim StepBig As Double = 0
        Dim StepSmall As Double = 0

        If Set_NeedHomeFirst = True Then
            Dim HomeStatus As Boolean = True
            Call MotorGoHome(HomeStatus)
            If HomeStatus = False Then
                RunStatus = False
                Exit Sub
            End If
        End If
        Dim MinFlowValue As Integer '0位数值
        Dim MinHeightScale As Double

        ' Step signs follow the direction of travel so the For loops can count down. For example,
        ' start 10, end 2 and big step 1 give StepBig -1, so the scan visits 10, 9, …, 2.
        If aaWt_End_Pos > aaWt_Star_Pos Then
            GoPlusDirection = True
            StepBig = Math.Abs(aaWt_Step_Move_Big)
            StepSmall = Math.Abs(aaWt_Step_Move_Small)
        Else
            GoPlusDirection = False
            StepBig = Math.Abs(aaWt_Step_Move_Big) * -1
            StepSmall = Math.Abs(aaWt_Step_Move_Small) * -1
        End If

        ' Vacuum must be off and settled before the baseline reading, because that reading is the
        ' reference for the drop threshold.
        ActionVac.StartGo(e_IOStatusMode.FORWARD_OFF)
        WaitmS(1200)

        ' Threshold is baseline times scale/100. For example, a baseline of 500 and a scale of 80
        ' give 400, so a reading of 390 counts as contact.
        MinFlowValue = Math.Abs(aaWt_frmADFlow.ReadNewValue(aaWt_WorkPPHeadNum))
        MinHeightScale = (aaWt_frmADFlow.GetMeasureCupScale) / 100


        ' Pre-filled with zeros for every step so the chart covers the whole range, including
        ' positions the scan never reached.
        Dim ResultTable As New Dictionary(Of Double, Integer)  'Key 位置,Value测量值
        For i As Double = aaWt_Star_Pos To aaWt_End_Pos Step StepBig
            ResultTable.Add(i, 0)
        Next
        '大步长找点
        For i As Double = aaWt_Star_Pos To aaWt_End_Pos Step StepBig
            ' A failed move has already shown its dialog inside TableGo_n_WaitStopReady. The
            ' position is then skipped and the scan continues.
            If TableGo_n_WaitStopReady(i, 0) = True Then
                WaitmS(30)
                Dim FlowValue As Integer = Math.Abs(aaWt_frmADFlow.ReadNewValue(aaWt_WorkPPHeadNum))
                If ResultTable.ContainsKey(i) Then
                    ResultTable.Item(i) = FlowValue
                Else
                    ResultTable.Add(i, FlowValue)
                End If
                If FlowValue < (MinFlowValue * MinHeightScale) Then
                    WhatPointFindNegative = i
                    IsNegativePointFind = True
                    Exit For
                End If
            End If
        Next

        If IsNegativePointFind = True Then
            Dim BackStartPos As Double
            IsNegativePointFind = False
            ' Backs off from the coarse hit against travel. For example, a hit at 5.0 going plus
            ' with a back-off of 0.3 restarts the fine scan at 4.7.
            If GoPlusDirection = True Then
                BackStartPos = WhatPointFindNegative - Math.Abs(aaWt_WhenFindGobackDistance)
            Else
                BackStartPos = WhatPointFindNegative + Math.Abs(aaWt_WhenFindGobackDistance)
            End If
            MeasureMotor.StartGoAbs_n_Wait(BackStartPos)
            ResultTable.Clear()
            For i As Double = BackStartPos To aaWt_End_Pos Step StepSmall
                ResultTable.Add(i, 0)
            Next
            For i As Double = BackStartPos To aaWt_End_Pos Step StepSmall
                If TableGo_n_WaitStopReady(i, 0) = True Then
                    WaitmS(30)
                    Dim FlowValue As Integer = Math.Abs(aaWt_frmADFlow.ReadNewValue(aaWt_WorkPPHeadNum))
                    If ResultTable.ContainsKey(i) Then
                        ResultTable.Item(i) = FlowValue
                    Else
                        ResultTable.Add(i, FlowValue)
                    End If
                    If FlowValue < (MinFlowValue * MinHeightScale) Then
                        Me.aaRd_TouchPointPos = i
                        IsNegativePointFind = True
                        Exit For
                    End If
                End If
            Next
        End If
        ' Both axes go home to 0 and vacuum is restored whatever the scan outcome. PpZMotor moves
        ' separately only when it is a different object from MeasureMotor.
        MeasureMotor.StartGoAbs_n_Wait(0)
        If MeasureMotor IsNot PpZMotor Then PpZMotor.StartGoAbs_n_Wait(0)
        ActionVac.StartGo(e_IOStatusMode.FORWARD_ON)
        WaitmS(1000)
        If IsShowMeasureForm = True Then ShowMeasureForm(ResultTable, IsNegativePointFind)
        If IsNegativePointFind = False Then
            MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S698, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
        End If
        RunStatus = IsNegativePointFind
    End Sub

    ''' <summary>
    ''' Sensor-based search. Any move failure or missed contact jumps to MeasureErr, which sets
    ''' RunStatus False. On success, aaRd_TouchPointPos holds the contact position.
    ''' </summary>
    Public Sub CalibVacuumOn(IsShowMeasureForm As Boolean, ByRef RunStatus As Boolean)
        Dim StepBig As Double
        Dim StepSmall As Double

        If Set_NeedHomeFirst = True Then
            Dim HomeStatus As Boolean = True
            Call MotorGoHome(HomeStatus)
            If HomeStatus = False Then GoTo MeasureErr
        End If

        If aaWt_End_Pos > aaWt_Star_Pos Then
            GoPlusDirection = True
            StepBig = Math.Abs(aaWt_Step_Move_Big)
            StepSmall = Math.Abs(aaWt_Step_Move_Small)
        Else
            GoPlusDirection = False
            StepBig = Math.Abs(aaWt_Step_Move_Big) * -1
            StepSmall = Math.Abs(aaWt_Step_Move_Small) * -1
        End If

        ActionVac.StartGo(e_IOStatusMode.FORWARD_ON)
        WaitmS(1000)
        ' The vacuum-on baseline is written back as the new set value, used to set the measure
        ' threshold and saved to file before scanning starts.
        Dim AbsOffsetMin As Integer = Math.Abs(aaWt_frmADFlow.ReadNewValue(aaWt_WorkPPHeadNum))
        aaWt_frmADFlow.UpdateReadSetValue(aaWt_WorkPPHeadNum, AbsOffsetMin)
        aaWt_frmADFlow.SetMessureCupThreshold(aaWt_WorkPPHeadNum)
        aaWt_frmADFlow.SaveDataToFile()
        SensorNormalStatus = TouchSensor.CheckSensorActive
        Dim MeasureTable As New Dictionary(Of Double, Integer)   'Key 位置,Value测量值
        For i As Double = aaWt_Star_Pos To aaWt_End_Pos Step StepBig
            MeasureTable.Add(i, 0)
        Next

        Dim WhatPointFindNegative As Double = 0
        For i As Double = aaWt_Star_Pos To aaWt_End_Pos Step StepBig
            ' Unlike the vacuum-off scan, any failed move aborts the whole calibration.
            If TableGo_n_WaitStopReady(i, aaWt_Step_Delay_Big) = False Then GoTo MeasureErr
            ' Flow is only recorded for the chart here. Contact detection uses TouchSensor.
            Dim tempFlow As Integer = Math.Abs(aaWt_frmADFlow.ReadNewValue(aaWt_WorkPPHeadNum))
            If MeasureTable.ContainsKey(i) Then
                MeasureTable.Item(i) = tempFlow
            Else
                MeasureTable.Add(i, tempFlow)
            End If
            ' Re-reading after 30 ms means a brief glitch is not taken as contact.
            If TouchSensor.CheckSensorActive <> SensorNormalStatus Then
                WaitmS(30)
                If TouchSensor.CheckSensorActive <> SensorNormalStatus Then
                    WhatPointFindNegative = i
                    Exit For
                End If
            End If
        Next

        ' Zero doubles as the not-found marker, so a contact exactly at position 0 is treated as
        ' no contact.
        If (WhatPointFindNegative = 0) Then 'err
            If IsShowMeasureForm = True Then ShowMeasureForm(MeasureTable, False)
            MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S698, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
            GoTo MeasureErr
        End If

        If Set_Calib2Times = True Then
            Dim BackStartPos As Double
            If GoPlusDirection = True Then
                BackStartPos = WhatPointFindNegative - Math.Abs(aaWt_WhenFindGobackDistance)
            Else
                BackStartPos = WhatPointFindNegative + Math.Abs(aaWt_WhenFindGobackDistance)
            End If
            ' Vacuum is off during the back-off move. It is then restored with a 1 s settle before
            ' the sensor check and the fine scan.
            ActionVac.StartGo(e_IOStatusMode.FORWARD_OFF)
            WaitmS(100)
            MeasureMotor.StartGoAbs_n_Wait(BackStartPos)
            ActionVac.StartGo(e_IOStatusMode.FORWARD_ON)
            WaitmS(1000)
            ' The sensor must read its resting state again at the backed-off position before the
            ' fine scan starts. Otherwise the first fine step would report contact at once.
            If TouchSensor.CheckSensorActive <> SensorNormalStatus Then
                MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S699, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
                GoTo MeasureErr
            End If

            MeasureTable.Clear()
            For i As Double = BackStartPos To aaWt_End_Pos Step StepSmall
                MeasureTable.Add(i, 0)
            Next
            ' Reset so the fine scan has to find its own contact instead of reusing the coarse
            ' one.
            WhatPointFindNegative = 0
            For i As Double = BackStartPos To aaWt_End_Pos Step StepSmall
                If TableGo_n_WaitStopReady(i, aaWt_Step_Delay_Small) = False Then GoTo MeasureErr
                Dim tempFlow As Integer = Math.Abs(aaWt_frmADFlow.ReadNewValue(aaWt_WorkPPHeadNum))
                If MeasureTable.ContainsKey(i) Then
                    MeasureTable.Item(i) = tempFlow
                Else
                    MeasureTable.Add(i, tempFlow)
                End If
                If TouchSensor.CheckSensorActive <> SensorNormalStatus Then
                    WaitmS(30)
                    If TouchSensor.CheckSensorActive <> SensorNormalStatus Then
                        WhatPointFindNegative = i
                        Exit For
                    End If
                End If
            Next
            If (WhatPointFindNegative = 0) Then
                If IsShowMeasureForm = True Then ShowMeasureForm(MeasureTable, False)
                MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S698, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
                GoTo MeasureErr
            End If
        End If

        Me.aaRd_TouchPointPos = WhatPointFindNegative
        ' Unless told to stay at the contact point, vacuum is switched from FORWARD to POSITIVE
        ' and the axis returns to 0.
        If Set_AfterFindPointStop = False Then
            ActionVac.StartGo(e_IOStatusMode.FORWARD_OFF)
            WaitmS(10)
            ActionVac.StartGo(e_IOStatusMode.POSITIVE_ON)
            WaitmS(10)
            MeasureMotor.StartGoAbs_n_Wait(0)
        End If
        If IsShowMeasureForm = True Then ShowMeasureForm(MeasureTable, True)
        RunStatus = True
        Exit Sub

' Error path: FORWARD off, POSITIVE on, then FORWARD back on. The axes are left where the failure
' happened.
MeasureErr:
        ActionVac.StartGo(e_IOStatusMode.FORWARD_OFF)
        WaitmS(10)
        ActionVac.StartGo(e_IOStatusMode.POSITIVE_ON)
        WaitmS(10)
        ActionVac.StartGo(e_IOStatusMode.FORWARD_ON)
        RunStatus = False


    End Sub
    ''' <summary>
    ''' Homing with a 10 s timeout. Status is only ever set False here, so callers must preset it
    ''' True.
    ''' </summary>
    Sub MotorGoHome(ByRef Status As Boolean)
        Dim TimeStart As Double = 0
        ' Cancels any homing still pending before a new one starts.
        MeasureMotor.SetGoHomeCancel()
        TimeStart = mReadTimer.GetRealTimerInSec
        MeasureMotor.GoHome()
        Do
            ' Yields about 1 ms per poll while checking for completion or timeout.
            Thread.CurrentThread.Join(1)
        Loop Until MeasureMotor.IsGoHomeReady = e_MotorHomeStatus.Complete Or Math.Abs(mReadTimer.GetRealTimerInSec - TimeStart) >= 10.0
        If MeasureMotor.IsGoHomeReady <> e_MotorHomeStatus.Complete Then
            ' On timeout the homing is cancelled so the axis does not keep homing after the
            ' failure is reported.
            MeasureMotor.SetGoHomeCancel()
            MessageBox.Msgbox.ShowDialog(My.Resources.Cmd_MsgString_S697, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
            Status = False  'Homefail
        End If
    End Sub

    ''' <summary>
    ''' Charts the position/flow pairs in a modal dialog. Nothing is shown for an empty table. Keys
    ''' and Values come from the same dictionary, so their arrays line up. The marker is whatever
    ''' aaRd_TouchPointPos currently holds.
    ''' </summary>
    Private Sub ShowMeasureForm(PositionFlowValue As Dictionary(Of Double, Integer), IsFind As Boolean)
        If PositionFlowValue.Count > 0 Then
            Dim frm As New frmMeasureHeight With {
                .X_Axis = PositionFlowValue.Keys.ToArray(),
                .Y_Axis = PositionFlowValue.Values.ToArray(),
                .AxisName = MeasureMotor.AxisName,
                .IsFind = IsFind,
                .Threadshold = Me.aaRd_TouchPointPos}
            frm.ShowDialog()
            frm = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Absolute move with wait. On MotionOK it applies DelayTime as a settle time and returns True.
    ''' Every other status shows a dialog naming the axis (and the target for hard limits) and
    ''' returns False.
    ''' </summary>
    Private Function TableGo_n_WaitStopReady(ByVal TargetPosition As Double, ByVal DelayTime As Double) As Boolean
        Select Case MeasureMotor.StartGoAbs_n_Wait(TargetPosition)
            Case e_MotorReturnStatus.MotionOK
                Call WaitmS(DelayTime)
                Return True

            Case e_MotorReturnStatus.Err_MotorAlarmSignalOn
                MessageBox.Msgbox.ShowDialog(My.Resources.Err_MsgString_E655 & MeasureMotor.AxisName, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
                Return False

            Case e_MotorReturnStatus.Err_MotorHardLimit_MinusDirection
                MessageBox.Msgbox.ShowDialog(My.Resources.Err_MsgString_E654 & TargetPosition & My.Resources.Err_Axis & MeasureMotor.AxisName, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
                Return False

            Case e_MotorReturnStatus.Err_MotorHardLimit_PlusDirection
                MessageBox.Msgbox.ShowDialog(My.Resources.Err_MsgString_E653 & TargetPosition & My.Resources.Err_Axis & MeasureMotor.AxisName, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
                Return False

            Case e_MotorReturnStatus.Err_MotorPositionCommandOverflow
                MessageBox.Msgbox.ShowDialog(My.Resources.Err_MsgString_E652 & My.Resources.Err_Axis & MeasureMotor.AxisName, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
                Return False

            Case e_MotorReturnStatus.Err_MotorSoftLimit
                MessageBox.Msgbox.ShowDialog(My.Resources.Err_MsgString_E651 & My.Resources.Err_Axis & MeasureMotor.AxisName, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
                Return False

            Case Else
                MessageBox.Msgbox.ShowDialog(My.Resources.Err_MsgString_E657 & MeasureMotor.AxisName, MessageBox.Msgbox.e_Style.OKOnly, MessageBox.Msgbox.e_Graphic.Critical, "")
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Blocking delay in milliseconds on the high-resolution timer.
    ''' </summary>
    Private Sub WaitmS(ByVal waittime_Ms As Double)
        mReadTimer.RealDelayIn_ms(waittime_Ms)
    End Sub
End Class
