' Handles the series-building form's actions: opening data tables from files or databases,
' removing and selecting series rows, filling the station list, switching the graph type, and
' building derived curves. Each opened table is added to OpenTables in step with its text in
' lstFiles, and FillStationList reads OpenTables at lstFiles.SelectedIndex, so the two lists are
' kept at matching positions. Rows of dgSeries are treated as matching ActiveGraphTab.Series by
' index, so a removed row also removes its series and ZedGraph curve. The three Compute routines
' each append points to a caller-supplied newcrv and write a one-line-per-item summary into
' FitStats.
Option Explicit On
Imports System.IO
Imports ZedGraph
Imports WRDB.ADO
Imports WRDB.Table
Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens one or more tables and adds any not already open to OpenTables and lstFiles. The saved
    ''' LastOpenType choice picks between a file dialog ("File") and the table-selection form, which
    ''' is given that saved value. Every Return inside the Try still runs the Finally block, so the
    ''' cursor, progress text and table list are reset on both cancel and failure.
    ''' </summary>
    Private Sub btnFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFileOpen.Click
        Try
            ' Get last open method and directory
            Dim LastOpen As String = GetSetting(REGAPP, "General", "LastOpenType", "File")
            ' The saved directory is used as the dialog's starting folder and is replaced by the
            ' folder of the first chosen file once a selection is made.
            Dim LastDir As String = GetSetting(REGAPP, "General", "LastOpenDir", "")

            ' Holds the tables built in this call, which are merged into OpenTables only after
            ' every chosen file has been processed.
            Dim NewTables As New List(Of clsTable)

            ' Open methods: Database file, BMD file, Select from table

            If LastOpen.ToUpper = "FILE" Then
                'Use standard OpenFileDialog:
                Dim OFD As New OpenFileDialog
                OFD.Multiselect = True
                OFD.Filter = "All Data File Formats|*.bmd;*.bmd2;*.db;*.txt;*.csv;*.dbf;*.mdb;*.xls*;*.sdb;*.fdb;*.out;*.air|" &
                             "Binary Modeling Data Files|*.bmd|" &
                             "Binary Modeling Data Files Ver 2|*.bmd2|" &
                             "Paradox Tables|*.db|" &
                             "Tab-delimited Text Files|*.txt|" &
                             "Comma-separated Text Files|*.csv|" &
                             "dBase Tables|*.dbf|" &
                             "Access Database Files|*.mdb|" &
                             "Excel Workbook Files|*.xls*|" &
                             "Sqlite Database Files|*.sdb|" &
                             "Firebird Database Files|*.fdb|" &
                             "SQL Server CE Database Files|*.sdf|" &
                             "LSPC Output Files|*.out|" &
                             "LSPC Input Files|*.air|" &
                             "EFDC Output Files|*.out"

                ' The filter index is stored per form under the form's Name, so the dialog reopens
                ' on the file type used last time.
                OFD.FilterIndex = CInt(GetSetting(REGAPP, Name, "FileFilter", 0))
                OFD.InitialDirectory = LastDir
                OFD.CheckFileExists = True
                OFD.Title = "Open Data File"

                If OFD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' Settings are saved as soon as the dialog returns OK, so they persist even if
                    ' loading a file fails later.
                    SaveSetting(REGAPP, Name, "FileFilter", CStr(OFD.FilterIndex))
                    SaveSetting(REGAPP, "General", "LastOpenDir", Path.GetDirectoryName(OFD.FileName))

                    ' Files are handled in the order the dialog returns them, and the extension
                    ' alone decides how each one is read.
                    For j As Integer = 0 To OFD.FileNames.Length - 1
                        'Open the selected file
                        Cursor = Cursors.WaitCursor
                        WriteProgress(GraphForm, "Loading {0}...", OFD.SafeFileNames(j))

                        ' One table is inserted at j per selected file, so NewTables(j) is the table
                        ' for file j in the cases below.
                        NewTables.Insert(j, New clsTable(GroupFileName, ExpertMode))

                        ' The extension is taken from the upper-cased file name, so matching
                        ' ignores case.
                        Select Case Path.GetExtension(OFD.SafeFileNames(j).ToUpper)
                            Case ".BMD"
                                ' A failed Create call ends the whole operation, so tables built
                                ' for earlier files in the same selection are dropped as well.
                                If Not NewTables(j).CreateBMDTable(OFD.FileNames(j), "") Then
                                    'Error message already provided
                                    Return
                                End If
                                ' BMD and BMD2 tables take the file name as their table name,
                                ' while the other branches keep whatever name the Create call
                                ' gives them.
                                NewTables(j).TableName = OFD.SafeFileNames(j)

                            Case ".BMD2"
                                If Not NewTables(j).CreateBMD2Table(OFD.FileNames(j), "") Then
                                    Return
                                End If
                                NewTables(j).TableName = OFD.SafeFileNames(j)

                            ' If an .OUT or .AIR file is not first in the selection, its table is
                            ' removed and the loop stops, so later files are not read at all.
                            Case ".OUT", ".AIR"
                                'Only one allowed per workspace; ignore additional files
                                If j > 0 Then NewTables.RemoveAt(j) : Exit For
                                ' Index 0 is used because this branch only gets this far when j is
                                ' 0.
                                If Not NewTables(j).CreateWRDBDataTable(OFD.FileNames(0), "") Then
                                    Return
                                End If

                            ' Text, dBase and Paradox tables are opened from the file's folder
                            ' with the file name given separately.
                            Case ".TXT", ".CSV", ".DBF", ".DB" 'DB is paradox
                                'Create clsTable object
                                If Not NewTables(j).CreateDatabaseFileTable(Path.GetDirectoryName(OFD.FileNames(j)), _
                                                                            OFD.SafeFileNames(j), "") Then
                                    Return
                                End If

                            ' Any other extension is treated as a database container, and the user
                            ' picks one or more tables from it in frmSelectTable.
                            Case Else
                                'Database file extension (unknown, may be file with just data or just template):
                                Dim DatabaseFile As String = OFD.FileNames(j)
                                Dim STFrm As New frmSelectTable(DatabaseFile, ExpertMode)
                                STFrm.InitialDatabaseFile = DatabaseFile
                                If STFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                    ' The placeholder at j is replaced by the chosen tables, which
                                    ' are appended to the end of NewTables.
                                    NewTables.RemoveAt(j) : NewTables.AddRange(STFrm.SelectedTables)
                                Else
                                    ' Cancelling the table picker discards tables from all files
                                    ' in this selection, and the count test below then ends the
                                    ' operation.
                                    NewTables.Clear()
                                End If
                                STFrm.Dispose()
                                If NewTables.Count = 0 Then
                                    'No table selected
                                    Return
                                End If
                                STFrm = Nothing

                        End Select

                    Next

                    'Add new table(s) to list
                    For Each tbl As clsTable In NewTables
                        'Don't add a given project more than once:
                        Dim Match As Boolean = False
                        ' Duplicates are detected with clsTable.Equals against every open table,
                        ' and the check also covers repeats within NewTables because each accepted
                        ' table joins OpenTables first.
                        For Each Proj As clsTable In OpenTables
                            If Proj.Equals(tbl) Then
                                Windows.Forms.Application.UseWaitCursor = False
                                ' The duplicate warning is shown only outside expert mode. In
                                ' either mode the duplicate is skipped.
                                If Not ExpertMode Then _
                                    WarningMsg("You cannot add a given project or table more than once.")
                                Match = True
                                Exit For
                            End If
                        Next
                        If Not Match Then
                            OpenTables.Add(tbl)
                            lstFiles.Items.Add(tbl.ToString)
                            ' The newest added table is selected after each addition.
                            lstFiles.SelectedIndex = lstFiles.Items.Count - 1
                        End If
                    Next


                    OFD = Nothing
                Else
                    'Dialog cancelled
                    Return
                End If
            Else
                'Use frmSelectTable for database files:
                Dim STFrm As New frmSelectTable(LastOpen, ExpertMode)
                ' If the picker is cancelled, NewTables stays the empty list created above, and
                ' the count test returns.
                If STFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then _
                    NewTables = STFrm.SelectedTables
                STFrm.Dispose()

                If NewTables.Count = 0 Then
                    'No table selected
                    Return
                End If
                STFrm = Nothing

                'To add to table list:
                For Each tbl As clsTable In NewTables
                    'Don't add a given project more than once:
                    Dim Match As Boolean = False
                    For Each Proj As clsTable In OpenTables
                        If Proj.Equals(tbl) Then
                            Windows.Forms.Application.UseWaitCursor = False
                            If Not ExpertMode Then _
                                WarningMsg("You cannot add a given project or table more than once.")
                            Match = True
                            Exit For
                        End If
                    Next
                    If Not Match Then
                        WriteProgress(GraphForm, "Loading {0}...", tbl.TableName)
                        OpenTables.Add(tbl)
                        lstFiles.Items.Add(tbl.ToString)
                    End If
                Next

                ' This selects the last list item even when every table was a duplicate, because
                ' the selection does not depend on whether any table was added.
                lstFiles.SelectedIndex = lstFiles.Items.Count - 1
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Cursor = Cursors.Default
            WriteProgress(GraphForm)
            UpdateTableList()
        End Try

    End Sub

    ''' <summary>
    ''' Removes every series row that holds a selected cell, along with its curve, then redraws the
    ''' graph.
    ''' </summary>
    Private Sub btnSeriesRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSeriesRemove.Click
        Try
            Dim gp As GraphPane = ActiveGraphTab.Zed.GraphPane

            Dim rowsSelected As New List(Of Integer)
            ' Cell selection can include several cells per row, so row indexes are collected
            ' without repeats.
            For Each cell As DataGridViewCell In dgSeries.SelectedCells
                If Not rowsSelected.Contains(cell.RowIndex) Then rowsSelected.Add(cell.RowIndex)
            Next

            ' Rows are removed from the bottom up so that removing a row does not shift the
            ' indexes of rows still waiting to be checked. For example, with rows 1 and 3
            ' selected, row 3 goes first, so row 1 keeps its index.
            For i As Integer = dgSeries.RowCount - 1 To 0 Step -1
                If rowsSelected.Contains(i) Then
                    dgSeries.Rows.RemoveAt(i)
                    'Remove associated clsSeries object
                    Dim sr As clsSeries = ActiveGraphTab.Series.Item(i)
                    sr.RemoveZedCurve()
                    ActiveGraphTab.Series.Remove(sr)
                End If
            Next
            dgSeries.HorizontalScrollingOffset = 0

            If dgSeries.RowCount = 0 Then
                'Make sure all axes except the first are hidden if series list is empty:
                With gp
                    ' Axis indexes 1 through 4 are assumed to exist in both axis lists. With no
                    ' series left, only the primary left Y axis stays visible.
                    For YAxInd As Integer = 1 To 4
                        .YAxisList(YAxInd).IsVisible = False
                        .Y2AxisList(YAxInd).IsVisible = False
                    Next
                    .YAxis.IsVisible = True
                    .Y2Axis.IsVisible = False
                End With
            End If
            gp = Nothing

            With ActiveGraphTab
                .SetGraphTitle()
                .ResetYAxes()

                ' AxisChange recalculates the axis scales after curves are removed, and Refresh
                ' then repaints the control.
                .Zed.AxisChange()
                .Zed.Refresh()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnSeriesSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSeriesSelect.Click
        Try
            ' Row-header selection mode is needed so that whole rows can be marked selected.
            dgSeries.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            For i As Integer = 0 To dgSeries.RowCount - 1
                dgSeries.Rows(i).Selected = True
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects every station in lstStations, one item at a time.
    ''' </summary>
    Private Sub SelectAllStations()
        Try
            With lstStations
                .SelectedItems.Clear()
                For i As Integer = 0 To .Items.Count - 1
                    'Use .tag Property to indicate that processing not completed:
                    .Tag = IIf(i < .Items.Count - 1, "Busy", "")
                    .SelectedItems.Add(.Items(i))
                Next
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub SelectAllPCodes()
        Try
            With lstPCodes
                .SelectedItems.Clear()
                For i As Integer = 0 To .Items.Count - 1
                    .SelectedItems.Add(.Items(i))
                Next
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the station list for the newly chosen branch. The progress message set before the
    ''' early return is still cleared by the Finally block.
    ''' </summary>
    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBranch.SelectedIndexChanged
        'Update selected files list and station list
        Try
            Cursor = Cursors.WaitCursor
            WriteProgress(Owner, "Updating display...")
            If lstFiles.SelectedIndex = -1 Then Return
            ' Clearing the filter text makes FillStationList show all stations for the branch.
            txtStations.Clear()
            FillStationList()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Cursor = Cursors.Default
            WriteProgress(Owner)
        End Try
    End Sub
    ''' <summary>
    ''' Refills lstStations for the table selected in lstFiles, filtered by the text in txtStations,
    ''' and clears lstPCodes.
    ''' </summary>
    Private Sub FillStationList()
        If lstFiles.SelectedIndex = -1 Then Exit Sub
        Dim tbl As clsTable = OpenTables.Item(lstFiles.SelectedIndex)
        ' Both add buttons are disabled here and left for other handlers to enable.
        btnAddLeft.Enabled = False
        btnAddRight.Enabled = False

        lstPCodes.Items.Clear()
        lstStations.BeginUpdate()
        lstStations.Items.Clear()

        'Assign items directly if not text filter:
        If txtStations.Text.Trim = "" AndAlso _
            lstFiles.Text = GraphForm.SeriesLists.TableName AndAlso _
            cboBranch.SelectedIndex = 0 Then
            ' The cached station list is used only when there is no filter, the selected table is
            ' the one the cache was built for, and the first branch is chosen. Any other case
            ' queries the table.
            lstStations.Items.AddRange(GraphForm.SeriesLists.Stations)
        Else
            For Each sta As String In tbl.GetStationList(cboBranch.Text)
                ' The filter is a case-insensitive "contains" match. For example, the text "ab"
                ' becomes the pattern "*AB*", which matches station "xabc" after it is
                ' upper-cased.
                If MatchesPattern(sta.ToUpper, "*" & txtStations.Text.ToUpper & "*") Then _
                    lstStations.Items.Add(sta)
            Next
        End If
        If lstStations.Items.Count > 0 Then lstStations.SelectedIndex = 0
        lstStations.EndUpdate()

        If lstPCodes.Items.Count > 0 Then lstPCodes.SelectedIndex = 0

        ' The station filter controls remain enabled while filter text exists, so the user can
        ' clear a filter that matched nothing. Profile graphs, which list branches instead of
        ' stations, disable them otherwise.
        txtStations.Enabled = (txtStations.Text.Trim <> "" OrElse (lstStations.Items.Count > 0 _
                                                                   AndAlso GraphType <> enumGraphType.Profile))
        btnStations.Enabled = (txtStations.Text.Trim <> "" OrElse (lstStations.Items.Count > 0 _
                                                                   AndAlso GraphType <> enumGraphType.Profile))
        btnPCodes.Enabled = True

        tbl = Nothing
    End Sub

    ''' <summary>
    ''' The captions contain a literal "\n", which is replaced with a carriage return to break each
    ''' caption onto two lines, and "&amp;" marks the keyboard mnemonic. A depth profile plots
    ''' values horizontally, so the buttons refer to the bottom and top axes instead of left and
    ''' right.
    ''' </summary>
    Private Sub cboGraphType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboGraphType.SelectedIndexChanged
        If cboGraphType.Text = "Depth Profile" Then
            'Horizontal graph type
            btnAddLeft.Text = "   Add to\n&Bottom Axis".Replace("\n", Chr(13))
            btnAddLeft.Image = My.Resources.gotonextmsg
            btnAddRight.Text = "   Add to\n&  Top Axis   ".Replace("\n", Chr(13))
            btnAddRight.Image = My.Resources.GoToPreviousMessage
        Else
            'Vertical
            btnAddLeft.Text = "   Add to\n&Left Axis  ".Replace("\n", Chr(13))
            btnAddLeft.Image = My.Resources.GoToPrevious
            btnAddRight.Text = "   Add to\n&Right Axis".Replace("\n", Chr(13))
            btnAddRight.Image = My.Resources.GoToNextHS

        End If
    End Sub

    ''' <summary>
    ''' Applies a committed graph-type choice through GraphForm.ChangeGraphType, then updates the
    ''' series grid columns and headers to suit the new type.
    ''' </summary>
    Private Sub cboGraphType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboGraphType.SelectionChangeCommitted
        Try
            ' The combo box index is cast straight to enumGraphType, so the item order must match
            ' the enum values.
            If Not GraphForm.ChangeGraphType(CType(cboGraphType.SelectedIndex, enumGraphType)) Then
                ' If the change is refused, the combo box is set back to the active tab's type,
                ' and the grid and lists are left unchanged.
                cboGraphType.SelectedIndex = CInt(ActiveGraphTab.GraphType)
                Return
            End If
            GraphType = ActiveGraphTab.GraphType
            With dgSeries
                'Show or hide specific columns depending on graph type:
                Select Case GraphType
                    ' The second station and PCode columns are shown only for scatter graphs,
                    ' where each series pairs an X series with a Y series.
                    Case enumGraphType.Scatter
                        .Columns(enumCol.StaIX).Visible = True
                        .Columns(enumCol.PCodX).Visible = True
                    Case Else
                        .Columns(enumCol.StaIX).Visible = False
                        .Columns(enumCol.PCodX).Visible = False
                End Select
                ' The animation toolbar is hidden by default and is turned back on only for
                ' profile, depth and width graphs.
                ActiveGraphTab.AnimationInfo.ToolbarVisible = False

                Select Case GraphType
                    Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
                        .Columns(enumCol.Dates).Visible = True
                        .Columns(enumCol.TmWin).Visible = True
                        .Columns(enumCol.TmAgg).Visible = False
                        ActiveGraphTab.AnimationInfo.ToolbarVisible = True
                        GraphForm.ResetAnimationLimits()
                    Case enumGraphType.Scatter
                        .Columns(enumCol.Dates).Visible = False
                        .Columns(enumCol.TmWin).Visible = True
                        .Columns(enumCol.TmAgg).Visible = False
                    Case enumGraphType.TimeSeries
                        .Columns(enumCol.Dates).Visible = False
                        .Columns(enumCol.TmWin).Visible = False
                        .Columns(enumCol.TmAgg).Visible = True
                    Case Else
                        .Columns(enumCol.Dates).Visible = False
                        .Columns(enumCol.TmWin).Visible = False
                        .Columns(enumCol.TmAgg).Visible = False
                End Select

                Dim Header1 As String = "Station ID"
                Dim Header2 As String = "PCode"
                Select Case GraphType
                    Case enumGraphType.Profile
                        Header1 = "Branch ID"
                    Case enumGraphType.Scatter
                        Header1 = "Station ID Y"
                        Header2 = "PCode Y"
                End Select
                .Columns(enumCol.StaID).HeaderText = Header1
                .Columns(enumCol.PCode).HeaderText = Header2

            End With

            txtStations.Clear() : txtPCodes.Clear()
            lstStations.Enabled = (GraphType <> enumGraphType.Profile) 'Branches only in profile
            txtStations.Enabled = (GraphType <> enumGraphType.Profile)
            btnStations.Enabled = (GraphType <> enumGraphType.Profile)

            ' Existing series rows are cleared because their column meaning depends on the graph
            ' type just replaced.
            dgSeries.Rows.Clear()
            EnableSeriesButtons()

            With CType(Owner, frmGraph)
                .EnableMenus()
                .EnableGraphMenus()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds newcrv by adding crv2 to crv1, or subtracting crv2 from crv1, at each X of crv1.
    ''' Where crv2 has no point at that X, its value is linearly interpolated. Points of crv1
    ''' outside crv2's X range are skipped. FitStats reports the count, and for subtraction also the
    ''' statistics of the differences.
    ''' </summary>
    Private Sub ComputeAdd_Subtract(ByVal IsAdd As Boolean, ByRef crv1 As LineItem, ByVal crv2 As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
        'Purpose: Add or subtract the second curve from the first
        Try

            Cursor = Cursors.WaitCursor
            WriteProgress(Me, "Computing differences...")

            ' The X and Y values of crv2 are copied into arrays and sorted together by X so that
            ' binary search can be used. crv1 does not need to be sorted, and newcrv keeps crv1's
            ' point order.
            Dim crv2x(crv2.NPts - 1) As Double, crv2y(crv2.NPts - 1) As Double
            Dim Val As Double, SumSqr As Double, SumAbs As Double
            Dim MinVal As Double, MaxVal As Double
            For j As Integer = 0 To crv2.NPts - 1
                crv2x(j) = crv2.Points(j).X
                crv2y(j) = crv2.Points(j).Y
            Next
            Array.Sort(crv2x, crv2y)
            For i As Integer = 0 To crv1.NPts - 1
                'Calculate series 2's value at time t1
                Dim X1 As Double = crv1.Points(i).X, Y1 As Double = crv1.Points(i).Y, Y2 As Double
                ' If crv2 has repeated X values, BinarySearch may return any one of them, so the Y
                ' value chosen among duplicates is not fixed.
                Dim j As Integer = Array.BinarySearch(crv2x, X1)
                If j >= 0 Then
                    Y2 = crv2y(j)
                Else
                    'X not found, return complement (index of nearest element that is larger)
                    j = j Xor -1
                    If j = 0 Or j >= crv2.NPts Then
                        ' Double.MinValue marks "no value" so that the point is left out below.
                        Y2 = Double.MinValue
                    Else
                        'Interpolate
                        Dim X0 As Double = crv2x(j - 1), Y0 As Double = crv2y(j - 1)
                        ' Linear interpolation between the two crv2 points around X1. For example,
                        ' with points (0, 10) and (10, 20) and X1 = 4, Y2 = 10 + 4/10 * 10 = 14.
                        ' When subtracting from Y1 = 15, the new point is (4, 1).
                        Y2 = Y0 + (X1 - X0) / (crv2x(j) - X0) * (crv2y(j) - Y0)
                    End If
                End If
                If Y2 <> Double.MinValue Then
                    'Add or subtract y2 from y1 for return
                    newcrv.AddPoint(X1, Y1 + (Y2 * IIf(IsAdd, 1, -1)))
                End If
                WriteProgress(Me, i, crv1.NPts - 1, "Computing differences...")
            Next

            If newcrv.NPts = 0 Then
                ' An empty result returns before FitStats is set, so the caller's value is left as
                ' it was.
                WarningMsg("Differences could not be computed; the series do not overlap in time.")
                Return
            End If

            'Calculate difference statistics:
            Val = 0 : SumSqr = 0 : SumAbs = 0
            ' Minimum and maximum start at the opposite extremes so that the first point sets
            ' both.
            MinVal = Double.MaxValue : MaxVal = Double.MinValue
            With newcrv
                ' The statistics are taken from the result Y values, so for subtraction they
                ' describe the differences (crv1 minus crv2).
                For ii As Integer = 0 To .NPts - 1
                    With newcrv.Points(ii)
                        Val += .Y
                        SumSqr += (.Y * .Y)
                        SumAbs += Math.Abs(.Y)
                        MinVal = Math.Min(MinVal, .Y)
                        MaxVal = Math.Max(MaxVal, .Y)
                    End With
                Next

                If IsAdd Then
                    ' In VB the "\n" markers are literal backslash-n pairs, not line breaks.
                    FitStats = String.Format("Add: First Series = {0}\n" & _
                                             "Second Series = {1}\n" & _
                                             "Count = {2}",
                                            crv1.Label.Text, _
                                            crv2.Label.Text, _
                                            .NPts)
                Else
                    ' The RMS value is the square root of the mean of the squared results. For
                    ' example, differences of 1 and -3 give a mean of -1, a mean absolute value of
                    ' 2 and an RMS of sqrt(5), about 2.23607.
                    FitStats = String.Format("Subtract: First Series = {0}\n" & _
                                             "Second Series = {1}\n" & _
                                             "Count = {2}\n" & _
                                             "Mean Deviation = {3:N5}\n" & _
                                             "Mean Abs. Dev. = {4:N5}\n" & _
                                             "Min Deviation =  {5:N5}\n" & _
                                             "Max Deviation =  {6:N5}\n" & _
                                             "RMS Deviation =  {7:N5}",
                                            crv1.Label.Text, _
                                            crv2.Label.Text, _
                                            .NPts, _
                                            Val / .NPts, _
                                            SumAbs / .NPts, _
                                            MinVal, _
                                            MaxVal, _
                                            Math.Sqrt(SumSqr / .NPts))
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Cursor = Cursors.Default
            WriteProgress(Me)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each point of basecrv into newcrv with its Y changed by the operator and number in
    ''' Value, such as "+2", "-0.5", "*1.5" or "/10". With "*1.5", the point (3, 4) becomes (3, 6).
    ''' </summary>
    Public Shared Sub ComputeAdjust(ByVal Value As String, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
        'Purpose: Apply an arithmetic adjustment to each point of the base curve
        Try

            With basecrv
                For t As Integer = 0 To .NPts - 1
                    With basecrv.Points(t)
                        Dim newy As Double
                        ' Val reads only the leading number after the operator and gives 0 if
                        ' there is none. Division by a zero adjustment gives infinity or NaN as a
                        ' Double instead of throwing.
                        Dim AdjustVal As Double = Val(Value.Substring(1))
                        ' An unknown operator throws on the first point, before any point is
                        ' added. An empty Value fails in the Substring call. Both errors are
                        ' reported by the Catch. With an empty base curve the operator is never
                        ' checked.
                        Select Case Value.Substring(0, 1)
                            Case "+"
                                newy = .Y + AdjustVal
                            Case "-"
                                newy = .Y - AdjustVal
                            Case "*"
                                newy = .Y * AdjustVal
                            Case "/"
                                newy = .Y / AdjustVal
                            Case Else
                                Throw New ApplicationException("The Value argument in ComputeAdjust must be a string " & _
                                                               "with the first character an arithmetic operator.")
                        End Select
                        newcrv.AddPoint(.X, newy)
                    End With
                Next
                FitStats = "Adjust = " & Value
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a two-point line at the constant Value, running from the first stored point of
    ''' basecrv to its last. Depth graphs put the value on X and span the Y values. Other graphs put
    ''' it on Y and span the X values. An empty base curve fails when reading Item(0), and the error
    ''' is reported by the Catch.
    ''' </summary>
    Private Sub ComputeConstant(ByVal Value As Double, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
        'Purpose: Create a constant-value curve spanning the base curve
        Try

            With basecrv
                If ActiveGraphTab.GraphType = enumGraphType.Depth Then
                    ' The ends come from the first and last points in stored order, not from the
                    ' smallest and largest values, so an unsorted base curve gives a line that
                    ' does not span its full range.
                    newcrv.AddPoint(Value, .Item(0).Y)
                    newcrv.AddPoint(Value, .Item(.NPts - 1).Y)
                Else
                    newcrv.AddPoint(.Item(0).X, Value)
                    newcrv.AddPoint(.Item(.NPts - 1).X, Value)
                End If

                FitStats = "Constant = " & Value
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Class
