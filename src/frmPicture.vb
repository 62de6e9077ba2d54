Option Strict Off
Option Explicit On
Public Class frmPicture

    Private Sub frmPicture_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the welcome topic of GALVOVIO.chm, which must sit in the program folder.
        Help.ShowHelp(Me, Application.StartupPath & "\" & "GALVOVIO.chm", HelpNavigator.Topic, "GALVOVIO.chm::/welcome.htm")
        ' Marking the request handled stops it from also reaching the parent window.
        hlpevent.Handled = True
    End Sub

    Private Sub frmPicture_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim img As System.Drawing.Image = Me.BackgroundImage
        Me.BackgroundImage = Nothing
        If img IsNot Nothing Then img.Dispose()
    End Sub

    Private Sub frmPicture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim randNums() As Integer
        Dim PicFiles() As String

        Me.AutoSize = True  'This allows the picture to determine the size of the form
        Dim PictureDirectory As New IO.DirectoryInfo(Application.StartupPath & "\" & "Pictures")
        Dim PictureFile As IO.FileInfo
        Dim PictureFiles() As IO.FileInfo = PictureDirectory.GetFiles("*.jpg")
        randNums = GenerateRandom(PictureFiles.Count)  'Populate randNums with a set of random numbers that need to be less than the picture count
        ReDim PicFiles(PictureFiles.Count)                'Set the size of the PicFiles array
        Dim cnt As Integer = 0
        For Each PictureFile In PictureFiles
            PicFiles(cnt) = PictureFile.FullName 'Extract the 'full path' filenames from the file info object
            cnt += 1
        Next
        ' Only the first random number picks the picture; if that path is missing, the form keeps
        ' no background image.
        If IO.File.Exists(PicFiles(randNums(0))) Then
            Using img As System.Drawing.Image = System.Drawing.Bitmap.FromFile(PicFiles(randNums(0)))
                Me.BackgroundImage = New System.Drawing.Bitmap(img)
            End Using
        End If

    End Sub

End Class
