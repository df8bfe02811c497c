' Sets up and drives the series-editing form. On load it builds the series grid, whose headings,
' tooltips, frozen columns and visible columns depend on the active graph's type. It fills the
' table list from the open tables and records the selected table's branch, station and PCode lists
' in GraphForm.SeriesLists. Choosing a table refills the branches, reusing that record when the
' table name matches. Choosing stations refills the PCode list through the PCode filter box, and
' the PCode selection sets the series count label and the add buttons. The open-menu items save
' the chosen open type before passing the click to the open button.
Imports System.Windows.Forms.DataGridViewContentAlignment
Imports WRDB.Controls.ControlExtensions
Imports System.Windows.Forms.DataGridViewTriState
Imports System.Drawing.Printing
Imports System.IO
Imports WRDB.Controls

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters here. The grid is created and headed before series rows are
    ''' added. Widths are set after the rows exist, because AllCells autosizing measures the cell
    ''' contents. Any exception skips the rest of the setup and goes to ErrorMsg, which can leave
    ''' the grid hidden behind the refreshing label.
    ''' </summary>
    Private Sub frmSeries_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Restores the window position and splitter distance from saved settings. The current
            ' distance is the default when none is stored.
            GetWindowPos(REGAPP, Me)
            SplitContainer1.SplitterDistance = GetSetting(REGAPP, Me.Name, "SplitterDistance", SplitContainer1.SplitterDistance)

            ' GraphType is taken once from the active tab and is used below for heading text, help
            ' text, station-list enabling and column visibility. The grid is hidden and DoEvents
            ' runs so the refreshing label paints before the slow setup.
            GraphType = ActiveGraphTab.GraphType
            lblRefreshing.Visible = True
            dgSeries.Visible = False
            Application.DoEvents()

            dgvSeries = New DGVEditor(dgSeries)
            With dgvSeries
                Dim Station As String = "Station ID"
                Dim PCode As String = "PCode"
                ' Profile graphs label the station column "Branch ID". Scatter graphs add a Y
                ' suffix so the columns pair with the "Station ID X"/"PCode X" columns that come
                ' first.
                Select Case GraphType
                    Case enumGraphType.Profile
                        Station = "Branch ID"
                    Case enumGraphType.Scatter
                        Station = "Station ID Y"
                        PCode = "PCode Y"
                End Select
                'when adding columns, update frmSeries.vb, frmSeries_Load and frmPrint.vb
                .SetHeadings(String.Format("Station ID X~PCode X~{0}~{1}~Date-Time~Time Win~Agg Per~Table Name~Show?~X Axis~Y Axis~Axis #~Color~Line~Width~Symbol~Size~Fill?~Series Label", Station, PCode), False, 0, False)
                .AllowRowChange = False
                .DataGridView.RowHeadersVisible = True
                .DataGridView.ShowRowErrors = False
                ' The label column is typed as String so typed labels are not converted.
                .DataGridView.Columns(enumCol.Label).ValueType = GetType(String)
                .DataGridView.Columns(enumCol.TblNm).DefaultCellStyle.Alignment = MiddleLeft
                .DataGridView.Columns(enumCol.Label).DefaultCellStyle.Alignment = MiddleLeft
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.StaIX)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.PCodX)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.StaID)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.PCode)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.Dates)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.TmWin)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.TmAgg)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.TblNm)
                .SetColumnFormat(.enumColumnTypes.CheckBox, enumCol.Visbl)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.XAxis, XAxisList)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.YAxis, YAxisList)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.YIndx, IndexList)
                .SetColumnFormat(.enumColumnTypes.Color, enumCol.LColr) 'allow color change by clicking on cell
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.LStyl, StyleList)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.LWdth, WidthList)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.SType, SymbolList)
                .SetColumnFormat(.enumColumnTypes.Text, enumCol.SSize, SizeList) '.Width or .Height, but word Width is reserved

                ' The entries are matched to columns by position, so they must follow the heading
                ' order exactly: 19 headings and 19 texts. A new column without a help text makes
                ' the loop below index past the array and abort the load through the Catch.
                Dim strHelp() As String = {"Station identifier for the X axis of the scatter plot.", _
                                           "Parameter code for the X axis of the scatter plot.", _
                                           IIf(GraphType = enumGraphType.Profile, "Branch number for the profile series.", "Station identifier or name for the time series or depth profile graph."), _
                                           "Parameter code associated with the series.", _
                                           "Date & time from which the profile data are taken.", _
                                           "Size of the time window.", _
                                           "Duration of the time series aggregation period.", _
                                           "This column shows the data table or file from which the data were taken.", _
                                           "If checked, the series is visible; you can also control series\nvisiblility by right-clicking on a series data point on the graph.", _
                                           "Select whether you want the series plotted against the bottom or top x axis.", _
                                           "Select whether you want the series plotted against the left or right y axis.", _
                                           "Select which of to up to five y axes on each of the right and left the series\nshould be assigned to; when the series is initially created, the axis number can be\nautomatically selected so that previously added series axes are reused.", _
                                           "Line and symbol color associated with the series;\nby default unique colors are assigned to new series.", _
                                           "Line type associated with the series; by default\nnew series are assigned solid line types.", _
                                           "Line width associated with the series; by default\nnew series are assigned 0 widths.", _
                                           "Type of symbol associated with the series; by\ndefault unique symbols are assigned to new series.", _
                                           "Size of the symbol associated with the series; by default\nnew series are assigned a size of 6. For box & whisker\nplots it is the width of the symbol expressed\nas percent of aggregation period.", _
                                           "Is the symbol filled?", _
                                           "Label that appears in the legend, if visible; when the series is\ninitially created, it defaults to the Station ID and PCode."}
                With .DataGridView
                    For i As Integer = 0 To .ColumnCount - 1
                        ' In VB a "\n" in a string literal is a plain backslash followed by n, not
                        ' a newline. Replacing it with vbCr gives the tooltips their line breaks.
                        .Columns(i).HeaderCell.ToolTipText = strHelp(i).Replace("\n", vbCr)
                    Next
                    ' The identifying columns are frozen so they stay in view when the style
                    ' columns are scrolled horizontally.
                    .Columns(enumCol.StaIX).Frozen = True
                    .Columns(enumCol.PCodX).Frozen = True
                    .Columns(enumCol.StaID).Frozen = True
                    .Columns(enumCol.PCode).Frozen = True
                    .Columns(enumCol.Dates).Frozen = True
                    .Columns(enumCol.TmWin).Frozen = True
                    .Columns(enumCol.TmAgg).Frozen = True
                End With
            End With
            ' Everything starts disabled and is enabled later by list selections and
            ' EnableSeriesButtons. Profile graphs are built from branches, so the station list and
            ' its button stay off for them.
            btnFileClose.Enabled = False
            btnStations.Enabled = False
            btnPCodes.Enabled = False
            btnAddLeft.Enabled = False
            btnAddRight.Enabled = False
            btnSeriesSelect.Enabled = False
            btnSeriesRemove.Enabled = False
            btnCalculate.Enabled = False
            lstStations.Enabled = (GraphType <> enumGraphType.Profile)
            btnStations.Enabled = (GraphType <> enumGraphType.Profile)

            lstFiles.Items.Clear()
            For Each Tbl As clsTable In OpenTables
                lstFiles.Items.Add(Tbl.ToString)
            Next
            ' Setting SelectedIndex from -1 to 0 raises lstFiles_SelectedIndexChanged, which fills
            ' cboBranch before it is copied below.
            If lstFiles.Items.Count > 0 Then lstFiles.SelectedIndex = 0

            'initialize form with values that will be used to check and see if information has to be requeried from the table
            With GraphForm.SeriesLists
                ' A snapshot of the lists as they stand now. When a list is empty, ReDim to -1
                ' gives a zero-length array, so CopyTo still works.
                .TableName = lstFiles.Text
                ReDim .Branches(cboBranch.Items.Count - 1)
                cboBranch.Items.CopyTo(.Branches, 0)

                ReDim .Stations(lstStations.Items.Count - 1)
                lstStations.Items.CopyTo(.Stations, 0)

                ReDim .PCodes(lstPCodes.Items.Count - 1)
                lstPCodes.Items.CopyTo(.PCodes, 0)
            End With

            ' Rows are always rebuilt from the active tab's series, so edits from an earlier
            ' session are not kept in the grid.
            dgSeries.Rows.Clear()
            For Each SeriesDef As clsSeries In ActiveGraphTab.Series
                AddSeriesToGrid(SeriesDef)
            Next

            With dgvSeries
                ' Fixed-content columns are sized to a sample string wide enough for their longest
                ' expected value; for example, the date column fits a full date-time with AM/PM.
                ' All other columns autosize to their cells.
                For iCol As enumCol = enumCol.StaIX To .DataGridView.ColumnCount - 1
                    Select Case iCol
                        Case enumCol.Dates
                            .SetColumnWidth(iCol, "XX/XX/XXXX XX:XX_X")
                        Case enumCol.TmWin
                            .SetColumnWidth(iCol, "Time WinXXX")
                        Case enumCol.TmAgg
                            .SetColumnWidth(iCol, "Agg PerXXX")
                        Case enumCol.XAxis
                            .SetColumnWidth(iCol, "BottomXXX")
                        Case enumCol.YAxis
                            .SetColumnWidth(iCol, "RightXXXX")
                        Case enumCol.LColr
                            .SetColumnWidth(iCol, "DarkMagentaXXX")
                        Case enumCol.LStyl
                            .SetColumnWidth(iCol, "XXXXXXXXXX")
                        Case enumCol.SType
                            .SetColumnWidth(iCol, "DiamondXXXX")
                        Case Else
                            .DataGridView.Columns(iCol).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                    End Select
                Next
            End With

            ' All five optional columns are hidden first and then shown by graph type. Scatter
            ' shows the X station, the X PCode and the time window. Profile, Depth and Width show
            ' the date-time and the window. TimeSeries shows the aggregation period. Any other
            ' type leaves all five hidden.
            With dgSeries
                .Columns(enumCol.StaIX).Visible = False
                .Columns(enumCol.PCodX).Visible = False
                .Columns(enumCol.Dates).Visible = False
                .Columns(enumCol.TmWin).Visible = False
                .Columns(enumCol.TmAgg).Visible = False

                Select Case GraphType
                    Case enumGraphType.Scatter
                        .Columns(enumCol.StaIX).Visible = True
                        .Columns(enumCol.PCodX).Visible = True
                        .Columns(enumCol.TmWin).Visible = True
                    Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
                        .Columns(enumCol.Dates).Visible = True
                        .Columns(enumCol.TmWin).Visible = True
                    Case enumGraphType.TimeSeries
                        .Columns(enumCol.TmAgg).Visible = True
                End Select

                ' The current cell is placed in the station column, which is never hidden above.
                If dgSeries.Rows.Count > 0 Then .CurrentCell = dgSeries(enumCol.StaID, 0)
            End With
            UpdateTableList()
            EnableSeriesButtons()

            Application.DoEvents()
            ' The graph-type combo's items must be in the same order as enumGraphType, because the
            ' enum value is used as the index.
            cboGraphType.SelectedIndex = GraphType
            lblRefreshing.Visible = False
            dgSeries.Visible = True

            ' With no open tables, or when ShowOpen is set, the open dialog is started at once
            ' through the button's click.
            If lstFiles.Items.Count = 0 Or ShowOpen Then btnFileOpen.PerformClick()
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub lstFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFiles.SelectedIndexChanged
        Try
            btnCriteria.Visible = False
            ' Exit Sub inside the Try still runs the Finally, so the close button, progress text
            ' and cursor are restored.
            If lstFiles.SelectedIndex = -1 Then Exit Sub
            Cursor = Cursors.WaitCursor
            WriteProgress(Me.Owner, "Updating display...")

            ' The elapsed time from here is checked at the end. A WRDB4–6 table that took more
            ' than 15 seconds triggers the indexing hint.
            Dim dtStart As DateTime = Now
            Dim Tbl As clsTable = OpenTables(lstFiles.SelectedIndex)

            ' The criteria button is shown only for WRDB5 and WRDB6 tables.
            btnCriteria.Visible = Tbl.TableType = clsTable.enumTableType.WRDB5 Or Tbl.TableType = clsTable.enumTableType.WRDB6

            cboBranch.Items.Clear()
            ' When the selected table is the one recorded at load, the stored branch array is used
            ' instead of querying GetBranchList again.
            If lstFiles.Text = GraphForm.SeriesLists.TableName Then
                cboBranch.Items.AddRange(GraphForm.SeriesLists.Branches)
            Else
                cboBranch.Items.AddRange((Tbl.GetBranchList.ToArray))
            End If
            If cboBranch.Items.Count > 0 Then cboBranch.SelectedIndex = 0
            ToolTip1.SetToolTip(lstFiles, "")
            Select Case Tbl.TableType
                Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6, clsTable.enumTableType.BMD2
                    ' For converted databases the tooltip shows the directory of the original
                    ' database, otherwise DataSource. Other table types keep the empty tooltip set
                    ' just above.
                    ToolTip1.SetToolTip(lstFiles, "Currently selected table path:" & vbCr & IIf(Tbl.IsConvertedDB, Path.GetDirectoryName(Tbl.OriginalDBName), Tbl.DataSource))
            End Select

            If (Tbl.TableType = clsTable.enumTableType.WRDB4 Or Tbl.TableType = clsTable.enumTableType.WRDB5 Or Tbl.TableType = clsTable.enumTableType.WRDB6) And Now.Subtract(dtStart).TotalSeconds > 15 Then
                frmInfoMsg.ShowInfoMsg("Query Data Table Contents", "It took a long time to extract unique Station IDs and PCodes for this data table. With WRDB tables it will be helpful to add indices on at least these two fields using File | Explore Database | Manage Indices.")
            End If
        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            btnFileClose.Enabled = (lstFiles.Items.Count > 0)
            WriteProgress(Me.Owner)
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a PCode acts like adding the selection on the left axis.
    ''' </summary>
    Private Sub lstPCodes_DoubleClick(sender As Object, e As EventArgs) Handles lstPCodes.DoubleClick
        btnAddLeft.PerformClick()
    End Sub

    Private Sub lstPCodes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPCodes.SelectedIndexChanged
        ' The count is stations times PCodes. For Profile graphs branches take the place of
        ' stations. If the first branch entry is selected, the count is every branch item except
        ' that entry, at least 1; otherwise it is 1. Example: 4 branch items with index 0 selected
        ' and 2 PCodes gives 3 × 2 = 6.
        lblSeries.Text = String.Format("{0} Series Selected", IIf(GraphType = enumGraphType.Profile, IIf(cboBranch.SelectedIndex = 0, Math.Max(1, cboBranch.Items.Count - 1), 1), lstStations.SelectedItems.Count) * lstPCodes.SelectedItems.Count)
        ' SelectedIndex is -1 when nothing is selected, and then the add and PCode buttons are
        ' disabled.
        Dim b As Boolean = lstPCodes.Items.Count > 0 And lstPCodes.SelectedIndex <> -1
        btnPCodes.Enabled = b
        btnAddLeft.Enabled = b
        btnAddRight.Enabled = b
    End Sub

    Private Sub lstStations_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstStations.SelectedIndexChanged
        Try
            If lstFiles.SelectedIndex = -1 Then Exit Sub
            If lstStations.SelectedIndex = -1 Then Exit Sub
            ' Other code can stop the PCode refill by setting the station list's Tag to "Busy".
            If lstStations.Tag = "Busy" Then Exit Sub

            ' The PCode filter text is cleared so the refilled list is not narrowed by an earlier
            ' filter.
            txtPCodes.Clear()
            FillPCodeList()

        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub FillPCodeList()
        ' The current PCode is kept so it can be selected again after the list is rebuilt.
        Dim strHoldPcode As String = lstPCodes.Text

        ' EndUpdate is in the Finally so the list repaints even if the table query throws.
        lstPCodes.BeginUpdate()
        Try
            lstPCodes.Items.Clear()

            If False And lstFiles.Text = GraphForm.SeriesLists.TableName And cboBranch.SelectedIndex = 0 And lstStations.SelectedIndex = 0 And lstStations.SelectedItems.Count = 1 Then  'no need to re-query data namelist from table
                For Each str As String In GraphForm.SeriesLists.PCodes
                    If MatchesPattern(str.ToUpper, "*" & txtPCodes.Text.ToUpper & "*") Then lstPCodes.Items.Add(str)
                Next
            Else
                'Restricted List of stations used to limit PCode list to in common between the selected station list
                Dim lstStaIDs As List(Of String) = New List(Of String)
                ' Station items hold the ID before " - ", so only that part is passed on; for
                ' example, "ST01 - Upper" gives "ST01".
                For Each itm As String In lstStations.SelectedItems
                    lstStaIDs.Add(StringSplit(itm, " - ")(0))
                Next

                ' PCodes come from the table for the selected station IDs. The filter wraps the
                ' box text in wildcards and upper-cases both sides, which gives a case-insensitive
                ' contains match.
                For Each str As String In OpenTables(lstFiles.SelectedIndex).GetPCodeList(lstStaIDs.ToArray)
                    If MatchesPattern(str.ToUpper, "*" & txtPCodes.Text.ToUpper & "*") Then lstPCodes.Items.Add(str)
                Next
            End If

            ' The first item is a default selection. The loop below replaces it when the earlier
            ' PCode is still in the list.
            If lstPCodes.Items.Count > 0 Then lstPCodes.SelectedIndex = 0
        Finally
            lstPCodes.EndUpdate()
        End Try
        'restore selected parameter of interest
        For i As Integer = 0 To lstPCodes.Items.Count - 1
            If lstPCodes.Items(i) = strHoldPcode Then
                ' The default selection is cleared so that only the restored PCode stays selected.
                lstPCodes.ClearSelected()
                lstPCodes.SelectedIndex = i
                Exit For
            End If
        Next
        ' The label is recomputed because the PCode items and the selection have just changed.
        lblSeries.Text = String.Format("{0} Series Selected", lstStations.SelectedItems.Count * lstPCodes.SelectedItems.Count)
        ' The PCode button follows whether any PCodes exist. Setting SelectedIndex above raises
        ' lstPCodes_SelectedIndexChanged, which updates the add buttons.
        btnPCodes.Enabled = (lstPCodes.Items.Count > 0)
    End Sub

    ''' <summary>
    ''' Serves both menu items. It saves "File" or "Table" under General/LastOpenType, depending on
    ''' which item was clicked, before clicking the open button.
    ''' </summary>
    Private Sub mnuOpenFile_Click(sender As Object, e As EventArgs) Handles mnuOpenFile.Click, mnuOpenTable.Click
        SaveSetting(REGAPP, "General", "LastOpenType", IIf(sender Is mnuOpenFile, "File", "Table"))
        btnFileOpen.PerformClick()
    End Sub

End Class
