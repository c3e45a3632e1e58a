' Declares the state of a designer-generated partial Windows Forms class: its tab pages, group
' boxes, labels, text boxes and NumericUpDown controls, plus private counters, locks, data-series
' objects, status flags and delegates. The delegates are created along with the form instance, and
' separate IAsyncResult fields keep the handles of asynchronous calls. No logic runs here; every
' field starts at its type's default (0, False or Nothing) unless an initializer is shown.
Imports System.Threading
Imports RealTimer
Imports ShareVariable
Imports TopShareClass
Imports RunReport
Imports System.Globalization
Imports ZngScopes
Imports System.Threading.Thread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PPArm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of the partial class attach handlers to these controls with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPepperPotVacuumOK As System.Windows.Forms.Label
    Friend WithEvents lblPPZ2FlowSensor As System.Windows.Forms.Label
    Friend WithEvents lblPPZ1FlowSensor As System.Windows.Forms.Label
    Friend WithEvents lblPPVacuumOK As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so code that uses these limits as Integer counts must
    ''' convert them.
    ''' </summary>
    Friend WithEvents nudDifferentCupContinueVisionFailCount As NumericUpDown
    Friend WithEvents lbl_maxPickFailC As Label
    Friend WithEvents nudTotalVisionFailCount As NumericUpDown
    Friend WithEvents lblTotalVisionFailCount As Label
    Friend WithEvents nudSameCupContinueVisionFailCount As NumericUpDown
    Friend WithEvents Label15 As Label
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents txt_AddBlue_µm As TextBox
    Friend WithEvents txt_AddBlue_UsedCupTimes As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label18 As Label

#Region "Define"
#Region "错误编号"
#End Region
#Region "Create object"
    Private PParmhardware As PParmHardware
#End Region
#Region "Define Status"
#End Region
    Private mPPTable As PPTable
    ''' <summary>
    ''' Separate pick and place failure counts are kept for each head, all starting at 0.
    ''' </summary>
    Private mPP1PickFailTimes As Integer
    Private mPP2PickFailTimes As Integer
    Private mPP1PlaceFailTimes As Integer
    Private mPP2PlaceFailTimes As Integer
    Private mDifferentCupContinuePickFailCount As Integer
    ''' <summary>
    ''' This object must be assigned before SyncLock uses it, because SyncLock on Nothing throws.
    ''' The Boolean list is also Nothing until it is created.
    ''' </summary>
    Private mMaxOutOfRangeLock As Object
    Private mMaxOutOfRangeC As List(Of Boolean)
    Private mSystemName As String
    Public aaWt_PPArmMessage As Label
#End Region

#Region "Private Memeber Varible"
#Region "Oscilloscope"

    ''' <summary>
    ''' Each signal has its own CSerialData field, and all of them stay Nothing until assigned.
    ''' </summary>
    Private mNeedle_Series As CSerialData
    Private mPPX_Series As CSerialData
    Private mPPY_Series As CSerialData
    Private mPPZ1_Series As CSerialData
    Private mPPZ2_Series As CSerialData
    Private mFlowSensor1_Series As CSerialData
    Private mFlowSensor2_Series As CSerialData
    Private mTrashCan_Series As CSerialData

    Private mPPX_Pick_Move_Series As CSerialData
    Private mPPX_Place_Move_Series As CSerialData

    Private mPP_Flow1_Series As CSerialData
    Private mPP_Flow2_Series As CSerialData
    Private mPP_PP1_Vacuum_Series As CSerialData
    Private mPP_PP2_Vacuum_Series As CSerialData
#End Region

#End Region

#Region "Global Varable"
    ''' <summary>
    ''' A comma list with one As clause makes both names Boolean, so both start as False.
    ''' </summary>
    Private PP1NextToCheckFlowSensor, PP2NextToCheckFlowSensor As Boolean
    Private mPP1FlowValue As Integer
    Private mPP2FlowValue As Integer
#End Region

#Region "Status Flag"

    ''' <summary>
    ''' These are paired by role: the two head numbers use e_PPArmHeadNum, and the two status values
    ''' that follow are Boolean.
    ''' </summary>
    Private _aaRd_PP_CanPickDieFailHead, _aaRd_PP_CanPlaceDieFailHead As e_PPArmHeadNum
    Private _aaRd_PP_CanPickDie_Status, _aaRd_PP_CanPlaceDie_Status As Boolean

#End Region
#Region "Variables"
#Region "Private"
    Private _Sts As e_PParmStsErrorCode
#End Region
#End Region
#Region "交叉运动变量"

#Region "PPArm_AlignmentWithWaferTable_Vibration"
    ''' <summary>
    ''' A class-level Dim is Private. The delegate is bound to PPArmVibration when the form is
    ''' built, and the IAsyncResult from BeginInvoke is kept so that IsCompleted can be checked or
    ''' EndInvoke called.
    ''' </summary>
    Dim mPPArmVibrationDelegate As New PPArmVibrationDelegate(AddressOf PPArmVibration)
    Dim mPPArmVibrationAsyncResult As IAsyncResult
#End Region

#Region "PickPlaceLoop"
#Region "本地变量"
    ''' <summary>
    ''' The cancel, start and finish flags all start as False.
    ''' </summary>
    Private mPickPlaceLoopCancel As Boolean
    Private mPickPlaceLoopStart As Boolean
    Private mPickPlaceLoopFinish As Boolean
    Private mWorkHead As e_PPArmHeadNum
#End Region

    ''' <summary>
    ''' These two delegates of the same type call different methods but share one handle field, so
    ''' at most one run's IAsyncResult is held at a time.
    ''' </summary>
    Private mPickPlaceLoopST600Delegate As New PickPlaceLoopDelegate(AddressOf PickPlaceLoopST600)
    Private mPickPlaceLoopDelegate As New PickPlaceLoopDelegate(AddressOf PickPlaceLoop)
    Private mPickPlaceLoopAsyncResult As IAsyncResult
#End Region
#Region "PPArm_CallHome"
    ''' <summary>
    ''' Like the other async handles, these remain Nothing until a call is started and its result
    ''' stored.
    ''' </summary>
    Private mHomeAsyncResult As IAsyncResult
#End Region
    Private mShowMessageAsyncResult As IAsyncResult
    Private mSavedControlBox As Boolean
#End Region


End Class
