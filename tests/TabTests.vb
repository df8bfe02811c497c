Imports ZedGraph

''' <summary>
''' Through the main window: graph tabs, toolbars, drawings, the data and statistics
''' windows, Options and the status bar.
''' </summary>
Public Class TabTests

    ''' <summary>
    ''' Answers the dialogs of these jobs: a new tab's name and type, the series manager and its
    ''' table choice (closed), the draw hint (closed), an InputBox with Text, and a warning with OK.
    ''' </summary>
    Private Shared Function Answer(ByVal Text As String) As Func(Of Form, Boolean)
        ' Each dialog is matched in turn against the cases below, and the first match answers it.
        ' A form that fits none returns False, so it is reported as not answered.
        Return Function(f)
                   If TypeOf f Is frmGraphType Then
                       With CType(f, frmGraphType)
                           .txtName.Text = Text
                           ' The list index is set straight from the enum value, so this relies on
                           ' the list's order matching enumGraphType. Every new tab made through
                           ' this handler is therefore a scatter graph.
                           .lstGraphType.SelectedIndex = enumGraphType.Scatter
                           .btnOK.PerformClick()
                       End With
                   ElseIf TypeOf f Is frmSeries Then
                       ' The series manager opened for a new tab is shut through its Close button,
                       ' so the tab starts with no series.
                       CType(f, frmSeries).btnClose.PerformClick()
                   ElseIf TypeOf f Is frmInfoMsg OrElse TypeOf f Is frmSelectTable Then
                       f.Close()
                   ElseIf f.GetType Is GetType(Form) Then
                       f.Controls.OfType(Of TextBox).First.Text = Text
                       f.AcceptButton.PerformClick()
                   ElseIf f.Text = "Warning" Then
                       f.AcceptButton.PerformClick()
                   Else
                       Return False
                   End If
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' The window is shown and pending messages are processed before it is returned, so the tests
    ''' act on a window that has loaded.
    ''' </summary>
    Private Shared Function NewGraph() As frmGraph
        Dim frm As New frmGraph
        frm.Show()
        UI.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' A calculated series of the given values on the active tab, one a day (the menus then
    ''' enabled as after the series manager).
    ''' </summary>
    Private Shared Sub AddValues(ByVal frm As frmGraph, ByVal Label As String, ByVal ParamArray Y() As Double)
        ' Point i falls on 1 January plus i days at 06:30:15. For example, three values land on 1,
        ' 2 and 3 January. The 15 seconds let the Options test tell times shown with seconds from
        ' times shown without them.
        Dim X() As Double = Enumerable.Range(0, Y.Length).Select(Function(i) New XDate(2020, 1, 1 + i, 6, 30, 15).XLDate).ToArray
        frm.ActiveGraphTab.AddSeries(New LineItem(Label, X, Y, Color.Red, SymbolType.Circle), "")
        ' The label is also set on the program's own series object, because the series list and
        ' the statistics read it from there.
        frm.ActiveGraphTab.Series.Last.Label = Label
        ' The menus are refreshed by hand, since adding a curve directly does not go through the
        ' series manager.
        frm.EnableMenus()
    End Sub

    <Fact>
    Public Sub TabsAreAddedRenamedMovedCopiedAndRemoved()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   ' The new tab is named "Flows" and made a scatter graph by the handler.
                   UI.DialogHandler = Answer("Flows")
                   frm.mnuTabAdd.PerformClick()
                   Assert.Equal(enumGraphType.Scatter, frm.ActiveGraphTab.GraphType)
                   AddValues(frm, "Q", 1, 2)
                   ' A minimum limit is placed on the first Y axis, so that the copy can be
                   ' checked for carrying it over.
                   Dim Axis As New clsAxis(frm.ActiveGraphTab.Zed, clsAxis.enumAxis.YAxis, 0, 1)
                   Axis.MinLimit = "0"
                   UI.DialogHandler = Answer("Flow")
                   frm.mnuTabRename.PerformClick()
                   ' The first Move item puts the active tab at the front. That gives the order
                   ' Flow, then its copy, then Graph 1.
                   frm.mnuTabMove.DropDownItems(0).PerformClick()
                   frm.mnuTabCopy.PerformClick()
                   Assert.Equal({"Flow", "Copy of Flow", "Graph 1", "New..."}, frm.TabGraph.TabPages.Cast(Of TabPage).Select(Function(t) t.Text))
                   ' The copy has its own graph: hiding its series leaves the original's shown.
                   Dim Copy As clsGraphTab = frm.ActiveGraphTab(1)
                   Assert.Equal(enumGraphType.Scatter, Copy.GraphType)
                   Assert.Contains(Copy.Series(0).ZedCurve, Copy.Zed.GraphPane.CurveList)
                   ' The copy's axis limit is read back from the Y axis Tag, where the axis extras
                   ' are kept.
                   Assert.Equal("0", CType(Copy.Zed.GraphPane.YAxis.Tag, clsAxis.clsAxisExtra).MinLimit)
                   ' Hiding the copy's series must leave the original's series visible, which
                   ' shows the two tabs hold separate series objects.
                   Copy.Series(0).Visible = False
                   Assert.True(frm.ActiveGraphTab(0).Series(0).Visible)
                   ' From here on, an empty answer and OK are given to any prompt the removals
                   ' raise.
                   UI.DialogHandler = Answer("")
                   frm.mnuTabRemove.PerformClick()
                   frm.tbTabs.DropDownItems(1).PerformClick()
                   Assert.Equal("Graph 1", frm.TabGraph.SelectedTab.Text)
                   ' Removing all tabs still leaves one graph tab plus the "New..." tab.
                   frm.mnuTabRemoveAll.PerformClick()
                   Assert.Equal(2, frm.TabGraph.TabCount)
                   ' Messages that begin "Open Data File" are allowed, and any other message fails
                   ' the test.
                   Assert.Empty(UI.Messages.Where(Function(m) Not m.StartsWith("Open Data File")))
                   ' Clearing the modified flag lets the window close without asking to save.
                   frm._IsModified = False
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub HiddenAndCustomizedToolbarsAreKeptAcrossARestart()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   ' The starting visibility is recorded so the test works whether the status bar
                   ' begins shown or hidden.
                   Dim Shown As Boolean = frm.statusMain.Visible
                   frm.mnuToolbarStatus.PerformClick()
                   Assert.NotEqual(Shown, frm.statusMain.Visible)
                   UI.DialogHandler = Function(f)
                                          Dim tb As frmToolbar = TryCast(f, frmToolbar)
                                          If tb Is Nothing Then Return False
                                          ' The Help button is found in the checklist by its text,
                                          ' or by its tooltip when it has no text.
                                          tb.chkItems.SetItemChecked(tb.chkItems.Items.IndexOf(If(frm.tbHelp.Text <> "", frm.tbHelp.Text, frm.tbHelp.ToolTipText)), False)
                                          tb.btnOK.PerformClick()
                                          Return True
                                      End Function
                   frm.mnuCustomize.PerformClick()
                   Assert.False(frm.tbHelp.Available)
                   frm.Close()
                   frm = NewGraph()
                   ' The result is kept and asserted only after the status bar is toggled back and
                   ' the Help setting is rewritten. That way, a failure cannot leave changed
                   ' toolbar settings behind for later runs.
                   Dim Kept As Boolean = frm.statusMain.Visible <> Shown And Not frm.tbHelp.Available
                   frm.mnuToolbarStatus.PerformClick()
                   SaveSetting(REGAPP, "Toolbar", "tbHelp", "True")
                   frm.Close()
                   Assert.True(Kept)
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub ObjectsDrawnWithTheMouseAreHiddenShownDeletedAndSaved()
        Dim FileName As String = IO.Path.GetTempFileName
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   UI.DialogHandler = Answer("Peak")
                   Dim Zed As ZedGraphControl = frm.ActiveGraphTab.Zed
                   Dim r As RectangleF = Zed.GraphPane.Chart.Rect
                   ' The protected OnMouseDown is called through reflection, with positions given
                   ' as fractions of the chart rectangle. For example, a chart 400 wide starting
                   ' at 50 turns x 0.6 into 50 + 0.6 × 400 = 290.
                   Dim Click = Sub(x As Double, y As Double) GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Zed, {New MouseEventArgs(MouseButtons.Left, 1, CInt(r.Left + x * r.Width), CInt(r.Top + y * r.Height), 0)})
                   frm.ActiveGraphTab.DrawColor = Color.Blue
                   frm.ActiveGraphTab.DrawWidth = 3
                   ' Each drawing tool gets two clicks, first at (0.6, 0.5) and then at (0.2,
                   ' 0.25). That yields one object per tool, in this order.
                   For Each mnu As ToolStripItem In {frm.mnuDrawArrow, frm.mnuDrawLine, frm.mnuDrawBox, frm.mnuDrawEllipse, frm.mnuDrawTextbox}
                       mnu.PerformClick()
                       Click(0.6, 0.5)
                       Click(0.2, 0.25)
                   Next
                   Dim Objs As GraphObjList = Zed.GraphPane.GraphObjList
                   Assert.Equal({"ArrowObj", "LineObj", "BoxObj", "EllipseObj", "TextObj"}, Objs.Select(Function(o) o.GetType.Name))
                   Assert.Equal(Color.Blue, CType(Objs(2), BoxObj).Border.Color)
                   ' The ellipse spans the two clicks, so it starts at x 0.2 and its height is 0.5
                   ' − 0.25 = 0.25, checked to two decimal places.
                   Assert.Equal(0.2, Objs(3).Location.X, 2)
                   Assert.Equal(0.25, Objs(3).Location.Height, 2)
                   ' The text object takes its text from the input box answer, "Peak".
                   Assert.Equal("Peak", CType(Objs(4), TextObj).Text)
                   ' Horizontal zoom must be back on once the drawing tools have finished.
                   Assert.True(Zed.IsEnableHZoom)
                   frm.mnuDrawHideAll.PerformClick()
                   Assert.DoesNotContain(True, Objs.Select(Function(o) o.IsVisible))
                   ' The objects are shown again before saving, so the saved file holds them
                   ' visible.
                   frm.mnuDrawShowAll.PerformClick()
                   frm.SaveSettings(FileName, False, False)
                   ' Deleting everything before reloading proves the objects that come back were
                   ' read from the file.
                   frm.mnuDrawDeleteAll.PerformClick()
                   Assert.Empty(Objs)
                   frm._IsModified = False
                   frm.Close()
                   frm = NewGraph()
                   frm.LoadSettings(FileName)
                   Objs = frm.ActiveGraphTab.Zed.GraphPane.GraphObjList
                   Assert.Equal({"ArrowObj", "LineObj", "BoxObj", "EllipseObj", "TextObj"}, Objs.Select(Function(o) o.GetType.Name))
                   ' The arrow starts at the first click, x 0.6.
                   Assert.Equal(0.6, Objs(0).Location.X1, 2)
                   Assert.Equal(0.25, Objs(3).Location.Height, 2)
                   Assert.Empty(UI.Messages)
                   frm._IsModified = False
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ApplyToAllIsTickedInBothMenusAfterOpening()
        Dim FileName As String = IO.Path.GetTempFileName
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   frm.mnuTabApplyAll.PerformClick()
                   frm.SaveSettings(FileName, False, False)
                   frm.Close()
                   frm = NewGraph()
                   frm.LoadSettings(FileName)
                   ' The setting must come back ticked in both the Tab menu and the graph menu.
                   Assert.True(frm.mnuTabApplyAll.Checked And frm.mnuTabGraphApplyAll.Checked)
                   frm._IsModified = False
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub DataTableAndStatisticsFollowTheActiveTab()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   AddValues(frm, "DO", 4, 1, 10)
                   AddValues(frm, "pH", 7, 8)
                   frm.mnuViewData.PerformClick()
                   frm.mnuViewStats.PerformClick()
                   Dim Grid As DataGridView = TableForm.dgTable
                   ' The data table has an X and a Y column for each series, numbered by the
                   ' series' position.
                   Assert.Equal({"1. DO X", "1. DO Y", "2. pH X", "2. pH Y"}, CType(Grid.DataSource, DataTable).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                   ' Row 2, column 1 is the third Y value of DO, which is 10.
                   Assert.Equal(10.0, CType(Grid.DataSource, DataTable).Rows(2)(1))
                   Dim Stats = Function() StatsForm.tvStats.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & ": " & String.Join(", ", n.Nodes.Cast(Of TreeNode).Select(Function(c) c.Text)))
                   ' The standard deviation divides by n − 1. For DO, the deviations from 5 are
                   ' −1, −4 and 5, whose squares sum to 42; 42 / 2 = 21, and √21 ≈ 4.58258. For
                   ' pH, 0.5 / 1 gives ≈ 0.707107. The summary node appears only when a tab has
                   ' more than one series.
                   Assert.Equal({"DO: Count: 3, Minimum: 1, Maximum: 10, Mean: 5, Median: 4, Standard deviation: 4.58258", "pH: Count: 2, Minimum: 7, Maximum: 8, Mean: 7.5, Median: 7.5, Standard deviation: 0.707107", "Summary for All Series: DO, pH"}, Stats())
                   frm.AddGraphTab()
                   AddValues(frm, "Q", 2)
                   ' Switching away and back makes both windows reload for the second tab, which
                   ' holds only Q.
                   frm.TabGraph.SelectedIndex = 0
                   frm.TabGraph.SelectedIndex = 1
                   ' A single value has a standard deviation of 0.
                   Assert.Equal({"Q: Count: 1, Minimum: 2, Maximum: 2, Mean: 2, Median: 2, Standard deviation: 0"}, Stats())
                   Assert.Equal(2, CType(Grid.DataSource, DataTable).Columns.Count)
                   StatsForm.tvStats.SelectedNode = StatsForm.tvStats.Nodes(0)
                   StatsForm.mnuNotes.PerformClick()
                   ' VB strings have no escape sequences, so the expected separators are a literal
                   ' backslash followed by n.
                   Assert.EndsWith("Q\nCount: 1\nMinimum: 2\nMaximum: 2\nMean: 2\nMedian: 2\nStandard deviation: 0", frm.ActiveGraphTab.GraphOptions.NoteText)
                   ' Closed by the user, each window opens again and the tabs still switch.
                   StatsForm.Close()
                   TableForm.Close()
                   ' The tab is switched while both windows are closed, which checks that the
                   ' switch does not depend on them being open.
                   frm.TabGraph.SelectedIndex = 0
                   frm.mnuViewStats.PerformClick()
                   Assert.True(StatsForm.Visible)
                   ' Tools > Annotate > Statistics notes every series of a tab.
                   UI.Click(frm.mnuToolsAnnotateStats)
                   ' The note belongs to the first tab. It holds the summary heading first, then
                   ' each series' statistics in order.
                   Assert.Equal("Summary for All Series\nDO\nCount: 3\nMinimum: 1\nMaximum: 10\nMean: 5\nMedian: 4\nStandard deviation: 4.58258\npH\nCount: 2\nMinimum: 7\nMaximum: 8\nMean: 7.5\nMedian: 7.5\nStandard deviation: 0.707107", frm.ActiveGraphTab(0).GraphOptions.NoteText)
                   Assert.Empty(UI.Messages)
                   frm._IsModified = False
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionsSwitchSecondsInTheDataTableDates()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   AddValues(frm, "DO", 4)
                   Dim Before As Boolean = DisplaySeconds
                   UI.DialogHandler = Function(f)
                                          If Not TypeOf f Is frmOptions Then Return False
                                          With CType(f, frmOptions)
                                              .chkDisplaySeconds.Checked = Not .chkDisplaySeconds.Checked
                                              .btnOK.PerformClick()
                                          End With
                                          Return True
                                      End Function
                   ' The first Options pass flips the seconds setting. The second pass, after the
                   ' values are read, flips it back, so the asserts run only once the setting is
                   ' restored.
                   frm.mnuToolsOptions.PerformClick()
                   frm.mnuViewData.PerformClick()
                   Dim Shown As String = CStr(CType(TableForm.dgTable.DataSource, DataTable).Rows(0)(0))
                   Dim Saved As String = GetSetting(REGAPP, "General", "DisplaySeconds")
                   frm.mnuToolsOptions.PerformClick()
                   Assert.Equal(CStr(Not Before), Saved)
                   ' The shown date follows the flipped setting: seconds appear only when they
                   ' were hidden before.
                   Assert.Equal(If(Before, "01/01/2020 06:30", "01/01/2020 06:30:15"), Shown)
                   Assert.Equal(Before, DisplaySeconds)
                   Assert.Empty(UI.Messages)
                   frm._IsModified = False
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub GraphAloneThenBackAndStatusBarCancelsOnlyTheNextRefresh()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   frm.ShowGraphControls(False)
                   Assert.Equal(FormBorderStyle.None, frm.FormBorderStyle)
                   Assert.False(frm.tbMain.Visible)
                   frm.ShowGraphControls(True)
                   Assert.Equal(FormBorderStyle.Sizable, frm.FormBorderStyle)
                   Assert.True(frm.tbMain.Visible And frm.MainMenuStrip.Visible)
                   frm.Statusbar.PerformClick()
                   ' Clicking the status bar sets the window's private cancel flag, which is read
                   ' here through reflection.
                   Assert.True(GetType(frmGraph).GetField("_IsLoadCancelled", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm))
                   frm.mnuViewRefresh.PerformClick()
                   ' After the refresh the status text is empty.
                   Assert.Equal("", frm.Statusbar.Text)
                   Assert.Empty(UI.Messages)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RemovingTheSelectedTabShowsTheFirstTab()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   AddValues(frm, "DO", 4)
                   frm.AddGraphTab()
                   AddValues(frm, "Q", 2)
                   UI.DialogHandler = Answer("")
                   frm.mnuTabRemove.PerformClick()
                   ' Removing the selected second tab leaves the first tab active, and the series
                   ' list shows only its series.
                   Assert.Equal("DO", frm.ActiveGraphTab.Series(0).Label)
                   Assert.Equal({"DO"}, frm.lstSeries.Items.Cast(Of String))
                   frm._IsModified = False
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StatusBarClickStopsRefreshAllData()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   ' The loop leaves two tabs holding Q series, followed by a third, empty tab.
                   For i As Integer = 1 To 2
                       AddValues(frm, "Q", i)
                       frm.AddGraphTab()
                   Next
                   ' The click is queued with BeginInvoke, so it runs only when the refresh
                   ' processes messages, that is, partway through the refresh.
                   frm.BeginInvoke(New Action(AddressOf frm.Statusbar.PerformClick))
                   frm.mnuViewRefresh.PerformClick()
                   ' A stopped refresh must leave the progress bar at zero.
                   Assert.Equal(0, frm.ProgressBar.Value)
                   frm._IsModified = False
                   frm.Close()
               End Sub)
    End Sub

End Class
