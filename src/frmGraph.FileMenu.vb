' Handles the File menu and first display of the graph form: loading graph settings files and data
' files or tables into OpenTables, closing or replacing loaded tables, starting a new graph, and
' exporting tabs to Excel. Loaded tables live in the shared OpenTables list, and each graph tab's
' series keep references into it. Before a table is disposed, every series that uses it is removed
' or repointed. Data files are routed by their upper-cased extension either to a clsTable Create
' method or to frmSelectTable. Graph settings files go through LoadSettings. After the open tables
' change, EnableMenus is called so the menus match the new state.
Imports System.Data.SqlClient
Imports WRDB.Project
Imports ZedGraph
Imports System.IO
Imports WRDB.Graph.FileIO
Imports WRDB.Controls


Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On first display, restores the splitter layout from saved settings, then either reopens the
    ''' most recent file or loads LoadFile if it names an existing file.
    ''' </summary>
    Private Sub frmGraph_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try

            ' Lets pending paint and layout messages finish before the splitters are sized.
            Application.DoEvents()
            With splitMain
                Try
                    ' Layout is suspended while the minimum sizes, collapse state and distance are
                    ' set, and Finally resumes it even if a stored setting fails to convert.
                    .SuspendLayout()
                    .Panel1MinSize = 150
                    .Panel2MinSize = 150
                    ' Settings come back as strings and convert implicitly, so the default is
                    ' written as True.ToString and a stored "False" reopens the pane expanded.
                    .IsCollapsed = GetSetting(REGAPP, Name, "SplitMainCollapsed", True.ToString)
                    ' The default distance leaves the right panel at its 150 minimum; for a 1000
                    ' pixel wide form it is 850.
                    .ExpandedDistance = GetSetting(REGAPP, Name, "SplitMainDistance", (Width - .Panel2MinSize).ToString)
                Catch ex As Exception
                Finally
                    .ResumeLayout()
                End Try
                ' Keeps the View Properties check mark in step with whether the pane was restored
                ' collapsed.
                mnuViewProperties.Checked = Not .IsCollapsed
            End With
            Try
                Dim Temp As Integer = GetSetting(REGAPP, Name, "SplitPropDistance", 200)
                ' A stored value outside the splitter's allowed range throws, and the empty Catch
                ' then keeps the current distance.
                splitProperties.SplitterDistance = GetSetting(REGAPP, Name, "SplitPropDistance", 200)
            Catch ex As Exception
            End Try

            ResetTitleBar()
            mnuFileExit.Text = "E&xit " & FormCaption
            mnuHelpAbout.Text = "&About " & FormCaption
            Me.Opacity = 100
            ' Either condition reopens the first entry of the recent-file list through
            ' mnuFileOpenLast_Click; LoadFile is ignored in that case.
            If LoadLast = True Or GetSetting(REGAPP, "General", "AutoLoad", "False") Then
                mnuFileOpenLast.PerformClick()
            Else
                ' ConfirmTables is passed to LoadSettings only for .graph files.
                Dim VerifyTables As Boolean = GetSetting(REGAPP, "General", "ConfirmTables", "False")
                If LoadFile <> "" AndAlso My.Computer.FileSystem.FileExists(LoadFile) Then
                    ' Forward slashes are turned into backslashes before the extension is checked
                    ' and the file is opened.
                    LoadFile = LoadFile.Replace("/", "\")
                    ' The name is upper-cased first, so "run.Bmd" and "run.BMD" both match ".BMD".
                    Select Case Path.GetExtension(LoadFile.ToUpper)
                        Case ".GRAPH"
                            GroupFileName = LoadFile
                            LoadSettings(LoadFile, False, VerifyTables, Nothing)
                            ResetTitleBar()
                        Case ".BMD"
                            Dim Table As New clsTable(LoadFile, ExpertMode)
                            ' If the Create call fails, Return skips both adding the table and the
                            ' ManageSeries call at the end.
                            If Table.CreateBMDTable(LoadFile, "") = False Then
                                Return
                            End If
                            OpenTables.Add(Table)
                        Case ".BMD2"
                            Dim Table As New clsTable(LoadFile, ExpertMode)
                            If Table.CreateBMD2Table(LoadFile, "") = False Then
                                Return
                            End If
                            OpenTables.Add(Table)
                        Case ".OUT", ".AIR"
                            Dim Table As New clsTable(LoadFile, ExpertMode)
                            If Table.CreateWRDBDataTable(LoadFile, "") = False Then
                                Return
                            End If
                            OpenTables.Add(Table)
                        Case ".TXT", ".CSV", ".DBF", ".DB"
                            Dim Table As New clsTable(LoadFile, ExpertMode)
                            If Table.CreateDatabaseFileTable(Path.GetDirectoryName(LoadFile), Path.GetFileName(LoadFile), "") = False Then
                                Return
                            End If
                            OpenTables.Add(Table)
                        Case Else
                            ' Other extensions are handled as database files; frmSelectTable lets
                            ' the user pick a table, and only the first selected table is added.
                            Dim Frm As New frmSelectTable(LoadFile, ExpertMode)
                            Frm.InitialDatabaseFile = LoadFile
                            If Frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                Dim T As clsTable = Frm.SelectedTables(0)
                                If T Is Nothing Then Return
                                OpenTables.Add(T)
                            End If
                            Frm.Dispose()
                            Frm = Nothing
                    End Select
                    Dim Ext As String = Path.GetExtension(LoadFile.ToUpper)
                    ' A .graph file brings its own series through LoadSettings, while any other
                    ' loaded file opens ManageSeries so the user can assign series.
                    If Ext <> ".GRAPH" Then
                        ManageSeries(False)
                    End If
                End If

            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick any number of open tables and closes them, first removing every series on
    ''' the graph tabs that draws from each one.
    ''' </summary>
    Private Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles mnuFileClose.Click
        Try
            Dim Frm As New frmClose
            For Each Tbl As clsTable In OpenTables
                Frm.lstTables.Items.Add(Tbl.ToString)
            Next
            If Frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Selected list items are matched back to tables by their ToString text, which is
                ' also how the list was filled.
                For I As Integer = 0 To Frm.lstTables.SelectedItems.Count - 1
                    For Each T As clsTable In OpenTables
                        If T.ToString = Frm.lstTables.SelectedItems(I) Then
                            'Remove references to the selected table
                            For J As Integer = 0 To TabGraph.TabCount - 2
                                With ActiveGraphTab(J)
                                    ' Goes backwards, so RemoveAt does not shift series that have
                                    ' not been visited yet.
                                    For K As Integer = .Series.Count - 1 To 0 Step -1
                                        If .Series(K).Table IsNot Nothing AndAlso .Series(K).Table.Equals(T) Then
                                            .Series(K).RemoveZedCurve()
                                            .Series.RemoveAt(K)
                                        End If
                                    Next
                                    ' Axes are rebuilt and the ZedGraph control rescaled because
                                    ' the removed curves may have set the axis ranges.
                                    .ResetYAxes()
                                    .Zed.AxisChange()
                                    .Zed.Refresh()
                                End With
                            Next
                            ' The table is disposed only after no series refers to it any more.
                            T.Dispose()
                            OpenTables.Remove(T)
                            ' Leaving the For Each here is required: OpenTables was just changed,
                            ' and continuing to enumerate it would throw.
                            Exit For
                        End If
                    Next
                Next
                EnableMenus()
            End If
            Frm = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps one loaded table for a newly chosen one. Every series bound to the old table is
    ''' repointed through ReplaceTable, and the old table is then disposed.
    ''' </summary>
    Private Sub mnuFileReplace_Click(sender As Object, e As EventArgs) Handles mnuFileReplace.Click
        Try
            If ExpertMode = False AndAlso WarningMsg("This routine will replace an loaded data table or file with a new one that you select. Each series on all tabs will be examined and have its assigned data table/file replaced if appropriate, the selected StationID and PCode will be retained if possible, however if they are not found in the new data table/file, they will be reset without warning. Therefore, you should select a 'compatible' data file to retain series assignments.\n\nDo you want to continue?") = Windows.Forms.DialogResult.Cancel Then Return
            Dim ReplaceThis As String
            Dim ThisTable As clsTable = Nothing
            Dim NewTable As clsTable = Nothing
            ' With no tables it stops. With one table, that table is used without asking. With
            ' more, a single-select frmClose list is shown.
            Select Case OpenTables.Count
                Case 0
                    WarningMsg("No tables have been loaded for this graph, so you cannot replace anything.")
                    Return
                Case 1
                    If ExpertMode = False Then WarningMsg("The only loaded table ({0}) has been automatically selected for replacement.", OpenTables(0).ToString)
                    ReplaceThis = OpenTables(0).ToString
                Case Else
                    Dim Frm As New frmClose
                    Frm.Text = "Replace Table or File"
                    ' Select All is disabled and the list is set to single selection because only
                    ' one table can be replaced at a time.
                    Frm.btnSelectAll.Enabled = False
                    Frm.lstTables.SelectionMode = Windows.Forms.SelectionMode.One
                    For Each Tbl As clsTable In OpenTables
                        Frm.lstTables.Items.Add(Tbl.ToString)
                    Next
                    If Frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' In single-selection mode the list's Text is the text of the chosen item,
                        ' which matches one table's ToString.
                        ReplaceThis = Frm.lstTables.Text
                    Else
                        Return
                    End If
                    Frm = Nothing
            End Select
            ' The chosen text is turned back into the table object by comparing it with each
            ' table's ToString.
            For Each Tbl As clsTable In OpenTables
                If Tbl.ToString = ReplaceThis Then
                    ThisTable = Tbl
                    Exit For
                End If
            Next

            'Now get the new file
            Dim Frm2 As New frmSelectTable("", ExpertMode)
            Frm2.Text = "Replace " & ReplaceThis & " With Table or File"
            If Frm2.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                NewTable = Frm2.SelectedTables(0)
            Else
                Return
            End If
            Frm2 = Nothing

            ' Tables are compared by their display text, so a new table that shows the same name
            ' as the old one is refused.
            If String.Equals(ThisTable.ToString, NewTable.ToString) Then
                WarningMsg("You cannot replace a table with itself.")
                Return
            End If
            ' The new table may already be open; it is added only if it is not, so the list never
            ' holds it twice.
            If OpenTables.Contains(NewTable) = False Then
                OpenTables.Add(NewTable)
            End If
            'Do the replacement
            For J As Integer = 0 To TabGraph.TabCount - 2
                With ActiveGraphTab(J)
                    For K As Integer = .Series.Count - 1 To 0 Step -1
                        If .Series(K).Table IsNot Nothing AndAlso .Series(K).Table.Equals(ThisTable) Then
                            .Series(K).ReplaceTable(NewTable)
                        End If
                    Next
                    .ResetYAxes()
                    .Zed.AxisChange()
                    .Zed.Refresh()
                    ' A tab left with exactly one series is zoomed to its full extent.
                    If .Series.Count = 1 Then
                        .ZoomExtents(Nothing, Nothing)
                    End If
                End With
            Next
            ' The old table leaves the list and is disposed only after all series have been moved
            ' off it.
            OpenTables.Remove(ThisTable)
            ThisTable.Dispose()
            EnableMenus()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the current graph tab, or every graph tab when ApplyToAllTabs is set, to Excel; as
    ''' elsewhere, the last tab page is excluded.
    ''' </summary>
    Private Sub mnuFileExcel_Click(sender As Object, e As EventArgs) Handles mnuFileExcel.Click
        Try
            Dim I As Integer, J As Integer
            If ApplyToAllTabs Then
                I = 0
                J = TabGraph.TabCount - 2
            Else
                I = TabGraph.SelectedIndex
                J = I
            End If
            For N As Integer = I To J
                ActiveGraphTab(N).SendToExcel()
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the form to one blank graph tab, optionally seeded from a .graph file chosen as a
    ''' template, and disposes all loaded tables.
    ''' </summary>
    Private Sub mnuFileNew_Click(sender As Object, e As EventArgs) Handles mnuFileNew.Click
        Try
            If _IsModified = True Then
                ' PromptSave returning False cancels the whole New command before anything is
                ' cleared.
                If PromptSave() = False Then Return
            End If
            With TabGraph
                ' Removes the graph tabs from the end down to index 0, leaving only the last tab
                ' page, then inserts a fresh page in front of it.
                For I As Integer = .TabCount - 2 To 0 Step -1
                    .TabPages.RemoveAt(I)
                Next
                .TabPages.Insert(0, "")
                AddGraphTab(.TabPages(0), Nothing)

                'Reset title and draw blank graph
                .SelectedIndex = 0
            End With
            ' Tables are disposed before the list is cleared, so none stay referenced after the
            ' old tabs are gone.
            For Each Tbl As clsTable In OpenTables
                Tbl.Dispose()
            Next
            OpenTables.Clear()
            Dim Dlg As New OpenFileDialog
            Dlg.CheckFileExists = True
            Dlg.DefaultExt = ".graph"
            Dlg.Filter = "Graph Settings Files (*.graph)|*.graph"
            Dlg.InitialDirectory = GetSetting(REGAPP, "General", "LastOpenDir", My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
            Dlg.Multiselect = False
            Dlg.ReadOnlyChecked = True
            Dlg.Title = "Select Template File or Cancel for Default"
            If Dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' The template is loaded with table confirmation on, and the graph is then marked
                ' modified. GroupFileName is cleared right after, so the template itself is never
                ' overwritten by a later save.
                LoadSettings(Dlg.FileName, False, True, Nothing)
                _IsModified = True
                SaveSetting(REGAPP, "General", "LastOpenDir", Path.GetDirectoryName(Dlg.FileName))
            End If
            Dlg = Nothing
            GroupFileName = ""
            ResetTitleBar()
            EnableMenus()
            EnableGraphMenus()
            If TableForm IsNot Nothing Then TableForm.Refresh()
            If StatsForm IsNot Nothing Then StatsForm.Refresh()
            TabGraph.Select()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Both Open menu items share this handler; which one raised it is saved as "File" or "Table"
    ''' before ManageSeries(True) runs.
    ''' </summary>
    Private Sub mnuFileOpen_Click(sender As Object, e As EventArgs) Handles mnuFileOpen.Click, mnuFileOpenTable.Click
        Try
            SaveSetting(REGAPP, "General", "LastOpenType", IIf(sender Is mnuFileOpen, "File", "Table"))
            ManageSeries(True)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a graph settings file or a data file chosen from one combined dialog. Graph files
    ''' replace the current graph, while data files add one or more tables to OpenTables.
    ''' </summary>
    Private Sub mnuFileOpenGroup_Click(sender As Object, e As EventArgs) Handles mnuFileOpenGroup.Click
        Try
            Dim Path As String = ""
            Dim Ext As String = ""
            Dim Confirm As Boolean = GetSetting(REGAPP, "General", "ConfirmTables", "False")

            Dim Dlg As New OpenFileDialog
            Dlg.AddExtension = True
            Dlg.CheckFileExists = True
            Dlg.CheckPathExists = True
            Dlg.DefaultExt = ".graph"
            Dlg.Filter = "All Supported Formats|*.graph;*.bmd;*.bmd2;*.db;*.xls*;*.txt;*.csv;*.dbf;*.dss;*.wdm;*.hbn;*.ts;*.out;*.air;*.mdb;*.sdb;*.fdb;*.sdf|Graph Settings Files|*.graph|Graph Settings Files--Confirm Tables|*.graph|Binary Modeling Data Files|*.bmd|Binary Modeling Data Files Ver 2|*.bmd2|Paradox (WRDB) Tables|*.db|Excel Spreadsheet Files|*.xls*|Tab-delimited Text Files|*.txt|Comma-separated Text Files|*.csv|dBase Tables|*.dbf|COE Data Storage System Files|*.dss|Watershed Data Management Files|*.wdm|HSPF Binary Output Files|*.hbn|GSSHA Time Series Files|*.ts|LSPC/EFDC Output Files|*.out|LSPC Input Files|*.air|Access Database Files|*.mdb|Sqlite Database Files|*.sdb|Firebird Database Files|*.fdb|SQL Server CE Files|*.sdf"
            ' The filter index saved last time is reused; dialog filter indexes start at 1, and
            ' the stored default of 0 is passed as is.
            Dlg.FilterIndex = GetSetting(REGAPP, "General", "FileFilter", 0)
            Dlg.InitialDirectory = GetSetting(REGAPP, "General", "LastOpenDir", AppDataPath)
            Dlg.Title = "Open Graph or Data File"
            If Dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                SaveSetting(REGAPP, Name, "FileFilter", Dlg.FilterIndex)
                If My.Computer.FileSystem.FileExists(Dlg.FileName) = False Then Dlg.Dispose() : Return
                Path = Dlg.FileName
                ' Filter 3 is the "Confirm Tables" entry for .graph files, so choosing it turns on
                ' table confirmation whatever the saved setting is.
                If Dlg.FilterIndex = 3 Then Confirm = True
                Ext = System.IO.Path.GetExtension(Path).ToUpper
                SaveSetting(REGAPP, "General", "LastOpenDir", System.IO.Path.GetDirectoryName(Path))
                SaveSetting(REGAPP, "General", "FileFilter", Dlg.FilterIndex)
            Else
                Dlg.Dispose() : Return
            End If
            Dlg = Nothing

            ' Menus, toolbar, splitter and tabs are disabled while the settings file loads.
            ' Finally re-enables them, and because the inner Catch absorbs load errors, the folder
            ' and recent-file updates below still run.
            If Ext = ".GRAPH" Then
                'Open a graph settings file
                If _IsModified = True Then
                    If PromptSave() = False Then Return
                End If
                TabGraph.Enabled = False
                splitMain.Enabled = False
                tbMain.Enabled = False
                mnuMain.Enabled = False
                GroupFileName = Path
                Try
                    ResetTitleBar()
                    LoadSettings(GroupFileName, False, Confirm, Nothing)
                Catch ex As Exception

                Finally
                    TabGraph.Enabled = True
                    splitMain.Enabled = True
                    tbMain.Enabled = True
                    mnuMain.Enabled = True
                End Try
                SaveSetting(REGAPP, Name, "GroupDir", IO.Path.GetDirectoryName(GroupFileName))
                ' The loaded graph file is added to the recent-file list.
                mru.AddFile(GroupFileName)
                SaveSetting(REGAPP, "General", "LastOpenDir", IO.Path.GetDirectoryName(Path))
            Else
                SaveSetting(REGAPP, "General", "LastOpenDir", IO.Path.GetDirectoryName(Path))
                'Open a data table
                Dim Tables As New List(Of clsTable)
                Select Case Ext
                    Case ".BMD"
                        Tables.Add(New clsTable(Path, ExpertMode))
                        If Tables(0).CreateBMDTable(Path, "") = False Then
                            Exit Sub
                        End If
                        ' For BMD and BMD2 files the table name is set to the full file path.
                        Tables(0).TableName = Path
                    Case ".BMD2"
                        Tables.Add(New clsTable(Path, ExpertMode))
                        If Tables(0).CreateBMD2Table(Path, "") = False Then
                            Exit Sub
                        End If
                        Tables(0).TableName = Path
                    Case ".TXT", ".CSV", ".DBF", ".DB"
                        Tables.Add(New clsTable(Path, ExpertMode))
                        If Tables(0).CreateDatabaseFileTable(System.IO.Path.GetDirectoryName(Path), System.IO.Path.GetFileName(Path), "") = False Then
                            Exit Sub
                        End If
                    Case ".OUT", ".AIR"
                        Tables.Add(New clsTable(Path, ExpertMode))
                        If Tables(0).CreateWRDBDataTable(Path, "") = False Then
                            Exit Sub
                        End If
                    Case Else
                        Dim Frm As New frmSelectTable(Path, ExpertMode)
                        Frm.InitialDatabaseFile = Path
                        If Frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            For Each T As clsTable In Frm.SelectedTables
                                Tables.Add(T)
                            Next
                        Else
                            ' Cancelling the selection leaves the list empty, and the check below
                            ' then ends the command.
                            Tables.Clear()
                        End If
                        Frm.Dispose()
                        If Tables.Count = 0 Then Return
                        Frm = Nothing
                End Select

                ' Each candidate is compared with the open tables through Equals. A duplicate
                ' triggers a warning unless ExpertMode is on, and it is skipped.
                For Each Table As clsTable In Tables
                    Dim Exists As Boolean = False
                    For Each Tbl As clsTable In OpenTables
                        If Tbl.Equals(Table) = True Then
                            ' The wait cursor is cleared so the warning box shows a normal cursor.
                            System.Windows.Forms.Application.UseWaitCursor = False
                            If ExpertMode = False Then WarningMsg("You cannot add a given data file more than once.")
                            Exists = True
                            Exit For
                        End If
                    Next
                    If Exists = False Then
                        OpenTables.Add(Table)
                        ' Opens the series management tool once for each table that was actually
                        ' added.
                        mnuToolsManage.PerformClick()
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows "name.graph - " followed by FormCaption when a graph file is current; for
    ''' "C:\data\site.graph" the title starts with "site.graph - ". Otherwise only FormCaption is
    ''' shown.
    ''' </summary>
    Private Sub ResetTitleBar()
        If GroupFileName = "" Then
            Text = FormCaption
        Else
            Text = IO.Path.GetFileName(GroupFileName) & " - " & FormCaption
        End If
    End Sub

    ''' <summary>
    ''' Reopens the top entry of the recent-file submenu by clicking it; with an empty list nothing
    ''' happens.
    ''' </summary>
    Private Sub mnuFileOpenLast_Click(sender As Object, e As EventArgs) Handles mnuFileOpenLast.Click
        Try
            If mnuFileRecent.DropDownItems.Count > 0 Then
                mnuFileRecent.DropDownItems(0).PerformClick()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
End Class
