Imports System.IO

''' <summary>
''' The rules the jobs rest on: the submission page bucket, the tap tempo arithmetic, SET's guard
''' and the lookup's matching.
''' </summary>
Public Class RuleTests
    Inherits FormTest

    <Test>
    Public Sub CheckTextAscBucketsByTheFirstCharacter()
        Dim f As New Form1
        Dim buckets As New List(Of String)
        For Each artist As String In {"beatles", "ａｂｂａ", "2PM", "あいみょん", "ガガ", "ヴィヴィ", "漢字"}
            Field("StriTunesArtistName").SetValue(f, artist)
            CallMethod(f, "CheckTextAsc")
            buckets.Add(Field("rc").GetValue(f))
        Next
        f.Dispose()
        Assert.That(buckets, [Is].EqualTo({"b", "a", "9", "a01", "b02", "b10", "c01"}))
    End Sub

    <Test>
    Public Sub TapTempoClampsTheFirstThreeReadingsAndAveragesFourRounded()
        Dim f As New Form1
        ' Slot 0 (not counted), then 30 -> 60, 240 -> 120, 300 -> 120 and an unclamped 181.8:
        ' (60 + 120 + 120 + 181.8) / 4 = 120.45, which rounds to 120.
        For Each interval As Integer In {1000, 2000, 250, 200, 330}
            Field("$STATIC$fTimeCount$*$OpenTapTime").SetValue(f, Win32.WinMM.timeGetTime() - interval)
            CallMethod(f, "fTimeCount")
        Next
        Assert.That(Field("TxtTimeCount").GetValue(f), [Is].EqualTo("120"))
        f.Dispose()
    End Sub

    <Test>
    Public Sub SetWritesNothingBeforeATempoIsShown()
        Library(Track("Daft Punk", "One More Time", "Discovery", 123))
        Profile()
        Dim f As Form1 = Open()
        Dim records As Integer = File.ReadAllLines(Services.RecordFile).Length
        For Each shown As String In {"BPM", "0"}
            f.TxtNowBPM.Text = shown
            f.BtnSetBpm.PerformClick()
        Next
        Assert.That(CurrentBpm(), [Is].EqualTo(123))
        Assert.That(File.ReadAllLines(Services.RecordFile).Length, [Is].EqualTo(records))
    End Sub

    <Test>
    Public Sub LookupMatchesTheWholeArtistAndTheTitleInAnyCase()
        Profile()
        Library(Track("the beatles", "HEY JUDE", "Hey Jude", 0))
        Open()
        Assert.That(CurrentBpm(), [Is].EqualTo(74))
        ' The server also lists "The Beatles" for "Beatles", but only the whole name matches.
        Library(Track("Beatles", "Let It Be", "Let It Be", 0))
        Open()
        Assert.That(CurrentBpm(), [Is].EqualTo(0))
    End Sub
End Class
