' Builds league reports from comma- or pipe-separated lines that LoadArrayFromPage fetches: an
' HTML handicap report returned as one string, plus three fixed-width text files (sign-up sheet,
' roster, handicap list) written through a StreamWriter. Every report keeps a running line count.
' When the count passes a per-report threshold, the report breaks or pads the page and writes its
' header again, so each text header helper must return how many lines it wrote. For each player,
' the HTML report sorts score differentials held as integer tenths, averages the lowest few into a
' league index (or quota) and a second index, and marks the scores it used with asterisks. Option
' Strict Off allows the implicit conversions used throughout: ArrayList Object entries to String,
' and date text to DateTime.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Module ReportRoutines

    ' *********************************************************************************************
    ' * CreateHandicapHTMLReport
    ' *    Creates a HTML Version of The Handicaps Report
    ' *
    ' * Parameters:
    ' *    none
    ' *
    ' * Returns:
    ' *    String = The HTML File containing the Handicaps of the League
    ' *
    ' *********************************************************************************************
    Function CreateHandicapHTMLReport() As String

        Dim TotalHandicap As Double
        Dim TotalNewHandicap As Double
        Dim NewHandicap As Double
        Dim iNewIndexUse As Integer
        Dim ScoresUsed As Integer
        Dim HighItemCount As Integer
        Dim HighCount As Integer
        Dim iNewIndexNum As Integer
        Dim x As Integer
        Dim iLeagueType As Integer
        Dim u As Integer
        Dim ScoreArray() As Double
        Dim NewScoreArray() As Double
        Dim dTemp As Double
        Dim LeagueSheets() As String
        Dim SFields() As String
        Dim dDate As DateTime
        Dim iLinesPerPage As Integer

        Dim HandicapArray As ArrayList
        Dim players As ArrayList
        Dim NewPlayers As New ArrayList

        Dim i, j As Integer
        Dim iGoWayBackTeeOff As Integer
        Dim iWholeGame As Integer
        Dim iHoleInOneFudge As Double
        Dim iHoles As Integer

        ' Error Handler
        On Error GoTo CreateHandicapHTMLReportERR

        'Fetch actual number of holes on course....
        If (GALVOVIOVariables.myEventData.NineHoleLeague) Then iHoles = 9 Else iHoles = 18

        ' Get Players
        players = New ArrayList
        ' Each player line is comma-separated. Field 0 is the member number passed to
        ' GetPlayerScores, and fields 1 and 2 are the name parts printed in the status bar and the
        ' player title row.
        Functions.LoadArrayFromPage("/GetActive.asp?", players, False)

        ' Multiplier applied only to the slope-league averages; at 1 it leaves them unchanged.
        iHoleInOneFudge = 1
        ' x counts rows on the current printed page. Once it exceeds 42, a page break is inserted
        ' and x restarts at 0. u counts the breaks.
        iLinesPerPage = 42
        ' Initial value only; each player with scores gets a new value from the table below.
        iGoWayBackTeeOff = 8

        HandicapArray = New ArrayList

        ' Get the defaults (for League Index Handicaps Only)
        iNewIndexUse = GALVOVIOVariables.myEventData.UseableScores
        ' iNewIndexUse starts at the league's UseableScores for the footer text, but is recomputed
        ' for every player who has scores.
        iNewIndexNum = GALVOVIOVariables.myEventData.MaxScores
        iLeagueType = GALVOVIOVariables.myEventData.LeagueType

        i = 0
        j = 0
        x = 0
        u = 0

        ' Page Header
        Dim HandicapHTML As String
        Dim PrintColumnDef As String

        ' Eight columns match the "8~c" title span: course number, course name, then one cell for
        ' each tee triple appended below.
        PrintColumnDef = "50,c,250,l,95,c,95,c,95,c,95,c,95,c,95,c"

        HandicapHTML = HTMLFunctions.HTMLStartPrintablePage(10, "Arial Narrow", False, "Handicaps")

        HandicapHTML &= HTMLFunctions.HTMLStartPrintableTable("1", "c", True)
        HandicapHTML &= HTMLFunctions.HTMLDefineCellsWidthAndJust(PrintColumnDef)

        HandicapHTML &= HTMLFunctions.HTMLStartRowCellSpan("8~c", "Handicaps as of " & GALVOVIOVariables.myEventData.LastDate, "20")

        HandicapHTML &= HTMLFunctions.HTMLEndRowOfCells()
        x = x + 1
        HandicapHTML &= HTMLFunctions.HTMLStartRowOfCells("Course #~c|Course Name~l", "20")
        HandicapHTML &= HTMLFunctions.HTMLAppendCellSpan("4~c", "Tees / Course Rating / Slope Rating")
        HandicapHTML &= HTMLFunctions.HTMLEndRowOfCells()
        x = x + 1

        'Go get list of courses used in league....
        Dim CourseList As ArrayList

        CourseList = New ArrayList
        Functions.LoadArrayFromPage("/GetCourses.asp?", CourseList, False)

        ' Both removals happen only when more than one line came back; a single line is kept as it
        ' is.
        If CourseList.Count > 1 Then
            'Remove managerial and total lines
            CourseList.RemoveAt(0)
            CourseList.RemoveAt(0)
        End If
        'Sort records by course number
        Call Functions.SortArrayListByFieldValueLowToHigh(CourseList, 0, ",")
        Dim TeeList As New ArrayList
        For i = 0 To CourseList.Count - 1
            LeagueSheets = Split(CourseList(i), ",")
            'update course info line....
            TeeList.Clear()
            ' Replaces TeeList with the tee lines for the course number in field 0; the Clear
            ' above stops one course's tees leaking into the next.
            FunctionsProprietary.GetTeeList(TeeList, LeagueSheets(0))
            Dim Tees() As String = DirectCast(TeeList.ToArray(GetType(String)), String())
            j = 0
            For Each sLine As String In Tees
                Dim TeeFields() As String = sLine.Split(","c)
                ' Only tee lines with 5, 7 or 8 comma fields count; others are ignored. For
                ' example, "a,125,70.1,White,b" appends ",W/70.1/125": the first letter of field
                ' 3, then field 2, then field 1.
                If UBound(TeeFields) = 4 Or UBound(TeeFields) = 6 Or UBound(TeeFields) = 7 Then
                    'appen tee name and rating #s to course line in second part
                    CourseList(i) = CourseList(i) & "," & Left(TeeFields(3), 1) & "/" & TeeFields(2) & "/" & TeeFields(1)
                End If
                j = j + 1
            Next sLine
        Next i

        'Print list of courses used....
        For i = 0 To CourseList.Count - 1
            LeagueSheets = Split(CourseList(i), ",")
            ' One table row per course: field 0 goes in the first cell, and each remaining field,
            ' including every appended tee triple, gets its own centred cell.
            HandicapHTML &= HTMLFunctions.HTMLStartRowOfCells("" & LeagueSheets(0) & "~c", "15")
            For j = 1 To UBound(LeagueSheets)
                HandicapHTML &= HTMLFunctions.HTMLAppendCells("" & LeagueSheets(j) & "~c")
            Next j
            HandicapHTML &= HTMLFunctions.HTMLEndRowOfCells()
            x = x + 1

            'Page break logic
            If x > iLinesPerPage Then
                HandicapHTML &= HTMLFunctions.HTMLEndPrintableTable()
                HandicapHTML &= HTMLFunctions.HTMLInsertPageBreakH6WithBreak()
                x = 0
                u = u + 1

                ' New page, new header
                HandicapHTML &= HTMLFunctions.HTMLStartPrintableTable("1", "c", True)

                HandicapHTML &= HTMLFunctions.HTMLDefineCellsWidthAndJust(PrintColumnDef)

                'print header
                HandicapHTML &= HTMLFunctions.HTMLStartRowCellSpan("8~c", "Handicaps as of " & GALVOVIOVariables.myEventData.LastDate, "20")

                HandicapHTML &= HTMLFunctions.HTMLEndRowOfCells()
                x = x + 1
                HandicapHTML &= HTMLFunctions.HTMLStartRowOfCells("Course #~c|Course Name~l", "20")
                HandicapHTML &= HTMLFunctions.HTMLAppendCellSpan("4~c", "Tees / Course Rating / Slope Rating")
                HandicapHTML &= HTMLFunctions.HTMLEndRowOfCells()
                x = x + 1
            End If
        Next


        ' Make sure there's not just one line at the end of the page
        HandicapHTML &= HTMLFunctions.HTMLEndPrintableTable()
        ' A player block takes six lines: title row, four grid rows and a spacer. If fewer than
        ' six lines remain (x above 36), a new page starts before the footer.
        If x > iLinesPerPage - 6 Then
            HandicapHTML &= HTMLFunctions.HTMLInsertPageBreakH6WithBreak()
            x = 0
            u = u + 1
        End If

        ' Print Footer
        If iLeagueType = LeagueTypes.Slope Then
            HandicapHTML &= HTMLFunctions.HTMLTextLine("c", "|* Used in League Handicap Index (" & iNewIndexUse & " of " & iNewIndexNum & ") --- *|* " & "Used In USGA Index (10 of 20) and League Handicap Index. Number after Course Number is Conditions Factor.")
        Else
            HandicapHTML &= HTMLFunctions.HTMLTextLine("c", "* Used in League Quota")
        End If

        ' The footer line and its spacing are counted as three lines.
        x = x + 3

        ' Lets the 21-column definition below be built once, on the first player that has scores.
        Dim bFirstRecord As Boolean = True

        For i = 0 To players.Count - 1
            HandicapArray.Clear()

            Dim PlayerData As New ArrayList
            Dim drPlayers() As String
            drPlayers = Split(players(i), ",")

            My.Forms.frmMain.ToolStripStatusLabel5.Text = "Adding Handicap for " & drPlayers(1) & " " & drPlayers(2)

            ' DoEvents lets the status label repaint and the form respond between the per-player
            ' fetches.
            Application.DoEvents()

            ' Score rows are comma-separated. Field 0 must be non-zero; field 1 is the date; field
            ' 2 the score (slope) or field 3 (quota); fields 4 and 5 feed the slope formula; field
            ' 6 is the course; field 14 is appended after "/".
            Functions.LoadArrayFromPage("/GetPlayerScores.asp?membernumber=" & drPlayers(0), PlayerData, True)

            'Adjust Actual number of useable scores if playing less than the MaxScores....use League Index Settings
            Dim iMaxActualLastLimit As Integer = iNewIndexNum
            ' iNewPlayerCount becomes min(20, rows) and iMaxActualLastLimit becomes min(MaxScores,
            ' rows). For example, 14 rows with MaxScores 10 give 14 and 10.
            Dim iNewPlayerCount As Integer = 20

            If PlayerData.Count < iNewPlayerCount Then iNewPlayerCount = PlayerData.Count
            If PlayerData.Count < iNewIndexNum Then iMaxActualLastLimit = PlayerData.Count

            'Go use actual number of usable spaceholders....
            If iNewPlayerCount > 0 Then
                ' Sets how many of the lowest differentials feed the second index. For example, 14
                ' scores use 5 and 20 use 8. One to four scores give 0, which makes that index
                ' 0.0.
                Select Case iNewPlayerCount
                    Case 0 To 4
                        iGoWayBackTeeOff = 0
                    Case 5 To 6
                        iGoWayBackTeeOff = 1
                    Case 7 To 8
                        iGoWayBackTeeOff = 2
                    Case 9 To 10
                        iGoWayBackTeeOff = 3
                    Case 11 To 12
                        iGoWayBackTeeOff = 4
                    Case 13 To 14
                        iGoWayBackTeeOff = 5
                    Case 15 To 16
                        iGoWayBackTeeOff = 6
                    Case 17
                        iGoWayBackTeeOff = 7
                    Case 18
                        iGoWayBackTeeOff = 8
                    Case 19
                        iGoWayBackTeeOff = 8
                    Case 20
                        iGoWayBackTeeOff = 8
                End Select

                ' Sets how many of the lowest league differentials are averaged. For example, 8
                ' gives 5, 12 gives 7 and 20 gives 8. A value of 10 takes the first matching case
                ' (9 To 10) and gives 6.
                Select Case iMaxActualLastLimit
                    Case 0 To 2
                        iNewIndexUse = 0
                    Case 3 To 4
                        iNewIndexUse = 1
                    Case 5
                        iNewIndexUse = 2
                    Case 6
                        iNewIndexUse = 3
                    Case 7
                        iNewIndexUse = 4
                    Case 8
                        iNewIndexUse = 5
                    Case 9 To 10
                        iNewIndexUse = 6
                    Case 10 To 12
                        iNewIndexUse = 7
                    Case 13 To 15
                        iNewIndexUse = 8
                    Case 16 To 19
                        iNewIndexUse = 8
                    Case 20
                        iNewIndexUse = 8
                End Select

                ' The table value is capped at the league's UseableScores; for example, a table
                ' value of 8 with UseableScores 5 gives 5.
                If iNewIndexUse > GALVOVIOVariables.myEventData.UseableScores Then iNewIndexUse = GALVOVIOVariables.myEventData.UseableScores

                ' Quota leagues average every score inside the MaxScores limit instead of the
                ' lowest few.
                If iLeagueType = LeagueTypes.Quota Then
                    iNewIndexUse = iMaxActualLastLimit
                    If PlayerData.Count < iNewIndexUse Then iNewIndexUse = PlayerData.Count
                End If
                '**********************************************************

                ' Compute the player's Handicap
                ReDim ScoreArray(iNewPlayerCount)
                ReDim NewScoreArray(iNewPlayerCount)

                For j = 0 To iNewPlayerCount - 1
                    SFields = Split(PlayerData(j), ",")

                    ' Grab valid dates only
                    If CInt(SFields(0)) <> 0 Then

                        If iLeagueType = LeagueTypes.Slope Then
                            'Use AVG Course Rate or GolfDigest diff....not World Handicap System
                            If GALVOVIOVariables.bUseGNewWorldHandicap = False Then
                                ' Differential = (score − field 4) × iAvgCourseRate ÷ field 5. For
                                ' example, (90 − 72.0) × 113 ÷ 130 gives 15.646.
                                ScoreArray(j) = ((CInt(SFields(2)) - Val(SFields(4))) * GALVOVIOVariables.iAvgCourseRate) / CInt(SFields(5))
                            Else
                                ScoreArray(j) = ComputeWorldDifferential(iHoles, SFields(2), SFields(5), Val(SFields(4)), SFields(14))
                            End If

                            ' Stored as whole tenths through CInt, which rounds to nearest and
                            ' sends halves to even: 15.646 becomes 156 and displays as "15.6". The
                            ' marking loops then compare Val of that text with the array value ÷
                            ' 10.
                            ScoreArray(j) = CInt(ScoreArray(j) * 10)
                            ' Each display row holds date, score, differential and course, which
                            ' are the four fields that grid rows q = 0..3 print. Slope rows add
                            ' "/" and field 14 to the course.
                            HandicapArray.Add(SFields(1) & "," & SFields(2) & "," & Format(Val(ScoreArray(j)) / 10, "0.0") & "," & SFields(6) & "/" & SFields(14))
                        Else
                            ' Actual Scores (LeagueType = 2)
                            ScoreArray(j) = Val(SFields(3)) * 10
                            HandicapArray.Add(SFields(1) & "," & SFields(3) & "," & Format(Val(ScoreArray(j)) / 10, "0.0") & "," & SFields(6))
                        End If
                    End If
                Next

                ' Set up HCP Comp Array
                For j = 0 To iNewPlayerCount - 1
                    SFields = Split(PlayerData(j), ",")

                    ' Grab valid dates only
                    If CInt(SFields(0)) <> 0 Then

                        ' Compute Score
                        If iLeagueType = LeagueTypes.Slope Then
                            'Use AVG Course Rate or GolfDigest diff....not World Handicap System
                            If GALVOVIOVariables.bUseGNewWorldHandicap = False Then
                                NewScoreArray(j) = ((CInt(SFields(2)) - Val(SFields(4))) * GALVOVIOVariables.iAvgCourseRate) / CInt(SFields(5))
                            Else
                                NewScoreArray(j) = ComputeWorldDifferential(iHoles, SFields(2), SFields(5), Val(SFields(4)), SFields(14))
                            End If


                            NewScoreArray(j) = CInt(NewScoreArray(j) * 10)
                        Else
                            ' Actual Scores (LeagueType = 2)
                            NewScoreArray(j) = Val(SFields(3)) * 10
                        End If
                    End If
                Next

                ' Sort the ScoreArray to this person's scores (low to high)
                For HighCount = 0 To iMaxActualLastLimit - 1
                    For HighItemCount = 0 To iMaxActualLastLimit - 2
                        If ScoreArray(HighItemCount + 1) < ScoreArray(HighItemCount) Then
                            dTemp = ScoreArray(HighItemCount)
                            ScoreArray(HighItemCount) = ScoreArray(HighItemCount + 1)
                            ScoreArray(HighItemCount + 1) = dTemp
                        End If
                    Next HighItemCount
                Next HighCount

                'Sort the NewScoreArray Array  (low to high)
                For HighCount = 0 To iNewPlayerCount - 1
                    For HighItemCount = 0 To iNewPlayerCount - 2
                        If NewScoreArray(HighItemCount + 1) < NewScoreArray(HighItemCount) Then
                            dTemp = NewScoreArray(HighItemCount)
                            NewScoreArray(HighItemCount) = NewScoreArray(HighItemCount + 1)
                            NewScoreArray(HighItemCount + 1) = dTemp
                        End If
                    Next HighItemCount
                Next HighCount

                ' Set of League Handicap...starting with lower handicaps (Stop Way Before High Ones)
                TotalHandicap = 0
                For j = 0 To iNewIndexUse - 1
                    If iNewIndexUse <> j Then
                        TotalHandicap = TotalHandicap + ScoreArray(j)
                    End If
                Next

                '************Look in Player Score Array to Mark Used Scores
                ScoresUsed = 0

                ' For each of the first iMaxActualLastLimit display rows, the differential text is
                ' compared with each chosen low value. A matching row not yet starred gets a
                ' trailing "*" on its score. Marking stops once iNewIndexUse rows are starred, so
                ' tied values star the earliest matching rows.
                For Q2 As Integer = 0 To iMaxActualLastLimit - 1
                    SFields = Split(HandicapArray(Q2), ",")
                    For p As Integer = 0 To iNewIndexUse - 1

                        'Rather than Handi.. need to associate with actual index of ScoreArray passed.
                        If Val(SFields(2)) = (ScoreArray(p) / 10) Then
                            If InStr(SFields(1), "*") < 1 Then
                                SFields(1) = SFields(1) & "*"
                                HandicapArray(Q2) = SFields(0) & "," & SFields(1) & "," & SFields(2) & "," & SFields(3)
                                ScoresUsed = ScoresUsed + 1
                            End If
                        End If

                        If ScoresUsed = iNewIndexUse Then Exit For
                    Next
                    If ScoresUsed = iNewIndexUse Then Exit For
                Next


                If iLeagueType = LeagueTypes.Slope Then 'NOTE this Handicap computing
                    If iNewIndexUse = 0 Then
                        NewHandicap = 0.0
                    Else
                        ' For example, the lowest three values 120, 135 and 150 total 405.
                        ' Dividing by 3 gives 135, and dividing by 10 gives 13.5.
                        NewHandicap = CInt(((TotalHandicap / iNewIndexUse) * iHoleInOneFudge)) / 10
                    End If
                Else
                    If iNewIndexUse = 0 Then
                        NewHandicap = 0.0
                    Else
                        ' Same average without the multiplier. The quota title row later shows it
                        ' rounded by CInt; for example, 35.4 becomes 35.
                        NewHandicap = CInt(TotalHandicap / iNewIndexUse) / 10
                    End If
                End If

                ' The second index averages the lowest iGoWayBackTeeOff entries of the fully
                ' sorted array. For example, 14 scores average the lowest 5.
                TotalNewHandicap = 0
                For j = 0 To iGoWayBackTeeOff - 1
                    If iGoWayBackTeeOff <> j Then
                        TotalNewHandicap = TotalNewHandicap + NewScoreArray(j)
                    End If
                Next
                Dim dLeagueQuotaHandicap As Double
                If iLeagueType = LeagueTypes.Slope Then 'never use for quota
                    If iGoWayBackTeeOff = 0 Then
                        dLeagueQuotaHandicap = 0.0
                    Else
                        dLeagueQuotaHandicap = CInt(((TotalNewHandicap / iGoWayBackTeeOff) * iHoleInOneFudge)) / 10
                    End If
                Else    'league quota is in play so league quota hadicap = use new handicap
                    If iGoWayBackTeeOff = 0 Then
                        dLeagueQuotaHandicap = 0.0
                    Else
                        dLeagueQuotaHandicap = CInt(TotalNewHandicap / iGoWayBackTeeOff) / 10
                    End If
                End If

                'Mark the scores used in the USGA index
                ScoresUsed = 0
                ' Only slope leagues add the leading "*". Only the first character is checked, so
                ' a score already starred at the end can become "*90*" when it feeds both indexes.
                For p As Integer = 0 To iNewPlayerCount - 1
                    SFields = Split(HandicapArray(p), ",")
                    For Q2 As Integer = 0 To iGoWayBackTeeOff - 1

                        'Rather than Handi.. need to associate with actual index of ScoreArray passed.
                        If Val(SFields(2)) = (NewScoreArray(Q2) / 10) Then
                            If Left(SFields(1), 1) <> "*" And iLeagueType = LeagueTypes.Slope Then
                                SFields(1) = "*" & SFields(1)
                                HandicapArray(p) = SFields(0) & "," & SFields(1) & "," & SFields(2) & "," & SFields(3)
                                ScoresUsed = ScoresUsed + 1
                            End If
                            If ScoresUsed = iGoWayBackTeeOff Then Exit For
                        End If
                    Next
                    If ScoresUsed = iGoWayBackTeeOff Then Exit For
                Next

                ' Store new handicap
                NewPlayers.Add(CStr(players(i)) & "," & CStr(NewHandicap))

                'new start for each player...
                HandicapHTML &= HTMLFunctions.HTMLStartPrintableTable("1", "c", True)
                'print detail line for this player with old, new handicaps, # of scores used in each cate

                iWholeGame = 32
                ' Switches to a 40-wide label column plus twenty 32-wide centred columns, 21 in
                ' all, to match the "21~l" title span. The string persists, so later players reuse
                ' it.
                If bFirstRecord Then
                    PrintColumnDef = "40,l"
                    For idx As Integer = 0 To 19
                        PrintColumnDef += "," + CStr(iWholeGame) + ",c"
                    Next
                    bFirstRecord = False
                End If

                HandicapHTML &= HTMLFunctions.HTMLDefineCellsWidthAndJust(PrintColumnDef)

                If iLeagueType = LeagueTypes.Slope Then
                    ' The title row gives member number, name, the league index with "(used of
                    ' limit)", and the second index with "(used of loaded)", for example "(6 of
                    ' 10)" and "(5 of 14)".
                    HandicapHTML &= HTMLFunctions.HTMLCellSpan("21~l", drPlayers(0) & " - " & drPlayers(1) & ", " & drPlayers(2) & " - " & "League Handicap Index (" _
                   & iNewIndexUse & " of " & iMaxActualLastLimit & ") - " & Format((NewHandicap), "0.0") & " - USGA Handicap Index - (" _
                   & iGoWayBackTeeOff & " of " & iNewPlayerCount & ") " & Format((dLeagueQuotaHandicap), "0.0"), "15")
                Else
                    HandicapHTML &= HTMLFunctions.HTMLCellSpan("21~l", drPlayers(0) & " - " & drPlayers(1) & ", " & drPlayers(2) & " - " & "League Quota (" _
                      & iNewIndexUse & " of " & iMaxActualLastLimit & ") - " & Format((CInt(NewHandicap)), "0"), "15")
                End If

                x = x + 1

                ' Four grid rows. Row q prints field q of each display row: date, score,
                ' differential and course. The first cell of each row holds its label.
                For q As Integer = 0 To 3
                    j = 0
                    For j = 0 To 19
                        If j < HandicapArray.Count Then
                            SFields = Split(HandicapArray(j), ",")
                            ' In quota leagues, the differential cell shows score minus the
                            ' rounded quota. Val reads the leading digits, so "38*" gives 38; with
                            ' a quota of 35, the cell shows 3. A zero or blank score shows 0.
                            If iLeagueType = LeagueTypes.Quota Then 'quota league: show the score minus the quota
                                If Val(SFields(1)) > 0 Then
                                    SFields(2) = CStr(CInt(Val(SFields(1))) - CInt(NewHandicap))
                                Else
                                    SFields(2) = "0"
                                End If

                            End If

                            If j = 0 Then
                                If q = 0 Then
                                    ' Field 0 is converted implicitly to a DateTime, which Option
                                    ' Strict Off permits, and shown as " MM/dd ".
                                    dDate = SFields(q)
                                    SFields(q) = dDate.ToString(" MM/dd ")
                                    HandicapHTML &= HTMLFunctions.HTMLStartRowOfCells("Date~l", "15")

                                    HandicapHTML &= HTMLFunctions.HTMLAppendCells("" & SFields(q) & "~c")
                                Else
                                    Select Case q
                                        Case 1
                                            HandicapHTML &= HTMLFunctions.HTMLStartRowOfCells("Score~l", "15")
                                        Case 2
                                            HandicapHTML &= HTMLFunctions.HTMLStartRowOfCells("Diffrntl~l", "15")
                                        Case 3
                                            HandicapHTML &= HTMLFunctions.HTMLStartRowOfCells("Course~l", "15")
                                    End Select
                                    HandicapHTML &= HTMLFunctions.HTMLAppendCells("" & SFields(q) & "~c")
                                End If
                            Else
                                If q = 0 Then
                                    dDate = SFields(q)
                                    SFields(q) = dDate.ToString(" MM/dd ")
                                    HandicapHTML &= HTMLFunctions.HTMLAppendCells("" & SFields(q) & "~c")
                                Else
                                    HandicapHTML &= HTMLFunctions.HTMLAppendCells("" & SFields(q) & "~c")
                                End If
                            End If
                        Else
                            ' Positions past the player's scores are still filled, so every row
                            ' keeps all 20 cells: the date row gets " 00/00 " and the other rows
                            ' get a non-breaking space.
                            If q = 0 Then
                                HandicapHTML &= HTMLFunctions.HTMLAppendCells(" 00/00 ~c")
                            Else
                                HandicapHTML &= HTMLFunctions.HTMLAppendCells("&nbsp;~c")
                            End If
                        End If
                    Next j

                    HandicapHTML &= HTMLFunctions.HTMLEndRowOfCells()
                    x = x + 1
                Next q

                HandicapHTML &= HTMLFunctions.HTMLEndPrintableTable()

                ' Check to see if we need a page break
                If x > iLinesPerPage And i < players.Count - 1 Then
                    HandicapHTML &= HTMLFunctions.HTMLInsertPageBreakH6WithBreak()
                    x = 0
                    u = u + 1

                Else ' Add a line between people ?
                    HandicapHTML &= HTMLFunctions.HTMLTextLine("c", " ")
                    x = x + 1
                End If
            Else
                ' Not Enough scores to compute a handicap
                ' Store new handicap
                NewPlayers.Add(CStr(players(i)) & "," & "0.0")
            End If
        Next i

        ' The normal path returns here, before the handler label, so the handler runs only after
        ' an error.
        HandicapHTML &= HTMLFunctions.HTMLEndPrintablePage(False)
        Return HandicapHTML

        ' Error Handler
