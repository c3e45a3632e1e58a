' Connects this alignment control to the machine. Initialize stores the hardware and table
' references, hands axes, vacuum and the control's own buttons, text boxes and labels to separate
' pick, place and rotate helpers, and then refreshes the bound text boxes. Some controls are
' handed to more than one helper, so TxtStep and the height and offset boxes are shared between
' them. Each exposure scroll bar routes back into the handler of its light radio button.
' PPparameter must be assigned before Initialize, because the rotate setup reads from it.
Imports RunReport.UserFrameRunReportInfo
Imports PPparameter.PParameterInfo
Imports CycleRunOption.CycleRunInfo
Imports CycleRunOption.frmUserPPAlignSetting
Imports TopShareClass.BindTextBoxClass
Imports PPparameter
Imports FileIO.clsFileIO
Imports PPparameterFileIO.PParameterInfoFileIO
Partial Public Class UserPPAlignment
    Inherits System.Windows.Forms.UserControl

#Region "参数引用"
    ''' <summary>
    ''' The setter only stores the value. Initialize later reads its aaRd_PPArmPos member, so this
    ''' must be set first or that read fails on a null reference.
    ''' </summary>
    Public WriteOnly Property PPparameter() As frmPPparameter
        Set(ByVal value As frmPPparameter)
            _PPparameter = value
        End Set
    End Property
#End Region


#Region "硬件引用，自己加"
    ''' <summary>
    ''' A scroll only has an effect through the matching radio button. When rdbBinLight2 is checked,
    ''' its CheckedChanged handler runs again with the scroll args, so the new exposure goes out the
    ''' same way as selecting the light. When it is unchecked, nothing else is called here. The
    ''' handlers below follow the same pattern.
    ''' </summary>
    Private Sub hslbinExposure2_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles hslBinExposure2.Scroll
        If rdbBinLight2.Checked Then
            rdbBinLight2_CheckedChanged(sender, e)
        End If
    End Sub

    Private Sub hslbinExposure3_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles hslBinExposure3.Scroll
        If rdbBinLight3.Checked Then
            rdbBinLight3_CheckedChanged(sender, e)
        End If
    End Sub

    Private Sub hslWaferExposure1_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles hslWaferExposure1.Scroll
        If rdbWaferLight1.Checked Then
            rdbWaferLight1_CheckedChanged(sender, e)
        End If
    End Sub

    Private Sub hslWaferExposure2_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles hslWaferExposure2.Scroll
        If rdbWaferLight2.Checked Then
            rdbWaferLight2_CheckedChanged(sender, e)
        End If
    End Sub

    Private Sub hslWaferExposure3_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles hslWaferExposure3.Scroll
        If rdbWaferLight3.Checked Then
            rdbWaferLight3_CheckedChanged(sender, e)
        End If
    End Sub

#End Region

