Imports System.IO
Imports System.Net
Imports System.Text

Public Class frmAddMember
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to True after each add that completes (in both the local and the web path) and never
    ''' cleared in this form, so code that reads it after the form closes can tell whether any
    ''' member was added during the session.
    ''' </summary>
    Public bMemberAdded As Boolean = False

    Private Sub frmAddMember_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' F1 opens the member topic of the help file in the application folder; marking the event
        ' handled stops the request from reaching parent controls.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/member.htm")
        hlpevent.Handled = True
    End Sub

    Private Sub frmAddMember_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting both the minimum and maximum to the designer size stops the user from resizing
        ' the form.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        Me.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.BringToFront()
        Me.AutoSize = True

        Dim sMembers As New ArrayList

        ' The result of this page is only read at element 0 below, which must hold a whole number.
        Call LoadArrayFromPage("/GetLastMemberNumber.asp?", sMembers, False)
        Dim sLastMember As String() = sMembers.ToArray(GetType(String))

        Dim sTees As New ArrayList
        Call LoadArrayFromPage("/GetDistinctTees.asp?", sTees, False)
        Dim sTee As Object
        For Each sTee In sTees
            cmbTee.Items.Add(sTee)
        Next
        ' The next free member number is one past the last one, so a last number of "41" gives 42.
        txtMemberNumber.Text = CInt(sLastMember(0)) + 1
        txtPW.Text = "password"
        ' Clearing the names after the code box fires their TextChanged handlers, which rebuild
        ' the code from empty names and so leave it empty as well.
        txtCode.Text = ""
        txtFirst.Text = ""
        txtLast.Text = ""
        txtHdcp.Text = ""
        txtLast.Focus()
        cboClearance.Text = "1"

        ' Even if it is a local version, we will still want to update this to get current tees and member numbers.
        UpdateMemberList()

    End Sub
    ''' <summary>
    ''' Called on load and again in the Finally of every add attempt, so the list shows the server's
    ''' members whether or not the add worked.
    ''' </summary>
    Public Sub UpdateMemberList()
        Dim sMembers As New ArrayList
        Dim sMember() As String

        Call LoadArrayFromPage("/GetMembers.asp?", sMembers, False)
        lstMembers.Items.Clear()
        For i = 0 To sMembers.Count - 1
            ' Each row is comma separated with the last name in field 1 and the first name in
            ' field 2, so "12,Smith,John" is listed as "Smith, John".
            sMember = Split(sMembers(i), ",")
            lstMembers.Items.Add(sMember(1) & ", " & sMember(2))
        Next
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim sMembers As New ArrayList
        Dim sMember() As String
        Dim bExists As Boolean = False
        ' The member list is fetched again rather than taken from lstMembers, so members added
        ' since the form opened are also checked.
        Call LoadArrayFromPage("/GetMembers.asp?", sMembers, False)
        For i = 0 To sMembers.Count - 1
            sMember = Split(sMembers(i), ",")
            ' Names are compared after trimming both sides; the loop checks every row and does not
            ' stop at the first match.
            If Trim(sMember(1)) = Trim(txtLast.Text) And Trim(sMember(2)) = Trim(txtFirst.Text) Then
                bExists = True
            End If
        Next
        If bExists Then
            MB("That Member already Exists!", False, 0)
            Exit Sub
        End If

        ' Val turns text that isn't numeric into 0, so a blank or invalid handicap still passes
        ' the check; only values of -6 or lower are refused. The player code is not required.
        If Val(txtHdcp.Text) > -6 And Trim(cmbTee.Text) <> "" And Trim(txtLast.Text) <> "" And Trim(txtFirst.Text) <> "" And Trim(txtPW.Text) <> "" Then
            Dim strPage As String = "/AddMember.asp?"
            Try
                Dim myWebRequest As WebRequest = WebRequest.Create(sWebsitePath & strPage)
                myWebRequest.Method = "POST"
                ' Every field is URL escaped so that spaces and ampersands in names cannot break
                ' the form encoded body.
                Dim strPostData As String = "lastname=" & Uri.EscapeDataString(Trim(txtLast.Text))
                strPostData = strPostData & "&firstname=" & Uri.EscapeDataString(Trim(txtFirst.Text))
                strPostData = strPostData & "&membernumber=" & Uri.EscapeDataString(Trim(txtMemberNumber.Text))
                strPostData = strPostData & "&tee=" & Uri.EscapeDataString(Trim(cmbTee.Text))
                strPostData = strPostData & "&myCode=" & Uri.EscapeDataString(Trim(txtCode.Text))
                strPostData = strPostData & "&eh=" & Uri.EscapeDataString(Val(Trim(txtHdcp.Text)))
                strPostData = strPostData & "&pw=" & Uri.EscapeDataString(Trim(txtPW.Text))
                strPostData = strPostData & "&birdiestatus=" & Uri.EscapeDataString("Y")
                strPostData = strPostData & "&playingstatus=" & Uri.EscapeDataString("No")
                strPostData = strPostData & "&clearance=" & Uri.EscapeDataString(CInt(Trim(cboClearance.Text)))
                strPostData = strPostData & "&status=" & Uri.EscapeDataString(True)
                strPostData = strPostData & "&ghinnumber=" & Uri.EscapeDataString(CInt("0"))
                strPostData = strPostData & "&ghinhandicap=" & Uri.EscapeDataString(CInt("0.0"))
                ' In the local branch the POST body built above is never sent; the same values go
                ' into a SQL insert instead.
                If bLocalVersion Then

                    ' Single quotes are doubled because these values are placed inside quoted SQL
                    ' string literals.
                    Dim sLastName As String = Trim(txtLast.Text).Replace("'", "''")
                    Dim sFirstName As String = Trim(txtFirst.Text).Replace("'", "''")
                    Dim sMemberNumber As String = Trim(txtMemberNumber.Text).Replace("'", "''")
                    Dim sPlayerCode As String = Trim(txtCode.Text).Replace("'", "''")
                    Dim sTee As String = Trim(cmbTee.Text).Replace("'", "''")
                    Dim sPW As String = Trim(txtPW.Text).Replace("'", "''")
                    Dim sBirdieStatus As String = "Y"
                    Dim sPlayingStatus As String = "No"
                    Dim sPersonalHandicap As String = Val(Trim(txtHdcp.Text))
                    Dim sClearance As String = Trim(cboClearance.Text)
                    ' Assigning True to a String stores the text "True", which is then written
                    ' unquoted into the SQL.
                    Dim sStatus As String = True
                    Dim sGHINNumber As String = "0"
                    Dim sGHINHandicap As String = "0.0"

                    ' The player code is stored in the eMail1 column, which is the last column in
                    ' the list.
                    Call UpdateLocally("INSERT INTO PersonalData (LastName, FirstName, MemberNumber, Tee, PW, BirdieStatus, PlayingStatus, PersonalHandicap, Clearance, Status, GHINNumber, GHINHandicap, eMail1) VALUES ('" & sLastName & "', '" & sFirstName & "', '" & sMemberNumber & "', '" & sTee & "', '" & sPW & "', '" & sBirdieStatus & "', '" & sPlayingStatus & "', " & sPersonalHandicap & ", " & sClearance & ", " & sStatus & ", " & sGHINNumber & ", " & sGHINHandicap & ", '" & sPlayerCode & "')")

                    txtFirst.Text = ""
                    txtLast.Text = ""
                    txtHdcp.Text = ""
                    txtCode.Text = ""
                    txtPW.Text = "password"
                    txtLast.Focus()
                    bMemberAdded = True
                    ' The member number moves up by one, from 42 to 43 for example, so the next
                    ' member entered gets a new number without reloading.
                    txtMemberNumber.Text = CInt(txtMemberNumber.Text) + 1
                Else
                    Dim strSecurityHash As String = ""
                    strSecurityHash = GetMD5Hash("YOUR_SECURITY_KEY")
                    ' The hash and the data value are appended after the escaping step and are not
                    ' escaped themselves.
                    strPostData = strPostData & "&more=" & strSecurityHash
                    strPostData = strPostData & "&data=" & Uri.EscapeDataString("YOUR_APP_CODE")
                    ' Any apostrophe left in the whole body, including in the appended values, is
                    ' turned into a backtick before it is sent.
                    strPostData = strPostData.Replace("'", "`")
                    Dim encoding As New ASCIIEncoding '  Use UTF8Encoding for XML data
                    ' Once escaped, the body is plain ASCII, so one byte per character is enough
                    ' and ContentLength equals the array length.
                    Dim postByteArray() As Byte = encoding.GetBytes(strPostData)
                    myWebRequest.ContentType = "application/x-www-form-urlencoded"
                    myWebRequest.ContentLength = postByteArray.Length

                    Dim newStream As System.IO.Stream = myWebRequest.GetRequestStream
                    newStream.Write(postByteArray, 0, postByteArray.Length)
                    ' The request stream has to be closed before GetResponse so that the whole
                    ' body is sent first.
                    newStream.Close()
                    Dim ResponseStream As Stream = myWebRequest.GetResponse().GetResponseStream()
                    Using reader As StreamReader = New StreamReader(ResponseStream)

                    ' Only the first line of the reply is read; it is unescaped and shown to the
                    ' user as the result of the add.
                    Call MB(Uri.UnescapeDataString(reader.ReadLine), False, 0)
                    bDataEditorNeedsRefreshed = True
                    txtFirst.Text = ""
                    txtLast.Text = ""
                    txtHdcp.Text = ""
                    txtCode.Text = ""
                    txtPW.Text = "password"
                    txtLast.Focus()
                    bMemberAdded = True
                    txtMemberNumber.Text = CInt(txtMemberNumber.Text) + 1
                    End Using
                End If
            Catch WebEx As System.Net.WebException
                If WebEx.Response IsNot Nothing Then
                    ' The server's error body is read and then dropped; only the exception message
                    ' is logged.
                    Using responseReader As StreamReader = New StreamReader(WebEx.Response.GetResponseStream())
                        Dim internalContent As String = responseReader.ReadToEnd()
                    End Using
                End If
                MB("Unable to upload content..." & strPage, False, 0)
                Dim EL As New ErrorLogger
                EL.WriteToErrorLog(WebEx.Message, WebEx.StackTrace, "Error")
            Finally
                ' This runs after success and after a WebException alike, so the member list and
                ' the ACR data are refreshed on both paths.
                UpdateMemberList()
                GetACRs(sPlayerACRs)
            End Try
        Else
            ' The message lists the fields checked in the condition above, but an invalid handicap
            ' is reported here only when it is -6 or lower.
            Call MB("First Name, Last Name, Handicap, Normal Tee and Password (Temporary) Required", False, 0)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtLast_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLast.Leave
        ' Proper case makes "mcDONALD" into "Mcdonald". Changing the text fires TextChanged, which
        ' rebuilds the player code from the new case.
        txtLast.Text = StrConv(txtLast.Text, VbStrConv.ProperCase)
    End Sub

    Private Sub txtFirst_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirst.Leave
        txtFirst.Text = StrConv(txtFirst.Text, VbStrConv.ProperCase)
    End Sub

    Private Sub txtTee_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        cmbTee.Text = StrConv(cmbTee.Text, VbStrConv.ProperCase)
    End Sub
    Private Sub txtLast_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLast.TextChanged
        ' The code is the first letter of the first name followed by the whole last name, so
        ' "John" and "Smith" give "JSmith"; an empty first name yields just the last name.
        txtCode.Text = Mid(txtFirst.Text, 1, 1) & txtLast.Text
    End Sub

    Private Sub txtFirst_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirst.TextChanged
        ' Both name boxes run the same formula, so the code stays current whichever name is edited
        ' last, and it overwrites anything typed into the code box by hand.
        txtCode.Text = Mid(txtFirst.Text, 1, 1) & txtLast.Text
    End Sub
End Class
