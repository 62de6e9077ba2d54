Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports System.Net
Imports System.Xml

''' <summary>
''' Shared helpers for dialogs, grids, files, INI settings and HTTP calls. Its members read
''' module-wide values such as sWebsitePath, bLocalVersion, sWriteToPath and sCurrentLeague instead
''' of taking them as arguments. Most HTTP helpers prefix their page path with sWebsitePath, and
''' when bLocalVersion is set the page loaders and BufferUploadTextToFile use local files instead.
''' Many failures are shown to the user and written with ErrorLogger rather than thrown, so callers
''' often learn of them only from a False, empty or zero result.
''' </summary>
Public Module Functions

    ''' <summary>
    ''' GetProcessesByName matches the process name without its extension. The result is True when
    ''' at least one matching process exists, and that includes the current process if its name
    ''' matches.
    ''' </summary>
    Public Function CheckIfRunning(ByVal sProcess As String) As Boolean
        CheckIfRunning = Process.GetProcessesByName(sProcess).Count > 0
    End Function
    ''' <summary>
    ''' Waits by polling GetTickCount until the target tick is reached, calling DoEvents on each
    ''' pass so the window keeps painting and responding. Because DoEvents dispatches pending
    ''' messages, other event handlers can run re-entrantly while the caller is paused, and the pass
    ''' count depends on how busy the message queue is.
    ''' </summary>
    Public Sub PauseLoop(ByVal milliseconds As Long)
        ' Calculate returned ticks
        Dim iReturn As Long = GetTickCount() + milliseconds
        ' Will pause, returning any other waiting events to the system.
        While GetTickCount() < iReturn
            Application.DoEvents()
        End While
    End Sub
    ''' <summary>
    ''' Hashes the ASCII bytes of the string with MD5 and returns the 16-byte digest as text. ASCII
    ''' encoding turns each character outside 0 to 127 into '?', so two strings that differ only in
    ''' such characters hash the same.
    ''' </summary>
    Public Function GetMD5Hash(ByVal strToHash As String) As String
        Dim md5Obj As New MD5CryptoServiceProvider()
        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)
        bytesToHash = md5Obj.ComputeHash(bytesToHash)
        Dim strResult As String = ""
        For Each b As Byte In bytesToHash
            ' The "x2" format writes each byte as two lowercase hex digits, zero padded, so the
            ' result is always 32 characters long; for example, byte 10 becomes "0a" and byte 255
            ' becomes "ff".
            strResult += b.ToString("x2")
        Next
        Return strResult
    End Function

    ''' <summary>
    ''' Clamps the requested height between the module-level iMinRowHeight and iMaxRowHeight, then
    ''' applies it to every existing row and to RowTemplate, so rows added later get the same
    ''' height.
    ''' </summary>
    Public Sub SetGridRowHeight(ByRef dbGrid As DataGridView, ByVal iHeight As Integer)
        ' With a minimum of 20 and a maximum of 40, for example, a request of 10 becomes 20 and a
        ' request of 55 becomes 40. A request inside the range is used unchanged.
        If iHeight < iMinRowHeight Then
            iHeight = iMinRowHeight
        End If
        If iHeight > iMaxRowHeight Then iHeight = iMaxRowHeight
        ' Set the Row Height
        For iCtr As Integer = 0 To dbGrid.Rows.Count - 1
            dbGrid.Rows(iCtr).Height = iHeight
        Next
        With dbGrid.RowTemplate
            .Height = iHeight
            .MinimumHeight = iMinRowHeight
        End With
    End Sub
    ''' <summary>
    ''' Returns the tee that occurs most often in field iPos of the sDelimeter-separated entries of
    ''' myList. Pass one collects the distinct non-empty tees. Pass two counts them into "count,tee"
    ''' strings. Pass three reorders those counts to follow myTees, where field 3 of each comma
    ''' entry names a tee. The last loop picks the highest count. The result is the empty string
    ''' when nothing is chosen or an error occurs.
    ''' </summary>
    Public Function GetMajorityTeeFromList(ByVal myList As ArrayList, ByVal iPos As Integer, ByVal sDelimeter As String, ByVal myTees As ArrayList) As String

        Dim arySplitString As String(), aryTotal As String(), aryCommaList As String(), sCommaList As String, iCtr As Integer
        Dim sTees As String = "", aryTees As String(), aryResults As String(), bFound As Boolean, aryTemp As String()
        Dim maxValue As Integer
        GetMajorityTeeFromList = ""
        Try
            ' Get comma list of possible tee values for the Home Course
            For iCtr = 0 To myList.Count - 1
                ' For example, with delimiter ";" and iPos 1, the entries "A;White", "B;Blue" and
                ' "C;White" give the tee list "White,Blue".
                arySplitString = Split(myList(iCtr), sDelimeter)
                ' An entry with only one field, such as a bare title line, is skipped. A blank tee
                ' field is also ignored, so it never becomes a candidate.
                If arySplitString.Length > 1 Then
                    If arySplitString(iPos) <> "" Then
                        If sTees = "" Then
                            sTees = arySplitString(iPos)
                        ElseIf Array.IndexOf(Split(sTees, ","), arySplitString(iPos)) < 0 Then
                            sTees = sTees & "," & arySplitString(iPos)
                        End If
                    End If
                End If
            Next
            ' Split the tees into an array
            aryCommaList = Split(sTees, ",")
            ' Create two arrays of the same size, aryTotals will hold the total combined for each tee
            '  aryResults will hold the tee cards with weird tees dropped out
            ReDim aryTotal(aryCommaList.Length - 1), aryResults(aryCommaList.Length - 1)
            ' To start the total for each tee to zero, place a "0" then the tee in each element of aryTotal
            For iCtr = 0 To aryCommaList.Length - 1
                ' Every slot starts as "0,tee", so each distinct tee has exactly one counter. The
                ' count is kept as text and is parsed and rewritten on each hit.
                aryTotal(iCtr) = "0," & aryCommaList(iCtr)
            Next
            ' Now lets go through the passed string array of team and add up all instances of each tee
            '  this is done by going through each tee in aryTototal and for each, we go through the teams
            '  if it finds any team with the same tee in the array, it adds 1 to the count for that tee.
            For iCtr = 0 To myList.Count - 1
                arySplitString = Split(myList(iCtr), sDelimeter)
                If arySplitString.Length > 1 Then
                    If arySplitString(iPos) <> "" Then
                        For iCtr2 = 0 To aryTotal.Length - 1
                            ' The entry is split again here with the same result as above, so
                            ' arySplitString(iPos) still holds this entry's tee while the slots
                            ' are scanned.
                            arySplitString = Split(myList(iCtr), sDelimeter)
                            If aryTotal(iCtr2) IsNot Nothing Then
                                ' Field 1 of a slot is the tee name. It is compared exactly here,
                                ' while the myTees match below trims both sides first.
                                If Split(aryTotal(iCtr2), ",")(1) = arySplitString(iPos) Then
                                    ' Is the same tee, add one to the upper double
                                    aryTemp = Split(aryTotal(iCtr2), ",")
                                    ' Adding 1 to the string field makes VB convert the text to a
                                    ' number first, so "2" becomes 3, not "21". The new count is
                                    ' then written back into the "count,tee" text.
                                    aryTemp(0) = CInt(aryTemp(0) + 1)
                                    aryTotal(iCtr2) = aryTemp(0) & "," & aryTemp(1)
                                    ' Each tee has only one slot, so the scan stops at the first
                                    ' match.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Next

            ' First lets write all the valid tee cards into the aryResults array
            '  We do this by going through aryTees that contains the list of valid tee and, for each tee
            '  find the entry in aryTotal, if it is then it is a valid tee and will be place in aryResult
            '  otherwise it is dropped.  Also if the tee is a normal tee but is not found, we return the "Empty" tee
            '  so we skip that and wait until the end of the passes to get all the "normal" tees in.
            bFound = False
            For iCtr = 0 To myTees.Count - 1
                ' bFound is reset for each configured tee. A match copies that tee's "count,tee"
                ' slot into aryResults at the myTees index, so the results follow the order of
                ' myTees.
                bFound = False
                aryTees = Split(myTees(iCtr), ",")
                For iCtr2 = 0 To aryTotal.Length - 1
                    aryTemp = Split(aryTotal(iCtr2), ",")
                    If aryTees(3).Trim = aryTemp(1).Trim Then
                        aryResults(iCtr) = aryTotal(iCtr2)
                        bFound = True
                    End If
                Next
                ' If a configured tee was never played, the mapping stops and every counted tee is
                ' considered, including tees not listed in myTees.
                If bFound = False Then
                    aryResults = aryTotal
                    Exit For
                End If
            Next
            ' This gives us the list of team with the wierd tees taken out but now we have to sift out the "non" standard tees
            ' First find the max number of cards that have been played with a given tee
            maxValue = 0
            ' A higher count replaces the choice, and an equal count also replaces it, so ties go
            ' to the later entry. With White at 2 and Blue at 2 in that order, the result is Blue.
            For iCtr = 0 To aryResults.Length - 1
                aryTemp = Split(aryResults(iCtr), ",")
                If Val(aryTemp(0)) > maxValue Then
                    ' The two-field test skips slots that do not hold a "count,tee" pair, such as
                    ' slots that pass three never filled.
                    If aryTemp.Length = 2 Then
                        maxValue = aryTemp(0)
                        GetMajorityTeeFromList = aryTemp(1)
                    End If
                ElseIf Val(aryTemp(0)) = maxValue Then
                    If aryTemp.Length = 2 Then GetMajorityTeeFromList = aryTemp(1)
                End If
            Next
        Catch ex As Exception
            ' Any exception is shown and logged. The function then returns whichever tee the final
            ' loop had chosen before the error, or the initial empty string.
            MB(ex.Message)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Function
    ''' <summary>
    ''' Checks the name one character at a time after uppercasing it. Only A to Z, 0 to 9,
    ''' underscore, period and space are accepted, and the first other character returns False. An
    ''' empty name returns True.
    ''' </summary>
    Public Function FileNameIsOk(ByVal fileName As String) As Boolean
        Dim kTest As String
        Dim iTest As Integer
        Dim bIsOk As Boolean = True

        For i As Integer = 0 To fileName.Length - 1
            kTest = fileName.Substring(i, 1).ToUpper
            iTest = Asc(kTest)
            ' bIsOk stays True throughout, so each of these tests reads as "if the character is of
            ' this kind, go on to the next one".
            If bIsOk = (kTest = "_") Then Continue For
            If bIsOk = (kTest = ".") Then Continue For
            If bIsOk = (kTest = " ") Then Continue For
            ' Codes 65 to 90 are the ASCII capitals A to Z, and codes 48 to 57 below are the
            ' digits 0 to 9. Letters that uppercase to codes outside these ranges are rejected.
            If bIsOk = (iTest > 64 And iTest < 91) Then Continue For
            If bIsOk = (iTest > 47 And iTest < 58) Then Continue For
            ' If we make it to here then we have encountered a non-valid file name character.
            Return False
        Next

        Return True

    End Function

    ''' <summary>
    ''' Copies Path to NewPath and replaces any existing file there. The function returns True
    ''' unless the paths are equal or the copy throws; in either case a message is shown.
    ''' </summary>
    Public Function CopyAndRenameFile(ByVal Path As String, ByVal NewPath As String) As Boolean
        CopyAndRenameFile = True
        ' Copy and rename the file, overwrite if there is an existing file with the new name
        Try
            ' The paths are compared as exact strings. Equal paths must be refused, because
            ' deleting the target first would remove the source.
            If Path <> NewPath Then
                ' File.Delete does nothing when the target does not exist. The Copy call that
                ' follows does not overwrite, so the old target must be removed first.
                File.Delete(NewPath)
                File.Copy(Path, NewPath)
            Else
                MB("Cannot Create a Duplicate League", False)
                CopyAndRenameFile = False
            End If
        Catch ex As Exception
            ' If the delete succeeded but the copy then failed, for example because the source is
            ' missing, the old target is already gone when False is returned.
            MB("Could Not Copy the File.", False)
            CopyAndRenameFile = False
        End Try
    End Function
    ''' <summary>
    ''' Sends a local file to the address sPath with an HTTP PUT and fixed credentials, then shows
    ''' the server's reply decoded as ASCII.
    ''' </summary>
    Public Function UploadFileToSite(ByVal sFile As String, ByVal sPath As String) As Boolean
        Dim myClient As New WebClient()
        Dim br() As Byte
        Dim sData As String

        Try
            myClient.Credentials = New Net.NetworkCredential("SITE_USER_PLACEHOLDER", "SITE_PASSWORD_PLACEHOLDER")
            br = myClient.UploadFile(sPath, "PUT", sFile)
            sData = System.Text.Encoding.ASCII.GetString(br)
            MB(sData)
            ' True is set only after the upload and the reply display complete. On an exception
            ' the function falls through with its default value, False.
            UploadFileToSite = True
        Catch ex As Exception
            MB(ex.Message)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Function
    ''' <summary>
    ''' Shows frmMyMsgBox modally with a caption, sized to the message. iButtons chooses the
    ''' buttons: 4 gives Yes and No, 0 gives OK, 1 gives OK and Cancel, and -1 hides OK. Any other
    ''' value positions no buttons.
    ''' </summary>
    Public Function MB(ByVal sMsg As String, ByVal iButtons As Integer, ByVal sCap As String) As Integer
        Dim frmMyMsg As New frmMyMsgBox
        ' Size and position the form
        Dim iBorder As Integer = frmMyMsg.btnOK.Height + 120
        frmMyMsg.Width = 650
        frmMyMsg.Height = 600
        frmMyMsg.TextBox1.Text = sMsg
        frmMyMsg.Label1.Text = sMsg
        ' Label1 serves only to measure the text. Its size after the text is assigned is copied to
        ' TextBox1, which displays the message, and the label is hidden further down.
        Dim iWidth As Integer = frmMyMsg.Label1.Width ' This updates the Width & Height fields
        Dim iHeight As Integer = frmMyMsg.Label1.Height
        frmMyMsg.TextBox1.Size = frmMyMsg.Label1.Size
        ' The text box gets 20 percent more height than the measured label, so a 100 pixel label
        ' gives a 120 pixel box.
        frmMyMsg.TextBox1.Height = frmMyMsg.TextBox1.Height * 1.2

        ' The form starts at 650 by 600 and shrinks only for short text. Text too tall for that
        ' space gets a vertical scrollbar instead.
        If frmMyMsg.Label1.Width < 650 - iBorder Then frmMyMsg.Width = frmMyMsg.Label1.Width + iBorder
        If frmMyMsg.Label1.Height < 600 - iBorder Then
            frmMyMsg.Height = frmMyMsg.Label1.Height + iBorder
        Else
            frmMyMsg.TextBox1.ScrollBars = ScrollBars.Vertical
        End If
        frmMyMsg.Label1.Visible = False
        ' This last assignment replaces the height set just above, so the form height always
        ' follows the enlarged text box plus the border, even when that exceeds 600.
        frmMyMsg.Height = frmMyMsg.TextBox1.Height + iBorder

        frmMyMsg.Text = sCap
        ' Now Set the buttons & place them in the center of the form
        Dim MyPoint As Point
        Select Case iButtons
            Case 4
                ' This is for Yes - No
                If frmMyMsg.Width < 300 Then frmMyMsg.Width = 300
                ' Two 60 pixel buttons are centred under the text with 80 pixels between their
                ' left edges. For a text box at left 10 and width 300, the centre is 160, so Yes
                ' goes at 80 and No at 160.
                MyPoint.X = frmMyMsg.TextBox1.Left + frmMyMsg.TextBox1.Width / 2 - 80
                ' The button row sits the button height plus 50 pixels above the bottom edge of
                ' the form.
                MyPoint.Y = frmMyMsg.Height - frmMyMsg.btnYes.Height - 50
                frmMyMsg.btnYes.Visible = True
                frmMyMsg.btnYes.Width = 60
                frmMyMsg.btnYes.Location = MyPoint
                MyPoint.X = frmMyMsg.btnYes.Left + 80
                frmMyMsg.btnNo.Visible = True
                frmMyMsg.btnNo.Width = 60
                frmMyMsg.btnNo.Location = MyPoint
            Case 0
                ' A single 60 pixel button is centred by starting it 30 pixels left of the text
                ' box centre.
                MyPoint.X = frmMyMsg.TextBox1.Left + frmMyMsg.TextBox1.Width / 2 - 30
                MyPoint.Y = frmMyMsg.Height - frmMyMsg.btnYes.Height - 50
                frmMyMsg.btnOK.Visible = True
                frmMyMsg.btnOK.Width = 60
                frmMyMsg.btnOK.Location = MyPoint
            Case 1
                ' Here the form is widened to 300 only when it is narrower than 200 pixels; the
                ' Yes/No case widens anything under 300.
                If frmMyMsg.Width < 200 Then frmMyMsg.Width = 300
                MyPoint.X = frmMyMsg.TextBox1.Left + frmMyMsg.TextBox1.Width / 2 - 80
                MyPoint.Y = frmMyMsg.Height - frmMyMsg.btnYes.Height - 50
                frmMyMsg.btnOK.Visible = True
                frmMyMsg.btnOK.Width = 60
                frmMyMsg.btnOK.Location = MyPoint
                MyPoint.X = frmMyMsg.btnOK.Left + 80
                frmMyMsg.btnCancel.Visible = True
                frmMyMsg.btnCancel.Width = 60
                frmMyMsg.btnCancel.Location = MyPoint
            Case -1
                frmMyMsg.btnOK.Visible = False
        End Select
        ' Now show the dialog form
        frmMyMsg.ShowDialog()
        ' The DialogResult enum is returned as its Integer value; for example, OK is 1, Cancel is
        ' 2, Yes is 6 and No is 7.
        Return frmMyMsg.DialogResult
    End Function

    ''' <summary>
    ''' Shows a message with one OK button under a fixed caption. Values 1 and 2 of iShowThisMsgBox
    ''' tie the box to an option in myOptionalMessageBoxes; when that option is False, nothing is
    ''' shown. bShowCheck shows CheckBox1, and the option number is stored on the form in
    ''' iOptionalMsgBox.
    ''' </summary>
    Public Function MB(ByVal sMsg As String, Optional ByVal bShowCheck As Boolean = False, Optional ByVal iShowThisMsgBox As Integer = 0) As Integer

        Dim frmMyMsg As New frmMyMsgBox
        Dim bShow As Boolean
        ' The form starts with No as its result, so a message that is not shown returns No. A
        ' shown dialog returns whatever result closes it.
        frmMyMsg.DialogResult = System.Windows.Forms.DialogResult.No
        frmMyMsg.iOptionalMsgBox = iShowThisMsgBox
        Select Case iShowThisMsgBox
            Case 1
                ' Only values 1 and 2 read a flag. Every other value, including the default 0,
                ' always shows the box.
                bShow = myOptionalMessageBoxes.FillInRedBoxPostingReminder
            Case 2
                bShow = myOptionalMessageBoxes.ScoreCardDataMissing
            Case Else
                bShow = True
        End Select
        If bShow Then
            ' Size and position the form
            Dim iBorder As Integer = frmMyMsg.btnOK.Height + 120
            frmMyMsg.Width = 650
            frmMyMsg.Height = 600
            frmMyMsg.TextBox1.Text = sMsg
            frmMyMsg.Label1.Text = sMsg
            If bShowCheck Then
                frmMyMsg.CheckBox1.Visible = True
            Else
                frmMyMsg.CheckBox1.Visible = False
            End If
            Dim iWidth As Integer = frmMyMsg.Label1.Width ' This updates the Width & Height fields
            Dim iHeight As Integer = frmMyMsg.Label1.Height
            frmMyMsg.TextBox1.Size = frmMyMsg.Label1.Size
            frmMyMsg.TextBox1.Height = frmMyMsg.TextBox1.Height * 1.2

            If frmMyMsg.Label1.Width < 650 - iBorder Then frmMyMsg.Width = frmMyMsg.Label1.Width + iBorder
            If frmMyMsg.Label1.Height < 600 - iBorder Then
                frmMyMsg.Height = frmMyMsg.Label1.Height + iBorder
            Else
                frmMyMsg.TextBox1.ScrollBars = ScrollBars.Vertical
            End If
            frmMyMsg.Label1.Visible = False
            frmMyMsg.Height = frmMyMsg.TextBox1.Height + iBorder

            frmMyMsg.Text = "The Pro Says"
            ' Now Set the buttons & place them in the center of the form
            Dim MyPoint As Point
            ' The OK button is centred by starting it 30 pixels left of the text box centre, as in
            ' the three-argument overload.
            MyPoint.X = frmMyMsg.TextBox1.Left + frmMyMsg.TextBox1.Width / 2 - 30
            MyPoint.Y = frmMyMsg.Height - frmMyMsg.btnYes.Height - 50
            frmMyMsg.btnOK.Visible = True
            frmMyMsg.btnOK.Width = 60
            frmMyMsg.btnOK.Location = MyPoint

            ' Now show the dialog form
            frmMyMsg.ShowDialog()
        End If
        ' The main form is given focus whether or not the dialog was shown.
        frmMain.Focus()
        Return frmMyMsg.DialogResult
    End Function
    ''' <summary>
    ''' Builds a DataTable from the file FilePath\FileName. The first line holds the column names
    ''' and the second holds numeric type codes that ConvertColumnType maps to .NET type names.
    ''' Every later line becomes a row. On an error inside the Try, the message is shown and logged
    ''' and a table named "Empty" is returned.
    ''' </summary>
    Public Function Read_CSV(ByVal FileName As String, ByVal FilePath As String) As DataTable
        Dim FinalPath As String
        ' The parts are joined with a backslash, so FilePath must not already end with one.
        FinalPath = FilePath & "\" & FileName
        'Declare new data table
        Dim tbl As New DataTable("MyTable")
        Dim columns(), rows() As String
        'Set Path to file
        Dim sr As StreamReader = New StreamReader(FinalPath)
        Try

            columns = (sr.ReadLine.Split(",")) 'row one is comma delimited field names
            ' For example, a second line of "202,3,135" gives String, Int32 and DateTime columns.
            ' The loop below indexes this array by column, so the second line needs at least as
            ' many fields as the first.
            rows = (sr.ReadLine.Split(",")) 'row 2 is comma delimited coloumn types
            Dim x, y As Integer
            For y = 0 To columns.Length - 1
                rows(y) = ConvertColumnType(rows(y))
            Next
            'Begin since we know type of each coloumn now lets create a new column
            'and set its ColumnName and DataType properties.
            For x = 0 To columns.Length - 1
                Dim column As New DataColumn
                Dim str As String = rows(x)
                column.DataType = Type.GetType(str)
                column.ColumnName = columns(x)
                'Add the dtype and columnname to the table
                tbl.Columns.Add(column)
            Next

            'skip the first two lines and begin reading all the data from the file
            Do While sr.Peek <> -1
                ' Fields are split at every comma, with no handling of quotes, and each field must
                ' convert to its column's type.
                rows = sr.ReadLine.Split(",") 'our data is a comma seperated file, splits the rows for us
                'declare a new row for
                Dim row As DataRow = tbl.NewRow
                'input some data into the row
                For x = 0 To rows.Length - 1

                    rows(x) = rows(x).Trim()
                    ' A blank field is stored as "0" so that numeric columns receive a number
                    ' instead of an empty string. A String column also receives "0".
                    If rows(x) = "" Then
                        rows(x) = "0"
                    End If
                    row(x) = rows(x).ToString
                Next
                'Add the row to the DataTable
                tbl.Rows.Add(row)
            Loop
        Catch ex As Exception
            MB("Error building datatable: " & ex.Message)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            Return New DataTable("Empty")
        Finally
            'close the streamreader
            sr.Close()
        End Try
        'once we have tbl filled up return it to the calling sub
        Return tbl
    End Function
    ''' <summary>
    ''' Builds a DataTable in the same layout as Read_CSV, but the lines come from
    ''' LoadArrayFromPage. When bLocalVersion is set, that call reads through GetArrayDataLocally.
    ''' Fewer than three lines (names, types and at least one row) return a table named "Empty".
    ''' There is no handler here, so conversion errors reach the caller.
    ''' </summary>
    Public Function ReadDataToDataset(ByVal FileName As String) As DataTable
        ' This repackages the data in the webserver file "FileName" into a datatable
        'Declare new data table
        Dim tbl As New DataTable("MyTable")
        Dim mylist As New ArrayList
        mylist.Clear()
        ' The header flag is False because the first two lines are needed here as the column names
        ' and types.
        LoadArrayFromPage(FileName, mylist, False)
        If mylist.Count > 2 Then
            Dim arycolumns() As String
            arycolumns = mylist(0).Split(",")
            Dim aryRows() As String
            aryRows = mylist(1).Split(",")
            Dim x, y As Integer
            For y = 0 To arycolumns.Length - 1
                aryRows(y) = ConvertColumnType(aryRows(y))
            Next
            'Begin since we know type of each coloumn now lets create a new column
            'and set its ColumnName and DataType properties.
            For x = 0 To arycolumns.Length - 1
                Dim column As New DataColumn
                Dim str As String = aryRows(x)
                column.DataType = Type.GetType(str)
                column.ColumnName = arycolumns(x)
                'Add the dtype and columnname to the table
                tbl.Columns.Add(column)
            Next

            'skip the first two lines and begin reading all the data from the file
            For i As Integer = 2 To mylist.Count - 1
                Dim row As DataRow = tbl.NewRow


                aryRows = mylist(i).Split(",") 'our data is a comma seperated file, splits the rows for us
                'input some data into the row
                For x = 0 To aryRows.Length - 1

                    aryRows(x) = aryRows(x).Trim
                    ' As in Read_CSV, a blank field becomes "0" before it is stored.
                    If aryRows(x) = "" Then
                        aryRows(x) = "0"
                    End If
                    row(x) = aryRows(x).ToString
                Next

                'Add the row to the DataTable
                tbl.Rows.Add(row)
            Next
        Else
            Return New DataTable("Empty")
        End If
        'once we have tbl filled up return it to the calling sub
        Return tbl
    End Function
    ''' <summary>
    ''' Converts in both directions: numeric type codes become .NET type names for building columns,
    ''' and uppercase type names become codes. For example, "VARCHAR" gives "202" and "202" gives
    ''' "System.String". Anything else, including lowercase names, returns the empty string.
    ''' </summary>
    Public Function ConvertColumnType(ByVal sColumnVal As String) As String
        ConvertColumnType = ""
        Select Case sColumnVal
            Case "202" 'VarChar
                Return "System.String"
            Case "200" 'VarChar
                Return "System.String"
            Case "2" 'SmallInt
                Return "System.Int32"
            Case "3" ' Integer
                Return "System.Int32"
            Case "11" ' Bit
                Return "System.Boolean"
            Case "5" ' Double
                ' The code marked Double maps to System.Decimal, and both the SmallInt and Integer
                ' codes map to System.Int32.
                Return "System.Decimal"
            Case "135" ' Date/Time
                Return "System.DateTime"

            Case "SMALLINT" 'SmallInt
                Return "2"
            Case "INTEGER" ' Integer
                Return "3"
            Case "COUNTER" ' Integer
                Return "3"
            Case "VARCHAR" 'VarChar
                Return "202"
            Case "DOUBLE" ' Double
                Return "5"
            Case "DATETIME" ' Date/Time
                Return "135"
            Case "BIT" ' Bit
                Return "11"

        End Select
    End Function

    ''' <summary>
    ''' Requests the address and closes the response. Any response that arrives without an exception
    ''' counts as a connection, so the function returns True.
    ''' </summary>
    Public Function IsConnectionAvailable(ByVal sWebSite As String, Optional ByRef sError As String = "") As Boolean
        sError = ""
        ' The Uri is built before the Try, so a malformed address throws to the caller instead of
        ' returning False.
        Dim myRequest As WebRequest = WebRequest.Create(New Uri(sWebSite))
        Try
            myRequest.GetResponse().Close()
            myRequest = Nothing
            Return True
        Catch p1 As WebException
            myRequest = Nothing
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(p1.Message, p1.StackTrace, "IsConnectionAvailable Error 1")
            sError = p1.Message
        Catch ex As Exception
            myRequest = Nothing
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "IsConnectionAvailable Error 2")
            sError = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the first Qty slots with the values 0 to Qty-1 in random order. Each slot keeps
    ''' drawing until it gets a value not used by an earlier slot. Later slots take longer on
    ''' average, because more of their draws are rejected.
    ''' </summary>
    Public Function GenerateRandom(ByVal Qty As Integer) As Integer()
        Dim ReturnArray() As Integer
        Dim Done As Boolean = False
        Dim myRandom As Integer, I As Integer, J As Integer
        Randomize()
        ' ReDim takes an upper bound, so the array has Qty+1 elements. The loops never touch the
        ' last one, and it keeps its initial 0.
        ReDim ReturnArray(Qty)
        ' Init the Array
        For I = 0 To Qty - 1
            ReturnArray(I) = -1
        Next

        For I = 0 To Qty - 1
            Done = False
            Do While Not Done
                ' Assigning the Double to an Integer rounds it, so values 0 to Qty-1 can all
                ' occur. For Qty 4, draws from 0 to 3 give 0 below 0.5 and 3 from 2.5 upward.
                myRandom = ((Qty - 1) * Rnd())
                ' Done briefly means "duplicate found" during this scan. The branch below turns it
                ' back to False on a duplicate, so the Do loop draws again.
                For J = 0 To I - 1
                    If ReturnArray(J) = myRandom Then
                        Done = True
                        Exit For
                    End If
                Next
                If Not Done Then
                    ReturnArray(I) = myRandom
                    Done = True
                Else
                    Done = False
                End If
            Loop
        Next

        Return ReturnArray
    End Function
    ''' <summary>
    ''' Posts sData, followed by an MD5 token and the escaped client code, to a page under
    ''' sWebsitePath, and reads no reply. The result is set to 0 at the start and never changed.
    ''' Only a WebException is caught; any other exception reaches the caller.
    ''' </summary>
    Public Function SendQueryToAspPage(ByVal Page As String, ByVal sData As String) As Integer
        Dim request As System.Net.WebRequest
        Dim stream As Stream
        Dim sr As System.IO.StreamReader
        Dim strResponse As String
        Try

            SendQueryToAspPage = 0
            request = System.Net.WebRequest.Create(sWebsitePath & Page)
            request.Method = "POST"
            Dim myData As String = sData

            Dim sRandom As String = ""
            ' The token is built only from fixed strings, so it is the same on every call.
            sRandom = Functions.GetMD5Hash("CLIENT_CODE_PLACEHOLDER" & "HASH_SALT_PLACEHOLDER")
            ' sData is added without escaping, so callers must pass it already form-encoded as
            ' name=value pairs joined by "&".
            myData = myData & "&more=" & sRandom
            myData = myData & "&data=" & Uri.EscapeDataString("CLIENT_CODE_PLACEHOLDER")

            ' Every apostrophe in the body, including any in the caller's data, becomes a
            ' backquote before the body is encoded.
            myData = myData.Replace("'", "`")
            Dim encoding As New System.Text.ASCIIEncoding()
            Dim bytes() As Byte = encoding.GetBytes(myData)

            request.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength must equal the number of bytes written to the request stream below.
            request.ContentLength = bytes.Length


            ' Stream the request to the write address
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()

            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            sr = New System.IO.StreamReader(stream)
            strResponse = "Done"
            sr.Close()

        Catch ex As Net.WebException
            ' The message names the page that failed, and the full exception is logged.
            MB("Unable to upload content..." & Page, False)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try

    End Function
    ''' <summary>
    ''' Sends a GET to the page and assigns the first reply line to the Boolean result, so VB
    ''' converts the text: "True" or "False" in any letter case, or a number that is True when
    ''' nonzero. Text that cannot convert throws InvalidCastException, which passes to the caller
    ''' because only WebException is caught.
    ''' </summary>
    Public Function SendQueryToAspPageReturnResponse(ByVal Page As String) As Boolean
        Dim request As System.Net.WebRequest
        Dim stream As Stream
        Dim sr As System.IO.StreamReader
        SendQueryToAspPageReturnResponse = False
        Try

            request = System.Net.WebRequest.Create(sWebsitePath & Page)

            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            sr = New System.IO.StreamReader(stream)
            SendQueryToAspPageReturnResponse = sr.ReadLine()

            sr.Close()
        Catch ex As Net.WebException
            ' On an HTTP error, the response body is read and discarded and the response is closed
            ' before the message is shown and the error logged.
            If ex.Response IsNot Nothing Then
                Dim resp As HttpWebResponse = ex.Response
                Dim sr2 As StreamReader = New StreamReader(resp.GetResponseStream())
                sr2.ReadToEnd()
                sr2.Close()
                resp.Close()
            End If
            MB("Unable to Send Query")
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try

    End Function
    ''' <summary>
    ''' Writes each list item as one line of sFile, replacing its contents, and returns the items
    ''' joined with "~" with every comma changed to "|". For example, the items "a,b" and "c" return
    ''' "a|b~c", the memo form that ReadMemoToDataGrid reads back.
    ''' </summary>
    Public Function WriteTextFromArrayListToFile(ByVal list As ArrayList, ByVal sFile As String) As String
        Dim strText As String = ""

        ' Creates local folder for Local version testing
        Dim sFolder As String = sWriteToPath & LCase(Replace((sCurrentLeague), " ", "")) & "\"
        If Directory.Exists(sFolder) = False Then
            ' Create local folder
            Directory.CreateDirectory(sFolder)
        End If

        ' Encoding.Default is the system ANSI code page, so characters outside it may not be
        ' written unchanged.
        Dim MyStreamWriter As New StreamWriter(sFile, False, System.Text.Encoding.Default)
        Dim iCtr As Integer
        For iCtr = 0 To list.Count - 1
            MyStreamWriter.WriteLine(list(iCtr))
            If iCtr < list.Count - 1 Then
                strText = strText & list(iCtr) & "~"
            Else
                strText = strText & list(iCtr)
            End If
        Next
        strText = strText.Replace(",", "|")
        MyStreamWriter.Close()
        Return strText
    End Function

    ''' <summary>
    ''' Produces the same "~" and "|" memo string as WriteTextFromArrayListToFile, without writing a
    ''' file. An empty list returns the empty string.
    ''' </summary>
    Public Function WriteTextFromArrayListToString(ByVal list As ArrayList) As String
        Dim strText As String = ""

        Dim iCtr As Integer
        For iCtr = 0 To list.Count - 1
            If iCtr < list.Count - 1 Then
                strText = strText & list(iCtr) & "~"
            Else
                strText = strText & list(iCtr)
            End If
        Next
        strText = strText.Replace(",", "|")
        Return strText
    End Function
    ''' <summary>
    ''' Writes or appends sText in the system default encoding, creating the folder part of the path
    ''' first. Without bAppend, any existing file is deleted and then recreated. Errors show the
    ''' full exception and return False.
    ''' </summary>
    Public Function WriteStringToFile(ByVal sFilePath As String, ByVal bAppend As Boolean, ByVal sText As String) As Boolean
        Try
            If File.Exists(sFilePath) And Not bAppend Then File.Delete(sFilePath)
            ' GetFolderFromFileName keeps the trailing backslash. A path without any backslash
            ' gives an empty folder string, which DirectoryInfo rejects, so the call then ends in
            ' the Catch.
            Dim dir As New DirectoryInfo(GetFolderFromFileName(sFilePath))
            If Not dir.Exists Then dir.Create()
            Dim MyStreamWriter As New StreamWriter(sFilePath, bAppend, System.Text.Encoding.Default)
            MyStreamWriter.Write(sText)
            MyStreamWriter.Close()
            Return True
        Catch e As Exception
            MsgBox(e.ToString())
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads a key through GetPrivateProfileString into a buffer of 1024 spaces. If the key is
    ''' missing, the sentinel "NOT_FOUND" comes back; the default is then written to the file and
    ''' returned, so the first read of a setting also creates it.
    ''' </summary>
    Public Function GetIniSetting(ByVal strDefault As String, ByVal strFile As String, ByVal strSection As String, ByVal strKey As String) As String
        Dim myReadString As String = ""
        Try


            myReadString = Space(1024)


            Dim n As Integer = GetPrivateProfileString(strSection, strKey, "NOT_FOUND", myReadString, 1024, strFile)
            ' Trailing spaces left from the padded buffer are removed one at a time, and then one
            ' more final character is dropped before the value is compared with the sentinel. A
            ' value that itself ends in spaces loses them too.
            Do While InStrRev(myReadString, " ") = Len(myReadString)
                myReadString = Mid$(myReadString, 1, Len(myReadString) - 1)
            Loop
            myReadString = Mid$(myReadString, 1, Len(myReadString) - 1)
            If myReadString = "NOT_FOUND" Then
                WritePrivateProfileString(strSection, strKey, strDefault, strFile)
                myReadString = strDefault
            End If

            Return myReadString

        Catch ex As Exception

            MessageBox.Show("Error uploading file: " & ex.Message & vbNewLine & vbNewLine & "File Name = " & strFile & vbNewLine & vbNewLine & "Section = " & strSection & vbNewLine & vbNewLine & "Key = " & strKey, "Read Ini Error")
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            ' Returning False from a String function gives the caller the text "False" after the
            ' error has been shown and logged.
            Return False

        End Try
    End Function


    ''' <summary>
    ''' Performs the same read as GetIniSetting but never writes. A missing key therefore returns
    ''' the text "NOT_FOUND" instead of a default, and the value is trimmed on both sides.
    ''' </summary>
    Public Function GetIniSettingNoCreate(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String) As String
        Dim myReadString As String = ""
        Try

            myReadString = Space(1024)


            Dim n As Integer = GetPrivateProfileString(strSection, strKey, "NOT_FOUND", myReadString, 1024, strFile)
            Do While InStrRev(myReadString, " ") = Len(myReadString)
                myReadString = Mid$(myReadString, 1, Len(myReadString) - 1)
            Loop
            myReadString = Mid$(myReadString, 1, Len(myReadString) - 1)

            Return Trim(myReadString)

        Catch ex As Exception

            MessageBox.Show("Error uploading file: " & ex.Message & vbNewLine & vbNewLine & "File Name = " & strFile & vbNewLine & vbNewLine & "Section = " & strSection & vbNewLine & vbNewLine & "Key = " & strKey, "Read Ini Error")
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            ' As in GetIniSetting, the Boolean False reaches the caller as the text "False".
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Writes the value under the given section and key. The API's own result is not kept, so the
    ''' function always returns 0, the default value of x.
    ''' </summary>
    Public Function WriteIniSetting(ByVal strValue As String, ByVal strFile As String, ByVal strSection As String, ByVal strKey As String) As Integer
        Dim x As Integer
        WritePrivateProfileString(strSection, strKey, strValue, strFile)

        Return x
    End Function

    ''' <summary>
    ''' Clears the grid and adds one row for each non-blank comma line of the file. A column index
    ''' of 0 or more blanks that field in every row. The result counts every non-blank line read,
    ''' including header lines skipped, and is 0 when the file is missing.
    ''' </summary>
    Public Function ReadFileToDataGridRemoveBlanks(ByVal filetable As String, ByRef Grid As DataGridView, ByVal iColToExclude As Integer, ByVal bNeedToSkipHeader As Boolean) As Integer
        Dim sTextline As String = ""
        ReadFileToDataGridRemoveBlanks = 0
        Grid.Rows.Clear()
        If File.Exists(filetable) Then
            Dim tableData() As String

            'Read the text file and populate the data grid
            Dim MyStreamReader As New StreamReader(filetable)
            Do While MyStreamReader.Peek() <> -1
                sTextline = MyStreamReader.ReadLine()
                If Trim(sTextline) = "" Then Continue Do
                tableData = Strings.Split(sTextline, ",")
                ' iColToExclude must be a valid field index for every line, since it is applied to
                ' each split line.
                If iColToExclude > -1 Then tableData(iColToExclude) = ""
                ' The function's own result is also the line counter, so its values 0 and 1 mark
                ' the two header lines that are read but not added.
                If bNeedToSkipHeader And ReadFileToDataGridRemoveBlanks <= 1 Then
                Else
                    Grid.Rows.Add(tableData)
                End If
                ReadFileToDataGridRemoveBlanks = ReadFileToDataGridRemoveBlanks + 1
            Loop
            MyStreamReader.Close()
        End If
    End Function

    ''' <summary>
    ''' Works like ReadFileToDataGridRemoveBlanks, except that blank lines are split and added as
    ''' rows too. A missing file returns the default 0, because the result is set only inside the
    ''' If.
    ''' </summary>
    Public Function ReadFileToDataGrid(ByVal filetable As String, ByRef Grid As DataGridView, ByVal iColToExclude As Integer, ByVal bNeedToSkipHeader As Boolean) As Integer

        Dim iCtr As Integer = 0
        Grid.Rows.Clear()
        If File.Exists(filetable) Then
            Dim tableData() As String

            'Read the text file and populate the data grid
            Dim MyStreamReader As New StreamReader(filetable)
            Do While MyStreamReader.Peek() <> -1
                tableData = Split(MyStreamReader.ReadLine(), ",")
                If iColToExclude > -1 Then tableData(iColToExclude) = ""
                If bNeedToSkipHeader And iCtr <= 1 Then
                Else
                    Grid.Rows.Add(tableData)
                End If
                iCtr = iCtr + 1
            Loop
            MyStreamReader.Close()
            ReadFileToDataGrid = iCtr
        End If
    End Function
    ''' <summary>
    ''' Loads a memo of "~"-separated rows with "|"-separated fields, the form made by
    ''' WriteTextFromArrayListToFile, into the grid. The result counts every row processed,
    ''' including skipped header rows.
    ''' </summary>
    Public Function ReadMemoToDataGrid(ByVal sMemo As String, ByRef Grid As DataGridView, Optional ByVal iColToExclude As Integer = -1, Optional ByVal bNeedToSkipHeader As Boolean = False) As Integer

        Dim iCtr As Integer = 0
        Grid.Rows.Clear()
        ' A memo that is empty or only whitespace clears the grid and returns 0.
        If Trim(sMemo) <> "" Then

            'Read the text file and populate the data grid
            Dim tableData() As String
            Dim myList() As String = Split(sMemo, "~")
            For i As Integer = 0 To UBound(myList)
                tableData = Split(myList(i), "|")
                ' A five-field row gets "Yes" inserted as its fifth field so it lines up with
                ' six-field rows. For example, "a|b|c|d|e" becomes a, b, c, d, Yes, e.
                If tableData.Length = 5 Then tableData = Split(tableData(0) & "|" & tableData(1) & "|" & tableData(2) & "|" & tableData(3) & "|Yes|" & tableData(4), "|")
                If iColToExclude > -1 Then tableData(iColToExclude) = ""
                If bNeedToSkipHeader And iCtr <= 1 Then
                Else
                    Grid.Rows.Add(tableData)
                End If
                iCtr = iCtr + 1
            Next

            ReadMemoToDataGrid = iCtr
        Else
            ReadMemoToDataGrid = 0
        End If
    End Function

    ''' <summary>
    ''' Clears both the grid and the caller's list, fills the list from the page through
    ''' LoadArrayFromPage, and adds one grid row per comma line. Returns the number of lines loaded.
    ''' When loading from the server, LoadArrayFromPage itself removes the two header lines if
    ''' bNeedToSkipHeader is set.
    ''' </summary>
    Public Function ReadDataToDataGrid(ByVal filetable As String, ByRef Grid As DataGridView, ByVal iColToExclude As Integer, ByVal bNeedToSkipHeader As Boolean, ByVal myList As System.Collections.ArrayList) As Integer

        Dim iCtr As Integer = 0
        Grid.Rows.Clear()
        myList.Clear()
        LoadArrayFromPage(filetable, myList, bNeedToSkipHeader)
        Dim tableData() As String
        For iCtr = 0 To myList.Count - 1
            tableData = Strings.Split(myList(iCtr), ",")
            If iColToExclude > -1 Then tableData(iColToExclude) = ""
            Grid.Rows.Add(tableData)
        Next
        ReadDataToDataGrid = myList.Count
    End Function

    Public Function UploadFileToFtp(ByVal sFile As String, ByVal host As String, ByVal username As String, ByVal password As String, ByVal folderToUploadTo As String) As Boolean
        Try
            'create the ftp request
            'The create method creates a ftpwebrequest object at (the specified uri as  System.Uri,) the returned object is cast as a ftpwebrequest
            Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(New Uri(host & "/" & Path.GetFileName(folderToUploadTo))), FtpWebRequest)

            'set method to STOR, this tells the request to upload a file
            request.Method = WebRequestMethods.Ftp.UploadFile

            'logon to the ftp server using the credentials passed in
            request.Credentials = New NetworkCredential(username, password)

            'enable passive mode (not interperative from Server to server), should always be true
            request.UsePassive = True

            'Tell the ftp server this is a binary upload
            request.UseBinary = True

            'Disable connection keep alive
            request.KeepAlive = False

            'Open the filestream of the file to be uploaded
            Dim fs As FileStream = File.OpenRead(sFile)

            'create a file stream object the size of the file to be uploaded
            Dim dataToBeUploaded As Byte() = New Byte(fs.Length - 1) {}

            'read the entire file into the filestream
            fs.Read(dataToBeUploaded, 0, dataToBeUploaded.Length)

            'close the file stream
            fs.Close()

            'Open the request stream as an output stream, get the stream to send if you will through the request object
            Dim requestStream As Stream = request.GetRequestStream()

            'Write the file stream outbound from the local machine and write it to the requeststream for delivery across the web.
            requestStream.Write(dataToBeUploaded, 0, dataToBeUploaded.Length)

            'close the requeststream object
            requestStream.Close()

            ' True is returned once the request stream has been written and closed without an
            ' exception.
            Return True
        Catch ex As Exception
            MessageBox.Show("Error uploading file: " & ex.Message, "Upload Error")
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Posts a small fixed XML document, a PersonalData element holding one pd element, as "data",
    ''' with the MD5 of that XML plus a salt as "more". The first reply line is unescaped and shown.
    ''' The function returns True only when this whole round trip completes.
    ''' </summary>
    Public Function HashTest(ByVal sPD As String) As Boolean
        ' Test an encrypted call to the website
        Dim bReturn As Boolean = False
        Dim sFile As String = "/HashTest.asp?"
        Dim request As System.Net.WebRequest
        Dim stream As Stream
        Dim sr As System.IO.StreamReader

        Try
            Dim settings As New XmlWriterSettings()
            ' Leaving out the XML declaration keeps the hashed text identical to the text sent as
            ' "data", since both come from the same StringBuilder.
            settings.OmitXmlDeclaration = True
            Dim mystrOutput As New StringBuilder
            Dim writer As XmlWriter = XmlWriter.Create(mystrOutput, settings)


            With writer
                .WriteStartElement("PersonalData")
                Dim myFirstName() As String = Split(sPD, ",")
                .WriteStartElement("pd")
                .WriteAttributeString("fn", "Hello World")
                .WriteEndElement()

                .WriteEndElement()

            End With
            writer.Close()

            ' Now create a 32 character hash by adding in the phrase and runnig the MD5 Hash
            Dim sRandom As String = ""
            sRandom = Functions.GetMD5Hash(mystrOutput.ToString() & "HASH_SALT_PLACEHOLDER")

            request = WebRequest.Create(sWebsitePath & sFile)
            request.Method = "POST"

            'Create a string containing the relevant information to be sent to the server.
            Dim myData As String = "data=" & Uri.EscapeDataString(mystrOutput.ToString())
            myData = myData & "&more=" & sRandom
            myData = myData.Replace("'", "`")
            Dim encoding As New System.Text.ASCIIEncoding()
            Dim bytes() As Byte = encoding.GetBytes(myData)

            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = bytes.Length


            ' Stream the request to the write address
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()

            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            sr = New System.IO.StreamReader(stream)
            MB(Uri.UnescapeDataString(sr.ReadLine()))

            sr.Close()
            bReturn = True
        Catch ex As Net.WebException
            ' On an HTTP error the response body is read into a local variable, then a message is
            ' shown and the error logged. The function returns False.
            If ex.Response IsNot Nothing Then
                Dim resp As HttpWebResponse = ex.Response
                Dim sr2 As StreamReader = New StreamReader(resp.GetResponseStream())
                Dim strError As String = sr2.ReadToEnd()
            End If
            MB("Unable to Upload Content..." & sFile)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Writes the grid's visible rows to strExportFileName, optionally preceded by a line of column
    ''' Names. Each value has the delimiter removed before the cells are joined with it.
    ''' sWriteToPath is created first, and errors there go only to the console. The export file is
    ''' created or overwritten, and True is returned as Object because no return type is declared.
    ''' </summary>
    Public Function SubExportDGVToCSV(ByVal strExportFileName As String, ByRef DataGridView As DataGridView, Optional ByVal blnWriteColumnHeaderNames As Boolean = False, Optional ByVal strDelimiterType As String = ",")
        ' This exports the current Data Grid contents

        ' Creates local folder for Local version testing
        Dim sFolder As String = sWriteToPath
        Try
            If Directory.Exists(sFolder) = False Then
                ' Create local folder
                Directory.CreateDirectory(sFolder)
            End If
        Catch e As Exception
            Console.WriteLine("The process failed: {0}.", e.ToString())
        End Try

        Dim strLine As String
        Dim strRow As String

        Dim MyStreamWriter As StreamWriter = File.CreateText(strExportFileName)
        ' Setup Used Variables
        strDelimiterType = strDelimiterType
        Dim intColCounter As Integer = DataGridView.Columns.Count - 1
        strLine = ""

        If blnWriteColumnHeaderNames = True Then
            'Write Column Headers
            For intColCounter = 0 To DataGridView.Columns.Count - 1
                strLine += Replace(DataGridView.Columns(intColCounter).Name, strDelimiterType, "") & IIf(intColCounter < DataGridView.Columns.Count - 1, strDelimiterType, "")
            Next intColCounter
            MyStreamWriter.WriteLine(strLine)
        End If

        For intRowCounter As Integer = 0 To DataGridView.Rows.Count - 1
            strLine = ""
            If DataGridView.Rows(intRowCounter).Visible = True Then
                'Write data
                For intColCounter = 0 To DataGridView.Columns.Count - 1
                    ' Removing the delimiter from each value keeps a cell from splitting into two
                    ' fields; with ",", the values "1,5" and "x" give the line "15,x".
                    strLine += Replace(DataGridView.Rows(intRowCounter).Cells(intColCounter).Value, strDelimiterType, "") & IIf(intColCounter < DataGridView.Columns.Count - 1, strDelimiterType, "")
                Next intColCounter
                MyStreamWriter.WriteLine(strLine)
            End If
        Next intRowCounter

        MyStreamWriter.Close()
        Return True
    End Function
    ''' <summary>
    ''' Serializes the visible rows from iStart to iEnd inclusive into one string, with cells joined
    ''' by the delimiter and rows joined by "~". Each included row gets a "~" unless it is the
    ''' grid's very last row, so a range that ends earlier leaves a trailing "~".
    ''' </summary>
    Public Function SavePostingDGVToString(ByVal iStart As Integer, ByVal iEnd As Integer, ByRef MyGrid As DataGridView, Optional ByVal strDelimiterType As String = ",") As String
        Dim myStr As String
        myStr = ""
        ' Setup Used Variables
        strDelimiterType = strDelimiterType
        Dim intColCounter As Integer = MyGrid.Columns.Count - 1
        Dim strLine As String = ""


        For intRowCounter As Integer = iStart To iEnd
            strLine = ""
            ' Hidden rows add nothing, not even a separator.
            If MyGrid.Rows(intRowCounter).Visible = True Then
                'Write data
                For intColCounter = 0 To MyGrid.Columns.Count - 1
                    strLine += Replace(MyGrid.Rows(intRowCounter).Cells(intColCounter).Value, strDelimiterType, "") & IIf(intColCounter < MyGrid.Columns.Count - 1, strDelimiterType, "")
                Next intColCounter
                ' now write back to the string
                If intRowCounter < MyGrid.Rows.Count - 1 Then
                    myStr = myStr & strLine & "~"
                Else
                    myStr = myStr & strLine
                End If
            End If
        Next intRowCounter

        Return myStr
    End Function
    ''' <summary>
    ''' Serializes every visible row in the same form as SavePostingDGVToString. If the grid's last
    ''' row is hidden, the string ends with "~".
    ''' </summary>
    Public Function SaveDGVToString(ByRef MyGrid As DataGridView, Optional ByVal strDelimiterType As String = ",") As String
        Dim myStr As String
        myStr = ""
        ' Setup Used Variables
        strDelimiterType = strDelimiterType
        Dim intColCounter As Integer = MyGrid.Columns.Count - 1
        Dim strLine As String = ""


        For intRowCounter As Integer = 0 To MyGrid.Rows.Count - 1
            strLine = ""
            If MyGrid.Rows(intRowCounter).Visible = True Then
                'Write data
                For intColCounter = 0 To MyGrid.Columns.Count - 1
                    strLine += Replace(MyGrid.Rows(intRowCounter).Cells(intColCounter).Value, strDelimiterType, "") & IIf(intColCounter < MyGrid.Columns.Count - 1, strDelimiterType, "")
                Next intColCounter
                ' now write back to the string
                If intRowCounter < MyGrid.Rows.Count - 1 Then
                    myStr = myStr & strLine & "~"
                Else
                    myStr = myStr & strLine
                End If
            End If
        Next intRowCounter

        Return myStr
    End Function

    ''' <summary>
    ''' Makes sure sWriteToPath exists, then creates or truncates strExportFileName and writes sText
    ''' followed by a newline. True is returned as Object.
    ''' </summary>
    Public Function CreateFileWithOverwrite(ByVal strExportFileName As String, ByVal sText As String)

        ' Creates local folder for Local version testing
        Dim sFolder As String = sWriteToPath
        Try
            If Directory.Exists(sFolder) = False Then
                ' Create local folder
                Directory.CreateDirectory(sFolder)
            End If
        Catch e As Exception
            Console.WriteLine("The process failed: {0}.", e.ToString())
        End Try

        Dim strLine As String

        Dim MyStreamWriter As StreamWriter = File.CreateText(strExportFileName)
        MyStreamWriter.WriteLine(sText)

        MyStreamWriter.Close()
        Return True
    End Function
    ''' <summary>
    ''' Adds one comma-joined line per grid row to MyList without clearing it first. True is
    ''' returned as Object.
    ''' </summary>
    Public Function LoadArrayFromGrid(ByVal DataGridView As DataGridView, ByVal MyList As ArrayList)
        Dim strline As String = ""
        Dim intColCounter As Integer
        For intRowCounter As Integer = 0 To DataGridView.Rows.Count - 1
            strline = ""
            ' The loop stops one column short. A For loop leaves its counter one past the limit,
            ' so intColCounter ends at the last column, which is added below without a trailing
            ' comma. With three columns the loop covers 0 and 1, and column 2 is added after it.
            For intColCounter = 0 To DataGridView.Columns.Count - 2
                strline += DataGridView.Rows(intRowCounter).Cells(intColCounter).Value & ","
            Next
            strline &= DataGridView.Rows(intRowCounter).Cells(intColCounter).Value
            MyList.Add(strline)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Adds each line of the file to myList without clearing it, skipping the first two lines when
    ''' the flag is set. Returns the number of lines read, including skipped ones. A missing file
    ''' shows a note and returns 0.
    ''' </summary>
    Public Function LoadArrayFromFile(ByVal filetable As String, ByRef myList As System.Collections.ArrayList, ByVal dNeedToSkipHeader As Boolean)
        Dim iCtr As Integer = 0
        Dim sTextLine As String = ""
        If File.Exists(filetable) Then
            'Read the text file and populate the data grid
            Dim MyStreamReader As New StreamReader(filetable)
            Do While MyStreamReader.Peek() <> -1
                sTextLine = MyStreamReader.ReadLine()
                If dNeedToSkipHeader And iCtr <= 1 Then
                Else
                    myList.Add(sTextLine)
                End If
                iCtr = iCtr + 1
            Loop
            MyStreamReader.Close()
        Else
            MB("File Does Not Exist - " & filetable & " - This is OK if no Results have been Posted.")
        End If
        Return iCtr
    End Function

    ''' <summary>
    ''' Sums column iCol over every visible row except the grid's last row and returns the total
    ''' formatted with a dollar sign and two decimals, such as "$12.50".
    ''' </summary>
    Public Function GetTotalValueOfDataGridColumnLessLastRow(ByVal DataGridView As DataGridView, ByVal iCol As Integer) As String
        Dim dTotal As Double = 0
        For intRowCounter As Integer = 0 To DataGridView.Rows.Count - 2
            ' Val reads only a leading number, so "7.5 pts" adds 7.5 and text that does not start
            ' with a number adds 0.
            If DataGridView.Rows(intRowCounter).Cells(iCol).Value <> "" And DataGridView.Rows(intRowCounter).Visible Then dTotal += Val(DataGridView.Rows(intRowCounter).Cells(iCol).Value.ToString())
        Next
        Return Format(dTotal, "$0.00")
    End Function
    ''' <summary>
    ''' Sets column iCol in every row to sStr. It also rebuilds the module value
    ''' sTeeValuesAfterReset by joining each row's "Tee" cell, read after the assignment. If iCol is
    ''' the Tee column, three rows set to "W" give "WWW".
    ''' </summary>
    Public Sub SetAllColumnValues(ByVal DataGridView As DataGridView, ByVal iCol As Integer, ByVal sStr As String)
        sTeeValuesAfterReset = ""
        For iRow As Integer = 0 To DataGridView.Rows.Count - 1
            DataGridView.Rows(iRow).Cells(iCol).Value = sStr
            sTeeValuesAfterReset = sTeeValuesAfterReset & DataGridView.Rows(iRow).Cells("Tee").Value.ToString
        Next
    End Sub
    ''' <summary>
    ''' Joins the text of the named column over all rows with no separator, so the values W, B, W
    ''' give "WBW". This is the same form SetAllColumnValues stores in sTeeValuesAfterReset.
    ''' </summary>
    Public Function GetColumnStringValue(ByVal DataGridView As DataGridView, ByVal sCol As String) As String
        GetColumnStringValue = ""
        For iRow As Integer = 0 To DataGridView.Rows.Count - 1
            GetColumnStringValue = GetColumnStringValue & DataGridView.Rows(iRow).Cells(sCol).Value.ToString
        Next
    End Function
    ''' <summary>
    ''' Puts sStr into every empty cell of column iCol, making each cell current in turn. Nothing
    ''' happens unless the grid already has a current cell. Afterwards the current cell is in the
    ''' last row of that column.
    ''' </summary>
    Public Sub SetBlankColumnValues(ByVal DataGridView As DataGridView, ByVal iCol As Integer, ByVal sStr As String)
        If Not DataGridView.CurrentCell Is Nothing Then
            For iRow As Integer = 0 To DataGridView.Rows.Count - 1
                DataGridView.CurrentCell = DataGridView(iCol, iRow)
                If DataGridView.Rows(iRow).Cells(iCol).Value = Nothing Then
                    ' Closes unsaved the editor that a CellEnter may have opened on the empty cell,
                    ' so that its empty text is not committed over the value.
                    DataGridView.CancelEdit()
                    DataGridView.Rows(iRow).Cells(iCol).Value = sStr
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' In the local version, writes sText under sWriteToPath, in the league folder without spaces,
    ''' with "/" in sFile changed to "\". Otherwise the text goes to the server in pieces of at most
    ''' 30000 characters. The first piece uses UploadTextToFile, which replaces the file, and the
    ''' rest use AppendTextToWebFile. The result is that of the last call.
    ''' </summary>
    Public Function BufferUploadTextToFile(ByVal sFile As String, ByVal sText As String, Optional ByVal bReplace As Boolean = True) As Boolean
        BufferUploadTextToFile = False
        Dim sSaveFile As String = sText
        If bLocalVersion Then
            BufferUploadTextToFile = WriteTextStringToFile(sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\" & sFile.Replace("/", "\"), sText)

        Else
            Dim iBufferSize As Integer = 30000
            Dim sBuffer As String = ""
            ' Text of 30000 characters or fewer is sent in one UploadTextToFile call.
            If Len(sText) > iBufferSize Then
                sBuffer = Left(sText, iBufferSize)
                BufferUploadTextToFile = UploadTextToFile(sFile, sBuffer, bReplace)
                sText = Mid(sText, iBufferSize + 1)
                ' After the first piece, the size shrinks to the remainder only when less than
                ' 30000 is left. A piece shorter than 30000 marks the end. For 65000 characters,
                ' the pieces are 30000, 30000 and 5000. For 60000, the second full piece empties
                ' the text and the loop ends.
                If Len(sText) < iBufferSize Then iBufferSize = (Len(sText))
                Do While Len(sText) > 0
                    sBuffer = Left(sText, iBufferSize)
                    BufferUploadTextToFile = AppendTextToWebFile(sFile, sBuffer, bReplace)
                    If Len(sBuffer) < 30000 Then
                        sText = ""
                    Else
                        sText = Mid(sText, iBufferSize + 1)
                    End If
                Loop
            Else
                BufferUploadTextToFile = UploadTextToFile(sFile, sText, bReplace)
            End If
        End If
        ' When documents are saved, the original text, not the last piece, is also written
        ' locally, and only for files under "DataFiles/".
        If sSaveFile.Length > 0 And bSaveDocuments = True Then
            ' The copy is named with today's short date, a space, and the rest of the path after
            ' "DataFiles/". The slash replacement covers the whole name, including any slashes in
            ' the date. For example, "DataFiles/Scores/x.txt" becomes the date followed by "
            ' Scores_x.txt".
            If sFile.StartsWith("DataFiles/") Then WriteTextStringToFile(sWriteToPath & sCurrentLeague.Replace(" ", "") & "\SavedFiles\" & (Today.ToShortDateString & " " & sFile.Replace("DataFiles/", "")).Replace("/", "_"), sSaveFile)
        End If
    End Function

    ''' <summary>
    ''' Replaces the file with sText encoded as UTF-8, creating its folder if needed. Errors are
    ''' shown and logged, and False is returned.
    ''' </summary>
    Public Function WriteTextStringToFile(ByVal sFilePath As String, ByVal sText As String) As Boolean
        Try
            If File.Exists(sFilePath) Then File.Delete(sFilePath)
            Dim dir As New DirectoryInfo(GetFolderFromFileName(sFilePath))
            If Not dir.Exists Then dir.Create()
            Dim fs As FileStream = File.Create(sFilePath)
            ' Now write to the file.
            Dim info() As Byte = New UTF8Encoding(True).GetBytes(sText)
            fs.Write(info, 0, info.Length)
            fs.Close()
            Return True
        Catch e As Exception
            MB(e.ToString())
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(e.Message, e.StackTrace, "Error")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Posts the file name and text, plus the MD5 token and the escaped client code, to the upload
    ''' page. The call succeeds when a response arrives without a WebException; on failure the error
    ''' body is drained, a message shown and False returned.
    ''' </summary>
    Public Function UploadTextToFile(ByVal sFile As String, ByVal sText As String, Optional ByVal bReplace As Boolean = True) As Boolean
        UploadTextToFile = False
        Dim sWebSite As String = "/UploadTextFile.asp?"
        Try
            Dim request As System.Net.WebRequest
            Dim stream As Stream
            ' Create a POST Statement that inserts current data into the site.
            request = System.Net.WebRequest.Create(sWebsitePath & sWebSite)
            request.Method = "POST"

            Dim myData As String
            myData = "file=" & Uri.EscapeDataString(sFile)
            ' Encode the text - this method has a limit of 32KB to send, so we may have to break it up
            Dim iMaxSize As Integer = 31000
            ' The text is escaped in pieces of 31000 characters, and the results are joined into
            ' one escaped value, so each EscapeDataString call stays within the stated limit. The
            ' whole body still goes out in a single request. For example, 70000 characters are
            ' escaped as 31000, 31000 and 8000.
            If Len(sText) > iMaxSize Then
                ' We have a text data string that is larger than iMaxSize characters, so we need to break it up into less than 31kb chunks
                Dim iSize As Integer = iMaxSize
                Dim sTempText As String
                Dim sEncodedText As String
                sTempText = Left(sText, iSize)
                sEncodedText = Uri.EscapeDataString(sTempText)
                sText = Mid(sText, iSize + 1)
                iSize = Len(sText)
                Do While iSize > 0
                    If iSize > iMaxSize Then iSize = iMaxSize
                    sTempText = Left(sText, iSize)
                    sEncodedText = sEncodedText & Uri.EscapeDataString(sTempText)
                    ' A full-size piece means text may remain. A shorter piece has taken the rest,
                    ' so the text is emptied and the loop ends.
                    If iSize = iMaxSize Then sText = Mid(sText, iSize + 1) Else sText = ""
                    iSize = Len(sText)
                Loop
                myData = myData & "&text=" & sEncodedText
            Else
                myData = myData & "&text=" & Uri.EscapeDataString(sText)
            End If
            Dim sRandom As String = ""
            sRandom = Functions.GetMD5Hash("CLIENT_CODE_PLACEHOLDER" & "HASH_SALT_PLACEHOLDER")
            myData = myData & "&more=" & sRandom
            myData = myData & "&data=" & Uri.EscapeDataString("CLIENT_CODE_PLACEHOLDER")

            ' With bReplace False, apostrophes in the body are sent unchanged.
            If bReplace Then myData = myData.Replace("'", "`")
            Dim encoding As New System.Text.ASCIIEncoding()
            Dim bytes() As Byte = encoding.GetBytes(myData)

            ' Set the content type of the data being uploaded
            request.ContentType = "application/x-www-form-urlencoded"
            ' Set the content length of the string being posted
            request.ContentLength = bytes.Length
            ' Stream the request to the write address
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()
            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(stream)
            ' The reply is never read. Reaching this point without a WebException is what counts
            ' as success.
            sr.Close()
            UploadTextToFile = True
        Catch ex As Net.WebException
            ' The error body is read and discarded and the response closed before the message is
            ' shown.
            If ex.Response IsNot Nothing Then
                Dim sr3 As StreamReader = New StreamReader(ex.Response.GetResponseStream())
                Dim MyJunk As String = sr3.ReadToEnd()
                sr3.Close()
                ex.Response.Close()
            End If
            MB("Unable to Upload content..." & sFile)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            UploadTextToFile = False
        End Try
    End Function

    ''' <summary>
    ''' Sends the same request as UploadTextToFile, with the same checks. Only the failure message
    ''' and the log label differ: the message reports a general problem uploading to the site.
    ''' </summary>
    Public Function TestUploadTextToFile(ByVal sFile As String, ByVal sText As String, Optional ByVal bReplace As Boolean = True) As Boolean
        TestUploadTextToFile = False
        Dim sWebSite As String = "/UploadTextFile.asp?"
        Try

            Dim request As System.Net.WebRequest
            Dim stream As Stream
            ' Create a POST Statement that inserts current data into the site.
            request = System.Net.WebRequest.Create(sWebsitePath & sWebSite)
            request.Method = "POST"

            Dim myData As String
            myData = "file=" & Uri.EscapeDataString(sFile)
            ' Encode the text - this method has a limit of 32KB to send, so we may have to break it up
            Dim iMaxSize As Integer = 31000
            If Len(sText) > iMaxSize Then
                ' We have a text data string that is larger than iMaxSize characters, so we need to break it up into less than 31kb chunks
                Dim iSize As Integer = iMaxSize
                Dim sTempText As String
                Dim sEncodedText As String
                sTempText = Left(sText, iSize)
                sEncodedText = Uri.EscapeDataString(sTempText)
                sText = Mid(sText, iSize + 1)
                iSize = Len(sText)
                Do While iSize > 0
                    If iSize > iMaxSize Then iSize = iMaxSize
                    sTempText = Left(sText, iSize)
                    sEncodedText = sEncodedText & Uri.EscapeDataString(sTempText)
                    If iSize = iMaxSize Then sText = Mid(sText, iSize + 1) Else sText = ""
                    iSize = Len(sText)
                Loop
                myData = myData & "&text=" & sEncodedText
            Else
                myData = myData & "&text=" & Uri.EscapeDataString(sText)
            End If
            Dim sRandom As String = ""
            sRandom = Functions.GetMD5Hash("CLIENT_CODE_PLACEHOLDER" & "HASH_SALT_PLACEHOLDER")
            myData = myData & "&more=" & sRandom
            myData = myData & "&data=" & Uri.EscapeDataString("CLIENT_CODE_PLACEHOLDER")

            If bReplace Then myData = myData.Replace("'", "`")
            Dim encoding As New System.Text.ASCIIEncoding()
            Dim bytes() As Byte = encoding.GetBytes(myData)

            ' Set the content type of the data being uploaded
            request.ContentType = "application/x-www-form-urlencoded"
            ' Set the content length of the string being posted
            request.ContentLength = bytes.Length
            ' Stream the request to the write address
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()
            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(stream)
            sr.Close()
            TestUploadTextToFile = True
        Catch ex As Net.WebException
            If ex.Response IsNot Nothing Then
                Dim sr3 As StreamReader = New StreamReader(ex.Response.GetResponseStream())
                Dim MyJunk As String = sr3.ReadToEnd()
                sr3.Close()
                ex.Response.Close()
            End If
            MB("Test Upload Error: GALVOVIO cannot upload files to your website at this time. If you continue to get this error, please contact Fairway Systems.")
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Test Upload Error")
            TestUploadTextToFile = False
        End Try
    End Function

    ''' <summary>
    ''' Posts sText as "data", without the MD5 token or client code, and returns True only when the
    ''' first reply line, unescaped and trimmed, equals sAccess trimmed.
    ''' </summary>
    Public Function CheckAccess(ByVal sText As String, ByVal sAccess As String) As Boolean

        CheckAccess = False
        Dim sWebSite As String = "/CheckAccess.asp?"
        Dim request As System.Net.WebRequest
        Dim stream As Stream
        Try

            ' Create a POST Statement that inserts current data into the site.
            request = WebRequest.Create(sWebsitePath & sWebSite)
            request.Method = "POST"

            Dim myData As String = "data=" & Uri.EscapeDataString(sText)
            myData = myData.Replace("'", "`")
            Dim encoding As New System.Text.ASCIIEncoding()
            Dim bytes() As Byte = encoding.GetBytes(myData)

            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = bytes.Length


            ' Stream the request to the write address
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()

            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            Dim sr As StreamReader = New StreamReader(stream)
            Dim sResult As String = Uri.UnescapeDataString(sr.ReadLine())
            If Trim(sAccess) = Trim(sResult) Then CheckAccess = True
            sr.Close()
        Catch ex As Net.WebException
            ' Only a WebException is caught here. It is shown with the page name, logged, and the
            ' result is False.
            MB("Unable to Upload content. " & ex.Message.ToString & " " & sWebSite)
            CheckAccess = False
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Function
    ''' <summary>
    ''' Sends the same chunked-escape body as UploadTextToFile, but to the append page and without
    ''' the "more" token or the client code. Returns True when a response arrives without a
    ''' WebException.
    ''' </summary>
    Public Function AppendTextToWebFile(ByVal sFile As String, ByVal sText As String, Optional ByVal bReplace As Boolean = True) As Boolean
        Dim sWebSite As String = "/AppendToTextFile.asp?"
        Dim request As System.Net.WebRequest
        Dim stream As Stream
        AppendTextToWebFile = False
        Try
            ' Create a POST Statement that inserts current data into the site.
            request = System.Net.WebRequest.Create(sWebsitePath & sWebSite)
            request.Method = "POST"

            Dim myData As String
            myData = "file=" & Uri.EscapeDataString(sFile)
            ' Encode the text - this method has a limit of 32KB to send, so we may have to break it up
            Dim iMaxSize As Integer = 31000
            If Len(sText) > iMaxSize Then
                ' We have a text data string that is larger than iMaxSize characters, so we need to break it up into less than 31kb chunks
                Dim iSize As Integer = iMaxSize
                Dim sTempText As String
                Dim sEncodedText As String
                sTempText = Left(sText, iSize)
                sEncodedText = Uri.EscapeDataString(sTempText)
                sText = Mid(sText, iSize + 1)
                iSize = Len(sText)
                Do While iSize > 0
                    If iSize > iMaxSize Then iSize = iMaxSize
                    sTempText = Left(sText, iSize)
                    sEncodedText = sEncodedText & Uri.EscapeDataString(sTempText)
                    If iSize = iMaxSize Then sText = Mid(sText, iSize + 1) Else sText = ""
                    iSize = Len(sText)
                Loop
                myData = myData & "&text=" & sEncodedText
            Else
                myData = myData & "&text=" & Uri.EscapeDataString(sText)
            End If

            If bReplace Then myData = myData.Replace("'", "`")
            Dim encoding As New System.Text.ASCIIEncoding()
            Dim bytes() As Byte = encoding.GetBytes(myData)

            ' Set the content type of the data being uploaded
            request.ContentType = "application/x-www-form-urlencoded"
            ' Set the content length of the string being posted
            request.ContentLength = bytes.Length
            ' Stream the request to the write address
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()
            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(stream)
            sr.Close()
            AppendTextToWebFile = True
        Catch ex As Net.WebException
            If ex.Response IsNot Nothing Then
                Dim sr As StreamReader = New StreamReader(ex.Response.GetResponseStream())
                Dim strError As String = sr.ReadToEnd()
                sr.Close()
                ex.Response.Close()
            End If
            MB("Unable to Upload content..." & sWebSite)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            AppendTextToWebFile = False
        End Try
    End Function

    ''' <summary>
    ''' Converts the RichTextBox content to HTML by selecting one character at a time. A new span
    ''' opens whenever the color name, font family or size changes, and b and i tags open or close
    ''' when bold or italic changes. Empty text returns the empty string.
    ''' </summary>
    Public Function ConvertToHTML(ByVal Box As RichTextBox) As String

        Dim strHTML As String = ""
        Dim strColor As String = ""
        Dim blnbold, blnitalic As Boolean
        Dim strFontFamily As String = ""
        Dim shortFontSize As Short
        Dim icolor As System.Drawing.Color
        Dim code As String = ""

        If Box.Text.Length = 0 Then
            Return strHTML
        End If


        Dim returnPosition As Long = 0
        ' This is the full length, used to select all the text again at the end.
        Dim lastCharacterPosition As Long = Box.TextLength

        ' Selecting a single character makes SelectionColor and SelectionFont describe just that
        ' character. Doing this for every character moves the control's selection and repeats the
        ' work once per character.
        Box.Select(0, 1)
        strHTML = "<html>"
        ' ToKnownColor gives a color name only for colors that are known colors. This text becomes
        ' the CSS color value.
        strColor = Box.SelectionColor.ToKnownColor().ToString()
        blnbold = Box.SelectionFont.Bold
        blnitalic = Box.SelectionFont.Italic
        strFontFamily = Box.SelectionFont.FontFamily.Name

        shortFontSize = Box.SelectionFont.Size

        strHTML = strHTML & "<span style=" & Chr(34) & "font-family: " & strFontFamily & "; font-size: " _
                & shortFontSize & "pt; color: " & strColor & Chr(34) & ">"
        If blnbold Then
            strHTML = strHTML + "<b>"
        End If

        If blnitalic Then
            strHTML = strHTML + "<i>"
        End If

        ' The first character is written as is, while later spaces are turned into backquotes
        ' below.
        strHTML = strHTML & Box.Text.Substring(0, 1)

        'Starts going through the rest of the characters and convert them to HTML
        '1) Keep adding characters until next color (strColor) is detected
        '2) Close the SPAN with the closing tag (</span>)
        '3) Open the new SPAN with new color property
        'Example: <span style="color: [stColor]">[string]</span>

        Dim i As Integer
        For i = 2 To Box.Text.Length
            Box.Select(i - 1, 1)

            'To check for <enter> to print <br>
            If Box.Text.Substring(i - 1, 1) = Convert.ToChar(10) Then
                strHTML = strHTML & "<br/>"
            End If

            ' Bold and italic are not part of the span style. They are tracked separately as tags
            ' inside the spans.
            If Box.SelectionColor.ToKnownColor().ToString() <> strColor Or Box.SelectionFont.FontFamily.Name <> strFontFamily Or Box.SelectionFont.Size <> shortFontSize Then
                strHTML = strHTML & "</span>" & "<span style=" & Chr(34) & "font-family: " & Box.SelectionFont.FontFamily.Name & "; font-size: " _
                            & Box.SelectionFont.Size & "pt; color: " & Box.SelectionColor.ToKnownColor().ToString() & Chr(34) & ">"
            End If
            If Box.SelectionFont.Bold <> blnbold Then
                If Box.SelectionFont.Bold = False Then strHTML = strHTML & "</b>" Else strHTML = strHTML & "<b>"
            End If
            If Box.SelectionFont.Italic <> blnitalic Then
                If Box.SelectionFont.Italic = False Then strHTML = strHTML & "</i>" Else strHTML = strHTML & "<i>"
            End If
            ' Replace keeps the string length, so index i - 1 still points at the same character.
            ' Spaces come out as backquotes.
            strHTML = strHTML & Box.Text.Replace(" ", "`").Substring(i - 1, 1)
            ' The current character's style becomes the baseline that the next character is
            ' compared against.
            strColor = Box.SelectionColor.ToKnownColor().ToString()
            blnbold = Box.SelectionFont.Bold
            blnitalic = Box.SelectionFont.Italic
            strFontFamily = Box.SelectionFont.FontFamily.Name
            shortFontSize = Box.SelectionFont.Size
        Next

        'To add last HTML closing tags
        If blnbold = True Then
            strHTML = strHTML & ""
        End If
        If blnitalic = True Then
            strHTML = strHTML & ""
        End If
        strHTML = strHTML & "</span>" & "</html>"
        ' The method ends with all the text selected.
        Box.Select(returnPosition, lastCharacterPosition)

        Return strHTML

    End Function
    ''' <summary>
    ''' Posts the SQL text, escaped, to a server page with the MD5 token and the client code. myList
    ''' is cleared and then filled with each reply line, unescaped. Returns the empty string on
    ''' success, or the server's error body after a WebException.
    ''' </summary>
    Public Function LoadArrayFromTable(ByVal sSQL As String, ByRef myList As System.Collections.ArrayList) As String
        LoadArrayFromTable = ""
        Dim sFile As String = "/GetAllDataFromTable.asp?"
        Dim sError As String = ""
        myList.Clear()
        Dim request As System.Net.WebRequest
        Dim stream As Stream
        Dim sr As System.IO.StreamReader

        Try
            request = WebRequest.Create(sWebsitePath & sFile)
            request.Method = "POST"

            ' Send the sql statement to the page to execute
            Dim mystrOutput As String = "sqlstring=" & Uri.EscapeDataString(sSQL)

            Dim sRandom As String = ""
            sRandom = Functions.GetMD5Hash("CLIENT_CODE_PLACEHOLDER" & "HASH_SALT_PLACEHOLDER")
            mystrOutput = mystrOutput & "&more=" & sRandom
            mystrOutput = mystrOutput & "&data=" & Uri.EscapeDataString("CLIENT_CODE_PLACEHOLDER")

            Dim encoding As New System.Text.ASCIIEncoding()
            Dim bytes() As Byte = encoding.GetBytes(mystrOutput)


            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = bytes.Length


            ' Stream the request to the write address
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()

            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            sr = New System.IO.StreamReader(stream)
            Dim MyResponse As String = ""
            Dim MyReponseData As String = ""
            ' Skip the first two
            MyResponse = sr.ReadLine()
            ' In VB, a string equal to Nothing is also equal to the empty string. A blank reply
            ' line therefore ends the reading just as the end of the stream does, and any later
            ' lines are not added.
            If MyResponse = Nothing Then
            Else
                ' UnescapeDataString does not decode the %uXXXX escape form, so this one sequence
                ' is changed to a backquote before unescaping.
                MyResponse = MyResponse.Replace("%u2019", "`")
                MyReponseData = Uri.UnescapeDataString(MyResponse)
                myList.Add(MyReponseData)
            End If
            Do Until MyResponse = Nothing
                MyResponse = sr.ReadLine()
                If MyResponse = Nothing Then
                    Exit Do
                Else
                    MyResponse = MyResponse.Replace("%u2019", "`")
                    MyReponseData = Uri.UnescapeDataString(MyResponse)
                    myList.Add(MyReponseData)
                End If
            Loop
            sr.Close()
            stream.Close()

        Catch ex As Net.WebException
            Dim strError As String = ""
            If ex.Response IsNot Nothing Then
                sr = New Global.System.IO.StreamReader(ex.Response.GetResponseStream())
                strError = sr.ReadToEnd()
                sr.Close()
                ex.Response.Close()
            End If
            MB("Unable to Upload content..." & sFile)
            ' On failure the list keeps whatever lines were added before the error.
            LoadArrayFromTable = strError
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Function

    ''' <summary>
    ''' Clears myList, then either loads through GetArrayDataLocally in the local version or posts a
    ''' fixed Security XML element with its salted MD5 to the page. Each reply line is unescaped
    ''' into the list. Returns the list count, which is 0 after a failed download.
    ''' </summary>
    Public Function LoadArrayFromPage(ByVal Page As String, ByRef myList As System.Collections.ArrayList, Optional ByVal dNeedToSkipHeader As Boolean = False) As Integer

        ' This checks to see if we are running locally and if the current event has been set to local.
        ' If so, we will get the file from the local disk
        ' If not, we will get it from the remote server as usual
        myList.Clear()
        If bLocalVersion Then
            GetArrayDataLocally(Page, myList, dNeedToSkipHeader)
        Else

            Dim request As System.Net.WebRequest
            Dim stream As Stream
            Dim sr As System.IO.StreamReader

            Try
                Dim settings As New XmlWriterSettings()
                settings.OmitXmlDeclaration = True
                Dim mystrOutput As New StringBuilder
                Dim writer As XmlWriter = XmlWriter.Create(mystrOutput, settings)


                ' The user must be using an iD to post the scores defined in the ini file
                ' Set up the Security
                With writer
                    .WriteStartElement("Security")
                    .WriteStartElement("SecurityCode")
                    .WriteAttributeString("Code", "SECURITY_CODE_PLACEHOLDER")
                    .WriteEndElement()
                    .WriteEndElement()
                End With
                writer.Close()

                Dim sRandom As String = ""
                ' The hash covers exactly the XML text that is sent escaped as "data", without any
                ' declaration.
                sRandom = Functions.GetMD5Hash(mystrOutput.ToString() & "HASH_SALT_PLACEHOLDER")

                request = WebRequest.Create(sWebsitePath & Page)
                request.Method = "POST"

                Dim myData As String = "data=" & Uri.EscapeDataString(mystrOutput.ToString())
                myData = myData & "&more=" & sRandom
                myData = myData.Replace("'", "`")
                Dim encoding As New System.Text.ASCIIEncoding()
                Dim bytes() As Byte = encoding.GetBytes(myData)

                request.ContentType = "application/x-www-form-urlencoded"
                request.ContentLength = bytes.Length


                ' Stream the request to the write address
                stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
                stream.Close()

                ' Get Response
                stream = request.GetResponse().GetResponseStream()
                sr = New System.IO.StreamReader(stream)
                Dim MyResponse As String = ""
                Dim MyReponseData As String = ""
                ' Skip the first two
                MyResponse = sr.ReadLine()
                If MyResponse = Nothing Then
                Else
                    MyResponse = MyResponse.Replace("%u2019", "`")
                    MyReponseData = Uri.UnescapeDataString(MyResponse)
                    myList.Add(MyReponseData)
                End If
                ' As in LoadArrayFromTable, a blank reply line stops the reading.
                Do Until MyResponse = Nothing
                    MyResponse = sr.ReadLine()
                    If MyResponse = Nothing Then
                        Exit Do
                    Else
                        MyResponse = MyResponse.Replace("%u2019", "`")
                        MyReponseData = Uri.UnescapeDataString(MyResponse)
                        myList.Add(MyReponseData)
                    End If
                Loop
                If dNeedToSkipHeader Then
                    ' With only one line, nothing is removed, so the two removals never run on a
                    ' one-line list.
                    If myList.Count > 1 Then
                        myList.RemoveAt(0)
                        myList.RemoveAt(0)
                    End If
                End If
                sr.Close()
                stream.Close()
            Catch ex As Net.WebException
                Dim strError As String = ""
                If ex.Response IsNot Nothing Then
                    Dim resp As HttpWebResponse = ex.Response
                    Dim sr2 As StreamReader = New StreamReader(resp.GetResponseStream())
                    strError = sr2.ReadToEnd()
                    sr2.Close()
                    resp.Close()
                End If
                ' The message includes the server's error body when one was returned.
                MB("Unable to download from " + Page + vbNewLine + vbNewLine + strError)
                Dim myError As New ErrorLogger
                myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            End Try
        End If
        Return myList.Count
    End Function

    ''' <summary>
    ''' Clears myList and adds each non-empty piece of sText split on sDelimiter. For example,
    ''' "a~~b~" with "~" gives a and b. Returns the count.
    ''' </summary>
    Public Function LoadArrayFromDelimitedString(ByVal sText As String, ByVal sDelimiter As String, ByRef myList As System.Collections.ArrayList) As Integer

        Dim aryC As String()
        Dim iCtr As Integer = 0
        myList.Clear()
        aryC = Strings.Split(sText, sDelimiter)
        For Each sLine As String In aryC
            ' aryC(iCtr) is the same piece as sLine, since iCtr steps in step with the For Each.
            If aryC(iCtr) <> "" Then myList.Add(aryC(iCtr))
            iCtr = iCtr + 1
        Next
        Return myList.Count
    End Function
    ''' <summary>
    ''' Clears the grid and adds one row per piece of sText, with each piece split on "|". Empty
    ''' pieces are added as one-cell rows. Returns field 4 of the last row that has more than four
    ''' fields, read after any column exclusion, or the empty string.
    ''' </summary>
    Public Function LoadDGVFromDelimitedString(ByVal sText As String, ByRef Grid As DataGridView, ByVal sDelimiter As String, ByVal iColToExclude As Integer) As String

        Dim aryC, aryTemp As String()
        Dim iCtr As Integer = 0
        LoadDGVFromDelimitedString = ""
        Grid.Rows.Clear()
        aryC = Strings.Split(sText, sDelimiter)
        For Each sLine As String In aryC
            aryTemp = Split(aryC(iCtr), "|")
            If iColToExclude > -1 Then aryTemp(iColToExclude) = ""
            If aryTemp.Length > 4 Then LoadDGVFromDelimitedString = aryTemp(4)
            Grid.Rows.Add(aryTemp)
            iCtr = iCtr + 1
        Next
    End Function

    ''' <summary>
    ''' Loads the page the same way as LoadArrayFromPage, with the same request and reading. myList
    ''' is not cleared first, so new lines are appended, and the header removal takes the first two
    ''' items of the combined list. Every exception type is caught, and the error body is not read.
    ''' </summary>
    Public Function LoadArrayFromXMLPage(ByVal Page As String, ByRef myList As System.Collections.ArrayList, ByVal dNeedToSkipHeader As Boolean) As Integer

        ' This checks to see if we are running locally and if the current event has been set to local.
        ' If so, we will get the file from the local disk
        ' If not, we will get it from the remote server as usual
        If bLocalVersion Then
            GetArrayDataLocally(Page, myList, dNeedToSkipHeader)
        Else

            Dim request As System.Net.WebRequest
            Dim stream As Stream
            Dim sr As System.IO.StreamReader

            Try
                Dim settings As New XmlWriterSettings()
                settings.OmitXmlDeclaration = True
                Dim mystrOutput As New StringBuilder
                Dim writer As XmlWriter = XmlWriter.Create(mystrOutput, settings)

                ' The user must be using an iD to post the scores defined in the ini file
                ' Set up the Security
                With writer
                    .WriteStartElement("Security")
                    .WriteStartElement("SecurityCode")
                    .WriteAttributeString("Code", "SECURITY_CODE_PLACEHOLDER")
                    .WriteEndElement()
                    .WriteEndElement()
                End With
                writer.Close()

                Dim sRandom As String = ""
                sRandom = Functions.GetMD5Hash(mystrOutput.ToString() & "HASH_SALT_PLACEHOLDER")

                request = WebRequest.Create(sWebsitePath & Page)
                request.Method = "POST"

                Dim myData As String = "data=" & Uri.EscapeDataString(mystrOutput.ToString())
                myData = myData & "&more=" & sRandom
                myData = myData.Replace("'", "`")
                Dim encoding As New System.Text.ASCIIEncoding()
                Dim bytes() As Byte = encoding.GetBytes(myData)

                request.ContentType = "application/x-www-form-urlencoded"
                request.ContentLength = bytes.Length


                ' Stream the request to the write address
                stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
                stream.Close()

                ' Get Response
                stream = request.GetResponse().GetResponseStream()
                sr = New System.IO.StreamReader(stream)
                Dim MyResponse As String = ""
                Dim MyReponseData As String = ""
                ' Skip the first two
                MyResponse = sr.ReadLine()
                If MyResponse = Nothing Then
                Else
                    MyResponse = MyResponse.Replace("%u2019", "`")
                    MyReponseData = Uri.UnescapeDataString(MyResponse)
                    myList.Add(MyReponseData)
                End If
                Do Until MyResponse = Nothing
                    MyResponse = sr.ReadLine()
                    If MyResponse = Nothing Then
                        Exit Do
                    Else
                        MyResponse = MyResponse.Replace("%u2019", "`")
                        MyReponseData = Uri.UnescapeDataString(MyResponse)
                        myList.Add(MyReponseData)
                    End If
                Loop
                If dNeedToSkipHeader Then
                    If myList.Count > 1 Then
                        myList.RemoveAt(0)
                        myList.RemoveAt(0)
                    End If
                End If
                sr.Close()
                stream.Close()

            Catch ex As Exception
                MB("Unable to download from " + Page)
                Dim myError As New ErrorLogger
                myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            End Try
        End If
        Return myList.Count
    End Function
    ''' <summary>
    ''' Reads all lines into a new list. The loop adds each value before testing it, so the list
    ''' always ends with one Nothing entry, and an empty file gives a list holding just Nothing.
    ''' </summary>
    Public Function ReadFileToArrayList(ByVal sFile As String) As ArrayList
        Dim ArrayList1 As New ArrayList
        Using reader As New StreamReader(sFile)
            Dim x As String = ""
            x = reader.ReadLine
            ArrayList1.Add(x)
            While Not (x Is Nothing)
                x = reader.ReadLine
                ArrayList1.Add(x)
            End While
        End Using
        Return ArrayList1
    End Function
    ''' <summary>
    ''' Adds vbNewLine after each line. The final Nothing read adds one more newline, so the lines a
    ''' and b give "a", newline, "b", newline, newline.
    ''' </summary>
    Public Function ReadFileToString(ByVal sFile As String) As String
        Dim sFileBuffer As String = ""
        Using reader As New StreamReader(sFile)
            Dim x As String = ""
            x = reader.ReadLine
            sFileBuffer = x & vbNewLine
            While Not (x Is Nothing)
                x = reader.ReadLine
                sFileBuffer = sFileBuffer & x & vbNewLine
            End While
        End Using
        Return sFileBuffer
    End Function
    ''' <summary>
    ''' Returns everything up to and including the last backslash, so "C:\x\y.txt" gives "C:\x\".
    ''' With no backslash the index is -1 and the result is empty.
    ''' </summary>
    Public Function GetFolderFromFileName(ByVal FileFullPath As String) As String
        Dim subPosition As Integer = FileFullPath.LastIndexOfAny("\")
        subPosition = subPosition + 1
        Return FileFullPath.Substring(0, subPosition)
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, so "C:\x\y.txt" gives "y.txt". A name without a
    ''' backslash is returned whole.
    ''' </summary>
    Public Function GetNameOnlyFromFullPath(ByVal FileFullPath As String) As String
        Dim subPosition As Integer = FileFullPath.LastIndexOfAny("\")
        subPosition = subPosition + 1
        Return FileFullPath.Substring(subPosition, Len(FileFullPath) - subPosition)
    End Function
    ' Takes in a field position and a delimitor and sorts the list by this field
    Public Sub SortArrayListByFieldValueHighToLow(ByRef myList As ArrayList, ByVal iFieldNum As Integer, ByVal sSeperator As String)
        ' Bubble sort that makes Count full passes of neighbour comparisons, splitting both
        ' entries each time. Entries swap only when the next value is strictly greater, so equal
        ' values keep their order. Val reads a leading number, so a non-numeric field counts as 0.
        ' Every entry needs at least iFieldNum+1 fields.
        Dim iCtr, iCtr2, jCtr As Integer, sTemp As String = ""
        Dim mySplit() As String, mySplit3() As String
        If myList.Count <= 1 Then Exit Sub
        For jCtr = 0 To myList.Count - 1
            For iCtr = 0 To myList.Count - 2
                mySplit = Split(myList(iCtr), sSeperator)
                iCtr2 = iCtr + 1
                mySplit3 = Split(myList(iCtr2), sSeperator)
                sTemp = myList(iCtr)
                If Val(mySplit3(iFieldNum)) > Val(mySplit(iFieldNum)) Then
                    myList(iCtr) = myList(iCtr2)
                    myList(iCtr2) = sTemp
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Sorts myList in place by numeric field 0, then builds a list indexed from 0 up to the
    ''' highest ID. Each slot holds field 2, a space and field 1, so "3,B,A" puts "A B" at index 3.
    ''' Unused IDs hold the empty string. myList must not be empty.
    ''' </summary>
    Public Function CreateIndexedArrayListOfMembers(ByRef myList As ArrayList) As ArrayList
        Dim iCtr As Integer
        ' Sort array by PLayer ID number
        SortArrayListByFieldValueLowToHigh(myList, 0, ",")
        Dim myReturnArray As New ArrayList
        Dim mySplit() As String
        iCtr = 0
        ' After the ascending sort, the last entry has the highest ID, which sets the size of the
        ' returned list.
        mySplit = Split(myList(myList.Count - 1), ",")
        For iCtr = 0 To CInt(mySplit(0))
            myReturnArray.Add("")
        Next
        For iCtr = 0 To myList.Count - 1
            mySplit = Split(myList(iCtr), ",")
            myReturnArray(CInt(mySplit(0))) = mySplit(2) & " " & mySplit(1)
        Next
        Return myReturnArray
    End Function
    ''' <summary>
    ''' Same bubble sort as the high-to-low version, but ascending. Entries swap only when the next
    ''' value is strictly smaller, so ties keep their order.
    ''' </summary>
    Public Sub SortArrayListByFieldValueLowToHigh(ByRef myList As ArrayList, ByVal iFieldNum As Integer, Optional ByVal sSeperator As String = ",")
        Dim iCtr, iCtr2, jCtr As Integer, sTemp As String = ""
        Dim mySplit() As String, mySplit3() As String
        If myList.Count <= 1 Then Exit Sub
        For jCtr = 0 To myList.Count - 1
            For iCtr = 0 To myList.Count - 2
                mySplit = Split(myList(iCtr), sSeperator)
                iCtr2 = iCtr + 1
                mySplit3 = Split(myList(iCtr2), sSeperator)
                sTemp = myList(iCtr2)
                If Val(mySplit3(iFieldNum)) < Val(mySplit(iFieldNum)) Then
                    myList(iCtr2) = myList(iCtr)
                    myList(iCtr) = sTemp
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Same ascending bubble sort, but the field is compared as text, so "10" sorts before "9". Any
    ''' exception is shown and logged, and the list is left as far as it got.
    ''' </summary>
    Public Sub SortArrayListStringsByFieldValueLowToHigh(ByRef myList As ArrayList, ByVal iFieldNum As Integer, ByVal sSeperator As String)
        Dim iCtr, iCtr2, jCtr As Integer, sTemp As String = ""
        Dim mySplit() As String, mySplit3() As String
        Try
            If myList.Count <= 1 Then Exit Sub
            For jCtr = 0 To myList.Count - 1
                For iCtr = 0 To myList.Count - 2
                    mySplit = Split(myList(iCtr), sSeperator)
                    iCtr2 = iCtr + 1
                    mySplit3 = Split(myList(iCtr2), sSeperator)
                    sTemp = myList(iCtr2)
                    If mySplit3(iFieldNum) < mySplit(iFieldNum) Then
                        myList(iCtr2) = myList(iCtr)
                        myList(iCtr) = sTemp
                    End If
                Next
            Next
        Catch ex As Exception
            MB("myList(0)")
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Sends a GET to the page and returns the whole body, or "Unable to download content" after
    ''' any error.
    ''' </summary>
    Public Function ReadPageHTMLToString(ByVal Page As String) As String
        Dim request As System.Net.WebRequest
        Dim stream As Stream
        Dim sr As System.IO.StreamReader

        ReadPageHTMLToString = ""
        Try

            request = System.Net.WebRequest.Create(sWebsitePath & Page)
            stream = request.GetResponse().GetResponseStream()
            sr = New System.IO.StreamReader(stream)
            ' The Return inside the Try still runs Finally. Finally closes the reader and stream
            ' after ReadToEnd has produced the result, and skips either one that is Nothing
            ' because creation failed.
            Return (sr.ReadToEnd)
        Catch ex As Exception
            ReadPageHTMLToString = "Unable to download content"
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        Finally
            If sr IsNot Nothing Then sr.Close()
            If stream IsNot Nothing Then stream.Close()
            stream = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Course handicap is index × slope / iAvgCourseRate + (rating − par), plus 0.01. For 9 holes
    ''' the index is halved first. Any other hole count returns 0.
    ''' </summary>
    Public Function ComputeWorldHandicap(ByVal iHoles As Integer, ByVal dIndex As Double, ByVal iSlope As Integer, ByVal dRating As Double, ByVal iPar As Integer) As Integer
        Select Case iHoles
            Case 9 ' Use the average of the past nine starting handicap index
                dIndex = dIndex / 2
                ' The return converts the Double to Integer, rounding to nearest with ties to
                ' even; the extra 0.01 makes an exact 12.5 become 13 instead of 12. For example,
                ' with an average rate of 113, an index of 12, slope 125, rating 71.5 and par 72:
                ' 12 × 125 / 113 = 13.27, minus 0.5 gives 12.77, plus 0.01 gives 12.78, which
                ' returns 13.
                Return ((dIndex * (iSlope / iAvgCourseRate)) + (dRating - iPar)) + 0.01 ' so we never round down.
            Case 18
                Return ((dIndex * (iSlope / iAvgCourseRate)) + (dRating - iPar)) + 0.01
        End Select
    End Function

    ''' <summary>
    ''' Score differential is iAvgCourseRate / slope × (score − rating − adjustment). The adjustment
    ''' iConditions counts in full for 18 holes and half for 9. Any other hole count returns 0. For
    ''' example, with an average rate of 113, score 90, rating 72, slope 130 and no adjustment: 113
    ''' / 130 × 18 = 15.65.
    ''' </summary>
    Public Function ComputeWorldDifferential(ByVal iHoles As Integer, ByVal iScore As Integer, ByVal iSlope As Integer, ByVal dRating As Double, ByVal iConditions As Integer) As Double

        Select Case iHoles
            Case 9
                ComputeWorldDifferential = (iAvgCourseRate / iSlope) * (iScore - dRating - (iConditions * 0.5))
            Case 18
                ComputeWorldDifferential = (iAvgCourseRate / iSlope) * (iScore - dRating - iConditions)
        End Select

    End Function
    Public Function CenterText(ByVal MaxLength As Integer, ByVal sText As String) As String

        ' The width is the text length plus half the spare room. That sum is a Double, rounded to
        ' even on .5 when passed to PadLeft. "abc" in 10 gives 6.5, so the width is 6 and three
        ' spaces are added, while "ab" in 9 gives 5.5, so the width is 6 and four spaces are
        ' added. Text longer than MaxLength comes back unchanged.
        Return (sText.PadLeft(sText.Length + ((MaxLength - sText.Length) / 2)))
    End Function

    ''' <summary>
    ''' Reads the XML file or address and copies the trimmed text of the FileNames, AvailableVersion
    ''' and Notes elements into the ByRef arguments. Returns True once at least one node has been
    ''' read. DTDs are ignored.
    ''' </summary>
    Public Function ReadXMLFile(ByVal sFileToRead As String, ByRef sFileNames As String, ByRef sVersion As String, ByRef sNotes As String) As Boolean
        ' Read the last version and download the files found in the file list
        Dim xmlr As XmlTextReader
        ReadXMLFile = False
        xmlr = New XmlTextReader(sFileToRead)
        xmlr.DtdProcessing = DtdProcessing.Ignore
        Try
            Do While (xmlr.Read())
                ' Each test runs on every node read, so the last element of each name in the
                ' document sets its argument.
                If xmlr.Name.ToString = "FileNames" Then sFileNames = Trim(xmlr.ReadString)
                If xmlr.Name.ToString = "AvailableVersion" Then sVersion = Trim(xmlr.ReadString)
                If xmlr.Name.ToString = "Notes" Then sNotes = Trim(xmlr.ReadString)
                ReadXMLFile = True
            Loop
        Catch ex As Net.WebException
            If ex.Response IsNot Nothing Then
                Dim resp As HttpWebResponse = ex.Response
                Dim sr2 As StreamReader = New StreamReader(resp.GetResponseStream())
                Dim strError As String = sr2.ReadToEnd()
                sr2.Close()
                resp.Close()
            End If
            ReadXMLFile = False
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "ReadXML Error 1")
        Catch ex As Exception
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "ReadXML Error 2")
        End Try
        ' The reader is closed after the Try, whether or not an exception was caught.
        xmlr.Close()
    End Function
    ''' <summary>
    ''' Compares dotted version strings part by part as integers and returns 1, -1 or 0 for the
    ''' first difference. For example, "1.2.10" against "1.2.9" gives 1, because 10 &gt; 9 as
    ''' numbers.
    ''' </summary>
    Public Function CompareFileVersion(ByVal strFileName1 As String, ByVal strFileName2 As String) As Integer
        Dim strFile1 As Object = 0
        Dim aryFile1() As String
        Dim aryFile2() As String
        Dim bDone As Boolean
        aryFile1 = Split(strFileName1, ".")
        aryFile2 = Split(strFileName2, ".")
        For iCtr As Integer = 0 To UBound(aryFile1)
            If CInt(aryFile1(iCtr)) > CInt(aryFile2(iCtr)) Then
                strFile1 = 1
            ElseIf CInt(aryFile1(iCtr)) < CInt(aryFile2(iCtr)) Then
                strFile1 = -1
            End If
            If strFile1 <> 0 Then Exit For
        Next
        ' When the second version has more parts and its last part is not zero, the result becomes
        ' -1; for example, "1.2" against "1.2.1" gives -1.
        If UBound(aryFile2) > UBound(aryFile1) And aryFile2(UBound(aryFile2)) <> 0 Then
            strFile1 = -1
        End If
        Return CInt(strFile1)
    End Function
    ''' <summary>
    ''' Returns a whole number from the minimum to the maximum inclusive, as Object. Rnd lies in [0,
    ''' 1), so it is scaled by the size of the range, the minimum is added, and Int floors the
    ''' result. For 1 to 6, 0.99 gives 6 × 0.99 + 1 = 6.94, which floors to 6. Randomize reseeds
    ''' from the system timer on every call.
    ''' </summary>
    Public Function GetRandomNumber(ByVal vnMinimumNumber As Integer, ByVal vnMaximumNumber As Integer)
        Dim MyValue
        Randomize()
        MyValue = CInt(Int(((vnMaximumNumber - vnMinimumNumber) + 1) * Rnd() + vnMinimumNumber))
        Return MyValue
    End Function
    Public Function IsValidEmail(ByVal email As String) As Boolean
        Dim pattern As String = "^[-a-zA-Z0-9][-.a-zA-Z0-9]*@[-.a-zA-Z0-9]+(\.[-.a-zA-Z0-9]+)*\." & "(com|edu|info|gov|int|mil|net|org|biz|name|museum|coop|aero|pro|tv|[a-zA-Z]{2})$"
        Dim reg As Regex = New Regex(pattern, RegexOptions.IgnorePatternWhitespace)
        Dim valid As Boolean = False

        ' Make sure the email value is inline with a regular email pattern
        If String.IsNullOrEmpty(email) Or InStr(email, "@") < 1 Then
            valid = False
        Else
            valid = reg.IsMatch(email)
        End If
        Return valid
    End Function
    ''' <summary>
    ''' Sizes aryPlayerACRs with one 0.0 for each member ID from 0 to the last member number from
    ''' the server. It then sets entries from the "id,value" lines of the ACR page and skips lines
    ''' without exactly two fields. The member-number page must return at least one line.
    ''' </summary>
    Public Sub GetACRs(ByRef aryPlayerACRs As ArrayList)
        Dim aryTemp As New ArrayList, iCtr As Integer
        Dim aryTemp1 As String()

        aryTemp.Clear()
        LoadArrayFromPage("/GetLastMemberNumber.asp?", aryTemp, False)
        aryPlayerACRs.Clear()
        For iCtr = 0 To aryTemp(0)
            aryPlayerACRs.Add(0.0)
        Next
        aryTemp.Clear()
        LoadArrayFromPage("/GetACRs.asp?", aryTemp, False)
        ' When the ACR page returns nothing, UpdateACRs is called with the list of zeros.
        If aryTemp.Count = 0 Then
            ' If blank then lets try it again and this time store it on the website
            UpdateACRs(aryPlayerACRs)
        End If
        For iCtr = 0 To aryTemp.Count - 1
            aryTemp1 = Split(CStr(aryTemp(iCtr)), ",")
            If aryTemp1.Length = 2 Then
                aryPlayerACRs(CInt(aryTemp1(0))) = CDbl(aryTemp1(1))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Formats the date as a quoted year/month/day literal without leading zeros, so month 3 and
    ''' day 5 end in "/3/5'".
    ''' </summary>
    Public Function ISODate(ByVal dt As Date) As String
        If Not IsDate(dt) Then
            Return ""
        Else
            dt = dt
            Return "'" & dt.Year & "/" & dt.Month & "/" & dt.Day & "'"
        End If
    End Function
    ''' <summary>
    ''' Copies the default printer's printable-area offsets into the browser page-setup margins
    ''' under HKCU. The offsets are in hundredths of an inch and are divided by 100 to give inches.
    ''' The top margin is at least 0.5. Header and footer are blanked, and a browser emulation value
    ''' is set. Nothing happens unless the printer settings are valid.
    ''' </summary>
    Public Sub SetWebBrowserMarginsToGALVOVIONeeds()
        Dim PrintDialog1 As New PrintDialog
        Dim MarginLeft As Double, MarginRight As Double, MarginTop As Double, MarginBottom As Double
        Try

            If PrintDialog1.PrinterSettings.IsValid Then
                MarginTop = (PrintDialog1.PrinterSettings.DefaultPageSettings.PrintableArea.Top)
                ' The bottom and right margins are the paper size minus the far edge of the
                ' printable area. For example, a height of 1100 and a bottom of 1075 give 25,
                ' stored as "0.25".
                MarginBottom = (PrintDialog1.PrinterSettings.DefaultPageSettings.PaperSize.Height - PrintDialog1.PrinterSettings.DefaultPageSettings.PrintableArea.Bottom)
                MarginLeft = (PrintDialog1.PrinterSettings.DefaultPageSettings.PrintableArea.Left)
                MarginRight = PrintDialog1.PrinterSettings.DefaultPageSettings.PaperSize.Width - (PrintDialog1.PrinterSettings.DefaultPageSettings.PrintableArea.Right)

                ' Set the minimum TOP margin
                ' ------------------------------------------------------
                If MarginTop / 100 < 0.5 Then
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_top", "0.5", Microsoft.Win32.RegistryValueKind.String)
                Else
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_top", "" & MarginTop / 100, Microsoft.Win32.RegistryValueKind.String)
                End If
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_bottom", "" & MarginBottom / 100, Microsoft.Win32.RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_left", "" & MarginLeft / 100, Microsoft.Win32.RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_right", "" & MarginRight / 100, Microsoft.Win32.RegistryValueKind.String)

                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "header", "", Microsoft.Win32.RegistryValueKind.String)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "footer", "", Microsoft.Win32.RegistryValueKind.String)

                ' Set IE8 Document mode
                ' ---------------------------------------------------------------------------------------------------
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION", "GarraRo.Exe", 8000, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        Catch ex As Exception
            MB("Warning: There may not be a valid printer installed")
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
            ' OK there is no printer so lets save the code from crashing on the function "My.Computer.Registry.SetValue". This just means
            '  the margins will not be set correctly. However, the user will get an Oops popup telling him something is wrong with his printer.
        End Try
        PrintDialog1 = Nothing
    End Sub
    ''' <summary>
    ''' Reads the four page-setup margins from the registry. "1.00" is returned when a value is
    ''' missing, but Registry.GetValue returns Nothing when the key itself does not exist.
    ''' </summary>
    Public Sub GetWebBrowserMargins(ByRef MarginLeft As String, ByRef MarginRight As String, ByRef MarginTop As String, ByRef MarginBottom As String)
        Dim PrintDialog1 As New PrintDialog
        MarginTop = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_top", "1.00")
        MarginBottom = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_bottom", "1.00")
        MarginLeft = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_left", "1.00")
        MarginRight = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_right", "1.00")
        PrintDialog1 = Nothing
    End Sub
    ''' <summary>
    ''' Writes the four margin strings back exactly as given. SetValue creates the key if needed,
    ''' and with no kind given it stores strings as REG_SZ.
    ''' </summary>
    Public Sub SetWebBrowserMargins(ByVal MarginLeft As String, ByVal MarginRight As String, ByVal MarginTop As String, ByVal MarginBottom As String)
        Dim PrintDialog1 As New PrintDialog
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_top", MarginTop)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_bottom", MarginBottom)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_left", MarginLeft)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Internet Explorer\PageSetup\", "margin_right", MarginRight)
        PrintDialog1 = Nothing
    End Sub
    ''' <summary>
    ''' Selects only row iRow by setting Selected on every row. An iRow outside the row range leaves
    ''' every row unselected.
    ''' </summary>
    Public Sub SelectRowInGrid(ByRef MyGrid As DataGridView, ByVal iRow As Integer)
        Try
            Dim counter As Integer = 0
            For Each Item In MyGrid.Rows
                If counter = iRow Then
                    MyGrid.Rows(counter).Selected = True
                Else
                    MyGrid.Rows(counter).Selected = False
                End If
                counter = counter + 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Scans every row and returns the index of the last row whose cell text equals sValue, or -1
    ''' if none does. A cell whose Value is Nothing throws at ToString; the error is shown, and the
    ''' index found up to then is returned.
    ''' </summary>
    Public Function GetDGVRowIndexByColumnValue(ByRef MyGrid As DataGridView, ByRef MyColumn As String, ByRef sValue As String) As Integer
        Dim iPos As Integer = -1
        Try
            For Each row As DataGridViewRow In MyGrid.Rows
                If row.Cells(MyColumn).Value.ToString() = sValue Then
                    iPos = row.Index
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
        Return iPos
    End Function
    ''' <summary>
    ''' Posts the message, list and note fields, each escaped, with the MD5 token and the client
    ''' code to the e-mail page. Returns True when a response arrives without a WebException, which
    ''' is only logged.
    ''' </summary>
    Public Function SendNewEventEmail(ByVal sMsg As String, ByVal sList As String, ByVal sNote As String) As Boolean

        Dim request As System.Net.WebRequest
        Dim stream As Stream
        Dim sr As System.IO.StreamReader
        Dim bReturn As Boolean = False
        Dim sWebSite As String = "/SendNewEventEmail.asp?"
        Try
            ' Create a POST Statement that inserts current data into the site.
            request = WebRequest.Create(sWebsitePath & sWebSite)
            request.Method = "POST"


            Dim myData As String
            myData = "msg=" & Uri.EscapeDataString(sMsg)
            myData = myData & "&mylist=" & Uri.EscapeDataString(sList)
            myData = myData & "&mynote=" & Uri.EscapeDataString(sNote)
            Dim sRandom As String = ""
            sRandom = Functions.GetMD5Hash("CLIENT_CODE_PLACEHOLDER" & "HASH_SALT_PLACEHOLDER")
            myData = myData & "&more=" & sRandom
            myData = myData & "&data=" & Uri.EscapeDataString("CLIENT_CODE_PLACEHOLDER")


            Dim encoding As New System.Text.ASCIIEncoding()
            myData = myData.Replace("'", "`")
            Dim bytes() As Byte = encoding.GetBytes(myData)

            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = bytes.Length


            ' Stream the request to the write address
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()

            ' Get Response
            stream = request.GetResponse().GetResponseStream()
            Dim sr1 As StreamReader = New StreamReader(stream)

            bReturn = True

            sr1.Close()
        Catch ex As Net.WebException
            Dim myError As New ErrorLogger
            myError.WriteToErrorLog(ex.Message, ex.StackTrace, "Send Email Error")
        End Try
        Dim popupemail As New PopupMessage("Pro Note", "Your Email has been sent.", 5, False, Color.AliceBlue, Color.Aqua, Color.Black, Color.Pink, Color.Purple)
        Return bReturn
    End Function

    ''' <summary>
    ''' Writes a DXF file whose single ENTITIES section holds iSides LINE entities on layer
    ''' "Polygon". Each edge starts where the previous one ended, beginning at (dblX, dblY) and
    ''' heading up at 90 degrees, and the direction turns by 360/iSides degrees after each edge, so
    ''' the last edge returns to the start.
    ''' </summary>
    Public Sub WriteDXFPolygon(ByVal dxfFile As String, ByVal iSides As Integer, ByVal dblX As Double, ByVal dblY As Double, ByVal dblLen As Double)
        Dim aryTextToWrite As New ArrayList

        aryTextToWrite.Clear()
        ' ------- Write a header ----------- 
        aryTextToWrite.Add("0")
        aryTextToWrite.Add("SECTION")
        aryTextToWrite.Add("2")
        aryTextToWrite.Add("ENTITIES")

        ' ----- Write a polygon ------------
        Dim I As Integer
        Dim dblAngle As Double, dblAngleX As Double, dblAngleY As Double
        Dim dblStep As Double, dblPI As Double
        Dim dblNewX As Double, dblNewY As Double

        ' Atan(1) is pi/4, so multiplying by 4 gives pi.
        dblPI = Math.Atan(1) * 4 ' You can use Math.PI in .NET

        dblStep = (2 * dblPI) / iSides
        dblAngle = dblPI / 2
        For I = 1 To iSides
            aryTextToWrite.Add("0")
            aryTextToWrite.Add("LINE")
            aryTextToWrite.Add("8")
            aryTextToWrite.Add("Polygon")
            ' In DXF, group codes 10 and 20 give a line's start point and 11 and 21 its end point.
            aryTextToWrite.Add("10")
            aryTextToWrite.Add(CStr(dblX))
            aryTextToWrite.Add("20")
            aryTextToWrite.Add(CStr(dblY))
            ' For a square of side 10 starting at (0,0), the edges end at (0,10), (-10,10),
            ' (-10,0) and back at (0,0).
            dblNewX = (dblLen * Math.Cos(dblAngle)) + dblX
            dblNewY = (dblLen * Math.Sin(dblAngle)) + dblY

            aryTextToWrite.Add("11")
            aryTextToWrite.Add(CStr(dblNewX))
            aryTextToWrite.Add("21")
            aryTextToWrite.Add(CStr(dblNewY))
            dblX = dblNewX
            dblY = dblNewY

            dblAngle = dblAngle + dblStep

        Next

        ' ------- Write a footer ----------- 

        aryTextToWrite.Add("0")
        aryTextToWrite.Add("ENDSEC")
        aryTextToWrite.Add("0")
        aryTextToWrite.Add("EOF")

        ' The file is written through WriteTextFromArrayListToFile, which also creates the league
        ' folder. The memo string it returns is not used.
        WriteTextFromArrayListToFile(aryTextToWrite, dxfFile)

    End Sub

End Module
