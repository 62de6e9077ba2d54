' Lets the user rename the six pools, tick which ones to display and pick a sort setting. Load
' fills the grid from myPools and keeps a text snapshot of it. Button1 copies the grid back into
' myPools, rebuilds the snapshot to set bPoolsChanged, counts displayed pools into qty, then saves
' and reloads the pools and writes the sort choice to the ini file. Button2 closes without saving.
Option Strict Off
Option Explicit On
Public Class frmPools
    '*********** frmPools *************
    Dim sOriginalPools As String = ""
    Dim sNewPools As String = ""

    ''' <summary>
    ''' Set True only by Button1 when the pool text differs; it is never reset to False here.
    ''' </summary>
    Public bPoolsChanged As Boolean = False

    Private Sub frmPools_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Help.ShowHelp(Me, Application.StartupPath & "\" & "GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/pools.htm")
        hlpevent.Handled = True
    End Sub

    Private Sub frmPools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sVal As String = ""
        DataGridView1.RowHeadersVisible = False

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()

        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Add 3 columns to the grid
        Dim PN As New DataGridViewTextBoxColumn
        PN.HeaderText = "Pool #"
        PN.Name = "PoolNumber"
        PN.Visible = True
        PN.ReadOnly = True
        PN.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(PN)
        '
        Dim PNm As New DataGridViewTextBoxColumn
        PNm.HeaderText = "Pool Name"
        PNm.Name = "PoolName"
        PNm.Visible = True
        PNm.ReadOnly = False
        PNm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(PNm)
        '
        Dim PNC As New DataGridViewCheckBoxColumn
        PNC.HeaderText = "Display"
        PNC.Name = "Display"
        PNC.Visible = True
        PNC.ReadOnly = False
        PNC.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Add(PNC)
        '
        Me.BackColor = Color.FromArgb(192, 255, 192)
        Me.BringToFront()
        Me.AutoSize = True
        Dim strCol() As String
        sOriginalPools = ""

        ' Fixed at six pools, indexes 0 to 5, so myPools.P must hold at least six entries.
        For i As Integer = 0 To 5
            ' Each pool becomes three cells: number, name and used, e.g. "2,Skins,True".
            strCol = New String() {CStr(i + 1), myPools.P(i).name, CStr(myPools.P(i).used)}
            sVal = String.Join(",", strCol)
            sOriginalPools = sOriginalPools & sVal
            ' Add the row of data for this pool
            DataGridView1.Rows.Add(strCol)
        Next i
        ' Now set the height of the datagrid to display all visible rows plus the column Headers
        Dim iHeight As Integer = DataGridView1.ColumnHeadersHeight
        For i As Integer = 0 To DataGridView1.RowCount - 1
            If (DataGridView1.Rows(i).Visible) Then
                iHeight = iHeight + DataGridView1.Rows(i).Height
            End If
        Next
        ' Falls back to "1" when the ini has no SortBy value.
        ComboBox1.Text = GetIniSetting("1", sIniFileName, "Settings", "SortBy")
        DataGridView1.Height = iHeight + 2
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim iCount As Integer = 0
        Dim sVal As String = ""
        sNewPools = ""
        For i As Integer = 0 To 5
            ' A blank name is replaced by a default, e.g. row index 2 becomes "Pool3".
            If DataGridView1.Rows(i).Cells("PoolName").Value = "" Then DataGridView1.Rows(i).Cells("PoolName").Value = "Pool" & CStr(i + 1)

            ' With Option Strict Off, the PoolNumber text "3" minus 1 becomes index 2; since rows
            ' were added in order, this equals i.
            myPools.P(DataGridView1.Rows(i).Cells("PoolNumber").Value - 1).name = DataGridView1.Rows(i).Cells("PoolName").Value
            myPools.P(DataGridView1.Rows(i).Cells("PoolNumber").Value - 1).used = DataGridView1.Rows(i).Cells("Display").Value
            ' Counts the ticked Display boxes, so qty is the number of displayed pools.
            If DataGridView1.Rows(DataGridView1.Rows(i).Cells("PoolNumber").Value - 1).Cells("Display").Value Then iCount += 1
            ' Uses the same number, name and used format as Load, so an untouched grid gives an
            ' equal string.
            sVal = CStr(i + 1) & "," & myPools.P(i).name & "," & CStr(myPools.P(i).used)
            sNewPools = sNewPools & sVal
        Next
        ' Changing only the sort combo does not set the flag.
        If sNewPools <> sOriginalPools Then bPoolsChanged = True
        myPools.qty = iCount
        SavePools(myPools)
        GetPools(myPools)
        WriteIniSetting(ComboBox1.Text, sIniFileName, "Settings", "SortBy")
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
