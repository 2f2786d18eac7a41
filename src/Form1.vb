Imports System.IO
Imports System.Xml
Imports Microsoft.VisualBasic
Imports iTunesLib
Imports mshtml

''' <summary>
''' ComClass makes the compiler expose the public members, such as EventHandler, to COM callers.
''' </summary>
<ComClass()> _
Public Class Form1
    ''' <summary>
    ''' timeGetTime supplies the millisecond timestamps that fTimeCount subtracts to get the
    ''' interval between two taps.
    ''' </summary>
    Private Function timeGetTime() As Long
        Return Win32.WinMM.timeGetTime()
    End Function
    Private Declare Function GetTickCount Lib "kernel32" () As Long

    ''' <summary>
    ''' Declared WithEvents so that app_OnPlayerPlayEvent receives the player's play
    ''' notifications; this one instance is created together with the form.
    ''' </summary>
    Private WithEvents app As New iTunesLib.iTunesApp

    ''' <summary>
    ''' Read once when the form is constructed; BtnChangeArtistTxt reassigns it from app on
    ''' every refresh.
    ''' </summary>
    Dim Track As IITTrack = app.CurrentTrack
    ''' <summary>
    ''' Both the tempo lookup and the submission use this hidden browser; each use creates a new
    ''' instance and quits it at the end.
    ''' </summary>
    Private WithEvents ie As SHDocVw.InternetExplorer


    Dim iEvent As _IiTunesEvents
    ''' <summary>
    ''' CheckId is 0 until the first tap and 1 after it, so later taps also copy the previous
    ''' result into the label.
    ''' </summary>
    Dim CheckId As Integer
    ''' <summary>
    ''' BpmId is the next slot of Bpm to fill: the first round fills slots 0 to 4, later rounds
    ''' fill 1 to 4, and the average is taken at slot 4.
    ''' </summary>
    Dim BpmId As Integer
    Dim Bpm(5) As Double
    Dim AvBpm As Double
    Dim lngStartTime As Long
    Dim StartTime As Long
    Private Structure sTime
        Public intCount As Integer
        Public intTime() As Integer
        Public intBackSec As Integer
        Public intSec As Integer
        Public timeStart As DateTime
    End Structure
    Private st As Single
    ''' <summary>
    ''' Holds the last rounded average as text; ClickChk_Click copies it into the label on the
    ''' following tap.
    ''' </summary>
    Dim TxtTimeCount As String
    Dim WaitFlag As Integer
    ''' <summary>
    ''' The StriTunes fields are a snapshot of the current track's metadata, taken by
    ''' BtnChangeArtistTxt or BtnSetBpm_Click and posted by RegEditForiTunes.
    ''' </summary>
    Dim StriTunesArtistName As String
    Dim StriTunesTrName As String
    Dim StriTunesAlbumName As String
    Dim StriTunesBpm As String
    Dim StriTunesGenre As String
    Dim StriTunesPlayedCount As String
    Dim StriTunesDateAdded As String
    Dim StriTunesBitRate As String
    Dim StriTunesKindAsString As String
    Dim StriTunesRating As String
    Dim StriTunesSampleRate As String
    Dim StriTunesSourceID As String
    Dim StriTunesTrackDatabaseID As String
    Dim StriTunesTrackID As String

    ''' <summary>
    ''' Profile values loaded by ReadIni and sent with every submission.
    ''' </summary>
    Dim StrMyName As String
    Dim StrPostMain As String
    Dim StrPostSub As String
    Dim StrYear As String
    Dim StrMonth As String
    Dim StrDay As String
    Dim StrMaleFemale As String

    Dim StrCurFolder As String
    Dim strVar As String
    Dim LocalBpmArray(32000, 30) As String
    Dim KK As Integer
    Dim KKend As Integer
    Dim KKend2 As Integer
    Dim MM As Integer
    ''' <summary>
    ''' Row K of the lookup table; column 0 comes from the first cell and columns 1 to 4 are
    ''' filled only for rows whose artist matches.
    ''' </summary>
    Dim WebBpmArray(32000, 30) As String
    Dim K As Integer
    Dim KEnd As Integer
    ''' <summary>
    ''' Upper limit on the row count read from the lookup page; Form1_Load sets it to 10000
    ''' before the first lookup.
    ''' </summary>
    Dim KMax As Integer
    Dim M As Integer
    Dim cnum As Integer
    Dim CloseId As Integer
    Dim URL As String
    ''' <summary>
    ''' Bucket suffix chosen by CheckTextAsc and placed into the name of the submission page.
    ''' </summary>
    Dim rc As String

    ''' <summary>
    ''' SaveArtsitPic and the StrArtistAlbum arrays are parallel: index n describes the n-th
    ''' Item of the last cover search, and slot 0 holds only what appears before the first Item.
    ''' </summary>
    Dim SaveArtsitPic(1000) As String
    ''' <summary>
    ''' Starts as the executable's folder; the handlers add a trailing backslash before building
    ''' the ArtistPicture path.
    ''' </summary>
    Dim MyPath As String = System.Windows.Forms.Application.StartupPath
    ''' <summary>
    ''' Set to 1 by CheckTextAsc and back to 0 by ChkArtWorks; while it is 1, the thumbnail
    ''' clicks and the selection handler do nothing.
    ''' </summary>
    Dim WebArtWorkFlag As Integer = 0
    ''' <summary>
    ''' Highest valid result slot; ChkArtWorks adds MaxItem + 1 entries to the combo box, one
    ''' for each slot from 0 to MaxItem.
    ''' </summary>
    Dim MaxItem As Integer = 0
    Dim StrArtistAlbumTitle(1000) As String
    Dim StrArtistAlbumLink(1000) As String
    Dim StrArtistAlbumPic(1000) As String
    Dim StrArtistAlbumReleaseDate(1000) As String

    Dim myLeft As Integer
    Dim myTop As Integer
    Dim myWidth As Integer
    Dim myHeight As Integer
    Dim myTxt As String



    Private iniFileName As String

    ''' <summary>
    ''' Win32 INI access; GetPrivateProfileInt returns nDefault when the key or the file is
    ''' missing.
    ''' </summary>
    Public Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Return Win32.Kernel32.GetPrivateProfileString(lpAppName, lpKeyName, lpDefault, lpReturnedString, nSize, lpFileName)
    End Function
    Public Shared Function WritePrivateProfileString(ByVal lpAppName As String, _
    ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Return Win32.Kernel32.WritePrivateProfileString(lpAppName, lpKeyName, lpString, lpFileName)
    End Function
    Public Shared Function GetPrivateProfileInt(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Return Win32.Kernel32.GetPrivateProfileInt(lpAppName, lpKeyName, nDefault, lpFileName)
    End Function
    ''' <summary>
    ''' Integer keys are stored into String fields by implicit conversion, so Year=1985 gives
    ''' "1985" and a missing key gives "0"; the two text keys default to an empty string.
    ''' </summary>
    Private Sub ReadIni()
        Dim IniValue As System.Text.StringBuilder
        IniValue = New System.Text.StringBuilder
        ' nSize is passed as this capacity, so GetPrivateProfileString cuts longer values to
        ' fit the 256-character buffer.
        IniValue.Capacity = 256
        myLeft = GetPrivateProfileInt("Person", "Text", 0, iniFileName)
        StrPostMain = GetPrivateProfileInt("Person", "PostMain", 0, iniFileName)
        StrPostSub = GetPrivateProfileInt("Person", "PostSub", 0, iniFileName)
        StrYear = GetPrivateProfileInt("Person", "Year", 0, iniFileName)
        StrMonth = GetPrivateProfileInt("Person", "Month", 0, iniFileName)
        StrDay = GetPrivateProfileInt("Person", "Day", 0, iniFileName)

        myHeight = GetPrivateProfileInt("System", "Ver", 0, iniFileName)

        ' The same buffer serves both reads; each call overwrites it before ToString copies
        ' the text out.
        GetPrivateProfileString("Person", "MyName", "", IniValue, IniValue.Capacity, iniFileName)
        StrMyName = IniValue.ToString
        GetPrivateProfileString("Person", "sex", "", IniValue, IniValue.Capacity, iniFileName)
        StrMaleFemale = IniValue.ToString

    End Sub
    ''' <summary>
    ''' Public entry that runs the same refresh as a play event.
    ''' </summary>
    Public Sub EventHandler(ByVal Track As Object)
        BtnChangeArtistTxt(StriTunesArtistName)

    End Sub

    ''' <summary>
    ''' The parameter is overwritten with the track's name before any use, so the value passed
    ''' in is never read.
    ''' </summary>
    Private Sub BtnChangeArtistTxt(ByVal StriTunesArtistName As String)

        Track = app.CurrentTrack
        ' Returns without touching the labels when iTunes reports no current track.
        If Track Is Nothing Then Exit Sub
        StriTunesArtistName = Track.Name

        ' When called from another thread, Invoke reruns this method on the UI thread and
        ' waits for it to finish; execution then continues to the ChkArtWorks call at the end,
        ' so on this path the cover search runs whatever the tempo.
        If TxtStatusTrack.InvokeRequired Then
            Dim d As New BtnChangeArtistCallback(AddressOf BtnChangeArtistTxt)
            Me.Invoke(d, New Object() {StriTunesArtistName})
        Else
            TxtStatusArtist.Text = Track.Artist
            TxtStatusTrack.Text = Track.Name
            TxtStatusAlbum.Text = Track.Album

            ' A separate iTunes object is used for the metadata snapshot and for writing the
            ' tempo.
            Dim SndObj As iTunesLib.iTunesApp
            SndObj = New iTunesLib.iTunesApp

            Dim SndTrack As Object
            SndTrack = SndObj.CurrentTrack
            If SndTrack Is Nothing Then Exit Sub

            StriTunesArtistName = SndObj.CurrentTrack.Artist
            StriTunesTrName = SndObj.CurrentTrack.Name
            StriTunesAlbumName = SndObj.CurrentTrack.Album
            StriTunesBpm = SndObj.CurrentTrack.BPM
            StriTunesGenre = SndObj.CurrentTrack.Genre
            StriTunesPlayedCount = SndObj.CurrentTrack.PlayedCount
            StriTunesDateAdded = SndObj.CurrentTrack.DateAdded
            StriTunesBitRate = SndObj.CurrentTrack.BitRate
            StriTunesKindAsString = SndObj.CurrentTrack.KindAsString
            StriTunesRating = SndObj.CurrentTrack.Rating
            StriTunesSampleRate = SndObj.CurrentTrack.SampleRate
            StriTunesSourceID = SndObj.CurrentTrack.sourceID
            StriTunesTrackDatabaseID = SndObj.CurrentTrack.TrackDatabaseID
            StriTunesTrackID = SndObj.CurrentTrack.trackID

            ' A tempo of 0 means the track has none, and only then is the database searched;
            ' any other value leaves the method here, which also skips the cover search on the
            ' UI-thread path.
            If StriTunesBpm = "0" Then

                Dim dURL As String

                Dim ChkArtistName As Object
                Dim Tables As Object


                dURL = "http://www.tempo-db.example/ipod/forwebsearch_copy.php"

                ' The artist name is URL-encoded because it goes into the query string.
                ie = CreateObject("InternetExplorer.application")
                ie.Visible = False
                ie.Navigate2(dURL + "?S_Test_ArtistName=" + System.Web.HttpUtility.UrlEncode(StriTunesArtistName))

                ' DoEvents keeps the window responding while the page loads, so other UI
                ' events can run during this wait.
                Do While ie.Busy
                    Application.DoEvents()
                Loop

                Tables = ie.Document.getElementsByTagName("table")
                ' The row count comes from the first cell of the second table, while the rows
                ' are read from the first table; when the page has no table, KEnd keeps its
                ' previous value.
                If Tables.length > 0 Then KEnd = Tables(1).rows(0).cells(0).innerText


                If KEnd > KMax Then
                    KEnd = KMax
                End If

                ' Starts at row 1, so the first row of the table is never read as data.
                For K = 1 To KEnd

                    WebBpmArray(K, 0) = Tables(0).rows(K).cells(0).innerText
                    ChkArtistName = Tables(0).rows(K).cells(1).innerText

                    ' Comparing the ToUpper forms makes the artist match case-insensitive.
                    If StriTunesArtistName.ToUpper = ChkArtistName.ToUpper Then

                        ' Cells 1 to 4 of a matching row are each compared with the track
                        ' title; any hit writes cell 4 as the tempo, so a later matching row
                        ' overwrites an earlier one.
                        For M = 1 To 4

                            WebBpmArray(K, M) = Tables(0).rows(K).cells(M).innerText
                            Dim ChkTrName As String = WebBpmArray(K, M)
                            ' The Nothing check keeps ToUpper from being called on a cell with
                            ' no text.
                            If ChkTrName Is Nothing Then
                            ElseIf StriTunesTrName.ToUpper = ChkTrName.ToUpper Then

                                Dim FoundBpm As Integer
                                ' Implicit conversion from the cell text; text that is not
                                ' numeric raises a conversion error.
                                FoundBpm = Tables(0).rows(K).cells(4).innerText
                                SndObj.CurrentTrack.BPM = FoundBpm
                            End If

                        Next M

                    End If

                Next K

                ie.Quit()
            Else
                Exit Sub
            End If
        End If
        ' Reached after a lookup on the UI thread, or after Invoke returns on the marshalled
        ' path; the artist label is passed as the search key.
        ChkArtWorks(TxtStatusArtist.Text)

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        AvBpm = 0
        CheckId = 0
        BpmId = 0
        Dim iniFileString As String

        'ini File Name
        iniFileName = "ibpmcounter.ini"

        ' The INI file is expected in the executable's folder, for example
        ' ...\ibpmcounter.ini.
        iniFileString = System.Windows.Forms.Application.StartupPath
        If iniFileString.EndsWith("\") = False Then
            iniFileString += "\"
        End If
        iniFileName = iniFileString & iniFileName

        ReadIni()

        ' An empty MyName is taken as a first run: a thank-you message and the modal Form2 are
        ' shown; ReadIni is not run again here, so new values are picked up when
        ' RegEditForiTunes rereads the file.
        If StrMyName = "" Then
            Dim f As New Form2
            MsgBox("iBPM Counterをご利用いただき、ありがとうございます。")
            f.ShowDialog()
        End If

        WaitFlag = 1
        rc = ""
        ' Must be set before the first refresh below, because the lookup caps its row count at
        ' KMax, which would otherwise still be 0.
        KMax = 10000
        BtnChangeArtistTxt(StriTunesArtistName)

    End Sub

    ''' <summary>
    ''' Uses a new COM object for each click; the play event that follows refreshes the labels.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim iTunes As New iTunesLib.iTunesApp
        iTunes.BackTrack()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim iTunes As New iTunesLib.iTunesApp
        iTunes.NextTrack()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim SiteUrl As String
        SiteUrl = "http://www.tempo-db.example/"
        Win32.Shell32.ShellExecute(SiteUrl)
    End Sub

    ''' <summary>
    ''' Each click is one tap. The label is updated before fTimeCount runs, so it shows the
    ''' result of earlier taps, never of this one; the first click only starts the timing.
    ''' </summary>
    Private Sub ClickChk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClickChk.Click

        If CheckId = 1 Then
            TxtNowBPM.Text = TxtTimeCount
            lngStartTime = timeGetTime()
            fTimeCount()
            CheckId = 1
        Else
            lngStartTime = timeGetTime()
            fTimeCount()
            CheckId = 1
        End If

    End Sub

    '//経過時間をカウントして表示(四捨五入する事）
    Private Sub fTimeCount()
        ' Static OpenTapTime keeps the opening tap's timestamp between calls, and 0 means no
        ' interval is open, so taps pair up: one tap opens an interval and the next tap closes it.
        Static OpenTapTime As Long

        '//測定開始の設定
        If OpenTapTime = 0 Then
            OpenTapTime = timeGetTime()

            '//測定処理
        Else

            ' Slot 4 is stored without the 60 to 150 clamp, then slots 1 to 4 are averaged;
            ' slot 0, filled only in the first round, never counts. Example: 120, 120, 125 and
            ' 133.3 average to 124.58, which rounds to 125.
            If BpmId = 4 Then
                Bpm(4) = 60 / ((timeGetTime - OpenTapTime) / 1000)
                AvBpm = (Bpm(1) + Bpm(2) + Bpm(3) + Bpm(4)) / 4
                BpmId = 0
            Else
                ' The tempo is 60 divided by the seconds between the two taps; 500 ms gives 60
                ' / 0.5 = 120.
                Bpm(BpmId) = 60 / ((timeGetTime - OpenTapTime) / 1000)
                ' Readings below 60 become 60 and readings above 150 become 120; 300 ms gives
                ' 200, which is stored as 120.
                If (Bpm(BpmId) < 60) Then
                    Bpm(BpmId) = 60
                ElseIf Bpm(BpmId) > 150 Then
                    Bpm(BpmId) = 120
                End If
            End If

            '四捨五入
            If AvBpm = 0 Then
                AvBpm = 0
            ElseIf AvBpm > 0 Then
                ' Rounds half away from zero: 124.5 becomes Int(125.0) = 125 and 124.4 becomes
                ' 124; the negative branch mirrors this, and 0 is left unchanged.
                AvBpm = Int(AvBpm + 0.5)
            Else
                AvBpm = -Int(-1 * AvBpm + 0.5)
            End If

            '計算で得られたデーターをセット
            TxtTimeCount = AvBpm

            ' Because slot 4 resets BpmId to 0, this increment makes the next slot 1, so later
            ' rounds cycle through 1 to 4.
            BpmId = BpmId + 1
            ' Closing the interval here means the next tap opens a new one instead of
            ' measuring from this tap.
            OpenTapTime = 0
        End If


    End Sub

    ''' <summary>
    ''' Writes the measured tempo to the current track and then submits the track to the shared
    ''' database.
    ''' </summary>
    Private Sub BtnSetBpm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetBpm.Click

        Dim SndObj As iTunesLib.iTunesApp
        SndObj = New iTunesLib.iTunesApp

        Dim Track As Object
        Track = SndObj.CurrentTrack

        If Track Is Nothing Then Exit Sub
        ' "BPM" is the label's designer text before any result and "0" is shown before the
        ' first average; in either case nothing is written.
        If TxtNowBPM.Text = "BPM" Then
            Exit Sub
        ElseIf TxtNowBPM.Text = "0" Then
            Exit Sub
        End If
        SndObj.CurrentTrack.BPM = CInt(TxtNowBPM.Text)


        ' The snapshot is taken after the write, so StriTunesBpm carries the new tempo into
        ' the submission.
        StriTunesArtistName = SndObj.CurrentTrack.Artist
        StriTunesTrName = SndObj.CurrentTrack.Name
        StriTunesAlbumName = SndObj.CurrentTrack.Album
        StriTunesBpm = SndObj.CurrentTrack.BPM
        StriTunesGenre = SndObj.CurrentTrack.Genre
        StriTunesPlayedCount = SndObj.CurrentTrack.PlayedCount
        StriTunesDateAdded = SndObj.CurrentTrack.DateAdded
        StriTunesBitRate = SndObj.CurrentTrack.BitRate
        StriTunesKindAsString = SndObj.CurrentTrack.KindAsString
        StriTunesRating = SndObj.CurrentTrack.Rating
        StriTunesSampleRate = SndObj.CurrentTrack.SampleRate
        StriTunesSourceID = SndObj.CurrentTrack.sourceID
        StriTunesTrackDatabaseID = SndObj.CurrentTrack.TrackDatabaseID
        StriTunesTrackID = SndObj.CurrentTrack.trackID

        ' Must run before RegEditForiTunes, because it sets rc, which names the page; it also
        ' sets WebArtWorkFlag to 1.
        CheckTextAsc()

        RegEditForiTunes()


    End Sub

    Private Sub RegEditForiTunes()

        'ini File Read
        ReadIni()

        ' Profile values are read again first, so changes saved from the options dialog are
        ' posted. The page name ends with the bucket, for example _b for an artist starting
        ' with B.
        URL = "http://www.tempo-db.example/ipod/2008/webdb_add_" + rc + ".php"
        ie = CreateObject("InternetExplorer.application")
        ie.Visible = False

        ie.Navigate2(URL)

        ' Same busy wait as the lookup; the form fields can only be filled once the page has
        ' loaded.
        Do While ie.Busy
            Application.DoEvents()
        Loop

        Dim v As String = My.Application.Info.Version.ToString

        ' Each value is written into the first element with that name, so the page must
        ' contain every named field.
        ie.Document.all.item("Web_ArtistName", 0).value = StriTunesArtistName
        ie.Document.all.item("Web_TrName", 0).value = StriTunesTrName
        ie.Document.all.item("Web_AlbumName", 0).value = StriTunesAlbumName
        ie.Document.all.item("Web_Bpm", 0).value = StriTunesBpm

        ie.Document.all.item("Web_Genre", 0).value = StriTunesGenre
        ie.Document.all.item("Web_PlayedCount", 0).value = StriTunesPlayedCount
        ie.Document.all.item("Web_DateAdded", 0).value = StriTunesDateAdded
        ie.Document.all.item("Web_BitRate", 0).value = StriTunesBitRate
        ie.Document.all.item("Web_KindAsString", 0).value = StriTunesKindAsString
        ie.Document.all.item("Web_Rating", 0).value = StriTunesRating
        ie.Document.all.item("Web_SampleRate", 0).value = StriTunesSampleRate
        ie.Document.all.item("Web_SourceID", 0).value = StriTunesSourceID
        ie.Document.all.item("Web_DatabaseID", 0).value = StriTunesTrackDatabaseID
        ie.Document.all.item("Web_TrackID", 0).value = StriTunesTrackID


        ie.Document.all.item("Web_MyName", 0).value = StrMyName


        ie.Document.all.item("Web_PostMain", 0).value = StrPostMain
        ie.Document.all.item("Web_PostSub", 0).value = StrPostSub
        ie.Document.all.item("Web_Year", 0).value = StrYear
        ie.Document.all.item("Web_Month", 0).value = StrMonth
        ie.Document.all.item("Web_Day", 0).value = StrDay

        ie.Document.all.item("Web_Sex", 0).value = StrMaleFemale
        ' The application version is sent in the Web_Other3 field.
        ie.Document.all.item("Web_Other3", 0).value = v

        ' Submits the first form on the page, which carries all the values set above.
        ie.Document.forms(0).submit()

        ie.Quit()


    End Sub

    ''' <summary>
    ''' Raised by the player when playback starts, including after the back and next buttons.
    ''' </summary>
    Private Sub app_OnPlayerPlayEvent(ByVal iTrack As Object) Handles app.OnPlayerPlayEvent
        BtnChangeArtistTxt(StriTunesArtistName)

    End Sub

    ''' <summary>
    ''' Maps the artist name's first character to a page bucket for the submission.
    ''' </summary>
    Private Sub CheckTextAsc()

        WebArtWorkFlag = 1

        Dim rcArtist As Object

        ' Asc reads only the first character, as its code in the system ANSI code page; an empty
        ' artist name keeps 0 and falls into c01. Upper-casing first makes "beatles" give
        ' Asc("B") = 66, which selects "b".
        rcArtist = 0
        If StriTunesArtistName <> "" Then rcArtist = Asc(StriTunesArtistName.ToUpper)

        If rcArtist >= 97 And rcArtist <= 122 Then
            rc = "半角小文字英数"
        ElseIf rcArtist = Asc("A") Or rcArtist = Asc("Ａ") Then
            rc = "a"
        ElseIf rcArtist = Asc("B") Or rcArtist = Asc("Ｂ") Then
            rc = "b"
        ElseIf rcArtist = Asc("C") Or rcArtist = Asc("Ｃ") Then
            rc = "c"
        ElseIf rcArtist = Asc("D") Or rcArtist = Asc("Ｄ") Then
            rc = "d"
        ElseIf rcArtist = Asc("E") Or rcArtist = Asc("Ｅ") Then
            rc = "e"
        ElseIf rcArtist = Asc("F") Or rcArtist = Asc("Ｆ") Then
            rc = "f"
        ElseIf rcArtist = Asc("G") Or rcArtist = Asc("Ｇ") Then
            rc = "g"
        ElseIf rcArtist = Asc("H") Or rcArtist = Asc("Ｈ") Then
            rc = "h"
        ElseIf rcArtist = Asc("I") Or rcArtist = Asc("Ｉ") Then
            rc = "i"
        ElseIf rcArtist = Asc("J") Or rcArtist = Asc("Ｊ") Then
            rc = "j"
        ElseIf rcArtist = Asc("K") Or rcArtist = Asc("Ｋ") Then
            rc = "k"
        ElseIf rcArtist = Asc("L") Or rcArtist = Asc("Ｌ") Then
            rc = "l"
        ElseIf rcArtist = Asc("M") Or rcArtist = Asc("Ｍ") Then
            rc = "m"
        ElseIf rcArtist = Asc("N") Or rcArtist = Asc("Ｎ") Then
            rc = "n"
        ElseIf rcArtist = Asc("O") Or rcArtist = Asc("Ｏ") Then
            rc = "o"
        ElseIf rcArtist = Asc("P") Or rcArtist = Asc("Ｐ") Then
            rc = "p"
        ElseIf rcArtist = Asc("Q") Or rcArtist = Asc("Ｑ") Then
            rc = "q"
        ElseIf rcArtist = Asc("R") Or rcArtist = Asc("Ｒ") Then
            rc = "r"
        ElseIf rcArtist = Asc("S") Or rcArtist = Asc("Ｓ") Then
            rc = "s"
        ElseIf rcArtist = Asc("T") Or rcArtist = Asc("Ｔ") Then
            rc = "t"
        ElseIf rcArtist = Asc("U") Or rcArtist = Asc("Ｕ") Then
            rc = "u"
        ElseIf rcArtist = Asc("V") Or rcArtist = Asc("Ｖ") Then
            rc = "v"
        ElseIf rcArtist = Asc("W") Or rcArtist = Asc("Ｗ") Then
            rc = "w"
        ElseIf rcArtist = Asc("X") Or rcArtist = Asc("Ｘ") Then
            rc = "x"
        ElseIf rcArtist = Asc("Y") Or rcArtist = Asc("Ｙ") Then
            rc = "y"
        ElseIf rcArtist = Asc("Z") Or rcArtist = Asc("Ｚ") Then
            rc = "z"
            '数字
        ElseIf rcArtist >= 48 And rcArtist <= 57 Then
            ' Names starting with a digit, such as "2PM", all go to "9".
            rc = "9"
        ElseIf rcArtist >= Asc("ぁ") And rcArtist <= Asc("ん") Then
            ' The kana ranges are compared by their code-page values: hiragana map to a01, and
            ' katakana map to b01 to b10 by syllable row.
            rc = "a01"
        ElseIf rcArtist >= Asc("ァ") And rcArtist <= Asc("オ") Then
            rc = "b01"
        ElseIf rcArtist >= Asc("カ") And rcArtist <= Asc("ゴ") Then
            rc = "b02"
        ElseIf rcArtist >= Asc("サ") And rcArtist <= Asc("ゾ") Then
            rc = "b03"
        ElseIf rcArtist >= Asc("タ") And rcArtist <= Asc("ド") Then
            rc = "b04"
        ElseIf rcArtist >= Asc("ナ") And rcArtist <= Asc("ノ") Then
            rc = "b05"
        ElseIf rcArtist >= Asc("ハ") And rcArtist <= Asc("ポ") Then
            rc = "b06"
        ElseIf rcArtist >= Asc("マ") And rcArtist <= Asc("モ") Then
            rc = "b07"
        ElseIf rcArtist >= Asc("ャ") And rcArtist <= Asc("ヨ") Then
            rc = "b08"
        ElseIf rcArtist >= Asc("ラ") And rcArtist <= Asc("ロ") Then
            rc = "b09"
        ElseIf rcArtist >= Asc("ヮ") And rcArtist <= Asc("ヶ") Then
            rc = "b10"
        Else
            ' Every other first character falls into c01.
            rc = "c01"
        End If

        Exit Sub

    End Sub

    ' オプション設定画面の表示
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim f As New Form2
        f.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the detail page of the selected search result through the shell.
    ''' </summary>
    Private Sub OpenAmazonLink()
        Dim Index As Integer
        Index = CmbArtistAlbum1.SelectedIndex
        If Index < 0 Then
            Exit Sub
        End If
        Dim ref As String = StrArtistAlbumLink(Index)

        If ref Is Nothing Then Exit Sub
        ' ShellExecute opens whatever the shell links to the string, so values without an
        ' http or https prefix are ignored.
        If Not (ref.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Or ref.StartsWith("https://", StringComparison.OrdinalIgnoreCase)) Then Exit Sub
        Win32.Shell32.ShellExecute(ref)

    End Sub

    Private Sub PictImage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictImage1.Click

        OpenAmazonLink()

    End Sub

    Private Sub LinkAmazon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkAmazon.Click

        OpenAmazonLink()

    End Sub

    ''' <summary>
    ''' The small boxes show the slots after the selected one; clicking box n selects slot
    ''' Index + n − 1, and the selection handler then shows it as the main cover. With MaxItem 3
    ''' and Index 1, this box selects 2.
    ''' </summary>
    Private Sub PictImage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictImage2.Click

        If WebArtWorkFlag = 0 Then

            Dim Index As Integer
            Index = CmbArtistAlbum1.SelectedIndex
            If Index = -1 Then
                Exit Sub
            End If
            If Not SaveArtsitPic(Index) = "" Then
                If MaxItem >= 1 + Index Then
                    CmbArtistAlbum1.SelectedIndex = CmbArtistAlbum1.SelectedIndex + 1
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as PictImage2_Click, with an offset of 2.
    ''' </summary>
    Private Sub PictImage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictImage3.Click

        If WebArtWorkFlag = 0 Then

            Dim Index As Integer
            Index = CmbArtistAlbum1.SelectedIndex
            If Index = -1 Then
                Exit Sub
            End If
            If Not SaveArtsitPic(Index) = "" Then
                If MaxItem >= 2 + Index Then
                    CmbArtistAlbum1.SelectedIndex = CmbArtistAlbum1.SelectedIndex + 2
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as PictImage2_Click, with an offset of 3.
    ''' </summary>
    Private Sub PictImage4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictImage4.Click

        If WebArtWorkFlag = 0 Then

            Dim Index As Integer
            Index = CmbArtistAlbum1.SelectedIndex
            If Index = -1 Then
                Exit Sub
            End If
            If Not SaveArtsitPic(Index) = "" Then
                If MaxItem >= 3 + Index Then
                    CmbArtistAlbum1.SelectedIndex = CmbArtistAlbum1.SelectedIndex + 3
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as PictImage2_Click, with an offset of 4; the bound check keeps the new index at or
    ''' below MaxItem.
    ''' </summary>
    Private Sub PictImage5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictImage5.Click

        If WebArtWorkFlag = 0 Then

            Dim Index As Integer
            Index = CmbArtistAlbum1.SelectedIndex
            If Index = -1 Then
                Exit Sub
            End If
            If Not SaveArtsitPic(Index) = "" Then
                If MaxItem >= 4 + Index Then
                    CmbArtistAlbum1.SelectedIndex = CmbArtistAlbum1.SelectedIndex + 4
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows the selected result as the main cover and the next four as thumbnails, and first
    ''' makes sure the placeholder images exist.
    ''' </summary>
    Private Sub CmbArtistAlbum1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbArtistAlbum1.SelectedIndexChanged
        Dim NoDataRef As String
        Dim NoImageRef As String
        Dim WC As System.Net.WebClient = New System.Net.WebClient

        If MyPath.EndsWith("\") = False Then
            MyPath += "\"
        End If

        'フォルダの作成
        If Dir(MyPath & "ArtistPicture", vbDirectory) = "" Then
            MkDir(MyPath & "ArtistPicture")
        End If
        ' The placeholder images are downloaded only once and then reused from the folder.
        If System.IO.File.Exists(MyPath & "ArtistPicture" & "\noimage.JPG") = False Then
            NoImageRef = "http://www.tempo-db.example/ipod/2008/operation/noimage.JPG"
            WC.DownloadFile(NoImageRef, MyPath & "ArtistPicture" & "\noimage.JPG")
        End If
        If System.IO.File.Exists(MyPath & "ArtistPicture" & "\nodata.gif") = False Then
            NoDataRef = "http://www.tempo-db.example/ipod/2008/operation/nodata.gif"
            WC.DownloadFile(NoDataRef, MyPath & "ArtistPicture" & "\nodata.gif")

        End If
        Dim i As Integer
        ' Skipped while WebArtWorkFlag is 1, so a half-built result list is not drawn.
        If WebArtWorkFlag = 0 Then
            'ドロップダウンリストで選択された項目の全内容を表示 
            i = CmbArtistAlbum1.SelectedIndex

            ' An unfilled release date shows as blank.
            If StrArtistAlbumReleaseDate(i) Is Nothing Then
                TxtReleaseDate.Text = ""
            Else
                TxtReleaseDate.Text = (StrArtistAlbumReleaseDate(i))
            End If

            If Not SaveArtsitPic(i) = "" Then
                ' The images shown so far are disposed once the new ones are in, which frees
                ' them and their files.
                Dim OldImages() As Image = {PictImage1.Image, PictImage2.Image, PictImage3.Image, PictImage4.Image, PictImage5.Image}

                ' MaxItem bounds the last real slot, and thumbnails past it show nodata.gif.
                ' With MaxItem 2 and i 1, the second branch runs: slots 1 and 2, then three
                ' placeholders.
                If MaxItem < (1 + i) Then
                    PictImage1.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i))
                    PictImage2.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                    PictImage3.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                    PictImage4.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                    PictImage5.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                ElseIf MaxItem < (2 + i) Then
                    PictImage1.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i))
                    PictImage2.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 1))
                    PictImage3.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                    PictImage4.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                    PictImage5.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                ElseIf MaxItem < (3 + i) Then
                    PictImage1.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i))
                    PictImage2.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 1))
                    PictImage3.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 2))
                    PictImage4.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                    PictImage5.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                ElseIf MaxItem < (4 + i) Then
                    PictImage1.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i))
                    PictImage2.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 1))
                    PictImage3.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 2))
                    PictImage4.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 3))
                    PictImage5.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & "nodata.gif")
                Else
                    PictImage1.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i))
                    PictImage2.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 1))
                    PictImage3.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 2))
                    PictImage4.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 3))
                    PictImage5.Image = Image.FromFile(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(i + 4))
                End If
                For Each OldImage As Image In OldImages
                    If OldImage IsNot Nothing Then OldImage.Dispose()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delegates used with Invoke to rerun the refresh methods on the UI thread.
    ''' </summary>
    Public Delegate Sub BtnChangeArtistCallback(ByVal StriTunesArtistName As String)

    Public Delegate Sub ChkArtWorksCallback(ByVal StriTunesArtistName As String)

    ''' <summary>
    ''' Replaces each character that is invalid in file names with an underscore, so "AC/DC_Back
    ''' in Black.jpg" becomes "AC_DC_Back in Black.jpg".
    ''' </summary>
    Private Function ToFileName(ByVal name As String) As String
        For Each ch As Char In Path.GetInvalidFileNameChars()
            name = name.Replace(ch, "_"c)
        Next
        Return name
    End Function

    ''' <summary>
    ''' Builds the cover list for the artist and album labels: it queries the feed, stores each
    ''' item's fields by slot, caches the images, fills the combo box and selects the best album
    ''' match.
    ''' </summary>
    Private Sub ChkArtWorks(ByVal StriTunesArtistName As String)

        If CmbArtistAlbum1.InvokeRequired Then

            Dim d As New ChkArtWorksCallback(AddressOf ChkArtWorks)

            Me.Invoke(d, New Object() {StriTunesArtistName})

        Else
            Dim xmlDoc As Xml.XmlDocument = New Xml.XmlDocument

            Dim c As Object
            Dim XmlHttp As Object
            XmlHttp = CreateObject("MSXML2.XMLHTTP.4.0")

            Dim numItems As Integer

            '繰り返し「Items.RemoveAt(0)」でリストを初期化する
            ' The flag is 1 while the list is emptied, so the selection handler skips the removals.
            WebArtWorkFlag = 1
            numItems = CmbArtistAlbum1.Items.Count
            If numItems = 0 Then
            Else
                ' Removing index 0 once for each original item empties the list.
                For c = 0 To numItems - 1
                    CmbArtistAlbum1.Items.RemoveAt(0)
                Next

            End If

            WaitFlag = 0

            ' Slots from the previous search are set to the local placeholder path, so slots
            ' the new result does not fill do not keep an old cover address.
            If MaxItem <> 0 Then
                For c = 0 To MaxItem
                    StrArtistAlbumPic(c) = MyPath & "ArtistPicture" & "\noimage.jpg"
                Next
            End If

            Dim SearchArtist As String = TxtStatusArtist.Text
            ' Artist and album are URL-encoded because they go into the query string.
            SearchArtist = System.Web.HttpUtility.UrlEncode(SearchArtist)
            Dim SearchAlbum As String = TxtStatusAlbum.Text
            SearchAlbum = System.Web.HttpUtility.UrlEncode(SearchAlbum)
            Dim SearchTitle As String = ""
            SearchTitle = System.Web.HttpUtility.UrlEncode(SearchTitle)

            Dim RefURL As String
            ' An empty artist label shows a message asking for an artist name and stops the
            ' search.
            If SearchArtist = "" Then
                RefURL = ""
                MsgBox("アーティスト名を必ず入力するようにしてください")
                Exit Sub
            ElseIf SearchArtist = "" And SearchAlbum = "" Then
                Exit Sub
            Else
                ' The keywords are artist, album and an empty title joined with +, and only
                ' the first result page is requested.
                RefURL = "http://webservices.amazon.co.jp/onca/xml?Service=AWSECommerceService&SubscriptionId=YOUR_SUBSCRIPTION_ID&AssociateTag=YOUR_ASSOCIATE_TAG&Operation=ItemSearch&ResponseGroup=Small,Images,ItemAttributes&Keywords=" + SearchArtist + "+" + SearchAlbum + "+" + SearchTitle + "&SearchIndex=Music&ItemPage=1&ContentType=text/xml"
            End If

            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(RefURL)

            Dim WC As System.Net.WebClient = New System.Net.WebClient

            Dim intCntTitle As Integer
            intCntTitle = 0
            WebArtWorkFlag = 0

            ' The same query is fetched again as a stream, so each element's text is stored in
            ' the slot of the Item currently being read.
            Dim reader As XmlReader = XmlReader.Create(RefURL)


            Dim intImageCaution As Integer

            While reader.Read = True
                If reader.NodeType <> XmlNodeType.EndElement Then

                    ' Titles are stored in full-width form, so the album comparison at the end
                    ' works at the same width.
                    If reader.Name = "Title" Then
                        StrArtistAlbumTitle(intCntTitle) = StrConv(reader.ReadString(), VbStrConv.Wide)
                        intImageCaution = 0
                    End If

                    If reader.Name = "DetailPageURL" Then
                        StrArtistAlbumLink(intCntTitle) = reader.ReadString()
                    End If
                    ' The flag makes the next URL element, the large image's address, the only
                    ' one stored; URL elements of other image sizes are skipped, and Title
                    ' clears the flag.
                    If reader.Name = "LargeImage" Then
                        intImageCaution = 1
                    End If
                    If reader.Name = "URL" Then
                        If intImageCaution = 1 Then
                            StrArtistAlbumPic(intCntTitle) = reader.ReadString()
                            intImageCaution = 0
                        End If
                    End If
                    If reader.Name = "ReleaseDate" Then
                        StrArtistAlbumReleaseDate(intCntTitle) = reader.ReadString()
                    End If

                    ' The count goes up when an Item starts, before its children are read, so
                    ' the first Item's fields land in slot 1 and slot 0 keeps only what came
                    ' before it.
                    If reader.Name = "Item" Then
                        intCntTitle = intCntTitle + 1
                    End If
                End If
            End While
            ' Ten Item elements give MaxItem 10, slots 0 to 10 and eleven combo entries.
            MaxItem = intCntTitle
            For c = 0 To intCntTitle
                ' VB treats Nothing as equal to "", so slots never filled also get the
                ' no-title label.
                If StrArtistAlbumTitle(c) = "" Then
                    StrArtistAlbumTitle(c) = "タイトルなし"
                End If

                '表示する場所に保存
                If MyPath.EndsWith("\") = False Then
                    MyPath += "\"
                End If

                'フォルダの作成
                If Dir(MyPath & "ArtistPicture", vbDirectory) = "" Then
                    MkDir(MyPath & "ArtistPicture")
                End If

                ' Untitled slots use the placeholder; the others are cached as
                ' artist_title.jpg, so a file that already exists is reused, and each cover is
                ' downloaded once per artist and title.
                If StrArtistAlbumTitle(c) = "タイトルなし" Then
                    SaveArtsitPic(c) = "noimage.JPG"
                Else
                    SaveArtsitPic(c) = ToFileName(TxtStatusArtist.Text & "_" & StrArtistAlbumTitle(c) & ".jpg")
                End If

                If (StrArtistAlbumPic(c) = "") Then
                    'No Artist Pic
                    SaveArtsitPic(c) = "noimage.JPG"
                Else
                    '指定したパスにファイルが存在するなら実行
                    If System.IO.File.Exists(MyPath & "ArtistPicture" & "\" & SaveArtsitPic(c)) = True Then
                    Else
                        If StrArtistAlbumPic(c) = "noimage.JPG" Then
                        Else

                            WC.DownloadFile(StrArtistAlbumPic(c), MyPath & "ArtistPicture" & "\" & SaveArtsitPic(c))
                        End If
                    End If
                End If
                ' Items are added in slot order, so the combo index equals the array index.
                CmbArtistAlbum1.Items.Add(StrArtistAlbumTitle(c))

            Next

            reader.Close()

            WebArtWorkFlag = 0

            ' Selecting index 0 runs the selection handler, which draws the first covers.
            If CmbArtistAlbum1.SelectedIndex = -1 Then
                CmbArtistAlbum1.SelectedIndex = 0
            End If

            ' Every slot whose title appears within the album name is selected in turn, so the
            ' last match wins.
            For c = 0 To MaxItem
                Dim Title, Album, WideAlbum As String
                Title = StrArtistAlbumTitle(c).ToUpper
                Album = TxtStatusAlbum.Text.ToUpper

                ' The conversion to full width matches the stored titles.
                WideAlbum = StrConv(Album, VbStrConv.Wide)

                If WideAlbum.Contains(Title) Then
                    CmbArtistAlbum1.SelectedIndex = c
                ElseIf c = MaxItem Then
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Artist and selected title are URL-encoded into the image search query.
    ''' </summary>
    Private Sub LinkGoogle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkGoogle.Click
        Dim Index As Integer
        Index = CmbArtistAlbum1.SelectedIndex
        If Index < 0 Then
            Exit Sub
        End If
        Dim ref As String
        ref = "http://images.google.co.jp/images?hl=ja&q=" + System.Web.HttpUtility.UrlEncode(TxtStatusArtist.Text) + "+" + System.Web.HttpUtility.UrlEncode(CmbArtistAlbum1.Text)

        If ref Is Nothing Then Exit Sub
        Win32.Shell32.ShellExecute(ref)

    End Sub

    ''' <summary>
    ''' Opens the lyrics search for the artist, whose name is URL-encoded into the query.
    ''' </summary>
    Private Sub LinkLyrics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLyrics.Click

        Dim Index As Integer
        Index = CmbArtistAlbum1.SelectedIndex
        If Index < 0 Then
            Exit Sub
        End If
        Dim ref As String
        ref = "http://www2.kget.jp/result/index.aspx?c=0&a=" + System.Web.HttpUtility.UrlEncode(TxtStatusArtist.Text) + "&t=&b=&x=0&y=0"

        If ref Is Nothing Then Exit Sub
        Win32.Shell32.ShellExecute(ref)

    End Sub

    ''' <summary>
    ''' Opens a video search for the URL-encoded artist name; like the other links, it needs a
    ''' selected result.
    ''' </summary>
    Private Sub LinkYoutube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkYoutube.Click

        Dim Index As Integer
        Index = CmbArtistAlbum1.SelectedIndex
        If Index < 0 Then
            Exit Sub
        End If
        Dim SearchArtist As String = TxtStatusArtist.Text
        SearchArtist = System.Web.HttpUtility.UrlEncode(SearchArtist)
        Dim ref As String
        ref = "http://www.youtube.com/results?search_query=" + SearchArtist

        If ref Is Nothing Then Exit Sub
        Win32.Shell32.ShellExecute(ref)

    End Sub

    ''' <summary>
    ''' Creates the cover cache folder if needed and opens it in the shell.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        If Dir(MyPath & "ArtistPicture", vbDirectory) = "" Then
            MkDir(MyPath & "ArtistPicture")
        End If
        Win32.Shell32.ShellExecute(MyPath & "ArtistPicture")


    End Sub
End Class
