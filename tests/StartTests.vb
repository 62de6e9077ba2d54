''' <summary>Job 1: the first run, through the welcome's quick setup, into the main window.</summary>
Public Class StartTests

    Private Shared Sub FirstRun(ByVal sCode As String, ByVal settings As Action(Of frmLeagueSettings))
        Dim f As frmMain = MyProject.Forms.frmMain
        If f.Visible Then f.Close()
        Pump(300)
        bIsConnected = False        ' as the program starts
        Dim sFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GarraRo\"
        If File.Exists(sFolder & "GarraRo.ini") Then File.Delete(sFolder & "GarraRo.ini")
        OnModal(Of frmWelcome)(Sub(w) w.Button2.PerformClick())
        OnModal(Of frmSetup)(Sub(s)
                                 s.txtLeagueNumber.Text = sCode
                                 s.btnAdd.PerformClick()
                             End Sub)
        ' The quick setup's own Save, made while the settings form loads, does not close it: the user answers it.
        OnModal(Of frmLeagueSettings)(settings)
        MyProject.Forms.frmMain.Show()
        Pump(500)
    End Sub

    <Fact>
    Public Sub FirstRunWithTheDemoCodeLoadsTheLeagueIntoTheMainWindow()
        Dim pages As String = "", status As String = "", sLeague As String = "", shown As String = ""
        Ui(Sub()
               FirstRun(DemoCode, Sub(s)
                                      shown = s.txtTeeSheetHeader.Text & "|" & s.cmbUsableScores.Text & "|" & s.cmbMaxScores.Text
                                      s.cmbUsableScores.Text = "4"
                                      s.cmbMaxScores.Text = "8"
                                      s.Button1.PerformClick()
                                  End Sub)
               Dim f As frmMain = MyProject.Forms.frmMain
               pages = String.Join(",", f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
               status = f.ToolStripStatusLabel2.Text
               sLeague = sCurrentLeague
           End Sub)
        Assert.Equal("Tee Sheet|10|20", shown)     ' the new league's stored settings
        Assert.Equal({"4|8"}, Rows("SELECT UseableScores, MaxScores FROM LeagueInfo").Cast(Of String).ToArray())
        Assert.Equal("Demo League", sLeague)
        Assert.Equal(DemoSite, sWebsitePath)
        Assert.True(bIsConnected)
        Assert.True(bObtainedGoodEventData)
        Assert.StartsWith("NextEvent,CreateTeeTimes", pages)
        Assert.StartsWith("Times", status)
    End Sub

    <Fact>
    Public Sub AWrongAccessCodeIsRefused()
        Ui(Sub()
               AnswerMB("OK")       ' "no record was found with that access code"
               AnswerMB("No")       ' no league set up: don't open the League Settings
               FirstRun("NOT-A-CODE", Sub(s) s.btnCancel.PerformClick())
           End Sub)
        Assert.Contains(Messages, Function(m) m.Contains("no record was found"))
        Assert.Equal("NOT_FOUND", GetIniSettingNoCreate(sBaseIniFileName, "CurrentLeague", "Name"))
        Assert.Equal("NOT_FOUND", sCurrentLeague)
    End Sub

End Class
