''' <summary>
''' Calibration datasets made in the manager and frmCalibration, their graphs, report and files.
''' </summary>
Public Class CalibrationTests

    ''' <summary>
    ''' meas.csv: DO at S1 and S2 at noon of ten days from 2020-01-01, the days since then (+10 at S2);
    ''' sim.csv: the same line twice a day over eleven days, shifted by 1 at S1 and 2 at S2.
    ''' </summary>
    Private Shared Function MakeCsvs() As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath, "Calib" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        For Each f In {"meas", "sim"}
            Dim Rows As New List(Of String) From {"Station_ID,Date_Time,PCode,Result"}
            For s As Integer = 1 To 2
                For h As Integer = If(f = "meas", 12, 0) To 240 Step If(f = "meas", 24, 12)
                    Rows.Add(String.Format("S{0},{1:yyyy-MM-dd HH:mm},DO,{2}", s, New Date(2020, 1, 1).AddHours(h), h / 24 + 10 * (s - 1) + If(f = "sim", s, 0)))
                Next
            Next
            IO.File.WriteAllLines(IO.Path.Combine(d, f & ".csv"), Rows)
        Next
        Return d
    End Function

    ''' <summary>The main window with the two tables open.</summary>
    Private Shared Function NewGraph() As frmGraph
        Dim frm As New frmGraph
        frm.Show()
        UI.DoEvents()
        Dim d As String = MakeCsvs()
        For Each f In {"meas.csv", "sim.csv"}
            Dim t As New clsTable
            Assert.True(t.CreateDatabaseFileTable(d, f, ""))
            OpenTables.Add(t)
        Next
        Return frm
    End Function

    ''' <summary>The file that file dialogs are answered with.</summary>
    Private Shared FileName As String

    ''' <summary>
    ''' Answers file dialogs with FileName, the manager once with Mgr, frmCalibration once with Fill
    ''' (then OK unless Fill closed it; an error of Fill is kept in Messages), InputBoxes with the
    ''' names in turn, warnings and build options with OK, a table choice with the first and closes
    ''' the series manager.
    ''' </summary>
    Private Shared Function Answer(ByVal Mgr As Action(Of frmCalibrationMgr), ByVal Fill As Action(Of frmCalibration), ByVal ParamArray Names As String()) As Func(Of Form, Boolean)
        Dim q As New Queue(Of String)(Names)
        Return Function(f)
                   If UI.AnswerFile(f, FileName) OrElse f.Tag IsNot Nothing Then Return True
                   If TypeOf f Is frmCalibrationMgr Then
                       f.Tag = 1
                       f.BeginInvoke(New Action(Sub() Mgr(f)))
                   ElseIf TypeOf f Is frmCalibration Then
                       f.Tag = 1
                       f.BeginInvoke(New Action(Sub()
                                                    Try
                                                        If Fill IsNot Nothing Then Fill(f)
                                                    Catch ex As Exception
                                                        UI.Messages.Add(ex.Message)
                                                    End Try
                                                    If f.DialogResult = DialogResult.None Then CType(f, frmCalibration).btnOK.PerformClick()
                                                End Sub))
                   ElseIf f.GetType Is GetType(Form) Then
                       f.Controls.OfType(Of TextBox).First.Text = q.Dequeue
                       f.AcceptButton.PerformClick()
                   ElseIf f.Text = "Warning" OrElse TypeOf f Is frmSelectStaPCode Then
                       f.AcceptButton.PerformClick()
                   ElseIf TypeOf f Is frmClose Then
                       CType(f, frmClose).lstTables.SelectedIndex = 0
                       CType(f, frmClose).btnOK.PerformClick()
                   ElseIf TypeOf f Is frmSeries Then
                       CType(f, frmSeries).btnClose.PerformClick()
                   Else
                       Return False
                   End If
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Maps both tables in frmCalibration: branch MAIN, stations S1 and S2 with DO built from the
    ''' checked measured ones, each mapped to the simulated station of its name and DO.
    ''' </summary>
    Private Shared Sub Map(ByVal f As frmCalibration)
        f.cboTableMeas.SelectedIndex = 0
        f.cboTableSim.SelectedIndex = 1
        f.btnNewBranch.PerformClick()
        For i As Integer = 0 To 1
            f.chkStationsMeas.SetItemChecked(i, True)
        Next
        f.chkParmsMeas.SetItemChecked(0, True)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lnkBuildMeas, {New LinkLabelLinkClickedEventArgs(f.lnkBuildMeas.Links(0))})
        For s As Integer = 0 To 1
            f.lstStationsAgg.SelectedIndex = s
            f.lstParmsAgg.SelectedIndex = 0
            f.chkStationsSim.SetItemChecked(s, True)
            f.chkStationsSim.SelectedIndex = s
            f.chkParmsSim.SelectedIndex = 0
        Next
    End Sub

    ''' <summary>The main window with calibration CAL1 of the tables made in File > Calibration.</summary>
    Private Shared Function Calibrated() As frmGraph
        Dim frm As frmGraph = NewGraph()
        UI.DialogHandler = Answer(Sub(m)
                                      m.btnNew.PerformClick()
                                      m.btnClose.PerformClick()
                                  End Sub, AddressOf Map, "CAL1", "MAIN")
        UI.Click(frm.mnuFileCalibration)
        Return frm
    End Function

    ''' <summary>File > Calibration: a new dataset, mapped and OK; edited again; removed.</summary>
    <Fact>
    Public Sub CalibrationIsMadeEditedAndRemoved()
        UI.Run(Sub()
                   Dim frm As frmGraph = Calibrated()
                   Dim tbl As clsTable = frm.CalibrationTable("CAL1")
                   Assert.Equal({"S1", "S2"}, tbl.GetStationList(""))
                   Assert.Equal({"DO"}, tbl.GetPCodeList(""))
                   With tbl.Calibration.dictBranches("MAIN").dictStations("S2").dictParameters("DO")
                       Assert.Equal({"S2", "DO", "S2", "DO"}, { .lstStationsMeas(0), .lstParametersMeas(0), .lstStationsSim(0), .lstParametersSim(0)})
                   End With
                   Assert.Equal(2.0, tbl.GetCalibrationPairs("S2", "DO").Average(Function(p) p(1) - p(0)), 9)
                   UI.DialogHandler = Answer(Sub(m)
                                                 m.btnEdit.PerformClick()
                                                 m.btnClose.PerformClick()
                                             End Sub, Nothing)
                   UI.Click(frm.mnuFileCalibration)
                   Assert.Same(tbl, frm.CalibrationTable("CAL1"))
                   Assert.Equal(10, tbl.GetCalibrationPairs("S1", "DO").Count)
                   UI.DialogHandler = Answer(Sub(m)
                                                 m.btnRemove.PerformClick()
                                                 m.btnClose.PerformClick()
                                             End Sub, Nothing)
                   UI.Click(frm.mnuFileCalibration)
                   Assert.Null(frm.CalibrationTable("CAL1"))
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    ''' <summary>
    ''' Tools > Build > Calibration: a time-series, probability and scatter tab a station, the
    ''' simulated line with the measured points, on the pages of layout Calibration; the report.
    ''' </summary>
    <Fact>
    Public Sub CalibrationGraphsAndReportAreBuilt()
        UI.Run(Sub()
                   Dim frm As frmGraph = Calibrated()
                   UI.Click(frm.mnuToolsBuildCalib)
                   Dim Tabs As List(Of String) = frm.TabGraph.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToList
                   Assert.Equal({"DO at S1", "Prob DO at S1", "Scatter DO at S1", "DO at S2"}, Tabs.Take(4))
                   With frm.ActiveGraphTab(Tabs.IndexOf("DO at S2")).Series(0)
                       Assert.Equal(21, .ZedCurve.Points.Count)
                       Assert.Equal(10, .ZedCurveMeas.Points.Count)
                       Assert.Contains(.ZedCurveMeas, frm.ActiveGraphTab(Tabs.IndexOf("DO at S2")).Zed.GraphPane.CurveList)
                   End With
                   With frm.ActiveGraphTab(Tabs.IndexOf("Scatter DO at S1")).Series(0).ZedCurve
                       Assert.Equal(10, .Points.Count)
                       Assert.Equal(.Points(2).X + 1, .Points(2).Y)
                   End With
                   Dim Pages = Layouts("Calibration").PageContents
                   Assert.Equal(2, Pages.Count)
                   Assert.Equal("Calibration|CAL1|S2|DO|Default", Pages(1)(0, 1))
                   ' With groups, each matching pair still gets its own three tabs: group All makes
                   ' S1's and S2's, then group S2 S2's.
                   frm.CalibrationTable("CAL1").Calibration.SeriesGroups.AddRange({New clsSeriesGroup("All", "", ""), New clsSeriesGroup("S2", "S2", "")})
                   Dim Before As Integer = frm.TabGraph.TabCount
                   UI.Click(frm.mnuToolsBuildCalib)
                   Assert.Equal({"DO at S1", "Prob DO at S1", "Scatter DO at S1", "DO at S2", "Prob DO at S2", "Scatter DO at S2", "DO at S2", "Prob DO at S2", "Scatter DO at S2"},
                                frm.TabGraph.TabPages.Cast(Of TabPage).Skip(Before - 1).Take(9).Select(Function(t) t.Text))
                   Dim Report As String = ""
                   UI.DialogHandler = Answer(Sub(m)
                                                 m.btnStats.PerformClick()
                                                 Report = m.ReportFile
                                                 m.btnClose.PerformClick()
                                             End Sub, Nothing)
                   UI.Click(frm.mnuFileCalibration)
                   ' opened in the desktop's browser; this machine has none, so the error names the file
                   Assert.Contains(Report, UI.Messages.Single)
                   Report = IO.File.ReadAllText(Report)
                   Assert.Contains("<td>S1</td><td>10</td><td>5</td><td>6</td><td>1</td><td>1</td><td>1</td><td>20</td>", Report)
                   Assert.Contains("<td>S2</td><td>10</td><td>15</td><td>17</td><td>2</td><td>2</td><td>2</td>", Report)
                   ' With the measured table alone open, the build warns that there is no calibration dataset.
                   OpenTables.RemoveRange(1, OpenTables.Count - 1)
                   UI.Messages.Clear()
                   UI.DialogHandler = Nothing
                   UI.Click(frm.mnuToolsBuildCalib)
                   Assert.Contains("No calibration datasets", UI.Messages.Single)
               End Sub)
    End Sub

    ''' <summary>
    ''' frmCalibration's Save and Load of a .GraphCalib file (Load into a new dataset), and the
    ''' calibration in a graph file, opened again after a restart.
    ''' </summary>
    <Fact>
    Public Sub CalibrationFilesAreSavedAndLoaded()
        UI.Run(Sub()
                   Dim frm As frmGraph = Calibrated()
                   FileName = IO.Path.Combine(IO.Path.GetDirectoryName(OpenTables(0).OriginalDBName), "map.GraphCalib")
                   ' the dialogs start in the folder of the graph file (one of an earlier test may be gone)
                   GroupFileName = IO.Path.ChangeExtension(FileName, ".graph")
                   UI.DialogHandler = Answer(Sub(m)
                                                 m.btnEdit.PerformClick()
                                                 m.btnNew.PerformClick()
                                                 m.btnClose.PerformClick()
                                             End Sub, Sub(f)
                                                          If f.Calibration.Name = "CAL1" Then f.btnSave.PerformClick() Else f.btnLoad.PerformClick()
                                                      End Sub, "CAL2")
                   UI.Click(frm.mnuFileCalibration)
                   Dim Cal2 As clsTable = frm.CalibrationTable("CAL2")
                   Assert.Equal({"S1", "S2"}, Cal2.GetStationList(""))
                   Assert.Same(OpenTables(1), Cal2.Calibration.tblSimulated)
                   Assert.Equal(1.0, Cal2.GetCalibrationPairs("S1", "DO").Average(Function(p) p(1) - p(0)), 9)
                   FileName = IO.Path.ChangeExtension(FileName, ".graph")
                   frm.mnuToolsBuildCalib.PerformClick()
                   frm.SaveSettings(FileName, False, False)
                   frm.Close()
                   frm = New frmGraph With {.LoadFile = FileName}
                   frm.Show()
                   UI.DoEvents()
                   Assert.Equal(4, OpenTables.Count)
                   With frm.CalibrationTable("CAL1")
                       Assert.Same(OpenTables(0), .Calibration.tblMeasured)
                       Assert.Equal({"MAIN"}, .Calibration.dictBranches.Keys)
                       Assert.Equal(2.0, .GetCalibrationPairs("S2", "DO").Average(Function(p) p(1) - p(0)), 9)
                   End With
                   Assert.Equal(10, frm.ActiveGraphTab(0).Series(0).ZedCurveMeas.Points.Count)
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    ''' <summary>
    ''' The 3-D tools: longitudinal branches built from pasted J indices and cell widths of an EFDC
    ''' style model (cells "I=  i J=  j", depths Surf and Bot), then the cells of a BMD2 table's I, J
    ''' and layer range mapped to the active station.
    ''' </summary>
    <Fact>
    Public Sub ModelCellsMakeBranchesAndStations()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   Dim d As String = IO.Path.GetDirectoryName(OpenTables(0).OriginalDBName)
                   ' The EFDC cells have names, so their list items read "I=  1 J=  1 - Cell 1".
                   Using DB As New WRDB.DBProviders.clsDB(IO.Path.Combine(d, "efdc.db"))
                       DB.ExecuteParamNonQuery("CREATE TABLE Model (Station_ID, Date_Time, PCode, Result); CREATE TABLE Stations (Station_ID, Station_Name, Branch_ID, River_Mile)")
                       For i As Integer = 1 To 3
                           DB.ExecuteParamNonQuery("INSERT INTO Model VALUES (@p0,'2020-01-01 00:00','Surf DO',1),(@p0,'2020-01-01 00:00','Bot DO',2); INSERT INTO Stations (Station_ID, Station_Name) VALUES (@p0,@p1)", String.Format("I={0,3} J={1,3}", i, 1), "Cell " & i)
                       Next
                   End Using
                   OpenTables.Add(New clsTable)
                   Assert.True(OpenTables(2).CreateDatabaseFileTable(IO.Path.Combine(d, "efdc.db"), "Model", ""))
                   Dim Lines As New List(Of String) From {"Variables,DO"}
                   For i As Integer = 1 To 3
                       Lines.Add(String.Format("Segment,C{0},I={0},J=1,K=1", i))
                       Lines.Add(String.Format("2020-01-01 00:00,C{0},1", i))
                   Next
                   IO.File.WriteAllLines(IO.Path.Combine(d, "cells.bmd2"), Lines)
                   OpenTables.Add(New clsTable)
                   Assert.True(OpenTables(3).CreateBMD2Table(IO.Path.Combine(d, "cells.bmd2"), ""))
                   UI.DialogHandler = Answer(Sub(m)
                                                 m.btnNew.PerformClick()
                                                 m.btnClose.PerformClick()
                                             End Sub, Sub(f)
                                                          f.cboTableMeas.SelectedIndex = 0
                                                          f.chkShow3D.Checked = True
                                                          f.cboTableSim.SelectedIndex = 2
                                                          f.txtEfdcIndices.Text = "1"
                                                          f.txtEfdcParmList.Text = "do"
                                                          f.dgEFDC.Rows.Add(1, 1, 100, 0)
                                                          f.dgEFDC.Rows.Add(2, 1, 120, 0)
                                                          f.tabMain.SelectedIndex = 1
                                                          f.tabSim.SelectedTab = f.tpTools
                                                          f.btnEfdcBuildBranches.PerformClick()
                                                          f.cboTableSim.SelectedIndex = 3
                                                          f.lstStationsAgg.SelectedIndex = 0
                                                          f.lstParmsAgg.SelectedIndex = 0
                                                          f.cboEFDCMinI.SelectedIndex = 0
                                                          f.cboEFDCMaxI.SelectedIndex = 1
                                                          f.cboEFDCMinJ.SelectedIndex = 0
                                                          f.cboEFDCMaxJ.SelectedIndex = 0
                                                          f.chkEFDCDepth.SetItemChecked(0, True)
                                                          f.chkEFDCDepth.SelectedIndex = 0
                                                      End Sub, "CAL1")
                   UI.Click(frm.mnuFileCalibration)
                   With frm.CalibrationTable("CAL1").Calibration.dictBranches("Longitudinal Profile (J=1)")
                       Assert.Equal({"I=1, J=1", "I=2, J=1", "I=3, J=1"}, .dictStations.Keys)
                       Assert.Equal(220.0, .dictStations("I=3, J=1").Length)
                       Assert.Equal({"C1", "C2"}, .dictStations("I=1, J=1").dictParameters("DO").lstStationsSim)
                       Assert.Equal({"I=  2 J=  1"}, .dictStations("I=2, J=1").dictParameters("DO").lstStationsSim)
                   End With
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    ''' <summary>
    ''' A new dataset CAL1 of the main window edited in frmCalibration with Fill, the input boxes
    ''' after its name answered with Names.
    ''' </summary>
    Private Shared Function Edited(ByVal frm As frmGraph, ByVal Fill As Action(Of frmCalibration), ByVal ParamArray Names As String()) As frmGraph
        UI.DialogHandler = Answer(Sub(m)
                                      m.btnNew.PerformClick()
                                      m.btnClose.PerformClick()
                                  End Sub, Fill, {"CAL1"}.Concat(Names).ToArray)
        UI.Click(frm.mnuFileCalibration)
        Return frm
    End Function

    ''' <summary>The aggregate station list shows its stations, clear of the cumulative length box.</summary>
    <Fact>
    Public Sub AggregateStationListShows()
        UI.Run(Sub()
                   Dim Sta, Length As Rectangle
                   Dim Rows As Integer
                   Edited(NewGraph(), Sub(f)
                                          Map(f)
                                          Sta = f.lstStationsAgg.Bounds
                                          Length = f.TableLayoutPanel4.Bounds
                                          Rows = f.lstStationsAgg.ClientSize.Height \ f.lstStationsAgg.ItemHeight
                                      End Sub, "MAIN")
                   Assert.True(Rows >= 2 AndAlso Length.Height > 0 AndAlso Not Sta.IntersectsWith(Length), Sta.ToString & Length.ToString)
               End Sub)
    End Sub

    ''' <summary>New Parameter... adds an aggregate parameter, as the list's menu New... does.</summary>
    <Fact>
    Public Sub NewParameterButtonAddsParameter()
        UI.Run(Sub()
                   Dim Parms As String() = Nothing
                   Edited(NewGraph(), Sub(f)
                                          Map(f)
                                          f.btnParmsAgg.PerformClick()
                                          Parms = f.lstParmsAgg.Items.Cast(Of String).ToArray
                                      End Sub, "MAIN", "WTEMP")
                   Assert.Equal({"DO", "WTEMP"}, Parms)
               End Sub)
    End Sub

    ''' <summary>Grouping: two groups added, the first deleted, the second stays.</summary>
    <Fact>
    Public Sub GroupIsAddedAndDeleted()
        UI.Run(Sub()
                   Dim frm As frmGraph = Edited(NewGraph(), Sub(f)
                                                                Map(f)
                                                                f.tabMain.SelectedIndex = 3
                                                                f.btnAddGroup.PerformClick()
                                                                f.btnAddGroup.PerformClick()
                                                                f.lstGroup.SelectedIndex = 0
                                                                f.btnDeleteGroup.PerformClick()
                                                            End Sub, "MAIN")
                   Assert.Equal({"Group 2"}, frm.CalibrationTable("CAL1").Calibration.SeriesGroups.Select(Function(g) g.GroupName))
               End Sub)
    End Sub

    ''' <summary>A left button press and release at X, Y of the control, as the mouse sends them.</summary>
    Private Shared Sub Press(ByVal c As Control, ByVal X As Integer, ByVal Y As Integer)
        For Each Msg As Integer In {&H201, &H202} ' WM_LBUTTONDOWN, WM_LBUTTONUP
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {Message.Create(c.Handle, Msg, New IntPtr(If(Msg = &H201, 1, 0)), New IntPtr(Y << 16 Or X))})
        Next
    End Sub

    ''' <summary>
    ''' Formatting: after Add, a click on Series 1 in its list shows that series' format, and a colour
    ''' set there is kept for Series 1 alone.
    ''' </summary>
    <Fact>
    Public Sub SeriesFormatIsPickedInItsList()
        UI.Run(Sub()
                   Dim frm As frmGraph = Edited(NewGraph(), Sub(f)
                                                                Map(f)
                                                                f.tabMain.SelectedIndex = 2
                                                                f.btnAddSeries.PerformClick()
                                                                Press(f.lstSeries, 5, f.lstSeries.ItemHeight \ 2)
                                                                CType(f.pgFormat.SelectedObject, clsSeriesFormat).Color = Color.Red
                                                            End Sub, "MAIN")
                   Assert.Equal({Color.Red, Color.Blue}, frm.CalibrationTable("CAL1").Calibration.SeriesFormats.Select(Function(s) s.Color))
               End Sub)
    End Sub

    ''' <summary>
    ''' The station split button pressed with the mouse: on its arrow it opens the station menu
    ''' only, elsewhere it asks for a new station.
    ''' </summary>
    <Fact>
    Public Sub SplitButtonArrowOpensMenuOnly()
        UI.Run(Sub()
                   Dim Menu As Boolean
                   Dim Count As New List(Of Integer)
                   Edited(NewGraph(), Sub(f)
                                          Map(f)
                                          For Each x As Integer In {f.btnStationsAgg.Width - 5, 5}
                                              Press(f.btnStationsAgg, x, f.btnStationsAgg.Height \ 2)
                                              Menu = Menu OrElse f.mnuStaList.Visible
                                              f.mnuStaList.Close()
                                              Count.Add(f.lstStationsAgg.Items.Count)
                                          Next
                                      End Sub, "MAIN", "S3")
                   Assert.True(Menu)
                   Assert.Equal({2, 3}, Count)
               End Sub)
    End Sub

    ''' <summary>
    ''' Build New Branches with ALL on an EFDC style grid of three I by two J values: the
    ''' longitudinal branches J=1 and J=2, each of the three cells along I.
    ''' </summary>
    <Fact>
    Public Sub AllBuildsEveryLongitudinalBranch()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph()
                   Dim Lines As New List(Of String) From {"Variables,Surf DO,Bot DO"}
                   For i As Integer = 1 To 3
                       For j As Integer = 1 To 2
                           Lines.Add(String.Format("Segment,I={0,3} J={1,3},I={0},J={1},K=1", i, j))
                           Lines.Add(String.Format("2020-01-01 00:00,I={0,3} J={1,3},1,2", i, j))
                       Next
                   Next
                   Dim d As String = IO.Path.Combine(IO.Path.GetDirectoryName(OpenTables(0).OriginalDBName), "grid.bmd2")
                   IO.File.WriteAllLines(d, Lines)
                   OpenTables.Add(New clsTable)
                   Assert.True(OpenTables(2).CreateBMD2Table(d, ""))
                   Dim Branches As String() = Nothing
                   Edited(frm, Sub(f)
                                   f.chkShow3D.Checked = True
                                   f.cboTableSim.SelectedIndex = 2
                                   f.txtEfdcIndices.Text = "ALL"
                                   f.txtEfdcParmList.Text = "do"
                                   f.tabMain.SelectedIndex = 1
                                   f.tabSim.SelectedTab = f.tpTools
                                   f.btnEfdcBuildBranches.PerformClick()
                                   Branches = f.cboBranch.Items.Cast(Of String).Select(Function(b) b & ": " & String.Join(" ", f.Calibration.dictBranches(b).dictStations.Keys)).ToArray
                                   f.btnCancel.PerformClick()
                               End Sub)
                   Assert.Equal({"Longitudinal Profile (J=1): I=1, J=1 I=2, J=1 I=3, J=1", "Longitudinal Profile (J=2): I=1, J=2 I=2, J=2 I=3, J=2"}, Branches)
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    ''' <summary>
    ''' A station or parameter renamed to a name it already meets, and Assign to All Stations with no
    ''' parameter selected, keep the mapping and raise no error.
    ''' </summary>
    <Fact>
    Public Sub RenameToATakenNameAndAssignWithoutParameterKeepTheMapping()
        UI.Run(Sub()
                   ' a context menu's item chosen, as the menu reports it
                   Dim Choose = Sub(m As ToolStripItem) GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m.Owner, {New ToolStripItemClickedEventArgs(m)})
                   Dim frm As frmGraph = Edited(NewGraph(), Sub(f)
                                                                Map(f)
                                                                f.lstStationsAgg.SelectedIndex = 1
                                                                Choose(f.mnuRenameSta)
                                                                f.lstStationsAgg.SelectedIndex = 0
                                                                f.btnParmsAgg.PerformClick()
                                                                f.lstParmsAgg.SelectedIndex = 1
                                                                Choose(f.mnuRenameParm)
                                                                f.lstParmsAgg.SelectedIndex = -1
                                                                Choose(f.mnuAssignParm)
                                                            End Sub, "MAIN", "S1", "WTEMP", "DO")
                   Assert.Empty(UI.Messages)
                   With frm.CalibrationTable("CAL1").Calibration.dictBranches("MAIN")
                       Assert.Equal({"S1", "S2"}, .dictStations.Keys)
                       Assert.Equal({"DO", "WTEMP"}, .dictStations("S1").dictParameters.Keys)
                   End With
               End Sub)
    End Sub

    ''' <summary>Delete Branch, then Cancel: the editor closes with no error.</summary>
    <Fact>
    Public Sub BranchIsDeletedAndEditCancelled()
        UI.Run(Sub()
                   Dim frm As frmGraph = Edited(NewGraph(), Sub(f)
                                                                Map(f)
                                                                f.btnDeleteBranch.PerformClick()
                                                                f.btnCancel.PerformClick()
                                                            End Sub, "MAIN")
                   Assert.Empty(UI.Messages)
                   Assert.Null(frm.CalibrationTable("CAL1"))
               End Sub)
    End Sub

    ''' <summary>
    ''' The rules under the jobs: the layout cell's calibration string read back; the source of an
    ''' aggregate station is its first measured station and PCode; an aggregate station takes all
    ''' its measured values and the mean of its simulated stations, within the dates.
    ''' </summary>
    <Fact>
    Public Sub CalibrationStringSourcesAndAggregatesFollowTheirRules()
        Dim Name As String = "", Site As String = "", Parm As String = "", Depth As String = ""
        Assert.True(clsCalibration.TryParseCalibrationString(clsCalibration.GetCalibrationString("C", "Default", "S1", "DO"), Name, Site, Parm, Depth))
        Assert.Equal({"C", "S1", "DO", "Default"}, {Name, Site, Parm, Depth})
        Assert.False(clsCalibration.TryParseCalibrationString("DO at S1", Name, Site, Parm, Depth))
        Dim d As String = MakeCsvs()
        Dim c As New clsCalibration("C") With {.tblMeasured = New clsTable, .tblSimulated = New clsTable, .MinDate = New Date(2020, 1, 6), .MaxDate = New Date(2020, 1, 20)}
        c.tblMeasured.CreateDatabaseFileTable(d, "meas.csv", "")
        c.tblSimulated.CreateDatabaseFileTable(d, "sim.csv", "")
        Dim p As New clsParameter("DOAVG")
        p.lstStationsMeas.AddRange({"S2", "S1"})
        p.lstParametersMeas.Add("DO")
        p.lstStationsSim.AddRange({"S1", "S2"})
        p.lstParametersSim.Add("DO")
        c.dictBranches.Add("B", New clsBranch("B"))
        c.dictBranches("B").dictStations.Add("AGG", New clsStation("AGG"))
        c.dictBranches("B").dictStations("AGG").dictParameters.Add("DOAVG", p)
        Assert.Equal({"S2", "DO", "S9"}, {c.GetSourceStationID("AGG", "DOAVG"), c.GetSourcePCode("AGG", "DOAVG"), c.GetSourceStationID("S9", "DO")})
        Dim tbl As New clsTable
        Assert.True(tbl.CreateCalibrationTable(c))
        ' days 6 to 10 at S1 (value v) and S2 (v + 10) against the simulated (v + 1 + v + 12) / 2
        Dim Pairs As List(Of Double()) = tbl.GetCalibrationPairs("AGG", "DOAVG")
        Assert.Equal(10, Pairs.Count)
        Assert.Equal(1.5, Pairs.Average(Function(x) x(1) - x(0)), 9)
    End Sub

End Class
