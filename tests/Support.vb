<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' forms on one UI thread with a message loop, answers the modal dialogs the jobs open
''' as a user would, and starts the main window on the Demo League of the league-site stand-in.
''' </summary>
Public Module Support
    Public Const DemoCode As String = "DEMO-2026"
    Public Const DemoSite As String = "http://www.leaguehost.example/sites/demoleague"
    ''' <summary>The text of every message box shown during the current Ui call.</summary>
    Public Messages As New List(Of String)
    Private uiHost As Control
    Private ReadOnly handlers As New List(Of Func(Of Form, Boolean))
    Private ReadOnly seen As New Dictionary(Of Form, Date)

    ''' <summary>Runs act on the UI thread and rethrows what it throws; then forgets unused answers.</summary>
    Public Sub Ui(ByVal act As Action)
        If uiHost Is Nothing Then StartUiThread()
        Dim err As Exception = Nothing
        uiHost.Invoke(New Action(Sub()
                                 Messages.Clear()
                                 Try
                                     act()
                                 Catch ex As Exception
                                     err = ex
                                 Finally
                                     handlers.Clear()
                                 End Try
                             End Sub))
        If err IsNot Nothing Then Throw New Exception(err.ToString(), err)
    End Sub

    Private Sub StartUiThread()
        Dim ready As New Threading.ManualResetEvent(False)
        Net.ServicePointManager.DefaultConnectionLimit = 64    ' as the program's App.config sets it
        Dim t As New Threading.Thread(Sub()
                                          uiHost = New Control()
                                          Dim h As IntPtr = uiHost.Handle
                                          Dim watch As New Timer With {.Interval = 150}
                                          AddHandler watch.Tick, AddressOf Watch_Tick
                                          watch.Start()
                                          ready.Set()
                                          Application.Run()
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Answers the next modal form of type T with act, as the user would.</summary>
    Public Sub OnModal(Of T As Form)(ByVal act As Action(Of T))
        ' The answer is posted, not run in the timer's tick, so that the timer goes on ticking for
        ' the dialogs that this answer opens.
        handlers.Add(Function(f As Form)
                         If Not TypeOf f Is T Then Return False
                         seen(f) = Date.MaxValue     ' not closed as unanswered while the answer runs
                         uiHost.BeginInvoke(New Action(Sub()
                                                           Try
                                                               act(CType(f, T))
                                                           Finally
                                                               If seen.ContainsKey(f) Then seen(f) = Now
                                                           End Try
                                                       End Sub))
                         Return True
                     End Function)
    End Sub

    ''' <summary>Answers the next message box with its button of that text (OK, Yes, No or Cancel).</summary>
    Public Sub AnswerMB(ByVal sButton As String)
        OnModal(Of frmMyMsgBox)(Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = sButton).PerformClick())
    End Sub

    ' Hands each new modal form to the first answer that takes it. A message box nobody answers is
    ' closed with its OK or No after a while so that no test hangs; its text stays in Messages.
    Private Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each k As Form In seen.Keys.Where(Function(x) Not x.Visible).ToList()
            seen.Remove(k)      ' a default instance shown again counts as new
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            If Not seen.ContainsKey(f) Then
                seen(f) = Now
                If TypeOf f Is frmMyMsgBox Then Messages.Add(CType(f, frmMyMsgBox).TextBox1.Text)
            End If
            Dim h As Func(Of Form, Boolean) = handlers.FirstOrDefault(Function(x) x(f))
            If h IsNot Nothing Then
                handlers.Remove(h)
            ElseIf seen(f) < Now.AddSeconds(-3) Then
                ' OK or No first; a dialog that stays open after that is cancelled, then closed.
                Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Visible AndAlso (x.Text = "OK" Or x.Text = "No"))
                If seen(f) < Now.AddSeconds(-6) Then b = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Visible AndAlso x.Text = "Cancel")
                Dim bClose As Boolean = b Is Nothing OrElse seen(f) < Now.AddSeconds(-9)
                Console.WriteLine("Unanswered " & f.GetType().Name & " '" & f.Text & "': " & If(bClose, "closed", b.Text))
                If bClose Then seen(f) = Now
                uiHost.BeginInvoke(New Action(Sub() If bClose Then f.Close() Else b.PerformClick()))
            End If
            Exit For
        Next
    End Sub

    ''' <summary>Pumps the UI thread's messages for a while (pages load and note windows close).</summary>
    Public Sub Pump(ByVal iMilliseconds As Integer)
        Dim t As Date = Now.AddMilliseconds(iMilliseconds)
        While Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Presses a key on a control as the user does: the control has the focus, and the key's message
    ''' goes the way the message loop hands it on, to the form's key handling and then to the control.</summary>
    Public Sub PressKey(ByVal c As Control, ByVal k As Keys)
        Dim m As Message = Message.Create(c.Handle, &H100, New IntPtr(k), IntPtr.Zero)     ' WM_KEYDOWN
        c.Focus()
        If Not c.PreProcessMessage(m) Then c.WindowTarget.OnMessage(m)
    End Sub

    ''' <summary>Clicks a control at the point, as the user does: the real pointer is put there (so Mono raises
    ''' what it raises for the user, such as MouseLeave when a grid cell's editor opens under the pointer), and the
    ''' button messages go to the control under it.</summary>
    Public Sub ClickAt(ByVal c As Control, ByVal p As Drawing.Point, Optional ByVal bDouble As Boolean = False)
        Cursor.Position = c.PointToScreen(p)
        Pump(100)
        ' WM_LBUTTONDOWN, WM_LBUTTONUP; a double-click's second press comes as WM_LBUTTONDBLCLK
        For Each iMsg As Integer In If(bDouble, {&H201, &H202, &H203, &H202}, {&H201, &H202})
            c.WindowTarget.OnMessage(Message.Create(c.Handle, iMsg, New IntPtr(If(iMsg = &H202, 0, 1)), New IntPtr(p.Y << 16 Or p.X)))
            Pump(100)
        Next
    End Sub

    ''' <summary>Clicks a grid row's header (twice for a double-click), as the user does to pick the row.</summary>
    Public Sub ClickRowHeader(ByVal g As DataGridView, ByVal r As DataGridViewRow, Optional ByVal bDouble As Boolean = False)
        Dim b As Drawing.Rectangle = g.GetRowDisplayRectangle(r.Index, False)
        ClickAt(g, New Drawing.Point(g.RowHeadersWidth \ 2, b.Y + b.Height \ 2), bDouble)
    End Sub

    ' The X keyboard, where Mono reads the modifier keys of a click: XTest presses a key there as xdotool does.
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal sName As IntPtr) As IntPtr
    Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (ByVal d As IntPtr, ByVal keysym As IntPtr) As Byte
    Private Declare Function XFlush Lib "libX11.so.6" (ByVal d As IntPtr) As Integer
    Private Declare Function XTestFakeKeyEvent Lib "libXtst.so.6" (ByVal d As IntPtr, ByVal keycode As UInteger, ByVal bPress As Boolean, ByVal delay As IntPtr) As Integer

    ''' <summary>Holds Ctrl down while clicking a grid row's header, as the user does to add the row to those selected.</summary>
    Public Sub CtrlClickRowHeader(ByVal g As DataGridView, ByVal r As DataGridViewRow)
        Static d As IntPtr = XOpenDisplay(IntPtr.Zero)
        Dim k As Byte = XKeysymToKeycode(d, New IntPtr(&HFFE3))       ' Control_L
        Cursor.Position = g.PointToScreen(New Drawing.Point(g.RowHeadersWidth \ 2, 0))
        For Each bDown As Boolean In {True, False}
            XTestFakeKeyEvent(d, k, bDown, IntPtr.Zero)
            XFlush(d)
            Pump(200)
            If bDown Then ClickRowHeader(g, r)
        Next
    End Sub

    ''' <summary>Clicks the middle of a grid cell, types the text and presses Enter (each key goes where the keyboard
    ''' sends it: to the cell's editor once it is open), then moves the pointer off the grid, as the user does. Without
    ''' bEnter the edit stays open under the pointer, for a click elsewhere to end it.</summary>
    Public Sub ClickCell(ByVal g As DataGridView, ByVal c As DataGridViewCell, Optional ByVal sText As String = Nothing, Optional ByVal bEnter As Boolean = True)
        Dim r As Drawing.Rectangle = g.GetCellDisplayRectangle(c.ColumnIndex, c.RowIndex, False)
        ClickAt(g, New Drawing.Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
        If sText IsNot Nothing Then
            For Each ch As Char In sText
                Dim t As Control = If(g.EditingControl, g)
                Dim m As Message = Message.Create(t.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)    ' WM_CHAR
                If Not t.PreProcessMessage(m) Then t.WindowTarget.OnMessage(m)
                Pump(100)
            Next
            If Not bEnter Then Exit Sub
            PressKey(If(g.EditingControl, g), Keys.Enter)
        End If
        Cursor.Position = g.PointToScreen(New Drawing.Point(r.X, -3))
        Pump(300)
    End Sub

    ''' <summary>The names of a grid's visible text columns that are narrower than a cell's text (the text cut off).</summary>
    Public Function Narrow(ByVal g As DataGridView) As String
        Return String.Join(",", g.Columns.OfType(Of DataGridViewTextBoxColumn).Where(Function(c) c.Visible AndAlso g.Rows.Cast(Of DataGridViewRow).Any(
            Function(r) c.Width < TextRenderer.MeasureText(Convert.ToString(r.Cells(c.Index).FormattedValue), r.Cells(c.Index).InheritedStyle.Font, Drawing.Size.Empty, TextFormatFlags.NoPadding).Width)).Select(Function(c) c.Name))
    End Function

    ''' <summary>
    ''' The main window on the Demo League, started once: the league's ini is written as frmSetup writes
    ''' it after a quick setup, then frmMain loads the league and builds its tabs. Call on the UI thread.
    ''' </summary>
    Public Function Main() As frmMain
        Dim f As frmMain = MyProject.Forms.frmMain
        If f.Visible AndAlso sCurrentLeague <> "Demo League" Then
            f.Close()
            Pump(300)
            f = MyProject.Forms.frmMain
        End If
        If Not f.Visible Then
            Dim sFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GarraRo\"
            If GetIniSettingNoCreate(sFolder & "GarraRo.ini", "CurrentLeague", "Name") = "NOT_FOUND" Then
                WriteIniSetting(DemoCode, sFolder & "Demo League.ini", "Settings", "AccessCode")
                WriteIniSetting(DemoSite, sFolder & "Demo League.ini", "Settings", "WebAddress")
                WriteIniSetting("Demo League", sFolder & "GarraRo.ini", "CurrentLeague", "Name")
                WriteIniSetting("Demo League", sFolder & "GarraRo.ini", "Leagues", "1")
            End If
            f.Show()
            Pump(500)
        End If
        Return f
    End Function

    ''' <summary>Scheduled events on or off (the league's setting) and VersaTab on or off; the main window is
    ''' closed, and reopened with them when scheduled events are on (then returned).</summary>
    Public Function ScheduledEvents(ByVal bOn As Boolean, ByVal bVersa As Boolean) As frmMain
        myEventData.UseFutureEvents = bOn
        UpdateEventData()
        WriteIniSetting(bVersa, sIniFileName, "Settings", "UseVersaTab")
        Main().Close()
        Pump(300)
        Return If(bOn, Main(), Nothing)
    End Function

    ''' <summary>Rows of a league table, read through the program's own client.</summary>
    Public Function Rows(ByVal sSQL As String) As ArrayList
        Dim myList As New ArrayList
        LoadArrayFromTable(sSQL, myList)
        Return myList
    End Function

    ''' <summary>The rows of a one-column query, as strings.</summary>
    Public Function Col(ByVal sSQL As String) As List(Of String)
        Return Rows(sSQL).Cast(Of String).ToList()
    End Function

    ''' <summary>Three active members, iFirst to iFirst + 2 (Ann Able, Bob Baker, Cy Cole, tee White, with an
    ''' e-mail address), for the jobs that pick members (a job's precondition).</summary>
    Public Sub AddMembers(ByVal iFirst As Integer)
        For Each m In {iFirst & ",'Ann','Able'", iFirst + 1 & ",'Bob','Baker'", iFirst + 2 & ",'Cy','Cole'"}
            SendSQL(sCurrentLeague, "INSERT INTO PersonalData (MemberNumber, FirstName, LastName, Tee, SlopeIndex, eMail1) SELECT " & m & ", 'White', 12.4, 'm@example.com' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM PersonalData WHERE MemberNumber = " & m.Split(","c)(0) & ")")
        Next
    End Sub

End Module
