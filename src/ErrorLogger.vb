' Appends error records to errlog.txt in an Errors folder under GALVOVIOVariables.sWriteToPath,
' creating the folder when it is absent, and can delete that file. Each record holds a title,
' message, stack trace and the current date and time, followed by a separator line.
' WriteToErrorLog lets file errors reach its caller, while DeleteErrorLog catches them and passes
' the exception text to Functions.MB.
Imports System
Imports System.IO
<CLSCompliant(True)> _
Public Class ErrorLogger
    Public Sub WriteToErrorLog(msg As String, stkTrace As String, title As String)
        'Write To Error.Log
        If System.IO.Directory.Exists(GALVOVIOVariables.sWriteToPath & "\Errors\") = False Then
            System.IO.Directory.CreateDirectory(GALVOVIOVariables.sWriteToPath & "\Errors\")
        End If
        ' OpenOrCreate creates an empty log when none exists; nothing is written before both
        ' objects are closed.
        Dim objFilestream As New System.IO.FileStream(GALVOVIOVariables.sWriteToPath & "\Errors\" & "errlog.txt", _
                                                      System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.ReadWrite)
        Dim objStreamWriter As New System.IO.StreamWriter(objFilestream)
        objStreamWriter.Close()
        objFilestream.Close()

        ' Append mode starts at the end of the file, so earlier records are kept.
        Dim objFilestream2 As New System.IO.FileStream(GALVOVIOVariables.sWriteToPath & "\Errors\" & "errlog.txt", _
                                                       System.IO.FileMode.Append, System.IO.FileAccess.Write)
        Dim objStreamWriter2 As New System.IO.StreamWriter(objFilestream2)
        ' Each line ends with an explicit CR LF pair.
        objStreamWriter2.Write("Title: " & title & vbCr & vbLf)
        objStreamWriter2.Write("Message: " & msg & vbCr & vbLf)
        objStreamWriter2.Write("StackTrace: " & stkTrace & vbCr & vbLf)
        objStreamWriter2.Write("Date/Time: " & DateTime.Now.ToString & vbCr & vbLf)
        objStreamWriter2.Write("===========================================================================================" & vbCr & vbLf)
        ' Closing the writer flushes its buffered text to the file.
        objStreamWriter2.Close()
        objFilestream2.Close()

    End Sub

    Public Sub DeleteErrorLog()

        Try
            If System.IO.Directory.Exists(GALVOVIOVariables.sWriteToPath & "\Errors\") = False Then
                System.IO.Directory.CreateDirectory(GALVOVIOVariables.sWriteToPath & "\Errors\")
            End If
            If System.IO.File.Exists(GALVOVIOVariables.sWriteToPath & "\Errors\" & "errlog.txt") = True Then
                System.IO.File.Delete(GALVOVIOVariables.sWriteToPath & "\Errors\" & "errlog.txt")
            End If
        Catch ex As Exception
            ' Any failure here, such as a locked file, is reported rather than thrown to the
            ' caller.
            Functions.MB(ex.ToString, False, 0)
        End Try

    End Sub
End Class
