' Builds printable HTML pages for a league's roster, latest results and season standings from
' records fetched from server pages, and uploads each page as a file under DataFiles. Each public
' Post routine appends everything to one string: it starts a printable page, writes a table of
' title rows and a column header, then adds one row per record with a blank row after every
' fourth. A row counter decides when to close the table, repeat the title and header, and open a
' new table. The private header helpers take that string ByRef, append their rows and return how
' many they wrote, so the caller's counter starts from that value. A fixed-width text header for a
' roster file and a sign-up sheet header are also here.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Data.SqlClient
Imports GarraRo.FunctionsProprietary
Imports System.Runtime.InteropServices

Partial Module ReportRoutines
    ''' <summary>
    ''' Writes the plain-text roster header to an open stream and returns the number of lines
    ''' written, which is always 7 (1 + 2 + 2 + 1 + 1). Either branch of the page test writes
    ''' exactly one line, so the count is the same on every page.
    ''' </summary>
    Private Function PrintRosterHeaderToFile(ByVal TextFile As System.IO.StreamWriter,
                                             ByVal iPage As Integer, ByVal dDate As String) As Integer
        Dim iLine As Integer = 0
        Dim sDtl As String = "p"

        If iPage > 1 Then
            ' PadLeft(110) puts the "p" in the 110th character, and the page number follows it
            ' directly. Page 1 gets only an empty line.
            TextFile.Write(sDtl.PadLeft(110) & iPage & vbCrLf)
        Else
            TextFile.Write(vbCrLf)
        End If
        iLine += 1
        ' Each title line is followed by an extra vbCrLf, which is why the counter goes up by 2
        ' here and below.
        TextFile.Write(CenterText(128, myEventData.LeagueName) & vbCrLf & vbCrLf)
        iLine += 2
        TextFile.Write(CenterText(128, "Roster as of " & dDate) & vbCrLf & vbCrLf)
        iLine += 2
        TextFile.Write("        Name                Address                                           Spouse    Cell           Home           Work" & vbCrLf)
        iLine += 1
        TextFile.Write(vbCrLf)
        iLine += 1
        Return iLine
    End Function


    ''' <summary>
    ''' Fetches member records as pipe-delimited strings and writes them into a seven-column table,
    ''' uploaded as DataFiles/Roster.html. Every record must have at least 20 fields, because
    ''' indices up to 19 are read; a shorter record raises an index error that the handler
    ''' re-raises.
    ''' </summary>
    Public Function PostRosterToSite() As String
        On Error GoTo ErrorHandler
        Dim sText As String = ""
        Dim memberTuple() As String
        Dim Members As ArrayList = New ArrayList
        Dim iLine As Integer = 0

        sText &= HTMLFunctions.HTMLStartPrintablePage(10, "Arial Narrow", False, "Roster")

        LoadArrayFromPage("/GetPersonalData.asp?", Members, True)
        ' Pairs of width and justification letter, one pair per column, giving seven columns that
        ' match the seven cells of each row and the "7~c" spans.
        Dim sTabDef As String = _
            "95,l,40,c,290,l,50,c,90,c,90,c,115,c"
        Dim iRowCount As Integer = 0

        sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", True, False, False, "")
        sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
        sText &= HTMLFunctions.HTMLCellSpan("7~c", myEventData.LeagueName, "25", 0)
        iRowCount += 1
        sText &= HTMLFunctions.HTMLCellSpan("7~c", "Roster as of " & myEventData.LastDate, "25", 0)
        iRowCount += 1
        ' Only the label of the second column depends on the league type: Slope shows Hdcp and any
        ' other type shows Quota. The data in that column is field 19 in both cases.
        If myEventData.LeagueType = LeagueTypes.Slope Then
            sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Hdcp~l|Address~l|Spouse~l|Cell~l|Home~l|Work~l", "25", 0)
            sText &= HTMLFunctions.HTMLEndRowOfCells()
        Else
            sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Quota~l|Address~l|Spouse~l|Cell~l|Home~l|Work~l", "25", 0)
            sText &= HTMLFunctions.HTMLEndRowOfCells()
        End If

        For I = 0 To Members.Count - 1
            Application.DoEvents()
            memberTuple = Split(Members(I), "|")
            ' Cells are in header order: name as field 2, comma, field 1; then field 19; fields 6
            ' through 10 joined by spaces as the address; then fields 17, 13, 11 and 12 under
            ' Spouse, Cell, Home and Work.
            sText &= HTMLFunctions.HTMLStartRowOfCells(memberTuple(2) & "," & memberTuple(1) & "~l|" & _
                                                       memberTuple(19) & "~l|" & _
                                                       memberTuple(6) & " " & memberTuple(7) & " " & memberTuple(8) & " " & memberTuple(9) & " " & memberTuple(10) & "~l|" & _
                                                       memberTuple(17) & "~l|" & _
                                                       memberTuple(13) & "~l|" & _
                                                       memberTuple(11) & "~l|" & _
                                                       memberTuple(12) & "~l", "0", 0)
            sText &= HTMLFunctions.HTMLEndRowOfCells()
            iLine += 1
            iRowCount += 1
            ' iLine counts member rows only, so the blank spacer row follows every fourth member.
            If iLine Mod 4 = 0 Then
                sText &= HTMLFunctions.HTMLBlankLine("0")

                iRowCount += 1
                ' iRowCount counts title rows, member rows and one blank row per four members, so
                ' each group of four adds 5. Starting from 2, it first reaches 48 after ten groups
                ' (2 + 50 = 52), so a page holds 40 members. No page break follows the last
                ' member.
                If iRowCount >= 48 And I < Members.Count - 1 Then
                    sText &= HTMLFunctions.HTMLEndPrintableTable()
                    sText &= HTMLFunctions.HTMLInsertPageBreakH6WithBreak()
                    ' The counter restarts so that, after the two title rows are re-added below,
                    ' the new page counts exactly as the first page did.
                    iRowCount = 0
                    sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", True, False, False, "")
                    sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
                    sText &= HTMLFunctions.HTMLCellSpan("7~c", myEventData.LeagueName, "25", 0)
                    iRowCount += 1
                    sText &= HTMLFunctions.HTMLCellSpan("7~c", "Roster as of " & myEventData.LastDate, "25", 0)
                    iRowCount += 1
                    If myEventData.LeagueType = LeagueTypes.Slope Then
                        sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Hdcp~l|Address~l|Spouse~l|Cell~l|Home~l|Work~l", "25", 0)
                    Else
                        sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Quota~l|Address~l|Spouse~l|Cell~l|Home~l|Work~l", "25", 0)
                    End If
                    sText &= HTMLFunctions.HTMLEndRowOfCells()
                End If
            End If
        Next I

        ' The table and page are closed even when no members were returned. In that case the file
        ' still holds the title rows and the column header.
        sText &= HTMLFunctions.HTMLEndPrintableTable()
        sText &= HTMLFunctions.HTMLEndPrintablePage(False)
        BufferUploadTextToFile("DataFiles/Roster.html", sText, True)

        Exit Function
' Any runtime error jumps here and is raised again with the routine name put before the
' description. Nothing is uploaded when the error comes before the upload call.
ErrorHandler:
        If Err.Number Then
            Err.Raise(Err.Number, , "PostRosterToSite " & Err.Description)
        End If
    End Function

    ''' <summary>
    ''' Appends a one-column, full-width table with three centered title rows (league, date, course
    ''' list) and returns 3. This is the starting row count for each results page.
    ''' </summary>
    Private Function PostResultsHeader(ByRef sText As String, ByVal dDate As String, ByVal sCourse As String) As Integer
        Dim iRowCount As Integer = 0
        Dim sTabDef As String = _
            "100%,c"

        sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", False, True, False, "")
        sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
        Dim sSpan As String = "1~c"
        sText &= HTMLFunctions.HTMLCellSpan(sSpan, myEventData.LeagueName, "30", 0)
        iRowCount += 1
        sText &= HTMLFunctions.HTMLCellSpan(sSpan, "Results from " & dDate, "30", 0)
        iRowCount += 1
        sText &= HTMLFunctions.HTMLCellSpan(sSpan, sCourse, "30", 0)
        iRowCount += 1
        sText &= HTMLFunctions.HTMLEndPrintableTable()
        Return iRowCount
    End Function

    ''' <summary>
    ''' Fetches the result rows for LastDate, the member list and the course list, and uploads a
    ''' results table to DataFiles/Results.html. Result fields used: 0 is matched to member field 0;
    ''' 2 is the score and 3 the points; 4 and 5 are matched to tee fields 2 and 1; 6 is the course
    ''' number; 7 through 12 hold the six pool amounts.
    ''' </summary>
    Public Function PostResultsToSite() As String

        On Error GoTo ErrorHandler
        Dim sText As String = ""
        Dim Weeks As ArrayList = New ArrayList
        Dim Members As ArrayList = New ArrayList
        Dim Teams As ArrayList = New ArrayList
        Dim sCourses As ArrayList = New ArrayList
        Dim iRes As Integer = 0
        Dim Result() As String
        Dim Course() As String
        Dim sCourse As String = ""
        Dim sCourseNum As String = ""

        sText &= HTMLFunctions.HTMLStartPrintablePage(12, "Courier New", False, "Results")

        ' LastDate is converted to yyyy-MM-dd for the query string. A value that cannot be read as
        ' a date throws here and goes to the handler.
        Dim fiscal As String = Convert.ToDateTime(myEventData.LastDate).ToString("yyyy-MM-dd")
        LoadArrayFromPage("/GetResultsFromDate.asp?myDate=" & fiscal, Weeks, False)
        LoadArrayFromPage("/GetMembers.asp?", Members, False)
        LoadArrayFromPage("/GetCourses.asp?", sCourses, False)
        If Weeks.Count > 0 Then
            For i = 0 To Weeks.Count - 1
                Result = Split(Weeks(i), ",")
                If sCourses.Count > 0 Then
                    ' The course loop starts at index 2, so the first two entries of the course
                    ' list are never compared.
                    For j = 2 To sCourses.Count - 1
                        Course = Split(sCourses(j), ",")
                        ' Val compares the values as numbers, so "05" matches "5", and text that
                        ' is not numeric counts as 0.
                        If Val(Result(6)) = Val(Course(0)) Then
                            If sCourse = "" Then
                                sCourse = Course(1)
                                sCourseNum = Course(0)
                            Else
                                ' The name is matched whole against those already listed. Every
                                ' distinct course from that date is joined with commas in both
                                ' sCourse and sCourseNum.
                                If (", " & sCourse & ", ").Contains(", " & Course(1) & ", ") = False Then
                                    ' For example, results at course 3, then 5, then 3 again give
                                    ' sCourse "X, Y" and sCourseNum "3, 5". The second match on 3
                                    ' adds nothing.
                                    sCourse &= ", " & Course(1)
                                    sCourseNum &= ", " & Course(0)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End If
        ' This covers both an empty result set and results whose course number matched no course
        ' entry.
        If sCourse = "" Then
            sCourse = myEventData.NextCourseName
            sCourseNum = myEventData.NextCourseNum
        End If

        If Weeks.Count > 0 Then
            Dim iLine As Integer = PostResultsHeader(sText, myEventData.LastDate, sCourse)

            Dim sTabDef As String = _
                    "250,l,60,c,60,c"

            ' One 90-wide column is added for each pool whose used flag is the string "True", so
            ' the table has 3 to 9 columns. The header loops use the same order so that names and
            ' amounts line up.
            For I = 0 To 5
                If myPools.P(I).used = "True" Then
                    sTabDef &= ",90,c"
                End If
            Next I
            sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", True, True, False, "")
            sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
            ' League type 1 shows the raw score (field 2). Every other type shows points (field
            ' 3), both here and in each data row.
            Select Case myEventData.LeagueType
                Case 1
                    sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Tee~c|Score~c", "30", 0)
                Case Else
                    sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Tee~c|Points~c", "30", 0)
            End Select
            For I = 0 To 5
                If myPools.P(I).used = "True" Then
                    sText &= HTMLFunctions.HTMLAppendCells(myPools.P(I).name & "~r", 0)
                End If
            Next I
            sText &= HTMLFunctions.HTMLEndRowOfCells()
            iLine += 1

            Dim sName As String = ""
            Dim sTee As String = ""
            Dim K As Integer = 0
            Dim J As Integer = 0
            Dim sGetMembers() As String
            Dim sGetTeams() As String
            Result = Split(Weeks(0), ",")
            ' The tee list is loaded once, before the row loop, using the course numbers gathered
            ' above.
            LoadAllTeesIntoList(Teams, sCourseNum)
            For I = 0 To Weeks.Count - 1
                Application.DoEvents()
                Result = Split(Weeks(I), ",")
                sName = ""
                sTee = ""
                ' A linear search of all members for each result row. The first member whose field
                ' 0 matches after trimming supplies the name, written as field 1, comma, field 2.
                For J = 0 To Members.Count - 1
                    sGetMembers = Split(Members(J), ",")
                    ' sName and sTee are cleared for each row, so a row with no matching
                    ' member or tee shows a blank value.
                    If Trim(Result(0)) = Trim(sGetMembers(0)) Then
                        sName = sGetMembers(1) & ", " & sGetMembers(2)
                        Exit For
                    End If
                Next J
                For J = 0 To Teams.Count - 1
                    sGetTeams = Split(Teams(J), ",")
                    ' A tee matches only when both pairs of trimmed fields are equal. Field 3 of
                    ' that tee entry is the label shown.
                    If Trim(Result(4)) = Trim(sGetTeams(2)) And Trim(Result(5)) = Trim(sGetTeams(1)) Then
                        sTee = sGetTeams(3)
                        Exit For
                    End If
                Next J
                Select Case myEventData.LeagueType
                    Case 1
                        sText &= HTMLFunctions.HTMLStartRowOfCells(sName & "~l|" & sTee & "~c|" & Result(2) & "~c", "0", 0)
                    Case Else
                        sText &= HTMLFunctions.HTMLStartRowOfCells(sName & "~l|" & sTee & "~c|" & Result(3) & "~c", "0", 0)
                End Select

                For K = 0 To 5
                    If myPools.P(K).used = "True" Then
                        ' CDbl throws on an empty or non-numeric pool value, which abandons the
                        ' whole page through the handler. Otherwise, for example, 12.5 is written
                        ' back into Result as "12.50".
                        Result(7 + K) = Format(CDbl(Result(7 + K)), "0.00")
                        sText &= HTMLFunctions.HTMLAppendCells(Result(7 + K) & "~r", 0)
                    End If
                Next K
                sText &= HTMLFunctions.HTMLEndRowOfCells()
                iRes += 1
                iLine += 1
                If iRes Mod 4 = 0 Then
                    sText &= HTMLFunctions.HTMLBlankLine("0")
                    iLine += 1
                    ' The header gives 3 and the column header 1, so iLine starts at 4. Each group
                    ' of four results adds 5, so the first time iLine reaches 38 is after 7 groups
                    ' (4 + 35 = 39). A page therefore holds 28 results, and each later page starts
                    ' again at 4.
                    If iLine >= 38 Then
                        sText &= HTMLFunctions.HTMLEndPrintableTable()
                        iLine = PostResultsHeader(sText, myEventData.LastDate, sCourse)
                        ' The third argument of the new table depends on how many results remain
                        ' from the current index. For example, with 60 results and a break at I =
                        ' 27, 33 remain, so True is passed.
                        If Weeks.Count - I > 29 Then
                            sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", True, True, False, "")
                        Else
                            sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", False, True, False, "")
                        End If
                        sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
                        Select Case myEventData.LeagueType
                            Case 1
                                sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Tee~c|Score~c", "30", 0)
                            Case Else
                                sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Tee~c|Points~c", "30", 0)
                        End Select
                        For k = 0 To 5
                            If myPools.P(k).used = "True" Then
                                sText &= HTMLFunctions.HTMLAppendCells(myPools.P(k).name & "~r", 0)
                            End If
                        Next k
                        sText &= HTMLFunctions.HTMLEndRowOfCells()
                        iLine += 1
                    End If
                End If
            Next I
            sText &= HTMLFunctions.HTMLEndPrintableTable()
            sText &= HTMLFunctions.HTMLEndPrintablePage(False)
            BufferUploadTextToFile("DataFiles/Results.html", sText, True)
        Else
            MB("There are no Scores from " & myEventData.LastDate & ". You may need to reset the 'Last Event Date'", False, 0)
            BufferUploadTextToFile("DataFiles/Results.html", sText, True)
        End If
        Exit Function
ErrorHandler:
        ' Re-raises the error with the description prefixed by "Error" instead of the routine
        ' name.
        If Err.Number Then
            Err.Raise(Err.Number, , "Error" & Err.Description)
        End If
    End Function

    ''' <summary>
    ''' Appends a one-column title table with the league name and a date range, and returns 2. When
    ''' NextDate is later than today, the range ends at LastDate, so a future event date is never
    ''' shown.
    ''' </summary>
    Private Function PostStandingsHeader(ByRef sText As String, ByVal dDate As String) As Integer
        Dim iLine As Integer = 0
        Dim sTabDef As String = _
            "100%,c"

        sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", False, True, False, "")
        sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
        Dim dNow As Date = Today()
        Dim sNextDate As String = ""

        If myEventData.NextDate > dNow Then
            sNextDate = myEventData.LastDate
        Else
            sNextDate = myEventData.NextDate
        End If
        Dim sSpan As String = "1~c"
        sText &= HTMLFunctions.HTMLCellSpan(sSpan, myEventData.LeagueName, "30", 0)
        iLine += 1
        sText &= HTMLFunctions.HTMLCellSpan(sSpan, "Standings from " & dDate & " to " & sNextDate, "30", 0)
        iLine += 1
        sText &= HTMLFunctions.HTMLEndPrintableTable()
        Return iLine
    End Function
    ''' <summary>
    ''' Fetches the member list, then calls GetWinnings once per member for the fiscal year. It
    ''' totals each member's values per pool, sorts the members and writes them to
    ''' DataFiles/Standings.html. It makes one server request per member, so the run time grows with
    ''' the roster.
    ''' </summary>
    Public Function PostStandingsToSite() As String
        On Error GoTo ErrorHandler
        Dim sText As String = ""
        Dim iSp As Integer = 0
        Dim Standing As String()
        Dim Members As ArrayList = New ArrayList

        sText &= HTMLFunctions.HTMLStartPrintablePage(12, "Courier New", False, "Standings")

        LoadArrayFromPage("/GetPersonalData.asp?", Members, True)

        ' Fiscal is the season start. It is formatted as yyyy-MM-dd for the query and as
        ' MM/dd/yyyy for the title.
        Dim sUseDate As Date = myEventData.Fiscal
        Dim sFiscal As String = Format(sUseDate, "yyyy-MM-dd")
        Dim iLine As Integer = PostStandingsHeader(sText, Format(sUseDate, "MM/dd/yyyy"))

        Dim sTabDef As String = _
                    "20,c,250,l,60,c,90,c"

        For I = 0 To 5
            If myPools.P(I).used = "True" Then
                sTabDef &= ",90,c"
            End If
        Next I
        sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", True, True, False, "")
        sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
        sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Events~c", "30", 1)
        For I = 0 To 5
            If myPools.P(I).used = "True" Then
                sText &= HTMLFunctions.HTMLAppendCells(myPools.P(I).name & "~c", 0)
            End If
        Next I
        ' A Total column is shown only when more than one pool is counted. The per-event column
        ' appears only for the league names tested below, and the data rows use the same
        ' conditions so the columns stay aligned.
        If myPools.qty > 1 Then
            sText &= HTMLFunctions.HTMLAppendCells("Total~c", 0)
        End If
        If myEventData.LeagueName = "Trunk Slammers" Or _
            myEventData.LeagueName = "Hillbilly Golf" Or _
            myEventData.LeagueName = "Hillbilly Golf" Then
            sText &= HTMLFunctions.HTMLAppendCells("Per Event~c", 0)
        End If
        sText &= HTMLFunctions.HTMLEndRowOfCells()
        iLine += 1

        ' In VB this declares Members.Count + 1 lists. Only indices 0 to Members.Count - 1 are
        ' created and read.
        Dim ar(Members.Count) As ArrayList
        For I = 0 To Members.Count - 1
            ar(I) = New ArrayList
        Next I
        Dim R(6) As Double
        Dim L As Integer = 0
        Dim n As Integer = 0
        Dim t As Double = 0
        Dim arList As ArrayList = New ArrayList
        For I = 0 To Members.Count - 1

            Standing = Split(Members(I), "|")
            LoadArrayFromPage("/GetWinnings.asp?fiscaldate=" & sFiscal & "&mn=" & Standing(0), ar(I), False)
            ' The number of winnings lines returned for a member becomes that member's event
            ' count.
            n = ar(I).Count
            For J = 0 To ar(I).Count - 1
                Dim sWin() As String = Split(ar(I)(J), ",")
                L = 0
                ' Values are added by position, so the first value of each line goes to R(0), the
                ' second to R(1), and so on. For example, lines "1,2" and "3,0.5" give R(0) = 4,
                ' R(1) = 2.5 and n = 2. A line with more than seven values overflows R and raises
                ' an error.
                For Each sVal As String In sWin
                    R(L) = R(L) + Val(sVal)
                    L += 1
                Next

            Next
            t = 0
            For m As Integer = 0 To 5
                t += R(m)
            Next
            ' The built row has fields 0 and 1 for the name, 2 for events, 3 to 8 for the pools
            ' and 9 for the total. Names must not contain commas, because the row is split on
            ' commas again below.
            arList.Add(Standing(2) & "," & Standing(1) & "," & n & "," & R(0) & "," & R(1) & "," & R(2) & "," & R(3) & "," & R(4) & "," & R(5) & "," & t)
            For j = 0 To 5 'reset R
                R(j) = 0
            Next
        Next
        ' The SortBy setting defaults to "1". "Total" sorts on field 9, and a number N sorts on
        ' field 2 + N, so "1" sorts on the first pool. Any other non-numeric value makes CInt
        ' throw. Sorting is from highest to lowest.
        Dim sSort As String = GetIniSetting("1", sIniFileName, "Settings", "SortBy")
        If sSort = "Total" Then
            SortArrayListByFieldValueHighToLow(arList, 9, ",")
        Else
            SortArrayListByFieldValueHighToLow(arList, 2 + CInt(sSort), ",")
        End If

        For I = 0 To arList.Count - 1
            Standing = Split(arList(I), ",")
            ' Members with no events are left out and do not count toward the spacer rows or the
            ' page length.
            If Val(Standing(2)) > 0 Then
                sText &= HTMLFunctions.HTMLStartRowOfCells(Standing(0) & ", " & Standing(1) & "~l|" & Standing(2) & "~c", "20", 1)
                For J = 0 To 5
                    If myPools.P(J).used = "True" Then
                        Standing(3 + J) = Format(CDbl(Standing(3 + J)), "0.00")
                        sText &= HTMLFunctions.HTMLAppendCells(Standing(3 + J) & "~c", 0)
                    End If
                Next J
                If myPools.qty > 1 Then
                    Standing(9) = Format(CDbl(Standing(9)), "0.00")
                    sText &= HTMLFunctions.HTMLAppendCells(Standing(9) & "~c", 0)
                End If
                If myEventData.LeagueName = "Trunk Slammers" Or _
                    myEventData.LeagueName = "Hillbilly Golf" Or _
                    myEventData.LeagueName = "Hillbilly Golf" Then
                    ' Per event is the total divided by events, and events is above 0 here because
                    ' of the check above. For example, 45.5 over 7 events shows 6.50.
                    sText &= HTMLFunctions.HTMLAppendCells(Format(CDbl(Standing(9)) / CInt(Standing(2)), "0.00") & "~c", 0)
                End If
                sText &= HTMLFunctions.HTMLEndRowOfCells()
                iSp += 1
                iLine += 1
                If iSp Mod 4 = 0 Then
                    sText &= HTMLFunctions.HTMLBlankLine("15")
                    iLine += 1
                    ' The header gives 2 and the column header 1, so iLine starts at 3. Seven
                    ' groups of four reach 3 + 35 = 38, so each page holds 28 members before an
                    ' explicit page break and a repeated header.
                    If iLine >= 38 Then
                        sText &= HTMLFunctions.HTMLEndPrintableTable()
                        sText &= HTMLFunctions.HTMLInsertPageBreakH6WithBreak()
                        iLine = PostStandingsHeader(sText, Format(sUseDate, "MM/dd/yyyy"))
                        sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", True, True, False, "")
                        sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
                        sText &= HTMLFunctions.HTMLStartRowOfCells("Name~l|Events~c", "30", 1)
                        For iPool = 0 To 5
                            If myPools.P(iPool).used = "True" Then
                                sText &= HTMLFunctions.HTMLAppendCells(myPools.P(iPool).name & "~r", 0)
                            End If
                        Next iPool
                        If myPools.qty > 1 Then
                            sText &= HTMLFunctions.HTMLAppendCells("Total~r", 0)
                        End If
                        If myEventData.LeagueName = "Trunk Slammers" Or _
                            myEventData.LeagueName = "Hillbilly Golf" Or _
                            myEventData.LeagueName = "Hillbilly Golf" Then
                            sText &= HTMLFunctions.HTMLAppendCells("Per Event~r", 0)
                        End If
                        sText &= HTMLFunctions.HTMLEndRowOfCells()
                        iLine += 1
                    End If
                End If
            End If
        Next I

        sText &= HTMLFunctions.HTMLEndPrintableTable()
        sText &= HTMLFunctions.HTMLEndPrintablePage(False)
        BufferUploadTextToFile("DataFiles/Standings.html", sText, True)
        Exit Function
