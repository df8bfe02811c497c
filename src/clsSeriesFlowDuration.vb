''' <summary>
''' Flow (load) duration curve of a series: each result of the station and PCode against the
''' percentage of time it is exceeded, 100 k / (n + 1) for the k-th largest.
''' </summary>
Friend Class clsSeriesFlowDuration
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.FlowDuration)
    End Sub

    Friend Overrides Sub GetData()
        MyBase.GetData()
        If Table Is Nothing OrElse IsCalc OrElse Table.WRDBProject Is Nothing Then Exit Sub
        Try
            ZedCurve.Clear()
            Dim Results As List(Of Double) = ReadResultsDescending(Me)
            For k As Integer = 1 To Results.Count
                AddValue(Me, 100 * k / (Results.Count + 1), Results(k - 1))
            Next
            If AutoLabel Then GetDefaultLabel()
            _NeedsReload = False
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

End Class
