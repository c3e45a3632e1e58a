' Stand-in for the maker's PPparameter library: the arm's parameter store, kept in XML files.
' Layout (SystemName may be empty): UserPath.Machine.ParametersPath/PPArm/<SystemName>/ holds PPArmPar.xml,
' PPArmAlarm.xml, PPArmTimer.xml, MachineUseFrequency.xml (the use counters), PPCrossLine.xml, PPArmPos.xml,
' PPArmHabit.xml; UserPath.Process.ProcessPath/PPArm/<SystemName>/ holds the product data PP_Offset.xml,
' DieSizeNeedleHeight.xml, PPFilmPar.xml.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports TopShareClass
Imports ShareVariable

Namespace PPparameter

    Public Class frmPPparameter

        Public Enum e_PPTableHead
            PP1 = 0
            PP2 = 1
        End Enum

        Public Event NeedleChangedEvent(ByVal sender As Object, ByVal e As EventArgs)
        Public Event PP1CupChangedEvent(ByVal sender As Object, ByVal e As EventArgs)
        Public Event PP2CupChangedEvent(ByVal sender As Object, ByVal e As EventArgs)

        Public ReadOnly Property aaRd_MachineUseFrequency As New MachineUseFrequency
        Public ReadOnly Property aaRd_PPArmPar As New PPArmPar
        Public ReadOnly Property aaRd_PPArmAlarm As New PPArmAlarm
        Public ReadOnly Property aaRd_PPArmOffset As New PP_Offset
        Public ReadOnly Property aaRd_PPArmTimer As New PPArmTimer
        Public ReadOnly Property aaRd_DieSizeNeedleHeight As New DieSizeNeedleHeight
        Public ReadOnly Property aaRd_PPFilmPar As New PPFilmPar
        Public ReadOnly Property aaRd_PPArmHabit As New PPArmHabit
        Public ReadOnly Property aaRd_PPArmPos As New PPArmPos
        Public ReadOnly Property aaRd_PPCrossLine As New PPCrossLine

        Private mSystemName As String = ""

        Public Sub New()
            aaRd_MachineUseFrequency.Store = Me
            aaRd_PPArmHabit.Store = Me
            aaRd_PPArmPos.Store = Me
        End Sub

        Friend ReadOnly Property MachineFolder As String
            Get
                Return Path.Combine(UserPath.Machine.ParametersPath, "PPArm", mSystemName)
            End Get
        End Property

        Private ReadOnly Property ProcessFolder As String
            Get
                Return Path.Combine(UserPath.Process.ProcessPath, "PPArm", mSystemName)
            End Get
        End Property

        Private Function MachineData() As Object()
            Return {aaRd_PPArmPar, aaRd_PPArmAlarm, aaRd_PPArmTimer, aaRd_MachineUseFrequency, aaRd_PPCrossLine, aaRd_PPArmPos, aaRd_PPArmHabit}
        End Function

        Private Function ProcessData() As Object()
            Return {aaRd_PPArmOffset, aaRd_DieSizeNeedleHeight, aaRd_PPFilmPar}
        End Function

        ''' <summary>Creates the parameter folders.</summary>
        Public Sub aaa_Initalize()
            Directory.CreateDirectory(MachineFolder)
            Directory.CreateDirectory(ProcessFolder)
        End Sub

        ''' <summary>Loads the machine files of SystemName (missing ones are written with defaults). True when all loaded.</summary>
        Public Function aaa_LoadDataFromFile(ByVal SystemName As String, ByVal LoadMessage As List(Of String)) As Boolean
            mSystemName = If(SystemName, "")
            Dim Success As Boolean = True
            For Each Data As Object In MachineData()
                If Not XmlStore.Load(MachineFolder, Data, LoadMessage) Then Success = False
            Next
            Return Success
        End Function

        ''' <summary>Loads the product files of SystemName (missing ones are written with defaults). True when all loaded.</summary>
        Public Function LoadProcessDataFromFile(ByVal SystemName As String, ByVal LoadMessage As List(Of String)) As Boolean
            mSystemName = If(SystemName, "")
            Dim Success As Boolean = True
            For Each Data As Object In ProcessData()
                If Not XmlStore.Load(ProcessFolder, Data, LoadMessage) Then Success = False
            Next
            Return Success
        End Function

        ''' <summary>Saves every file, the use counters included.</summary>
        Public Sub aaa_SaveDataToFile()
            For Each Data As Object In MachineData()
                XmlStore.Save(MachineFolder, Data)
            Next
            For Each Data As Object In ProcessData()
                XmlStore.Save(ProcessFolder, Data)
            Next
        End Sub

        Friend Sub OnNeedleChanged()
            RaiseEvent NeedleChangedEvent(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnPP1CupChanged()
            RaiseEvent PP1CupChangedEvent(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnPP2CupChanged()
            RaiseEvent PP2CupChangedEvent(Me, EventArgs.Empty)
        End Sub

    End Class

    ''' <summary>Use counters of the needle and the two pick cups, and production totals.</summary>
    Public Class MachineUseFrequency
        Friend Store As frmPPparameter

        ''' <summary>Needle strokes since the needle was changed.</summary>
        Public NeedleUseTimes As Integer
        ''' <summary>Picks since the cup was changed.</summary>
        Public PP1PickUseTimes As Integer
        Public PP2PickUseTimes As Integer
        ''' <summary>Picks since the cup was cleaned.</summary>
        Public PP1CleanCupUseTime As Integer
        Public PP2CleanCupUseTime As Integer
        ''' <summary>Picks since the cup was last blown with air.</summary>
        Public PP1CupAirUseTimes As Integer
        Public PP2CupAirUseTimes As Integer
        ''' <summary>Totals: dies picked up, dies bonded, failed picks.</summary>
        Public PickUpDieCount As Integer
        Public BondDieCount As Integer
        Public PickupFailCount As Integer

        Public Sub NeedleToUse()
            Interlocked.Increment(NeedleUseTimes)
        End Sub

        Public Sub PP1CupToUse()
            Interlocked.Increment(PP1PickUseTimes)
            Interlocked.Increment(PP1CleanCupUseTime)
            Interlocked.Increment(PP1CupAirUseTimes)
        End Sub

        Public Sub PP2CupToUse()
            Interlocked.Increment(PP2PickUseTimes)
            Interlocked.Increment(PP2CleanCupUseTime)
            Interlocked.Increment(PP2CupAirUseTimes)
        End Sub

        Public Sub AddPickUpDieCount()
            Interlocked.Increment(PickUpDieCount)
        End Sub

        Public Sub AddBondDieCount()
            Interlocked.Increment(BondDieCount)
        End Sub

        Public Sub AddPickupFailCount()
            Interlocked.Increment(PickupFailCount)
        End Sub

        Public Sub ChangeNeedle()
            NeedleUseTimes = 0
            Store?.OnNeedleChanged()
        End Sub

        ''' <summary>A new cup: all its counters start again.</summary>
        Public Sub ChangePP1Cup()
            PP1PickUseTimes = 0 : PP1CleanCupUseTime = 0 : PP1CupAirUseTimes = 0
            Store?.OnPP1CupChanged()
        End Sub

        Public Sub ChangePP2Cup()
            PP2PickUseTimes = 0 : PP2CleanCupUseTime = 0 : PP2CupAirUseTimes = 0
            Store?.OnPP2CupChanged()
        End Sub

        Public Sub CleanPP1Cup()
            PP1CleanCupUseTime = 0
        End Sub

        Public Sub CleanPP2Cup()
            PP2CleanCupUseTime = 0
        End Sub

        Public Sub ClearPP1AirCount()
            PP1CupAirUseTimes = 0
        End Sub

        Public Sub ClearPP2AirCount()
            PP2CupAirUseTimes = 0
        End Sub
    End Class

    ''' <summary>Use limits (counts of uses; the window shows them in thousands) and the flow measuring mode.</summary>
    Public Class PPArmPar
        Public CleanCupPickUpTimes As Integer = 50000
        Public ChangeNeedleAlarmTimes As Integer = 400000
        Public ChangeCupAlarmTimes As Integer = 300000
        Public AirCupPickUpTimes As Integer = 10000
        ''' <summary>False: flow measured with vacuum; True: with air.</summary>
        Public IsMeasureVacuumOff As Boolean = False
    End Class

    ''' <summary>Fail limits and counts (the window's NumericUpDowns take 0..99999, TotalVisionFailCount 0..1000, TrashCanOnOff_C 0..10).</summary>
    Public Class PPArmAlarm
        Public PickUpFailMaxCount As Integer = 3
        Public DifferentCupContinueVisionFailMaxCount As Integer = 5
        Public TotalVisionFailCount As Integer = 10
        ''' <summary>Size of the window of vision checks the fail rate is taken over.</summary>
        Public TotalVisionCount As Integer = 100
        Public PlaceFailMaxCount As Integer = 3
        ''' <summary>Trash-can vacuum pulses per discarded die.</summary>
        Public TrashCanOnOff_C As Integer = 2
    End Class

    ''' <summary>Height offsets, µm (NeedleFirstGoDis in percent of h22).</summary>
    Public Class PP_Offset
        Public h3_Gap_PickZnNeedleWhenNGopUp As Double = 100
        Public h11_PickDieOffset As Double = 50
        Public h21_NeedleGoBackOffset As Double = 100
        Public h22_NeedleGoUpOffset As Double = 300
        Public PlaceHeadOffset As Double = 30
        Public NeedleFirstGoDis As Double = 50
        Public SafeHeight As Double = 300
        Public BlueHeight As Double = 0
    End Class

    ''' <summary>Trash-can vacuum on and off times, ms.</summary>
    Public Class PPArmTimer
        Public TrashCanVacOnmS As Double = 100
        Public TrashCanVacOFFmS As Double = 100
    End Class

    ''' <summary>Working range of the needle height, µm.</summary>
    Public Class DieSizeNeedleHeight
        Public MaxWorkNeedleHeight As Double = 600
        Public MinWorkNeedleHeight As Double = 200
    End Class

    ''' <summary>Blue-tape compensation: AddBlue_µm more for every AddBlue_CupUsedTimes cup uses.</summary>
    Public Class PPFilmPar
        Public AddBlue_CupUsedTimes As Integer = 10000
        Public AddBlue_µm As Double = 15
    End Class

    ''' <summary>The operator's camera exposures (1..100, the sliders' range).</summary>
    Public Class PPArmHabit
        Friend Store As frmPPparameter

        Public WaferLight1 As Double = 10
        Public WaferLight2 As Double = 20
        Public WaferLight3 As Double = 30
        Public BinLight1 As Double = 10
        Public BinLight2 As Double = 20
        Public BinLight3 As Double = 30

        Public Function LoadDataFromFile(ByVal LoadMessage As List(Of String)) As Boolean
            Return XmlStore.Load(Store.MachineFolder, Me, LoadMessage)
        End Function
    End Class

    ''' <summary>Taught positions, µm (PP1 at PPX 0..50000, PP2 half a turn further).</summary>
    Public Class PPArmPos
        Friend Store As frmPPparameter

        Public Class PPpos
            Public XPickDie As Double
            Public XGoSpace As Double
            Public XGoTrashCan As Double
            Public XStartAcquirePos As Double
            Public XEndAcquirePos As Double
            Public PPYPickDiePos As Double = 5000
            Public PickTouchDiePos_µm As Double = 12000
            Public PlaceTouchDiePos_µm As Double = 15000
            Public CleanTouchPos_µm As Double = 14000
            ''' <summary>Worked out from the touch positions and offsets (PPTable.Calib_Count*).</summary>
            Public ZPickDie As Double = 12050
            Public ZPlaceDie As Double = 14830
            Public ZgoUpPos As Double = 13440
            Public ZGoUpForNeedle As Double = 11750

            Public Sub New()
            End Sub

            Friend Sub New(ByVal XPickDie As Double)
                Me.XPickDie = XPickDie
                XStartAcquirePos = XPickDie + 5000
                XEndAcquirePos = XPickDie + 15000
                XGoSpace = XPickDie + 20000
                XGoTrashCan = XPickDie + 30000
            End Sub
        End Class

        Public PP1Pos As New PPpos(10000)
        Public PP2Pos As New PPpos(60000)
        Public NZTouchPos_µm As Double = 1000
        Public NZGobackPos As Double = 900
        Public NZGoUpPos As Double = 1300
        Public NZTouchForPP2Pos_µm As Double = 1000
        Public NZGobackForPP2Pos As Double = 900
        Public NZGoUpForPP2Pos As Double = 1300

        Public Function LoadDataFromFile(ByVal LoadMessage As List(Of String)) As Boolean
            Return XmlStore.Load(Store.MachineFolder, Me, LoadMessage)
        End Function

        Public Sub SaveDataToFile()
            XmlStore.Save(Store.MachineFolder, Me)
        End Sub
    End Class

    Public Class PPClass
        Public Enum ePPArm
            PP1 = 0
            PP2 = 1
        End Enum
    End Class

    ''' <summary>Keeps one object in Folder/&lt;type name&gt;.xml.</summary>
    Friend Class XmlStore

        Public Shared Sub Save(ByVal Folder As String, ByVal Data As Object)
            ST.FileXml.SaveDataToFile(Path.Combine(Folder, Data.GetType.Name & ".xml"), Data, Data.GetType, Nothing)
        End Sub

        ''' <summary>
        ''' Loads the file into Target in place, so objects the callers hold (PP1Pos, the cross lines...)
        ''' stay the ones in use. A missing file is first written with the type's defaults.
        ''' </summary>
        Public Shared Function Load(ByVal Folder As String, ByVal Target As Object, ByVal LoadMessage As List(Of String)) As Boolean
            Dim FileName As String = Path.Combine(Folder, Target.GetType.Name & ".xml")
            LoadMessage.Add("PPArm Path = " & FileName)
            If Not File.Exists(FileName) Then
                LoadMessage.Add("File Not Found , Save Data To File")
                Save(Folder, Activator.CreateInstance(Target.GetType))
            End If
            Dim Loaded As Object = ST.FileXml.LoadDataFromFile(FileName, Target.GetType, Nothing)
            If Loaded Is Nothing Then
                LoadMessage.Add("Load Data Fail")
                Return False
            End If
            CopyInto(Loaded, Target)
            LoadMessage.Add("Load Data Success")
            Return True
        End Function

        Private Shared Sub CopyInto(ByVal Source As Object, ByVal Target As Object)
            For Each Field As FieldInfo In Target.GetType.GetFields(BindingFlags.Public Or BindingFlags.Instance)
                Dim Value As Object = Field.GetValue(Source), Held As Object = Field.GetValue(Target)
                If Value IsNot Nothing AndAlso Held IsNot Nothing AndAlso Field.FieldType.IsClass AndAlso Field.FieldType IsNot GetType(String) Then
                    CopyInto(Value, Held)
                Else
                    Field.SetValue(Target, Value)
                End If
            Next
        End Sub

    End Class

End Namespace
