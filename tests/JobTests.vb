' Drives the program's jobs through its real forms, using the shared helpers of FormTest and the
' server and stubs started by Services. Each test builds a track library, usually writes the ini
' profile, opens Form1 and then checks the fields, the dialogs caught by the timer, the library
' file, the record file or the shell log. Dialogs that appear with Answer unset are closed and
' only their type names are kept in Shown.
Imports System.IO

''' <summary>
''' One test for each job of the program, driven through Form1 and Form2 as the program joins them.
''' </summary>
Public Class JobTests
    Inherits FormTest

    <Test>
    Public Sub StartShowsTheTrackAndLooksUpAMissingBpm()
        ' With the profile already written, startup must raise no dialog at all, which the empty
        ' Shown checks.
        Profile()
        Library(Track("The Beatles", "Let It Be", "Let It Be", 0), Track("Daft Punk", "One More Time", "Discovery", 123))
        Dim f As Form1 = Open()
        Assert.That(Shown, [Is].Empty)
        Assert.That({f.TxtStatusArtist.Text, f.TxtStatusTrack.Text, f.TxtStatusAlbum.Text}, [Is].EqualTo({"The Beatles", "Let It Be", "Let It Be"}))
        ' The first track has tempo 0, so opening the form must look it up and write 72 back to
        ' the current track.
        Assert.That(CurrentBpm(), [Is].EqualTo(72))
    End Sub

    <Test>
    Public Sub FirstStartAsksForTheOptionsAndTheNextStartReadsThem()
        Library(Track("Daft Punk", "One More Time", "Discovery", 123))
        ' Any dialog other than Form2 is closed, so the first start can get past its message box
        ' before the options form appears.
        Answer = Sub(dialog)
                     Dim options As Form2 = TryCast(dialog, Form2)
                     If options Is Nothing Then dialog.Close() : Exit Sub
                     options.TxtMyName.Text = "Hanako"
                     options.TxtYear.Text = "1990"
                     options.BtnOK.PerformClick()
                 End Sub
        Open()
        ' Prepare deleted the ini file, so this start must show a message box and then the options
        ' form, in that order.
        Assert.That(Shown, [Is].EqualTo({"MessageBoxForm", "Form2"}))
        Dim saved As String = File.ReadAllText(IniFile)

        Open()
        ' The second start reads the saved ini file, so Shown must still hold only the first
        ' start's two entries.
        Assert.That(Shown.Count, [Is].EqualTo(2), "no dialog on the next start")
        Dim seen As String = Nothing
        ' DirectCast makes any dialog other than Form2 fail the test here.
        Answer = Sub(dialog)
                     Dim options As Form2 = DirectCast(dialog, Form2)
                     seen = options.TxtMyName.Text & "/" & options.TxtYear.Text
                     options.TxtMyName.Text = "Changed"
                     options.BtnCancel.PerformClick()
                 End Sub
        ' The second Form1 opened is the newest one in OpenForms, so Last picks it.
        Dim second As Form1 = Application.OpenForms.OfType(Of Form1)().Last()
        second.Button4.PerformClick()
        Assert.That(seen, [Is].EqualTo("Hanako/1990"))
        ' The name typed before Cancel must not reach the file, so the text must equal what the
        ' first start saved.
        Assert.That(File.ReadAllText(IniFile), [Is].EqualTo(saved), "Cancel writes nothing")
    End Sub

    <Test>
    Public Sub TappingShowsTheAverageTempo()
        Library(Track("Daft Punk", "One More Time", "Discovery", 123))
        Profile()
        Dim f As Form1 = Open()
        ' Taps 500 ms apart give 60000 / 500 = 120 BPM; the range allows for Sleep and the timer
        ' lengthening the intervals, which only lowers the reading.
        For tap As Integer = 1 To 11
            f.ClickChk.PerformClick()
            Threading.Thread.Sleep(500)
        Next
        Assert.That(CInt(f.TxtNowBPM.Text), [Is].InRange(114, 120))
    End Sub

    <Test>
    Public Sub SetWritesTheBpmAndPostsTheTrack()
        Library(Track("Daft Punk", "One More Time", "Discovery", 123))
        Profile()
        Dim f As Form1 = Open()
        f.TxtNowBPM.Text = "128"
        f.BtnSetBpm.PerformClick()
        ' SET must write the tempo into the library file that Library named in ITUNES_TRACKS.
        Assert.That(File.ReadAllText(Environment.GetEnvironmentVariable("ITUNES_TRACKS")), Does.Contain(vbTab & "128" & vbTab))
        Dim posted() As String = LastRecord()
        ' Fields 14 and 17 carry the name and birth year from Profile.
        Assert.That({posted(0), posted(1), posted(3), posted(14), posted(17)}, [Is].EqualTo({"Daft Punk", "One More Time", "128", "Taro", "1985"}))
        Assert.That(posted(21), [Is].EqualTo(GetType(Form1).Assembly.GetName().Version.ToString()))
    End Sub

    <Test>
    Public Sub BackAndNextShowTheOtherTracks()
        ' Tempo 0 lists the first track's covers and selects one before the next track empties the list.
        Library(Track("Norah Jones", "First", "Feels Like Home", 0), Track("B2", "Second", "Y", 0), Track("C3", "Third", "Z", 120))
        Profile()
        Dim f As Form1 = Open()
        f.Button2.PerformClick()
        Assert.That(f.TxtStatusTrack.Text, [Is].EqualTo("Second"))
        f.Button1.PerformClick()
        f.Button1.PerformClick()
        Assert.That(f.TxtStatusTrack.Text, [Is].EqualTo("Third"))
    End Sub

    <Test>
    Public Sub CoverSearchListsTheAlbumsAndSelectsTheTracksAlbum()
        Library(Track("Norah Jones", "Sunrise", "Feels Like Home", 0))
        Profile()
        Dim f As Form1 = Open()
        ' The list starts with a fixed entry and then gives the albums in full-width characters.
        Assert.That(f.CmbArtistAlbum1.Items.Cast(Of String)(), [Is].EqualTo({"タイトルなし", "Ｆｅｅｌｓ　Ｌｉｋｅ　Ｈｏｍｅ", "Ｃｏｍｅ　Ａｗａｙ　ｗｉｔｈ　Ｍｅ"}))
        ' Index 1 is the full-width form of the track's album.
        Assert.That(f.CmbArtistAlbum1.SelectedIndex, [Is].EqualTo(1))
        Assert.That(f.TxtReleaseDate.Text, [Is].EqualTo("2004-02-10"))
    End Sub

    <Test>
    Public Sub CoverSearchWithoutArtistOnlyWarns()
        Library(Track("", "Untitled", "", 0))
        Profile()
        Dim f As Form1 = Open()
        ' An empty artist gives exactly one message box, which the timer closes, and no search
        ' results.
        Assert.That(Shown, [Is].EqualTo({"MessageBoxForm"}))
        Assert.That(f.CmbArtistAlbum1.Items.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub ChoosingAnAlbumShowsItsCoverThumbnailsAndDate()
        Library(Track("Norah Jones", "Sunrise", "Feels Like Home", 0))
        Profile()
        Dim f As Form1 = Open()
        ' Clicking the second thumbnail must select list entry 2 and show that album's date.
        Click(f.PictImage2)
        Assert.That(f.CmbArtistAlbum1.SelectedIndex, [Is].EqualTo(2))
        Assert.That(f.TxtReleaseDate.Text, [Is].EqualTo("2002-02-26"))
        ' The cover is a JPEG from the feed; the thumbnails past the last result are nodata.gif.
        Assert.That(f.PictImage1.Image.RawFormat, [Is].EqualTo(Imaging.ImageFormat.Jpeg))
        Assert.That(f.PictImage2.Image.RawFormat, [Is].EqualTo(Imaging.ImageFormat.Gif))
    End Sub

    <Test>
    Public Sub LinksAndThePictureFolderOpenInTheShell()
        Library(Track("Norah Jones", "Sunrise", "Feels Like Home", 0))
        Profile()
        Dim f As Form1 = Open()
        ' The log is deleted here so that only the opens made by the five clicks below are
        ' counted.
        File.Delete(Services.OpenLog)
        For Each link As Control In {f.LinkGoogle, f.LinkYoutube, f.LinkLyrics, f.LinkAmazon, f.PictureBox1}
            Click(link)
        Next
        Dim opened As String = ""
        For wait As Integer = 1 To 50
            If File.Exists(Services.OpenLog) Then opened = File.ReadAllText(Services.OpenLog)
            ' Five logged lines ending in line feeds split into six parts, so the loop waits up to
            ' 50 × 100 ms for all five.
            If opened.Split(ControlChars.Lf).Length > 5 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The artist and "Ｆｅｅｌｓ　Ｌｉｋｅ　Ｈｏｍｅ" go into the query URL-encoded.
        Assert.That(opened, Does.Contain("images?hl=ja&q=Norah+Jones+%ef%bc%a6%ef%bd%85%ef%bd%85%ef%bd%8c%ef%bd%93%e3%80%80%ef%bc%ac%ef%bd%89%ef%bd%8b%ef%bd%85%e3%80%80%ef%bc%a8%ef%bd%8f%ef%bd%8d%ef%bd%85"))
        Assert.That(opened, Does.Contain("search_query=Norah+Jones"))
        Assert.That(opened, Does.Contain("&a=Norah+Jones&"))
        Assert.That(opened, Does.Contain("/dp/B0000TB0J4"))
        Assert.That(opened, Does.Contain("ArtistPicture"))
    End Sub
End Class
