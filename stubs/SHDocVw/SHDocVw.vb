' Stand-in for Internet Explorer's automation objects (SHDocVw.InternetExplorer and the mshtml
' document), which need COM and Windows. A hidden "browser" that really loads pages over HTTP with
' WebClient (through the default proxy), parses them with HtmlAgilityPack and submits their forms.
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Threading.Tasks
Imports HtmlAgilityPack

Namespace SHDocVw

    ''' <summary>
    ''' Found by CreateObject("InternetExplorer.application"). Navigate2 loads in the background;
    ''' Busy stays True until the page is there.
    ''' </summary>
    <ProgId("InternetExplorer.application")>
    Public Class InternetExplorer
        ''' <summary>
        ''' Setting Visible changes nothing here, because no window is ever shown.
        ''' </summary>
        Public Property Visible As Boolean
        Private Loading As Task(Of mshtml.HTMLDocument)

        ''' <summary>
        ''' Only the URL is taken. The flags, target frame, POST data and headers arguments that
        ''' Internet Explorer's Navigate2 also accepts have no counterpart here.
        ''' </summary>
        Public Sub Navigate2(ByVal URL As Object)
            Dim address As New Uri(CStr(URL))
            Loading = Task.Run(Function() Open(address, Nothing, "GET"))
        End Sub

        Public ReadOnly Property Busy As Boolean
            Get
                Return Loading IsNot Nothing AndAlso Not Loading.IsCompleted
            End Get
        End Property

        Public ReadOnly Property Document As Object
            Get
                If Loading Is Nothing Then Return Nothing
                ' This waits for the load to finish and rethrows any error it raised, while
                ' Internet Explorer returns whatever document it holds at that moment.
                Return Loading.GetAwaiter().GetResult()
            End Get
        End Property

        Public Sub Quit()
            Loading = Nothing
        End Sub

        ''' <summary>
        ''' Sends a request (with form fields for POST) and makes the answer the current page.
        ''' </summary>
        Friend Function Open(ByVal address As Uri, ByVal fields As Specialized.NameValueCollection, ByVal method As String) As mshtml.HTMLDocument
            Using client As New WebClient()
                client.Encoding = System.Text.Encoding.UTF8
                Dim html As String
                If fields Is Nothing Then
                    html = client.DownloadString(address)
                ElseIf method.ToUpperInvariant() = "POST" Then
                    html = System.Text.Encoding.UTF8.GetString(client.UploadValues(address, "POST", fields))
                Else
                    client.QueryString = fields
                    html = client.DownloadString(New Uri(address.GetLeftPart(UriPartial.Path)))
                End If
                Dim page As New mshtml.HTMLDocument(Me, address, html)
                Loading = Task.FromResult(page)
                Return page
            End Using
        End Function
    End Class
End Namespace

Namespace mshtml

    Public Class HTMLDocument
        Friend ReadOnly Browser As SHDocVw.InternetExplorer
        Friend ReadOnly Address As Uri
        Private ReadOnly Root As HtmlNode

        Shared Sub New()
            ' Parse form as an ordinary element, so that its inputs are its children.
            HtmlNode.ElementsFlags.Remove("form")
        End Sub

        Friend Sub New(ByVal browser As SHDocVw.InternetExplorer, ByVal address As Uri, ByVal html As String)
            Me.Browser = browser
            Me.Address = address
            Dim parsed As New HtmlAgilityPack.HtmlDocument() With {.OptionEmptyCollection = True}
            parsed.LoadHtml(html)
            Root = parsed.DocumentNode
        End Sub

        Public Function getElementsByTagName(ByVal v As String) As ElementCollection
            Return Collect(Root.Descendants(v.ToLowerInvariant()))
        End Function

        Public ReadOnly Property all As ElementCollection
            Get
                Return Collect(Root.Descendants().Where(Function(n) n.NodeType = HtmlNodeType.Element))
            End Get
        End Property

        Public ReadOnly Property forms As ElementCollection
            Get
                Return getElementsByTagName("form")
            End Get
        End Property

        Friend Function Collect(ByVal nodes As IEnumerable(Of HtmlNode)) As ElementCollection
            Return New ElementCollection(Me, nodes.Select(Function(n) New HTMLElement(Me, n)).ToList())
        End Function
    End Class

    ''' <summary>
    ''' item(n) is the n-th element; item("name", n) the n-th element with that name or id.
    ''' </summary>
    <Reflection.DefaultMember("item")>
    Public Class ElementCollection
        Private ReadOnly Document As HTMLDocument
        Private ReadOnly Elements As List(Of HTMLElement)

        Friend Sub New(ByVal document As HTMLDocument, ByVal elements As List(Of HTMLElement))
            Me.Document = document
            Me.Elements = elements
        End Sub

        Public ReadOnly Property length As Integer
            Get
                Return Elements.Count
            End Get
        End Property

        Default Public ReadOnly Property item(ByVal name As Object, Optional ByVal index As Object = Nothing) As HTMLElement
            Get
                ' A number past the end throws here, where Internet Explorer's collection gives
                ' null. A name shared by several elements with no index gives the first of them
                ' here, not a collection of them.
                If Not TypeOf name Is String Then Return Elements(CInt(name))
                Dim named As List(Of HTMLElement) = Elements.FindAll(Function(e) e.Named(CStr(name)))
                Dim n As Integer = If(index Is Nothing, 0, CInt(index))
                If n >= named.Count Then Return Nothing
                Return named(n)
            End Get
        End Property
    End Class

    Public Class HTMLElement
        Private ReadOnly Document As HTMLDocument
        Private ReadOnly Node As HtmlNode

        Friend Sub New(ByVal document As HTMLDocument, ByVal node As HtmlNode)
            Me.Document = document
            Me.Node = node
        End Sub

        Friend Function Named(ByVal name As String) As Boolean
            Return Node.GetAttributeValue("name", "") = name OrElse Node.Id = name
        End Function

        Public ReadOnly Property rows As ElementCollection
            Get
                Return Document.Collect(Node.SelectNodes("./tr|./thead/tr|./tbody/tr|./tfoot/tr"))
            End Get
        End Property

        Public ReadOnly Property cells As ElementCollection
            Get
                Return Document.Collect(Node.SelectNodes("./td|./th"))
            End Get
        End Property

        Public ReadOnly Property innerText As String
            Get
                Return HtmlEntity.DeEntitize(Node.InnerText).Trim()
            End Get
        End Property

        Public Property value As String
            Get
                Return HtmlEntity.DeEntitize(Node.GetAttributeValue("value", ""))
            End Get
            Set(ByVal v As String)
                Node.SetAttributeValue("value", HtmlAgilityPack.HtmlDocument.HtmlEncode(v))
            End Set
        End Property

        ''' <summary>
        ''' Sends the form's named inputs to its action with its method, and loads the answer.
        ''' </summary>
        Public Sub submit()
            Dim fields As New Specialized.NameValueCollection()
            ' Every named input is sent, unchecked check boxes, radio buttons and submit buttons
            ' included, which a browser leaves out. Select and textarea fields are never sent.
            For Each input As HtmlNode In Node.Descendants("input")
                Dim name As String = input.GetAttributeValue("name", "")
                If name <> "" Then fields.Add(name, New HTMLElement(Document, input).value)
            Next
            Dim action As New Uri(Document.Address, HtmlEntity.DeEntitize(Node.GetAttributeValue("action", "")))
            Document.Browser.Open(action, fields, Node.GetAttributeValue("method", "GET"))
        End Sub
    End Class
End Namespace

Namespace MSXML2

    ''' <summary>
    ''' Found by CreateObject("MSXML2.XMLHTTP.4.0"); the program calls none of its members.
    ''' </summary>
    <ProgId("MSXML2.XMLHTTP.4.0")>
    Public Class XMLHTTP40
    End Class
End Namespace
