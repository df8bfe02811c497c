''' <summary>
''' Series plotted against depth (vertical profile).
''' </summary>
Friend Class clsSeriesDepthProfile
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Depth)
    End Sub

End Class
