''' <summary>
''' Time settings of a graph tab: the date shown, its time window and aggregation period, and the
''' animation limits, step and speed.
''' </summary>
Friend Class clsAnimationInfo
    Friend Property TimeWindow As modGraph.enumTimeWindow = enumTimeWindow.All
    Friend Property AggregationPeriod As modGraph.enumAggregationPeriod = enumAggregationPeriod.None
    Friend Property DateTime As Date = Now.Date
    Friend Property MinDate As Date = Now.Date
    Friend Property MaxDate As Date = Now.Date
    ''' <summary>
    ''' Animation step in minutes.
    ''' </summary>
    Friend Property TimeStep As Integer = 60
    Friend Property Speed As Integer = 2
    ''' <summary>
    ''' Number of histogram intervals.
    ''' </summary>
    Friend Property NumIntervals As Integer = 10
    Friend Property ToolbarVisible As Boolean
End Class
