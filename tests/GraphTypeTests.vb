Imports Mono.Data.Sqlite
Imports ZedGraph

''' <summary>
''' Each graph type other than time series draws a small project database's data where the data put
''' it: two branches of three stations (B1: S1 at river mile 10, S2 at 5, S3 at 0; B2: S4 at 20, S5
''' at 12, S6 at 8), PCodes P1 and P2 at noon on 1-10 January 2020. On day d station Sk has
''' P1 = 10k + d - 1 and P2 twice that, at depth (d - 1) Mod 2 and lateral position 50 ((d - 1) Mod 3).
''' </summary>
Public Class GraphTypeTests

    ''' <summary>
    ''' MakeTable runs only once, on the first read of Table.Value, and every Plot call after that
    ''' reuses the same clsTable and database file.
    ''' </summary>
    Private Shared ReadOnly Table As New Lazy(Of clsTable)(AddressOf MakeTable)

    ''' <summary>
    ''' Builds the whole database as one SQL batch in a new random temp folder, executes it in a
    ''' single command, then opens the file through clsTable.
    ''' </summary>
    Private Shared Function MakeTable() As clsTable
        Dim Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)).FullName
        ' Results rows fill only Station_ID, Date_Time, PCode, Result, Depth_M and LEW_Pct, so the
        ' code columns CCode to RCode stay NULL.
        Dim Sql As New Text.StringBuilder("CREATE TABLE Branches (Branch_ID, Branch_Name); INSERT INTO Branches VALUES ('B1','One'),('B2','Two');" &
            "CREATE TABLE PCodes (PCode, Anal_Name); INSERT INTO PCodes VALUES ('P1','Flow'),('P2','Load');" &
            "CREATE TABLE Stations (Station_ID, Station_Name, Branch_ID, River_Mile REAL);" &
            "CREATE TABLE Results (Station_ID, Date_Time, PCode, Result REAL, Depth_M REAL, LEW_Pct REAL, CCode, LCode, SCode, QCode, RCode);")
        ' RM(k - 1) is the river mile of station Sk. Stations 1 to 3 go to branch B1 and 4 to 6 to
        ' B2.
        Dim RM() As Integer = {10, 5, 0, 20, 12, 8}
        For k As Integer = 1 To 6
            Sql.AppendFormat("INSERT INTO Stations VALUES ('S{0}','Station {0}','B{1}',{2});", k, If(k <= 3, 1, 2), RM(k - 1))
            ' Each day has two rows: i \ 2 is the day offset d - 1 (0 to 9), and i Mod 2 picks P1
            ' or P2. For example, k = 2 and i = 5 gives day 3 and P2, with result 2 * (20 + 2) =
            ' 44, depth 0 and lateral position 100.
            For i As Integer = 0 To 19
                Sql.AppendFormat("INSERT INTO Results (Station_ID,Date_Time,PCode,Result,Depth_M,LEW_Pct) VALUES ('S{0}','2020-01-{1:00} 12:00:00','P{2}',{3},{4},{5});",
                                 k, i \ 2 + 1, i Mod 2 + 1, (i Mod 2 + 1) * (10 * k + i \ 2), (i \ 2) Mod 2, 50 * ((i \ 2) Mod 3))
            Next
        Next
        ' The Using blocks dispose the connection, so the file is closed before clsTable opens it.
        Using cn As New SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "Results.db")), cmd As New SqliteCommand(Sql.ToString, cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        Dim t As New clsTable
        ' The assertion stops the test here if the table can't be opened, instead of failing later
        ' in AddSeries.
        Assert.True(t.CreateDatabaseFileTable(Folder, "Results.db", ""))
        Return t
    End Function

    ''' <summary>
    ''' On a new main window changed to the graph type, adds the series at noon of the day and runs
    ''' Check on the window and the series' points ("x,y x,y ...").
    ''' </summary>
    Private Shared Sub Plot(ByVal Type As enumGraphType, ByVal StationID As String, ByVal PCode As String, ByVal Day As Integer, ByVal Window As enumTimeWindow, ByVal Check As Action(Of frmGraph, Func(Of String)))
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   Try
                       Assert.True(frm.ChangeGraphType(Type))
                       With frm.ActiveGraphTab
                           ' The date is noon of Day, the hour every result was stored at. The
                           ' Window then decides which days around that date feed the series.
                           .AddSeries(Table.Value, StationID, PCode, New Date(2020, 1, Day, 12, 0, 0), Window, enumAggregationPeriod.None, "", "", "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing)
                           ' Check gets a function rather than a string, so it can read the points
                           ' again after it changes the graph. X and Y are written invariantly
                           ' with up to three decimals, so 10/11 becomes 0.909.
                           Check(frm, Function() String.Join(" ", CType(.Series(0).ZedCurve.Points, PointPairList).Select(Function(p) String.Format(Globalization.CultureInfo.InvariantCulture, "{0:0.###},{1:0.###}", p.X, p.Y))))
                       End With
                       ' Any message shown while plotting or checking fails the test.
                       Assert.Empty(UI.Messages)
                   Finally
                       ' Finally closes the window even when an assertion fails, so the next test
                       ' starts on a new window.
                       frm.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub LongProfileMeansEachStationOfTheBranchAtItsRiverMileDistanceOrSegment()
        ' The last day, where Plot Versus' reset of the animation keeps it.
        Plot(enumGraphType.Profile, "B1", "P1", 10, enumTimeWindow._1_Day,
             Sub(frm, Points)
                 ' On day 10, B1 has P1 values S1 = 10 + 9 = 19 at mile 10, S2 = 29 at mile 5 and
                 ' S3 = 39 at mile 0. The points are listed by X.
                 Assert.Equal("0,39 5,29 10,19", Points())
                 ' The second Plot Versus item puts S1 at 0, S2 at 5 and S3 at 10, which is 10
                 ' minus each river mile.
                 frm.mnuGraphPlotVersus.DropDownItems(1).PerformClick()
                 Assert.Equal("0,19 5,29 10,39", Points())
                 Assert.Equal("Distance", frm.ActiveGraphTab.Zed.GraphPane.XAxis.Title.Text)
                 ' The third item numbers the stations 1 to 3 in that same order.
                 frm.mnuGraphPlotVersus.DropDownItems(2).PerformClick()
                 Assert.Equal("1,19 2,29 3,39", Points())
             End Sub)
    End Sub

    <Fact>
    Public Sub LongProfileAddedInTheSeriesManagerFirstDrawsTheMeansOfItsWindow()
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   ' The form gets its own new table, not the shared one, so the series manager
                   ' has a table to list.
                   frm._OpenTables.Add(MakeTable())
                   Assert.True(frm.ChangeGraphType(enumGraphType.Profile))
                   ' The handler ignores dialogs other than frmSeries. It passes over the manager
                   ' while its refreshing label shows or once the Tag marks it done, so the branch
                   ' and PCode are chosen and added only once. BeginInvoke defers the clicks until
                   ' the manager's own message loop runs them.
                   UI.DialogHandler = Function(f)
                                          Dim fs As frmSeries = TryCast(f, frmSeries)
                                          If fs Is Nothing OrElse fs.lblRefreshing.Visible OrElse fs.Tag = "Done" Then Return fs IsNot Nothing
                                          fs.Tag = "Done"
                                          fs.BeginInvoke(Sub()
                                                             fs.cboBranch.SelectedItem = "B1"
                                                             fs.lstPCodes.SelectedIndex = fs.lstPCodes.FindStringExact("P1")
                                                             fs.btnAddLeft.PerformClick()
                                                             fs.Close()
                                                         End Sub)
                                          Return True
                                      End Function
                   frm.mnuToolsManage.PerformClick()
                   ' Window All: each station's mean over the ten days.
                   Assert.Equal("0,34.5 5,24.5 10,14.5", String.Join(" ", CType(frm.ActiveGraphTab.Series(0).ZedCurve.Points, PointPairList).Select(Function(p) p.X & "," & p.Y)))
                   ' Example: S1 averages 10 to 19, which is 14.5, at X 10.
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    ''' <summary>
    ''' With a 3-day window on 2 January, S2's P1 values are 20, 21 and 22, at depths 0, 1 and 0.
    ''' The mean at depth 0 is (20 + 22) / 2 = 21 and at depth 1 it is 21, and the value is plotted
    ''' on X against depth on Y.
    ''' </summary>
    <Fact>
    Public Sub DepthProfilePlotsTheMeanAtEachDepthAgainstDepth()
        ' 2 January with a 3-day window: days 1-3.
        Plot(enumGraphType.Depth, "S2", "P1", 2, enumTimeWindow._3_Days, Sub(frm, Points) Assert.Equal("21,0 21,1", Points()))
    End Sub

    <Fact>
    Public Sub WidthProfilePlotsTheMeanAtEachLateralPosition()
        ' S1's P2 is 2 * (10 + d - 1). Position 0 holds days 1, 4, 7 and 10 (20, 26, 32, 38; mean
        ' 29), 50 holds days 2, 5 and 8 (mean 28), and 100 holds days 3, 6 and 9 (mean 30).
        Plot(enumGraphType.Width, "S1", "P2", 1, enumTimeWindow.All, Sub(frm, Points) Assert.Equal("0,29 50,28 100,30", Points()))
    End Sub

    <Fact>
    Public Sub ScatterPairsYWithXOfTheSameTime()
        Plot(enumGraphType.Scatter, "S1", "P2", 1, enumTimeWindow.None,
             Sub(frm, Points)
                 ' Before an X series is chosen, X equals Y: S1's P2 is 20 on day 1 and 22 on day
                 ' 2.
                 Assert.StartsWith("20,20 22,22 ", Points())
                 With CType(frm.ActiveGraphTab.Series(0), clsSeriesScatter)
                     .StationIDX = "S4"
                     .PCodeX = "P1"
                     ' GetData reloads the pairs, so the next Points() call sees S4's P1 (40 on
                     ' day 1 up to 49 on day 10) beside S1's P2 (20 up to 38).
                     .GetData()
                 End With
                 Assert.StartsWith("40,20 41,22 42,24 ", Points())
                 Assert.EndsWith(" 49,38", Points())
             End Sub)
    End Sub

    <Fact>
    Public Sub HistogramCountsResultsPerInterval()
        Plot(enumGraphType.Histogram, "S1", "P1", 1, enumTimeWindow.All,
             Sub(frm, Points)
                 ' Each bar is outlined by four points: base, top, top, base. By default the
                 ' values 10 to 19 fall into intervals 0.9 wide, each holding one result.
                 Assert.StartsWith("10,0 10,1 10.9,1 10.9,0 10.9,0 10.9,1 ", Points())
                 ' The intervals dialog gets 3 in its only TextBox. The bins become 10 to 13 and
                 ' 13 to 16 with three results each, and 16 to 19 with four, because 19 falls in
                 ' the last bin.
                 UI.DialogHandler = Function(dlg)
                                        dlg.Controls.OfType(Of TextBox).Single.Text = "3"
                                        dlg.AcceptButton.PerformClick()
                                        Return True
                                    End Function
                 frm.mnuGraphIntervals.PerformClick()
                 ' The handler is cleared so it doesn't answer dialogs that come later.
                 UI.DialogHandler = Nothing
                 Assert.Equal("10,0 10,3 13,3 13,0 13,0 13,3 16,3 16,0 16,0 16,4 19,4 19,0", Points())
             End Sub)
    End Sub

    ''' <summary>
    ''' View > Statistics counts the data values a series graphs: a depth profile's values (on X), a
    ''' histogram's results (not its outline) and the values of bars (not their bases).
    ''' </summary>
    <Fact>
    Public Sub StatisticsAreOfTheValuesGraphedWhateverTheGraphAndLineType()
        ' Reads the first four child nodes of the statistics tree's first node: count, minimum,
        ' maximum and mean.
        Dim Stats = Function(frm As frmGraph)
                        frm.EnableMenus()
                        frm.mnuViewStats.PerformClick()
                        Return String.Join(", ", StatsForm.tvStats.Nodes(0).Nodes.Cast(Of TreeNode).Take(4).Select(Function(n) n.Text))
                    End Function
        ' S2's P1 by depth: the means of 20, 22, ..., 28 at 0 m and of 21, 23, ..., 29 at 1 m.
        Plot(enumGraphType.Depth, "S2", "P1", 1, enumTimeWindow.All, Sub(frm, Points) Assert.Equal("Count: 2, Minimum: 24, Maximum: 25, Mean: 24.5", Stats(frm)))
        ' The count is the 10 results, not the 40 outline points shown above.
        Plot(enumGraphType.Histogram, "S1", "P1", 1, enumTimeWindow.All, Sub(frm, Points) Assert.Equal("Count: 10, Minimum: 10, Maximum: 19, Mean: 14.5", Stats(frm)))
        Plot(enumGraphType.TimeSeries, "S1", "P1", 1, enumTimeWindow.All,
             Sub(frm, Points)
                 frm.ActiveGraphTab.Series(0).LineType = clsSeries.enumLineType.Bars
                 ' GetData redraws the series as bars, and the statistics must still count only
                 ' the 10 bar values.
                 frm.ActiveGraphTab.Series(0).GetData()
                 Assert.Equal("Count: 10, Minimum: 10, Maximum: 19, Mean: 14.5", Stats(frm))
             End Sub)
    End Sub

    <Fact>
    Public Sub ProbabilityPlotsResultsAtTheirExceedanceProbabilityAsTheNormalFitDoes()
        ' The values 10 to 19 are ranked from highest to lowest and placed at rank / (n + 1): 19
        ' at 1/11 = 0.091, 18 at 2/11 = 0.182, and 10 at 10/11 = 0.909.
        Plot(enumGraphType.Probability, "S1", "P1", 1, enumTimeWindow.All,
             Sub(frm, Points)
                 Assert.StartsWith("0.091,19 0.182,18 ", Points())
                 Assert.EndsWith(" 0.909,10", Points())
                 Dim Fit As New LineItem(""), Stats As String = ""
                 Dim s As clsSeriesProbability = frm.ActiveGraphTab.Series(0)
                 ' ComputeProbFit fills Fit and Stats from the series' points. Its first point is
                 ' expected at the data's last probability, 10/11, with a Y between 10 and 11.
                 frmSeries.ComputeProbFit(enumProbFit.Normal, s.ProbOption, s.ZedCurve, Fit, Stats)
                 Assert.Equal(10 / 11, Fit.Points(0).X, 3)
                 Assert.InRange(Fit.Points(0).Y, 10, 11)
             End Sub)
    End Sub

    <Fact>
    Public Sub FlowDurationPlotsResultsAgainstPercentOfTimeExceeded()
        ' S2's P1 values 20 to 29 get the same positions as percentages, so 29 is at 100/11 =
        ' 9.091.
        Plot(enumGraphType.FlowDuration, "S2", "P1", 1, enumTimeWindow.All,
             Sub(frm, Points)
                 Assert.StartsWith("9.091,29 18.182,28 ", Points())
                 Assert.EndsWith(" 90.909,20", Points())
             End Sub)
    End Sub

End Class
