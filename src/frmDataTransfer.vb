' Copies a member's personal record and/or scores from another configured league into the current
' league through web page calls. On load, the form lists the other leagues and fetches the current
' league's active members. Choosing a league checks access and fills the member list from that
' league's site. Button1_Click then matches the chosen member by name against the current league
' and calls TransferData. Several steps briefly repoint the shared globals sIniFileName and
' sWebsitePath at the other league and then restore them, so later calls in the same step must run
' after the restore.
Imports System.IO
Imports System.Net
Public Class frmDataTransfer
    ''' <summary>
    ''' Active members of the current league, filled on load as comma rows of number, last name,
    ''' first name; Button1_Click searches it for a name match.
    ''' </summary>
    Public myCurrentLeagueMemberList As New ArrayList
    ''' <summary>
    ''' Site of the league picked in cmbLeagues. It stays empty until that league's member list
    ''' loads without error, and TransferData does nothing while it is empty.
    ''' </summary>
    Public sAccessableLeagueSite As String = ""
    ''' <summary>
    ''' Current-league number of a same-named member found by Button1_Click, or -1 for no match;
    ''' TransferData's scores-only path depends on it.
    ''' </summary>
    Dim iExistingMemberNumber As Integer = -1

    Private Sub frmDataTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BringToFront()
        Me.AutoSize = True
        Me.Text = "Transfer to " + myEventData.LeagueName
        Dim sTempLeagueName As String

        Me.CenterToParent()

        Dim iLeagueNumber As Integer = 0
        Dim sLeagueName As String = " "
        cmbLeagues.Text = ""
        cmbLeagues.Items.Clear()
        chkScores.CheckState = CheckState.Unchecked
        chkPersonal.CheckState = CheckState.Unchecked
        cmbOtherMembers.Items.Clear()
        cmbOtherMembers.Text = ""


        ' Reads keys 1, 2, 3 and so on from the Leagues section until a key is missing. For
        ' example, with keys 1=A and 2=B and the current league A, the loop ends with
        ' iLeagueNumber at 3 and only B listed.
        Do Until sLeagueName = "NOT_FOUND" Or sLeagueName = ""
            iLeagueNumber += 1
            sLeagueName = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", iLeagueNumber)

            If sLeagueName <> myEventData.LeagueName And sLeagueName <> "NOT_FOUND" Then
                cmbLeagues.Items.Add(sLeagueName)
            End If

        Loop

        ' iLeagueNumber ends at 2 only when key 2 is missing, which means just one league is set
        ' up.
        If iLeagueNumber = 2 Then
            MB("There is only 1 League set up. You must have more than 1 League to Import Data.")
            Me.Close()
        End If

        ' Auto-selecting the single choice fires cmbLeagues_SelectedIndexChanged at once, so the
        ' member list loads without a click.
        If cmbLeagues.Items.Count = 1 Then
            cmbLeagues.SelectedIndex = 0
        End If

        LoadArrayFromPage("/GetActive.asp?", myCurrentLeagueMemberList)

    End Sub

    Private Sub btmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btmClose.Click
        Me.Close()
    End Sub

    Private Sub cmbLeagues_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLeagues.SelectedIndexChanged

        Dim sTempIniFileName As String = sIniFileName
        Dim sTempWebsite As String = sWebsitePath
        Dim sTempAccessCode As String
        Dim sTempLeagueSite As String
        sAccessableLeagueSite = ""

        ' Points the shared ini name at the chosen league's file so that GetIniSetting reads that
        ' league's settings; every exit below restores it.
        sIniFileName = sWriteToPath & sender.text & ".ini"

        sTempLeagueSite = GetIniSetting("No String", sIniFileName, "Settings", "WebAddress")
        sAccessCode = GetIniSetting("No String", sIniFileName, "Settings", "AccessCode")

        ' sAccessCode is assigned to the global here and is left in place after this handler.
        If CheckAccess(sender.text, sAccessCode) = True Then

            cmbOtherMembers.Items.Clear()
            Try
            ' Loading pages from the other league depends on sWebsitePath pointing there; the
            ' Finally block restores both globals even if a row fails CInt.
            sWebsitePath = GetIniSetting("No String", sIniFileName, "Settings", "WebAddress")

            Dim sMemberData As New ArrayList

            LoadArrayFromPage("/GetAllPersonalData.asp?", sMemberData)

            Dim sMyData() As String

            ' The first two entries are skipped. Each later entry is split on '|' into number,
            ' first name, last name, which is a different order from the current-league rows.
            For i As Integer = 2 To sMemberData.Count - 1
                sMyData = sMemberData.Item(i).Split("|"c)
                Dim NameNumber As New MemberNumName
                NameNumber.MemberNumber = CInt(sMyData(0))
                NameNumber.LastName = sMyData(2)
                NameNumber.FirstName = sMyData(1)
                cmbOtherMembers.Items.Add(NameNumber)

            Next
            ' Set only after every row has parsed, so a failed load leaves transfers disabled.
            sAccessableLeagueSite = sWebsitePath
            Finally
            sIniFileName = sTempIniFileName
            sWebsitePath = sTempWebsite
            End Try

        Else
            sIniFileName = sTempIniFileName
            MB("You do not have Permission to Access this Data. This Dialog will be Closed")
            Me.Close()
        End If

        cmbOtherMembers.Text = ""

    End Sub

    Private Sub cmbOtherMembers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOtherMembers.SelectedIndexChanged

        ' Items are MemberNumName objects added by cmbLeagues_SelectedIndexChanged, so
        ' SelectedItem is cast back to that type.
        Dim NameNumber As MemberNumName = cmbOtherMembers.SelectedItem

        Dim sMemberNumber As String = CInt(NameNumber.MemberNumber)

    End Sub

    ''' <summary>
    ''' Posts one member record to the current league's AddMemberAllData page. It returns True only
    ''' when the server answered without a WebException.
    ''' </summary>
    Private Function AddMember(ByVal sMemberNumber As String, ByVal sMemberData As String) As Boolean

        Dim Success As Boolean = False
        Dim Response As String = "No Response"
        Dim ResponseStream As Stream
        Dim sUploadFile As String = "/AddMemberAllData.asp?"
        Dim sValue() As String

        ' A record must split into exactly 31 comma fields. Otherwise nothing is sent and the
        ' function returns False.
        sValue = Split(sMemberData, ",", , vbBinaryCompare)

        If sValue.Length = 31 Then

            Try

                'Create the request object
                Dim request As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath + sUploadFile)

                'Set the Method property to POST to send a POST request
                'to the Uri.
                request.Method = "POST"
                'Construct a message to post.
                'values must be escaped for all sorts of reasons

                Dim PostData As String = "d0=" + Uri.EscapeDataString(sMemberNumber)
                ' The d0 field carries the new member number instead of sValue(0), so the record
                ' is stored under this league's next number.
                PostData += "&d1=" + Uri.EscapeDataString(sValue(1))
                PostData += "&d2=" + Uri.EscapeDataString(sValue(2))
                PostData += "&d3=" + Uri.EscapeDataString(sValue(3))
                PostData += "&d4=" + Uri.EscapeDataString(sValue(4))
                PostData += "&d5=" + Uri.EscapeDataString(sValue(5))
                PostData += "&d6=" + Uri.EscapeDataString(sValue(6))
                PostData += "&d7=" + Uri.EscapeDataString(sValue(7))
                PostData += "&d8=" + Uri.EscapeDataString(sValue(8))
                PostData += "&d9=" + Uri.EscapeDataString(sValue(9))
                PostData += "&d10=" + Uri.EscapeDataString(sValue(10))
                PostData += "&d11=" + Uri.EscapeDataString(sValue(11))
                PostData += "&d12=" + Uri.EscapeDataString(sValue(12))
                PostData += "&d13=" + Uri.EscapeDataString(sValue(13))
                PostData += "&d14=" + Uri.EscapeDataString(sValue(14))
                PostData += "&d15=" + Uri.EscapeDataString(sValue(15))
                PostData += "&d16=" + Uri.EscapeDataString(sValue(16))
                PostData += "&d17=" + Uri.EscapeDataString(sValue(17))
                PostData += "&d18=" + Uri.EscapeDataString(sValue(18))
                PostData += "&d19=" + Uri.EscapeDataString(sValue(19))
                PostData += "&d20=" + Uri.EscapeDataString(sValue(20))
                ' Field 21 must parse as a date and is sent as yyyy-MM-dd, for example 3/5/2020
                ' becomes 2020-03-05 under a month-first culture. A parse failure is not a
                ' WebException, so it is caught separately below.
                PostData += "&d21=" + Uri.EscapeDataString(Convert.ToDateTime(sValue(21)).ToString("yyyy-MM-dd"))
                PostData += "&d22=" + Uri.EscapeDataString(sValue(22))
                PostData += "&d23=" + Uri.EscapeDataString(sValue(23))
                PostData += "&d24=" + Uri.EscapeDataString(sValue(24))
                PostData += "&d25=" + Uri.EscapeDataString(sValue(25))
                PostData += "&d26=" + Uri.EscapeDataString(sValue(26))
                ' Field 27 is not posted.
                PostData += "&d28=" + Uri.EscapeDataString(sValue(28))
                PostData += "&d29=" + Uri.EscapeDataString(sValue(29))
                PostData += "&d30=" + Uri.EscapeDataString(sValue(30))

                'Create a more variable
                Dim sMore As String = ""
                ' The hash of a fixed string is sent in the more field and is added to the body
                ' without escaping.
                sMore = GetMD5Hash("YOUR_SHARED_SECRET")

                PostData += "&more=" + sMore

                PostData += "&data=" + Uri.EscapeDataString("YOUR_ACCESS_KEY")

                ' Any apostrophe left in the encoded body becomes a backtick before it is sent.
                PostData = PostData.Replace("'", "`")

                'Encode the Postdata object. 
                Dim encoding As New System.Text.ASCIIEncoding

                'Convert the string into a byte array.
                Dim byteArray As Byte() = encoding.GetBytes(PostData)

                'Set the ContentType property of the WebRequest.
                request.ContentType = "application/x-www-form-urlencoded"
                ' Set the ContentLength property of the WebRequest.
                request.ContentLength = byteArray.Length

                'Get the request stream.
                Dim dataStream As Stream = request.GetRequestStream()
                'Write the data to the request stream.
                dataStream.Write(byteArray, 0, byteArray.Length)
                ' Close the Stream object.
                dataStream.Close()

                'Get the Response from the server.
                Dim response2 As WebResponse = request.GetResponse()

                'Get the Stream conatining the content returned by the server.
                ResponseStream = response2.GetResponseStream()
                'Open the stream using a StreamReader for easy access.
                Dim MyStreamReader As New StreamReader(ResponseStream)

                'close the response stream. 

                success = True
                ' success was set only after GetResponse returned; the response body itself is
                ' never read.
                MyStreamReader.Close()

            Catch ex As WebException
                ' Reads and closes the server's error body so that the connection is released.
                If ex.Response IsNot Nothing Then
                    Dim WebResponse As Stream = ex.Response.GetResponseStream()

                    Dim reader = New StreamReader(WebResponse)
                    Dim sErrorResponse = reader.ReadToEnd()
                    reader.Close()
                    ex.Response.Close()
                End If

                MB("Unable to upload content..." + sUploadFile)

                Dim myError As New ErrorLogger
                myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")

            Catch ex As FormatException
                MB("Unable to upload content..." + sUploadFile)

                Dim myError As New ErrorLogger
                myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")

            End Try
        End If

        Return success

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim sMemberNumber As String = ""
        Dim NameNumber As MemberNumName
        Dim sMyData() As String

        ' Nothing happens until a member from the other league is selected.
        NameNumber = cmbOtherMembers.SelectedItem
        If NameNumber Is Nothing Then
            Exit Sub
        End If
        ' Reset on every click, so a match from an earlier selection cannot carry over into
        ' TransferData.
        iExistingMemberNumber = -1
        'check to see if this member is in this league already
        For x As Integer = 0 To myCurrentLeagueMemberList.Count - 1
            ' A match needs both the last name and the first name to be equal. On a match, the
            ' selected member's other-league number goes to sMemberNumber and the current-league
            ' number goes to iExistingMemberNumber.
            sMyData = Split(myCurrentLeagueMemberList(x), ",", , vbBinaryCompare)

            If sMyData(1) = NameNumber.LastName And sMyData(2) = NameNumber.FirstName Then
                sMemberNumber = NameNumber.MemberNumber
                iExistingMemberNumber = CInt(sMyData(0))
                Exit For
            End If

        Next

        Dim sWarningString As String = ""
        ' The warnings are combined so that one prompt covers both checked options.
        If chkPersonal.Checked Then

            sWarningString = NameNumber.FirstName + " " + NameNumber.LastName + " already exists in your League" + vbCrLf
            sWarningString += vbCrLf
            sWarningString += "This Action will create a Duplicate Member name with a different Member Number and a different set of records. Continue?"


        End If

        If chkScores.Checked Then

            If sWarningString = "" Then
                sWarningString = "Are you sure you want to transfer " + NameNumber.FirstName + " " + NameNumber.LastName + "'s Scores even though they were not established in this League?"
            Else
                sWarningString += vbCrLf + vbCrLf + "Are you sure you want to transfer " + NameNumber.FirstName + " " + NameNumber.LastName + "'s Scores even though they were not established in this League?"
            End If

        End If

        ' An empty sMemberNumber means no same-named member was found, so the transfer runs
        ' without a prompt.
        If sMemberNumber = "" Then

            TransferData(NameNumber.MemberNumber, NameNumber.FirstName, NameNumber.LastName)

        Else

            If MB(sWarningString, 4, "Continue?") = vbYes Then
                TransferData(NameNumber.MemberNumber, NameNumber.FirstName, NameNumber.LastName)
            End If

        End If

        ' Resets the options after each attempt, so every transfer needs them chosen again.
        chkScores.CheckState = CheckState.Unchecked
        chkPersonal.CheckState = CheckState.Unchecked
        cmbOtherMembers.Text = ""

    End Sub

    Private Sub TransferData(ByVal sMemberNumber As String, ByVal sFirst As String, ByVal sLast As String)

        ' sAccessableLeagueSite is non-empty only after a league's member list loaded
        ' successfully.
        If sAccessableLeagueSite <> "" Then
            ' 1. get next member number from this league
            Dim FromMemberNumber As New ArrayList
            Dim CourseInfo As New ArrayList
            ' Both requests go to the current league, because sWebsitePath was restored after the
            ' league change.
            LoadArrayFromPage("/GetLastMemberNumber.asp?", FromMemberNumber)
            LoadArrayFromPage("/GetCourses.asp?", CourseInfo)

            ' After an ascending sort on field 0, the entry at index 1 supplies the course number
            ' named in the score prompts.
            SortArrayListByFieldValueLowToHigh(CourseInfo, 0)
            Dim myDefaultCourseInfo() As String = Split(CourseInfo(1), ",", , vbBinaryCompare)


            ' Next number is last plus one; for example, "57" from GetLastMemberNumber gives "58".
            Dim iNextMember As String = CStr(CInt(FromMemberNumber(0)) + 1)
            Dim sMyLeagueSite As String = sWebsitePath

            If chkPersonal.Checked Then
                Dim bAdded As Boolean = False
                ' 3. use the selected member to add him
                If Int(iNextMember) > 0 Then
                    FromMemberNumber.Clear()

                    ' Fetches the record from the other league, then restores the current site
                    ' before AddMember posts to it.
                    sWebsitePath = sAccessableLeagueSite
                    LoadArrayFromPage("/GetMemberData.asp?membernumber=" + sMemberNumber, FromMemberNumber, True)
                    sWebsitePath = sMyLeagueSite

                    'looks like we got it so add the member
                    If FromMemberNumber.Count = 1 Then
                        bAdded = AddMember(iNextMember, FromMemberNumber(0))
                    End If

                End If

                ' Scores move only after the personal record was added, so they attach to the new
                ' number.
                If chkScores.Checked AndAlso bAdded Then
                    If MB("Are you sure you want to transfer " + sFirst + " " + sLast + "'s Scores? All Score Course Numbers will be set to Course '" + myDefaultCourseInfo(0) + "' (your leagues first course number) because each GALVOVIO league has different numbers for Courses. The Course Number can be edited in the Data Editor", 4, "Are you sure?") = vbYes Then
                        Dim sTmpScoredata() As String
                        sWebsitePath = sAccessableLeagueSite
                        FromMemberNumber.Clear()
                        LoadArrayFromPage("/GetPlayerScores.asp?membernumber=" + sMemberNumber, FromMemberNumber, True)

                        sWebsitePath = sMyLeagueSite
                        ' Bounds give rows 0 through Count and columns 0 through 14. A score row
                        ' with more than 15 comma fields overflows the array, and the extra last
                        ' row stays empty.
                        Dim myScoreList(FromMemberNumber.Count, 14) As String
                        'loop through the esults
                        For j As Integer = 0 To (FromMemberNumber.Count - 1)

                            sTmpScoredata = Split(FromMemberNumber(j), ",", , vbBinaryCompare)

                            For x As Integer = 0 To sTmpScoredata.Length - 1
                                myScoreList(j, x) = sTmpScoredata(x)
                            Next

                        Next

                        If FromMemberNumber.Count > 0 Then
                            PostScoresAndWinningsFromExisting(myScoreList, FromMemberNumber.Count, CInt(iNextMember))
                        Else
                            MB("No Scores were found")
                        End If

                        ' The completion message appears only on the score paths; a personal-only
                        ' transfer ends silently.
                        MB("Transfer Complete.")

                        'end of the transfer and so need to leave this alone
                        Exit Sub
                    End If
                End If

            Else

                ' then only transfer the scores if necessary

                ' get a list of scores that already exist from the existing member
                If iExistingMemberNumber > -1 Then
                    If chkScores.Checked Then

                        If MB("Are you sure you want to transfer " + sFirst + " " + sLast + "'s Scores? All Score Course numbers will be set to Course '" + myDefaultCourseInfo(0) + "' (your leagues first course number) because each GALVOVIO league has different numbers for Courses. The Course Number can be edited in the Data Editor", 4, "Are you sure?") = vbYes Then
                            Dim sTmpScoredata() As String
                            sWebsitePath = sAccessableLeagueSite
                            FromMemberNumber.Clear()
                            LoadArrayFromPage("/GetPlayerScores.asp?membernumber=" + sMemberNumber, FromMemberNumber, True)

                            sWebsitePath = sMyLeagueSite
                            Dim myScoreList(FromMemberNumber.Count, 14) As String
                            'loop through the esults
                            For j As Integer = 0 To (FromMemberNumber.Count - 1)

                                sTmpScoredata = Split(FromMemberNumber(j), ",", , vbBinaryCompare)

                                For x As Integer = 0 To sTmpScoredata.Length - 1
                                    myScoreList(j, x) = sTmpScoredata(x)
                                Next

                            Next

                            If FromMemberNumber.Count > 0 Then
                                ' Scores attach to the existing current-league member rather than
                                ' to a new number.
                                PostScoresAndWinningsFromExisting(myScoreList, FromMemberNumber.Count, CInt(CStr(iExistingMemberNumber)))
                            Else
                                MB("No Scores were found")
                            End If

                            MB("Transfer Complete.")

                            'end of the transfer and so need to leave this alone
                            Exit Sub
                        End If

                    End If
                    'end of this block
                Else
                    MB("That Member Number does not exist in this league. Scores cannot be transferred.")
                End If
            End If

        End If
    End Sub

End Class
