' The stand-in for the league web site that can't be had: HttpListener, routing, Datafiles, outbox and MariaDB plumbing.

''' <summary>One request: the league site it is for, its page and its fields (query string and form, names trimmed, any case).</summary>
Public Class Req
    Public Ctx As HttpListenerContext
    Public Site As String = ""      ' "" = base site, "courses" = catalogue, else a league site key
    Public Db As String = ""
    Public Title As String = ""
    Public Page As String = ""      ' page name without ".asp"
    Public F As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Function V(name As String) As String
        Dim s As String = Nothing
        Return If(F.TryGetValue(name, s), s, Nothing)
    End Function
End Class

Module Program
    Public Const SiteHost As String = "www.leaguehost.example"
    Public Const DirectoryDb As String = "leaguesite"
    Public Const CatalogueDb As String = "catalogue"
    Public DataDir As String, SqlDir As String, ConnBase As String
    Private ReadOnly Ensured As New HashSet(Of String)
    Private ReadOnly EnsureLock As New Object
    Private MailCount As Integer

    Function Env(name As String, dflt As String) As String
        Dim v = Environment.GetEnvironmentVariable(name)
        Return If(String.IsNullOrEmpty(v), dflt, v)
    End Function

    Sub Main()
        CultureInfo.DefaultThreadCurrentCulture = CultureInfo.InvariantCulture
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        DataDir = Env("LEAGUESITE_DATA", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".leaguesite"))
        SqlDir = Env("LEAGUESITE_SQLDIR", AppDomain.CurrentDomain.BaseDirectory)
        ConnBase = String.Format("Server={0};Port={1};User ID={2};Password={3};SslMode=None;ConvertZeroDateTime=true;AllowPublicKeyRetrieval=true",
            Env("LEAGUESITE_DBHOST", "127.0.0.1"), Env("LEAGUESITE_DBPORT", "3306"), Env("LEAGUESITE_DBUSER", "league"), Env("LEAGUESITE_DBPASSWORD", "leaguepw"))
        Directory.CreateDirectory(Path.Combine(DataDir, "outbox"))
        EnsureDb(DirectoryDb, "Leagues", "leagues.sql", Nothing)
        EnsureDb(CatalogueDb, "GALVOVIOCourses", "catalogue.sql", Nothing)
        For Each row In Query(DirectoryDb, "SELECT Site, Title FROM Leagues", Nothing).Rows
            EnsureLeague(row(0), row(1))
        Next
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & Env("LEAGUESITE_PORT", "8080") & "/")
        listener.Start()
        Console.WriteLine("League site stand-in listening on port " & Env("LEAGUESITE_PORT", "8080") & ", data in " & DataDir)
        Do
            Dim ctx = listener.GetContext()
            ThreadPool.QueueUserWorkItem(Sub(o) Handle(CType(o, HttpListenerContext)), ctx)
        Loop
    End Sub

    ' ---------- routing ----------
    Sub Handle(ctx As HttpListenerContext)
        Dim r As New Req With {.Ctx = ctx}
        Try
            Dim url = ctx.Request.Url
            If Not String.Equals(url.Host, SiteHost, StringComparison.OrdinalIgnoreCase) Then Send(r, 404, "Not Found") : Return
            Dim segs = url.AbsolutePath.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) Uri.UnescapeDataString(s)).ToArray()
            If segs.Length = 0 Then Send(r, 200, "<html><head><title>League Host</title></head><body>League Host</body></html>", "text/html") : Return
            If segs.Length = 1 AndAlso segs(0).Equals("GetLeagueNameSQL.asp", StringComparison.OrdinalIgnoreCase) Then
                r.Page = "GetLeagueNameSQL" : ReadFields(r) : Pages.Dispatch(r) : Return
            End If
            If segs.Length < 2 OrElse Not segs(0).Equals("sites", StringComparison.OrdinalIgnoreCase) Then Send(r, 404, "Not Found") : Return
            r.Site = segs(1).ToLowerInvariant()
            If r.Site = "courses" Then
                r.Db = CatalogueDb : r.Title = "Course Catalogue"
            ElseIf Regex.IsMatch(r.Site, "^[a-z0-9_]+$") Then
                Dim t = Query(DirectoryDb, "SELECT Title FROM Leagues WHERE Site = @site", Function(n) r.Site).Rows
                If t.Count = 0 Then Send(r, 404, "Not Found") : Return
                r.Title = t(0)(0) : r.Db = EnsureLeague(r.Site, r.Title)
            Else
                Send(r, 404, "Not Found") : Return
            End If
            If segs.Length = 2 Then
                Send(r, 200, "<html><head><title>" & HttpUtility.HtmlEncode(r.Title) & "</title></head><body><h1>" & HttpUtility.HtmlEncode(r.Title) & "</h1></body></html>", "text/html")
            ElseIf segs.Length = 3 AndAlso segs(2).EndsWith(".asp", StringComparison.OrdinalIgnoreCase) AndAlso (r.Site <> "courses" OrElse segs(2).Equals("GetAllDataFromTable.asp", StringComparison.OrdinalIgnoreCase)) Then
                r.Page = segs(2).Substring(0, segs(2).Length - 4) : ReadFields(r) : Pages.Dispatch(r)
            ElseIf segs.Length = 4 AndAlso segs(2).Equals("Datafiles", StringComparison.OrdinalIgnoreCase) AndAlso r.Site <> "courses" Then
                Dim p = DataFile(r, segs(3))
                If p Is Nothing OrElse Not File.Exists(p) Then Send(r, 404, "Not Found") : Return
                SendBytes(r, 200, File.ReadAllBytes(p), If(p.EndsWith(".html") OrElse p.EndsWith(".htm"), "text/html", "text/plain"))
            Else
                Send(r, 404, "Not Found")
            End If
        Catch ex As Exception
            Console.WriteLine("ERROR " & ctx.Request.Url.ToString() & ": " & ex.ToString())
            Try : Send(r, 500, Esc(ex.Message)) : Catch : End Try
        End Try
    End Sub

    Sub ReadFields(r As Req)
        Dim body As String
        Using sr As New StreamReader(r.Ctx.Request.InputStream, Encoding.UTF8)
            body = sr.ReadToEnd()
        End Using
        For Each src In {r.Ctx.Request.Url.Query.TrimStart("?"c), body}
            Dim nv = HttpUtility.ParseQueryString(src, Encoding.UTF8)
            For Each k As String In nv.AllKeys
                If k IsNot Nothing AndAlso k.Trim() <> "" Then r.F(k.Trim()) = nv(k)
            Next
        Next
    End Sub

    ' ---------- answers ----------
    Sub Send(r As Req, status As Integer, text As String, Optional mime As String = "text/plain")
        SendBytes(r, status, New UTF8Encoding(False).GetBytes(text), mime)
    End Sub

    Sub SendBytes(r As Req, status As Integer, bytes As Byte(), mime As String)
        Dim resp = r.Ctx.Response
        resp.StatusCode = status
        resp.ContentType = mime & "; charset=utf-8"
        resp.Headers("Cache-Control") = "no-cache"
        resp.KeepAlive = False   ' each answer ends its connection, so a caller that never closes a response holds no pooled connection
        resp.Headers("Proxy-Connection") = "close"   ' Mono's client reached through http_proxy reads this header, not Connection
        resp.ContentLength64 = bytes.Length
        resp.OutputStream.Write(bytes, 0, bytes.Length)
        resp.OutputStream.Close()
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & r.Ctx.Request.HttpMethod & " " & r.Ctx.Request.Url.ToString() & " -> " & status)
    End Sub

    ''' <summary>Lines as the client's readers take them: each percent-escaped (%, CR, LF, controls, non-ASCII), CRLF-ended.</summary>
    Sub SendLines(r As Req, lines As IEnumerable(Of String))
        Send(r, 200, String.Concat(lines.Select(Function(l) Esc(l) & vbCrLf)))
    End Sub

    Function Esc(s As String) As String
        Dim sb As New StringBuilder()
        For Each b In Encoding.UTF8.GetBytes(If(s, ""))
            If b < 32 OrElse b > 126 OrElse b = 37 Then sb.Append("%"c).Append(b.ToString("X2")) Else sb.Append(ChrW(b))
        Next
        Return sb.ToString()
    End Function

    ' ---------- Datafiles and outbox ----------
    ''' <summary>The league's copy of an uploaded file; names are matched without case (stored lower-case).</summary>
    Function DataFile(r As Req, name As String) As String
        If Not Regex.IsMatch(name, "^[A-Za-z0-9_][A-Za-z0-9._ -]*$") OrElse name.Contains("..") Then Return Nothing
        Dim dir = Path.Combine(DataDir, "sites", r.Site, "Datafiles")
        Directory.CreateDirectory(dir)
        Return Path.Combine(dir, name.ToLowerInvariant())
    End Function

    Sub WriteOutbox(r As Req)
        Dim n = Interlocked.Increment(MailCount)
        Dim p = Path.Combine(DataDir, "outbox", DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & r.Site & "-" & n & ".txt")
        File.WriteAllText(p, "League: " & r.Title & vbLf & "To: " & r.V("mylist") & vbLf & "Note: " & r.V("mynote") & vbLf & vbLf & r.V("msg") & vbLf, New UTF8Encoding(False))
    End Sub

    ' ---------- database ----------
    Function EnsureLeague(site As String, title As String) As String
        Dim db = "league_" & site
        EnsureDb(db, "EventData", "league.sql", Sub() Exec(db, "UPDATE EventData SET LeagueName = @t WHERE ID = 1", Function(n) title))
        Return db
    End Function

    ''' <summary>Creates the database and loads its SQL file when the table that marks it is missing (once per run).</summary>
    Sub EnsureDb(db As String, markTable As String, sqlFile As String, after As Action)
        SyncLock EnsureLock
            If Ensured.Contains(db) Then Return
            Exec("", "CREATE DATABASE IF NOT EXISTS `" & db & "` CHARACTER SET utf8mb4", Nothing)
            Dim have = Query("", "SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = @d AND table_name = @t",
                             Function(n) If(n = "d", db, markTable)).Rows(0)(0)
            If have = "0" Then
                Exec(db, File.ReadAllText(Path.Combine(SqlDir, sqlFile)), Nothing)
                If after IsNot Nothing Then after()
                Console.WriteLine("Created database " & db & " from " & sqlFile)
            End If
            Ensured.Add(db)
        End SyncLock
    End Sub

    Function Open(db As String) As MySqlConnection
        Dim c As New MySqlConnection(ConnBase & If(db = "", "", ";Database=" & db))
        c.Open()
        Using cmd As New MySqlCommand("SET SESSION sql_mode = 'NO_BACKSLASH_ESCAPES,NO_ENGINE_SUBSTITUTION'", c)
            cmd.ExecuteNonQuery()
        End Using
        Return c
    End Function

    ''' <summary>Values go in as parameters: every @name in the SQL gets getter(name) (Nothing = NULL).
    ''' B(@x) is the stand-in's shorthand for "x is a true Boolean text" (True/1/-1/Yes/Y/On).</summary>
    Function Cmd(c As MySqlConnection, sql As String, getter As Func(Of String, String)) As MySqlCommand
        Dim m As New MySqlCommand("", c)
        If getter IsNot Nothing Then
            sql = Regex.Replace(sql, "B\(@(\w+)\)", "(LOWER(TRIM(COALESCE(@$1,''))) IN ('true','1','-1','yes','y','on'))")
            For Each name In Regex.Matches(sql, "@(\w+)").Cast(Of Match)().Select(Function(x) x.Groups(1).Value).Distinct(StringComparer.OrdinalIgnoreCase)
                Dim v = getter(name)
                m.Parameters.AddWithValue("@" & name, If(v Is Nothing, CObj(DBNull.Value), v))
            Next
        End If
        m.CommandText = sql
        Return m
    End Function

    Function Exec(db As String, sql As String, getter As Func(Of String, String)) As Integer
        Using c = Open(db), m = Cmd(c, sql, getter)
            Return m.ExecuteNonQuery()
        End Using
    End Function

    Public Class Result
        Public Names As New List(Of String), Codes As New List(Of String), Rows As New List(Of String())
    End Class

    ''' <summary>Runs a query; values rendered as the callers parse them, with ADO type codes from the set ReadDataToDataset knows.</summary>
    Function Query(db As String, sql As String, getter As Func(Of String, String)) As Result
        Dim res As New Result
        Using c = Open(db), m = Cmd(c, sql, getter), rd = m.ExecuteReader()
            For i = 0 To rd.FieldCount - 1
                res.Names.Add(rd.GetName(i))
                res.Codes.Add(TypeCode(rd.GetFieldType(i)))
            Next
            While rd.Read()
                Dim row(rd.FieldCount - 1) As String
                For i = 0 To rd.FieldCount - 1
                    row(i) = Render(If(rd.IsDBNull(i), Nothing, rd.GetValue(i)))
                Next
                res.Rows.Add(row)
            End While
        End Using
        Return res
    End Function

    Function TypeCode(t As Type) As String
        If t Is GetType(Boolean) Then Return "11"
        If {GetType(SByte), GetType(Byte), GetType(Short), GetType(UShort), GetType(Integer), GetType(UInteger), GetType(Long), GetType(ULong)}.Contains(t) Then Return "3"
        If {GetType(Double), GetType(Single), GetType(Decimal)}.Contains(t) Then Return "5"
        If t Is GetType(DateTime) Then Return "135"
        Return "202"
    End Function

    Function Render(v As Object) As String
        If v Is Nothing Then Return ""
        If TypeOf v Is Boolean Then Return If(CBool(v), "True", "False")
        If TypeOf v Is DateTime Then
            Dim d = CDate(v)
            Return If(d.TimeOfDay = TimeSpan.Zero, d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
        End If
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function
End Module
