' Stand-in for the maker's Communication library: the RS232 port and the AD flow board on it,
' simulated. The board's analog inputs, thresholds and EEPROM are kept on the port object, where
' a test can set an input value (or a function of the machine's state) and read what was written.
Namespace Communication

    Public Class ComRS232
        Public Property IsOpen As Boolean = True
        Public Property IsError As Boolean
        ''' <summary>The board's analog inputs AD0 and AD1.</summary>
        Public ReadOnly ADValue(1) As Integer
        ''' <summary>When set, an analog input follows this function.</summary>
        Public ReadOnly ADValueWhen(1) As Func(Of Integer)
        ''' <summary>Thresholds in the board, by group and register, and their EEPROM copy.</summary>
        Public ReadOnly Threshold(1, 1) As Integer
        Public ReadOnly EEPROM(1, 1) As Integer
        ''' <summary>The register each group's compare output uses.</summary>
        Public ReadOnly Signal(1) As Integer
        Public ReadOnly Latched(1) As Boolean

        Public Function ReadAD(Channel As Integer) As Integer
            If ADValueWhen(Channel) IsNot Nothing Then Return ADValueWhen(Channel).Invoke()
            Return ADValue(Channel)
        End Function
    End Class

    Namespace AD_DA

        Public Class AD_DAGo
            Public Enum e_ADNumber
                AD0 = 0
                AD1 = 1
            End Enum

            Public Enum e_GroupNumber
                Group0 = 0
                Group1 = 1
            End Enum

            Public Enum e_RegisterNumber
                Register0 = 0
                Register1 = 1
            End Enum

            Public Property Rs232 As ComRS232
            Public Property Latch0 As IODriver.Cylinder
            Public Property Latch1 As IODriver.Cylinder
            Public Property Cmp_HL_0 As IODriver.Cylinder
            Public Property Cmp_HL_1 As IODriver.Cylinder
            Public Property Input0 As IODriver.Sensor
            Public Property Input1 As IODriver.Sensor
            Public Property Register0 As Integer
            Public Property Register1 As Integer
            Public Property ReceiveData As String = ""

            Public ReadOnly Property IsOpen As Boolean
                Get
                    Return Rs232 IsNot Nothing AndAlso Rs232.IsOpen
                End Get
            End Property

            Public ReadOnly Property IsBusy As Boolean
                Get
                    Return False
                End Get
            End Property

            Public ReadOnly Property IsError As Boolean
                Get
                    Return Not IsOpen OrElse Rs232.IsError
                End Get
            End Property

            Public Function GetADValue_n_WaitStop(AD As e_ADNumber, ByRef Value As Integer) As Boolean
                If IsError Then Return False
                Value = Rs232.ReadAD(AD)
                Return True
            End Function

            Public Sub WriteThreshold_n_WaitStop(Group As e_GroupNumber, Register As e_RegisterNumber, Value As Integer)
                If Not IsError Then Rs232.Threshold(Group, Register) = Value
            End Sub

            Public Sub SetSignal(Group As e_GroupNumber, Register As e_RegisterNumber)
                If Not IsError Then Rs232.Signal(Group) = Register
            End Sub

            ''' <summary>Act when the group's input is below the register's threshold (less flow: a die on the cup).</summary>
            Public Function ReadSignal(Group As e_GroupNumber, Register As e_RegisterNumber) As IODriver.e_ActNorMode
                If Not IsError AndAlso Rs232.ReadAD(Group) < Rs232.Threshold(Group, Register) Then Return IODriver.e_ActNorMode.Act
                Return IODriver.e_ActNorMode.Normal
            End Function

            Public Sub LatchStart(Group As e_GroupNumber)
                Rs232.Latched(Group) = True
                If Group = e_GroupNumber.Group0 Then Latch0?.StartGo(IODriver.e_IOStatusMode.On) Else Latch1?.StartGo(IODriver.e_IOStatusMode.On)
            End Sub

            Public Sub LatchClose(Group As e_GroupNumber)
                Rs232.Latched(Group) = False
                If Group = e_GroupNumber.Group0 Then Latch0?.StartGo(IODriver.e_IOStatusMode.Off) Else Latch1?.StartGo(IODriver.e_IOStatusMode.Off)
            End Sub

            Public Sub SaveToEEPROM_n_WaitStop()
                If IsError Then Return
                Array.Copy(Rs232.Threshold, Rs232.EEPROM, Rs232.Threshold.Length)
            End Sub

            ''' <summary>Reads the board's state back as text lines.</summary>
            Public Sub GetLightPR_n_WaitStop()
                Dim Lines As New List(Of String)
                For g As Integer = 0 To 1
                    Lines.Add(String.Format("AD{0} = {1}", g, Rs232.ReadAD(g)))
                    Lines.Add(String.Format("Group{0} Register0 = {1}, Register1 = {2}, Signal = Register{3}", g, Rs232.Threshold(g, 0), Rs232.Threshold(g, 1), Rs232.Signal(g)))
                Next
                ReceiveData = String.Join(vbCrLf, Lines)
            End Sub
        End Class

    End Namespace

End Namespace
