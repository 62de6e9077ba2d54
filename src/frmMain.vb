''' <summary>
''' The main window: starts the program, hosts the league's pages in its tabs and opens the other forms
''' from its menu.
''' </summary>
Public Class frmMain
    Public sSavedText As String = ""

    Public Sub UpdateSiteNoMatchPlay()
    End Sub

End Class
