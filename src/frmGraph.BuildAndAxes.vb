' Builds graph tabs in bulk from one table and keeps the Properties pane's axis and series editors
' in step with the active graph tab. A build runs in a fixed order: choose the table, pick
' stations and parameters in a dialog, count and confirm the series, then fill the tabs. It ends
' with optional annotations, and the Finally block restores the tab strip whether the build
' finished, was cancelled or failed. The axis handlers share state with the property grid through
' _Axis and clsGraphTab.CurrentAxisType. Every Tools build button and menu item reaches the same
' handler, which picks its mode by comparing sender.
Option Strict Off
Option Explicit On

Imports ZedGraph
Imports WRDB.Table
Imports WRDB.Table.clsTable
Imports WRDB.Series
#If CONFIG <> "Separate" Then
Imports WRDB.External.Classes
Imports System.Drawing.Imaging

#End If

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "  MENU CONTROL "

#Region "   TOOLS MENU  "
    ''' <summary>
    ''' One handler serves four build modes: Single puts every series in one tab; MultiP makes a tab
    ''' per parameter; MultiSP makes a tab per station and parameter; Calib also adds probability
    ''' and scatter tabs and fills a page of the "Calibration" layout.
    ''' </summary>
    Private Sub mnuToolsBuild_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsBuildSingle.Click, mnuToolsBuildMultiSP.Click, mnuToolsBuildMultiP.Click, mnuToolsBuildCalib.Click, tbBuildSingle.Click, tbBuildMultiSP.Click, tbBuildMultiP.Click, tbBuildCalib.Click
        Try

            ' Only the calibration buttons ask GetTable for a calibration table; a Nothing result
            ' means no table was chosen, and the build stops before any UI changes.
            Dim tblObs As clsTable = GetTable(sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib)
            Dim graphType As enumGraphType
            If tblObs Is Nothing Then Return

            WriteProgress(GraphForm, "Getting lists of stations and pcodes...")

            'Get list of Calibrations
            Dim lstCalibration As List(Of clsSeriesGroup) = New List(Of clsSeriesGroup)()
            ' A calibration table with series groups drives the outer loop with those groups. Any
            ' other table gets one "All" group with empty filters, so the filters below match
            ' every station and parameter.
            If tblObs.TableType = enumTableType.Calibration AndAlso
                    tblObs.Calibration.SeriesGroups.Count > 0 Then
                lstCalibration.AddRange(tblObs.Calibration.SeriesGroups.ToArray)
            Else
                lstCalibration.Add(New clsSeriesGroup("All", "", ""))
            End If

            'Get list of stations
            Dim lstStation As List(Of String) = New List(Of String)
            lstStation.AddRange(tblObs.GetStationList(""))

            'Get list of parameters
            Dim lstParameter As List(Of String) = New List(Of String)
            lstParameter.AddRange(tblObs.GetPCodeList(""))

            'Get the default graph properties
            Dim strGraphFile As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Default.graph"
            ' The ini file of default graph properties is handed to every AddGraphTab call and to
            ' LoadSettings, so each new tab starts with the same defaults.
            Dim ini As New IniFile.clsIniFile(strGraphFile, True)

            'Ask user for options
            Dim dlg As New frmSelectStaPCode
            ' With calibration groups, the groups' parameter filters select parameters, so the
            ' parameter checklist is locked in its all-checked state.
            If tblObs.TableType = enumTableType.Calibration AndAlso tblObs.Calibration.SeriesGroups.Count > 0 Then
                dlg.lblCalibration.Visible = True
                dlg.chkParameter.Enabled = False
                dlg.btnParmAll.Enabled = False
                dlg.btnParmNone.Enabled = False
            End If

            ' Every station and parameter starts out checked; the user unchecks the ones to leave
            ' out.
            With dlg.chkStation
                .Items.AddRange(lstStation.ToArray())
                For i As Integer = 0 To .Items.Count - 1
                    .SetItemChecked(i, True)
                Next
            End With
            With dlg.chkParameter
                .Items.AddRange(lstParameter.ToArray())
                For i As Integer = 0 To .Items.Count - 1
                    .SetItemChecked(i, True)
                Next
            End With

            Dim bAddTitle As Boolean
            Dim bAddStats As Boolean
            Dim bAddLimits As Boolean
            Dim bYAxisPCode As Boolean
            Dim bYAxisName As Boolean
            Dim bYAxisUnits As Boolean
            Dim bYMin As Boolean
            Dim bYMax As Boolean
            Dim strTitle As String
            Dim strMin As String
            Dim strMax As String
            ' These options are captured before the dialog is disposed; on Cancel the build ends
            ' here with nothing created.
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                'Get checked stations
                lstStation.Clear()
                For Each pcode As String In dlg.chkStation.CheckedItems
                    lstStation.Add(pcode)
                Next
                'Get checked parameters
                lstParameter.Clear()
                For Each pcode As String In dlg.chkParameter.CheckedItems
                    lstParameter.Add(pcode)
                Next
                'Get user-defined options
                bAddTitle = dlg.chkTitle.Checked
                bAddStats = dlg.chkStats.Checked
                bAddLimits = dlg.chkPCodeLimits.Checked
                bYAxisPCode = dlg.chkYAxisPCode.Checked
                bYAxisName = dlg.chkYAxisName.Checked
                bYAxisUnits = dlg.chkYAxisUnits.Checked
                bYMin = dlg.chkYMin.Checked
                bYMax = dlg.chkYMax.Checked
                strTitle = dlg.txtTitle.Text
                strMin = dlg.txtYMin.Text
                strMax = dlg.txtYMax.Text
                ' The combo's selection index is used directly as the enumGraphType value, so the
                ' combo items must stay in the enum's order.
                graphType = dlg.cboGraphType.SelectedIndex
                dlg.Dispose()
            Else
                dlg.Dispose()
                Return
            End If
            dlg = Nothing

            'Get the total number of tabs to create
            Dim numTotal As Integer = 0
            ' This pre-count runs the same filter tests as the build loop, so the progress total
            ' matches the pairs that will be built. Only the text before " - " in each list entry
            ' is the station or parameter code, and Like filters use VB wildcard patterns.
            For Each cal As clsSeriesGroup In lstCalibration
                For Each param As String In lstParameter
                    For Each sta As String In lstStation
                        Dim strStationAtPCode As String = modCommon.StringSplit(sta, " - ", False, True)(0)
                        Dim strParameterAtPCode As String = modCommon.StringSplit(param, " - ", False, True)(0)
                        If String.IsNullOrEmpty(cal.StationFilter) OrElse strStationAtPCode Like cal.StationFilter Then
                            If String.IsNullOrEmpty(cal.ParameterFilter) OrElse strParameterAtPCode Like cal.ParameterFilter Then
                                numTotal += 1
                            End If
                        End If
                    Next
                Next
            Next
            ' A calibration build makes three tabs per matching pair (main, probability, scatter).
            ' For example, 2 stations by 3 parameters in the "All" group gives 6, or 18 for Calib.
            If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then
                numTotal *= 3
            End If
            WriteProgress(GraphForm)

            If Not ExpertMode Then
                ' Returning here still runs the Finally block, so the tab strip is refreshed and
                ' marked modified even though nothing was added.
                If WarningMsg("You are about to add {0} series to one or more tabs; do you want to continue?",
                              numTotal) = DialogResult.Cancel Then
                    Return
                End If
            End If

            ' Single mode makes its only tab up front; each later AddSeries then adds to this same
            ' active tab.
            If sender Is mnuToolsBuildSingle Or sender Is tbBuildSingle Then AddGraphTab(ini)
            Dim numAdded As Integer = 0
            _IsBuildCancelled = False
            ' The tab control stays hidden while tabs are added and is shown again in Finally.
            TabGraph.Visible = False

            'Create the calibration layout, if necessary
            Dim lyt As clsLayout = Nothing
            If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then

                'Get the calibration layout
                If Not Layouts.TryGetValue("Calibration", lyt) Then _
                    Layouts.Add("Calibration", New clsLayout("Calibration"))
                lyt = Layouts("Calibration")

                'Preset the calibration layout
                With lyt
                    .PageContents.Clear()
                    .NumCols = 2
                    .NumRows = 2
                    .Landscape = False
                    .DrawBorders = True
                    .AutoAssign = False
                End With
            End If

            Dim bUserWarn As Boolean = False
            WriteProgress(Me, "Building graphs...")
            For Each cal As clsSeriesGroup In lstCalibration

                ' With more than one group, a multi-station build makes one tab per group, and a
                ' calibration build makes one main tab per matching pair. With a single group, it
                ' makes one tab per parameter for MultiP, or one per station and parameter below.
                If lstCalibration.Count > 1 Then
                    ' With several groups, MultiSP makes one tab per group, so all matching pairs
                    ' of that group share it.
                    If sender Is mnuToolsBuildMultiSP OrElse sender Is tbBuildMultiSP Then
                        AddGraphTab(ini)
                    End If
                End If

                For Each param As String In lstParameter

                    If lstCalibration.Count = 1 Then
                        If sender Is mnuToolsBuildMultiP OrElse sender Is tbBuildMultiP Then
                            AddGraphTab(ini)
                        End If
                    End If

                    For Each sta As String In lstStation

                        ' With one group, MultiSP and Calib make a tab per station-parameter pair
                        ' before the filter test; the one "All" group has empty filters, so each
                        ' such tab gets a series.
                        If lstCalibration.Count = 1 Then
                            If sender Is mnuToolsBuildMultiSP OrElse sender Is mnuToolsBuildCalib OrElse
                                   sender Is tbBuildMultiSP OrElse sender Is tbBuildCalib Then
                                AddGraphTab(ini)
                            End If
                        End If

                        Dim strStationAtPCode As String = modCommon.StringSplit(sta, " - ", False, True)(0)
                        Dim strParameterAtPCode As String = modCommon.StringSplit(param, " - ", False, True)(0)
                        If String.IsNullOrEmpty(cal.StationFilter) OrElse strStationAtPCode Like cal.StationFilter Then
                            If String.IsNullOrEmpty(cal.ParameterFilter) OrElse strParameterAtPCode Like cal.ParameterFilter _
                                            Then
                                ' With several groups, Calib makes its main tab only after a pair
                                ' passes the group's filters.
                                If lstCalibration.Count > 1 AndAlso (sender Is mnuToolsBuildCalib OrElse sender Is tbBuildCalib) Then
                                    AddGraphTab(ini)
                                End If
                                ' Cells are indexed (column, row): (0,0) main graph, (1,0)
                                ' probability, (1,1) scatter, (0,1) calibration text; see the
                                ' assignments below.
                                Dim lytCont As New clsPaneContents
                                'SINGLE SERIES
                                With ActiveGraphTab()
                                    .GraphType = graphType
                                    .Reset()
                                    ' The series uses the full time range with no aggregation,
                                    ' labelled by station and parameter code. The flag passed is
                                    ' True only in Single mode.
                                    .AddSeries(tblObs, strStationAtPCode, strParameterAtPCode, Nothing, enumTimeWindow.All,
                                               enumAggregationPeriod.None, strStationAtPCode, strParameterAtPCode, "",
                                               clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1,
                                               sender Is mnuToolsBuildSingle Or sender Is tbBuildSingle, Nothing)
                                    If sender Is mnuToolsBuildMultiP Or sender Is tbBuildMultiP Then
                                        .Name = strParameterAtPCode
                                        .GraphOptions.GraphTitle = .Name
                                    ElseIf sender Is mnuToolsBuildMultiSP Or sender Is mnuToolsBuildCalib Or
                                           sender Is tbBuildMultiSP Or sender Is tbBuildCalib Then
                                        .Name = strParameterAtPCode & " at " & strStationAtPCode
                                        .GraphOptions.GraphTitle = .Name
                                    End If

                                    ' Axis titles come from the parameter's support record. A
                                    ' calibration series is first mapped to its source code, which
                                    ' is looked up in the measured table. Series with no support
                                    ' record are skipped and keep their default axes.
                                    For Each ser As clsSeries In .Series
                                        Dim strPCodeAtLoc As String = ""
                                        Dim strTitleAtAxis As String = ""
                                        Dim pcsp As clsTable.structPCodeSupport = Nothing
                                        If ser.Table IsNot Nothing AndAlso ser.Table.TableType = enumTableType.Calibration Then
                                            strPCodeAtLoc = ser.Table.Calibration.GetSourcePCode(ser.StationID, ser.PCode)
                                            If ser.Table.Calibration.tblMeasured.PCodeSupport.ContainsKey(strPCodeAtLoc) Then
                                                pcsp = ser.Table.Calibration.tblMeasured.PCodeSupport(strPCodeAtLoc)
                                            Else
                                                Continue For
                                            End If
                                        Else
                                            strPCodeAtLoc = ser.PCode
                                            If ser.Table Is Nothing OrElse Not ser.Table.PCodeSupport.ContainsKey(strPCodeAtLoc) Then _
                                                Continue For
                                            pcsp = ser.Table.PCodeSupport(strPCodeAtLoc)
                                        End If

                                        ' The title is built as code, then ": name", then units,
                                        ' either alone or in parentheses. For example, code "DO",
                                        ' name "Dissolved Oxygen" and units "mg/L" give "DO:
                                        ' Dissolved Oxygen (mg/L)"; with only units checked it is
                                        ' just "mg/L".
                                        If bYAxisPCode Then strTitleAtAxis = strPCodeAtLoc
                                        If bYAxisName AndAlso pcsp.Name.Trim <> "" Then _
                                            strTitleAtAxis &= IIf(strTitleAtAxis = "", "", ": ") & pcsp.Name.Trim
                                        If bYAxisUnits AndAlso pcsp.Units.Trim <> "" Then _
                                            strTitleAtAxis &= IIf(strTitleAtAxis = "", pcsp.Units.Trim, " (" & pcsp.Units.Trim & ")")
                                        ' A scatter graph runs this twice, once for the Y axis and
                                        ' once for the X axis. Depth and histogram graphs plot the
                                        ' value on the X axis, so their title and limits go to X
                                        ' (index 0); the others go to the series' own Y axis
                                        ' index.
                                        For i As Integer = 1 To IIf(graphType = enumGraphType.Scatter, 2, 1)
                                            Dim bXAxis As Boolean = False
                                            Select Case graphType
                                                Case enumGraphType.Depth, enumGraphType.Histogram : bXAxis = True
                                                Case enumGraphType.Scatter : bXAxis = (i = 2)
                                                Case Else : bXAxis = False
                                            End Select
                                            ' The settings are applied through a clsAxis bound to
                                            ' the active tab's ZedGraph control and its font
                                            ' scale.
                                            With New clsAxis(ActiveGraphTab().Zed,
                                                   IIf(bXAxis, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.YAxis),
                                                   IIf(bXAxis, 0, ser.YAxisIndex), ActiveGraphTab().GraphOptions.FontScaleFactor)
                                                .Title = strTitleAtAxis
                                                .AutoTitle = False
                                                ' A checked Min or Max turns off auto-scaling on
                                                ' that end. A value is set only if the text is
                                                ' numeric; otherwise that end keeps its current
                                                ' value but no longer auto-scales.
                                                .AutoScaleMin = Not bYMin
                                                .AutoScaleMax = Not bYMax
                                                If bYMin And IsNumeric(strMin) Then .Min = Val(strMin)
                                                If bYMax And IsNumeric(strMax) Then .Max = Val(strMax)
                                            End With
                                        Next
                                    Next

                                    ' Zooming to extents would replace fixed limits, so it is used
                                    ' only when neither limit was set; otherwise AxisChange just
                                    ' recomputes the layout.
                                    If Not bYMin And Not bYMax Then
                                        .ZoomExtents(Nothing, Nothing)
                                    Else
                                        .Zed.AxisChange()
                                    End If

                                    ' For calibration tables the X axis spans the calibration's
                                    ' date range, so every graph built from one calibration shares
                                    ' the same time window.
                                    If tblObs.TableType = enumTableType.Calibration Then
                                        Dim xAxis As New clsAxis(ActiveGraphTab().Zed, clsAxis.enumAxis.XAxis, 0, ActiveGraphTab().GraphOptions.FontScaleFactor) _
                                            With {.Min = tblObs.Calibration.MinDate, .Max = tblObs.Calibration.MaxDate}
                                        .Zed.AxisChange()
                                    End If

                                    If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then
                                        lytCont(0, 0) = ActiveGraphTab().Name
                                    End If
                                End With

                                numAdded += 1
                                ' The progress call shows numAdded of numTotal. The text tells the
                                ' user to click the status bar to cancel, and the build checks
                                ' _IsBuildCancelled after each pair.
                                WriteProgress(GraphForm, numAdded, numTotal,
                                              "Adding series for {0} at {1} (click status bar to cancel)...",
                                              param, strStationAtPCode)

                                'CALIBRATION GRAPHS
                                If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then

                                    'Probability series
                                    Dim timeWinProb As enumTimeWindow = enumTimeWindow.All
                                    ' The probability and scatter graphs use a time window that
                                    ' matches the calibration's time aggregation; None means the
                                    ' whole record.
                                    Select Case tblObs.Calibration.TimeAggregation
                                        Case clsCalibration.enumTimeAgg.None : timeWinProb = enumTimeWindow.All
                                        Case clsCalibration.enumTimeAgg.Hour : timeWinProb = enumTimeWindow._1_Hour
                                        Case clsCalibration.enumTimeAgg.Day : timeWinProb = enumTimeWindow._1_Day
                                        Case clsCalibration.enumTimeAgg.Week : timeWinProb = enumTimeWindow._1_Week
                                        Case clsCalibration.enumTimeAgg.Month : timeWinProb = enumTimeWindow._1_Month
                                    End Select

                                    'Get the layout
                                    With lyt

                                        ' Each graph type gets its own tab, added while the main
                                        ' tab's layout cell is still held in lytCont.
                                        AddGraphTab(ini)
                                        numAdded += 1
                                        WriteProgress(GraphForm, numAdded, numTotal,
                                                      "Adding probability series for {0} at {1} (click status bar to cancel)...",
                                                      param, strStationAtPCode)
                                        With ActiveGraphTab()
                                            .Name = String.Format("Prob {0} at {1}", strParameterAtPCode, strStationAtPCode)
                                            .GraphType = enumGraphType.Probability
                                            .AddSeries(tblObs, strStationAtPCode, strParameterAtPCode, Nothing, timeWinProb,
                                                       enumAggregationPeriod.None, strStationAtPCode, strParameterAtPCode, "",
                                                       clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing)
                                            ' After AddSeries, the tab is reset and the ini
                                            ' defaults are reloaded, then it is retitled and its
                                            ' axes are recomputed and redrawn. A single series is
                                            ' zoomed to its extents.
                                            .Reset()
                                            LoadSettings(ini)
                                            .SetGraphTitle()
                                            .Zed.AxisChange()
                                            .Zed.Refresh()
                                            If .Series.Count = 1 Then ActiveGraphTab().ZoomExtents(Nothing, Nothing)
                                            lytCont(1, 0) = .Name
                                        End With

                                        'Scatter series
                                        AddGraphTab(ini)
                                        numAdded += 1
                                        WriteProgress(GraphForm, numAdded, numTotal,
                                                      "Adding scatter series for {0} at {1} (click status bar to cancel)...",
                                                      param, strStationAtPCode)
                                        With ActiveGraphTab()
                                            .Name = String.Format("Scatter {0} at {1}", strParameterAtPCode, strStationAtPCode)
                                            .GraphType = enumGraphType.Scatter
                                            ' The scatter tab's animation window is set to the
                                            ' same time window as its series.
                                            .AnimationInfo.TimeWindow = timeWinProb
                                            .AddSeries(tblObs, strStationAtPCode, strParameterAtPCode, Nothing, timeWinProb,
                                                       enumAggregationPeriod.None, strStationAtPCode, strParameterAtPCode, "",
                                                       clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing)

                                            ' Two fit curves are derived from the first series.
                                            ' Each copies that series' visibility and axis choices
                                            ' so it is plotted on the same axes. ComputeScatterFit
                                            ' fills in the points and the text for str.
                                            If .Series.Count > 0 Then
                                                Dim ser As clsSeries = .Series(0)
                                                Dim zc As LineItem

                                                zc = New LineItem(ser.Label, New PointPairList(), Color.Fuchsia, SymbolType.None, 1)
                                                Dim str As String = ""
                                                zc.IsVisible = ser.ZedCurve.IsVisible
                                                zc.IsX2Axis = ser.ZedCurve.IsX2Axis
                                                zc.IsY2Axis = ser.ZedCurve.IsY2Axis
                                                zc.YAxisIndex = ser.ZedCurve.YAxisIndex
                                                frmSeries.ComputeScatterFit(enumCurveFit.OneToOne, ser.ZedCurve, zc, str)
                                                zc.Label.Text &= " - 1:1 Line"
                                                .AddSeries(ser, zc, str, False)
                                                ' The color is set after AddSeries, so the 1:1 line
                                                ' ends up blue rather than the Fuchsia it was
                                                ' created with.
                                                zc.Line.Color = Color.Blue

                                                zc = New LineItem(ser.Label, New PointPairList(), Color.Blue, SymbolType.None, 1)
                                                str = ""
                                                zc.IsVisible = ser.ZedCurve.IsVisible
                                                zc.IsX2Axis = ser.ZedCurve.IsX2Axis
                                                zc.IsY2Axis = ser.ZedCurve.IsY2Axis
                                                zc.YAxisIndex = ser.ZedCurve.YAxisIndex
                                                frmSeries.ComputeScatterFit(enumCurveFit.Linear, ser.ZedCurve, zc, str)
                                                zc.Label.Text &= " - Linear Fit"
                                                .AddSeries(ser, zc, str, False)
                                                ' The linear fit line takes the series' symbol fill
                                                ' color, so it matches the data points.
                                                zc.Line.Color = ser.SymbolFillColor


                                            End If
                                            .Reset()
                                            LoadSettings(ini)
                                            .SetGraphTitle()
                                            .Zed.AxisChange()
                                            .Zed.Refresh()
                                            If .Series.Count = 1 Then ActiveGraphTab().ZoomExtents(Nothing, Nothing)
                                            lytCont(1, 1) = .Name
                                        End With

                                        ' The remaining cell holds the calibration string for this
                                        ' calibration, with "Default", the station and the
                                        ' parameter, rather than a tab name.
                                        lytCont(0, 1) = clsCalibration.GetCalibrationString(tblObs.Calibration.Name, "Default", strStationAtPCode, strParameterAtPCode)

                                        ' One page is added per matching pair. The same lytCont
                                        ' object was filled across the three tabs above, so it
                                        ' must be added only after all its cells are set.
                                        .PageContents.Add(lytCont)
                                    End With
                                End If

                                'Check if the user cancelled
                                If _IsBuildCancelled Then Return
                            End If
                        End If
                    Next
                Next

                'Check if there are no series in the active tab
                If ActiveGraphTab().Series.Count = 0 Then _
                    TabGraph.TabPages.Remove(TabGraph.SelectedTab)
            Next

            'Warn the user if they were not added
            If bUserWarn Then WarningMsg("One or more series from a calibration dataset were not plotted " &
                                         "because either the measured or simulated data were missing.")

            'Update the annotations
            WriteProgress(GraphForm, "Annotating graphs...")
            ' Annotations run after all tabs exist. Stats and limits reuse their menu commands
            ' through PerformClick, so they act as if the user had chosen them.
            If bAddTitle Then _
                AnnotateTitles(strTitle)
            If bAddStats Then _
                mnuToolsAnnotateStats.PerformClick()
            If bAddLimits Then _
                mnuToolsAnnotateLimits.PerformClick()

        Catch ex As Exception
            ' Any exception is reported, and the Finally block still runs.
            ErrorMsg("", ex)
        Finally

            'Update the dropdown list
            WriteProgress(GraphForm)
            ' These steps run on success, cancel or error: they clear the progress text, rebuild
            ' the tab dropdown and menus, mark the workspace modified and show the tab strip
            ' again.
            UpdateTabDropdown()
            EnableMenus()
            'Update the workspace and modified bool
            _IsModified = True
            TabGraph.Visible = True
        End Try

    End Sub
    ''' <summary>
    ''' Shows or hides the Properties pane by toggling the main splitter.
    ''' </summary>
    Private Sub mnuViewProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewProperties.Click
        splitMain.ToggleState()
    End Sub
