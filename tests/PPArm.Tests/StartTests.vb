Imports System.IO

Public Class StartTests

    <Fact>
    Public Sub LoadDataFromFileSucceedsAndWritesTheFiles()
        ' NewArm points the user data root at a new temporary folder, so both files checked below
        ' can only have been written by this load.
        Dim Arm = NewArm()
        Dim Messages As New List(Of String)
        Assert.True(Arm.aaa_LoadDataFromFile(Messages))
        Dim Machine As String = ShareVariable.UserPath.Machine.ParametersPath
        Assert.True(File.Exists(Path.Combine(Machine, "PPArm", "PPArm", "PPArmPos.xml")))
        Assert.True(File.Exists(Path.Combine(ShareVariable.UserPath.Process.ProcessPath, "ADFlow.Xml")))
    End Sub

End Class
