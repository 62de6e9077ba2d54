Public Class frmAddTeeAndStatus
    Inherits Form
    Public iCourseNum As Integer
    Public sTee As String = ""
    Public sStatus As String = ""
End Class
