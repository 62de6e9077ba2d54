' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting), whose Mono build
' throws NotImplementedException. A source type of the same full name wins over the framework's, so the
' designer stays as it is. Only what frmGraph uses: named chart areas, legends and series, Points.AddY,
' ChartType and IsVisibleInLegend; every series is drawn as a line over its points.

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point
        FastPoint
        Line
        FastLine
        Column
    End Enum

    Public Class ChartArea
        Public Property Name As String = ""
    End Class

    Public Class Legend
        Public Property Name As String = ""
    End Class

    Public Class DataPoint
        Public Property YValue As Double
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Friend Owner As Control

        Public Function AddY(ByVal yValue As Double) As Integer
            Add(New DataPoint With {.YValue = yValue})
            If Owner IsNot Nothing Then Owner.Invalidate()
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property IsVisibleInLegend As Boolean = True
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    ''' <summary>A list of chart parts that can also be indexed by name.</summary>
    Public Class NamedCollection(Of T)
        Inherits Collection(Of T)

        Default Public Overloads ReadOnly Property Item(ByVal sName As String) As T
            Get
                ' An unknown name makes First throw InvalidOperationException, where the library's
                ' named collections throw ArgumentException. Duplicate names are not rejected
                ' here, and the first match wins.
                Return Me.First(Function(x) CallByName(x, "Name", CallType.Get).ToString() = sName)
            End Get
        End Property
    End Class

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)
        Public ReadOnly Property Legends As New NamedCollection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection(Me)

        Public Class SeriesCollection
            Inherits NamedCollection(Of Series)
            Private ReadOnly owner As Chart

            Public Sub New(ByVal c As Chart)
                owner = c
            End Sub

            Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
                item.Points.Owner = owner
                MyBase.InsertItem(index, item)
            End Sub
        End Class

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = Color.White
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As Rectangle = New Rectangle(30, 10, Math.Max(Width - 40, 1), Math.Max(Height - 40, 1))
            e.Graphics.DrawRectangle(Pens.Gray, r)
            ' Each series is drawn as a blue line, or a dot when it has one point, scaled to its
            ' own minimum and maximum. ChartType, chart area and legend are ignored, unlike the
            ' library, which draws by ChartType and shares axes within a chart area.
            For Each s As Series In Series
                If s.Points.Count = 0 Then Continue For
                Dim dMin As Double = s.Points.Min(Function(p) p.YValue)
                Dim dMax As Double = s.Points.Max(Function(p) p.YValue)
                If dMax = dMin Then dMax = dMin + 1
                e.Graphics.DrawString(dMax.ToString(), Font, Brushes.Black, 0, r.Top)
                e.Graphics.DrawString(dMin.ToString(), Font, Brushes.Black, 0, r.Bottom - Font.Height)
                Dim pts(s.Points.Count - 1) As PointF
                For i As Integer = 0 To s.Points.Count - 1
                    Dim x As Single = r.Left + CSng(If(s.Points.Count = 1, r.Width / 2, i * r.Width / (s.Points.Count - 1)))
                    pts(i) = New PointF(x, CSng(r.Bottom - (s.Points(i).YValue - dMin) * r.Height / (dMax - dMin)))
                Next
                If pts.Length > 1 Then e.Graphics.DrawLines(Pens.Blue, pts) Else e.Graphics.FillEllipse(Brushes.Blue, pts(0).X - 2, pts(0).Y - 2, 4, 4)
            Next
        End Sub

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