#End Region

#Region "  SPLITTERS  "
    Private Sub splitMain_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles splitMain.SplitterMoved
        ' Keeps the View Properties check mark in step with the splitter, however it was collapsed
        ' or expanded.
        mnuViewProperties.Checked = splitMain.IsCollapsed = False
    End Sub
#End Region

#Region "   AXIS PROPERTIES TAB  "
    ''' <summary>
    ''' Refills the axis index list for the chosen axis. X and X2 (0 and 1) have a single index, and
    ''' Y and Y2 (2 and 3) have five.
    ''' </summary>
    Private Sub cboAxis_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboAxis.SelectionChangeCommitted
        Try
            With cboAxisIndex
                .Items.Clear()
                Select Case cboAxis.SelectedIndex
                    Case 0, 1
                        cboAxisIndex.Items.Add("1")
                        clsGraphTab.CurrentAxisType = enumAxisType.XAxis
                    Case 2, 3
                        cboAxisIndex.Items.AddRange(New String() {"1", "2", "3", "4", "5"})
                        clsGraphTab.CurrentAxisType = enumAxisType.YAxis
                End Select
                ' Selecting the first index fires SelectedIndexChanged, which loads that axis into
                ' the property grid through SetAxisProperties.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub cboAxisIndex_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAxisIndex.SelectedIndexChanged
        SetAxisProperties()
    End Sub
