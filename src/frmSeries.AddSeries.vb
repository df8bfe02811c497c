' Adds data series chosen in the list boxes (open table, stations or branch, parameter codes) to
' the active graph tab, and shows each new series as a row in the dgSeries grid. The Add buttons
' call AddSeries. For a profile graph with the first branch entry selected, AddSeries repeats
' AddSeriesToGraph once per branch; otherwise it calls it once. AddSeriesToGraph builds
' semicolon-joined station, code and date lists, asks the graph tab to create each series, and
' passes the tab's last series to AddSeriesToGrid. The graph and grid are hidden during the work
' and shown again in Finally blocks, and the shared IsClosing flag stops the loops between series.
' The remaining handlers open the build and calculate menus, close the form, or close a table
' after removing its non-calculated series from the graph tabs.
Option Explicit On
Imports System.Text
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.External
Imports WRDB.Interfaces
Imports WRDB.Projects
Imports ZedGraph


Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form


#Region "Variable Declarations"


#End Region


#Region "Add Series"


    ''' <summary>
    ''' IsLeftAxis puts every series from this call on the left or right Y axis, and AutoYAxisIndex
    ''' is passed through to clsGraphTab.AddSeries. Nothing happens when no file is selected. The
    ''' Finally block makes ActiveGraphTab.Zed visible again, which restores g only while g is still
    ''' the active tab.
    ''' </summary>
    Private Sub AddSeriesToGraph(ByVal IsLeftAxis As Boolean, ByVal AutoYAxisIndex As Boolean)

        Try

            If lstFiles.SelectedIndex = -1 Then Exit Sub
            Dim g As clsGraphTab = ActiveGraphTab()
            g.Zed.Visible = False
            dgSeries.Visible = False

            Dim stns As String = ""
            Dim pcds As String = ""
            Dim dt As DateTime
            Dim dtlist As String
            Dim tw As enumTimeWindow
            Dim ap As frmSeries.enumAggregationPeriod

            Dim s As clsSeries

            ' pcds joins every item in lstPCodes, not just the selected ones. For example, items
            ' DO and TEMP give "DO;TEMP".
            For a = 0 To lstPCodes.Items.Count - 1
                pcds &= IIf(pcds = "", "", ";") & lstPCodes.Items(a)
            Next

            dt = Nothing
            dtlist = ""
            ' For BMD and BMD2 tables the tab's time window is forced to BMD before it is read
            ' into tw, so every series added in this call uses it.
            If OpenTables(lstFiles.SelectedIndex).TableType = clsTable.enumTableType.BMD Or OpenTables(lstFiles.SelectedIndex).TableType = clsTable.enumTableType.BMD2 Then g.AnimationInfo.TimeWindow = enumTimeWindow.BMD
            tw = g.AnimationInfo.TimeWindow
            ap = CType(g.AnimationInfo.AggregationPeriod, frmSeries.enumAggregationPeriod)

            ' Branch entries are joined from index 1, leaving out entry 0, which AddSeries treats
            ' as the choice to cycle through all branches.
            If g.GraphType = enumGraphType.Profile Then
                With cboBranch
                    Dim sb As New StringBuilder
                    For a = 1 To .Items.Count - 1
                        sb.Append(IIf(a = 1, "", ";") & .Items(a))
                    Next
                    stns = sb.ToString
                End With

                'add a set of series for each branch
                For c = 0 To lstPCodes.SelectedItems.Count - 1
                    'to create profile graph, all stations (branches) must be put in single series
                    With OpenTables(lstFiles.SelectedIndex)
                        ' Dates come from all stations of the current branch. If the list is
                        ' empty, dt keeps its earlier value, which is Nothing on the first pass.
                        dtlist = ListToString(.GetDateList(.GetStationList(cboBranch.Text).ToArray, ""))
                    End With
                    If dtlist <> "" Then dt = dtlist.Split(";")(0)
                    If g.AddSeries(OpenTables(lstFiles.SelectedIndex), cboBranch.Text, lstPCodes.SelectedItems(c), dt, tw, ap, stns, pcds, dtlist, IIf(IsLeftAxis, clsSeries.enumYAxis.Left, clsSeries.enumYAxis.Right), clsSeries.enumYAxisIndex.Axis_1, AutoYAxisIndex, Nothing) Then
                        ' The grid row is built from the last series of the active tab, which
                        ' relies on AddSeries appending the new series to the end of g.Series.
                        AddSeriesToGrid(g.Series(ActiveGraphTab.Series.Count - 1))
                        Cursor = Cursors.WaitCursor
                        WriteProgress(Owner, c, lstPCodes.SelectedItems.Count - 1, "Adding series...")
                    End If
                    If IsClosing Then Exit Sub
                Next
            Else
                ' Station items are split on " - " and only the first part is kept. For example,
                ' "ST01 - Upper" gives "ST01".
                With lstStations
                    Dim sb As New StringBuilder
                    For a = 0 To .Items.Count - 1
                        sb.Append(IIf(a = 0, "", ";") & StringSplit(.Items(a), " - ", True, False)(0))
                    Next
                    stns = sb.ToString
                End With

                Dim pc As Integer = 0
                ' Progress runs over selected stations times selected codes; for example, 3
                ' stations and 2 codes give 6 steps. pc only counts series that were actually
                ' added.
                Dim pcTot As Integer = lstStations.SelectedItems.Count * lstPCodes.SelectedItems.Count
                For a = 0 To lstStations.SelectedItems.Count - 1
                    For b = 0 To lstPCodes.SelectedItems.Count - 1
                        Dim Stn As String = StringSplit(lstStations.SelectedItems(a), " - ", True, False)(0)
                        Dim pcd As String = lstPCodes.SelectedItems(b)
                        ' Dates are only looked up for these graph types. For Scatter and
                        ' FlowDuration graphs dtlist stays "", so dt stays Nothing.
                        Select Case g.GraphType
                            Case enumGraphType.TimeSeries, enumGraphType.Depth, enumGraphType.Width, enumGraphType.Probability
                                dtlist = ListToString(OpenTables(lstFiles.SelectedIndex).GetDateList(Stn, pcd))
                        End Select

                        If dtlist <> "" Then dt = dtlist.Split(";")(0)
                        If g.AddSeries(OpenTables(lstFiles.SelectedIndex), Stn, pcd, dt, tw, ap, stns, pcds, dtlist, IIf(IsLeftAxis, clsSeries.enumYAxis.Left, clsSeries.enumYAxis.Right), clsSeries.enumYAxisIndex.Axis_1, AutoYAxisIndex, MoreCriteria) Then
                            AddSeriesToGrid(g.Series(ActiveGraphTab.Series.Count - 1))
                            pc += 1
                            WriteProgress(Owner, pc, pcTot, "Adding series...")
                        End If
                        If IsClosing Then Exit Sub
                    Next
                Next
            End If

            ' If nothing was added, the method exits here, and Finally still restores the
            ' controls.
            If g.Series.Count = 0 Then Exit Sub

            ' newLabels becomes true only when an earlier series shares the last series' axis and
            ' index during a left-axis add. If newLabels stays false, that axis scale is set to
            ' automatic so the new data sets its range.
            s = g.Series.Item(g.Series.Count - 1)

            Dim newLabels As Boolean = False
            For a = 0 To g.Series.Count - 2
                If g.Series(a).YAxis = s.YAxis And IsLeftAxis And g.Series(a).YAxisIndex = s.YAxisIndex Then
                    newLabels = True
                    Exit For
                End If
            Next

            If Not newLabels Then
                With g
                    If s.YAxis = clsSeries.enumYAxis.Left Then
                        With .Zed.GraphPane.YAxisList.Item(s.YAxisIndex).Scale
                            .MinAuto = True
                            .MaxAuto = True
                        End With
                    Else
                        With .Zed.GraphPane.Y2AxisList.Item(s.YAxisIndex).Scale
                            .MinAuto = True
                            .MaxAuto = True
                        End With
                    End If
                End With
            End If

            g.SetGraphTitle()
            g.Zed.AxisChange()
            g.Zed.Refresh()

            ' Zooming to the full extent only happens when the tab holds exactly one series, so a
            ' zoom the user has already set for earlier series is kept.
            If g.Series.Count = 1 Then Call ActiveGraphTab.ZoomExtents(Nothing, Nothing)

            ' Selects the station cell of the last grid row and scrolls the grid fully left, so
            ' the newest series is in view.
            If dgSeries.RowCount > 0 Then
                dgSeries.CurrentCell = dgSeries.Item(enumCol.StaID, dgSeries.RowCount - 1)
                dgSeries.HorizontalScrollingOffset = 0

            End If

            g = Nothing


        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ActiveGraphTab.Zed.Visible = True
            dgSeries.Visible = True
            EnableSeriesButtons()
            Cursor = Cursors.Default
            WriteProgress(Owner)
        End Try


    End Sub

    ''' <summary>
    ''' Appends one grid row for ser. For scatter graphs the series is cast to clsSeriesScatter to
    ''' fill the X station and code columns; for other graph types those columns stay empty.
    ''' </summary>
    Private Sub AddSeriesToGrid(ByVal ser As clsSeries)

        Try

            Dim sID As String = ""
            Dim pc As String = ""
            Dim pcl As String = ""
            If GraphType = enumGraphType.Scatter Then
                Dim sc As clsSeriesScatter = CType(ser, clsSeriesScatter)
                sID = sc.StationIDX
                pc = sc.PCodeX
                pcl = sc.PCodeListX
            End If

            Dim twStr As String = ""
            ' Drop-down choices come from enum names with underscores turned into spaces, so a
            ' name like Some_Name appears as "Some Name". The cells below are filled the same way
            ' so their values match an entry.
            Dim ar As String() = [Enum].GetNames(GetType(enumTimeWindow))
            For Each ap As String In ar
                twStr &= IIf(twStr = "", "", ";").ToString() & ap.Replace("_", " ").Trim
            Next

            Dim apStr As String = ""
            Dim a As String() = [Enum].GetNames(GetType(enumAggregationPeriod))
            For Each p As String In a
                apStr &= IIf(apStr = "", "", ";").ToString() & p.Replace("_", " ").Trim
            Next

            With ser

                dgSeries.SuspendLayout()

                ' The series' time window is overwritten from its table type: BMD and BMD2 tables
                ' get BMD, WRDBData tables get None, and other types keep their value. Series
                ' without a table are left alone.
                If .Table IsNot Nothing Then
                    Select Case .Table.TableType
                        Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                            .TimeWindow = modGraph.enumTimeWindow.BMD
                        Case clsTable.enumTableType.WRDBData
                            .TimeWindow = modGraph.enumTimeWindow.None
                    End Select
                End If

                dgSeries.RowCount += 1
                Dim x As Integer = dgSeries.Rows.Count - 1

                Dim dtStr As String = .DateTime
                ' Adds the current date to the date choices when it is missing, so the Dates cell
                ' holds a value that is in its list.
                If .DateList Is Nothing OrElse Array.IndexOf(.DateList.Split(";"), dtStr) = -1 Then .DateList += ";" & dtStr

                ' Sets this row's drop-down choices. The X-code list is pcl, which is empty unless
                ' the graph is a scatter graph.
                dgvSeries.SetCellFormatList(x, New String() {.StationList, pcl, .StationList, .PCodeList, .DateList, twStr, apStr})

                dgSeries.Item(enumCol.StaIX, x).Value = sID
                dgSeries.Item(enumCol.PCodX, x).Value = pc
                dgSeries.Item(enumCol.StaID, x).Value = .StationID
                dgSeries.Item(enumCol.PCode, x).Value = .PCode

                dgSeries.Item(enumCol.Dates, x).Value = dtStr
                dgSeries.Item(enumCol.TmWin, x).Value = System.Enum.GetName(GetType(enumTimeWindow), .TimeWindow).Replace("_", " ").Trim
                dgSeries.Item(enumCol.TmAgg, x).Value = System.Enum.GetName(GetType(enumAggregationPeriod), .AggregationPeriod).Replace("_", " ").Trim
                If .IsCalc Then
                    dgSeries.Item(enumCol.TblNm, x).Value = "Calculated: " & .Label
                Else
                    dgSeries.Item(enumCol.TblNm, x).Value = .Table.ToString
                End If
                dgSeries.Item(enumCol.Visbl, x).Value = .Visible
                dgSeries.Item(enumCol.XAxis, x).Value = XAxisList(CInt(.XAxis))
                dgSeries.Item(enumCol.YAxis, x).Value = YAxisList(CInt(.YAxis))
                dgSeries.Item(enumCol.YIndx, x).Value = IndexList(CInt(.YAxisIndex))
                dgSeries.Item(enumCol.LColr, x).Value = .LineColor.Name
                ' StyleList and SymbolList are indexed at the enum value plus one, so enum value 0
                ' maps to the list's second entry.
                dgSeries.Item(enumCol.LStyl, x).Value = StyleList(CInt(.LineType) + 1)
                dgSeries.Item(enumCol.LWdth, x).Value = CStr(.LineWidth)
                dgSeries.Item(enumCol.SType, x).Value = SymbolList.Item(CInt(.SymbolType) + 1)
                dgSeries.Item(enumCol.SSize, x).Value = CStr(CInt(.SymbolSize))
                dgSeries.Item(enumCol.SFill, x).Value = .SymbolFill
                dgSeries.Item(enumCol.Label, x).Value = .Label

                dgSeries.ResumeLayout(True)

            End With

            dgSeries.CurrentCell = dgSeries.Item(enumCol.StaID, dgSeries.Rows.Count - 1)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLeft.Click, btnAddRight.Click
        ' The clicked button picks the axis. Automatic Y-axis indexing is requested only when more
        ' than one code is selected.
        AddSeries(sender Is btnAddLeft, (lstPCodes.SelectedIndices.Count > 1))
    End Sub

    Private Sub AddSeries(ByVal IsLeftAxis As Boolean, ByVal AutoYAxisIndex As Boolean)
        Try

            Cursor = Cursors.WaitCursor
            WriteProgress(Owner, "Adding series...")

            ' Selected codes are saved by index and by name. After each branch change they are
            ' reselected by name, so every branch gets the same codes. The original branch 0 and
            ' the original indices are restored afterwards.
            If GraphType = enumGraphType.Profile And cboBranch.SelectedIndex = 0 And cboBranch.Items.Count > 1 Then
                'cycle through branches, adding all stations in cboBranch
                Dim idxList As New List(Of Int32)
                Dim pcodeList As New List(Of String)
                For Each i As Int32 In lstPCodes.SelectedIndices
                    idxList.Add(i)
                    pcodeList.Add(lstPCodes.Items(i))
                Next

                For a = 1 To cboBranch.Items.Count - 1
                    cboBranch.SelectedIndex = a
                    lstPCodes.SelectedIndices.Clear()
                    For Each pcode In pcodeList
                        lstPCodes.SelectedItems.Add(pcode)
                    Next

                    AddSeriesToGraph(IsLeftAxis, AutoYAxisIndex)
                    WriteProgress(Owner, a, cboBranch.Items.Count - 1, "Adding series...")
                    ' Exiting here skips restoring the selection and refreshing the owner's menus,
                    ' but Finally still resets the cursor and the progress display.
                    If IsClosing Then Exit Sub
                Next

                cboBranch.SelectedIndex = 0
                lstPCodes.SelectedIndices.Clear()
                For Each i As Int32 In idxList
                    lstPCodes.SelectedIndices.Add(i)
                Next
            Else

                AddSeriesToGraph(IsLeftAxis, AutoYAxisIndex)
            End If

            ' Profile scales are reset once, after all branches have been added.
            If GraphType = enumGraphType.Profile Then ActiveGraphTab.ResetProfileScales()

            ' This assumes the owner of this form is a frmGraph, because the cast fails otherwise.
            With CType(Owner, frmGraph)
                .EnableMenus()
                .ResetAnimationLimits()
                .EnableGraphMenus()
            End With

            ' The hint is shown only while AlreadyPromptedAddScatter is false, and setting the
            ' flag stops it from being shown again.
            If GraphType = enumGraphType.Scatter And Not AlreadyPromptedAddScatter Then
                frmInfoMsg.ShowInfoMsg("New Scatter Series", "This scatter series was initially assigned the same Station ID and PCode for both the X and Y axes (resulting in a one-to-one match on the scatter plot). Reselect the values for the X or Y axes in the series grid below to obtain the scatter graph you desire.\n\nThis message will not be repeated this session.")
                AlreadyPromptedAddScatter = True
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            dgSeries.Refresh()
            Cursor = Cursors.Default
            WriteProgress(Owner)
        End Try
    End Sub

    Private Sub btnBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        With btnBuild
            ' Opens the build menu at the center of the button.
            mnuBuild.Show(btnBuild, CInt(.Width / 2), CInt(.Height / 2))
        End With
    End Sub

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        'display context menu - different menu items and functions for each series type
        Try
            ' Every item is hidden first and then the set for the current graph type is shown. Add
            ' and Subtract also need at least two series. For FlowDuration no item is shown.
            With btnCalculate
                mnuCalcConst.Visible = False
                mnuCalcVariable.Visible = False
                mnuCalcMovingAvg.Visible = False
                mnuCalcDailyAvgMinMax.Visible = False
                mnuCalcSine.Visible = False
                mnuCalcSepAdd.Visible = False
                mnuCalcAdd.Visible = False
                mnuCalcSubtract.Visible = False
                mnuCalcSepAdjust.Visible = False
                mnuCalcAdjust.Visible = False
                mnuCalcDuplicate.Visible = False
                mnuCalcEdit.Visible = False
                mnuCalcScatterOneToOne.Visible = False
                mnuCalcScatterLinear.Visible = False
                mnuCalcScatterPower.Visible = False
                mnuCalcScatterExponential.Visible = False
                mnuCalcProbNormal.Visible = False
                mnuCalcProbLogNormal.Visible = False
                mnuCalcProbLogPearson.Visible = False

                Select Case GraphType
                    Case enumGraphType.TimeSeries
                        mnuCalcSepAdd.Visible = True
                        mnuCalcAdd.Visible = True
                        mnuCalcSubtract.Visible = True
                        mnuCalcAdd.Enabled = (ActiveGraphTab.Series.Count >= 2)
                        mnuCalcSubtract.Enabled = (ActiveGraphTab.Series.Count >= 2)

                        mnuCalcSepAdjust.Visible = True
                        mnuCalcAdjust.Visible = True
                        mnuCalcDuplicate.Visible = True
                        mnuCalcEdit.Visible = True
                        mnuCalcConst.Visible = True
                        mnuCalcVariable.Visible = True

                        mnuCalcDailyAvgMinMax.Visible = True
                        mnuCalcMovingAvg.Visible = True
                        mnuCalcSine.Visible = True

                    Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width

                        mnuCalcSepAdd.Visible = True
                        mnuCalcAdd.Visible = True
                        mnuCalcSubtract.Visible = True
                        mnuCalcAdd.Enabled = (ActiveGraphTab.Series.Count >= 2)
                        mnuCalcSubtract.Enabled = (ActiveGraphTab.Series.Count >= 2)

                        mnuCalcSepAdjust.Visible = True
                        mnuCalcAdjust.Visible = True
                        mnuCalcDuplicate.Visible = True
                        mnuCalcEdit.Visible = True
                        mnuCalcConst.Visible = True
                        mnuCalcVariable.Visible = True

                    Case enumGraphType.Scatter
                        mnuCalcScatterOneToOne.Visible = True
                        mnuCalcScatterLinear.Visible = True
                        mnuCalcScatterPower.Visible = True
                        mnuCalcScatterExponential.Visible = True

                    Case enumGraphType.Probability
                        mnuCalcProbNormal.Visible = True
                        mnuCalcProbLogNormal.Visible = True
                        mnuCalcProbLogPearson.Visible = True

                    Case enumGraphType.FlowDuration

                End Select
                ' Pops the menu up at the center of the calculate button.
                mnuCalc.Show(btnCalculate, CInt(.Width / 2), CInt(.Height / 2))
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        GraphForm.Statusbar.PerformClick()
        ' IsClosing is set before Close so that any add loop still running stops at its next
        ' check.
        IsClosing = True
        Me.Close()
    End Sub

    Private Sub btnFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileClose.Click
        'need to remove series and data from graph
        'and delete table, also remove from open tables list

        Try

            ' The table is matched by comparing its ToString text with the selected file name.
            ' Only the first match is closed.
            For Each t As clsTable In OpenTables
                If lstFiles.Text = t.ToString Then

                    ' Every tab except the last is scanned, and each tab's Tag must hold a
                    ' clsGraphTab.
                    For b As Integer = 0 To GraphForm.TabGraph.TabCount - 2
                        With CType(GraphForm.TabGraph.TabPages(b).Tag, clsGraphTab)
                            ' Series are walked backwards so that RemoveAt does not shift series
                            ' that have not been checked yet. Calculated series are kept.
                            For a As Integer = .Series.Count - 1 To 0 Step -1
                                If Not .Series(a).IsCalc Then
                                    If .Series(a).Table.Equals(t) Then
                                        .Series(a).RemoveZedCurve()
                                        .Series.RemoveAt(a)
                                    End If
                                End If
                            Next
                            .ResetYAxes()
                            .Zed.AxisChange()
                            .Zed.Refresh()
                        End With
                    Next

                    ' Exit For is needed after removing t, because For Each cannot continue over a
                    ' collection that has changed.
                    t.Dispose()
                    OpenTables.Remove(t)
                    Exit For
                End If
            Next

            'refill listbox of opentables
            lstFiles.Items.Clear()
            For Each t As clsTable In OpenTables
                lstFiles.Items.Add(t.ToString)
            Next

            'update series list
            dgSeries.Rows.Clear()
            ' The grid is rebuilt from the active tab's series only.
            For Each s As clsSeries In ActiveGraphTab.Series
                AddSeriesToGrid(s)
            Next

            cboBranch.Items.Clear()
            lstStations.Items.Clear()
            lstPCodes.Items.Clear()

            ' The selection is set to -1 first, so choosing item 0 counts as a change even if item
            ' 0 was selected before.
            lstFiles.SelectedIndex = -1
            If lstFiles.Items.Count > 0 Then lstFiles.SelectedIndex = 0

            UpdateTableList()

            GraphForm.FillSeriesList()
            GraphForm.SetAxisProperties()


        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region


End Class
