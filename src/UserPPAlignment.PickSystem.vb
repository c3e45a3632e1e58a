' Binds one pick head's motors (PPY, PickZ, NeedleZ), its taught positions in PickPos and the
' calibration table mPPTable to a set of buttons, text boxes and labels on the alignment control.
' Each motion handler disables every control on Form, runs a blocking absolute move through
' StartGoAbs_n_Wait, refreshes the displays through UpdateText and then enables the controls
' again. Handlers that move to a taught position need PickPos to be assigned first; without it
' they only show the "click PP1 or PP2 first" dialog. The two measure handlers call into mPPTable
' only while OffsetdataisCorrect is True. The motor, position, table and control fields must all
' be assigned before any button is clicked.
Imports Ports
Imports MotionDriver.Motor
Imports IODriver.Cylinder
Imports IODriver.Sensor

Imports MotionDriver
Imports PPparameter.PPArmPos
Imports TopShareClass
Imports ExtendMethod.Methods
Imports ShareVariable.CmpidTool
Imports MessageBox.Msgbox
Imports ShareVariable
Imports RealTimer.StopWatch
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports ShareVariable.UserPath
Imports IODriver

Partial Public Class UserPPAlignment
    Inherits System.Windows.Forms.UserControl


    Private Class PickSystem
        #Region "========================================================================================================="
        Public PPY, PickZ, NeedleZ As MotionDriver.Motor
        ''' <summary>
        ''' Taught positions for the selected head. While it is Nothing, the absolute-move and PPY
        ''' handlers refuse to move, and UpdateText shows the prompt dialog instead of updating.
        ''' </summary>
        Public PickPos As Global.PPparameter.PPArmPos.PPpos
        Public FlowSensor1, FlowSensor2 As IODriver.Sensor
        Public PickVacuum As IODriver.Cylinder
        Public NeedleVacuum As IODriver.Cylinder
        Dim _OffsetdataisCorrect As Boolean
        ''' <summary>
        ''' Passed to the mPPTable calibration calls. On VTH_366 it also decides which direction the
        ''' Z step buttons move.
        ''' </summary>
        Public HeadId As Integer
        Public mPPTable As PPTable
        Public WithEvents Form As UserPPAlignment
        #End Region
        Public Event PPArmTryPickHeight(HeadId As Integer)

        Private Sub btnHeadZGoNeedleUp_Click(sender As Object, e As EventArgs) Handles btnHeadZGoNeedleUp.Click
            If PickPos IsNot Nothing Then
                ' All of Form's controls stay disabled until the move call returns, so no second
                ' button can start a move meanwhile. They are enabled again only after UpdateText.
                SetControlDisabled(Form.Controls)
                PickZ.StartGoAbs_n_Wait(PickPos.ZGoUpForNeedle)
                UpdateText()
                SetControlEnabled(Form.Controls)
            Else
                MessageBox.Msgbox.ShowDialog(My.Resources.ClickPP1OrPP2First, MessageBox.Msgbox.e_Style.OK, MessageBox.Msgbox.e_Graphic.None, "")
            End If

        End Sub

        Private Sub btnNeedleMeasure_Click(sender As Object, e As EventArgs) Handles btnNeedleMeasure.Click
            Dim sunccess As Boolean = True
            ' Val reads the leading number of the text, so "12.5mm" gives 12.5 and an empty box
            ' gives 0. Nothing is measured unless the offset data has been flagged correct.
            If OffsetdataisCorrect Then mPPTable.Calib_NeedleHeight(Me.HeadId, Val(txtPP1Up.Text), True, sunccess)

        End Sub
        Private Sub btnPickHeadDown_Click(sender As Object, e As EventArgs) Handles btnPickHeadDown.Click
            If PickPos IsNot Nothing Then
                SetControlDisabled(Form.Controls)
                PickZ.StartGoAbs_n_Wait(PickPos.ZPickDie)
                UpdateText()
                SetControlEnabled(Form.Controls)
            Else
                MessageBox.Msgbox.ShowDialog(My.Resources.ClickPP1OrPP2First, MessageBox.Msgbox.e_Style.OK, MessageBox.Msgbox.e_Graphic.None, "")
            End If
        End Sub
        Private Sub btnPickHeadStepDown_Click(sender As Object, e As EventArgs) Handles btnPickHeadStepDown.Click
            SetControlDisabled(Form.Controls)
            ' The step is applied to the last commanded position, not to a taught position, and
            ' PickPos is not checked. If PickPos is Nothing the move still runs and UpdateText
            ' then shows the prompt. Example with CommandPosition 1000 and step "50": VTH_366 with
            ' PPArmHead1 gives 1050, VTH_366 with another head gives 950, the listed models give
            ' 1050.
            Dim zPos As Double = PickZ.CommandPosition
            Select Case UserPath.MachineInfo.MachineModel
                Case ShareVariable.e_MachineModel.VTH_366
                    If HeadId <> e_PPArmHeadNum.PPArmHead1 Then
                        zPos -= Val(TxtStep.Text)
                    Else
                        zPos += Val(TxtStep.Text)
                    End If

                Case ShareVariable.e_MachineModel.VTH_561, ShareVariable.e_MachineModel.TI_201,
                    ShareVariable.e_MachineModel.ARM_391L, ShareVariable.e_MachineModel.H301_531_ON_TH302,
                    ShareVariable.e_MachineModel.ARM_361, ShareVariable.e_MachineModel.TI_636,
                    ShareVariable.e_MachineModel.H201_391_FAST_HEAD_ON_TH202, ShareVariable.e_MachineModel.TI_653
                    zPos += Val(TxtStep.Text)
                ' For any model not listed, zPos stays at the command position, so the move goes
                ' to where the axis was already commanded.
                Case Else

            End Select
            PickZ.StartGoAbs_n_Wait(zPos)
            UpdateText()
            SetControlEnabled(Form.Controls)
        End Sub
        Private Sub btnPickHeadStepUp_Click(sender As Object, e As EventArgs) Handles btnPickHeadStepUp.Click
            SetControlDisabled(Form.Controls)
            ' This mirrors the step-down handler with the signs reversed. With CommandPosition
            ' 1000 and step "50", the listed models and VTH_366 PPArmHead1 go to 950, and another
            ' VTH_366 head goes to 1050.
            Dim zPos As Double = PickZ.CommandPosition
            Select Case UserPath.MachineInfo.MachineModel
                Case ShareVariable.e_MachineModel.VTH_366
                    If HeadId <> e_PPArmHeadNum.PPArmHead1 Then
                        zPos += Val(TxtStep.Text)
                    Else
                        zPos -= Val(TxtStep.Text)
                    End If
                Case ShareVariable.e_MachineModel.VTH_561, ShareVariable.e_MachineModel.TI_201,
                    ShareVariable.e_MachineModel.ARM_391L, ShareVariable.e_MachineModel.H301_531_ON_TH302,
                    ShareVariable.e_MachineModel.ARM_361, ShareVariable.e_MachineModel.TI_636,
                    ShareVariable.e_MachineModel.H201_391_FAST_HEAD_ON_TH202, ShareVariable.e_MachineModel.TI_653
                    zPos -= Val(TxtStep.Text)
                Case Else

            End Select
            PickZ.StartGoAbs_n_Wait(zPos)
            UpdateText()
            SetControlEnabled(Form.Controls)
        End Sub
        Private Sub btnPickHeadUp_Click(sender As Object, e As EventArgs) Handles btnPickHeadUp.Click
            If PickPos IsNot Nothing Then
                SetControlDisabled(Form.Controls)
                PickZ.StartGoAbs_n_Wait(PickPos.ZgoUpPos)
                UpdateText()
                SetControlEnabled(Form.Controls)
            Else
                MessageBox.Msgbox.ShowDialog(My.Resources.ClickPP1OrPP2First, MessageBox.Msgbox.e_Style.OK, MessageBox.Msgbox.e_Graphic.None, "")
            End If
        End Sub
        Private Sub btnPickMeasure_Click(sender As Object, e As EventArgs) Handles btnPickMeasure.Click
            Dim sunccess As Boolean = True
            ' Pick-height calibration for this head, run only while OffsetdataisCorrect is True.
            If OffsetdataisCorrect Then mPPTable.Calib_PickHeight(Me.HeadId, True, False, sunccess)
        End Sub
        Private Sub btnPPYPickDown_Click(sender As Object, e As EventArgs) Handles btnPPYPickDown.Click
            If PickPos IsNot Nothing Then
                SetControlDisabled(Form.Controls)
                ' The taught PPYPickDiePos is changed in place before the move, so each click
                ' shifts the stored value itself. Example: 200 plus step "5" becomes 205, PPY
                ' moves there and txtPPYPick shows 205.
                PickPos.PPYPickDiePos += Val(TxtStep.Text)
                PPY.StartGoAbs_n_Wait(PickPos.PPYPickDiePos)
                txtPPYPick.Text = PickPos.PPYPickDiePos.ToString
                SetControlEnabled(Form.Controls)
            Else
                MessageBox.Msgbox.ShowDialog(My.Resources.ClickPP1OrPP2First, MessageBox.Msgbox.e_Style.OK, MessageBox.Msgbox.e_Graphic.None, "")
            End If
        End Sub
        Private Sub btnPPYPickUp_Click(sender As Object, e As EventArgs) Handles btnPPYPickUp.Click
            If PickPos IsNot Nothing Then
                SetControlDisabled(Form.Controls)
                ' Same as the pick-down handler but subtracts the step. Example: 205 minus step
                ' "5" stores 200 and moves PPY to 200.
                PickPos.PPYPickDiePos -= Val(TxtStep.Text)
                PPY.StartGoAbs_n_Wait(PickPos.PPYPickDiePos)
                txtPPYPick.Text = PickPos.PPYPickDiePos.ToString
                SetControlEnabled(Form.Controls)
            Else
                MessageBox.Msgbox.ShowDialog(My.Resources.ClickPP1OrPP2First, MessageBox.Msgbox.e_Style.OK, MessageBox.Msgbox.e_Graphic.None, "")
            End If
        End Sub

        ''' <summary>
        ''' Refreshes the PPY pick value and the Z command position. The "0000" format rounds to
        ''' whole units and pads to four digits, so 37.6 shows as "0038" and -12 as "-0012".
        ''' </summary>
        Public Sub UpdateText()
            If PickPos IsNot Nothing Then
                txtPPYPick.Text = PickPos.PPYPickDiePos.ToString
                labPickPos.Text = Format(PickZ.CommandPosition, "0000")
            Else
                MessageBox.Msgbox.ShowDialog(My.Resources.ClickPP1OrPP2First, MessageBox.Msgbox.e_Style.OK, MessageBox.Msgbox.e_Graphic.None, "")
            End If
        End Sub

        ''' <summary>
        ''' Gate for both measure buttons. It is only ever set from outside this class; while it is
        ''' False, those clicks do nothing.
        ''' </summary>
        Public Property OffsetdataisCorrect() As Boolean
            Get
                Return Me._OffsetdataisCorrect
            End Get
            Set(value As Boolean)
                Me._OffsetdataisCorrect = value
            End Set
        End Property

        ''' <summary>
        ''' The controls are assigned from outside. Because they are declared WithEvents, the
        ''' Handles clauses above are attached when each field is set, and detached when it is
        ''' replaced or set to Nothing.
        ''' </summary>
        Public WithEvents btnPickHeadUp As System.Windows.Forms.Button
        Public WithEvents btnPickHeadDown As System.Windows.Forms.Button
        Public WithEvents btnPickMeasure As System.Windows.Forms.Button
        Public WithEvents btnPickHeadStepUp As System.Windows.Forms.Button
        Public WithEvents btnPickHeadStepDown As System.Windows.Forms.Button
        Public WithEvents btnPPYPickUp As System.Windows.Forms.Button
        Public WithEvents btnPPYPickDown As System.Windows.Forms.Button
        Public WithEvents txtPPYPick As System.Windows.Forms.TextBox
        Public WithEvents lblPickFlow As System.Windows.Forms.Label
        Public WithEvents btnNeedleMeasure As System.Windows.Forms.Button
        Public WithEvents txtPP1Up As System.Windows.Forms.TextBox
        Public WithEvents TxtStep As System.Windows.Forms.TextBox
        Public WithEvents btnHeadZGoNeedleUp As System.Windows.Forms.Button
        Public WithEvents txt_H21Data As System.Windows.Forms.TextBox
        Public WithEvents txt_H22Data As System.Windows.Forms.TextBox
        Public WithEvents txt_H3Data As System.Windows.Forms.TextBox
        Public WithEvents txt_H11Data As System.Windows.Forms.TextBox
        Public WithEvents txt_PlaceOffsetData As System.Windows.Forms.TextBox
        Public WithEvents labNeedlePos As System.Windows.Forms.Label
        Public WithEvents labPickPos As System.Windows.Forms.Label

    End Class
End Class
