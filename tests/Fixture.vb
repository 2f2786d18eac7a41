Imports System.IO
Imports System.Net
Imports System.Reflection

''' <summary>
''' Starts the local replacement server once, on a free port with copies of its data files, and
''' points the .NET default proxy and the shell's xdg-open at this machine.
''' </summary>
<SetUpFixture>
Public Class Services
    Public Shared RecordFile As String
    Public Shared OpenLog As String

    <OneTimeSetUp>
    Public Sub StartServer()
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        Dim work As String = Path.Combine(Path.GetTempPath(), "ibpm-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        RecordFile = Path.Combine(work, "records.txt")
        File.Copy(Path.Combine(here, "records.txt"), RecordFile)
        Dim server As New TempoServer.Server(0, RecordFile, Path.Combine(here, "catalog.txt"))
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", server.Port)
        OpenLog = Path.Combine(work, "xdg-open.log")
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", OpenLog)
        Dim stubs As String = Path.GetFullPath(Path.Combine(here, "..", "..", "..", "..", "stubs", "bin"))
        Environment.SetEnvironmentVariable("PATH", stubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub
End Class

''' <summary>
''' Opens Form1 as the program does, over a track library and an ini file set up by the test.
''' Modal dialogs are handed to Answer (or closed) and their kinds recorded in Shown.
''' </summary>
Public MustInherit Class FormTest
    Protected Shown As List(Of String)
    Protected Answer As Action(Of Form)
    Private Handled As List(Of Form)
    Private Forms As List(Of Form)
    Private WithEvents Watch As Timer

    Protected Shared ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "ibpmcounter.ini")

    <SetUp>
    Public Sub Prepare()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ja-JP")
        Shown = New List(Of String)
        Handled = New List(Of Form)
        Forms = New List(Of Form)
        Answer = Nothing
        File.Delete(IniFile)
        Watch = New Timer With {.Interval = 50, .Enabled = True}
    End Sub

    <TearDown>
    Public Sub CloseForms()
        Watch.Dispose()
        For Each f As Form In Forms
            f.Dispose()
        Next
    End Sub

    Private Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watch.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso Not Handled.Contains(f) Then
                Handled.Add(f)
                Shown.Add(f.GetType().Name)
                If Answer Is Nothing Then f.Close() Else Answer(f)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A track line of the iTunes stand-in's library file.
    ''' </summary>
    Protected Shared Function Track(ByVal artist As String, ByVal name As String, ByVal album As String, ByVal bpm As Integer) As String
        Return String.Join(vbTab, artist, name, album, bpm, "Rock", "3", "2008/04/01 10:00:00", "192", "MPEG audio file", "80", "44100")
    End Function

    ''' <summary>
    ''' Makes a new library the player's, starting at its first track.
    ''' </summary>
    Protected Shared Sub Library(ByVal ParamArray tracks() As String)
        Dim file As String = Path.Combine(Path.GetTempPath(), "tracks-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllLines(file, tracks)
        Environment.SetEnvironmentVariable("ITUNES_TRACKS", file)
    End Sub

    Protected Shared Sub Profile()
        IO.File.WriteAllText(IniFile, "[Person]" & vbLf & "MyName=Taro" & vbLf & "PostMain=100" & vbLf & "PostSub=1234" & vbLf & "Year=1985" & vbLf & "Month=4" & vbLf & "Day=1" & vbLf & "sex=male" & vbLf)
    End Sub

    Protected Function Open() As Form1
        Dim f As New Form1
        Forms.Add(f)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Raises a control's Click as a mouse click would.
    ''' </summary>
    Protected Shared Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The field of Form1 whose name fits the Like pattern; a Static local is "$STATIC$method$...$name".
    ''' </summary>
    Protected Shared Function Field(ByVal pattern As String) As FieldInfo
        Return GetType(Form1).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(f) f.Name Like pattern)
    End Function

    Protected Shared Sub CallMethod(ByVal form As Form1, ByVal name As String)
        GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing)
    End Sub

    Protected Shared Function CurrentBpm() As Integer
        Return New iTunesLib.iTunesApp().CurrentTrack.BPM
    End Function

    Protected Shared Function LastRecord() As String()
        Return File.ReadAllLines(Services.RecordFile).Last().Split(ControlChars.Tab)
    End Function
End Class
