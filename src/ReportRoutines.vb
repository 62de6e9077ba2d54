Imports System.Drawing.Drawing2D

Partial Module ReportRoutines

    Public bNotEnoughTeeTimesBeenDisplayed As Boolean = False

    ''' <summary>
    ''' Dim makes these private, shared by every part of this partial module.
    ''' </summary>
    Dim iNumOfPlyrs As Integer
    Dim iSentSoFar As Integer
    Dim iCardNum As Integer
    Dim bTeeNotFoundShown As Boolean

End Module
