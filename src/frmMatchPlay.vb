''' <summary>
''' Records golf match-play results and publishes HTML reports from them. On load the form fills its
''' pick lists from server pages and loads every stored match into the grid. The selection handlers
''' mirror each choice for the opposing side and call CheckButton, so Post is enabled only when
''' every field is filled. Posting writes one record per participant, which is two for singles and
''' four for team formats, and then reloads the grid; grid edits and row deletions go straight to
''' the server. Posts, edits and deletes raise bDataChanged, which is checked when the form is left,
''' and the short and long reports are then rebuilt and uploaded if the user agrees.
''' </summary>
Public Class frmMatchPlay
    ''' <summary>
    ''' Partner of the first team's player. It is "N/A" in singles, the combo text while choosing,
    ''' and the partner's member number once Post is pressed. CheckButton treats an empty value as
    ''' unfilled.
    ''' </summary>
    Dim sP2T1String As String
    ''' <summary>
    ''' Same role as sP2T1String, for the second team's partner.
    ''' </summary>
    Dim sP2T2String As String
    ''' <summary>
    ''' Raised while a changed cell is being sent by CellEndEdit, and cleared again once
    ''' UpdateMatchPlayRecord returns.
    ''' </summary>
    Dim need_save As Boolean = False
    ''' <summary>
    ''' Text of the cell when editing began. CellEndEdit compares against it to tell whether the
    ''' value really changed.
    ''' </summary>
    Dim original_value As String = Nothing
    ''' <summary>
    ''' Set by a post, a row delete or a changed cell. The Leave handler reads it to decide whether
    ''' to offer a report rebuild, then clears it.
    ''' </summary>
    Dim bDataChanged As Boolean = False
    ''' <summary>
    ''' Main status-bar text kept while the reports are built, so the Leave handler and both report
    ''' error handlers can put it back.
    ''' </summary>
    Dim sSaved As String = ""

    Private Sub frmMatchPlay_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' F1, or the toolbar Help button that sends F1, opens the match-play topic of the help
        ' file beside the executable. Marking the event handled stops it from being processed
        ' further.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/matchplay.htm")
        hlpevent.Handled = True
    End Sub
    Private Sub frmMatchPlay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Dim N As Integer
        ' With rows in the grid the reports may be rebuilt. With none, both report files are
        ' replaced by the dummy text instead.
        If DataGridView1.Rows.Count > 0 Then

            If bDataChanged Then
                ' The question is asked before the upload test, so the user is prompted even when
                ' the test then fails and nothing is rebuilt.
                N = MB("Do you want to update the Match Play Reports", MsgBoxStyle.YesNo, "Update")
                ' The reports are built only when a test upload to the server succeeds, and the
                ' user's answer is acted on inside that check.
                If TestUploadTextToFile("DataFiles/Test.asp", "test", True) Then
                    If N = MsgBoxResult.Yes Then
                        Using WaitCursor As New WaitCursor
                            WaitCursor.SetCursorAllForms(Cursors.WaitCursor)
                            ' Status text is saved and restored around the two builds; the report
                            ' functions also restore it from sSaved on error.
                            sSaved = frmMain.ToolStripStatusLabel5.Text
                            frmMain.ToolStripStatusLabel5.Text = "Creating Short Report"
                            ' DoEvents lets the status strip repaint before each long build.
                            Application.DoEvents()
                            HTMLCreateMatchPlayShortResults()
                            frmMain.ToolStripStatusLabel5.Text = "Creating Detailed Report"
                            Application.DoEvents()
                            HTMLCreateMatchPlayLongResults()
                            frmMain.ToolStripProgressBar1.Value = 0
                            frmMain.ToolStripStatusLabel5.Text = sSaved
                        End Using
                    End If
                End If
                ' Cleared whatever the answer or the upload test gave, so leaving again will not
                ' ask until new changes are made.
                bDataChanged = False
            End If
        Else
            Dim sText As String
            ' CreateDummyMatchPlayHTMLText supplies the same page for both the long and the short
            ' report file.
            sText = ReportRoutines.CreateDummyMatchPlayHTMLText
            BufferUploadTextToFile("DataFiles/MatchPlayLongReport.html", sText, True)
            BufferUploadTextToFile("DataFiles/MatchPlayShortReport.html", sText, True)
        End If
    End Sub
    Private Sub frmMatchPlay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stays hidden while its lists and grid are rebuilt, and is shown again at the
        ' end.
        Me.Visible = False
        AutoSize = True
        ListBox1.Items.Clear()
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        Using WaitCursor As New WaitCursor
            WaitCursor.SetCursorAllForms(Cursors.WaitCursor)
            ' This date serves as an "unset" marker: CheckButton keeps Post disabled while the
            ' picker text still reads 01/01/2000.
            DateTimePicker1.Value = DateTime.Parse("01/01/2000")
            cmbMatchResult.Items.Clear()
            ' The blank first entry is what btnPost_Click selects to clear the match result after
            ' a post.
            cmbMatchResult.Items.Add("")
            cmbMatchResult.Items.Add("Won")
            cmbMatchResult.Items.Add("Lost")
            cmbMatchResult.Items.Add("Halve")
            cmbEventResult.Items.Clear()
            cmbEventResult.Items.Add("")
            cmbEventResult.Items.Add("Won")
            cmbEventResult.Items.Add("Lost")
            cmbEventResult.Items.Add("Halve")
            cmbFormat.Items.Clear()
            cmbFormat.Items.Add("")
            cmbFormat.Items.Add("Better Ball Match Play")
            cmbFormat.Items.Add("Alternate Shot")
            cmbFormat.Items.Add("Individual Match Play")
            cmbScore.Items.Add("")
            cmbScore.Items.Add("Halve")
            ' After the blank and "Halve" entries come "1 Up" to "8 Up" and "1 Dn" to "8 Dn". Then
            ' come finished-match scores N+1&N for N from 1 to 8 ("2&1" to "9&8") and N+2&N for N
            ' from 1 to 7 ("3&1" to "9&7").
            For N As Integer = 1 To 8
                cmbScore.Items.Add(N & " Up")
            Next
            For N As Integer = 1 To 8
                cmbScore.Items.Add(N & " Dn")
            Next
            For N As Integer = 1 To 8
                cmbScore.Items.Add(N + 1 & "&" & N)
            Next
            For N As Integer = 1 To 7
                cmbScore.Items.Add(N + 2 & "&" & N)
            Next
            ' SetupDialog also fills the grid and the event list, so the grid is set to fill the
            ' form only after its columns exist.
            SetupDialog()
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            DataGridView1.AutoResizeColumns()
        End Using
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Loads the member lists and the match grid, and sets the partner boxes up for singles, which
    ''' matches the "N/A" partner strings.
    ''' </summary>
    Private Sub SetupDialog()
        Dim N As Integer
        Dim MN As GALVOVIOVariables.MemberNumName
        Dim alResults As New ArrayList
        Dim alMembers As New ArrayList

        cmbP1T1.Items.Clear()
        cmbP2T1.Items.Clear()
        cmbP2T2.Items.Clear()
        cmbP1T2.Items.Clear()

        'Populate the participant combo boxes.
        LoadArrayFromPage("/GetActive.asp?", alMembers, False)
        ' Each active-member line is expected as number, last name, first name. Lines with any
        ' other field count are skipped, and a non-numeric first field makes CInt throw.
        Dim sArray() As String = alMembers.ToArray(Type.GetType("System.String"))
        For Each sLine As String In sArray
            Dim sTemp As String() = sLine.Split(CChar(","))
            If UBound(sTemp) = 2 Then
                ' A new MemberNumName per line is shared by all four participant boxes;
                ' btnPost_Click reads its MemberNumber back through SelectedItem.
                MN = New GALVOVIOVariables.MemberNumName
                MN.MemberNumber = CInt(sTemp(0))
                MN.LastName = sTemp(1)
                MN.FirstName = sTemp(2)
                cmbP1T1.Items.Add(MN)
                cmbP2T1.Items.Add(MN)
                cmbP2T2.Items.Add(MN)
                cmbP1T2.Items.Add(MN)
            End If
            N = N + 1
        Next
        ' The blank entry added last is what btnPost_Click selects to clear the boxes after a
        ' post.
        cmbP1T1.Items.Add("")
        cmbP2T1.Items.Add("")
        cmbP2T2.Items.Add("")
        cmbP1T2.Items.Add("")

        sP2T1String = "N/A"
        sP2T2String = "N/A"

        ' Partner boxes start hidden together with the "N/A" strings; choosing a team format in
        ' cmbFormat shows them.
        Label4.Visible = False
        Label5.Visible = False
        cmbP2T1.Visible = False
        cmbP2T2.Visible = False
        FillMainDataGrid()

        ListBox1.Items.Clear()
        ' The list box gets every member line from the members page, not only the active ones,
        ' ordered on field 0.
        LoadArrayFromPage("/GetMembers.asp?", alResults, False)
        SortArrayListByFieldValueLowToHigh(alResults, 0, " ")
        For N = 0 To alResults.Count - 1
            ListBox1.Items.Add(alResults(N))
        Next

    End Sub

    Private Sub cmbFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        ' Singles sets both partners to "N/A", which satisfies CheckButton and is what gets
        ' posted. A team format blanks them, so a partner must be chosen for each side before Post
        ' enables.
        If cmbFormat.Text = "Individual Match Play" Then
            cmbP2T1.Text = "N/A"
            cmbP2T2.Text = "N/A"
            sP2T1String = "N/A"
            sP2T2String = "N/A"
            Label4.Visible = False
            Label5.Visible = False
            cmbP2T1.Visible = False
            cmbP2T2.Visible = False
        Else
            cmbP2T1.Text = ""
            cmbP2T2.Text = ""
            sP2T1String = ""
            sP2T2String = ""
            Label4.Visible = True
            Label5.Visible = True
            cmbP2T1.Visible = True
            cmbP2T2.Visible = True
        End If
        CheckButton()
    End Sub

    Private Sub cmbMatchResult_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMatchResult.SelectedIndexChanged
        ' The label shows the opposite side's result, so Won here gives Lost there. A blank choice
        ' leaves the label as it was.
        If cmbMatchResult.Text = "Won" Then lblMatchResult.Text = "Lost"
        If cmbMatchResult.Text = "Lost" Then lblMatchResult.Text = "Won"
        ' A halved match can only have the score "Halve", so the score box is forced to match.
        If cmbMatchResult.Text = "Halve" Then
            lblMatchResult.Text = "Halve"
            cmbScore.Text = "Halve"
        End If
        CheckButton()
    End Sub
    Private Sub cmbEventResult_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEventResult.SelectedIndexChanged
        ' The event result mirrors the same way for the second side, but unlike the match result
        ' it never touches the score.
        If cmbEventResult.Text = "Won" Then lblEventResult.Text = "Lost"
        If cmbEventResult.Text = "Lost" Then lblEventResult.Text = "Won"
        If cmbEventResult.Text = "Halve" Then lblEventResult.Text = "Halve"
        CheckButton()
    End Sub
    ''' <summary>
    ''' Enables Post only when every value needed for the records is non-empty and the date has
    ''' moved off the 01/01/2000 placeholder. The mirrored score label must also be non-empty. Every
    ''' selection handler calls this, so it decides alone whether posting is possible.
    ''' </summary>
    Private Sub CheckButton()
        If cmbEvent.Text <> "" And _
           cmbEventResult.Text <> "" And _
           cmbMatchResult.Text <> "" And _
           cmbP1T1.Text <> "" And _
           sP2T1String <> "" And _
           cmbP1T2.Text <> "" And _
           sP2T2String <> "" And _
           DateTimePicker1.Text <> "01/01/2000" And _
           cmbScore.Text <> "" And _
           lblScore.Text <> "" And _
           cmbFormat.Text <> "" Then
            btnPost.Enabled = True
        Else
            btnPost.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A date choice counts toward CheckButton only once the picker text differs from the
    ''' placeholder.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        CheckButton()
    End Sub

    Private Sub cmbEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEvent.SelectedIndexChanged
        CheckButton()
    End Sub

    Private Sub cmbP1T1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbP1T1.SelectedIndexChanged
        CheckButton()
    End Sub

    Private Sub cmbP2T1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbP2T1.SelectedIndexChanged
        ' The partner string follows the box so CheckButton sees the choice. In singles the box is
        ' hidden and the string stays "N/A".
        sP2T1String = cmbP2T1.Text
        CheckButton()
    End Sub

    Private Sub cmbP1T2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbP1T2.SelectedIndexChanged
        CheckButton()
    End Sub

    Private Sub cmbP2T2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbP2T2.SelectedIndexChanged
        sP2T2String = cmbP2T2.Text
        CheckButton()
    End Sub
    Private Sub cmbScore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScore.SelectedIndexChanged
        ' A halved score forces the match result to Halve as well, keeping score and result
        ' consistent.
        If cmbScore.Text = "Halve" Then
            cmbMatchResult.Text = "Halve"
            lblMatchResult.Text = "Halve"
        End If

        ' The second side's score is the mirror: "3 Up" becomes "3 Dn" and "2 Dn" becomes "2 Up".
        ' "Halve" and finished scores such as "4&3" contain neither word and pass through
        ' unchanged. A blank score leaves the label blank, which keeps Post disabled.
        If InStr(cmbScore.Text, "Up") <> 0 Then
            lblScore.Text = Replace(cmbScore.Text, "Up", "Dn")
        Else
            lblScore.Text = Replace(cmbScore.Text, "Dn", "Up")
        End If
        CheckButton()
    End Sub

    ''' <summary>
    ''' Posts the match once per participant, after turning the chosen members into numbers and
    ''' warning on repeated participants. It then clears the player, score and match-result boxes
    ''' for the next entry, while event, date, format and event result stay set.
    ''' </summary>
    Private Sub btnPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click
        Dim GALVOVIOGetMemberNumber1 As String
        Dim GALVOVIOGetMemberNumber2 As String
        Dim N As Integer
        Dim MN As GALVOVIOVariables.MemberNumName

        ' SelectedItem is the MemberNumName added in SetupDialog; only its number is posted.
        MN = cmbP1T1.SelectedItem
        GALVOVIOGetMemberNumber1 = MN.MemberNumber
        ' Visibility stands for the format: hidden partner boxes mean singles, which is posted as
        ' "N/A".
        If cmbP2T1.Visible Then
            MN = cmbP2T1.SelectedItem
            sP2T1String = MN.MemberNumber
        Else
            sP2T1String = "N/A"
        End If
        MN = cmbP1T2.SelectedItem
        GALVOVIOGetMemberNumber2 = MN.MemberNumber

        If cmbP2T2.Visible Then
            MN = cmbP2T2.SelectedItem
            sP2T2String = MN.MemberNumber
        Else
            sP2T2String = "N/A"
        End If
        ' 6 is the value of MsgBoxResult.Yes, so with no repeated participant the post goes ahead
        ' without asking.
        N = 6  'This is the yes No setting.
        ' Numbers are compared as strings. Two "N/A" partners in singles do not count as a repeat,
        ' and a member number never equals "N/A". For example, team one 12 and 34 against 12 and
        ' 56 triggers the question.
        If GALVOVIOGetMemberNumber1 = GALVOVIOGetMemberNumber2 Or _
            GALVOVIOGetMemberNumber1 = sP2T1String Or _
            GALVOVIOGetMemberNumber2 = sP2T1String Or _
            GALVOVIOGetMemberNumber2 = sP2T2String Or _
            (sP2T1String = sP2T2String And sP2T1String <> "N/A") Or _
            GALVOVIOGetMemberNumber1 = sP2T2String Then
            N = MB("Two or more Participants are the same. Do you want to continue?", MsgBoxStyle.YesNo, "Continue?")
        End If
        Dim bReturn As Boolean = False
        If N = MsgBoxResult.Yes Then
            'Post each participant the result
            bReturn = PostMatchPlayMatch(GALVOVIOGetMemberNumber1 & "," & cmbEvent.Text & "," & DateTimePicker1.Text & "," & cmbScore.Text & "," & sP2T1String & "," & cmbFormat.Text & "," & GALVOVIOGetMemberNumber2 & "," & sP2T2String & "," & cmbEventResult.Text & "," & cmbMatchResult.Text)
            bReturn = PostMatchPlayMatch(GALVOVIOGetMemberNumber2 & "," & cmbEvent.Text & "," & DateTimePicker1.Text & "," & lblScore.Text & "," & sP2T2String & "," & cmbFormat.Text & "," & GALVOVIOGetMemberNumber1 & "," & sP2T1String & "," & lblEventResult.Text & "," & lblMatchResult.Text)
            ' The change flag is raised once the posts are attempted, whatever they returned, so
            ' leaving the form offers a report rebuild.
            bDataChanged = True
            If cmbFormat.Text <> "Individual Match Play" Then
                ' Team formats add records for the two partners. Each takes their teammate's
                ' number in the partner field and the same two opponents as their side.
                bReturn = PostMatchPlayMatch(sP2T1String & "," & cmbEvent.Text & "," & DateTimePicker1.Text & "," & cmbScore.Text & "," & GALVOVIOGetMemberNumber1 & "," & cmbFormat.Text & "," & GALVOVIOGetMemberNumber2 & "," & sP2T2String & "," & cmbEventResult.Text & "," & cmbMatchResult.Text)
                bReturn = PostMatchPlayMatch(sP2T2String & "," & cmbEvent.Text & "," & DateTimePicker1.Text & "," & lblScore.Text & "," & GALVOVIOGetMemberNumber2 & "," & cmbFormat.Text & "," & GALVOVIOGetMemberNumber1 & "," & sP2T1String & "," & lblEventResult.Text & "," & lblMatchResult.Text)
            End If
            ' bReturn is overwritten by each post, so only the last call made decides whether the
            ' grid is reloaded.
            If bReturn Then
                FillMainDataGrid()
            End If
            ' Selecting the blank entries empties the boxes, and the partner handlers copy that
            ' blank into the partner strings.
            cmbP1T1.SelectedItem = ""
            cmbP2T1.SelectedItem = ""
            cmbP1T2.SelectedItem = ""
            cmbP2T2.SelectedItem = ""
            ' A singles match keeps its "N/A" partners, which the hidden boxes' reset above blanks.
            If Not cmbP2T1.Visible Then sP2T1String = "N/A"
            If Not cmbP2T2.Visible Then sP2T2String = "N/A"
            cmbMatchResult.SelectedItem = ""
            cmbScore.SelectedItem = ""
            ' The labels go back to their captions rather than to blank, so lblScore is non-empty
            ' again until a score is picked.
            lblMatchResult.Text = "Result"
            lblScore.Text = "Score"
            ' Post stays off until a handler runs CheckButton again after new choices.
            btnPost.Enabled = False

        End If
    End Sub

    Private Sub FillMainDataGrid()
        'Loads the Data Grid with the values of all the matches played.

        Dim alMainData As New ArrayList
        Dim sSplitArray() As String
        Dim HCT As DataGridViewTextBoxColumn
        Dim N As Integer
        Dim iWidth As Integer


        ' Rows and columns are rebuilt from scratch each time, because the column set comes from
        ' the server's first data line.
        If DataGridView1.Rows.Count > 0 Then DataGridView1.Rows.Clear()
        If DataGridView1.Columns.Count > 0 Then DataGridView1.Columns.Clear()

        LoadArrayFromPage("/GetMatchPlayData.asp?", alMainData, False)
        N = 0
        ' The first entry holds the column names and the rows start at the third entry, so at
        ' least three entries are needed. Otherwise the grid is left with no columns and cmbEvent
        ' keeps its earlier items.
        If alMainData.Count > 2 Then
            sSplitArray = Split(CStr(alMainData.Item(0)), ",")
            For Each sitem As String In sSplitArray
                HCT = New DataGridViewTextBoxColumn
                HCT.Name = sitem
                If sitem = "Opponent1" Then
                    HCT.HeaderText = "Opp 1"
                ElseIf sitem = "Opponent2" Then
                    HCT.HeaderText = "Opp 2"
                ElseIf sitem = "EventYear" Then
                    HCT.HeaderText = "Year"
                Else
                    HCT.HeaderText = sitem
                End If
                ' Column 0 is hidden but kept, because deletion reads the record ID from Cells(0)
                ' and edits send it back as the first field.
                If N = 0 Then
                    HCT.Visible = False
                Else
                    HCT.Visible = True
                End If
                ' Column 1 is read-only; every other visible column can be edited and is saved by
                ' CellEndEdit.
                If N = 1 Then
                    HCT.ReadOnly = True
                End If

                HCT.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView1.Columns.Add(HCT)
                N = N + 1
            Next
            ' The event list is rebuilt from the data, so it offers only events that already have
            ' matches.
            cmbEvent.Items.Clear()
            DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.RowHeadersWidth = 25
            For N = 2 To alMainData.Count - 1
                sSplitArray = Split(CStr(alMainData(N)), ",")
                ' The comma-separated fields fill the cells by position, in column order.
                DataGridView1.Rows.Add(sSplitArray)
                ' Field 2 of each line is taken as the event name; the Contains check keeps each
                ' name once.
                If Not cmbEvent.Items.Contains(sSplitArray(2)) Then
                    cmbEvent.Items.Add(sSplitArray(2))
                End If
            Next
            For N = 0 To DataGridView1.ColumnCount - 1
                DataGridView1.AutoResizeColumn(N, DataGridViewAutoSizeColumnMode.AllCells)   ' GetPreferredWidth gives 5 px under Mono
            Next
        End If
    End Sub
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        If Not DataGridView1.CurrentCell Is Nothing Then 'Check to see if the current cell is actually a cell
            ' Convert.ToString turns a Nothing value into an empty string, which matches how
            ' CellEndEdit treats an emptied cell.
            original_value = Convert.ToString(DataGridView1.CurrentCell.Value)
        End If
    End Sub

    ''' <summary>
    ''' Runs before the grid removes the row. Declining cancels the removal. Agreeing deletes the
    ''' record by the hidden ID in column 0, either in the local database or through the server
    ''' page, and marks the reports as out of date.
    ''' </summary>
    Private Sub DataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
        Dim N As Integer
        If Not DataGridView1.CurrentRow Is Nothing Then 'Check to see if the current row is actually a row
            N = MB("Are you sure you want to Delete this Record?", MsgBoxStyle.YesNo, "Delete?")
            If N <> MsgBoxResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
            If bLocalVersion Then
                UpdateLocally("DELETE FROM TournamentData WHERE ID = " & CInt(DataGridView1.CurrentRow.Cells(0).Value))
            Else
                SendQueryToAspPage("/DeleteMatchPlayRecord.asp?", "id=" & CInt(DataGridView1.CurrentRow.Cells(0).Value))
            End If
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' When the edited cell's text differs from the snapshot taken at edit start, the whole row is
    ''' joined back into one comma-separated line and sent to UpdateMatchPlayRecord.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If Not DataGridView1.CurrentCell Is Nothing Then 'Check to see if the current cell is actually a cell
            Dim N As Integer
            Dim sTemp As String
            ' An emptied cell can come back as Nothing; replacing it with "" lets ToString work
            ' and matches the empty snapshot.
            If DataGridView1.CurrentCell.Value Is Nothing Then DataGridView1.CurrentCell.Value = ""
            If DataGridView1.CurrentCell.Value.ToString = original_value Then
                need_save = False
            Else
                bDataChanged = True
                need_save = True
                sTemp = ""
                ' After the loop N equals ColumnCount - 1, so the last cell is appended without a
                ' trailing comma; with five columns the result reads "a,b,c,d,e".
                For N = 0 To DataGridView1.ColumnCount - 2
                    sTemp = sTemp & DataGridView1.CurrentRow.Cells(N).Value & ","
                Next
                sTemp = sTemp & DataGridView1.CurrentRow.Cells(N).Value

                UpdateMatchPlayRecord(sTemp)
                need_save = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the one-row-per-member summary report. For every active member it fetches that
    ''' member's match records, tallies win-loss-halve counts by format, writes a row and uploads
    ''' the page. On success the HTML is returned; any error jumps to eH, which resets the status
    ''' strip and raises the error again.
    ''' </summary>
    Public Function HTMLCreateMatchPlayShortResults() As String
        Dim sHTML As String = ""
        Dim iRowCount As Integer = 0
        Dim alActiveMembers As New ArrayList
        Dim alMemberMatchPlayData As New ArrayList
        On Error GoTo eH
        Dim N As Integer

        LoadArrayFromPage("/GetActive.asp?", alActiveMembers)

        sHTML = sHTML & HTMLStartPrintablePage(10, "Arail Narrow", False, "MatchPlayShort")

        'Setup the Table
        Dim sWidths As String = "200,l,90,c,90,c,90,c,90,c,90,c"
        sHTML = sHTML & HTMLStartPrintableTable("0", "c", True)
        sHTML = sHTML & HTMLDefineCellsWidthAndJust(sWidths)

        Dim sData() As String
        N = 1
        Dim sFields() As String
        ' Each tally array uses index 0 for wins, 1 for losses and 2 for halves, and the arrays
        ' are zeroed again for every member.
        Dim OverallWins(3) As Integer
        Dim AltWins(3) As Integer
        Dim BBWins(3) As Integer
        Dim SingleWins(3) As Integer
        Dim TeamWins(3) As Integer
        Dim bProcessFlag As Boolean = False
        ' Counts member rows written on the current page. It drives the blank line after each five
        ' rows, the page break and the repeated titles.
        Dim iProcessCounter As Integer = 0

        ' Each active member is handled on its own. A member with no records, or whose last record
        ' has an unknown format, gets no row.
        For I As Integer = 0 To alActiveMembers.Count - 1
            OverallWins(0) = 0
            OverallWins(1) = 0
            OverallWins(2) = 0
            AltWins(0) = 0
            AltWins(1) = 0
            AltWins(2) = 0
            BBWins(0) = 0
            BBWins(1) = 0
            BBWins(2) = 0
            SingleWins(0) = 0
            SingleWins(1) = 0
            SingleWins(2) = 0
            TeamWins(0) = 0
            TeamWins(1) = 0
            TeamWins(2) = 0
            alMemberMatchPlayData.Clear()
            sFields = Split(CStr(alActiveMembers(I)), ",")

            ' Only the first field, the member number, goes into the query; fields 1 and 2 give
            ' the last and first name for the row.
            LoadArrayFromPage("/GetMemberMatchPlayData.asp?membernumber=" & CInt(sFields(0)), alMemberMatchPlayData, True)
            If alMemberMatchPlayData.Count > 0 Then
                For N = 0 To alMemberMatchPlayData.Count - 1
                    frmMain.ToolStripProgressBar1.Maximum = 100
                    frmMain.ToolStripProgressBar1.Step = 100 / (alActiveMembers.Count * 2)
                    Application.DoEvents()
                    ' Field 6 selects the format and field 10 gives the Won, Lost or Halve for the
                    ' match tallies. For Better Ball only, field 9 feeds the team tally. Any other
                    ' format text clears bProcessFlag.
                    sData = Split(CStr(alMemberMatchPlayData(N)), ",")
                    ' The flag is set again for each record, so after the loop it reflects only
                    ' whether the member's last record had a known format.
                    bProcessFlag = True
                    'sData(1) = Last Name
                    'sData(2) = First Name
                    'sData(3) = Event Name
                    'sData(4) = Component Match Type
                    'sData(5) = Partner 1
                    'sData(6) = Match Data Type
                    'sData(7) = Opponent 1
                    'sData(8) = Result match
                    'sData(9) = Result event
                    'sData(10) = Score Match
                    'sData(11) = Score Event
                    'sData(12) = Event ID
                    'sData(13) = Event Year

                    'Count the Wins.
                    Select Case sData(6)
                        Case "Better Ball Match Play"
                            Select Case sData(10)
                                Case "Won"
                                    BBWins(0) += 1
                                    OverallWins(0) += 1
                                Case "Lost"
                                    BBWins(1) += 1
                                    OverallWins(1) += 1
                                Case "Halve"
                                    BBWins(2) += 1
                                    OverallWins(2) += 1
                            End Select
                            Select Case sData(9)
                                Case "Won"
                                    TeamWins(0) += 1
                                Case "Lost"
                                    TeamWins(1) += 1
                                Case "Halve"
                                    TeamWins(2) += 1
                            End Select
                        Case "Alternate Shot"
                            Select Case sData(10)
                                Case "Won"
                                    AltWins(0) += 1
                                    OverallWins(0) += 1
                                Case "Lost"
                                    AltWins(1) += 1
                                    OverallWins(1) += 1
                                Case "Halve"
                                    AltWins(2) += 1
                                    OverallWins(2) += 1
                            End Select
                        Case "Individual Match Play"
                            Select Case sData(10)
                                Case "Won"
                                    SingleWins(0) += 1
                                    OverallWins(0) += 1
                                Case "Lost"
                                    SingleWins(1) += 1
                                    OverallWins(1) += 1
                                Case "Halve"
                                    SingleWins(2) += 1
                                    OverallWins(2) += 1
                            End Select

                        Case Else
                            bProcessFlag = False
                    End Select
                Next
                ' For example, when 5, 10 and so on rows are already on the page, a blank line
                ' goes in before the next row. When 40 are there, iRowCount becomes 8, so two
                ' blank lines close the page, a new page and table start, and both counters drop
                ' to 0, which prints the titles again.
                If bProcessFlag = True And ((iProcessCounter Mod 5) = 0) And iProcessCounter > 0 Then
                    'Every fifth one add a blank line, or start a new page
                    iRowCount = iRowCount + 1
                    If iRowCount > 7 Then
                        'Add a blank line if we are not exactly on the bottom for a good print job
                        'Blank line
                        sHTML = sHTML & HTMLBlankLine("0")
                        sHTML = sHTML & HTMLBlankLine("0")

                        iProcessCounter = 0
                        iRowCount = 0
                        'End the Table
                        sHTML = sHTML & HTMLEndPrintableTable()
                        'End this page
                        sHTML = sHTML & HTMLEndPrintablePage(False)
                        'Restart the page
                        sHTML = sHTML & HTMLStartPrintablePage(10, "Courier New", False, "MatchPlayShort")
                        'Setup the Table
                        sHTML = sHTML & HTMLStartPrintableTable("0", "c", True)
                        sHTML = sHTML & HTMLDefineCellsWidthAndJust(sWidths)
                    Else
                        'Blank line
                        sHTML = sHTML & HTMLBlankLine("0")
                    End If
                End If

                ' Titles print whenever the page has no rows yet, which is at the start and after
                ' each page break.
                If (bProcessFlag = True) And (iProcessCounter = 0) Then
                    'If its the first one, list the titles.
                    sHTML = sHTML & HTMLCellSpan("6~c", "Match Play Short Report")
                    'Blank line
                    sHTML = sHTML & HTMLBlankLine()
                    'Start the first title row
                    sHTML = sHTML & HTMLStartRowOfCells("Member~l")
                    sHTML = sHTML & HTMLAppendCells("Overall~c")
                    sHTML = sHTML & HTMLAppendCells("Alt Shot~c")
                    sHTML = sHTML & HTMLAppendCells("Better Ball~c")
                    sHTML = sHTML & HTMLAppendCells("Singles~c")
                    sHTML = sHTML & HTMLAppendCells("Team~c")
                    'End this row
                    sHTML = sHTML & HTMLEndRowOfCells()
                    'Start the second Title of the row
                    sHTML = sHTML & HTMLStartRowOfCells("W-L-T~c", , 1)
                    sHTML = sHTML & HTMLAppendCells("W-L-T~c")
                    sHTML = sHTML & HTMLAppendCells("W-L-T~c")
                    sHTML = sHTML & HTMLAppendCells("W-L-T~c")
                    sHTML = sHTML & HTMLAppendCells("W-L-T~c")
                    'End this row
                    sHTML = sHTML & HTMLEndRowOfCells()
                    'Blank Line
                    sHTML = sHTML & HTMLBlankLine()
                End If
                ' The row shows each tally as wins-losses-halves; for example, 3 wins, 1 loss and
                ' 2 halves show as 3-1-2.
                If bProcessFlag = True Then

                    'Start a new row
                    sHTML = sHTML & HTMLStartRowOfCells(sFields(1) & ", " & sFields(2) & "~l")
                    'Overall
                    sHTML = sHTML & HTMLAppendCells(OverallWins(0) & "-" & OverallWins(1) & "-" & OverallWins(2) & "~c")
                    'Alt Shot 
                    sHTML = sHTML & HTMLAppendCells(AltWins(0) & "-" & AltWins(1) & "-" & AltWins(2) & "~c")
                    'Better Ball 
                    sHTML = sHTML & HTMLAppendCells(BBWins(0) & "-" & BBWins(1) & "-" & BBWins(2) & "~c")
                    'Singles 
                    sHTML = sHTML & HTMLAppendCells(SingleWins(0) & "-" & SingleWins(1) & "-" & SingleWins(2) & "~c")
                    'Team 
                    sHTML = sHTML & HTMLAppendCells(TeamWins(0) & "-" & TeamWins(1) & "-" & TeamWins(2) & "~c")
                    'End the row
                    sHTML = sHTML & HTMLEndRowOfCells()
                    iProcessCounter = iProcessCounter + 1 'Add a Member To List
                End If
            End If
        Next
        'End the Table
        sHTML = sHTML & HTMLEndPrintableTable()
        'End this page
        sHTML = sHTML & HTMLEndPrintablePage(False)
        ' The page is uploaded before it is returned, and the Leave handler does not use the
        ' returned text.
        BufferUploadTextToFile("DataFiles/MatchPlayShortReport.html", sHTML, True)
        Return sHTML
