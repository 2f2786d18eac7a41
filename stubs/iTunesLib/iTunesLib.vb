' Stand-in for the iTunes COM library (iTunesLib): iTunes is a host program that cannot run here.
' The player is a list of tracks read from a tab-separated file, named by the environment variable
' ITUNES_TRACKS or else tracks.txt beside this assembly; BPM changes are written back to that file.
Imports System.IO

Public Interface _IiTunesEvents
End Interface

Public Interface IITTrack
    ReadOnly Property Artist As String
    ReadOnly Property Name As String
    ReadOnly Property Album As String
    Property BPM As Integer
    ReadOnly Property Genre As String
    ReadOnly Property PlayedCount As Integer
    ReadOnly Property DateAdded As Date
    ReadOnly Property BitRate As Integer
    ReadOnly Property KindAsString As String
    ReadOnly Property Rating As Integer
    ReadOnly Property SampleRate As Integer
    ReadOnly Property sourceID As Integer
    ReadOnly Property TrackDatabaseID As Integer
    ReadOnly Property trackID As Integer
End Interface

''' <summary>
''' Every instance controls the same player: one track list and one current index.
''' </summary>
Public Class iTunesApp
    Public Event OnPlayerPlayEvent(ByVal iTrack As Object)

    Private Shared ReadOnly Players As New List(Of WeakReference)
    Private Shared Tracks As New List(Of Track)
    Private Shared Index As Integer
    Private Shared Header As String
    Private Shared DataFile As String

    Public Sub New()
        Dim file As String = Environment.GetEnvironmentVariable("ITUNES_TRACKS")
        If String.IsNullOrEmpty(file) Then file = Path.Combine(Path.GetDirectoryName(GetType(iTunesApp).Assembly.Location), "tracks.txt")
        SyncLock Players
            ' Another file is another library: its player starts at the first track, and the
            ' instances of the old one hear no more of it.
            If file <> DataFile Then Load(file)
            Players.Add(New WeakReference(Me))
        End SyncLock
    End Sub

    Public ReadOnly Property CurrentTrack As IITTrack
        Get
            If Tracks.Count = 0 Then Return Nothing
            Return Tracks(Index)
        End Get
    End Property

    Public Sub NextTrack()
        Play(1)
    End Sub

    Public Sub BackTrack()
        Play(-1)
    End Sub

    ''' <summary>
    ''' Moves the index, wrapping at both ends, and tells every live instance of the new track.
    ''' </summary>
    Private Shared Sub Play(ByVal steps As Integer)
        Dim listeners As New List(Of iTunesApp)
        SyncLock Players
            If Tracks.Count = 0 Then Exit Sub
            Index = (Index + steps + Tracks.Count) Mod Tracks.Count
            Players.RemoveAll(Function(p) Not p.IsAlive)
            For Each p As WeakReference In Players
                Dim app As iTunesApp = TryCast(p.Target, iTunesApp)
                If app IsNot Nothing Then listeners.Add(app)
            Next
        End SyncLock
        Dim playing As IITTrack = Tracks(Index)
        For Each app As iTunesApp In listeners
            app.Played(playing)
        Next
    End Sub

    Private Sub Played(ByVal playing As IITTrack)
        RaiseEvent OnPlayerPlayEvent(playing)
    End Sub

    Private Shared Sub Load(ByVal file As String)
        DataFile = file
        Index = 0
        Players.Clear()
        Tracks = New List(Of Track)
        Header = Nothing
        For Each line As String In IO.File.ReadAllLines(file)
            If line.StartsWith("#") Then
                Header = line
            ElseIf line.Trim() <> "" Then
                Tracks.Add(New Track(line.Split(ControlChars.Tab), Tracks.Count + 1))
            End If
        Next
    End Sub

    Friend Shared Sub Save()
        SyncLock Players
            Dim lines As New List(Of String)
            If Header IsNot Nothing Then lines.Add(Header)
            For Each t As Track In Tracks
                lines.Add(String.Join(ControlChars.Tab, t.Fields))
            Next
            File.WriteAllLines(DataFile, lines)
        End SyncLock
    End Sub
End Class

''' <summary>
''' One line of the track file: Artist, Name, Album, BPM, Genre, PlayedCount, DateAdded, BitRate,
''' KindAsString, Rating, SampleRate. The IDs come from the line's place in the library.
''' </summary>
Friend Class Track
    Implements IITTrack

    Friend ReadOnly Fields() As String
    Private ReadOnly Number As Integer

    Friend Sub New(ByVal values() As String, ByVal number As Integer)
        Fields = values
        Array.Resize(Fields, 11)
        Me.Number = number
    End Sub

    Private Function Field(ByVal i As Integer) As String
        Return If(Fields(i), "")
    End Function

    Private Function IntegerField(ByVal i As Integer) As Integer
        Dim n As Integer
        Integer.TryParse(Field(i), n)
        Return n
    End Function

    Public ReadOnly Property Artist As String Implements IITTrack.Artist
        Get
            Return Field(0)
        End Get
    End Property

    Public ReadOnly Property Name As String Implements IITTrack.Name
        Get
            Return Field(1)
        End Get
    End Property

    Public ReadOnly Property Album As String Implements IITTrack.Album
        Get
            Return Field(2)
        End Get
    End Property

    Public Property BPM As Integer Implements IITTrack.BPM
        Get
            Return IntegerField(3)
        End Get
        Set(ByVal value As Integer)
            Fields(3) = value.ToString()
            iTunesApp.Save()
        End Set
    End Property

    Public ReadOnly Property Genre As String Implements IITTrack.Genre
        Get
            Return Field(4)
        End Get
    End Property

    Public ReadOnly Property PlayedCount As Integer Implements IITTrack.PlayedCount
        Get
            Return IntegerField(5)
        End Get
    End Property

    Public ReadOnly Property DateAdded As Date Implements IITTrack.DateAdded
        Get
            Dim d As Date
            Date.TryParse(Field(6), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d)
            Return d
        End Get
    End Property

    Public ReadOnly Property BitRate As Integer Implements IITTrack.BitRate
        Get
            Return IntegerField(7)
        End Get
    End Property

    Public ReadOnly Property KindAsString As String Implements IITTrack.KindAsString
        Get
            Return Field(8)
        End Get
    End Property

    Public ReadOnly Property Rating As Integer Implements IITTrack.Rating
        Get
            Return IntegerField(9)
        End Get
    End Property

    Public ReadOnly Property SampleRate As Integer Implements IITTrack.SampleRate
        Get
            Return IntegerField(10)
        End Get
    End Property

    Public ReadOnly Property sourceID As Integer Implements IITTrack.sourceID
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property TrackDatabaseID As Integer Implements IITTrack.TrackDatabaseID
        Get
            Return Number
        End Get
    End Property

    Public ReadOnly Property trackID As Integer Implements IITTrack.trackID
        Get
            Return Number
        End Get
    End Property
End Class
