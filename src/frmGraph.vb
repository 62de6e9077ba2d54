''' <summary>
''' Plots the third comma-separated field of each score line for member number 1 as a Y value in a
''' fast line chart, with the series hidden from the legend.
''' </summary>
Public Class frmGraph
    Private Sub frmGraph_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim aList As New ArrayList

        aList.Clear()
        LoadArrayFromPage("/GetPlayerScores.asp?" & "membernumber=" & "1", aList, True)

        Dim arr() As String
        For i As Integer = 0 To aList.Count - 1
            arr = Split(aList(i), ",")
            Chart1.Series("Series1").Points.AddY(CDbl(arr(2)))

        Next

        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        Chart1.Series("Series1").IsVisibleInLegend = False

    End Sub
End Class
