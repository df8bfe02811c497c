''' <summary>
''' Series plotted against another station and parameter (scatter plot): each result of the
''' series' station and PCode (Y) against the X station and PCode's result nearest in time, if
''' that lies within half the time window. For a calibration table each measured value (X) is
''' paired so with the simulated one (Y).
''' </summary>
Friend Class clsSeriesScatter
    Inherits clsSeries

    ''' <summary>Station, parameter and parameter list of the x values (at first those of y).</summary>
    Friend Property StationIDX As String
    Friend Property PCodeX As String
    Friend Property PCodeListX As String

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Scatter)
    End Sub

    Friend Overrides Sub GetData()
        MyBase.GetData()
        If Table Is Nothing OrElse IsCalc OrElse Table.WRDBProject Is Nothing Then Exit Sub
        Try
            ZedCurve.Clear()
            If String.IsNullOrEmpty(StationIDX) Then StationIDX = StationID
            If String.IsNullOrEmpty(PCodeX) Then PCodeX = PCode
            If String.IsNullOrEmpty(PCodeListX) Then PCodeListX = PCodeList
            Dim Sql As String = "Dta.Station_ID=@p0 AND Dta.PCode=@p1"
            Dim XRows As List(Of Object()) = ReadRows(Me, "Dta.Date_Time", Sql, New List(Of Object) From {If(StationIDX, ""), If(PCodeX, "")}, Nothing).OrderBy(Function(r) CDate(r(2))).ToList
            Dim XTicks() As Long = XRows.Select(Function(r) CDate(r(2)).Ticks).ToArray
            Dim HalfWindow As Long = TimeSpan.FromMinutes(TimeWindowMin(TimeWindow) / 2).Ticks
            Dim Meas As clsSeries = MeasuredSeries(Me)
            For Each r In ReadRows(If(Meas, Me), "Dta.Date_Time", Sql, New List(Of Object) From {If(StationID, ""), If(PCode, "")}, PCode)
                Dim t As Long = CDate(r(2)).Ticks
                Dim i As Integer = Array.BinarySearch(XTicks, t)
                If i < 0 Then i = Not i
                ' The nearest X is the one found or the one before it.
                If i = XTicks.Length OrElse (i > 0 AndAlso t - XTicks(i - 1) < Math.Abs(XTicks(i) - t)) Then i -= 1
                If i < 0 OrElse Math.Abs(XTicks(i) - t) > HalfWindow Then Continue For
                If Meas Is Nothing Then AddValue(Me, XRows(i)(0), r(0)) Else AddValue(Me, r(0), XRows(i)(0))
            Next
            If AutoLabel Then GetDefaultLabel()
            _NeedsReload = False
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

End Class
