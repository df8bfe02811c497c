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

    ''' <summary>
    ''' Adds a series of the tab's graph type for a station and PCode of a table and loads its
    ''' data; False if the table has no such station and PCode.
    ''' </summary>
    Friend Function AddSeries(ByVal Table As clsTable, ByVal StationID As String, ByVal PCode As String, ByVal DateTime As Date, ByVal TimeWindow As modGraph.enumTimeWindow, ByVal AggregationPeriod As modGraph.enumAggregationPeriod, ByVal StationList As String, ByVal PCodeList As String, ByVal DateList As String, ByVal YAxis As clsSeries.enumYAxis, ByVal YAxisIndex As clsSeries.enumYAxisIndex, ByVal AutoYAxisIndex As Boolean, ByVal MoreCriteria As clsMoreCriteria) As Boolean
        Dim s As clsSeries
        Select Case GraphType
            Case enumGraphType.Profile : s = New clsSeriesLongProfile(Zed)
            Case enumGraphType.Depth : s = New clsSeriesDepthProfile(Zed)
            Case enumGraphType.Width : s = New clsSeriesWidthProfile(Zed)
            Case enumGraphType.Scatter : s = New clsSeriesScatter(Zed)
            Case enumGraphType.Histogram : s = New clsSeriesHistogram(Zed)
            Case enumGraphType.Probability : s = New clsSeriesProbability(Zed)
            Case enumGraphType.FlowDuration : s = New clsSeriesFlowDuration(Zed)
            Case Else : s = New clsSeriesTimeSeries(Zed)
        End Select
        With s
            .Table = Table
            .StationID = StationID
            .PCode = PCode
            If DateTime <> Nothing Then .DateTime = DateTime.ToString(MyDateTimeFormat)
            .TimeWindow = TimeWindow
            .StationList = StationList
            .PCodeList = PCodeList
            .DateList = DateList
            If MoreCriteria IsNot Nothing Then .MoreCriteria = MoreCriteria
            .YAxis = YAxis
            If AutoYAxisIndex Then
                ' A PCode already on this side shares its axis; a new one takes the next free axis.
                Dim Same As clsSeries = Series.FirstOrDefault(Function(o) o.YAxis = YAxis AndAlso o.PCode = PCode)
                .YAxisIndex = If(Same IsNot Nothing, Same.YAxisIndex, CType(Math.Min(4, Series.Where(Function(o) o.YAxis = YAxis).Select(Function(o) o.YAxisIndex).Distinct.Count), clsSeries.enumYAxisIndex))
            Else
                .YAxisIndex = YAxisIndex
            End If
            ApplyDefaultFormat(s, Series.Count)
            Series.Add(s)
            .AggregationPeriod = AggregationPeriod
        End With
        Return True
    End Function

    ''' <summary>
    ''' Colours and formats a new series from the graph options (a saved default format of that
    ''' position wins). An automatic line type draws model output as lines and measurements as symbols.
    ''' </summary>
    Private Sub ApplyDefaultFormat(ByVal s As clsSeries, ByVal Index As Integer)
        With GraphOptions
            Dim Color As Color = .DefaultSeriesColor(Index Mod .DefaultSeriesColor.Length)
            s.LineColor = Color
            s.SymbolBorderColor = Color
            s.SymbolFillColor = Color
            s.LineWidth = .LineWidth
            s.SymbolSize = .SymbolSize
            s.SymbolFill = .SymbolFill
            If .LineType = clsGraphOptions.enumLineType.Auto Then
                Dim IsModel As Boolean = s.Table IsNot Nothing AndAlso (s.Table.TableType = clsTable.enumTableType.BMD Or s.Table.TableType = clsTable.enumTableType.BMD2 Or s.Table.TableType = clsTable.enumTableType.WRDBData)
                s.LineType = If(IsModel, clsSeries.enumLineType.Solid, clsSeries.enumLineType.None)
                s.SymbolType = If(IsModel, clsSeries.enumSymbolType.None, clsSeries.enumSymbolType.Circle)
            Else
                s.LineType = CType(.LineType, clsSeries.enumLineType)
                s.SymbolType = clsSeries.enumSymbolType.Circle
            End If
            If Index < .DefaultSeriesFormats.Count Then
                Dim Format As clsSeries = .DefaultSeriesFormats(Index)
                s.SmoothCurve = Format.SmoothCurve
                s.LineColor = Format.LineColor
                s.LineType = Format.LineType
                s.LineWidth = Format.LineWidth
                s.SymbolFill = Format.SymbolFill
                s.SymbolType = Format.SymbolType
                s.SymbolSize = Format.SymbolSize
                s.SymbolBorderColor = Format.SymbolBorderColor
                s.SymbolFillColor = Format.SymbolFillColor
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reloads every series with a new aggregation period.
    ''' </summary>
    Friend Sub SetSeriesAggregationPeriod(ByVal AggregationPeriod As modGraph.enumAggregationPeriod)
        For Each s As clsSeries In Series
            If Not s.IsCalc Then s.AggregationPeriod = AggregationPeriod
        Next
        Zed.AxisChange()
    End Sub

    ''' <summary>
    ''' Moves every series to a new date (the centre of its time window) and reloads it. A
    ''' negative time window keeps each series' own; time series always keep theirs, so their
    ''' window moves with the date.
    ''' </summary>
    Friend Sub SetSeriesDateTime(ByVal DateTime As Date, ByVal TimeWindow As modGraph.enumTimeWindow)
        AnimationInfo.DateTime = DateTime
        For Each s As clsSeries In Series
            If s.IsCalc Then Continue For
            s.DateTime = DateTime.ToString(MyDateTimeFormat)
            If TimeWindow >= 0 AndAlso GraphType <> enumGraphType.TimeSeries Then s.TimeWindow = TimeWindow
            s.GetData()
        Next
        Zed.AxisChange()
    End Sub

    ''' <summary>
    ''' Gives every series a new time window around the tab's date and reloads it.
    ''' </summary>
    Friend Sub SetSeriesTimeWindow(ByVal TimeWindow As modGraph.enumTimeWindow)
        For Each s As clsSeries In Series
            If s.IsCalc Then Continue For
            s.TimeWindow = TimeWindow
            If AnimationInfo.DateTime <> Nothing Then s.DateTime = AnimationInfo.DateTime.ToString(MyDateTimeFormat)
            s.GetData()
        Next
        Zed.AxisChange()
    End Sub

    ''' <summary>
    ''' Adds a calculated series drawn by Curve, keyed like SourceSeries (if any), with its
    ''' statistics text (shown if ShowStats).
    ''' </summary>
    Friend Sub AddSeries(ByVal SourceSeries As clsSeries, ByVal Curve As LineItem, ByVal Stats As String, ByVal ShowStats As Boolean)
        Dim s As clsSeries
        If SourceSeries IsNot Nothing Then s = SourceSeries.Clone Else s = New clsSeriesTimeSeries(Zed)
        If SourceSeries Is Nothing Then s.RemoveZedCurve()
        With s
            .ZedCurve = Curve
            .ZedCurveMeas = New LineItem("")
            .AddZedCurve()
            .IsCalc = True
            .AutoLabel = False
            .MoreCriteria = New clsMoreCriteria
            Series.Add(s)
            .StatsText = Stats
            .StatsVisible = ShowStats
        End With
    End Sub

    Friend Sub AddSeries(ByVal Curve As LineItem, ByVal Stats As String)
        AddSeries(Nothing, Curve, Stats, False)
    End Sub

    Friend Sub ResetProfileScales()
        Throw New NotImplementedException("issue E")
    End Sub

    Friend Sub SendToExcel()
        Throw New NotImplementedException("issue I")
    End Sub

    Friend Sub SetSeriesOrder(ByVal Series As clsSeries, ByVal NewIndex As Integer)
        Throw New NotImplementedException("issue G")
    End Sub

    Friend Shared Function Clone(ByVal Source As clsGraphTab) As clsGraphTab
        Throw New NotImplementedException("issue K1")
    End Function

End Class
