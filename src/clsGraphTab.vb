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
    Private _Name As String = ""

    ''' <summary>
    ''' The tab's name, shown on its tab page (layouts find tabs by it).
    ''' </summary>
    Friend Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
            If TypeOf Zed.Parent Is TabPage Then Zed.Parent.Text = Value
        End Set
    End Property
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
        AddHandler Zed.MouseDownEvent, AddressOf Zed_MouseDownEvent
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
                Dim lst As List(Of Axis) = If(Side = 0, .YAxisList.Cast(Of Axis), .Y2AxisList.Cast(Of Axis)).ToList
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
        ResetTypeAxes()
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
        If Table IsNot Nothing AndAlso Not Table.GetPCodeList(If(GraphType = enumGraphType.Profile, "", StationID)).Contains(PCode) Then Return False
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
            If Table IsNot Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
                ' the measured curve joins the simulated one; the calibration's formats take turns
                .RemoveZedCurve()
                .AddZedCurve()
                With Table.Calibration.SeriesFormats
                    .Item(Series.Where(Function(o) o.Table Is Table).Count Mod .Count).Apply(s, GraphType = enumGraphType.Scatter)
                End With
            End If
            Series.Add(s)
            .AggregationPeriod = AggregationPeriod
        End With
        ResetYAxes()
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
    ''' negative or None time window keeps each series' own; time series always keep theirs, so
    ''' their window moves with the date.
    ''' </summary>
    Friend Sub SetSeriesDateTime(ByVal DateTime As Date, ByVal TimeWindow As modGraph.enumTimeWindow)
        AnimationInfo.DateTime = DateTime
        For Each s As clsSeries In Series
            If s.IsCalc Then Continue For
            s.DateTime = DateTime.ToString(MyDateTimeFormat)
            If TimeWindow > 0 AndAlso GraphType <> enumGraphType.TimeSeries Then s.TimeWindow = TimeWindow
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

    ''' <summary>
    ''' Lets the X axis of a profile span its stations again (after series or Plot Versus change).
    ''' </summary>
    Friend Sub ResetProfileScales()
        With Zed.GraphPane.XAxis.Scale
            .MinAuto = True
            .MaxAuto = True
        End With
        Zed.AxisChange()
    End Sub

    ''' <summary>
    ''' Starts Excel with a new workbook and writes each series' points to its first worksheet,
    ''' two columns a series: X (a date on a date axis) headed "X" or "Date/Time", and Y headed by
    ''' the series label. Missing points stay blank. Beside the columns goes an XY chart with lines
    ''' (xlXYScatterLines) of them, one chart series a series, named by its label.
    ''' </summary>
    Friend Sub SendToExcel()
        Dim xl As Object = CreateObject("Excel.Application")
        Dim ws As Object = xl.Workbooks.Add().Worksheets(1)
        Dim IsDate As Boolean = Zed.GraphPane.XAxis.Type = AxisType.Date
        ' Left, top, width and height in points; a column is about 50 points wide.
        Dim Chart As Object = ws.ChartObjects.Add(100 * Series.Count + 20, 10, 480, 300).Chart
        Dim Col As Integer = 1
        For Each s As clsSeries In Series
            Dim pts As IPointList = s.ZedCurve.Points
            Dim Values(pts.Count, 1) As Object
            Values(0, 0) = If(IsDate, "Date/Time", "X")
            Values(0, 1) = s.ZedCurve.Label.Text
            For i As Integer = 0 To pts.Count - 1
                If pts(i).IsMissing Then Continue For
                Values(i + 1, 0) = If(IsDate, CObj(XDate.XLDateToDateTime(pts(i).X)), pts(i).X)
                Values(i + 1, 1) = pts(i).Y
            Next
            ws.Range(ws.Cells(1, Col), ws.Cells(pts.Count + 1, Col + 1)).Value = Values
            With Chart.SeriesCollection.NewSeries
                .Name = s.ZedCurve.Label.Text
                .XValues = ws.Range(ws.Cells(2, Col), ws.Cells(pts.Count + 1, Col))
                .Values = ws.Range(ws.Cells(2, Col + 1), ws.Cells(pts.Count + 1, Col + 1))
            End With
            Col += 2
        Next
        Chart.ChartType = 74 ' xlXYScatterLines, set once the chart has series
        xl.Visible = True
    End Sub

    ''' <summary>
    ''' Moves a series to NewIndex in the list (past the end: last) and redraws the curves in list
    ''' order: the first series is drawn first (behind), the last on top, i.e. first in the
    ''' pane's curve list.
    ''' </summary>
    Friend Sub SetSeriesOrder(ByVal Series As clsSeries, ByVal NewIndex As Integer)
        Me.Series.Remove(Series)
        Me.Series.Insert(Math.Min(NewIndex, Me.Series.Count), Series)
        With Zed.GraphPane.CurveList
            For Each s As clsSeries In Me.Series
                Dim Curves As List(Of CurveItem) = .Where(Function(c) c Is s.ZedCurve OrElse c Is s.ZedCurveMeas).ToList
                .RemoveAll(Function(c) Curves.Contains(c))
                .InsertRange(0, Curves)
            Next
        End With
    End Sub

