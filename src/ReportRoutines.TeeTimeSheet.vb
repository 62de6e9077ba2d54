' Builds a printable HTML tee sheet and its matching scorecards for a league event, and also
' builds a plain-text tee-sheet header. CreateTeeTimeHTML takes the list of player entries and
' rewrites each one in place as a pipe-delimited row of cells, adding per-tee playing handicaps
' when the league is slope based. It groups the rows four to a tee time, spacing the times by the
' event's tee-time frequency, and appends the HTML through the module's HTML helper routines. It
' also records each group start and each player row in a second list, which it splits at group
' boundaries to feed CreateHTMLScoreCard; that output goes into the shared sScoreCardText, not the
' return value. FormatEventString wraps long event notes for both headers, and myEventData
' supplies league settings throughout.
Option Explicit On

Imports System.Drawing.Printing

Partial Module ReportRoutines

    ''' <summary>
    ''' Wraps text at 80 characters by inserting &lt;br/&gt; at the last space inside each
    ''' 80-character window. For example, a 100-character note whose last space in the first 80
    ''' characters sits at index 75 becomes the first 75 characters, then &lt;br/&gt;, then the
    ''' remaining 24 characters. Text of 80 characters or fewer comes back with only its old breaks
    ''' turned into spaces.
    ''' </summary>
    Public Function FormatEventString(ByVal sNoteString As String) As String
        ' Existing breaks are flattened first, so line lengths are measured on clean text and
        ' breaks from an earlier pass are not kept.
        sNoteString = sNoteString.Replace("<br/>", " ")
        Dim iWidth As Integer = 80
        If sNoteString.Length > iWidth Then
            Dim sNewString As String = ""
            Dim sWorkingString As String = ""
            Dim iLoc As Integer = -1
            sWorkingString = sNoteString
            Do While sWorkingString.Length > iWidth
                ' Substring(0, 80) stops before index 80, so a space at exactly index 80 is not
                ' used as a break point.
                iLoc = sWorkingString.Substring(0, iWidth).LastIndexOf(" ")
                If iLoc > -1 Then
                    sNewString &= sWorkingString.Substring(0, iLoc) & "<br/>"
                Else
                    ' When a window has no space at all, the wrapped prefix (which already ends in
                    ' <br/>) is joined back onto the rest and wrapping stops. Clearing sNewString
                    ' keeps the last line from adding that prefix a second time.
                    sWorkingString = sNewString & sWorkingString
                    sNewString = ""
                    Exit Do
                End If

                ' Skips past the space that was replaced by the break.
                sWorkingString = sWorkingString.Substring(iLoc + 1)
            Loop
            sNoteString = sNewString & sWorkingString

        End If

        Return sNoteString
    End Function

    ''' <summary>
    ''' Returns the HTML for one tee sheet. Each MyList entry is expected to be "token
    ''' name|index|rest|rating factor"; the token before the first space must be an integer, and the
    ''' entries are overwritten with display rows. Empty entries become blank write-in rows. bIsLast
    ''' is only read, to decide whether to add the birdie pool.
    ''' </summary>
    Public Function CreateTeeTimeHTML(ByVal sSelectedGame As String, ByVal sHeaderText As String, ByVal sFirsTeeTime As String,
            ByVal MyList As ArrayList, ByRef bIsLast As Boolean, ByVal sCourse As String) As String


        Dim dHandicapIndex As Double
        ' The function name holds the result, so on an exception the caller gets whatever HTML was
        ' built before the failure.
        CreateTeeTimeHTML = ""
        Dim iTeeTimeCount As Integer = 0
        Dim MyCourseList As New ArrayList
        Dim MyTeeTimeList As New ArrayList
        Dim sTees As String = ""
        Dim sTitleLine4 As String = ""
        Dim iLeagueType As Integer = myEventData.LeagueType
        Dim sTeeParts() As String
        Dim sHdcp As String = ""
        Dim iBeg As Integer = 0
        Dim iIndex As Integer = 0
        Dim bIsACR As Boolean = False
        Dim sTeeNote As String = Trim(sSelectedGame & " " & myEventData.TeeSheetNote)
        Dim sMajorityTee As String

        ' Reset at the start of each sheet.
        bTeeNotFoundShown = False

        sTeeNote = FormatEventString(sTeeNote)


        Using MyWaitCursor As New WaitCursor


            Try
                ' bIsACR is read only when the row layout is chosen for slope leagues.
                If sPlayerACRs(0) = 1.0 Then
                    bIsACR = True
                End If

                Dim iPars As Integer
                ' The hole count is passed to ComputeWorldHandicap for every tee.
                If myEventData.NineHoleLeague Then
                    iPars = 9
                Else
                    iPars = 18
                End If

                Dim iSlopeIndex As Integer = 0
                Dim MySlopeList As New ArrayList
                Dim TestFreq As String = ""


                ' A frequency configured for the course wins. Otherwise a stored value whose
                ' integer part falls outside 5–25 is reset to 8 minutes; for example, 3.5 has
                ' integer part 3 and becomes 8.
                If CheckForTimeFrequency(sCourse, TestFreq) Then
                    myEventData.TeeTimeFrequency = CDbl(TestFreq)
                Else
                    If Int(myEventData.TeeTimeFrequency) < 5 Or Int(myEventData.TeeTimeFrequency) > 25 Then
                        myEventData.TeeTimeFrequency = 8
                    End If
                End If

                LoadAllTeesIntoList(MyCourseList, sCourse)

                Dim TeeArray() As String = MyCourseList.ToArray(GetType(String))

                Dim bCheckForEqualTee As Boolean = False
                Dim dTeeBogey As Double = 0


                Dim MySplit() As String
                Dim sOutString As String
                If Not bUseGNewWorldHandicap Then
                    ' sMajorityTee is read only under this same condition at the tee-matching
                    ' step, so it is never read unassigned.
                    sMajorityTee = GetMajorityTeeFromList(MyList, 2, "|", MyCourseList)
                End If
                MySlopeList.Clear()
                ' Only course lines with exactly eight comma fields are used. Each is stored as
                ' fields 1,3,2,7 so that sSlopeParts(0) is the divisor input, (1) the tee name,
                ' (2) the rating-like value and (3) the value subtracted from it.
                For Each S As String In TeeArray
                    Dim words As String() = S.Split(New Char() {","c})
                    If UBound(words) = 7 Then
                        MySlopeList.Add(Trim(words(1)) & "," & Trim(words(3)) & "," & Trim(words(2)) & "," & Trim(words(7)))
                        If Not bCheckForEqualTee And Not bUseGNewWorldHandicap Then
                            ' The first tee whose name matches the majority tee sets dTeeBogey.
                            ' Later tees are offset from it by the rounded difference held in
                            ' sIndex.
                            If Trim(sMajorityTee) = Trim(words(3)) Then
                                bCheckForEqualTee = True
                                dTeeBogey = Val(Trim(words(2)))
                            End If
                        End If
                    End If
                Next

                ' Only slope leagues get the row of tee initials and the tee summary string.
                If iLeagueType = LeagueTypes.Slope Then
                    If MyCourseList.Count = 0 Then
                        MB("You have not added Course Ratings for the selected venue. Your Tee Sheets may not look correct." & vbCrLf & vbCrLf & "Please go to 'Add/Add Courses or Tees' in the menu and enter the data for at least 1 set of Tees to correct this issue.", False, 0)
                    End If


                    ' Two non-breaking spaces separate the tee initials in the title row, for
                    ' example B&nbsp;&nbsp;W.
                    sOutString = "&nbsp;"
                    sOutString &= "&nbsp;"
                    If MyCourseList.Count > 0 Then
                        For iIndex = 0 To MyCourseList.Count - 1
                            MySplit = Split(CStr(MyCourseList(iIndex)), ",")
                            If iIndex = 0 Then
                                sTitleLine4 &= Left(MySplit(3), 1)
                            Else
                                sTitleLine4 &= sOutString & Left(MySplit(3), 1)
                            End If
                            sTees &= MySplit(3) + " " + MySplit(1) + "/" + MySplit(2) + " - "
                        Next

                        sTitleLine4 = Trim(sTitleLine4)

                    End If

                    ' The loop leaves a trailing " - ". After Trim the string ends in "-", and Mid
                    ' drops the last two characters; "Blue 130/71.2 - White 125/69.8 -" becomes
                    ' "Blue 130/71.2 - White 125/69.8".
                    sTees = sTees.Trim
                    If sTees <> "" Then
                        If sTees.Last() = "-" Then
                            sTees = Mid(sTees, 1, sTees.Length - 2)
                        End If

                    End If

                End If

                Dim sOriginalPlayerText As String
                sOriginalPlayerText = myEventData.TeeSheetPlayer
                sOriginalPlayerText = AddJustificationToPlayerString(sOriginalPlayerText)

                Dim sCellText As String
                ' The list holds pairs of column width and justification for the seven base
                ' columns. Two specially named leagues get different widths.
                sCellText = "20,c,190,l,110,c,40,c,70,c,75,c,75,c"
                If myEventData.LeagueName = "Trunk Slammers" Or myEventData.LeagueName = "Hillbilly Golf" Then
                    sCellText = "10,c,200,l,110,c,65,c,110,c,60,c,70,c"
                End If
                Dim iColCount As Integer = 7
                ' Header fields beyond five become extra 75-wide columns. A seven-field header
                ' gives two, and printing a birdie grid forces at least one.
                Dim iBirdieColumns = Split(sHeaderText, "|").Count - 5
                If myEventData.PrintBirdieGrid And iBirdieColumns < 1 Then
                    iBirdieColumns = 1
                End If
                iColCount += iBirdieColumns
                For iIndex = 1 To iBirdieColumns
                    sCellText &= "," + "75,c"
                Next

                ' More than four tees or more than four extra columns switches to a narrower font
                ' so the wider table fits the page.
                If MyCourseList.Count > 4 Or iBirdieColumns > 4 Then
                    CreateTeeTimeHTML += HTMLStartPrintablePage(12, "Arial Narrow", False, "TeeTimes")
                Else
                    CreateTeeTimeHTML += HTMLStartPrintablePage(12, "Courier New", False, "TeeTimes")
                End If

                Dim iRowNums As Integer = 0
                iRowNums = CreateTeeTimeHTMLHeader(sTeeNote, CreateTeeTimeHTML, myEventData.NextDate, "")

                CreateTeeTimeHTML += HTMLStartPrintableTable("0", "c", True, True, False, "")
                CreateTeeTimeHTML += HTMLDefineCellsWidthAndJust(sCellText)
                sHeaderText = AddJustificationToPlayerString(sHeaderText)

                CreateTeeTimeHTML += HTMLStartRowOfCells(sHeaderText, "30", 2)
                CreateTeeTimeHTML += HTMLEndRowOfCells()
                iRowNums += 1
                CreateTeeTimeHTML += HTMLStartRowOfCells(sTitleLine4 & "~c", "0", 2)
                If myEventData.LeagueName = "Trunk Slammers" Or myEventData.LeagueName = "Hillbilly Golf" Then
                    CreateTeeTimeHTML += HTMLAppendCells("SI~c", 0)
                    If Not bUseGNewWorldHandicap Then
                        CreateTeeTimeHTML += HTMLAppendCells(sTitleLine4 + "~c", 0)
                    End If
                End If
                CreateTeeTimeHTML += HTMLEndRowOfCells()
                iRowNums += 1
                Dim sFormattedHeader As String = ""
                ' A first tee time that is not a valid date throws here and ends in the error
                ' handler.
                Dim dTime As Date = CDate(sFirsTeeTime)
                Dim sIndex As Integer = 0
                Dim iStartGroupNumber = 1
                Dim dAllTeeFactor As Double = 1
                Dim iTeeISR As Integer = 1
                Dim dTeeRating As Double = 1
                Dim iHdcp As Integer = 1

                For iIndex = 0 To MyList.Count - 1

                    If iLeagueType = LeagueTypes.Slope Then

                        sFormattedHeader = ""
                        If MyCourseList.Count > 0 And MyList(iIndex) <> "" Then
                            sTeeParts = Split(CStr(MyList(iIndex)), "|")
                            ' iBeg marks the first space in the first field. Text before it is the
                            ' leading integer and text after it is the displayed name.
                            iBeg = InStr(Trim(sTeeParts(0)), " ")
                            sTees = ""

                            ' Builds one handicap per tee, separated by spaces, into
                            ' sFormattedHeader, and a second set into sTees.
                            For iSlopeIndex = 0 To MySlopeList.Count - 1
                                Dim sSlopeParts() As String
                                Dim iEqualizeHdcp As Integer

                                sSlopeParts = Split(CStr(MySlopeList(iSlopeIndex)), ",")
                                If UBound(sSlopeParts) = 3 Then
                                    dTeeRating = Val(Trim(sTeeParts(3)))
                                    dHandicapIndex = Val(Trim(sTeeParts(1)))
                                    ' dAllTeeFactor is 1, so this compares the course-adjusted
                                    ' value against the maximum handicap scaled by the player's
                                    ' rating factor. With MaxHdcp 36 and a factor of 0.9 the cap
                                    ' is CInt(32.4) = 32, and any larger result prints as 32.
                                    If dAllTeeFactor * (dHandicapIndex * (Val(sSlopeParts(0)) / iAvgCourseRate) + (Val(sSlopeParts(2)) - Val(sSlopeParts(3)))) + 0.01 > CInt(myEventData.MaxHdcp * dTeeRating) Then
                                        sFormattedHeader &= CStr(CInt(myEventData.MaxHdcp * dTeeRating)) & " "
                                        ' Right("00" & n, 2) pads to two digits, so 7 becomes
                                        ' "07".
                                        sTees &= Right("00" & CStr(CInt(myEventData.MaxHdcp * dTeeRating)), 2) & " "
                                        If myEventData.LeagueName <> "Trunk Slammers" And myEventData.LeagueName <> "Hillbilly Golf" Then
                                            If bUseGalvovioESHandicap Then
                                            End If
                                        End If
                                    Else
                                        ' Left throws if the first field has no space, since iBeg
                                        ' - 1 is then -1.
                                        iEqualizeHdcp = CInt(Left(sTeeParts(0), iBeg - 1))
                                        ' This is the tee's offset from the majority tee. For
                                        ' example, 71.2 against 69.8 gives CInt(1.41) = 1, which
                                        ' is added to the uncapped value in sTees.
                                        sIndex = CInt(Val(sSlopeParts(2)) - dTeeBogey + 0.01)
                                        iHdcp = ComputeWorldHandicap(iPars, dHandicapIndex, CInt(sSlopeParts(0)), Val(sSlopeParts(2)), CInt(sSlopeParts(3)))

                                        If Not bUseGNewWorldHandicap Then
                                            If iHdcp < 0 Then
                                                ' Plus handicaps (negative values) are scaled by 2
                                                ' minus the factor, so a factor below 1 pushes them
                                                ' further from zero. For example, -2 with a factor
                                                ' of 0.9 gives -2.2 + 0.01, and CInt returns -2. The
                                                ' +0.01 nudges exact halves up past CInt's
                                                ' round-half-to-even, so 12.5 becomes 13 instead of
                                                ' 12.
                                                iTeeISR = CInt(iHdcp * (2 - dTeeRating) + 0.01)
                                            Else
                                                iTeeISR = CInt(iHdcp * dTeeRating + 0.01)
                                            End If
                                            sFormattedHeader &= Right("00" & CStr(iTeeISR), 2) & " "
                                        Else
                                            If iHdcp < 0 Then
                                                iTeeISR = CInt(iHdcp * (2 - dTeeRating) + 0.01)
                                            Else
                                                iTeeISR = CInt(iHdcp * dTeeRating + 0.01)
                                            End If
                                            sFormattedHeader &= Right("00" & CStr(iTeeISR), 2) & " "
                                        End If
                                        ' The second set caps at the unscaled MaxHdcp; otherwise
                                        ' it adds the tee offset to the rounded value.
                                        If myEventData.MaxHdcp < CInt(dAllTeeFactor * (dHandicapIndex * (Val(sSlopeParts(0)) / iAvgCourseRate) + (Val(sSlopeParts(2)) - Val(sSlopeParts(3)))) + 0.01) Then
                                            sTees &= Right("00" & CStr(myEventData.MaxHdcp), 2) & " "
                                        Else
                                            sTees &= Right("00" & CStr(CInt(dAllTeeFactor * (dHandicapIndex * (Val(sSlopeParts(0)) / iAvgCourseRate) + (Val(sSlopeParts(2)) - Val(sSlopeParts(3)))) + 0.01) + sIndex), 2) & " "
                                        End If
                                    End If
                                End If
                            Next

                            sFormattedHeader = Trim(sFormattedHeader)
                            ' "00.0" keeps the width fixed, and a leading zero becomes a space:
                            ' 8.4 prints as "&nbsp;8.4".
                            sHdcp = Format(dHandicapIndex, "00.0")
                            If Left(sHdcp, 1) = "0" Then
                                sHdcp = "&nbsp;" & Mid(sHdcp, 2)
                            End If

                            If myEventData.LeagueName = "Trunk Slammers" Or myEventData.LeagueName = "Hillbilly Golf" Then
                                If Not bUseGNewWorldHandicap Then
                                    ' "?????" separates the displayed cells from the player's
                                    ' trailing data. The row is cut at "|?????" before printing,
                                    ' and the marker is removed before the row goes to the
                                    ' scorecard list.
                                    MyList(iIndex) = Mid(sTeeParts(0), iBeg + 1) & "~l|" & sFormattedHeader & "~c|" & sHdcp & "~c|" & sTees & "~c|?????" & sTeeParts(2)
                                Else
                                    MyList(iIndex) = Mid(sTeeParts(0), iBeg + 1) & "~l|" & sFormattedHeader & "~c|" & sHdcp & "~c|?????" & sTeeParts(2)
                                End If
                            Else
                                If bIsACR And Not bUseGNewWorldHandicap Then
                                    MyList(iIndex) = Mid(sTeeParts(0), iBeg + 1) & "~l|" & sFormattedHeader & "~c|?????" & sTeeParts(2)
                                Else
                                    MyList(iIndex) = Mid(sTeeParts(0), iBeg + 1) & "~l|" & sFormattedHeader & "~c|?????" & sTeeParts(2)
                                End If
                            End If
                        End If
                    Else

                        ' Non-slope leagues print the handicap field as stored, with no per-tee
                        ' calculation.
                        If MyList(iIndex) <> "" Then
                            sTeeParts = Split(CStr((MyList(iIndex))), "|")
                            iBeg = InStr(Trim(sTeeParts(0)), " ")
                            sFormattedHeader = sTeeParts(1)
                            sHdcp = Format(dHandicapIndex, "00.0")
                            If Left(sHdcp, 1) = "0" Then
                                sHdcp = "&nbsp;" & Mid(sHdcp, 2)
                            End If
                            If Not bUseGNewWorldHandicap Then
                                If myEventData.LeagueName = "Trunk Slammers" Or myEventData.LeagueName = "Hillbilly Golf" Then
                                    MyList(iIndex) = Mid(sTeeParts(0), iBeg + 1) & "~l|" & sFormattedHeader & "~c|" & sHdcp & "~c|" & sTees & "~c|?????" & sTeeParts(2)
                                Else
                                    MyList(iIndex) = Mid(sTeeParts(0), iBeg + 1) & "~l|" & sFormattedHeader & "~c|?????" & sTeeParts(2)

                                End If
                            Else
                                MyList(iIndex) = Mid(sTeeParts(0), iBeg + 1) & "~l|" & sFormattedHeader & "~c|?????" & sTeeParts(2)
                            End If
                        End If
                    End If
                    ' After every 24 entries the table is closed. For lists longer than 24, a new
                    ' page starts with the header repeated. The 25th entry (index 24) triggers
                    ' this, and because 24 is also a multiple of 4, its group line follows the new
                    ' header.
                    If ((iIndex Mod 24) = 0) And iIndex <> 0 Then
                        CreateTeeTimeHTML += HTMLEndPrintableTable()
                        If MyList.Count > 24 Then
                            CreateTeeTimeHTML += HTMLInsertPageBreakH6WithBreak()
                            iRowNums = CreateTeeTimeHTMLHeader(sTeeNote, CreateTeeTimeHTML, myEventData.NextDate, "")


                            CreateTeeTimeHTML += HTMLStartPrintableTable("0", "c", True, True, False, "")
                            CreateTeeTimeHTML += HTMLDefineCellsWidthAndJust(sCellText)
                            sHeaderText = AddJustificationToPlayerString(sHeaderText)

                            CreateTeeTimeHTML += HTMLStartRowOfCells(sHeaderText, "30", 2)
                            CreateTeeTimeHTML += HTMLEndRowOfCells()
                            iRowNums += 1
                            CreateTeeTimeHTML += HTMLStartRowOfCells(sTitleLine4 & "~c", "0", 2)
                            CreateTeeTimeHTML += HTMLEndRowOfCells()
                            iRowNums += 1
                        End If

                    End If
                    ' Group n starts at the first time plus (n - 1) × frequency. For example, a
                    ' first time of 8:00 AM with a frequency of 8 puts group 3 at 8:16 AM. Each
                    ' group also gets a StartCardTime marker in MyTeeTimeList so the scorecards
                    ' can be split later.
                    If (iIndex Mod 4) = 0 Then 'put in header row for group after 4 entries which is the end of each group
                        MyTeeTimeList.Add("StartCardTime " + iStartGroupNumber.ToString + " " + Format(dTime.AddMinutes((iStartGroupNumber - 1) * myEventData.TeeTimeFrequency), "h:mm tt"))
                        If iIndex > 0 Then
                            ' Spacing goes between groups, never before the first one.
                            CreateTeeTimeHTML += HTMLBlankLine("0")
                        End If
                        CreateTeeTimeHTML += HTMLCellSpan("2~l", "Time " + iStartGroupNumber.ToString + " " + Format(dTime.AddMinutes((iStartGroupNumber - 1) * myEventData.TeeTimeFrequency), "h:mm tt"), "0", 0)

                        iStartGroupNumber += 1
                    End If

                    If Trim(CStr(MyList(iIndex))) <> "" Then
                        MyTeeTimeList.Add(MyList(iIndex).ToString.Replace("?????", ""))
                        CreateTeeTimeHTML += HTMLStartRowOfCells(If(MyList(iIndex).ToString.Contains("|?????"), MyList(iIndex).ToString.Substring(0, MyList(iIndex).ToString.IndexOf("|?????")), MyList(iIndex).ToString), "0", 1)
                        CreateTeeTimeHTML += HTMLAppendCells(sOriginalPlayerText, 0)
                        CreateTeeTimeHTML += HTMLEndRowOfCells()
                    Else
                        ' Blank entries print underscore placeholders for handwriting. The
                        ' scorecard copy always uses four cells, whatever layout the sheet uses.
                        MyTeeTimeList.Add("________, _____~l|" & ChrW(38) & "nbsp;~c|" & ChrW(38) & "nbsp;~c|" & ChrW(38) & "nbsp;~c|")
                        If Not bUseGNewWorldHandicap Then
                            If myEventData.LeagueName = "Trunk Slammers" Or myEventData.LeagueName = "Hillbilly Golf" Then
                                CreateTeeTimeHTML += HTMLStartRowOfCells("________, _____~l|" & ChrW(38) & "nbsp;~c|" & ChrW(38) & "nbsp;~c|" & ChrW(38) & "nbsp;~c", "0", 1)
                            Else
                                CreateTeeTimeHTML += HTMLStartRowOfCells("________, _____~l|______~c", "0", 1)
                            End If
                        Else
                            If myEventData.LeagueName = "Trunk Slammers" Or myEventData.LeagueName = "Hillbilly Golf" Then
                                CreateTeeTimeHTML += HTMLStartRowOfCells("________, _____~l|" & ChrW(38) & "nbsp;~c|" & ChrW(38) & "nbsp;~c", "0", 1)

                            Else
                                CreateTeeTimeHTML += HTMLStartRowOfCells("________, _____~l|______~c", "0", 1)
                            End If
                        End If
                        CreateTeeTimeHTML += HTMLAppendCells(sOriginalPlayerText, 0)
                        CreateTeeTimeHTML += HTMLEndRowOfCells()

                    End If

                    iTeeTimeCount += 1
                    iRowNums += 1
                Next iIndex

                ' Sets the height of the birdie grid rows. A list of more than 12 entries with a
                ' remainder of 4 after dividing by 12 (such as 28) gets shorter 26-unit rows to
                ' stay on the page. A remainder above 4, or exactly 0 (such as 30 or 24), moves
                ' the grid to a fresh page with a spacer row.
                Dim iBirdieGridFill As Integer = 30

                If MyList.Count > 12 And MyList.Count Mod 12 = 4 Then
                    iBirdieGridFill = 26
                End If

                If (MyList.Count > 12) And ((MyList.Count Mod 12) > 4 Or (MyList.Count Mod 12) = 0) Then
                    iBirdieGridFill = 30
                    CreateTeeTimeHTML += HTMLEndPrintableTable()
                    CreateTeeTimeHTML += HTMLInsertPageBreakH6WithBreak()

                    iRowNums = CreateTeeTimeHTMLHeader(sTeeNote, CreateTeeTimeHTML, myEventData.NextDate, "")

                    CreateTeeTimeHTML += HTMLStartPrintableTable("0", "c", True, True, False, "")
                    CreateTeeTimeHTML += HTMLDefineCellsWidthAndJust(sCellText)

                    CreateTeeTimeHTML += HTMLStartRowOfCells("&nbsp;~c", "15", 12)
                    CreateTeeTimeHTML += HTMLEndRowOfCells()
                End If

                ' The birdie pool is added only when it is enabled and this is the last sheet. It
                ' prints nine rows pairing holes 1–9 with 10–18, each row spanning every column.
                If myEventData.PrintBirdieGrid And bIsLast Then

                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString & "~c", "Birdie Pool", CStr(iBirdieGridFill + 10), 0)
                    iRowNums += 1

                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "1 _______________/_______________   10 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1
                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "2 _______________/_______________   11 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1
                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "3 _______________/_______________   12 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1
                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "4 _______________/_______________   13 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1
                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "5 _______________/_______________   14 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1
                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "6 _______________/_______________   15 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1
                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "7 _______________/_______________   16 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1
                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "8 _______________/_______________   17 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1
                    CreateTeeTimeHTML += HTMLCellSpan(iColCount.ToString + "~c", "9 _______________/_______________   18 _______________/_______________", CStr(iBirdieGridFill), 0)
                    iRowNums += 1


                End If
                CreateTeeTimeHTML += HTMLEndPrintableTable()
                CreateTeeTimeHTML += HTMLEndPrintablePage(False)


                CreateTeeTimeHTML += HTMLInsertPageBreakH6WithBreak()

                Dim MyStartTimesList = New ArrayList
                Dim MyFirstStartTime = ""
                MyStartTimesList.Clear()

                ' The first item is always a StartCardTime marker, because index 0 is a multiple
                ' of 4. An empty MyList makes this throw into the error handler.
                MyFirstStartTime = CStr(MyTeeTimeList.Item(0))
                sScoreCardText &= HTMLStartPrintablePage(12, "Arial Narrow", False, "TeeTimes")

                ' VB's And binds tighter than Or, so a group is sent when a later marker arrives
                ' or at the final item. Every marker is followed at once by a row, so the final
                ' item is a player row and was added before the send. For markers at 0, 5 and 10,
                ' the send at item 5 carries rows 1–4 with marker 0.
                For iIndex = 0 To MyTeeTimeList.Count - 1
                    If Not Left(CStr(MyTeeTimeList.Item(iIndex)), 9) = "StartCard" Then
                        MyStartTimesList.Add(MyTeeTimeList.Item(iIndex))
                    End If
                    If iIndex > 0 And Left(CStr(MyTeeTimeList.Item(iIndex)), 9) = "StartCard" Or (iIndex = MyTeeTimeList.Count - 1) Then
                        'send startTimes
                        CreateHTMLScoreCard(MyStartTimesList, sTeeNote, myEventData.NextDate, MyCourseList, sScoreCardText, MyFirstStartTime, myEventData.NextCourseName, False, sCourse)

                        ' The marker that triggered the send becomes the start line for the next
                        ' group.
                        MyFirstStartTime = CStr(MyTeeTimeList.Item(iIndex))
                        MyStartTimesList.Clear()

                        ' Page breaks go between scorecards, not after the last one.
                        If iIndex < MyTeeTimeList.Count - 1 Then sScoreCardText &= HTMLInsertPageBreakH6()
                    End If
                Next
                ' Only the two specially named leagues get the extra birdie score sheet.
                If myEventData.LeagueName = "Trunk Slammers" Or myEventData.LeagueName = "Hillbilly Golf" Then
                    sScoreCardText &= CreateBirdieScoreSheet()
                End If

                sScoreCardText &= HTMLEndPrintablePage(False)

            Catch ex As Exception
                ' Errors are shown to the user and logged rather than rethrown.
                MB(ex.ToString & "Error in Create Tee Times", False, 0)
                Dim writer As New ErrorLogger
                writer.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Appends a plain-text header centred in 78 columns and returns the number of lines it added.
    ''' That is 8, or 9 when sNoteToAdd is not blank.
    ''' </summary>
    Public Function PrintTeeTimeHeader(ByRef sText As String, ByVal iPage As Integer, ByVal dDate As String) As Integer
        Dim iLineCount As Integer = 0
        Dim sPage As String = "p"
        Dim sFinalHeader As String = ""
        Dim sHeaderLine5 As String

        sFinalHeader = myEventData.TeeSheetHeader

        sHeaderLine5 = Trim(sSelectedGame & " " & myEventData.TeeSheetNote)
        sHeaderLine5 = FormatEventString(sHeaderLine5)

        ' Pages after the first start with "p" right-aligned in 70 characters, followed by the
        ' page number; page 1 gets an empty line instead.
        If iPage > 1 Then
            sText &= sPage.PadLeft(70) & iPage & vbCrLf
        Else
            sText &= vbCrLf
        End If
        iLineCount += 1

        sText &= CenterText(78, myEventData.LeagueName) & vbCrLf & vbCrLf
        iLineCount += 2
        sText &= CenterText(78, dDate) & vbCrLf & vbCrLf
        iLineCount += 2
        sText &= CenterText(78, "Today`s Event") & vbCrLf
        iLineCount += 1
        sText &= CenterText(78, sHeaderLine5) & vbCrLf
        iLineCount += 1
        If Trim(sNoteToAdd) <> "" Then
            sText &= CenterText(78, sNoteToAdd) & vbCrLf
            iLineCount += 1
        End If
        ' The first character of the stored header is dropped, so the header must have at least
        ' one character or Substring throws.
        sText &= sFinalHeader.Substring(1) & vbCrLf 'this adds the column headers
        iLineCount += 1

        Return iLineCount

    End Function 'PrintTeeTimeHeader


End Module
