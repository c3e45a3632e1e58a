' Stand-in for the maker's ShareVariable library: the data folders, machine model and product name (UserPath),
' the day log, and the customer and product settings the host hands in.
Imports System.IO

Namespace ShareVariable

    Public Enum e_MachineModel
        PA
        RA
        SA
        ULA
        Reflow
        QAS
        VA
        VT_S1
        VT_S2
        DE100
        PPArm
        PrecitionPlace
        PPArmSort
        CustomLine_RENVEDOR
        CustomLine_FENRELIA
        CustomLine_SOLVARIX
        CustomLine_Selmenia
        CustomLine_EVTARA
        CustomLine_FPCA
        WaferProbeSystem
        ZSM1T
        ZSM200B
        ZSM1B
        AttachingMachineCameraLink
        AttachingMachine
        ZSM100B
        ZSM300B
        ZSM200S
        AttachingMachineCQFP
        VTH_366
        VTH_561
        TI_201
        ARM_391L
        H301_531_ON_TH302
        ARM_361
        TI_636
        H201_391_FAST_HEAD_ON_TH202
        TI_653
        ' The arm's code reads PA and ST600 as one model (the ST600's loops and PPX home run under PA).
        ST600 = PA
        Model_ST600 = PA
    End Enum

    ''' <summary>
    ''' The data folders, all under Root: Root/Machine (machine parameters), Root/Process/&lt;ProductName&gt;
    ''' (product data), Root/Log (day logs). Root comes from the environment variable PPARM_DATA, else
    ''' &lt;LocalApplicationData&gt;/PPArm; a test may set it. Folders are created when asked for.
    ''' </summary>
    Public Class UserPath

        Public Shared Property Root As String = DefaultRoot()

        Private Shared Function DefaultRoot() As String
            Dim Value As String = Environment.GetEnvironmentVariable("PPARM_DATA")
            If String.IsNullOrEmpty(Value) Then Value = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "PPArm")
            Return Value
        End Function

        Public Class Machine
            Public Shared ReadOnly Property ParametersPath As String
                Get
                    Return Directory.CreateDirectory(Path.Combine(Root, "Machine")).FullName
                End Get
            End Property
        End Class

        Public Class Process
            Public Shared ReadOnly Property ProcessPath As String
                Get
                    Return Directory.CreateDirectory(Path.Combine(Root, "Process", Product.ProductName)).FullName
                End Get
            End Property
        End Class

        Public Class MachineInfo
            ''' <summary>From the environment variable PPARM_MODEL (a member name) if set, else PA.</summary>
            Public Shared Property MachineModel As e_MachineModel = DefaultModel()

            Private Shared Function DefaultModel() As e_MachineModel
                Dim Model As e_MachineModel = e_MachineModel.PA
                Dim Value As String = Environment.GetEnvironmentVariable("PPARM_MODEL")
                If Not String.IsNullOrEmpty(Value) AndAlso Not [Enum].TryParse(Value, True, Model) Then Model = e_MachineModel.PA
                Return Model
            End Function
        End Class

        Public Class Product
            ''' <summary>From the environment variable PPARM_PRODUCT if set, else "Default".</summary>
            Public Shared Property ProductName As String = DefaultProduct()

            Private Shared Function DefaultProduct() As String
                Dim Value As String = Environment.GetEnvironmentVariable("PPARM_PRODUCT")
                If String.IsNullOrEmpty(Value) Then Value = "Default"
                Return Value
            End Function
        End Class

    End Class

    Public Class Log
        Private Shared ReadOnly LogLock As New Object

        ''' <summary>Appends one line (time, father, system, function, message) to Root/Log/yyyyMMdd.log.</summary>
        Public Shared Sub SaveLogDayThread(ByVal Message As String, ByVal FatherName As String, ByVal SystemName As String, ByVal FunctionName As String)
            Dim Time As DateTime = DateTime.Now
            Dim Line As String = String.Format("{0:HH:mm:ss.fff}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}", Time, FatherName, SystemName, FunctionName, Message)
            Dim Folder As String = Path.Combine(UserPath.Root, "Log")
            SyncLock LogLock
                Directory.CreateDirectory(Folder)
                File.AppendAllText(Path.Combine(Folder, Time.ToString("yyyyMMdd") & ".log"), Line & Environment.NewLine)
            End SyncLock
        End Sub
    End Class

    ''' <summary>Customer settings.</summary>
    Public Class Parameter
        Public Customer As String = ""
    End Class

    ''' <summary>Product settings.</summary>
    Public Class CustomProductParameter
        ''' <summary>Die thickness, µm.</summary>
        Public DieHeight As Double = 200
    End Class

End Namespace
