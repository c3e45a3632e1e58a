' Stand-in for the oscilloscope library the arm can feed; the arm never creates one here.
Namespace ZngScopes

    Public Class CSerialData
        Public Property Name As String
        Public Property Value As Single

        Public Sub SetValue(Value As Single)
            Me.Value = Value
        End Sub
    End Class

    Public Class CScope
        Public Event TickRaised As EventHandler
        Public ReadOnly Property SeriesList As New List(Of CSerialData)
    End Class

End Namespace
