''' <summary>
''' Series plotted against probability: each result of the station and PCode at its plotting
''' position k / (n + 1), k being its rank from the largest, i.e. the probability of a value being
''' greater than it (both ProbOption values are greater-than ones, as ComputeProbFit takes them).
''' </summary>
Friend Class clsSeriesProbability
    Inherits clsSeries

    Friend Property ProbOption As modGraph.enumProbOption

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Probability)
    End Sub

    Friend Overrides Sub GetData()
        MyBase.GetData()
        If Table Is Nothing OrElse IsCalc OrElse Table.WRDBProject Is Nothing Then Exit Sub
        Try
            ZedCurve.Clear()
            Dim Results As List(Of Double) = ReadResultsDescending(Me)
            For k As Integer = 1 To Results.Count
                AddValue(Me, k / (Results.Count + 1), Results(k - 1))
            Next
            If AutoLabel Then GetDefaultLabel()
            GetMeasuredData(Me)
            _NeedsReload = False
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

End Class
