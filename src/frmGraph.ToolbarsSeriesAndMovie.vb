' Handles the graph form's View and Tools menus, the toolbar toggles, the series manager, opening
' recent files, recording the animation to an AVI file and working out the animation's date range.
' Each toggle is wired to both a main-menu item and a toolbar menu item, and copies the sender's
' check state to both. After the series dialog closes, ManageSeries resyncs the graph type,
' animation limits, menus and series list. ResetAnimationLimits scans the active tab's series for
' the earliest and latest dates and the smallest time step, then positions trkAnim. The movie
' recorder steps trkAnim by TickFrequency and writes one image of the active graph per step.
Imports ZedGraph
Imports WRDB.IniFile
Imports System.Data.Common
Imports WRDB.Controls
Imports WRDB.Table
Imports WRDB.Series

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both menu items share this handler. Copying the sender's state into the other item raises
    ''' CheckedChanged once more, but with the same value, so the pair settles after one extra pass.
    ''' </summary>
    Private Sub mnuToolbarStatus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTbStatus.CheckedChanged, mnuToolbarStatus.CheckedChanged
        mnuToolbarStatus.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbStatus.Checked = CType(sender, ToolStripMenuItem).Checked
        statusMain.Visible = mnuToolbarStatus.Checked
    End Sub

    Private Sub mnuToolbarText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTbText.CheckedChanged, mnuToolbarText.CheckedChanged
        ' Sets size of toolbar buttons
        mnuToolbarText.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbText.Checked = CType(sender, ToolStripMenuItem).Checked

        ' Separators are skipped. The others go through late binding, so Height, Width and
        ' AutoSize are looked up at run time on whatever item type is present. A fixed 44 by 33
        ' size with AutoSize off leaves room for the caption under the image; turning text off
        ' restores automatic sizing.
        For Each item As ToolStripItem In tbMain.Items
            If Not TypeOf (item) Is ToolStripSeparator Then
                With CObj(item)
                    If mnuToolbarText.Checked Then
                        .AutoSize = False
                        .height = 33
                        .Width = 44
                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    Else
                        .AutoSize = True
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                    End If
                End With
            End If
        Next
    End Sub

    Private Sub mnuToolbarTabs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolbarTabs.CheckedChanged,
                                                                                                  mnuTbTabs.CheckedChanged
        ' Hides the tabs, and just goes with the graph as a whole.
        mnuToolbarTabs.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbTabs.Checked = CType(sender, ToolStripMenuItem).Checked
        ' The menu means "show tabs", so the tab control's HideTabs gets the opposite value.
        TabGraph.HideTabs = Not mnuToolbarTabs.Checked
    End Sub

    ''' <summary>
    ''' Sets the main, status and tab toggles to Show. The animation toolbar follows Show only for
    ''' Profile, Depth and Width graphs and is unchecked for every other type. Hiding also collapses
    ''' splitMain, but showing does not expand it again. Reads ActiveGraphTab.GraphType, so an
    ''' active tab must exist.
    ''' </summary>
    Public Sub ShowHideToolbars(ByVal Show As Boolean)
        mnuToolbarMain.Checked = Show
        mnuToolbarStatus.Checked = Show
        Select Case ActiveGraphTab.GraphType
            Case modGraph.enumGraphType.Profile, modGraph.enumGraphType.Depth, modGraph.enumGraphType.Width : mnuToolbarAnim.Checked = Show
            Case Else : mnuToolbarAnim.Checked = False
        End Select
        mnuToolbarTabs.Checked = Show
        If Not Show Then splitMain.IsCollapsed = True
    End Sub

    ''' <summary>
    ''' Passes straight through to the tab control's own HideTabs setting.
    ''' </summary>
    Public Property HideTabs() As Boolean
        Get
            Return TabGraph.HideTabs
        End Get
        Set(ByVal Value As Boolean)
            TabGraph.HideTabs = Value
        End Set

    End Property

    Private Sub mnuToolsManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsManage.Click
        Try
            ManageSeries(False)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the series dialog modally. Once it closes, DoEvents runs pending messages before the
    ''' graph type is re-read from whichever tab is now active and the tooltips, open table and
    ''' stats forms, menus, series list and axes are refreshed. The form is marked modified whether
    ''' or not anything changed in the dialog.
    ''' </summary>
    Friend Sub ManageSeries(ByVal ShowOpen As Boolean)
        Dim SubForm As New frmSeries
        SubForm.ShowOpen = ShowOpen
        SubForm.ShowDialog(Me)
        Application.DoEvents()

        If ActiveGraphTab IsNot Nothing Then _GraphType = ActiveGraphTab.GraphType
        ResetAnimationLimits()
        SetTabTooltip()
        If TableForm IsNot Nothing Then TableForm.Refresh()
        If StatsForm IsNot Nothing Then StatsForm.Refresh()
        EnableMenus()
        EnableGraphMenus()
        FillSeriesList()

        SetAxisProperties()
        _IsModified = True
        SubForm.Dispose()

        ' The limits are worked out a second time, after the axis properties are set, but only
        ' while the animation bar is showing.
        If tblAnim.Visible Then ResetAnimationLimits()
    End Sub

    Private Sub mnuToolsOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsOptions.Click
        Dim SubForm As New frmOptions
        SubForm.ShowDialog(Me)
        SubForm.Dispose()
    End Sub

    ''' <summary>
    ''' One handler serves every View item by comparing ClickedItem. The gridline, legend and
    ''' animate branches use the negation of each item's Checked value, treating it as the state
    ''' before this click.
    ''' </summary>
    Private Sub mnuView_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuView.DropDownItemClicked
        Try
            ' Exits quietly when there is no active tab. Every later branch works on that tab's
            ' ZedGraph control.
            If ActiveGraphTab() Is Nothing Then Exit Sub
            Dim Control As ZedGraph.ZedGraphControl = ActiveGraphTab.Zed

            If e.ClickedItem Is mnuViewCopy Then
                Control.Copy(False)
            ElseIf e.ClickedItem Is mnuViewRefresh Then
                ' Refreshes every tab except the last one. The flag is cleared first, as LoadSettings
                ' does, so a cancel left by a cancelled close does not stop the loop.
                _IsLoadCancelled = False
                ' The end value is computed once. For example, with TabCount 4 the loop refreshes
                ' tabs 0, 1 and 2. The cancel flag is checked after each refresh, so a cancel
                ' stops the loop before the next tab.
                For i As Integer = 0 To TabGraph.TabCount - 2
                    WriteProgress(Me, i, TabGraph.TabCount - 2, "Refreshing graphs...")
                    ActiveGraphTab(i).Refresh()
                    If _IsLoadCancelled Then Exit Sub
                    WriteProgress(Me)
                Next
            ElseIf e.ClickedItem Is mnuViewRefreshSave Then

                ' InputBox returns an empty string both on Cancel and on a blank entry, and either
                ' one ends the command.
                Dim Suffix As String = InputBox("Please enter the suffix that will be added to " &
                    "the names of the prior series that will be saved:",
                   "Refresh (Save Prior)", "Prior")
                If Suffix = "" Then Exit Sub

                For i As Integer = 0 To TabGraph.TabCount - 2
                    WriteProgress(Me, i, TabGraph.TabCount - 2, "Refreshing graphs...")
                    ' The upper bound is fixed when the loop starts, so the prior copies added
                    ' inside it are not visited again. Calculated series are not copied.
                    For j As Integer = 0 To ActiveGraphTab(i).Series.Count - 1
                        Dim Series As clsSeries = ActiveGraphTab(i).Series(j)
                        With Series
                            If Not .IsCalc Then
                                ' Create a new series to store the prior values
                                Dim NewSeries As New LineItem(.Label, New PointPairList,
                                                              System.Drawing.Color.Gray, ZedGraph.SymbolType.None, 1)
                                Dim NewSymbol As String = ""
                                ' Add the proper axis designations to this series
                                NewSeries.IsVisible = .ZedCurve.IsVisible
                                NewSeries.IsX2Axis = .ZedCurve.IsX2Axis
                                NewSeries.IsY2Axis = .ZedCurve.IsY2Axis
                                NewSeries.YAxisIndex = .ZedCurve.YAxisIndex
                                ' Copy the points to the new series
                                frmSeries.ComputeAdjust("+0", .ZedCurve, NewSeries, NewSymbol)
                                NewSeries.Label.Text &= " - " & Suffix
                                ActiveGraphTab(i).AddSeries(Series, NewSeries, NewSymbol, False)
                                ' Colour and width are set again after AddSeries, so the prior
                                ' copy ends up gray and one pixel wide.
                                NewSeries.Color = System.Drawing.Color.Gray
                                NewSeries.Line.Width = 1
                            End If
                        End With

                    Next
                    ActiveGraphTab(i).Refresh()
                    WriteProgress(Me)
                Next
                FillSeriesList()
            ElseIf e.ClickedItem Is mnuViewZoomPrev Then
                ActiveGraphTab.ZoomPrevious(Nothing, Nothing)
            ElseIf e.ClickedItem Is mnuViewZoomLimits Then
                ActiveGraphTab.ZoomLimits(Nothing, Nothing)
            ElseIf e.ClickedItem Is mnuViewZoomAll Then
                ActiveGraphTab.ZoomExtents(Nothing, Nothing)
            ElseIf e.ClickedItem Is mnuViewAnimate Then
                ' When animation is being switched on, the bar is shown first so that the BMD
                ' check runs. The play button and timer then take the new on or off state, and
                ' ResetAnimation passes that state on to the BMD tables.
                If Not mnuViewAnimate.Checked Then tblAnim.Visible = True
                ' Abort if no bmd or database tables.
                If tblAnim.Visible AndAlso Not CheckAnimationBMDSeries() Then Exit Sub

                tbAnimPlay.Checked = Not mnuViewAnimate.Checked
                AnimTimer.Enabled = Not mnuViewAnimate.Checked
                ResetAnimation()
            ElseIf e.ClickedItem Is mnuViewGridlines Then
                ' Turns both major and minor grids on the primary X and Y axes on or off together;
                ' the X2 and Y2 axes are left as they are.
                Control.GraphPane.XAxis.MajorGrid.IsVisible = Not mnuViewGridlines.Checked
                Control.GraphPane.XAxis.MinorGrid.IsVisible = Not mnuViewGridlines.Checked
                Control.GraphPane.YAxis.MajorGrid.IsVisible = Not mnuViewGridlines.Checked
                Control.GraphPane.YAxis.MinorGrid.IsVisible = Not mnuViewGridlines.Checked
                Control.Refresh()
            ElseIf e.ClickedItem Is mnuViewLegend Then
                Control.GraphPane.Legend.IsVisible = Not mnuViewLegend.Checked
                Control.Refresh()
            ElseIf e.ClickedItem Is mnuViewData Then
                ' The table form is closed and rebuilt each time, so it always shows the tab that
                ' is active now.
                If TableForm IsNot Nothing Then TableForm.Close()
                TableForm = New frmTable
                TableForm.SetGraphTab(ActiveGraphTab)
                TableForm.Show(Me)
                TableForm.BringToFront()
            ElseIf e.ClickedItem Is mnuViewStats Then
                ' The stats form is reused. It is hidden before Show(Me) because Show with an
                ' owner raises an error on a form that is already visible.
                If StatsForm Is Nothing Then StatsForm = New frmStats
                StatsForm.Visible = False
                StatsForm.Show(Me)
                StatsForm.BringToFront()
            End If

            Control = Nothing
            ' Tooltips are switched off while the animation timer runs and back on when it stops.
            ToolTip.Active = Not AnimTimer.Enabled
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disables the tabs, split panel, toolbar and menu while LoadSettings runs, and the Finally
    ''' block turns them back on even if loading fails. A failure only clears GroupFileName and
    ''' shows no message. The file is still added to the recent list and saved to the registry.
    ''' </summary>
    Private Sub RecentFileHandler(ByVal Number As Integer, ByVal FileName As String)
        TabGraph.Enabled = False
        splitMain.Enabled = False
        tbMain.Enabled = False
        mnuMain.Enabled = False

        Try
            GroupFileName = FileName
            LoadSettings(FileName, False, False, Nothing)
        Catch ex As Exception
            GroupFileName = ""
        Finally
            TabGraph.Enabled = True
            splitMain.Enabled = True
            tbMain.Enabled = True
            mnuMain.Enabled = True
        End Try
        mru.AddFile(FileName)
        mru.SaveToRegistry()
        ResetTitleBar()
    End Sub

    ''' <summary>
    ''' Asks for a file name, suggesting the group file's name with an .avi extension. An existing
    ''' file is deleted first, and the Hint text is added to each file error. Any Exit Sub inside
    ''' the Try still runs the Finally block, which closes the manager and re-enables the buttons;
    ''' only a run that reaches the end of the range opens the movie.
    ''' </summary>
    Private Sub mnuFileMovie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileMovie.Click
        Dim Manager As AviFile.AviManager = Nothing
        Dim VideoStream As AviFile.VideoStream
        Dim MovieFileName As String = ""
        Dim Success As Boolean = False
        Try
            Dim SaveDialogUsers As New SaveFileDialog
            SaveDialogUsers.FileName = IO.Path.ChangeExtension(GroupFileName, ".avi")
            SaveDialogUsers.AddExtension = True
            SaveDialogUsers.CheckPathExists = True
            SaveDialogUsers.CreatePrompt = False
            SaveDialogUsers.DefaultExt = ".avi"
            SaveDialogUsers.Filter = "Movie File (*.avi)|*.avi"
            SaveDialogUsers.FilterIndex = 0
            SaveDialogUsers.OverwritePrompt = True
            SaveDialogUsers.Title = "Create Animation Movie Starting at Current Timestep"
            SaveDialogUsers.ValidateNames = True
            If SaveDialogUsers.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                MovieFileName = SaveDialogUsers.FileName
            End If
            SaveDialogUsers.Dispose()
            SaveDialogUsers = Nothing

            If MovieFileName = "" Then Exit Sub
            Dim Hint As String = "; it might be open by another application. " &
                "If the prior attempt to save the movie file caused an error to occur, " &
                "you may need to restart the application."
            Try
                If My.Computer.FileSystem.FileExists(MovieFileName) Then My.Computer.FileSystem.DeleteFile(MovieFileName)
            Catch ex As Exception
                ErrorMsg("Unable to delete old video file" & Hint, ex)
                Exit Sub
            End Try

            With trkAnim
                ' A trackbar left at its end is rewound so the movie covers the whole range.
                ' Otherwise recording starts at the current step, as the dialog title says.
                If .Value = .Maximum Then .Value = .Minimum

                Try
                    Manager = New AviFile.AviManager(MovieFileName, False)
                Catch ex As Exception
                    ErrorMsg("Unable to create new video file" & Hint, ex)
                    Exit Sub
                End Try
                VideoStream = Nothing
                tblAnim.Visible = True
                ' The animation buttons are disabled so that the only thing moving the trackbar
                ' during capture is this loop.
                tbAnimBeg.Enabled = False
                tbAnimEnd.Enabled = False
                tbAnimNext.Enabled = False
                tbAnimPrev.Enabled = False
                tbAnimSpeed.Enabled = False
                tbAnimPause.Enabled = False
                tbAnimPlay.Enabled = False

                Do
                    ' DoEvents lets the graph redraw for the new trackbar position before it is
                    ' captured. It also lets the user stop capture by hiding the animation bar,
                    ' which ends the loop.
                    Application.DoEvents()
                    ' On the first pass the stream is created from the first image at the speed's
                    ' frame rate, and later passes append frames to it.
                    If VideoStream Is Nothing Then
                        Try
                            ' Speed 1 to 7 picks 2.4, 3, 4.8, 8, 12, 24 or 48 frames per second (the
                            ' turbo speeds step 2 and 4 times a tick); for example, speed 3 gives 4.8.
                            Dim Frames As Double = CDbl(Choose(ActiveGraphTab.AnimationInfo.Speed,
                              2.4, 3, 4.8, 8, 12, 24, 48))
                            Using FirstFrame As Drawing.Bitmap = CType(ActiveGraphTab.Zed.GetImage, Drawing.Bitmap)
                                VideoStream = Manager.AddVideoStream(False, Frames, FirstFrame)
                            End Using
                        Catch ex As Exception
                            ErrorMsg("Unable to create new video stream" & Hint, ex)
                            Exit Sub
                        End Try
                    Else
                        Using Frame As Drawing.Bitmap = CType(ActiveGraphTab.Zed.GetImage, Drawing.Bitmap)
                            VideoStream.AddFrame(Frame)
                        End Using
                    End If

                    ' Capture ends when the next step would pass Maximum. For example, with
                    ' Minimum 0, Maximum 100 and TickFrequency 10, images are taken at 0, 10 and
                    ' so on up to 100. The step to 110 is refused, the bar returns to 0 and the
                    ' run counts as a success.
                    If .Value + .TickFrequency > .Maximum Then
                        .Value = .Minimum
                        Success = True
                        Exit Sub
                    End If
                    .Value += .TickFrequency
                Loop While tblAnim.Visible
            End With
            Success = True
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            tbAnimBeg.Enabled = True
            tbAnimEnd.Enabled = True
            tbAnimNext.Enabled = True
            tbAnimPrev.Enabled = True
            tbAnimSpeed.Enabled = True
            tbAnimPause.Enabled = True
            tbAnimPlay.Enabled = True

            ' The manager is closed before the file is opened with its associated program, so the
            ' AVI is complete when it is played.
            If Manager IsNot Nothing Then Manager.Close()
            tblAnim.Visible = True
            If Success And Not String.IsNullOrEmpty(MovieFileName) Then Process.Start(MovieFileName)
        End Try
    End Sub

    ''' <summary>
    ''' KeepFileOpen follows the timer: on while the animation plays and off once it stops. Only
    ''' series whose table has a BMD data set are touched.
    ''' </summary>
    Private Sub ResetAnimation()
        For Each Series As clsSeries In ActiveGraphTab.Series
            If Series.Table IsNot Nothing AndAlso Series.Table.dsBMD IsNot Nothing Then _
                Series.Table.KeepFileOpen = AnimTimer.Enabled
        Next
    End Sub

    Friend Sub ResetAnimationLimits()
        ' If the series is BMD or a database series, then sets the animation min and max
        ' dates.  For database series, this is computationally expensive.

        Dim DbReader As DbDataReader = Nothing
        Try
            ' Applies only to the current plot.
            If ActiveGraphTab Is Nothing Then Exit Sub
            With ActiveGraphTab()
                ' Nothing is computed when the tab has no series or its animation has no time
                ' window.
                If .Series.Count = 0 Or .AnimationInfo.TimeWindow = enumTimeWindow.None Then Exit Sub

                ' The dates start at the opposite extremes, so the first series that reports dates
                ' replaces both of them.
                Dim MinDate As DateTime = DateTime.MaxValue
                Dim MaxDate As DateTime = DateTime.MinValue
                ' Smallest step in minutes; 60 is used when no series sets one.
                Dim MinInc As Integer = Integer.MaxValue
                For Each Series As clsSeries In ActiveGraphTab.Series
                    If Not Series.IsCalc Then
                        Select Case Series.Table.TableType
                            Case clsTable.enumTableType.BMD
                                Dim tmpMinDate As DateTime = Series.Table.dsBMD.Time(0)
                                If tmpMinDate < MinDate Then MinDate = tmpMinDate

                                Dim tmpMaxDate As DateTime = Series.Table.dsBMD.Time(Series.Table.dsBMD.NumTimes - 1)
                                If tmpMaxDate > MaxDate Then MaxDate = tmpMaxDate

                                ' The step is the gap between the first two stored times, so the
                                ' file needs at least two. For example, times of 00:00 and 01:00
                                ' give 60 minutes.
                                Dim IncLen As TimeSpan = Series.Table.dsBMD.Time(1).Subtract(Series.Table.dsBMD.Time(0))
                                MinInc = Math.Min(MinInc, CInt(IncLen.TotalMinutes))
                            Case clsTable.enumTableType.BMD2
                                ' The BMD2 file is reopened just for this read, and the Finally
                                ' block closes it even when a read fails.
                                Series.Table.dsBMD2.Reopen()
                                Try
                                    Dim tmpMinDate As DateTime = Series.Table.dsBMD2.NthMoment(0)
                                    If tmpMinDate < MinDate Then MinDate = tmpMinDate

                                    Dim tmpMaxDate As DateTime = Series.Table.dsBMD2.NthMoment(Series.Table.dsBMD2.NumMoments - 1)
                                    If tmpMaxDate > MaxDate Then MaxDate = tmpMaxDate

                                    Dim IncLen As TimeSpan = Series.Table.dsBMD2.NthMoment(1).Subtract(Series.Table.dsBMD2.NthMoment(0))
                                    MinInc = Math.Min(MinInc, CInt(IncLen.TotalMinutes))
                                Finally
                                    Series.Table.dsBMD2.Close()
                                End Try

                            Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6, clsTable.enumTableType.DatabaseFile
                                ' Finds the earliest and latest dates for the series' PCode,
                                ' doubling single quotes in every value pasted into the SQL.
                                ' Profile graphs filter by branch unless the station is "All
                                ' Branches", and only keep rows with a river mile. Depth and width
                                ' graphs filter by station and need a depth or lateral value.
                                Dim SQL As String = String.Format("SELECT MIN(Dta.Date_Time) as MinDate,MAX(Dta.Date_Time) as MaxDate " &
                                    "FROM {0} Dta,Stations " &
                                    "WHERE Dta.Station_ID=Stations.Station_ID AND Dta.PCode='{1}'",
                                   Series.Table.TableName, Replace(Series.PCode, "'", "''"))
                                Select Case .GraphType
                                    Case modGraph.enumGraphType.Profile : If Series.StationID <> "All Branches" Then SQL &=
                                            String.Format(" AND Stations.BRANCH_ID='{0}' AND Stations.RIVER_MILE IS NOT NULL", Replace(Series.StationID, "'", "''"))
                                    Case modGraph.enumGraphType.Depth : SQL &=
                                            String.Format(" AND Dta.STATION_ID='{0}' AND Dta.DEPTH_M IS NOT NULL", Replace(Series.StationID, "'", "''"))
                                    Case modGraph.enumGraphType.Width : SQL &=
                                            String.Format(" AND Dta.STATION_ID='{0}' AND Dta.LEW_PCT IS NOT NULL", Replace(Series.StationID, "'", "''"))
                                End Select
                                ' The reader is kept in the outer variable so that the Finally
                                ' block can close it if an error happens before the close below.
                                DbReader = Series.Table.WRDBProject.DB.ExecuteReader(SQL, CommandBehavior.Default)
                                Dim tmpMinDate, tmpMaxDate As DateTime
                                ' An empty result or null MIN/MAX values leave the running range
                                ' unchanged.
                                If DbReader IsNot Nothing AndAlso DbReader.Read AndAlso
                                            Not DbReader.IsDBNull(0) AndAlso Not DbReader.IsDBNull(1) Then
                                    tmpMinDate = DbReader.GetDateTime(0)
                                    tmpMaxDate = DbReader.GetDateTime(1)
                                    If tmpMinDate < MinDate Then MinDate = tmpMinDate
                                    If tmpMaxDate > MaxDate Then MaxDate = tmpMaxDate
                                End If
                                DbReader.Close()
                                ' Database series take their step from the series' own time
                                ' window, using the subclass that matches the graph type. Other
                                ' graph types leave the step unchanged.
                                If .GraphType = enumGraphType.Profile Then
                                    MinInc = Math.Min(MinInc, CInt(TimeWindow(DirectCast(Series, clsSeriesLongProfile).TimeWindow)))
                                ElseIf .GraphType = enumGraphType.Depth Then
                                    MinInc = Math.Min(MinInc, CInt(TimeWindow(DirectCast(Series, clsSeriesDepthProfile).TimeWindow)))
                                ElseIf .GraphType = enumGraphType.Width Then
                                    MinInc = Math.Min(MinInc, CInt(TimeWindow(DirectCast(Series, clsSeriesWidthProfile).TimeWindow)))
                                ElseIf .GraphType = enumGraphType.Scatter Then
                                    MinInc = Math.Min(MinInc, CInt(TimeWindow(DirectCast(Series, clsSeriesScatter).TimeWindow)))
                                End If

                            Case clsTable.enumTableType.Calibration
                                ' Calibration series take their dates and step from the simulated
                                ' table, read the same way as a BMD2 or BMD series above.
                                If Series.Table.Calibration.tblSimulated.TableType = clsTable.enumTableType.BMD2 Then
                                    Series.Table.Calibration.tblSimulated.dsBMD2.Reopen()
                                    Try
                                        Dim tmpMinDate As DateTime = Series.Table.Calibration.tblSimulated.dsBMD2.NthMoment(0)
                                        If tmpMinDate < MinDate Then MinDate = tmpMinDate

                                        Dim tmpMaxDate As DateTime = Series.Table.Calibration.tblSimulated.dsBMD2.NthMoment(Series.Table.Calibration.tblSimulated.dsBMD2.NumMoments - 1)
                                        If tmpMaxDate > MaxDate Then MaxDate = tmpMaxDate

                                        Dim IncLen As TimeSpan = Series.Table.Calibration.tblSimulated.dsBMD2.NthMoment(1).Subtract(Series.Table.Calibration.tblSimulated.dsBMD2.NthMoment(0))
                                        MinInc = Math.Min(MinInc, CInt(IncLen.TotalMinutes))
                                    Finally
                                        Series.Table.Calibration.tblSimulated.dsBMD2.Close()
                                    End Try
                                ElseIf Series.Table.Calibration.tblSimulated.TableType = clsTable.enumTableType.BMD Then
                                    Dim tmpMinDate As DateTime = Series.Table.Calibration.tblSimulated.dsBMD.Time(0)
                                    If tmpMinDate < MinDate Then MinDate = tmpMinDate

                                    Dim tmpMaxDate As DateTime = Series.Table.Calibration.tblSimulated.dsBMD.Time(Series.Table.Calibration.tblSimulated.dsBMD.NumTimes - 1)
                                    If tmpMaxDate > MaxDate Then MaxDate = tmpMaxDate

                                    Dim IncLen As TimeSpan = Series.Table.Calibration.tblSimulated.dsBMD.Time(1).Subtract(Series.Table.Calibration.tblSimulated.dsBMD.Time(0))
                                    MinInc = Math.Min(MinInc, CInt(IncLen.TotalMinutes))
                                End If
                        End Select
                    End If
                Next
                If MinInc = Integer.MaxValue Then MinInc = 60
                With .AnimationInfo
                    .MinDate = MinDate
                    .MaxDate = MaxDate
                    ' The limits are stored first, then the rest is skipped when the range is
                    ' empty. That happens when no series contributed dates (MaxValue is not below
                    ' MinValue) or the data has a single moment.
                    If MinDate >= MaxDate Then Exit Sub

                    ' A current time before the range is moved up to MinDate; a time after MaxDate
                    ' is not changed here.
                    If .DateTime < MinDate Then .DateTime = MinDate
                    .TimeStep = MinInc
                    SetAnimationTimeStep(.TimeStep)

                    ' Places the trackbar at the current time's fraction of the range, clamped to
                    ' its limits. For example, with a 6000-minute range, a current time 1500
                    ' minutes in and a bar running from 0 to 1000, the position is 0.25 × 1000 =
                    ' 250.
                    trkAnim.Value = CInt(Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum,
                      ((.DateTime.Subtract(.MinDate).TotalMinutes /
                      (.MaxDate.Subtract(.MinDate).TotalMinutes)) * (trkAnim.Maximum - trkAnim.Minimum)))))
                End With
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Closes the reader here when an exception left it open.
            If DbReader IsNot Nothing Then DbReader.Close()
        End Try
    End Sub

End Class