CreateHandicapHTMLReportERR:

        ' Raises the error again with the same number and a prefixed description for the caller.
        If Err.Number Then
            Err.Raise(Err.Number, , "Error form Fucntions.ComputeHandicaps " & Err.Description)
        End If

    End Function

    ' *********************************************************************************************
    ' * PrintSignUpToFile
    ' *    Generates a Text Version of The Sign Up Sheet
    ' *
    ' * Parameters:
    ' *    sFile = file to put text into
    ' *
    ' * Returns:
    ' *    none
    ' *
    ' * Modification history:
    ' *    12-01-06
    ' *
    ' *********************************************************************************************
    Public Sub PrintSignUpToFile(ByVal sFile As String)

        Dim iPageNum As Integer
        Dim LineCount As Integer
        Dim objWriter As StreamWriter
        Dim drPlayers() As String
        Dim sTemp As String = ""
        Dim sName As String
        Dim sPoolMarkers As String = ""
        Dim sSpaceHolder As String = ""
        Dim NumCharPer As Integer
        Dim i As Integer
        Dim AllPlayers As New ArrayList
        Dim cColumnSpace As Integer = 9

        ' Set Initial Values
        iPageNum = 1

        ' The writer is opened before Try, so the Finally closes it even if loading or writing
        ' throws.
        objWriter = New StreamWriter(sFile)
        Try

        ' The header returns the lines it wrote (9), which becomes the starting line count.
        LineCount = PrintSignUpHeaderToFile(objWriter, iPageNum, Today.ToShortDateString)

        '***************Load the players still in the league
        Call LoadArrayFromPage("/GetPersonalData.asp?", AllPlayers, True)


        'Get base signature lines for players without scores...
        sSpaceHolder = "______".PadRight(cColumnSpace)
        ' The marker string is built once: fixed columns, then a 9-wide "______" blank for each
        ' pool in myPools.qty.
        sPoolMarkers = "Y N   ___  _____  "
        'Add in scoring columns
        For i = 1 To GALVOVIOVariables.myPools.qty
            sPoolMarkers = sPoolMarkers & sSpaceHolder
        Next


        '****************One line per player ****************************************
        For i = 0 To AllPlayers.Count - 1
            ' Personal-data lines are pipe-separated; field 2, a comma, then field 1 form the
            ' printed name.
            drPlayers = Split(AllPlayers(i), "|")
            sTemp = drPlayers(2) & ", " & drPlayers(1)
            ' The name is cut or padded to exactly 21 characters so the marker columns line up on
            ' every row.
            sName = Left(sTemp, 21).PadRight(21)

            sTemp = sName & sPoolMarkers

            ' Each player takes two lines, the entry and a blank line, leaving room to write by
            ' hand.
            objWriter.Write("   " & sTemp & vbCrLf & vbCrLf)
            LineCount = LineCount + 2

            ' Check for page break
            If LineCount >= 54 Then
                iPageNum = iPageNum + 1

                ' Pad out page
                For NumCharPer = LineCount To 56
                    objWriter.Write(vbCrLf)
                Next

                ' Put in the next header
                LineCount = PrintSignUpHeaderToFile(objWriter, iPageNum, Today.ToShortDateString)
            End If

        Next

        Finally
            objWriter.Close()
        End Try

    End Sub

    ' *********************************************************************************************
    ' * PrintSignUpHeaderToFile
    ' *    Prints  League Roster Header
    ' *
    ' * Parameters:
    ' *    TextFile = File Name
    ' *    iPage = Current Page
    ' *
    ' * Returns:
    ' *    none
    ' *
    ' * Modification history:
    ' *    12-01-06
    ' *
    ' *********************************************************************************************
    Private Function PrintSignUpHeaderToFile(ByVal TextFile As StreamWriter, ByVal iPage As Integer, ByVal dDate As String) As Integer

        Dim iLineCount As Integer
        Dim sPageChar As String
        Dim sLine As String

        ' Set Initial Values
        iLineCount = 0
        sPageChar = "p"
        sLine = ""

        ' Print the Page Number
        If iPage > 1 Then
            ' Pages after the first show "p" right-aligned to column 70, followed by the number.
            ' Page 1 uses a blank line instead, so every header starts with one line either way.
            TextFile.Write(sPageChar.PadLeft(70) & iPage & vbCrLf)
        Else
            TextFile.Write(vbCrLf)
        End If
        iLineCount = iLineCount + 1


        ' Print the Header (As of Date)
        TextFile.Write(CenterText(90, GALVOVIOVariables.myEventData.LeagueName) & vbCrLf & vbCrLf)
        iLineCount = iLineCount + 2

        TextFile.Write(CenterText(90, "Results from ____/____/____    Sign Up for ____/____/____") & vbCrLf & vbCrLf)
        iLineCount = iLineCount + 2

        TextFile.Write(CenterText(90, "Next Course ______________________   1st Tee Time _______") & vbCrLf & vbCrLf)
        iLineCount = iLineCount + 2

        TextFile.Write("                      Nxt Wk  Tee  Score  " & sLine & vbCrLf)
        iLineCount = iLineCount + 1
        TextFile.Write(vbCrLf)
        iLineCount = iLineCount + 1

        ' Returns 9: one page line, three centred lines with a blank after each, the column
        ' caption and a blank.
        Return iLineCount

    End Function

    ' *********************************************************************************************
    ' * PrintRosterToFile
    ' *    Generates a Text Version of The League Roster
    ' *
    ' * Parameters:
    ' *    sFile = file to put text into
    ' *
    ' * Returns:
    ' *    none
    ' *
    ' * Modification history:
    ' *    12-01-06
    ' *
    ' *********************************************************************************************
    Public Sub PrintRosterToFile(ByVal sFile As String)

        Dim iPageNum As Integer
        Dim LineCount As Integer
        Dim objWriter As StreamWriter
        Dim drPlayers() As String
        Dim iTotalPrinted As Integer
        Dim sNumber As String = ""
        Dim sName As String = ""
        Dim sAddress As String = ""
        Dim sPhone As String = ""
        Dim sEmail As String = ""
        Dim sDiscount As String = ""
        Dim Players As New ArrayList
        Dim subpart As Integer = 0

        ' Set Initial Values
        iPageNum = 1

        objWriter = New StreamWriter(sFile)
        Try

        LineCount = PrintRosterHeaderToFile(objWriter, iPageNum, Today.ToShortDateString)

        Call LoadArrayFromPage("/GetPersonalData.asp?", Players, True)

        iTotalPrinted = 0

        For i As Integer = 0 To Players.Count - 1
            drPlayers = Split(Players(i), "|")
            subpart = 0
            For Each s2 As String In drPlayers
                ' Every field is converted to proper case before it is cut to length.
                drPlayers(subpart) = StrConv(drPlayers(subpart), VbStrConv.ProperCase)
                subpart = subpart + 1
            Next

            ' Field 2, a comma, then field 1, cut to 20 characters.
            sNumber = Left(drPlayers(2) & ", " & drPlayers(1), 20)
            ' A blank field 7 is left out so the joined text does not gain a double space.
            If Trim(drPlayers(7)) = "" Then
                sAddress = drPlayers(6) & " " & drPlayers(8) & " " & drPlayers(9) & " " & drPlayers(10)
            Else
                sAddress = drPlayers(6) & " " & drPlayers(7) & " " & drPlayers(8) & " " & drPlayers(9) & " " & drPlayers(10)
            End If
            sAddress = Left(sAddress, 50)
            sName = Left(drPlayers(17), 10)
            sPhone = Left(drPlayers(13), 15)
            sEmail = Left(drPlayers(11), 15)
            ' This field can be up to 25 characters but is padded to only 15, so longer values run
            ' past the others' widths.
            sDiscount = Left(drPlayers(12), 25)

            objWriter.Write("        " & sNumber.PadRight(20) & sAddress.PadRight(50) & sName.PadRight(10) & sPhone.PadRight(15) & sEmail.PadRight(15) & sDiscount.PadRight(15) & vbCrLf)
            LineCount = LineCount + 1
            iTotalPrinted = iTotalPrinted + 1

            ' A blank line follows every fifth entry. The page check runs only here, so the count
            ' can pass 95 by a few lines before a break.
            If iTotalPrinted Mod 5 = 0 Then
                objWriter.Write(vbCrLf)
                LineCount = LineCount + 1

                ' Check for page break
                If LineCount >= 95 Then
                    iPageNum = iPageNum + 1

                    ' Pad out page
                    For i2 As Integer = LineCount To 103
                        objWriter.Write(vbCrLf)
                    Next

                    ' Put in the next header
                    LineCount = PrintRosterHeaderToFile(objWriter, iPageNum, Today.ToShortDateString)
                End If
            End If
        Next

        Finally
            objWriter.Close()
        End Try

    End Sub

    ' *********************************************************************************************
    ' * PrintHandicapsToFile
    ' *    Generates a Text Version of The Handicaps Report
    ' *
    ' * Parameters:
    ' *    sFile = file to put text into
    ' *
    ' * Returns:
    ' *    none
    ' *
    ' * Modification history:
    ' *    12-01-06
    ' *
    ' *********************************************************************************************
    Public Sub PrintHandicapsToFile(ByVal sFile As String)

        Dim iPageNum As Integer
        Dim LineCount As Integer
        Dim objWriter As StreamWriter
        Dim drPlayers() As String
        Dim iTotalPrinted As Integer
        Dim sName As String = ""
        Dim sHindex As String = ""
        Dim sQuota As String = ""
        Dim Players As New ArrayList

        ' Set Initial Values
        iPageNum = 1

        objWriter = New StreamWriter(sFile)
        Try

        LineCount = PrintHandicapsHeaderToFile(objWriter, iPageNum, Today.ToShortDateString)

        Call LoadArrayFromPage("/GetPersonalData.asp?", Players, True)

        iTotalPrinted = 0

        For i As Integer = 0 To Players.Count - 1
            drPlayers = Split(Players(i), "|")
            ' Pipe-separated fields: 2 and 1 form the name, field 19 goes in the index column, and
            ' field 25 in the quota column.
            sName = Left(drPlayers(2) & ", " & drPlayers(1), 25)
            sHindex = Left(drPlayers(19), 10)
            sQuota = Left(drPlayers(25), 10)
            ' A blank quota shows as "0.0", and an index of exactly "0" is shown as "0.0" to keep
            ' one decimal place.
            If sQuota = "" Then sQuota = "0.0"
            If sHindex = "0" Then sHindex = "0.0"

            objWriter.Write("   " & sName.PadRight(25) & sHindex.PadRight(20) & sQuota.PadRight(15) & vbCrLf)
            LineCount = LineCount + 1
            iTotalPrinted = iTotalPrinted + 1

            If iTotalPrinted Mod 4 = 0 Then
                objWriter.Write(vbCrLf)
                LineCount = LineCount + 1

                ' Check for page break
                If LineCount >= 54 Then
                    iPageNum = iPageNum + 1

                    ' Pad out page
                    For i2 As Integer = LineCount To 56
                        objWriter.Write(vbCrLf)
                    Next

                    ' Put in the next header
                    LineCount = PrintHandicapsHeaderToFile(objWriter, iPageNum, Today.ToShortDateString)
                End If
            End If
        Next

        Finally
            objWriter.Close()
        End Try

    End Sub

End Module