ErrorHandler:
        If Err.Number Then
            Err.Raise(Err.Number, , "PostStandingsToSite " & Err.Description)
        End If

    End Function


    ''' <summary>
    ''' Appends the header table of a printed sign-up sheet with underscore blanks to fill in by
    ''' hand, using the caller's column definition. Page 0 gets the league title, the date line and
    ''' the course line, and returns 4. Any later page gets only a "Continued" title and returns 2.
    ''' In both cases the Nxt Wk/Tee/Score and pool-name header row follows.
    ''' </summary>
    Private Function PostSignUpHeader(ByVal sTabDef As String, ByRef sText As String,
                                      ByVal dDate As String, ByVal iPage As Integer) As Integer
        Dim iLine As Integer = 0

        sText &= HTMLFunctions.HTMLStartPrintableTable("0", "c", False, True, False, "")
        sText &= HTMLFunctions.HTMLDefineCellsWidthAndJust(sTabDef)
        If iPage = 0 Then
            ' The title spans are fixed at 10 columns whatever sTabDef defines.
            sText &= HTMLFunctions.HTMLCellSpan("10~c", myEventData.LeagueName, "30", 0)
            iLine += 1
        Else
            sText &= HTMLFunctions.HTMLCellSpan("10~c", myEventData.LeagueName & " Sign Up Continued", "30", 0)
            iLine += 1
        End If
        If iPage = 0 Then
            sText &= HTMLFunctions.HTMLCellSpan("10~c", "Results from ___/___/___ Sign Up for ___/___/___", "30", 0)
        End If
        If iPage = 0 Then
            iLine += 1
        End If
        If iPage = 0 Then
            sText &= HTMLFunctions.HTMLCellSpan("10~c", "Next Course ___________________ 1st Time _____", "30", 0)
        End If
        If iPage = 0 Then
            iLine += 1
        End If
        sText &= HTMLFunctions.HTMLStartRowOfCells("Nxt Wk~c|Tee~c|Score~c", "30", 1)
        For I = 0 To 5
            If myPools.P(I).used = "True" Then
                sText &= HTMLFunctions.HTMLAppendCells(myPools.P(I).name & "~c", 0)
            End If
        Next I
        sText &= HTMLFunctions.HTMLEndRowOfCells()
        iLine += 1
        sText &= HTMLFunctions.HTMLEndPrintableTable()
        Return iLine
    End Function

End Module
