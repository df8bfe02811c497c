Imports System.IO
Imports System.ComponentModel
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.Data
Imports WRDB.Calibration
Imports WRDB.Animation
Imports WRDB.Controls
Imports WRDB

Partial Public Class frmGraph

    Inherits Form

#Region " Designer "

#End Region

#Region " Project Menu "

    ''' <summary>create an archive file that contains the GRAPH file as well as all the data files accessed by the various objects</summary>
    Private Sub mnuFileArchive_Click(sender As Object, e As EventArgs) Handles mnuFileArchive.Click

        Try
            'check to see if group file has a filename specified
            'group file name does not exist only if Save As has not been used yet
            If GroupFileName = "" Then
                WarningMsg("You cannot archive a graph until you have saved the graph file.")
                Return
            End If

            'get target archive file
            Dim TargetFile As String
            Dim fd As New SaveFileDialog
            fd.AddExtension = True
            fd.CreatePrompt = False
            fd.DefaultExt = ".zip"
            fd.InitialDirectory = AppDataPath
            ' The suggested archive name reuses the graph file's name with a .zip extension, so
            ' "Lake.graph" becomes "Lake.zip".
            fd.FileName = Path.ChangeExtension(GroupFileName, ".zip")
            fd.Filter = "Archive Files (*.zip)|*.zip"
            fd.OverwritePrompt = True
            fd.Title = "Select Archive"
            If fd.ShowDialog(Me) = DialogResult.Cancel Then Return
            TargetFile = fd.FileName
            fd = Nothing

            'delete fiel if it exists
            If My.Computer.FileSystem.FileExists(TargetFile) Then My.Computer.FileSystem.DeleteFile(TargetFile)

            'create archive file
            Dim ArchiveFile As ZipFile = ZipFile.Create(TargetFile)
            Dim SQLWarning As Boolean = False
            ' The form stays disabled during the archive build; the Finally block turns it back on
            ' and clears progress even after an error.
            Me.Enabled = False

            'for each open data source...
            For Each tbl As clsTable In OpenTables
                Dim DataFile As String = ""

                Select Case tbl.TableType

                    Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                        DataFile = tbl.DataSource

                    Case clsTable.enumTableType.WRDBData
                        'directory containing all the data files
                        DataFile = Path.GetDirectoryName(tbl.DataSource)

                    Case clsTable.enumTableType.Folder
                        ' DataSource is the folder and TableFile the file in it.
                        DataFile = Path.Combine(tbl.DataSource, tbl.TableFile)

                    Case clsTable.enumTableType.DatabaseFile
                        DataFile = tbl.DataSource

                    Case clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB6
                        'for client/server databases we cannot archive the data file contents, so just warn the user
                        SQLWarning = True

                End Select
                ' Client/server tables and unlisted table types leave DataFile empty and add
                ' nothing to the archive.
                If DataFile <> "" Then
                    If tbl.TableType = clsTable.enumTableType.WRDBData Then
                        'get each file in the data directory and add all the files (only a single level of files)
                        For Each fil As String In My.Computer.FileSystem.GetFiles(DataFile, FileIO.SearchOption.SearchTopLevelOnly, "*" & Path.GetExtension(tbl.DataSource))
                            WriteProgress(Me, "Updating archive file with {0}...", fil)
                            ' Each file is committed on its own, so the archive is rewritten once
                            ' per file rather than once for the whole folder.
                            ArchiveFile.BeginUpdate()
                            ArchiveFile.Add(fil)
                            ArchiveFile.CommitUpdate()
                        Next
                    Else
                        'add single file or directory contents
                        WriteProgress(Me, "Updating archive file with {0}...", tbl.ToString())
                        If tbl.WRDBProject IsNot Nothing Then
                            ' Closing the project connection first keeps the database file from
                            ' being held open while it is zipped.
                            tbl.WRDBProject.DB.Connection.Close()
                        End If
                        ArchiveFile.BeginUpdate()
                        ArchiveFile.Add(DataFile)
                        ArchiveFile.CommitUpdate()
                    End If
                End If
            Next

            'add the grap file itself
            ArchiveFile.BeginUpdate()
            ArchiveFile.Add(GroupFileName)
            ArchiveFile.CommitUpdate()
            ArchiveFile.Close()
            ' The client/server note is added only when at least one such table was skipped.
            frmInfoMsg.ShowInfoMsg("Send to Archive", "Archive file {0} has been created containing the .Graph file and all the data files referenced by it." & IIf(SQLWarning, " Note that one or more referenced tables were contained in client/server databases for which the data could not be archived.", ""), TargetFile)
        Catch ex As Exception
            ErrorMsg("Unable to create archive file.", ex)
        Finally
            WriteProgress(Me)
            Me.Enabled = True
        End Try
    End Sub

#End Region

#Region " View Menu "

    ''' <summary>setting the zoom option adds automatically zoom scroll bars to all the tabs</summary>
    Private Sub mnuViewZoomMode_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuViewZoomMode.DropDownItemClicked
        ' The menu items must stay in the same order as the enumZoomOptions values, since the
        ' clicked item's position plus one becomes the option: the first item gives 1.
        ActiveGraphTab.GraphOptions.ZoomOption = mnuViewZoomMode.DropDownItems.IndexOf(e.ClickedItem) + 1
    End Sub

    Private Sub mnuViewZoomMode_DropDownOpening(sender As Object, e As EventArgs) Handles mnuViewZoomMode.DropDownOpening
        'deactivate all menu commands
        For Each mnu As ToolStripMenuItem In mnuViewZoomMode.DropDownItems
            ' Everything is unchecked first so at most one zoom mode shows as checked; an
            ' unmatched option leaves none checked.
            mnu.Checked = False
        Next

        'set zoom option depending on graph options
        Select Case ActiveGraphTab.GraphOptions.ZoomOption
            Case enumZoomOptions.Horizontal
                mnuZoomH.Checked = True
            Case enumZoomOptions.Vertical
                mnuZoomV.Checked = True
            Case enumZoomOptions.Both
                mnuZoomB.Checked = True
            Case enumZoomOptions.Auto
                mnuZoomA.Checked = True
        End Select
    End Sub

