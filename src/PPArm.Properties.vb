' Declares the delegate types and public surface of the pick-and-place arm form. Several
' properties pass reads and writes straight through to mPPTable, so each access reflects the
' table's current value rather than a copy held here. Other properties are auto-implemented
' storage for shared objects, timing parameters and status flags. A group of read-only properties
' exposes private backing fields such as _Sts and the pick/place fail results, so outside callers
' can read them but cannot set them.
Option Explicit On
Option Infer Off
Imports System.ComponentModel
Imports System.Threading
Imports System.Globalization
Imports System.ComponentModel.Design
Imports TopShareClass
Imports ShareVariable
Imports ShareVariable.ProductStructure
Imports ShareVariable.Employee
Imports ShareVariable.LogParameter
Imports ShareVariable.Parameter
Imports LanlaraScopes
Imports PowerStudio.Alarm
Imports PPparameter
Imports CycleRunOption
Imports IODriver
Imports MapSystem
Imports CustomExtension
Partial Public Class PPArm : Inherits System.Windows.Forms.Form
#Region "Controls"
#End Region

#Region "Enum and Delegate"
    Private Delegate Sub CHomeDelegate()
    Private Delegate Sub PickPlaceLoopDelegate()
    ''' <summary>
    ''' Timing arrives in two units, total duration in seconds and stop delay in milliseconds, so
    ''' callers must convert accordingly.
    ''' </summary>
    Private Delegate Sub PPArmVibrationDelegate(ByVal WorkHead As e_PPArmHeadNum, ByVal OffsetPitch As Double, ByVal TotalTimeSec As Integer, ByVal StopDelayTimeMs As Integer)
    Private Delegate Sub ClearMessageStringDelegate()
    Private Delegate Function GetErrorMessageDelegate() As String
    Private Delegate Sub ShowMessageStringDelegate(ByVal MessageName As String, ByVal FunctionName As String)
    Public Delegate Sub NeedleChangedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Delegate Sub PP1CupChangedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Delegate Sub PP2CupChangedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
#End Region

#Region "Properties"
    Property aaWt_CultureInfo As CultureInfo
    ''' <summary>
    ''' Pure pass-through with no validation or change notification; the vacuum setting lives only
    ''' in mPPTable.
    ''' </summary>
    Public Property IsUseBinIslandVacuum As Boolean
        Get
            Return mPPTable.IsUseBinIslandVacuum
        End Get
        Set(value As Boolean)
            mPPTable.IsUseBinIslandVacuum = value
        End Set
    End Property
    Public Property IsUsePepperPopVacuum As Boolean
        Get
            Return mPPTable.IsUsePepperPopVacuum
        End Get
        Set(value As Boolean)
            mPPTable.IsUsePepperPopVacuum = value
        End Set
    End Property
    Property aaWt_ChangeCup As System.Windows.Forms.Button
    Property aaWt_ChangeNeedle As System.Windows.Forms.Button
    Property IsCup1Clean As Boolean
    Property IsCup2Clean As Boolean
    Property IsCup1Good As Boolean
    Property IsCup2Good As Boolean
    Property Timer As RealTimer.QueryPerformanceTimer
    Property aaRd_PPCrossLine As TopShareClass.PPCrossLine

    Property aaWt_CycleRunOption As CycleRunOption.frmCycleRunOption

    Property aaWt_CustomProductParameter As ShareVariable.CustomProductParameter
    Property aaWt_CustomerParameter As ShareVariable.Parameter
    Property aaWt_frmThreeLightSound As TopShareClass.frmThreeLightSound
    Property aaWt_frmMachineReport As RunReport.frmMachineReport '设备产量记录

#End Region

    Property aaRd_IsDataCanTransform As Boolean

    Property aaRd_IsNeedleUp As Boolean

