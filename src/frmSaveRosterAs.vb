' Saves the roster text a caller places in sRoster as a .txt file under the league's SavedRosters
' folder beside the executable. Loading lists the .txt files already there in the combo box so a
' name can be picked to overwrite, and the button writes the file after checking for a blank name
' and an existing file.
Imports System.IO

Public Class frmSaveRosterAs
    ''' <summary>
    ''' Set by the caller before the save button is used; it is the text passed to the file writer.
    ''' </summary>
    Public sRoster As String
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Save this list as a file
        If Not Directory.Exists(Application.StartupPath & "\" & GALVOVIOVariables.myEventData.LeagueName & "\SavedRosters\") Then
            Directory.CreateDirectory(Application.StartupPath & "\" & GALVOVIOVariables.myEventData.LeagueName & "\SavedRosters\")
        End If
        If ComboBox1.Text <> "" Then
            Dim sFileLocation As String = ""
            ' The extension test ignores case, so "Week3.TXT" is kept as typed while "Week3"
            ' becomes "Week3.txt".
            If ComboBox1.Text.ToString.ToLower.EndsWith(".txt") Then
                sFileLocation = Application.StartupPath & "\" & GALVOVIOVariables.myEventData.LeagueName & "\SavedRosters\" & ComboBox1.Text
            Else
                sFileLocation = Application.StartupPath & "\" & GALVOVIOVariables.myEventData.LeagueName & "\SavedRosters\" & ComboBox1.Text & ".txt"
            End If
            Try
                If File.Exists(sFileLocation) Then
                    ' Only an answer of 6 to the overwrite prompt rewrites the existing file; any
                    ' other answer leaves it alone.
                    If MB("This File Name Exists, do you want to Overwrite?", 4, "Overwrite?") = 6 Then
                        WriteTextStringToFile(sFileLocation, sRoster)
                    End If
                Else
                    WriteTextStringToFile(sFileLocation, sRoster)
                End If
            Catch er As Exception
                MB(er.ToString & "No Roster File Created", False, 0)
                Dim el As New ErrorLogger
                el.WriteToErrorLog(er.Message, er.StackTrace, "Error")
            End Try
            ' The form closes after any attempt, whether saved, declined or failed; only a blank
            ' name keeps it open.
            Me.Close()
        Else
            MB("The Name Cannot be Blank", False, 0)
        End If
    End Sub

    Private Sub frmSaveRosterAs_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.CenterToParent()
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        Me.BackColor = Color.FromArgb(192, 255, 192)


        Me.BringToFront()
        If Not Directory.Exists(Application.StartupPath & "\" & GALVOVIOVariables.myEventData.LeagueName & "\SavedRosters\") Then
            Directory.CreateDirectory(Application.StartupPath & "\" & GALVOVIOVariables.myEventData.LeagueName & "\SavedRosters\")
        End If
        Dim di As New IO.DirectoryInfo(Application.StartupPath & "\" & GALVOVIOVariables.myEventData.LeagueName & "\SavedRosters")
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.txt")
        Dim fi As IO.FileInfo
        For Each fi In aryFi
            ComboBox1.Items.Add(fi.Name)
        Next
    End Sub
End Class
