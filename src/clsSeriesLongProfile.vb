''' <summary>
''' Series plotted along a branch (longitudinal profile): for each station of the branch (the
''' series' StationID) that has a river mile, the mean of its results within the time window.
''' </summary>
Friend Class clsSeriesLongProfile
    Inherits clsSeries

    ''' <summary>What the x axis shows along the branch: the station's river mile, its distance
    ''' downstream of the branch's most upstream station (highest river mile), or its order from
    ''' that station (segment 1, 2...).</summary>
    Friend Property ProfXPlot As clsGraphTab.enumProfileXPlot

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Profile)
    End Sub

    Friend Overrides Sub GetData()
        MyBase.GetData()
        If Table Is Nothing OrElse IsCalc OrElse Table.WRDBProject Is Nothing Then Exit Sub
        Try
            ZedCurve.Clear()
            Dim MinDate, MaxDate As Date
            GetMinMaxDate(MinDate, MaxDate)
            Dim Values As New List(Of Object) From {If(PCode, "")}
            Dim Where As String = "Dta.PCode=@p0 AND Dta.Station_ID IN (SELECT Station_ID FROM Stations WHERE River_Mile IS NOT NULL"
            If StationID = "All Branches" Then
                Where &= ")"
            Else
                Where &= " AND Branch_ID=@p1)"
                Values.Add(If(StationID, ""))
            End If
            ' Distance and segment count from the station of the branch with the highest river mile.
            Dim X As String = "(SELECT " & Choose(ProfXPlot + 1, "S.River_Mile", "MAX(B.River_Mile) - S.River_Mile", "COUNT(*)") &
                " FROM Stations S, Stations B WHERE S.Station_ID=Dta.Station_ID AND B.Branch_ID=S.Branch_ID AND B.River_Mile >= S.River_Mile)"
            If ProfXPlot = clsGraphTab.enumProfileXPlot.RiverMile Then X = "(SELECT River_Mile FROM Stations WHERE Station_ID=Dta.Station_ID)"
            For Each grp In ReadRows(Me, X, Where, Values, PCode, MinDate, MaxDate).Where(Function(r) Not IsDBNull(r(2))).GroupBy(Function(r) CDbl(r(2))).OrderBy(Function(g) g.Key)
                AddValue(Me, grp.Key, grp.Average(Function(r) CDbl(r(0))))
            Next
            If AutoLabel Then GetDefaultLabel()
            _NeedsReload = False
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

End Class
