' Builds plain-text league reports: a paginated winnings report, a handicaps page header, and
' helpers that tag pipe-separated fields with justification markers. PrintWinningsToFile loads the
' player list, then each player's winnings rows, from server pages through LoadArrayFromPage. It
' sums the rows per pool, sorts players by total and writes them in columns. It calls
' PrintWinningsHeaderToFile at the start and on each page break. Both routines read myPools (qty,
' used, name) to pick column widths, so their width tables must stay in step.
Option Explicit On
Imports System.Drawing.Printing
Imports System.IO

Partial Module ReportRoutines

    ''' <summary>
    ''' Writes a seven-line page header (1+2+2+1+1 rows) and returns that count so the caller knows
    ''' where the page body starts; later pages show the number after a "p" left-padded to 70
    ''' characters.
    ''' </summary>
    Private Function PrintHandicapsHeaderToFile(ByVal TextFile As StreamWriter, ByVal iPage As Integer, ByVal dDate As String) As Integer
        Dim iRow As Integer
        Dim sTemp As String = "p"

        iRow = 0
        '------------- Page header ------------------------------------------
        If iPage > 1 Then TextFile.Write(sTemp.PadLeft(70) & iPage & vbCrLf) Else TextFile.Write(vbCrLf)
        iRow += 1
        TextFile.Write(CenterText(78, myEventData.LeagueName) & vbCrLf & vbCrLf)
        iRow += 2
        TextFile.Write(CenterText(78, "Handicaps as of " & dDate) & vbCrLf & vbCrLf)
        iRow += 2
        TextFile.Write("   Name                     Handicap            GHIN" & vbCrLf)
        iRow += 1
        TextFile.Write(vbCrLf)
        iRow += 1

        Return iRow

    End Function


    ''' <summary>
    ''' Writes every player with a positive total, highest total first, breaking pages by row count.
    ''' </summary>
    Public Sub PrintWinningsToFile(ByVal sFile As String)
        Dim WrkArray() As String
        Dim Header As String = "" : Dim OutLine As String = "" : Dim Totals As New ArrayList
        Dim Players As New ArrayList : Dim Earnings As New ArrayList : Dim iPage As Integer = 1
        Dim X As Integer = 0 : Dim iRow As Integer = 0 : Dim EventCount As Integer = 0
        Dim Total As Double = 0 : Dim Field As String = "" : Dim DollarTrace As String = "" : Dim tempString As String = ""
        Dim ArrayString As String = "" : Dim fString As String = "" : Dim Adjustment As Integer = 0 : Dim PadWidth As Integer = 6
        Dim aryDollars() As Double : Dim iDollar As Integer = 0 : Dim iFieldWidth As Integer = 0 : Dim iEventColumnWidth As Integer = 10

        ' The Finally block closes the writer even if a page lookup or parse throws.
        Dim myFile As New StreamWriter(sFile)
        Try

        iRow = PrintWinningsHeaderToFile(myFile, iPage, Today.ToShortDateString)

        'Get list of players 
        Call LoadArrayFromPage("/GetPersonalData.asp?", Players, True)

        'Load up players earnings on an event basis for each player
        Dim sSplit() As String : Dim tdate As String = ""
        ' The fiscal date is passed to the winnings page as yyyy-MM-dd.
        tdate = Format(myEventData.Fiscal, "yyyy-MM-dd")

        ' VB array bounds are inclusive, so this has Players.Count + 1 slots, one list per player
        ' plus a spare.
        Dim WInnings(Players.Count) As ArrayList
        For i As Integer = 0 To Players.Count - 1
            WInnings(i) = New ArrayList
        Next
        ' Running per-position sums for the current player; only slots 0 to 5 go into the total,
        ' and they are zeroed after each player.
        ReDim aryDollars(6)
        Dim idx As Integer = 0
        EventCount = 0
        'Do the data lookup for each member of players
        For i As Integer = 0 To Players.Count - 1
            ' Field 0 is the key sent as mn; fields 2 and 1 are later written as "field2, field1".
            sSplit = Split(Players(i), "|")
            LoadArrayFromPage("/GetWinnings.asp?fiscaldate=" & tdate & "&mn=" & sSplit(0), WInnings(i), False)
            EventCount = WInnings(i).Count

            For j As Integer = 0 To WInnings(i).Count - 1
                ' Values are added column by column; rows "10'0'5" and "2'3'0" give sums 12, 3 and
                ' 5.
                Dim SplitWinnings() As String = Split(WInnings(i)(j), "'")
                idx = 0
                For Each sValue As String In SplitWinnings
                    aryDollars(idx) = aryDollars(idx) + Val(sValue)
                    idx = idx + 1
                Next
            Next
            Total = 0
            For k = 0 To 5
                Total = Total + aryDollars(k)
            Next
            ' Ten comma fields: two names, event count, six pool sums, and the total at index 9,
            ' which the sort below uses.
            Earnings.Add(sSplit(2) & "," & sSplit(1) & "," & EventCount & "," & aryDollars(0) & "," & aryDollars(1) & "," & _
                         aryDollars(2) & "," & aryDollars(3) & "," & aryDollars(4) & "," & aryDollars(5) & "," & Total)
            For k = 0 To 5
                aryDollars(k) = 0.0
            Next
        Next
        'Now cycle through array and display info
        Call SortArrayListByFieldValueHighToLow(Earnings, 9, ",")

        For i As Integer = 0 To Players.Count - 1
        Next
        Dim iDispIt As Integer = 1
        Dim tPool As Integer = 0
        Dim tPlayer As Integer = 0
        Dim iSplit As Integer = 10
        Dim iSplitc As Integer = 6

        For j As Integer = 0 To Earnings.Count - 1
            WrkArray = Split(Earnings(j), ",")
            'First put together the string variable to hold the players name and play count for the specified period.

            DollarTrace = "" : idx = 3

            ' Event-count column width: 6, or 12 when fewer than six pools exist.
            If myPools.qty < 6 Then
                iSplitc = 12
            End If

            Field = Left(WrkArray(0) & ", " & WrkArray(1), 22).PadRight(22) & (WrkArray(2).PadRight(iSplitc))


            ' Same width table as PrintWinningsHeaderToFile, so values sit under their pool names;
            ' six or more pools keep width 10.
            Select Case myPools.qty
                Case 1
                    iSplit = 20
                Case 2
                    iSplit = 18
                Case 3
                    iSplit = 16
                Case 4
                    iSplit = 14
                Case 5
                    iSplit = 12
            End Select
            idx = 3
            ' Fields 3 to 8 map to pools 0 to 5; unused pools are skipped, so the remaining
            ' columns close up.
            For idx = 3 To 8
                If myPools.P(idx - 3).used Then
                    WrkArray(idx) = FormatNumber(Val(WrkArray(idx)), 2, TriState.True)
                    DollarTrace = DollarTrace & Left(WrkArray(idx), iSplit).PadRight(iSplit)
                End If
            Next
            ' When the loop ends, idx is 9, the total slot; a total column appears only with more
            ' than one pool, matching the header's "Total".
            If myPools.qty > 1 Then
                WrkArray(idx) = FormatNumber(Val(WrkArray(9)), 2, TriState.True)
                DollarTrace = DollarTrace & Left(WrkArray(9), 10).PadRight(iSplit)
            End If

            ' Players whose total is not above zero are skipped and do not count toward the groups
            ' of five.
            If Val(WrkArray(9)) > 0 Then
                myFile.Write("   " & Field.PadRight(22) & DollarTrace & vbCrLf)
                iRow += 1
                tPlayer += 1
                ' A blank line follows every fifth printed player, and page breaks are only
                ' checked here, once 54 rows are reached.
                If (tPlayer Mod 5) = 0 Then
                    myFile.Write(vbCrLf) : iRow += 1
                    If iRow >= 54 Then
                        iPage += 1
                        ' Fills the page to 57 lines, writing 57 - iRow blank lines; at iRow 55
                        ' that is two. The new header then restarts iRow at 7.
                        For iLine As Integer = iRow To 56
                            myFile.Write(vbCrLf)
                        Next
                        iRow = PrintWinningsHeaderToFile(myFile, iPage, Today.ToShortDateString)
                    End If
                End If
            End If
        Next
        Finally
            myFile.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Builds the winnings column headings from the used pools and writes a seven-line header,
    ''' returning 7.
    ''' </summary>
    Private Function PrintWinningsHeaderToFile(ByVal TextFile As StreamWriter, ByVal iPage As Integer, ByVal dDate As String) As Integer
        Dim iRow As Integer = 0
        Dim sTemp As String = "p"
        Dim adr As Integer = 0
        Dim Field As String = "" : Dim iEventColumnWidth As Integer = 10
        Dim iFieldWidth As Integer = 8

        Dim Title As String = "Events"

        If myPools.qty < 6 Then iFieldWidth = 14
        Title = Title.PadRight(iFieldWidth)

        Select Case myPools.qty
            Case 1
                iEventColumnWidth = 20
            Case 2
                iEventColumnWidth = 18
            Case 3
                iEventColumnWidth = 16
            Case 4
                iEventColumnWidth = 14
            Case 5
                iEventColumnWidth = 12
        End Select

        ' Walks all six pool slots, adding each used pool's name cut and padded to the column
        ' width; with three pools, each name takes 16 characters.
        Dim i As Integer = 0
        Do
            If myPools.P(i).used Then Field &= Left(myPools.P(i).name, iEventColumnWidth).PadRight(iEventColumnWidth)
            i += 1
        Loop While i <= 5
        If myPools.qty > 1 Then Field &= "Total"

        '------------- Page header ------------------------------------------
        If iPage > 1 Then
            ' On later pages the number follows a "p" right-padded to 90 characters; page 1 gets a
            ' blank line instead.
            TextFile.Write(sTemp.PadRight(90) & iPage & vbCrLf)
        Else : TextFile.Write(vbCrLf)
        End If
        iRow += 1
        TextFile.Write(CenterText(98, myEventData.LeagueName) & vbCrLf & vbCrLf)
        iRow += 2
        TextFile.Write(CenterText(98, "Winnings as of " & dDate) & vbCrLf & vbCrLf)
        iRow += 2
        TextFile.Write("   Name                " & Title & Field & vbCrLf)
        iRow += 1
        TextFile.Write(vbCrLf)
        iRow += 1
        Return iRow

    End Function
    ''' <summary>
    ''' Marks the first field ~l and the rest ~c, so "Name|Gross|Net" becomes
    ''' "Name~l|Gross~c|Net~c"; a single field gets ~c because the loop does not run.
    ''' </summary>
    Public Function AddJustificationToHeaderString(ByVal sText As String) As String
        Dim WrkString As String = "" : Dim x As Integer = 0
        Dim WorkArray() As String = Split(sText, "|")

        For x = 0 To WorkArray.Length - 2
            If x = 0 Then
                WrkString &= WorkArray(x) & "~l|"
            Else
                WrkString &= WorkArray(x) & "~c|"
            End If
        Next
        ' After the loop, x holds the last index, which gets no trailing pipe.
        WrkString &= WorkArray(x) & "~c"
        Return WrkString
    End Function

    ''' <summary>
    ''' Same as the header version, except that every field, including the first, is marked ~c.
    ''' </summary>
    Public Function AddJustificationToPlayerString(ByVal sText As String) As String
        Dim WrkString As String = "" : Dim x As Integer = 0
        Dim WorkArray() As String = Split(sText, "|")
        For x = 0 To WorkArray.Length - 2
            WrkString &= WorkArray(x) & "~c|"
        Next
        WrkString &= WorkArray(x) & "~c"
        Return WrkString
    End Function


End Module
