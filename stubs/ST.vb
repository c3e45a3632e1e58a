' Stand-in for the maker's ST library: FileXml, the XML file load/save helper (XmlSerializer).
Imports System.IO
Imports System.Xml.Serialization

Namespace ST

    Public Class FileXml

        ''' <summary>Reads FileName as DataType. Returns Nothing when the file is missing or cannot be read.
        ''' Extra is not used (the callers pass Nothing).</summary>
        Public Shared Function LoadDataFromFile(ByVal FileName As String, ByVal DataType As Type, ByVal Extra As Object) As Object
            Try
                Using Reader As New StreamReader(FileName)
                    Return New XmlSerializer(DataType).Deserialize(Reader)
                End Using
            Catch
                Return Nothing
            End Try
        End Function

        ''' <summary>Writes Data as DataType to FileName, creating its folder. Extra is not used.</summary>
        Public Shared Sub SaveDataToFile(ByVal FileName As String, ByVal Data As Object, ByVal DataType As Type, ByVal Extra As Object)
            Dim Folder As String = Path.GetDirectoryName(FileName)
            If Folder <> "" Then Directory.CreateDirectory(Folder)
            Using Writer As New StreamWriter(FileName)
                Dim Serializer As New XmlSerializer(DataType)
                Serializer.Serialize(Writer, Data)
            End Using
        End Sub

    End Class

End Namespace
