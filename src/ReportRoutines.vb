Imports System.Drawing.Drawing2D

Partial Module ReportRoutines

    Public bNotEnoughTeeTimesBeenDisplayed As Boolean = False

    ''' <summary>
    ''' Dim makes these private, shared by every part of this partial module.
    ''' </summary>
    Dim iNumOfPlyrs As Integer
    Dim iSentSoFar As Integer
    Dim iCardNum As Integer
    Dim bTeeNotFoundShown As Boolean

    ' Separators of sSavedScoreCards: between cards, between a card's fields, and between the items
    ' of a list field. None holds a comma, a "^" or a line break, which the roster packing escapes,
    ' splits on, or reads line by line.
    Const sCardSep As String = "[[C]]"
    Const sFieldSep As String = "[[F]]"
    Const sItemSep As String = "[[L]]"

    ''' <summary>
    ''' Appends the tee sheet's page header as its own table: league name, event date, "Today`s
    ''' Event", the event note, sExtra when given, and the "&lt;!--...--&gt;" note row that the Add
    ''' Note tools look for. Returns the number of rows written.
    ''' </summary>
    Public Function CreateTeeTimeHTMLHeader(ByVal sEventNote As String, ByRef sHTML As String, ByVal dEventDate As Date, ByVal sExtra As String) As Integer
        Dim iRows As Integer = 0
        ' Every row spans the header columns plus two, the span the Add Note tools write back.
        Dim sSpan As String = (Split(myEventData.TeeSheetHeader, "|").Length + 2) & "~c"

        sHTML &= HTMLStartPrintableTable("0", "c", False, True, False, "")
        sHTML &= HTMLCellSpan(sSpan, myEventData.LeagueName, "30", 0)
        sHTML &= HTMLCellSpan(sSpan, dEventDate.ToLongDateString, "25", 0)
        sHTML &= HTMLCellSpan(sSpan, "Today`s Event", "25", 0)
        sHTML &= HTMLCellSpan(sSpan, sEventNote, "25", 0)
        iRows += 4
        If Trim(sExtra) <> "" Then
            sHTML &= HTMLCellSpan(sSpan, sExtra, "25", 0)
            iRows += 1
        End If
        ' The note row is written even when empty, so a note can be added to the sheet later. It
        ' starts its own line, right after the vbCr that ends the row above.
        sHTML &= "<!--...-->" & HTMLCellSpan(sSpan, sNoteToAdd, "30", 0)
        iRows += 1
        sHTML &= HTMLEndPrintableTable()
        Return iRows
    End Function

    ''' <summary>
    ''' Appends one group's score card to sCardHTML, and the card's data to sSavedScoreCards so that
    ''' CreateScoreCardsFromSavedData can make the same card again. alGroup holds the tee sheet's
    ''' rows ("Name~l|hdcps~c|...|Tee"), alTees the course's tee rows, sStartCardTime the
    ''' "StartCardTime n h:mm tt" marker.
    ''' </summary>
    Public Sub CreateHTMLScoreCard(ByVal alGroup As ArrayList, ByVal sEventNote As String, ByVal dEventDate As Date, ByVal alTees As ArrayList,
            ByRef sCardHTML As String, ByVal sStartCardTime As String, ByVal sCourseName As String, ByVal b As Boolean, ByVal sCourseID As String)
        Dim myCourseHdcps As New CourseHandicapDataStruct
        Dim sCourseData As String = ""
        ' The cards of a sheet share the course, so its data is asked for once a sheet.
        Dim sLastCard() As String = Split(Split(sSavedScoreCards, sCardSep).Last, sFieldSep)
        If UBound(sLastCard) = 9 AndAlso sLastCard(5) = sCourseID Then
            sCourseData = sLastCard(7)
        ElseIf GetCourseHandicaps(myCourseHdcps, sCourseID) Then
            sCourseData = myCourseHdcps.par & sItemSep & myCourseHdcps.mens & sItemSep & myCourseHdcps.ladies & sItemSep & myCourseHdcps.mshow & sItemSep & myCourseHdcps.lshow
        End If
        Dim iHoles As Integer = 18
        If myEventData.NineHoleLeague Then iHoles = 9

        ' Fields: 0 marker, 1 date, 2 event note, 3 added note, 4 course name, 5 course ID, 6 holes,
        ' 7 par/men's/ladies' indexes/shows, 8 tee rows, 9 group rows.
        Dim sCard As String = Join(New String() {sStartCardTime, Format(dEventDate, "yyyy-MM-dd"), sEventNote, sNoteToAdd, sCourseName, sCourseID, CStr(iHoles),
            sCourseData, Join(DirectCast(alTees.ToArray(GetType(String)), String()), sItemSep), Join(DirectCast(alGroup.ToArray(GetType(String)), String()), sItemSep)}, sFieldSep)
        If sSavedScoreCards <> "" Then sSavedScoreCards &= sCardSep
        sSavedScoreCards &= sCard

        sCardHTML &= ScoreCardFromSavedCard(sCard, True)
    End Sub

    ''' <summary>
    ''' Makes sScoreCardText again from sSavedScoreCards. With bActiveCards it also makes the active
    ''' score card page (sActiveScoreCardText, uploaded as DataFiles/ActiveScorePage.asp) and the day's
    ''' ActiveScoreCards row, "Last,First(h)~s1~...~s18" per player joined by "|".
    ''' </summary>
    Public Sub CreateScoreCardsFromSavedData(ByVal b1 As Boolean, ByVal bActiveCards As Boolean)
        ' Data read back with the event data still holds the roster packing's comma escape.
        sSavedScoreCards = sSavedScoreCards.Replace("^^D^^", ",")
        If Trim(sSavedScoreCards) = "" Then
            If Not bScoreCardErrorShown Then
                bScoreCardErrorShown = True
                MB("There is no saved Score Card data for this event, so the Score Cards can not be made again. Create the Tee Times again to make new Score Cards.", True, 2)
            End If
            Exit Sub
        End If

        Dim sCards() As String = Split(sSavedScoreCards, sCardSep)
        sScoreCardText = HTMLStartPrintablePage(12, "Arial Narrow", False, "TeeTimes")
        For iCard As Integer = 0 To UBound(sCards)
            sScoreCardText &= ScoreCardFromSavedCard(sCards(iCard), False)
            ' As when the cards were made, no page break follows the final card.
            If iCard < UBound(sCards) Then sScoreCardText &= HTMLInsertPageBreakH6()
        Next
        sScoreCardText &= HTMLEndPrintablePage(False)
        If Not bActiveCards Then Exit Sub

        Dim sScoreData As String = ""
        Dim sName As String = "", sHdcp As String = "", sTee As String = ""
        iSentSoFar = 0
        sActiveScoreCardText = ActiveScoreCardStart(myEventData.LeagueName & " Active Score Cards", sCards.Length)
        For iCardNum = 1 To sCards.Length
            Dim sFields() As String = Split(sCards(iCardNum - 1), sFieldSep)
            Dim sCourse() As String = Split(sFields(7), sItemSep)
            Dim sPars() As String = {}
            Dim sIndexes() As String = {}
            If UBound(sCourse) = 4 Then
                sPars = Split(sCourse(0), "-")
                If sPars.Length = 1 Then sPars = New String() {}
                sIndexes = Split(sCourse(1), "-")
            End If
            Dim alNames As New ArrayList
            Dim alHdcps As New ArrayList
            For Each sRow As String In Split(sFields(9), sItemSep)
                PlayerFromRow(sRow, Split(sFields(8), sItemSep), False, sName, sHdcp, sTee)
                ' Fill-in lines for an empty slot get no row.
                If Trim(sName) <> "" And sName <> "&nbsp;" And Not sName.StartsWith("________") Then
                    sHdcp = Trim(sHdcp.Replace("&nbsp;", ""))
                    alNames.Add(Trim(sName) & "(" & sHdcp & ")")
                    alHdcps.Add(CInt(Val(sHdcp)))
                End If
            Next
            iNumOfPlyrs = alNames.Count

            sActiveScoreCardText &= HTMLStartPrintableTable("1", "c", False, True, True, "")
            sActiveScoreCardText &= HTMLCellSpan("12~c", Replace(sFields(0), "StartCardTime", "Time") & " - " & sFields(4), "30", 0)
            ' The page's script reads all 18 holes of every player, so a nine-hole card has them too.
            For iNine As Integer = 0 To 1
                Dim sSide As String = If(iNine = 0, "Front", "Back")
                sActiveScoreCardText &= HTMLStartRowCellSpan("1~l", sSide, "30", 0, "transparent", sSide & iCardNum)
                Dim sParCells As String = ""
                For iHole As Integer = iNine * 9 + 1 To iNine * 9 + 9
                    sActiveScoreCardText &= HTMLAppendButtonCell(CStr(iHole), "HoleButton_" & iCardNum & "_" & iHole)
                    sParCells &= If(iHole <= sPars.Length, Trim(sPars(iHole - 1)), "&nbsp;") & "~c|"
                Next
                sActiveScoreCardText &= HTMLAppendCells(If(iNine = 0, "Out~c", "In~c|Tot~c"), 0) & HTMLEndRowOfCells()
                sActiveScoreCardText &= HTMLStartRowCellSpan("1~l", "Par", "25", 0) & HTMLAppendCells(sParCells & "&nbsp;~c", 0) & HTMLEndRowOfCells()
                For iPlr As Integer = 0 To alNames.Count - 1
                    Dim iRow As Integer = iSentSoFar + iPlr
                    ' Only the front's name cell carries the id the page's script reads the name from.
                    If iNine = 0 Then
                        sActiveScoreCardText &= HTMLStartRowCellSpan("1~l", alNames(iPlr), "30", 0, "transparent", "PlrName" & iRow)
                    Else
                        sActiveScoreCardText &= HTMLStartRowCellSpan("1~l", alNames(iPlr), "30", 0)
                    End If
                    For iHole As Integer = iNine * 9 + 1 To iNine * 9 + 9
                        sActiveScoreCardText &= ActiveScoreCardDropDownCell(iRow, iHole - 1, HoleStrokes(alHdcps(iPlr), sIndexes, iHole))
                    Next
                    sActiveScoreCardText &= HTMLAppendCellSpanWithID("1~c", "&nbsp;", sSide & "Total", iRow)
                    If iNine = 1 Then sActiveScoreCardText &= HTMLAppendCellSpanWithID("1~c", "&nbsp;", "TotalScore", iRow)
                    sActiveScoreCardText &= HTMLEndRowOfCells()
                Next
            Next
            sActiveScoreCardText &= HTMLEndPrintableTable() & HTMLBreak()

            ' Each player starts with a score of 0 on every hole, the page's first choice.
            For Each sPlayer As String In alNames
                If sScoreData <> "" Then sScoreData &= "|"
                sScoreData &= sPlayer & Replace(Space(18), " ", "~0")
            Next
            iSentSoFar += iNumOfPlyrs
        Next
        sActiveScoreCardText &= ActiveScoreCardEnd(False, iSentSoFar)
        BufferUploadTextToFile("DataFiles/ActiveScorePage.asp", sActiveScoreCardText, True)

        ' One row per round date: the posting page reads the row only when it is the single one.
        Dim sRoundDate As String = Split(sCards(0), sFieldSep)(1)
        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, "Delete From ActiveScoreCards Where RoundDate = '" & sRoundDate & "'")
        SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, "Insert Into ActiveScoreCards (RoundDate, ScoreData) Values ('" & sRoundDate & "', '" & sScoreData.Replace("'", "''") & "')")
    End Sub

    ''' <summary>
    ''' Returns one card's HTML from its saved fields. Making and re-making both go through here, so
    ''' a card made again matches the first. bWarn lets the first making say, once a sheet, that a
    ''' player's tee is not one of the course's.
    ''' </summary>
    Private Function ScoreCardFromSavedCard(ByVal sCard As String, ByVal bWarn As Boolean) As String
        Dim sFields() As String = Split(sCard, sFieldSep)
        Dim iHoles As Integer = CInt(sFields(6))
        Dim sCourse() As String = Split(sFields(7), sItemSep)
        Dim sTees() As String = Split(sFields(8), sItemSep)
        Dim sName As String = "", sHdcp As String = "", sTee As String = ""
        Dim sBlank() As String = {"&nbsp;", "&nbsp;", "&nbsp;"}
        ' Name, the holes, Out and In on 18 holes, then total, handicap and net.
        Dim iCols As Integer = iHoles + If(iHoles = 18, 6, 4)
        Dim sHoles(iHoles - 1) As String
        For iHole As Integer = 1 To iHoles
            sHoles(iHole - 1) = CStr(iHole)
        Next

        Dim s As String = HTMLStartPrintableTable("1", "c", False, True, True, "")
        s &= HTMLDefineCellsWidthAndJust("170,l" & Replace(Space(iCols - 1), " ", ",32,c"))
        s &= HTMLCellSpan(iCols & "~c", myEventData.LeagueName & " - " & sFields(4), "30", 0)
        s &= HTMLCellSpan(iCols & "~c", Date.ParseExact(sFields(1), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture).ToLongDateString & " - " & Replace(sFields(0), "StartCardTime", "Time"), "25", 0)
        s &= HTMLCellSpan(iCols & "~c", sFields(2), "25", 0)
        ' The added note as it was when the card was made; the Add Note dialog replaces it in place.
        s &= HTMLCellSpan(iCols & "~c", sFields(3), "25", 0)
        s &= HTMLStartRowCellSpan("1~l", "Hole", "25", 0) & HTMLAppendCells(CardCells(sHoles, iHoles, New String() {"Out", "In", "Tot"}, "Hdcp~c|Net~c"), 0) & HTMLEndRowOfCells()

        ' A row per tee in its colour, with the yardages when the tee row has them.
        For Each sTeeRow As String In sTees
            Dim sTeeFields() As String = Split(sTeeRow, ",")
            If UBound(sTeeFields) >= 3 Then
                s &= HTMLStartRowCellSpan("1~l", Trim(sTeeFields(3)), "25", 0, GetTeeHTMLColor(LCase(sTeeFields(3))))
                s &= HTMLAppendCells(CardCells(Split(If(UBound(sTeeFields) >= 5, sTeeFields(5), ""), "-"), iHoles, Nothing, "&nbsp;~c|&nbsp;~c"), 0) & HTMLEndRowOfCells()
            End If
        Next
        ' Hole pars, and the men's and ladies' stroke indexes the course shows.
        If UBound(sCourse) = 4 Then
            ' A single par is the course's total and goes in the total cell.
            Dim sPars() As String = Split(sCourse(0), "-")
            If sPars.Length = 1 Then sPars = New String() {}
            s &= HTMLStartRowCellSpan("1~l", "Par", "25", 0) & HTMLAppendCells(CardCells(sPars, iHoles, If(sPars.Length = 0, New String() {"&nbsp;", "&nbsp;", sCourse(0)}, Nothing), "&nbsp;~c|&nbsp;~c"), 0) & HTMLEndRowOfCells()
            If CBool(sCourse(3)) Then s &= HTMLStartRowCellSpan("1~l", "Men's Hdcp", "25", 0) & HTMLAppendCells(CardCells(Split(sCourse(1), "-"), iHoles, sBlank, "&nbsp;~c|&nbsp;~c"), 0) & HTMLEndRowOfCells()
            If CBool(sCourse(4)) Then s &= HTMLStartRowCellSpan("1~l", "Ladies' Hdcp", "25", 0) & HTMLAppendCells(CardCells(Split(sCourse(2), "-"), iHoles, sBlank, "&nbsp;~c|&nbsp;~c"), 0) & HTMLEndRowOfCells()
        End If
        ' A row per player, the name in the colour of the player's tee.
        For Each sRow As String In Split(sFields(9), sItemSep)
            PlayerFromRow(sRow, sTees, bWarn, sName, sHdcp, sTee)
            s &= HTMLStartRowCellSpan("1~l", sName, "30", 0, If(sTee = "", "transparent", GetTeeHTMLColor(LCase(sTee))))
            s &= HTMLAppendCells(CardCells(New String() {}, iHoles, sBlank, sHdcp & "~c|&nbsp;~c"), 0) & HTMLEndRowOfCells()
        Next
        s &= HTMLEndPrintableTable()
        Return s
    End Function

    ''' <summary>
    ''' Returns a card row's cells after its first: one per hole, Out after hole 9 and In after hole
    ''' 18 on an 18-hole card, the total, then sTail. With sSums Nothing the values are added up,
    ''' otherwise sSums gives the Out, In and total cells.
    ''' </summary>
    Private Function CardCells(ByVal sValues() As String, ByVal iHoles As Integer, ByVal sSums() As String, ByVal sTail As String) As String
        Dim s As String = ""
        Dim iSums(1) As Integer
        For iHole As Integer = 1 To iHoles
            Dim sValue As String = If(iHole <= sValues.Length, Trim(sValues(iHole - 1)), "")
            s &= If(sValue = "", "&nbsp;", sValue) & "~c|"
            iSums((iHole - 1) \ 9) += CInt(Val(sValue))
            If iHole = 9 And iHoles = 18 Then s &= If(sSums Is Nothing, CStr(iSums(0)), sSums(0)) & "~c|"
        Next
        If iHoles = 18 Then s &= If(sSums Is Nothing, CStr(iSums(1)), sSums(1)) & "~c|"
        Return s & If(sSums Is Nothing, CStr(iSums(0) + iSums(1)), sSums(2)) & "~c|" & sTail
    End Function

    ''' <summary>
    ''' Reads a tee sheet row "Name~l|hdcps~c|...|Tee" into the name, the handicap and the tee. The
    ''' row holds one handicap per usable tee of the course, in the tee list's order, and the
    ''' player's tee picks one. An empty slot ("&amp;nbsp;" or a fill-in line) gives no tee.
    ''' </summary>
    Private Sub PlayerFromRow(ByVal sRow As String, ByVal sTees() As String, ByVal bWarn As Boolean, ByRef sName As String, ByRef sHdcp As String, ByRef sTee As String)
        Dim sParts() As String = Split(sRow, "|")
        sName = Split(sParts(0), "~")(0)
        sHdcp = "&nbsp;"
        sTee = ""
        If UBound(sParts) < 2 Then Exit Sub
        sHdcp = Trim(Split(sParts(1), "~")(0))
        sTee = Trim(sParts(UBound(sParts)))
        Dim sHdcps() As String = Split(sHdcp, " ")
        If sTee = "" Or sHdcps.Length < 2 Then Exit Sub

        Dim iTee As Integer = 0
        For Each sTeeRow As String In sTees
            Dim sTeeFields() As String = Split(sTeeRow, ",")
            ' The same tee rows the sheet made a handicap for.
            If UBound(sTeeFields) = 7 Then
                If LCase(Trim(sTeeFields(3))) = LCase(sTee) Then
                    If iTee <= UBound(sHdcps) Then sHdcp = sHdcps(iTee)
                    Exit Sub
                End If
                iTee += 1
            End If
        Next
        If bWarn And Not bTeeNotFoundShown Then
            bTeeNotFoundShown = True
            MB("The " & sTee & " Tee of " & sName & " is not one of the Tees of this Course. The Score Card shows all of the player's Handicaps.", False, 0)
        End If
    End Sub

    ''' <summary>
    ''' Strokes a handicap gets on a hole of stroke index sIndexes(iHole - 1): one per full 18, and
    ''' one more where the index is within the rest. A handicap of 20 gets 2 on index 1 and 2.
    ''' </summary>
    Private Function HoleStrokes(ByVal iHdcp As Integer, ByVal sIndexes() As String, ByVal iHole As Integer) As Integer
        If iHdcp <= 0 Or iHole > sIndexes.Length Then Return 0
        Dim iIndex As Integer = CInt(Val(sIndexes(iHole - 1)))
        If iIndex < 1 Then Return 0
        Return iHdcp \ 18 + If(iIndex <= iHdcp Mod 18, 1, 0)
    End Function

End Module
