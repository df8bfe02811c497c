''' <summary>
''' Drawing time-series graphs: adding and removing series in the series manager, zoom, grid
''' lines, legend, the properties panel and the date, time range, window and aggregation menus.
''' </summary>
Public Class GraphTests

    ''' <summary>
    ''' A CSV of stations S1 and S2, PCodes DO and TEMP, ten daily values from 2020-01-01 (TEMP at
    ''' S1 on day d is d, at S2 it is 10 + d; DO is 100 + those).
    ''' </summary>
    Private Shared Function MakeCsv() As String
        ' Each call makes its own temporary folder, so tests using the CSV never share a file.
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath, "GraphTests" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        Dim Rows As New List(Of String) From {"Station_ID,Date_Time,PCode,Result"}
        For s As Integer = 1 To 2
            For Each p As String In {"TEMP", "DO"}
                For i As Integer = 0 To 9
                    ' Each row's result is (DO adds 100) + (s - 1) * 10 + i, and its date is day i
                    ' + 1. For example, S2 TEMP with i = 2 gives "S2,2020-01-03 12:00,TEMP,12".
                    Rows.Add(String.Format("S{0},2020-01-{1:00} 12:00,{2},{3}", s, i + 1, p, If(p = "DO", 100, 0) + (s - 1) * 10 + i))
                Next
            Next
        Next
        Dim f As String = IO.Path.Combine(d, "data.csv")
        IO.File.WriteAllLines(f, Rows)
        Return f
    End Function

    ''' <summary>
    ''' Starts the program on the CSV; in the series manager it opens, adds TEMP at S1 and S2 on the
    ''' left axis and DO at S1 on the right axis, then closes it.
    ''' </summary>
    Private Shared Function GraphWithSeries() As frmGraph
        ' LoadFile is set to a CSV rather than a graph file. The start-up then brings up the
        ' series manager, which the handler below answers.
        Dim frm As New frmGraph With {.LoadFile = MakeCsv()}
        Dim Done As Boolean
        UI.DialogHandler = Function(f)
                               Dim s As frmSeries = TryCast(f, frmSeries)
                               If s Is Nothing Then Return False
                               ' The handler acts only once, and only after lblRefreshing is
                               ' hidden. On every other call it returns True without doing
                               ' anything.
                               If Done OrElse s.lblRefreshing.Visible Then Return True
                               Done = True
                               ' BeginInvoke runs AddThree after this handler returns, on the
                               ' manager's own message loop, so the button clicks happen while the
                               ' form is fully shown.
                               s.BeginInvoke(New Action(Sub() AddThree(s)))
                               Return True
                           End Function
        frm.Show()
        ' Waiting for the manager form to close makes sure all three series have been added before
        ' the window is returned.
        UI.WaitUntil(Function() Done AndAlso Not Application.OpenForms.OfType(Of frmSeries).Any)
        Return frm
    End Function

    Private Shared Sub AddThree(ByVal s As frmSeries)
        s.lstFiles.SelectedIndex = 0
        ' Each tuple pairs station indices, a PCode and an add button. TEMP at stations 0 and 1
        ' goes on the left axis, then DO at station 0 on the right. This order gives the labels
        ' TEMP at S1, TEMP at S2, DO at S1.
        For Each Pick In {({0, 1}, "TEMP", s.btnAddLeft), ({0}, "DO", s.btnAddRight)}
                                   s.lstStations.ClearSelected()
                                   For Each i As Integer In Pick.Item1
                                       s.lstStations.SetSelected(i, True)
                                   Next
                                   s.lstPCodes.ClearSelected()
                                   s.lstPCodes.SelectedItem = Pick.Item2
                                   Pick.Item3.PerformClick()
                               Next
        s.btnClose.PerformClick()
    End Sub

    <Fact>
    Public Sub SeriesAddedInTheSeriesManagerAreDrawn()
        UI.Run(Sub()
                   Dim frm As frmGraph = GraphWithSeries()
                   Dim gt As clsGraphTab = frm.ActiveGraphTab
                   Assert.Equal({"TEMP at S1", "TEMP at S2", "DO at S1"}, gt.Series.Select(Function(s) s.Label))
                   With gt.Series(1).ZedCurve
                       Assert.Equal(10, .NPts)
                       ' Series 1 is TEMP at S2, and its point 2 is day 3. X is the XDate day
                       ' number for noon on 3 January, and Y is 10 + 2 = 12.
                       Assert.Equal(New ZedGraph.XDate(#1/3/2020 12:00:00 PM#).XLDate, .Points(2).X)
                       Assert.Equal(12, .Points(2).Y)
                   End With
                   Assert.True(gt.Series(2).ZedCurve.IsY2Axis)
                   ' The graph title lists the stations of all series, and each Y axis is titled
                   ' with the PCode drawn on it.
                   Assert.Equal("S1, S2", gt.Zed.GraphPane.Title.Text)
                   Assert.Equal("TEMP", gt.Zed.GraphPane.YAxis.Title.Text)
                   Assert.Equal("DO", gt.Zed.GraphPane.Y2Axis.Title.Text)
                   Assert.True(gt.Zed.GraphPane.Legend.IsVisible)
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub SeriesManagerRemovesAndSelectsAll()
        UI.Run(Sub()
                   Dim frm As frmGraph = GraphWithSeries()
                   ' Selected stays at -1 until the handler has run, which keeps it from acting
                   ' again when the manager form is shown a second time.
                   Dim Selected As Integer = -1
                   UI.DialogHandler = Function(f)
                                          Dim s As frmSeries = TryCast(f, frmSeries)
                                          If s Is Nothing Then Return False
                                          If Selected >= 0 OrElse s.lblRefreshing.Visible Then Return True
                                          s.dgSeries.ClearSelection()
                                          s.dgSeries.Rows(0).Selected = True
                                          ' Removing row 0 drops TEMP at S1. Select All then
                                          ' selects the 2 rows that remain, which is the count
                                          ' checked below.
                                          s.btnSeriesRemove.PerformClick()
                                          s.btnSeriesSelect.PerformClick()
                                          Selected = s.dgSeries.SelectedRows.Count
                                          s.btnClose.PerformClick()
                                          Return True
                                      End Function
                   frm.mnuToolsManage.PerformClick()
                   Assert.Equal(2, Selected)
                   Assert.Equal({"TEMP at S2", "DO at S1"}, frm.ActiveGraphTab.Series.Select(Function(s) s.Label))
                   ' The removed series is also gone from the ZedGraph curve list, not only from
                   ' the tab's Series.
                   Assert.Equal(2, frm.ActiveGraphTab.Zed.GraphPane.CurveList.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub ZoomGridLinesAndLegend()
        UI.Run(Sub()
                   Dim frm As frmGraph = GraphWithSeries()
                   ' Scale refers to the axis's scale object, so later reads reflect each menu
                   ' change.
                   Dim Scale As ZedGraph.Scale = frm.ActiveGraphTab.Zed.GraphPane.XAxis.Scale
                   Dim Full As Double = Scale.Max - Scale.Min
                   frm.mnuGraphTimeRange.DropDownItems(3).PerformClick()   ' 3 days
                   ' The third argument is a precision of 6 decimal places on the span in days.
                   Assert.Equal(3, Scale.Max - Scale.Min, 6)
                   Assert.True(CType(frm.mnuGraphTimeRange.DropDownItems(3), ToolStripMenuItem).Checked)
                   frm.mnuViewZoomAll.PerformClick()
                   Assert.Equal(Full, Scale.Max - Scale.Min, 6)
                   Dim Grid As Boolean = frm.ActiveGraphTab.Zed.GraphPane.XAxis.MajorGrid.IsVisible
                   UI.Click(frm.mnuViewGridlines)
                   Assert.NotEqual(Grid, frm.ActiveGraphTab.Zed.GraphPane.XAxis.MajorGrid.IsVisible)
                   UI.Click(frm.mnuViewLegend)
                   Assert.False(frm.ActiveGraphTab.Zed.GraphPane.Legend.IsVisible)
                   ' Item 0 turns off vertical zoom, so only the X axis zooms.
                   frm.mnuViewZoomMode.DropDownItems(0).PerformClick()      ' horizontal only
                   Assert.False(frm.ActiveGraphTab.Zed.IsEnableVZoom)
                   frm.mnuViewRefresh.PerformClick()
                   ' Refresh reloads the series from the CSV, which still gives 10 points.
                   Assert.Equal(10, frm.ActiveGraphTab.Series(0).ZedCurve.NPts)
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub MouseDragZoomsToTheDraggedDatesAndTheWheelZooms()
        UI.Run(Sub()
                   Dim Zed As ZedGraph.ZedGraphControl = GraphWithSeries().ActiveGraphTab.Zed, frm As frmGraph = Zed.FindForm
                   Dim Pane As ZedGraph.GraphPane = Zed.GraphPane, Full As Double = Pane.XAxis.Scale.Max - Pane.XAxis.Scale.Min
                   ' Pt maps a date at the bottom of the Y scale to a rounded pixel point of the
                   ' control.
                   Dim Pt = Function(d As Date) Point.Round(Pane.GeneralTransform(New ZedGraph.XDate(d).XLDate, Pane.YAxis.Scale.Min, ZedGraph.CoordType.AxisXYScale))
                   ' A left-button drag from noon on 3 January to noon on 6 January, as the mouse gives it.
                   For Each m In {("OnMouseDown", #1/3/2020 12:00:00 PM#), ("OnMouseMove", #1/6/2020 12:00:00 PM#), ("OnMouseUp", #1/6/2020 12:00:00 PM#)}
                       ' The protected mouse handlers are called through reflection. The press
                       ' lands 10 pixels above the axis bottom and the move and release 200 pixels
                       ' above it, so the drag stays inside the plot area.
                       GetType(Control).GetMethod(m.Item1, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Zed, {New MouseEventArgs(MouseButtons.Left, 1, Pt(m.Item2).X, Pt(m.Item2).Y - If(m.Item1 = "OnMouseDown", 10, 200), 0)})
                   Next
                   ' The bounds are rounded to one decimal to absorb pixel rounding. Noon dates
                   ' have a fraction of .5, so the rounded bounds must equal the exact noon
                   ' values.
                   Assert.Equal({New ZedGraph.XDate(#1/3/2020 12:00:00 PM#).XLDate, New ZedGraph.XDate(#1/6/2020 12:00:00 PM#).XLDate}, {Math.Round(Pane.XAxis.Scale.Min, 1), Math.Round(Pane.XAxis.Scale.Max, 1)})
                   ' Zoom Previous returns to the full span that was in place before the drag.
                   frm.mnuViewZoomPrev.PerformClick()
                   Assert.Equal(Full, Pane.XAxis.Scale.Max - Pane.XAxis.Scale.Min, 6)
                   ' A wheel delta of 120 is one notch, made over 5 January.
                   GetType(Control).GetMethod("OnMouseWheel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Zed, {New MouseEventArgs(MouseButtons.None, 0, Pt(#1/5/2020#).X, Pt(#1/5/2020#).Y - 100, 120)})
                   ' One notch must narrow the span without collapsing it: at least 1 day, and at
                   ' least 1 day short of the full span.
                   Assert.InRange(Pane.XAxis.Scale.Max - Pane.XAxis.Scale.Min, 1, Full - 1)
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub PropertiesPanelHidesSeriesAndRetitles()
        UI.Run(Sub()
                   Dim frm As frmGraph = GraphWithSeries()
                   frm.mnuViewProperties.PerformClick()
                   ' Unchecking item 1 hides series 1 and leaves series 0 visible.
                   frm.lstSeries.SetItemChecked(1, False)
                   Assert.True(frm.ActiveGraphTab.Series(0).Visible)
                   Assert.False(frm.ActiveGraphTab.Series(1).Visible)
                   ' A series deselected in the list (Ctrl+click) leaves the grid as it is.
                   frm.lstSeries.SelectedIndex = -1
                   Assert.Same(frm.ActiveGraphTab.Series(0), frm.pgSeries.SelectedObject)
                   ' A series label cleared in the grid goes back to the automatic one.
                   With frm.ActiveGraphTab.Series(1)
                       .Label = ""
                       ' With its label cleared, the curve shows "DO at S1" for this series, built
                       ' from PCode and StationID.
                       Assert.Equal(.PCode & " at " & .StationID, .ZedCurve.Label.Text)
                   End With
                   frm.ActiveGraphTab.GraphOptions.GraphTitle = "River"
                   Assert.Equal("River", frm.ActiveGraphTab.Zed.GraphPane.Title.Text)
                   ' Index 3 of the axis list is the Y2 axis. SetAxisProperties is called directly
                   ' to load that axis into the grid.
                   frm.cboAxis.SelectedIndex = 3
                   frm.SetAxisProperties()
                   Assert.Equal(frm.ActiveGraphTab.Zed.GraphPane.Y2Axis, CType(frm.pgAxes.SelectedObject, clsAxis).ZedAxis)
               End Sub)
    End Sub

    <Fact>
    Public Sub DateTimeWindowAndAggregationChangeWhatIsShown()
        UI.Run(Sub()
                   Dim frm As frmGraph = GraphWithSeries()
                   ' Series 0 is TEMP at S1, whose value on day d is d - 1, running from 0 on 1
                   ' January to 9 on 10 January.
                   Dim s As clsSeries = frm.ActiveGraphTab.Series(0)
                   ' A one-week window around Jan 5 keeps Jan 2 to Jan 8.
                   UI.DialogHandler = Function(f)
                                          Dim d As frmSelectDate = TryCast(f, frmSelectDate)
                                          If d Is Nothing Then Return False
                                          d.dtDate.Value = #1/5/2020 12:00:00 PM#
                                          d.btnOK.PerformClick()
                                          Return True
                                      End Function
                   frm.mnuGraphDateTime.PerformClick()
                   frm.mnuGraphTW1Wk.PerformClick()
                   ' Days 2 to 8 of January carry values 1 to 7.
                   Assert.Equal({1.0, 2, 3, 4, 5, 6, 7}, Enumerable.Range(0, s.ZedCurve.NPts).Select(Function(i) s.ZedCurve.Points(i).Y))
                   ' Weekly means: Jan 2-4 (Sun-Sat week of Dec 29) and Jan 5-8.
                   frm.mnuGraphAPWeek.PerformClick()
                   ' The week of 2 to 4 January averages (1 + 2 + 3) / 3 = 2. The week of 5 to 8
                   ' January averages (4 + 5 + 6 + 7) / 4 = 5.5.
                   Assert.Equal({2.0, 5.5}, Enumerable.Range(0, s.ZedCurve.NPts).Select(Function(i) s.ZedCurve.Points(i).Y))
                   ' Drawn as boxes, the series' statistics are still those of its 7 values.
                   s.SymbolType = clsSeries.enumSymbolType.Box_Whisker
                   frm.mnuViewStats.PerformClick()
                   ' The statistics use the 7 windowed values, not the 2 weekly means: (1 + 2 +
                   ' ... + 7) / 7 = 28 / 7 = 4.
                   Assert.Equal({"Count: 7", "Minimum: 1", "Maximum: 7", "Mean: 4"}, StatsForm.tvStats.Nodes(0).Nodes.Cast(Of TreeNode).Take(4).Select(Function(n) n.Text))
                   ' The box of 4, 5, 6 and 7 spans their quartiles 4.75 and 6.25.
                   Dim Ys = Enumerable.Range(0, s.ZedCurve.NPts).Select(Function(i) s.ZedCurve.Points(i).Y)
                   ' Interpolating 4, 5, 6, 7 at positions 0.25 × 3 = 0.75 and 0.75 × 3 = 2.25
                   ' gives 4 + 0.75 = 4.75 and 6 + 0.25 = 6.25.
                   Assert.Contains(4.75, Ys)
                   Assert.Contains(6.25, Ys)
               End Sub)
    End Sub

    <Fact>
    Public Sub ToolbarAndMenusRunWithoutAnAnimationWarningButPlayWarns()
        UI.Run(Sub()
                   Dim frm As frmGraph = GraphWithSeries()
                   UI.Click(frm.tbCopy)
                   ' Opening and closing the View menu runs its drop-down handlers. No message may
                   ' appear either there or from Copy.
                   frm.mnuView.ShowDropDown()
                   frm.mnuView.HideDropDown()
                   Assert.Empty(UI.Messages)
                   UI.Click(frm.tbAnimPlay)
                   UI.DoEvents(10)
                   ' Play, unlike the other commands, brings up a message containing "can be
                   ' animated" for these series.
                   Assert.Contains(UI.Messages, Function(m) m.Contains("can be animated"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ToolbarRefreshSavePriorAddsAGreyCopyOfEachSeries()
        UI.Run(Sub()
                   Dim frm As frmGraph = GraphWithSeries()
                   UI.DialogHandler = Function(f)
                                          ' Only a form whose type is exactly Form, not a subclass
                                          ' of it, is answered, and its AcceptButton is clicked.
                                          If f.GetType IsNot GetType(Form) Then Return False
                                          f.AcceptButton.PerformClick()
                                          Return True
                                      End Function
                   UI.Click(frm.tbRefreshSave)
                   ' The three copies follow the three original series, in the same order, each
                   ' labelled with " - Prior".
                   Assert.Equal({"TEMP at S1 - Prior", "TEMP at S2 - Prior", "DO at S1 - Prior"}, frm.ActiveGraphTab.Series.Skip(3).Select(Function(s) s.ZedCurve.Label.Text))
                   Assert.Equal(Color.Gray, frm.ActiveGraphTab.Series(3).ZedCurve.Color)
               End Sub)
    End Sub

End Class
