''' <summary>
''' Series plotted across the channel (lateral profile).
''' </summary>
Friend Class clsSeriesWidthProfile
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Width)
    End Sub

End Class
