' The stand-in for the league web site that can't be had: its pages, answered as their callers read them.

Module Pages
    ' Read pages: name -> {delimiter, "H" when the callers skip the column-name and type-code lines, SQL}.
    ' Parameters (@name) come from the query string or form fields of the same name, any case.
    Private ReadOnly Reads As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"GetPersonalData", {"|", "H", "SELECT * FROM PersonalData WHERE Status <> 0 ORDER BY LastName, FirstName"}},
        {"GetAllPersonalData", {"|", "H", "SELECT * FROM PersonalData WHERE Status <> 0 ORDER BY LastName, FirstName"}},
        {"GetAllPersonalDataInactive", {"|", "H", "SELECT * FROM PersonalData ORDER BY LastName, FirstName"}},
        {"GetMemberData", {",", "", "SELECT * FROM PersonalData WHERE MemberNumber = @membernumber"}},
        {"GetMembers", {",", "", "SELECT MemberNumber, LastName, FirstName FROM PersonalData ORDER BY LastName, FirstName"}},
        {"GetActive", {",", "", "SELECT MemberNumber, LastName, FirstName FROM PersonalData WHERE Status <> 0 ORDER BY LastName, FirstName"}},
        {"GetActiveMembers", {",", "", "SELECT MemberNumber, LastName, FirstName, PlayingStatus, Tee, SlopeIndex, PersonalHandicap FROM PersonalData WHERE Status <> 0 ORDER BY LastName, FirstName"}},
        {"GetPlaying", {",", "", "SELECT MemberNumber, LastName, FirstName, Tee FROM PersonalData WHERE PlayingStatus <> 'No' ORDER BY LastName, FirstName"}},
        {"GetPlayingStatus", {",", "", "SELECT MemberNumber, LastName, FirstName, PlayingStatus, Tee, SlopeIndex, PersonalHandicap FROM PersonalData WHERE PlayingStatus <> 'No' ORDER BY LastName, FirstName"}},
        {"GetMembersTees", {",", "", "SELECT MemberNumber, Tee FROM PersonalData ORDER BY LastName, FirstName"}},
        {"GetPlayerNumbers", {",", "", "SELECT MemberNumber FROM PersonalData WHERE Status <> 0 ORDER BY MemberNumber"}},
        {"GetLastMemberNumber", {",", "", "SELECT COALESCE(MAX(MemberNumber), 0) FROM PersonalData"}},
        {"GetDistinctTees", {",", "", "SELECT DISTINCT Tee FROM TeesToCourses WHERE Tee <> '' ORDER BY Tee"}},
        {"GetACRs", {",", "", "SELECT MemberNumber, ACR FROM ACRs ORDER BY MemberNumber"}},
        {"GetPlayerScores", {",", "H", "SELECT * FROM RoundData WHERE MemberNumber = @membernumber ORDER BY RoundDate DESC, ID DESC"}},
        {"GetResultsFromDate", {",", "", "SELECT * FROM RoundData WHERE RoundDate = @mydate ORDER BY ID"}},
        {"GetWinnings", {",", "", "SELECT P1, P2, P3, P4, P5, P6 FROM RoundData WHERE MemberNumber = @mn AND RoundDate >= @fiscaldate ORDER BY RoundDate"}},
        {"GetLastDate", {",", "", "SELECT COALESCE(DATE_FORMAT(MAX(RoundDate), '%Y-%m-%d'), 'NoData') FROM RoundData WHERE RoundDate <= CURDATE()"}},
        {"GetCourses", {",", "H", "SELECT * FROM Courses ORDER BY CourseName, ID"}},
        {"GetTees", {",", "H", "SELECT * FROM TeesToCourses WHERE CourseID = @courseid ORDER BY CourseRating, ID"}},
        {"GetTeesFromCourses", {",", "H", "SELECT * FROM TeesToCourses WHERE FIND_IN_SET(CourseID, REPLACE(@courseid, ' ', '')) ORDER BY CourseRating, ID"}},
        {"GetCourseCardData", {",", "", "SELECT ID, Handicaps, Handicaps, TRUE, FALSE, CourseID, Pars FROM TeesToCourses WHERE CourseID = @courseid ORDER BY CourseRating, ID LIMIT 1"}},
        {"GetEventData", {",", "", "SELECT e.ID, e.LastEventDate, e.LastEventCourse, e.NextEventDate, e.NextEventCourse, e.FirstTeeTime, e.NumberOfTeeTimes, " &
            "e.FiscalDate, e.Pot, e.LeagueName, e.UsePersonalHdcp, e.TeeTimeFrequency, e.LastRoster, e.RosterStatus, " &
            "(SELECT CourseName FROM Courses WHERE ID = e.LastEventCourse), (SELECT CourseName FROM Courses WHERE ID = e.NextEventCourse), " &
            "l.TeeSheetHeader, l.TeeSheetPlayer, l.TeeSheetNote, l.LeagueType, l.UseableScores, l.MaxScores, l.NineHoleLeague, l.DataIsSaved, " &
            "l.NextAction, l.MaxHdcp, l.AllRandom, l.PrintBirdieGrid, l.UseFutureEvents, l.AdminNote FROM EventData e, LeagueInfo l WHERE e.ID = 1 AND l.ID = 1"}},
        {"GetPools", {",", "", "SELECT * FROM Pools WHERE ID = 1"}},
        {"GetFutureEvents", {"|", "", FutureEventsSql("")}},
        {"GetFutureScheduledEvents", {"|", "", FutureEventsSql("WHERE EventDate >= CURDATE() ")}},
        {"GetGuests", {"|", "", "SELECT MemberNumber, FirstName, LastName, RoundDate, Handicap, Tee, FollowsMember, ID, EventID FROM Guests WHERE RoundDate = @rounddate ORDER BY LastName, FirstName"}},
        {"GetGuestsByEventID", {"|", "", "SELECT MemberNumber, FirstName, LastName, RoundDate, Handicap, Tee, FollowsMember, ID, EventID FROM Guests WHERE EventID = @eventid ORDER BY LastName, FirstName"}},
        {"GetGames", {"|", "", "SELECT Format, TeamSize FROM Games ORDER BY Format"}},
        {"GetMatchPlayData", {",", "H", "SELECT * FROM TournamentData ORDER BY EventYear, ID"}},
        {"GetMemberMatchPlayData", {",", "H", "SELECT * FROM TournamentData WHERE Member = @membernumber ORDER BY EventYear, ID"}},
        {"GetSpecialEvents", {"|", "H", "SELECT * FROM SpecialEvents ORDER BY ID"}}}

    Private Function FutureEventsSql(where As String) As String
        Return "SELECT ID, EventDate, EventData, EventCourse, EventTime, TeeTimes, Note, REPLACE(SavedOrder, '|', '<->') FROM FutureEvents " &
               where & "ORDER BY EventDate, STR_TO_DATE(EventTime, '%l:%i %p'), ID"
    End Function

    ' Pages posting XML in `data`: name -> {element, attribute that must be present, SQL run once per such element with its attributes}.
    Private ReadOnly XmlWrites As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"UpdateCourse", {"course", "a0", "UPDATE Courses SET CourseName = @a1 WHERE ID = @a0; " &
            "INSERT INTO Courses (CourseName) SELECT @a1 FROM DUAL WHERE @a0 = '0'"}},
        {"UpdateTee", {"tee", "a0", "UPDATE TeesToCourses SET CourseRating = @a1, SlopeRating = @a2, Tee = @a3, CourseID = COALESCE(@a4, CourseID), " &
            "Yardages = IF(COALESCE(@a5, '0') = '0', Yardages, @a5), Handicaps = IF(COALESCE(@a6, '0') = '0', Handicaps, @a6), " &
            "Pars = IF(COALESCE(@a7, '0') = '0', Pars, @a7) WHERE ID = @a0; " &
            "INSERT INTO TeesToCourses (CourseRating, SlopeRating, Tee, CourseID) SELECT @a1, @a2, @a3, @a4 FROM DUAL WHERE @a0 = '0'"}},
        {"UpdateTeeCardData", {"tee", "a0", "UPDATE TeesToCourses SET Yardages = @a1, Handicaps = @a2 WHERE ID = @a0"}},
        {"UpdateHandicaps", {"handicap", "membernumber", "UPDATE PersonalData SET SlopeIndex = @hdcp, USGA = COALESCE(@usga, USGA) WHERE MemberNumber = @membernumber"}},
        {"UpdateACRs", {"acrs", "membernumber", "INSERT INTO ACRs (MemberNumber, ACR) VALUES (@membernumber, COALESCE(@acr, 0)) ON DUPLICATE KEY UPDATE ACR = VALUES(ACR)"}},
        {"UpdatePlaying", {"member", "membernumber", "UPDATE PersonalData SET PlayingStatus = @playingstatus, Tee = IF(COALESCE(@tee, '') = '', Tee, @tee) WHERE MemberNumber = @membernumber"}},
        {"UpdatePersonalData", {"pd", "id", "UPDATE PersonalData SET FirstName = @fn, LastName = @ln, PW = @pw, Clearance = @cl, PlayingStatus = @ps, " &
            "StreetAddress = @sa, Address2 = @a2, City = @cy, State = @st, Zip = @zp, HomePhone = @hp, WorkPhone = @wp, CellPhone = @cp, Fax = @fx, " &
            "eMail1 = @e1, eMail2 = @e2, Spouse = @wn, Status = B(@ss), SlopeIndex = @si, BirdieStatus = @bs, DateOfBirth = @bd, ShirtSize = @sz, " &
            "Tee = @te, GHINNumber = @gn, GHINHandicap = @gh, PersonalHandicap = @eh, Question = COALESCE(@sq, Question), " &
            "Answer = COALESCE(@qa, Answer), USGA = COALESCE(@acr, USGA) WHERE ID = @id"}},
        {"UpdateMatchPlayRecord", {"pd", "id", "UPDATE TournamentData SET Member = @mn, Event = @ev, EventYear = @ed, Score = @rs, Partner = @pt, " &
            "Format = @ft, Opponent1 = @o1, Opponent2 = @o2, EventResult = @er, RoundResult = @rr WHERE ID = @id"}},
        {"UpdateEventData", {"nextevent", "nexteventdate", "UPDATE EventData SET NextEventDate = @nexteventdate, LastEventDate = @lasteventdate, " &
            "LastEventCourse = @lasteventcourse, NextEventCourse = @nexteventcourse, NumberOfTeeTimes = @times, Notes = COALESCE(@note, ''), " &
            "FirstTeeTime = @firstteetime, FiscalDate = @fiscaldate, Pot = @pot, LeagueName = @leaguename, TeeTimeFrequency = @freq, " &
            "UsePersonalHdcp = B(@usepersonal), LastRoster = COALESCE(@lastroster, ''), RosterStatus = COALESCE(@rosterstatus, '') WHERE ID = 1; " &
            "UPDATE LeagueInfo SET TeeSheetHeader = @teesheetheader, TeeSheetPlayer = @teesheetplayer, TeeSheetNote = @teesheetnote, " &
            "LeagueType = @leaguetype, UseableScores = @useablescores, MaxScores = @maxscores, NineHoleLeague = B(@nineholeleague), " &
            "DataIsSaved = B(@dataissaved), NextAction = @nextaction, MaxHdcp = @maxhdcp, AllRandom = B(@allrandom), " &
            "PrintBirdieGrid = B(@printbirdiegrid), UseFutureEvents = B(@usefutureevents) WHERE ID = 1"}},
        {"UpdatePools", {"pools", "p1used", "UPDATE Pools SET p1used = B(@p1used), p1name = @p1name, p2used = B(@p2used), p2name = @p2name, " &
            "p3used = B(@p3used), p3name = @p3name, p4used = B(@p4used), p4name = @p4name, p5used = B(@p5used), p5name = @p5name, " &
            "p6used = B(@p6used), p6name = @p6name WHERE ID = 1"}},
        {"UpdateScore", {"golfround", "id", "UPDATE RoundData SET RoundDate = @rd, Score = @score, Points = COALESCE(@points, Points), CourseID = @cn, " &
            "CourseRating = @cr, SlopeRating = @sr, P1 = @p1, P2 = @p2, P3 = @p3, P4 = @p4, P5 = @p5, P6 = @p6 WHERE ID = @id"}},
        {"AddScores", {"score", "mn", "INSERT INTO RoundData (MemberNumber, RoundDate, Score, Points, SlopeRating, CourseRating, CourseID, " &
            "P1, P2, P3, P4, P5, P6, Conditions) VALUES (@mn, @rd, @rs, @pt, @sr, @cr, @id, COALESCE(@p1, 0), COALESCE(@p2, 0), " &
            "COALESCE(@p3, 0), COALESCE(@p4, 0), COALESCE(@p5, 0), COALESCE(@p6, 0), COALESCE(@conditions, 0))"}},
        {"AddMatchPlayResult", {"score", "mn", "INSERT INTO TournamentData (Member, Event, EventYear, Score, Partner, Format, Opponent1, Opponent2, " &
            "EventResult, RoundResult) VALUES (@mn, @ev, @ed, @rs, @pt, @ft, @o1, @o2, @er, @rr)"}}}

    ' Pages posting form fields: name -> {first line of the answer ({field} is replaced by that field), SQL}.
    Private ReadOnly FormWrites As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"AddMember", {"Member {firstname} {lastname} added", "INSERT INTO PersonalData (LastName, FirstName, MemberNumber, Tee, PW, BirdieStatus, " &
            "PlayingStatus, PersonalHandicap, Clearance, Status, GHINNumber, GHINHandicap, eMail1) VALUES (@lastname, @firstname, @membernumber, " &
            "COALESCE(@tee, ''), COALESCE(@pw, ''), COALESCE(@birdiestatus, 'Y'), COALESCE(@playingstatus, 'No'), COALESCE(@eh, 0), " &
            "COALESCE(@clearance, 1), IF(@status IS NULL, 1, B(@status)), COALESCE(@ghinnumber, 0), COALESCE(@ghinhandicap, 0), COALESCE(@mycode, ''))"}},
        {"AddMemberAllData", {"Member added", "INSERT INTO PersonalData (MemberNumber, FirstName, LastName, PW, Clearance, PlayingStatus, StreetAddress, " &
            "Address2, City, State, Zip, HomePhone, WorkPhone, CellPhone, Fax, eMail1, eMail2, Spouse, Status, SlopeIndex, BirdieStatus, DateOfBirth, " &
            "ShirtSize, Tee, GHINNumber, GHINHandicap, PersonalHandicap, Question, Answer, USGA) VALUES (@d0, @d1, @d2, @d3, @d4, @d5, @d6, @d7, @d8, " &
            "@d9, @d10, @d11, @d12, @d13, @d14, @d15, @d16, @d17, B(@d18), @d19, @d20, @d21, @d22, @d23, @d24, @d25, @d26, @d28, @d29, @d30)"}},
        {"AddGuest", {"Guest {firstname} {lastname} added", "INSERT INTO Guests (MemberNumber, FirstName, LastName, RoundDate, Handicap, Tee, " &
            "FollowsMember, EventID) VALUES (@membernumber, @firstname, @lastname, @rounddate, @handicap, @tee, B(@followsmember), COALESCE(@eventid, 0))"}},
        {"UpdateGuest", {"Guest {firstname} {lastname} updated", "UPDATE Guests SET MemberNumber = @membernumber, FirstName = @firstname, " &
            "LastName = @lastname, RoundDate = @rounddate, Handicap = @handicap, Tee = @tee, FollowsMember = B(@followsmember), " &
            "EventID = COALESCE(@eventid, 0) WHERE ID = @id"}},
        {"AddSpecialEvent", {"Event {eventname} added", "INSERT INTO SpecialEvents (EventName, EventDate, EventFormat, Participants, Declined, " &
            "Completed, Committee) VALUES (@eventname, @eventdate, @eventformat, @yes, @no, B(@completed), @committee)"}},
        {"UpdateSpecialEvent", {"Event {eventname} updated", "UPDATE SpecialEvents SET EventName = @eventname, EventDate = @eventdate, " &
            "EventFormat = @eventformat, Participants = @yes, Declined = @no, Completed = B(@completed), Committee = @committee WHERE ID = @id"}},
        {"AddGame", {"Game added", "INSERT INTO Games (Format, TeamSize) VALUES (@format, @teamsize)"}},
        {"DeleteCourse", {"Course deleted", "DELETE FROM Courses WHERE ID = @id"}},
        {"DeleteTeeFromCourse", {"Tee deleted", "DELETE FROM TeesToCourses WHERE ID = @id"}},
        {"DeleteScore", {"Score deleted", "DELETE FROM RoundData WHERE ID = @id"}},
        {"DeleteMatchPlayRecord", {"Match deleted", "DELETE FROM TournamentData WHERE ID = @id"}},
        {"DeleteGame", {"Game deleted", "DELETE FROM Games WHERE Format = @format AND TeamSize = @size"}}}

    Sub Dispatch(r As Req)
        Dim spec As String() = Nothing
        Select Case r.Page.ToLowerInvariant()
            Case "getleaguenamesql"   ' base site: access code -> "Title,WebAddress" or "No Record"
                Dim t = Query(DirectoryDb, "SELECT Title, Site FROM Leagues WHERE AccessCode = TRIM(@data)", AddressOf r.V).Rows
                SendLines(r, {If(t.Count = 0, "No Record", t(0)(0) & ",http://" & SiteHost & "/sites/" & t(0)(1))})
            Case "checkaccess"        ' any league site: league title -> that league's access code
                Dim t = Query(DirectoryDb, "SELECT AccessCode FROM Leagues WHERE Title = TRIM(@data)", AddressOf r.V).Rows
                SendLines(r, {If(t.Count = 0, "No Record", t(0)(0))})
            Case "hashtest"
                SendLines(r, {"Hash OK"})
            Case "getalldatafromtable"   ' the program's own SELECT, rows "|"-joined, "NoData" when none
                Dim res = Query(r.Db, r.V("sqlstring"), Nothing)
                Dim lines = res.Rows.Select(Function(x) String.Join("|", x)).TakeWhile(Function(l) l <> "").ToList()
                SendLines(r, If(res.Rows.Count = 0, New List(Of String) From {"NoData"}, lines))
            Case "sendsql"            ' the program's own INSERT/UPDATE/DELETE, on the database of the site it was posted to
                Dim lg = If(r.V("league"), "")
                Dim mine = If(Query(r.Db, "SELECT LeagueName FROM EventData WHERE ID = 1", Nothing).Rows.FirstOrDefault()?(0), "")
                If Not mine.Replace(" ", "").StartsWith(lg, StringComparison.OrdinalIgnoreCase) Then Console.WriteLine("SendSQL: league field '" & lg & "' is not " & r.Site & " (ran there anyway)")
                SendLines(r, {"OK " & Exec(r.Db, r.V("sqlstring"), Nothing)})
            Case "uploadtextfile", "appendtotextfile"
                Dim m = Regex.Match(If(r.V("file"), ""), "^/?DataFiles/(.+)$", RegexOptions.IgnoreCase)
                Dim p = If(m.Success, DataFile(r, m.Groups(1).Value), Nothing)
                If p Is Nothing Then Send(r, 403, "Only DataFiles/<name> may be written") : Return
                Dim enc As New UTF8Encoding(False)
                If r.Page.ToLowerInvariant() = "uploadtextfile" Then File.WriteAllText(p, If(r.V("text"), ""), enc) Else File.AppendAllText(p, If(r.V("text"), ""), enc)
                SendLines(r, {"OK"})
            Case "sendneweventemail"
                WriteOutbox(r)
                SendLines(r, {"Message queued"})
            Case "getdoescoursehavescores"   ' read without unescaping, converted with CBool
                Dim n = Query(r.Db, "SELECT COUNT(*) FROM RoundData WHERE CourseID = @id", AddressOf r.V).Rows(0)(0)
                Send(r, 200, If(n = "0", "False", "True") & vbCrLf)
            Case Else
                If Reads.TryGetValue(r.Page, spec) Then
                    Dim res = Query(r.Db, spec(2), AddressOf r.V)
                    Dim lines As New List(Of String)
                    If spec(1) = "H" Then lines.Add(String.Join(spec(0), res.Names)) : lines.Add(String.Join(spec(0), res.Codes))
                    ' An empty line ends every list read, so rows stop where one would be blank.
                    lines.AddRange(res.Rows.Select(Function(x) String.Join(spec(0), x)).TakeWhile(Function(l) l <> ""))
                    SendLines(r, lines)
                ElseIf XmlWrites.TryGetValue(r.Page, spec) Then
                    Dim doc As New XmlDocument()
                    doc.LoadXml(r.V("data"))
                    Dim n = 0
                    For Each el In doc.GetElementsByTagName("*").Cast(Of XmlElement)()
                        Dim a = el.Attributes.Cast(Of XmlAttribute)().GroupBy(Function(x) x.Name.Trim().ToLowerInvariant()).ToDictionary(Function(g) g.Key, Function(g) g.First().Value)
                        If el.Name.Equals(spec(0), StringComparison.OrdinalIgnoreCase) AndAlso a.ContainsKey(spec(1)) Then
                            n += Exec(r.Db, spec(2), Function(k) If(a.ContainsKey(k.ToLowerInvariant()), a(k.ToLowerInvariant()), Nothing))
                        End If
                    Next
                    SendLines(r, {"OK " & n})
                ElseIf FormWrites.TryGetValue(r.Page, spec) Then
                    Exec(r.Db, spec(1), AddressOf r.V)
                    SendLines(r, {Regex.Replace(spec(0), "\{(\w+)\}", Function(x) If(r.V(x.Groups(1).Value), ""))})
                Else
                    Send(r, 404, "Not Found")
                End If
        End Select
    End Sub
End Module
