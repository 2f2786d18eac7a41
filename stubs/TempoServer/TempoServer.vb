' Stand-in for the web sites the program calls (the tempo database site and the shopping site's
' XML feed), which cannot be reached here. An HTTP proxy on 127.0.0.1: the program reaches it
' through the default proxy (http_proxy), and it answers every site itself, from a record file
' that submissions are added to and from a catalogue file.
' Usage: TempoServer.exe [port [records.txt [catalog.txt]]]
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Web
Imports System.Xml.Linq

Module Program
    Sub Main(ByVal args() As String)
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8089)
        Dim records As String = If(args.Length > 1, args(1), Path.Combine(here, "records.txt"))
        Dim catalog As String = If(args.Length > 2, args(2), Path.Combine(here, "catalog.txt"))
        Dim proxy As New Server(port, records, catalog)
        Console.WriteLine("TempoServer listening on 127.0.0.1:" & proxy.Port)
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module

Public Class Server
    ''' <summary>
    ''' The inputs of the submission form, in the order a record line stores them.
    ''' </summary>
    Public Shared ReadOnly RecordFields() As String = {"Web_ArtistName", "Web_TrName", "Web_AlbumName", "Web_Bpm",
        "Web_Genre", "Web_PlayedCount", "Web_DateAdded", "Web_BitRate", "Web_KindAsString", "Web_Rating",
        "Web_SampleRate", "Web_SourceID", "Web_DatabaseID", "Web_TrackID", "Web_MyName", "Web_PostMain",
        "Web_PostSub", "Web_Year", "Web_Month", "Web_Day", "Web_Sex", "Web_Other3"}

    Private ReadOnly Listener As TcpListener
    Private ReadOnly RecordFile As String
    Private ReadOnly CatalogFile As String

    Public Sub New(ByVal port As Integer, ByVal recordFile As String, ByVal catalogFile As String)
        Me.RecordFile = recordFile
        Me.CatalogFile = catalogFile
        Listener = New TcpListener(IPAddress.Loopback, port)
        Listener.Start()
        Dim accepting As New Thread(AddressOf Accept) With {.IsBackground = True}
        accepting.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub Accept()
        Do
            Dim client As TcpClient = Listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Serve(client))
        Loop
    End Sub

    ''' <summary>
    ''' Reads one request (absolute URL as a proxy gets it, or a path and Host) and answers it.
    ''' </summary>
    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim head As New List(Of Byte)
            Do Until head.Count >= 4 AndAlso head(head.Count - 1) = 10 AndAlso head(head.Count - 3) = 10
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Exit Sub
                head.Add(CByte(b))
            Loop
            Dim lines() As String = Encoding.ASCII.GetString(head.ToArray()).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim request() As String = lines(0).Split(" "c)
            Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In lines.Skip(1)
                Dim colon As Integer = line.IndexOf(":"c)
                If colon > 0 Then headers(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
            Next
            Dim target As Uri = If(request(1).StartsWith("/"), New Uri("http://" & headers("Host") & request(1)), New Uri(request(1)))
            If headers.ContainsKey("Expect") Then Send(stream, "100 Continue", Nothing, Nothing)
            Dim body(If(headers.ContainsKey("Content-Length"), CInt(headers("Content-Length")), 0) - 1) As Byte
            Dim read As Integer = 0
            Do While read < body.Length
                Dim n As Integer = stream.Read(body, read, body.Length - read)
                If n = 0 Then Exit Do
                read += n
            Loop
            Dim contentType As String = "text/html; charset=utf-8"
            Dim reply() As Byte = Nothing
            Try
                reply = Answer(request(0), target, Encoding.UTF8.GetString(body), contentType)
            Catch ex As Exception
                Send(stream, "500 Internal Server Error", "text/plain", Encoding.UTF8.GetBytes(ex.ToString()))
                Exit Sub
            End Try
            If reply Is Nothing Then
                Send(stream, "404 Not Found", "text/plain", Encoding.UTF8.GetBytes("Not found: " & target.ToString()))
            Else
                Send(stream, "200 OK", contentType, reply)
            End If
        End Using
    End Sub

    Private Shared Sub Send(ByVal stream As Stream, ByVal status As String, ByVal contentType As String, ByVal body() As Byte)
        Dim head As String = "HTTP/1.1 " & status & vbCrLf
        If body IsNot Nothing Then head &= "Content-Type: " & contentType & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(head & vbCrLf)
        stream.Write(bytes, 0, bytes.Length)
        If body IsNot Nothing Then stream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>
    ''' The page for a request, or Nothing for an address that no site here has.
    ''' </summary>
    Private Function Answer(ByVal method As String, ByVal target As Uri, ByVal body As String, ByRef contentType As String) As Byte()
        Dim query As Specialized.NameValueCollection = HttpUtility.ParseQueryString(target.Query)
        Dim page As String = target.AbsolutePath
        If target.Host = "www.tempo-db.example" Then
            If page = "/ipod/forwebsearch_copy.php" Then Return Html(SearchPage(query("S_Test_ArtistName")))
            If page.StartsWith("/ipod/2008/webdb_add_") AndAlso page.EndsWith(".php") Then
                If method = "POST" Then Return Html(AddRecord(HttpUtility.ParseQueryString(body)))
                Return Html(FormPage())
            End If
            If page = "/ipod/2008/operation/noimage.JPG" Then Return BlankImage(Imaging.ImageFormat.Jpeg, contentType)
            If page = "/ipod/2008/operation/nodata.gif" Then Return BlankImage(Imaging.ImageFormat.Gif, contentType)
            If page = "/" Then Return Html("<h1>tempo-db</h1>")
            Return Nothing
        End If
        ' Only Operation and Keywords are read, so no access key or request signature is checked.
        ' Every match comes back in one answer, while the real feed returns its results in pages
        ' of ten.
        If page = "/onca/xml" AndAlso query("Operation") = "ItemSearch" Then
            contentType = "text/xml; charset=utf-8"
            Return Encoding.UTF8.GetBytes(ItemSearch(target, If(query("Keywords"), "")).ToString())
        End If
        ' Only the large cover, the ASIN followed by .jpg, is served. The _small.jpg address and
        ' the /dp/ detail page listed in each item get 404 here.
        If page.StartsWith("/images/") AndAlso Catalog().Any(Function(item) page = "/images/" & item(3) & ".jpg") Then
            Return BlankImage(Imaging.ImageFormat.Jpeg, contentType)
        End If
        Return Nothing
    End Function

    Private Shared Function Html(ByVal content As String) As Byte()
        Return Encoding.UTF8.GetBytes("<html><head><meta charset=""utf-8""></head><body>" & content & "</body></html>")
    End Function

    Private Shared Function Cell(ByVal text As String) As String
        Return "<td>" & HttpUtility.HtmlEncode(text) & "</td>"
    End Function

    ''' <summary>
    ''' Table 0: a header row, then [id, artist, title, album, BPM] for each record whose artist
    ''' holds the name; table 1: the number of those rows.
    ''' </summary>
    Private Function SearchPage(ByVal artist As String) As String
        Dim table As New StringBuilder("<table><tr><th>ID</th><th>Artist</th><th>Title</th><th>Album</th><th>BPM</th></tr>")
        Dim count As Integer = 0
        Dim records As List(Of String()) = StoredRecords()
        For id As Integer = 0 To records.Count - 1
            Dim r() As String = records(id)
            If r(0).IndexOf(If(artist, ""), StringComparison.OrdinalIgnoreCase) >= 0 Then
                table.Append("<tr>" & Cell((id + 1).ToString()) & Cell(r(0)) & Cell(r(1)) & Cell(r(2)) & Cell(r(3)) & "</tr>")
                count += 1
            End If
        Next
        Return table.ToString() & "</table><table><tr><td>" & count & "</td></tr></table>"
    End Function

    Private Shared Function FormPage() As String
        Dim form As New StringBuilder("<form method=""post"" action="""">")
        For Each name As String In RecordFields
            form.Append(name & " <input type=""text"" name=""" & name & """ value=""""><br>")
        Next
        Return form.ToString() & "<input type=""submit"" value=""登録""></form>"
    End Function

    Private Function AddRecord(ByVal fields As Specialized.NameValueCollection) As String
        Dim values() As String = RecordFields.Select(Function(name) If(fields(name), "").Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")).ToArray()
        SyncLock Me
            File.AppendAllText(RecordFile, String.Join(vbTab, values) & vbLf)
        End SyncLock
        Return "<p>登録しました: " & HttpUtility.HtmlEncode(values(0) & " / " & values(1) & " / " & values(3)) & " BPM</p>"
    End Function

    Private Function StoredRecords() As List(Of String())
        SyncLock Me
            Return Rows(RecordFile, RecordFields.Length)
        End SyncLock
    End Function

    Private Function Catalog() As List(Of String())
        Return Rows(CatalogFile, 4)
    End Function

    ''' <summary>
    ''' The tab-separated lines of a data file, each with at least the given number of fields;
    ''' lines starting with # are comments.
    ''' </summary>
    Private Shared Function Rows(ByVal file As String, ByVal width As Integer) As List(Of String())
        Dim result As New List(Of String())
        For Each line As String In IO.File.ReadAllLines(file, Encoding.UTF8)
            If line.StartsWith("#") OrElse line.Trim() = "" Then Continue For
            Dim fields() As String = line.Split(ControlChars.Tab)
            If fields.Length < width Then Array.Resize(fields, width)
            result.Add(fields.Select(Function(f) If(f, "")).ToArray())
        Next
        Return result
    End Function

    ''' <summary>
    ''' The feed's answer: an Item for each catalogue entry whose artist or title holds one of
    ''' the keyword words, with its detail page and a cover on this host.
    ''' </summary>
    Private Function ItemSearch(ByVal target As Uri, ByVal keywords As String) As XDocument
        Dim words() As String = keywords.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim found = Catalog().Where(Function(item) words.Any(Function(w) (item(0) & " " & item(1)).IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0)).ToList()
        Dim site As String = "http://" & target.Authority
        ' The real feed puts its elements in an XML namespace and also echoes the request and
        ' gives page counts. These elements have no namespace and carry only the fields built
        ' here.
        Return New XDocument(New XElement("ItemSearchResponse",
            New XElement("Items", New XElement("TotalResults", found.Count),
                found.Select(Function(item) New XElement("Item",
                    New XElement("ASIN", item(3)),
                    New XElement("DetailPageURL", site & "/dp/" & item(3)),
                    New XElement("SmallImage", New XElement("URL", site & "/images/" & item(3) & "_small.jpg")),
                    New XElement("LargeImage", New XElement("URL", site & "/images/" & item(3) & ".jpg")),
                    New XElement("ItemAttributes",
                        New XElement("Artist", item(0)),
                        New XElement("Title", item(1)),
                        New XElement("ReleaseDate", item(2))))))))
    End Function

    Private Shared Function BlankImage(ByVal format As Imaging.ImageFormat, ByRef contentType As String) As Byte()
        contentType = If(format Is Imaging.ImageFormat.Gif, "image/gif", "image/jpeg")
        Using picture As New Bitmap(60, 60), g As Graphics = Graphics.FromImage(picture), bytes As New MemoryStream()
            g.Clear(Color.White)
            picture.Save(bytes, format)
            Return bytes.ToArray()
        End Using
    End Function
End Class
