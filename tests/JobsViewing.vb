Imports System.IO

''' <summary>Jobs 24-28: view, print and auto-print the league's documents, the admin message, the score graph and the photo.</summary>
Public Class JobsViewing

    ' A member of the Demo League with a round, sent through the program's own client as the site holds them.
    Private Shared Function AddMemberWithRound(ByVal sFirst As String, ByVal sLast As String, ByVal iScore As Integer, Optional ByVal iMember As Integer = 0) As Integer
        Main()
        Dim members As List(Of String) = Rows("SELECT MemberNumber FROM PersonalData").Cast(Of String).ToList()
        If iMember = 0 Then iMember = members.Count + 100
        If Not members.Contains(CStr(iMember)) Then
            SendSQL("demoleague", "INSERT INTO PersonalData (MemberNumber, FirstName, LastName, PlayingStatus, Tee) VALUES (" & iMember & ", '" & sFirst & "', '" & sLast & "', 'Yes', 'White')")
        End If
        SendSQL("demoleague", "INSERT INTO RoundData (MemberNumber, RoundDate, Score, SlopeRating, CourseRating, CourseID) VALUES (" & iMember & ", '" & Today.AddDays(-iScore).ToString("yyyy-MM-dd") & "', " & iScore & ", 71.2, 128, 1)")
        Return iMember
    End Function

    ' Sets VersaTab and saving documents in the league's ini as League Settings writes them; leaving
    ' League Settings (opened from the main menu) reloads the league and rebuilds the tabs.
    Private Shared Sub LeagueSettings(ByVal bVersa As Boolean, ByVal bSaveDocs As Boolean)
        WriteIniSetting(bVersa, sIniFileName, "Settings", "UseVersaTab")
        WriteIniSetting(bSaveDocs, sIniFileName, "Settings", "SaveDocuments")
        OnModal(Of frmLeagueSettings)(Sub(s) s.btnCancel.PerformClick())
        Main().LeagueSettingsToolStripMenuItem.PerformClick()
        Pump(300)
    End Sub

    ' Hovers the documents button and opens the saved copy through the file dialog.
    Private Shared Sub OpenSavedCopy(ByVal button As ToolStripDropDownButton, ByVal sFile As String)
        GetType(ToolStripItem).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(button, {EventArgs.Empty})
        OnModal(Of Form)(Sub(d)
                             Dim all As New List(Of Control)
                             Dim q As New Queue(Of Control)({d})
                             While q.Count > 0
                                 Dim c As Control = q.Dequeue() : all.Add(c)
                                 For Each x As Control In c.Controls : q.Enqueue(x) : Next
                             End While
                             all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                             all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                         End Sub)
        button.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Open a Saved Document").PerformClick()
        Pump(300)
    End Sub

    <Fact>
    Public Sub Job24_ViewerShowsTheLeagueDocumentsGoesBackAndForwardAndOpensASavedCopy()
        Dim shown As New List(Of String), sSaved As String = ""
        Ui(Sub()
               AddMemberWithRound("Vera", "Viewmore", 88)
               LeagueSettings(False, True)
               Main().UpdateSiteNoMatchPlay()
               Main().TabControl1.SelectTab("CreateTeeTimes")
               Dim v As frmViewer = MyProject.Forms.frmViewer
               v.RosterToolStripMenuItem1.PerformClick() : Pump(300)
               shown.Add(v.WebBrowser1.DocumentText)
               v.HandicapsToolStripMenuItem1.PerformClick() : Pump(300)
               shown.Add(v.WebBrowser1.DocumentText)
               v.ToolStripButton7.PerformClick() : Pump(300)
               shown.Add(v.WebBrowser1.DocumentText)
               v.ToolStripButton8.PerformClick() : Pump(300)
               shown.Add(v.WebBrowser1.DocumentText)
               sSaved = Directory.GetFiles(sWriteToPath & "DemoLeague\SavedFiles", "* Roster.html").Single()
               OpenSavedCopy(v.ToolStripDropDownButton1, sSaved)
               shown.Add(v.WebBrowser1.DocumentText)
               LeagueSettings(False, False)
           End Sub)
        Assert.Contains("Viewmore", shown(0))
        Assert.Contains("Viewmore", shown(1))
        Assert.NotEqual(shown(0), shown(1))
        Assert.Equal(shown(0), shown(2))        ' back to the roster
        Assert.Equal(shown(1), shown(3))        ' forward to the handicaps
        Assert.Equal(File.ReadAllText(sSaved), shown(4))
        Assert.Contains("Viewmore", shown(4))
    End Sub

End Class
