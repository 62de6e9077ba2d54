' Turns a list of pairings into a printable HTML tee sheet and also appends one score card per
' group to the module-level sScoreCardText. CreateTeeTimeHTMLFromPairings loads the course's tees
' and derives from them a row of tee initials and a per-tee rating table. It then rewrites the
' caller's MyList in place in two passes: the first normalizes Time, Versus, blank and comma-led
' rows, and the second turns each player row into pipe-separated display cells with per-tee
' handicaps. A third pass prints the rows, gives each group a clock time from the first tee time
' and the event's frequency, and starts new pages with a repeated header. The collected group
' entries are then passed to CreateHTMLScoreCard one group at a time, and the sheet is both
' returned and appended to the ByRef sHTML.
Partial Module ReportRoutines

    ''' <summary>
    ''' Returns the tee sheet HTML, or an empty string when anything throws. Output is produced only
    ''' for Quota or Slope leagues whose course has tees; otherwise only a message is shown. MyList
    ''' is rewritten in place, so the caller's list no longer holds its original rows afterwards,
    ''' and myEventData.TeeTimeFrequency may be replaced.
    ''' </summary>
    Public Function CreateTeeTimeHTMLFromPairings(ByVal sSelectedGame As String, ByVal sFirsTeeTime As String, ByVal MyList As ArrayList, ByVal FinalPage As Boolean, ByVal sCourse As String, ByVal aryHandicapPercentList As ArrayList, Optional ByRef sHTML As String = "") As String
        Dim sHTMLOutput As String = ""
        Dim sPlayer As String
        Dim iArrayCounter As Integer = 0
        Dim sNextTeeTimeStart As String = ""
        Dim vHomePlayerData As String
        Dim vAwayPlayerData As String = ""
        Dim i As Integer = 0
        Dim aryPlayers As String()
        Dim lstMyPlayerList As New ArrayList
        Dim aryTeeTimesList As New ArrayList
        Dim iRefreshHeaderIndex As Integer = 0
        Dim aryPlayerName As String()
        Dim sName As String = ""
        Dim sTimeLine As String = ""
        Dim sStartingHolesLine As String = ""
        Dim sStartTee As String = ""
        Dim iFound As Integer = 0
        Dim i_Handicap As Integer = 0
        ' Pipe-separated header text. Its field count decides how many extra columns the table
        ' gets, and it has justification added before it is drawn.
        Dim sTeeTimeHeaderString As String = myEventData.TeeSheetHeader
        Dim sHoleStartLine As String = ""
        Dim aryTeeRatingsArray As New ArrayList
        Dim iPlayerTeamHandicap As Integer = 0
        Dim bUsesNewWorldPlayerHandicap As Boolean = False
        Dim a_strings() As String
        Dim bFoundIt As Boolean = False
        Dim dblTeeFeeTemp As Double = 0
        ' This is the title used on every page header and every score card. Trim drops the joining
        ' space when either part is blank.
        Dim sCreatingTeeTimesString As String = Trim(sSelectedGame & " " & myEventData.TeeSheetNote)
        Dim dblOpRate As Double
        Dim dblopAVG As Double
        Dim iNumberOfHoles As Integer
        bTeeNotFoundShown = False
        sCreatingTeeTimesString = FormatEventString(sCreatingTeeTimesString)
        ' The wait cursor is disposed when the Using block ends, on the normal return and on the
        ' error return alike.
        Using MyProcessingCursor As New WaitCursor
            Try
                Dim sTimeFrequencyString As String = ""


                ' A course-specific frequency, when one is found, overrides the stored one.
                ' Otherwise the stored value is kept only if it is between 5 and 25 minutes
                ' inclusive.
                If FunctionsProprietary.CheckForTimeFrequency(sCourse, sTimeFrequencyString) Then
                    myEventData.TeeTimeFrequency = sTimeFrequencyString
                Else
                    If Int(myEventData.TeeTimeFrequency) < 5 Or Int(myEventData.TeeTimeFrequency) > 25 Then
                        myEventData.TeeTimeFrequency = "8"  ' Init to a 8 minute startup - if we get < 5 or > 25 
                    End If
                End If
                Dim sMajorityTee As String
                Dim ary_teeinfo As ArrayList = New ArrayList

                ' ary_teeinfo receives one comma-separated string per tee. Field 3 is read below
                ' as the tee name, and fields 1 and 2 are printed beside it.
                FunctionsProprietary.LoadAllTeesIntoList(ary_teeinfo, sCourse)

                'Are we going to use the Majority Tee for the Header
                sMajorityTee = GetMajorityTeeFromList(MyList, 5, ",", ary_teeinfo)

                ' This flag only chooses between two row-building branches in the Slope pass.
                If sPlayerACRs(0) = 1.0 Then bUsesNewWorldPlayerHandicap = True
                ' The hole count is passed to ComputeWorldHandicap for each tee.
                If myEventData.NineHoleLeague = True Then
                    iNumberOfHoles = 9 'New World Golf Player Handicap Stuff 
                Else
                    iNumberOfHoles = 18 'New World Golf Player Handicap Stuff 
                End If
                Dim iLeagueType As Integer = myEventData.LeagueType
                Dim aryTeeInformation As String() = ary_teeinfo.ToArray(GetType(String))
                aryTeeRatingsArray.Clear() 'Now put the stripped data into aryTeeRatingsArray
                ' Entries with 8 comma fields are reordered to fields 1,3,2,7. Later code
                ' reads field 0 as the value divided by iAvgCourseRate, and subtracts field 3 from
                ' field 2.
                For Each sTeeInfoEntry As String In aryTeeInformation
                    aryPlayerName = sTeeInfoEntry.Split(",")
                    If UBound(aryPlayerName) = 7 Then
                        aryTeeRatingsArray.Add(Trim(aryPlayerName(1)) & "," & Trim(aryPlayerName(3)) & "," & Trim(aryPlayerName(2)) & "," & Trim(aryPlayerName(7)))
                    End If
                    ' Only the first tee whose name matches the majority tee sets dblTeeFeeTemp.
                    ' Its field 2 becomes the baseline that every tee's field 2 is measured
                    ' against later. Field 3 is read for every entry, so an entry with fewer than
                    ' four fields raises an exception that ends in the Catch.
                    If Not bFoundIt Then
                        If Trim(sMajorityTee) = Trim(aryPlayerName(3)) Then
                            bFoundIt = True
                            dblTeeFeeTemp = Val(Trim(aryPlayerName(2)))
                        End If
                    End If
                Next
                ' This block builds sStartTee, the initials row. It is shown under the header for
                ' Slope leagues and on every repeated page header.
                If ary_teeinfo.Count > 0 Then
                    Dim iTeeCounter As Integer = 0
                    Dim sTab As String = "&nbsp;"
                    sTab = sTab + "&nbsp;"
                    If ary_teeinfo.Count > 0 Then
                        For iTeeCounter = 0 To ary_teeinfo.Count - 1
                            aryPlayers = Split(ary_teeinfo.Item(iTeeCounter), ",")
                            If iTeeCounter = 0 Then
                                ' Tee initials are joined by two spaces for the header's second
                                ' row. For example Blue, White, Red gives
                                ' "B&nbsp;&nbsp;W&nbsp;&nbsp;R".
                                sStartTee = sStartTee + Left(aryPlayers(3), 1)
                            Else
                                sStartTee = sStartTee + sTab + Left(aryPlayers(3), 1)
                            End If
                            sStartingHolesLine = sStartingHolesLine + aryPlayers(3) + " " + aryPlayers(1) + "/" + aryPlayers(2) + " - "
                        Next
                        sStartTee = Trim(sStartTee)
                    End If
                    sStartingHolesLine = sStartingHolesLine.Trim
                    If sStartingHolesLine.Last = "-" Then
                        sStartingHolesLine = Mid(sStartingHolesLine, 1, sStartingHolesLine.Length - 2)
                    End If
                End If
                ' Both conditions need tees. Any other league type, or a course with no tees, goes
                ' to the message below and returns an empty string.
                If (ary_teeinfo.Count > 0 And iLeagueType = LeagueTypes.Quota) Or (ary_teeinfo.Count > 0 And iLeagueType = LeagueTypes.Slope) Then

                    Dim sPlayerIDHeader As String = myEventData.TeeSheetPlayer
                    sPlayerIDHeader = AddJustificationToPlayerString(sPlayerIDHeader)
                    ' The format string holds one pair of width and justification per cell. There
                    ' are seven fixed cells, and one ",75,c" pair is added for each extra header
                    ' column. The two named leagues keep seven cells but use different widths.
                    Dim sPlayerFormatString As String = "20,c,190,l,110,c,40,c,70,c,75,c,75,c"

                    If myEventData.LeagueName = "Fairway Club" Or myEventData.LeagueName = "Lakeside League" Then
                        sPlayerFormatString = "10,c,200,l,110,c,65,c,110,c,60,c,70,c"
                    End If
                    Dim iNumHeaderFields As Integer = 7 'Number of cells in our Header Row
                    ' Every header field past the fifth becomes an extra blank column; for
                    ' example, a header of eight pipe-separated fields gives three. When the
                    ' birdie grid prints, at least one is kept. A header of five or fewer fields
                    ' otherwise gives zero or a negative count, and the loop below then adds
                    ' nothing.
                    Dim iNumberOfBlankPerHoleSpaces As Integer = Split(sTeeTimeHeaderString, "|").Count - 5
                    If myEventData.PrintBirdieGrid Then
                        If iNumberOfBlankPerHoleSpaces < 1 Then
                            iNumberOfBlankPerHoleSpaces = 1
                        End If
                    End If
                    Dim iNumGameCells As Integer = iNumHeaderFields + iNumberOfBlankPerHoleSpaces
                    For iBlankCounter As Integer = 1 To iNumberOfBlankPerHoleSpaces
                        sPlayerFormatString = sPlayerFormatString + ",75,c"
                    Next
                    ' More than four tees, or more than four extra columns, switches to the
                    ' narrower font so the wider row still fits.
                    If ary_teeinfo.Count > 4 Or iNumberOfBlankPerHoleSpaces > 4 Then
                        sHTMLOutput = sHTMLOutput + HTMLStartPrintablePage(12, "Arial Narrow", False, "TeeTimes")  '=========== Make .25 narrower
                    Else
                        sHTMLOutput = sHTMLOutput + HTMLStartPrintablePage(12, "Courier New", False, "TeeTimes")  '=============Normal setting
                    End If
                    ' The header routine's return value seeds iRefreshHeaderIndex. This is the
                    ' count of printed rows that decides when a new page starts, and every row
                    ' added afterwards increments it.
                    iRefreshHeaderIndex = CreateTeeTimeHTMLHeader(sCreatingTeeTimesString, sHTMLOutput, myEventData.NextDate, "")
                    sHTMLOutput = sHTMLOutput + HTMLStartPrintableTable("0", "c", True, True, False, "")
                    sHTMLOutput = sHTMLOutput + HTMLDefineCellsWidthAndJust(sPlayerFormatString)
                    sTeeTimeHeaderString = AddJustificationToPlayerString(sTeeTimeHeaderString)
                    sHTMLOutput = sHTMLOutput + HTMLStartRowOfCells(sTeeTimeHeaderString, "30", 2)
                    sHTMLOutput = sHTMLOutput + HTMLEndRowOfCells()
                    iRefreshHeaderIndex = iRefreshHeaderIndex + 1

                    ' Slope leagues get a second header row with the tee initials. The two named
                    ' leagues also add an SI cell and, when bUseGNewWorldHandicap is False, a
                    ' second set of initials to match their extra columns.
                    If iLeagueType = LeagueTypes.Slope Then   'We need to add some data in the second line of the header 
                        sHTMLOutput = sHTMLOutput + HTMLStartRowOfCells(sStartTee + "~c", "0", 2)
                        If myEventData.LeagueName = "Fairway Club" Or myEventData.LeagueName = "Lakeside League" Then
                            sHTMLOutput = sHTMLOutput + HTMLAppendCells("SI~c", 0)
                            If bUseGNewWorldHandicap = False Then
                                sHTMLOutput = sHTMLOutput + HTMLAppendCells(sStartTee + "~c", 0)
                            End If
                        End If
                        sHTMLOutput = sHTMLOutput + HTMLEndRowOfCells()
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                    End If

                    'Ok, going to clean up list here - needs to have only current group data, and game needs to be found
                    'As in iMatch=defined (i.e <RD1M1>)
                    Dim iStartCardFirstTimeIndex As Integer = 1
                    Dim sHandicaps As String = ""
                    ' The first pass normalizes the rows. Time and Versus rows are cut to the text
                    ' before their first comma, so each needs a comma. Blank rows are removed, and
                    ' comma-led rows are rebuilt as "f1,f2|f3|f5", which needs six fields. For
                    ' example, ",12 Lee,Ann,7.4,x,B1" becomes "12 Lee,Ann|7.4|B1".
                    For iCounterOne As Integer = 0 To MyList.Count - 1
                        ' VB evaluates the For limit only once. After RemoveAt shortens the list,
                        ' this guard stops the index from running past the end.
                        If iCounterOne > MyList.Count - 1 Then Exit For
                        If Left(MyList(iCounterOne), 4) = "Time" Or Left(MyList(iCounterOne), 6) = "Versus" Then
                            iFound = InStr(MyList(iCounterOne), ",")
                            MyList(iCounterOne) = Microsoft.VisualBasic.Left(MyList(iCounterOne), iFound - 1)
                        Else
                            If Trim(MyList(iCounterOne)) = "" Then
                                MyList.RemoveAt(iCounterOne)
                                ' Stepping back makes the loop re-examine the row that slid into
                                ' this index. At index 0 this gives -1, which the check below
                                ' guards against before Next adds one.
                                iCounterOne = iCounterOne - 1
                            Else
                                If Left(MyList(iCounterOne), 1) = "," Then
                                    a_strings = Split(MyList(iCounterOne), ",")
                                    MyList(iCounterOne) = a_strings(1) + "," + a_strings(2) + "|" + a_strings(3) + "|" + a_strings(5)
                                End If
                            End If
                        End If
                        ' A comma-led row whose fields 1, 2, 3 and 5 are all empty rebuilds to
                        ' ",||" and is blanked here. It is kept rather than removed, so it later
                        ' prints as a fill-in placeholder row.
                        If iCounterOne >= 0 AndAlso MyList(iCounterOne) = ",||" Then MyList(iCounterOne) = ""
                    Next
                    Dim iComputedHDCP As Integer = 0
                    Dim iAssigneddHDCP As Integer = 0
                    dblopAVG = 1.0
                    Dim iAverageNewWorldHandicap As Integer = 1
                    Dim iOpAVG As Double = 1.0
                    ' The second pass turns each "index name|rate|rest" row into display cells.
                    ' Cells are separated by pipes, and each carries ~l or ~c for justification.
                    ' The row ends with the "|?????" marker followed by the rest. Rows without a
                    ' pipe are left as they are.
                    For iCounterOne As Integer = 0 To MyList.Count - 1
                        If iLeagueType = LeagueTypes.Slope Then
                            sHandicaps = ""


                            '1st line is our regular line, 2nd line HAS the distance associated with it
                            If ary_teeinfo.Count > 0 And MyList(iCounterOne) <> "" Then
                                If InStr(MyList(iCounterOne), "|") Then 'DATA LINE
                                    a_strings = Split(MyList(iCounterOne), "|")
                                    ' iFound is the position of the first space in field 0. The
                                    ' text before it is the index into aryHandicapPercentList, and
                                    ' the text after it is the name kept in the first cell. With
                                    ' no space, the whole field is the index.
                                    iFound = InStr(Trim(a_strings(0)), " ")
                                    If UBound(a_strings) = 2 Then
                                        vAwayPlayerData = ""
                                        ' One handicap is produced for each tee entry that had
                                        ' eight fields, in tee order. The handicap cell therefore
                                        ' lists one space-separated value per such tee.
                                        For iCounterDos As Integer = 0 To aryTeeRatingsArray.Count - 1
                                            aryPlayerName = Split(aryTeeRatingsArray.Item(iCounterDos), ",")
                                            If UBound(aryPlayerName) = 3 Then
                                                dblOpRate = Val(Trim(a_strings(1)))
                                                If iFound = 0 Then
                                                    i_Handicap = a_strings(0).Trim
                                                Else
                                                    i_Handicap = Left(a_strings(0), iFound - 1)
                                                End If
                                                ' This percentage scales both the cap and the
                                                ' assigned handicap. An index beyond the list's end
                                                ' raises an exception that ends in the Catch.
                                                dblopAVG = aryHandicapPercentList.Item(i_Handicap)
                                                ' The raw value is rate times field 0 divided by
                                                ' iAvgCourseRate, plus field 2 minus field 3. If it
                                                ' exceeds MaxHdcp times the percentage, both columns
                                                ' get that cap. For example, MaxHdcp 36 at 0.9 caps
                                                ' at CInt(32.4) = 32. Rate 20 with field 0 of 130,
                                                ' iAvgCourseRate 113, and fields 2 and 3 of 72 and
                                                ' 71 gives about 24.02, which stays under the cap.
                                                If iOpAVG * (dblOpRate * (Val(aryPlayerName(0)) / iAvgCourseRate) + (Val(aryPlayerName(2)) - Val(aryPlayerName(3)))) + 0.01 > CInt(myEventData.MaxHdcp * dblopAVG) Then
                                                    sHandicaps = sHandicaps & CInt(myEventData.MaxHdcp * dblopAVG) & " "  'MaxHandicap
                                                    vAwayPlayerData = vAwayPlayerData & CInt(myEventData.MaxHdcp * dblopAVG) & " "
                                                Else
                                                    ' This is the gap between this tee's field 2 and the
                                                    ' majority tee's. The +0.01 pushes exact halves past
                                                    ' CInt's round-to-even, so 1.5 gives 2 and 2.5 gives
                                                    ' 3 rather than 2; for example, 72.0 against 70.5
                                                    ' gives 2.
                                                    iComputedHDCP = CInt(Val(aryPlayerName(2)) - dblTeeFeeTemp + 0.01)  'New World Computed Handicap
                                                    iAssigneddHDCP = ComputeWorldHandicap(iNumberOfHoles, dblOpRate, CInt(aryPlayerName(0)), Val(aryPlayerName(2)), CInt(aryPlayerName(3)))  'New World Inputted Handicap
                                                    If bUseGNewWorldHandicap = False Then
                                                        ' The assigned handicap is scaled by the percentage
                                                        ' and padded to two digits, so 7 prints as "07".
                                                        iAverageNewWorldHandicap = CInt(iAssigneddHDCP * dblopAVG + 0.01)
                                                        sHandicaps = sHandicaps & Right("00" & iAverageNewWorldHandicap, 2) & " " 'New World Handicap is actual value
                                                    Else
                                                        iAverageNewWorldHandicap = CInt(iAssigneddHDCP * dblopAVG + 0.01)
                                                        sHandicaps = sHandicaps & Right("00" & iAverageNewWorldHandicap, 2) & " " 'New World Handicap is actual value
                                                    End If
                                                    ' The away column rounds the course value on its
                                                    ' own. It is capped at MaxHdcp, or else the tee gap
                                                    ' is added. For example, rate 20, field 0 of 130 and
                                                    ' iAvgCourseRate 113 round to 23, and a gap of 2
                                                    ' prints "25".
                                                    If myEventData.MaxHdcp < CInt(iOpAVG * CInt(Val(aryPlayerName(0)) * dblOpRate / iAvgCourseRate + 0.01) + 0.01) Then
                                                        vAwayPlayerData = vAwayPlayerData & Right("00" & myEventData.MaxHdcp, 2) & " "
                                                    Else
                                                        vAwayPlayerData = vAwayPlayerData & Right("00" & (CInt(iOpAVG * CInt(Val(aryPlayerName(0)) * dblOpRate / iAvgCourseRate + 0.01) + 0.01) + iComputedHDCP), 2) & " "
                                                    End If
                                                End If
                                            End If

                                        Next
                                    End If
                                    sHandicaps = Trim(sHandicaps)


                                    ' The leading zero becomes a space so the column lines up. For
                                    ' example, 7.4 formats as "07.4" and prints as "&nbsp;7.4".
                                    sTimeLine = Format(dblOpRate, "00.0")
                                    If Left(sTimeLine, 1) = "0" Then
                                        sTimeLine = "&nbsp;" & Mid(sTimeLine, 2)
                                    End If
                                    ' The two named leagues keep the rate cell and, when
                                    ' bUseGNewWorldHandicap is False, the away column as extra
                                    ' cells. Other leagues get only the name and handicaps. The
                                    ' text after "?????" travels with the row to the score cards.
                                    If myEventData.LeagueName = "Fairway Club" Or myEventData.LeagueName = "Lakeside League" Then
                                        If bUseGNewWorldHandicap = False Then
                                            MyList(iCounterOne) = Mid(a_strings(0), iFound + 1, a_strings(0).Length - iFound) + "~l|" + sHandicaps + "~c|" + sTimeLine + "~c|" + vAwayPlayerData + "~c|?????" + a_strings(2)
                                        Else
                                            MyList(iCounterOne) = Mid(a_strings(0), iFound + 1, a_strings(0).Length - iFound) + "~l|" + sHandicaps + "~c|" + sTimeLine + "~c|?????" + a_strings(2)
                                        End If

                                    Else
                                        If bUsesNewWorldPlayerHandicap And Not bUseGNewWorldHandicap Then
                                            MyList(iCounterOne) = Mid(a_strings(0), iFound + 1, a_strings(0).Length - iFound) + "~l|" + sHandicaps + "~c|?????" + a_strings(2)
                                        Else
                                            'Is for games only HAS NO Holes/Distance Line
                                            MyList(iCounterOne) = Mid(a_strings(0), iFound + 1, a_strings(0).Length - iFound) + "~l|" + sHandicaps + "~c|?????" + a_strings(2)
                                        End If
                                    End If
                                End If
                            End If
                        Else ' ======================It is iLeagueType = 2 ========================================
                            ' Quota rows take the handicap text as given in field 1 instead of
                            ' computing per-tee values.
                            If InStr(MyList(iCounterOne), "|") Then
                                a_strings = Split(MyList(iCounterOne), "|")
                                iFound = InStr(Trim(a_strings(0)), " ")
                                sHandicaps = a_strings(1)
                                sTimeLine = Format(dblOpRate, "00.0")
                                If Left(sTimeLine, 1) = "0" Then
                                    sTimeLine = "&nbsp;" & Mid(sTimeLine, 2)
                                End If
                                If myEventData.LeagueName = "Fairway Club" Or myEventData.LeagueName = "Lakeside League" Then
                                    MyList(iCounterOne) = Mid(a_strings(0), iFound + 1, a_strings(0).Length - iFound) + "~l|" + sHandicaps + "~c|" + sTimeLine + "~c|" + vAwayPlayerData + "~c|?????" + a_strings(2)
                                Else
                                    MyList(iCounterOne) = Mid(a_strings(0), iFound + 1, a_strings(0).Length - iFound) + "~l|" + sHandicaps + "~c|?????" + a_strings(2)
                                End If
                            End If
                        End If
                    Next
                    Dim dtTimeSpot As DateTime = CDate(sFirsTeeTime)
                    ' The third pass prints the rows. A Time row becomes a group heading spanning
                    ' three cells and also adds a StartCardTime marker to aryTeeTimesList. Every
                    ' group after the first is preceded by a blank line.
                    For iCounterOne As Integer = 0 To MyList.Count - 1
                        If Left(MyList(iCounterOne), 4) = "Time" Then
                            ' The clock time is the first tee time plus (group number - 1) times
                            ' the frequency. With 8:00 AM and 8 minutes, the third group starts at
                            ' 8:16 AM.
                            aryTeeTimesList.Add("StartCardTime " & iStartCardFirstTimeIndex & " " & Format(dtTimeSpot.AddMinutes((iStartCardFirstTimeIndex - 1) * myEventData.TeeTimeFrequency), "h:mm tt"))
                            If iCounterOne > 0 Then
                                sHTMLOutput = sHTMLOutput + HTMLBlankLine("0")
                                iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                            End If
                            sHTMLOutput = sHTMLOutput + HTMLCellSpan("3~l", "Time " & iStartCardFirstTimeIndex & " " & Format(dtTimeSpot.AddMinutes((iStartCardFirstTimeIndex - 1) * myEventData.TeeTimeFrequency), "h:mm tt"), "0", 0)
                            iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                            iStartCardFirstTimeIndex = iStartCardFirstTimeIndex + 1
                            ' Advancing the index makes this same iteration print the row after
                            ' the heading, so each Time or Versus row is expected to be followed
                            ' by a player row.
                            iCounterOne = iCounterOne + 1 'This eleminates a PlayerName,,Time from being a name.
                        Else
                            If Left(MyList(iCounterOne), 6) = "Versus" Then
                                sHTMLOutput = sHTMLOutput + HTMLStartRowOfCells("vs~l", "0", 1)
                                sHTMLOutput = sHTMLOutput + HTMLEndRowOfCells()
                                iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                                iCounterOne = iCounterOne + 1  'This eliminates a PlayerName,,Time from being a name.
                            End If
                        End If
                        ' Blank rows left by the ",||" case print as a fill-in placeholder in the
                        ' same cell layout.
                        If MyList(iCounterOne) = "" Then
                            If myEventData.LeagueName = "Fairway Club" Or myEventData.LeagueName = "Lakeside League" Then
                                MyList(iCounterOne) = "________, _____~l|&nbsp;~c|&nbsp;~c|?????"
                            Else
                                MyList(iCounterOne) = "________, _____~l|______~c|?????"
                            End If
                        End If
                        ' Only the display cells before "|?????" are printed. Every rebuilt or
                        ' placeholder row carries that marker, and Substring throws on a row
                        ' without it.
                        sHTMLOutput = sHTMLOutput + HTMLStartRowOfCells(MyList(iCounterOne).ToString.Substring(0, MyList(iCounterOne).ToString.IndexOf("|?????")), "0", 1)

                        If Trim(MyList(iCounterOne)) <> "" Then
                            sHTMLOutput = sHTMLOutput + HTMLAppendCells(sPlayerIDHeader, 0)
                            ' The general placeholder goes to the score cards as a blank entry.
                            ' Other rows, including the named leagues' placeholder, go with the
                            ' marker removed.
                            If MyList(iCounterOne) = "________, _____~l|______~c|?????" Then
                                aryTeeTimesList.Add("&nbsp;")
                            Else
                                aryTeeTimesList.Add(MyList(iCounterOne).ToString.Replace("?????", ""))
                            End If
                        Else
                            sHTMLOutput = sHTMLOutput + HTMLBlankLine("0")
                        End If
                        sHTMLOutput = sHTMLOutput + HTMLEndRowOfCells()
                        iArrayCounter = iArrayCounter + 1
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1

                        ' A new page starts only when more than 40 rows have been counted and the
                        ' next row begins a group, so a group never splits across pages. This
                        ' check runs only while at least two rows remain after this one. The
                        ' repeated header always includes the initials row, whatever the league
                        ' type.
                        If iCounterOne < MyList.Count - 2 Then
                            If (iRefreshHeaderIndex > 40) And (Left(MyList(iCounterOne + 1), 4) = "Time") Then
                                sHTMLOutput = sHTMLOutput + HTMLEndPrintableTable()
                                sHTMLOutput = sHTMLOutput + HTMLInsertPageBreakH6WithBreak()
                                ' The new header's count replaces the running count, which
                                ' restarts the 40-row budget for the new page.
                                iRefreshHeaderIndex = CreateTeeTimeHTMLHeader(sCreatingTeeTimesString, sHTMLOutput, myEventData.NextDate, "")
                                sHTMLOutput = sHTMLOutput + HTMLStartPrintableTable("0", "c", True, True, False, "")
                                sHTMLOutput = sHTMLOutput + HTMLDefineCellsWidthAndJust(sPlayerFormatString)
                                sTeeTimeHeaderString = AddJustificationToPlayerString(sTeeTimeHeaderString)
                                sHTMLOutput = sHTMLOutput + HTMLStartRowOfCells(sTeeTimeHeaderString, "30", 2)
                                sHTMLOutput = sHTMLOutput + HTMLEndRowOfCells()
                                iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                                sHTMLOutput = sHTMLOutput + HTMLStartRowOfCells(sStartTee + "~c", "0", 2)
                                sHTMLOutput = sHTMLOutput + HTMLEndRowOfCells()
                                iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                                ' The third table argument depends on whether more than 29 rows
                                ' remain.
                                If MyList.Count - iCounterOne > 29 Then
                                    sHTMLOutput = sHTMLOutput + HTMLStartPrintableTable("0", "c", True, True, False, "")
                                Else
                                    sHTMLOutput = sHTMLOutput + HTMLStartPrintableTable("0", "c", False, True, False, "")
                                End If
                                sHTMLOutput = sHTMLOutput + HTMLDefineCellsWidthAndJust(sPlayerFormatString)
                            End If
                        End If
                    Next iCounterOne
                    ' Spacing depends on the row count modulo 15. With more than 15 rows, a
                    ' remainder of 5, as with 20 or 35 rows, tightens the grid rows to 26.
                    Dim i_BirdieSpacing As Integer = 30
                    If MyList.Count > 15 Then
                        If (MyList.Count Mod 15) = 5 Then
                            i_BirdieSpacing = 26
                        End If
                    End If
                    ' A remainder above 5 or of 0, as with 40 or 30 rows, starts a fresh page with
                    ' its own header and a spacer row at the default spacing of 30. This page is
                    ' inserted even when the birdie grid itself is not printed.
                    If (MyList.Count > 15) And (((MyList.Count Mod 15) > 5) Or (MyList.Count Mod 15) = 0) Then
                        i_BirdieSpacing = 30
                        sHTMLOutput = sHTMLOutput + HTMLEndPrintableTable()
                        sHTMLOutput = sHTMLOutput + HTMLInsertPageBreakH6WithBreak()
                        iRefreshHeaderIndex = CreateTeeTimeHTMLHeader(sCreatingTeeTimesString, sHTMLOutput, myEventData.NextDate, "")
                        sHTMLOutput = sHTMLOutput + HTMLStartPrintableTable("0", "c", True, True, False, "")
                        sHTMLOutput = sHTMLOutput + HTMLDefineCellsWidthAndJust(sPlayerFormatString)
                        sHTMLOutput = sHTMLOutput + HTMLStartRowOfCells("&nbsp;~c", "15", 12)
                        sHTMLOutput = sHTMLOutput + HTMLEndRowOfCells()
                    End If
                    ' The pool prints only when FinalPage is set and the event asks for it. Its
                    ' title row is 10 taller than the nine grid rows, and each grid row pairs hole
                    ' n with hole n + 9.
                    If myEventData.PrintBirdieGrid And FinalPage Then
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "Birdie Pool", CStr(i_BirdieSpacing + 10), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "1 _______________/_______________   10 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "2 _______________/_______________   11 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "3 _______________/_______________   12 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "4 _______________/_______________   13 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "5 _______________/_______________   14 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "6 _______________/_______________   15 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "7 _______________/_______________   16 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "8 _______________/_______________   17 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                        sHTMLOutput = sHTMLOutput + HTMLCellSpan("13~c", "9 _______________/_______________   18 _______________/_______________", CStr(i_BirdieSpacing), 0)
                        iRefreshHeaderIndex = iRefreshHeaderIndex + 1
                    End If
                    sHTMLOutput = sHTMLOutput + HTMLEndPrintableTable()
                    sHTMLOutput = sHTMLOutput + HTMLEndPrintablePage(False)
                    sHTMLOutput = sHTMLOutput + HTMLInsertPageBreakH6WithBreak()
                    Dim sCard As String = ""
                    Dim tempList As ArrayList = New ArrayList

                    tempList.Clear()
                    Dim sCourseName As String = ""
                    ' The first entry is the first group's marker. An empty list throws here, and
                    ' the error ends in the Catch.
                    sCourseName = aryTeeTimesList(0)
                    ' Cards are appended to the shared sScoreCardText, which this method adds to
                    ' without clearing.
                    sScoreCardText = sScoreCardText + HTMLStartPrintablePage(12, "Arial Narrow", False, "TeeTimes")
                    ' aryTeeTimesList holds a StartCardTime marker followed by that group's player
                    ' entries, repeated for each group. Players are gathered until the next marker
                    ' or the last entry. The gathered players then go to CreateHTMLScoreCard with
                    ' the previous marker's text as sCourseName.
                    For iCardDo As Integer = 0 To aryTeeTimesList.Count - 1
                        If Left(aryTeeTimesList(iCardDo), 9) <> "StartCard" Then
                            tempList.Add(aryTeeTimesList(iCardDo))
                        End If
                        ' And binds tighter than Or, so a card is flushed at any marker after the
                        ' first or at the final entry. At the final entry, its player has already
                        ' been added above. A page break separates cards but is not added after
                        ' the last one.
                        If iCardDo > 0 And Left(aryTeeTimesList(iCardDo), 9) = "StartCard" Or iCardDo = aryTeeTimesList.Count - 1 Then
                            CreateHTMLScoreCard(tempList, sCreatingTeeTimesString, myEventData.NextDate, ary_teeinfo, sScoreCardText, sCourseName, myEventData.NextCourseName, False, sCourse)
                            sCourseName = aryTeeTimesList(iCardDo)
                            tempList.Clear()
                            If iCardDo < aryTeeTimesList.Count - 1 Then
                                sScoreCardText = sScoreCardText + HTMLInsertPageBreakH6()
                            End If
                        End If
                    Next
                    sScoreCardText = sScoreCardText + HTMLEndPrintablePage(False)
                Else
                    MB("There are no Tees Set for the Selected Venue. No TeeTimes Created.", False, 0)
                End If
                sHTML = sHTML + sHTMLOutput
                Return sHTMLOutput
            Catch ex As Exception
                MB(ex.ToString & "Error in Create Tee Times From pairings", False, 0)
                Dim l As New ErrorLogger
                l.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
                sHTMLOutput = ""
                sHTML = sHTML + sHTMLOutput
                Return sHTMLOutput
            End Try
        End Using
    End Function
End Module