#End Region

    ''' <summary>Handle any click command before the menus are opened</summary>
    Private Sub mnu_DropDownOpening(sender As Object, e As EventArgs) Handles mnuDraw.DropDownOpening, mnuFile.DropDownOpening, mnuView.DropDownOpening, mnuGraph.DropDownOpening, mnuTools.DropDownOpening, mnuHelp.DropDownOpening
        'disable menus that cannot be used at the current time
        EnableMenus()

        'disable slider bar if it is running
        tbAnimPause.PerformClick()
    End Sub

    ''' <summary>Handle any click command before the menus are opened</summary>
    Private Sub mnuTabGraph_Opening(sender As Object, e As CancelEventArgs) Handles mnuTabGraph.Opening

        'disable slider bar if it is running
        tbAnimPause.PerformClick()

    End Sub

#Region " Series Window "

    ''' <summary>show/hide a series in the graph</summary>
    Private Sub lstSeries_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstSeries.ItemCheck
        Try
            If e.Index <> -1 Then
                ' ItemCheck fires before the checked state changes, so the new visibility comes
                ' from e.NewValue, not from the list's current state.
                ActiveGraphTab.Series(e.Index).Visible = (e.NewValue <> CheckState.Unchecked)
                With ActiveGraphTab.Zed
                    ' AxisChange rescales the axes so that hiding or showing a series updates the
                    ' ranges before the redraw.
                    .AxisChange()
                    .Refresh()
                End With
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>shows the properties of the selected series in the series property grid</summary>
    Private Sub lstSeries_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSeries.SelectedIndexChanged
        If lstSeries.SelectedIndex = -1 Then Return
        pgSeries.SelectedObject = ActiveGraphTab.Series(lstSeries.SelectedIndex)
        pgGraphOptions.SelectedObject = ActiveGraphTab.GraphOptions
    End Sub

    Private Sub pg_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles pgSeries.PropertyValueChanged, pgGraphOptions.PropertyValueChanged, pgAxes.PropertyValueChanged
        Try
            ' The Y axes are rebuilt before AxisChange so the edited settings take effect in the
            ' rescale.
            ActiveGraphTab.ResetYAxes()
            With ActiveGraphTab.Zed
                .AxisChange()
                .Refresh()
            End With
            ' The grid is refreshed so values that depend on the edited property are shown again.
            CType(s, PropertyGrid).Refresh()
            _IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' keeps tabprperties open during resize unless user closes it intentionally
    ''' </summary>
    Private Sub tabProperties_Resize(sender As Object, e As EventArgs) Handles tabProperties.Resize
        ' A width of zero would hide the panel entirely, so it is kept at 10 pixels to stay
        ' reachable.
        If tabProperties.Width = 0 Then tabProperties.Width = 10
    End Sub

