Imports System.Reflection
Imports ZedGraph

''' <summary>
''' The graph file jobs of the File menu: new, save, open, recent files, the start-up file and the
''' prompt to save, each through the main window's menus and dialogs.
''' </summary>
Public Class GraphFileTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own fresh temporary folder, since the GUID in "N" format makes the name
    ''' unique. Dispose removes it, together with the sibling folder that some tests move it to.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "graphfiles" & Guid.NewGuid.ToString("N"))).FullName

    Public Sub New()
        ' The file dialogs start in LastOpenDir, which must exist.
        SaveSetting(REGAPP, "General", "LastOpenDir", Dir)
    End Sub

    ''' <summary>
    ''' The folder is deleted whether or not the test passed, so graph files and CSVs never carry
    ''' over into another test's folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Two tests move Dir to Dir & "moved", and the rest leave it in place. Each path is
        ' checked before the recursive delete, because either one may be absent.
        For Each d As String In {Dir, Dir & "moved"}
            If IO.Directory.Exists(d) Then IO.Directory.Delete(d, True)
        Next
    End Sub

    ''' <summary>
    ''' Answers Mono's file dialog with FileName, and a message box with the button of that text.
    ''' </summary>
    Private Shared Function Answer(ByVal FileName As String, Optional ByVal ButtonText As String = "") As Func(Of Form, Boolean)
        ' The handler first offers the form to AnswerFile as a file dialog. Failing that, it
        ' clicks the first button whose Text equals ButtonText. It returns False only when neither
        ' applies.
        Return Function(f)
                   If UI.AnswerFile(f, FileName) Then Return True
                   ' Controls holds only the form's direct children, so a button nested inside a
                   ' panel or other container is not found.
                   Dim btn As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = ButtonText)
                   If btn Is Nothing Then Return False
                   btn.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' A shown main window with a time-series tab holding a series of a CSV table (data/river.csv)
    ''' and a calculated series, a changed title, note and axis, a drawn arrow, and a profile tab.
    ''' </summary>
    Private Function NewGraph() As frmGraph
        ' GroupFileName is module-level state shared by every window and test. It is cleared here
        ' so the new window starts with no current file left over from an earlier test.
        modGraph.GroupFileName = ""
        ' The CSV sits in a "data" subfolder. Later tests can then move the whole folder, move the
        ' CSV up one level, or delete it, and see how the saved path is resolved.
        Dim Csv As String = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(Dir, "data")).FullName, "river.csv")
        ' The file has two TEMP rows at ST1, with results 10.5 and 12. The open tests later expect
        ' point 1 of the table series to read 12.
        IO.File.WriteAllLines(Csv, {"Station_ID,Date_Time,PCode,Result", "ST1,2020-01-01 00:00,TEMP,10.5", "ST1,2020-01-02 00:00,TEMP,12"})
        Dim frm As New frmGraph
        frm.Show()
        ' Show raises Load. DoEvents lets the queued start-up messages run before series are added
        ' to the window.
        UI.DoEvents()
        Dim tbl As New clsTable(Csv, False)
        Assert.True(tbl.CreateDatabaseFileTable(IO.Path.GetDirectoryName(Csv), "river.csv", ""))
        ' The table is added to the shared OpenTables list. The New test checks that starting a
        ' new graph empties this list again.
        OpenTables.Add(tbl)
        frm.AddSeries("ST1", "TEMP")
        With frm.ActiveGraphTab
            ' This calculated series has no table behind it, so its two points exist only on the
            ' curve. The open test reading back 2.5 for point 1 shows that saving keeps such
            ' points.
            Dim s As New clsSeriesTimeSeries(.Zed)
            .Series.Add(s)
            s.IsCalc = True
            s.StationID = "ST1"
            s.PCode = "TEMP"
            ' The label is left empty. Another test shows that an empty label falls back to the
            ' automatic "PCode at StationID" text.
            s.Label = ""
            s.ZedCurve.AddPoint(40000.5, 1.25)
            s.ZedCurve.AddPoint(40001.5, 2.5)
            .ResetYAxes()
            .GraphOptions.GraphTitle = "River temperature"
            ' VB has no escape sequences, so "\n" is a backslash followed by n, not a line break.
            ' The open test compares against the same two characters.
            .GraphOptions.NoteText = "Calibrated\nrun 2"
            ' The axis settings are a fixed maximum of 30, a lower limit of "0" and MagAuto off.
            ' After a save and reopen, the open test reads these back from the Y axis scale.
            Dim ax As New clsAxis(.Zed, clsAxis.enumAxis.YAxis, 0, .GraphOptions.FontScaleFactor)
            ax.AutoScaleMax = False
            ax.Max = 30
            ax.MinLimit = "0"
            ax.MagAuto = False
            ' The arrow is the last drawing object in the list, which is where the open test looks
            ' for an ArrowObj after reopening.
            .Zed.GraphPane.GraphObjList.Add(New ArrowObj(Color.Red, 12, 0.1, 0.2, 0.4, 0.5))
        End With
        ' A second tab, of Profile type and named "Profile", gives the saved file two graphs. The
        ' open test expects it at tab index 1.
        frm.AddGraphTab()
        frm.ActiveGraphTab.GraphType = enumGraphType.Profile
        frm.ActiveGraphTab.Name = "Profile"
        ' The first tab is selected again, so ActiveGraphTab refers to the time-series graph when
        ' callers receive the window.
        frm.TabGraph.SelectedIndex = 0
        Return frm
    End Function

    <Fact>
    Public Sub NewAsksToSaveThenStartsFromTheChosenTemplate()
        Dim Template As String = IO.Path.Combine(Dir, "template.graph")
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   ' The template is saved from this graph, and the True argument is set. After
                   ' New, the title from the template returns but no series or tables do.
                   frm.SaveSettings(Template, True, False)
                   ' The window is flagged as modified so that New raises the save prompt. The
                   ' handler answers that prompt with "No" and the template dialog with the
                   ' template path.
                   frm._IsModified = True
                   UI.DialogHandler = Answer(Template, "No")
                   frm.mnuFileNew.PerformClick()
                   Assert.Empty(UI.Messages)
                   Assert.Equal(2, frm.TabGraph.TabCount)
                   Assert.Empty(frm.ActiveGraphTab.Series)
                   Assert.Empty(OpenTables)
                   Assert.Equal("River temperature", frm.ActiveGraphTab.GraphOptions.GraphTitle)
                   ' Starting from a template leaves the current file name empty, so a later save
                   ' has to ask for a name.
                   Assert.Equal("", modGraph.GroupFileName)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheFileAndShowsItInTitleAndRecentList()
        Dim FileName As String = IO.Path.Combine(Dir, "river.graph")
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   UI.DialogHandler = Answer(FileName)
                   frm.mnuFileSaveGroup.PerformClick()
                   Assert.Empty(UI.Messages)
                   ' The graph has two tabs, so the file records NumGraphs=2.
                   Assert.Contains("NumGraphs=2", IO.File.ReadAllText(FileName))
                   Assert.StartsWith("river.graph - ", frm.Text)
                   ' The newest recent-file entry is item 0, and its tooltip holds the full path.
                   Assert.Equal(FileName, frm.mnuFileRecent.DropDownItems(0).ToolTipText)
                   ' Save then writes to the same file without asking.
                   frm.ActiveGraphTab.GraphOptions.GraphTitle = "Changed"
                   frm.mnuFileSaveGroup.PerformClick()
                   Assert.Contains("Title=Changed", IO.File.ReadAllText(FileName))
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenRebuildsTablesTabsSeriesAxesNotesAndDrawingsOfAMovedFolder()
        ' Moved is where the whole test folder is moved after saving. Every path stored in
        ' a.graph, including data\river.csv, then points to a folder that no longer exists.
        Dim Moved As String = Dir & "moved", File1 As String = IO.Path.Combine(Moved, "a.graph"), File2 As String = IO.Path.Combine(Moved, "b.graph")
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   frm.SaveSettings(IO.Path.Combine(Dir, "a.graph"), False, False)
                   frm.Close()
                   ' Moving the folder carries the CSV along, keeping its place relative to the
                   ' graph file.
                   IO.Directory.Move(Dir, Moved)
                   ' Dir no longer exists, and the dialogs open in LastOpenDir, so it is pointed
                   ' at the moved folder.
                   SaveSetting(REGAPP, "General", "LastOpenDir", Moved)
                   frm = New frmGraph
                   frm.Show()
                   UI.DialogHandler = Answer(File1)
                   frm.mnuFileOpenGroup.PerformClick()
                   Assert.Empty(UI.Messages)
                   ' The window shows three tab pages for the two saved graphs, the same count
                   ' that NewGraph's two-graph window reaches in the other open tests.
                   Assert.Equal(3, frm.TabGraph.TabCount)
                   Assert.Equal("Profile", frm.TabGraph.TabPages(1).Text)
                   Assert.Equal(enumGraphType.Profile, frm.ActiveGraphTab(1).GraphType)
                   With frm.ActiveGraphTab(0)
                       Assert.Equal("River temperature", .GraphOptions.GraphTitle)
                       Assert.Equal("Calibrated\nrun 2", .GraphOptions.NoteText)
                       ' Series 0 is reloaded from the moved CSV, whose second row holds 12.
                       ' Series 1 is the calculated series, whose second point was 2.5.
                       Assert.Equal(12, .Series(0).ZedCurve.Points(1).Y)
                       Assert.Equal(2.5, .Series(1).ZedCurve.Points(1).Y)
                       Assert.Equal(30, .Zed.GraphPane.YAxis.Scale.Max)
                       Assert.False(.Zed.GraphPane.YAxis.Scale.MagAuto)
                       Assert.IsType(Of ArrowObj)(.Zed.GraphPane.GraphObjList.Last)
                   End With
                   Assert.StartsWith("a.graph - ", frm.Text)
                   ' A freshly opened file counts as unchanged, so closing it right away raises no
                   ' save prompt.
                   Assert.False(frm._IsModified)
                   ' Saving the rebuilt graph again gives the same file, key for key.
                   frm.SaveSettings(File2, False, False)
                   ' The reopened graph stores the new folder, so replacing Dir by Moved in the
                   ' first file must give the second file exactly, key for key.
                   Assert.Equal(IO.File.ReadAllText(File1).Replace(Dir, Moved), IO.File.ReadAllText(File2))
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenOfAGraphWhoseTableMovedLetsTheUserFindItInTheVerifyGrid()
        ' This time only the CSV moves, from data\river.csv up into Dir. The folder in the saved
        ' path still exists, but the file is no longer in it.
        Dim FileName As String = IO.Path.Combine(Dir, "moved.graph"), Csv As String = IO.Path.Combine(Dir, "river.csv")
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   frm.SaveSettings(FileName, False, False)
                   frm.Close()
                   IO.File.Move(IO.Path.Combine(Dir, "data", "river.csv"), Csv)
                   frm = New frmGraph
                   frm.Show()
                   Dim Browsed As Boolean
                   UI.DialogHandler = Function(f)
                                          Dim Verify As frmVerifyTables = TryCast(f, frmVerifyTables)
                                          ' Any other form gets the graph path if its title starts
                                          ' with "Open Graph" and the CSV path otherwise. A
                                          ' message box gets its "OK" button clicked.
                                          If Verify Is Nothing Then Return Answer(If(f.Text.StartsWith("Open Graph"), FileName, Csv), "OK")(f)
                                          ' Column 8 of the table row is read as a Boolean. Once
                                          ' it is True, the verify form is confirmed with OK.
                                          If CBool(Verify.dgTables.Item(8, 0).Value) Then Verify.btnOK.PerformClick()
                                          ' OnCellContentClick is protected, so it is called
                                          ' through reflection on column 9 of row 0. BeginInvoke
                                          ' defers the click until after this handler returns.
                                          ' Browsed limits the click to the first time the form is
                                          ' seen.
                                          If Not Browsed Then f.BeginInvoke(Sub() GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Verify.dgTables, {New DataGridViewCellEventArgs(9, 0)}))
                                          Browsed = True
                                          Return True
                                      End Function
                   frm.mnuFileOpenGroup.PerformClick()
                   Assert.Empty(UI.Messages)
                   ' The series is rebuilt with both CSV rows, which shows the table loaded from
                   ' the path picked in the browse dialog.
                   Assert.Equal(2, frm.ActiveGraphTab(0).Series(0).ZedCurve.Points.Count)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenOfAGraphWhoseTableIsGoneNamesItsPath()
        Dim FileName As String = IO.Path.Combine(Dir, "gone.graph"), Csv As String = IO.Path.Combine(Dir, "data", "river.csv")
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   frm.SaveSettings(FileName, False, False)
                   frm.Close()
                   ' Once the CSV is deleted, no file remains for the open to find at the stored
                   ' path.
                   IO.File.Delete(Csv)
                   frm = New frmGraph
                   frm.Show()
                   UI.DialogHandler = Answer(FileName)
                   frm.mnuFileOpenGroup.PerformClick()
                   ' Exactly one message is shown. It holds "could not be loaded:", two line
                   ' feeds, the stored CSV path and a carriage return.
                   Assert.Contains("could not be loaded:" & vbLf & vbLf & Csv & vbCr, UI.Messages.Single)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenLastAndAutoLoadReopenTheRecentFileAfterARestart()
        Dim FileName As String = IO.Path.Combine(Dir, "last.graph")
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   UI.DialogHandler = Answer(FileName)
                   ' Save As always asks for a name, so the handler supplies last.graph. That file
                   ' becomes the most recent entry.
                   frm.mnuFileSaveGroupAs.PerformClick()
                   frm.Close()
                   ' The shared file name is cleared, so the next window does not start out
                   ' already holding last.graph.
                   modGraph.GroupFileName = ""
                   frm = New frmGraph
                   frm.Show()
                   ' Open Last needs no dialog, and reopens the saved file with its two graphs,
                   ' shown as three tab pages.
                   frm.mnuFileOpenLast.PerformClick()
                   Assert.StartsWith("last.graph - ", frm.Text)
                   Assert.Equal(3, frm.TabGraph.TabCount)
                   frm.Close()
                   modGraph.GroupFileName = ""
                   ' SaveSetting stores AutoLoad in the program's registry section. While it is
                   ' "True", a new window reopens the recent file on its own during start-up.
                   SaveSetting(REGAPP, "General", "AutoLoad", "True")
                   Try
                       frm = New frmGraph
                       frm.Show()
                       UI.DoEvents()
                       Assert.StartsWith("last.graph - ", frm.Text)
                       frm.Close()
                   Finally
                       ' AutoLoad is reset in Finally, so a failed assertion cannot leave later
                       ' tests' windows opening last.graph.
                       SaveSetting(REGAPP, "General", "AutoLoad", "False")
                   End Try
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub GraphFileNamedOnTheCommandLineOrDroppedOpens()
        Dim Moved As String = Dir & "moved"
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   ' cmd.graph is saved with two graphs. A third tab is then added before
                   ' drop.graph is saved, so the two files can be told apart by tab count.
                   frm.SaveSettings(IO.Path.Combine(Dir, "cmd.graph"), False, False)
                   frm.AddGraphTab()
                   frm.SaveSettings(IO.Path.Combine(Dir, "drop.graph"), False, False)
                   frm.Close()
                   IO.Directory.Move(Dir, Moved)
                   ' LoadFile is set before Show, so the window opens cmd.graph as part of its
                   ' start-up. DoEvents lets that start-up finish.
                   frm = New frmGraph With {.LoadFile = IO.Path.Combine(Moved, "cmd.graph")}
                   frm.Show()
                   UI.DoEvents()
                   Assert.StartsWith("cmd.graph - ", frm.Text)
                   Assert.Equal(3, frm.TabGraph.TabCount)
                   Assert.Equal(12, frm.ActiveGraphTab.Series(0).ZedCurve.Points(1).Y)
                   ' Any save prompt raised by the drop is declined, and no file dialog is
                   ' expected.
                   UI.DialogHandler = Answer("", "No")
                   ' The drop carries a FileDrop data object, which is an array of paths. This one
                   ' holds a single graph file.
                   Dim Drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {IO.Path.Combine(Moved, "drop.graph")}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                   ' OnDragDrop is protected on Control, so it is called through reflection. This
                   ' raises the window's DragDrop event as a real drop would.
                   GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Drop})
                   ' drop.graph holds three graphs, shown as four tab pages.
                   Assert.Equal(4, frm.TabGraph.TabCount)
                   Assert.StartsWith("drop.graph - ", frm.Text)
                   Assert.Empty(UI.Messages)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingWithChangesAsksToSaveAndDefaultGraphFormatsNewTabs()
        Dim FileName As String = IO.Path.Combine(Dir, "close.graph")
        Dim AppData As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   ' Default.graph in the user's application-data folder is saved from this graph
                   ' with the True argument. New tabs then take their formatting from it.
                   frm.SaveSettings(AppData & "\Default.graph", True, False)
                   Try
                       frm.AddGraphTab()
                       Assert.Equal("Calibrated\nrun 2", frm.ActiveGraphTab.GraphOptions.NoteText)
                   Finally
                       ' The file is deleted in Finally, so other tests' new tabs never pick up
                       ' this note.
                       IO.File.Delete(AppData & "\Default.graph")
                   End Try
                   frm.SaveSettings(FileName, False, False)
                   ' The current file is set to close.graph, so the "Yes" answer below saves there
                   ' without a file dialog.
                   modGraph.GroupFileName = FileName
                   frm.ActiveGraphTab.GraphOptions.GraphTitle = "Unsaved"
                   frm._IsModified = True
                   ' Answering Cancel to the close prompt stops the close, so the window stays
                   ' visible.
                   UI.DialogHandler = Answer("", "Cancel")
                   frm.Close()
                   Assert.True(frm.Visible)
                   UI.DialogHandler = Answer("", "Yes")
                   frm.Close()
                   Assert.False(frm.Visible)
                   Assert.Contains("Title=Unsaved", IO.File.ReadAllText(FileName))
                   ' Closing also writes LastGraph.Graph to the application-data folder, and it
                   ' holds the same unsaved change.
                   Assert.Contains("Title=Unsaved", IO.File.ReadAllText(AppData & "\LastGraph.Graph"))
               End Sub)
    End Sub

End Class
