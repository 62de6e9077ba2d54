''' <summary>What every job rests on: the message box, the INI settings and the HTML helpers.</summary>
Public Class BuildTests

    ''' <summary>
    ''' Checks that each answer given is the value that call returns, across three button layouts.
    ''' The results are gathered inside the closure and compared only after it returns.
    ''' </summary>
    <Fact>
    Public Sub MessageBoxReturnsTheButtonClickedForEachLayout()
        Dim results As New List(Of Integer)
        Ui(Sub()
               AnswerMB("Yes") : results.Add(MB("Delete it?", 4, "Delete"))
               AnswerMB("No") : results.Add(MB("Delete it?", 4, "Delete"))
               AnswerMB("Cancel") : results.Add(MB("Go on?", 1, "Go"))
               AnswerMB("OK") : results.Add(MB("Saved", 0, "Done"))
           End Sub)
        ' The constants are MsgBoxResult values, cast to Integer so that both arrays have the same
        ' element type. They must come back in the order the four answers were queued.
        Assert.Equal({CInt(vbYes), CInt(vbNo), CInt(vbCancel), CInt(vbOK)}, results.ToArray())
    End Sub

    ''' <summary>
    ''' For a one-line message and a wrapped one, the last character must lie wholly inside the part
    ''' of TextBox1 that the Yes button does not cover.
    ''' </summary>
    <Fact>
    Public Sub MessageBoxShowsAllOfItsTextAboveItsButtons()
        Dim sLong As String = "You seem to be posting for a date that is in the future, GALVOVIO will not recognize this as your 'Last Event Date'. Do you want to continue?"
        Dim boxes As New List(Of Drawing.Rectangle)      ' per message: TextBox1's client size, and its last character's place
        Dim lastChars As New List(Of Drawing.Rectangle)
        Ui(Sub()
               For Each sMsg As String In {"Update the Selected Event?", sLong}
                   OnModal(Of frmMyMsgBox)(Sub(f)
                                               Dim t As TextBox = f.TextBox1
                                               ' The height is cut off at the top of btnYes, so
                                               ' text hidden behind the buttons counts as outside.
                                               ' For example, a client height of 120 with btnYes 90
                                               ' pixels below the box's top gives 90.
                                               boxes.Add(New Drawing.Rectangle(0, 0, t.ClientSize.Width, Math.Min(t.ClientSize.Height, f.btnYes.Top - t.Top)))
                                               ' The rectangle is one pixel wide and one font line
                                               ' tall, so Contains passes only if the whole last
                                               ' line fits in the box.
                                               lastChars.Add(New Drawing.Rectangle(t.GetPositionFromCharIndex(t.TextLength - 1), New Drawing.Size(1, t.Font.Height)))
                                               f.btnYes.PerformClick()
                                           End Sub)
                   MB(sMsg, 4, "Continue?")
               Next
           End Sub)
        For i As Integer = 0 To 1
            Assert.True(boxes(i).Contains(lastChars(i)), boxes(i).ToString() & " " & lastChars(i).ToString())  ' the last line shows whole, above the buttons
            ' Requiring a width of 100 to 500 pixels stops a box from passing Contains just by
            ' growing very wide or shrinking to almost nothing.
            Assert.InRange(boxes(i).Width, 100, 500)
        Next
        Assert.Equal(0, lastChars(0).Y)      ' a short message on one line
        Assert.True(lastChars(1).Y > 0)      ' a long one wrapped
    End Sub

    <Fact>
    Public Sub DontShowAgainSwitchesTheOptionalMessageOffInTheLeagueIni()
        ' GetTempFileName creates a new empty file, so only what this test writes is read back.
        sIniFileName = Path.GetTempFileName()
        ' The switch starts on, so the first call shows the box.
        myOptionalMessageBoxes.ScoreCardDataMissing = True
        Dim first, second As Integer
        Ui(Sub()
               OnModal(Of frmMyMsgBox)(Sub(f)
                                           f.CheckBox1.Checked = True
                                           f.btnOK.PerformClick()
                                       End Sub)
               first = MB("No saved score card data", True, 2)
               second = MB("No saved score card data", True, 2)
           End Sub)
        Assert.Equal(CInt(vbOK), first)
        Assert.Equal(CInt(vbNo), second)     ' not shown again
        ' Reading the file again proves the switch was written to the INI, not only changed in
        ' memory.
        ReadOptionalMessageBoxSettings()
        Assert.False(myOptionalMessageBoxes.ScoreCardDataMissing)
        ' This option is never touched here and still reads True, so only the ticked message was
        ' switched off.
        Assert.True(myOptionalMessageBoxes.FillInRedBoxPostingReminder)
    End Sub

    <Fact>
    Public Sub IniSettingsAreWrittenAndReadBack()
        ' GetTempPath does not create the file, so the first read sees no file at all.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString() & ".ini")
        Assert.Equal("NOT_FOUND", GetIniSettingNoCreate(sFile, "Settings", "WebAddress"))  ' no file
        WriteIniSetting("http://a.example/sites/x", sFile, "Settings", "WebAddress")
        WriteIniSetting("4", sFile, "Settings", "TeeGroupSize")
        WriteIniSetting("Twilight", sFile, "Leagues", "2")
        WriteIniSetting("5", sFile, "settings", "teegroupsize")                           ' names match without case
        ' A key that is found returns its stored value, not the default.
        Assert.Equal("http://a.example/sites/x", GetIniSetting("No String", sFile, "Settings", "WebAddress"))
        ' The lower-case write replaced 4 with 5 instead of adding a second key.
        Assert.Equal("5", GetIniSettingNoCreate(sFile, "Settings", "TeeGroupSize"))
        Assert.Equal("NOT_FOUND", GetIniSettingNoCreate(sFile, "Leagues", "3"))           ' missing key
        Assert.Equal("False", GetIniSetting("False", sFile, "Settings", "UseVersaTab"))   ' missing key: default, and written
        ' GetIniSetting wrote its default, and the no-create read now finds it. The no-create read
        ' itself writes nothing, as the missing Leagues 3 above shows.
        Assert.Equal("False", GetIniSettingNoCreate(sFile, "Settings", "UseVersaTab"))
        ' Writes to the Settings section leave the Leagues section alone.
        Assert.Equal("Twilight", GetIniSettingNoCreate(sFile, "Leagues", "2"))
    End Sub

    ''' <summary>
    ''' Each call that leaves out the optional arguments must equal the call with them spelled out.
    ''' So the defaults are "0", 0, "0" with 0, "30" with 0, and True for the printable table's last
    ''' flag.
    ''' </summary>
    <Fact>
    Public Sub HtmlHelpersTakeTheDefaultsTheOtherCallersPass()
        Assert.Equal(HTMLBlankLine("0"), HTMLBlankLine())
        Assert.Equal(HTMLAppendCells("a~l|b~c", 0), HTMLAppendCells("a~l|b~c"))
        Assert.Equal(HTMLStartRowOfCells("a~l", "0", 0), HTMLStartRowOfCells("a~l"))
        Assert.Equal(HTMLCellSpan("3~c", "Title", "30", 0), HTMLCellSpan("3~c", "Title"))
        Assert.Equal(HTMLStartPrintableTable("0", "center", False, True), HTMLStartPrintableTable("0", "center", False))
    End Sub

End Class