#End Region
    ''' <summary>
    ''' Binds the property grid to the axis chosen in the two combos. The zero-based index is used,
    ''' so the item "1" is axis index 0. If the axis combo has no selection, the enum keeps its
    ''' default value. Any error is reported.
    ''' </summary>
    Friend Sub SetAxisProperties()
        Dim axis As clsAxis.enumAxis
        Try
            Select Case cboAxis.SelectedIndex
                Case 0 : axis = clsAxis.enumAxis.XAxis : clsGraphTab.CurrentAxisType = enumAxisType.XAxis
                Case 1 : axis = clsAxis.enumAxis.X2Axis : clsGraphTab.CurrentAxisType = enumAxisType.XAxis
                Case 2 : axis = clsAxis.enumAxis.YAxis : clsGraphTab.CurrentAxisType = enumAxisType.YAxis
                Case 3 : axis = clsAxis.enumAxis.Y2Axis : clsGraphTab.CurrentAxisType = enumAxisType.YAxis
            End Select
            ' The new clsAxis is kept in _Axis as the grid's selected object, so edits made in the
            ' grid act on the active tab's ZedGraph axis.
            _Axis = New clsAxis(ActiveGraphTab().Zed, axis, cboAxisIndex.SelectedIndex, ActiveGraphTab().GraphOptions.FontScaleFactor)
            pgAxes.SelectedObject = _Axis
            ActiveGraphTab().Zed.AxisChange()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region "  SERIES PROPERTIES TAB  "
    Private Sub btnManage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnManage.Click
        ' Opens series management through the same path as the Tools menu command.
        mnuToolsManage.PerformClick()
    End Sub
    ''' <summary>
    ''' Removes the series at the list box's selected index. The ZedGraph curve is removed first,
    ''' then the series entry; then the title, Y axes and series list are rebuilt. With no
    ''' selection, the error is reported and nothing is removed.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
        Try
            With ActiveGraphTab()
                Dim ser As clsSeries = .Series(lstSeries.SelectedIndex)
                ser.RemoveZedCurve()
                .Series.Remove(ser)
                .SetGraphTitle()
                .ResetYAxes()
                .Zed.AxisChange()
                .Zed.Refresh()
                FillSeriesList()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region "   MENU CUSTOMIZE  "
    ''' <summary>
    ''' Opens the modal toolbar editor for tbMain, then calls EnableGraphMenus to set the enabled
    ''' state of the menus and buttons again after the edit.
    ''' </summary>
    Private Sub mnuCustomize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCustomize.Click
        Dim dlg As New frmToolbar(tbMain)
        dlg.ShowDialog(Me)
        dlg.Dispose()
        EnableGraphMenus()
    End Sub
#End Region


End Class
