Imports System
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Toolbar button that alternates its background between two colors on a timer for a set number of
''' seconds.
''' </summary>
Public Class clsFlashingButton
    Inherits ToolStripButton

    Private WithEvents flashTimer As New Timer
    Private countDown As Integer = 0
    Private fCount As Integer = 1					 'number of times to blink in the time span
    Private inSeconds As Integer					 'number of seconds to blink in
    Private fColor1 As Color						 'back color while flashing
    Private fColor2 As Color						 'back color while flashing
    Private isColor2 As Boolean = False				 'set when color1 already there

    ''' <summary>
    ''' Stored as Integer; the text must convert with CInt or setting it throws.
    ''' </summary>
    Public Property FlashCount() As String
        Get
            Return fCount
        End Get
        Set(value As String)
            fCount = CInt(value)
        End Set
    End Property

    Public Property FlashForThisManySeconds() As Integer
        Get
            Return inSeconds
        End Get
        Set(value As Integer)
            inSeconds = value
        End Set
    End Property

    Public Property FlashColor1() As Color
        Get
            Return fColor1
        End Get
        Set(value As Color)
            fColor1 = value
        End Set
    End Property

    Public Property FlashColor2() As Color
        Get
            Return fColor2
        End Get
        Set(value As Color)
            fColor2 = value
        End Set
    End Property

    Public Sub FlashStart()
        ' A count of zero or less is treated as one flash, which also keeps the divisor below from
        ' being zero.
        If fCount <= 0 Then
            fCount = 1
        End If
        ' Each tick is half a blink. Example: 3 seconds and 3 flashes give 3000 / 6 = 500 ms, so 6
        ' ticks before countDown reaches 0.
        flashTimer.Interval = CInt(((inSeconds * 1000) / (2 * fCount)))	'get interval to set
        countDown = inSeconds * 1000								'countdown is in milliseconds
        flashTimer.Start()
    End Sub

    Public Sub FlashStop()
        flashTimer.[Stop]()	'stop the timer
        ' FlashColor2 is treated as the resting color, so it is what the button shows once
        ' flashing ends.
        Me.BackColor = fColor2			 'restore original color
    End Sub

    Private Sub flashTimer_Tick(sender As Object, e As EventArgs) Handles flashTimer.Tick
        If isColor2 = False Then	 'okay toggle color
            Me.BackColor = fColor2
        Else
            Me.BackColor = fColor1
        End If
        isColor2 = Not isColor2				 'reverse
        countDown -= flashTimer.Interval	 'subtract interval
        If countDown <= 0 Then
            Me.BackColor = fColor2			 'restore original color
            FlashStop()
        End If
    End Sub
End Class
