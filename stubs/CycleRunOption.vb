' Stand-in for the maker's CycleRunOption library: frmCycleRunOption, the run options (try-run modes, auto needle-up supply).

Namespace CycleRunOption

    Public Class frmCycleRunOption

        Public Enum e_TryRunMode
            DoorOpenRun
            PickOnlyOneNeedleBall
            EmptyDieWithStopRunAfter4strip
            FullDieWithStopRunAfter3strip
        End Enum

        ''' <summary>The try-run modes switched on; none by default.</summary>
        Public ReadOnly TryRunModes As New HashSet(Of e_TryRunMode)

        ''' <summary>Raise the needle height as the needle wears (PPTable.aaa_SetNewNeedleGoUpOffset).</summary>
        Public Property aaa_GetIsUseAutoNeedleUpSupply As Boolean = False

        Public Function aaa_TryRunMode(ByVal Mode As e_TryRunMode) As Boolean
            Return TryRunModes.Contains(Mode)
        End Function

    End Class

End Namespace
