''' <summary>
''' Series plotted against depth (vertical profile): the station's mean result at each depth
''' within the time window, value on X and depth on Y.
''' </summary>
Friend Class clsSeriesDepthProfile
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Depth)
    End Sub

    Friend Overrides Sub GetData()
        MyBase.GetData()
        If Table Is Nothing OrElse IsCalc OrElse Table.WRDBProject Is Nothing Then Exit Sub
        Try
            ZedCurve.Clear()
            Dim MinDate, MaxDate As Date
            GetMinMaxDate(MinDate, MaxDate)
            For Each pt In ReadAtPosition(Me, "Dta.Depth_M", MinDate, MaxDate)
                AddValue(Me, pt.Value, pt.Key, True)
            Next
            If AutoLabel Then GetDefaultLabel()
            _NeedsReload = False
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

End Class
