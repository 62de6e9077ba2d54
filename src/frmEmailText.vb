''' <summary>
''' Lets the user pick members from a checked list and then either open the default mail client with
''' a mailto link or copy their email addresses to the clipboard. Load fetches three lists through
''' LoadArrayFromPage: players, active members and a pipe-separated member table. Each member
''' becomes a comma-separated list item. The Playing and Active buttons tick items by matching the
''' member number in each item against the first field of the loaded lists. The radio buttons set
''' the action caption, a default subject and the body length limit.
''' </summary>
Public Class frmEmailText

    Dim mMailServer As String
    Dim mTo As String
    Dim mFrom As String
    Dim mMsg As String

    Dim mSubject As String

    Public iOptionValue As Integer

    ''' <summary>
    ''' Filled in Load with comma-separated rows whose first field is compared with a member number
    ''' by btnPlaying_Click; btnActive_Click does the same with myActiveList.
    ''' </summary>
    Dim myPlayingList As New ArrayList
    Dim myActiveList As New ArrayList

    Private Sub frmEmailText_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' F1 opens the email topic of GALVOVIO.chm in the startup folder. Handled stops the default
        ' help handling.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/email.htm")
        hlpevent.Handled = True
    End Sub

    Private Sub frmEmailText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        BackColor = Color.FromArgb(192, 255, 192)

        AutoSize = True

        CheckedListBox1.Items.Clear()

        Dim lOut() As String

        Dim myList As New ArrayList

        ' With future events, the players come from EventData split on "~". Underscores become
        ' commas so each entry has the same comma layout as the server list. An ID of -1 leaves
        ' the list empty.
        If myEventData.UseFutureEvents Then
            If myFutureEvent.ID > -1 Then
                Dim bPlaying() As String = Split(myFutureEvent.EventData, "~")
                For i As Integer = 0 To bPlaying.Length - 1
                    myPlayingList.Add(bPlaying(i).Replace("_", ","))
                Next
            End If
        Else
            LoadArrayFromPage("/GetPlaying.asp?", myPlayingList, False)
        End If


        LoadArrayFromPage("/GetActive.asp?", myActiveList, False)
        LoadArrayFromPage("/GetAllPersonalData.asp?", myList, False)

        Dim icTR As Integer = 0
        Dim iFirstName As Integer = 0
        Dim iLastName As Integer = 0
        Dim iCellPhone As Integer = 0
        Dim iEmail As Integer = 0
        Dim iMemberNumber As Integer = 0

        ' Row 0 holds the column names, and their positions locate the fields in later rows. For
        ' example, a header of "MemberNumber|FirstName|LastName" gives iMemberNumber = 0,
        ' iFirstName = 1 and iLastName = 2. A column that is not found keeps index 0.
        lOut = Split(myList(0), "|")

        For Each cField As String In lOut
            Select Case LCase(cField)
                Case "membernumber"
                    iMemberNumber = icTR
                Case "firstname"
                    iFirstName = icTR
                Case "lastname"
                    iLastName = icTR
                Case "cellphone"
                    iCellPhone = icTR
                Case "email1"
                    iEmail = icTR
            End Select

            icTR += 1

        Next

        ' Data rows start at index 2, so row 1 is skipped. Each item reads "Last, First, email,
        ' cell, number". The other handlers split it on commas and expect the email at index 2 and
        ' the member number at index 4, so a comma inside any field shifts those positions.
        For i As Integer = 2 To myList.Count - 1
            lOut = Split(myList(i), "|")
            CheckedListBox1.Items.Add(lOut(iLastName) & ", " & lOut(iFirstName) & ", " & LCase(lOut(iEmail)) & ", " & lOut(iCellPhone) & ", " & lOut(iMemberNumber))
        Next

        ' Checking RadioButton1 raises CheckedChanged, which sets the caption, the default subject
        ' and the length limit.
        RadioButton1.Checked = True

    End Sub

    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click

        ' The inner Using disposes msg after sending. Any exception is shown in full in a message
        ' box.
        Dim msg As New System.Net.Mail.MailMessage()

        Try

            'Setup the mail client
            Using client As New System.Net.Mail.SmtpClient()

            'User credentials
            client.Credentials = New System.Net.NetworkCredential("league.sender@mail.example", "SMTP_PASSWORD_PLACEHOLDER")
            client.Port = 25
            client.Host = "smtp.server.com"
            client.EnableSsl = True

            ' Setup the message in the using block
            Using msg

                ' Setup from and to mail address
                msg.From = New System.Net.Mail.MailAddress("league.sender@mail.example")

                'To is the phone service + @ + provider email setup, this one is for AT&T
                msg.To.Add("5550100123@txt.att.net")

                'SMS subject and body
                msg.Subject = "SMS Text Message"
                msg.Body = "Text Message Here ..."

                ' Send the message
                client.Send(msg)

                MsgBox("Text Message sent successfully!")

            End Using
            End Using

        Catch ex As Exception
            'If an error occured, catch it here
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            btnAction.Text = "Send Email --->>>"
            lblText.Text = "Subject"
            ' The default subject is filled only when the box is empty, so switching modes keeps a
            ' typed subject.
            If txtSubject.Text = "" Then
                txtSubject.Text = "Golf " & myEventData.NextDate
            End If
            txtText.MaxLength = 32767
        ElseIf RadioButton2.Checked Then
            btnAction.Text = "Send Text --->>>"
            lblText.Text = "Subject"
            If txtSubject.Text = "" Then
                txtSubject.Text = "Golf " & myEventData.NextDate
            End If
            ' A text message body is limited to 160 characters, while email allows up to 32767.
            txtText.MaxLength = 160
        End If
    End Sub

    Private Sub btnActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActive.Click

        Dim lOut() As String
        Dim lOutPlayers() As String

        ' All checks are cleared first, so only members found in the active list remain ticked.
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, False)
        Next

        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            lOut = Split(CheckedListBox1.Items.Item(i), ",")
            For j As Integer = 0 To myActiveList.Count - 1
                lOutPlayers = Split(myActiveList(j), ",")
                ' Trim removes the space left by the ", " joins, so " 12" matches "12".
                If Trim(lOutPlayers(0)) = Trim(lOut(4)) Then
                    CheckedListBox1.SetItemChecked(i, CheckState.Checked)
                End If
            Next
            ' The caption switches to "De-Select All" once anything is checked. It is not reset to
            ' "Select All" when nothing matches.
            If CheckedListBox1.CheckedItems.Count > 0 Then
                btnAll.Text = "De-Select All"
            End If
        Next

    End Sub

    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        ' The button toggles on its own caption text, so these strings must match the captions set
        ' elsewhere exactly.
        If btnAll.Text = "Select All" Then
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, CheckState.Checked)
            Next
            btnAll.Text = "De-Select All"
        Else
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next
            btnAll.Text = "Select All"
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnPlaying_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaying.Click

        Dim lOut() As String
        Dim lOutPlayers() As String

        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, False)
        Next

        ' This works like btnActive_Click but matches against myPlayingList.
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            lOut = Split(CheckedListBox1.Items.Item(i), ",")
            For j As Integer = 0 To myPlayingList.Count - 1
                lOutPlayers = Split(myPlayingList(j), ",")
                If Trim(lOutPlayers(0)) = Trim(lOut(4)) Then
                    CheckedListBox1.SetItemChecked(i, CheckState.Checked)
                End If
            Next
            If CheckedListBox1.CheckedItems.Count > 0 Then
                btnAll.Text = "De-Select All"
            End If
        Next

    End Sub

    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click

        Dim sListTemp As String = ""

        Dim lOut() As String

        Dim bError As Boolean = False

        For i As Integer = 0 To CheckedListBox1.CheckedItems.Count - 1
            lOut = Split(CheckedListBox1.CheckedItems(i).ToString(), ",")
            If IsValidEmail(Trim$(lOut(2))) Then
                If Trim$(lOut(2)) <> "" Then
                    sListTemp = sListTemp + Trim$(lOut(2)) + ","
                End If
            Else
                bError = True
            End If
        Next

        If bError Then
            MB("Warning: One or more members email address is invalid." & vbCrLf & vbCrLf & "Only valid email addresses will be added to your recipient list.", False, 0)
        End If

        ' EscapeDataString encodes spaces and line breaks so the subject and body survive inside
        ' the mailto URI. The website path is added after a blank line, and the form then closes.
        System.Diagnostics.Process.Start("mailto:" & sListTemp & "?subject=" & Uri.EscapeDataString(txtSubject.Text) & "&body=" & Uri.EscapeDataString(txtText.Text & vbCrLf & vbCrLf & sWebsitePath))
        Me.Close()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click

        Dim sListTemp As String = ""

        Dim lOut() As String

        Dim bError As Boolean = False

        For i As Integer = 0 To CheckedListBox1.CheckedItems.Count - 1
            lOut = Split(CheckedListBox1.CheckedItems(i).ToString(), ",")
            ' This uses the same filtering as btnCreate_Click, so both handlers produce identical
            ' recipient strings.
            If IsValidEmail(Trim$(lOut(2))) Then
                If Trim$(lOut(2)) <> "" Then
                    sListTemp = sListTemp + Trim$(lOut(2)) + ","
                End If
            Else
                bError = True
            End If
        Next

        If bError Then
            MB("Warning: One or more members email address is invalid." & vbCrLf & vbCrLf & "Only valid email addresses will be added to your recipient list.", False, 0)
        End If

        ' The clipboard is cleared even when no valid address was found, so an empty selection
        ' leaves it empty.
        Clipboard.Clear()
        If sListTemp <> "" Then
            Clipboard.SetText(sListTemp)
        End If

    End Sub

End Class
