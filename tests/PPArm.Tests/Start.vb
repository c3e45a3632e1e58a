Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Builds the arm as the start does, on fresh stand-in hardware and an empty data folder.</summary>
Public Module Start

    Function NewArm(Optional Hardware As HardwareInitialize.Hardware = Nothing) As PPArm.PPArm
        ShareVariable.UserPath.Root = Path.Combine(Path.GetTempPath(), "PPArm.Tests", Guid.NewGuid().ToString("N"))
        MessageBox.Msgbox.Answer = Function(Text) 2
        Return PPArm.Program.CreateArm(If(Hardware, New HardwareInitialize.Hardware))
    End Function

    ''' <summary>Pumps the UI thread's messages until Condition holds; fails after Seconds.</summary>
    Sub WaitUntil(Condition As Func(Of Boolean), Optional Seconds As Double = 20)
        Dim Limit As Date = Now.AddSeconds(Seconds)
        Do Until Condition()
            If Now > Limit Then Throw New TimeoutException("condition not reached in " & Seconds & " s")
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Application.DoEvents()
    End Sub

End Module
