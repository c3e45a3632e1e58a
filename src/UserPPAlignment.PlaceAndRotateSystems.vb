' Two nested helper classes let the alignment control move pick-and-place hardware from button
' clicks. PlaceSystem drives one place head's Z motor to its stored place or retract height, or by
' a typed step, and can start a place-height calibration through the shared PPTable. RotateSystem
' moves the arm's X and Y motors to stored pick, acquire, cup-change and trash positions, and jogs
' whichever stored X position the arm is currently at, writing the new value back into the
' parameter object. Each handler that moves RotateSystem to a named position first raises the arm
' and homes the needle through PPTable. Most handlers disable the form's controls during a move
' and enable them again afterwards. The public fields are never assigned here, so they must be set
' before any click arrives.
Option Strict Off
Option Explicit On

Imports IODriver
Imports MotionDriver
Imports ShareVariable
Imports TopShareClass
Imports ExtendMethod
Imports MessageBox.Msgbox

Partial Public Class UserPPAlignment
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' One instance serves one place head: HeadId chooses the jog direction and the head to
    ''' calibrate, and PlacePos supplies its stored Z heights.
    ''' </summary>
    Private Class PlaceSystem

        Public PlaceZ As Motor
        Public PlacePos As PPparameter.PPArmPos.PPpos
        Public PlaceVacuum As Cylinder
        Public NeedleVacuum As Cylinder
        Public FlowSensor1 As Sensor
        Public FlowSensor2 As Sensor
        ''' <summary>
        ''' Only used to disable and re-enable the whole form's controls around each blocking move,
        ''' so that no second command can be clicked while the motor travels.
        ''' </summary>
        Public WithEvents Form As UserPPAlignment
        Public mPPTable As PPTable
        ''' <summary>
        ''' Gates btnPlaceMeasure_Click; while it is False the measure button does nothing.
        ''' </summary>
        Public Property OffsetdataisCorrect As Boolean

        ''' <summary>
        ''' On WaferProbeSystem machines, head 1 jogs in the opposite Z direction to any other head;
        ''' the value is also passed to Calib_PlaceHeight.
        ''' </summary>
        Public HeadId As Integer

        Public WithEvents btnPlaceHeadUp As System.Windows.Forms.Button
        Public WithEvents btnPlaceHeadDown As System.Windows.Forms.Button
        Public WithEvents btnPlaceMeasure As System.Windows.Forms.Button
        Public WithEvents btnPlaceHeadStepUp As System.Windows.Forms.Button
        Public WithEvents btnPlaceHeadStepDown As System.Windows.Forms.Button
        Public WithEvents lblPlaceFlow As System.Windows.Forms.Label
        Public WithEvents TxtStep As System.Windows.Forms.TextBox
        Public WithEvents labPlacePos As System.Windows.Forms.Label
        Public WithEvents txt_H21Data As System.Windows.Forms.TextBox
        Public WithEvents txt_H22Data As System.Windows.Forms.TextBox
        Public WithEvents txt_H3Data As System.Windows.Forms.TextBox
        Public WithEvents txtPPzGoupafeterA As System.Windows.Forms.TextBox
        Public WithEvents txt_H11Data As System.Windows.Forms.TextBox
        Public WithEvents txt_PlaceOffsetData As System.Windows.Forms.TextBox


        Event PPArmTryPlaceHeight(ByVal HeadId As Integer)
        ''' <summary>
        ''' Sends Z to the stored place height and shows that value. If no head position has been
        ''' assigned yet, it moves nothing and shows the ClickPP1OrPP2First resource message
        ''' instead.
        ''' </summary>
        Private Sub btnPlaceHeadDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceHeadDown.Click
            If PlacePos IsNot Nothing Then
                Form.Controls.SetControlDisabled()
                PlaceZ.StartGoAbs_n_Wait(PlacePos.ZPlaceDie)
                labPlacePos.Text = (PlacePos.ZPlaceDie).ToString
                Form.Controls.SetControlEnabled()
            Else
                MessageBox.Msgbox.ShowDialog(My.Resources.ClickPP1OrPP2First, e_Style.Information, e_Graphic.None, "")
            End If
        End Sub
        ''' <summary>
        ''' Steps from the last commanded Z position, not from a stored height. For example, with
        ''' CommandPosition 1200 and step text "50": on WaferProbeSystem head 1 goes to 1250 and any
        ''' other head to 1150, and on other models every head goes to 1250. Val reads leading
        ''' digits only, so step text with no number gives 0 and Z is commanded to where it already
        ''' is.
        ''' </summary>
        Private Sub btnPlaceHeadStepDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceHeadStepDown.Click
            Form.Controls.SetControlDisabled()
            Dim tmpPos As Double = PlaceZ.CommandPosition
            Select Case UserPath.MachineInfo.MachineModel
                Case e_MachineModel.WaferProbeSystem
                    If Me.HeadId = 1 Then
                        tmpPos += Val(TxtStep.Text)
                    Else
                        tmpPos -= Val(TxtStep.Text)
                    End If
                Case Else
                    tmpPos += Val(TxtStep.Text)
            End Select
            PlaceZ.StartGoAbs_n_Wait(tmpPos)
            ' "0000" rounds to a whole number and pads it to four digits, e.g. 1250.4 shows "1250"
            ' and 37 shows "0037".
            labPlacePos.Text = Format$(tmpPos, "0000")
            Form.Controls.SetControlEnabled()
        End Sub

        ''' <summary>
        ''' Mirrors the step-down handler with every sign reversed. With CommandPosition 1200 and
        ''' step 50, head 1 on WaferProbeSystem goes to 1150, while other heads go to 1250. On other
        ''' models every head goes to 1150.
        ''' </summary>
        Private Sub btnPlaceHeadStepUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceHeadStepUp.Click
            Form.Controls.SetControlDisabled()
            Dim tmpPos As Double = PlaceZ.CommandPosition
            Select Case UserPath.MachineInfo.MachineModel
                Case e_MachineModel.WaferProbeSystem
                    If Me.HeadId = 1 Then
                        tmpPos -= Val(TxtStep.Text)
                    Else
                        tmpPos += Val(TxtStep.Text)
                    End If
                Case Else
                    tmpPos -= Val(TxtStep.Text)
            End Select
            PlaceZ.StartGoAbs_n_Wait(tmpPos)
            labPlacePos.Text = Format$(tmpPos, "0000")
            Form.Controls.SetControlEnabled()
        End Sub
        ''' <summary>
        ''' Raises Z to the stored retract height. It applies the same PlacePos check and message as
        ''' the place-height button.
        ''' </summary>
        Private Sub btnPlaceHeadUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceHeadUp.Click
            If PlacePos IsNot Nothing Then
                Form.Controls.SetControlDisabled()
                PlaceZ.StartGoAbs_n_Wait(PlacePos.ZgoUpPos)
                labPlacePos.Text = (PlacePos.ZgoUpPos).ToString
                Form.Controls.SetControlEnabled()
            Else
                MessageBox.Msgbox.ShowDialog(My.Resources.ClickPP1OrPP2First, e_Style.Information, e_Graphic.None, "")
            End If

        End Sub
        Private Sub btnPlaceMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceMeasure.Click
            Dim RunSucceed As Boolean = True
            If OffsetdataisCorrect = True Then
                ' Calib_PlaceHeight takes the place head itself. Nothing is measured and no message
                ' appears unless OffsetdataisCorrect has been set.
                mPPTable.Calib_PlaceHeight(HeadId, True, False, RunSucceed)
            End If
        End Sub


    End Class
    Partial Private Class RotateSystem

        ''' <summary>
        ''' Holds the arm's motor handles and the shared parameter object. Every handler reads and
        ''' writes positions through PPparameter.
        ''' </summary>
        Public PPX As Motor
        Public PPZ1 As Motor
        Public PPZ2 As Motor
        Public PPY As Motor
        Public NeedleZ As Motor
        Public PpPos As PPparameter.PPArmPos
        ''' <summary>
        ''' Jog handlers change positions in this object in place. A jogged value stays there and is
        ''' the one that later named-position moves use.
        ''' </summary>
        Public PPparameter As PPparameter.PPArmPos
        Public mPPTable As PPTable
        Public WithEvents Form As UserPPAlignment
        Public WithEvents TxtStep As System.Windows.Forms.TextBox
        ''' <summary>
        ''' Their names are passed to SetControlEnabled after acquire, trash and cup-change jogs.
        ''' Pick moves call it with no names.
        ''' </summary>
        Public PickGroupBox As System.Windows.Forms.GroupBox
        Public PlaceGroupBox As System.Windows.Forms.GroupBox

        Public txtPickHead As System.Windows.Forms.TextBox
        Public txtTrashCan As System.Windows.Forms.TextBox
        Public txtPP1ChangeCup As System.Windows.Forms.TextBox
        Public txtPP2ChangeCup As System.Windows.Forms.TextBox


        ''' <summary>
        ''' Always uses the PP1 end-acquire X value, whichever arm is being aligned.
        ''' </summary>
        Private Sub btnEndAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEndAcquire.Click
            Form.Controls.SetControlDisabled()
            PPZGoUp_NZGoHome()
            PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XEndAcquirePos, 1)
            txtEndAcquire.Text = PPparameter.PP1Pos.XEndAcquirePos
            Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
        End Sub

        ''' <summary>
        ''' Raises Z and homes the needle first, then moves X before Y to PP1's pick position. The
        ''' text box shows only the X value.
        ''' </summary>
        Private Sub btnPickHead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickHead.Click
            Form.Controls.SetControlDisabled()
            PPZGoUp_NZGoHome()
            PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XPickDie, 1)
            PPY.StartGoAbs_n_Wait(PPparameter.PP1Pos.PPYPickDiePos)
            txtPickHead.Text = PPparameter.PP1Pos.XPickDie
            Form.Controls.SetControlEnabled()
        End Sub
        ''' <summary>
        ''' Goes to PP2's pick position and writes it into the same txtPickHead box that the PP1
        ''' button uses.
        ''' </summary>
        Private Sub btnPlaceHead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceHead.Click
            Form.Controls.SetControlDisabled()
            PPZGoUp_NZGoHome()
            PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XPickDie, 1)
            PPY.StartGoAbs_n_Wait(PPparameter.PP2Pos.PPYPickDiePos)
            txtPickHead.Text = PPparameter.PP2Pos.XPickDie
            Form.Controls.SetControlEnabled()
        End Sub

        ''' <summary>
        ''' Unlike the trash-can handlers, this moves without disabling the form's controls.
        ''' </summary>
        Private Sub btnPP1ChangeCup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP1ChangeCup.Click
            PPZGoUp_NZGoHome()
            PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XGoSpace, 1)
            txtPP1ChangeCup.Text = PPparameter.PP1Pos.XGoSpace
        End Sub
        Private Sub btnPP1TrashCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP1TrashCan.Click
            Form.Controls.SetControlDisabled()
            PPZGoUp_NZGoHome()
            PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XGoTrashCan, 1)
            txtTrashCan.Text = PPparameter.PP1Pos.XGoTrashCan
            Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
        End Sub
        Private Sub btnPP2ChangeCup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP2ChangeCup.Click
            PPZGoUp_NZGoHome()
            PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XGoSpace, 1)
            txtPP2ChangeCup.Text = PPparameter.PP2Pos.XGoSpace
        End Sub
        Private Sub btnPP2TrashCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPP2TrashCan.Click
            Form.Controls.SetControlDisabled()
            PPZGoUp_NZGoHome()
            PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XGoTrashCan, 1)
            txtTrashCan.Text = PPparameter.PP2Pos.XGoTrashCan
            Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
        End Sub
        ''' <summary>
        ''' Finds the stored position to jog by comparing the commanded X for exact equality with
        ''' each stored value in turn, and the first match wins. If none matches, nothing moves.
        ''' Example: with PP1 XPickDie at 5000 and step 20, the stored value and the target both
        ''' become 5020, so the next click matches again. Y is sent again only for the pick
        ''' positions, and the Z-up and needle-home step is skipped.
        ''' </summary>
        Private Sub btnPPXLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPXLeft.Click
            Dim tmpXPPArm As Double
            tmpXPPArm = PPX.CommandPosition
            ' Doubles are compared exactly, so a position reached by any other route will not
            ' match unless it is bit-identical.
            If tmpXPPArm = PPparameter.PP1Pos.XPickDie Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP1Pos.XPickDie += Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XPickDie, 1)
                txtPickHead.Text = PPparameter.PP1Pos.XPickDie
                PPY.StartGoAbs_n_Wait(PPparameter.PP1Pos.PPYPickDiePos)
                Form.Controls.SetControlEnabled()
            ElseIf tmpXPPArm = PPparameter.PP1Pos.XGoSpace Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP1Pos.XGoSpace += Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XGoSpace, 1)
                txtPP1ChangeCup.Text = PPparameter.PP1Pos.XGoSpace
                Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
            ElseIf tmpXPPArm = PPparameter.PP1Pos.XGoTrashCan Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP1Pos.XGoTrashCan += Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XGoTrashCan, 1)
                txtTrashCan.Text = PPparameter.PP1Pos.XGoTrashCan
                Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
            ElseIf tmpXPPArm = PPparameter.PP2Pos.XPickDie Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP2Pos.XPickDie += Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XPickDie, 1)
                PPY.StartGoAbs_n_Wait(PPparameter.PP2Pos.PPYPickDiePos)
                txtPickHead.Text = PPparameter.PP2Pos.XPickDie
                Form.Controls.SetControlEnabled()
            ElseIf tmpXPPArm = PPparameter.PP2Pos.XGoTrashCan Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP2Pos.XGoTrashCan += Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XGoTrashCan, 1)
                txtTrashCan.Text = PPparameter.PP2Pos.XGoTrashCan
                Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
            ElseIf tmpXPPArm = PPparameter.PP2Pos.XGoSpace Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP2Pos.XGoSpace += Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XGoSpace, 1)
                txtPP2ChangeCup.Text = PPparameter.PP2Pos.XGoSpace
                Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
            End If
        End Sub
        ''' <summary>
        ''' Mirrors the left jog, but subtracts the step and does not send Y. PP2 XGoSpace is tested
        ''' before PP1 XGoTrashCan here, so when those two values coincide, left and right change
        ''' different parameters.
        ''' </summary>
        Private Sub btnPPXRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPXRight.Click
            Dim tmpXPPArm As Double
            tmpXPPArm = PPX.CommandPosition
            If tmpXPPArm = PPparameter.PP1Pos.XPickDie Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP1Pos.XPickDie -= Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XPickDie, 1)
                txtPickHead.Text = PPparameter.PP1Pos.XPickDie
                Form.Controls.SetControlEnabled()
            ElseIf tmpXPPArm = PPparameter.PP1Pos.XGoSpace Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP1Pos.XGoSpace -= Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XGoSpace, 1)
                txtPP1ChangeCup.Text = PPparameter.PP1Pos.XGoSpace
                Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
            ElseIf tmpXPPArm = PPparameter.PP2Pos.XGoSpace Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP2Pos.XGoSpace -= Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XGoSpace, 1)
                txtPP2ChangeCup.Text = PPparameter.PP2Pos.XGoSpace
                Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
            ElseIf tmpXPPArm = PPparameter.PP1Pos.XGoTrashCan Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP1Pos.XGoTrashCan -= Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XGoTrashCan, 1)
                txtTrashCan.Text = PPparameter.PP1Pos.XGoTrashCan
                Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
            ElseIf tmpXPPArm = PPparameter.PP2Pos.XPickDie Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP2Pos.XPickDie -= Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XPickDie, 1)
                txtPickHead.Text = PPparameter.PP2Pos.XPickDie
                Form.Controls.SetControlEnabled()
            ElseIf tmpXPPArm = PPparameter.PP2Pos.XGoTrashCan Then
                Form.Controls.SetControlDisabled()
                PPparameter.PP2Pos.XGoTrashCan -= Val(TxtStep.Text)
                PPX.StartGoAbs_n_Wait(PPparameter.PP2Pos.XGoTrashCan, 1)
                txtTrashCan.Text = PPparameter.PP2Pos.XGoTrashCan
                Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
            End If
        End Sub

        ''' <summary>
        ''' Moves only X to PP1's start-acquire position, and no text box is updated.
        ''' </summary>
        Private Sub btnStartAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartAcquire.Click
            Form.Controls.SetControlDisabled()
            PPZGoUp_NZGoHome()
            PPX.StartGoAbs_n_Wait(PPparameter.PP1Pos.XStartAcquirePos, 1)
            Form.Controls.SetControlEnabled(Me.PickGroupBox.Name, Me.PlaceGroupBox.Name)
        End Sub
        ''' <summary>
        ''' Every named-position handler calls this before moving X, so the Z axes are up and the
        ''' needle is homed before the arm travels sideways.
        ''' </summary>
        Private Sub PPZGoUp_NZGoHome()

            mPPTable.SUB_NeedleGoHome_ZgoUp()

        End Sub

    End Class
End Class
