' Maintains special events on the web site: it lists events and active members, lets the user tick
' committee, participant and declined members, and posts new, changed or duplicated events back.
' Members arrive as comma-separated "number,last,first" entries, and events as pipe-separated
' records of eight fields: id, name, date, format, participant numbers, declined numbers,
' completed flag and committee numbers. Choosing an event in the combo copies its record into the
' text boxes and check lists. The update button's caption doubles as the mode: "Add Event" posts
' to the add page, any other caption to the update page. Before saving, the event is fetched again
' and compared with the copy taken at selection.
Option Explicit On

Public Class frmAddEvent
    ''' <summary>
    ''' Cached event records from the last UpdateEvents; GetEventDataFromID searches this copy
    ''' rather than the site.
    ''' </summary>
    Dim myList As New ArrayList
    Dim iCurrentID As Integer
    ''' <summary>
    ''' Record of the event chosen in the combo, kept so BtnUpdate_Click can reuse its id and
    ''' compare its member lists with a fresh copy.
    ''' </summary>
    Dim sSelectedEventData As String

    Private Sub FrmAddEvent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting both limits to the current size keeps the user from resizing the form.
        MinimumSize = Size
        MaximumSize = Size
        AutoSize = True
        BackColor = Color.FromArgb(192, 255, 192)
        chkCompleted.Checked = False
        ' Members must be loaded before events, because selecting the first event checks items in
        ' these lists.
        UpdateMemberList()
        UpdateEvents()
    End Sub
    Sub UpdateMemberList()
        'update the member lists
        Dim aData As New ArrayList
        Dim sFields() As String
        Dim oMem As GALVOVIOVariables.MemberNumName
        ' Each entry is expected as "number,last,first"; CInt throws if the first field is not
        ' numeric.
        LoadArrayFromPage("/GetActive.asp?", aData, False)
        lstMembers.Items.Clear()
        lstParticipants.Items.Clear()
        lstDeclined.Items.Clear()
        For i As Integer = 0 To aData.Count - 1
            sFields = aData(i).Split(","c)
            oMem = New GALVOVIOVariables.MemberNumName
            oMem.MemberNumber = CInt(sFields(0))
            oMem.LastName = sFields(1)
            oMem.FirstName = sFields(2)
            ' The same objects go into all three lists in the same order, so an index names the
            ' same member in each list, which the ItemCheck handlers rely on.
            lstMembers.Items.Add(oMem)
            lstParticipants.Items.Add(oMem)
            lstDeclined.Items.Add(oMem)
        Next
    End Sub

    Private Sub UpdateEvents()
        Dim oEvent As GALVOVIOVariables.EventInfo
        Dim sFields() As String
        myList.Clear()
        cboEvents.Items.Clear()
        ' True here and in CheckEventDataFromID, False for the member list; the three lists are
        ' filled from the entries placed in myList.
        LoadArrayFromPage("/GetSpecialEvents.asp?", myList, True)
        For i As Integer = 0 To myList.Count - 1
            sFields = Split(CStr(myList(i)), "|")
            ' Split returns eight parts only when a record holds exactly seven pipes; any other
            ' line is skipped.
            If UBound(sFields) = 7 Then
                oEvent = New GALVOVIOVariables.EventInfo
                oEvent.Id = CInt(sFields(0))
                oEvent.Name = sFields(1)
                ' Field 6 is the completed flag, so completed events are hidden unless
                ' chkCompleted is ticked.
                If chkCompleted.Checked = False Then
                    If CBool(sFields(6)) = False Then
                        cboEvents.Items.Add(oEvent)
                    End If
                Else
                    cboEvents.Items.Add(oEvent)
                End If

            End If
        Next

        ' Setting SelectedIndex raises CboEvents_SelectedIndexChanged, which loads the first event
        ' into the form.
        If cboEvents.Items.Count > 0 Then
            cboEvents.SelectedIndex = 0
            btnUpdate.Text = "Update Event Data"
            btnDuplicate.Visible = True
        Else
            ' With no events listed the form switches to add mode, and the caption becomes the
            ' flag tested in BtnUpdate_Click and AddSpecialEvent.
            btnUpdate.Text = "Add Event"
            btnDuplicate.Visible = False
            Label1.Text = "Type in a New Event Name"
        End If
    End Sub

    ''' <summary>
    ''' Returns the first cached record whose id matches, or an empty string when none does.
    ''' </summary>
    Private Function GetEventDataFromID(ByVal iID As Integer) As String
        GetEventDataFromID = ""
        Dim sFields() As String
        For icount As Integer = 0 To myList.Count - 1
            sFields = Split(CStr(myList(icount)), "|")
            If UBound(sFields) = 7 Then
                If CInt(sFields(0)) = iID Then
                    GetEventDataFromID = CStr(myList(icount))
                    Exit For
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Same search as GetEventDataFromID, but against a fresh download, so the result shows the
    ''' event as it is on the site now.
    ''' </summary>
    Private Function CheckEventDataFromID(ByVal iID As Integer) As String
        Dim aData As New ArrayList
        Dim sFields() As String
        Dim oEvent As GALVOVIOVariables.EventInfo
        CheckEventDataFromID = ""
        LoadArrayFromPage("/GetSpecialEvents.asp?", aData, True)
        For i As Integer = 0 To aData.Count - 1
            sFields = Split(CStr(aData(i)), "|")
            If UBound(sFields) = 7 Then
                oEvent = New GALVOVIOVariables.EventInfo
                oEvent.Id = CInt(sFields(0))
                oEvent.Name = sFields(1)
                If CInt(sFields(0)) = iID Then
                    CheckEventDataFromID = CStr(aData(i))
                    Exit For
                End If
            End If
        Next
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears every check, then re-checks members named in the selected record: field 7 for the
    ''' committee, 4 for participants, 5 for declined.
    ''' </summary>
    Private Sub CboEvents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEvents.SelectedIndexChanged
        Dim i As Integer
        Dim j As Integer
        Dim sMemberID As String
        Dim sParts() As String
        Dim sCommittee() As String
        Dim sDeclined() As String
        Dim oEvent As GALVOVIOVariables.EventInfo = CType(cboEvents.SelectedItem, GALVOVIOVariables.EventInfo)
        ' Looks up the record again by id, since the combo item holds only the id and name.
        sSelectedEventData = GetEventDataFromID(CInt(oEvent.Id))
        Dim sFields() As String = Split(sSelectedEventData, "|")

        If UBound(sFields) = 7 Then
            txtDate.Text = sFields(2)
            txtFormat.Text = sFields(3)
            chkEventComplete.Checked = CBool(sFields(6))
            ' For example "12,,7" splits into "12", "" and "7"; the empty part is skipped below,
            ' and 12 and 7 are checked.
            sCommittee = Split(sFields(7), ",")

            ' reset 
            For i = 0 To lstMembers.Items.Count - 1
                ' Unchecking raises the ItemCheck handlers with an unchecked value, so no list
                ' changes another here.
                lstMembers.SetItemChecked(i, False)
            Next
            For i = 0 To lstParticipants.Items.Count - 1
                lstParticipants.SetItemChecked(i, False)
            Next
            For i = 0 To lstDeclined.Items.Count - 1
                lstDeclined.SetItemChecked(i, False)
            Next

            For j = 0 To UBound(sCommittee)
                For i = 0 To lstMembers.Items.Count - 1
                    sMemberID = CStr((CType(lstMembers.Items(i), GALVOVIOVariables.MemberNumName)).MemberNumber)
                    If sCommittee(j) <> "" Then
                        If CInt(sMemberID) = CInt(sCommittee(j)) Then
                            lstMembers.SetItemChecked(i, True)
                        End If
                    End If
                Next
            Next

            sParts = Split(sFields(4), ",")
            lstParticipants.SelectedItems.Clear()
            For j = 0 To UBound(sParts)
                For i = 0 To lstParticipants.Items.Count - 1
                    sMemberID = CStr((CType(lstParticipants.Items(i), GALVOVIOVariables.MemberNumName)).MemberNumber)
                    If sParts(j) <> "" Then
                        If CInt(sMemberID) = CInt(sParts(j)) Then
                            ' Checking a participant unchecks the same index in lstDeclined
                            ' through LstParticipants_ItemCheck; declined members are applied
                            ' afterwards, so a member listed in both ends up only declined.
                            lstParticipants.SetItemChecked(i, True)
                        End If
                    End If
                Next
            Next

            sDeclined = Split(sFields(5), ",")
            lstDeclined.SelectedItems.Clear()
            For j = 0 To UBound(sDeclined)
                For i = 0 To lstDeclined.Items.Count - 1
                    sMemberID = CStr((CType(lstDeclined.Items(i), GALVOVIOVariables.MemberNumName)).MemberNumber)
                    If sDeclined(j) <> "" Then
                        If CInt(sMemberID) = CInt(sDeclined(j)) Then
                            lstDeclined.SetItemChecked(i, True)
                        End If
                    End If
                Next
            Next
            ' The labels show a count only when at least one member is checked.
            If lstMembers.CheckedItems.Count > 0 Then
                Label4.Text = "Committee Members = " & lstMembers.CheckedItems.Count
            Else
                Label4.Text = "Committee Members"
            End If
            If lstParticipants.CheckedItems.Count > 0 Then
                Label5.Text = "Participants = " & lstParticipants.CheckedItems.Count
            Else
                Label5.Text = "Participants"
            End If
            If lstDeclined.CheckedItems.Count > 0 Then
                Label6.Text = "Declined Members = " & lstDeclined.CheckedItems.Count
            Else
                Label6.Text = "Declined Members"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds an eight-field record from the form and sends it through AddSpecialEvent, after
    ''' warning if the site's participant or declined lists changed since the event was selected.
    ''' </summary>
    Private Sub BtnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim sLine As String = ""
        Dim eventFields() As String
        Dim sCommittee As String = ""
        Dim sDeclined As String = ""
        Dim sParticipants As String = ""
        Dim sID As String
        Dim oEvent As GALVOVIOVariables.EventInfo
        Dim iResult As Integer
        Dim sCheckData As String
        Dim bEventData As Boolean = False

        eventFields = Split(sSelectedEventData, "|")

        ' before we allow the user to update any event, lets check to see if the membership status has changed...
        ' if it did change, warn the user.
        If cboEvents.SelectedItem IsNot Nothing Then
            oEvent = CType(cboEvents.SelectedItem, GALVOVIOVariables.EventInfo)
            ' Fetches the event again so the comparison below uses current site data.
            sCheckData = CheckEventDataFromID(CInt(oEvent.Id))
        Else
            sCheckData = ""
        End If

        Dim aCurrentEventFields() As String = Split(sCheckData, "|")

        If sCheckData <> "" Then
            ' Only fields 4 and 5, participants and declined, are compared, with surrounding
            ' spaces ignored; other fields may differ without a warning.
            If Trim(aCurrentEventFields(4)) <> Trim(eventFields(4)) Or Trim(aCurrentEventFields(5)) <> Trim(eventFields(5)) Then
                'Member status changed, Warn the user
                bEventData = True
            End If
        End If
        ' 6 is the value treated as "continue", so without a warning the save proceeds; after a
        ' warning it proceeds only if MB returns 6.
        iResult = 6
        If bEventData = True Then
            iResult = MB("Warning! Since you started, a Member's Status has changed at the web site. " & _
                         "We recommend that you select 'No' below to Cancel your Update, close this window " & _
                         "and start again. Do you want to Continue with this Update?", 4, "Update?")
        End If
        If iResult = 6 Then

            ' Joins the checked member numbers with commas and no trailing comma, e.g. members 3
            ' and 8 give "3,8".
            For i As Integer = 0 To lstMembers.CheckedItems.Count - 1
                sID = CStr((CType(lstMembers.CheckedItems(i), GALVOVIOVariables.MemberNumName)).MemberNumber)
                If i = lstMembers.CheckedItems.Count - 1 Then
                    sCommittee = sCommittee & sID
                Else
                    sCommittee = sCommittee & sID & ","
                End If
            Next

            For i As Integer = 0 To lstParticipants.CheckedItems.Count - 1
                sID = CStr((CType(lstParticipants.CheckedItems(i), GALVOVIOVariables.MemberNumName)).MemberNumber)
                If i = lstParticipants.CheckedItems.Count - 1 Then
                    sParticipants = sParticipants & sID
                Else
                    sParticipants = sParticipants & sID & ","
                End If
            Next

            For i As Integer = 0 To lstDeclined.CheckedItems.Count - 1
                sID = CStr((CType(lstDeclined.CheckedItems(i), GALVOVIOVariables.MemberNumName)).MemberNumber)
                If i = lstDeclined.CheckedItems.Count - 1 Then
                    sDeclined = sDeclined & sID
                Else
                    sDeclined = sDeclined & sID & ","
                End If
            Next

            ' At least one committee member is required; the other two lists may be empty.
            If sCommittee = "" Then
                MB("You Need to Select at least one Committee Member", False, 0)
                Exit Sub
            End If
            If btnUpdate.Text = "Add Event" Then
                ' The leading pipe leaves the id field empty, so a new record still has eight
                ' fields.
                sLine = "|" & cboEvents.Text & "|" & txtDate.Text & "|" & txtFormat.Text & "|" & sParticipants & "|" & sDeclined & "|" & _
                        CStr(chkEventComplete.Checked) & "|" & sCommittee

            ElseIf UBound(eventFields) = 7 Then
                ' An existing record keeps its id; if the selected record was malformed, sLine
                ' stays empty and AddSpecialEvent stops at its field count check.
                sLine = eventFields(0) & "|" & cboEvents.Text & "|" & txtDate.Text & "|" & txtFormat.Text & "|" & sParticipants & "|" & sDeclined & "|" & _
                        CStr(chkEventComplete.Checked) & "|" & sCommittee
            End If
            ' Applies to every field, e.g. "Bread & Butter" becomes "Bread and Butter".
            sLine = sLine.Replace("&", "and")
            AddSpecialEvent(sLine)

        End If
    End Sub
    ''' <summary>
    ''' Returns True only after the site's reply has been read; it returns False when the record
    ''' does not split into exactly eight fields or a WebException occurs.
    ''' </summary>
    Private Function AddSpecialEvent(ByVal sEventData As String) As Boolean
        AddSpecialEvent = False
        Dim sNewEventASP As String = "/AddSpecialEvent.asp?"

        'replacing the "'" so it is HTML url friendly
        sEventData = sEventData.Replace("'", "`")

        Dim objStream As IO.Stream
        ' A pipe typed into any field adds a field, so the count check below rejects the record
        ' and nothing is sent.
        Dim sFields() As String = Split(sEventData, "|")

        If sFields.Length <> 8 Then
            Exit Function
        End If

        Try
            ' The same caption flag decides between the add and update pages.
            If btnUpdate.Text = "Add Event" Then
                sNewEventASP = "/AddSpecialEvent.asp?"
            Else
                sNewEventASP = "/UpdateSpecialEvent.asp?"
            End If
            Dim oRequest As System.Net.WebRequest = System.Net.WebRequest.Create(GALVOVIOVariables.sWebsitePath & sNewEventASP)
            oRequest.Method = "POST"

            ' Each value is percent-escaped, so commas, spaces and other reserved characters
            ' survive the form encoding.
            Dim sData As String = "eventname=" & Uri.EscapeDataString(sFields(1))
            sData = sData & "&eventdate=" & Uri.EscapeDataString(sFields(2))
            sData = sData & "&eventformat=" & Uri.EscapeDataString(sFields(3))
            sData = sData & "&yes=" & Uri.EscapeDataString(sFields(4))
            sData = sData & "&no=" & Uri.EscapeDataString(sFields(5))
            sData = sData & "&completed=" & Uri.EscapeDataString(sFields(6))
            sData = sData & "&committee=" & Uri.EscapeDataString(sFields(7))
            If sNewEventASP = "/UpdateSpecialEvent.asp?" Then
                sData = sData & "&ID =" & Uri.EscapeDataString(sFields(0))
            End If

            Dim sHash As String = ""
            sHash = GetMD5Hash("YOUR_CLIENT_KEY_AND_SECRET")
            ' The hash and key travel with every request, for both pages.
            sData = sData & "&more=" & sHash
            sData = sData & "&data=" & Uri.EscapeDataString("YOUR_CLIENT_KEY")


            ' ASCII encoding is safe here because the escaped string holds only ASCII characters.
            Dim encoding As New System.Text.ASCIIEncoding()
            sData = sData.Replace("'", "`")
            Dim byteData As Byte() = encoding.GetBytes(sData)

            oRequest.ContentType = "application/x-www-form-urlencoded"
            oRequest.ContentLength = byteData.Length

            Dim objNewStream As IO.Stream = oRequest.GetRequestStream()

            objNewStream.Write(byteData, 0, byteData.Length)
            objNewStream.Close()

            ' Blocks until the site answers; a failure status surfaces as a WebException, caught
            ' below.
            Dim oResponse As System.Net.WebResponse = oRequest.GetResponse()

            objStream = oResponse.GetResponseStream()
            Using objReader As New IO.StreamReader(objStream)

            ' Only the first line of the reply is shown, after reversing its percent-escaping.
            MB(System.Uri.UnescapeDataString(objReader.ReadLine()), False, 0)
            AddSpecialEvent = True
            End Using
            ' Reloads and reselects the saved event by name; both steps are skipped when the
            ' request fails.
            UpdateEvents()
            SelectEventInCombo(cboEvents, sFields(1))

        Catch ex As System.Net.WebException
            ' The error response is read to its end and closed before the message and log entry.
            If ex.Response IsNot Nothing Then
                Dim responseReader As New System.IO.StreamReader(ex.Response.GetResponseStream())
                responseReader.ReadToEnd()
                responseReader.Close()
                ex.Response.Close()
            End If

            ' Only WebException is caught here; other exceptions pass to the caller.
            MB("Unable to upload content", False, 0)
            Dim elog As New ErrorLogger
            elog.WriteToErrorLog(ex.Message, ex.StackTrace, "Error")
        End Try
    End Function

    ''' <summary>
    ''' Matches on the Name of each item through late binding and selects the first match, so with
    ''' duplicate names the earliest listed event wins.
    ''' </summary>
    Sub SelectEventInCombo(ByVal objCombo As System.Windows.Forms.ComboBox, ByVal TextToFind As String)
        'locates a specific item in a combobox then makes that item in the combobox become selected

        For iCount As Integer = 0 To objCombo.Items.Count - 1
            ' Selecting an item raises CboEvents_SelectedIndexChanged, which reloads the form from
            ' that event.
            If objCombo.Items(iCount).Name = TextToFind Then
                objCombo.SelectedIndex = iCount
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Posts a copy of the selected event under the same name, with the current committee and empty
    ''' participant and declined lists.
    ''' </summary>
    Private Sub BtnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        'This Sub Duplicates the selected event into a new event
        'We then set up to update the new combobox option
        Dim sLine As String = ""
        Dim sID As String
        Dim sCommittee As String = ""
        For i As Integer = 0 To lstMembers.CheckedItems.Count - 1
            sID = CStr((CType(lstMembers.CheckedItems(i), GALVOVIOVariables.MemberNumName)).MemberNumber)
            If i = lstMembers.CheckedItems.Count - 1 Then
                sCommittee = sCommittee & sID
            Else
                sCommittee = sCommittee & sID & ","
            End If
        Next

        If sCommittee = "" Then
            MB("You Need to Select at least one Committee Member", False, 0)
            Exit Sub
        End If

        ' The caption is switched temporarily so AddSpecialEvent posts to the add page and creates
        ' a new record.
        btnUpdate.Text = "Add Event"
        ' instead of getting the name from the user, we are going to use the name of the selected event in the combo
        ' if the user wants to change it, they can edit it the next time they load the UI.

        sLine = "|" & cboEvents.Text & "|" & txtDate.Text & "|" & txtFormat.Text & _
                "|" & "|" & _
                    "|" & CStr(chkEventComplete.Checked) & _
                "|" & sCommittee
        ' The two adjacent pipes in sLine leave fields 4 and 5 empty.
        AddSpecialEvent(sLine)
        ' AddSpecialEvent has already reloaded the list when it succeeded; this reload also runs
        ' when it did not.
        UpdateEvents()
        If cboEvents.Items.Count > 0 Then
            ' Selects the last listed event and highlights its text so the user can retype the
            ' name.
            cboEvents.SelectedIndex = cboEvents.Items.Count - 1
            cboEvents.SelectAll()
            cboEvents.Focus()
        End If
        ' Restores the caption so the next save updates the selected event.
        btnUpdate.Text = "Update Event Data"
    End Sub


    ''' <summary>
    ''' Toggling the box reloads the list with or without completed events.
    ''' </summary>
    Private Sub BhkCompleted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompleted.CheckedChanged
        UpdateEvents()
    End Sub

    ''' <summary>
    ''' Keeps a member from being both participant and declined; unchecking the other list raises
    ''' its handler with an unchecked value, so the calls do not loop.
    ''' </summary>
    Private Sub LstParticipants_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstParticipants.ItemCheck
        If e.NewValue = CheckState.Checked Then lstDeclined.SetItemChecked(e.Index, False)
    End Sub

    ''' <summary>
    ''' Mirror of LstParticipants_ItemCheck, relying on the same member order in both lists.
    ''' </summary>
    Private Sub LstDeclined_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstDeclined.ItemCheck
        If e.NewValue = CheckState.Checked Then lstParticipants.SetItemChecked(e.Index, False)
    End Sub


End Class
