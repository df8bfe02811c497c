Imports ZedGraph

''' <summary>
''' One graph tab: the ZedGraph control on a TabPage, its series, its graph options and its time
''' (animation) settings.
''' </summary>
Friend Class clsGraphTab

#Region " Enumerations "

    Friend Enum enumProfileXPlot
        RiverMile = 0
        Distance = 1
        Segment = 2
    End Enum

    Friend Enum enumDrawMode
        None
        FirstPoint
        SecondPoint
    End Enum

    Friend Enum enumDrawType
        Arrow
        Line
        Box
        Ellipse
        Textbox
    End Enum

#End Region

#Region " Properties "

    ''' <summary>
    ''' Kind of axis shown in the axes property grid.
    ''' </summary>
    Friend Shared Property CurrentAxisType As modGraph.enumAxisType

    Friend Property Zed As ZedGraphControl
    Friend Property Name As String = ""
    Friend Property GraphType As modGraph.enumGraphType = enumGraphType.TimeSeries
    Friend Property GraphOptions As clsGraphOptions
    Friend Property AnimationInfo As New clsAnimationInfo
    Friend Property Series As New List(Of clsSeries)
    Friend Property ProfileXPlot As clsGraphTab.enumProfileXPlot = enumProfileXPlot.RiverMile
    Friend Property DrawMode As clsGraphTab.enumDrawMode = enumDrawMode.None
    Friend Property DrawType As clsGraphTab.enumDrawType = enumDrawType.Arrow
    Friend Property DrawColor As Color = Color.Black
    Friend Property DrawWidth As Integer = 1

#End Region

    ''' <summary>
    ''' Sets up the pane with five Y axes on each side (only the first left one shown) and the
    ''' default graph options.
    ''' </summary>
    Friend Sub New(ByVal Zed As ZedGraphControl)
        Me.Zed = Zed
        With Zed.GraphPane
            .Title.Text = ""
            .XAxis.Title.Text = ""
            .YAxis.Title.Text = ""
            .Y2Axis.Title.Text = ""
            For i As Integer = 1 To 4
                .YAxisList(.YAxisList.Add("")).IsVisible = False
                .Y2AxisList(.Y2AxisList.Add("")).IsVisible = False
            Next
            .Y2Axis.IsVisible = False
        End With
        Zed.IsShowPointValues = True
        GraphOptions = New clsGraphOptions(Zed)
        Reset()
    End Sub

    ''' <summary>
    ''' Returns the axes to their defaults for the graph type (date X axis for time series).
    ''' </summary>
    Friend Sub Reset()
        With Zed.GraphPane
            .XAxis.Type = If(GraphType = enumGraphType.TimeSeries, AxisType.Date, AxisType.Linear)
            For Each ax As Axis In New Axis() {.XAxis, .X2Axis}.Concat(.YAxisList).Concat(.Y2AxisList)
                ax.Scale.MinAuto = True
                ax.Scale.MaxAuto = True
                ax.Tag = Nothing
                ax.MajorGrid.IsVisible = False
                ax.MinorGrid.IsVisible = False
            Next
            .XAxis.Scale.MagAuto = False
            .X2Axis.IsVisible = False
        End With
    End Sub

    ''' <summary>
    ''' Shows the Y axes that hold visible series (always the first left one) and titles them from
    ''' their series unless the user set a title.
    ''' </summary>
    Friend Sub ResetYAxes()
        With Zed.GraphPane
            For Side As Integer = 0 To 1
                Dim lst As YAxisList = If(Side = 0, .YAxisList, .Y2AxisList)
                For i As Integer = 0 To lst.Count - 1
                    Dim Titles As New List(Of String)
                    For Each s As clsSeries In Series
                        If s.Visible AndAlso s.ZedCurve.IsY2Axis = (Side = 1) AndAlso s.ZedCurve.YAxisIndex = i AndAlso Not Titles.Contains(s.PCode) AndAlso s.PCode <> "" Then Titles.Add(s.PCode)
                    Next
                    lst(i).IsVisible = (Titles.Count > 0) Or (Side = 0 And i = 0)
                    If CType(clsAxis.AxisExtra(lst(i).Tag), clsAxis.clsAxisExtra).AutoTitle Then lst(i).Title.Text = String.Join(", ", Titles)
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Sets the automatic graph title from the stations of the series.
    ''' </summary>
    Friend Sub SetGraphTitle()
        If Not GraphOptions.AutoGraphTitle Then Exit Sub
        Dim Stations As New List(Of String)
        For Each s As clsSeries In Series
            If s.StationID <> "" AndAlso Not Stations.Contains(s.StationID) Then Stations.Add(s.StationID)
        Next
        Zed.GraphPane.Title.Text = String.Join(", ", Stations)
        Zed.GraphPane.Title.IsVisible = Stations.Count > 0
    End Sub

#Region " Zoom "

    ''' <summary>
    ''' Shows all the data: every scale goes back to automatic.
    ''' </summary>
    Friend Sub ZoomExtents(ByVal sender As Object, ByVal e As EventArgs)
        With Zed
            .ZoomOutAll(.GraphPane)
            For Each ax As Axis In New Axis() {.GraphPane.XAxis, .GraphPane.X2Axis}.Concat(.GraphPane.YAxisList).Concat(.GraphPane.Y2AxisList)
                ax.Scale.MinAuto = True
                ax.Scale.MaxAuto = True
            Next
            .AxisChange()
            .Refresh()
        End With
    End Sub

    Friend Sub ZoomPrevious(ByVal sender As Object, ByVal e As EventArgs)
        Zed.ZoomOut(Zed.GraphPane)
        Zed.Refresh()
    End Sub

    ''' <summary>
    ''' Zooms every axis to the minimum and maximum limits set for it (axes without limits show all).
    ''' </summary>
    Friend Sub ZoomLimits(ByVal sender As Object, ByVal e As EventArgs)
        ZoomExtents(sender, e)
        With Zed.GraphPane
            For Each ax As Axis In New Axis() {.XAxis, .X2Axis}.Concat(.YAxisList).Concat(.Y2AxisList)
                Dim Extra As clsAxis.clsAxisExtra = clsAxis.AxisExtra(ax.Tag)
                If IsNumeric(Extra.MinLimit) Then ax.Scale.Min = CDbl(Extra.MinLimit) : ax.Scale.MinAuto = False
                If IsNumeric(Extra.MaxLimit) Then ax.Scale.Max = CDbl(Extra.MaxLimit) : ax.Scale.MaxAuto = False
            Next
        End With
        Zed.AxisChange()
        Zed.Refresh()
    End Sub

#End Region

    Friend Sub Refresh()
        For Each s As clsSeries In Series
            If Not s.IsCalc Then s.GetData()
        Next
        ResetYAxes()
        Zed.AxisChange()
        Zed.Refresh()
    End Sub

    Friend Sub Dispose()
        Series.Clear()
        Zed.Dispose()
    End Sub

    Friend Function AddSeries(ByVal Table As clsTable, ByVal StationID As String, ByVal PCode As String, ByVal DateTime As Date, ByVal TimeWindow As modGraph.enumTimeWindow, ByVal AggregationPeriod As modGraph.enumAggregationPeriod, ByVal StationList As String, ByVal PCodeList As String, ByVal DateList As String, ByVal YAxis As clsSeries.enumYAxis, ByVal YAxisIndex As clsSeries.enumYAxisIndex, ByVal AutoYAxisIndex As Boolean, ByVal MoreCriteria As clsMoreCriteria) As Boolean
        Throw New NotImplementedException("issue D")
    End Function

    Friend Sub AddSeries(ByVal SourceSeries As clsSeries, ByVal Curve As LineItem, ByVal Stats As String, ByVal b As Boolean)
        Throw New NotImplementedException("issue H")
    End Sub

    Friend Sub AddSeries(ByVal Curve As LineItem, ByVal Stats As String)
        Throw New NotImplementedException("issue H")
    End Sub

    Friend Sub ResetProfileScales()
        Throw New NotImplementedException("issue E")
    End Sub

    Friend Sub SendToExcel()
        Throw New NotImplementedException("issue I")
    End Sub

    Friend Sub SetSeriesAggregationPeriod(ByVal AggregationPeriod As modGraph.enumAggregationPeriod)
        Throw New NotImplementedException("issue D")
    End Sub

    Friend Sub SetSeriesDateTime(ByVal DateTime As Date, ByVal TimeWindow As modGraph.enumTimeWindow)
        Throw New NotImplementedException("issue D")
    End Sub

    Friend Sub SetSeriesTimeWindow(ByVal TimeWindow As modGraph.enumTimeWindow)
        Throw New NotImplementedException("issue D")
    End Sub

    Friend Sub SetSeriesOrder(ByVal Series As clsSeries, ByVal NewIndex As Integer)
        Throw New NotImplementedException("issue G")
    End Sub

    Friend Shared Function Clone(ByVal Source As clsGraphTab) As clsGraphTab
        Throw New NotImplementedException("issue K1")
    End Function

End Class
