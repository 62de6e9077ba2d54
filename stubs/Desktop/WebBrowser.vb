' Stand-in for the Internet Explorer control (System.Windows.Forms.WebBrowser), which has no engine under
' Mono: its Document is Nothing, DocumentText is dropped and Print throws. A source type of the same full
' name wins over the framework's, so the designers stay as they are. Only what the program uses: Navigate
' loads a URL through WebRequest (so the proxy setting applies) or a file from disk, DocumentText keeps
' what is set, and DocumentCompleted is raised once the load is shown. The page is shown as its text with
' the tags taken out. There is no printer here: Print and the print dialogs write the document they would
' print to print-0001.html, print-0002.html, ... in the folder named by GARRARO_PRINT_DIR, by default
' "GarraRo Printed" in My Documents. The zoom command (ActiveXInstance.ExecWB) has no effect.

Namespace Global.System.Windows.Forms

    Public Class WebBrowser
        Inherits Control

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler
        Public Event CanGoBackChanged As EventHandler
        Public Event CanGoForwardChanged As EventHandler

        Private ReadOnly box As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
                                                  .ScrollBars = ScrollBars.Both, .BackColor = Color.White}
        ' Raises DocumentCompleted from the message loop, after the caller of Navigate has returned.
        Private WithEvents completer As New Timer With {.Interval = 1}
        Private ReadOnly history As New List(Of String)
        Private historyIndex As Integer = -1
        Private html As String = ""
        Private currentUrl As String = "about:blank"
        Private state As WebBrowserReadyState = WebBrowserReadyState.Uninitialized
        Private ReadOnly page As HtmlDocument

        Public Property ScriptErrorsSuppressed As Boolean

        Public Sub New()
            Controls.Add(box)
            AddHandler box.GotFocus, Sub(sender, e) OnGotFocus(e)
            page = New HtmlDocument(Me, box)
        End Sub

        Public ReadOnly Property Document As HtmlDocument
            Get
                Return page
            End Get
        End Property

        Public Property DocumentText As String
            Get
                Return html
            End Get
            Set(ByVal value As String)
                ShowPage(If(value, ""), "about:blank")
            End Set
        End Property

        Public ReadOnly Property DocumentTitle As String
            Get
                Return page.Title
            End Get
        End Property

        Public ReadOnly Property ReadyState As WebBrowserReadyState
            Get
                Return state
            End Get
        End Property

        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return historyIndex > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean
            Get
                Return historyIndex < history.Count - 1
            End Get
        End Property

        ''' <summary>The COM object the zoom call goes to; its ExecWB does nothing.</summary>
        Public ReadOnly Property ActiveXInstance As Object = New ZoomTarget

        Public Sub Navigate(ByVal urlString As String)
            Dim bBack As Boolean = CanGoBack, bForward As Boolean = CanGoForward
            ' The same address again is a reload, as in the browser: no new history entry.
            If historyIndex >= 0 AndAlso history(historyIndex) = urlString Then
                LoadUrl(urlString)
                Return
            End If
            history.RemoveRange(historyIndex + 1, history.Count - historyIndex - 1)
            history.Add(urlString)
            historyIndex = history.Count - 1
            LoadUrl(urlString)
            RaiseHistoryChanges(bBack, bForward)
        End Sub

        Public Function GoBack() As Boolean
            If Not CanGoBack Then Return False
            Travel(-1)
            Return True
        End Function

        Public Function GoForward() As Boolean
            If Not CanGoForward Then Return False
            Travel(1)
            Return True
        End Function

        ''' <summary>No home page is set here, so home is the blank page.</summary>
        Public Sub GoHome()
            Navigate("about:blank")
        End Sub

        ''' <summary>Loads the current address again; a page given as DocumentText is shown again as it is.</summary>
        Public Shadows Sub Refresh()
            If currentUrl = "about:blank" Then ShowPage(html, currentUrl) Else LoadUrl(currentUrl)
        End Sub

        Public Sub Print()
            Dim sFolder As String = Environment.GetEnvironmentVariable("GARRARO_PRINT_DIR")
            If String.IsNullOrEmpty(sFolder) Then
                sFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "GarraRo Printed")
            End If
            Directory.CreateDirectory(sFolder)
            Dim n As Integer = 1
            While File.Exists(Path.Combine(sFolder, String.Format("print-{0:0000}.html", n)))
                n += 1
            End While
            File.WriteAllText(Path.Combine(sFolder, String.Format("print-{0:0000}.html", n)), html)
        End Sub

        Public Sub ShowPrintDialog()
            Print()
        End Sub

        Public Sub ShowPrintPreviewDialog()
            Print()
        End Sub

        Public Sub ShowPageSetupDialog()
        End Sub

        Private Sub Travel(ByVal iStep As Integer)
            Dim bBack As Boolean = CanGoBack, bForward As Boolean = CanGoForward
            historyIndex += iStep
            LoadUrl(history(historyIndex))
            RaiseHistoryChanges(bBack, bForward)
        End Sub

        Private Sub RaiseHistoryChanges(ByVal bBack As Boolean, ByVal bForward As Boolean)
            If bBack <> CanGoBack Then RaiseEvent CanGoBackChanged(Me, EventArgs.Empty)
            If bForward <> CanGoForward Then RaiseEvent CanGoForwardChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Reads the page at a web address (GET through WebRequest), about:blank, or a file path with any
        ''' "?..." after it dropped. A failed load shows a page naming the error, as the browser would.
        ''' </summary>
        Private Sub LoadUrl(ByVal url As String)
            state = WebBrowserReadyState.Loading
            Dim sText As String
            Try
                If url.StartsWith("about:", StringComparison.OrdinalIgnoreCase) Then
                    sText = ""
                ElseIf url.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse url.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                    Dim request As WebRequest = WebRequest.Create(url)
                    request.Timeout = 30000
                    Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
                        sText = reader.ReadToEnd()
                    End Using
                Else
                    Dim sPath As String = If(url.StartsWith("file:", StringComparison.OrdinalIgnoreCase), New Uri(url).LocalPath, url)
                    If Not File.Exists(sPath) AndAlso sPath.Contains("?") Then sPath = sPath.Substring(0, sPath.IndexOf("?"c))
                    sText = File.ReadAllText(sPath)
                End If
            Catch ex As Exception
                Dim sMessage As String = ex.Message
                If TypeOf ex Is FileNotFoundException OrElse TypeOf ex Is DirectoryNotFoundException Then sMessage = "(404) Not Found. " & sMessage
                sText = "<html><head><title>Navigation error</title></head><body>Error loading " & WebUtility.HtmlEncode(url) &
                        ": " & WebUtility.HtmlEncode(sMessage) & "</body></html>"
            End Try
            ShowPage(sText, url)
        End Sub

        Private Sub ShowPage(ByVal sText As String, ByVal url As String)
            html = sText
            currentUrl = url
            state = WebBrowserReadyState.Loading
            Dim m As Match = Regex.Match(sText, "<title\b[^>]*>(.*?)</title\s*>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            page.Title = If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value.Trim()), "")
            box.Text = PlainText(sText)
            completer.Stop()
            completer.Start()
        End Sub

        Private Sub completer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles completer.Tick
            completer.Stop()
            state = WebBrowserReadyState.Complete
            Dim address As Uri = Nothing
            Uri.TryCreate(currentUrl, UriKind.Absolute, address)
            RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(address))
        End Sub

        ''' <summary>The page's text: head, scripts, styles, comments and tags out; rows and breaks as lines, cells as tabs.</summary>
        Private Shared Function PlainText(ByVal sHtml As String) As String
            Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            Dim s As String = Regex.Replace(sHtml, "<!--.*?-->|<(head|script|style)\b.*?</\1\s*>", "", Opts)
            s = Regex.Replace(s, "\s+", " ")
            s = Regex.Replace(s, "<(br|/p|/tr|/div|/h\d|/li|/table)\b[^>]*>", vbCrLf, Opts)
            s = Regex.Replace(s, "</t[dh]\s*>", vbTab, Opts)
            s = Regex.Replace(s, "<[^>]*>", "")
            s = Regex.Replace(s, " *\r\n *", vbCrLf)
            Return WebUtility.HtmlDecode(Regex.Replace(s, "(\r\n){3,}", vbCrLf & vbCrLf)).Trim()
        End Function

        ''' <summary>Keeps the text filling the control (Dock alone leaves it one line high under Mono).</summary>
        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            box.Bounds = ClientRectangle
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then completer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Class ZoomTarget
            Public Sub ExecWB(ByVal cmdID As Object, ByVal cmdexecopt As Object, ByVal pvaIn As Object, ByVal pvaOut As Object)
            End Sub
        End Class

    End Class

    ''' <summary>The loaded page as the program reads it: title, background colour and body.</summary>
    Public Class HtmlDocument
        Private ReadOnly view As TextBox

        Friend Sub New(ByVal owner As WebBrowser, ByVal view As TextBox)
            Me.view = view
            Body = New HtmlElement(owner)
        End Sub

        Public Property Title As String = ""

        Public ReadOnly Property Body As HtmlElement

        Public Property BackColor As Color
            Get
                Return view.BackColor
            End Get
            Set(ByVal value As Color)
                view.BackColor = value
            End Set
        End Property
    End Class

    ''' <summary>The page's body element.</summary>
    Public Class HtmlElement
        Private ReadOnly owner As WebBrowser

        Friend Sub New(ByVal owner As WebBrowser)
            Me.owner = owner
        End Sub

        ''' <summary>The markup inside the body tag, or without a body tag the page less its doctype, html and head.
        ''' Pages joined one after another are read as one body holding each page's body, as the browser reads them.</summary>
        Public ReadOnly Property InnerHtml As String
            Get
                Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
                Dim bodies As MatchCollection = Regex.Matches(owner.DocumentText, "<body\b[^>]*>(.*?)(</body\s*>|$)", Opts)
                If bodies.Count > 0 Then Return String.Concat(bodies.Cast(Of Match).Select(Function(m) m.Groups(1).Value))
                Return Regex.Replace(owner.DocumentText, "<!DOCTYPE[^>]*>|</?html\b[^>]*>|<head\b.*?</head\s*>", "", Opts)
            End Get
        End Property
    End Class

End Namespace
