' Builds small placeholder HTML pages to show when a report has no content, and maps a tee label
' to an HTML color name. Each page builder appends pieces in the same order: start a printable
' page, open a table, define its single column, add centered spanning cells, then close the table
' and the page. Closing happens in reverse order of opening. Three builders read the league name
' from GALVOVIOVariables.myEventData, so event data must be loaded before they run.
' CreateBirdieScoreSheet returns an empty string.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Math
Partial Module ReportRoutines
    ''' <summary>
    ''' Returns an HTML color name for a tee label. Only the text before any "/" is matched, after
    ''' trimming. For example, "blue/white" becomes "blue" and gives "Cyan".
    ''' </summary>
    Public Function GetTeeHTMLColor(ByVal sPlayerTee As String) As String
        Dim sBackColor As String
        Dim i As Integer

        sBackColor = "Aqua"

        ' Keeps only the part before the first slash. For example, "gold/red" gives "gold", which
        ' returns "Gold". A leading slash leaves an empty string, which falls to Case Else.
        If sPlayerTee.Contains("/") Then
            i = sPlayerTee.IndexOf("/")
            sPlayerTee = sPlayerTee.Substring(0, i)
        End If


        ' Trim is applied only to the value being compared, not stored back, so surrounding spaces
        ' around a valid label still match.
        Select Case sPlayerTee.Trim
            Case "blue"
                sBackColor = "Cyan"
            Case "green"
                sBackColor = "Chartreuse"
            Case "mix"
                sBackColor = "Plum"
            Case "combo"
                sBackColor = "Cornsilk"
            Case "member"
                sBackColor = "Khaki"
            Case "red"
                sBackColor = "Red"
            Case "silver"
                sBackColor = "Silver"
            Case "platinum"
                sBackColor = "LightGray"
            Case "gold"
                sBackColor = "Gold"
            Case "black"
                sBackColor = "Gray"
            Case "white"
                sBackColor = "White"
            ' "purple" and "violet" both map to "Violet", so two labels share one color.
            Case "purple"
                sBackColor = "Violet"
            Case "violet"
                sBackColor = "Violet"
            Case "orange"
                sBackColor = "Orange"
            ' Any label not listed above, including an empty one, returns "White".
            Case Else
                sBackColor = "White"
        End Select

        Return sBackColor
    End Function

    ''' <summary>
    ''' Page used when there is no match play data. It reads the league name from
    ''' GALVOVIOVariables.myEventData, so event data must be loaded first.
    ''' </summary>
    Public Function CreateDummyMatchPlayHTMLText() As String
        Dim sHTMLText, sFields As String

        sHTMLText = ""
        ' A single column entry for HTMLDefineCellsWidthAndJust. The later cells use span "1~c" to
        ' match this one column.
        sFields = "800,c"
        sHTMLText = sHTMLText & HTMLFunctions.HTMLStartPrintablePage(12, "Courier New", False, "MatchPlayDummy")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLStartPrintableTable("0", "c", False, True, False, "")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLDefineCellsWidthAndJust(sFields)
        ' Throws if myEventData has not been set, because LeagueName is read directly.
        sHTMLText = sHTMLText & HTMLFunctions.HTMLCellSpan("1~c", GALVOVIOVariables.myEventData.LeagueName, "60", 0)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLCellSpan("1~c", "No Data to Display", "60", 0)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLEndPrintableTable()
        sHTMLText = sHTMLText & HTMLFunctions.HTMLEndPrintablePage(False)

        CreateDummyMatchPlayHTMLText = sHTMLText
    End Function

    ''' <summary>
    ''' Uses the same layout as the match play page, but shows the caller's text under the league
    ''' name, followed by five blank lines. sMyText is inserted as given.
    ''' </summary>
    Public Function CreateDummyHTMLText(ByVal sMyText As String) As String
        Dim sHTMLText, sFields As String

        sHTMLText = ""
        sFields = "800,c"
        sHTMLText = sHTMLText & HTMLFunctions.HTMLStartPrintablePage(12, "Courier New", False, "TeeTimeDummy")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLStartPrintableTable("0", "c", False, True, False, "")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLDefineCellsWidthAndJust(sFields)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLCellSpan("1~c", GALVOVIOVariables.myEventData.LeagueName, "60", 0)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLCellSpan("1~c", sMyText, "60", 0)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLEndPrintableTable()
        sHTMLText = sHTMLText & HTMLFunctions.HTMLEndPrintablePage(False)

        CreateDummyHTMLText = sHTMLText
    End Function

    ''' <summary>
    ''' Builds the message from sDate and sCourse exactly as passed in, with no formatting or
    ''' checks. An empty value leaves a gap in the sentence.
    ''' </summary>
    Public Function CreateDummyHTMLTeeSheet(ByVal sCourse As String, ByVal sDate As String) As String
        Dim sHTMLText, sFields As String

        sHTMLText = ""
        sFields = "800,c"
        sHTMLText = sHTMLText & HTMLFunctions.HTMLStartPrintablePage(12, "Courier New", False, "TeeTimeDummy")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLStartPrintableTable("0", "c", False, True, False, "")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLDefineCellsWidthAndJust(sFields)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLCellSpan("1~c", GALVOVIOVariables.myEventData.LeagueName, "60", 0)
        ' For example, course "North" and date "5/1" produce "Tee Sheet for 5/1 at North not yet
        ' created".
        sHTMLText = sHTMLText & HTMLFunctions.HTMLCellSpan("1~c", "Tee Sheet for " & sDate & " at " & sCourse & " not yet created", "60", 0)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLBlankLine("0")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLEndPrintableTable()
        sHTMLText = sHTMLText & HTMLFunctions.HTMLEndPrintablePage(False)

        CreateDummyHTMLTeeSheet = sHTMLText
    End Function

    ''' <summary>
    ''' Unlike the other builders, this one does not read event data, so it can be shown before any
    ''' event is loaded. It also uses a narrower "600,c" column.
    ''' </summary>
    Public Function CreateWelcomeHTMLText() As String
        Dim sHTMLText, sFields As String

        sHTMLText = ""
        sFields = "600,c"
        sHTMLText = sHTMLText & HTMLFunctions.HTMLStartPrintablePage(12, "Courier New", False, "Welcome")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLStartPrintableTable("0", "c", False, True, False, "")
        sHTMLText = sHTMLText & HTMLFunctions.HTMLDefineCellsWidthAndJust(sFields)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLCellSpan("1~c", "Welcome to GarraRo", "60", 0)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLCellSpan("1~c", "Data for this Page has not yet been Created", "60", 0)
        sHTMLText = sHTMLText & HTMLFunctions.HTMLEndPrintableTable()
        sHTMLText = sHTMLText & HTMLFunctions.HTMLEndPrintablePage(False)

        CreateWelcomeHTMLText = sHTMLText
    End Function

    ''' <summary>
    ''' Always returns an empty string, so callers get no HTML from it.
    ''' </summary>
    Public Function CreateBirdieScoreSheet() As String
        Return ""
    End Function
End Module
