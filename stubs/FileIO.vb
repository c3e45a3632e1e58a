' Stand-in for the maker's FileIO library: records an exception in a file of the log folder.
Imports System.IO

Namespace FileIO

    Public Class SaveExceptionFile
        Public Sub New(ex As Exception)
            Dim Folder As String = Path.Combine(ShareVariable.UserPath.Root, "Exception")
            Directory.CreateDirectory(Folder)
            File.AppendAllText(Path.Combine(Folder, Now.ToString("yyyyMMdd") & ".txt"), Now.ToString("HH:mm:ss.fff ") & ex.ToString() & Environment.NewLine)
        End Sub
    End Class

End Namespace
