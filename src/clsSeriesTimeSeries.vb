''' <summary>
''' Series plotted against date and time.
''' </summary>
Friend Class clsSeriesTimeSeries
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.TimeSeries)
    End Sub

End Class
