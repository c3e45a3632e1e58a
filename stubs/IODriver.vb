' Stand-in for the maker's IODriver library: digital inputs (Sensor) and outputs (Cylinder)
' of the machine, simulated. A test or the start sets a sensor's state or a cylinder's fault.
Namespace IODriver

    ''' <summary>Sensor state. Active, Act, Detect and Close read "signal on"; Normal and Open
    ''' are two "off" readings (the healthy emergency stop input reads Open).</summary>
    Public Enum e_ActNorMode
        Normal = 0
        Active = 1
        Act = 1
        Detect = 1
        Close = 1
        Open = 2
    End Enum

    ''' <summary>Output command and status: a vacuum is Off, On, or on without suction (OnNoGo).</summary>
    Public Enum e_IOStatusMode
        Off = 0
        GoOFF = 0
        VacuumOFF = 0
        FORWARD_OFF = 0
        [On] = 1
        GoOn = 1
        VacuumON = 1
        Go = 1
        FORWARD_ON = 1
        OnNoGo = 2
        NoGo = 2
        POSITIVE_ON = 3
    End Enum

    Public Enum e_ReadyMode
        OK = 0
        Err = 1
        ErrTimeOut = 2
    End Enum

    Public Class IODriver
        ''' <summary>The vacuum states as the arm's debug tab reads them.</summary>
        Public Enum e_IOStatusMode
            VacuumOFF = 0
            VacuumON = 1
            NoGo = 2
        End Enum
    End Class

    Public Class Sensor
        Public Sub New(Name As String, State As e_ActNorMode)
            SensorName = Name
            Me.State = State
        End Sub

        Public ReadOnly Property SensorName As String
        Public Property State As e_ActNorMode
        ''' <summary>When set, the state follows this function (e.g. a touch at an axis position).</summary>
        Public Property StateWhen As Func(Of e_ActNorMode)

        Public Function CheckSensorActive() As e_ActNorMode
            If StateWhen IsNot Nothing Then Return StateWhen.Invoke()
            Return State
        End Function

        Public Function CheckSensorNormal() As e_ActNorMode
            Return CheckSensorActive()
        End Function
    End Class

    Public Class Cylinder
        Public Sub New(Name As String)
            CylinderName = Name
        End Sub

        Public ReadOnly Property CylinderName As String
        Public Property GoStatus As e_IOStatusMode
        Public Property Fault As e_ReadyMode = e_ReadyMode.OK

        Public Sub StartGo(Mode As e_IOStatusMode)
            GoStatus = Mode
        End Sub

        Public Function CheckCylinderReady() As e_ReadyMode
            Return Fault
        End Function
    End Class

End Namespace
