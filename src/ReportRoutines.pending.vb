Partial Module ReportRoutines
    Function CreateTeeTimeHTMLHeader(sEventNote As String, ByRef sHTML As String, dEventDate As Date, sExtra As String) As Integer
    End Function
    Sub CreateHTMLScoreCard(alGroup As ArrayList, sEventNote As String, dEventDate As Date, alTees As ArrayList, ByRef sCardHTML As String, sStartCardTime As String, sCourseName As String, b As Boolean, sCourseID As String)
    End Sub
    Sub CreateScoreCardsFromSavedData(b1 As Boolean, bActiveCards As Boolean)
    End Sub
End Module
