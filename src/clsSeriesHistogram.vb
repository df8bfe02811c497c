''' <summary>
''' Frequency histogram of a series.
''' </summary>
Friend Class clsSeriesHistogram
    Inherits clsSeries

    Friend Property NumIntervals As Integer

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Histogram)
    End Sub

End Class