#Region " Status Bar "

    Private Sub Statusbar_Click(sender As Object, e As EventArgs) Handles Statusbar.Click
        'cancel any long processes when user clicks cancel button in status bar
        _IsLoadCancelled = True
        _IsBuildCancelled = True
    End Sub

#End Region

    ''' <summary>Get the table to use; if more than one table is open, prompt the user to select one</summary>
    ''' <param name="CalibrationOnly">If true, only calibration tables are offered</param>
    Private Function GetTable(Optional CalibrationOnly As Boolean = False) As clsTable
        'if no tables are open, ask user to open some
        If OpenTables.Count = 0 Then
            Dim frmSel As New frmSelectTable("", ExpertMode)
            If frmSel.ShowDialog(Me) = DialogResult.OK Then
                For Each tbl As clsTable In frmSel.SelectedTables
                    OpenTables.Add(tbl)
                Next
            Else
                Return Nothing
            End If
            frmSel = Nothing
        End If

        If OpenTables.Count = 1 AndAlso (Not CalibrationOnly OrElse OpenTables(0).TableType = clsTable.enumTableType.Calibration) Then
            ' With exactly one open table that passes the CalibrationOnly filter, it is returned as
            ' is.
            Return OpenTables(0)
        Else
            'let user select from the list of open tables
            Dim frmSelClose As New frmClose
            frmSelClose.Text = "Select Table"
            frmSelClose.btnSelectAll.Enabled = False
            frmSelClose.lstTables.SelectionMode = SelectionMode.One
            Dim LastTable As clsTable = Nothing
            For Each tbl As clsTable In OpenTables
                If Not CalibrationOnly OrElse tbl.TableType = clsTable.enumTableType.Calibration Then
                    frmSelClose.lstTables.Items.Add(tbl.ToString())
                    LastTable = tbl
                End If
            Next
            ' When the filter leaves a single table, it is returned without showing the dialog.
            If frmSelClose.lstTables.Items.Count = 1 Then
                Return LastTable
            ElseIf frmSelClose.lstTables.Items.Count = 0 Then
                WarningMsg("No calibration datasets have been defined yet. Using menu items on the ""Files | Data Files and Tables"" menu please follow this procedure:\n\n\t\b Open existing data tables or files (usually a WRDB table for measured data and BMD file for simulated)\n\n\t\b Select Manage Calibration Datasets menu to create a new dataset and then proceed to map stations and parameters from each existing table\n\n\t\b Return to this menu to build tabs and layouts\n\nSee the Help manual for more information.")
                Return Nothing
            ElseIf frmSelClose.ShowDialog(Me) = DialogResult.OK Then
                For Each tbl As clsTable In OpenTables
                    If Not CalibrationOnly OrElse tbl.TableType = clsTable.enumTableType.Calibration Then
                        ' Tables are matched by their display text, so if two share the same text
                        ' the first one is returned.
                        If tbl.ToString() = frmSelClose.lstTables.Text Then Return tbl
                    End If
                Next
                Return Nothing
            Else
                Return Nothing
            End If
        End If
    End Function

End Class
