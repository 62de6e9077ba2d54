' Shows members' personal data in an editable grid placed against the right edge of the main form,
' with only first name, last name and handicap visible. Load builds the columns from the header
' line returned by GetAllPersonalData.asp and then fills the rows from the data lines. The
' handlers need LastName, FirstName, PersonalHandicap, GHINNumber and MemberNumber columns in the
' grid. Entering a handicap cell asks an open frmViewer to show the page for that row's GHIN
' number. Ending an edit writes the handicap back to PersonalData, and closing the form sends the
' viewer to the tee-times page.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Public Class frmGHIN

    ''' <summary>
    ''' Set when an editing control appears and cleared by MouseLeave after it commits, so EndEdit
    ''' is only called while an edit may be open.
    ''' </summary>
    Dim bEditing As Boolean = False

    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

    End Sub

    ''' <summary>
    ''' Runs after an edit in any column, but it always reads this row's PersonalHandicap and writes
    ''' it keyed by the row's MemberNumber.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        If DataGridView1.Rows(e.RowIndex).Cells("PersonalHandicap").Value.ToString.Trim <> "" Then
            ' Accepts values above -10 and up to 40.4. Val reads only the leading number, so
            ' "12.5x" passes as 12.5, while 40.5 or -10 shows the message and nothing is written.
            If Val(DataGridView1.Rows(e.RowIndex).Cells("PersonalHandicap").Value.ToString.Trim) <= 40.4 And _
                Val(DataGridView1.Rows(e.RowIndex).Cells("PersonalHandicap").Value.ToString.Trim) > -10 Then

                ' Invariant culture keeps a dot as the decimal separator in the SQL text whatever
                ' the machine locale, so 12.5 stays "12.5" rather than "12,5".
                Dim sSQL As String = "UPDATE PersonalData Set PersonalHandicap = " & _
                     Val(DataGridView1.Rows(e.RowIndex).Cells("PersonalHandicap").Value.ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture) & _
                     " Where MemberNumber = " & Val(DataGridView1.Rows(e.RowIndex).Cells("MemberNumber").Value.ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture)
                ' The first argument is the league name with its spaces removed and lower-cased.
                SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sSQL)

            Else
                MsgBox("Please Check Handicap Value")

            End If

        Else
            ' A blank cell is reset to "0" in the grid only; no UPDATE is sent for it.
            DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"

        End If
    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter

        If DataGridView1.Columns("PersonalHandicap").Index = e.ColumnIndex Then

            pageready = 2

            Dim GHINStr As String = DataGridView1.Rows(e.RowIndex).Cells("GHINNumber").Value.ToString

            ' Blank or zero GHIN numbers do nothing. Otherwise the open frmViewer, found by
            ' matching type names among the open forms, is handed the number and the current cell.
            ' If no viewer is open, nothing happens.
            If Val(GHINStr) <> 0 And Trim(GHINStr) <> "" Then

                Dim sFormName As String = GetType(frmViewer).Name
                Dim sFrm As Object = _
                    (From w In My.Application.OpenForms _
                       Where CType(w, Form).GetType.Name = sFormName _
                       Select w).FirstOrDefault()

                If sFrm IsNot Nothing Then
                    CType(sFrm, frmViewer).OpenThisPage(GHINStr, DataGridView1.CurrentCell)
                End If

            End If

        End If

    End Sub

    Private Sub frmGHIN_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

            Dim sFormName As String = GetType(frmViewer).Name
            Dim sFrm As Object = _
                                                (From w In My.Application.OpenForms _
                                                   Where CType(w, Form).GetType.Name = sFormName _
                                                   Select w).FirstOrDefault()

            If sFrm IsNot Nothing Then

                ' The random number is appended as a query string, so the URL differs from one
                ' close to the next and the browser does not reuse a cached copy of the page.
                Dim iRnd As Integer = GetRandomNumber(1, 1000)

                CType(sFrm, frmViewer).WaitForPageLoad(2)

                CType(sFrm, frmViewer).WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html?" & iRnd)
                ' Records which document the viewer now shows.
                sCurrentDocument = "TeeTimes"

            End If
    End Sub

    Private Sub frmGHIN_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim aList As New ArrayList
        pageready = 2

        ' Row-height limits are read from the Settings section of the INI file into shared
        ' variables.
        iMinRowHeight = Int(GetIniSetting("15", sIniFileName, "Settings", "MinRowHeight"))
        iMaxRowHeight = Int(GetIniSetting("50", sIniFileName, "Settings", "MaxRowHeight"))

        ' Clearing columns and rows first makes a reload rebuild the grid from scratch instead of
        ' appending a second set.
        If DataGridView1.Columns.Count > 0 Then
            DataGridView1.Columns.Clear()
        End If

        If DataGridView1.Rows.Count > 0 Then
            DataGridView1.Rows.Clear()

        End If

        ' Each list item is one pipe-separated line. Item 0 holds the column names and data rows
        ' start at item 2, so more than two items means at least one data row.
        LoadArrayFromPage("/GetAllPersonalData.asp?", aList, False)

        If aList.Count > 2 Then

            Dim arrPage() As String
            Dim ic As Integer

            ' Only the first line, the header, is used to build columns.
            For ic = 0 To 0

                arrPage = Split(aList.Item(ic), "|")

                For Each itm In arrPage

                    ' Matching here ignores case, and each column keeps the header text as both
                    ' its name and its header.
                    Select Case LCase(itm)
                        Case "playingstatus"
                            ' Playing status, shirt size and birdie status get fixed drop-down
                            ' lists. Status becomes a check box, and every other field becomes a
                            ' plain text column.
                            Dim cbocolPS As New DataGridViewComboBoxColumn
                            cbocolPS.HeaderText = itm
                            cbocolPS.Name = itm
                            cbocolPS.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, False)
                            cbocolPS.Visible = True
                            cbocolPS.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            cbocolPS.Items.Add("Yes")
                            cbocolPS.Items.Add("No")
                            cbocolPS.Items.Add("Early")
                            cbocolPS.Items.Add("Late")

                            DataGridView1.Columns.Add(cbocolPS)


                        Case "shirtsize"
                            Dim cbocolSS As New DataGridViewComboBoxColumn
                            cbocolSS.HeaderText = itm
                            cbocolSS.Name = itm
                            cbocolSS.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, False)
                            cbocolSS.Visible = True
                            cbocolSS.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            cbocolSS.Items.Add("S")
                            cbocolSS.Items.Add("M")
                            cbocolSS.Items.Add("L")
                            cbocolSS.Items.Add("XL")
                            cbocolSS.Items.Add("XXL")
                            cbocolSS.Items.Add("XXXL")

                            DataGridView1.Columns.Add(cbocolSS)

                        Case "birdiestatus"
                            Dim cbocolBS As New DataGridViewComboBoxColumn
                            cbocolBS.HeaderText = itm
                            cbocolBS.Name = itm
                            cbocolBS.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, False)
                            cbocolBS.Visible = True
                            cbocolBS.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            cbocolBS.Items.Add("Y")
                            cbocolBS.Items.Add("N")

                            DataGridView1.Columns.Add(cbocolBS)

                        Case "status"
                            Dim chkcolTS As New DataGridViewCheckBoxColumn
                            chkcolTS.HeaderText = itm
                            chkcolTS.Name = itm
                            chkcolTS.Visible = True
                            chkcolTS.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView1.Columns.Add(chkcolTS)

                        Case Else

                            Dim colt As New DataGridViewTextBoxColumn
                            colt.HeaderText = itm
                            colt.Name = itm
                            colt.Visible = True
                            colt.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                            DataGridView1.Columns.Add(colt)

                    End Select

                Next

            Next

            DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' Only FirstName, LastName (both read-only) and PersonalHandicap stay visible. The
            ' hidden columns still hold values that the handlers read, such as GHINNumber and
            ' MemberNumber.
            For ic1 As Integer = 0 To DataGridView1.ColumnCount - 1

                Select Case DataGridView1.Columns(ic1).Name
                    Case "FirstName", "LastName"
                        DataGridView1.Columns(ic1).Visible = True
                        DataGridView1.Columns(ic1).ReadOnly = True

                    Case "PersonalHandicap"
                        DataGridView1.Columns(ic1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        DataGridView1.Columns(ic1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case Else
                        DataGridView1.Columns(ic1).Visible = False

                End Select

            Next

            ' These lookups throw if the header line lacks any of the three names.
            DataGridView1.Columns("LastName").HeaderText = "Last"
            DataGridView1.Columns("FirstName").HeaderText = "First"
            DataGridView1.Columns("PersonalHandicap").HeaderText = "GHIN"

            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

            Dim bstatus As Boolean = False

            '*** data
            For i As Integer = 2 To aList.Count - 1
                arrPage = Split(aList.Item(i), "|")
                ' Field 18 is converted to Boolean and back, so text such as "1" or "0" becomes
                ' "True" or "False". Text that cannot convert throws.
                bstatus = arrPage(18)

                arrPage(18) = bstatus

                ' Values fill cells in column order, so each data line must follow the header's
                ' field order.
                DataGridView1.Rows.Add(arrPage)

            Next

            For i As Integer = 0 To DataGridView1.Rows.Count - 1

                ' Members with a positive GHIN number get a yellow handicap cell, and CellLeave
                ' removes the yellow once that cell has been visited.
                If Val(DataGridView1.Rows(i).Cells("GHINNumber").Value.ToString) > 0 Then
                    DataGridView1.Rows(i).Cells("PersonalHandicap").Style.BackColor = Color.Yellow

                End If

            Next

            DataGridView1.RowHeadersVisible = False


        Else
            MB("No Data to Display", False, 0)

        End If

        ' Places the form against the right edge of frmMain, with the same top and height.
        Me.Top = frmMain.Top
        Me.Left = frmMain.Left + frmMain.Width - Me.Width
        Me.Height = frmMain.Height

        Dim iHeight As Integer = 15

        If DataGridView1.RowCount > 0 Then
            ' Splits the space below the headers evenly among the rows and truncates. For example,
            ' a 600-pixel grid with 23-pixel headers and 20 rows gives Int(575 / 20) = 28.
            iHeight = Int((DataGridView1.Height - DataGridView1.ColumnHeadersHeight - 2) / (DataGridView1.RowCount))
            SetGridRowHeight(DataGridView1, iHeight)

        End If

    End Sub

    Private Sub DataGridView1_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting

        If DataGridView1.Columns("PersonalHandicap").Index = e.ColumnIndex Then
            'e.Value Is value to be formatted...
            Dim dHandicap As Decimal
            ' Unparsable text is left as it is. A Nothing value leaves dHandicap at 0 and shows
            ' "0.0", while "12" shows "12.0".
            If e.Value Is Nothing OrElse Decimal.TryParse(e.Value.ToString, dHandicap) Then
                e.Value = dHandicap.ToString("f1")

                ' This line tells the grid that value is formatted
                e.FormattingApplied = True
            End If
        End If

    End Sub

    Private Sub DataGridView1_CellLeave(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
        ' Colors are compared by name, so any yellow cell returns to the default back color once
        ' left. Load sets yellow only on handicap cells.
        If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor.Name.ToString = Color.Yellow.Name.ToString Then
            DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = DataGridView1.RowsDefaultCellStyle.BackColor
        End If
    End Sub

    Private Sub DataGridView1_ColumnWidthChanged(sender As Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged
        Dim totalWidth As Integer

        ' Sizes the form to the visible columns plus a vertical scrollbar, two frame borders and 4
        ' pixels. For example, visible widths of 80, 80 and 50 with a 17-pixel scrollbar and
        ' 4-pixel borders give 210 + 17 + 8 + 4 = 239.
        For x As Integer = 0 To DataGridView1.Columns.Count - 1
            If (DataGridView1.Columns(x).Visible = True) Then
                totalWidth += DataGridView1.Columns(x).Width

            End If

        Next
        Dim scr = DataGridView1.Controls.OfType(Of VScrollBar)().SingleOrDefault()
        totalWidth += SystemInformation.VerticalScrollBarWidth

        Me.Width = totalWidth + (SystemInformation.FrameBorderSize.Width * 2) + 4
    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        bEditing = True
    End Sub

    Private Sub DataGridView1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.MouseLeave
        ' Commits a pending edit when the pointer leaves the grid, so a changed value is stored
        ' even if the user does not move to another cell.
        If bEditing Then
            DataGridView1.EndEdit()
            bEditing = False
        End If
    End Sub

End Class
