' Builds one tee sheet as HTML for an ABCD-style draw. It loads the event's guest records and
' keeps those tied to players in myList, then turns each player row into a padded "id
' name|handicap|tee" line. The lines are sorted on the handicap field and cut into A, B, C and D
' bands by team size. Each band is shuffled, with Early rows pulled to its front and Late rows to
' its back, and teams are rebuilt by taking one row from each band in turn. Guests are then
' inserted after their member, blank slots are added to form threesomes, and the rows are passed
' to CreateTeeTimeHTML. Module-level state such as myEventData, bNotEnoughTeeTimesBeenDisplayed,
' bAllThreesomes and sPlayingOrder is read or written, so the one-time tee-time warning and the
' playing-order string carry across calls.
Partial Module ReportRoutines

    ''' <summary>
    ''' myList holds comma-separated rows of 7, 8 or 9 fields: id, two name parts, an Early/Yes/Late
    ''' marker, tee, handicap and personal handicap. Rows with any other field count or marker never
    ''' reach the sheet. The new HTML is appended to sHTML only as the last step, so the caller can
    ''' gather several sheets, and a failure anywhere before that leaves sHTML as it was.
    ''' </summary>
    Public Sub CreateABCDTeeTimes(ByVal myList As ArrayList, ByVal iTeamSize As Integer, ByRef sHTML As String, ByRef bIsLast As Boolean, ByVal sCourse As String)
        Try
            ' A team size of 1 puts every row into band A, so the order comes only from the
            ' shuffle and the Early/Late moves.
            If myEventData.AllRandom Then iTeamSize = 1

            Dim myGuests As Guest()
            Dim OneLine() As String
            Dim OneLine2() As String
            Dim bIsGuest As Boolean = False
            Dim y As Integer = 0
            Dim z As Integer = 0

            Dim tempmember As New ArrayList
            ' Get the member list for this date
            Dim iCount As Integer
            ' Guests are fetched either by the event id or by the event date in yyyy-MM-dd form.
            ' iCount starts as the loader's returned count and is lowered for each record removed
            ' below.
            If myEventData.UseFutureEvents Then
                iCount = LoadArrayFromPage("/GetGuestsByEventID.asp?eventid=" & myFutureEvent.ID.ToString, tempmember, False)
            Else
                iCount = LoadArrayFromPage("/GetGuests.asp?rounddate=" & Convert.ToDateTime(myFutureEvent.EventDate).ToString("yyyy-MM-dd"), tempmember, False)
            End If
            ' Keeps only guest records whose first pipe field equals the trimmed first comma field
            ' of some myList row. The For bound is evaluated only once, so after removals z can
            ' pass the shrinking Count, which the next line catches. The z -= 1 makes the loop
            ' re-read the index that RemoveAt has just refilled.
            For z = 0 To tempmember.Count - 1
                If z >= tempmember.Count Then Exit For
                bIsGuest = False
                OneLine2 = Split(tempmember(z), "|")
                For y = 0 To myList.Count - 1
                    OneLine = Split(myList(y), ",")
                    If Trim(OneLine(0)) = OneLine2(0) Then
                        bIsGuest = True
                    End If
                Next

                If Not bIsGuest Then
                    ' now need to remove name from the member list /GetGuests.asp
                    tempmember.RemoveAt(z)
                    iCount -= 1
                    If iCount <= 0 Then Exit For
                    z -= 1
                End If
            Next

            Dim i As Integer = 0
            ' ReDim gives indexes 0 to iCount, one more than the count; later loops read only 0 to
            ' iCount - 1.
            ReDim myGuests(iCount)
            If iCount > 0 Then
                Dim o As Integer = 0
                For Each sMember As String In DirectCast(tempmember.ToArray(GetType(String)), String())
                    Dim parts As String() = sMember.Split(New Char() {"|"c})
                    ' A guest record needs 8 or 9 pipe fields: member id, first, last, round date,
                    ' handicap, tee and the follows-member flag. parts(6) is converted implicitly
                    ' to Boolean.
                    If UBound(parts) = 7 Or UBound(parts) = 8 Then
                        myGuests(i).first = parts(1)
                        myGuests(i).handicap = Val(Val(parts(4)))
                        myGuests(i).last = parts(2)
                        myGuests(i).member = parts(0)
                        myGuests(i).rounddate = parts(3)
                        myGuests(i).tee = parts(5)
                        ' An empty guest tee falls back to field 4 of the matching myList row, and
                        ' then to White.
                        If parts(5) <> "" Then
                            myGuests(i).tee = parts(5)
                        Else
                            For y = 0 To myList.Count - 1
                                OneLine = Split(myList(y), ",")
                                If OneLine(0) = parts(0) Then
                                    myGuests(i).tee = OneLine(4)
                                End If
                            Next
                        End If
                        If myGuests(i).tee = "" Then
                            myGuests(i).tee = "White"
                        End If
                        myGuests(i).followsmember = parts(6)
                        myGuests(i).acr = sPlayerACRs(parts(0))
                        i += 1
                    Else
                        myGuests(i).first = "Not Found"
                        myGuests(i).handicap = 0
                        myGuests(i).last = "Not Found"
                        myGuests(i).member = "Not Found"
                        myGuests(i).rounddate = "2/25/2012"
                        myGuests(i).tee = "White"
                        myGuests(i).followsmember = True
                        myGuests(i).acr = 70

                    End If
                    ' With more than one flight, every filled guest ends up flagged, so none of
                    ' them is added as a separate id-0 row below.
                    If myFlights.qty > 1 AndAlso i > 0 Then
                        myGuests(i - 1).followsmember = True ' only need this NOT to be the problem in MP flight 1 events
                    End If
                Next

            End If

            Dim sAList As String() = myList.ToArray(GetType(String))
            Dim UseHdcp As String = ""
            Dim CompName As String = ""
            Dim DblNumber As String = ""
            Dim PlayerInfo As String = ""
            Dim ALateList As New ArrayList
            Dim AEarlyList As New ArrayList
            Dim att As New ArrayList
            ' Each kept row becomes id, the name padded to 25 characters, "|", the handicap
            ' left-padded to 4, "|", and the tee. After a pipe split, field 1 is therefore the
            ' handicap and field 2 the tee. Later code takes the id as the text before the first
            ' space. Both branches build identical rows.
            For Each sItem As String In sAList
                Dim sParts As String() = sItem.Split(New Char() {","c})
                If UBound(sParts) = 6 Then
                    ' Create the Player info
                    CompName = " " + sParts(1) + ", " + sParts(2)
                    ' UsePersonalHdcp chooses field 6 over field 5 as the handicap shown and
                    ' sorted on.
                    If myEventData.UsePersonalHdcp Then
                        UseHdcp = sParts(6)
                    Else
                        UseHdcp = sParts(5)
                    End If
                    DblNumber = sParts(3)
                    Select Case DblNumber
                        Case "Early"
                            AEarlyList.Add(sParts(0) + CompName.PadRight(25) + "|" + UseHdcp.PadLeft(4) + "|" + sParts(4))
                        Case "Yes"
                            att.Add(sParts(0) + CompName.PadRight(25) + "|" + UseHdcp.PadLeft(4) + "|" + sParts(4))
                        Case "Late"
                            ALateList.Add(sParts(0) + CompName.PadRight(25) + "|" + UseHdcp.PadLeft(4) + "|" + sParts(4))
                    End Select
                ElseIf UBound(sParts) = 7 Or UBound(sParts) = 8 Then
                    'player with a linked guest
                    CompName = " " + sParts(1) + ", " + sParts(2)
                    If myEventData.UsePersonalHdcp Then
                        UseHdcp = sParts(6)
                    Else
                        UseHdcp = sParts(5)
                    End If
                    DblNumber = sParts(3)
                    Select Case DblNumber
                        Case "Early"
                            AEarlyList.Add(sParts(0) + CompName.PadRight(25) + "|" + UseHdcp.PadLeft(4) + "|" + sParts(4))
                        Case "Yes"
                            att.Add(sParts(0) + CompName.PadRight(25) + "|" + UseHdcp.PadLeft(4) + "|" + sParts(4))
                        Case "Late"
                            ALateList.Add(sParts(0) + CompName.PadRight(25) + "|" + UseHdcp.PadLeft(4) + "|" + sParts(4))
                    End Select
                End If
            Next

            ' Need to find guests with no members
            Dim iMissing As Integer = 0
            ' Guests not flagged as following a member join att as rows with id 0 and their own
            ' tee. iMissing counts them because they are also inside iCount, so the totals below
            ' subtract it to avoid counting them twice.
            For z = 0 To iCount - 1
                If Not myGuests(z).followsmember Then
                    CompName = " " + myGuests(z).last + ", " + myGuests(z).first
                    att.Add("0 " + CompName.PadRight(25) + "|" + CStr(myGuests(z).handicap).PadLeft(4) + "|" + myGuests(z).tee)
                    iMissing += 1
                End If
            Next

            Dim iExtraPersons As Integer = 0
            ' The remainder of players over 4 sets how many blanks fill out the last group. For
            ' example, 10 players leave 2, giving 12 slots. The two checks after this override it:
            ' exactly 5 players get 2 blanks, and fewer than 4 players get 1.
            Dim iTotalPlayers As Integer = ((iCount + att.Count + ALateList.Count + AEarlyList.Count) - iMissing) Mod 4

            Select Case iTotalPlayers
                Case 1
                    iExtraPersons = 3
                Case 2
                    iExtraPersons = 2
                Case 3
                    iExtraPersons = 1
                Case Else
                    iExtraPersons = 0
            End Select
            If (iCount + att.Count + ALateList.Count + AEarlyList.Count) - iMissing = 5 Then
                iExtraPersons = 2
            End If
            If ((iCount + att.Count + ALateList.Count + AEarlyList.Count) - iMissing) < 4 Then
                iExtraPersons = 1
            End If

            ' With team size 3 and a player count that divides by 3, there is one blank per team
            ' so each tee time holds a threesome. Example: 12 players gives 4 teams and 4 blanks,
            ' which needs at least 4 tee times. This count also subtracts iMissing.
            If (((iCount + att.Count + ALateList.Count + AEarlyList.Count) - iMissing) Mod iTeamSize = 0) And (iTeamSize = 3) Then
                ' The prompt is shown at most once while bNotEnoughTeeTimesBeenDisplayed stays
                ' set. Answering No keeps the foursome padding worked out above.
                If myEventData.Times >= CInt(((iCount + att.Count + ALateList.Count + AEarlyList.Count) - iMissing) / iTeamSize) Then
                    iExtraPersons = CInt(((iCount + att.Count + ALateList.Count + AEarlyList.Count) - iMissing) / iTeamSize)
                Else
                    If Not bNotEnoughTeeTimesBeenDisplayed Then
                        Dim iReply As Integer = MB("GarraRo attempted to create threesomes to fit your team size, but there we not enough tee times to do so. If there are more tee times availble Click 'Yes'", MessageBoxButtons.YesNo, "Enough Tee Times?")
                        bNotEnoughTeeTimesBeenDisplayed = True
                        If iReply = DialogResult.Yes Then iExtraPersons = CInt(((iCount + att.Count + ALateList.Count + AEarlyList.Count) - iMissing) / iTeamSize)
                    End If
                End If
            End If

            ' TEST: Verify there are enough Tee Times Set Up
            Dim iT As Double = ((iCount + att.Count + ALateList.Count + AEarlyList.Count) - iMissing) / 4
            ' Players divided by 4, unrounded, is compared with the configured tee times. For
            ' example, 21 players gives 5.25, which warns when Times is 5. This shares the
            ' one-time flag with the threesome prompt, so only the first of them appears.
            If iT > myEventData.Times Then
                If Not bNotEnoughTeeTimesBeenDisplayed Then
                    Dim oT As New PopupMessage("Pro Note", "Warning!!! There we not enough tee times to accommodate the number of players.", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                    bNotEnoughTeeTimesBeenDisplayed = True
                End If
            End If

            Dim iTotalPlayersWithExtras As Integer = iCount + att.Count + ALateList.Count + AEarlyList.Count + iExtraPersons

            Dim ATempA As New ArrayList
            Dim ATempB As New ArrayList
            Dim ATempC As New ArrayList
            Dim ATempD As New ArrayList
            Dim AAllPlayers As New ArrayList
            For z = 0 To AEarlyList.Count - 1
                AAllPlayers.Add(AEarlyList(z))
            Next
            For z = 0 To att.Count - 1
                AAllPlayers.Add(att(z))
            Next
            For z = 0 To ALateList.Count - 1
                AAllPlayers.Add(ALateList(z))
            Next
            ' Sorts on pipe field 1, the handicap, so each band below is a contiguous slice of
            ' that order and A is the first slice.
            SortArrayListByFieldValueLowToHigh(AAllPlayers, 1, "|")
            ' tSize is the whole number of full teams. When rows are left over, the earlier bands
            ' each take one extra row, so the last band may be short.
            Dim tSize As Integer = Int(AAllPlayers.Count / iTeamSize)
            Dim beg As Integer = 0
            Select Case iTeamSize
                Case 1
                    For z = 1 To tSize
                        ' Each row gets its band's Hdcps value appended as a fourth pipe field.
                        ' Guests later copy this field from their member.
                        SetHandicap(AAllPlayers(z - 1), Hdcps.a)
                        ATempA.Add(AAllPlayers(z - 1) & "|" & Hdcps.a)
                    Next
                Case 2
                    ' For example, 7 rows make tSize 3; A takes 4 rows and B takes the remaining
                    ' 3.
                    If AAllPlayers.Count Mod 2 = 1 Then tSize += 1
                    For z = 1 To tSize
                        SetHandicap(AAllPlayers(z - 1), Hdcps.a)
                        ATempA.Add(AAllPlayers(z - 1) & "|" & Hdcps.a)
                    Next
                    beg = tSize
                    If AAllPlayers.Count Mod 2 = 1 Then tSize -= 1
                    For z = 1 To tSize
                        If (z + beg <= AAllPlayers.Count) Then
                            SetHandicap(AAllPlayers(beg + z - 1), Hdcps.b)
                            ATempB.Add(AAllPlayers(beg + z - 1) & "|" & Hdcps.b)
                        End If
                    Next
                Case 3
                    ' For example, 11 rows make tSize 3, which becomes 4. A and B take 4 rows each
                    ' and C takes the last 3.
                    If AAllPlayers.Count Mod 3 = 2 Or AAllPlayers.Count Mod 3 = 1 Then tSize += 1
                    For z = 1 To tSize
                        SetHandicap(AAllPlayers(z - 1), Hdcps.a)
                        ATempA.Add(AAllPlayers(z - 1) & "|" & Hdcps.a)
                    Next
                    beg = tSize
                    If AAllPlayers.Count Mod 3 = 1 Then tSize -= 1
                    For z = 1 To tSize
                        SetHandicap(AAllPlayers(beg + z - 1), Hdcps.b)
                        ATempB.Add(AAllPlayers(beg + z - 1) & "|" & Hdcps.b)
                    Next
                    beg = beg + tSize
                    If AAllPlayers.Count Mod 3 = 2 Then tSize -= 1
                    For z = 1 To tSize
                        If (z + beg <= AAllPlayers.Count) Then
                            SetHandicap(AAllPlayers(beg + z - 1), Hdcps.c)
                            ATempC.Add(AAllPlayers(beg + z - 1) & "|" & Hdcps.c)
                        End If
                    Next
                Case 4
                    ' For example, 10 rows make tSize 2, and the remainder of 2 makes A and B take
                    ' 3 rows each. C and D then take 2 each, covering all 10.
                    If AAllPlayers.Count Mod 4 = 3 Or AAllPlayers.Count Mod 4 = 2 Or AAllPlayers.Count Mod 4 = 1 Then tSize += 1
                    For z = 1 To tSize
                        SetHandicap(AAllPlayers(z - 1), Hdcps.a)
                        ATempA.Add(AAllPlayers(z - 1) & "|" & Hdcps.a)
                    Next
                    beg = tSize
                    If AAllPlayers.Count Mod 4 = 1 Then tSize -= 1
                    For z = 1 To tSize
                        SetHandicap(AAllPlayers(beg + z - 1), Hdcps.b)
                        ATempB.Add(AAllPlayers(beg + z - 1) & "|" & Hdcps.b)
                    Next
                    beg = beg + tSize
                    If AAllPlayers.Count Mod 4 = 2 Then tSize -= 1
                    For z = 1 To tSize
                        SetHandicap(AAllPlayers(beg + z - 1), Hdcps.c)
                        ATempC.Add(AAllPlayers(beg + z - 1) & "|" & Hdcps.c)
                    Next
                    beg = beg + tSize
                    If AAllPlayers.Count Mod 4 = 3 Then tSize -= 1
                    For z = 1 To tSize
                        If (z + beg <= AAllPlayers.Count) Then
                            SetHandicap(AAllPlayers(beg + z - 1), Hdcps.d)
                            ATempD.Add(AAllPlayers(beg + z - 1) & "|" & Hdcps.d)
                        End If
                    Next
            End Select

            Dim ANewATempA As New ArrayList
            Dim ANewATempB As New ArrayList
            Dim ANewATempC As New ArrayList
            Dim ANewATempD As New ArrayList


            ' GenerateRandom's result is used as an index order, so each band is read in a random
            ' sequence.
            Dim seqA() As Integer = GenerateRandom(ATempA.Count)
            Dim seqB() As Integer = GenerateRandom(ATempB.Count)
            Dim seqC() As Integer = GenerateRandom(ATempC.Count)
            Dim seqD() As Integer = GenerateRandom(ATempD.Count)
            For z = 0 To ATempA.Count - 1
                ANewATempA.Add(ATempA(seqA(z)))
            Next
            For z = 0 To ATempB.Count - 1
                ANewATempB.Add(ATempB(seqB(z)))
            Next
            For z = 0 To ATempC.Count - 1
                ANewATempC.Add(ATempC(seqC(z)))
            Next
            For z = 0 To ATempD.Count - 1
                ANewATempD.Add(ATempD(seqD(z)))
            Next

            ' Moves Early rows to the head of band A, matching on the text before the first space.
            ' Insert at 0 shifts the found row to z + 1, which is why that index is removed.
            ' Because each match is inserted at 0, Early rows processed later end up ahead of
            ' earlier ones.
            For y = 0 To AEarlyList.Count - 1
                Dim pAtt As String() = Split(AEarlyList(y), " ")
                For z = 0 To ANewATempA.Count - 1
                    Dim pOne As String() = Split(ANewATempA(z), " ")
                    If pOne(0) = pAtt(0) Then
                        ANewATempA.Insert(0, ANewATempA(z))
                        ANewATempA.RemoveAt(z + 1)
                        Exit For
                    End If
                Next
            Next

            ' Moves Late rows to the end of the band. Add leaves index z unchanged, so RemoveAt(z)
            ' deletes the original row.
            For y = 0 To ALateList.Count - 1
                Dim pAtt As String() = Split(ALateList(y), " ")
                For z = 0 To ANewATempA.Count - 1
                    Dim pOne As String() = Split(ANewATempA(z), " ")
                    If pOne(0) = pAtt(0) Then
                        ANewATempA.Add(ANewATempA(z))
                        ANewATempA.RemoveAt(z)
                        Exit For
                    End If
                Next
            Next

            ' The same Early and Late moves are repeated for bands B, C and D, so teams built from
            ' the front of the bands start with Early players.
            For y = 0 To AEarlyList.Count - 1
                Dim pAtt As String() = Split(AEarlyList(y), " ")
                For z = 0 To ANewATempB.Count - 1
                    Dim pOne As String() = Split(ANewATempB(z), " ")
                    If pOne(0) = pAtt(0) Then
                        ANewATempB.Insert(0, ANewATempB(z))
                        ANewATempB.RemoveAt(z + 1)
                        Exit For
                    End If
                Next
            Next

            For y = 0 To ALateList.Count - 1
                Dim pAtt As String() = Split(ALateList(y), " ")
                For z = 0 To ANewATempB.Count - 1
                    Dim pOne As String() = Split(ANewATempB(z), " ")
                    If pOne(0) = pAtt(0) Then
                        ANewATempB.Add(ANewATempB(z))
                        ANewATempB.RemoveAt(z)
                        Exit For
                    End If
                Next
            Next

            For y = 0 To AEarlyList.Count - 1
                Dim pAtt As String() = Split(AEarlyList(y), " ")
                For z = 0 To ANewATempC.Count - 1
                    Dim pOne As String() = Split(ANewATempC(z), " ")
                    If pOne(0) = pAtt(0) Then
                        ANewATempC.Insert(0, ANewATempC(z))
                        ANewATempC.RemoveAt(z + 1)
                        Exit For
                    End If
                Next
            Next

            For y = 0 To ALateList.Count - 1
                Dim pAtt As String() = Split(ALateList(y), " ")
                For z = 0 To ANewATempC.Count - 1
                    Dim pOne As String() = Split(ANewATempC(z), " ")
                    If pOne(0) = pAtt(0) Then
                        ANewATempC.Add(ANewATempC(z))
                        ANewATempC.RemoveAt(z)
                        Exit For
                    End If
                Next
            Next

            For y = 0 To AEarlyList.Count - 1
                Dim pAtt As String() = Split(AEarlyList(y), " ")
                For z = 0 To ANewATempD.Count - 1
                    Dim pOne As String() = Split(ANewATempD(z), " ")
                    If pOne(0) = pAtt(0) Then
                        ANewATempD.Insert(0, ANewATempD(z))
                        ANewATempD.RemoveAt(z + 1)
                        Exit For
                    End If
                Next
            Next

            For y = 0 To ALateList.Count - 1
                Dim pAtt As String() = Split(ALateList(y), " ")
                For z = 0 To ANewATempD.Count - 1
                    Dim pOne As String() = Split(ANewATempD(z), " ")
                    If pOne(0) = pAtt(0) Then
                        ANewATempD.Add(ANewATempD(z))
                        ANewATempD.RemoveAt(z)
                        Exit For
                    End If
                Next
            Next

            ' Rebuilds AAllPlayers team by team. Slot z mod iTeamSize chooses the band, and
            ' iAttCount advances only after a team's last band, so team k is A(k), B(k), C(k),
            ' D(k). A slot whose band has run out keeps the sorted row already in it.
            Dim iAttCount As Integer = 0
            For z = 0 To AAllPlayers.Count - 1
                Select Case z Mod iTeamSize
                    Case 0
                        If iAttCount < ANewATempA.Count Then AAllPlayers(z) = ANewATempA(iAttCount)
                        If iTeamSize = 1 Then
                            iAttCount += 1
                        End If
                    Case 1
                        If iAttCount < ANewATempB.Count Then AAllPlayers(z) = ANewATempB(iAttCount)
                        If iTeamSize = 2 Then
                            iAttCount += 1
                        End If
                    Case 2
                        If iAttCount < ANewATempC.Count Then AAllPlayers(z) = ANewATempC(iAttCount)
                        If iTeamSize = 3 Then
                            iAttCount += 1
                        End If
                    Case 3
                        If iAttCount < ANewATempD.Count Then AAllPlayers(z) = ANewATempD(iAttCount)
                        If iTeamSize = 4 Then
                            iAttCount += 1
                        End If
                End Select
            Next


            Dim jk As Integer = 0
            Dim jk2 As Integer = AAllPlayers.Count - 1
            y = 0
            ' For each guest flagged as following a member, the guest row is inserted right after
            ' the row whose leading id equals the guest's member id. It gets id 0, the member's
            ' tee from field 2 and the member's band value from field 3. jk2 grows with each
            ' insert so the walk also covers the new rows.
            If iCount - iMissing > 0 Then
                ' First make sure that the user has matched the members in the group list with the list of guests
                ' Resulting in the guest being placed after the member in the grouplist (all time order)
                Do While y <= jk2
                    For z = 0 To iCount - 1
                        If myGuests(z).followsmember Then
                            Dim StartIndex As Integer = InStr(Trim(AAllPlayers(y)), " ")
                            If Trim(AAllPlayers(y).Substring(0, StartIndex)) = myGuests(z).member Then
                                OneLine = Split(AAllPlayers(y), "|")
                                CompName = " " + myGuests(z).last + ", " + myGuests(z).first
                                AAllPlayers.Insert(y + 1, "0" + CompName.PadRight(25) + "|" + CStr(myGuests(z).handicap).PadLeft(4) + "|" + OneLine(2))

                                jk2 += 1
                                SetHandicap(AAllPlayers(y + 1), Val(OneLine(3)))
                                AAllPlayers(y + 1) = AAllPlayers(y + 1) & "|" & OneLine(3)
                                'Need to remove the added number from the AList

                                For jk = 0 To tempmember.Count - 1
                                    ' Removes the first guest record whose text contains the
                                    ' guest's last name, first name and handicap.
                                    If tempmember(jk).ToString.Contains(myGuests(z).last) And tempmember(jk).ToString.Contains(myGuests(z).first) And tempmember(jk).ToString.Contains(CStr(myGuests(z).handicap)) Then
                                        tempmember.RemoveAt(jk)
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Next z
                    y += 1
                Loop
            End If

            ' Assigning to Integer rounds the division. For example, 13 rows give 4 with a
            ' remainder of 1, so 3 blanks make 16 slots: three threesomes and a foursome. This
            ' replaces any blank count worked out earlier.
            If bAllThreesomes Then
                Dim remainder As Integer = 0
                Dim subTemp As Integer = 0
                subTemp = AAllPlayers.Count / 3
                remainder = AAllPlayers.Count - (subTemp * 3)
                subTemp = subTemp - remainder
                iExtraPersons = subTemp
            End If
            ' Number of players without extras

            Dim iStartPosition As Integer = AAllPlayers.Count
            If iExtraPersons > 0 Then ' IE. if iExtraPersons = 1 then extra person should be BEFORE The first Tee Time
                Dim uu As Integer = 0
                ' Each blank goes at the head of a successive group of four (indexes 0, 4, 8, and
                ' so on), turning that group into a threesome. For example, 10 rows with 2 blanks
                ' give blank plus 3, blank plus 3, then a foursome. Once the groups reach the end
                ' of the list, one or two more blanks go at the same spot, chosen by the original
                ' row count mod 3.
                For jk = 1 To iExtraPersons
                    AAllPlayers.Insert(uu, "")
                    If (jk * 4) >= AAllPlayers.Count Then
                        If iStartPosition Mod 3 = 1 Then
                            AAllPlayers.Insert(uu, "")
                            AAllPlayers.Insert(uu, "")
                        End If
                        If iStartPosition Mod 3 = 2 Then AAllPlayers.Insert(uu, "")
                    Else
                        uu += 4
                    End If
                Next
            End If

            ' Blank slots have nothing after the first space and stay empty. Every other row adds
            ' "id,tee,course number" to sPlayingOrder, and entries are joined by ~ with none after
            ' the final index. Row text itself is kept unchanged.
            For y = 0 To AAllPlayers.Count - 1

                Dim iIndex As Integer = InStr(Trim(AAllPlayers(y)), " ")
                If Mid(AAllPlayers(y), iIndex + 1) = "" Then
                    CompName = ""
                Else
                    Dim parts As String() = Split(AAllPlayers(y), "|")
                    If y < AAllPlayers.Count - 1 Then
                        sPlayingOrder = sPlayingOrder & Trim(parts(0)) & "," & parts(2) & "," & myEventData.NextCourseNum & "~"
                    Else
                        sPlayingOrder = sPlayingOrder & Trim(parts(0)) & "," & parts(2) & "," & myEventData.NextCourseNum
                    End If
                    CompName = AAllPlayers(y)
                End If
                AAllPlayers(y) = CompName
            Next

            ' CreateTeeTimeHTML receives the rows with the blanks included. Its output is added to
            ' whatever sHTML already held.
            sHTML += CreateTeeTimeHTML(sSelectedGame, myEventData.TeeSheetHeader, myEventData.FirstTime, AAllPlayers, bIsLast, sCourse)

        Catch ex As Exception
            ' The error is printed and logged but not rethrown, so the caller gets no exception
            ' and no new HTML.
            Console.WriteLine("Error Creating Tee Times " & ex.Message)
            Dim rp As New ErrorLogger
            rp.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

End Module
