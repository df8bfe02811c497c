' Runs the graph window's lifetime and its window-level controls. Load restores saved toolbar,
' recent-file and window settings, builds a default page layout, creates the first graph tab, and
' only then syncs menus to that tab. EnableMenus turns menu and toolbar items on or off from two
' facts: whether any tables are open and whether the active tab has series. A timer steps the
' animation trackbar, and dropped files open as tables or graph settings. Closing saves the last
' graph while tables are still open, then disposes them and persists settings. These parts share
' the global GraphForm and OpenTables with the form's own _OpenTables list.
Imports System.Runtime.InteropServices
Imports System.Management
Imports WRDB.Components
Imports WRDB.IniFile
Imports WRDB.Process
Imports WRDB.Word
Imports WRDB.Utilities
Imports WRDB.Utilities.RegistryAccess
Imports WRDB.Generic
Imports System.Runtime.Serialization.Formatters.Binary


Partial Public Class frmGraph
    Inherits Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property GISForm As Form = Nothing
    ''' <summary>
    ''' Set True near the end of Load, after the first tab, menus and property grid are ready.
    ''' </summary>
    Dim FormIsLoaded As Boolean = False
    Dim LoadLast As Boolean = False
    Friend LoadFile As String = ""

    Dim FormCaption As String = "WRDB Graph 6.0"
    ''' <summary>
    ''' Load sets its interval to 1; each tick pauses the timer while it moves the trackbar.
    ''' </summary>
    Private WithEvents AnimTimer As New Timer

    Dim RMRange() As Double = {0.1, 0.5, 1, 2, 5, 10, 25, 50, 75, 100, 150, 250, 500}
    Dim TimeRange() As Double = {1 / 6, 0.5, 1, 3, 7, 14, 30, 60, 90, 180, 365, 365 * 2, 365 * 3, 365 * 5, 365 * 10, 365 * 20, 365 * 30, 365 * 40, 365 * 50, 365 * 75, 365 * 100}
    ''' <summary>
    ''' Both the first and last entries are 0.
    ''' </summary>
    Dim TimeWindow() As Double = {0, 1, 5, 15, 30, 60, 120, 360, 720, 1440, 1440 * 3, 1440 * 7, 1440 * 14, 1440 * 30, 1440 * 90, 1440 * 180, 1440 * 365, 52000000, 0}

    ''' <summary>
    ''' Each tab page's Tag holds its clsGraphTab. Returns Nothing when no tab is selected, so
    ''' callers that may run without a tab must check, as EnableMenus does.
    ''' </summary>
    Friend Function ActiveGraphTab() As clsGraphTab
        If TabGraph.SelectedTab Is Nothing Then
            Return Nothing
        Else
            Return TabGraph.SelectedTab.Tag
        End If
    End Function

    ''' <summary>
    ''' There is no range check, so an Index outside TabPages raises ArgumentOutOfRangeException.
    ''' </summary>
    Friend Function ActiveGraphTab(ByVal Index As Integer) As clsGraphTab
        Return TabGraph.TabPages(Index).Tag
    End Function

    Friend WithEvents PrintDoc As New Printing.PrintDocument
    Dim CurrentPageNum As Integer = 0
    Dim MinPageNum As Integer = 0
    Dim MaxPageNum As Integer = 0
    Dim ActiveLayoutName As String = "Default"

    Dim LoadingSettings As Boolean = False

    ''' <summary>
    ''' Assumes a tab is active. Stopping the timer during the step keeps ticks from piling up while
    ''' trackbar handlers run; re-enabling it restarts the interval. Speed 6 moves two SmallChange
    ''' steps, speed 7 moves four, and every other speed moves one.
    ''' </summary>
    Private Sub AnimTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles AnimTimer.Tick
        AnimTimer.Enabled = False

        If ActiveGraphTab.AnimationInfo.Speed = 6 Then
            IncrementTrackbar(2)
        ElseIf ActiveGraphTab.AnimationInfo.Speed = 7 Then
            IncrementTrackbar(4)
        Else
            IncrementTrackbar(1)
        End If

        AnimTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Clamps to Maximum first and wraps to Minimum only on the next call, so the final frame is
    ''' always shown. With Maximum 1,000,000, Value 999,500, SmallChange 1,000 and NumSteps 2, the
    ''' value becomes 1,000,000; the following call resets it to 0.
    ''' </summary>
    Private Sub IncrementTrackbar(ByVal NumSteps As Integer)
        With trkAnim
            If .Value = .Maximum Then
                .Value = .Minimum
            Else
                .Value = Math.Min(.Maximum, .Value + .SmallChange * NumSteps)
            End If
        End With
    End Sub

    ''' <summary>
    ''' ts is late-bound, so any tool strip item with DropDownItems fits. Exactly the item at Index
    ''' is checked; an Index outside the list unchecks all. Every drop-down item must be a
    ''' ToolStripMenuItem for the cast to succeed.
    ''' </summary>
    Private Sub CheckDropDownItem(ByRef ts As Object, ByVal Index As Integer)
        For intI As Integer = 0 To ts.DropDownItems.Count - 1
            CType(ts.DropDownItems(intI), ToolStripMenuItem).Checked = (intI = Index)
        Next
    End Sub

    ''' <summary>
    ''' Menu items are set first because the toolbar buttons below copy their state. Buttons tied to
    ''' menu items not set here (open last, movie, archive, page setup) keep whatever state those
    ''' items already had.
    ''' </summary>
    Friend Sub EnableMenus()
        Try
            If ActiveGraphTab() Is Nothing Then Exit Sub

            ' OpenTables may be Nothing, which counts as no tables loaded.
            Dim TablesLoaded As Boolean = ((OpenTables IsNot Nothing) AndAlso OpenTables.Count > 0)
            Dim GraphsDisplayed As Boolean = ActiveGraphTab.Series.Count > 0

            mnuFileClose.Enabled = TablesLoaded
            ' Saving stays available after unsaved changes even when the tab has no series.
            mnuFileSaveGroup.Enabled = (GraphsDisplayed Or _IsModified)
            mnuFileSaveGroupAs.Enabled = (GraphsDisplayed Or _IsModified)
            mnuFileExcel.Enabled = GraphsDisplayed
            mnuFileImage.Enabled = GraphsDisplayed
            mnuFilePrint.Enabled = GraphsDisplayed
            mnuViewCopy.Enabled = GraphsDisplayed
            mnuViewZoomPrev.Enabled = GraphsDisplayed
            mnuViewZoomLimits.Enabled = GraphsDisplayed
            mnuViewZoomAll.Enabled = GraphsDisplayed
            mnuViewZoomMode.Enabled = GraphsDisplayed
            ' Animation is never offered for profile graphs.
            mnuViewAnimate.Enabled = GraphsDisplayed And (ActiveGraphTab.GraphType <> enumGraphType.Profile)
            mnuViewAnimateSpeed.Enabled = GraphsDisplayed And (ActiveGraphTab.GraphType <> enumGraphType.Profile)
            mnuViewGridlines.Enabled = GraphsDisplayed
            mnuViewLegend.Enabled = GraphsDisplayed
            mnuViewData.Enabled = GraphsDisplayed
            mnuViewStats.Enabled = GraphsDisplayed

            tbClose.Enabled = mnuFileClose.Enabled
            tbSave.Enabled = mnuFileSaveGroup.Enabled
            tbSaveAs.Enabled = mnuFileSaveGroupAs.Enabled
            tbOpenLast.Enabled = mnuFileOpenLast.Enabled
            tbMovie.Enabled = mnuFileMovie.Enabled
            tbArchive.Enabled = mnuFileArchive.Enabled
            tbGridlines.Enabled = mnuViewGridlines.Enabled
            tbLegend.Enabled = mnuViewLegend.Enabled
            tbAnimAvi.Enabled = mnuViewAnimate.Enabled
            tbCopy.Enabled = mnuViewCopy.Enabled
            tbImage.Enabled = mnuFileImage.Enabled
            tbPageSetup.Enabled = mnuFilePrintSetup.Enabled
            tbPrint.Enabled = mnuFilePrint.Enabled
            tbExcel.Enabled = mnuFileExcel.Enabled
            tbZoomPrev.Enabled = mnuViewZoomPrev.Enabled
            tbZoomLimits.Enabled = mnuViewZoomAll.Enabled
            tbZoomAll.Enabled = mnuViewZoomAll.Enabled
            tbTable.Enabled = mnuViewData.Enabled

            ' The animation toolbar follows the active tab's setting, and only changes when
            ' EnableMenus runs.
            tblAnim.Visible = ActiveGraphTab.AnimationInfo.ToolbarVisible
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Re-points the shared globals at this window, so code using GraphForm or OpenTables acts on
    ''' the most recently activated graph form. A non-sizable border means ShowGraphControls(False)
    ''' hid the controls, so they are shown again here.
    ''' </summary>
    Private Sub frmGraph_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        GraphForm = Me
        OpenTables = _OpenTables

        If Me.FormBorderStyle <> FormBorderStyle.Sizable Then
            ShowGraphControls(True)
        End If
    End Sub

    ''' <summary>
    ''' A file that fails to open stops the rest of the drop, but tables already added stay open. A
    ''' .graph file is loaded, as the current file, only if PromptSave returns True.
    ''' </summary>
    Private Sub frmGraph_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim astrNames As String() = e.Data.GetData(Windows.Forms.DataFormats.FileDrop)

        For Each filename As String In astrNames
            ' ToUpper makes the extension match case-insensitive.
            Select Case IO.Path.GetExtension(filename).ToUpper
                Case ".GRAPH"
                    ' All statements after Then sit on one line, so they run only when PromptSave
                    ' returns True. The file is added to the recent list after its settings load.
                    If PromptSave() Then GroupFileName = filename : LoadSettings(filename, False, False, Nothing) : ResetTitleBar() : mru.AddFile(filename)
                Case ".BMD"
                    Dim tblNew As New clsTable
                    If Not tblNew.CreateBMDTable(filename, "") Then Exit For
                    OpenTables.Add(tblNew)
                Case ".BMD2"
                    Dim tblNew As New clsTable
                    If Not tblNew.CreateBMD2Table(filename, "") Then Exit For
                    OpenTables.Add(tblNew)
                Case ".DB", ".DBF", ".CSV", ".TXT"
                    Dim tblNew As New clsTable
                    ' Database-style files are opened by folder and file name, passed separately.
                    If Not tblNew.CreateDatabaseFileTable(IO.Path.GetDirectoryName(filename), IO.Path.GetFileName(filename), "") Then Exit For
                    OpenTables.Add(tblNew)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Starts from None and switches to Copy if any dropped file has a supported extension. Other
    ''' files in a mixed drop are then ignored by the Select Case in DragDrop.
    ''' </summary>
    Private Sub frmGraph_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        e.Effect = DragDropEffects.None
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub

        Dim astrNames As String() = e.Data.GetData(Windows.Forms.DataFormats.FileDrop)
        For Each filename As String In astrNames
            Select Case IO.Path.GetExtension(filename).ToUpper
                Case ".GRAPH", ".BMD", ".BMD2", ".DB", ".DBF", ".CSV", ".TXT" : e.Effect = DragDropEffects.Copy
            End Select
        Next
    End Sub

    Private Sub frmGraph_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            WriteProgress(Me, "Saving graph...")

            AnimTimer.Stop()

            ' Written only while tables are open, and before they are disposed below.
            If OpenTables IsNot Nothing AndAlso OpenTables.Count > 0 Then SaveSettings(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\LastGraph.Graph", False, False)

            ' Load and Activated assign _OpenTables to OpenTables, so OpenTables normally points
            ' to this same list and is already empty by the later loop.
            For Each tbl As clsTable In _OpenTables
                tbl.Dispose()
            Next
            _OpenTables.Clear()

            mru.SaveToRegistry()

            SaveWindowPos(REGAPP, Me)

            SaveSetting(REGAPP, Me.Name, "tbMainVisible", mnuToolbarMain.Checked)
            SaveSetting(REGAPP, Me.Name, "tbMainText", mnuToolbarText.Checked)
            SaveSetting(REGAPP, Me.Name, "tbStatusVisible", mnuToolbarStatus.Checked)
            SaveSetting(REGAPP, Me.Name, "tbAnimVisible", mnuToolbarAnim.Checked)
            SaveSetting(REGAPP, Me.Name, "tbTabsVisible", mnuToolbarTabs.Checked)
            ' ExpandedDistance keeps the panel width that applies when expanded, even if the
            ' splitter is collapsed.
            SaveSetting(REGAPP, Me.Name, "splitMainCollapsed", splitMain.IsCollapsed)
            SaveSetting(REGAPP, Me.Name, "splitMainDistance", splitMain.ExpandedDistance)
            SaveSetting(REGAPP, Me.Name, "splitPropDistance", splitProperties.SplitterDistance)

            If OpenTables IsNot Nothing Then
                For Each tbl As clsTable In OpenTables
                    tbl.Dispose()
                Next
                OpenTables.Clear()
            End If
            OpenTables = Nothing

            If Not TableForm Is Nothing Then
                TableForm.Close()
                TableForm = Nothing
            End If

            If StatsForm IsNot Nothing Then
                StatsForm.Close()
                StatsForm = Nothing
            End If

            ' GraphForm is set to this form in Load and Activated, so this usually disposes the
            ' closing form itself.
            If Not GraphForm Is Nothing Then
                GraphForm.Dispose()
                GraphForm = Nothing
            End If

            GC.Collect()

            ' Launched only after settings are saved and tables are released.
            If ShutdownCommandline <> "" Then
                System.Diagnostics.Process.Start(ShutdownCommandline)
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on both success and failure, so the progress message is always cleared.
            WriteProgress(Me)
        End Try
    End Sub

    Private Sub frmGraph_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The flag is set even when the close is then cancelled.
        _IsLoadCancelled = True
        ' Closing goes ahead only when nothing is unsaved or PromptSave returns True.
        If _IsModified Then e.Cancel = Not PromptSave()
    End Sub

    ''' <summary>
    ''' Registered in Load for unhandled UI-thread exceptions; it clears the progress display before
    ''' reporting.
    ''' </summary>
    Private Sub ExceptionHandler(ByVal sender As Object, ByVal t As System.Threading.ThreadExceptionEventArgs)
        WriteProgress(Me)
        ErrorMsg("", t.Exception)
    End Sub

    ''' <summary>
    ''' Normal state is restored first, so a maximized form also takes the new border style. Passing
    ''' False gives a borderless window with menu, toolbar and status bar hidden and the properties
    ''' panel collapsed. Passing True does not re-expand that panel.
    ''' </summary>
    Public Sub ShowGraphControls(ByVal tf As Boolean)
        Me.WindowState = FormWindowState.Normal
        Me.FormBorderStyle = IIf(tf, Windows.Forms.FormBorderStyle.Sizable, Windows.Forms.FormBorderStyle.None)
        Me.MainMenuStrip.Visible = tf
        tbMain.Visible = tf
        statusMain.Visible = tf

        ShowTabs(TabGraph, tf)

        If Not tf Then
            splitProperties.Panel2Collapsed = True
        End If
    End Sub

    Private Sub ShowTabs(ByVal TC As TabControl, ByVal tf As Boolean)
    End Sub

    Private Sub frmGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            AddHandler Application.ThreadException, AddressOf ExceptionHandler

            SetDefaultProxy()

            ' Images take indices 0, 1 and 2 in the order they are added.
            With ilTabGraph.Images
                .Clear()
                .Add(My.Resources.graphhs)
                .Add(My.Resources.NewDocumentHS)
                .Add(My.Resources.graphgray)
            End With

            GetWindowPos(REGAPP, Me)

            ResetTitleBar()

            splitMain.IsCollapsed = True

            frmToolbar.GetToolbarSettings(tbMain)

            mru = New clsMruStripMenu(mnuFileRecent, AddressOf RecentFileHandler, "Software\VB and VBA Program Settings\WRDBGRAPH\Graph Files", 9)

            With mru
                .MaxShortenPathLength = 30
                .LoadFromRegistry()

                ' Walking backwards lets RemoveFile(i) shift only entries already checked. For
                ' example, with entries 0 to 2 missing, removing 2 then 1 then 0 skips none.
                For i As Integer = .NumEntries - 1 To 0 Step -1
                    If Not My.Computer.FileSystem.FileExists(.GetFileAt(i)) Then .RemoveFile(i)
                Next

                .SaveToRegistry()
            End With

            ' Each setting falls back to its default the first time the program runs, before
            ' anything is saved.
            mnuToolbarMain.Checked = GetSetting(REGAPP, Me.Name, "tbMainVisible", True)
            mnuToolbarText.Checked = GetSetting(REGAPP, Me.Name, "tbMainText", True)
            mnuToolbarStatus.Checked = GetSetting(REGAPP, Me.Name, "tbStatusVisible", True)
            mnuToolbarAnim.Checked = GetSetting(REGAPP, Me.Name, "tbAnimVisible", False)
            mnuToolbarTabs.Checked = GetSetting(REGAPP, Me.Name, "tbTabsVisible", True)

            ' The second set of toolbar items mirrors the first so both show the same checks.
            mnuTbMain.Checked = mnuToolbarMain.Checked
            mnuTbText.Checked = mnuToolbarText.Checked
            mnuTbStatus.Checked = mnuToolbarStatus.Checked
            mnuTbAnim.Checked = mnuToolbarAnim.Checked
            mnuTbTabs.Checked = mnuToolbarTabs.Checked

            tblAnim.Visible = mnuToolbarAnim.Checked

            ' With Maximum 1,000,000 and TickFrequency 100,000, the bar shows ten tick intervals.
            With trkAnim
                .TickStyle = System.Windows.Forms.TickStyle.None
                .Minimum = 0
                .Maximum = 1000000
                .TickFrequency = .Maximum / 10
                .TickStyle = System.Windows.Forms.TickStyle.BottomRight
            End With

            AnimTimer.Interval = 1

            If Not My.Computer.FileSystem.DirectoryExists(AppDataPath) Then
                My.Computer.FileSystem.CreateDirectory(AppDataPath)
            End If

            ' The Default layout is one landscape page with a single auto-assigned cell and no
            ' borders.
            Layouts.Clear()
            Layouts.Add("Default", New clsLayout("Default"))
            With Layouts("Default")
                .Landscape = True
                .AutoAssign = True
                .NumCols = 1
                .NumRows = 1
                .DrawBorders = False
            End With

            GraphForm = Me

            ' The first tab must exist, with its clsGraphTab in Tag, before ActiveGraphTab,
            ' EnableMenus or the property grid are used below.
            TabGraph.TabPages.Insert(0, New TabPage)
            AddGraphTab(TabGraph.TabPages(0), Nothing)
            OpenTables = _OpenTables

            ' The enum value of GraphType and ProfileXPlot is used directly as the drop-down
            ' position.
            CheckDropDownItem(mnuGraphType, ActiveGraphTab.GraphType)
            CheckDropDownItem(tbGraphType, ActiveGraphTab.GraphType)
            CheckDropDownItem(mnuGraphPlotVersus, ActiveGraphTab.ProfileXPlot)
            CheckDropDownItem(tbPlotVersus, ActiveGraphTab.ProfileXPlot)
            ' Position 2 is checked as the starting animation speed.
            CheckDropDownItem(mnuViewAnimateSpeed, 2)
            CheckDropDownItem(tbAnimSpeed, 2)

            EnableMenus()
            EnableGraphMenus()

            ' Closes any files left open through the Visual Basic FileOpen functions.
            FileSystem.Reset()
            pgGraphOptions.SelectedObject = ActiveGraphTab.GraphOptions

            tabProperties.SelectedIndex = 1

            ' The registry strings "True" and "False" are converted implicitly to Boolean.
            ExpertMode = GetSetting(REGAPP, "General", "ExpertMode", "False")
            DisplaySeconds = GetSetting(REGAPP, "General", "DisplaySeconds", "False")

            ' Set before the combo selections, so any selection-changed handler they raise sees
            ' the form as loaded.
            FormIsLoaded = True

            cboAxis.SelectedIndex = 0
            cboAxisIndex.SelectedIndex = 0
        Catch ex As Exception
            ErrorMsg("", ex)
            ' Sets the form to full opacity so it still shows after a setup failure.
            Opacity = 100
        End Try
    End Sub

End Class