#Region "新增属性"
    Property aaRd_IsBond As Boolean
    Public ReadOnly Property aaRd_PPParameter As PPparameter.frmPPparameter
        Get
            Return _PPParameter
        End Get
    End Property
    ''' <summary>
    ''' Declared WithEvents so Handles clauses in this class bind to its events. It is exposed only
    ''' through the read-only aaRd_PPParameter, so only code inside the class can replace the
    ''' instance.
    ''' </summary>
    Private WithEvents _PPParameter As PPparameter.frmPPparameter
#End Region

#Region "Mush"
#End Region

    Property aaWt_SysFatherName As String
    Public Property mNoIcCanRunF As Boolean
        Get
            Return mPPTable.mNoICcanRunF
        End Get
        Set(value As Boolean)
            mPPTable.mNoICcanRunF = value
        End Set
    End Property
    ''' <summary>
    ''' As the default property, callers can write ppArm(head) instead of naming it. The value is
    ''' recomputed by mPPTable.aaa_CalAddBlueHeight on every read, and nothing is cached here.
    ''' </summary>
    Default Public ReadOnly Property aaWt_AddBlueProperty(ByVal HeadID As e_PPArmHeadNum) As Double
        Get
            Return Me.mPPTable.aaa_CalAddBlueHeight(HeadID)
        End Get
    End Property
    Property aaRd_PP_WorkTime As TopShareClass.TimeChartParameter.PP_System_WorkTime
    Property aaWt_AutoPP_Process_Par As TimeChartParameter.P_N_P_SettingTime_Parameter
    Property aaWt_AutoRun_WaittingTime As TopShareClass.TimeChartParameter.AutoRunWaittingTime

#Region "Test"
#End Region

    Enum e_SystemStatus
        Busy
        Ready
        eError
    End Enum

    ''' <summary>
    ''' Read-only outward; these values change only when code in this class writes the
    ''' underscore-prefixed backing fields.
    ''' </summary>
    Public ReadOnly Property aaRd_PP_CanPickDieFailHead As e_PPArmHeadNum
        Get
            Return _aaRd_PP_CanPickDieFailHead
        End Get
    End Property
    Public ReadOnly Property aaRd_PP_CanPlaceDieFailHead As e_PPArmHeadNum
        Get
            Return _aaRd_PP_CanPlaceDieFailHead
        End Get
    End Property

    Public ReadOnly Property aaRd_PP_CanPickDie_Status As Boolean
        Get
            Return _aaRd_PP_CanPickDie_Status
        End Get
    End Property
    Public ReadOnly Property aaRd_PP_CanPlaceDie_Status As Boolean
        Get
            Return _aaRd_PP_CanPlaceDie_Status
        End Get
    End Property

#Region "Mush"
    ''' <summary>
    ''' Forwarded unchecked, so any Double, including negative values, reaches mPPTable as given.
    ''' </summary>
    Public Property aa_PPX_StopDelayTime As Double
        Get
            Return Me.mPPTable.PPX_StopDelayTime
        End Get
        Set(ByVal value As Double)
            Me.mPPTable.PPX_StopDelayTime = value
        End Set
    End Property


    Property aaRd_Status_System_Data As Boolean

    Property aaRd_Status_System_Home As Boolean
    ''' <summary>
    ''' Despite the Ready in its name, this holds one of Busy, Ready or eError rather than a
    ''' Boolean.
    ''' </summary>
    Property aaRd_Status_System_Ready As e_SystemStatus

    Public ReadOnly Property aaRd_Sts_PPArm As e_PParmStsErrorCode
        Get
            Return _Sts
        End Get
    End Property
    Public ReadOnly Property IsPP_AtSpace As Boolean
        Get
            ' Compares the commanded PPX position, not a feedback reading, with the space position
            ' using a strict bound. For example, a command of 100.4 against 100.0 gives 0.4, which
            ' returns True, while 101.0 gives exactly 1, which returns False.
            Return (Math.Abs(Me.mPPTable.GetCommandPosition(e_PPMotorID.PPX) - aaa_GetPPX_12_SpacePosition) < 1)
        End Get
    End Property

    ''' <remarks>APS-95S添加get </remarks>
    Public ReadOnly Property PPX_Name As String
        Get
            ' Read-only pass-through; the name comes from mPPTable on each access.
            Return Me.mPPTable.PPX_Name
        End Get
    End Property
#End Region
End Class