#Region " Graph types "

    ''' <summary>
    ''' Titles the axes that the graph type decides (unless the user titled them) and points the
    ''' depth axis down; to run after ResetYAxes, whose titles it replaces.
    ''' </summary>
    Friend Sub ResetTypeAxes()
        Dim Data As IEnumerable(Of clsSeries) = Series.Where(Function(s) Not s.IsCalc)
        Dim PCodes As String = String.Join(", ", Data.Select(Function(s) s.PCode).Distinct)
        Dim YTitle As String = Nothing
        Dim XTitle As String = ""
        Select Case GraphType
            Case enumGraphType.Profile : XTitle = Choose(ProfileXPlot + 1, "River Mile", "Distance", "Segment Number")
            Case enumGraphType.Depth : XTitle = PCodes : YTitle = "Depth (m)"
            Case enumGraphType.Width : XTitle = "Lateral Position (% of Width from Left Edge)"
            Case enumGraphType.Scatter : XTitle = String.Join(", ", Data.Select(Function(s) CType(s, clsSeriesScatter).PCodeX).Distinct)
            Case enumGraphType.Histogram : XTitle = PCodes : YTitle = "Count"
            Case enumGraphType.Probability : XTitle = "Probability of Being Greater"
            Case enumGraphType.FlowDuration : XTitle = "Percent of Time Exceeded"
        End Select
        With Zed.GraphPane
            If CType(clsAxis.AxisExtra(.XAxis.Tag), clsAxis.clsAxisExtra).AutoTitle Then .XAxis.Title.Text = XTitle
            If YTitle IsNot Nothing AndAlso CType(clsAxis.AxisExtra(.YAxis.Tag), clsAxis.clsAxisExtra).AutoTitle Then .YAxis.Title.Text = YTitle
            .YAxis.Scale.IsReverse = (GraphType = enumGraphType.Depth)
        End With
    End Sub

#End Region