#Region "初始化"
    ''' <summary>
    ''' Requires the PPparameter property to be set already. The order inside is fixed: helpers are
    ''' wired first, and only then are the text boxes refreshed.
    ''' </summary>
    Public Sub Initialize(ByVal PParmhardware As PParmHardware, ByVal PPTable As PPTable)

        Me.PParmhardware = PParmhardware
        Me.mPPTable = PPTable

        ' The pick helper gets the Y axis, the needle Z axis and the pepper-pot vacuum, plus its
        ' own jog buttons and position labels.
        With Me.mPickSystem
            .PPY = PParmhardware.PPY
            .NeedleZ = PParmhardware.Needle
            .NeedleVacuum = PParmhardware.PepperPotVacuum

            ' Every helper receives this same PPTable reference, so they all work against one
            ' table object.
            .mPPTable = PPTable

            .Form = Me
            .btnPickHeadUp = Me.btnPickHeadUp
            .btnPickHeadDown = Me.btnPickHeadDown
            .btnPickMeasure = Me.btnPickMeasure
            .btnPickHeadStepUp = Me.btnPickHeadStepUp
            .btnPickHeadStepDown = Me.btnPickHeadStepDown

            .btnPPYPickUp = Me.btnPPYPickUp
            .btnPPYPickDown = Me.btnPPYPickDown

            .btnNeedleMeasure = Me.btnNeedleMeasure
            .txtPP1Up = Me.txtPP1Up
            .txtPPYPick = Me.txtPPYPick
            .labPickPos = Me.labPickPos
            .lblPickFlow = Me.lblPickFlow
            .TxtStep = Me.TxtStep


            ' These height boxes and the place-offset box are also handed to the place helper
            ' below, so both helpers read and write the same controls.
            .txt_H11Data = Me.txt_H11Data
            .txt_H21Data = Me.txt_H21Data
            .txt_H22Data = Me.txt_H22Data
            .txt_H3Data = Me.txt_H3Data

            .txt_PlaceOffsetData = Me.txt_PlaceOffsetData


            .labNeedlePos = Me.labNeedlePos

            .btnHeadZGoNeedleUp = Me.btnHeadZGoNeedleUp

        End With

        ' Unlike the other two helpers, the place helper is given no axis here. It gets only
        ' buttons, labels, the shared vacuum and the shared text boxes.
        With Me.mPlaceSystem
            .btnPlaceHeadUp = Me.btnPlaceHeadUp
            .btnPlaceHeadDown = Me.btnPlaceHeadDown
            .btnPlaceMeasure = Me.btnPlaceMeasure
            .btnPlaceHeadStepUp = Me.btnPlaceHeadStepUp
            .btnPlaceHeadStepDown = Me.btnPlaceHeadStepDown

            .mPPTable = PPTable

            .Form = Me
            .labPlacePos = Me.labPlacePos
            .lblPlaceFlow = Me.lblPlaceFlow
            .TxtStep = Me.TxtStep
            .NeedleVacuum = PParmhardware.PepperPotVacuum
            .txt_H11Data = Me.txt_H11Data
            .txt_H21Data = Me.txt_H21Data
            .txt_H22Data = Me.txt_H22Data
            .txt_H3Data = Me.txt_H3Data

            .txt_PlaceOffsetData = Me.txt_PlaceOffsetData

        End With

        ' The rotate helper gets X, both Z axes, Y and the needle, plus the pick and place group
        ' boxes.
        With Me.mRotateSystem
            .PPX = PParmhardware.PPX
            .PPZ1 = PParmhardware.PPZ1
            .PPZ2 = PParmhardware.PPZ2
            .PPY = PParmhardware.PPY
            .NeedleZ = PParmhardware.Needle
            ' Reads through the reference stored by the PPparameter setter. If nothing was
            ' assigned, this throws before any rotate control is wired.
            .PPparameter = _PPparameter.aaRd_PPArmPos
            .mPPTable = PPTable

            .Form = Me
            .PickGroupBox = Me.PickGroupBox
            .PlaceGroupBox = Me.PlaceGroupBox

            .btnPickHead = Me.btnPickHead
            .btnPlaceHead = Me.btnPlaceHead

            .btnPPXLeft = Me.btnPPXLeft
            .btnPPXRight = Me.btnPPXRight

            .btnPP1TrashCan = Me.btnPP1TrashCan
            .btnPP2TrashCan = Me.btnPP2TrashCan
            .btnPP1ChangeCup = Me.btnPP1ChangeCup
            .btnPP2ChangeCup = Me.btnPP2ChangeCup
            .btnEndAcquire = Me.btnEndAcquire
            .btnStartAcquire = Me.btnStartAcquire

            .txtPickHead = Me.txtPickHead
            .txtTrashCan = Me.txtTrashCan
            .txtPP1ChangeCup = Me.txtPP1ChangeCup
            .txtPP2ChangeCup = Me.txtPP2ChangeCup
            .txtStartAcquire = Me.txtStartAcquire
            .txtEndAcquire = Me.txtEndAcquire
            ' All three helpers get this same step text box, so a single step entry is read by
            ' each of them.
            .TxtStep = Me.TxtStep


        End With

        ''绑定文字和数值
        Call RefreshTextBox()

    End Sub
#End Region

End Class
