' Stand-in for the maker's RunReport library: frmMachineReport, the production report's use and fail counters.

Namespace RunReport

    Public Class frmMachineReport
        Private mBondCount, mNeedleUseCount, mPP1UseCount, mPP2UseCount, mPickupFailCount As Integer

        Public ReadOnly Property BondCount As Integer
            Get
                Return mBondCount
            End Get
        End Property
        Public ReadOnly Property NeedleUseCount As Integer
            Get
                Return mNeedleUseCount
            End Get
        End Property
        Public ReadOnly Property PP1UseCount As Integer
            Get
                Return mPP1UseCount
            End Get
        End Property
        Public ReadOnly Property PP2UseCount As Integer
            Get
                Return mPP2UseCount
            End Get
        End Property
        Public ReadOnly Property PickupFailCount As Integer
            Get
                Return mPickupFailCount
            End Get
        End Property

        Public Sub aaa_AddBondCount()
            Threading.Interlocked.Increment(mBondCount)
        End Sub
        Public Sub aaa_AddNeedleUseCount()
            Threading.Interlocked.Increment(mNeedleUseCount)
        End Sub
        Public Sub aaa_AddPP1UseCount()
            Threading.Interlocked.Increment(mPP1UseCount)
        End Sub
        Public Sub aaa_AddPP2UseCount()
            Threading.Interlocked.Increment(mPP2UseCount)
        End Sub
        Public Sub aaa_AddPickupFailCount()
            Threading.Interlocked.Increment(mPickupFailCount)
        End Sub

        Public Sub aaa_ClearNeedleUseCount()
            mNeedleUseCount = 0
        End Sub
        Public Sub aaa_ClearPP1UseCount()
            mPP1UseCount = 0
        End Sub
        Public Sub aaa_ClearPP2UseCount()
            mPP2UseCount = 0
        End Sub
    End Class

End Namespace