#Region " Tabs and drawing "

    ''' <summary>
    ''' Where the first click of an object being drawn fell, in chart fractions.
    ''' </summary>
    Private DrawStart As PointF

    ''' <summary>
    ''' A copy of a tab on a new graph control: the pane (curves, axes, notes, drawings) is cloned
    ''' and the series and options are copied onto it, each series keeping its cloned curve.
    ''' </summary>
    Friend Shared Function Clone(ByVal Source As clsGraphTab) As clsGraphTab
        Dim g As New clsGraphTab(New ZedGraphControl)
        With g
            .Zed.GraphPane = Source.Zed.GraphPane.Clone
            ' The pane's clone drops the axes' Tags (clsAxisExtra: limits, fonts, auto titles).
            Dim SrcAxes As List(Of Axis) = AllAxes(Source.Zed.GraphPane), Axes As List(Of Axis) = AllAxes(.Zed.GraphPane)
            For i As Integer = 0 To Axes.Count - 1
                If SrcAxes(i).Tag IsNot Nothing Then Axes(i).Tag = ShallowCopy(SrcAxes(i).Tag)
            Next
            .Name = Source.Name
            .GraphType = Source.GraphType
            .ProfileXPlot = Source.ProfileXPlot
            .DrawColor = Source.DrawColor
            .DrawWidth = Source.DrawWidth
            .AnimationInfo = ShallowCopy(Source.AnimationInfo)
            .GraphOptions = ShallowCopy(Source.GraphOptions)
            .GraphOptions.Zed = .Zed
            .GraphOptions.ShowPoints = Source.GraphOptions.ShowPoints
            .GraphOptions.ScrollBars = Source.GraphOptions.ScrollBars
            .GraphOptions.ZoomOption = .GraphOptions.ZoomOption
            Dim Curves As CurveList = Source.Zed.GraphPane.CurveList
            For Each s As clsSeries In Source.Series
                Dim c As clsSeries = s.Clone
                GetType(clsSeries).GetField("_Zed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(c, .Zed)
                c.ZedCurve = .Zed.GraphPane.CurveList(Curves.IndexOf(s.ZedCurve))
                Dim i As Integer = Curves.IndexOf(s.ZedCurveMeas)
                c.ZedCurveMeas = If(i >= 0, .Zed.GraphPane.CurveList(i), New LineItem(""))
                .Series.Add(c)
            Next
        End With
        Return g
    End Function

    Private Shared Function AllAxes(ByVal Pane As GraphPane) As List(Of Axis)
        Return New Axis() {Pane.XAxis, Pane.X2Axis}.Concat(Pane.YAxisList).Concat(Pane.Y2AxisList).ToList
    End Function

    Private Shared Function ShallowCopy(ByVal o As Object) As Object
        Return GetType(Object).GetMethod("MemberwiseClone", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o, Nothing)
    End Function

    ''' <summary>
    ''' Once a menu arms drawing (DrawMode), the first left click marks one end or corner and the
    ''' second places the object in chart fractions, as LoadSettings rebuilds it; zoom then returns.
    ''' </summary>
    Private Function Zed_MouseDownEvent(ByVal sender As ZedGraphControl, ByVal e As MouseEventArgs) As Boolean
        Try
            If DrawMode = enumDrawMode.None OrElse e.Button <> MouseButtons.Left Then Return False
            Dim r As RectangleF = Zed.GraphPane.Chart.Rect
            Dim pt As New PointF((e.X - r.Left) / r.Width, (e.Y - r.Top) / r.Height)
            If DrawMode = enumDrawMode.FirstPoint Then
                DrawStart = pt
                DrawMode = enumDrawMode.SecondPoint
                Return True
            End If
            Dim X1 As Double = DrawStart.X, Y1 As Double = DrawStart.Y, X2 As Double = pt.X, Y2 As Double = pt.Y
            Dim Obj As GraphObj = Nothing
            Select Case DrawType
                Case enumDrawType.Arrow, enumDrawType.Line
                    Obj = If(DrawType = enumDrawType.Arrow, New ArrowObj(DrawColor, Math.Max(12, DrawWidth * 4), X1, Y1, X2, Y2), New LineObj(DrawColor, X1, Y1, X2, Y2))
                    CType(Obj, LineObj).Line.Width = DrawWidth
                Case enumDrawType.Box, enumDrawType.Ellipse
                    ' Kept from the top left corner, so the saved X2 - X1 and Y2 - Y1 are positive.
                    Dim Left As Double = Math.Min(X1, X2), Top As Double = Math.Min(Y1, Y2), W As Double = Math.Abs(X2 - X1), H As Double = Math.Abs(Y2 - Y1)
                    Obj = If(DrawType = enumDrawType.Box, New BoxObj(Left, Top, W, H, DrawColor, Color.Transparent), New EllipseObj(Left, Top, W, H, DrawColor, Color.Transparent))
                    CType(Obj, BoxObj).Border.Width = DrawWidth
                Case enumDrawType.Textbox
                    ' As when loaded, the text is centred (between the clicks) in the default font.
                    Dim Text As String = InputBox("Enter the text (\n starts a new line):", "Text Box")
                    If Text <> "" Then Obj = New TextObj(Text.Replace("\n", vbCrLf), (X1 + X2) / 2, (Y1 + Y2) / 2, CoordType.ChartFraction, AlignH.Center, AlignV.Center)
            End Select
            If Obj IsNot Nothing Then
                Obj.Location.CoordinateFrame = CoordType.ChartFraction
                Zed.GraphPane.GraphObjList.Add(Obj)
            End If
            DrawMode = enumDrawMode.None
            Zed.Cursor = Cursors.Default
            Zed.IsEnableZoom = True
            GraphOptions.ZoomOption = GraphOptions.ZoomOption
            Zed.Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
        Return True
    End Function

#End Region

End Class