' Reached only on error, because the success path returns first. The progress bar and status text
' are reset before the error is raised again with an "Error" prefix.
eH:
        frmMain.ToolStripProgressBar1.Value = 0
        frmMain.ToolStripStatusLabel5.Text = sSaved
        If Err.Number Then
            Err.Raise(Err.Number, , "Error " & Err.Description)
        End If
    End Function
    ''' <summary>
    ''' Builds the detailed report. For each active member with match records it writes a heading
    ''' with the tallies, then one line per match grouped under headings, with partner and opponent
    ''' numbers replaced by names. With no active members nothing is uploaded and an empty string is
    ''' returned.
    ''' </summary>
    Public Function HTMLCreateMatchPlayLongResults() As String

        Dim sHTML As String = ""
        Dim alActiveMembers As New ArrayList
        Dim alMembers As New ArrayList
        Dim alMemberData As New ArrayList
        On Error GoTo eh

        Dim N As Integer

        LoadArrayFromPage("/GetActive.asp?", alActiveMembers)

        sHTML = sHTML & HTMLStartPrintablePage(10, "Arial Narrow", False, "MatchPlayLong")

        'Setup the Table
        Dim sWidths As String = "30,l,150,l,50,c,60,c,60,c,110,c,110,c,110,c"
        sHTML = sHTML & HTMLStartPrintableTable("0", "c", True)
        sHTML = sHTML & HTMLDefineCellsWidthAndJust(sWidths)
        Dim sMemberData() As String
        Dim sData() As String
        N = 1
        Dim OverallWins(3) As Integer
        Dim AltWins(3) As Integer
        Dim BBWins(3) As Integer
        Dim SingleWins(3) As Integer
        Dim TeamWins(3) As Integer
        Dim bProcessFlag As Boolean = False
        Dim alDetailList As New ArrayList
        Dim sOldName As String = ""
        Dim iProcessCounter As Integer = 0
        If alActiveMembers.Count > 0 Then

            LoadArrayFromPage("/GetMembers.asp?", alMembers)

            'First build the member number reference array....
            frmMain.ToolStripStatusLabel5.Text = "Sorting Match Play Data..."
            Application.DoEvents()
            ' Numbers in the match records become names by using the number as an index into this
            ' list, so the list is built once, before the member loop.
            Dim alIndexedMembers As ArrayList = CreateIndexedArrayListOfMembers(alMembers)


            For I As Integer = 0 To alActiveMembers.Count - 1
                OverallWins(0) = 0
                OverallWins(1) = 0
                OverallWins(2) = 0
                AltWins(0) = 0
                AltWins(1) = 0
                AltWins(2) = 0
                BBWins(0) = 0
                BBWins(1) = 0
                BBWins(2) = 0
                SingleWins(0) = 0
                SingleWins(1) = 0
                SingleWins(2) = 0
                TeamWins(0) = 0
                TeamWins(1) = 0
                TeamWins(2) = 0
                alMemberData.Clear()
                alDetailList.Clear()
                'Get Member Record and create spreadsheet lines and matches.
                sMemberData = Split(CStr(alActiveMembers(I)), ",")
                'Will Return The Match Play Coumns---
                'sData(1) = Last Name
                'sData(2) = First Name
                'sData(3) = Event Name
                'sData(4) = Component Match Type
                'sData(5) = Partner 1
                'sData(6) = Match Data Type
                'sData(7) = Opponent 1
                'sData(8) = Result match
                'sData(9) = Result event
                'sData(10) = Score Match
                'sData(11) = Score Event
                'sData(12) = Event ID
                'sData(13) = Event Year

                LoadArrayFromPage("/GetMemberMatchPlayData.asp?membernumber=" & CInt(sMemberData(0)), alMemberData, True)
                ' The status text names the member being processed; the Leave handler restores the
                ' earlier text afterwards.
                frmMain.ToolStripStatusLabel5.Text = "Adding Data for " & sMemberData(1) & " " & sMemberData(2)
                Application.DoEvents()

                If alMemberData.Count > 0 Then
                    For N = 0 To alMemberData.Count - 1
                        sData = Split(CStr(alMemberData(N)), ",")
                        bProcessFlag = True
                        'Count the Wins.
                        Select Case sData(6)
                            Case "Better Ball Match Play"
                                ' A detail line holds record fields 2, 3, 6, 9, 10, 4, 5, 7 and 8
                                ' in that order. In the detail line, 0 and 1 form the group key, 2
                                ' is the format and 3 sits beside the group heading. Positions 4
                                ' and 5 are the next two cells, and 6 to 8 hold member numbers or
                                ' "N/A".
                                alDetailList.Add(sData(2) & "," & sData(3) & "," & sData(6) & "," & sData(9) & "," & sData(10) & "," & sData(4) & "," & sData(5) & "," & sData(7) & "," & sData(8))
                                Select Case sData(10)
                                    Case "Won"
                                        BBWins(0) += 1
                                        OverallWins(0) += 1
                                    Case "Lost"
                                        BBWins(1) += 1
                                        OverallWins(1) += 1
                                    Case "Halve"
                                        BBWins(2) += 1
                                        OverallWins(2) += 1
                                End Select
                                Select Case sData(9)
                                    Case "Won"
                                        TeamWins(0) += 1
                                    Case "Lost"
                                        TeamWins(1) += 1
                                    Case "Halve"
                                        TeamWins(2) += 1
                                End Select
                            Case "Alternate Shot"
                                alDetailList.Add(sData(2) & "," & sData(3) & "," & sData(6) & "," & sData(9) & "," & sData(10) & "," & sData(4) & "," & sData(5) & "," & sData(7) & "," & sData(8))
                                Select Case sData(10)
                                    Case "Won"
                                        AltWins(0) += 1
                                        OverallWins(0) += 1
                                    Case "Lost"
                                        AltWins(1) += 1
                                        OverallWins(1) += 1
                                    Case "Halve"
                                        AltWins(2) += 1
                                        OverallWins(2) += 1
                                End Select
                            Case "Individual Match Play"
                                alDetailList.Add(sData(2) & "," & sData(3) & "," & sData(6) & "," & sData(9) & "," & sData(10) & "," & sData(4) & "," & sData(5) & "," & sData(7) & "," & sData(8))
                                Select Case sData(10)
                                    Case "Won"
                                        SingleWins(0) += 1
                                        OverallWins(0) += 1
                                    Case "Lost"
                                        SingleWins(1) += 1
                                        OverallWins(1) += 1
                                    Case "Halve"
                                        SingleWins(2) += 1
                                        OverallWins(2) += 1
                                End Select

                            Case Else
                                bProcessFlag = False
                        End Select
                    Next
                    ' Titles appear once, above the first member whose records end with a known
                    ' format; this report has no page breaks.
                    If bProcessFlag = True And iProcessCounter = 0 Then
                        'If its the first one, list the titles.
                        sHTML = sHTML & HTMLCellSpan("8~c", "Match Play Detailed Report")
                        'Blank line
                        sHTML = sHTML & HTMLBlankLine()
                    End If
                    If bProcessFlag = True Then

                        'Start a new row
                        sHTML = sHTML & HTMLCellSpanNoEndRow("2~l", sMemberData(1) & ", " & sMemberData(2))
                        'Overall
                        sHTML = sHTML & HTMLAppendCells("Overall~c", 1)
                        'Alt Shot 
                        sHTML = sHTML & HTMLAppendCells("Alt Shot~c")
                        'Better Ball 
                        sHTML = sHTML & HTMLAppendCells("Better Ball~c")
                        'Singles 
                        sHTML = sHTML & HTMLAppendCells("Singles~c")
                        'Team 
                        sHTML = sHTML & HTMLAppendCells("Team~c")
                        'End the row
                        sHTML = sHTML & HTMLEndRowOfCells()

                        sHTML = sHTML & HTMLStartRowOfCells("W-L-T~c", , 3)
                        sHTML = sHTML & HTMLAppendCells("W-L-T~c")
                        sHTML = sHTML & HTMLAppendCells("W-L-T~c")
                        sHTML = sHTML & HTMLAppendCells("W-L-T~c")
                        sHTML = sHTML & HTMLAppendCells("W-L-T~c")
                        sHTML = sHTML & HTMLEndRowOfCells()

                        ' The tallies follow as wins-losses-halves under each caption, in the same
                        ' order as the short report.
                        sHTML = sHTML & HTMLStartRowOfCells(OverallWins(0) & "-" & OverallWins(1) & "-" & OverallWins(2) & "~c", , 3)
                        sHTML = sHTML & HTMLAppendCells(AltWins(0) & "-" & AltWins(1) & "-" & AltWins(2) & "~c")
                        sHTML = sHTML & HTMLAppendCells(BBWins(0) & "-" & BBWins(1) & "-" & BBWins(2) & "~c")
                        sHTML = sHTML & HTMLAppendCells(SingleWins(0) & "-" & SingleWins(1) & "-" & SingleWins(2) & "~c")
                        sHTML = sHTML & HTMLAppendCells(TeamWins(0) & "-" & TeamWins(1) & "-" & TeamWins(2) & "~c")
                        sHTML = sHTML & HTMLEndRowOfCells()

                        ' Column captions for the detail lines that follow.
                        sHTML = sHTML & HTMLStartRowOfCells("Team~c", , 2)
                        sHTML = sHTML & HTMLAppendCells("Result~c")
                        sHTML = sHTML & HTMLAppendCells("Score~c")
                        sHTML = sHTML & HTMLAppendCells("Partner~c")
                        sHTML = sHTML & HTMLAppendCells("Opponent 1~c")
                        sHTML = sHTML & HTMLAppendCells("Opponent 2~c")
                        sHTML = sHTML & HTMLEndRowOfCells()
                        ' sOldName starts empty for each member, so the first detail line always
                        ' opens a group.
                        sOldName = ""
                        For I2 As Integer = 0 To alDetailList.Count - 1
                            sData = Split(CStr(alDetailList(I2)), ",")
                            ' A group heading is written whenever the key from fields 0 and 1
                            ' differs from the previous line's, so only adjacent lines share a
                            ' heading. For example, keys A, A, B give heading A, two lines, a
                            ' blank line, heading B, one line.
                            If sData(0) & "  " & sData(1) <> sOldName Then
                                If I2 <> 0 Then
                                    sHTML = sHTML & HTMLBlankLine()
                                End If
                                sOldName = sData(0) & "  " & sData(1)
                                sHTML = sHTML & HTMLStartRowOfCells(sData(0) & "  " & sData(1) & "~l", , 1)
                                sHTML = sHTML & HTMLAppendCells(sData(3) & "~c")
                                sHTML = sHTML & HTMLEndRowOfCells()
                            End If
                            sHTML = sHTML & HTMLStartRowOfCells(sData(2) & "~l", , 1)
                            sHTML = sHTML & HTMLAppendCells(sData(4) & "~c", 1)
                            sHTML = sHTML & HTMLAppendCells(sData(5) & "~c")
                            If sData(6) <> "N/A" Then
                                ' Val turns the number text into the index for the name list,
                                ' while "N/A" is written as it is.
                                sHTML = sHTML & HTMLAppendCells(alIndexedMembers(Val(sData(6))) & "~c")
                            Else
                                sHTML = sHTML & HTMLAppendCells(sData(6) & "~c")
                            End If
                            If sData(7) <> "N/A" Then
                                sHTML = sHTML & HTMLAppendCells(alIndexedMembers(Val(sData(7))) & "~c")
                            Else
                                sHTML = sHTML & HTMLAppendCells(sData(7) & "~c")
                            End If
                            If sData(8) <> "N/A" Then
                                sHTML = sHTML & HTMLAppendCells(alIndexedMembers(Val(sData(8))) & "~c")
                            Else
                                sHTML = sHTML & HTMLAppendCells(sData(8) & "~c")
                            End If
                            sHTML = sHTML & HTMLEndRowOfCells()
                        Next

                        'Blank line
                        sHTML = sHTML & HTMLBlankLine()

                        'Start the next row; indicate it is a person line
                        iProcessCounter = iProcessCounter + 1 'Add a Member To List
                    End If
                End If
            Next
            'End the Table
            sHTML = sHTML & HTMLEndPrintableTable()
            'End this page
            sHTML = sHTML & HTMLEndPrintablePage(False)
            BufferUploadTextToFile("DataFiles/MatchPlayLongReport.html", sHTML, True)
        End If
        Return sHTML
' Same error path as the short report; the success path returns before this label.
eh:
        frmMain.ToolStripProgressBar1.Value = 0
        frmMain.ToolStripStatusLabel5.Text = sSaved
        If Err.Number Then
            Err.Raise(Err.Number, , "Error " & Err.Description)
        End If
    End Function

    Private Sub HelpToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Sending F1 routes the button through the form's HelpRequested handler.
        SendKeys.Send("{F1}")
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub
End Class
