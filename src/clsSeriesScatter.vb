''' <summary>
''' Series plotted against another station and parameter (scatter plot).
''' </summary>
Friend Class clsSeriesScatter
    Inherits clsSeries

    ''' <summary>Station, parameter and parameter list of the x values.</summary>
    Friend Property StationIDX As String
    Friend Property PCodeX As String
    Friend Property PCodeListX As String

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Scatter)
    End Sub

End Class
