' Stand-in for the maker's MapSystem library: WaferMapPoint, the record of one die on the wafer map.

Namespace MapSystem

    Public Class WaferMapPoint
        ''' <summary>Angle of the die on the wafer, in degrees.</summary>
        Public Angle_Deg As Double
    End Class

End Namespace
