' Keeps the form's menus and toolbar in step with the active graph tab, sizes the animation track
' bar's steps, and loads default settings. EnableGraphMenus reads ActiveGraphTab. It hides every
' type-specific menu and toolbar pair, then shows the pairs that the tab's GraphType uses. It then
' ticks the items that match the tab's x-axis span, its first series' window or aggregation
' period, and its profile x-axis. For profiles it resets the animation limits and passes the
' window's minutes to SetAnimationTimeStep, which writes to trkAnim and the tab's AnimationInfo.
' Each menu item has a toolbar twin that is always updated with it.
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "Properties"

    ''' <summary>
    ''' Returns at once when no tab is active; any exception raised while updating is reported
    ''' through ErrorMsg instead of being thrown.
    ''' </summary>
    Friend Sub EnableGraphMenus()
        Try
            If ActiveGraphTab() Is Nothing Then Exit Sub
            ' Hiding all pairs first leaves only the current type's pairs visible after the
            ' Select; a GraphType with no Case below ends with every one of these pairs hidden.
            mnuGraphTimeRange.Visible = False : tbTimeRange.Visible = False
            mnuGraphRMileRange.Visible = False : tbRMileRange.Visible = False
            mnuGraphTimeWindow.Visible = False : tbTimeWindow.Visible = False
            mnuGraphDateTime.Visible = False : tbDateTime.Visible = False
            mnuGraphPlotVersus.Visible = False : tbPlotVersus.Visible = False
            mnuGraphIntervals.Visible = False : tbIntervals.Visible = False
            mnuGraphAggregationPeriod.Visible = False : tbAggregationPeriod.Visible = False
            Select Case ActiveGraphTab.GraphType
                Case enumGraphType.TimeSeries
                    mnuGraphTimeRange.Visible = True : tbTimeRange.Visible = True
                    mnuGraphAggregationPeriod.Visible = True : tbAggregationPeriod.Visible = True
                    mnuViewAnimate.Enabled = True : mnuViewAnimateSpeed.Enabled = True
                    mnuToolbarAnim.Enabled = True
                ' Profile shows the Depth and Width pairs plus the river-mile range and
                ' plot-versus pairs.
                Case enumGraphType.Profile
                    mnuGraphRMileRange.Visible = True : tbRMileRange.Visible = True
                    mnuGraphDateTime.Visible = True : tbDateTime.Visible = True
                    mnuGraphTimeWindow.Visible = True : tbTimeWindow.Visible = True
                    mnuViewAnimate.Enabled = True : mnuViewAnimateSpeed.Enabled = True
                    mnuToolbarAnim.Enabled = True
                    mnuGraphPlotVersus.Visible = True : tbPlotVersus.Visible = True
                Case enumGraphType.Depth, enumGraphType.Width
                    mnuGraphDateTime.Visible = True : tbDateTime.Visible = True
                    mnuGraphTimeWindow.Visible = True : tbTimeWindow.Visible = True
                    mnuViewAnimate.Enabled = True : mnuViewAnimateSpeed.Enabled = True
                    mnuToolbarAnim.Enabled = True
                Case enumGraphType.Scatter
                    mnuGraphTimeWindow.Visible = True : tbTimeWindow.Visible = True
                Case enumGraphType.Histogram
                    mnuGraphIntervals.Visible = True : tbIntervals.Visible = True
            End Select

            With ActiveGraphTab()
                ' Ticked only when both axes show major gridlines; a grid on one axis alone leaves
                ' it unticked.
                mnuViewGridlines.Checked = .Zed.GraphPane.XAxis.MajorGrid.IsVisible And .Zed.GraphPane.YAxis.MajorGrid.IsVisible
                mnuViewLegend.Checked = .Zed.GraphPane.Legend.IsVisible

                ' Items are matched by position: item i is ticked when i equals GraphType's
                ' numeric value, so the drop-down order has to follow the enum order.
                For i As Integer = 0 To mnuGraphType.DropDownItems.Count - 1
                    DirectCast(mnuGraphType.DropDownItems(i), ToolStripMenuItem).Checked = (i = .GraphType)
                Next
                For i As Integer = 0 To tbGraphType.DropDownItems.Count - 1
                    DirectCast(tbGraphType.DropDownItems(i), ToolStripMenuItem).Checked = (i = .GraphType)
                Next

                Select Case .GraphType
                    Case enumGraphType.TimeSeries
                        For i As Integer = 0 To TimeRange.Length - 1
                            With .Zed.GraphPane.XAxis.Scale
                                ' The x-axis span and the TimeRange entries are both in days,
                                ' compared with a tolerance of 0.001 day. For example, an entry of
                                ' 2 ticks a span of 2.0004. Each menu needs at least as many items
                                ' as TimeRange has entries.
                                DirectCast(mnuGraphTimeRange.DropDownItems(i), ToolStripMenuItem).Checked = Math.Abs(.Max - .Min - TimeRange(i)) < 0.001
                                DirectCast(tbTimeRange.DropDownItems(i), ToolStripMenuItem).Checked = Math.Abs(.Max - .Min - TimeRange(i)) < 0.001
                            End With
                        Next
                        ' Only the first series is read, and the cast fails for any other series
                        ' class, so the error ends up in the Catch; with no series, the
                        ' aggregation items keep their previous ticks.
                        If .Series.Count > 0 Then
                            CheckDropDownItem(mnuGraphAggregationPeriod, CInt(DirectCast(.Series(0), clsSeriesTimeSeries).AggregationPeriod))
                            CheckDropDownItem(tbAggregationPeriod, CInt(DirectCast(.Series(0), clsSeriesTimeSeries).AggregationPeriod))
                        End If
                    Case enumGraphType.Profile
                        ' Same 0.001 tolerance as the time range, in the x-axis units; each range
                        ' menu needs at least RMRange.Length items.
                        For i As Integer = 0 To RMRange.Length - 1
                            With .Zed.GraphPane.XAxis.Scale
                                DirectCast(mnuGraphRMileRange.DropDownItems(i), ToolStripMenuItem).Checked = Math.Abs(.Max - .Min - RMRange(i)) < 0.001
                                DirectCast(tbRMileRange.DropDownItems(i), ToolStripMenuItem).Checked = Math.Abs(.Max - .Min - RMRange(i)) < 0.001
                            End With
                        Next
                        If .Series.Count > 0 Then
                            CheckDropDownItem(mnuGraphTimeWindow, CInt(DirectCast(.Series(0), clsSeriesLongProfile).TimeWindow))
                            CheckDropDownItem(tbTimeWindow, CInt(DirectCast(.Series(0), clsSeriesLongProfile).TimeWindow))
                            ' The limits are reset before the step is set, so SetAnimationTimeStep
                            ' scales against the reset track and date range.
                            ResetAnimationLimits()
                            ' The first series' window enum indexes the TimeWindow array, and the
                            ' entry is passed on as the step in minutes.
                            SetAnimationTimeStep(CInt(TimeWindow(CInt(DirectCast(.Series(0), clsSeriesLongProfile).TimeWindow))))
                        End If
                        CheckDropDownItem(mnuGraphPlotVersus, CInt(.ProfileXPlot))
                        CheckDropDownItem(tbPlotVersus, CInt(.ProfileXPlot))
                    Case enumGraphType.Depth
                        If .Series.Count > 0 Then
                            CheckDropDownItem(mnuGraphTimeWindow, CInt(DirectCast(.Series(0), clsSeriesDepthProfile).TimeWindow)) : CheckDropDownItem(tbTimeWindow, CInt(DirectCast(.Series(0), clsSeriesDepthProfile).TimeWindow))
                        End If
                    Case enumGraphType.Width
                        If .Series.Count > 0 Then
                            CheckDropDownItem(mnuGraphTimeWindow, CInt(DirectCast(.Series(0), clsSeriesWidthProfile).TimeWindow)) : CheckDropDownItem(tbTimeWindow, CInt(DirectCast(.Series(0), clsSeriesWidthProfile).TimeWindow))
                        End If
                End Select

                With .AnimationInfo
                    ' The animation toolbar follows the visibility flag stored on the active tab,
                    ' so switching tabs restores each tab's own choice.
                    tblAnim.Visible = .ToolbarVisible
                End With
            End With
        Catch ex As Exception
            ' The message argument is empty, so ErrorMsg gets only the exception.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates trkAnim's SmallChange, LargeChange and TickFrequency for the active tab, using one
    ''' of two rules chosen by the tab's time window.
    ''' </summary>
    Private Sub SetAnimationTimeStep(ByVal TimeStepMin As Integer)
        'Sets step size to default given a time step in minutes
        Try
            With ActiveGraphTab().AnimationInfo
                ' In this branch TimeStepMin is not used and TimeStep is left unchanged; the step
                ' count comes from the open tables instead.
                If .TimeWindow = enumTimeWindow.BMD Then
                    'Set the small step size to the difference in limits divided by the number of steps
                    'set the large step size as 10 times the small step
                    With trkAnim
                        Dim lTimes As Integer = 1
                        ' Tables are searched in OpenTables order, and the first BMD or BMD2 table
                        ' wins.
                        For Each t As clsTable In OpenTables
                            Select Case t.TableType
                                Case clsTable.enumTableType.BMD
                                    lTimes = t.dsBMD.NumTimes : Exit For
                                Case clsTable.enumTableType.BMD2
                                    lTimes = t.dsBMD2.NumMoments : Exit For
                            End Select
                        Next
                        ' The track range is split evenly into the steps between the times in the
                        ' first BMD or BMD2 table found. For example, a range of 1000 with 51 times
                        ' gives SmallChange 20 and LargeChange 200. If no such table is open, lTimes
                        ' stays 1 and one step covers the whole range.
                        .SmallChange = CInt(Math.Min(Integer.MaxValue, (.Maximum - .Minimum) / Math.Max(1, lTimes - 1)))
                        ' Math.Min keeps the converted value within Integer range.
                        .LargeChange = CInt(Math.Min(Integer.MaxValue, .SmallChange * 10.0))
                        .TickFrequency = .SmallChange
                    End With
                Else
                    .TimeStep = TimeStepMin
                    ' The span of the animated period, in minutes.
                    Dim lSE As Double = .MaxDate.Subtract(.MinDate).TotalMinutes
                    ' With a zero span the division below cannot run, so the track bar keeps its
                    ' old steps, although TimeStep has already been updated.
                    If lSE = 0 Then Exit Try
                    Try
                        With trkAnim
                            ' The step's share of the date span is scaled to the track range. For
                            ' example, 60 minutes over a 1440-minute span with a range of 1000
                            ' gives 41.67, which CInt rounds to 42, so LargeChange is 420.
                            .SmallChange = CInt(Math.Min(Integer.MaxValue, ((TimeStepMin / lSE) * (.Maximum - .Minimum))))
                            .LargeChange = CInt(Math.Min(Integer.MaxValue, (.SmallChange * 10.0)))
                            .TickFrequency = .SmallChange
                        End With
                    Catch ex As Exception
                    End Try
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub SetTabTooltip()
    End Sub

#End Region

    ''' <summary>
    ''' Calls Reset, then reads Default.graph from the current user's application data folder
    ''' through the four-argument overload, passing the optional ini on unchanged.
    ''' </summary>
    Friend Sub LoadSettings(Optional ByVal ini As IniFile.clsIniFile = Nothing)
        Reset()
        Dim FileToRead As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Default.graph"
        LoadSettings(FileToRead, True, False, ini)
    End Sub
End Class
