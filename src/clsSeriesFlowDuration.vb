''' <summary>
''' Flow duration curve of a series.
''' </summary>
Friend Class clsSeriesFlowDuration
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.FlowDuration)
    End Sub

End Class
