''' <summary>
''' Series plotted along a branch (longitudinal profile).
''' </summary>
Friend Class clsSeriesLongProfile
    Inherits clsSeries

    ''' <summary>What the x axis shows along the branch.</summary>
    Friend Property ProfXPlot As clsGraphTab.enumProfileXPlot

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Profile)
    End Sub

End Class
