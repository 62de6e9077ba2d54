Module HTMLFunctions

    Function HTMLStartPrintablePage(ByVal FontHeight As Integer, sFontName As String, bBold As Boolean, _
                                    Optional sDocumentTitle As String = "GALVOVIODoc") As String
        Dim strHTML As String
        strHTML = ""
        strHTML &= "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN""" & _
                    """http://www.w3.org/TR/html4/loose.dtd"">" & vbCr 'add HTML file header
        strHTML &= "<html>" & vbCr 'start HTML text
        strHTML &= "<head>" & vbCr
        strHTML &= "<meta http-equiv=""Cache-Control"" content=""no-cache, no-store, must-revalidate"" />" & vbCr
        strHTML &= "<meta http-equiv=""Pragma"" content=""no-cache"" />" & vbCr
        strHTML &= "<meta http-equiv=""Expires"" content=""0"" />" & vbCr
        strHTML &= "<meta http-equiv=""X-UA-Compatible"" content=""IE=9"" />" & vbCr
        strHTML &= "<title>" & sDocumentTitle & "</title>" & vbCr
        strHTML &= "<style type=""text/css"">h6{page-break-after: always;}" 'add type of page break here....
        strHTML &= "</style>" & vbCr
        strHTML &= "</head>" & vbCr
        strHTML &= "<body style=""margin-top:0;margin-bottom:0;"">" & vbCr
        If bBold Then
            strHTML &= "<span style=""" & "font-family: " & sFontName & "; font-size: " & _
                        FontHeight & "pt; color: Black""/>" & "<b>" & vbCr
        Else
            strHTML &= "<span style=""" & "font-family: " & sFontName & "; font-size: " & _
                        FontHeight & "pt; color: Black""/>" & vbCr
        End If
        Return strHTML
    End Function

    Function HTMLStartPrintableTable(ByVal sBorder As String, ByVal sJustify As String, _
                                ByVal bAddPageBreak As Boolean, Optional bBold As Boolean = True, _
                                Optional bCollapse As Boolean = False, Optional sTableWidth As String = "") As String

        Dim s As String
        Dim sColl As String
        s = ""
        sColl = ""
        If bCollapse Then
            sColl = " style=""border-collapse:collapse;"
        Else
            sColl = " style="""
        End If

        If sTableWidth <> "" Then
            sColl = sColl & " table.fixed {table-layout:fixed; width:" & sTableWidth & " px;}"""
        End If

        If bBold Then
            sColl = sColl & "font-weight:bold"
        End If
        sColl = sColl & """>"


        Select Case sJustify
            Case "l"
                sJustify = "left"
            Case "c"
                sJustify = "center"
            Case "r"
                sJustify = "right"
        End Select
        s &= "<table border=""" & sBorder & """ align=""" & sJustify & """ cellpadding=""0""" & sColl & vbCr
        HTMLStartPrintableTable = s
    End Function

    Function HTMLBlankLine(Optional ByVal sHeight As String = "0") As String
        Dim s As String
        s = "<tr><td height=""" & sHeight & """>&nbsp;</td></tr>" & vbCr
        HTMLBlankLine = s
    End Function

    Function HTMLTextLine(ByVal sJustify As String, ByVal sText As String) As String
        'ByVal sJustify As String = the options l, c, or r are analogous for left, center or right
        Dim s As String
        Select Case sJustify
            Case "l"
                sJustify = "left"
            Case "c"
                sJustify = "center"
            Case "r"
                sJustify = "right"
        End Select
        s = "<p align=""" & sJustify & """><font>" & sText & "</font></p>" & vbCr
        Return s
    End Function

    Function HTMLDefineCellsWidthAndJust(ByVal ColWidthsAndJust As String) As String
        'this string is comma delimited containing the column width and justifcation
        'for example the string 300,r,300,l,50,c means 3 columns widths first column is 300 tab width and right justified
        'then next column is 300 tab width and left justified, and the last column is 50 tab width and center justified
        Dim s As String
        Dim iCellCount As Integer
        Dim sBuffer() As String
        s = ""
        sBuffer = Split(ColWidthsAndJust, ",") 'split the string into an array
        s &= "<colgroup>" & vbCr
        iCellCount = 0
        For iCellCount = 0 To sBuffer.Count - 1 'loop for each cell defined
            s &= "<col width=""" & sBuffer(iCellCount) & """" 'first column must be width
            iCellCount = iCellCount + 1 'bump the count
            Select Case sBuffer(iCellCount) 'must next assign justification
                Case "l"
                    sBuffer(iCellCount) = "left"
                Case "c"
                    sBuffer(iCellCount) = "center"
                Case "r"
                    sBuffer(iCellCount) = "right"
                Case Else
                    sBuffer(iCellCount) = "left"
            End Select
            s &= " align=""" & sBuffer(iCellCount) & """/>" & vbCr 'add cell justifcation
        Next
        s = s & "</colgroup>" & vbCr
        HTMLDefineCellsWidthAndJust = s
    End Function

    Function HTMLAppendCellSpanWithID(ByVal sColsJust As String, ByVal sText As String, _
                               ByVal sId As String, ByVal iRow As String) As String
        Dim s As String
        Dim sSplit() As String
        s = ""
        sSplit = Split(sColsJust, "~")
        Select Case sSplit(1)
            Case "l"
                sSplit(1) = "left"
            Case "c"
                sSplit(1) = "center"
            Case "r"
                sSplit(1) = "right"
        End Select
        s = s & "<td id=""<%=""" & sId & iRow & """%>"" colspan=""" & sSplit(0) & """ align=""" & sSplit(1) & """>" & sText & "</td>" & vbCr
        HTMLAppendCellSpanWithID = s
    End Function

    Function HTMLAppendCellSpan(ByVal sColsJust As String, ByVal sText As String) As String
        'sColsJust = the number of columns to span an the column justification
        '            the number of columns is #~justification th string MUST be the following format
        '            syntax is 1-x~j  where 1-x is a number between 1 and x and j is l=left c=center r=right
        'sText = the printable text
        Dim s As String
        Dim sSplit() As String
        s = ""
        sSplit = Split(sColsJust, "~")
        Select Case sSplit(1)
            Case "l"
                sSplit(1) = "left"
            Case "c"
                sSplit(1) = "center"
            Case "r"
                sSplit(1) = "right"
        End Select
        s = s & "<td colspan=""" & sSplit(0) & """ align=""" & sSplit(1) & """>" & sText & "</td>" & vbCr
        HTMLAppendCellSpan = s
    End Function

    Function HTMLCellSpanNoEndRow(ByVal sColsJust As String, ByVal sText As String, _
                    Optional ByVal sHeight As String = "0", Optional iSkipCell As Integer = 0) As String
        '-- same as CellSpan except does not end the row
        Dim s As String
        Dim n As Integer
        Dim sSplit() As String
        Dim i As Integer
        s = ""
        sSplit = Split(sColsJust, "~")
        For n = 0 To sSplit.Count - 1
            s = s & "<tr>" 'start the roww
            For i = 0 To iSkipCell - 1 'add skip cells
                If i = 0 Then
                    s = s & "<td height=""" & sHeight & """></td>" 'blank to skip cells
                Else
                    s = s & "<td></td>" 'blank to skip cells
                End If
            Next
            If iSkipCell = 0 Then
                s = s & "<td height=""" & sHeight & """ colspan=""" & sSplit(n) & """"
            Else
                s = s & "<td colspan=""" & sSplit(n) & """"
            End If
            n = n + 1
            Select Case sSplit(n)
                Case "l"
                    sSplit(n) = "left"
                Case "c"
                    sSplit(n) = "center"
                Case "r"
                    sSplit(n) = "right"
                Case Else
                    sSplit(n) = "left"
            End Select
            s = s & " align=""" & sSplit(n) & """>" & sText & "</td>"
        Next
        s = s & vbCr
        HTMLCellSpanNoEndRow = s 'end the row 
    End Function

    Function HTMLCellSpanEditable(ByVal sColsJust As String, ByVal sText As String, _
                    ByVal sHeight As String, iSkipCell As Integer) As String
        '-- same as CellSpan except sTextStringAndJust will be saved in a row of HTML cells
        '   the text strings must be separated by "|"
        '   if the cell needs to have special justification then append the text string with a "~"
        '   following the "~" should be one of the three L c or r -- for example I~r (right justify the "I")
        'sColumnWidths same as everywhere else
        'sTextStringAndJust same as rew (row of cells)
        'sHeight same as everywhere else
        Dim s As String
        Dim n As Integer
        Dim sSplit() As String
        Dim i As Integer
        s = ""
        sSplit = Split(sColsJust, "~")
        For n = 0 To sSplit.Count - 1
            s = s & "<tr>" 'start the roww
            For i = 0 To iSkipCell - 1 'add skip cells
                If i = 0 Then
                    s = s & "<td height=""" & sHeight & """></td>" 'blank to skip cells
                Else
                    s = s & "<td></td>" 'blank to skip cells
                End If
            Next
            If iSkipCell = 0 Then
                s = s & "<td height=""" & sHeight & """ colspan=""" & sSplit(n) & """"
            Else
                s = s & "<td colspan=""" & sSplit(n) & """"
            End If
            n = n + 1
            Select Case sSplit(n)
                Case "l"
                    sSplit(n) = "left"
                Case "c"
                    sSplit(n) = "center"
                Case "r"
                    sSplit(n) = "right"
                Case Else
                    sSplit(n) = "left"
            End Select
            s = s & " align=""" & sSplit(n) & """><div contenteditable = 'true'>" & sText & "</div></td></tr>"
        Next
        s = s & vbCr
        HTMLCellSpanEditable = s 'end the row 
    End Function

    Function HTMLCellSpan(ByVal sColsJust As String, ByVal sText As String, _
                    Optional ByVal sHeight As String = "30", Optional iSkipCell As Integer = 0) As String
        '-- same as CellSpan except sTextStringAndJust will be saved in a row of HTML cells
        '   the text strings must be separated by "|"
        '   if the cell needs to have special justification then append the text string with a "~"
        '   following the "~" should be one of the three L c or r -- for example I~r (right justify the "I")
        'sColumnWidths same as everywhere else
        'sTextStringAndJust same as rew (row of cells)
        'sHeight same as everywhere else
        Dim s As String
        Dim n As Integer
        Dim sSplit() As String
        Dim i As Integer
        s = ""
        sSplit = Split(sColsJust, "~")
        For n = 0 To sSplit.Count - 1
            s = s & "<tr>" 'start the roww
            For i = 0 To iSkipCell - 1 'add skip cells
                If i = 0 Then
                    s = s & "<td height=""" & sHeight & """></td>" 'blank to skip cells
                Else
                    s = s & "<td></td>" 'blank to skip cells
                End If
            Next
            If iSkipCell = 0 Then
                s = s & "<td height=""" & sHeight & """ colspan=""" & sSplit(n) & """"
            Else
                s = s & "<td colspan=""" & sSplit(n) & """"
            End If
            n = n + 1
            Select Case sSplit(n)
                Case "l"
                    sSplit(n) = "left"
                Case "c"
                    sSplit(n) = "center"
                Case "r"
                    sSplit(n) = "right"
                Case Else
                    sSplit(n) = "left"
            End Select
            s = s & " align=""" & sSplit(n) & """>" & sText & "</td></tr>"
        Next
        s = s & vbCr
        HTMLCellSpan = s 'end the row 
    End Function

    Function HTMLStartRowCellSpan(ByVal sColsJust As String, ByVal sText As String, _
                    ByVal sHeight As String, Optional iSkipCell As Integer = 0, _
                    Optional ByVal sColor As String = "transparent", Optional sID As String = "") As String
        '-- same as CellSpan except sTextStringAndJust will be saved in a row of HTML cells
        '   the text strings must be separated by "|"
        '   if the cell needs to have special justification then append the text string with a "~"
        '   following the "~" should be one of the three L c or r -- for example I~r (right justify the "I")
        'sColumnWidths same as everywhere else
        'sTextStringAndJust same as rew (row of cells)
        'sHeight same as everywhere else
        'ByVal sColor As String = Tells the program what color to make the cells
        Dim s As String
        Dim n As Integer
        Dim sSplit() As String
        Dim i As Integer
        s = ""
        sSplit = Split(sColsJust, "~")
        For n = 0 To sSplit.Count - 1
            s = s & "<tr>" 'start the roww
            For i = 0 To iSkipCell - 1 'add skip cells
                If i = 0 Then
                    s = s & "<td height=""" & sHeight & """></td>" 'blank to skip cells
                Else
                    s = s & "<td></td>" 'blank to skip cells
                End If
            Next
            If iSkipCell = 0 Then
                s = s & "<td height=""" & sHeight & """ colspan=""" & sSplit(n) & """"
            Else
                s = s & "<td colspan=""" & sSplit(n) & """"
            End If
            s = s & " bgcolor=""" & sColor & """"
            n = n + 1
            Select Case sSplit(n)
                Case "l"
                    sSplit(n) = "left"
                Case "c"
                    sSplit(n) = "center"
                Case "r"
                    sSplit(n) = "right"
                Case Else
                    sSplit(n) = "left"
            End Select
            If sID = "" Then
                s = s & " align=""" & sSplit(n) & """>" & sText & "</td>"
            Else 'add the ID to row
                s = s & " id=""<%=""" & sID & """%>"" align=""" & sSplit(n) & """>" & sText & "</td>"
            End If
        Next
        s = s & vbCr
        HTMLStartRowCellSpan = s 'end the row 
    End Function

    Function HTMLStartRowOfCells(ByVal sTextStringsAndJust As String, _
                            Optional ByVal sHeight As String = "0", Optional iSkipCell As Integer = 0) As String
        '-- start a row, put in sTextStringAndJust will be saved in a row of HTML cells
        '-- unlimited number of row cells
        '   the text strings must be separated by "|"
        '   if the cell needs to have special justification then append the text string with a "~"
        '   following the "~" should be one of the three L c or r -- for example I~r (right justify the "I")
        'sColumnWidths same as everywhere else
        'sTextStringAndJust same as row (row of cells)
        'sHeight same as everywhere else
        Dim s As String
        Dim sStringsJust() As String
        Dim sStringJust() As String
        Dim n As Integer
        Dim i As Integer
        s = ""
        s &= "<tr>" 'start the roww
        For i = 0 To iSkipCell - 1 'add skip cells
            s &= "<td></td>" 'blank to skip cells
        Next
        sStringsJust = Split(sTextStringsAndJust, "|") 'split into strings and size
        For n = 0 To sStringsJust.Count - 2 'skip last one is nothing
            sStringJust = Split(sStringsJust(n), "~") 'split off string and size
            If sStringJust.Length <= 1 Then
                s &= "<td height=""" & sHeight & """>" & sStringsJust(n) & "</td>" & vbCr & "<td" '#~j not found
            Else
                Select Case sStringJust(1)
                    Case "l"
                        sStringJust(1) = "left"
                    Case "c"
                        sStringJust(1) = "center"
                    Case "r"
                        sStringJust(1) = "right"
                    Case Else
                        sStringJust(1) = "left"
                End Select
                s &= "<td height=""" & sHeight & """ align=""" & sStringJust(1) & """>" & sStringJust(0) & _
                "</td>" & vbCr
            End If
        Next
        'for last one make sure it is not justified
        sStringJust = Split(sStringsJust(n), "~") 'split off string and size
        If sStringJust.Length <= 1 Then
            If sStringsJust.Count = 1 Then
                s &= "<td height=""" & sHeight & """>" & sStringsJust(n) & "</td>" & vbCr & "<td" '#~j not found
            Else
                s &= sStringsJust(n) & "</td>" & vbCr & "<td" '#~j not found
            End If
        Else
            Select Case sStringJust(1)
                Case "l"
                    sStringJust(1) = "left"
                Case "c"
                    sStringJust(1) = "center"
                Case "r"
                    sStringJust(1) = "right"
                Case Else
                    sStringJust(1) = "left"
            End Select
            If sStringsJust.Count = 1 Then
                s &= "<td height=""" & sHeight & """ align=""" & sStringJust(1) & """>" & sStringJust(0) & _
                "</td>" & vbCr
            Else
                s &= "<td align=""" & sStringJust(1) & """>" & sStringJust(0) & _
                "</td>" & vbCr
            End If
        End If
        HTMLStartRowOfCells = s
    End Function

    Function HTMLBreak() As String
        Dim s As String
        s = ""
        s &= "<br/></br>" & vbCr
        HTMLBreak = s
    End Function

    Function HTMLEndRowOfCells() As String
        Dim s As String
        s = ""
        s &= "</tr>" & vbCr
        HTMLEndRowOfCells = s
    End Function

    Function HTMLAppendImageCell(ByVal sFileName As String) As String
        Dim s As String
        s = ""
        s &= "<td><img style='vertical-align: bottom;' width='100%' height='100%' src=""../" & sFileName & """ alt=""Smiley face""/></td>" & vbCr
        HTMLAppendImageCell = s
    End Function

    Function HTMLAppendButtonCell(sText As String, ByVal sName As String) As String
        Dim s As String
        s = ""
        s = s & "<td><center><input id=""" & sName & """ type=""button"" style=""border:1px solid grey;text-align:center;background-color:#E0EEEE"" value=""" & sText & """ onclick=""SetSessionVariable('" & sName & "');IdName.submit();"" /></center></td>" & vbCr
        HTMLAppendButtonCell = s
    End Function

    Function HTMLAppendHRefCell(sText As String, ByVal sName As String) As String
        Dim s As String
        s = ""
        s = s & "<td><center><input name='" & sName & "' type='submit' value='" & sText & "' style=""width:100%""></td>" & vbCr
        HTMLAppendHRefCell = s
    End Function

    Function ActiveScoreCardDropDownCell(ByVal iRow As Integer, iCol As Integer, iStrokes As Integer) As String
        Dim s As String
        Dim sName As String
        Dim sID As String
        s = ""
        sID = "SelScrID_" & iRow & "_" & iCol
        sName = "SelScrName_" & iRow & "_" & iCol
        s = s & "<td>" & vbCr
        s = s & "  <font size='2' face=""Arial, Helvetica, sans-serif""></font>" & vbCr
        s = s & "  <center><select id=""<%=""" & sID & """%>"" onchange=""SavePlayerScores(" & iRow & "," & iCol & ");IdName.submit();"">" & vbCr
        s = s & "      <%for r = 0 to 9 %>" & vbCr
        s = s & "          <%iSubt = " & iStrokes & "%>" & vbCr
        s = s & "          <%if r>0 And iSubt > 0 then%>" & vbCr
        s = s & "              <%sScr = r & ""n"" & r-iSubt%>" & vbCr
        s = s & "              <%sScrx = r & ""x""%>" & vbCr
        s = s & "          <%else%>" & vbCr
        s = s & "              <%sScr = r%>" & vbCr
        s = s & "              <%sScrx = r & ""x""%>" & vbCr
        s = s & "          <%end if%>" & vbCr
        s = s & "          <%if CStr(sScr) = CStr(ScoreArray(" & iRow & "," & iCol + 1 & ")) then%>" & vbCr
        s = s & "              <option selected><%=sScr%></option>" & vbCr
        s = s & "          <%elseif CStr(sScrx) = CStr(ScoreArray(" & iRow & "," & iCol + 1 & ")) then%>" & vbCr
        s = s & "              <option selected><%=sScrx%></option>" & vbCr
        s = s & "          <%else%>" & vbCr
        s = s & "              <option><%=sScr%></option>" & vbCr
        s = s & "              <%if r>4 then %>" & vbCr
        s = s & "                  <option><%=sScrx%></option>" & vbCr
        s = s & "              <%end if%>" & vbCr
        s = s & "          <%end if%>" & vbCr
        s = s & "      <%next%>" & vbCr
        s = s & "  </select></center>" & vbCr
        s = s & "</td>" & vbCr
        ActiveScoreCardDropDownCell = s
    End Function

    Function HTMLAppendCell(ByVal sText As String) As String
        'sText = the printable text
        Dim s As String
        s = ""
        s &= "<td>" & sText & "</td>"
        HTMLAppendCell = s
    End Function

    Function HTMLAppendCells(ByVal sTextStringsAndJust As String, Optional iSkipCell As Integer = 0) As String
        '-- append a row of HTML cells to the table
        '   this function MUST be called after a call to HTMLStartRowOval
        '   the text strings must be separated by "|"
        '   if the cell needs to have special justification then append the text string with a "~"
        '   following the "~" should be one of the three L c or r -- for example I~r (right justify the "I")
        Dim s As String
        Dim sStringsJust() As String
        Dim sStringJust() As String
        Dim n As Integer
        Dim i As Integer
        s = ""
        For i = 0 To iSkipCell - 1 'add skip cells
            s &= "</td><td>" & vbCr  'print skip cells
        Next
        sStringsJust = Split(sTextStringsAndJust, "|") 'split into strings and size
        For n = 0 To sStringsJust.Count - 2 'skip last one is nothing
            sStringJust = Split(sStringsJust(n), "~") 'split off string and size
            If sStringJust.Length <= 1 Then
                s &= "<td>" & sStringsJust(n) & "</td>" & vbCr '#~j not found
            Else
                Select Case sStringJust(1)
                    Case "l"
                        sStringJust(1) = "left"
                    Case "c"
                        sStringJust(1) = "center"
                    Case "r"
                        sStringJust(1) = "right"
                    Case Else
                        sStringJust(1) = "left"
                End Select
                s &= "<td align=""" & sStringJust(1) & """>" & sStringJust(0) & _
                "</td>" & vbCr
            End If
        Next
        'for last one make sure it is not justified
        sStringJust = Split(sStringsJust(n), "~") 'split off string and size
        If sStringJust.Length <= 1 Then
            s &= "<td>" & sStringsJust(n) & "</td>" '#~j not found
        Else
            Select Case sStringJust(1)
                Case "l"
                    sStringJust(1) = "left"
                Case "c"
                    sStringJust(1) = "center"
                Case "r"
                    sStringJust(1) = "right"
                Case Else
                    sStringJust(1) = "left"
            End Select
            s &= "<td align=""" & sStringJust(1) & """>" & sStringJust(0) & _
            "</td>" & vbCr
        End If
        HTMLAppendCells = s
    End Function

    Function HTMLAppendCellsJust(ByVal sTextStrings As String, iSkipCell As Integer, sJust As String) As String
        '-- append a row of HTML cells to the table
        '   this function MUST be called after a call to HTMLStartRowOval
        '   the text strings must be separated by "|"
        Dim s As String
        Dim sStringsJust() As String
        Dim n As Integer
        Dim i As Integer
        s = ""
        For i = 0 To iSkipCell - 1 'add skip cells
            s &= "<td></td>"
        Next
        sStringsJust = Split(sTextStrings, "|") 'split into strings and size
        Select Case sJust
            Case "l"
                sJust = "left"
            Case "c"
                sJust = "center"
            Case "r"
                sJust = "right"
            Case Else
                sJust = "left"
        End Select
        For n = 0 To sStringsJust.Count - 1
            s &= "<td align=""" & sJust & """>" & sStringsJust(n) & "</td>"
        Next
        HTMLAppendCellsJust = s
    End Function

    Function HTMLAppendCellsEditable(ByVal sTextStrings As String, iSkipCell As Integer) As String
        '-- append a row of HTML cells to the table
        '   this function MUST be called after a call to HTMLStartRowOval
        '   the text strings must be separated by "|"
        Dim s As String
        Dim sStringsJust() As String
        Dim n As Integer
        Dim i As Integer
        s = ""
        For i = 0 To iSkipCell - 1 'add skip cells
            s &= "<td></td>"
        Next
        s &= "<td><div contenteditable = 'true'/>"
        sStringsJust = Split(sTextStrings, "|") 'split into strings and size
        For n = 0 To sStringsJust.Count - 2
            s &= sStringsJust(n) & "</td><td><div contenteditable = 'true'/>"
        Next
        s &= sStringsJust(n) & "</td>"
        HTMLAppendCellsEditable = s
    End Function

    Function HTMLEndPrintableTable() As String
        Dim s As String
        s = ""
        s &= "</table>" & vbCr
        HTMLEndPrintableTable = s
    End Function

    Function HTMLInsertPageBreakAfter() As String
        Dim s As String
        s = ""
        s &= "<p style=""page-break-after: always"">" & vbCr
        HTMLInsertPageBreakAfter = s
    End Function

    Function HTMLInsertPageBreakH6() As String
        Dim s As String
        s = ""
        s &= "<h6></h6>" & vbCr
        HTMLInsertPageBreakH6 = s
    End Function

    Function HTMLInsertPageBreakH6WithBreak() As String
        Dim s As String
        s = ""
        s &= "<h6><br/></h6>" & vbCr
        HTMLInsertPageBreakH6WithBreak = s
    End Function

    Function HTMLInsertPageBreakClass() As String
        Dim s As String
        s = ""
        s &= "<div class=""page""></div>" & vbCr
        HTMLInsertPageBreakClass = s
    End Function

    Function HTMLInsertPageBreakBefore() As String
        Dim s As String
        s = ""
        s &= "<p style=""page-break-before: always"">" & vbCr
        HTMLInsertPageBreakBefore = s
    End Function

    Function HTMLEndPrintablePage(bBold As Boolean) As String
        Dim strHTML As String
        strHTML = ""
        If bBold Then
            strHTML &= "</b></body>" & vbCr
        Else
            strHTML &= "</body>" & vbCr
        End If
        strHTML &= "</html>" & vbCr 'add HTML file footer
        Return strHTML
    End Function

    Function ActiveScoreCardEnd(bBold As Boolean, iNumberOfPlayers As Integer) As String
        Dim strHTML As String
        strHTML = ""
        strHTML &= "<input type=""hidden"" name=""myDateFormat"" value=""<%=myDateFormat%>""/>" & vbCr
        strHTML &= "<input type=""hidden"" name=""MyScoreCardData"" id=""MyScoreCardData"" value=""<%=MyScoreCardData%>""/>" & vbCr
        strHTML &= "<input type=""hidden"" name=""CurrentActiveHole"" id=""CurrentActiveHole"" value=""<%=Server.HTMLEncode(Session(""CurrentActiveHole"") & """")%>""/>" & vbCr
        strHTML &= "<input type=""hidden"" name=""NumOfPlayers"" id=""NumOfPlayers"" value=""" & iNumberOfPlayers & """/>" & vbCr
        strHTML &= "<input type=""hidden"" name=""PlayerNamesWithHandicaps"" id=""PlayerNamesWithHandicaps"" value=""<%=PlayerNamesWithHandicaps%>""/>" & vbCr
        strHTML &= "<input type=""hidden"" name=""MyActiveHandicapData"" id=""MyActiveHandicapData"" value=""<%=MyActiveHandicapData%>""/>" & vbCr
        strHTML &= "<input type=""hidden"" name=""HoleButtonText"" id=""HoleButtonText"" value=""<%=sHoleButtonText%>""/>" & vbCr
        strHTML &= "<input type=""hidden"" name=""sHolePars"" id=""sHolePars"" value=""<%=sHolePars%>""/>" & vbCr
        strHTML &= "</form>" & vbCr
        strHTML &= "<br/><!--#include file=""footer.inc"" -->" & vbCr
        If bBold Then
            strHTML &= "</b></body>" & vbCr
        Else
            strHTML &= "</body>" & vbCr
        End If
        strHTML &= "</html>" & vbCr 'add HTML file footer
        strHTML &= "<%MyConn.Close%>" & vbCr 'add HTML file footer
        Return strHTML
    End Function

    Function ActiveScoreCardStart(ByVal sDocumentTitle As String, Optional iCards As Integer = 0) As String
        ActiveScoreCardStart = "" 'initialize function return value
        'output header of score card
        ActiveScoreCardStart &= "<%@Language=VBScript%>" & vbCr '3 asp require statements
        ActiveScoreCardStart &= "<%Response.Buffer=True%>" & vbCr
        ActiveScoreCardStart &= "<%Dim sActiveCardData%>" & vbCr
        ActiveScoreCardStart &= "<!--#INCLUDE FILE=""level1.inc""-->" & vbCr
        ActiveScoreCardStart &= "<html>" & vbCr 'starts html file and setups the header files
        ActiveScoreCardStart &= "<head>" & vbCr 'start HTML text
        ActiveScoreCardStart &= "<meta http-equiv=""refresh"" content=""60""/>" & vbCr
        ActiveScoreCardStart &= "<title>" & sDocumentTitle & "</title>" & vbCr
        ActiveScoreCardStart &= "<script type=""text/javascript"">" & vbCr
        ActiveScoreCardStart &= "function SetSessionVariable(sID)" & vbCr
        ActiveScoreCardStart &= "{" & vbCr
        ActiveScoreCardStart &= "  var myID = sID;" & vbCr
        ActiveScoreCardStart &= "  var c = ""CurrentActiveHole"";" & vbCr
        ActiveScoreCardStart &= "  document.getElementById(c).value = myID;" & vbCr
        ActiveScoreCardStart &= "  c = ""MyScoreCardData"";" & vbCr
        ActiveScoreCardStart &= "  var d = """";" & vbCr
        ActiveScoreCardStart &= "  document.getElementById(c).value = d;" & vbCr
        ActiveScoreCardStart &= "}" & vbCr
        ActiveScoreCardStart &= "function SendScrollTo(TotalData)" & vbCr
        ActiveScoreCardStart &= "{" & vbCr
        ActiveScoreCardStart &= "  var c = TotalData.toString();" & vbCr
        ActiveScoreCardStart &= "  var a;" & vbCr
        ActiveScoreCardStart &= "  if(c != ""1"")" & vbCr
        ActiveScoreCardStart &= "  {" & vbCr
        ActiveScoreCardStart &= "      var MyNewData = c.split(""<----->"",1);" & vbCr
        ActiveScoreCardStart &= "      if(MyNewData.length == 1)" & vbCr
        ActiveScoreCardStart &= "      {" & vbCr
        ActiveScoreCardStart &= "          var sCurrentHoleAndPlayerInfo = MyNewData[0];" & vbCr
        ActiveScoreCardStart &= "          var sSplitInfo = sCurrentHoleAndPlayerInfo.split(""_"");" & vbCr
        ActiveScoreCardStart &= "          if(sSplitInfo.length == 3)" & vbCr
        ActiveScoreCardStart &= "          {" & vbCr
        ActiveScoreCardStart &= "              var HoleNum = sSplitInfo[2];" & vbCr
        ActiveScoreCardStart &= "              var CardNum = sSplitInfo[1];" & vbCr
        ActiveScoreCardStart &= "              if(parseInt(HoleNum) > 0 && parseInt(HoleNum) < 10)" & vbCr
        ActiveScoreCardStart &= "              {" & vbCr
        ActiveScoreCardStart &= "                  var FrontStr = ""Front"" + CardNum;" & vbCr
        ActiveScoreCardStart &= "                  a = document.getElementById(FrontStr);" & vbCr
        ActiveScoreCardStart &= "                  ScrollToID(a);" & vbCr
        ActiveScoreCardStart &= "              }" & vbCr
        ActiveScoreCardStart &= "              else if(parseInt(HoleNum) > 9 && parseInt(HoleNum) < 19)" & vbCr
        ActiveScoreCardStart &= "              {" & vbCr
        ActiveScoreCardStart &= "                  var BackStr = ""Back"" + CardNum;" & vbCr
        ActiveScoreCardStart &= "                  a = document.getElementById(BackStr);" & vbCr
        ActiveScoreCardStart &= "                  ScrollToID(a);" & vbCr
        ActiveScoreCardStart &= "              }" & vbCr
        ActiveScoreCardStart &= "          }" & vbCr
        ActiveScoreCardStart &= "      }" & vbCr
        ActiveScoreCardStart &= "  }" & vbCr
        ActiveScoreCardStart &= "}" & vbCr
        ActiveScoreCardStart &= "function ScrollToID(sID)" & vbCr
        ActiveScoreCardStart &= "{" & vbCr
        ActiveScoreCardStart &= "  var c = sID;" & vbCr
        ActiveScoreCardStart &= "  c.scrollIntoView(true);" & vbCr
        ActiveScoreCardStart &= "}" & vbCr
        ActiveScoreCardStart &= "function SavePlayerScores(iPlrNum,iHole)" & vbCr
        ActiveScoreCardStart &= "{" & vbCr
        ActiveScoreCardStart &= "  var myData = """";" & vbCr
        ActiveScoreCardStart &= "  var c;" & vbCr
        ActiveScoreCardStart &= "  var a;" & vbCr
        ActiveScoreCardStart &= "  var d;" & vbCr
        ActiveScoreCardStart &= "  var p;" & vbCr
        ActiveScoreCardStart &= "  var y;" & vbCr
        ActiveScoreCardStart &= "  var fScore = 0;" & vbCr
        ActiveScoreCardStart &= "  var bScore = 0;" & vbCr
        ActiveScoreCardStart &= "      fScore = 0;" & vbCr
        ActiveScoreCardStart &= "      bScore = 0;" & vbCr
        ActiveScoreCardStart &= "      c = ""PlrName"" + iPlrNum;" & vbCr
        ActiveScoreCardStart &= "      a = document.getElementById(c).innerHTML;" & vbCr
        ActiveScoreCardStart &= "      myData = myData + a + ""~"";" & vbCr
        ActiveScoreCardStart &= "      for(y = 0;y < 9;y++)" & vbCr
        ActiveScoreCardStart &= "      {" & vbCr
        ActiveScoreCardStart &= "          c = ""SelScrID_"" + iPlrNum + ""_"" + y;" & vbCr
        ActiveScoreCardStart &= "          a = document.getElementById(c);" & vbCr
        ActiveScoreCardStart &= "          d = a.options[a.selectedIndex].text;" & vbCr
        ActiveScoreCardStart &= "          myData = myData + d + ""~"";" & vbCr
        ActiveScoreCardStart &= "          fScore = fScore + parseInt(d);" & vbCr
        ActiveScoreCardStart &= "      }" & vbCr
        ActiveScoreCardStart &= "      var n = ""FrontTotal"" + iPlrNum;" & vbCr
        ActiveScoreCardStart &= "      document.getElementById(n).innerHTML = fScore;" & vbCr
        ActiveScoreCardStart &= "      for(y = 9;y < 18;y++)" & vbCr
        ActiveScoreCardStart &= "      {" & vbCr
        ActiveScoreCardStart &= "          c = ""SelScrID_"" + iPlrNum + ""_"" + y;" & vbCr
        ActiveScoreCardStart &= "          a = document.getElementById(c);" & vbCr
        ActiveScoreCardStart &= "          d = a.options[a.selectedIndex].text;" & vbCr
        ActiveScoreCardStart &= "          myData = myData + d;" & vbCr
        ActiveScoreCardStart &= "          bScore = bScore + parseInt(d);" & vbCr
        ActiveScoreCardStart &= "          if(y < 17)" & vbCr
        ActiveScoreCardStart &= "          {" & vbCr
        ActiveScoreCardStart &= "              myData = myData + ""~"";" & vbCr
        ActiveScoreCardStart &= "          }" & vbCr
        ActiveScoreCardStart &= "      }" & vbCr
        ActiveScoreCardStart &= "      var n = ""BackTotal"" + iPlrNum;" & vbCr
        ActiveScoreCardStart &= "      document.getElementById(n).innerHTML = bScore;" & vbCr
        ActiveScoreCardStart &= "      n = ""TotalScore"" + iPlrNum;" & vbCr
        ActiveScoreCardStart &= "      document.getElementById(n).innerHTML = fScore + bScore;" & vbCr
        ActiveScoreCardStart &= "      myData = iPlrNum + ""~"" + myData;" & vbCr
        ActiveScoreCardStart &= "  c = ""MyScoreCardData"";" & vbCr
        ActiveScoreCardStart &= "  document.getElementById(c).value = myData;" & vbCr
        ActiveScoreCardStart &= "  var iCardNum;" & vbCr
        ActiveScoreCardStart &= "  var iCard = ((iPlrNum / 4.0) + 1.1);" & vbCr
        ActiveScoreCardStart &= "  iCardNum = parseInt(iCard);" & vbCr
        ActiveScoreCardStart &= "  var iHoleNum = iHole + 1;" & vbCr
        ActiveScoreCardStart &= "  var sButton = ""HoleButton_"" + iCardNum + ""_"" + iHoleNum;" & vbCr
        ActiveScoreCardStart &= "  c = ""CurrentActiveHole"";" & vbCr
        ActiveScoreCardStart &= "  document.getElementById(c).value = iPlrNum + sButton;" & vbCr
        ActiveScoreCardStart &= "}" & vbCr
        ActiveScoreCardStart &= "function FillRows(sNameAndScores)" & vbCr
        ActiveScoreCardStart &= "{" & vbCr
        ActiveScoreCardStart &= "var c;" & vbCr
        ActiveScoreCardStart &= "var a;" & vbCr
        ActiveScoreCardStart &= "var d;" & vbCr
        ActiveScoreCardStart &= "  for(var x = 0;x<sNameAndScores.length;x++)" & vbCr
        ActiveScoreCardStart &= "  {" & vbCr
        ActiveScoreCardStart &= "      if(x == 1)"
        ActiveScoreCardStart &= "      {" & vbCr
        ActiveScoreCardStart &= "          c = ""PlrName"" + iRow;" & vbCr
        ActiveScoreCardStart &= "          document.getElementById(c).innerHTML = sNameAndScores(x);" & vbCr
        ActiveScoreCardStart &= "      }" & vbCr
        ActiveScoreCardStart &= "      else" & vbCr
        ActiveScoreCardStart &= "      {" & vbCr
        ActiveScoreCardStart &= "          c = ""SelScrID_"" + iRow + ""_"" + x-1;" & vbCr
        ActiveScoreCardStart &= "          document.getElementById(c).innerHTML = sNameAndScores(x);" & vbCr
        ActiveScoreCardStart &= "      }" & vbCr
        ActiveScoreCardStart &= "  }" & vbCr
        ActiveScoreCardStart &= "}" & vbCr
        ActiveScoreCardStart &= "</script>" & vbCr
        ActiveScoreCardStart &= "</head>" & vbCr 'starts html file and setups the header files
        ActiveScoreCardStart &= "<body onload=""SendScrollTo(<%= ""'"" & Server.HTMLEncode(Replace(Replace(Session(""CurrentActiveHole"") & """", ""\"", ""\\""), ""'"", ""\'"")) & ""'""%>);"">" & vbCr
        ActiveScoreCardStart &= "<!--#INCLUDE FILE=""config.asp""-->" & vbCr
        ActiveScoreCardStart &= "<!--#include file=""header.inc""-->" & vbCr
        ActiveScoreCardStart &= "<br />" & vbCr
        ActiveScoreCardStart &= "<font size=""2"" face=""Arial, Helvetica, sans-serif""></font>" & vbCr
        ActiveScoreCardStart &= "<%SQL = ""SELECT NextEventDate From EventData""%>" & vbCr
        ActiveScoreCardStart &= "<%Set RS = MyConn.Execute(SQL)%>" & vbCr
        ActiveScoreCardStart &= "<%Dim d%>" & vbCr
        ActiveScoreCardStart &= "<%Dim m%>" & vbCr
        ActiveScoreCardStart &= "<%Dim y%>" & vbCr
        ActiveScoreCardStart &= "<%Dim Second9Score%>" & vbCr
        ActiveScoreCardStart &= "<%Dim MyActiveHandicapData%>" & vbCr
        ActiveScoreCardStart &= "<%Dim HoleButtonText%>" & vbCr
        ActiveScoreCardStart &= "<%Dim FrontScore%>" & vbCr
        ActiveScoreCardStart &= "<%Dim FrontTotal()%>" & vbCr
        ActiveScoreCardStart &= "<%Dim Points()%>" & vbCr
        ActiveScoreCardStart &= "<%Dim TotalScore%>" & vbCr
        ActiveScoreCardStart &= "<%Dim ScoreArray()%>" & vbCr
        ActiveScoreCardStart &= "<%Dim myDateFormat%>" & vbCr
        ActiveScoreCardStart &= "<%Dim HolePars(18)%>" & vbCr
        ActiveScoreCardStart &= "<%Dim sHolePars%>" & vbCr
        ActiveScoreCardStart &= "<%Dim HoleScore%>" & vbCr
        ActiveScoreCardStart &= "<%Dim HoleText%>" & vbCr
        ActiveScoreCardStart &= "<%Dim PointBackTotal%>" & vbCr
        ActiveScoreCardStart &= "<%Dim PointFrontTotal%>" & vbCr
        ActiveScoreCardStart &= "<%Dim PointTotal%>" & vbCr
        ActiveScoreCardStart &= "<%d = right(""00"" & Day(RS.Fields(""NextEventDate"")),2)%>" & vbCr
        ActiveScoreCardStart &= "<%m = right(""00"" & Month(RS.Fields(""NextEventDate"")),2)%>" & vbCr
        ActiveScoreCardStart &= "<%y = right(""0000"" & Year(RS.Fields(""NextEventDate"")),4)%>" & vbCr
        ActiveScoreCardStart &= "<%myDateFormat = y & ""-"" & m & ""-"" & d%>" & vbCr
        '3. retrieve the data from the DB
        ActiveScoreCardStart &= "<%SQL = ""SELECT * FROM ActiveScoreCards Where RoundDate = '"" & myDateFormat & ""'""%>" & vbCr
        ActiveScoreCardStart &= "<%Set RS = MyConn.Execute(SQL)%>" & vbCr
        ActiveScoreCardStart &= "<%if RS.EOF then%>" & vbCr
        ActiveScoreCardStart &= "  <%SQL = ""SELECT LastEventDate From EventData""%>" & vbCr
        ActiveScoreCardStart &= "  <%Set RS = MyConn.Execute(SQL)%>" & vbCr
        ActiveScoreCardStart &= "  <%d = right(""00"" & Day(RS.Fields(""LastEventDate"")),2)%>" & vbCr
        ActiveScoreCardStart &= "  <%m = right(""00"" & Month(RS.Fields(""LastEventDate"")),2)%>" & vbCr
        ActiveScoreCardStart &= "  <%y = right(""0000"" & Year(RS.Fields(""LastEventDate"")),4)%>" & vbCr
        ActiveScoreCardStart &= "  <%myDateFormat = y & ""-"" & m & ""-"" & d%>" & vbCr
        ActiveScoreCardStart &= "<%SQL = ""SELECT * FROM ActiveScoreCards Where RoundDate = '"" & myDateFormat & ""'""%>" & vbCr
        ActiveScoreCardStart &= "<%Set RS = MyConn.Execute(SQL)%>" & vbCr
        ActiveScoreCardStart &= "<%end if%>" & vbCr
        ActiveScoreCardStart &= "<%Dim sActiveNameAndScores%>" & vbCr
        ActiveScoreCardStart &= "<%Dim x%>" & vbCr
        ActiveScoreCardStart &= "<%Dim z%>" & vbCr
        ActiveScoreCardStart &= "<%Dim PlayerNamesWithHandicaps%>" & vbCr
        ActiveScoreCardStart &= "<%PlayerNamesWithHandicaps = """"%>" & vbCr
        ActiveScoreCardStart &= "<%Dim MyScoreCardData%>" & vbCr
        ActiveScoreCardStart &= "<%if Not RS.EOF then%>" & vbCr
        ActiveScoreCardStart &= "  <%MyScoreCardData = RS.Fields(""ScoreData"")%>" & vbCr
        ActiveScoreCardStart &= "  <%sActiveCardData = Split(MyScoreCardData,""|"")%>" & vbCr
        ActiveScoreCardStart &= "  <%Dim iNumOfPlayers%>" & vbCr
        ActiveScoreCardStart &= "  <%iNumOfPlayers = UBound(sActiveCardData)+1%>" & vbCr
        ActiveScoreCardStart &= "  <%ReDim FrontTotal(iNumOfPlayers-1)%>" & vbCr
        ActiveScoreCardStart &= "  <%ReDim PointBackTotal(iNumOfPlayers-1)%>" & vbCr
        ActiveScoreCardStart &= "  <%ReDim PointFrontTotal(iNumOfPlayers-1)%>" & vbCr
        ActiveScoreCardStart &= "  <%ReDim PointTotal(iNumOfPlayers-1)%>" & vbCr
        ActiveScoreCardStart &= "  <%For x = 0 to iNumOfPlayers-1%>" & vbCr
        ActiveScoreCardStart &= "      <%PointTotal(x) = 0%>" & vbCr
        ActiveScoreCardStart &= "      <%PointBackTotal(x) = 0%>" & vbCr
        ActiveScoreCardStart &= "      <%PointFrontTotal(x) = 0%>" & vbCr
        ActiveScoreCardStart &= "   <%Next%>" & vbCr
        ActiveScoreCardStart &= "  <%ReDim Points(iNumOfPlayers-1,18)%>" & vbCr
        ActiveScoreCardStart &= "  <%ReDim ScoreArray(iNumOfPlayers-1,19)%>" & vbCr
        ActiveScoreCardStart &= "  <%For x = 0 to UBound(sActiveCardData)%>" & vbCr
        ActiveScoreCardStart &= "      <%sActiveNameAndScores = Split(sActiveCardData(x), ""~"")%>" & vbCr
        ActiveScoreCardStart &= "      <%For z = 0 to UBound(sActiveNameAndScores)%>" & vbCr
        ActiveScoreCardStart &= "          <%ScoreArray(x,z) = sActiveNameAndScores(z)%>" & vbCr
        ActiveScoreCardStart &= "      <%Next%>" & vbCr
        ActiveScoreCardStart &= "  <%Next%>" & vbCr
        ActiveScoreCardStart &= "<%else%>" & vbCr
        ActiveScoreCardStart &= "  <%Response.Redirect ""ActiveScorePageNotExist.asp""%>" & vbCr
        ActiveScoreCardStart &= "<%end if%>" & vbCr
        ActiveScoreCardStart &= "<%Dim r%>" & vbCr
        ActiveScoreCardStart &= "<%Dim sScr%>" & vbCr
        ActiveScoreCardStart &= "<%Dim sScrx%>" & vbCr
        ActiveScoreCardStart &= "<%Dim iSubt%>" & vbCr
        ActiveScoreCardStart &= "<form action=""ActiveScorePage_sub.asp"" type=""submit"" method=""Post"" name=""PostData"" value=""PostData"" id=""IdName"">" & vbCr
        For i As Integer = 1 To iCards
            ActiveScoreCardStart &= "<center><button type=""button"" onclick=""ScrollToID(Front" & i & ")"">Scroll to Card " & i & " Front</button>" & vbCr
            ActiveScoreCardStart &= "<button  type=""button"" onclick=""ScrollToID(Back" & i & ")"">Scroll to Card " & i & " Back</button><br/><br/></center>" & vbCr
        Next
    End Function


End Module
