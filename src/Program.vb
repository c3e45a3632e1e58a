''' <summary>
''' The start: plays the machine's main program for the arm on the stand-in hardware in stubs/.
''' Data files go under the folders ShareVariable.UserPath points at (setting PPARM_DATA).
''' </summary>
Module Program

    Sub Main()
        CreateArm(New HardwareInitialize.Hardware).ShowDialog()
    End Sub

    ''' <summary>Hands the arm what the machine's main program hands it, initializes it and loads its data.</summary>
    Function CreateArm(Hardware As HardwareInitialize.Hardware) As PPArm
        ' No wafer table or camera system is here: the handshake flags the manual moves wait for
        ' are set as a main program would set them.
        Dim WaittingTime As New TopShareClass.TimeChartParameter.AutoRunWaittingTime With {
            .IsWaferDelayTime1Ready = True, .IsCheckSecondAlignment = True, .IsSecondAlignmentSuccess = True, .IsWaferINP_Ready = True}
        Dim Message As New Label
        Message.CreateControl()
        Dim Arm As New PPArm With {
            .Timer = New RealTimer.QueryPerformanceTimer,
            .aaWt_CultureInfo = Globalization.CultureInfo.CurrentCulture,
            .aaWt_PPArmMessage = Message,
            .aaWt_ChangeCup = New Button,
            .aaWt_ChangeNeedle = New Button,
            .aaWt_CustomerParameter = New ShareVariable.Parameter,
            .aaWt_CustomProductParameter = New ShareVariable.CustomProductParameter,
            .aaWt_CycleRunOption = New CycleRunOption.frmCycleRunOption,
            .aaWt_frmMachineReport = New RunReport.frmMachineReport,
            .aaWt_AutoRun_WaittingTime = WaittingTime,
            .aaWt_AutoPP_Process_Par = If(TopShareClass.TimeChartParameter.P_N_P_SettingTime_Parameter.LoadDataFromFile(), New TopShareClass.TimeChartParameter.P_N_P_SettingTime_Parameter),
            .aaWt_SysFatherName = "Machine"}
        Arm.aaa_Initialize(Hardware)
        Arm.aaa_LoadDataFromFile(New List(Of String))
        Return Arm
    End Function

End Module
