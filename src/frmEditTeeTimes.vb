''' <summary>
''' Lets the user review and edit the event's tee times, shown in DataGridView1 as Number, Time and
''' Note columns and kept in the shared myTeeTimes collection. On load it refills the grid from the
''' stored comma-separated entries when their count matches myEventData.Times. Otherwise it discards
''' them and generates times from myEventData.FirstTime, spaced by myEventData.TeeTimeFrequency
''' minutes. Choosing a new interval recomputes every Time cell, and Update passes the grid and
''' myTeeTimes to Functions.LoadArrayFromGrid before closing.
''' </summary>
Public Class frmEditTeeTimes

    Private Sub frmEditTeeTimes_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/EditTeeTimes.htm")
        hlpevent.Handled = True
    End Sub

    Private Sub frmEditTeeTimes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting both limits to the current size stops the user from resizing the form.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        Me.BackColor = Color.FromArgb(64, 0, 0)
        Me.BringToFront()
        Me.AutoSize = True

        ' Stored entries are reused only when there is exactly one per expected tee time and at
        ' least one is expected. For example, 8 entries with Times = 8 refill the grid, while 7
        ' entries with Times = 8 regenerate it.
        If myTeeTimes.Count = myEventData.Times And myEventData.Times <> 0 Then
            Dim sTeeTimeFields() As String
            Dim dTeeTime As Date
            If DataGridView1.RowCount > 0 Then
                DataGridView1.Rows.Clear()
            End If
            Dim x As Integer = 0

            DataGridView1.RowCount = myTeeTimes.Count
            For Each row In DataGridView1.Rows
                ' Each entry is split as number, time, note, and field 1 must parse as a date or
                ' Convert.ToDateTime throws.
                sTeeTimeFields = Split(myTeeTimes(x), ",")
                dTeeTime = Convert.ToDateTime(sTeeTimeFields(1))
                row.Cells(0).Value = sTeeTimeFields(0)
                row.Cells(1).Value = dTeeTime
                row.Cells(2).Value = sTeeTimeFields(2)
                x += 1
            Next
        Else
            ' After the stored entries are cleared, myTeeTimes stays empty unless Update is later
            ' clicked.
            myTeeTimes.Clear()

            If myTeeTimes.Count = 0 Or myTeeTimes.Count <> myEventData.Times Then
                ' Columns are removed before being added so repeated loads never duplicate them.
                If DataGridView1.ColumnCount > 0 Then
                    DataGridView1.Columns.Clear()
                End If
                Dim Num As New DataGridViewTextBoxColumn
                Num.HeaderText = "Number"
                Num.Name = "Number"
                Num.Width = 55
                Num.ReadOnly = True
                Num.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView1.Columns.Add(Num)

                Dim Tim As New CalendarColumn
                Tim.HeaderText = "Time"
                Tim.Name = "Time"
                Tim.Width = 75
                Tim.ReadOnly = False
                DataGridView1.Columns.Add(Tim)

                Dim Note As New DataGridViewTextBoxColumn
                Note.HeaderText = "Note"
                Note.Name = "Note"
                Note.Width = 120
                Note.ReadOnly = False
                DataGridView1.Columns.Add(Note)

                DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If

            If myEventData.Times > 0 Then
                DataGridView1.RowCount = myEventData.Times
                ComboBox1.Text = myEventData.TeeTimeFrequency
                Dim dTeeTime As Date = Convert.ToDateTime(myEventData.FirstTime)
                Dim loopCount As Integer = 0
                For Each row As DataGridViewRow In DataGridView1.Rows
                    row.Cells(0).Value = "Time " & loopCount + 1

                    ' Row n gets FirstTime plus n times the frequency, so with 8:00 and 10 minutes
                    ' the third row (loopCount 2) is 8:20.
                    row.Cells(1).Value = dTeeTime.AddMinutes(loopCount * myEventData.TeeTimeFrequency)
                    row.Cells(2).Value = ""
                    loopCount += 1
                Next
            Else
                Functions.MB("No Tee Times to Edit. Please set the number of Tee Times in the Setup Event dialog and save the information to the database.", False, 0)
                ' With zero or negative Times there is nothing to generate, so the form closes
                ' after the message.
                Me.Close()
            End If
        End If


    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Val takes the leading number of the text, so text not starting with a digit gives 0 and
        ' every time equals FirstTime. The value is written back to the shared myEventData.
        myEventData.TeeTimeFrequency = Val(ComboBox1.Text)
        Dim dTeeTime As Date = Convert.ToDateTime(myEventData.FirstTime)
        Dim loopCount As Integer = 0
        For Each row In DataGridView1.Rows
            ' Only the Time cells are recomputed, so numbers and notes the user typed stay as they
            ' are.
            row.Cells(1).Value = dTeeTime.AddMinutes(loopCount * myEventData.TeeTimeFrequency)
            loopCount += 1
        Next
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Functions.LoadArrayFromGrid(DataGridView1, myTeeTimes)

        Me.Close()

    End Sub
End Class
