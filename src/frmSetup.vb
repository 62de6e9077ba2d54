''' <summary>
''' Registers a league from an access code and makes it the current league. btnAdd looks the code up
''' through FunctionsProprietary.GetLeagueName and writes default settings to that league's ini
''' file. It records the league as current in the base ini, adds it to the base ini's numbered
''' Leagues list if it is absent, and closes the dialog with Yes or No. The Leave handlers
''' proper-case the text fields, and F1 opens this form's help topic.
''' </summary>
Public Class frmSetup

    ''' <summary>
    ''' The help file is expected beside the executable, and setting Handled keeps the request from
    ''' also reaching parent controls.
    ''' </summary>
    Private Sub frmSetup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim sHelpFileName As String
        sHelpFileName = Application.StartupPath & "\GALVOVIO.chm"
        Help.ShowHelp(Me, sHelpFileName, HelpNavigator.Topic, "GALVOVIO.chm::/setup.htm")
        hlpevent.Handled = True
    End Sub


    Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The same size is given as both minimum and maximum, so the user cannot resize the 432 by
        ' 264 window.
        Me.Width = 432
        Me.Height = 264
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        Me.BackColor = Color.FromArgb(192, 255, 192)
        Me.AutoSize = True
        txtLeagueNumber.Text = ""
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim sTemp As String
        Dim sTempArray() As String
        Dim sTempTitle As String
        Dim sReadTitle As String
        Dim sCheckWebSiteName As String
        Dim sLeagueNumber As String
        Dim sLeagueIniFileName As String
        Dim boolMatches As Boolean

        Dim iLgCtr As Integer
        Dim bStartingNewLeague As Boolean
        Dim sLeagueName As String

        sTemp = Trim(txtLeagueNumber.Text)
        sLeagueNumber = sTemp
        ' The lookup result is split on commas: element 0 is the league title and element 1 is its
        ' web address, which is read only after the title check passes.
        sTempArray = Split(FunctionsProprietary.GetLeagueName(sLeagueNumber), ",")
        sTempTitle = sTempArray(0)
        sReadTitle = ""
        If sTempTitle <> "No Record" And sTempTitle <> "" Then 'if we found a leauge, continue.
            sCheckWebSiteName = sTempArray(1)
            sLeagueIniFileName = GALVOVIOVariables.sWriteToPath & sTempTitle & ".ini"
            Functions.WriteIniSetting(sTemp, sLeagueIniFileName, "Settings", "AccessCode")
            Functions.WriteIniSetting(sCheckWebSiteName, sLeagueIniFileName, "Settings", "WebAddress")
            ' This default game is set only in memory and is not written to the league ini.
            GALVOVIOVariables.sSavedLastGame = "Two Man Best Ball - 80% Handicaps. Pay 2 Places."
            Functions.WriteIniSetting(sTemp, sLeagueIniFileName, "Settings", "AccessCode")
            Functions.WriteIniSetting("4", sLeagueIniFileName, "Settings", "TeeGroupSize")
            boolMatches = False
            Functions.WriteIniSetting(boolMatches, sLeagueIniFileName, "Settings", "Matches")
            Functions.WriteIniSetting(boolMatches, sLeagueIniFileName, "Settings", "4Ball")
            Functions.WriteIniSetting(sTempTitle, sBaseIniFileName, "CurrentLeague", "Name")
            iLgCtr = 1
            bStartingNewLeague = False
            ' GetIniSettingNoCreate returns "NOT_FOUND" for a missing key, so an empty Leagues
            ' list gets this title as key 1.
            sLeagueName = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", iLgCtr)
            If sLeagueName = "NOT_FOUND" Then
                WriteIniSetting(sTempTitle, sBaseIniFileName, "Leagues", "1")
            End If
            Dim boolNameExist As Boolean = False
            ' Key 1 is read again because it may have just been written, and a match there must
            ' still count as an existing name.
            sLeagueName = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", iLgCtr)
            If sTempTitle = sLeagueName Then
                boolNameExist = True
            End If
            ' The loop stops at the first missing key, which leaves iLgCtr at the first free
            ' number. For example, with keys 1 and 2 present, the miss at 3 leaves iLgCtr at 3 for
            ' a new title.
            While sLeagueName <> "NOT_FOUND"
                iLgCtr += 1
                sLeagueName = GetIniSettingNoCreate(sBaseIniFileName, "Leagues", iLgCtr)
                If sTempTitle = sLeagueName Then
                    boolNameExist = True
                End If
            End While
            If Not boolNameExist Then WriteIniSetting(sTempTitle, sBaseIniFileName, "Leagues", iLgCtr)

            ' "No String" comes back only if WebAddress is missing, but it was written just above.
            sWebsitePath = GetIniSetting("No String", sLeagueIniFileName, "Settings", "WebAddress")
            GALVOVIOVariables.sIniFileName = sLeagueIniFileName
            ' Setting DialogResult closes a modal dialog and tells the caller whether a league was
            ' set up.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
         Else
            MB("Sorry, no record was found with that access code. Please contact GarraRo if you feel there is an error", False, 0)
            Me.DialogResult = Windows.Forms.DialogResult.No
         End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

   Private Sub txtLast_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLast.Leave
      ' On leaving the field, "smith" becomes "Smith".
      txtLast.Text = StrConv(txtLast.Text, VbStrConv.ProperCase)
   End Sub

   Private Sub txtFirst_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirst.Leave
      txtFirst.Text = StrConv(txtFirst.Text, VbStrConv.ProperCase)
   End Sub

   Private Sub txtTee_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
      cmbTee.Text = StrConv(cmbTee.Text, VbStrConv.ProperCase)
   End Sub

End Class
