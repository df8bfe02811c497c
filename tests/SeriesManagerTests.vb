Imports ZedGraph

''' <summary>
''' The series manager (Tools > Manage Series) on a small CSV table: stations S1 (Upper Creek) and
''' S2 (Lower River), PCodes DO and TEMP, one result a day at noon in January and February 2020
''' (DO = day of the year, TEMP = 100 + day; depth 1 m, 2 m or 3 m by day Mod 3).
''' </summary>
Public Class SeriesManagerTests

    ''' <summary>
    ''' Makes the CSV in a new temporary folder and opens it.
    ''' </summary>
    Private Shared Function OpenCsv() As clsTable
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath, "SeriesManagerTests", Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        Dim Csv As New Text.StringBuilder("Station_ID,Station_Name,Date_Time,PCode,Result,Depth_M" & vbLf)
        For d As Integer = 1 To 60
            Dim dt As String = New Date(2020, 1, 1).AddDays(d - 1).ToString("yyyy-MM-dd 12:00:00")
            For Each Stn As String In {"S1,Upper Creek", "S2,Lower River"}
                Csv.AppendFormat("{0},{1},DO,{2},{3}{4}", Stn, dt, d, d Mod 3 + 1, vbLf)
                Csv.AppendFormat("{0},{1},TEMP,{2},{3}{4}", Stn, dt, 100 + d, d Mod 3 + 1, vbLf)
            Next
        Next
        IO.File.WriteAllText(IO.Path.Combine(Folder, "Data.csv"), Csv.ToString)
        Dim tbl As New clsTable
        Assert.True(tbl.CreateDatabaseFileTable(Folder, "Data.csv", ""))
        Return tbl
    End Function

    ''' <summary>
    ''' Copies the CSV's rows and stations, named, into a WRDB 5 project (SQLite) and opens its table.
    ''' </summary>
    Private Shared Function OpenProject() As clsTable
        Dim Csv As clsTable = OpenCsv()
        Dim Project As String = IO.Path.Combine(IO.Path.GetDirectoryName(Csv.OriginalDBName), "Project.db")
        Csv.WRDBProject.DB.ExecuteParamNonQuery("ATTACH DATABASE @p0 AS P; CREATE TABLE P.Results AS SELECT * FROM [Data#TXT];" &
            "CREATE TABLE P.Stations AS SELECT DISTINCT Station_ID, Station_Name, '' AS Branch_ID FROM [Data#TXT]; DETACH DATABASE P", Project)
        Dim tbl As New clsTable
        Assert.True(tbl.CreateWRDBTable(Project, clsTable.enumTableType.WRDB5))
        Return tbl
    End Function

    ''' <summary>
    ''' Opens the series manager from Tools > Manage Series of a new main window of the Type with the
    ''' tables open (after Setup), runs Action on it once it has loaded (Other answers the dialogs it
    ''' opens), closes it and the window.
    ''' </summary>
    Private Shared Sub Manage(ByVal Tables As clsTable(), ByVal Action As Action(Of frmGraph, frmSeries), Optional ByVal Other As Func(Of Form, Boolean) = Nothing, Optional ByVal Type As enumGraphType = enumGraphType.TimeSeries, Optional ByVal Setup As Action(Of frmGraph) = Nothing)
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   UI.DoEvents()
                   frm._OpenTables.AddRange(Tables)
                   If Type <> enumGraphType.TimeSeries Then frm.ChangeGraphType(Type)
                   If Setup IsNot Nothing Then Setup(frm)
                   Dim Done As Boolean, Err As Exception = Nothing
                   UI.DialogHandler = Function(f)
                                          If Not TypeOf f Is frmSeries Then Return Other IsNot Nothing AndAlso Other(f)
                                          Dim fs As frmSeries = DirectCast(f, frmSeries)
                                          If Done OrElse fs.lblRefreshing.Visible Then Return True
                                          Done = True
                                          ' Run from the dialog's message loop, not this timer tick (which
                                          ' Mono does not repeat while it runs), so that the dialogs
                                          ' Action opens get answered.
                                          fs.BeginInvoke(Sub()
                                                             Try
                                                                 Action(frm, fs)
                                                             Catch ex As Exception
                                                                 Err = ex
                                                             End Try
                                                             fs.Close()
                                                         End Sub)
                                          Return True
                                      End Function
                   Try
                       frm.mnuToolsManage.PerformClick()
                       If Err IsNot Nothing Then Throw New Exception(Err.Message, Err)
                       Assert.True(Done)
                   Finally
                       ' Closed without the save prompt, so that it is disposed.
                       frm._IsModified = False
                       frm.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Picks a station (ID) and a PCode in the lists and presses Add to Left Axis.
    ''' </summary>
    Private Shared Sub AddSeries(ByVal fs As frmSeries, ByVal Station As String, ByVal PCode As String)
        fs.lstStations.ClearSelected()
        fs.lstStations.SelectedIndex = fs.lstStations.FindString(Station)
        fs.lstPCodes.ClearSelected()
        fs.lstPCodes.SelectedIndex = fs.lstPCodes.FindStringExact(PCode)
        fs.btnAddLeft.PerformClick()
    End Sub

    ''' <summary>
    ''' Edits a grid cell as the user does: types the text or picks the drop-down choice, then
    ''' leaves the cell.
    ''' </summary>
    Private Shared Sub EditCell(ByVal dg As DataGridView, ByVal Col As Integer, ByVal Row As Integer, ByVal Value As String)
        dg.CurrentCell = dg(Col, Row)
        dg.BeginEdit(True)
        If TypeOf dg.EditingControl Is ComboBox Then
            CType(dg.EditingControl, ComboBox).SelectedItem = Value
        Else
            dg.EditingControl.Text = Value
        End If
        dg.EndEdit()
    End Sub

    ''' <summary>
    ''' Presses the OK button of a message box.
    ''' </summary>
    Private Shared Function PressOK(ByVal f As Form) As Boolean
        If f.GetType.Name <> "MessageBoxForm" Then Return False
        f.DialogResult = DialogResult.OK
        Return True
    End Function

    <Fact>
    Public Sub GridShowsEverySeries()
        Dim tbl As clsTable = OpenCsv()
        Manage({tbl},
               Sub(frm, fs)
                   With fs.dgSeries
                       Assert.Equal(2, .RowCount)
                       Assert.Equal({"S2", "TEMP", tbl.ToString, "True", "Bottom", "Left", "1", frm.ActiveGraphTab.Series(1).LineColor.Name, "TEMP at S2"},
                                    {2, 3, 7, 8, 9, 10, 11, 12, 18}.Select(Function(c) CStr(.Item(c, 1).FormattedValue)).ToArray)
                   End With
                   Assert.Empty(UI.Messages)
               End Sub,
               Setup:=Sub(frm)
                          For Each sp As String() In {({"S1", "DO"}), ({"S2", "TEMP"})}
                              frm.ActiveGraphTab.AddSeries(tbl, sp(0), sp(1), Nothing, enumTimeWindow.All, enumAggregationPeriod.None, "S1;S2", "DO;TEMP", "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing)
                          Next
                      End Sub)
    End Sub

    <Fact>
    Public Sub GridEditsRedrawTheGraph()
        Manage({OpenCsv()},
               Sub(frm, fs)
                   AddSeries(fs, "S1", "DO")
                   AddSeries(fs, "S2", "DO")
                   Dim s As List(Of clsSeries) = frm.ActiveGraphTab.Series
                   EditCell(fs.dgSeries, 18, 0, "Oxygen")
                   Assert.Equal("Oxygen", s(0).ZedCurve.Label.Text)
                   EditCell(fs.dgSeries, 13, 0, "None")
                   Assert.False(s(0).ZedCurve.Line.IsVisible)
                   Assert.Equal(60, s(1).ZedCurve.Points.Count)
                   EditCell(fs.dgSeries, 6, 1, "Month")
                   Assert.Equal({16.0, 46.0}, Enumerable.Range(0, 2).Select(Function(i) s(1).ZedCurve.Points(i).Y))
                   ' Context menu: Paste one colour into the colour cells of both rows.
                   Clipboard.SetText("Blue")
                   fs.dgSeries.ClearSelection()
                   fs.dgSeries(12, 0).Selected = True
                   fs.dgSeries(12, 1).Selected = True
                   fs.dgSeries.ContextMenuStrip.Items(1).PerformClick()
                   Assert.Equal({Color.Blue, Color.Blue}, s.Select(Function(x) x.ZedCurve.Color))
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub ScatterTimeWindowKeepsItsNameWhenTheTableChanges()
        Dim Two As clsTable = OpenCsv()
        Manage({OpenCsv(), Two},
               Sub(frm, fs)
                   AddSeries(fs, "S1", "DO")
                   EditCell(fs.dgSeries, 5, 0, "1 Day")
                   Assert.Equal(enumTimeWindow._1_Day, frm.ActiveGraphTab.Series(0).TimeWindow)
                   EditCell(fs.dgSeries, 7, 0, Two.ToString)
                   Assert.Same(Two, frm.ActiveGraphTab.Series(0).Table)
                   Assert.Equal("1 Day", fs.dgSeries(5, 0).Value)
                   Assert.Empty(UI.Messages)
               End Sub,
               Function(f)
                   ' The one-time note on new scatter series.
                   If Not TypeOf f Is frmInfoMsg Then Return False
                   f.Close()
                   Return True
               End Function, enumGraphType.Scatter)
    End Sub

    <Fact>
    Public Sub MovesSeriesToTheTopAndBehind()
        Manage({OpenCsv()},
               Sub(frm, fs)
                   AddSeries(fs, "S1", "DO")
                   AddSeries(fs, "S2", "DO")
                   AddSeries(fs, "S1", "TEMP")
                   fs.dgSeries.CurrentCell = fs.dgSeries(2, 2)
                   fs.btnTop.PerformClick()
                   With frm.ActiveGraphTab
                       Assert.Equal({"TEMP", "DO", "DO"}, .Series.Select(Function(x) x.PCode))
                       Assert.Equal("TEMP", fs.dgSeries(3, 0).Value)
                       ' The top series is drawn first, behind the others: last in ZedGraph's list.
                       Assert.Equal(.Zed.GraphPane.CurveList.Count - 1, .Zed.GraphPane.CurveList.IndexOf(.Series(0).ZedCurve))
                   End With
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub FiltersStationsByName()
        Manage({OpenProject()},
               Sub(frm, fs)
                   fs.btnStations.PerformClick()
                   Assert.Equal({"S1"}, fs.lstStations.Items.Cast(Of String).Select(Function(x) x.Split(" "c)(0)))
                   ' Typed in the search box, an unclosed bracket matches no station.
                   fs.txtStations.Text = "["
                   Assert.Empty(fs.lstStations.Items)
                   Assert.Empty(UI.Messages)
               End Sub,
               Function(f)
                   If Not TypeOf f Is WRDB.DataSource.frmFilter Then Return False
                   CType(f, WRDB.DataSource.frmFilter).FilterString = "Station_Name LIKE '*Creek*'"
                   f.AcceptButton.PerformClick()
                   Return True
               End Function)
    End Sub

    <Fact>
    Public Sub MoreCriteriaKeepOnlyTheRowsInside()
        Manage({OpenProject()},
               Sub(frm, fs)
                   fs.btnCriteria.PerformClick()
                   Assert.Equal("Additional criteria: Date >= " & New Date(2020, 2, 1) & "; Depth <= 2", fs.ToolTip1.GetToolTip(fs.btnCriteria))
                   ' Opened again and OK'd unchanged, the dialog keeps the criteria.
                   fs.btnCriteria.PerformClick()
                   Assert.Equal("Additional criteria: Date >= " & New Date(2020, 2, 1) & "; Depth <= 2", fs.ToolTip1.GetToolTip(fs.btnCriteria))
                   AddSeries(fs, "S1", "DO")
                   ' 1-29 February at depths 1 and 2 m: the days not 2 more than a multiple of 3.
                   Assert.Equal(Enumerable.Range(32, 29).Where(Function(d) d Mod 3 <> 2).Select(Function(d) CDbl(d)),
                                CType(frm.ActiveGraphTab.Series(0).ZedCurve.Points, PointPairList).Select(Function(p) p.Y))
                   Assert.Empty(UI.Messages)
               End Sub,
               Function(f)
                   If Not TypeOf f Is frmSeriesCriteria Then Return False
                   With CType(f, frmSeriesCriteria)
                       If .txtDepthMax.Text <> "2" Then
                           .dtStart.Value = New Date(2020, 2, 1)
                           .txtDepthMax.Text = "2"
                       End If
                       .btnOK.PerformClick()
                   End With
                   Return True
               End Function)
    End Sub

    <Fact>
    Public Sub GraphTypeBoxChangesTheGraphType()
        Manage({OpenCsv()},
               Sub(frm, fs)
                   AddSeries(fs, "S1", "DO")
                   fs.cboGraphType.SelectedIndex = enumGraphType.Scatter
                   GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fs.cboGraphType, {EventArgs.Empty})
                   Assert.Equal(enumGraphType.Scatter, frm.ActiveGraphTab.GraphType)
                   Assert.Empty(frm.ActiveGraphTab.Series)
                   Assert.Equal(0, fs.dgSeries.RowCount)
                   Assert.True(fs.dgSeries.Columns(0).Visible)
                   Assert.Equal("Station ID Y", fs.dgSeries.Columns(2).HeaderText)
                   Assert.Empty(UI.Messages)
               End Sub, AddressOf PressOK)
    End Sub

    <Fact>
    Public Sub CloseSavesTheLayout()
        Dim Distance As Integer
        Manage({OpenCsv()},
               Sub(frm, fs)
                   fs.SplitContainer1.SplitterDistance += 10
                   Distance = fs.SplitContainer1.SplitterDistance
                   fs.btnClose.PerformClick()
                   Assert.False(fs.Visible)
               End Sub)
        Assert.Equal(CStr(Distance), GetSetting(REGAPP, "frmSeries", "SplitterDistance", ""))
    End Sub

    <Fact>
    Public Sub OpenTablesMenuClosesTheTable()
        Dim One As clsTable = OpenCsv()
        Manage({One, OpenCsv()},
               Sub(frm, fs)
                   fs.lstFiles.SelectedIndex = 1
                   fs.mnuFilesClose.PerformClick()
                   Assert.True(fs.Visible)
                   Assert.Equal({One.ToString}, fs.lstFiles.Items.Cast(Of String))
                   Assert.Equal({One}, OpenTables)
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

End Class
