' Fits a normal, log-normal or log-Pearson III probability curve to a plotted series, and keeps
' the series grid in step with the series objects on the active graph tab. ComputeProbFit gets
' moments from ComputeProbStats, sweeps standard-normal z values across the plotting-position
' range to fill the new curve, rewrites any "Q10 =" value in the first tab's note text, and builds
' a summary string with nine quantile estimates. Grid edits are committed as soon as a cell
' becomes dirty and go to SaveGrid. SaveGrid copies the edited cell into the series at the same
' row index, refreshes dependent dropdown lists and reloads data for the low-numbered columns
' before redrawing. Row and selection events toggle the series buttons and calculation menu items,
' and closing the form stores its window position and splitter distance.
Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' basecrv supplies the observed points and newcrv receives the fitted points, with probability
    ''' as X and value as Y; FitStats is overwritten with the report text only when no exception
    ''' occurs.
    ''' </summary>
    Public Shared Sub ComputeProbFit(ByVal FitType As WRDB.Graph.modGraph.enumProbFit, ByVal ProbOptions As WRDB.Graph.modGraph.enumProbOption, ByRef basecrv As ZedGraph.LineItem, ByRef newcrv As ZedGraph.LineItem, ByRef FitStats As String)

        ' Filled by reference in ComputeProbStats; only the moments that match FitType are set
        ' there.
        Dim stats As modGraph.structProbStats
        Dim Q10 As Double

        Dim zMin As Double
        Dim zMax As Double
        Dim z As Double
        Dim zStep As Double
        Dim p As Double

        Try
            '----- compute parameters of curve fit
            ComputeProbStats(basecrv, FitType, stats)

            '----- compute limiting z values
            zMin = modProbability.NormalInv(1 / (basecrv.NPts + 1))
            ' The range runs between the plotting fractions 1/(n+1) and n/(n+1); with 9 points
            ' these are 0.1 and 0.9, so the curve covers the same span as the plotted data.
            zMax = modProbability.NormalInv(basecrv.NPts / (basecrv.NPts + 1))

            '----- create curve
            zStep = (zMax - zMin) / 100
            ' With one point both fractions are 1/2, so zMin equals zMax; a zero Step would never
            ' advance the loop, and a step of 1 yields a single point instead.
            If zStep = 0 Then zStep = 1
            ' About 100 equal steps give roughly 101 curve points from zMin to zMax.
            For z = zMin To zMax Step zStep
                p = modProbability.Normal(z)
                ' For the greater-than options the X value becomes 1 - p, so the same z gives an
                ' exceedance probability rather than a non-exceedance one.
                If ProbOptions = modGraph.enumProbOption.GreaterThan_Decr Or _
                   ProbOptions = modGraph.enumProbOption.GreaterThan_Incr Then _
                   p = 1 - p
                ' Normal maps z straight to Mean + z*StdDev; the log fits work on log10 values and
                ' raise 10 to the result; LP3 replaces z with a factor computed from Normal(z) and
                ' SkewLog.
                Select Case FitType
                    Case modGraph.enumProbFit.Normal
                        newcrv.AddPoint(p, stats.Mean + z * stats.StdDev)
                    Case modGraph.enumProbFit.LogNormal
                        newcrv.AddPoint(p, 10 ^ (stats.MeanLog + z * stats.StdDevLog))
                    Case modGraph.enumProbFit.LogPearson3
                        newcrv.AddPoint(p, 10 ^ (stats.MeanLog + modProbability.LP3(modProbability.Normal(z), stats.SkewLog) * stats.StdDevLog))
                End Select
                ' Lets the UI process messages during the loop, so other event handlers can run
                ' before the curve is complete.
                System.Windows.Forms.Application.DoEvents()
            Next z

            '----- compute Q10
            z = modProbability.NormalInv(0.1)
            ' Negating z for the exceedance options selects the opposite tail, so Q10 is taken
            ' from the same side that the plotted probabilities use.
            If ProbOptions = modGraph.enumProbOption.GreaterThan_Decr Or _
                ProbOptions = modGraph.enumProbOption.GreaterThan_Incr Then _
                z *= -1
            Select Case FitType
                Case modGraph.enumProbFit.Normal
                    Q10 = stats.Mean + z * stats.StdDev
                Case modGraph.enumProbFit.LogNormal
                    Q10 = 10 ^ (stats.MeanLog + z * stats.StdDevLog)
                Case modGraph.enumProbFit.LogPearson3
                    Q10 = 10 ^ (stats.MeanLog + modProbability.LP3(modProbability.Normal(z), stats.SkewLog) * stats.StdDevLog)
            End Select
            Dim i As Integer
            Dim startText As String = "Q10 ="
            ' The note is changed only if it already holds "Q10 ="; everything after the last
            ' occurrence is replaced, so "Peak Q10 = 12.00 cfs" becomes "Peak Q10 = " followed by
            ' the new value in N2 format.
            If modCommon.TestNull(modGraph.ActiveGraphTab(0).GraphOptions.NoteText, "").Contains(startText) Then
                i = modGraph.ActiveGraphTab(0).GraphOptions.NoteText.LastIndexOf(startText)
                modGraph.ActiveGraphTab(0).GraphOptions.NoteText = modGraph.ActiveGraphTab(0).GraphOptions.NoteText.Substring(0, i + startText.Length) & " " & Q10.ToString("N2")
            End If

            '----- report stats
            If FitType = modGraph.enumProbFit.Normal Then
                ' The normal fit reports raw-value moments; every other fit reports the log10
                ' moments, as the added note in the text says.
                FitStats = String.Format("Num Pts = {0}\nMean = {1:N3}\nStd Dev = {2:N3}", _
                                         stats.NumPoints, stats.Mean, stats.StdDev)
            Else
                FitStats = String.Format("Num Pts = {0}\nMean = {1:N3}\nStd Dev = {2:N3}\nSkew = {3:N3}\n(Stats are for logs)", _
                                         stats.NumPoints, stats.MeanLog, stats.StdDevLog, stats.SkewLog)
            End If
            FitStats = FitStats & "\nProbability estimates:"
            ' Choose is 1-based, so i = 4 picks 0.1, which reproduces the Q10 value above; Q10 is
            ' reused here only as a scratch result.
            For i = 1 To 9
                Dim p0 As Double = Choose(i, 0.01, 0.02, 0.05, 0.1, 0.5, 0.9, 0.95, 0.98, 0.99)
                z = NormalInv(p0)
                ' Same tail flip as for the curve and for Q10, so each listed percentage reads the
                ' same way as the graph.
                If ProbOptions = enumProbOption.GreaterThan_Decr Or _
                   ProbOptions = enumProbOption.GreaterThan_Incr Then _
                   z *= -1
                Select Case FitType
                    Case modGraph.enumProbFit.Normal
                        Q10 = stats.Mean + z * stats.StdDev
                    Case modGraph.enumProbFit.LogNormal
                        Q10 = 10 ^ (stats.MeanLog + z * stats.StdDevLog)
                    Case modGraph.enumProbFit.LogPearson3
                        Q10 = 10 ^ (stats.MeanLog + modProbability.LP3(modProbability.Normal(z), stats.SkewLog) * stats.StdDevLog)
                End Select
                ' p0 * 100 gives the label, so 0.05 is listed as "5%".
                FitStats = FitStats & String.Format("\n{0}%: {1:N2}", p0 * 100, Q10)
            Next i

        Catch ex As Exception
            ' On failure newcrv may already hold part of the curve, and the note text may already
            ' be updated.
            ErrorMsg("", ex)
        End Try

    End Sub

    '-----Description: Compute stats for probability fit
    '-----
    '-----Arguments:   SourceCurve
    '-----             FitType
    '-----Returns:     structProbStats
    '-----
    Public Shared Sub ComputeProbStats(ByVal SourceCurve As ZedGraph.LineItem, _
                                       ByVal FitType As modGraph.enumProbFit, ByRef Stats As modGraph.structProbStats)

        ' A single pass accumulates power sums of the raw values and, for the log fits, of their
        ' log10 values; the moments are then derived from these sums.
        Dim SumY As Double = 0
        Dim SumY2 As Double = 0
        Dim SumY3 As Double = 0
        Dim SumLogY As Double = 0
        Dim SumLogY2 As Double = 0
        Dim SumLogY3 As Double = 0
        ' Starting at the extremes lets the first point set both bounds; they are used only to
        ' detect a series whose values are all equal.
        Dim ymin As Double = Double.MaxValue
        Dim ymax As Double = Double.MinValue

        Try

            '----- compute sums
            For i As Integer = 0 To SourceCurve.NPts - 1
                Dim y As Double = SourceCurve.Points(i).Y
                ymin = Math.Min(ymin, y)
                ymax = Math.Max(ymax, y)
                SumY += y
                SumY2 += y * y
                SumY3 += y * y * y
                If FitType <> modGraph.enumProbFit.Normal Then
                    ' The 0.0001 offset lets a zero value give log10 of 0.0001 (-4) rather than
                    ' negative infinity; values below -0.0001 give NaN from Math.Log10.
                    SumLogY += Math.Log10(y + 0.0001)
                    SumLogY2 += Math.Log10(y + 0.0001) ^ 2
                    SumLogY3 += Math.Log10(y + 0.0001) ^ 3
                End If
                ' Lets the UI process messages between points.
                System.Windows.Forms.Application.DoEvents()
            Next i

            '----- compute stats
            Stats.NumPoints = SourceCurve.NPts
            ' With no points this is 0/0 and gives NaN rather than raising an exception.
            Stats.Mean = SumY / Stats.NumPoints
            If Stats.NumPoints > 1 And ymax <> ymin Then
                ' Sample standard deviation with n - 1 from the sums; for the values 1, 2, 3:
                ' (3*14 - 6^2)/(3*2) = 1, so StdDev = 1.
                Stats.StdDev = Math.Sqrt((Stats.NumPoints * SumY2 - SumY ^ 2) / (Stats.NumPoints * (Stats.NumPoints - 1)))
            Else
                Stats.StdDev = 0
            End If
            ' Sample skew from the sums; for 1, 2, 3: 9*36 - 3*3*6*14 + 2*216 = 0, so a symmetric
            ' set gives 0. The StdDev check avoids dividing by zero.
            If Stats.NumPoints > 2 And Stats.StdDev <> 0 Then
                Stats.Skew = (Stats.NumPoints ^ 2 * SumY3 - 3 * Stats.NumPoints * SumY * SumY2 + 2 * SumY ^ 3) / _
                             (Stats.NumPoints * (Stats.NumPoints - 1) * (Stats.NumPoints - 2) * Stats.StdDev ^ 3)
            Else
                Stats.Skew = 0
            End If

            If FitType = modGraph.enumProbFit.Normal Then
                '----- nothing more to do
            Else
                Stats.MeanLog = SumLogY / Stats.NumPoints
                ' A single point, or none, has no spread, so a unit log standard deviation is used
                ' in its place.
                If Stats.NumPoints <= 1 Then
                    Stats.StdDevLog = 1
                Else
                    Stats.StdDevLog = Math.Sqrt((Stats.NumPoints * SumLogY2 - SumLogY ^ 2) / _
                                                 (Stats.NumPoints * (Stats.NumPoints - 1)))
                End If
                If Stats.NumPoints > 2 Then
                    ' Same sum formula as the raw skew, applied to the log10 values.
                    Stats.SkewLog = (Stats.NumPoints ^ 2 * SumLogY3 - 3 * Stats.NumPoints * SumLogY * SumLogY2 + 2 * (SumLogY) ^ 3) / _
                                    (Stats.NumPoints * (Stats.NumPoints - 1) * (Stats.NumPoints - 2) * Stats.StdDevLog ^ 3)
                Else
                    Stats.SkewLog = 0
                End If
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    '-----Description:   Object = dgSeries: CellValidated
    '-----
    '-----Arguments:     sender
    '-----               e
    '-----
    Private Sub dgSeries_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSeries.CellValidated

        ' Redraws the graph after each validated cell.
        ActiveGraphTab.Zed.Refresh()

    End Sub

    '-----Object = dgSeries: CurrentCellDirtyStateChanged
    '-----
    '-----Arguments:   sender
    '-----
    Private Sub dgSeries_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSeries.CurrentCellDirtyStateChanged

        Try

            With Me.dgSeries
                ' Committing at once lets combo-box and check-box choices reach the series without
                ' waiting for the cell to lose focus.
                If .IsCurrentCellDirty Then
                    .SuspendLayout()
                    .CommitEdit(DataGridViewDataErrorContexts.Commit)
                    ' SaveGrid reads the current cell's formatted value, so it must run after
                    ' CommitEdit.
                    SaveGrid()
                    Dim cell As DataGridViewCell = .CurrentCell
                    ' SaveGrid resolves a chosen table by its position in lstFiles, so the list is
                    ' rebuilt to match OpenTables index for index; the current cell is saved and
                    ' restored around the rebuild.
                    lstFiles.Items.Clear()
                    For Each tbl As clsTable In OpenTables
                        lstFiles.Items.Add(tbl.ToString)
                    Next tbl
                    .CurrentCell = cell
                    .ResumeLayout()
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub SaveGrid()

        Try
            ' The row index is used as the series index, and the column index is cast to enumCol,
            ' so grid rows must match ActiveGraphTab.Series in order and columns must match
            ' enumCol.
            Dim iSer As Integer = dgSeries.CurrentCellAddress.Y
            Dim iCol As enumCol = dgSeries.CurrentCellAddress.X
            Dim val As Object = dgSeries.CurrentCell.FormattedValue

            '----- don't try to save data for header rows
            If iSer < 0 Then Exit Sub

            '----- get the series
            Dim SourceSeries As clsSeries = ActiveGraphTab.Series.Item(iSer)
            With SourceSeries

                '----- save the value
                Select Case iCol

                    ' X station of a scatter series; the cast holds only for clsSeriesScatter. A
                    ' new station reloads the X parameter list and, if the current code is not in
                    ' it, takes the first entry.
                    Case enumCol.StaIX
                        With CType(SourceSeries, clsSeriesScatter)
                            .StationIDX = val
                            .PCodeListX = .GetPCodeList(.StationIDX)
                            dgvSeries.SetCellFormatList(enumCol.PCodX, iSer, .PCodeListX, "", False)
                            Dim pcodes As New List(Of String)
                            ' The lists are semicolon-separated strings; an empty list splits to
                            ' one empty entry, so pcodes(0) is then "".
                            pcodes.AddRange(.PCodeListX.Split(";"))
                            If Not pcodes.Contains(.PCodeX) Then
                                .PCodeX = pcodes(0)
                                dgSeries.Item(enumCol.PCodX, iSer).Value = .PCodeX
                            End If
                        End With

                    Case enumCol.PCodX
                        CType(SourceSeries, clsSeriesScatter).PCodeX = CType(val, String)

                    ' A station change reloads the parameter list, and for depth graphs also the
                    ' date list, each time falling back to the first entry when the current value
                    ' is missing.
                    Case enumCol.StaID
                        .StationID = val
                        .PCodeList = .GetPCodeList(.StationID)
                        dgvSeries.SetCellFormatList(enumCol.PCode, iSer, .PCodeList, "", False)
                        Dim pcodes As New List(Of String)
                        pcodes.AddRange(.PCodeList.Split(";"))
                        If Not pcodes.Contains(.PCode) Then
                            .PCode = pcodes(0)            'reset to first record
                            dgSeries.Item(enumCol.PCode, iSer).Value = .PCode
                        End If
                        If ActiveGraphTab.GraphType = enumGraphType.Depth Then
                            .DateList = .GetDateList(.StationID, .PCode)
                            dgvSeries.SetCellFormatList(enumCol.Dates, iSer, .DateList, "", False)
                            Dim dates As New List(Of String)
                            dates.AddRange(.DateList.Split(";"))
                            If Not dates.Contains(.DateTime) Then
                                .DateTime = dates(0)            'reset to first record
                                dgSeries.Item(enumCol.Dates, iSer).Value = .DateTime
                            End If
                        End If

                    Case enumCol.PCode
                        .PCode = val
                        ' The date list is reloaded only when the Dates column is shown.
                        If dgSeries.Columns(enumCol.Dates).Visible Then
                            .DateList = SourceSeries.GetDateList(.StationID, .PCode)
                            dgvSeries.SetCellFormatList(enumCol.Dates, iSer, .DateList, "", False)
                            Dim dates As New List(Of String)
                            dates.AddRange(.DateList.Split(";"))
                            If Not dates.Contains(.DateTime) Then
                                .DateTime = dates(0)             'reset to first record
                                dgSeries.Item(enumCol.Dates, iSer).Value = .DateTime
                            End If
                        End If

                    Case enumCol.Dates
                        .DateTime = val

                    Case enumCol.TmWin
                        ' Display text other than the three special names is mapped to an enum
                        ' member name by adding a leading underscore and turning spaces into
                        ' underscores, so "X Y" becomes "_X_Y". Enum.Parse throws for a name that
                        ' does not match, and the exception is passed to ErrorMsg.
                        If val <> "All" And val <> "None" And val <> "BMD" Then
                            val = "_" & CStr(val).Replace(" ", "_")
                        End If
                        .TimeWindow = CInt(System.Enum.Parse(GetType(enumTimeWindow), val))

                    Case enumCol.TmAgg
                        .AggregationPeriod = CInt(System.Enum.Parse(GetType(enumAggregationPeriod), val))

                    Case enumCol.TblNm
                        ' After the table swap, every dependent cell is rewritten from the series,
                        ' so the grid shows the station, parameter, date and period that the
                        ' series now holds.
                        .ReplaceTable(OpenTables(lstFiles.Items.IndexOf(val)))

                        Dim stationList As New List(Of String)
                        stationList.AddRange(.StationList.Split(";"))
                        If GraphType = enumGraphType.Scatter Then
                            With CType(SourceSeries, clsSeriesScatter)
                                dgvSeries.SetCellFormatList(enumCol.StaIX, iSer, .StationList, "", False)
                                dgSeries.Item(enumCol.StaIX, iSer).Value = .StationIDX
                                dgvSeries.SetCellFormatList(enumCol.PCodX, iSer, .PCodeListX, "", False)
                                dgSeries.Item(enumCol.PCodX, iSer).Value = .PCodeX
                            End With
                        End If
                        dgvSeries.SetCellFormatList(enumCol.StaID, iSer, .StationList, "", False)
                        dgSeries.Item(enumCol.StaID, iSer).Value = .StationID
                        dgvSeries.SetCellFormatList(enumCol.PCode, iSer, .PCodeList, "", False)
                        dgSeries.Item(enumCol.PCode, iSer).Value = .PCode
                        dgvSeries.SetCellFormatList(enumCol.Dates, iSer, .DateList, "", False)
                        dgSeries.Item(enumCol.Dates, iSer).Value = .DateTime
                        ' The reverse of the mapping above: "_X_Y" becomes " X Y", and Trim
                        ' removes the leading space.
                        dgSeries.Item(enumCol.TmWin, iSer).Value = System.Enum.GetName(GetType(modGraph.enumTimeWindow), .TimeWindow).Replace("_", " ").Trim
                        dgSeries.Item(enumCol.TmAgg, iSer).Value = System.Enum.GetName(GetType(frmSeries.enumAggregationPeriod), .AggregationPeriod)

                        ' The view is reset to the full extent only when this is the tab's only
                        ' series.
                        With ActiveGraphTab()
                            .ResetYAxes()
                            .Zed.AxisChange()
                            .Zed.Refresh()

                            If .Series.Count = 1 Then
                                ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                            End If
                        End With

                    Case enumCol.Visbl
                        .Visible = val

                    Case enumCol.XAxis
                        ' The axis and index columns store list positions; text not found in the
                        ' list gives -1.
                        .XAxis = XAxisList.IndexOf(val)

                    Case enumCol.YAxis
                        .YAxis = YAxisList.IndexOf(val)

                    Case enumCol.YIndx
                        .YAxisIndex = IndexList.IndexOf(val)

                    Case enumCol.LColr
                        .LineColor = Color.FromName(val)

                    Case enumCol.LStyl
                        ' The style list is offset by one, so the entry at position 3 maps to enum
                        ' value 2 and position 0 maps to -1.
                        .LineType = CType(StyleList.IndexOf(val) - 1, clsSeries.enumLineType)

                    Case enumCol.LWdth
                        .LineWidth = CType(val, Single)

                    Case enumCol.SType
                        .SymbolType = CType(SymbolList.IndexOf(val) - 1, clsSeries.enumSymbolType)
                        ' Writes back the canonical list text for the stored symbol type.
                        dgSeries.CurrentCell.Value = SymbolList.Item(CType(.SymbolType + 1, Integer))

                    Case enumCol.SSize
                        ' A blank size becomes 0.
                        .SymbolSize = CType(TestNull(val, 0), Single)

                    Case enumCol.SFill
                        .SymbolFill = CType(val, Boolean)

                    Case enumCol.Label
                        .Label = CType(val, String)

                End Select

                '----- update stuff
                Select Case iCol
                    ' These columns change which data the series reads; a calculated series exits
                    ' here, which also skips the AxisChange and Refresh at the end of this method.
                    Case 0 To 6
                        If .IsCalc Then Exit Sub

                        .GetData()
                        .GetDefaultLabel()
                        ActiveGraphTab.SetGraphTitle()
                        ActiveGraphTab.ResetYAxes()
                        ' Shows the new default label in the Label column.
                        dgSeries.Item(enumCol.Label, iSer).Value = .Label       '18

                        Select Case GraphType

                            '=      update date line and profile
                            Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
                                ' The tab's date and animation settings follow the edited series
                                ' only when it is the tab's only series.
                                If ActiveGraphTab.Series.Count = 1 Then
                                    ActiveGraphTab.SetSeriesDateTime(.DateTime, .TimeWindow)
                                    ActiveGraphTab.AnimationInfo.TimeWindow = .TimeWindow
                                    ActiveGraphTab.AnimationInfo.DateTime = .DateTime
                                    ActiveGraphTab.ResetProfileScales()
                                    GraphForm.ResetAnimationLimits()
                                End If

                            Case enumGraphType.Scatter
                                If ActiveGraphTab.Series.Count = 1 Then
                                    ActiveGraphTab.AnimationInfo.TimeWindow = .TimeWindow
                                End If

                            Case enumGraphType.TimeSeries
                                If ActiveGraphTab.Series.Count = 1 Then
                                    ActiveGraphTab.AnimationInfo.AggregationPeriod = .AggregationPeriod
                                End If

                        End Select

                    ' These columns alter axis layout, so the Y axes, and for profile graphs the
                    ' profile scales, are recalculated.
                    Case 9 To 11
                        ActiveGraphTab.ResetYAxes()
                        If GraphType = enumGraphType.Profile Then ActiveGraphTab.ResetProfileScales()
                End Select

            End With

            '----- refresh the graph
            Select Case iCol
                ' Axis ranges are recalculated for columns 0-6 and 8-11; other columns need only a
                ' redraw.
                Case 0 To 6, 8 To 11
                    ActiveGraphTab.Zed.AxisChange()
            End Select
            ActiveGraphTab.Zed.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    '-----Object = dgSeries: RowsAdded
    '-----
    '-----Arguments:   sender
    '-----             e
    '-----
    Private Sub dgSeries_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgSeries.RowsAdded

        ' The Visible check skips button updates while the grid is hidden.
        If Me.dgSeries.Visible Then EnableSeriesButtons()

    End Sub

    '-----Object = dgSeries: RowsRemoved
    '-----
    '-----Arguments:   sender
    '-----             e
    '-----
    Private Sub dgSeries_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgSeries.RowsRemoved

        If Me.dgSeries.Visible Then EnableSeriesButtons()

    End Sub

    '-----Object = dgSeries: SelectionChanged
    '-----
    '-----Arguments:   sender
    '-----             e
    '-----
    Private Sub dgSeries_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSeries.SelectionChanged

        If Me.dgSeries.Visible Then EnableSeriesButtons()

    End Sub

    '-----Description: Enable Series Buttons procedure
    '-----
    '-----Arguments:   none
    '-----
    Private Sub EnableSeriesButtons()

        Try
            '-----Open Series buttons
            Dim EnableBtns As Boolean = (Me.dgSeries.RowCount > 0)
            Me.btnSeriesSelect.Enabled = EnableBtns
            Me.btnSeriesRemove.Enabled = EnableBtns
            Me.btnCalculate.Enabled = EnableBtns And (GraphType <> enumGraphType.Histogram)

            '-----Calculation series dropdown
            Dim rows As New List(Of Integer)
            ' Counts distinct rows, so three selected cells in two rows give 2, which leaves only
            ' Add and Subtract enabled.
            For Each sc As DataGridViewCell In dgSeries.SelectedCells
                If Not rows.Contains(sc.RowIndex) Then rows.Add(sc.RowIndex)
            Next sc
            ' Operations on a single series need exactly one selected row; Add and Subtract accept
            ' one or more.
            mnuCalcConst.Enabled = (rows.Count = 1)
            mnuCalcVariable.Enabled = (rows.Count = 1)
            mnuCalcPCodeLimit.Enabled = (rows.Count = 1)
            mnuCalcDailyAvgMinMax.Enabled = (rows.Count = 1)
            mnuCalcMovingAvg.Enabled = (rows.Count = 1)
            mnuCalcSine.Enabled = (rows.Count = 1)
            mnuCalcAdjust.Enabled = (rows.Count = 1)
            mnuCalcDuplicate.Enabled = (rows.Count = 1)
            mnuCalcEdit.Enabled = (rows.Count = 1)
            mnuCalcAdd.Enabled = (rows.Count >= 1)
            mnuCalcSubtract.Enabled = (rows.Count >= 1)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub frmSeries_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '----- Save window position in registry
        Call SaveWindowPos(REGAPP, Me)
        ' The splitter distance is stored under the form's name, next to the window position,
        ' through the VB registry settings.
        SaveSetting(REGAPP, Me.Name, "SplitterDistance", CStr(Me.SplitContainer1.SplitterDistance))

    End Sub

End Class
