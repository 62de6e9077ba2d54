''' <summary>
''' Lets the user pick which report pages to print and how many copies of each, saves those choices
''' to the ini file, then loads each ticked page into a web browser control and prints it. Load
''' builds a grid with one row per setting, read from nine "name,copies,flag" entries. Button1_Click
''' writes the grid back to the same keys, then steps through the ticked rows, navigating frmViewer
''' or frmVersaTab (a local file path when bLocalVersion is set) and waiting in WaitForPageLoad
''' before printing. The shared pageready value carries the wait state (0 waiting, 1 loaded, 2 timed
''' out), and bAutoPrinting is raised for the run.
''' </summary>
Public Class frmAutoPrint
    
    ''' <summary>
    ''' StartTime and NowTime are used only by WaitForPageLoad to measure its ten-second limit.
    ''' </summary>
    Dim StartTime As DateTime
    Dim NowTime As DateTime
    Public sCallingTab As String

    ''' <summary>
    ''' Closes the dialog without saving settings or printing anything.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    Private Sub frmAutoPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim AppSettings As New ArrayList
        Me.CenterToParent()
        Me.BackColor = Color.FromArgb(64, 0, 0)

        DataGridView1.RowHeadersVisible = False

        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        If DataGridView1.Columns.Count > 0 Then DataGridView1.Columns.Clear()
        If DataGridView1.Rows.Count > 0 Then DataGridView1.Rows.Clear()

        ' Keys "0" to "8" under AutoPrintSettings fix the row order, and Button1_Click writes the
        ' rows back under those same index keys; the defaults tick only TeeTimes, at one copy
        ' each.
        AppSettings.Add(GetIniSetting(("TeeTimes,1,True"), sIniFileName, "AutoPrintSettings", "0"))
        AppSettings.Add(GetIniSetting(("ScoreCards,1,False"), sIniFileName, "AutoPrintSettings", "1"))
        AppSettings.Add(GetIniSetting(("Roster,1,False"), sIniFileName, "AutoPrintSettings", "2"))
        AppSettings.Add(GetIniSetting(("Handicaps,1,False"), sIniFileName, "AutoPrintSettings", "3"))
        AppSettings.Add(GetIniSetting(("Results,1,False"), sIniFileName, "AutoPrintSettings", "4"))
        AppSettings.Add(GetIniSetting(("Standings,1,False"), sIniFileName, "AutoPrintSettings", "5"))
        AppSettings.Add(GetIniSetting(("Signup,1,False"), sIniFileName, "AutoPrintSettings", "6"))
        AppSettings.Add(GetIniSetting(("MatchPlayShortReport,1,False"), sIniFileName, "AutoPrintSettings", "7"))
        AppSettings.Add(GetIniSetting(("MatchPlayLongReport,1,False"), sIniFileName, "AutoPrintSettings", "8"))

        Dim sDocSettings() As String

        Dim head1 As New DataGridViewTextBoxColumn()
        head1.HeaderText = "Document"
        head1.Name = "Document"
        head1.Visible = True
        head1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DataGridView1.Columns.Add(head1)

        Dim head2 As New DataGridViewComboBoxColumn()
        head2.HeaderText = "Copies"
        head2.Name = "Copies"
        head2.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, False)
        head2.Visible = True
        head2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Dim i As Integer
        ' The Copies cell shows a value only if it matches one of these strings, "1" to "20".
        For i = 1 To 20
            DirectCast(head2, DataGridViewComboBoxColumn).Items.Add(CStr(i))
        Next
        Me.DataGridView1.Columns.Add(head2)

        Dim cbc As New DataGridViewCheckBoxColumn
        cbc.HeaderText = "Print"
        cbc.Name = "Print"
        cbc.Visible = True
        cbc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DataGridView1.Columns.Add(cbc)

        ' Splits the grid's height below the header evenly among the entries; for example, 300 px
        ' minus a 30 px header over nine entries gives 30 px rows.
        Me.DataGridView1.RowTemplate.Height = (DataGridView1.Height - DataGridView1.ColumnHeadersHeight) / AppSettings.Count

        If AppSettings.Count > 0 Then
            For i = 0 To AppSettings.Count - 1
                sDocSettings = Split(AppSettings(i), ",")
                ' An entry that does not split into exactly three parts gives no row, so the rows
                ' after it move up and are saved under lower keys on the next print.
                If sDocSettings.Length = 3 Then
                    ' CBool throws on text other than True, False or a number, so a hand-edited
                    ' flag can stop the form from loading.
                    DataGridView1.Rows.Add(sDocSettings(0), sDocSettings(1), CBool(sDocSettings(2)))   ' the Print box ticks a Boolean only
                End If
            Next
        End If

        If bUseVersaTab Then
            frmMain.TabControl1.SelectTab("VersaTab")
        Else
            frmMain.TabControl1.SelectTab("CreateTeeTimes")
        End If
        DataGridView1.Columns(0).Width = 125

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim AppSettings As New ArrayList
        
        Dim sDocSettings() As String
        Dim reportloop As Integer
        Dim i As Integer
        ' The random number goes on the URL as a query string, so the address changes between
        ' loads while the file name stays the same.
        Dim WebSiteLoader As Integer = GetRandomNumber(1, 1000)
        ' The original status text is put back after a timeout abort and after a normal finish,
        ' but not when an exception is caught.
        Dim StatusLabelText As String = frmMain.ToolStripStatusLabel5.Text

        Try


            bAutoPrinting = True
            ' The grid rows come back in the same "name,copies,flag" form that Load reads, so the
            ' split below finds the print flag at index 2.
            LoadArrayFromGrid(DataGridView1, AppSettings)
            For i = 0 To AppSettings.Count - 1
                WriteIniSetting(AppSettings(i), sIniFileName, "AutoPrintSettings", i)
            Next
            

            If bUseVersaTab Then
                frmMain.TabControl1.SelectTab("VersaTab")
            Else
                frmMain.TabControl1.SelectTab("CreateTeeTimes")
            End If
            System.Windows.Forms.Application.DoEvents()
            ' Clears any state left over from before, so the first wait starts from "not loaded".
            pageready = 0

            For i = 0 To AppSettings.Count - 1
                sDocSettings = Split(AppSettings(i), ",")
                ' Only rows with Print ticked are loaded and printed; the others are saved but
                ' skipped.
                If CBool(sDocSettings(2)) Then

                    frmMain.ToolStripStatusLabel5.Text = "Loading " & Trim(sDocSettings(0))
                    System.Windows.Forms.Application.DoEvents()
                    If bLocalVersion Then
                        frmViewer.WebBrowser1.Navigate(sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\" & Trim(sDocSettings(0)) & ".html")
                    Else

                        WebSiteLoader = GetRandomNumber(1, 1000)

                        If bUseVersaTab Then

                            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/" & Trim(sDocSettings(0)) & ".html"
                            ' Remote pages get three steps: navigate and wait, refresh, then
                            ' navigate again to the same URL. The wait after the branch then
                            ' covers that last navigation. The last-document setting stores the
                            ' URL without the query string.
                            frmVersaTab.WebBrowser1.Navigate(sWebsitePath & "/Datafiles/" & Trim(sDocSettings(0)) & ".html?" & WebSiteLoader)
                            WaitForPageLoad()
                            frmVersaTab.WebBrowser1.Refresh()

                            System.Windows.Forms.Application.DoEvents()
                            frmVersaTab.WebBrowser1.Navigate(sWebsitePath & "/Datafiles/" & Trim(sDocSettings(0)) & ".html?" & WebSiteLoader)

                        Else

                            My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/" & Trim(sDocSettings(0)) & ".html"
                            frmViewer.WebBrowser1.Navigate(sWebsitePath & "/Datafiles/" & Trim(sDocSettings(0)) & ".html?" & WebSiteLoader)
                            WaitForPageLoad()
                            frmViewer.WebBrowser1.Refresh()

                            System.Windows.Forms.Application.DoEvents()
                            frmViewer.WebBrowser1.Navigate(sWebsitePath & "/Datafiles/" & Trim(sDocSettings(0)) & ".html?" & WebSiteLoader)

                        End If

                    End If
                    
                    sCurrentDocument = Trim(sDocSettings(0))
                    ' WaitForPageLoad resets pageready on entry, so only this last wait decides
                    ' the abort below. A timeout in the earlier wait inside the branch is
                    ' overwritten.
                    WaitForPageLoad()

                    ' A timeout stops the whole run. Pages already sent to the printer stay
                    ' printed, and the flag and status text are reset before leaving.
                    If pageready = 2 Then
                        MB("GALVOVIO could not connect with one or more of the pages you requested to print. Printing Aborted!", False, 0)
                        bAutoPrinting = False
                        frmMain.ToolStripStatusLabel5.Text = StatusLabelText
                        Return
                    End If

                    ' The copies text is converted to an integer for the loop bound; "3" prints
                    ' three times. Each Print call runs only after the page has finished loading.
                    For reportloop = 1 To Trim(sDocSettings(1))
                        frmMain.ToolStripStatusLabel5.Text = "Sending " & Trim(sDocSettings(0)) & " to Printer"
                        System.Windows.Forms.Application.DoEvents()
                        If bUseVersaTab Then
                            frmVersaTab.WebBrowser1.Print()
                        Else
                            frmViewer.WebBrowser1.Print()
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next

                End If
            Next

            ' After printing, the viewer goes back to TeeTimes using the same load steps. The
            ' local path has no wait here.
            If bLocalVersion Then
                frmViewer.WebBrowser1.Navigate(sWriteToPath & myEventData.LeagueName.Replace(" ", "") & "\Datafiles\TeeTimes.html")
            Else

                WebSiteLoader = GetRandomNumber(1, 1000)
                If bUseVersaTab Then
                    My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/TeeTimes.html"
                    frmVersaTab.WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html?" & WebSiteLoader)
                    WaitForPageLoad()
                    frmVersaTab.WebBrowser1.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    frmVersaTab.WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html?" & WebSiteLoader)
                Else
                    My.Settings.frmViewerLastDoc = sWebsitePath & "/Datafiles/TeeTimes.html"
                    frmViewer.WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html?" & WebSiteLoader)
                    WaitForPageLoad()
                    frmViewer.WebBrowser1.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    frmViewer.WebBrowser1.Navigate(sWebsitePath & "/Datafiles/TeeTimes.html?" & WebSiteLoader)
                End If
            End If

            sCurrentDocument = "TeeTimes"
            bAutoPrinting = False
            frmMain.ToolStripStatusLabel5.Text = StatusLabelText

            Me.Close()

        Catch ex As System.Runtime.InteropServices.COMException
            MB("GALVOVIO could not connect with one or more of the pages you requested to print. Printing Aborted! " & ex.ToString(), False, 0)
            Dim WriteError As New ErrorLogger
            WriteError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")

        Catch ex As Exception
            MB("GALVOVIO could not connect with one or more of the pages you requested to print. Printing Aborted! " & ex.ToString(), False, 0)
            Dim WriteError As New ErrorLogger
            WriteError.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")

        End Try

        ' Runs after both the normal finish and a caught exception; the timeout path has already
        ' cleared the flag before its Return.
        bAutoPrinting = False

    End Sub



    ''' <summary>
    ''' Pumps the message queue with DoEvents so that browser events can run, and loops until
    ''' something sets pageready to 1 or ten seconds pass. A timeout leaves 2 for the caller to
    ''' check. A successful load sets pageready back to 0 so the next wait starts clean.
    ''' </summary>
    Private Sub WaitForPageLoad()

        pageready = 0
        StartTime = DateTime.Now
        While pageready < 1
            System.Windows.Forms.Application.DoEvents()

            NowTime = DateTime.Now
            If NowTime.Subtract(StartTime).TotalSeconds > 10 Then
                pageready = 2
                Return
            End If

        End While

        If pageready < 2 Then pageready = 0

    End Sub

    ''' <summary>
    ''' Sets pageready to 1 only when frmViewer's browser reports Complete, whatever control raised
    ''' the event.
    ''' </summary>
    Private Sub PageWaiter(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

        If frmViewer.WebBrowser1.ReadyState = WebBrowserReadyState.Complete Then
            pageready = 1
        End If

    End Sub

    Private Sub Button1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseHover

    End Sub

End Class
