' Holds two sets of automatic flow settings and saves them as XML through ST.FileXml. Each
' LoadDataFromFile makes sure its file exists, writing the current in-memory values when it is
' absent. It then reads the file into a new instance and copies the values onto the current
' object. Progress is reported through the caller's message list. ADFlowParameter keeps its file
' under the process path and can take over a file from the older Flow folder under machine
' parameters, while ADFlowOffset still keeps its file in that Flow folder.
Imports System.IO
Imports ShareVariable
Imports FileIO

Public Class ADFlowParameter
    Public Function LoadDataFromFile(ByRef LoadMessage As List(Of String)) As Boolean
        Dim ADFlowFileName As String = Path.Combine(FilePath, FileName)
        LoadMessage.Add("AD Flow Path = " & ADFlowFileName)
        ' When the file is missing here, a file from the old Flow folder is moved in before any
        ' defaults are written. After the move the old folder is deleted only when nothing else is
        ' kept there.
        If File.Exists(ADFlowFileName) = False Then
            LoadMessage.Add("File Not Found , Save Data To File")
            Dim OldADFlowFileName As String = Path.Combine(OldFilePath, FileName)
            If File.Exists(OldADFlowFileName) Then
                File.Move(OldADFlowFileName, ADFlowFileName)
                ' This is the same folder ADFlowOffset reads Offset.Xml from, so that file keeps it.
                If Directory.GetFileSystemEntries(OldFilePath).Length = 0 Then Directory.Delete(OldFilePath, True)
            Else
                ' Writes the current values (scale defaults, zero or False for the plain fields)
                ' so that the load below has a file to read back.
                SaveDataToFile()
            End If
        End If

        ' Loaded values are copied onto this instance instead of replacing it, so references
        ' callers already hold see the new values; a Nothing result leaves every field as it was.
        Dim Loaded As ADFlowParameter = ST.FileXml.LoadDataFromFile(ADFlowFileName, GetType(ADFlowParameter), Nothing)
        If Loaded Is Nothing Then
            LoadMessage.Add("Load Data Fail")
            Return False
        Else
            IsUse = Loaded.IsUse

            PP1ReadValue = Loaded.PP1ReadValue
            PP2ReadValue = Loaded.PP2ReadValue

            ' Scales go through their property setters, so out-of-range numbers in the file are
            ' clamped here, e.g. 150 becomes 100 and -5 becomes 0.
            PickScale = Loaded.PickScale
            PlaceScale = Loaded.PlaceScale
            CleanScale = Loaded.CleanScale
            MessureScale = Loaded.MessureScale
            PlaceCupScale = Loaded.PlaceCupScale

            MaxCupLevel = Loaded.MaxCupLevel
            MinCupLevel = Loaded.MinCupLevel

            LoadMessage.Add("Load Data Success")
            Return True
        End If
    End Function
    Public Sub SaveDataToFile()
        Dim ADFlowFileName As String = Path.Combine(FilePath, FileName)
        ' A path that is not rooted is skipped without writing, so the load that follows a save
        ' may find no file.
        If Path.IsPathRooted(ADFlowFileName) Then
            ST.FileXml.SaveDataToFile(ADFlowFileName, Me, GetType(ADFlowParameter), Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Each scale setter pins the value into 0 to 100; PickScale starts at 80, while the other four
    ''' scales start at 50.
    ''' </summary>
    Private _PickScale As Integer = 80
    Public Property PickScale() As Integer
        Get
            Return _PickScale
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 100 Then value = 100
            _PickScale = value
        End Set
    End Property
    Private _PlaceScale As Integer = 50
    Public Property PlaceScale() As Integer
        Get
            Return _PlaceScale
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 100 Then value = 100
            _PlaceScale = value
        End Set
    End Property

    Private _CleanScale As Integer = 50
    Public Property CleanScale() As Integer
        Get
            Return _CleanScale
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 100 Then value = 100
            _CleanScale = value
        End Set
    End Property

    Private _MessureScale As Integer = 50
    Public Property MessureScale() As Integer
        Get
            Return _MessureScale
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 100 Then value = 100
            _MessureScale = value
        End Set
    End Property

    Private _PlaceCupScale As Integer = 50
    Public Property PlaceCupScale() As Integer
        Get
            Return _PlaceCupScale
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 100 Then value = 100
            _PlaceCupScale = value
        End Set
    End Property
    Public IsUse As Boolean
    Public PP1ReadValue As Integer
    Public PP2ReadValue As Integer

    Public MaxCupLevel As Integer
    Public MinCupLevel As Integer

    ''' <summary>
    ''' Read again on every load and save, so a change to UserPath.Process.ProcessPath takes effect
    ''' next time, while OldFilePath is fixed when the object is built.
    ''' </summary>
    Private ReadOnly Property FilePath() As String
        Get
            Return UserPath.Process.ProcessPath
        End Get
    End Property
    Private OldFilePath As String = Path.Combine(UserPath.Machine.ParametersPath, "Flow")
    Private FileName As String = "ADFlow.Xml"


End Class

Public Class ADFlowOffset
    Public Function LoadDataFromFile(ByRef LoadMessage As List(Of String)) As Boolean
        Dim ADFlowFileName As String = Path.Combine(FilePath, FileName)
        LoadMessage.Add("AD Flow Offset Path = " & ADFlowFileName)
        ' Unlike ADFlowParameter, there is no migration here; a missing file is simply created
        ' from the current offsets.
        If File.Exists(ADFlowFileName) = False Then
            LoadMessage.Add("File Not Found , Save Data To File")
            SaveDataToFile()
        End If

        Dim Loaded As ADFlowOffset = ST.FileXml.LoadDataFromFile(ADFlowFileName, GetType(ADFlowOffset), Nothing)
        If Loaded Is Nothing Then
            LoadMessage.Add("Load Data Fail")
            Return False
        Else
            PP1Offset = Loaded.PP1Offset
            PP2Offset = Loaded.PP2Offset


            LoadMessage.Add("Load Data Success")
            Return True
        End If
    End Function
    Public Sub SaveDataToFile()
        Dim ADFlowFileName As String = Path.Combine(FilePath, FileName)
        If Path.IsPathRooted(ADFlowFileName) Then
            ST.FileXml.SaveDataToFile(ADFlowFileName, Me, GetType(ADFlowOffset), Nothing)
        End If
    End Sub
    Public PP1Offset As Integer
    Public PP2Offset As Integer

    ''' <summary>
    ''' Evaluated once at construction from UserPath.Machine.ParametersPath.
    ''' </summary>
    Private FilePath As String = Path.Combine(UserPath.Machine.ParametersPath, "Flow")
    Private FileName As String = "Offset.Xml"

End Class
