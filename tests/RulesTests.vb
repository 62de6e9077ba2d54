''' <summary>The rules the jobs rest on: handicaps, tee choice, tee-time and pairing rules, and their error paths.</summary>
Public Class RulesTests

    Private Shared Function League() As String
        ' The league's database name as SendSQL takes it: "Demo League" becomes "demoleague".
        Return myEventData.LeagueName.Replace(" ", "").ToLower
    End Function

    <Fact>
    Public Sub WorldDifferentialsAndHandicapsFollowSlopeRatingAndNineHoles()
        ' No conditions: (90 - 72) × 113 / 130 = 18 × 113 / 130 ≈ 15.646, checked to six decimal
        ' places.
        Assert.Equal(113 / 130 * 18, ComputeWorldDifferential(18, 90, 130, 72.0, 0), 6)
        ' 85 - 72 = 13, less the 2 for conditions, gives 11 at slope 113.
        Assert.Equal(11.0, ComputeWorldDifferential(18, 85, 113, 72.0, 2), 6)      ' conditions count whole
        ' 45 - 36 = 9, less half of 2, gives 8.
        Assert.Equal(8.0, ComputeWorldDifferential(9, 45, 113, 36.0, 2), 6)        ' and half over nine holes
        ' 10.0 × 130 / 113 ≈ 11.504, plus 72.5 - 72 = 0.5, gives 12.004, which rounds to 12.
        Assert.Equal(12, ComputeWorldHandicap(18, 10.0, 130, 72.5, 72))           ' 11.50 + 0.5
        ' 10.0 × 113 / 113 = 10, plus 0.5, makes 10.5, which is expected to round up to 11.
        Assert.Equal(11, ComputeWorldHandicap(18, 10.0, 113, 72.5, 72))           ' 10.5 never rounds down
        ' Nine holes: 21.0 / 2 = 10.5, plus 35 - 36 = -1, gives 9.5, which is expected to round up
        ' to 10.
        Assert.Equal(10, ComputeWorldHandicap(9, 21.0, 113, 35.0, 36))            ' half the index: 10.5 - 1
    End Sub

    <Fact>
    Public Sub HandicapsAverageTheBestUsableOfTheLastScores()
        Dim myList As New ArrayList, acr As String = ""
        Ui(Sub()
               Main()
               Dim saved As EventData = myEventData
               ' Rounds from earlier runs are removed so that only the six below count.
               SendSQL(League, "DELETE FROM RoundData WHERE MemberNumber = 601")
               SendSQL(League, "INSERT INTO PersonalData (MemberNumber, FirstName, LastName, Tee) VALUES (601, 'Hal', 'Rulesf', 'White')")
               ' Oldest first; differentials (score - 70.5) at slope 113: 6.5 18.5 10.5 14.5 12.5 16.5
               Dim scores As Integer() = {77, 89, 81, 85, 83, 87}
               For i As Integer = 0 To 5
                   ' The dates run from 2020-01-01 to 2020-01-06 in array order; the concatenation
                   ' works only for single-digit days.
                   SendSQL(League, "INSERT INTO RoundData (MemberNumber, RoundDate, Score, SlopeRating, CourseRating) VALUES (601, '2020-01-0" & (i + 1) & "', " & scores(i) & ", 70.5, 113)")
               Next
               myEventData.LeagueType = 1 : myEventData.MaxScores = 5 : myEventData.UseableScores = 10
               bUseGNewWorldHandicap = False
               GetACRs(sPlayerACRs)
               ComputeHandicaps(myList)
               acr = sPlayerACRs(601)
               myEventData = saved
           End Sub)
        ' The last 5 give 2 usable (10.5, 12.5); the new form takes 1 of all 6 (the oldest, 6.5).
        Assert.Contains("601,11.5,6.5", myList.Cast(Of String))
        ' Every round carries 70.5, so the member's figure comes back with two decimals as 70.50.
        Assert.Equal("70.50", acr)
    End Sub

    <Fact>
    Public Sub SetHandicapFormatsTenthsForSlopeLeaguesAndRoundsWholeOtherwise()
        Dim saved As Integer = myEventData.LeagueType
        Dim p As String() = {"Ann| 12.46", "Bob| 7|A", "Cy| 13", "Di| 12.5|B", "Ed| 12.2"}
        myEventData.LeagueType = 1
        ' League type 1 keeps tenths: 12.46 becomes 12.5, 7 becomes 7.0, and a flight letter is
        ' set off as "| A".
        SetHandicap(p(0), 1) : SetHandicap(p(1), 1)
        myEventData.LeagueType = 2
        ' League type 2 rounds to whole numbers: 12.5 goes up to 13 and 12.2 down to 12.
        SetHandicap(p(2), 1) : SetHandicap(p(3), 1) : SetHandicap(p(4), 1)
        myEventData.LeagueType = saved
        ' The assert reads p itself, so SetHandicap is expected to rewrite the element it is
        ' given.
        Assert.Equal({"Ann| 12.5", "Bob| 7.0| A", "Cy| 13", "Di| 13| B", "Ed| 12"}, p)
    End Sub

    <Fact>
    Public Sub MajorityTeeIsTheMostPlayedOneAndTheLaterCourseTeeOnATie()
        Dim tees As New ArrayList From {"1,118,69.8,White,1", "2,125,71.6,Blue,1"}
        ' White is played three times and Blue once; Di's blank tee is not counted.
        Dim most As New ArrayList From {"Ann|10.0|White", "Bob|12.0|Blue", "Cy|8.0|White", "Di|9.0|", "Ed|7.0|White"}
        ' White and Blue are played twice each; Blue comes later in the tee list and wins the tie.
        Dim tie As New ArrayList From {"Ann|10.0|White", "Bob|12.0|Blue", "Cy|8.0|Blue", "Ed|7.0|White"}
        Assert.Equal("White", GetMajorityTeeFromList(most, 2, "|", tees))
        Assert.Equal("Blue", GetMajorityTeeFromList(tie, 2, "|", tees))
        ' A tee whose name holds another's is still a tee of its own.
        Dim inName As New ArrayList From {"Ann|10.0|Blue Senior", "Bob|12.0|Blue", "Cy|8.0|Blue"}
        Assert.Equal("Blue", GetMajorityTeeFromList(inName, 2, "|", tees))
    End Sub

    <Fact>
    Public Sub MemberTeeIsFoundByExactNumberAndIsBlankWithoutOne()
        Dim listTees As New ArrayList
        Ui(Sub()
               Main()
               SendSQL(League, "INSERT INTO PersonalData (MemberNumber, FirstName, LastName, Tee) VALUES (611, 'Ina', 'Rulesf', 'Blue'), (612, 'Jo', 'Rulesf', '')")
               LoadArrayFromPage("/GetMembersTees.asp?", listTees, False)
           End Sub)
        ' The leading space is ignored, so " 611" still finds Blue.
        Assert.Equal("Blue", GetMemberTee(" 611", listTees))
        Assert.Equal("", GetMemberTee("612", listTees))
        ' "61" is a prefix of both members' numbers but matches neither.
        Assert.Equal("", GetMemberTee("61", listTees))
    End Sub

    <Fact>
    Public Sub TeeTimeFrequencyIsUsedFromFiveToTwentyFiveMinutesAndSetToEightWhenMissing()
        Dim results As New List(Of String)
        Ui(Sub()
               Main()
               SendSQL(League, "DELETE FROM TeeTimeFrequency WHERE CourseID IN (9641, 9642, 9643, 9644)")
               ' 9641 gets no row; 25 sits on the upper limit, 26 is above it and 4 is below it.
               SendSQL(League, "INSERT INTO TeeTimeFrequency (CourseID, Minutes) VALUES (9642, 25), (9643, 26), (9644, 4)")
               For Each sCourse As String In {"9641", "9642", "9643", "9644"}
                   Dim sRet As String = ""
                   ' sRet returns the minutes; for the course without a row it is expected to come
                   ' back as 8.
                   results.Add(CheckForTimeFrequency(sCourse, sRet) & " " & sRet)
               Next
           End Sub)
        Assert.Equal({"True 8", "True 25", "False 26", "False 4"}, results.ToArray())
    End Sub

    <Fact>
    Public Sub GenerateRandomGivesEachIndexOnce()
        ' Repeated because the order is random: sorting the first seven must give 0 to 6 every
        ' time.
        For i As Integer = 1 To 20
            Assert.Equal(Enumerable.Range(0, 7), GenerateRandom(7).Take(7).OrderBy(Function(x) x))
        Next
        Assert.Equal(0, GenerateRandom(1)(0))
    End Sub

    <Fact>
    Public Sub AddMemberRefusesAHandicapOfMinusSixOrLower()
        Dim refused As ArrayList = Nothing, added As ArrayList = Nothing
        Ui(Sub()
               Dim f As frmMain = Main()
               ' One OK answer is queued for the message box each Add press is expected to raise.
               AnswerMB("OK") : AnswerMB("OK")
               OnModal(Of frmAddMember)(Sub(a)
                                            a.txtFirst.Text = "Kim" : a.txtLast.Text = "Lowf" : a.cmbTee.Text = "White"
                                            ' -6 must be refused, and -5.9, just above it, must be
                                            ' stored.
                                            a.txtHdcp.Text = "-6"
                                            a.btnAdd.PerformClick()
                                            refused = Rows("SELECT PersonalHandicap FROM PersonalData WHERE LastName = 'Lowf'")
                                            a.txtHdcp.Text = "-5.9"
                                            a.btnAdd.PerformClick()
                                            added = Rows("SELECT PersonalHandicap FROM PersonalData WHERE LastName = 'Lowf'")
                                            a.Close()
                                        End Sub)
               ' The form's answer is registered first because the menu click opens the form
               ' modally.
               f.AddMemberToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Equal({"NoData"}, refused.ToArray())
        Assert.Contains(Messages, Function(m) m.Contains("Handicap") AndAlso m.Contains("Required"))
        Assert.Equal({"-5.9"}, added.ToArray())
    End Sub

End Class
