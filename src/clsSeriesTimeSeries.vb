Imports ZedGraph

''' <summary>
''' Series plotted against date and time: the table's results for one station and PCode inside the
''' series' time window and extra criteria, optionally aggregated by period (mean, or box and
''' whisker symbols).
''' </summary>
Friend Class clsSeriesTimeSeries
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.TimeSeries)
    End Sub

    ''' <summary>
    ''' Each call rebuilds the curve from the table. Raw points are plotted one by one. With an
    ''' aggregation period, points are grouped by the start of their period, and each group gives
    ''' one X placed at the beginning, end or middle of that period.
    ''' </summary>
    Friend Overrides Sub GetData()
        MyBase.GetData()
        If Table Is Nothing OrElse IsCalc OrElse Table.WRDBProject Is Nothing Then Exit Sub
        Try
            ' The curve is emptied first so a reload replaces the old points instead of appending
            ' to them.
            ZedCurve.Clear()
            Dim Points As List(Of KeyValuePair(Of Date, Double)) = ReadPoints()
            If AggregationPeriod = enumAggregationPeriod.None Then
                For Each pt As KeyValuePair(Of Date, Double) In Points
                    AddValue(New XDate(pt.Key), pt.Value)
                Next
            Else
                ' ReadPoints returns points in date order and GroupBy keeps first-seen order, so
                ' groups come out in date order. For example, with Month, points on 3 Jan, 20 Jan
                ' and 2 Feb give group 1 Jan with two values and group 1 Feb with one.
                For Each grp In Points.GroupBy(Function(pt) PeriodStart(pt.Key))
                    Dim Values As List(Of Double) = grp.Select(Function(pt) pt.Value).ToList
                    Dim PeriodEnd As Date = NextPeriod(grp.Key)
                    Dim X As Double
                    Select Case AggAssign
                        Case enumAggAssign.Beginning : X = New XDate(grp.Key)
                        Case enumAggAssign.End : X = New XDate(PeriodEnd)
                        ' The midpoint is taken in XLDate days. For example, a Day period from 5
                        ' Jan 00:00 to 6 Jan 00:00 gives 5 Jan 12:00.
                        Case Else : X = (New XDate(grp.Key).XLDate + New XDate(PeriodEnd).XLDate) / 2
                    End Select
                    If SymbolType = enumSymbolType.Box_Whisker Then
                        Dim Median, Q25, Q75, Min, Max As Double
                        ' In box-whisker mode DataValues gets every raw value of the period. In
                        ' mean mode it gets only the mean, through AddValue.
                        DataValues.AddRange(Values)
                        CalcStats(Values, Median, Q25, Q75, Min, Max)
                        ' The box width is the period length in days scaled by SymbolSize as a
                        ' percent. For example, a Day period with SymbolSize 50 draws a box half a
                        ' day wide.
                        AddBWSymbol(ZedCurve, X, (New XDate(PeriodEnd).XLDate - New XDate(grp.Key).XLDate) * SymbolSize / 100, Median, Q25, Q75, Min, Max)
                    Else
                        AddValue(X, Values.Average)
                    End If
                Next
            End If
            If AutoLabel Then GetDefaultLabel()
            GetMeasuredData(Me)
            ' The flag is cleared only when nothing above threw an exception.
            _NeedsReload = False
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the value and adds a point, or for the Bars line type a vertical bar from zero.
    ''' </summary>
    Private Sub AddValue(ByVal X As Double, ByVal Y As Double)
        DataValues.Add(Y)
        If LineType = enumLineType.Bars Then
            ZedCurve.AddPoint(X, 0)
            ZedCurve.AddPoint(X, Y)
            ' A missing point breaks the line, so each bar is drawn as its own segment and bars
            ' are not joined.
            ZedCurve.AddPoint(PointPair.Missing, PointPair.Missing)
        Else
            ZedCurve.AddPoint(X, Y)
        End If
    End Sub

    ''' <summary>
    ''' Dates and results of the station and PCode within the time window and criteria, in date
    ''' order; sets the table's counts of missing results, non-detects and criteria exceedances.
    ''' </summary>
    Private Function ReadPoints() As List(Of KeyValuePair(Of Date, Double))
        ' Both dates start equal, so when GetMinMaxDate is skipped the date filter below is left
        ' out.
        Dim MinDate, MaxDate As Date
        ' A model's (BMD) window is one of its times, a snapshot; a time series shows all its times.
        If TimeWindow <> modGraph.enumTimeWindow.BMD Then GetMinMaxDate(MinDate, MaxDate)
        Dim Values As New List(Of Object) From {If(StationID, ""), If(PCode, "")}
        Dim Sql As String = "SELECT Dta.Date_Time, Dta.Result, Dta.RCode FROM " & Table.WRDBProject.DB.AddBrackets(Table.TableName) & " Dta WHERE Dta.Station_ID=@p0 AND Dta.PCode=@p1"
        If MinDate <> MaxDate Then
            Sql &= " AND Dta.Date_Time >= @p2 AND Dta.Date_Time <= @p3"
            Values.Add(MinDate.ToString(SqlDateFormat))
            Values.Add(MaxDate.ToString(SqlDateFormat))
        End If
        Sql &= CriteriaClause(MoreCriteria, Values) & Table.SelectedByClause("AND") & " ORDER BY Dta.Date_Time"
        Dim Limits As clsTable.structPCodeSupport = Nothing
        ' Without a PCode, HasLimits is False and the dictionary is not looked up.
        Dim HasLimits As Boolean = PCode IsNot Nothing AndAlso Table.PCodeSupport.TryGetValue(PCode, Limits)
        Dim Points As New List(Of KeyValuePair(Of Date, Double))
        Using rdr As Common.DbDataReader = Table.WRDBProject.DB.ExecuteParamReader(Sql, Values.ToArray)
            While rdr.Read
                ' The table's counters are only incremented here, never reset, so repeated reads
                ' keep adding to them.
                If rdr.IsDBNull(1) Then
                    Table.NumNonCalc += 1
                    Continue While
                End If
                Dim Result As Double = CDbl(rdr.GetValue(1))
                ' A non-detect is still plotted at its stored result.
                If Not rdr.IsDBNull(2) AndAlso CStr(rdr.GetValue(2)).StartsWith("<") Then Table.NumNonDetect += 1
                ' Values strictly outside the range from MinCriteria to MaxCriteria count as
                ' exceedances, while values equal to a limit do not.
                If HasLimits AndAlso (Result < Limits.MinCriteria Or Result > Limits.MaxCriteria) Then Table.NumExceed += 1
                Points.Add(New KeyValuePair(Of Date, Double)(CDate(rdr.GetValue(0)), Result))
            End While
        End Using
        Return Points
    End Function

    Private Function PeriodStart(ByVal dt As Date) As Date
        Select Case AggregationPeriod
            Case enumAggregationPeriod.Second : Return New Date(dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, dt.Second)
            Case enumAggregationPeriod.Hour : Return New Date(dt.Year, dt.Month, dt.Day, dt.Hour, 0, 0)
            Case enumAggregationPeriod.Day : Return dt.Date
            ' DayOfWeek counts Sunday as 0, so weeks begin on Sunday. For example, Wednesday 10th
            ' maps to Sunday 7th.
            Case enumAggregationPeriod.Week : Return dt.Date.AddDays(-dt.DayOfWeek)
            Case enumAggregationPeriod.Month : Return New Date(dt.Year, dt.Month, 1)
            ' Year and any other setting fall here.
            Case Else : Return New Date(dt.Year, 1, 1)
        End Select
    End Function

    ''' <summary>
    ''' The argument is a period start from PeriodStart. For example, for Month, 1 Jan gives 1 Feb.
    ''' </summary>
    Private Function NextPeriod(ByVal dt As Date) As Date
        Select Case AggregationPeriod
            Case enumAggregationPeriod.Second : Return dt.AddSeconds(1)
            Case enumAggregationPeriod.Hour : Return dt.AddHours(1)
            Case enumAggregationPeriod.Day : Return dt.AddDays(1)
            Case enumAggregationPeriod.Week : Return dt.AddDays(7)
            Case enumAggregationPeriod.Month : Return dt.AddMonths(1)
            Case Else : Return dt.AddYears(1)
        End Select
    End Function

End Class
