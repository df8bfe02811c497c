''' <summary>
''' Frequency histogram of a series: the count of the station and PCode's results in each of
''' NumIntervals equal intervals between their minimum and maximum, drawn as bars.
''' </summary>
Friend Class clsSeriesHistogram
    Inherits clsSeries

    Friend Property NumIntervals As Integer = modGraph.ActiveGraphTab.AnimationInfo.NumIntervals

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Histogram)
    End Sub

    Friend Overrides Sub GetData()
        MyBase.GetData()
        If Table Is Nothing OrElse IsCalc OrElse Table.WRDBProject Is Nothing Then Exit Sub
        Try
            ZedCurve.Clear()
            Dim Results As List(Of Double) = ReadResultsDescending(Me)
            DataValues.AddRange(Results)
            If Results.Count > 0 Then
                Dim N As Integer = Math.Max(1, NumIntervals)
                Dim Min As Double = Results.Last
                Dim Width As Double = If(Results(0) > Min, (Results(0) - Min) / N, 1)
                Dim Counts(N - 1) As Integer
                For Each v As Double In Results
                    Counts(Math.Min(N - 1, CInt(Math.Floor((v - Min) / Width)))) += 1
                Next
                ' One outline: up, across and down each bar.
                For i As Integer = 0 To N - 1
                    ZedCurve.AddPoint(Min + i * Width, 0)
                    ZedCurve.AddPoint(Min + i * Width, Counts(i))
                    ZedCurve.AddPoint(Min + (i + 1) * Width, Counts(i))
                    ZedCurve.AddPoint(Min + (i + 1) * Width, 0)
                Next
            End If
            ZedCurve.Line.IsVisible = True
            ZedCurve.Symbol.IsVisible = False
            If AutoLabel Then GetDefaultLabel()
            _NeedsReload = False
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

End Class
