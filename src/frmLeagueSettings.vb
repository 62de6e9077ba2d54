' A league settings dialog that shows and saves one league's options, and lets the user switch,
' add, delete or edit leagues from a menu built at run time. Load fills the combo boxes, builds
' the menu from the "Leagues" section of the base ini file and calls ReadSettings, which copies
' values from the league's ini file and myEventData into the controls. Button1 copies the controls
' back and saves them. The menu handlers change shared globals such as sIniFileName, sWebsitePath,
' sAccessCode and the base ini's CurrentLeague name, then re-read settings so the controls follow
' the newly chosen league. When the caller sets bQuickSetup before showing the form, Load goes
' straight to the add-league path, which ends by pressing Button1.
Imports System.IO

Public Class frmLeagueSettings
    ''' <summary>
    ''' League type is shown as RadioButton1 when it is 1 and RadioButton2 when it is 2; Button1
    ''' sets it from LeagueTypes.Slope or LeagueTypes.Quota.
    ''' </summary>
    Public iLeagueType As Long
    ''' <summary>
    ''' Read only in Load and MenuClick2, so the caller must set it before the form loads.
    ''' </summary>
    Public bQuickSetup As Boolean = False

    ''' <summary>
    ''' References to the four top-level menus, kept so they can be removed on close and before a
    ''' reload, and so Load can disable the Leagues menu.
    ''' </summary>
    Private item1 As ToolStripMenuItem
    Private item2 As ToolStripMenuItem
    Private item3 As ToolStripMenuItem
    Private item4 As ToolStripMenuItem
    Private sNotes As String


    Private Sub frmLeagueSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ReadOptionalMessageBoxSettings()
        ' Drops the four menus built by CreateMenu from the strip.
        MenuStrip1.Items.Remove(item1)
        MenuStrip1.Items.Remove(item2)
        MenuStrip1.Items.Remove(item3)
        MenuStrip1.Items.Remove(item4)
    End Sub
    Private Sub frmLeagueSettings_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the settings topic of the help file in the startup folder; setting Handled stops
        ' the default help handling.
        Help.ShowHelp(Me, Application.StartupPath & "\GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/settings.htm")
        hlpevent.Handled = True
    End Sub
    Private Sub frmLeagueSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sLeague As String, i As Integer
        ' The form stays hidden while it is built, and equal minimum and maximum sizes lock its
        ' size.
        Me.Visible = False
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        Me.BackColor = Color.FromArgb(192, 255, 192)
        Me.BringToFront()
        Me.AutoSize = True
        ' Cleared so that ReadSettings alone decides which radio button is checked; a league type
        ' other than 1 or 2 leaves RadioButton1 unchecked.
        RadioButton1.Checked = False
        CreateMenu()
        'Load Max Scores. Rounds to play
        For i = 1 To 20
            ' The lists must be filled before ReadSettings sets their Text from myEventData.
            cmbMaxScores.Items.Add(i)
        Next i
        'Load Usable Scores
        For i = 1 To 10
            cmbUsableScores.Items.Add(i)
        Next i
        ReadSettings()


        'Make sure there is more than one league 
        i = 1
        ' Keys 1, 2, … are read until NOT_FOUND, so i ends one past the last league; with leagues
        ' 1 to 3, key 4 is missing and i is 4, and i = 2 means exactly one league.
        sLeague = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i)
        While sLeague <> "NOT_FOUND"
            i = i + 1
            sLeague = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i)
        End While
        If i = 2 Then 'Only one league
            item1.Enabled = False
        End If
        sNotes = If(myEventData.Notes, "") ' So doesn't include <Nothing>
        ' DoEvents lets pending messages run before MenuClick2, which in quick mode skips frmLink
        ' and finishes by clicking Button1.
        If bQuickSetup Then 'Get Quickest Setup Up
            Application.DoEvents()
            MenuClick2(sender, e)
        End If
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Setting the three ini-backed check boxes raises their CheckedChanged handlers whenever the
    ''' value changes, and those handlers write straight back to the ini file. chkFE is set after
    ''' chkVersa, so the stored UseFutureEvents wins over the chkFE check that chkVersa forces.
    ''' </summary>
    Private Sub ReadSettings()
        Using New WaitCursor
            'Display Season Setup 
            'Display the settings from the ini file
            If bUseGalvovioESHandicap Then
                chkUseGALVOVIO.Checked = True
            Else
                chkUseGALVOVIO.Checked = False
            End If
            ' The stored text must be convertible by CBool, for example "True" or "False".
            chkSaveDocs.Checked = CBool(GetIniSetting("False", sIniFileName, "Settings", "SaveDocuments"))
            chkVersa.Checked = CBool(GetIniSetting("False", sIniFileName, "Settings", "UseVersaTab"))
            chkActive.Checked = CBool(GetIniSetting("False", sIniFileName, "Settings", "CreateActiveCards"))

            txtAccess.Text = GetIniSetting("No String", sIniFileName, "Settings", "AccessCode")
            txtWebAddress.Text = GetIniSetting("No String", sIniFileName, "Settings", "WebAddress")
            txtLeagueName.Text = myEventData.LeagueName
            txtTeeSheetHeader.Text = myEventData.TeeSheetHeader
            txtTeeSheetPlayer.Text = myEventData.TeeSheetPlayer
            txtTeeNoteHeader.Text = myEventData.TeeSheetNote
            iLeagueType = myEventData.LeagueType
            cmbUsableScores.Text = myEventData.UseableScores
            cmbMaxScores.Text = myEventData.MaxScores
            ' Fiscal is stored by Button1 as the picker's display text and must parse back here,
            ' or DateTime.Parse throws.
            DateTimePicker1.Value = DateTime.Parse(myEventData.Fiscal)
            chk9Hole.Checked = myEventData.NineHoleLeague
            chkPersonal.Checked = myEventData.UsePersonalHdcp
            chkAlwaysRandom.Checked = myEventData.AllRandom
            chkFE.Checked = myEventData.UseFutureEvents
            txtPot.Text = myEventData.Pot
            txtMaxHdcp.Text = myEventData.MaxHdcp
            ' Keeps the global access code in step with what the text box shows.
            sAccessCode = txtAccess.Text
            Select Case iLeagueType
                Case 1
                    RadioButton1.Checked = True
                Case 2
                    RadioButton2.Checked = True
            End Select
        End Using
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The access code and web address go to the ini file at once, before the event data fields are
    ''' filled.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        bGameSelected = False
        Using New WaitCursor    ' E138 A1137 

            WriteIniSetting(txtAccess.Text, sIniFileName, "Settings", "AccessCode")
            WriteIniSetting(txtWebAddress.Text, sIniFileName, "Settings", "WebAddress")

            sAccessCode = txtAccess.Text
            ' GetEventData runs before the control values are copied into myEventData, so those
            ' assignments are what UpdateEventData stores.
            GetEventData(myEventData)
            ' With neither button checked, iLeagueType keeps the value ReadSettings loaded.
            If RadioButton1.Checked Then
                iLeagueType = LeagueTypes.Slope
            ElseIf RadioButton2.Checked Then
                iLeagueType = LeagueTypes.Quota
            End If
            ' Element 0 of the ACR array is the flag for the handicap option, 1.0 for on and 0.0
            ' for off; MenuClick1 treats any nonzero value as on.
            GetACRs(sPlayerACRs)
            If chkUseGALVOVIO.CheckState = CheckState.Checked Then
                bUseGalvovioESHandicap = True
                bUseGNewWorldHandicap = True
                sPlayerACRs(0) = 1.0
            Else
                bUseGalvovioESHandicap = False
                bUseGNewWorldHandicap = False
                sPlayerACRs(0) = 0.0  'in case it was saved as null
            End If
            UpdateACRs(sPlayerACRs)
            myEventData.UsePersonalHdcp = chkPersonal.Checked
            ' Commas become semicolons so user text cannot split a stored field, e.g. "Smith,
            ' Jones" becomes "Smith; Jones".
            myEventData.TeeSheetHeader = txtTeeSheetHeader.Text.Replace(",", ";") 'Convert To csv
            myEventData.TeeSheetPlayer = txtTeeSheetPlayer.Text.Replace(",", ";") 'Convert To csv
            myEventData.TeeSheetNote = txtTeeNoteHeader.Text.Replace(",", ";") 'Convert To csv

            myEventData.LeagueType = iLeagueType
            myEventData.UseableScores = cmbUsableScores.Text
            myEventData.LeagueName = txtLeagueName.Text.Replace(",", ";") 'Convert To csv
            ' Val gives 0 for text with no leading number, so "abc" saves 0 and "12x" saves 12;
            ' the same holds for Pot and MaxHdcp.
            myEventData.MaxScores = Val(cmbMaxScores.Text)
            myEventData.NineHoleLeague = chk9Hole.Checked
            myEventData.Fiscal = DateTimePicker1.Text
            myEventData.Pot = Val(txtPot.Text)
            myEventData.MaxHdcp = Val(txtMaxHdcp.Text)
            myEventData.AllRandom = chkAlwaysRandom.Checked
            myEventData.UseFutureEvents = chkFE.Checked
            ' Without good event data the edits stay only in memory, though the ini writes above
            ' have already happened.
            If bObtainedGoodEventData Then
                UpdateEventData()
            End If
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Rebuilds all four menus from scratch. This loop also stops on an empty entry, whereas the
    ''' counting loops in Load and MenuClick3 stop only on NOT_FOUND.
    ''' </summary>
    Public Sub CreateMenu()
        'Creates the menu with all the leagues plus the others

        MenuStrip1.Items.Clear()
        Dim i As Integer
        Dim sLeague As String
        i = 1
        sLeague = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i)

        'Leagues Menu
        item1 = New ToolStripMenuItem("Leagues")
        Dim smenuitem As ToolStripMenuItem
        While sLeague <> "NOT_FOUND" And sLeague <> ""
            ' MenuClick1 receives this item as sender and uses its text both as the league name
            ' and as the base name of the league's ini file.
            smenuitem = New ToolStripMenuItem(sLeague, Nothing, AddressOf Me.MenuClick1)
            smenuitem.Name = "League" & i
            item1.DropDownItems.Add(smenuitem)
            i = i + 1
            sLeague = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i)
        End While
        'Adds to Menu
        MenuStrip1.Items.Add(item1)

        'Add Menu
        item2 = New ToolStripMenuItem("Add")

        smenuitem = New ToolStripMenuItem("Add New League", Nothing, AddressOf Me.MenuClick2)
        item2.DropDownItems.Add(smenuitem)
        'Adds the other options to the Main Menu
        MenuStrip1.Items.Add(item2)

        'Delete Menu
        item3 = New ToolStripMenuItem("Delete")

        smenuitem = New ToolStripMenuItem("Delete Current League", Nothing, AddressOf Me.MenuClick3)
        item3.DropDownItems.Add(smenuitem)
        'Adds the other options to the Main Menu
        MenuStrip1.Items.Add(item3)

        'Edit Menu
        item4 = New ToolStripMenuItem("Edit")

        smenuitem = New ToolStripMenuItem("Edit Ini Settings", Nothing, AddressOf Me.MenuClick4)
        item4.DropDownItems.Add(smenuitem)
        'Adds the other options to the Main Menu
        MenuStrip1.Items.Add(item4)
    End Sub
    ''' <summary>
    ''' Points the globals at the chosen league, checks access and the web address, and restores the
    ''' saved old values when either check fails. The form is disabled for the whole switch.
    ''' </summary>
    Sub MenuClick1(ByVal sender As Object, ByVal e As EventArgs)

        'Handles when you select a league from the Menu
        Me.Enabled = False
        Using New WaitCursor
            Dim sOldIniFileName As String = sIniFileName
            Dim sOldWebSite As String = sWebsitePath
            Dim sOldName As String = myEventData.LeagueName
            txtLeagueName.Text = sender.text
            myEventData.LeagueName = sender.text
            ' The league's ini file is sWriteToPath plus the menu text plus ".ini".
            sIniFileName = sWriteToPath & sender.text & ".ini"
            Dim sWebAddress As String = GetIniSetting("No String", sIniFileName, "Settings", "WebAddress")
            sAccessCode = GetIniSetting("No String", sIniFileName, "Settings", "AccessCode")
            Dim sAC As String = sender.text
            sWebsitePath = GetIniSetting("No String", sIniFileName, "Settings", "WebAddress")

            ' The access check gets the league name and the access code read from the new league's
            ' ini file; on failure the form closes.
            If CheckAccess(sAC, sAccessCode) Then  ' A926
                ' With an empty web address the new name and ini path stay in effect, but
                ' CurrentLeague is not rewritten and the controls are not re-read.
                If sWebsitePath <> "" Then
                    Dim sMsg As String = ""
                    ' On a failed connection the old name, ini path and site are restored, and the
                    ' web address text is selected for editing.
                    bIsConnected = IsConnectionAvailable(sWebsitePath, sMsg)
                    If Not bIsConnected Then
                        Functions.MB("Not a Valid Web Address! " & sMsg, False, 0) '  D131
                        txtWebAddress.Focus()
                        txtWebAddress.SelectionStart = 0
                        txtWebAddress.SelectionLength = txtWebAddress.Text.Length
                        'Change Back
                        myEventData.LeagueName = sOldName
                        sIniFileName = sOldIniFileName
                        sWebsitePath = sOldWebSite
                        txtLeagueName.Text = sOldName
                        btnCancel.Enabled = True
                    Else
                        ' Records the chosen league as current in the base ini, then reloads its
                        ' event data, handicap flag and controls.
                        WriteIniSetting(sender.text, sBaseIniFileName, "CurrentLeague", "Name")
                        GetEventData(myEventData)


                        GetACRs(sPlayerACRs)
                        If sPlayerACRs(0) = 0.0 Then
                            bUseGalvovioESHandicap = False
                        Else
                            bUseGalvovioESHandicap = True
                        End If
                        ReadSettings()
                        ' Once the league has switched, Cancel is disabled, so the form is left
                        ' through Button1.
                        btnCancel.Enabled = False
                    End If
                Else
                    btnCancel.Enabled = False
                End If
            Else
                ' A9063
                myEventData.LeagueName = sOldName
                sIniFileName = sOldIniFileName
                sWebsitePath = sOldWebSite
                Functions.MB("You do not have Permission to Access this site. Site Change Aborted!", False, 0)
                Me.Close()
            End If   ' A9063
        End Using
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' The value 6 equals DialogResult.Yes. Quick setup starts with it so frmLink is skipped, and
    ''' frmSetup returning Yes means the new league was saved.
    ''' </summary>
    Sub MenuClick2(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer = 6

        If Not bQuickSetup Then
            frmLink.ShowInTaskbar = False
            i = frmLink.ShowDialog
        End If
        If i = 6 Then
            Application.DoEvents()
            i = frmSetup.ShowDialog
            If i = 6 Then   ' A138  if Yes they saved it
                GetEventData(myEventData) 'get new Event data

                ' The new league's name is taken from the base ini's CurrentLeague entry, then the
                ' menu and controls are rebuilt to include it.
                Dim sLeague As String = GetIniSettingNoCreate(sBaseIniFileName, "CurrentLeague", "Name")

                txtLeagueName.Text = sLeague
                myEventData.LeagueName = sLeague
                CreateMenu()
                ReadSettings()   ' A118

            End If
        End If
        ' In quick mode Button1 is pressed whatever frmSetup returned, saving and closing the
        ' form.
        If bQuickSetup Then
            Application.DoEvents()
            Button1.PerformClick()
        End If
    End Sub
    Sub MenuClick3(ByVal sender As Object, ByVal e As EventArgs)       'Delete the current league A138
        'Count the number of leagues
        Dim i As Integer = 1
        Dim sLeague As String = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i)
        While sLeague <> "NOT_FOUND"
            i = i + 1
            sLeague = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i)
        End While
        ' With one league the counting loop ends at 2, and deletion is refused.
        If i = 2 Then 'Cant Delete only one league
            Functions.MB("You cannot Delete all Leagues", False, 0)
            Exit Sub
        End If

        Dim sCurrentLeague As String = GetIniSettingNoCreate(sBaseIniFileName, "CurrentLeague", "Name")
        Dim iValue As Integer = Functions.MB("Are you sure you want to Delete the " & sCurrentLeague & " League?", MsgBoxStyle.YesNo, "Are you Sure?")
        If iValue = MsgBoxResult.Yes Then
            Dim iNum As Integer = 0      'The current league number to delete
            ' Removes the league's own ini file first; File.Delete does not throw when the file is
            ' missing.
            File.Delete(sIniFileName)
            'find and start at the # before the delete league and adjust all above and fix the name
            'Delete the current league from the BaseIniFile
            i = 1
            sLeague = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i)
            While sLeague <> "NOT_FOUND"
                ' Names are compared after trimming, and the last matching key wins; with no match
                ' iNum stays 0 and the Leagues list is left as it is.
                If Trim(sLeague) = Trim(sCurrentLeague) Then iNum = i 'Set it
                i = i + 1
                sLeague = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i)
            End While    'iNum holds the number of the deleted league

            If iNum > 0 Then
                ' Each later entry moves down one key. With 1=A, 2=B, 3=C, 4=D and B deleted, i is
                ' 5 and iNum is 2, so key 2 gets C and key 3 gets D, and key 4 still repeats D.
                For x As Integer = iNum To i - 2     'redo all of them
                    WriteIniSetting(GetIniSettingNoCreate(sBaseIniFileName, "Leagues", CInt(x) + 1), sBaseIniFileName, "Leagues", x)
                Next

                Dim mylist As New ArrayList
                mylist = ReadFileToArrayList(sBaseIniFileName)
                ' After the move the last entry holds the name of the league that was last.
                Dim sLastLeague As String = Trim(GetIniSettingNoCreate(sBaseIniFileName, "Leagues", i - 1))
                ' Finds the raw line for key i-1 with that value; iNum is reused here as the line
                ' index removed from the file.
                For x As Integer = 0 To mylist.Count - 1
                    If InStr(mylist(x), "=") > 0 Then
                        Dim strData() As String = Split(mylist(x), "=")

                        If Trim(strData(0)) = CStr(i - 1) And Trim(strData(1)) = sLastLeague Then
                            iNum = x
                        End If
                    End If
                Next x
                mylist.RemoveAt(iNum)
                WriteTextFromArrayListToFile(mylist, sBaseIniFileName)
            End If
            ' Only after the delete (answered No, nothing changes) league 1 becomes current, and
            ' sIniFileName follows it to that league's file.
            WriteIniSetting(GetIniSettingNoCreate(sBaseIniFileName, "Leagues", 1), sBaseIniFileName, "CurrentLeague", "Name")
            ' Switches the ini path to the new current league's file.
            sIniFileName = sWriteToPath & GetIniSettingNoCreate(sBaseIniFileName, "CurrentLeague", "Name") & ".ini"
            MenuStrip1.Items.Remove(item1)
            MenuStrip1.Items.Remove(item2)
            MenuStrip1.Items.Remove(item3)
            MenuStrip1.Items.Remove(item4)
            ' Reruns Load to rebuild the menu and reload the controls for league 1.
            frmLeagueSettings_Load(sender, e) ' A138   Reload Screen
        End If
    End Sub
    ''' <summary>
    ''' Opens the current league's ini file with the program the shell associates with it, and only
    ''' when the file exists.
    ''' </summary>
    Sub MenuClick4(ByVal sender As Object, ByVal e As EventArgs)          ' A9067
        'Brings up the IniFile to edit the values
        Dim sString As String = sIniFileName
        If File.Exists(sString) Then
            Process.Start(sString)
        End If
    End Sub
    Private Sub chk9Hole_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk9Hole.CheckedChanged
    End Sub
    Private Sub chkVersa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVersa.CheckedChanged
        ' In the one-line If, checking sets both bUseVersaTab and chkFE. Unchecking only clears
        ' bUseVersaTab, and either way the value is written to the ini file at once.
        If chkVersa.Checked = True Then bUseVersaTab = True : chkFE.Checked = True Else bUseVersaTab = False
        WriteIniSetting(bUseVersaTab, sIniFileName, "Settings", "UseVersaTab")
    End Sub
    Private Sub chkFE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFE.CheckedChanged
    End Sub
    Private Sub chkSaveDocs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveDocs.CheckedChanged
        ' Updates the global and writes it to the ini file at once, including when ReadSettings
        ' changes the box.
        If chkSaveDocs.Checked = True Then bSaveDocuments = True Else bSaveDocuments = False
        WriteIniSetting(bSaveDocuments, sIniFileName, "Settings", "SaveDocuments")
    End Sub
    Private Sub chkActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActive.CheckedChanged
        ' Same immediate write as SaveDocuments, for the CreateActiveCards setting.
        If chkActive.Checked = True Then bCreateActiveCards = True Else bCreateActiveCards = False
        WriteIniSetting(bCreateActiveCards, sIniFileName, "Settings", "CreateActiveCards")
    End Sub
    Private Sub chkUseGALVOVIO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseGALVOVIO.CheckedChanged
    End Sub
End Class
