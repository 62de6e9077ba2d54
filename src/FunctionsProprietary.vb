Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.Odbc
Imports System.IO
Imports System.Text
Imports System.Security
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Net
Imports GarraRo.GALVOVIOVariables
Imports System.Xml
''' <summary>
''' Module of shared league helpers. Each one reads or writes league data either in the league's
''' local .mdb file over ODBC or through page scripts on sWebsitePath. Results are kept in
''' module-wide state such as myEventData, myFutureEvent, myPools and the GALVOVIOVariables saved
''' strings, which later calls read back.
''' </summary>
Module FunctionsProprietary

    ''' <summary>
    ''' Returns True only when the course's tee-time spacing is a whole-number value from 5 to 25,
    ''' and sRet receives the raw stored value. A missing or non-numeric value is first replaced:
    ''' the code inserts 8 for the course through SendSQL and reads the value again. A course with
    ''' no row therefore ends with 8 and True, provided the insert succeeds.
    ''' </summary>
    Public Function CheckForTimeFrequency(ByVal sCourseID As String, ByRef sRet As String) As Boolean
        ' sCourseID is joined into the SQL without quotes, so it has to be a plain numeric ID.
        Dim sSQL As String = "Select Minutes From TeeTimeFrequency WHERE CourseID = " & sCourseID
        Dim mylist As New ArrayList
        LoadArrayFromTable(sSQL, mylist)
        sRet = ""
        ' Only the first returned row is read, and "NoData" is the value this code treats as the
        ' empty-result marker.
        If mylist.Count >= 1 Then sRet = mylist(0)
        If sRet = "NoData" Or Not IsNumeric(sRet) Then
            sSQL = "Insert Into TeeTimeFrequency (Minutes, CourseID) Values (8, " & sCourseID & ")"
            ' The insert goes to the website rather than the local file, keyed by the league name
            ' with spaces removed; SendSQL then cuts that key to 16 characters.
            SendSQL(myEventData.LeagueName.Replace(" ", ""), sSQL)
            mylist.Clear()
            sSQL = "Select Minutes From TeeTimeFrequency WHERE CourseID = " & sCourseID
            LoadArrayFromTable(sSQL, mylist)
            sRet = ""
            If mylist.Count >= 1 Then sRet = mylist(0)
        End If
        ' Int truncates, so "25.9" passes as 25 while "4.9" fails as 4. AndAlso keeps Int from
        ' being called on a non-numeric string.
        If IsNumeric(sRet) AndAlso Int(sRet) > 4 AndAlso Int(sRet) < 26 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Must be paired with EndProgress, because the current status text is parked in
    ''' frmMain.sSavedText so the closing call can put it back. Calling StartProgress twice without
    ''' an EndProgress in between overwrites that saved text with the first message.
    ''' </summary>
    Public Sub StartProgress(ByVal sMessage As String)
        frmMain.Timer1.Start()
        frmMain.sSavedText = frmMain.ToolStripStatusLabel5.Text
        frmMain.ToolStripStatusLabel5.Text = sMessage
    End Sub
    ''' <summary>
    ''' Restores the status text saved by StartProgress, clears the saved copy and zeroes the
    ''' progress bar. Called without a prior StartProgress, it sets the label to whatever sSavedText
    ''' holds.
    ''' </summary>
    Public Sub EndProgress()
        frmMain.Timer1.Stop()
        frmMain.ToolStripStatusLabel5.Text = frmMain.sSavedText
        frmMain.sSavedText = ""
        frmMain.ToolStripProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Uploads one local file over FTP in a single write. folderToUploadTo is used as the full
    ''' request URI, so it must name the destination file, not only a folder. Any exception,
    ''' including a malformed URI or an unreadable file, is shown and logged and gives False.
    ''' </summary>
    Public Function UploadFileToFtpNoHost(ByVal sFile As String, ByVal username As String, ByVal password As String, ByVal folderToUploadTo As String) As Boolean

        Try
            Dim ftp = CType(FtpWebRequest.Create(New Uri(folderToUploadTo)), FtpWebRequest)
            ftp.Method = WebRequestMethods.Ftp.UploadFile
            ftp.Credentials = New NetworkCredential(username, password)
            ' Passive mode, binary transfer and no keep-alive are all set before the request
            ' stream is opened, because FtpWebRequest properties cannot be changed once the
            ' request has started.
            ftp.UsePassive = True
            ftp.UseBinary = True
            ftp.KeepAlive = False
            Dim fs As FileStream = File.OpenRead(sFile)
            ' The buffer is sized to the whole file. An empty file gives an empty array, and a
            ' file beyond Integer range fails in CInt and lands in the catch block.
            Dim buffer(CInt(fs.Length - 1)) As Byte
            fs.Read(buffer, 0, buffer.Length)
            fs.Close()
            Dim ftpstream As Stream = ftp.GetRequestStream
            ftpstream.Write(buffer, 0, buffer.Length)
            ftpstream.Close()
            ' GetResponse is what completes the upload and turns a server rejection into an
            ' exception; the response itself is only closed.
            Dim responce As FtpWebResponse = CType(ftp.GetResponse, FtpWebResponse)
            responce.Close()
            Return True

        Catch ex As Exception

            MessageBox.Show("Error uploading file: " & ex.Message.ToString & " " & sFile, "FTP Upload File Error")
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Finds the entry in myFutureEventList whose first field equals EventID and copies its
    ''' pipe-separated fields into the shared myFutureEvent. It stops at the first match and leaves
    ''' myFutureEvent untouched when nothing matches. EventList only sets how many entries are
    ''' scanned.
    ''' </summary>
    Public Sub SetFutureEvent(ByVal EventList As ArrayList, ByVal EventID As Long)

        For x = 0 To EventList.Count - 1

            ' Entries are laid out as ID|date|data|course|time|teetimes|note, with an optional
            ' eighth saved-order field. An entry with only six fields gets a trailing pipe
            ' appended in place, so it splits to seven fields with an empty note.
            Dim sSingleEvent As String() = Split(myFutureEventList(x), "|")
            If sSingleEvent.Length = 6 Then
                myFutureEventList(x) = myFutureEventList(x) & "|"
            End If
            sSingleEvent = Split(myFutureEventList(x), "|")
            ' Entries with an empty date field are skipped, whatever their ID.
            If sSingleEvent(1) <> "" And sSingleEvent.Length = 7 Then
                ' The comparison converts the string field to a number, so "0042" matches an
                ' EventID of 42, and a non-numeric ID field throws.
                If sSingleEvent(0) = EventID Then
                    myFutureEvent.ID = sSingleEvent(0)
                    myFutureEvent.EventDate = sSingleEvent(1)
                    myFutureEvent.EventData = sSingleEvent(2)
                    myFutureEvent.EventCourse = sSingleEvent(3)
                    myFutureEvent.EventTime = sSingleEvent(4)
                    myFutureEvent.TeeTimes = sSingleEvent(5)
                    myFutureEvent.Note = sSingleEvent(6)
                    ' A seven-field entry does not carry its saved order, so it is read from the
                    ' FutureEvents table by ID. A negative ID, no row, more than one row or the
                    ' "NoData" marker all leave SavedOrder empty.
                    If myFutureEvent.ID > -1 Then
                        Dim myList As New ArrayList
                        LoadArrayFromTable("Select SavedOrder From FutureEvents Where ID = " & myFutureEvent.ID.ToString, myList)
                        If myList.Count = 1 Then
                            If myList(0) <> "NoData" Then
                                myFutureEvent.SavedOrder = myList(0)
                            Else
                                myFutureEvent.SavedOrder = ""
                            End If
                        Else
                            myFutureEvent.SavedOrder = ""
                        End If
                    Else
                        myFutureEvent.SavedOrder = ""
                    End If

                    Exit For
                End If
            ElseIf sSingleEvent(1) <> "" And sSingleEvent.Length > 7 Then
                If sSingleEvent(0) = EventID Then
                    myFutureEvent.ID = sSingleEvent(0)
                    myFutureEvent.EventDate = sSingleEvent(1)
                    myFutureEvent.EventData = sSingleEvent(2)
                    myFutureEvent.EventCourse = sSingleEvent(3)
                    myFutureEvent.EventTime = sSingleEvent(4)
                    myFutureEvent.TeeTimes = sSingleEvent(5)
                    myFutureEvent.Note = sSingleEvent(6)
                    myFutureEvent.SavedOrder = sSingleEvent(7).Replace("<->", "|")
                    Exit For
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Runs a query against the league's local .mdb file and appends each row to myList as one
    ''' string, with the columns joined by sDelimeter. Returns True only when the reader reported
    ''' rows. Query errors are shown and logged but not rethrown, while a failure to open the file
    ''' is not caught here.
    ''' </summary>
    Public Function GetLocalData(ByRef myList As ArrayList, ByVal SQL As String, ByVal bGetHeaderInfo As Boolean, ByVal sDelimeter As String) As Boolean

        Dim bHaveRows As Boolean = False
        Dim ConnetionString As String = ""
        ' The file lives under sWriteToPath in a folder named after sCurrentLeague, lower-cased
        ' with spaces removed, so "Monday Men" reads mondaymen\GarraRo.mdb.
        Dim sPath As String = sWriteToPath & LCase(Replace(sCurrentLeague, " ", "")) & "\GarraRo.mdb"
        ConnetionString = "Driver={Microsoft Access Driver (*.mdb)};DBQ=" & sPath
        Dim connection As New OdbcConnection(ConnetionString)
        connection.ConnectionString = ConnetionString
        connection.Open()

        If SQL <> "" Then
            Try

                Dim cmd As New OdbcCommand(SQL, connection)
                Dim dataReader As OdbcDataReader = cmd.ExecuteReader()
                Dim x As Integer
                Dim sTemp As String = ""
                Dim myHeaders As String = ""
                Dim myTypes As String = ""
                ' With bGetHeaderInfo, the first two list entries are the column names and then
                ' the converted type names. They are added even when the query returns no rows,
                ' and the header skip in GetArrayDataLocally removes exactly these two entries.
                If bGetHeaderInfo = True Then
                    ' The loop stops one column short so no delimiter trails the last column, and
                    ' afterwards x holds FieldCount - 1. With three columns, x runs 0 and 1, then
                    ' the name at index 2 is appended without a delimiter, giving "A,B,C".
                    For x = 0 To dataReader.FieldCount - 2
                        myHeaders = myHeaders & dataReader.GetName(x) & sDelimeter
                        myTypes = myTypes & ConvertColumnType(dataReader.GetDataTypeName(x)) & sDelimeter
                    Next
                    myHeaders = myHeaders & dataReader.GetName(x)
                    myTypes = myTypes & ConvertColumnType(dataReader.GetDataTypeName(x))
                    myList.Add(myHeaders)
                    myList.Add(myTypes)
                End If
                If dataReader.HasRows Then
                    bHaveRows = True
                End If
                While dataReader.Read
                    sTemp = ""
                    myHeaders = ""
                    myTypes = ""
                    ' Same join as the header row. For a one-column result the loop body never
                    ' runs and x stays 0, so the single value is written with no delimiter.
                    For x = 0 To dataReader.FieldCount - 2
                        If dataReader.FieldCount > 1 Then
                            sTemp = sTemp & dataReader.GetValue(x) & sDelimeter
                        End If
                    Next
                    sTemp = sTemp & dataReader.GetValue(x)
                    myList.Add(sTemp)
                End While

            Catch ex As Exception
                MB("Error accessing Database  - " & ex.Message, False, 0)
                Dim myError As New ErrorLogger
                myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            End Try
        End If
        connection.Close()
        Return bHaveRows

    End Function

    ''' <summary>
    ''' Reports only whether the query returns at least one row, without reading any data. An empty
    ''' SQL string gives False without querying, and errors while querying are shown, logged and
    ''' also give False.
    ''' </summary>
    Public Function DoesLocalDataExist(ByVal SQL As String) As Boolean

        Dim bHaveRows As Boolean = False
        Dim ConnetionString As String = ""
        Dim connection As New OdbcConnection
        Dim sPath As String = sWriteToPath & LCase(Replace(sCurrentLeague, " ", "")) & "\GarraRo.mdb"
        ConnetionString = "Driver={Microsoft Access Driver (*.mdb)};DBQ=" & sPath
        connection.ConnectionString = ConnetionString
        connection.Open()

        If SQL <> "" Then
            Try

                Dim cmd As New OdbcCommand(SQL, connection)
                Dim dataReader As OdbcDataReader = cmd.ExecuteReader()
                If dataReader.HasRows Then
                    bHaveRows = True
                End If

            Catch ex As Exception
                MB("Error accessing Database  - " & ex.Message, False, 0)
                Dim myError As New ErrorLogger
                myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            End Try
        End If
        connection.Close()
        Return bHaveRows

    End Function

    ''' <summary>
    ''' Computes two handicap figures for every player returned by GetPlayerNumbers and appends
    ''' "member,first,second" to myList. The first figure uses the league's own window of recent
    ''' scores; the second uses up to 20 scores with at most 8 counted. Each player's average rating
    ''' over the first window is also stored in sPlayerACRs, formatted to two decimals.
    ''' </summary>
    Public Sub ComputeHandicaps(ByRef myList As ArrayList)
        Dim iAdjTotal As Double = 0
        Dim iAdj As Double
        Dim sTemp As String()
        Dim aList() As Double
        Dim iACR As Double = 0
        ' Multiplier applied to the Slope average; at 1 it leaves the average unchanged.
        Dim iCurrOff As Double = 1
        Dim iUseableScores As Integer = myEventData.UseableScores
        Dim iMaxScores As Integer = myEventData.MaxScores
        Dim iLeagueType As Integer = myEventData.LeagueType
        Dim bEighteenWith8UseableScores As Boolean = False
        Dim dCurrNewForm As Double = 0
        Dim dLastNewForm As Double = 0
        Dim iNumHoles As Integer

        If myEventData.NineHoleLeague = True Then
            iNumHoles = 9
        Else
            iNumHoles = 18
        End If

        If iMaxScores = 20 And iUseableScores = 8 Then
            bEighteenWith8UseableScores = True
        End If

        ' From here any runtime error jumps to ErrHandler, which re-raises it with the original
        ' number and this method's name added. Examples are a member with no data rows or a score
        ' row too short for the fields read. The whole run stops, so players after the failing one
        ' get no entry in myList.
        On Error GoTo ErrHandler
        Dim playerList As New ArrayList
        LoadArrayFromPage("/GetPlayerNumbers.asp?", playerList, False)
        For x = 0 To playerList.Count - 1
            iAdjTotal = 0
            Dim myScores As New ArrayList
            Dim myData As New ArrayList
            LoadArrayFromPage("/GetPlayerScores.asp?membernumber=" & playerList(x), myScores, True)
            LoadArrayFromPage("/GetMemberData.asp?membernumber=" & playerList(x), myData, True)
            ' Only the first member-data row is used for the status text, and only when it splits
            ' into exactly 31 fields; fields 1 and 2 are shown as the name. DoEvents lets the
            ' status bar repaint between players.
            Dim sHdcpData As String() = Split(myData(0), ",")
            If sHdcpData.Length = 31 Then
                frmMain.ToolStripStatusLabel5.Text = "Computing Handicap for " & sHdcpData(1) & " " & sHdcpData(2)
                Application.DoEvents()
            End If

            ' Pass 0 uses the league's MaxScores window with the second lookup table, capped at
            ' the league's UseableScores. Pass 1 always uses up to 20 scores with the first table,
            ' so the two results can differ for the same player.
            For y = 0 To 1

                If y = 0 Then
                    bEighteenWith8UseableScores = False
                End If
                If y = 1 Then
                    bEighteenWith8UseableScores = True
                End If

                Dim iTempMaxScore As Integer = iMaxScores

                ' The window is never larger than the number of scores returned, so a player with
                ' 6 scores and a MaxScores of 10 is rated on 6.
                If myScores.Count < iMaxScores Then
                    iTempMaxScore = myScores.Count
                End If

                If y = 1 Then
                    iTempMaxScore = 20
                    If myScores.Count < 20 Then
                        iTempMaxScore = myScores.Count
                    End If
                End If

                If iTempMaxScore > 0 Then

                    ' First table: a 20-score window counts 8 scores and 12 scores count 4. Fewer
                    ' than 5 scores count none, which yields a handicap of 0.
                    If bEighteenWith8UseableScores = True Then
                        Select Case iTempMaxScore
                            Case 0 To 4
                                iUseableScores = 0
                            Case 5 To 6
                                iUseableScores = 1
                            Case 7 To 8
                                iUseableScores = 2
                            Case 9 To 10
                                iUseableScores = 3
                            Case 11 To 12
                                iUseableScores = 4
                            Case 13 To 14
                                iUseableScores = 5
                            Case 15 To 16
                                iUseableScores = 6
                            Case 17
                                iUseableScores = 7
                            Case 18
                                iUseableScores = 8
                            Case 19
                                iUseableScores = 8
                            Case 20
                                iUseableScores = 8
                        End Select
                    Else
                        ' Second table, afterwards capped by the league setting. A window of 8
                        ' counts 5 scores and a window of 15 counts 8; a league UseableScores of 5
                        ' cuts the 15-score case back to 5.
                        Select Case iTempMaxScore
                            Case 0 To 2
                                iUseableScores = 0
                            Case 3 To 4
                                iUseableScores = 1
                            Case 5
                                iUseableScores = 2
                            Case 6
                                iUseableScores = 3
                            Case 7
                                iUseableScores = 4
                            Case 8
                                iUseableScores = 5
                            Case 9 To 10
                                iUseableScores = 6
                            Case 10 To 12
                                iUseableScores = 7
                            Case 13 To 15
                                iUseableScores = 8
                            Case 16 To 19
                                iUseableScores = 8
                            Case 20
                                iUseableScores = 8
                        End Select
                        If iUseableScores > myEventData.UseableScores Then
                            iUseableScores = myEventData.UseableScores
                        End If


                    End If
                    ' Quota leagues ignore both tables and count every score in the window, up to
                    ' MaxScores.
                    If iLeagueType = LeagueTypes.Quota Then
                        iUseableScores = iMaxScores
                        If myScores.Count < iUseableScores Then
                            iUseableScores = myScores.Count
                        End If
                    End If

                    ' One more slot than needed is allocated. Only indexes 0 to iTempMaxScore - 1
                    ' are filled and sorted, and entries whose first field is 0 stay at 0.
                    ReDim aList(iTempMaxScore)

                    ' Scores are taken in the order returned, which for local data is newest
                    ' first, so the window holds the most recent rounds. Field 2 is the score, 4
                    ' the rating, 5 the slope and 3 the points for non-Slope leagues. Field 14 is
                    ' passed to ComputeWorldDifferential.
                    For j = 0 To iTempMaxScore - 1
                        sTemp = Split(myScores(j), ",")
                        If CInt(sTemp(0)) <> 0 Then
                            If iLeagueType = LeagueTypes.Slope Then
                                If Not bUseGNewWorldHandicap Then
                                    ' The differential is kept in tenths as an integer. Score 90,
                                    ' rating 70.0, slope 125 and iAvgCourseRate 113 give 20 × 113
                                    ' / 125 = 18.08, stored as 181 after × 10 and CInt.
                                    aList(j) = ((CInt(sTemp(2)) - Val(sTemp(4))) * iAvgCourseRate) / CInt(sTemp(5))
                                Else
                                    aList(j) = ComputeWorldDifferential(iNumHoles, CInt(sTemp(2)), CInt(sTemp(5)), Val(sTemp(4)), CInt(sTemp(14)))
                                End If
                                aList(j) = CInt(aList(j) * 10)
                            Else
                                ' Non-Slope leagues take field 3 directly, also scaled by 10 so
                                ' the shared averaging step can divide back by 10.
                                aList(j) = Val(sTemp(3)) * 10
                            End If
                            If y = 0 Then
                                ' The rating total is gathered only in pass 0. It is later divided
                                ' by the full window size, which includes rows skipped for a zero
                                ' first field.
                                iAdjTotal = iAdjTotal + Val(sTemp(4))
                            End If
                        End If
                    Next

                    If y = 0 Then
                        iAdjTotal = iAdjTotal / iTempMaxScore
                    End If

                    Dim Swap As Double
                    ' Ascending bubble sort, so the lowest values come first and the next loop
                    ' sums the best ones.
                    For x1 = 0 To iTempMaxScore - 1
                        For y1 = 0 To iTempMaxScore - 2
                            If aList(y1 + 1) < aList(y1) Then
                                Swap = aList(y1)
                                aList(y1) = aList(y1 + 1)
                                aList(y1 + 1) = Swap
                            End If
                        Next
                    Next

                    iAdj = 0
                    ' Sums the iUseableScores lowest values; the sum stays in tenths.
                    For i = 0 To iUseableScores - 1
                        If iUseableScores <> i Then
                            iAdj = iAdj + aList(i)
                        End If
                    Next
                    If iLeagueType = LeagueTypes.Slope Then
                        If iUseableScores = 0 Then
                            iACR = 0
                        Else
                            ' The average is rounded to a whole number of tenths, then divided by
                            ' 10. Sorted values 150, 162 and 181 with 2 counted give (150 + 162) /
                            ' 2 = 156, so 15.6.
                            iACR = CInt(iAdj / iUseableScores * iCurrOff) / 10
                        End If
                    Else
                        If iUseableScores = 0 Then
                            iACR = 0
                        Else
                            iACR = CInt(iAdj / iUseableScores) / 10
                        End If
                    End If
                Else
                    iACR = 0
                End If

                If y = 0 Then
                    dLastNewForm = iACR
                End If
                If y = 1 Then
                    dCurrNewForm = iACR
                End If
            Next

            ' One line per player, with the pass-0 figure before the pass-1 figure; the Double
            ' values are written with the current culture's formatting.
            myList.Add(playerList(x) & "," & dLastNewForm & "," & dCurrNewForm)
            ' sPlayerACRs is indexed by member number, so it has to cover every number
            ' GetPlayerNumbers returns.
            sPlayerACRs(playerList(x)) = Format(iAdjTotal, "0.00")
        Next
        Exit Sub
