''' <summary>
''' Reading of a series' rows and adding of its points, shared by the series classes of the graph
''' types other than time series.
''' </summary>
Friend Module modSeriesData

    ''' <summary>
    ''' Rows (Result, RCode, then Columns) of the series' data table that meet Where (values @p0.. in
    ''' Values), fall within MinDate-MaxDate (unless equal), the series' extra criteria and the
    ''' table's selection. Rows without a result are skipped; when PCode is given, they, the
    ''' non-detects and the criteria exceedances are counted on the table.
    ''' </summary>
    Friend Function ReadRows(ByVal s As clsSeries, ByVal Columns As String, ByVal Where As String, ByVal Values As List(Of Object), ByVal PCode As String, Optional ByVal MinDate As Date = Nothing, Optional ByVal MaxDate As Date = Nothing) As List(Of Object())
        With s.Table
            Dim Sql As String = "SELECT Dta.Result, Dta.RCode, " & Columns & " FROM " & .WRDBProject.DB.AddBrackets(.TableName) & " Dta WHERE " & Where
            If MinDate <> MaxDate Then
                Sql &= String.Format(" AND Dta.Date_Time >= @p{0} AND Dta.Date_Time <= @p{1}", Values.Count, Values.Count + 1)
                Values.Add(MinDate.ToString(SqlDateFormat))
                Values.Add(MaxDate.ToString(SqlDateFormat))
            End If
            Sql &= CriteriaClause(s.MoreCriteria, Values) & .SelectedByClause("AND")
            Dim Limits As clsTable.structPCodeSupport = Nothing
            Dim HasLimits As Boolean = PCode IsNot Nothing AndAlso .PCodeSupport.TryGetValue(PCode, Limits)
            Dim Rows As New List(Of Object())
            Using rdr As Common.DbDataReader = .WRDBProject.DB.ExecuteParamReader(Sql, Values.ToArray)
                While rdr.Read
                    If rdr.IsDBNull(0) Then
                        If PCode IsNot Nothing Then .NumNonCalc += 1
                        Continue While
                    End If
                    Dim Row(rdr.FieldCount - 1) As Object
                    rdr.GetValues(Row)
                    Row(0) = CDbl(Row(0))
                    If PCode IsNot Nothing AndAlso Not IsDBNull(Row(1)) AndAlso CStr(Row(1)).StartsWith("<") Then .NumNonDetect += 1
                    If HasLimits AndAlso (Row(0) < Limits.MinCriteria Or Row(0) > Limits.MaxCriteria) Then .NumExceed += 1
                    Rows.Add(Row)
                End While
            End Using
            Return Rows
        End With
    End Function

    ''' <summary>
    ''' Mean result of the series' station and PCode between the dates at each value of the
    ''' Position column (depth or lateral position), in order of position.
    ''' </summary>
    Friend Function ReadAtPosition(ByVal s As clsSeries, ByVal Position As String, ByVal MinDate As Date, ByVal MaxDate As Date) As List(Of KeyValuePair(Of Double, Double))
        Dim Rows As List(Of Object()) = ReadRows(s, Position, "Dta.Station_ID=@p0 AND Dta.PCode=@p1 AND " & Position & " IS NOT NULL", New List(Of Object) From {If(s.StationID, ""), If(s.PCode, "")}, s.PCode, MinDate, MaxDate)
        Return Rows.GroupBy(Function(r) CDbl(r(2))).OrderBy(Function(g) g.Key).Select(Function(g) New KeyValuePair(Of Double, Double)(g.Key, g.Average(Function(r) CDbl(r(0))))).ToList
    End Function

    ''' <summary>
    ''' Results of the series' station and PCode (all dates), largest first.
    ''' </summary>
    Friend Function ReadResultsDescending(ByVal s As clsSeries) As List(Of Double)
        Return ReadRows(s, "Dta.Date_Time", "Dta.Station_ID=@p0 AND Dta.PCode=@p1", New List(Of Object) From {If(s.StationID, ""), If(s.PCode, "")}, s.PCode).
            Select(Function(r) CDbl(r(0))).OrderByDescending(Function(v) v).ToList
    End Function

    ''' <summary>
    ''' Keeps the value (Y, or X where horizontal) and adds a point, or for the Bars line type a bar
    ''' from zero (horizontal ones for values on X).
    ''' </summary>
    Friend Sub AddValue(ByVal s As clsSeries, ByVal X As Double, ByVal Y As Double, Optional ByVal Horizontal As Boolean = False)
        s.DataValues.Add(If(Horizontal, X, Y))
        With s.ZedCurve
            If s.LineType = clsSeries.enumLineType.Bars Then
                If Horizontal Then .AddPoint(0, Y) Else .AddPoint(X, 0)
                .AddPoint(X, Y)
                .AddPoint(ZedGraph.PointPair.Missing, ZedGraph.PointPair.Missing)
            Else
                .AddPoint(X, Y)
            End If
        End With
    End Sub

    ''' <summary>
    ''' For a series of a calibration table, a copy of it that reads the measured values
    ''' (Calibration.MeasuredData) into its ZedCurveMeas; else Nothing.
    ''' </summary>
    Friend Function MeasuredSeries(ByVal s As clsSeries) As clsSeries
        If s.Table Is Nothing OrElse s.Table.TableType <> clsTable.enumTableType.Calibration OrElse s.Table.Calibration.MeasuredData Is Nothing Then Return Nothing
        Dim m As clsSeries = s.Clone
        m.Table = s.Table.Calibration.MeasuredData
        m.ZedCurve = s.ZedCurveMeas
        Return m
    End Function

    ''' <summary>
    ''' Fills the measured curve of a calibration table's series as its GetData fills its own.
    ''' </summary>
    Friend Sub GetMeasuredData(ByVal s As clsSeries)
        Dim m As clsSeries = MeasuredSeries(s)
        If m Is Nothing Then Return
        m.GetData()
        s.ZedCurveMeas.Label.Text = s.Label & " (measured)"
    End Sub

End Module
