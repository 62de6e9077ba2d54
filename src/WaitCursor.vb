''' <summary>
''' Shows the wait cursor on every open form for as long as it is in use (Using ... New WaitCursor)
''' and puts the default cursor back when it is disposed.
''' </summary>
Public Class WaitCursor
    Implements IDisposable

    Public Sub New()
        SetCursorAllForms(Cursors.WaitCursor)
    End Sub

    Public Sub SetCursorAllForms(ByVal c As Cursor)
        For Each f As Form In Application.OpenForms
            f.Cursor = c
        Next
        Cursor.Current = c
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetCursorAllForms(Cursors.Default)
    End Sub

End Class