ErrHandler:
        ' Err.Raise keeps the original error number, so callers can still test for it.
        If Err.Number <> 0 Then
            Err.Raise(Err.Number, , "Error form Fucntions.ComputeHandicaps " & Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same two-pass calculation as ComputeHandicaps for a single member and appends
    ''' "member,first,second" to myList. Unlike ComputeHandicaps it leaves sPlayerACRs unchanged and
    ''' does not call DoEvents, so the status text may not repaint until the caller yields.
    ''' </summary>
    Public Sub ComputeAndUpdateSingleHandicap(ByVal iMemberNumber As String, ByRef myList As ArrayList)
        Dim iAdjTotal As Double = 0
        Dim iAdj As Double
        Dim sTemp As String()
        Dim aList() As Double
        Dim iACR As Double = 0
        Dim iCurrOff As Double = 1
        Dim iUseableScores As Integer = myEventData.UseableScores
        Dim iMaxScores As Integer = myEventData.MaxScores
        Dim iLeagueType As Integer = myEventData.LeagueType
        Dim bEighteenWith8UseableScores As Boolean = False
        Dim dCurrNewForm As Double = 0
        Dim dLastNewForm As Double = 0
        Dim iNumHoles As Integer

        If myEventData.NineHoleLeague = True Then
            iNumHoles = 9
        Else
            iNumHoles = 18
        End If

        If iMaxScores = 20 And iUseableScores = 8 Then
            bEighteenWith8UseableScores = True
        End If

        On Error GoTo ErrHandler
        iAdjTotal = 0
        Dim myScores As New ArrayList
        Dim myData As New ArrayList
        LoadArrayFromPage("/GetPlayerScores.asp?membernumber=" & iMemberNumber, myScores, True)
        LoadArrayFromPage("/GetMemberData.asp?membernumber=" & iMemberNumber, myData, True)
        ' myData must hold at least one row; an empty result makes myData(0) fail, and the error
        ' handler re-raises it.
        Dim sHdcpData As String() = Split(myData(0), ",")
        If sHdcpData.Length = 31 Then
            frmMain.ToolStripStatusLabel5.Text = "Computing Handicap for " & sHdcpData(1) & " " & sHdcpData(2)
        End If

        For y = 0 To 1

            If y = 0 Then
                bEighteenWith8UseableScores = False
            End If
            If y = 1 Then
                bEighteenWith8UseableScores = True
            End If

            ' Window sizes and tables follow ComputeHandicaps: pass 0 uses MaxScores with the
            ' capped second table, and pass 1 uses up to 20 scores with the first table.
            Dim iTempMaxScore As Integer = iMaxScores

            If myScores.Count < iMaxScores Then
                iTempMaxScore = myScores.Count
            End If

            If y = 1 Then
                iTempMaxScore = 20
                If myScores.Count < 20 Then
                    iTempMaxScore = myScores.Count
                End If
            End If

            If iTempMaxScore > 0 Then

                If bEighteenWith8UseableScores = True Then
                    Select Case iTempMaxScore
                        Case 0 To 4
                            iUseableScores = 0
                        Case 5 To 6
                            iUseableScores = 1
                        Case 7 To 8
                            iUseableScores = 2
                        Case 9 To 10
                            iUseableScores = 3
                        Case 11 To 12
                            iUseableScores = 4
                        Case 13 To 14
                            iUseableScores = 5
                        Case 15 To 16
                            iUseableScores = 6
                        Case 17
                            iUseableScores = 7
                        Case 18
                            iUseableScores = 8
                        Case 19
                            iUseableScores = 8
                        Case 20
                            iUseableScores = 8
                    End Select
                Else
                    Select Case iTempMaxScore
                        Case 0 To 2
                            iUseableScores = 0
                        Case 3 To 4
                            iUseableScores = 1
                        Case 5
                            iUseableScores = 2
                        Case 6
                            iUseableScores = 3
                        Case 7
                            iUseableScores = 4
                        Case 8
                            iUseableScores = 5
                        Case 9 To 10
                            iUseableScores = 6
                        Case 10 To 12
                            iUseableScores = 7
                        Case 13 To 15
                            iUseableScores = 8
                        Case 16 To 19
                            iUseableScores = 8
                        Case 20
                            iUseableScores = 8
                    End Select
                    If iUseableScores > myEventData.UseableScores Then
                        iUseableScores = myEventData.UseableScores
                    End If


                End If
                If iLeagueType = LeagueTypes.Quota Then
                    iUseableScores = iMaxScores
                    If myScores.Count < iUseableScores Then
                        iUseableScores = myScores.Count
                    End If
                End If

                ReDim aList(iTempMaxScore)

                ' Each score row is split on commas. A row with fewer than 15 fields fails only
                ' when the world-differential branch reads field 14.
                For j = 0 To iTempMaxScore - 1
                    sTemp = Split(myScores(j), ",")
                    If CInt(sTemp(0)) <> 0 Then
                        If iLeagueType = LeagueTypes.Slope Then
                            If Not bUseGNewWorldHandicap Then
                                aList(j) = ((CInt(sTemp(2)) - Val(sTemp(4))) * iAvgCourseRate) / CInt(sTemp(5))
                            Else
                                aList(j) = ComputeWorldDifferential(iNumHoles, CInt(sTemp(2)), CInt(sTemp(5)), Val(sTemp(4)), CInt(sTemp(14)))
                            End If
                            aList(j) = CInt(aList(j) * 10)
                        Else
                            aList(j) = Val(sTemp(3)) * 10
                        End If
                        If y = 0 Then
                            iAdjTotal = iAdjTotal + Val(sTemp(4))
                        End If
                    End If
                Next

                If y = 0 Then
                    iAdjTotal = iAdjTotal / iTempMaxScore
                End If

                Dim Swap As Double
                For x1 = 0 To iTempMaxScore - 1
                    For y1 = 0 To iTempMaxScore - 2
                        If aList(y1 + 1) < aList(y1) Then
                            Swap = aList(y1)
                            aList(y1) = aList(y1 + 1)
                            aList(y1 + 1) = Swap
                        End If
                    Next
                Next

                ' Sums the lowest iUseableScores tenths-values; a 20-score window on pass 1 counts
                ' 8 of them.
                iAdj = 0
                For i = 0 To iUseableScores - 1
                    If iUseableScores <> i Then
                        iAdj = iAdj + aList(i)
                    End If
                Next
                If iLeagueType = LeagueTypes.Slope Then
                    If iUseableScores = 0 Then
                        iACR = 0
                    Else
                        iACR = CInt(iAdj / iUseableScores * iCurrOff) / 10
                    End If
                Else
                    If iUseableScores = 0 Then
                        iACR = 0
                    Else
                        iACR = CInt(iAdj / iUseableScores) / 10
                    End If
                End If
            Else
                iACR = 0
            End If

            If y = 0 Then
                dLastNewForm = iACR
            End If
            If y = 1 Then
                dCurrNewForm = iACR
            End If
        Next
        ' Uses the same output shape as ComputeHandicaps, so both can feed one consumer.
        myList.Add(iMemberNumber & "," & dLastNewForm & "," & dCurrNewForm)
        Exit Sub
ErrHandler:
        If Err.Number <> 0 Then
            Err.Raise(Err.Number, , "Error form Fucntions.ComputeHandicaps " & Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Returns False as soon as any player being posted already has a result on the server for the
    ''' round date. Returns True when the date has no results or none of the posting players appear.
    ''' The date comes from row 0, column 1, so all rows are assumed to share one date.
    ''' </summary>
    Public Function CheckScoresForExisting(ByVal Scores(,) As String, ByVal iRows As Integer, ByVal iColumns As Integer) As Boolean

        Dim bRet As Boolean = False
        Dim MyList As New ArrayList
        LoadArrayFromPage("/GetResultsFromDate.asp?myDate=" & Scores(0, 1), MyList, False)
        If MyList.Count = 0 Then
            bRet = True
        Else
            For r = 0 To iRows - 1
                ' Only rows with a positive member number and a positive value in column 4 are
                ' checked, the same filter used when posting.
                If Scores(r, 0) > 0 And CInt(Scores(r, 4)) > 0 Then
                    For s = 0 To MyList.Count - 1
                        Dim sParts As String() = Split(MyList(s), ",")
                        ' Member numbers are compared as trimmed strings, so "7" and "07" count as
                        ' different players.
                        If Trim(sParts(0)) = Trim(Scores(r, 0)) Then
                            bRet = False
                            Return bRet
                        End If
                    Next
                End If
            Next
            bRet = True
        End If
        Return bRet

    End Function

    ''' <summary>
    ''' Turns qualifying grid rows into one XML document of score elements. Locally it writes them
    ''' to the RoundData table; otherwise it POSTs them with a hash to AddScores.asp. iScoreRow is
    ''' the score column and the six columns after it hold p1 to p6. Returns True once the inserts
    ''' finish or the server responds; only WebException is caught, so a bad date or number in the
    ''' grid throws to the caller.
    ''' </summary>
    Public Function PostScoresAndWinnings(ByVal Scores(,) As String, ByVal iRows As Integer, ByVal iColumns As Integer, ByVal iScoreRow As Integer, ByVal sConditions As String) As Boolean

        Dim iTest As Integer

        Dim bRet As Boolean = False
        Dim iLeagueType As Integer = myEventData.LeagueType
        Dim sCommand As String = "/AddScores.asp?"

        Try
            Dim xmlWriterSettings As New System.Xml.XmlWriterSettings()
            xmlWriterSettings.OmitXmlDeclaration = True
            Dim sb As New System.Text.StringBuilder()

            Dim writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(sb, xmlWriterSettings)
            writer.WriteStartElement("scores")


            Dim icount As Integer = 0
            Dim sHashValue As String = ""
            For r = 0 To iRows - 1
                ' A row is posted only when its member number is positive and its score column
                ' converts to a positive whole number. Val stops at the first non-numeric
                ' character, so "85x" counts as 85.
                If Scores(r, 0) > 0 And CInt(Val(Scores(r, iScoreRow))) > 0 Then
                    writer.WriteStartElement("score")
                    writer.WriteAttributeString("mn", Scores(r, 0))
                    ' The round date is rewritten as year-month-day whatever culture was used to
                    ' parse it.
                    writer.WriteAttributeString("rd", Convert.ToDateTime(Scores(r, 1)).ToString("yyyy-MM-dd"))
                    writer.WriteAttributeString("cr", CInt(Scores(r, 2)))
                    writer.WriteAttributeString("id", CInt(Scores(r, 3)))
                    writer.WriteAttributeString("sr", Val(Scores(r, 4)))
                    ' For Slope leagues rs is the round score and pt is 108 minus it, so a score
                    ' of 85 posts pt 23.
                    If iLeagueType = LeagueTypes.Slope Then
                        writer.WriteAttributeString("rs", CInt(Val(Scores(r, iScoreRow))))
                        writer.WriteAttributeString("pt", 108 - CInt(Val(Scores(r, iScoreRow))))
                    Else
                        ' For other leagues the grid value is the points. rs receives 108 only
                        ' when that value is negative and otherwise the points again, so 36 posts
                        ' pt 36 and rs 36.
                        writer.WriteAttributeString("pt", CInt(Scores(r, iScoreRow)))
                        If 108 - CInt(Val(Scores(r, iScoreRow))) > 108 Then
                            iTest = 108
                        Else
                            iTest = CInt(Val(Scores(r, iScoreRow)))
                        End If
                        writer.WriteAttributeString("rs", iTest)
                    End If
                    writer.WriteAttributeString("p1", Val(Scores(r, iScoreRow + 1)))
                    writer.WriteAttributeString("p2", Val(Scores(r, iScoreRow + 2)))
                    writer.WriteAttributeString("p3", Val(Scores(r, iScoreRow + 3)))
                    writer.WriteAttributeString("p4", Val(Scores(r, iScoreRow + 4)))
                    writer.WriteAttributeString("p5", Val(Scores(r, iScoreRow + 5)))
                    writer.WriteAttributeString("p6", Val(Scores(r, iScoreRow + 6)))
                    writer.WriteAttributeString("conditions", sConditions)
                    writer.WriteEndElement()
                    icount = icount + 1
                End If
            Next

            writer.WriteEndElement()
            writer.Close()
            ' Nothing is sent when no row qualified, and the caller then gets False.
            If icount > 0 Then
                If bLocalVersion Then
                    ' The local path re-reads the XML just written, so both paths use the same
                    ' attribute values. It then inserts one RoundData row per score element
                    ' through UpdateLocally.
                    Dim doc As New XmlDocument
                    doc.LoadXml(sb.ToString)
                    Dim nodeList As XmlNodeList
                    nodeList = doc.GetElementsByTagName("score")
                    For Each currentNode As Object In nodeList
                        Dim sMemberNumber As String = currentNode.getAttribute("mn")
                        Dim sScore As String = currentNode.getAttribute("rs")
                        Dim sDate As String = currentNode.getAttribute("rd")
                        Dim sCR As String = currentNode.getAttribute("cr")
                        Dim sSR As String = currentNode.getAttribute("sr")
                        Dim sP1 As String = currentNode.getAttribute("p1")
                        Dim sP2 As String = currentNode.getAttribute("p2")
                        Dim sP3 As String = currentNode.getAttribute("p3")
                        Dim sP4 As String = currentNode.getAttribute("p4")
                        Dim sP5 As String = currentNode.getAttribute("p5")
                        Dim sP6 As String = currentNode.getAttribute("p6")
                        Dim sCID As String = currentNode.getAttribute("id")
                        Dim sPts As String = currentNode.getAttribute("pt")
                        Dim sConds As String = sConditions
                        ' The member number and date are quoted and the numeric attributes placed
                        ' without quotes. sConditions is also placed without quotes, so it has to
                        ' be a value the SQL accepts that way.
                        UpdateLocally("INSERT INTO RoundData (MemberNumber, Score, RoundDate, CourseRating, SlopeRating, P1, P2, P3, P4, P5, P6, CourseID, Points, Conditions) VALUES ('" & sMemberNumber & "', " & sScore & ", '" & sDate & "', " & sCR & ", " & sSR & ", " & sP1 & ", " & sP2 & ", " & sP3 & ", " & sP4 & ", " & sP5 & ", " & sP6 & ", " & sCID & ", " & sPts & ", " & sConds & ")")
                    Next

                    bRet = True
                Else

                    Dim something As String = sb.ToString()
                    ' The hash is taken over the raw XML followed by a fixed shared suffix and is
                    ' sent as "more", so the XML must not change after this point.
                    sHashValue = GetMD5Hash(sb.ToString & "YOUR_SHARED_KEY")
                    Dim sEncodedData = System.Uri.EscapeDataString(sb.ToString)

                    Dim myWebRequest As WebRequest = WebRequest.Create(sWebsitePath & sCommand)
                    myWebRequest.Method = "POST"
                    Dim data As String = "data=" & sEncodedData
                    data = data & "&more=" & sHashValue
                    ' Any apostrophe left in the form body becomes a backtick before sending.
                    data = data.Replace("'", "`")
                    Dim byteArray As Byte() = New ASCIIEncoding().GetBytes(data) 'Turns the string into bytes
                    myWebRequest.ContentType = "application/x-www-form-urlencoded" 'This tells the WebRequest what kind of data type is in the HTTP Post
                    myWebRequest.ContentLength = byteArray.Length 'This gets the length of the post command
                    Dim outStream As System.IO.Stream = myWebRequest.GetRequestStream() 'Creates a stream in the Request System
                    outStream.Write(byteArray, 0, byteArray.Length) 'Writes to the stream in the Request System
                    outStream.Close()
                    Dim myWebResponse As WebResponse = myWebRequest.GetResponse() 'Gets the response
                    Dim myResponseStream As Stream = myWebResponse.GetResponseStream() 'Creates the Stream based on the Response

                    ' The response body is never read; success means GetResponse returned without
                    ' a WebException.
                    Dim MyStreamReader As New StreamReader(myResponseStream)
                    MyStreamReader.Close()
                    bRet = True
                End If
            Else
                MB("No Scores to Post!", False, 0)
            End If

        Catch e As WebException
            ' On an HTTP error the server's body is read and dropped so the response can be
            ' closed. The user then sees the page name and the error is logged.
            If e.Response IsNot Nothing Then
                Dim sTemp As String
                Dim myStreamReader As StreamReader = New StreamReader(e.Response.GetResponseStream())
                sTemp = myStreamReader.ReadToEnd()
                myStreamReader.Close()
                e.Response.Close()
            End If
            MB("Unable to upload content..." & sCommand, False, 0)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' Re-posts rows from an existing score table for one member, using a fixed column layout
    ''' instead of iScoreRow. The columns are 1 date, 2 score, 3 points, 4 slope, 5 rating and 7 to
    ''' 12 for p1 to p6. Every element gets sMemNum as member number and a course ID of 1. Routing,
    ''' hashing and error handling match PostScoresAndWinnings, but no conditions value is sent.
    ''' </summary>
    Public Function PostScoresAndWinningsFromExisting(ByVal Scores(,) As String, ByVal iRows As Integer, ByVal sMemNum As Integer) As Boolean

        Dim bRet As Boolean = False
        Dim iLeagueType As Integer = myEventData.LeagueType
        Dim sCommand As String = "/AddScores.asp?"

        Try
            Dim xmlWriterSettings As New System.Xml.XmlWriterSettings()
            xmlWriterSettings.OmitXmlDeclaration = True
            Dim sb As New System.Text.StringBuilder()

            Dim writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(sb, xmlWriterSettings)
            writer.WriteStartElement("scores")


            Dim icount As Integer = 0
            Dim sHashValue As String = ""
            For r = 0 To iRows - 1
                ' Rows are kept when column 0 is positive and column 4 converts to a positive
                ' integer. CInt throws on a non-numeric column 4, and that exception escapes the
                ' WebException handler.
                If Scores(r, 0) > 0 And CInt(Scores(r, 4)) > 0 Then
                    writer.WriteStartElement("score")
                    writer.WriteAttributeString("mn", sMemNum)
                    writer.WriteAttributeString("rd", Convert.ToDateTime(Scores(r, 1)).ToString("yyyy-MM-dd"))
                    writer.WriteAttributeString("rs", CInt(Scores(r, 2)))
                    writer.WriteAttributeString("pt", CInt(Scores(r, 3)))
                    ' The slope is kept as a Double, so a decimal value posts unchanged.
                    writer.WriteAttributeString("sr", CDbl(Scores(r, 4)))
                    writer.WriteAttributeString("cr", CInt(Scores(r, 5)))
                    writer.WriteAttributeString("id", CInt("1"))
                    writer.WriteAttributeString("p1", Val(Scores(r, 7)))
                    writer.WriteAttributeString("p2", Val(Scores(r, 8)))
                    writer.WriteAttributeString("p3", Val(Scores(r, 9)))
                    writer.WriteAttributeString("p4", Val(Scores(r, 10)))
                    writer.WriteAttributeString("p5", Val(Scores(r, 11)))
                    writer.WriteAttributeString("p6", Val(Scores(r, 12)))
                    writer.WriteEndElement()
                    icount = icount + 1
                End If
            Next

            writer.WriteEndElement()
            writer.Close()
            If icount > 0 Then
                If bLocalVersion Then
                    Dim doc As New XmlDocument
                    doc.LoadXml(sb.ToString)
                    Dim nodeList As XmlNodeList
                    nodeList = doc.GetElementsByTagName("score")
                    For Each currentNode As Object In nodeList
                        Dim sMemberNumber As String = currentNode.getAttribute("mn")
                        Dim sScore As String = currentNode.getAttribute("rs")
                        Dim sDate As String = currentNode.getAttribute("rd")
                        Dim sCR As String = currentNode.getAttribute("cr")
                        Dim sSR As String = currentNode.getAttribute("sr")
                        Dim sP1 As String = currentNode.getAttribute("p1")
                        Dim sP2 As String = currentNode.getAttribute("p2")
                        Dim sP3 As String = currentNode.getAttribute("p3")
                        Dim sP4 As String = currentNode.getAttribute("p4")
                        Dim sP5 As String = currentNode.getAttribute("p5")
                        Dim sP6 As String = currentNode.getAttribute("p6")
                        Dim sCID As String = currentNode.getAttribute("id")
                        Dim sPts As String = currentNode.getAttribute("pt")
                        UpdateLocally("INSERT INTO RoundData (MemberNumber, Score, RoundDate, CourseRating, SlopeRating, P1, P2, P3, P4, P5, P6, CourseID, Points) VALUES ('" & sMemberNumber & "', " & sScore & ", '" & sDate & "', " & sCR & ", " & sSR & ", " & sP1 & ", " & sP2 & ", " & sP3 & ", " & sP4 & ", " & sP5 & ", " & sP6 & ", " & sCID & ", " & sPts & ")")
                    Next

                    bRet = True
                Else

                    Dim something As String = sb.ToString()
                    sHashValue = GetMD5Hash(sb.ToString & "YOUR_SHARED_KEY")
                    Dim sEncodedData = System.Uri.EscapeDataString(sb.ToString)

                    Dim myWebRequest As WebRequest = WebRequest.Create(sWebsitePath & sCommand)
                    myWebRequest.Method = "POST"
                    Dim data As String = "data=" & sEncodedData
                    data = data & "&more=" & sHashValue
                    data = data.Replace("'", "`")
                    Dim byteArray As Byte() = New ASCIIEncoding().GetBytes(data) 'Turns the string into bytes
                    myWebRequest.ContentType = "application/x-www-form-urlencoded" 'This tells the WebRequest what kind of data type is in the HTTP Post
                    myWebRequest.ContentLength = byteArray.Length 'This gets the length of the post command
                    Dim outStream As System.IO.Stream = myWebRequest.GetRequestStream() 'Creates a stream in the Request System
                    outStream.Write(byteArray, 0, byteArray.Length) 'Writes to the stream in the Request System
                    outStream.Close()
                    Dim myWebResponse As WebResponse = myWebRequest.GetResponse() 'Gets the response
                    Dim myResponseStream As Stream = myWebResponse.GetResponseStream() 'Creates the Stream based on the Response

                    Dim MyStreamReader As New StreamReader(myResponseStream)
                    MyStreamReader.Close()
                    bRet = True
                End If
            Else
                MB("No Scores to Post!", False, 0)
            End If

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim sTemp As String
                Dim myStreamReader As StreamReader = New StreamReader(e.Response.GetResponseStream())
                sTemp = myStreamReader.ReadToEnd()
                myStreamReader.Close()
                e.Response.Close()
            End If
            MB("Unable to upload content..." & sCommand, False, 0)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bRet

    End Function


    ''' <summary>
    ''' Posts one match-play result given as a comma string of at least ten fields. In order they
    ''' are member, event, event date, score, pt, format, opponent 1, opponent 2, event result and
    ''' round result. Fewer fields throw outside the WebException handler. Locally the values go
    ''' into TournamentData; otherwise they go to AddMatchPlayResult.asp.
    ''' </summary>
    Public Function PostMatchPlayMatch(ByVal Scores As String) As Boolean

        Dim bRet As Boolean = False
        Dim sData As String() = Split(Scores, ",")
        Dim spage As String = "/AddMatchPlayResult.asp?"

        Try
            Dim xmlWriterSettings As New System.Xml.XmlWriterSettings()
            xmlWriterSettings.OmitXmlDeclaration = True
            Dim sb As New System.Text.StringBuilder()

            Dim writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(sb, xmlWriterSettings)
            writer.WriteStartElement("scores")
            writer.WriteStartElement("score")
            writer.WriteAttributeString("mn", sData(0))
            writer.WriteAttributeString("ev", sData(1))
            writer.WriteAttributeString("ed", sData(2))
            writer.WriteAttributeString("rs", sData(3))
            writer.WriteAttributeString("pt", sData(4))
            writer.WriteAttributeString("ft", sData(5))
            writer.WriteAttributeString("o1", sData(6))
            writer.WriteAttributeString("o2", sData(7))
            writer.WriteAttributeString("er", sData(8))
            writer.WriteAttributeString("rr", sData(9))
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.Close()
            If bLocalVersion Then
                Dim doc As New XmlDocument
                doc.LoadXml(sb.ToString)
                Dim nodeList As XmlNodeList
                nodeList = doc.GetElementsByTagName("score")
                For Each currentNode As Object In nodeList
                    Dim sMemberNumber As String = currentNode.getAttribute("mn")
                    Dim sEventName As String = currentNode.getAttribute("ev")
                    Dim sEventDate As String = currentNode.getAttribute("ed")
                    Dim sScore As String = currentNode.getAttribute("rs")
                    Dim sPts As String = currentNode.getAttribute("pt")
                    Dim sForm As String = currentNode.getAttribute("ft")
                    Dim sO1 As String = currentNode.getAttribute("o1")
                    Dim sO2 As String = currentNode.getAttribute("o2")
                    Dim sER As String = currentNode.getAttribute("er")
                    Dim sRr As String = currentNode.getAttribute("rr")
                    ' Every value is quoted with embedded apostrophes doubled, so a name
                    ' containing an apostrophe inserts intact. The pt attribute is stored in the
                    ' Partner column.
                    UpdateLocally("INSERT INTO TournamentData (Member, Event, EventYear, Score, Partner, Format, Opponent1, Opponent2, EventResult, RoundResult) VALUES ('" & sMemberNumber.Replace("'", "''") & "', '" & sEventName.Replace("'", "''") & "', '" & sEventDate.Replace("'", "''") & "', '" & sScore.Replace("'", "''") & "', '" & sPts.Replace("'", "''") & "', '" & sForm.Replace("'", "''") & "', '" & sO1.Replace("'", "''") & "', '" & sO2.Replace("'", "''") & "', '" & sER.Replace("'", "''") & "', '" & sRr.Replace("'", "''") & "')")
                Next

                bRet = True
            Else

                Dim something As String = sb.ToString()
                Dim md5String As String = ""
                ' Same form layout as the score posts: the escaped XML as "data" and the hash of
                ' the raw XML plus the shared suffix as "more".
                md5String = GetMD5Hash(sb.ToString & "YOUR_SHARED_KEY")
                Dim sEncodedData = System.Uri.EscapeDataString(sb.ToString)

                Dim myWebRequest As WebRequest = WebRequest.Create(sWebsitePath & spage)
                myWebRequest.Method = "POST"
                Dim data As String = "data=" & sEncodedData
                data = data & "&more=" & md5String
                data = data.Replace("'", "`")
                Dim byteArray As Byte() = New ASCIIEncoding().GetBytes(data) 'Turns the string into bytes
                myWebRequest.ContentType = "application/x-www-form-urlencoded" 'This tells the WebRequest what kind of data type is in the HTTP Post
                myWebRequest.ContentLength = byteArray.Length 'This gets the length of the post command
                Dim outStream As System.IO.Stream = myWebRequest.GetRequestStream() 'Creates a stream in the Request System
                outStream.Write(byteArray, 0, byteArray.Length) 'Writes to the stream in the Request System
                outStream.Close()
                Dim myWebResponse As WebResponse = myWebRequest.GetResponse() 'Gets the response
                Dim myResponseStream As Stream = myWebResponse.GetResponseStream() 'Creates the Stream based on the Response

                Dim MyStreamReader As New StreamReader(myResponseStream)
                MyStreamReader.Close()
                bRet = True
            End If

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim sTemp As String
                Dim myStreamReader As StreamReader = New StreamReader(e.Response.GetResponseStream())
                sTemp = myStreamReader.ReadToEnd()
                myStreamReader.Close()
                e.Response.Close()
            End If
            MB("Unable to upload content..." & spage, False, 0)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' Fills strCourseHdcpInfo from the course card page and returns True only when exactly one row
    ''' comes back. With zero or several rows the structure is left unchanged and the result is
    ''' False.
    ''' </summary>
    Public Function GetCourseHandicaps(ByRef strCourseHdcpInfo As CourseHandicapDataStruct, ByVal sCourseID As String) As Boolean

        Dim iCount As Integer
        Dim sTemp As String()
        Dim mylist As New ArrayList
        GetCourseHandicaps = False

        mylist.Clear()
        iCount = LoadArrayFromPage("/GetCourseCardData.asp?courseid=" & sCourseID, mylist, False)
        If iCount <> 0 Then
            If mylist.Count = 1 Then

                ' Field 0 is not used. Fields 3 and 4 go through CBool, so they must be True/False
                ' or numeric text, otherwise the conversion throws.
                sTemp = Split(mylist(0), ",")
                strCourseHdcpInfo.mens = sTemp(1)
                strCourseHdcpInfo.ladies = sTemp(2)
                strCourseHdcpInfo.mshow = CBool(sTemp(3))
                strCourseHdcpInfo.lshow = CBool(sTemp(4))
                strCourseHdcpInfo.courseid = sTemp(5)
                strCourseHdcpInfo.par = sTemp(6)
                GetCourseHandicaps = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Fills myLst with the tee rows for one course, or for several when sCourseID contains a
    ''' comma. Only the first row seen for each tee name in field 3 is kept.
    ''' </summary>
    Public Sub LoadAllTeesIntoList(ByRef myLst As ArrayList, ByVal sCourseID As String)
        Dim x As Integer
        Dim sTemp As String()
        Dim sStringTracker As String = ""
        Dim mylist As New ArrayList
        myLst.Clear()
        If Not sCourseID.Contains(",") Then
            LoadArrayFromPage("/GetTees.asp?courseid=" & sCourseID, mylist, True)
        Else
            LoadArrayFromPage("/GetTeesFromCourses.asp?courseid=" & sCourseID, mylist, True)
        End If
        For x = 0 To mylist.Count - 1
            sTemp = Split(mylist(x), ",")
            ' Seen names are kept in one string, each followed by "_". Because the lookup is a
            ' substring search, Blue is treated as seen once LightBlue has been recorded.
            If InStr(sStringTracker, sTemp(3) & "_") = 0 Then
                sStringTracker = sStringTracker & sTemp(3) & "_"
                myLst.Add(mylist(x))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same first-per-tee filtering as LoadAllTeesIntoList, but it always goes through the
    ''' multi-course page.
    ''' </summary>
    Public Sub LoadTeesFromCoursesIntoList(ByRef myLst As ArrayList, ByVal sCourseID As String)
        Dim x As Integer
        Dim sTemp As String()
        Dim sStringTracker As String = ""
        Dim mylist As New ArrayList
        myLst.Clear()
        LoadArrayFromPage("/GetTeesFromCourses.asp?courseid=" & sCourseID, mylist, True)
        For x = 0 To mylist.Count - 1
            sTemp = Split(mylist(x), ",")
            If InStr(sStringTracker, sTemp(3) & "_") = 0 Then
                sStringTracker = sStringTracker & sTemp(3) & "_"
                myLst.Add(mylist(x))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Appends field 3 of each tee row that has 5, 7 or 8 fields to myList; rows of other widths
    ''' are ignored. myList is not cleared first, so repeated calls accumulate.
    ''' </summary>
    Public Sub GetTeeColorList(ByRef myList As ArrayList, ByVal sCourseID As String)

        Dim iCount As Integer
        Dim sTeeList As New ArrayList
        iCount = LoadArrayFromPage("/GetTees.asp?courseid=" & sCourseID, sTeeList, True)
        If iCount > 0 Then
            Dim sTeeRows As String() = DirectCast(sTeeList.ToArray(GetType(String)), String())
            Dim cnt As Integer = 0
            For Each element As String In sTeeRows
                Dim list = element.Split(",")
                If UBound(list) = 4 Or UBound(list) = 6 Or UBound(list) = 7 Then
                    myList.Add(list(3))
                End If


                cnt = cnt + 1
            Next

        End If

    End Sub

    ''' <summary>
    ''' Clears myList and copies every tee row for the course unchanged; the count returned by
    ''' LoadArrayFromPage decides whether anything is copied.
    ''' </summary>
    Public Sub GetTeeList(ByRef myList As ArrayList, ByVal sCourseID As String)

        Dim iCount As Integer
        Dim sTeeList As New ArrayList
        myList.Clear()
        iCount = LoadArrayFromPage("/GetTees.asp?courseid=" & sCourseID, sTeeList, True)
        If iCount > 0 Then
            Dim sTeeRows As String() = DirectCast(sTeeList.ToArray(GetType(String)), String())
            For Each element As String In sTeeRows
                myList.Add(element)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Looks up the tee for a member in rows shaped "member,tee", comparing trimmed values. Returns
    ''' the first match's trimmed tee, or an empty string when the member is absent.
    ''' </summary>
    Public Function GetMemberTee(ByVal sMemNum As String, ByVal myList As ArrayList) As String
        Dim x As Integer
        Dim sTemp As String()
        GetMemberTee = ""
        For x = 0 To myList.Count - 1
            sTemp = Split(myList(x), ",")
            If Trim(sMemNum) = Trim(sTemp(0)) Then
                GetMemberTee = Trim(sTemp(1))
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' When connected, loads pool settings into myPools from rows of exactly 13 fields, where
    ''' fields 1 to 12 are six flag-and-name pairs. qty counts the flags that are True. Returns True
    ''' if any such row was found, and a later valid row overwrites an earlier one.
    ''' bObtainedGoodEventData is reset to False here and never set again.
    ''' </summary>
    Public Function GetPools(ByRef myPools As Pools) As Boolean
        Dim mylist As New ArrayList
        GetPools = False
        Dim iPoolQty As Integer
        bObtainedGoodEventData = False
        If bIsConnected Then
            LoadArrayFromPage("/GetPools.asp?", mylist, False)
            iPoolQty = 0
            For x = 0 To mylist.Count - 1
                Dim sTemp As String() = mylist(x).Split(",")
                If UBound(sTemp) = 12 Then
                    ' k walks the pairs: slot 0 reads fields 1 and 2, slot 1 reads fields 3 and 4,
                    ' and so on up to slot 5 with fields 11 and 12.
                    Dim k As Integer = 1
                    For y As Integer = 0 To 5
                        myPools.P(y).used = CBool(sTemp(k))
                        myPools.P(y).name = sTemp(k + 1)
                        If myPools.P(y).used Then
                            iPoolQty = iPoolQty + 1
                        End If
                        k = k + 2
                    Next
                    myPools.qty = iPoolQty
                    GetPools = True
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the grid from the shared myPools with one row per slot and all amounts "0". Row
    ''' index y matches slot y because the grid is cleared first. Unused slots stay in the grid but
    ''' hidden, which keeps that index match.
    ''' </summary>
    Public Function ReadPoolsToDataGrid(ByRef Grid As DataGridView) As Boolean

        Dim sStrings() As String
        Dim bXTotal As Boolean
        Grid.Rows.Clear()
        bXTotal = False
        For y As Integer = 0 To 5
            sStrings = New String() {myPools.P(y).name, "0", "0", "0"}
            Grid.Rows.Add(sStrings)
            If myPools.P(y).used = False Then
                Grid.Rows(y).Visible = False
            Else
                bXTotal = True
            End If
        Next
        If bXTotal Then
            sStrings = Split("Totals" & ",0,0,0", ",")
            Grid.Rows.Add(sStrings)
            ' The totals row follows the six slot rows, so it always sits at index 6, and only its
            ' amount column 1 is locked and whitened.
            Grid.Rows(Grid.Rows.Count - 1).Cells(1).Style.BackColor = Color.White
            Grid.Rows(Grid.Rows.Count - 1).Cells(1).ReadOnly = True
            Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)
        End If
    End Function


    ''' <summary>
    ''' Adds each line of the text file to the combo box as one item, blank lines included. Returns
    ''' True when the file existed, otherwise False after a message.
    ''' </summary>
    Public Function ReadActiveNamesToComboBox(ByVal filetable As String, ByRef Combo As ComboBox) As Boolean

        Dim strLine As String = ""
        Combo.Items.Clear()
        If IO.File.Exists(filetable) Then
            Dim fileReader As New System.IO.StreamReader(filetable)
            'Does the file have a line to read?, If not, we exit the loop
            While fileReader.Peek <> -1
                strLine = fileReader.ReadLine()
                Combo.Items.Add(strLine)
            End While
            ReadActiveNamesToComboBox = True
            fileReader.Close()
        Else
            MB("File Does Not Exist - " & filetable, False, 0)
        End If

    End Function

    ''' <summary>
    ''' Returns True when any course row's first field equals iCourse. The first two rows are
    ''' skipped; for the local data source these are the header and type rows that
    ''' GetArrayDataLocally keeps for this page.
    ''' </summary>
    Public Function CheckCourseNumber(ByVal iCourse As Integer)

        Dim x As Integer
        Dim sTemp As String()
        CheckCourseNumber = False
        Dim mylist As New ArrayList
        LoadArrayFromPage("/GetCourses.asp?", mylist, False)

        For x = 2 To mylist.Count - 1
            sTemp = mylist(x).Split(",")

            If CInt(sTemp(0)) = iCourse Then
                CheckCourseNumber = True
                Exit For
            End If
        Next


    End Function

    ''' <summary>
    ''' Reloads the combo box with CourseInfo items built from course rows of two or three fields,
    ''' skipping the first two rows as CheckCourseNumber does. Afterwards a non-empty sVal other
    ''' than "No String" is put into the combo's text.
    ''' </summary>
    Public Sub UpdateCourses(ByVal cmbo As ComboBox, ByVal sVal As String)

        Dim oCourseInfo As GALVOVIOVariables.CourseInfo
        Dim sTempList As New ArrayList
        LoadArrayFromPage("/GetCourses.asp?", sTempList, False)
        Dim sList As String() = DirectCast(sTempList.ToArray(GetType(String)), String())

        cmbo.Items.Clear()
        Dim label As Integer = 0
        For Each ItemString As String In sList
            Dim sTemp As String() = ItemString.Split(",")
            If UBound(sTemp) = 1 And label > 1 Then
                oCourseInfo = New GALVOVIOVariables.CourseInfo
                ' Only the ID and name columns are used, even for three-field rows.
                oCourseInfo.ID = sTemp(0)
                oCourseInfo.Name = sTemp(1)
                cmbo.Items.Add(oCourseInfo)
            ElseIf UBound(sTemp) = 2 And label > 1 Then
                oCourseInfo = New GALVOVIOVariables.CourseInfo
                oCourseInfo.ID = sTemp(0)
                oCourseInfo.Name = sTemp(1)
                cmbo.Items.Add(oCourseInfo)
            End If
            label = label + 1
        Next

        If sVal <> "No String" And sVal <> "" Then
            cmbo.Text = sVal
        End If

    End Sub

    ''' <summary>
    ''' Executes one non-query statement against the local .mdb file, binding Values in order to the
    ''' "?" markers in SQL. ODBC parameters are positional, so the name given here is ignored.
    ''' Statement errors are shown and logged but not rethrown, so a caller cannot see a failed
    ''' insert.
    ''' </summary>
    Public Sub UpdateLocally(ByVal SQL As String, ByVal ParamArray Values() As Object)

        Dim ConnetionString As String = ""
        Dim sPath As String = sWriteToPath & LCase(Replace(sCurrentLeague, " ", "")) & "\GarraRo.mdb"
        ConnetionString = "Driver={Microsoft Access Driver (*.mdb)};DBQ=" & sPath
        Dim connection As New OdbcConnection(ConnetionString)
        connection.ConnectionString = ConnetionString
        connection.Open()
        Try

            Dim cmd As New OdbcCommand(SQL, connection)
            For Each v As Object In Values
                cmd.Parameters.AddWithValue("?", v)
            Next
            Dim retval As Integer = cmd.ExecuteNonQuery

        Catch ex As Exception
            MB("Error accessing Database  - " & ex.Message, False, 0)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try

        connection.Close()

    End Sub

    ''' <summary>
    ''' Copies member number, playing status and tee from grid columns 0, 3 and 4 into Members by
    ''' row index; other columns are ignored. Members needs at least as many elements as the grid
    ''' has rows. Arrays are references, so the writes reach the caller despite ByVal.
    ''' </summary>
    Public Function LoadArrayWithMemberDataFromGrid(ByVal DataGridView As DataGridView, ByVal Members() As Member)
        'Reading A Grid
        Dim x As Integer
        Dim y As Integer
        Dim iTotY As Integer = DataGridView.Columns.Count - 1   'Total Columns On Grid
        Dim iTotX As Integer = DataGridView.Rows.Count - 1       'Total Rows On Grid

        For y = 0 To iTotX
            For x = 0 To iTotY
                Select Case x
                    Case 0
                        Members(y).membernumber = DataGridView.Rows(y).Cells(x).Value
                    Case 3
                        Members(y).playingstatus = DataGridView.Rows(y).Cells(x).Value
                    Case 4
                        Members(y).tee = DataGridView.Rows(y).Cells(x).Value.ToString()
                End Select

            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Rewrites "name|handicap" or "name|handicap|extra" in place. Slope leagues keep one decimal
    ''' and other leagues round half up to a whole number, so "P7| 12.46" becomes "P7| 12.5" or "P7|
    ''' 12". Other field counts leave sPlayer unchanged.
    ''' </summary>
    Public Sub SetHandicap(ByRef sPlayer As String, ByVal dMult As Double)
        Dim sTemp As String()
        Dim dtemp As Double = 0
        sTemp = Split(sPlayer, "|")
        If myEventData.LeagueType = LeagueTypes.Slope Then
            dtemp = Val(Trim(sTemp(1)))
            If sTemp.Length = 2 Then
                sPlayer = sTemp(0) & "| " & Format(dtemp, "0.0")
            ElseIf sTemp.Length = 3 Then
                sPlayer = sTemp(0) & "| " & Format(dtemp, "0.0") & "| " & sTemp(2)
            End If
        Else
            ' Int of the value plus 0.5 rounds halves upward, so 12.5 becomes 13, where CInt would
            ' round 12.5 to 12.
            dtemp = Int(Val(Trim(sTemp(1))) + 0.5)
            If sTemp.Length = 2 Then
                sPlayer = sTemp(0) & "| " & CInt(dtemp)
            ElseIf sTemp.Length = 3 Then
                sPlayer = sTemp(0) & "| " & CInt(dtemp) & "| " & sTemp(2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' POSTs a fixed security XML block and its hash to the given page, then copies the response
    ''' line by line into sFile and returns how many lines were written. Each line is URL-unescaped
    ''' and loses one trailing comma, so "12,Smith%20J," is written as "12,Smith J". Any exception
    ''' shows a message and is logged, and the count reached so far is returned.
    ''' </summary>
    Public Function WriteDataFromSiteToFile(ByVal Page As String, ByVal sFile As String) As Integer

        WriteDataFromSiteToFile = 0

        Try
            Dim xmlWriterSettings As New System.Xml.XmlWriterSettings()
            xmlWriterSettings.OmitXmlDeclaration = True
            Dim sb As New System.Text.StringBuilder()
            Dim writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(sb, xmlWriterSettings)
            writer.WriteStartElement("Security")
            writer.WriteStartElement("SecurityCode")
            writer.WriteAttributeString("Code", "YOUR_SECURITY_CODE")
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.Close()

            Dim md5String As String = ""
            md5String = GetMD5Hash(sb.ToString & "YOUR_SHARED_KEY")
            Dim sEncodedData = System.Uri.EscapeDataString(sb.ToString)

            Dim myWebRequest As WebRequest = WebRequest.Create(sWebsitePath & Page)
            myWebRequest.Method = "POST"
            Dim data As String = "data=" & sEncodedData
            data = data & "&more=" & md5String
            Dim byteArray As Byte() = New ASCIIEncoding().GetBytes(data) 'Turns the string into bytes
            myWebRequest.ContentType = "application/x-www-form-urlencoded" 'This tells the WebRequest what kind of data type is in the HTTP Post
            myWebRequest.ContentLength = byteArray.Length 'This gets the length of the post command
            Dim outStream As System.IO.Stream = myWebRequest.GetRequestStream() 'Creates a stream in the Request System
            outStream.Write(byteArray, 0, byteArray.Length) 'Writes to the stream in the Request System
            outStream.Close()
            Dim myWebResponse As WebResponse = myWebRequest.GetResponse() 'Gets the response
            Dim myResponseStream As Stream = myWebResponse.GetResponseStream() 'Creates the Stream based on the Response
            Dim myStreamReader As StreamReader = New StreamReader(myResponseStream)
            ' Creating the StreamWriter creates or truncates sFile before any data is read.
            Dim writer2 As StreamWriter = New StreamWriter(sFile)
            Dim myResponse As String = ""
            Dim sSawLine As String = ""
            ' The first line is handled before the loop so the loop's stop condition sees a value.
            ' An empty first response writes nothing and returns 0.
            myResponse = myStreamReader.ReadLine() 'Saving The Original First Line
            If myResponse <> vbNullString Then
                ' Uri.UnescapeDataString decodes only %XX forms, so the %u2019 form is replaced
                ' with a backtick first.
                myResponse = myResponse.Replace("%u2019", "`")
                sSawLine = Uri.UnescapeDataString(myResponse)
                If Right(sSawLine, 1) = "," Then
                    sSawLine = Left(sSawLine, Len(sSawLine) - 1)
                End If
                writer2.Write(sSawLine & vbCrLf)
                WriteDataFromSiteToFile = WriteDataFromSiteToFile + 1
            End If
            ' In Visual Basic an empty string equals vbNullString, so the first blank line in the
            ' response stops the copy, just as the end of the stream does.
            Do While myResponse <> vbNullString ' Writing the remaining lines...
                myResponse = myStreamReader.ReadLine()
                If myResponse <> vbNullString Then
                    myResponse = myResponse.Replace("%u2019", "`")
                    sSawLine = Uri.UnescapeDataString(myResponse)
                    If Right(sSawLine, 1) = "," Then
                        sSawLine = Left(sSawLine, Len(sSawLine) - 1)
                    End If
                    writer2.Write(sSawLine & vbCrLf)
                    WriteDataFromSiteToFile = WriteDataFromSiteToFile + 1
                End If
            Loop
            writer2.Close()
            myStreamReader.Close()
            myResponseStream.Close()
        Catch e As Exception
            MB("Unable to download content " & sFile & " Is The File in use?", False, 0)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

    End Function

    ''' <summary>
    ''' Fills myEventdata from the event-data row, choosing a field layout by the row's field count.
    ''' It then splits LastRoster into the roster and the saved order, score cards, posting data,
    ''' pool data and last game held in GALVOVIOVariables. A row matching a known layout sets True
    ''' and bObtainedGoodEventData; other widths show a popup. When not connected nothing loads, but
    ''' the saved strings are still cleared and LastRoster re-split.
    ''' </summary>
    Public Function GetEventData(ByRef myEventdata As GALVOVIOVariables.EventData) As Boolean
        Dim sTemp As String()
        GetEventData = False
        Dim mylist As New ArrayList
        myEventdata.AdminNote = ""
        bObtainedGoodEventData = False
        If bIsConnected Then
            LoadArrayFromPage("/GetEventData.asp?", mylist, False)
            For i = 0 To mylist.Count - 1
                sTemp = mylist(i).Split(",")
                ' 23 fields: the base layout, with course names at 12 and 13 and no roster fields.
                If UBound(sTemp) = 22 Then
                    myEventdata.ID = sTemp(0)
                    myEventdata.LastDate = sTemp(1)
                    myEventdata.LastCourseNum = sTemp(2)
                    myEventdata.NextDate = sTemp(3)
                    myEventdata.NextCourseNum = sTemp(4)
                    myEventdata.FirstTime = sTemp(5)
                    myEventdata.Times = sTemp(6)
                    myEventdata.Fiscal = sTemp(7)
                    myEventdata.Pot = Val(sTemp(8))
                    myEventdata.LeagueName = sTemp(9)
                    myEventdata.UsePersonalHdcp = CBool(sTemp(10))
                    myEventdata.TeeTimeFrequency = Val(sTemp(11))
                    myEventdata.LastCourseName = sTemp(12)
                    myEventdata.NextCourseName = sTemp(13)
                    myEventdata.TeeSheetHeader = sTemp(14)
                    myEventdata.TeeSheetPlayer = sTemp(15)
                    myEventdata.TeeSheetNote = sTemp(16)
                    myEventdata.LeagueType = sTemp(17)
                    myEventdata.UseableScores = sTemp(18)
                    myEventdata.MaxScores = sTemp(19)
                    myEventdata.NineHoleLeague = sTemp(20)
                    myEventdata.DataIsSaved = sTemp(21)
                    myEventdata.NextAction = sTemp(22)
                    GetEventData = True
                    bObtainedGoodEventData = True
                ElseIf UBound(sTemp) = 23 Then 'Max Hdcp
                    myEventdata.ID = sTemp(0)
                    myEventdata.LastDate = sTemp(1)
                    myEventdata.LastCourseNum = sTemp(2)
                    myEventdata.NextDate = sTemp(3)
                    myEventdata.NextCourseNum = sTemp(4)
                    myEventdata.FirstTime = sTemp(5)
                    myEventdata.Times = sTemp(6)
                    myEventdata.Fiscal = sTemp(7)
                    myEventdata.Pot = Val(sTemp(8))
                    myEventdata.LeagueName = sTemp(9)
                    myEventdata.UsePersonalHdcp = CBool(sTemp(10))
                    myEventdata.TeeTimeFrequency = Val(sTemp(11))
                    myEventdata.LastCourseName = sTemp(12)
                    myEventdata.NextCourseName = sTemp(13)
                    myEventdata.TeeSheetHeader = sTemp(14)
                    myEventdata.TeeSheetPlayer = sTemp(15)
                    myEventdata.TeeSheetNote = sTemp(16)
                    myEventdata.LeagueType = sTemp(17)
                    myEventdata.UseableScores = sTemp(18)
                    myEventdata.MaxScores = sTemp(19)
                    myEventdata.NineHoleLeague = CBool(sTemp(20))
                    myEventdata.DataIsSaved = CBool(sTemp(21))
                    myEventdata.NextAction = sTemp(22)
                    myEventdata.MaxHdcp = sTemp(23)
                    GetEventData = True
                    bObtainedGoodEventData = True
                ElseIf UBound(sTemp) = 25 Then 'new Roster
                    myEventdata.ID = sTemp(0)
                    myEventdata.LastDate = sTemp(1)
                    myEventdata.LastCourseNum = sTemp(2)
                    myEventdata.NextDate = sTemp(3)
                    myEventdata.NextCourseNum = sTemp(4)
                    myEventdata.FirstTime = sTemp(5)
                    myEventdata.Times = sTemp(6)
                    myEventdata.Fiscal = sTemp(7)
                    myEventdata.Pot = Val(sTemp(8))
                    myEventdata.LeagueName = sTemp(9)
                    myEventdata.UsePersonalHdcp = CBool(sTemp(10))
                    myEventdata.TeeTimeFrequency = Val(sTemp(11))
                    myEventdata.LastRoster = sTemp(12)
                    myEventdata.RosterStatus = sTemp(13)
                    myEventdata.LastCourseName = sTemp(14)
                    myEventdata.NextCourseName = sTemp(15)
                    myEventdata.TeeSheetHeader = sTemp(16)
                    myEventdata.TeeSheetPlayer = sTemp(17)
                    myEventdata.TeeSheetNote = sTemp(18)
                    myEventdata.LeagueType = sTemp(19)
                    myEventdata.UseableScores = sTemp(20)
                    myEventdata.MaxScores = sTemp(21)
                    myEventdata.NineHoleLeague = CBool(sTemp(22))
                    myEventdata.DataIsSaved = CBool(sTemp(23))
                    myEventdata.NextAction = sTemp(24)
                    myEventdata.MaxHdcp = sTemp(25)
                    GetEventData = True
                    bObtainedGoodEventData = True
                ElseIf UBound(sTemp) = 26 Then 'All Random
                    myEventdata.ID = sTemp(0)
                    If IsDate(sTemp(1)) Then
                        myEventdata.LastDate = sTemp(1)
                    Else
                        MB("Last Event Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.LastDate = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.LastCourseNum = sTemp(2)
                    If IsDate(sTemp(3)) Then
                        myEventdata.NextDate = sTemp(3)
                    Else
                        MB("Next Event Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.NextDate = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.NextCourseNum = sTemp(4)
                    myEventdata.FirstTime = sTemp(5)
                    myEventdata.Times = sTemp(6)
                    If IsDate(sTemp(7)) Then
                        myEventdata.Fiscal = sTemp(7)
                    Else
                        MB("Fiscal Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.Fiscal = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.Pot = Val(sTemp(8))
                    myEventdata.LeagueName = sTemp(9)
                    myEventdata.UsePersonalHdcp = CBool(sTemp(10))
                    myEventdata.TeeTimeFrequency = Val(sTemp(11))
                    myEventdata.LastRoster = sTemp(12)
                    myEventdata.RosterStatus = sTemp(13)
                    myEventdata.LastCourseName = sTemp(14)
                    myEventdata.NextCourseName = sTemp(15)
                    myEventdata.TeeSheetHeader = sTemp(16)
                    myEventdata.TeeSheetPlayer = sTemp(17)
                    myEventdata.TeeSheetNote = sTemp(18)
                    myEventdata.LeagueType = sTemp(19)
                    myEventdata.UseableScores = sTemp(20)
                    myEventdata.MaxScores = sTemp(21)
                    myEventdata.NineHoleLeague = CBool(sTemp(22))
                    myEventdata.DataIsSaved = CBool(sTemp(23))
                    myEventdata.NextAction = sTemp(24)
                    myEventdata.MaxHdcp = Val(sTemp(25))
                    myEventdata.AllRandom = CBool(sTemp(26))
                    GetEventData = True
                    bObtainedGoodEventData = True
                ElseIf UBound(sTemp) = 27 Then 'Print Birdie Grid
                    myEventdata.ID = sTemp(0)
                    If IsDate(sTemp(1)) Then
                        myEventdata.LastDate = sTemp(1)
                    Else
                        MB("Last Event Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.LastDate = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.LastCourseNum = sTemp(2)
                    If IsDate(sTemp(3)) Then
                        myEventdata.NextDate = sTemp(3)
                    Else
                        MB("Next Event Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.NextDate = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.NextCourseNum = sTemp(4)
                    myEventdata.FirstTime = sTemp(5)
                    myEventdata.Times = sTemp(6)
                    If IsDate(sTemp(7)) Then
                        myEventdata.Fiscal = sTemp(7)
                    Else
                        MB("Fiscal Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.Fiscal = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.Pot = Val(sTemp(8))
                    myEventdata.LeagueName = sTemp(9)
                    myEventdata.UsePersonalHdcp = CBool(sTemp(10))
                    myEventdata.TeeTimeFrequency = Val(sTemp(11))
                    myEventdata.LastRoster = sTemp(12)
                    myEventdata.RosterStatus = sTemp(13)
                    myEventdata.LastCourseName = sTemp(14)
                    myEventdata.NextCourseName = sTemp(15)
                    myEventdata.TeeSheetHeader = sTemp(16)
                    myEventdata.TeeSheetPlayer = sTemp(17)
                    myEventdata.TeeSheetNote = sTemp(18)
                    myEventdata.LeagueType = sTemp(19)
                    myEventdata.UseableScores = sTemp(20)
                    myEventdata.MaxScores = sTemp(21)
                    myEventdata.NineHoleLeague = CBool(sTemp(22))
                    myEventdata.DataIsSaved = CBool(sTemp(23))
                    myEventdata.NextAction = sTemp(24)
                    myEventdata.MaxHdcp = Val(sTemp(25))
                    myEventdata.AllRandom = CBool(sTemp(26))
                    ' Split never returns Nothing, so this test catches an empty field. The field
                    ' becomes the text "False" so the CBool below does not throw.
                    If If(sTemp(27), "") = "" Then
                        sTemp(27) = CBool(False)
                    End If
                    myEventdata.PrintBirdieGrid = CBool(sTemp(27))

                    GetEventData = True
                    bObtainedGoodEventData = True
                ElseIf UBound(sTemp) = 28 Then 'UseFutureEvents
                    myEventdata.ID = sTemp(0)
                    If IsDate(sTemp(1)) Then
                        myEventdata.LastDate = sTemp(1)
                    Else
                        MB("Last Event Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.LastDate = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.LastCourseNum = sTemp(2)
                    If IsDate(sTemp(3)) Then
                        myEventdata.NextDate = sTemp(3)
                    Else
                        MB("Next Event Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.NextDate = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If
                    myEventdata.NextCourseNum = sTemp(4)
                    myEventdata.FirstTime = sTemp(5)
                    myEventdata.Times = sTemp(6)
                    If IsDate(sTemp(7)) Then
                        myEventdata.Fiscal = sTemp(7)
                    Else
                        MB("Fiscal Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.Fiscal = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If
                    myEventdata.Pot = Val(sTemp(8))
                    myEventdata.LeagueName = sTemp(9)
                    myEventdata.UsePersonalHdcp = CBool(sTemp(10))
                    myEventdata.TeeTimeFrequency = Val(sTemp(11))
                    myEventdata.LastRoster = sTemp(12)
                    myEventdata.RosterStatus = sTemp(13)
                    myEventdata.LastCourseName = sTemp(14)
                    myEventdata.NextCourseName = sTemp(15)
                    myEventdata.TeeSheetHeader = sTemp(16)
                    myEventdata.TeeSheetPlayer = sTemp(17)
                    myEventdata.TeeSheetNote = sTemp(18)
                    myEventdata.LeagueType = sTemp(19)
                    myEventdata.UseableScores = sTemp(20)
                    myEventdata.MaxScores = sTemp(21)
                    myEventdata.NineHoleLeague = CBool(sTemp(22))
                    myEventdata.DataIsSaved = CBool(sTemp(23))
                    myEventdata.NextAction = sTemp(24)
                    myEventdata.MaxHdcp = Val(sTemp(25))
                    myEventdata.AllRandom = CBool(sTemp(26))

                    If If(sTemp(27), "") = "" Then
                        sTemp(27) = CBool(False)
                    End If

                    myEventdata.PrintBirdieGrid = CBool(sTemp(27))
                    If If(sTemp(28), "") = "" Then

                        sTemp(28) = CBool(False)
                    End If

                    myEventdata.UseFutureEvents = CBool(sTemp(28))

                    GetEventData = True

                    bObtainedGoodEventData = True
                ElseIf UBound(sTemp) > 28 Then

                    myEventdata.ID = sTemp(0)
                    If IsDate(sTemp(1)) Then
                        myEventdata.LastDate = sTemp(1)
                    Else
                        MB("Last Event Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.LastDate = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.LastCourseNum = sTemp(2)
                    If IsDate(sTemp(3)) Then
                        myEventdata.NextDate = sTemp(3)
                    Else
                        MB("Next Event Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.NextDate = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If

                    myEventdata.NextCourseNum = sTemp(4)
                    myEventdata.FirstTime = sTemp(5)
                    myEventdata.Times = sTemp(6)
                    If IsDate(sTemp(7)) Then
                        myEventdata.Fiscal = sTemp(7)
                    Else
                        MB("Fiscal Date was received in a bad format. It was set to today.", False, 0)
                        myEventdata.Fiscal = Today.Year & "/" & Today.Month & "/" & Today.Day
                    End If
                    myEventdata.Pot = Val(sTemp(8))
                    myEventdata.LeagueName = sTemp(9)
                    myEventdata.UsePersonalHdcp = CBool(sTemp(10))
                    myEventdata.TeeTimeFrequency = Val(sTemp(11))
                    myEventdata.LastRoster = sTemp(12)
                    myEventdata.RosterStatus = sTemp(13)
                    myEventdata.LastCourseName = sTemp(14)
                    myEventdata.NextCourseName = sTemp(15)
                    myEventdata.TeeSheetHeader = sTemp(16)
                    myEventdata.TeeSheetPlayer = sTemp(17)
                    myEventdata.TeeSheetNote = sTemp(18)
                    If Val(sTemp(19)) = 0 Then
                        sTemp(19) = "1"
                    End If
                    myEventdata.LeagueType = sTemp(19)
                    myEventdata.UseableScores = sTemp(20)
                    myEventdata.MaxScores = sTemp(21)
                    myEventdata.NineHoleLeague = CBool(sTemp(22))
                    myEventdata.DataIsSaved = CBool(sTemp(23))
                    myEventdata.NextAction = sTemp(24)
                    myEventdata.MaxHdcp = Val(sTemp(25))
                    myEventdata.AllRandom = CBool(sTemp(26))

                    If If(sTemp(27), "") = "" Then
                        sTemp(27) = CBool(False)
                    End If

                    myEventdata.PrintBirdieGrid = CBool(sTemp(27))
                    If If(sTemp(28), "") = "" Then
                        sTemp(28) = CBool(False)
                    End If
                    myEventdata.UseFutureEvents = CBool(sTemp(28))
                    myEventdata.AdminNote = If(sTemp(29), "")

                    GetEventData = True
                    bObtainedGoodEventData = True


                Else
                    Dim mypop As New PopupMessage("Pro Note", "Bad or No Event Data Found. We recommend closing GALVOVIO. If the problem persists, contact us at GALVOVIO.", 10, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
                End If
            Next
        End If
        ' The saved strings are cleared before the split, so parts missing from a shorter roster
        ' do not keep values from an earlier event.
        GALVOVIOVariables.sSavedOrder = ""
        GALVOVIOVariables.sSavedScoreCards = ""
        GALVOVIOVariables.sSavedPostingData = ""
        GALVOVIOVariables.sSavedPoolData = ""
        GALVOVIOVariables.sSavedLastGame = ""
        ' LastRoster carries up to six parts joined by the literal "^SERERATOR^". A three-part
        ' value fills the roster, saved order and score cards and leaves the rest empty. Seven or
        ' more parts match no branch, so LastRoster keeps the whole joined string.
        Dim sRosterParts As String() = Split(myEventdata.LastRoster, "^SERERATOR^")
        If sRosterParts.Length = 1 Then
            myEventdata.LastRoster = sRosterParts(0)
        ElseIf sRosterParts.Length = 2 Then
            myEventdata.LastRoster = sRosterParts(0)
            GALVOVIOVariables.sSavedOrder = sRosterParts(1)
        ElseIf sRosterParts.Length = 3 Then
            myEventdata.LastRoster = sRosterParts(0)
            GALVOVIOVariables.sSavedOrder = sRosterParts(1)
            GALVOVIOVariables.sSavedScoreCards = sRosterParts(2)
        ElseIf sRosterParts.Length = 4 Then
            myEventdata.LastRoster = sRosterParts(0)
            GALVOVIOVariables.sSavedOrder = sRosterParts(1)
            GALVOVIOVariables.sSavedScoreCards = sRosterParts(2)
            GALVOVIOVariables.sSavedPostingData = sRosterParts(3)
        ElseIf sRosterParts.Length = 5 Then
            myEventdata.LastRoster = sRosterParts(0)
            GALVOVIOVariables.sSavedOrder = sRosterParts(1)
            GALVOVIOVariables.sSavedScoreCards = sRosterParts(2)
            GALVOVIOVariables.sSavedPostingData = sRosterParts(3)
            GALVOVIOVariables.sSavedPoolData = sRosterParts(4)
        ElseIf sRosterParts.Length = 6 Then
            myEventdata.LastRoster = sRosterParts(0)
            GALVOVIOVariables.sSavedOrder = sRosterParts(1)
            GALVOVIOVariables.sSavedScoreCards = sRosterParts(2)
            GALVOVIOVariables.sSavedPostingData = sRosterParts(3)
            GALVOVIOVariables.sSavedPoolData = sRosterParts(4)
            ' In the last-game part "^^D^^" stands for a comma, so it is turned back before
            ' storing.
            GALVOVIOVariables.sSavedLastGame = sRosterParts(5).Replace("^^D^^", ",")
        End If

    End Function

    ''' <summary>
    ''' Serves page requests from the local .mdb file instead of the website. The page name up to
    ''' and including "?" selects a query, parameters are cut from the rest of the string, and rows
    ''' are appended to myList through GetLocalData. With dNeedToSkipHeader and more than one row,
    ''' the first two entries (the header and type rows) are removed. An unknown page adds nothing
    ''' and returns False.
    ''' </summary>
    Public Function GetArrayDataLocally(ByVal Page As String, ByRef myList As ArrayList, ByVal dNeedToSkipHeader As Boolean) As Boolean


        GetArrayDataLocally = False
        Dim Sql As String = ""
        Dim x As Integer


        'Get The Page Name
        Dim ix As Integer = InStr(Page, "?")
        Dim y As Integer = 0
        ' Mid from 1 to the position of "?" keeps the "?", so the Case strings must end with it. A
        ' page with no "?" yields an empty name and matches no case.
        Dim sPage As String = Microsoft.VisualBasic.Mid(Page, 1, ix)
        Select Case sPage
            Case "/GetLastDate.asp?"
                ' Dates in these queries sit between # signs and come from ToShortDateString, so
                ' they follow the current culture's short format.
                Sql = "SELECT Distinct Max(RoundDate) as MaxDate FROM RoundData Where RoundDate <= #" & Today.ToShortDateString & "#"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetPlaying.asp?"
                Sql = "SELECT  MemberNumber, LastName, FirstName, Tee FROM PersonalData WHERE PlayingStatus <> 'No' Order By LastName, FirstName"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetPlayerScores.asp?"
                ' The value starts right after "membernumber=". In
                ' "/GetPlayerScores.asp?membernumber=42" the key begins at position 22, so the
                ' number is read from position 35 to the end.
                ix = InStr(Page, "membernumber=") + 13
                Dim sMemberNumber As String = Microsoft.VisualBasic.Mid(Page, ix)
                Sql = "SELECT * From RoundData WHERE MemberNumber = '" & sMemberNumber.Replace("'", "''") & "' Order By RoundDate Desc"
                GetArrayDataLocally = GetLocalData(myList, Sql, True, ",")
            Case "/GetMemberMatchPlayData.asp?"
                ix = InStr(Page, "membernumber=") + 13
                Dim sMemberNumber As String = Microsoft.VisualBasic.Mid(Page, ix)
                Sql = "SELECT * From TournamentData WHERE Member = '" & sMemberNumber.Replace("'", "''") & "'"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetWinnings.asp?"
                ix = InStr(Page, "fiscaldate=") + 11
                y = InStr(Page, "&")
                ' The fiscal date runs from just after "fiscaldate=" up to the first "&", and the
                ' member number from after "mn=" to the end. The page must therefore be shaped
                ' "fiscaldate=X&mn=Y", in that order.
                Dim sFiscal As String = Microsoft.VisualBasic.Mid(Page, ix, y - ix)
                ix = InStr(Page, "mn=") + 3
                Dim sMemberNumber As String = Microsoft.VisualBasic.Mid(Page, ix)
                Sql = "SELECT P1, P2, P3, P4, P5 ,P6 From RoundData where MemberNumber = '" & sMemberNumber.Replace("'", "''") & "' And RoundDate >= #" & CDate(sFiscal) & "#"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetPools.asp?"
                Sql = "SELECT * From Pools Where ID = 1"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetPersonalData.asp?"
                Sql = "SELECT * From PersonalData WHERE Status <> 0 Order By LastName, FirstName"
                ' Personal data is joined with "|" rather than commas, and its callers split it on
                ' "|".
                GetArrayDataLocally = GetLocalData(myList, Sql, True, "|")
            Case "/GetMembers.asp?"
                Sql = "SELECT MemberNumber, LastName, FirstName FROM PersonalData Order By LastName, FirstName"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetResultsFromDate.asp?"
                ix = InStr(Page, "=")
                Dim sDate As String = Microsoft.VisualBasic.Mid(Page, ix + 1)
                Sql = "SELECT * From RoundData WHERE RoundDate = #" & sDate & "#"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetPlayerNumbers.asp?"
                Sql = "SELECT MemberNumber FROM PersonalData WHERE Status <> 0 Order By MemberNumber"
                GetLocalData(myList, Sql, False, ",")
            Case "/GetLastMemberNumber.asp?"
                ' CInt inside the query makes the maximum numeric, so "10" ranks above "9".
                Sql = "SELECT MAX(CInt(MemberNumber)) As MaxNum FROM PersonalData"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetGames.asp?"
                Sql = "SELECT * FROM Games Order By Format"
                GetArrayDataLocally = GetLocalData(myList, Sql, True, ",")
            Case "/GetAllPersonalData.asp?"
                Sql = "SELECT * From PersonalData Order By LastName, FirstName"
                GetArrayDataLocally = GetLocalData(myList, Sql, True, "|")
            Case "/GetDistinctTees.asp?"
                Sql = "SELECT DISTINCT Tee FROM TeesToCourses Order By Tee ASC"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetMatchPlayData.asp?"
                Sql = "SELECT * From TournamentData Order By EventYear"
                GetArrayDataLocally = GetLocalData(myList, Sql, True, ",")
            Case "/GetActive.asp?"
                Sql = "SELECT MemberNumber, LastName, FirstName FROM PersonalData WHERE Status <> 0 Order By LastName"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetActiveStatus.asp?"
                Sql = "SELECT MemberNumber, LastName, FirstName, PlayingStatus, Tee FROM PersonalData WHERE Status <> 0 Order By LastName"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetMembersTees.asp?"
                Sql = "SELECT MemberNumber, Tee FROM PersonalData Order By LastName"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
            Case "/GetCourses.asp?"
                Sql = "SELECT * From Courses Order By CourseName, ID"
                GetArrayDataLocally = GetLocalData(myList, Sql, True, ",")
            Case "/GetGuests.asp?"
                ix = InStr(Page, "=")
                Dim sDate As String = Microsoft.VisualBasic.Mid(Page, ix + 1)
                Sql = "SELECT MemberNumber, FirstName, LastName, RoundDate, Handicap, Tee, FollowsMember, ID, EventID FROM Guests WHERE RoundDate = #" & sDate & "# Order By LastName"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, "|")
            Case "/GetGuestsByEventID.asp.asp?"
                ix = InStr(Page, "=")
                Dim sDate As String = Microsoft.VisualBasic.Mid(Page, ix + 1)
                Sql = "SELECT MemberNumber, FirstName, LastName, RoundDate, Handicap, Tee, FollowsMember, ID, EventID FROM Guests WHERE RoundDate = #" & sDate & "# Order By LastName"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, "|")
            Case "/GetEventData.asp?"

                ' Builds the single row the website returns: the EventData row without its column
                ' 5, then the last and next course names, then the LeagueInfo row without its
                ' first column, all joined by commas into myList(0). This needs myList to start
                ' empty and each query to return one row, so names land at indexes 1 and 2 and
                ' LeagueInfo at 3. Entries 1 to 3 stay in the list after the join.
                Sql = "SELECT * FROM EventData WHERE ID = 1"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
                Dim sParts As String() = Split(myList(0), ",")
                myList(0) = ""
                ' The loop stops before the last column so that column can be appended without a
                ' trailing comma, and it skips column 5 on the way.
                For x = 0 To sParts.Count - 2
                    If x <> 5 Then
                        myList(0) = myList(0) & sParts(x) & ","
                    End If
                Next
                myList(0) = myList(0) & sParts(x)
                Dim iLastCourseID As String = sParts(2)
                Dim iNextCourseID As String = sParts(4)
                Sql = "SELECT CourseName FROM Courses WHERE ID = " & iLastCourseID
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
                Sql = "SELECT CourseName FROM Courses WHERE ID = " & iNextCourseID
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")

                Sql = "SELECT * FROM LeagueInfo WHERE ID = 1"
                GetArrayDataLocally = GetLocalData(myList, Sql, False, ",")
                sParts = Split(myList(3), ",")
                myList(3) = ""
                ' Starting at 1 drops the LeagueInfo ID; after the loop x is the last index, which
                ' is appended without a comma.
                For x = 1 To sParts.Count - 2
                    myList(3) = myList(3) & sParts(x) & ","
                Next

                myList(3) = myList(3) & sParts(x)
                myList(0) = myList(0) & "," & myList(1) & "," & myList(2) & "," & myList(3)

            Case "/GetTees.asp?"
                ix = InStr(Page, "=")
                Dim sCourse As String = Microsoft.VisualBasic.Mid(Page, ix + 1)
                Sql = "SELECT * FROM TeesToCourses WHERE CourseID = " & sCourse & " Order By CourseRating ASC"
                GetArrayDataLocally = GetLocalData(myList, Sql, True, ",")
            Case "/GetPlayingStatus.asp?"
                Sql = "SELECT MemberNumber, LastName, FirstName, PlayingStatus,  Tee, SlopeIndex, PersonalHandicap FROM PersonalData WHERE PlayingStatus <> 'No' Order By LastName, FirstName"
                GetLocalData(myList, Sql, False, ",")
        End Select
        ' Both removals take index 0, so together they drop the first two entries.
        If dNeedToSkipHeader = True And myList.Count > 1 Then
            myList.RemoveAt(0)
            myList.RemoveAt(0)
        End If
    End Function

    ''' <summary>
    ''' Clears myList before filling it, so rows from an earlier call do not remain.
    ''' </summary>
    Public Sub GetFutureEvents(ByRef myList As ArrayList)

        myList.Clear()
        LoadArrayFromPage("/GetFutureEvents.asp?", myList, False)

    End Sub

    ''' <summary>
    ''' POSTs the escaped access string to the league-name page on sBaseWebsitePath, not the
    ''' per-league sWebsitePath. Returns the first response line, unescaped and trimmed. A
    ''' WebException gives an empty string after a message and a log entry.
    ''' </summary>
    Public Function GetLeagueName(ByVal sAccess As String) As String

        GetLeagueName = ""
        Dim sCommand As String = "/GetLeagueNameSQL.asp?"
        Try

            Dim myWebRequest As WebRequest = WebRequest.Create(sBaseWebsitePath & sCommand)
            myWebRequest.Method = "POST"
            Dim data As String = "data=" & System.Uri.EscapeDataString(sAccess)
            data = data.Replace("'", "`")
            Dim byteArray As Byte() = New ASCIIEncoding().GetBytes(data) 'Turns the string into bytes
            myWebRequest.ContentType = "application/x-www-form-urlencoded" 'This tells the WebRequest what kind of data type is in the HTTP Post
            myWebRequest.ContentLength = byteArray.Length 'This gets the length of the post command
            Dim outStream As System.IO.Stream = myWebRequest.GetRequestStream() 'Creates a stream in the Request System
            outStream.Write(byteArray, 0, byteArray.Length) 'Writes to the stream in the Request System
            outStream.Close()
            Dim myWebResponse As WebResponse = myWebRequest.GetResponse() 'Gets the response
            Dim myResponseStream As Stream = myWebResponse.GetResponseStream() 'Creates the Stream based on the Response
            Dim myStreamReader As StreamReader = New StreamReader(myResponseStream)
            GetLeagueName = Trim(Uri.UnescapeDataString(myStreamReader.ReadLine()))
            myStreamReader.Close()

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim sTemp As String
                Dim myStreamReader As StreamReader = New StreamReader(e.Response.GetResponseStream())
                sTemp = myStreamReader.ReadToEnd()
            End If
            MB("Unable to Upload content..." & sCommand, False, 0)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

    End Function

    ''' <summary>
    ''' Returns the first combo item whose text contains TextToFind, or an empty string when none
    ''' does; InStr follows the project's Option Compare setting. Exceptions, such as an item that
    ''' cannot convert to String, are written to the console and logged, and give the empty result.
    ''' </summary>
    Public Function FindAddedCourse(ByVal objCombo As System.Windows.Forms.ComboBox, ByVal TextToFind As String) As String
        Dim iInd As Integer
        Dim str As String
        str = ""
        Try

            For iInd = 0 To objCombo.Items.Count - 1
                If InStr(objCombo.Items(iInd), TextToFind) > 0 Then
                    str = CType(objCombo.Items(iInd), String)
                    FindAddedCourse = str
                    Exit Function
                End If
            Next iInd
        Catch e As Exception
            Console.WriteLine("The process failed: {0}.", e.ToString())
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Selects the first combo item whose Name property equals TextToFind exactly and hands that
    ''' item back through CI. The property is read late-bound, so every item must expose Name. With
    ''' no match, the selection and CI are left as they were.
    ''' </summary>
    Public Sub SelectCourseInCombo(ByVal objCombo As System.Windows.Forms.ComboBox, ByVal TextToFind As String, ByRef CI As GALVOVIOVariables.CourseInfo)
        Dim y As Integer
        Try

            For y = 0 To objCombo.Items.Count - 1
                If objCombo.Items(y).Name = TextToFind Then
                    objCombo.SelectedIndex = y
                    CI = objCombo.SelectedItem
                    Exit Sub
                End If
            Next y
        Catch e As Exception
            Console.WriteLine("The process failed: {0}.", e.ToString())
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the two optional-message flags from the ShowOptionalMessageBox section of the INI
    ''' file. Each is read through GetIniSetting with "True" as the first argument and converted
    ''' with CBool, which throws on text it cannot read as a Boolean.
    ''' </summary>
    Public Sub ReadOptionalMessageBoxSettings()

        myOptionalMessageBoxes.FillInRedBoxPostingReminder = CBool(GetIniSetting("True", sIniFileName, "ShowOptionalMessageBox", "FillInRedBoxPostingReminder"))
        myOptionalMessageBoxes.ScoreCardDataMissing = CBool(GetIniSetting("True", sIniFileName, "ShowOptionalMessageBox", "ScoreCardDataMissing"))

    End Sub

    ''' <summary>
    ''' Builds playing rows for the members listed in special event number iEventNum, whose field 4
    ''' is a comma list of member numbers. Each personal-data row whose first field is in that list
    ''' becomes "number,field 2,field 1,Yes,field 23,field 19,field 26". Rows follow personal-data
    ''' order, a number listed twice gives two rows, and myList is appended to, not cleared.
    ''' </summary>
    Public Function GetPlayingDataFromPlayerNumberList(ByVal iEventNum As Integer, ByRef myList As ArrayList) As Boolean

        Dim mylist1 As New ArrayList
        Dim mylist2 As New ArrayList
        LoadArrayFromPage("/GetPersonalData.asp?", mylist1, True)
        mylist2.Clear()
        LoadArrayFromPage("/GetSpecialEvents.asp?", mylist2, True)
        ' iEventNum is a zero-based index into the event rows after the header rows are skipped,
        ' not an event ID.
        Dim sData As String = Split(mylist2(iEventNum), "|")(4)
        Dim sList As String() = Split(sData, ",")
        Dim c As Integer = 0
        Dim sReturnLine As String = ""
        For c = 0 To mylist1.Count - 1
            Dim sDat As String() = Split(mylist1(c), "|")
            For z As Integer = 0 To UBound(sList)
                If sDat(0) = sList(z) Then
                    sReturnLine = sDat(0) & "," & sDat(2) & "," & sDat(1) & ",Yes," & sDat(23) & "," & sDat(19) & "," & sDat(26)
                    myList.Add(sReturnLine)
                End If

            Next
        Next

    End Function

    ''' <summary>
    ''' Sets the shared myFlights. qty is field 2 of the flight-0 row, or 1 when the table returns
    ''' the "NoData" marker. data always describes one flight on the next course at the first tee
    ''' time.
    ''' </summary>
    Public Sub GetFlights()
        Dim mylist As New ArrayList
        Dim sTemp As String()
        LoadArrayFromTable("SELECT * FROM Flights WHERE FlightNumber = 0", mylist)
        If mylist(0) = "NoData" Then
            myFlights.qty = 1
        Else
            sTemp = Split(mylist(0), "|")
            ' The assignment converts the text field, so a non-numeric value throws.
            myFlights.qty = sTemp(2)
        End If
        myFlights.data = "1,A," & myEventData.NextCourseNum & "," & myEventData.FirstTime

    End Sub

    ''' <summary>
    ''' Sends an SQL statement to the website for the named league and returns the first response
    ''' line, URL-unescaped. The form carries the league, the statement, a hash of the fixed access
    ''' code plus shared suffix, and the escaped access code. On a WebException it returns the
    ''' server's error body, or an empty string when there is none.
    ''' </summary>
    Public Function SendSQL(ByVal sLeague As String, ByVal sSQL As String) As String

        ' League keys longer than 16 characters are cut, so "TuesdayMorningMen" is sent as
        ' "TuesdayMorningMe".
        If sLeague.Length > 16 Then
            sLeague = sLeague.Substring(0, 16)
        End If
        SendSQL = ""
        Dim sCommand As String = "/SendSQL.asp?"
        Try

            Dim myWebRequest As WebRequest = WebRequest.Create(sWebsitePath & sCommand)
            myWebRequest.Method = "POST"
            Dim data As String = "league=" & Uri.EscapeDataString(sLeague)
            data = data & "&sqlstring=" & Uri.EscapeDataString(sSQL)
            Dim md5String As String = ""
            md5String = GetMD5Hash("YOUR_SQL_ACCESS_CODE" & "YOUR_SHARED_KEY")
            data = data & "&more=" & md5String
            Dim sEncodedData = System.Uri.EscapeDataString("YOUR_SQL_ACCESS_CODE")
            data = data & "&data=" & sEncodedData
            Dim byteArray As Byte() = New ASCIIEncoding().GetBytes(data) 'Turns the string into bytes
            myWebRequest.ContentType = "application/x-www-form-urlencoded" 'This tells the WebRequest what kind of data type is in the HTTP Post
            myWebRequest.ContentLength = byteArray.Length 'This gets the length of the post command
            Dim outStream As System.IO.Stream = myWebRequest.GetRequestStream() 'Creates a stream in the Request System
            outStream.Write(byteArray, 0, byteArray.Length) 'Writes to the stream in the Request System
            outStream.Close()
            Dim myWebResponse As WebResponse = myWebRequest.GetResponse() 'Gets the response
            Dim myResponseStream As Stream = myWebResponse.GetResponseStream() 'Creates the Stream based on the Response
            Using myStreamReader As StreamReader = New StreamReader(myResponseStream)
            SendSQL = Uri.UnescapeDataString(myStreamReader.ReadLine())
            End Using

        Catch e As WebException
            Dim sTemp As String = ""
            If e.Response IsNot Nothing Then
                Dim myStreamReader As StreamReader = New StreamReader(e.Response.GetResponseStream())
                sTemp = myStreamReader.ReadToEnd()
                myStreamReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload content..." & sCommand, False, 0)
            SendSQL = sTemp
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace & " " & SendSQL, "Error")
        End Try

    End Function

End Module
