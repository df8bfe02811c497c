''' <summary>
''' Series plotted against cumulative probability.
''' </summary>
Friend Class clsSeriesProbability
    Inherits clsSeries

    Friend Property ProbOption As modGraph.enumProbOption

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Probability)
    End Sub

End Class
