' Stand-in for the maker's MotionDriver library: one servo axis, simulated. A move reaches its
' target at once; limits, homing and alarm are kept as state that a test can set.
Imports System.IO
Imports System.Xml.Serialization

Namespace MotionDriver

    Public Enum e_MotorReturnStatus
        MotionOK = 0
        RunIngOK
        CannotMoving
        RunError_NoHome
        RunError_OverMaxValue
        RunError_LessMinValue
        RunError_AboveHomePulse
        RunError_OverPostiveLimit
        Err_MotorAlarmSignalOn
        Err_MotorHardLimit_MinusDirection
        Err_MotorHardLimit_PlusDirection
        Err_MotorPositionCommandOverflow
        Err_MotorSoftLimit
    End Enum

    ''' <summary>Homing state; Complete is 0 (homing finished).</summary>
    Public Enum e_MotorHomeStatus
        Complete = 0
        Ready = 1
        NoReady = 2
        ReadyError = 3
    End Enum

    Public Class MotionSpeedParameter
        Public Property Max_Vel As Double
        Public Property Max_Constrained_Vel As Double
        Public Property Tacc As Double
        Public Property Tdec As Double
    End Class

    Public Class ScalePosition
        Public Property MinPosition As Double
        Public Property MaxPosition As Double
        Public Property HomePosition As Double = 0
    End Class

    Public Class MotionSpeeds
        Public Property Items As New List(Of MotionSpeedParameter)
    End Class

    Public Class MotorStatus
        Public Property IsALM As Boolean
    End Class

    ''' <summary>An axis' limits and speeds; the speeds live in a file of the machine's parameters.</summary>
    Public Class MotorParameters
        Private ReadOnly mAxisName As String

        Public Sub New(AxisName As String)
            mAxisName = AxisName
            For i As Integer = 0 To 2
                RunSpeeds.Items.Add(New MotionSpeedParameter With {.Max_Vel = 400000 - i * 100000, .Max_Constrained_Vel = 400000 - i * 100000, .Tacc = 0.1, .Tdec = 0.1})
            Next
        End Sub

        Public Property RunScalePosition As New ScalePosition
        Public Property RunSpeeds As New MotionSpeeds

        ''' <summary>The folder of this axis' speed file under Path.</summary>
        Default Public ReadOnly Property Item(Path As String) As String
            Get
                Return IO.Path.Combine(Path, mAxisName)
            End Get
        End Property

        Private ReadOnly Property SpeedsFile As String
            Get
                Return Path.Combine(Item(Path.Combine(ShareVariable.UserPath.Machine.ParametersPath, "Motion")), "Speeds.xml")
            End Get
        End Property

        ''' <summary>Writes the speeds in use into this axis' folder under Path.</summary>
        Public Sub CopyMotorSpeedsFile(Path As String)
            ST.FileXml.SaveDataToFile(IO.Path.Combine(Item(Path), "Speeds.xml"), RunSpeeds.Items, GetType(List(Of MotionSpeedParameter)), Nothing)
        End Sub

        ''' <summary>Puts the speed file kept under Path in place of the machine's; False when there is none.</summary>
        Public Function ReplaceMotorSpeedsFile(Path As String) As Boolean
            Dim Source As String = IO.Path.Combine(Item(Path), "Speeds.xml")
            If Not File.Exists(Source) Then Return False
            Directory.CreateDirectory(IO.Path.GetDirectoryName(SpeedsFile))
            File.Copy(Source, SpeedsFile, True)
            Return True
        End Function

        Public Sub LoadMotorSpeeds()
            Dim Items = TryCast(ST.FileXml.LoadDataFromFile(SpeedsFile, GetType(List(Of MotionSpeedParameter)), Nothing), List(Of MotionSpeedParameter))
            If Items IsNot Nothing AndAlso Items.Count > 0 Then RunSpeeds.Items = Items
        End Sub
    End Class

    Public Class Motor
        Public Sub New(AxisName As String, MinPosition As Double, MaxPosition As Double)
            Me.AxisName = AxisName
            Parameters = New MotorParameters(AxisName)
            Parameters.RunScalePosition.MinPosition = MinPosition
            Parameters.RunScalePosition.MaxPosition = MaxPosition
        End Sub

        Public ReadOnly Property AxisName As String
        Public ReadOnly Property Parameters As MotorParameters
        Public Property CommandPosition As Double
        Public Property FeedbackPosition As Double
        Public Property IsGoHomeReady As e_MotorHomeStatus = e_MotorHomeStatus.NoReady
        Public Property IsGoHomeBusy As Boolean
        Public Property HomeErrorCode As Integer
        Public Property IsServoOn As Boolean
        Public ReadOnly Property GetMotorStatus As New MotorStatus
        ''' <summary>Every position the axis was commanded to, in order.</summary>
        Public ReadOnly Property Moves As New List(Of Double)

        Public Function IsTableStop() As Boolean
            Return True
        End Function

        Public Sub GoHome()
            CommandPosition = Parameters.RunScalePosition.HomePosition
            FeedbackPosition = CommandPosition
            HomeErrorCode = 0
            IsGoHomeReady = e_MotorHomeStatus.Complete
        End Sub

        Public Sub SetGoHomeCancel()
            If IsGoHomeBusy Then IsGoHomeBusy = False : IsGoHomeReady = e_MotorHomeStatus.NoReady
        End Sub

        Public Sub StopNow()
            CommandPosition = FeedbackPosition
        End Sub

        Public Sub ServoOn()
            IsServoOn = True
        End Sub

        Public Sub ServoOff()
            IsServoOn = False
        End Sub

        Public Function GetItemSpeed(Index As Integer) As MotionSpeedParameter
            Return Parameters.RunSpeeds.Items(Index)
        End Function

        ''' <summary>Changes the speed of the move in progress; moves here end at once, so there is none.</summary>
        Public Sub RunVelChange(Vel As Double, Acc As Double)
        End Sub

        Public Function StartGoAbs(Position As Double, SpeedIndex As Integer) As e_MotorReturnStatus
            Return StartGoAbs(Position, GetItemSpeed(SpeedIndex))
        End Function

        Public Function StartGoAbs(Position As Double, Speed As MotionSpeedParameter) As e_MotorReturnStatus
            If GetMotorStatus.IsALM Then Return e_MotorReturnStatus.CannotMoving
            If IsGoHomeReady <> e_MotorHomeStatus.Complete Then Return e_MotorReturnStatus.RunError_NoHome
            If Position > Parameters.RunScalePosition.MaxPosition Then Return e_MotorReturnStatus.RunError_OverMaxValue
            If Position < Parameters.RunScalePosition.MinPosition Then Return e_MotorReturnStatus.RunError_LessMinValue
            CommandPosition = Position
            FeedbackPosition = Position
            SyncLock Moves
                Moves.Add(Position)
            End SyncLock
            Return e_MotorReturnStatus.RunIngOK
        End Function

        Public Function StartGoAbs_n_Wait(Position As Double, Optional SpeedIndex As Integer = 0) As e_MotorReturnStatus
            If GetMotorStatus.IsALM Then Return e_MotorReturnStatus.Err_MotorAlarmSignalOn
            Select Case StartGoAbs(Position, SpeedIndex)
                Case e_MotorReturnStatus.RunIngOK : Return e_MotorReturnStatus.MotionOK
                Case e_MotorReturnStatus.RunError_OverMaxValue, e_MotorReturnStatus.RunError_LessMinValue : Return e_MotorReturnStatus.Err_MotorSoftLimit
                Case Else : Return e_MotorReturnStatus.RunError_NoHome
            End Select
        End Function
    End Class

End Namespace
