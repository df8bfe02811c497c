Imports System.Reflection

''' <summary>
''' Data tables opened (start-up file, drop, File > Open, Open Table), listed, closed and replaced,
''' and files that cannot be tables. The files hold stations S1 (Upper, branch B1: PCodes P1 and P2)
''' and S2 (Lower, branch B2: P2) on ten dates, as CSV, tab-delimited text and a project database.
''' </summary>
Public Class TableTests

    ''' <summary>
    ''' Built once, when the class is first used, so every test shares one temp folder; the Guid in
    ''' its name keeps separate runs apart. The tests that create digits.db and multi.db write into
    ''' it as well.
    ''' </summary>
    Private Shared ReadOnly Dir As String = MakeFiles()

    ''' <summary>
    ''' For each day i from 1 to 10, three rows follow the header: S1/P1 with result i, S1/P2 with
    ''' 2*i and S2/P2 with 3*i. Day 3, for example, gives "S1,2020-01-03 12:00:00,P1,3", then P2
    ''' with 6, then S2 P2 with 9.
    ''' </summary>
    Private Shared Function MakeFiles() As String
        Dim d As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "tables" & Guid.NewGuid.ToString("N"))).FullName
        Dim Rows As New List(Of String) From {"Station_ID,Date_Time,PCode,Result"}
        For i As Integer = 1 To 10
            ' {0:00} pads the day to two digits, so the dates run from 2020-01-01 to 2020-01-10
            ' and the same index fills both the day and the result.
            Rows.AddRange({String.Format("S1,2020-01-{0:00} 12:00:00,P1,{0}", i), String.Format("S1,2020-01-{0:00} 12:00:00,P2,{1}", i, 2 * i), String.Format("S2,2020-01-{0:00} 12:00:00,P2,{1}", i, 3 * i)})
        Next
        IO.File.WriteAllLines(IO.Path.Combine(d, "samples.csv"), Rows)
        ' No field value contains a comma, so replacing commas with tabs changes only the
        ' separators and keeps the same 30 data rows.
        IO.File.WriteAllLines(IO.Path.Combine(d, "samples.txt"), Rows.Select(Function(r) r.Replace(",", vbTab)))
        ' CSV content under another extension; SeveralFilesOpenedAtOnceEachOpen expects this one
        ' left out when it is chosen together with other files.
        IO.File.WriteAllLines(IO.Path.Combine(d, "model.out"), Rows)
        IO.File.WriteAllText(IO.Path.Combine(d, "empty.csv"), "")
        ' Same layout as samples.csv, but the first column is named Site, so the file has no
        ' Station_ID column.
        IO.File.WriteAllLines(IO.Path.Combine(d, "nostation.csv"), {"Site,Date_Time,PCode,Result", "S1,2020-01-01,P1,1"})
        ' The lookup tables give the series manager its names: "S1 - Upper" in the station list,
        ' B1 and B2 in the branch list, and "cfs" as the units of P1.
        Using DB As New WRDB.DBProviders.clsDB(IO.Path.Combine(d, "project.db"))
            DB.ExecuteParamNonQuery("CREATE TABLE Branches (Branch_ID, Branch_Name); INSERT INTO Branches VALUES ('B1','Upper'),('B2','Lower');" &
                "CREATE TABLE Stations (Station_ID, Station_Name, Branch_ID, River_Mile); INSERT INTO Stations VALUES ('S1','Upper','B1',10),('S2','Lower','B2',5);" &
                "CREATE TABLE PCodes (PCode, Anal_Name, Units); INSERT INTO PCodes VALUES ('P1','Flow','cfs'),('P2','Temperature','C');" &
                "CREATE TABLE Results (Station_ID TEXT, Date_Time DATETIME, PCode TEXT, Result REAL, Depth_M REAL, LEW_Pct REAL, CCode, LCode, SCode, QCode, RCode)")
            ' Skip(1) drops the header. Splitting each row on commas gives four values bound to
            ' @p0 through @p3 in order, so Depth_M and the code columns stay empty.
            For Each r As String In Rows.Skip(1)
                DB.ExecuteParamNonQuery("INSERT INTO Results (Station_ID, Date_Time, PCode, Result) VALUES (@p0,@p1,@p2,@p3)", r.Split(","c))
            Next
        End Using
        ' Copied after the Using block has closed the database. The copy shows that a database is
        ' also recognised under the .sdb extension.
        IO.File.Copy(IO.Path.Combine(d, "project.db"), IO.Path.Combine(d, "project.sdb"))
        Return d
    End Function

    ''' <summary>
    ''' Full path in Dir. Handle quotes these paths for the dialogs, and the assertions compare
    ''' table names built from them.
    ''' </summary>
    Private Shared Function F(ByVal Name As String) As String
        Return IO.Path.Combine(Dir, Name)
    End Function

    ''' <summary>
    ''' The series manager's open tables, branches, stations and PCodes.
    ''' </summary>
    Private Shared Function Lists(ByVal s As frmSeries) As String
        ' Items within a list are joined with ";" and the four lists with "|", so an empty manager
        ' yields "|||". A CSV table gives "path|All Branches|S1;S2|P1;P2".
        Dim L As IEnumerable() = {s.lstFiles.Items, s.cboBranch.Items, s.lstStations.Items, s.lstPCodes.Items}
        Return String.Join("|", L.Select(Function(x) String.Join(";", x.Cast(Of Object))))
    End Function

    ''' <summary>
    ''' Answers file dialogs with Files in turn ("*" between several names), opens what frmSelectTable
    ''' lists, picks the first table of frmClose, and keeps what Check returns on the loaded series
    ''' manager, then closes it. Each acts once ready, from a timer of its own.
    ''' </summary>
    Private Shared Function Handle(ByVal Seen As List(Of String), ByVal Check As Func(Of frmSeries, String), ByVal ParamArray Files As String()) As Func(Of Form, Boolean)
        ' n is the index of the next entry of Files to give. Handled holds the forms already
        ' counted or already given a timer, because UI offers the same open dialog again on every
        ' tick.
        Dim n As Integer = 0
        Dim Handled As New HashSet(Of Form)
        Return Function(frm)
                   ' Every form is tried as a file dialog first. "a*b" becomes each full path in
                   ' quotes, separated by a space. Once n is past the end of Files, the answer is
                   ' an empty string.
                   If UI.AnswerFile(frm, If(n < Files.Length, String.Join(" ", Files(n).Split("*"c).Select(Function(x) """" & F(x) & """")), "")) Then
                       ' AnswerFile stamps Tag only when it gives the names, not when it merely
                       ' switches the file type. So n advances once per dialog, on the first tick
                       ' that sees a stamped Tag, and the next file dialog gets the next entry.
                       If frm.Tag IsNot Nothing AndAlso Handled.Add(frm) Then n += 1
                       Return True
                   End If
                   ' By default a form is ready when it is the last form opened, with nothing
                   ' shown over it.
                   Dim Ready As Func(Of Boolean) = Function() Application.OpenForms.Cast(Of Form).Last Is frm
                   Dim Act As Action
                   If TypeOf frm Is frmSelectTable Then
                       Dim st As frmSelectTable = frm
                       ' OK is pressed only once the table list holds at least one entry.
                       Ready = Function() st.lstTables.Items.Count > 0
                       Act = AddressOf st.btnOK.PerformClick
                   ElseIf TypeOf frm Is frmClose Then
                       Dim fc As frmClose = frm
                       Act = Sub()
                                 ' Selects the first table listed, so the menu closes whichever
                                 ' table that is.
                                 fc.lstTables.SelectedIndex = 0
                                 fc.btnOK.PerformClick()
                             End Sub
                   ElseIf TypeOf frm Is frmSeries Then
                       Dim fs As frmSeries = frm
                       ' Top keeps the earlier Ready, so the series manager must be both topmost
                       ' and showing its grid before Check runs.
                       Dim Top As Func(Of Boolean) = Ready
                       Ready = Function() fs.dgSeries.Visible AndAlso Top()
                       Act = Sub()
                                 Try
                                     ' A throwing Check records its message in Seen instead of
                                     ' being lost on the timer, so the test's assertion on Seen
                                     ' shows it. The manager closes either way, which lets the
                                     ' menu click that opened it return.
                                     Seen.Add(Check(fs))
                                 Catch ex As Exception
                                     Seen.Add(ex.Message)
                                 End Try
                                 fs.btnClose.PerformClick()
                             End Sub
                   Else
                       ' Returning False leaves the form to UI, which closes it and keeps its text
                       ' in Messages.
                       Return False
                   End If
                   ' Only the first offer of a form starts a timer. Later offers of the same open
                   ' form just return True, so UI leaves it open.
                   If Handled.Add(frm) Then
                       Dim Ticks As Integer = 0
                       Dim tmr As New Timer With {.Interval = 150, .Enabled = True}
                       AddHandler tmr.Tick, Sub()
                                                Ticks += 1
                                                ' The first two ticks, about 300 ms at 150 ms each,
                                                ' are always skipped. After that the timer waits on
                                                ' every tick until Ready holds.
                                                If Ticks < 3 OrElse Not Ready() Then Return
                                                ' The timer is disposed before Act runs, so no later
                                                ' tick can run the action a second time.
                                                tmr.Dispose()
                                                Act()
                                            End Sub
                   End If
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' A shown main window with the named files open as tables; file dialogs start in Dir.
    ''' </summary>
    Private Shared Function Graph(ByVal ParamArray Files As String()) As frmGraph
        SaveSetting(REGAPP, "General", "LastOpenDir", Dir)
        Dim frm As New frmGraph
        frm.Show()
        ' Lets the new window finish showing before tables are added straight into OpenTables.
        UI.DoEvents()
        For Each File As String In Files
            Dim t As New clsTable
            ' The Assert ends the test at once if a file fails to open. Every name is looked up in
            ' Dir.
            Assert.True(t.CreateDatabaseFileTable(Dir, File, ""))
            OpenTables.Add(t)
        Next
        ' Called after the tables are added, since they bypass the menus that normally open them.
        frm.EnableMenus()
        Return frm
    End Function

    ''' <summary>
    ''' Closes the main window without the prompt to save, so that it closes its tables.
    ''' </summary>
    Private Shared Sub Quit(ByVal frm As frmGraph)
        frm._IsModified = False
        frm.Close()
    End Sub

    <Fact>
    Public Sub StartUpFileAndDropOpenTables()
        ' The body runs on UI's thread. A PerformClick or Show that waits on a modal dialog
        ' returns only after UI's timer has had Handle answer that dialog.
        UI.Run(Sub()
                   Dim Seen As New List(Of String)
                   UI.DialogHandler = Handle(Seen, AddressOf Lists)
                   ' LoadFile is set before Show, so the file opens as the window loads. The
                   ' series manager that follows is recorded through Lists.
                   Dim frm As New frmGraph With {.LoadFile = F("samples.csv")}
                   frm.Show()
                   UI.DoEvents()
                   ' One entry, so the manager appeared once. A CSV without lookup tables gives
                   ' only "All Branches" and bare station IDs.
                   Assert.Equal({F("samples.csv") & "|All Branches|S1;S2|P1;P2"}, Seen)
                   ' OnDragDrop is not public, so it is invoked by reflection with a FileDrop
                   ' holding project.db.
                   frm.GetType.GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm,
                       {New DragEventArgs(New DataObject(DataFormats.FileDrop, {F("project.db")}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                   ' The dropped database is appended after samples.csv and named by its data
                   ' table, Results.
                   Assert.Equal({F("samples.csv"), F("project.db") & ": Results"}, OpenTables.Select(Function(t) t.ToString))
                   Assert.Empty(UI.Messages)
                   Quit(frm)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenDataFileAndOpenTableAddTablesInTheSeriesManager()
        UI.Run(Sub()
                   Dim frm As frmGraph = Graph()
                   Dim Seen As New List(Of String)
                   ' File dialogs get these names in order: Open Table's dialog gets project.db,
                   ' then File > Open's gets samples.txt.
                   UI.DialogHandler = Handle(Seen, AddressOf Lists, "project.db", "samples.txt")
                   frm.mnuFileOpenTable.PerformClick()
                   frm.mnuFileOpen.PerformClick()
                   Assert.Empty(UI.Messages)
                   ' The first entry shows names taken from the Branches and Stations tables.
                   ' After samples.txt is added, both tables are listed and the other lists read
                   ' like a plain text file's.
                   Assert.Equal({F("project.db") & ": Results|All Branches;B1;B2|S1 - Upper;S2 - Lower|P1;P2",
                                 F("project.db") & ": Results;" & F("samples.txt") & "|All Branches|S1;S2|P1;P2"}, Seen)
                   ' The database is recognised as WRDB6, and PCode units are read from its PCodes
                   ' table.
                   Assert.Equal(clsTable.enumTableType.WRDB6, OpenTables(0).TableType)
                   Assert.Equal("cfs", OpenTables(0).PCodeSupport("P1").Units)
                   Quit(frm)
               End Sub)
    End Sub

    <Fact>
    Public Sub BranchStationAndPCodeListsFollowEachOther()
        UI.Run(Sub()
                   Dim frm As frmGraph = Graph("project.db")
                   Dim Seen As New List(Of String)
                   UI.DialogHandler = Handle(Seen, Function(s)
                                                       ' Index 2 is B2, after All Branches and B1. It
                                                       ' narrows the stations to S2 and the PCodes to P2,
                                                       ' the only one S2 has. Back on All Branches, index 1
                                                       ' is "S2 - Lower", which still leaves only P2.
                                                       s.cboBranch.SelectedIndex = 2
                                                       Dim Branch As String = Lists(s)
                                                       s.cboBranch.SelectedIndex = 0
                                                       s.lstStations.SetSelected(1, True)
                                                       Return Branch & "/" & Lists(s)
                                                   End Function)
                   frm.mnuToolsManage.PerformClick()
                   ' The table and branch lists stay the same in both snapshots; only the stations
                   ' and PCodes change.
                   Dim Tables As String = F("project.db") & ": Results|All Branches;B1;B2|"
                   Assert.Equal({Tables & "S2 - Lower|P2/" & Tables & "S1 - Upper;S2 - Lower|P2"}, Seen)
                   Assert.Empty(UI.Messages)
                   Quit(frm)
               End Sub)
    End Sub

    <Fact>
    Public Sub CloseTablesFromTheMenuAndTheSeriesManager()
        UI.Run(Sub()
                   Dim frm As frmGraph = Graph("samples.csv", "project.db")
                   Dim Seen As New List(Of String)
                   UI.DialogHandler = Handle(Seen, Function(s)
                                                       ' Closes the table still open, after the menu closed
                                                       ' the other one, so all four lists are empty.
                                                       s.btnFileClose.PerformClick()
                                                       Return Lists(s)
                                                   End Function)
                   ' frmClose is answered with its first table, samples.csv, which leaves only the
                   ' database open.
                   frm.mnuFileClose.PerformClick()
                   Assert.Equal({F("project.db") & ": Results"}, OpenTables.Select(Function(t) t.ToString))
                   frm.mnuToolsManage.PerformClick()
                   Assert.Equal({"|||"}, Seen)
                   Assert.Empty(OpenTables)
                   Assert.Empty(UI.Messages)
                   Quit(frm)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReplacePointsTheSeriesAtTheNewTable()
        UI.Run(Sub()
                   Dim frm As frmGraph = Graph("samples.csv", "project.db")
                   ' Tab 1's only series is samples.csv S1/P1, the table that Replace swaps out.
                   frm.ActiveGraphTab.AddSeries(OpenTables(0), "S1", "P1", #1/1/2020 12:00:00 PM#, enumTimeWindow.All, enumAggregationPeriod.None, "", "", "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing)
                   ' Tab 1 is zoomed in, and tab 2 is the selected one.
                   frm.ActiveGraphTab.Zed.GraphPane.XAxis.Scale.MaxAuto = False
                   ' Tab 2 is selected so the test can show that Replace reaches series on a tab
                   ' that is not selected.
                   frm.AddGraphTab()
                   frm.TabGraph.SelectedIndex = 1
                   ' Only a file dialog is expected, answered with samples.txt; no Seen or Check
                   ' is supplied.
                   UI.DialogHandler = Handle(Nothing, Nothing, "samples.txt")
                   ' Reset in Finally because modGraph is shared and the later tests must run
                   ' without expert mode.
                   modGraph.ExpertMode = True
                   Try
                       frm.mnuFileReplace.PerformClick()
                   Finally
                       modGraph.ExpertMode = False
                   End Try
                   Assert.Empty(UI.Messages)
                   ' samples.csv is gone, project.db keeps its place and samples.txt is appended
                   ' at the end.
                   Assert.Equal({F("project.db") & ": Results", F("samples.txt")}, OpenTables.Select(Function(t) t.ToString))
                   With frm.ActiveGraphTab(0)
                       Assert.Same(OpenTables(1), .Series(0).Table)
                       ' S1/P1 has one row for each of the ten dates, so all ten points come from
                       ' the new table.
                       Assert.Equal(10, .Series(0).ZedCurve.Points.Count)
                       ' The tab whose only series changed table is zoomed to its extents.
                       Assert.True(.Zed.GraphPane.XAxis.Scale.MaxAuto)
                   End With
                   Quit(frm)
               End Sub)
    End Sub

    ''' <summary>
    ''' Several files chosen at once each open: a database file after a text file, and a second model
    ''' output file is left out.
    ''' </summary>
    <Fact>
    Public Sub SeveralFilesOpenedAtOnceEachOpen()
        UI.Run(Sub()
                   Dim frm As frmGraph = Graph()
                   ' One answer holds three names separated by "*", which Handle turns into three
                   ' quoted paths.
                   UI.DialogHandler = Handle(New List(Of String), AddressOf Lists, "samples.csv*project.sdb*model.out")
                   frm.mnuFileOpen.PerformClick()
                   Assert.Empty(UI.Messages)
                   ' The CSV and the database open in the order chosen. model.out is dropped
                   ' without any message, as the empty Messages shows.
                   Assert.Equal({F("samples.csv"), F("project.sdb") & ": Results"}, OpenTables.Select(Function(t) t.ToString))
                   Quit(frm)
               End Sub)
    End Sub

    <Fact>
    Public Sub FileOpenTwiceIsRefusedTheSecondTime()
        UI.Run(Sub()
                   Dim frm As frmGraph = Graph("samples.csv")
                   ' The dialog is answered with the table that is already open.
                   UI.DialogHandler = Handle(New List(Of String), AddressOf Lists, "samples.csv")
                   frm.mnuFileOpen.PerformClick()
                   Assert.Equal({F("samples.csv")}, OpenTables.Select(Function(t) t.ToString))
                   ' Single requires exactly one reported dialog.
                   Assert.Contains("more than once", UI.Messages.Single)
                   Quit(frm)
               End Sub)
    End Sub

    ''' <summary>A result stored as REAL in a project database is drawn with all its digits.</summary>
    <Fact>
    Public Sub ProjectResultsKeepAllTheirDigits()
        ' Written before UI.Run, from the test thread, into the shared folder.
        Using DB As New WRDB.DBProviders.clsDB(F("digits.db"))
            DB.ExecuteParamNonQuery("CREATE TABLE Results (Station_ID, Date_Time, PCode, Result REAL, Depth_M, LEW_Pct, CCode, LCode, SCode, QCode, RCode); INSERT INTO Results (Station_ID, Date_Time, PCode, Result) VALUES ('S1','2020-01-01 12:00:00','P1',1234.56789)")
        End Using
        UI.Run(Sub()
                   Dim frm As frmGraph = Graph("digits.db")
                   frm.ActiveGraphTab.AddSeries(OpenTables(0), "S1", "P1", New Date(2020, 1, 1), enumTimeWindow.All, enumAggregationPeriod.None, "", "", "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing)
                   ' Doubles are compared exactly here, so any rounding of the value on its way to
                   ' the curve would fail this line.
                   Assert.Equal(1234.56789, frm.ActiveGraphTab.Series(0).ZedCurve.Points(0).Y)
                   Quit(frm)
               End Sub)
    End Sub

    ''' <summary>
    ''' The data tables of a database file with no Stations, Branches or PCodes table, one of them
    ''' lacking RCode and Depth_M, draw the series added in the series manager with no error.
    ''' </summary>
    <Fact>
    Public Sub DataTablesOfAFileWithoutStationsOrSomeColumnsDraw()
        Using DB As New WRDB.DBProviders.clsDB(F("multi.db"))
            ' Upstream has every results column, while Downstream has only four. Notes has no
            ' results columns at all, and the file has no Stations, Branches or PCodes table.
            DB.ExecuteParamNonQuery("CREATE TABLE Upstream (Station_ID, Date_Time, PCode, Result, Depth_M, LEW_Pct, CCode, LCode, SCode, QCode, RCode); CREATE TABLE Downstream (Station_ID, Date_Time, PCode, Result);" &
                "CREATE TABLE Notes (Note); INSERT INTO Upstream (Station_ID, Date_Time, PCode, Result) VALUES ('U1','2020-01-01','COND',336.372),('U1','2020-01-02','COND',340);" &
                "INSERT INTO Downstream VALUES ('D1','2020-01-01','COND',1),('D1','2020-01-02','COND',2),('D1','2020-01-03','COND',3)")
        End Using
        UI.Run(Sub()
                   Dim frm As frmGraph = Graph("multi.db")
                   Dim t As New clsTable
                   ' Opened by full path and table name, unlike Graph, which passes Dir and a file
                   ' name. It is added second, so it sits at index 1 of OpenTables.
                   Assert.True(t.CreateDatabaseFileTable(F("multi.db"), "Downstream", ""))
                   OpenTables.Add(t)
                   UI.DialogHandler = Handle(New List(Of String), Function(s)
                                                                     For Each Pick In {"U1", "D1"}
                                                                         ' The lstFiles index follows the order of
                                                                         ' OpenTables, so U1 is picked from table 0 and D1
                                                                         ' from Downstream.
                                                                         s.lstFiles.SelectedIndex = If(Pick = "U1", 0, 1)
                                                                         s.lstStations.SelectedItem = Pick
                                                                         s.lstPCodes.SelectedItem = "COND"
                                                                         s.btnAddLeft.PerformClick()
                                                                     Next
                                                                     Return ""
                                                                 End Function)
                   frm.mnuToolsManage.PerformClick()
                   Assert.Empty(UI.Messages)
                   ' The Y values of each series joined with spaces: two Upstream dates, then
                   ' three Downstream dates, in the order the series were added.
                   Assert.Equal({"336.372 340", "1 2 3"}, frm.ActiveGraphTab.Series.Select(Function(x) String.Join(" ", CType(x.ZedCurve.Points, ZedGraph.PointPairList).Select(Function(p) p.Y))))
                   Quit(frm)
               End Sub)
    End Sub

    <Fact>
    Public Sub EmptyFileOrFileWithoutStationIDIsReportedAndTheProgramGoesOn()
        ' Each file gets its own UI.Run, so Messages is cleared between the two cases.
        For Each File As String In {"empty.csv", "nostation.csv"}
            UI.Run(Sub()
                       Dim frm As New frmGraph With {.LoadFile = F(File)}
                       frm.Show()
                       UI.DoEvents()
                       ' Exactly one dialog is reported, and its text names the reason the file
                       ' cannot be a table.
                       Assert.Contains(If(File = "empty.csv", "is empty", "has no Station_ID column"), UI.Messages.Single)
                       Assert.Empty(OpenTables)
                       ' The window stays usable after the report and keeps its two tabs.
                       Assert.Equal(2, frm.TabGraph.TabCount)
                       Quit(frm)
                   End Sub)
        Next
    End Sub

End Class
