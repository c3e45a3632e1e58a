' Stand-in for the maker's TopShareClass library: the head selector, the cross lines drawn on the vision
' display, and the time-chart holders (measured times, run hand-shake flags, process timing settings).
Imports System.IO
Imports Cognex.VisionPro.Display

Namespace TopShareClass

    ''' <summary>
    ''' Head 1 = 0, head 2 = 1, under every alias the callers use. ToString must give "Head1"/"Head2"
    ''' (the callers take Substring(0, 4) as a word and Substring(4, 1) as the head number).
    ''' With several names on one value, Mono's ToString sorts the names by value, keeping declaration
    ''' order, and binary-searches them: with these 6 + 5 names it picks the 6th name of value 0 and the
    ''' 3rd of value 1. Keep Head1 and Head2 there if an alias is added or removed.
    ''' </summary>
    Public Enum e_PPArmHeadNum
        PP1 = 0
        PP1Head = 0
        PP1HeadID = 0
        PP_1 = 0
        PPArmHead1 = 0
        Head1 = 0
        PP2 = 1
        PP2Head = 1
        Head2 = 1
        PP2HeadID = 1
        PP_2 = 1
    End Enum

    ''' <summary>A cross hair on the vision display. Its point (X, Y in image pixels) is saved with the parameters.</summary>
    Public Class CrossLine
        Public X As Double = 640
        Public Y As Double = 512

        Public Function GetNowCrossPoint() As PointF
            Return New PointF(CSng(X), CSng(Y))
        End Function

        Public Sub ToDraw(ByVal Display As CogDisplay, ByVal Point As PointF)
            Display.Crosses(Me) = Point
            Display.Redraw()
        End Sub

        Public Sub ToDraw(ByVal Display As CogDisplay, ByVal X As Double, ByVal Y As Double)
            ToDraw(Display, New PointF(CSng(X), CSng(Y)))
        End Sub

        Public Sub ClearCrossLine(ByVal Display As CogDisplay)
            Display.Crosses.Remove(Me)
            Display.Redraw()
        End Sub
    End Class

    ''' <summary>The cross lines of the two cameras and of each head's pick and place.</summary>
    Public Class PPCrossLine
        Public WaferCross As New CrossLine
        Public BinCross As New CrossLine
        Public PP1PickCrossLine As New CrossLine
        Public PP2PickCrossLine As New CrossLine
        Public PP1PlaceCrossLine As New CrossLine
        Public PP2PlaceCrossLine As New CrossLine
    End Class

    ''' <summary>The tower light and buzzer window (used only as a type).</summary>
    Public Class frmThreeLightSound
        Inherits Form
    End Class

    Public Class TimeChartParameter

        ''' <summary>One measured motion: start and end stamps and the time between, ms.</summary>
        Public Class WorkTimeItem
            Public StartTime As Double
            Public EndTime As Double
            Public WorkTime As Double
        End Class

        ''' <summary>Measured motion times of the arm's cycle.</summary>
        Public Class PP_System_WorkTime
            Public Needle_GoUp_JJ As New WorkTimeItem
            Public Needle_GoDown_N As New WorkTimeItem
            Public Needle_GoUp_n_Down_KK As New WorkTimeItem
            Public PPX_Cycle_Run_C As New WorkTimeItem
            Public PPX_StartGo_to_CCDSpace_H As New WorkTimeItem
            Public PPX_fromCCDSpace_to_Stop_D As New WorkTimeItem
            Public PPZ_Pick_GoDown_F As New WorkTimeItem
            Public PPZ_Place_GoDown_G As New WorkTimeItem
            Public PPZ_Place_Straight_I As New WorkTimeItem
            Public PlaceZGoUP_PP As New WorkTimeItem
            Public ZWaitNeedleGoUpDelaytime_DD As New WorkTimeItem
            Public PPZ_Pick_GoNeedleHiehgt As New WorkTimeItem
            Public PPZ1_DownToTouch As Double
            Public PPZ2_DownToTouch As Double
        End Class

        ''' <summary>Hand-shake flags and time stamps (ms) shared with the rest of the machine during the auto run.</summary>
        Public Class AutoRunWaittingTime
            Public IsBinGoSuccess As Boolean
            Public IsBinINP_Ready As Boolean
            Public IsCanCheckBinAOI_Status As Boolean
            Public IsCheckSecondAlignment As Boolean
            Public IsFirstDieToBond As Boolean
            Public IsNeedleUpPapperPopTogetherDown As Boolean
            Public IsPepperPopVacuumStartOn As Boolean
            Public IsSecondAlignmentSuccess As Boolean
            Public IsThisTimeCanPickPlace As Boolean
            Public IsUseFastMode As Boolean
            Public IsUsePlaceAir As Boolean
            Public IsWaferDelayTime1Ready As Boolean
            Public IsWaferGoSuccess As Boolean
            Public IsWaferINP_Ready As Boolean

            Public CycleStartTime As Double
            Public CycleTime As Double
            Public BinDelayTime As Double
            Public PPX_Wait_WaferGo_X As Double
            Public PPZPickGoDown_Wait_PPX_Y As Double
            Public PPZPlaceGoDown_Wait_PPX_Z As Double
            Public PepperPotVacuumStartOnTime As Double
            Public PepperPotVacuumStartOffTime As Double
            Public WaferDelayTime1 As Double
            Public WaferDelayTime2 As Double
        End Class

        ''' <summary>Process timing settings (ms, PepperpotDownAgain in µm), saved to
        ''' UserPath.Machine.ParametersPath/P_N_P_SettingTime_Parameter.xml.</summary>
        Public Class P_N_P_SettingTime_Parameter
            Public SettingTime_PP_X_E As Integer = 5
            Public SettingTime_NeedleUpDelayTime As Integer = 0
            Public SettingTime_PepperVacuumOn As Integer = 20
            Public SettingTime_PepperVacuumOff As Integer = 20
            Public SettingTime_PPZDown As Integer = 0
            Public SettingTime_PP_INP_DelayTime As Integer = 0
            Public SettingTime_PlaceDelayTime As Integer = 10
            Public PepperpotDownAgain As Double = 0
            Public PepperpotDownDelayTime_ms As Integer = 0

            Public Sub SaveDataToFile()
                ST.FileXml.SaveDataToFile(FileName, Me, GetType(P_N_P_SettingTime_Parameter), Nothing)
            End Sub

            ''' <summary>The settings SaveDataToFile wrote; Nothing when there are none.</summary>
            Public Shared Function LoadDataFromFile() As P_N_P_SettingTime_Parameter
                Return ST.FileXml.LoadDataFromFile(FileName, GetType(P_N_P_SettingTime_Parameter), Nothing)
            End Function

            Private Shared ReadOnly Property FileName As String
                Get
                    Return Path.Combine(ShareVariable.UserPath.Machine.ParametersPath, "P_N_P_SettingTime_Parameter.xml")
                End Get
            End Property
        End Class

    End Class

End Namespace
