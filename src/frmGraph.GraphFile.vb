' Reads and writes the ini-style .Graph settings file behind frmGraph: LoadSettings rebuilds print
' layouts, data tables, graph tabs, series, axes and drawn objects from it, and SaveSettings
' writes the same sections and keys back. A load takes one of two paths. A format-only load, or a
' template that lists no tables, only restyles the selected tab. A full load opens every table
' first and then builds the tabs, because each series is matched to an open table by project and
' table name. Both paths share form state: Layouts, OpenTables, the TabGraph pages, the
' LoadingSettings and _IsLoadCancelled flags and _IsModified. The Finally block of LoadSettings
' restores menus, animation and the cursor on every exit.
Imports WRDB.DBProviders
Imports WRDB.IniFile
Imports WRDB.Controls
Imports WRDB.Controls.DGVEditor
Imports System.IO
Imports ZedGraph
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Reflection
Imports WRDB.Graph.clsGraphTab
Imports WRDB.Graph.clsSeries
Imports WRDB.Graph.modGraph
Imports WRDB.Data
Imports SplitButton.SplitButton
Imports WRDB.Project
Imports WRDB.ADO

Partial Public Class frmGraph
    Inherits Form

#Region " Settings File "

    ''' <summary>
    ''' Uses the passed ini when one is given, so FileName then serves only for the progress text.
    ''' With FormatOnly, or NewFromTemplate and no tables in the file, only the formatting of the
    ''' selected tab is applied. Otherwise every graph tab is replaced by the tabs in the file. Any
    ''' exception is reported through ErrorMsg rather than rethrown. The Finally block runs even on
    ''' the early Exit Sub paths, so the cursor, LoadingSettings and the progress bar are always
    ''' reset.
    ''' </summary>
    Public Sub LoadSettings(ByVal FileName As String,
        Optional ByVal FormatOnly As Boolean = False,
        Optional ByVal NewFromTemplate As Boolean = False,
        Optional ByVal ini As clsIniFile = Nothing)
        Try
            ' The progress text tells the user to click the status bar to cancel. The flag is
            ' cleared here and checked between tables and between tabs, and the arrow cursor marks
            ' the status bar as clickable until Finally sets it back to Default.
            _IsLoadCancelled = False
            Me.statusMain.Cursor = Cursors.Arrow
            If Not FormatOnly Then
                WriteProgress(Me, "Loading from {0}...", FileName)
            End If

            If ini Is Nothing Then ini = New clsIniFile(FileName, True)
            Dim sec As String
            If Not FormatOnly Then
                Dim i1, i2 As Integer
                Dim LayoutName As String
                ' Layouts are stored as sections Layout0 to Layout(n-1). A missing NumLayouts
                ' gives 0, so no layout is read. Each other key falls back to the value a fresh
                ' clsLayout already holds, which means a partly written section still loads.
                ActiveLayoutName = ini.GetKeyText("Layouts", "ActiveLayoutName", "Default")
                For i1 = 0 To CInt(ini.GetKeyText("Layouts", "NumLayouts", CStr(0))) - 1
                    sec = "Layout" & i1
                    LayoutName = ini.GetKeyText(sec, "Name", "")
                    Dim newlayout As New clsLayout(LayoutName)
                    With newlayout
                        .NumRows = CInt(ini.GetKeyText(sec, "NumRows", CStr(.NumRows)))
                        .NumCols = CInt(ini.GetKeyText(sec, "NumCols", CStr(.NumCols)))
                        .AutoAssign = CBool(ini.GetKeyText(sec, "AutoAssign", CStr(.AutoAssign)))
                        .Landscape = CBool(ini.GetKeyText(sec, "Landscape", CStr(.Landscape)))
                        .Margins.Left = CInt(ini.GetKeyText(sec, "Margin_Left", CStr(.Margins.Left)))
                        .Margins.Right = CInt(ini.GetKeyText(sec, "Margin_Right", CStr(.Margins.Right)))
                        .Margins.Top = CInt(ini.GetKeyText(sec, "Margin_Top", CStr(.Margins.Top)))
                        .Margins.Bottom = CInt(ini.GetKeyText(sec, "Margin_Bottom", CStr(.Margins.Bottom)))
                        .RowColMargin = CDbl(ini.GetKeyText(sec, "Margin_RowCol", CStr(.RowColMargin)))
                        .DrawBorders = CBool(ini.GetKeyText(sec, "DrawBorders", CStr(.DrawBorders)))
                        Dim NumPages As Integer = CInt(ini.GetKeyText(sec, "NumPages", CStr(1)))
                        ' The defaults from the constructor are dropped, so only the pages in the
                        ' file remain. Each page is a grid of two columns by three rows of pane
                        ' names, and a missing pane reads as "None". For example, Page1_Pane_C0R2
                        ' is the left pane of the bottom row on the second page.
                        .PageContents.Clear()
                        For i2 = 0 To NumPages - 1
                            .PageContents.Add(New clsPaneContents)
                            For iRow As Integer = 0 To 2
                                For iCol As Integer = 0 To 1
                                    .PageContents(i2)(iCol, iRow) =
                                        ini.GetKeyText(sec, String.Format("Page{0}_Pane_C{1}R{2}", i2, iCol, iRow), "None")
                                Next
                            Next
                        Next
                    End With
                    ' A layout with a name that is already loaded replaces the old one. If two
                    ' sections in the file share a name, the later section wins.
                    If Layouts.ContainsKey(LayoutName) Then
                        Layouts(LayoutName) = newlayout
                    Else
                        Layouts.Add(LayoutName, newlayout)
                    End If
                Next
            End If

            ' NumTables is read once and also decides the branch below. It sizes every per-table
            ' array in the full-load path.
            Dim NumTables As Integer, i As Integer

            'Build dictionary of already-open tables to see if the file is being saved to itself.
            Dim dictInitTables As New Dictionary(Of String, String)

            ' ApplyToAll is read on both paths, and both menu check marks are kept in step with
            ' it.
            ApplyToAllTabs = CBool(ini.GetKeyText("Graphs", "ApplyToAll", CStr(ApplyToAllTabs)))
            mnuTabGraphApplyAll.Checked = ApplyToAllTabs
            mnuTabApplyAll.Checked = ApplyToAllTabs
            NumTables = CInt(ini.GetKeyText("Tables", "NumTables", CStr(0)))
            ' Example: a format-only load from a defaults file takes this branch. A template with
            ' NumTables = 0 does too. A template with 3 tables goes to the full load, where the
            ' verify dialog appears. A plain open goes there as well.
            If FormatOnly Or (NewFromTemplate And NumTables = 0) Then
                Dim j As Integer
                ' Every GraphN section is applied to the same selected tab. When the file has
                ' several graphs, each section overwrites the one before, so the last graph's
                ' formatting is what remains.
                For i = 0 To CInt(ini.GetKeyText("Graphs", "NumGraphs", CStr(1))) - 1
                    With ActiveGraphTab(TabGraph.SelectedIndex)
                        sec = "Graph" & i
                        .Zed.IsShowPointValues = CBool(ini.GetKeyText(sec, "ShowPointValues", CStr(True)))
                        .ProfileXPlot = CType(CInt(ini.GetKeyText(sec, "ProfileXPlot", CStr(0))), enumProfileXPlot)

                        ' Reset and ZoomExtents run before the options are loaded. ProfileXPlot is
                        ' assigned again after them, so the value from the file is the one that
                        ' stays.
                        .Reset()
                        .ZoomExtents(Nothing, Nothing)
                        EnableMenus()
                        EnableGraphMenus()
                        .ProfileXPlot = CType(CInt(ini.GetKeyText(sec, "ProfileXPlot", CStr(0))), enumProfileXPlot)
                        .AnimationInfo.TimeStep = CInt(ini.GetKeyText(sec, "TimeStep", CStr(60)))

                        'Load graph Options
                        With .GraphOptions
                            .GraphTitle = ini.GetKeyText(sec, "Title", "")
                            .AutoGraphTitle = CBool(ini.GetKeyText(sec, "AutoTitle", CStr(True)))
                            LoadFont(.TitleFont, ini, sec, "Title", False)
                            .UseFontScaleFactor = CBool(ini.GetKeyText(sec, "UseFontScaleFactor", CStr(True)))
                            .LegendPos = CType(CInt(ini.GetKeyText(sec, "LegendPosition", CStr(ZedGraph.LegendPos.BottomCenter))), ZedGraph.LegendPos)
                            .LegendVisible = CBool(ini.GetKeyText(sec, "LegendVisible", CStr(True)))
                            .LegendBorder = CBool(ini.GetKeyText(sec, "LegendBorder", CStr(True)))
                            LoadFont(.LegendFont, ini, sec, "Legend", False)
                            .NoteText = ini.GetKeyText(sec, "Notes", "")
                            .NoteVisible = CBool(ini.GetKeyText(sec, "NoteVisible", CStr(True)))
                            .NotePosition = CType(CInt(ini.GetKeyText(sec, "NotePosition", CStr(enumNotePosition.BL))), enumNotePosition)
                            .NoteAlignment = CType(CInt(ini.GetKeyText(sec, "NoteAlignment", CStr(enumNoteAlignment.Left))), enumNoteAlignment)
                            .NoteBorder = CBool(ini.GetKeyText(sec, "NoteBorder", CStr(True)))
                            LoadFont(.NoteFont, ini, sec, "Note", False)
                            .FillColor = Color.FromName(ini.GetKeyText(sec, "BackgroundColor", SystemColors.Info.Name))
                            .ZoomOption = CType(CInt(ini.GetKeyText(sec, "ZoomOption", CStr(enumZoomOptions.Both))), enumZoomOptions)
                            .ScrollBars = CBool(ini.GetKeyText(sec, "ScrollBars", CStr(False)))
                            .ShowPoints = CBool(ini.GetKeyText(sec, "ShowPoints", CStr(True)))
                            .LineType = CType(CInt(ini.GetKeyText(sec, "LineType", CStr(clsGraphOptions.enumLineType.Auto))), clsGraphOptions.enumLineType)
                            .LineWidth = CSng(ini.GetKeyText(sec, "LineWidth", CStr(1)))
                            .SymbolSize = CSng(ini.GetKeyText(sec, "SymbolSize", CStr(4)))
                            .SymbolFill = CBool(ini.GetKeyText(sec, "SymbolFill", CStr(True)))
                            ' The default formats are rebuilt from the GraphN-SeriesJ sections.
                            ' Sections that are missing are skipped, so the list can be shorter
                            ' than NumSeries. Each format is held as a clsSeriesTimeSeries that is
                            ' never plotted and only supplies style values.
                            .DefaultSeriesFormats.Clear()

                            For j = 0 To CInt(ini.GetKeyText(sec, "NumSeries", CStr(0))) - 1
                                ' sec is overwritten here and still names the last series section
                                ' after this loop. Code added below that reads graph-level keys
                                ' must set sec back to "Graph" & i. The axis sections below build
                                ' their own names, so they are not affected.
                                sec = "Graph" & i & "-Series" & j
                                If ini.GetSectionNames.Contains(sec) Then
                                    Dim newFormat As New clsSeriesTimeSeries(.Zed)
                                    With newFormat
                                        .SmoothCurve = CBool(ini.GetKeyText(sec, "SmoothCurve", CStr(False)))
                                        .LineColor = Color.FromName(ini.GetKeyText(sec, "LineColor", .LineColor.Name))
                                        .LineType = CType(CInt(ini.GetKeyText(sec, "LineType", CStr(0))), clsSeries.enumLineType)
                                        .LineWidth = CSng(ini.GetKeyText(sec, "LineWidth", CStr(1)))
                                        .SymbolFill = CBool(ini.GetKeyText(sec, "SymbolFill", CStr(False)))
                                        .SymbolType = CType(CInt(ini.GetKeyText(sec, "SymbolType", CStr(.SymbolType))), enumSymbolType)
                                        ' The symbol border and fill colours default to the line
                                        ' colour that was just read. A series saved without these
                                        ' keys therefore draws its symbols in its line colour.
                                        .SymbolBorderColor = Color.FromName(ini.GetKeyText(sec, "SymbolBorderColor", .LineColor.Name))
                                        .SymbolFillColor = Color.FromName(ini.GetKeyText(sec, "SymbolFillColor", .LineColor.Name))
                                        .SymbolSize = CSng(ini.GetKeyText(sec, "SymbolSize", CStr(6)))
                                    End With
                                    .DefaultSeriesFormats.Add(newFormat)
                                End If
                            Next
                        End With
                        With ActiveGraphTab()
                            If .GraphType = enumGraphType.TimeSeries Then
                                ' Formats are copied onto the tab's existing series by position,
                                ' and only for time-series graphs. Example: 5 series and 3 formats
                                ' restyle series 0 to 2, and series 3 and 4 keep their look.
                                For j = 0 To Math.Min(.Series.Count, .GraphOptions.DefaultSeriesFormats.Count) - 1
                                    Dim SeriesFormat As clsSeriesTimeSeries =
                                        CType(.GraphOptions.DefaultSeriesFormats(j), clsSeriesTimeSeries)
                                    With .Series(j)
                                        .SmoothCurve = SeriesFormat.SmoothCurve
                                        .LineColor = SeriesFormat.LineColor
                                        .LineType = SeriesFormat.LineType
                                        .LineWidth = SeriesFormat.LineWidth
                                        .SymbolFill = SeriesFormat.SymbolFill
                                        .SymbolType = SeriesFormat.SymbolType
                                        .SymbolSize = SeriesFormat.SymbolSize
                                        .SymbolBorderColor = SeriesFormat.SymbolBorderColor
                                        .SymbolFillColor = SeriesFormat.SymbolFillColor
                                    End With
                                Next
                            End If
                        End With

                        'Load Axes
                        For j = 1 To 2
                            ' Choose picks XAxis for j = 1 and X2Axis for j = 2, and YAxis or
                            ' Y2Axis in the same way. There are five Y axes per side, index 0 to
                            ' 4. This gives section names such as Graph0-XAxis2 and
                            ' Graph0-YAxis1_3, the same names that SaveSettings writes.
                            Dim axis As New clsAxis(.Zed, Choose(j, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), 0, ActiveGraphTab.GraphOptions.FontScaleFactor)
                            LoadAxis(axis, ini, String.Format("Graph{0}-XAxis{1}", i, j), True, False)
                            For k As Integer = 0 To 4
                                axis = New clsAxis(.Zed, Choose(j, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), k, ActiveGraphTab.GraphOptions.FontScaleFactor)
                                LoadAxis(axis, ini, String.Format("Graph{0}-YAxis{1}_{2}", i, j, k), True, False)
                            Next
                        Next
                        EnableMenus()
                        EnableGraphMenus()

                        ' Depth, width and probability graphs have their profile scales
                        ' recomputed. AxisChange then recalculates the ZedGraph scales, and
                        ' Refresh redraws the control.
                        Select Case .GraphType
                            Case enumGraphType.Depth, enumGraphType.Width, enumGraphType.Probability
                                .ResetProfileScales()
                        End Select
                        .Zed.AxisChange()
                        .Zed.Refresh()
                    End With
                Next
            Else
                ' Missing items are joined with a literal backslash-n. The warning below turns
                ' these into line breaks only when the list is shown.
                Dim NotFoundList As String = ""
                ' Becomes True when any table in the file has no ProjectName. From then on, every
                ' table series is looked up by its table name alone (see NewTableKey below).
                Dim IsBackedUp As Boolean

                'Load Tables
                Do
                    ' Each pass of this loop clears all tabs and tables and reopens every table
                    ' from the file. The loop repeats only when some tables were not found and the
                    ' user chooses to browse for them. Setting NewFromTemplate at the end of a
                    ' pass makes the next pass show the verify dialog.
                    LoadingSettings = True
                    ' Every tab page except the last one is disposed and removed. The loop runs
                    ' backwards, so removing a page does not shift the indices still to be
                    ' visited.
                    For i = TabGraph.TabCount - 2 To 0 Step -1
                        ActiveGraphTab(i).Dispose()
                        TabGraph.TabPages.RemoveAt(i)
                    Next
                    OpenTables.Clear()
                    GC.Collect()

                    NotFoundList = ""

                    ' The arrays are indexed by table number. When NumTables is 0 the upper bound
                    ' is -1, which VB accepts as an empty array, so the loops below simply do not
                    ' run.
                    Dim TableType(NumTables - 1) As clsTable.enumTableType
                    Dim RelativePath(NumTables - 1) As String  'Relative Path to Table
                    Dim DataSource(NumTables - 1) As String  'Absolute path to data source (DB file or DB directory)
                    Dim DatabaseType(NumTables - 1) As String
                    Dim DatabaseName(NumTables - 1) As String
                    Dim TableName(NumTables - 1) As String
                    Dim TableFile(NumTables - 1) As String
                    Dim SqlString(NumTables - 1) As String
                    Dim ResultCheckSum(NumTables - 1) As Double
                    Dim ProjectName(NumTables - 1) As String
                    Dim ShortName(NumTables - 1) As String
                    Dim Calibrations(NumTables - 1) As clsCalibration
                    ' Column 0 holds the table index of a calibration's measured table and column
                    ' 1 that of its simulated table. Both default to 0 until a name match sets
                    ' them.
                    Dim MeasuredSimulated(NumTables - 1, 1) As Integer
                    IsBackedUp = False
                    For i = 0 To NumTables - 1
                        sec = "Table" & i
                        TableType(i) = CType(CInt(ini.GetKeyText(sec, "TableType", CStr(2))), clsTable.enumTableType)
                        RelativePath(i) = ini.GetKeyText(sec, "RelativePath", "")
                        ' When no DataSource key is present, the relative path is used in its
                        ' place.
                        DataSource(i) = ini.GetKeyText(sec, "DataSource", RelativePath(i))
                        DatabaseType(i) = ini.GetKeyText(sec, "DatabaseType")
                        DatabaseName(i) = ini.GetKeyText(sec, "DatabaseName")
                        TableName(i) = ini.GetKeyText(sec, "TableName")
                        TableFile(i) = ini.GetKeyText(sec, "TableFile")
                        SqlString(i) = ini.GetKeyText(sec, "SqlString")
                        ResultCheckSum(i) = Val(ini.GetKeyText(sec, "ResultCheckSum", CStr(0)))
                        ProjectName(i) = ini.GetKeyText(sec, "ProjectName", "")
                        Calibrations(i) = New clsCalibration("")
                        ' ShortName is the key the table was saved under: "Project<Tab>Table", or
                        ' just the table name when there is no project. Series use the same form
                        ' when they look up their table.
                        If ProjectName(i) = "" Then
                            ShortName(i) = TableName(i)
                            IsBackedUp = True
                        Else
                            ShortName(i) = ProjectName(i) & vbTab & TableName(i)
                        End If
                    Next
                    ' Calibrations are read in a second pass, after every TableName is known.
                    ' Their measured and simulated tables are matched to table numbers by name.
                    ' When several tables share a name the last match wins, and a calibration with
                    ' no match keeps index 0.
                    For i = 0 To NumTables - 1
                        If TableType(i) = clsTable.enumTableType.Calibration Then
                            sec = "Table" & i
                            Calibrations(i).LoadSettings(ini, sec)
                            For j As Integer = 0 To NumTables - 1
                                If Calibrations(i).tblMeasured IsNot Nothing Then
                                    If Calibrations(i).tblMeasured.TableName.ToString = TableName(j) Then
                                        MeasuredSimulated(i, 0) = j
                                    End If
                                End If
                                If Calibrations(i).tblSimulated IsNot Nothing Then
                                    If Calibrations(i).tblSimulated.TableName.ToString = TableName(j) Then
                                        MeasuredSimulated(i, 1) = j
                                    End If
                                End If
                            Next
                        End If
                    Next

                    'Verify Tables

                    If NewFromTemplate And NumTables > 0 Then
                        ' The dialog is filled only when opening from a template or after the user
                        ' chooses to browse. Hidden columns 0 to 5 carry the raw values that are
                        ' copied back on OK. Columns 6 and 7 show the location, column 8 shows
                        ' whether it exists, and column 9 is a browse button. Calibration tables
                        ' get no row, so grid rows and table numbers drift apart.
                        Dim frmVerify As New frmVerifyTables
                        With frmVerify
                            Dim Editor As New DGVEditor(.dgTables)
                            ' The headings are one string with "~" between columns. Both "Table
                            ' Name" entries are needed, because column 3 is the hidden raw value
                            ' and column 7 is the displayed one.
                            Editor.SetHeadings(
                                "Table Type~Rel Path~DataSource~Table Name~Table File~Proj Name~Directory or Database Name~" &
                                "Table Name~Found~Browse...", False, 0, False)
                            Editor.SetColumnFormat(tcComboBox, 8, False)
                            Editor.SetColumnFormat(tcButton, 9, False)
                            For j As Integer = 0 To 5
                                .dgTables.Columns(j).Visible = False
                            Next
                            .dgTables.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            .dgTables.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .dgTables.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                            .dgTables.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .dgTables.Columns(8).ValueType = GetType(Boolean)
                            .dgTables.Columns(8).ReadOnly = True
                            .dgTables.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                            .dgTables.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                            With .dgTables
                                For i = 0 To NumTables - 1
                                    If TableType(i) = clsTable.enumTableType.Calibration Then Continue For
                                    .Rows.Add(TableType(i), RelativePath(i), DataSource(i), TableName(i), TableFile(i), ProjectName(i))
                                    Select Case TableType(i)
                                        Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
                                            .Item(6, .RowCount - 1).Value = ProjectName(i)
                                            .Item(7, .RowCount - 1).Value = TableName(i)
                                            Dim tbl As New clsTable()
                                            tbl.CreateWRDBTable(ProjectName(i), TableType(i))

                                            ' A WRDB project row counts as found only when the
                                            ' project opens and its database contains the table
                                            ' name. Without a project the AndAlso chain stops at
                                            ' the first false test, so the grid shows False.
                                            .Item(8, .RowCount - 1).Value = (tbl IsNot Nothing AndAlso tbl.WRDBProject IsNot Nothing AndAlso tbl.WRDBProject.DB.TableExists(TableName(i)))
                                        Case clsTable.enumTableType.Folder
                                            .Item(6, .RowCount - 1).Value = DataSource(i)
                                            .Item(7, .RowCount - 1).Value = TableFile(i)
                                            ' For a folder table the found test combines the
                                            ' folder and the file name with a backslash. For a
                                            ' database file only the file itself is tested.
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(DataSource(i) & "\" & TableFile(i))
                                        Case clsTable.enumTableType.DatabaseFile
                                            .Item(6, .RowCount - 1).Value = DataSource(i)
                                            .Item(7, .RowCount - 1).Value = TableFile(i)
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(DataSource(i))
                                        Case clsTable.enumTableType.WRDBData
                                            .Item(6, .RowCount - 1).Value = DataSource(i)
                                            .Item(7, .RowCount - 1).Value = "(All Files)"
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.DirectoryExists(DataSource(i))
                                        Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                                            ' A BMD source is one file path, split here into its
                                            ' folder and file name for display. The found test
                                            ' uses the full path.
                                            .Item(6, .RowCount - 1).Value = Path.GetDirectoryName(DataSource(i))
                                            .Item(7, .RowCount - 1).Value = Path.GetFileName(DataSource(i))
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(DataSource(i))
                                    End Select
                                Next
                            End With
                        End With
                        WriteProgress(Me)
                        ' On OK the edited hidden columns are copied back to the table arrays, and
                        ' j walks the grid rows while i skips the calibration tables. SqlString
                        ' and ResultCheckSum are cleared because the chosen table may not be the
                        ' one the query was saved for.
                        If frmVerify.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            With frmVerify.dgTables
                                Dim j As Integer = 0
                                For i = 0 To NumTables - 1
                                    If TableType(i) = clsTable.enumTableType.Calibration Then Continue For
                                    TableType(i) = CType(.Item(0, j).Value, clsTable.enumTableType)
                                    RelativePath(i) = CStr(.Item(1, j).Value)
                                    DataSource(i) = CStr(.Item(2, j).Value)
                                    TableName(i) = CStr(.Item(3, j).Value)
                                    TableFile(i) = CStr(.Item(4, j).Value)
                                    ProjectName(i) = CStr(.Item(5, j).Value)
                                    SqlString(i) = ""
                                    ResultCheckSum(i) = 0
                                    j += 1
                                Next
                            End With
                        Else
                            ' On Cancel the load is abandoned and a single empty graph tab is left
                            ' in front of the last page. The Finally block still resets
                            ' LoadingSettings and the status bar.
                            With TabGraph
                                For i = .TabCount - 2 To 0 Step -1
                                    .TabPages.RemoveAt(i)
                                Next
                                .TabPages.Insert(0, "")
                                AddGraphTab(.TabPages(0), Nothing)
                                .SelectedIndex = 0
                            End With
                            frmVerify.Dispose()
                            Exit Sub
                        End If
                        frmVerify.Dispose()
                        frmVerify = Nothing
                    End If

                    ' A table that fails to open is never added to OpenTables. OpenTables can
                    ' therefore hold fewer entries than NumTables, and the missing location is
                    ' appended to NotFoundList for the prompt after the loop.
                    For i = 0 To NumTables - 1
                        WriteProgress(Me, i, NumTables - 1, "Loading table: {0} (click status bar to cancel)...", TableName(i))
                        ' Cancelling returns with whatever tables and tabs exist at that moment.
                        ' Finally then refreshes the menus and the lists from that partial state.
                        If _IsLoadCancelled Then Exit Sub

                        sec = "Table" & i
                        Dim tbl As New clsTable(GroupFileName, ExpertMode)

                        With tbl
                            WriteProgress(Me, i, NumTables - 1, "Loading table: {0} (click status bar to cancel)...", TableName(i))
                            If _IsLoadCancelled Then Exit Sub
                            Select Case TableType(i)
                                ' Only WRDB 5 and 6 tables get their query and checksum restored
                                ' before CreateTempData runs. The same three values are assigned
                                ' to every opened table again after the Select.
                                Case clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
                                    If Not .CreateWRDBTable(ProjectName(i), TableType(i)) Then
                                        NotFoundList &= ProjectName(i) & "\n"
                                        Continue For
                                    End If
                                    .TableName = TableName(i)
                                    .SqlString = SqlString(i)
                                    .ResultCheckSum = ResultCheckSum(i)
                                    .CreateTempData()
                                Case clsTable.enumTableType.WRDB4
                                    If Not .CreateWRDBTable(ProjectName(i), TableType(i)) Then
                                        NotFoundList &= ProjectName(i) & "\n"
                                        Continue For
                                    End If
                                Case clsTable.enumTableType.BMD
                                    Dim FileKey As String = DataSource(i)
                                    If Not .CreateBMDTable(FileKey, RelativePath(i)) Then
                                        NotFoundList &= FileKey & "\n"
                                        Continue For
                                    End If
                                Case clsTable.enumTableType.BMD2
                                    Dim FileKey As String = DataSource(i)
                                    If Not .CreateBMD2Table(FileKey, RelativePath(i)) Then
                                        NotFoundList &= FileKey & "\n"
                                        Continue For
                                    End If
                                Case clsTable.enumTableType.WRDBData
                                    Dim FileKey As String = DataSource(i)
                                    If Not .CreateWRDBDataTable(FileKey, RelativePath(i)) Then
                                        NotFoundList &= FileKey & "\n"
                                        Continue For
                                    End If
                                Case clsTable.enumTableType.DatabaseFile
                                    If Not .CreateDatabaseFileTable(DataSource(i), TableFile(i), RelativePath(i)) Then
                                        NotFoundList &= Path.Combine(DataSource(i), TableFile(i)) & "\n"
                                        Continue For
                                    End If
                                Case clsTable.enumTableType.Folder
                                    If Not .CreateDatabaseFileTable(DataSource(i), TableFile(i), RelativePath(i)) Then
                                        NotFoundList &= Path.Combine(DataSource(i), TableFile(i)) & "\n"
                                        Continue For
                                    End If
                                Case clsTable.enumTableType.Calibration
                                    If Not .CreateCalibrationTable(Calibrations(i)) Then
                                        NotFoundList &= Calibrations(i).Name & "\n"
                                        Continue For
                                    End If
                                ' External and Database tables that fail are skipped without
                                ' adding anything to NotFoundList. They never trigger the browse
                                ' prompt.
                                Case clsTable.enumTableType.External
                                    If Not .CreateExternalTable(DataSource(i), TableFile(i)) Then Continue For
                                Case clsTable.enumTableType.Database
                                    Dim DatabaseTypeEnum As clsDB.enumDBType = clsDB.enumDBType.MSAccess
                                    ' The database type is stored as the enum member's name, and
                                    ' TryParse turns it back. A name that does not parse skips the
                                    ' table, and DatabaseTypeEnum keeps no meaning in that case.
                                    If Not [Enum].TryParse(DatabaseType(i), DatabaseTypeEnum) Then
                                        Continue For
                                    End If
                                    If Not .CreateDatabaseTable(DatabaseTypeEnum, DataSource(i), DatabaseName(i), TableName(i)) Then
                                        Continue For
                                    End If
                                Case Else
                                    ' An unknown table type throws. The outer Catch then shows the
                                    ' read error, and the rest of the load is abandoned.
                                    Throw New ApplicationException("Invalid TableType encountered: " & CStr(TableType(i)))
                            End Select
                        End With

                        If tbl.IsConvertedDB Then
                            tbl.TableName = "[" & Path.GetFileNameWithoutExtension(tbl.TableFile) & "#TXT]"
                        End If
                        ' The saved table name, query and checksum are put back on every opened
                        ' table, whatever its type.
                        tbl.TableName = TableName(i)
                        tbl.SqlString = SqlString(i)
                        tbl.ResultCheckSum = ResultCheckSum(i)
                        ' The key is the table's saved ShortName, and the value is
                        ' project<Tab>table as actually opened. When two tables share a saved key,
                        ' the first one is kept. Series lookups and the _IsModified test below
                        ' both rely on this map.
                        If Not dictInitTables.ContainsKey(ShortName(i)) Then
                            dictInitTables.Add(ShortName(i), tbl.ProjectName & vbTab & tbl.TableName)
                        End If
                        OpenTables.Add(tbl)
                    Next

                    ' Once all tables are open, each calibration's measured and simulated tables
                    ' are replaced by the open table objects at the indices found earlier. A side
                    ' is relinked only if the calibration loaded one.
                    For i = 0 To NumTables - 1
                        If i > OpenTables.Count - 1 Then Continue For
                        If OpenTables(i).Calibration IsNot Nothing Then
                            With OpenTables(i).Calibration
                                If .tblMeasured IsNot Nothing Then
                                    .tblMeasured = OpenTables(MeasuredSimulated(i, 0))
                                End If
                                If .tblSimulated IsNot Nothing Then
                                    .tblSimulated = OpenTables(MeasuredSimulated(i, 1))
                                End If

                            End With
                        End If
                    Next

                    WriteProgress(Me)
                    ' The loop ends when nothing is missing or the user answers anything but OK.
                    ' In the list, "#" is shown as "." and the "\n" separators become carriage
                    ' returns. Backslashes in paths are doubled before the text goes to
                    ' WarningMsg.
                    If NotFoundList = "" OrElse
                        WarningMsg("One or more data tables or WRDB Projects identified in the .Graph file " _
                        & "could not be loaded:\n\n{0}\n" _
                        & "Do you want to browse to select the missing data tables?\n\n" _
                        & "If you click 'Cancel', all series associated with the missing tables will be omitted.",
                         NotFoundList.Replace("#", ".").Replace("\n", vbCr).Replace("\", "\\")) <> Windows.Forms.DialogResult.OK Then
                        Exit Do
                    End If
                    ' Choosing to browse sends the loop round again. It clears everything, reopens
                    ' all tables and this time shows the verify dialog.
                    NewFromTemplate = True
                Loop

                ' The graph tabs are then built. The index of the last graph tab is TabCount - 2,
                ' because the last page is not a graph. Example: with only the last page left,
                ' graph 0 is inserted before it, and graph 1 is inserted after graph 0.
                Dim NumTabs As Integer = CInt(ini.GetKeyText("Graphs", "NumGraphs", CStr(1)))
                For i = 0 To NumTabs - 1
                    With TabGraph
                        If i > .TabCount - 2 Then
                            LoadingSettings = True
                            ' A new tab is inserted just before the last page and selected at
                            ' once, so the SelectedTab rename below applies to it.
                            .TabPages.Insert(.TabCount - 1, "Graph " & CStr(.TabCount - 1))
                            AddGraphTab(.TabPages.Item(.TabCount - 2), Nothing)
                            .SelectedIndex = .TabCount - 2
                            .TabPages(.TabCount - 2).ImageIndex = 0
                            ResetAnimationLimits()
                            ActiveGraphTab.Reset()
                            ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                            SetTabTooltip()
                        End If
                    End With
                    With ActiveGraphTab(i)
                        'Load Title
                        sec = "Graph" & i
                        .Name = ini.GetKeyText(sec, "Name", "Graph " & CStr(i + 1))

                        TabGraph.SelectedTab.Text = .Name
                        ' The graph type has to be set before any series is created. It decides
                        ' which series class a calculated series gets, and which extra options a
                        ' table series receives.
                        .GraphType = CType(CInt(ini.GetKeyText(sec, "GraphType", CStr(0))), enumGraphType)

                        .Zed.IsShowPointValues = CBool(ini.GetKeyText(sec, "ShowPointValues", CStr(True)))
                        .ProfileXPlot = CType(CInt(ini.GetKeyText(sec, "ProfileXPlot", CStr(0))), enumProfileXPlot)

                        .Reset()
                        .ZoomExtents(Nothing, Nothing)
                        EnableMenus()
                        EnableGraphMenus()

                        'Load graph Options
                        With .GraphOptions
                            .GraphTitle = ini.GetKeyText(sec, "Title", "")
                            .AutoGraphTitle = CBool(ini.GetKeyText(sec, "AutoTitle", CStr(True)))
                            LoadFont(.TitleFont, ini, sec, "Title", True)
                            .UseFontScaleFactor = CBool(ini.GetKeyText(sec, "UseFontScaleFactor", CStr(False)))
                            .LegendPos = CType(CInt(ini.GetKeyText(sec, "LegendPosition", CStr(ZedGraph.LegendPos.BottomCenter))), ZedGraph.LegendPos)
                            .LegendReversed = CBool(ini.GetKeyText(sec, "LegendReversed", CStr(False)))
                            .LegendVisible = CBool(ini.GetKeyText(sec, "LegendVisible", CStr(True)))
                            .LegendBorder = CBool(ini.GetKeyText(sec, "LegendBorder", CStr(True)))
                            LoadFont(.LegendFont, ini, sec, "Legend", True)
                            .NoteText = ini.GetKeyText(sec, "Notes", "")
                            .NoteVisible = CBool(ini.GetKeyText(sec, "NoteVisible", CStr(True)))
                            .NotePosition = CType(CInt(ini.GetKeyText(sec, "NotePosition", CStr(enumNotePosition.BL))), enumNotePosition)
                            .NoteAlignment = CType(CInt(ini.GetKeyText(sec, "NoteAlignment", CStr(enumNoteAlignment.Left))), enumNoteAlignment)
                            .NoteBorder = CBool(ini.GetKeyText(sec, "NoteBorder", CStr(True)))
                            LoadFont(.NoteFont, ini, sec, "Note", True)
                            .FillColor = Color.FromName(ini.GetKeyText(sec, "BackgroundColor", SystemColors.Info.Name))
                            .ZoomOption = CType(CInt(ini.GetKeyText(sec, "ZoomOption", CStr(enumZoomOptions.Both))), enumZoomOptions)
                            .ScrollBars = CBool(ini.GetKeyText(sec, "ScrollBars", CStr(False)))
                            .ShowPoints = CBool(ini.GetKeyText(sec, "ShowPoints", CStr(True)))
                        End With

                        .ProfileXPlot = CType(CInt(ini.GetKeyText(sec, "ProfileXPlot", CStr(0))), enumProfileXPlot)
                        .AnimationInfo.TimeStep = CInt(ini.GetKeyText(sec, "TimeStep", CStr(60)))

                        Dim j As Integer, NumSeries As Integer

                        'Add Graph Series
                        NumSeries = CInt(ini.GetKeyText(sec, "NumSeries", CStr(0)))
                        ' NotFoundList is reused for each tab to collect the series that could not
                        ' be attached.
                        NotFoundList = ""
                        For j = 0 To NumSeries - 1
                            sec = "Graph" & i & "-Series" & j
                            ' Series sections absent from the file are skipped, so NumSeries is
                            ' only an upper bound on how many series get loaded.
                            If ini.GetSectionNames.Contains(sec) Then
                                Dim StationID As String = ini.GetKeyText(sec, "StationID", "")
                                Dim PCode As String = ini.GetKeyText(sec, "PCode", "")
                                ' A series without a DateTime key gets the current time, as text
                                ' in the current culture. The CDate call further down reads it
                                ' back in that culture.
                                Dim DateTime As String = ini.GetKeyText(sec, "DateTime", CStr(Now))
                                Dim TimeWindow As Integer = CInt(ini.GetKeyText(sec, "TimeWindow", CStr(0)))
                                Dim AggPeriod As Integer = CInt(ini.GetKeyText(sec, "AggregationPeriod", CStr(0)))
                                Dim Units As String = ini.GetKeyText(sec, "Units", "")
                                Dim StationList As String = ini.GetKeyText(sec, "StationList", "")
                                Dim PCodeList As String = ini.GetKeyText(sec, "PCodeList", "")
                                Dim DateList As String = ini.GetKeyText(sec, "DateList", "")
                                Dim IsCalc As Boolean = CBool(ini.GetKeyText(sec, "IsCalc", "False"))
                                Dim YAxis As Integer = CInt(ini.GetKeyText(sec, "YAxis", CStr(0)))
                                Dim YAxisIndex As Integer = CInt(ini.GetKeyText(sec, "YAxisIndex", CStr(0)))
                                Dim StatsText As String = ini.GetKeyText(sec, "StatsText", "")
                                Dim StatsPosition As Integer = CInt(ini.GetKeyText(sec, "StatsPosition", CStr(enumNotePosition.BL)))
                                Dim StatsAlignment As Integer = CInt(ini.GetKeyText(sec, "StatsAlignment", CStr(enumNoteAlignment.Left)))
                                Dim StatsVisible As Boolean = CBool(ini.GetKeyText(sec, "StatsVisible", CStr(False)))
                                Dim StatsBorder As Boolean = CBool(ini.GetKeyText(sec, "StatsBorder", CStr(True)))
                                ' Stats text uses 8 pt Tahoma unless the section has Stats font
                                ' keys, which LoadFont then applies.
                                Dim StatsFont As Font = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point)
                                LoadFont(StatsFont, ini, sec, "Stats", True)

                                'Setup for Profile, Probability, & Scatter Graphs
                                Dim ProfXPlot As String = ini.GetKeyText(sec, "ProfXPlot", CStr(0))
                                Dim ProbOption As String = ini.GetKeyText(sec, "ProbOption", CStr(0))
                                Dim StationIDX As String = ini.GetKeyText(sec, "StationIDX", "")
                                Dim PCodeX As String = ini.GetKeyText(sec, "PCodeX", "")
                                Dim PCodeListX As String = ini.GetKeyText(sec, "PCodeListX", "")

                                ' Calculated series have no source table. Their class follows the
                                ' graph type, and their points come from the file itself. A graph
                                ' type not listed here adds no series.
                                If IsCalc Then
                                    Select Case .GraphType
                                        Case enumGraphType.TimeSeries
                                            .Series.Add(New clsSeriesTimeSeries(.Zed))
                                        Case enumGraphType.Profile
                                            .Series.Add(New clsSeriesLongProfile(.Zed))
                                        Case enumGraphType.Depth
                                            .Series.Add(New clsSeriesDepthProfile(.Zed))
                                        Case enumGraphType.Width
                                            .Series.Add(New clsSeriesWidthProfile(.Zed))
                                        Case enumGraphType.Scatter
                                            .Series.Add(New clsSeriesScatter(.Zed))
                                        Case enumGraphType.Probability
                                            .Series.Add(New clsSeriesProbability(.Zed))
                                        Case enumGraphType.Histogram
                                            .Series.Add(New clsSeriesHistogram(.Zed))
                                        Case enumGraphType.FlowDuration
                                            .Series.Add(New clsSeriesFlowDuration(.Zed))
                                    End Select
                                    If .Series.Count = 0 Then
                                        Continue For
                                    End If
                                    With .Series(.Series.Count - 1)
                                        .StationID = StationID
                                        .PCode = PCode
                                        .DateTime = DateTime
                                        .TimeWindow = CType(TimeWindow, enumTimeWindow)
                                        .AggregationPeriod = CType(AggPeriod, enumAggregationPeriod)
                                        ' A BMD time window sets the active tab's animation time
                                        ' step to 0. This overrides the TimeStep read for the
                                        ' graph above.
                                        If .TimeWindow = enumTimeWindow.BMD Then ActiveGraphTab.AnimationInfo.TimeStep = 0
                                        .StationList = StationList
                                        .PCodeList = PCodeList
                                        .DateList = DateList
                                        .YAxis = CType(YAxis, clsSeries.enumYAxis)
                                        .YAxisIndex = CType(YAxisIndex, clsSeries.enumYAxisIndex)
                                        .StatsAlignment = CType(StatsAlignment, enumNoteAlignment)
                                        .StatsBorder = StatsBorder
                                        .StatsFont = StatsFont
                                        .StatsPosition = CType(StatsPosition, enumNotePosition)
                                        .StatsText = StatsText
                                        .StatsVisible = StatsVisible

                                        .IsCalc = IsCalc
                                        Dim XPoints() As String, YPoints() As String
                                        ' CalcPointsX and CalcPointsY are comma lists paired by
                                        ' position and read with Val, which expects "." decimals.
                                        ' Example: "0,1.5,3" and "2,4,6" give the points (0,2),
                                        ' (1.5,4) and (3,6).
                                        XPoints = ini.GetKeyText(sec, "CalcPointsX").Split(CChar(","))
                                        YPoints = ini.GetKeyText(sec, "CalcPointsY").Split(CChar(","))
                                        For k As Integer = 0 To XPoints.Length - 1
                                            .ZedCurve.AddPoint(Val(XPoints(k)), Val(YPoints(k)))
                                        Next
                                        .Label = ini.GetKeyText(sec, "Label", .Label)
                                        .AutoLabel = CBool(ini.GetKeyText(sec, "AutoLabel", CStr(.AutoLabel)))
                                        .XAxis = CType(CInt(ini.GetKeyText(sec, "XAxis", CStr(0))), clsSeries.enumXAxis)
                                        .SmoothCurve = CBool(ini.GetKeyText(sec, "SmoothCurve", CStr(False)))
                                        .LineColor = Color.FromName(ini.GetKeyText(sec, "LineColor", .LineColor.Name))
                                        .LineType = CType(CInt(ini.GetKeyText(sec, "LineType", CStr(0))), clsSeries.enumLineType)
                                        .LineWidth = CSng(ini.GetKeyText(sec, "LineWidth", CStr(1)))
                                        .SymbolFill = CBool(ini.GetKeyText(sec, "SymbolFill", CStr(False)))
                                        .SymbolType = CType(CInt(ini.GetKeyText(sec, "SymbolType", CStr(.SymbolType))), clsSeries.enumSymbolType)
                                        .SymbolBorderColor = Color.FromName(ini.GetKeyText(sec, "SymbolBorderColor", .SymbolBorderColor.Name))
                                        .SymbolFillColor = Color.FromName(ini.GetKeyText(sec, "SymbolFillColor", .SymbolFillColor.Name))
                                        .SymbolSize = CSng(ini.GetKeyText(sec, "SymbolSize", CStr(6)))
                                        .Visible = CBool(ini.GetKeyText(sec, "Visible", "True"))
                                    End With
                                Else
                                    ' A table series is matched by key. The key is the table name
                                    ' alone when the file had any table without a project, and
                                    ' project<Tab>table otherwise. If that key was opened under a
                                    ' different project or table, dictInitTables redirects the
                                    ' search. Example: a series saved against ProjA<Tab>Flow but
                                    ' opened as ProjB<Tab>Flow now searches ProjB.
                                    Dim ProjectName As String = ini.GetKeyText(sec, "ProjectName", "")
                                    Dim TableName As String = ini.GetKeyText(sec, "TableName")

                                    Dim NewTableKey As String = ProjectName & vbTab & TableName

                                    If IsBackedUp Or ProjectName = "" Then
                                        NewTableKey = TableName
                                    Else
                                        NewTableKey = ProjectName & vbTab & TableName
                                    End If

                                    If dictInitTables.ContainsKey(NewTableKey) Then
                                        ProjectName = dictInitTables(NewTableKey).Split(CChar(vbTab)).ElementAt(0)
                                        TableName = dictInitTables(NewTableKey).Split(CChar(vbTab)).ElementAt(1)
                                    End If

                                    For Each tbl As clsTable In OpenTables
                                        ' The project must match exactly. The table names may
                                        ' match after "#" becomes "." and both sides go through
                                        ' RemoveBrackets, or the opened name in upper case without
                                        ' "#TXT" may equal the saved name in upper case. Several
                                        ' open tables can match, and the first one that accepts
                                        ' the series ends the search.
                                        If tbl.ProjectName = ProjectName And (RemoveBrackets(tbl.TableName.Replace("#", ".")) = RemoveBrackets(TableName.Replace("#", ".")) Or tbl.TableName.ToUpper.Replace("#TXT", "") = TableName.ToUpper) Then
                                            ' A successful AddSeries appends the new series last,
                                            ' which is why it is fetched by Count - 1. A failure
                                            ' records the table, station and PCode and moves on to
                                            ' the next matching table.
                                            If .AddSeries(tbl, StationID, PCode, CDate(DateTime), CType(TimeWindow, enumTimeWindow), CType(AggPeriod, enumAggregationPeriod), StationList, PCodeList, DateList, CType(YAxis, clsSeries.enumYAxis), CType(YAxisIndex, clsSeries.enumYAxisIndex), False, Nothing) Then
                                                Dim NewSeries As clsSeries = .Series(.Series.Count - 1)
                                                With NewSeries
                                                    .Label = ini.GetKeyText(sec, "Label", .Label)
                                                    .AutoLabel = CBool(ini.GetKeyText(sec, "AutoLabel", CStr(.AutoLabel)))
                                                    .XAxis = CType(CInt(ini.GetKeyText(sec, "XAxis", CStr(0))), clsSeries.enumXAxis)
                                                    .SmoothCurve = CBool(ini.GetKeyText(sec, "SmoothCurve", CStr(False)))
                                                    .LineColor = Color.FromName(ini.GetKeyText(sec, "LineColor", .LineColor.Name))
                                                    .LineType = CType(CInt(ini.GetKeyText(sec, "LineType", CStr(0))), clsSeries.enumLineType)
                                                    .LineWidth = CSng(ini.GetKeyText(sec, "LineWidth", CStr(1)))
                                                    .SymbolFill = CBool(ini.GetKeyText(sec, "SymbolFill", CStr(False)))
                                                    .SymbolType = CType(CInt(ini.GetKeyText(sec, "SymbolType", CStr(.SymbolType))), clsSeries.enumSymbolType)
                                                    .SymbolBorderColor = Color.FromName(ini.GetKeyText(sec, "SymbolBorderColor", .SymbolBorderColor.Name))
                                                    .SymbolFillColor = Color.FromName(ini.GetKeyText(sec, "SymbolFillColor", .SymbolFillColor.Name))
                                                    .SymbolSize = CSng(ini.GetKeyText(sec, "SymbolSize", CStr(6)))
                                                    .Visible = CBool(ini.GetKeyText(sec, "Visible", "True"))
                                                    .StatsAlignment = CType(StatsAlignment, enumNoteAlignment)
                                                    .StatsBorder = StatsBorder
                                                    .StatsFont = StatsFont
                                                    .StatsPosition = CType(StatsPosition, enumNotePosition)
                                                    .StatsText = StatsText
                                                    .StatsVisible = StatsVisible
                                                    .IsCalc = IsCalc

                                                    ' Profile, probability and scatter series get their
                                                    ' extra axis or option settings before GetData.
                                                    ' GetData reloads the points under those settings.
                                                    Select Case ActiveGraphTab.GraphType
                                                        Case enumGraphType.Profile
                                                            CType(NewSeries, clsSeriesLongProfile).ProfXPlot = CType(ProfXPlot,
                                                                clsGraphTab.enumProfileXPlot)
                                                            .GetData()
                                                        Case enumGraphType.Probability
                                                            CType(NewSeries, clsSeriesProbability).ProbOption = CType(ProbOption,
                                                                enumProbOption)
                                                            .GetData()
                                                        Case enumGraphType.Scatter
                                                            CType(NewSeries, clsSeriesScatter).StationIDX = StationIDX
                                                            CType(NewSeries, clsSeriesScatter).PCodeX = PCodeX
                                                            CType(NewSeries, clsSeriesScatter).PCodeListX = PCodeListX
                                                            .GetData()
                                                    End Select
                                                End With
                                                Exit For
                                            End If
                                            NotFoundList &= String.Format("Table: {0}; Station ID: {1}; PCode: {2}\n",
                                                tbl.ToString, StationID, PCode)
                                        End If
                                    Next
                                End If
                            End If
                        Next

                        'Show warning
                        Static NoHistory As Boolean = False
                        ' Static keeps NoHistory across calls on this form instance, so the
                        ' missing-series warning appears at most once per form. Later loads drop
                        ' such series silently.
                        If NotFoundList <> "" AndAlso Not NoHistory Then
                            Call WarningMsg("Unable to load series because table is missing or has changed, or one or more series " _
                                & "reference missing Station IDs or PCodes. The following affected series were removed:\n\n{0}\n\n" _
                                & "Note: this type of warning message will not be repeated this session.",
                                NotFoundList)
                            NoHistory = True
                        End If

                        ' The extents are zoomed before the axes load, so saved axis settings
                        ' override the automatic ranges. The axis type is set to date for time
                        ' series and linear otherwise before LoadAxis reads the section.
                        ' FormatOnly is always False on this path.
                        .ZoomExtents(Nothing, Nothing)
                        For j = 1 To 2 'show all X, Y, & Y2 axes
                            Dim axis As New clsAxis(.Zed, Choose(j, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), 0, ActiveGraphTab.GraphOptions.FontScaleFactor)
                            If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
                                axis.AxisType = clsAxis.enumScaleType.Date
                            Else
                                axis.AxisType = clsAxis.enumScaleType.Linear
                            End If
                            LoadAxis(axis, ini, String.Format("Graph{0}-XAxis{1}", i, j), FormatOnly, True)
                            For k As Integer = 0 To 4
                                axis = New clsAxis(.Zed, Choose(j, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), k, ActiveGraphTab.GraphOptions.FontScaleFactor)
                                LoadAxis(axis, ini, String.Format("Graph{0}-YAxis{1}_{2}", i, j, k), FormatOnly, True)
                            Next
                        Next

                        'Long profiles with Box and whisker need to get data.
                        If .GraphType = enumGraphType.Profile Then
                            ' Box-and-whisker symbols on long profiles need their data fetched
                            ' again after the axes are set.
                            For Each s As clsSeries In .Series
                                If s.SymbolType = enumSymbolType.Box_Whisker Then s.GetData()
                            Next
                        End If

                        sec = "Graph" & i
                        ' Drawn objects are stored as GraphN-GraphObjJ sections with two corner
                        ' points. A missing color, or a color that Val reads as 0, becomes black.
                        ' Example: an arrow of width 2 gets a head size of Max(12, 8) = 12, and
                        ' width 5 gets 20.
                        For j = 0 To CInt(ini.GetKeyText(sec, "NumGraphObjects", "0")) - 1
                            sec = "Graph" & i & "-GraphObj" & j
                            Dim ObjType As String = ini.GetKeyText(sec, "Type")
                            Dim X1 As Double = CDbl(ini.GetKeyText(sec, "X1"))
                            Dim Y1 As Double = CDbl(ini.GetKeyText(sec, "Y1"))
                            Dim X2 As Double = CDbl(ini.GetKeyText(sec, "X2"))
                            Dim Y2 As Double = CDbl(ini.GetKeyText(sec, "Y2"))
                            Dim ColorStr As String = ini.GetKeyText(sec, "Color", CStr(Color.Black.ToArgb))
                            If Val(ColorStr) = 0 Then
                                ColorStr = CStr(Color.Black.ToArgb)
                            End If
                            Dim LineColor As Color = Color.FromArgb(CInt(ColorStr))
                            Dim Width As Integer = CInt(Val(ini.GetKeyText(sec, "Width", CStr(0))))

                            Dim ObjList As GraphObjList = .Zed.GraphPane.GraphObjList
                            Dim GraphObject As GraphObj = Nothing
                            Select Case ObjType.ToUpper
                                Case "ARROW"
                                    GraphObject = New ArrowObj(LineColor, CSng(Math.Max(12, Width * 4)), X1, Y1, X2, Y2)
                                    CType(GraphObject, ArrowObj).Line.Width = CSng(Width)
                                Case "LINE"
                                    GraphObject = New LineObj(LineColor, X1, Y1, X2, Y2)
                                    CType(GraphObject, LineObj).Line.Width = CSng(Width)
                                Case "ELLIPSE"
                                    ' Ellipses and boxes are stored by their two corners and
                                    ' rebuilt as a corner plus a size. Example: X1 0.2 and X2 0.5
                                    ' give a width of 0.3.
                                    GraphObject = New EllipseObj(X1, Y1, X2 - X1, Y2 - Y1, LineColor, Color.Transparent)
                                    CType(GraphObject, EllipseObj).Border.Width = CSng(Width)
                                Case "BOX"
                                    GraphObject = New BoxObj(X1, Y1, X2 - X1, Y2 - Y1, LineColor, Color.Transparent)
                                    CType(GraphObject, BoxObj).Border.Width = CSng(Width)
                                Case "TEXTBOX"
                                    ' Text is stored on one line with "\n" for breaks, and here it
                                    ' turns back into CR LF.
                                    GraphObject = New TextObj(ini.GetKeyText(sec, "Text").Replace("\n", vbCrLf), X1, Y1,
                                        CoordType.ChartFraction, AlignH.Center, AlignV.Center)
                                Case Else
                            End Select
                            ' Every object is placed in chart-fraction coordinates, so it keeps
                            ' its place within the chart whatever the axis scales are.
                            GraphObject.Location.CoordinateFrame = CoordType.ChartFraction
                            ObjList.Add(GraphObject)
                        Next

                        ' DoEvents lets the status-bar click handler run during a long load, so
                        ' the cancel flag it sets can be seen right after.
                        WriteProgress(Me, i, NumTabs - 1, "Loading graph tab: {0} (click status bar to cancel)...", .Name)
                        System.Windows.Forms.Application.DoEvents()
                        If _IsLoadCancelled Then Exit Sub
                        With .AnimationInfo
                            sec = "Graph" & i
                            .ToolbarVisible = CBool(ini.GetKeyText(sec, "AnimToolbar", CStr(False)))
                            .Speed = CInt(ini.GetKeyText(sec, "AnimSpeed", CStr(3)))
                        End With

                        ResetAnimationLimits()
                        EnableMenus()
                        EnableGraphMenus()

                        ' NumSeries is the count in the file, not the number that loaded. The Y
                        ' axes are reset whenever the file listed series, even if none could be
                        ' attached.
                        If NumSeries > 0 Then
                            .ResetYAxes()
                        End If

                        Select Case .GraphType
                            Case enumGraphType.Profile
                                .ResetProfileScales()
                        End Select
                        .Zed.AxisChange()
                        .Zed.Refresh()
                    End With
                    ActiveGraphTab.SetGraphTitle()
                Next
                TabGraph.SelectedIndex = 0
                ' When tables opened but the first tab ended up with no series, the mnuToolsManage
                ' command is run right after.
                If OpenTables.Count > 0 And ActiveGraphTab.Series.Count = 0 Then
                    Me.LoadSettings(CType(Nothing, clsIniFile))
                    mnuToolsManage.PerformClick()
                End If
                ' The workspace counts as modified when any table was opened under a key different
                ' from the one saved, for example after it was relocated. A table of no project is
                ' keyed by its name alone, so the tab that leads its value is not compared.
                _IsModified = False
                For Each kvp As KeyValuePair(Of String, String) In dictInitTables
                    ' Example: the key "Flow" with the value "<Tab>Flow" trims to "Flow", which is
                    ' unchanged. The key "ProjA<Tab>Flow" with the value "ProjB<Tab>Flow" differs,
                    ' so the workspace is marked modified.
                    If kvp.Key <> kvp.Value.TrimStart(CChar(vbTab)) Then
                        _IsModified = True
                        Exit For
                    End If
                Next
            End If

            ini = Nothing
        Catch ex As Exception
            ' If the error left only the last page, an empty graph tab is added so the form still
            ' has a graph to show and select.
            With TabGraph
                If .TabCount = 1 Then
                    .TabPages.Insert(0, "")
                    AddGraphTab(.TabPages(0), Nothing)
                    .SelectedIndex = 0
                End If
            End With
            ErrorMsg("An error occurred while trying to read the .Graph file.", ex)
        Finally
            ' Finally restores the cursor, the animation limits and the time step, the tooltips
            ' and the tab dropdown. This happens after a cancel or an error as well.
            Me.statusMain.Cursor = Cursors.Default
            ResetAnimationLimits()
            If ActiveGraphTab() IsNot Nothing Then SetAnimationTimeStep(ActiveGraphTab.AnimationInfo.TimeStep)
            SetTabTooltip()
            UpdateTabDropdown()
            ' The series list and axis properties are refreshed only after a full load, because a
            ' format-only load leaves the series as they were.
            If Not FormatOnly And ActiveGraphTab() IsNot Nothing Then
                FillSeriesList()
                SetAxisProperties()
                Me.tabProperties.SelectedIndex = 0
            End If
            If Not FormatOnly Then WriteProgress(Me)
            ' LoadingSettings is cleared last, after every refresh above has run with it still
            ' set.
            LoadingSettings = False
        End Try
    End Sub

    ''' <summary>
    ''' Writes the .Graph settings file that LoadSettings reads. With FormatOnly only the formatting
    ''' of the selected graph is written (what a format-only load applies, as from Default.graph or
    ''' a template without tables); otherwise layouts, tables and every graph tab with its series,
    ''' axes and drawn objects. NewFromTemplate changes nothing: any saved file serves as a template.
    ''' Data paths are also written relative to the file's folder (RelativePath).
    ''' </summary>
    Friend Sub SaveSettings(ByVal FileName As String, ByVal FormatOnly As Boolean, ByVal NewFromTemplate As Boolean)
        Try
            ' Started empty, so sections of tabs or tables removed since an earlier save do not stay.
            Dim ini As New clsIniFile("", True)
            ' Every key goes through this helper with the same "alwayscreate" option, so each
            ' write passes the same creation mode to SetKeyText.
            Dim Put As Action(Of String, String, Object) = Sub(s, k, v) ini.SetKeyText(s, k, v, "alwayscreate")
            ' Numbers that are read back with Val are written with invariant-culture formatting,
            ' so the decimal separator is always ".".
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Dim sec As String, i, j As Integer
            ' A format-only save writes just the selected tab as Graph0. A full save writes every
            ' tab except the last page, in tab order, which is the order LoadSettings rebuilds
            ' them in.
            Dim Tabs As New List(Of clsGraphTab)
            If FormatOnly Then
                Tabs.Add(ActiveGraphTab)
            Else
                For i = 0 To TabGraph.TabCount - 2
                    Tabs.Add(ActiveGraphTab(i))
                Next
                Put("Layouts", "ActiveLayoutName", ActiveLayoutName)
                Put("Layouts", "NumLayouts", Layouts.Count)
                ' Layout sections are numbered in dictionary order. The layout's name goes in a
                ' Name key, which LoadSettings uses as the dictionary key again.
                i = 0
                For Each kvp As KeyValuePair(Of String, clsLayout) In Layouts
                    sec = "Layout" & i
                    i += 1
                    Put(sec, "Name", kvp.Key)
                    With kvp.Value
                        Put(sec, "NumRows", .NumRows)
                        Put(sec, "NumCols", .NumCols)
                        Put(sec, "AutoAssign", .AutoAssign)
                        Put(sec, "Landscape", .Landscape)
                        Put(sec, "Margin_Left", .Margins.Left)
                        Put(sec, "Margin_Right", .Margins.Right)
                        Put(sec, "Margin_Top", .Margins.Top)
                        Put(sec, "Margin_Bottom", .Margins.Bottom)
                        Put(sec, "Margin_RowCol", .RowColMargin)
                        Put(sec, "DrawBorders", .DrawBorders)
                        Put(sec, "NumPages", .PageContents.Count)
                        For p As Integer = 0 To .PageContents.Count - 1
                            For iRow As Integer = 0 To 2
                                For iCol As Integer = 0 To 1
                                    Put(sec, String.Format("Page{0}_Pane_C{1}R{2}", p, iCol, iRow), .PageContents(p)(iCol, iRow))
                                Next
                            Next
                        Next
                    End With
                Next
                Put("Tables", "NumTables", OpenTables.Count)
                For i = 0 To OpenTables.Count - 1
                    sec = "Table" & i
                    With OpenTables(i)
                        Put(sec, "TableType", CInt(.TableType))
                        ' DataSource (file or folder) relative to the folder of the file written, for
                        ' clsTable to find data moved with it; "." leads, so that folder is not "".
                        Dim RelPath As String = ""
                        ' Example: with the file at C:\Work\a.graph, the source C:\Work\Data\x.mdb
                        ' gives .\Data\x.mdb and C:\Other\x.mdb gives .\..\Other\x.mdb. A source
                        ' on another drive yields an absolute URI, so RelativePath stays empty,
                        ' and so does a source whose path is not rooted.
                        If Not String.IsNullOrEmpty(.DataSource) AndAlso Path.IsPathRooted(.DataSource) Then
                            ' The trailing separator is trimmed and then added back only for
                            ' existing folders. MakeRelativeUri treats a path ending in a
                            ' separator as a folder, so the folder C:\Work\Data becomes .\Data
                            ' rather than a path one level off.
                            Dim Target As String = Path.GetFullPath(.DataSource).TrimEnd(Path.DirectorySeparatorChar)
                            If Directory.Exists(Target) Then Target &= Path.DirectorySeparatorChar
                            Dim uriRel As Uri = New Uri(Path.GetFullPath(FileName)).MakeRelativeUri(New Uri(Target))
                            ' UnescapeDataString turns URI escapes such as %20 back into the
                            ' path's own characters. The forward slashes become the platform
                            ' separator.
                            If Not uriRel.IsAbsoluteUri Then RelPath = ("." & Path.DirectorySeparatorChar & Uri.UnescapeDataString(uriRel.ToString).Replace("/", Path.DirectorySeparatorChar)).TrimEnd(Path.DirectorySeparatorChar)
                        End If
                        Put(sec, "RelativePath", RelPath)
                        Put(sec, "DataSource", .DataSource)
                        Put(sec, "TableName", .TableName)
                        Put(sec, "TableFile", .TableFile)
                        Put(sec, "SqlString", .SqlString)
                        Put(sec, "ResultCheckSum", .ResultCheckSum.ToString(inv))
                        Put(sec, "ProjectName", .ProjectName)
                        ' A calibration table adds its own keys to the same TableN section, and
                        ' LoadSettings reads them back through clsCalibration.LoadSettings.
                        If .TableType = clsTable.enumTableType.Calibration Then .Calibration.SaveSettings(ini, sec)
                    End With
                Next
            End If
            Put("Graphs", "ApplyToAll", ApplyToAllTabs)
            Put("Graphs", "NumGraphs", Tabs.Count)
            For i = 0 To Tabs.Count - 1
                sec = "Graph" & i
                With Tabs(i)
                    Put(sec, "Name", .Name)
                    Put(sec, "GraphType", CInt(.GraphType))
                    Put(sec, "ShowPointValues", .Zed.IsShowPointValues)
                    Put(sec, "ProfileXPlot", CInt(.ProfileXPlot))
                    Put(sec, "TimeStep", .AnimationInfo.TimeStep)
                    Put(sec, "AnimToolbar", .AnimationInfo.ToolbarVisible)
                    Put(sec, "AnimSpeed", .AnimationInfo.Speed)
                    With .GraphOptions
                        ' The title is written empty when it is generated automatically, so only a
                        ' typed title is stored.
                        Put(sec, "Title", If(.AutoGraphTitle, "", .GraphTitle))
                        Put(sec, "AutoTitle", .AutoGraphTitle)
                        SaveFont(.TitleFont, ini, sec, "Title")
                        Put(sec, "UseFontScaleFactor", .UseFontScaleFactor)
                        Put(sec, "LegendPosition", CInt(.LegendPos))
                        Put(sec, "LegendReversed", .LegendReversed)
                        Put(sec, "LegendVisible", .LegendVisible)
                        Put(sec, "LegendBorder", .LegendBorder)
                        SaveFont(.LegendFont, ini, sec, "Legend")
                        ' An ini value is one line; the note shows "\n" as a line break.
                        Put(sec, "Notes", .NoteText.Replace(vbCrLf, "\n"))
                        Put(sec, "NoteVisible", .NoteVisible)
                        Put(sec, "NotePosition", CInt(.NotePosition))
                        Put(sec, "NoteAlignment", CInt(.NoteAlignment))
                        Put(sec, "NoteBorder", .NoteBorder)
                        SaveFont(.NoteFont, ini, sec, "Note")
                        Put(sec, "BackgroundColor", .FillColor.Name)
                        Put(sec, "ZoomOption", CInt(.ZoomOption))
                        Put(sec, "ScrollBars", .ScrollBars)
                        Put(sec, "ShowPoints", .ShowPoints)
                        Put(sec, "LineType", CInt(.LineType))
                        Put(sec, "LineWidth", .LineWidth)
                        Put(sec, "SymbolSize", .SymbolSize)
                        Put(sec, "SymbolFill", .SymbolFill)
                    End With
                    ' NumSeries counts every series, while a format-only save writes only the
                    ' style keys for each one. A format-only load turns those sections into
                    ' DefaultSeriesFormats.
                    Put(sec, "NumSeries", .Series.Count)
                    For j = 0 To .Series.Count - 1
                        sec = "Graph" & i & "-Series" & j
                        Dim s As clsSeries = .Series(j)
                        With s
                            Put(sec, "SmoothCurve", .SmoothCurve)
                            Put(sec, "LineColor", .LineColor.Name)
                            Put(sec, "LineType", CInt(.LineType))
                            Put(sec, "LineWidth", .LineWidth)
                            Put(sec, "SymbolFill", .SymbolFill)
                            Put(sec, "SymbolType", CInt(.SymbolType))
                            Put(sec, "SymbolBorderColor", .SymbolBorderColor.Name)
                            Put(sec, "SymbolFillColor", .SymbolFillColor.Name)
                            Put(sec, "SymbolSize", .SymbolSize)
                            ' In a format-only save, Continue For skips to the next series,
                            ' leaving out the data, table and stats keys.
                            If FormatOnly Then Continue For
                            Put(sec, "StationID", .StationID)
                            Put(sec, "PCode", .PCode)
                            Put(sec, "DateTime", .DateTime)
                            Put(sec, "TimeWindow", CInt(.TimeWindow))
                            Put(sec, "AggregationPeriod", CInt(.AggregationPeriod))
                            Put(sec, "StationList", .StationList)
                            Put(sec, "PCodeList", .PCodeList)
                            Put(sec, "DateList", .DateList)
                            Put(sec, "IsCalc", .IsCalc)
                            Put(sec, "YAxis", CInt(.YAxis))
                            Put(sec, "YAxisIndex", CInt(.YAxisIndex))
                            Put(sec, "StatsText", .StatsText.Replace(vbCrLf, "\n"))
                            Put(sec, "StatsPosition", CInt(.StatsPosition))
                            Put(sec, "StatsAlignment", CInt(.StatsAlignment))
                            Put(sec, "StatsVisible", .StatsVisible)
                            Put(sec, "StatsBorder", .StatsBorder)
                            SaveFont(.StatsFont, ini, sec, "Stats")
                            ' Only the series types that have these extra options write them.
                            ' LoadSettings reads them with defaults for every type.
                            If TypeOf s Is clsSeriesLongProfile Then Put(sec, "ProfXPlot", CInt(CType(s, clsSeriesLongProfile).ProfXPlot))
                            If TypeOf s Is clsSeriesProbability Then Put(sec, "ProbOption", CInt(CType(s, clsSeriesProbability).ProbOption))
                            If TypeOf s Is clsSeriesScatter Then
                                Put(sec, "StationIDX", CType(s, clsSeriesScatter).StationIDX)
                                Put(sec, "PCodeX", CType(s, clsSeriesScatter).PCodeX)
                                Put(sec, "PCodeListX", CType(s, clsSeriesScatter).PCodeListX)
                            End If
                            Put(sec, "Label", .Label)
                            Put(sec, "AutoLabel", .AutoLabel)
                            Put(sec, "XAxis", CInt(.XAxis))
                            Put(sec, "Visible", .Visible)
                            ' A calculated series stores its own points, and a table series stores
                            ' only the names used to find its table again. A series with neither
                            ' writes no table keys.
                            If .IsCalc Then
                                ' Val reads them back, so the numbers are written with "." decimals.
                                Dim Points As IPointList = .ZedCurve.Points
                                ' A curve with no points gives empty arrays, so both point lists
                                ' are written as empty strings.
                                Dim X(Points.Count - 1), Y(Points.Count - 1) As String
                                For k As Integer = 0 To Points.Count - 1
                                    X(k) = Points(k).X.ToString("R", inv)
                                    Y(k) = Points(k).Y.ToString("R", inv)
                                Next
                                Put(sec, "CalcPointsX", String.Join(",", X))
                                Put(sec, "CalcPointsY", String.Join(",", Y))
                            ElseIf .Table IsNot Nothing Then
                                Put(sec, "ProjectName", .Table.ProjectName)
                                Put(sec, "TableName", .Table.TableName)
                            End If
                        End With
                    Next
                    For j = 1 To 2
                        ' The axes are saved under the same section names that LoadAxis reads: X
                        ' and X2 at index 0, and five Y and Y2 axes each.
                        SaveAxis(New clsAxis(.Zed, Choose(j, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), 0, .GraphOptions.FontScaleFactor), ini, String.Format("Graph{0}-XAxis{1}", i, j))
                        For k As Integer = 0 To 4
                            SaveAxis(New clsAxis(.Zed, Choose(j, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), k, .GraphOptions.FontScaleFactor), ini, String.Format("Graph{0}-YAxis{1}_{2}", i, j, k))
                        Next
                    Next
                    ' A format-only save writes no drawn objects and no NumGraphObjects key, so
                    ' loading the file finds 0 objects.
                    If FormatOnly Then Continue For
                    ' The user's drawings are the untagged objects; notes and stats carry a Tag.
                    Dim Objs As List(Of GraphObj) = .Zed.GraphPane.GraphObjList.Where(Function(o) o.Tag Is Nothing AndAlso (TypeOf o Is LineObj OrElse TypeOf o Is BoxObj OrElse TypeOf o Is TextObj)).ToList
                    Put("Graph" & i, "NumGraphObjects", Objs.Count)
                    For j = 0 To Objs.Count - 1
                        sec = "Graph" & i & "-GraphObj" & j
                        Dim o As GraphObj = Objs(j)
                        Put(sec, "X1", o.Location.X1)
                        Put(sec, "Y1", o.Location.Y1)
                        Put(sec, "X2", o.Location.X2)
                        Put(sec, "Y2", o.Location.Y2)
                        ' ArrowObj derives from LineObj and EllipseObj from BoxObj, so the type
                        ' tests check the base class first and then pick the subtype name.
                        If TypeOf o Is LineObj Then
                            Put(sec, "Type", If(TypeOf o Is ArrowObj, "ARROW", "LINE"))
                            ' Colours are written as ARGB integers. On load a value of 0 reads as
                            ' black, and opaque black is not 0, so it comes back unchanged.
                            Put(sec, "Color", CType(o, LineObj).Line.Color.ToArgb)
                            Put(sec, "Width", CType(o, LineObj).Line.Width)
                        ElseIf TypeOf o Is BoxObj Then
                            Put(sec, "Type", If(TypeOf o Is EllipseObj, "ELLIPSE", "BOX"))
                            Put(sec, "Color", CType(o, BoxObj).Border.Color.ToArgb)
                            Put(sec, "Width", CType(o, BoxObj).Border.Width)
                        Else
                            ' Text objects keep only their corners and their text. LoadSettings
                            ' rebuilds them centred on X1,Y1 with default colour and width.
                            Put(sec, "Type", "TEXTBOX")
                            Put(sec, "Text", CType(o, TextObj).Text.Replace(vbCrLf, "\n"))
                        End If
                    Next
                End With
            Next
            ' The file is written only after every section is built, so an exception before this
            ' point leaves any existing file untouched.
            ini.Save(FileName)
            ' Only a full save marks the workspace as saved. A format-only save writes formatting
            ' alone, so it leaves _IsModified as it was.
            If Not FormatOnly Then _IsModified = False
        Catch ex As Exception
            ErrorMsg("An error occurred while trying to write the .Graph file.", ex)
        End Try
    End Sub

#End Region

End Class
