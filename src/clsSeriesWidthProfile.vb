''' <summary>
''' Series plotted across the channel (lateral profile): the station's mean result at each
''' lateral position (LEW_Pct, percent of width from the left edge of water) within the time
''' window.
''' </summary>
Friend Class clsSeriesWidthProfile
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Width)
    End Sub

    Friend Overrides Sub GetData()
        MyBase.GetData()
        If Table Is Nothing OrElse IsCalc OrElse Table.WRDBProject Is Nothing Then Exit Sub
        Try
            ZedCurve.Clear()
            Dim MinDate, MaxDate As Date
            GetMinMaxDate(MinDate, MaxDate)
            For Each pt In ReadAtPosition(Me, "Dta.LEW_Pct", MinDate, MaxDate)
                AddValue(Me, pt.Key, pt.Value)
            Next
            If AutoLabel Then GetDefaultLabel()
            _NeedsReload = False
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

End Class
