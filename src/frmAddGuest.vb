Imports System.Net
Imports System.IO

''' <summary>
''' Lets the user add, edit or delete a guest for a league round. It loads members, scheduled
''' events, tees and existing guests from server pages, and writes changes either to a local
''' database or by POSTing to the server.
''' </summary>
Public Class frmAddGuest
    ''' <summary>
    ''' Member rows in the form "number,last,first", read from GetActiveMembers and parsed into
    ''' ComboBox1 by UpdateMemberList.
    ''' </summary>
    Dim myList As New System.Collections.ArrayList
    ''' <summary>
    ''' Pipe-delimited guest rows. Field 0 is the member number, 1 the first name, 2 the last name,
    ''' 3 the round date, 4 the handicap, 5 the tee, 6 the follows-member flag and 7 the guest ID. A
    ''' ninth field, 8, holds the event ID when future events are used.
    ''' </summary>
    Dim myGuestList As New System.Collections.ArrayList
    ''' <summary>
    ''' Pipe-delimited scheduled events. Field 0 is the event ID, 1 the date, 3 the course ID and 4
    ''' the start time.
    ''' </summary>
    Dim myDateList As New System.Collections.ArrayList
    ''' <summary>
    ''' True while TSGuest_Click fills the form. Setting txtDate then fires txtDate_TextChanged, and
    ''' this flag stops that handler from blanking the names, handicap and member and switching back
    ''' to Add mode.
    ''' </summary>
    Dim bImportingGuest As Boolean = False
    ''' <summary>
    ''' Set to True after a successful add or update so the caller can tell that the guest list
    ''' changed.
    ''' </summary>
    Public bGuestAdded As Boolean = False

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Handles the guest menu items built in UpdateTheGuestList. It finds the matching row in
    ''' myGuestList, loads it into the form and switches btnAdd to Update mode. If several rows
    ''' share the same name, the last match wins.
    ''' </summary>
    Public Sub TSGuest_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        bImportingGuest = True

        ' Item text is "Last_ First", so "Smith_ John" splits into "Smith" and " John", hence the
        ' Trim calls below. A name that contains an underscore yields more than two parts and
        ' shows the error.
        Dim aStr As String() = Split(sender.text, "_")
        Dim aStr2 As String()

        If aStr.Length = 2 Then
            For d As Integer = 0 To myGuestList.Count - 1
                aStr2 = Split(myGuestList(d), "|")
                ' Only 8- or 9-field rows are accepted; the ninth field is the event ID.
                If aStr2.Length = 8 Or aStr2.Length = 9 Then
                    If Trim(aStr2(2)) = Trim(aStr(0)) And Trim(aStr2(1)) = Trim(aStr(1)) Then
                        Me.Label5.Text = Trim(aStr2(7))
                        Me.txtLast.Text = Trim(aStr2(2))
                        Me.txtFirst.Text = Trim(aStr2(1))
                        ' Assigning txtDate fires txtDate_TextChanged, which rebuilds cboTee. That
                        ' is why the tee is chosen only after this line.
                        Me.txtDate.Text = Convert.ToDateTime(aStr2(3)).ToLongDateString & "-" & aStr2(7)
                        ' If the saved tee is no longer offered for the course, it falls back to
                        ' the first item, which is "<Select>", and asks the user to pick again.
                        If cboTee.Items.Contains(aStr2(5)) Then
                            Me.cboTee.Text = aStr2(5)
                        Else
                            If cboTee.Items.Count > 0 Then
                                Me.cboTee.SelectedIndex = 0
                            End If
                            MB("It Appears the Course may have changed since this Guest was signed up. Please Select a new Tee and Click 'Update'.", False, 0)
                        End If

                        For r As Integer = 0 To Me.ComboBox1.Items.Count - 1
                            ' The member number is compared as text after an integer conversion,
                            ' so the stored field must be written the same way: "42" matches, but
                            ' "042" does not.
                            If CStr(CInt(CStr(CType(Me.ComboBox1.Items(r), MemberNumName).MemberNumber))) = Trim(aStr2(0)) Then
                                Me.ComboBox1.SelectedIndex = r
                            End If
                        Next

                        txtHdcp.Text = Trim(aStr2(4))
                        ' The flag text is converted implicitly to Boolean, so it must read like
                        ' "True" or "False".
                        Me.CheckBox1.Checked = aStr2(6)
                        ' btnAdd_Click chooses UpdateGuest over AddGuest by this caption, and
                        ' sends Label5 as the ID.
                        Me.btnAdd.Text = "Update"
                        Me.btnDelete.Enabled = True
                    End If
                Else
                    MB("Error in Guest Data", False, 0)
                End If
            Next
        Else
            MB("Error Guest List", False, 0)
        End If
        bImportingGuest = False

    End Sub


    Private Sub frmAddGuest_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' F1 opens the guest topic of the help file in the startup folder. Marking the event
        ' handled stops further processing.
        System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/guest.htm")
        hlpevent.Handled = True
    End Sub

    ''' <summary>
    ''' Also called after each add, update or delete to reset the form and reload every list.
    ''' </summary>
    Private Sub frmAddGuest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Equal minimum and maximum sizes keep the window from being resized.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        Me.BackColor = Color.FromArgb(192, 255, 192)
        Me.BringToFront()

        Me.AutoSize = True
        txtFirst.Text = ""
        txtLast.Text = ""
        txtDate.Text = ""
        txtHdcp.Text = "0.0"
        ComboBox1.Text = "<Select>"
        btnDelete.Enabled = False
        btnAdd.Text = "Add"

        ' The same text box holds either a handicap or a quota, depending on the league type.
        If myEventData.LeagueType = LeagueTypes.Slope Then
            Label3.Text = "Handicap"
        Else
            Label3.Text = "Quota"
        End If

        ' The box is hidden when there is more than one flight, but it is still checked below, so
        ' True is sent.
        If myFlights.qty > 1 Then
            CheckBox1.Visible = False
        End If

        myList.Clear()

        LoadArrayFromPage("/GetActiveMembers.asp?", myList, False)

        UpdateMemberList()

        CheckBox1.Checked = True
        ' In future-event mode, ComboBox2 is laid over txtDate so the user picks a scheduled event
        ' instead of typing a date.
        If myEventData.UseFutureEvents Then
            LoadArrayFromPage("/GetFutureScheduledEvents.asp?", Me.myDateList, False)
            Me.txtDate.SendToBack()
            Me.ComboBox2.Items.Clear()
            Me.ComboBox2.Visible = True
            Me.ComboBox2.Top = Me.txtDate.Top
            Me.ComboBox2.Left = Me.txtDate.Left
            Me.LabelEvent.Text = "Select a Future Event"
            Dim theDate As String = ""
            Dim aStr As String()
            ' Pads each event row to eight fields: a 6-field row gets "||" and a 7-field row gets
            ' "|". This keeps index 7 valid.
            For d As Integer = 0 To myDateList.Count - 1

                aStr = Split(myDateList(d), "|")

                If aStr.Length = 6 Then
                    myDateList(d) = myDateList(d) & "||"
                End If
                If aStr.Length = 7 Then
                    myDateList(d) = myDateList(d) & "|"
                End If

                aStr = Split(myDateList(d), "|")
                If aStr(7) = "" Then
                    aStr(7) = "1"
                End If

                If IsDate(aStr(1)) Then
                    ' Item text is "long date - short time", then spaces, then "-ID".
                    ' PickedEventID reads whatever follows the last "-".
                    theDate = "                              -" & aStr(0)
                    ComboBox2.Items.Add(Convert.ToDateTime(aStr(1)).ToLongDateString & " - " & Convert.ToDateTime(aStr(4)).ToShortTimeString & theDate)
                End If
            Next
            ' Selecting index 0 fires ComboBox2_SelectedIndexChanged, which copies the text to
            ' txtDate and so loads guests and tees. The guest list is then refreshed again from
            ' txtDate below.
            If ComboBox2.Items.Count > 0 Then
                ComboBox2.SelectedIndex = 0
                Dim strings As String()
                If Me.txtDate.Text.Contains("-") Then
                    strings = Split(Me.txtDate.Text, "-")
                Else
                    strings = Split(Me.txtDate.Text, "/")
                End If
                If strings(0) <> "" Then
                    If IsDate(strings(0).ToString.Trim) Then
                        UpdateTheGuestList(CDate(strings(0).ToString.Trim), strings(1).ToString.Trim)
                    End If
                End If
            End If
        Else
            Me.LabelEvent.Text = "Next Event Date"
            Me.ComboBox2.Text = myEventData.NextDate
            Me.ComboBox2.Visible = False
            Me.txtDate.Visible = True


            ' The trailing "-" makes the split below return the date plus an empty second part.
            ' The assignment also fires txtDate_TextChanged.
            Me.txtDate.Text = Convert.ToDateTime(myEventData.NextDate).ToLongDateString & "-"
            Dim strings As String()
            If Me.txtDate.Text.Contains("-") Then
                strings = Split(Me.txtDate.Text, "-")
            Else
                strings = Split(Me.txtDate.Text, "/")
            End If
            If IsDate(strings(0).ToString.Trim) Then
                UpdateTheGuestList(CDate(strings(0).ToString.Trim), strings(1).ToString.Trim)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills ComboBox1 from myList. A row with a non-numeric first field, or with fewer than three
    ''' fields, throws here.
    ''' </summary>
    Private Sub UpdateMemberList()
        Dim aMember As MemberNumName
        Dim sMembers As String()

        ComboBox1.Items.Clear()
        For d As Integer = 0 To myList.Count - 1
            sMembers = myList(d).Split(","c)
            aMember = New MemberNumName
            aMember.MemberNumber = CInt(sMembers(0))
            aMember.LastName = sMembers(1)
            aMember.FirstName = sMembers(2)
            ComboBox1.Items.Add(aMember)
        Next
        ComboBox1.Text = "<Select>"


    End Sub

    ''' <summary>
    ''' Rebuilds the guest drop-down menu. The request is keyed on ComboBox2's event ID or on
    ''' myFutureEvent's date rather than on the parameters.
    ''' </summary>
    Private Sub UpdateTheGuestList(ByVal MyDate As DateTime, ByVal MyEventID As String)

        Dim aItem As ToolStripMenuItem
        Dim strings As String()
        Dim iCount As Integer = 0

        ' txtDate is enabled only while the list reloads and is disabled again at the end, so the
        ' date cannot be typed directly.
        txtDate.Enabled = True

        myGuestList.Clear()

        MyEventID = MyEventID


        If myEventData.UseFutureEvents Then
            LoadArrayFromPage("/GetGuestsByEventID.asp?eventid=" & PickedEventID(), myGuestList, False)
        Else
            ' The server receives the date as yyyy-MM-dd regardless of the local date format.
            LoadArrayFromPage("/GetGuests.asp?rounddate=" & Convert.ToDateTime(myFutureEvent.EventDate).ToString("yyyy-MM-dd"), myGuestList, False)
        End If

        ' The menu is cleared first, so repeated calls never duplicate entries.
        tsGuestList.DropDownItems.Clear()
        For d As Integer = 0 To myGuestList.Count - 1
            strings = Split(myGuestList(d), "|")
            If myEventData.UseFutureEvents Then
                ' Rows are filtered again by field 8, so in this mode every row needs nine fields.
                If Trim(strings(8)) = PickedEventID() Then
                    ' The "Last_ First" text is the format TSGuest_Click splits on "_".
                    aItem = New ToolStripMenuItem(strings(2) & "_ " & strings(1), Nothing, AddressOf TSGuest_Click)
                    tsGuestList.DropDownItems.Add(aItem)
                    iCount = iCount + 1
                End If
            Else
                aItem = New ToolStripMenuItem(strings(2) & "_ " & strings(1), Nothing, AddressOf TSGuest_Click)
                tsGuestList.DropDownItems.Add(aItem)
                iCount = iCount + 1
            End If
        Next

        ' An empty menu is disabled rather than left showing nothing.
        If iCount <= 0 Then
            tsGuestList.Enabled = False
        Else
            tsGuestList.Enabled = True
        End If

        txtDate.Enabled = False

    End Sub

    ''' <summary>
    ''' The ID of the scheduled event picked in ComboBox2, whose text ends in "-ID".
    ''' </summary>
    Private Function PickedEventID() As String
        ' Takes the text after the last "-", for example "... 8:00 AM   -15" gives "15". With no
        ' "-", InStrRev returns 0 and the whole text is returned.
        Return Trim(Mid(ComboBox2.Text, InStrRev(ComboBox2.Text, "-") + 1))
    End Function

    ''' <summary>
    ''' Validates the form, then sends the guest as an add or an update. It writes either to the
    ''' local database or to the server, then reloads the form.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim eventid As Integer
        Dim strUrl As String
        Dim strings As String()
        Dim Echo As String
        Dim MemberNum As String = ""
        If ComboBox1.SelectedItem IsNot Nothing Then
            MemberNum = CType(ComboBox1.SelectedItem, MemberNumName).MemberNumber
        End If

        ' A member number exists only when an item is actually selected. Typed text that matches
        ' no item leaves it empty, so the required-fields message appears.
        If MemberNum <> "" And ComboBox2.Text.Trim <> "" And ComboBox1.Text.Trim <> "" And ComboBox1.Text.Trim <> "<Select>" And Trim(txtDate.Text) <> "" And Trim(txtLast.Text) <> "" And Trim(txtFirst.Text) <> "" And Trim(txtHdcp.Text) <> "" Then
            If Me.btnAdd.Text = "Add" Then
                strUrl = "/AddGuest.asp?"
            Else
                strUrl = "/UpdateGuest.asp?"
            End If
            Try
                Dim newstream As Stream
                Dim webStream As Stream
                Dim objRequest As WebRequest = WebRequest.Create(sWebsitePath & strUrl)
                objRequest.Method = "POST"

                ' The event ID comes from the picked event in future mode, otherwise from
                ' myFutureEvent unless its ID is -1, otherwise it is 0.
                If myEventData.UseFutureEvents Then
                    eventid = CInt(PickedEventID())
                ElseIf myFutureEvent.ID <> -1 Then
                    eventid = CInt(myFutureEvent.ID)
                Else
                    eventid = 0
                End If
                ' The date is the part before the first "-" in txtDate and is re-sent as
                ' yyyy-MM-dd.
                strings = Split(txtDate.Text, "-")
                ' Apostrophes become backticks before each value is percent-escaped. The member
                ' number is normalised through CInt, and followsmember is sent as "True" or
                ' "False".
                Dim SentToWebData As String = "lastname=" & Uri.EscapeDataString(txtLast.Text.Replace("'", "`")) & "&firstname=" & Uri.EscapeDataString(txtFirst.Text.Replace("'", "`")) & "&membernumber=" & Uri.EscapeDataString(CStr(CInt(MemberNum))) & "&rounddate=" & Uri.EscapeDataString(Convert.ToDateTime(strings(0).Trim).ToString("yyyy-MM-dd")) & "&handicap=" & Uri.EscapeDataString(txtHdcp.Text) & "&tee=" & Uri.EscapeDataString(Me.cboTee.Text) & "&eventid=" & Uri.EscapeDataString(eventid.ToString) & "&followsmember=" & Uri.EscapeDataString(CType(Me.CheckBox1.Checked, String))

                If strUrl = "/UpdateGuest.asp?" Then
                    ' Label5 holds the ID loaded by TSGuest_Click.
                    SentToWebData = SentToWebData & "&id=" & Uri.EscapeDataString(Me.Label5.Text)
                End If
                If bLocalVersion Then
                    ' A new guest is inserted; only an edited one has an ID to update.
                    If strUrl = "/AddGuest.asp?" Then
                        ' The member number is read with Val from character 45 of ComboBox1's
                        ' text, so this relies on the item's display layout placing the number
                        ' there.
                        UpdateLocally("INSERT INTO Guests (FirstName, LastName, MemberNumber, RoundDate, Handicap, Tee, FollowsMember, EventID) VALUES (?, ?, ?, ?, ?, ?, ?, ?)", txtFirst.Text, txtLast.Text, CStr(CInt(Val(Trim(Mid(ComboBox1.Text, 45))))), txtDate.Text, Val(txtHdcp.Text), Me.cboTee.Text, Me.CheckBox1.Checked, eventid)
                    Else
                        ' Text values have their quotes doubled. The handicap uses the invariant
                        ' culture so its decimal separator is always ".". A non-numeric ID becomes
                        ' 0 through Val.
                        UpdateLocally("UPDATE Guests SET FirstName = '" & txtFirst.Text.Replace("'", "''") & "', LastName = '" & txtLast.Text.Replace("'", "''") & "', MemberNumber = '" & CInt(Val(Trim(Mid(ComboBox1.Text, 45)))) & "', RoundDate = '" & txtDate.Text.Replace("'", "''") & "', Handicap = " & Val(txtHdcp.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & ", Tee = '" & Me.cboTee.Text.Replace("'", "''") & "', FollowsMember = " & Me.CheckBox1.Checked & ",  EventID = " & eventid & " WHERE ID = " & CLng(Val(Me.Label5.Text)))
                    End If
                    bGuestAdded = True

                Else
                    Dim MoreString As String = ""

                    MoreString = GetMD5Hash("YOUR_API_KEY_AND_SECRET")
                    SentToWebData = SentToWebData & "&more=" & MoreString

                    SentToWebData = SentToWebData & "&data=" & Uri.EscapeDataString("YOUR_API_KEY")


                    ' Percent-escaping leaves only ASCII characters in the escaped values, so
                    ' ASCII encoding does not alter them.
                    Dim encoding As New System.Text.ASCIIEncoding() 'Use UTF8Encoding for XML data
                    SentToWebData = SentToWebData.Replace("'", "`")
                    Dim postByteArray() As Byte = encoding.GetBytes(SentToWebData)
                    'Set the content type of the data being posted.

                    objRequest.ContentType = "application/x-www-form-urlencoded"

                    'Set the content length of the string being posted.
                    objRequest.ContentLength = postByteArray.Length
                    ' ContentLength must already match the byte count when the request stream is
                    ' opened and written.
                    newstream = objRequest.GetRequestStream()

                    newstream.Write(postByteArray, 0, postByteArray.Length)
                    newstream.Close()

                    ' An error status from the server throws a WebException, which is handled
                    ' below; the echo message is not shown in that case.
                    Dim objResponse As WebResponse = objRequest.GetResponse()
                    webStream = objResponse.GetResponseStream()

                    ' New stream reader
                    Using sr As New StreamReader(webStream)
                    ' Read the stream
                    Echo = sr.ReadLine()
                    ' Echo the stream
                    MB(Uri.UnescapeDataString(Echo), False, 0)
                    End Using

                    bGuestAdded = True
                End If
                ' Re-running Load returns the form to Add mode and refreshes members, events,
                ' guests and tees.
                Using New WaitCursor
                    Me.frmAddGuest_Load(sender, e)
                End Using
            Catch we As WebException
                ' Closing the error response releases its connection.
                If we.Response IsNot Nothing Then
                    Dim wr As StreamReader = New StreamReader(we.Response.GetResponseStream())
                    Dim line As String
                    line = wr.ReadToEnd
                    wr.Close()
                    we.Response.Close()
                End If
                ' Only web failures are handled here; any other exception, such as a failed number
                ' or date conversion above, is not caught.
                MB("Unable to Upload content..." & strUrl, False, 0)
                Dim err As New ErrorLogger
                err.WriteToErrorLog(we.Message, we.StackTrace, "Error")
            End Try
        Else
            MB("Date, First Name, Last Name, Tee, Member and Handicap ar Required.", False, 0)
        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Focus moves from member to tee to handicap (see cboTee_SelectedIndexChanged). A
        ' programmatic selection in TSGuest_Click also moves focus.
        cboTee.Focus()
        cboTee.SelectAll()
    End Sub

    Private Sub txtFirst_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirst.Leave
        ' Proper case capitalises each word, so "mcdonald" becomes "Mcdonald".
        txtFirst.Text = StrConv(txtFirst.Text, VbStrConv.ProperCase)
    End Sub

    Private Sub txtLast_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLast.Leave
        txtLast.Text = StrConv(txtLast.Text, VbStrConv.ProperCase)
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Sending F1 raises HelpRequested, so the toolbar button and the key open the same topic.
        SendKeys.Send("{F1}")
    End Sub

    ''' <summary>
    ''' Clicks are handled by each drop-down item through TSGuest_Click.
    ''' </summary>
    Private Sub tsGuestList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsGuestList.Click
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Copying the event text into txtDate fires txtDate_TextChanged, which reloads guests and
        ' tees.
        txtDate.Text = ComboBox2.Text
        txtLast.Focus()
        txtLast.SelectAll()

    End Sub


    ''' <summary>
    ''' Reloads the guest menu and rebuilds the tee list for the course of the chosen date. Unless a
    ''' guest is being loaded, it also clears the entry fields.
    ''' </summary>
    Private Sub txtDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.TextChanged
        Dim tees As New System.Collections.ArrayList
        Dim arr As String()

        Dim strings As String()
        If Me.txtDate.Text.Contains("-") Then
            strings = Split(Me.txtDate.Text, "-")
        Else
            strings = Split(Me.txtDate.Text, "/")
        End If


        ' Both checks are evaluated because And does not short-circuit. The call also needs a
        ' second part, which the "-" added by Load and by the event text provides.
        If strings(0) <> "" And IsDate(strings(0).ToString.Trim) Then
            UpdateTheGuestList(CDate(strings(0).ToString.Trim), strings(1).ToString.Trim)
        End If

        If myEventData.UseFutureEvents Then
            Dim aStr As String()
            ' Each event whose date matches at long-date precision rebuilds cboTee from its course
            ' ID in field 3; if several events share a date, the last one wins.
            For d As Integer = 0 To myDateList.Count - 1

                aStr = Split(myDateList(d), "|")

                If aStr.Length = 6 Then
                    myDateList(d) = myDateList(d) & "|"
                End If
                If aStr.Length = 7 Then
                    myDateList(d) = myDateList(d) & "|"
                End If

                aStr = Split(myDateList(d), "|")
                If strings(0) <> "" Then
                    If Convert.ToDateTime(aStr(1)).ToLongDateString = Convert.ToDateTime(strings(0)).ToLongDateString Then
                        LoadArrayFromPage("/GetTees.asp?courseid=" & aStr(3), tees, True)
                        Dim teesArr As String() = tees.ToArray(GetType(System.String))
                        Me.cboTee.Items.Clear()
                        ' "<Select>" is always the first item, which is the fallback used by
                        ' TSGuest_Click.
                        Me.cboTee.Items.Add("<Select>")
                        For Each item As String In teesArr
                            arr = item.Split(",")
                            ' Tee rows with 5, 7 or 8 comma fields are accepted (UBound is the
                            ' count minus one), and field 3 is the tee name.
                            If UBound(arr) = 4 Or UBound(arr) = 6 Or UBound(arr) = 7 Then
                                Me.cboTee.Items.Add(Trim(arr(3)))
                            End If
                        Next
                        cboTee.Text = "<Select>"
                    End If
                End If
            Next
        Else
            ' Without future events, the tees come from the league's next course.
            LoadArrayFromPage("/GetTees.asp?courseid=" & myEventData.NextCourseNum, tees, True)
            Dim teesArr As String() = tees.ToArray(GetType(System.String))
            Me.cboTee.Items.Clear()
            Me.cboTee.Items.Add("<Select>")
            For Each item As String In teesArr
                arr = item.Split(",")
                If UBound(arr) = 4 Or UBound(arr) = 6 Or UBound(arr) = 7 Then
                    Me.cboTee.Items.Add(Trim(arr(3)))
                End If
            Next
            cboTee.Text = "<Select>"
        End If

        ' When a guest is being loaded, its values are kept; otherwise the form returns to a blank
        ' Add entry.
        If bImportingGuest = False Then
            txtFirst.Text = ""
            txtLast.Text = ""
            txtHdcp.Text = "0.0"
            ComboBox1.Text = "<Select>"
            btnDelete.Enabled = False
            btnAdd.Text = "Add"
        End If
    End Sub




    ''' <summary>
    ''' After confirmation, deletes the guest whose ID is in Label5 and reloads the form. The target
    ''' name is the league name lower-cased with spaces removed, so "Tuesday Night" becomes
    ''' "tuesdaynight".
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MB("Are You Sure yo want to Remove this Guest?", vbYesNo, "Are You Sure?") = vbYes Then
            ' Val and CLng turn a blank or non-numeric label into 0.
            Dim sqlCommand As String = "Delete From Guests WHERE ID = " & CLng(Val(Label5.Text))
            SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, sqlCommand)
            frmAddGuest_Load(sender, e)
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub cboTee_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTee.SelectedIndexChanged
        ' The last step of the member, tee, handicap focus chain.
        txtHdcp.Focus()
        txtHdcp.SelectAll()
    End Sub
End Class
