''' <summary>The program's own site client against the league-site stand-in, one test a page family.</summary>
Public Class SiteClientTests

    <Fact>
    Public Sub ListsAreReadWithAndWithoutTheirHeaderLines()
        Dim withHeader As New ArrayList, rowsOnly As New ArrayList, found As ArrayList = Nothing, none As ArrayList = Nothing
        Ui(Sub()
               Main()
               LoadArrayFromPage("/GetTees.asp?courseid=1", withHeader, False)
               ' True leaves out the two header lines, so the first data row is withHeader's third
               ' line.
               LoadArrayFromPage("/GetTees.asp?courseid=1", rowsOnly, True)
               ' A row's columns come back joined with '|', as "Demo League|1" shows.
               found = Rows("SELECT LeagueName, ID FROM EventData WHERE ID = 1")
               ' A query with no rows yields the single entry "NoData".
               none = Rows("SELECT ID FROM Courses WHERE ID = -1")
           End Sub)
        Assert.StartsWith("ID,", withHeader(0))                ' column names, then their type codes
        Assert.Equal(withHeader.Count - 2, rowsOnly.Count)
        Assert.Equal(withHeader(2), rowsOnly(0))
        Assert.Equal({"Demo League|1"}, found.ToArray())
        Assert.Equal({"NoData"}, none.ToArray())
    End Sub

    <Fact>
    Public Sub AMemberWrittenBySqlAndByPersonalDataIsReadBack()
        Dim sLine As String = "", data As ArrayList = Nothing
        Ui(Sub()
               Main()
               ' The row is removed first so that the insert below does not meet a row left by an
               ' earlier run.
               SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, "DELETE FROM PersonalData WHERE MemberNumber = 621")
               SendSQL(myEventData.LeagueName.Replace(" ", "").ToLower, "INSERT INTO PersonalData (MemberNumber, FirstName, LastName, Tee) VALUES (621, 'Ada', 'Clientf', 'White')")
               Dim all As New ArrayList
               LoadArrayFromPage("/GetAllPersonalData.asp?", all, True)
               sLine = all.Cast(Of String).First(Function(l) l.StartsWith("621|"))
               Dim f As String() = sLine.Split("|"c)
               ' The read-back below expects field 8 to be stored as City and field 23 as Tee.
               f(8) = "Springfield" : f(23) = "Blue"
               UpdatePersonalData(String.Join("|", f))
               data = Rows("SELECT FirstName, City, Tee FROM PersonalData WHERE MemberNumber = 621")
           End Sub)
        ' A personal-data line holds 31 fields separated by '|'.
        Assert.Equal(31, sLine.Split("|"c).Length)
        Assert.Equal({"Ada|Springfield|Blue"}, data.ToArray())
    End Sub

    <Fact>
    Public Sub ALongUploadIsServedBackWhole()
        ' Over 30000 characters: the first part is uploaded and the rest appended.
        Dim sText As String = "<html><body>" & String.Join(" ", Enumerable.Range(1, 9000).Select(Function(i) i.ToString())) & "</body></html>"
        ' The text has 34,893 digits for the numbers 1 to 9000, plus 8,999 spaces and 26
        ' characters of tags, for 43,918 in all.
        Dim sBack As String = ""
        Ui(Sub()
               Main()
               BufferUploadTextToFile("DataFiles/ClientF.html", sText)
               sBack = ReadPageHTMLToString("/Datafiles/ClientF.html")
           End Sub)
        Assert.True(sText.Length > 30000)
        Assert.Equal(sText, sBack)
    End Sub

    <Fact>
    Public Sub CheckAccessGrantsTheLeaguesOwnCodeOnly()
        Dim good, wrongTitle As Boolean
        Ui(Sub()
               Main()
               good = CheckAccess("Demo League", DemoCode)
               ' The demo code checked against another league title is refused.
               wrongTitle = CheckAccess("No Such League", DemoCode)
           End Sub)
        Assert.True(good)
        Assert.False(wrongTitle)
    End Sub

    <Fact>
    Public Sub GetLeagueNameAnswersTitleAndSiteForAKnownCode()
        Dim good As String = "", unknown As String = ""
        Ui(Sub()
               Main()
               good = GetLeagueName(DemoCode)
               unknown = GetLeagueName("NOT-A-CODE")
           End Sub)
        ' A known code answers with the title and the site joined by a comma.
        Assert.Equal("Demo League," & DemoSite, good)
        Assert.Equal("No Record", unknown)
    End Sub

End Class
