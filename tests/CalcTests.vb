Imports ZedGraph

''' <summary>
''' The series manager's Calculate menu and Tools > Paste Series make calculated series; their
''' points and statistics are checked against hand calculations. Source series are station S1,
''' PCode P1 of an external table that holds nothing; time-series X values are OLE dates
''' (43831 is 1 January 2020).
''' </summary>
Public Class CalcTests

    ''' <summary>
    ''' Whole-day offsets are added to this base, so D0 + 4 is 5 January 2020.
    ''' </summary>
    Private Const D0 As Double = 43831

    ''' <summary>
    ''' On a new main window of the graph type, runs Check (which adds the source series).
    ''' </summary>
    Private Shared Sub OnGraph(ByVal Type As enumGraphType, ByVal Check As Action(Of frmGraph))
        ' The Finally block closes the window even when an assertion in Check throws, so no window
        ' is left open for the next test.
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   Try
                       frm.ChangeGraphType(Type)
                       Check(frm)
                   Finally
                       frm._IsModified = False
                       frm.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Adds the series s (of the tab's type) holding the points x1, y1, x2, y2...
    ''' </summary>
    Private Shared Function Source(ByVal frm As frmGraph, ByVal s As clsSeries, ByVal ParamArray XY() As Double) As clsSeries
        ' Each source gets an External table with no rows, and is tagged S1/P1 so that
        ' calculations which look up the PCode (criteria limits) have one to find.
        s.Table = New clsTable With {.TableType = clsTable.enumTableType.External}
        s.StationID = "S1"
        s.PCode = "P1"
        ' XY is read in x,y pairs, so it must have an even length; an odd count reads past the end
        ' and throws.
        For i As Integer = 0 To XY.Length - 1 Step 2
            s.ZedCurve.AddPoint(XY(i), XY(i + 1))
        Next
        frm.ActiveGraphTab.Series.Add(s)
        ' AxisChange recomputes the pane's scales for the points just added.
        frm.ActiveGraphTab.Zed.AxisChange()
        Return s
    End Function

    Private Shared Function Points(ByVal s As clsSeries) As String
        ' Invariant culture with at most three decimals drops trailing zeros, so 43831.3333 prints
        ' as "43831.333" and 5.0 prints as "5".
        Return String.Join(" ", CType(s.ZedCurve.Points, PointPairList).Select(Function(p) String.Format(Globalization.CultureInfo.InvariantCulture, "{0:0.###},{1:0.###}", p.X, p.Y)))
    End Function

    ''' <summary>
    ''' In the series manager makes row Row current and clicks the Calculate menu item; Answer
    ''' answers the dialogs that follow. Returns the last series of the tab.
    ''' </summary>
    Private Shared Function Calc(ByVal frm As frmGraph, ByVal Row As Integer, ByVal Item As Func(Of frmSeries, ToolStripItem), Optional ByVal Answer As Func(Of Form, Boolean) = Nothing) As clsSeries
        ' Started stays False until the manager is ready. Armed makes sure only one polling timer
        ' is attached to each manager form, however often the handler is called for it.
        Dim Started As Boolean, Armed As New HashSet(Of Form)
        UI.DialogHandler = Function(f)
                               If Not TypeOf f Is frmSeries Then
                                   ' Once Started is set, other dialogs go to Answer; with no
                                   ' Answer they are declined (False).
                                   If Started Then Return Answer IsNot Nothing AndAlso Answer(f)
                                   ' With no table open the manager starts by offering one.
                                   f.DialogResult = DialogResult.Cancel
                                   Return True
                               End If
                               ' A manager form that is already armed is reported as handled, so
                               ' no second timer starts.
                               If Not Armed.Add(f) Then Return True
                               ' Waits until the manager has loaded and dropped its offer.
                               Dim fs As frmSeries = f, tmr As New Windows.Forms.Timer With {.Interval = 100}
                               AddHandler tmr.Tick, Sub()
                                                        ' The timer keeps waiting while the manager is
                                                        ' refreshing or while any other visible modal form
                                                        ' (such as the table offer) is still up.
                                                        If fs.lblRefreshing.Visible OrElse Application.OpenForms.Cast(Of Form).Any(Function(o) o.Modal AndAlso o.Visible AndAlso o IsNot fs) Then Return
                                                        tmr.Dispose()
                                                        Started = True
                                                        ' Column 2 of row Row is made current. As these
                                                        ' tests use it, Row counts the tab's series in the
                                                        ' order they were added.
                                                        fs.dgSeries.CurrentCell = fs.dgSeries(2, Row)
                                                        ' Clicking the item opens the calculation's own
                                                        ' dialogs, which reach Answer because Started is now
                                                        ' True; the manager is closed afterwards.
                                                        Item(fs).PerformClick()
                                                        fs.btnClose.PerformClick()
                                                    End Sub
                               tmr.Start()
                               Return True
                           End Function
        frm.mnuToolsManage.PerformClick()
        ' The new series is the last one on the tab. If the calculation added nothing, this is
        ' whatever series was last before.
        Return frm.ActiveGraphTab.Series.Last
    End Function

    ''' <summary>
    ''' Answers a dialog of type T (that passes Test) with Act, then clicks OK.
    ''' </summary>
    Private Shared Function Answer(Of T As Form)(ByVal Act As Action(Of T), Optional ByVal Test As Func(Of T, Boolean) = Nothing) As Func(Of Form, Boolean)
        Return Function(dlg)
                   ' Returning False for a dialog that does not match lets callers chain handlers
                   ' with OrElse, as the paste test does.
                   If Not TypeOf dlg Is T OrElse (Test IsNot Nothing AndAlso Not Test(dlg)) Then Return False
                   Act(dlg)
                   dlg.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Types the text into an input box and clicks OK.
    ''' </summary>
    Private Shared Function Enter(ByVal Text As String) As Func(Of Form, Boolean)
        ' An InputBox is recognised as a plain Form (exact type) that holds a TextBox.
        Return Answer(Of Form)(Sub(dlg) dlg.Controls.OfType(Of TextBox).First.Text = Text, Function(dlg) dlg.GetType Is GetType(Form) AndAlso dlg.Controls.OfType(Of TextBox).Any)
    End Function

    <Fact>
    Public Sub ConstantVariableEditDuplicateAndAdjust()
        OnGraph(enumGraphType.TimeSeries,
                Sub(frm)
                    Source(frm, New clsSeriesTimeSeries(frm.ActiveGraphTab.Zed), D0, 1, D0 + 1, 2, D0 + 2, 3, D0 + 3, 4, D0 + 4, 5)
                    ' A constant of 5 is drawn as a line spanning the source's first and last
                    ' dates (D0 to D0 + 4).
                    Dim s As clsSeries = Calc(frm, 0, Function(f) f.mnuCalcConst, Enter("5"))
                    Assert.Equal("43831,5 43835,5", Points(s))
                    Assert.True(s.IsCalc)
                    Assert.Equal("Constant = 5", s.StatsText)
                    ' Table builds a handler that edits the DataTable behind frmTable's grid
                    ' before OK is clicked.
                    Dim Table = Function(Change As Action(Of DataTable)) Answer(Of frmTable)(Sub(dlg) Change(dlg.dgTable.DataSource))
                    s = Calc(frm, 0, Function(f) f.mnuCalcVariable, Table(Sub(dt)
                                                                             dt.Rows(0).ItemArray = {#1/2/2020#, 4}
                                                                             dt.Rows(1).ItemArray = {#1/3/2020#, 6}
                                                                         End Sub))
                    Assert.Equal("43832,4 43833,6", Points(s))
                    Assert.Equal("Num Points = 2", s.StatsText)
                    ' Row 2 is the variable series; editing it changes its first value from 4 to 7
                    ' in place, so s shows the change and the series count stays at 3.
                    Calc(frm, 2, Function(f) f.mnuCalcEdit, Table(Sub(dt) dt.Rows(0)(1) = 7))
                    Assert.Equal("43832,7 43833,6", Points(s))
                    Assert.Equal(3, frm.ActiveGraphTab.Series.Count)
                    Assert.Equal("43831,1 43832,2 43833,3 43834,4 43835,5", Points(Calc(frm, 0, Function(f) f.mnuCalcDuplicate)))
                    ' Each y value is multiplied by 1.5, for example 3 becomes 4.5, and the label
                    ' gets the suffix " - Adjusted *1.5".
                    s = Calc(frm, 0, Function(f) f.mnuCalcAdjust, Enter("*1.5"))
                    Assert.Equal("43831,1.5 43832,3 43833,4.5 43834,6 43835,7.5", Points(s))
                    Assert.EndsWith(" - Adjusted *1.5", s.Label)
                    Assert.Empty(UI.Messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub AddAndSubtractInterpolateTheSecondSeriesAndShowDeviations()
        OnGraph(enumGraphType.TimeSeries,
                Sub(frm)
                    Source(frm, New clsSeriesTimeSeries(frm.ActiveGraphTab.Zed), D0, 1, D0 + 1, 2, D0 + 2, 3, D0 + 3, 4, D0 + 4, 5)
                    Source(frm, New clsSeriesTimeSeries(frm.ActiveGraphTab.Zed), D0 + 1, 10, D0 + 3, 30)
                    ' The dialog offers the first and second series.
                    Dim Pick = Answer(Of frmSelect2Series)(Sub(dlg)
                                                           End Sub)
                    ' The second series is interpolated at the first's dates within its own span
                    ' (D0 + 1 to D0 + 3); at D0 + 2 it is halfway between 10 and 30, so 20, and 3
                    ' + 20 = 23. Dates outside that span are dropped.
                    Assert.Equal("43832,12 43833,23 43834,34", Points(Calc(frm, 0, Function(f) f.mnuCalcAdd, Pick)))
                    Dim s As clsSeries = Calc(frm, 0, Function(f) f.mnuCalcSubtract, Pick)
                    ' The differences are 2-10, 3-20 and 4-30, giving a mean of -17 and an RMS of
                    ' sqrt((64+289+676)/3) = sqrt(343) = 18.52026.
                    Assert.Equal("43832,-8 43833,-17 43834,-26", Points(s))
                    s.StatsVisible = True
                    ' Turning on StatsVisible adds one TextObj note to the pane, and Single checks
                    ' that exactly one exists.
                    Dim Note As TextObj = frm.ActiveGraphTab.Zed.GraphPane.GraphObjList.OfType(Of TextObj).Single
                    Assert.Contains("Count = 3" & vbCrLf & "Mean Deviation = -17.00000" & vbCrLf & "Mean Abs. Dev. = 17.00000", Note.Text)
                    Assert.EndsWith("RMS Deviation =  18.52026", Note.Text)
                    Assert.Empty(UI.Messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub PCodeCriteriaLimitsComeFromThePCodeTableOrTheProjectByStationAndMonth()
        Dim Db As String = IO.Path.Combine(IO.Path.GetTempPath, "CalcTests.db")
        ' The file has a fixed name, so it is deleted first to start each run from an empty
        ' database.
        IO.File.Delete(Db)
        Dim Project As New WRDB.Project.clsProject With {.DB = New WRDB.DBProviders.clsDB(Db)}
        Project.DB.ExecuteParamNonQuery("CREATE TABLE Stations (Station_ID); CREATE TABLE Results (Station_ID, Date_Time, PCode);" &
            "CREATE TABLE Criteria (Station_ID, PCode, Begin_Date, End_Date, Min_Criteria, Max_Criteria);" &
            "INSERT INTO Criteria VALUES ('','P1',NULL,NULL,1,9),('S1','P1','2020-01-01','2020-12-31',2,NULL)")
        OnGraph(enumGraphType.TimeSeries,
                Sub(frm)
                    Dim s As clsSeries = Source(frm, New clsSeriesTimeSeries(frm.ActiveGraphTab.Zed), D0 + 14, 5, D0 + 20, 6)
                    ' For an External table the limits come from this PCode support entry, 4 and
                    ' 7.
                    s.Table.PCodeSupport("P1") = New clsTable.structPCodeSupport With {.MinCriteria = 4, .MaxCriteria = 7}
                    Assert.Equal("P1 - Criteria Limits", Calc(frm, 0, Function(f) f.mnuCalcPCodeLimit).Label)
                    Assert.Equal("Criteria Limits = 4 and 7", frm.ActiveGraphTab.Series.Last.StatsText)
                    s.Table.TableType = clsTable.enumTableType.WRDB6
                    s.Table.WRDBProject = Project
                    s.Table.TableName = "Results"
                    ' January 2020 has the station's own minimum 2 and no maximum.
                    s = Calc(frm, 0, Function(f) f.mnuCalcPCodeLimit)
                    ' The line begins at 43831 (1 January) and holds 2 through 43861 (31 January),
                    ' although the source series only starts on 15 January.
                    Assert.StartsWith("43831,2 43861,2 ", Points(s))
                    Assert.Equal("Criteria Limits = 2", s.StatsText)
                    ' P2 has no criteria, so no limits either.
                    frm.ActiveGraphTab.Series(0).PCode = "P2"
                    Assert.Equal("", Calc(frm, 0, Function(f) f.mnuCalcPCodeLimit).StatsText)
                    Assert.Empty(UI.Messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub MovingAverageAndDailyAverageMinimumAndMaximum()
        OnGraph(enumGraphType.TimeSeries,
                Sub(frm)
                    ' Two values on 1 January (6:00, 18:00), three on 2 January (6:00, 12:00, 18:00).
                    Source(frm, New clsSeriesTimeSeries(frm.ActiveGraphTab.Zed), D0 + 0.25, 1, D0 + 0.75, 2, D0 + 1.25, 3, D0 + 1.5, 4, D0 + 1.75, 5)
                    ' Each point averages three neighbours and sits at the middle one's date:
                    ' (1+2+3)/3 = 2 at D0 + 0.75, then 3 and 4.
                    Assert.Equal("43831.75,2 43832.25,3 43832.5,4", Points(Calc(frm, 0, Function(f) f.mnuCalcMovingAvg, Enter("3"))))
                    Dim s As clsSeries = Calc(frm, 0, Function(f) f.mnuCalcDailyAvgMinMax, Answer(Of frmCalcAvgMinMax)(Sub(dlg) dlg.txtTime.Text = "08:00"))
                    ' The daily means are (1+2)/2 = 1.5 and (3+4+5)/3 = 4, placed at 08:00 of each
                    ' day (day + 1/3, so 43831.333).
                    Assert.Equal("43831.333,1.5 43832.333,4", Points(s))
                    Assert.Equal("Count: 2\nMin Value: 1.5\nMax Value: 4", s.StatsText)
                    ' Without a time entered, the daily minimum (1 and 3) and maximum (2 and 5)
                    ' are placed at noon.
                    Assert.Equal("43831.5,1 43832.5,3", Points(Calc(frm, 0, Function(f) f.mnuCalcDailyAvgMinMax, Answer(Of frmCalcAvgMinMax)(Sub(dlg) dlg.optMin.Checked = True))))
                    Assert.Equal("43831.5,2 43832.5,5", Points(Calc(frm, 0, Function(f) f.mnuCalcDailyAvgMinMax, Answer(Of frmCalcAvgMinMax)(Sub(dlg) dlg.optMax.Checked = True))))
                    ' Cancelling adds nothing.
                    Calc(frm, 0, Function(f) f.mnuCalcDailyAvgMinMax, Function(dlg)
                                                                          If Not TypeOf dlg Is frmCalcAvgMinMax Then Return False
                                                                          dlg.CancelButton.PerformClick()
                                                                          Return True
                                                                      End Function)
                    ' Five series: the source plus the moving average and the three daily series;
                    ' the cancelled dialog added none.
                    Assert.Equal(5, frm.ActiveGraphTab.Series.Count)
                    Assert.Empty(UI.Messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub SineFitFindsMeanAmplitudeAndPhaseOfANoisyAnnualCycle()
        OnGraph(enumGraphType.TimeSeries,
                Sub(frm)
                    Dim XY As New List(Of Double)
                    For k As Integer = 0 To 104
                        Dim t As Double = D0 + 7 * k
                        ' There are 105 weekly samples over 728 days, and the noise ((k*37) mod 7
                        ' - 3)/30 stays within ±0.1, so the fit should recover mean 10, amplitude
                        ' 3 and phase 1.
                        XY.AddRange({t, 10 + 3 * Math.Sin(2 * Math.PI / 365 * t + 1) + ((k * 37) Mod 7 - 3) / 30})
                    Next
                    Source(frm, New clsSeriesTimeSeries(frm.ActiveGraphTab.Zed), XY.ToArray)
                    Dim s As clsSeries = Calc(frm, 0, Function(f) f.mnuCalcSine, Enter("365"))
                    ' Value reads the number after "Name = " in the stats text.
                    Dim Value = Function(Name As String) CDbl(Text.RegularExpressions.Regex.Match(s.StatsText, Name & " = ([-0-9.]+)").Groups(1).Value)
                    Assert.Equal(10, Value("Mean"), 1)
                    Assert.Equal(3, Value("Amplitude"), 1)
                    ' The third argument of Assert.Equal is a precision of one decimal place.
                    Assert.Equal(1, Value("Phase Angle"), 1)
                    ' 729 points is one per day over the source's 728-day span, ends included.
                    Assert.Equal(729, s.ZedCurve.NPts)
                    ' A flat series cannot be fitted: a warning follows the results message, and no series.
                    Source(frm, New clsSeriesTimeSeries(frm.ActiveGraphTab.Zed), D0, 5, D0 + 100, 5, D0 + 200, 5)
                    ' The flat series is the third on the tab, which is row 2 here.
                    Calc(frm, 2, Function(f) f.mnuCalcSine, Enter("365"))
                    Assert.Equal(3, frm.ActiveGraphTab.Series.Count)
                    Assert.Equal(2, UI.Messages.Count)
                    ' Both show their lines, indents and bullets, not their escapes.
                    Assert.DoesNotContain("\", String.Join("", UI.Messages))
                    Assert.Contains(vbTab & ChrW(&H2022) & " Adjust", UI.Messages(1))
                End Sub)
    End Sub

    <Fact>
    Public Sub ScatterFitsLinesPowerAndExponentialCurves()
        OnGraph(enumGraphType.Scatter,
                Sub(frm)
                    Dim Z = frm.ActiveGraphTab.Zed
                    ' The three sources are y = 2x + 1; y = 2x^1.5 (power slope 1.5, intercept ln
                    ' 2 = 0.693); and y = e^(1 + 0.5x) (slope 0.5, intercept 1).
                    Source(frm, New clsSeriesScatter(Z), 1, 3, 2, 5, 3, 7, 4, 9)
                    Source(frm, New clsSeriesScatter(Z), 1, 2, 4, 16, 9, 54)
                    Source(frm, New clsSeriesScatter(Z), 0, Math.Exp(1), 2, Math.Exp(2), 4, Math.Exp(3))
                    Dim s As clsSeries = Calc(frm, 0, Function(f) f.mnuCalcScatterLinear)
                    ' The linear fit is drawn only between the first and last x values, 1 and 4.
                    Assert.Equal("1,3 4,9", Points(s))
                    Assert.Equal("Num Pts = 4\nSlope = 2.000\nIntercept = 1.000\nCorr. Coef = 1.000", s.StatsText)
                    Assert.Equal("1,1 4,4", Points(Calc(frm, 0, Function(f) f.mnuCalcScatterOneToOne)))
                    s = Calc(frm, 1, Function(f) f.mnuCalcScatterPower)
                    Assert.Equal("Num Pts = 3\nSlope = 1.500\nIntercept = 0.693\nCorr. Coef = 1.000", s.StatsText)
                    ' The first x step of the power curve is 0.008, a thousandth of its x range 1
                    ' to 9; the exponential's step is 0.004, a thousandth of 0 to 4.
                    Assert.StartsWith("1,2 1.008,2.024 ", Points(s))
                    s = Calc(frm, 2, Function(f) f.mnuCalcScatterExponential)
                    Assert.Equal("Num Pts = 3\nSlope = 0.500\nIntercept = 1.000\nCorr. Coef = 1.000", s.StatsText)
                    Assert.StartsWith("0,2.718 0.004,2.724 ", Points(s))
                    Assert.Empty(UI.Messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub ProbabilityFitsNormalLogNormalAndLogPearson()
        OnGraph(enumGraphType.Probability,
                Sub(frm)
                    ' 19 down to 10 at their exceedance probabilities k / 11.
                    Dim XY As New List(Of Double)
                    For k As Integer = 1 To 10
                        XY.AddRange({k / 11, 20 - k})
                    Next
                    Source(frm, New clsSeriesProbability(frm.ActiveGraphTab.Zed), XY.ToArray)
                    Dim s As clsSeries = Calc(frm, 0, Function(f) f.mnuCalcProbNormal)
                    ' For the values 10 to 19 the mean is 14.5 and the sample standard deviation
                    ' is sqrt(82.5/9) = 3.028.
                    Assert.StartsWith("Num Pts = 10\nMean = 14.500\nStd Dev = 3.028\nProbability estimates:\n1%: ", s.StatsText)
                    Assert.Contains("\n10%: 18.38\n", s.StatsText)
                    Assert.Contains("\n50%: 14.50\n", s.StatsText)
                    s = Calc(frm, 0, Function(f) f.mnuCalcProbLogNormal)
                    ' The log-normal stats describe base-10 logs of the values: a mean of 1.153
                    ' corresponds to about 14.2.
                    Assert.StartsWith("Num Pts = 10\nMean = 1.153\nStd Dev = 0.093\nSkew = -0.283\n(Stats are for logs)", s.StatsText)
                    Assert.Contains("\n10%: 18.71\n", s.StatsText)
                    s = Calc(frm, 0, Function(f) f.mnuCalcProbLogPearson)
                    Assert.Contains("\n10%: 18.57\n", s.StatsText)
                    Assert.Contains("\n50%: 14.35\n", s.StatsText)
                    ' A series of one point is fitted at that point.
                    Source(frm, New clsSeriesProbability(frm.ActiveGraphTab.Zed), 0.5, 7)
                    ' The one-point source is row 4, after the source and the three fitted series.
                    s = Calc(frm, 4, Function(f) f.mnuCalcProbNormal)
                    Assert.Equal(1, s.ZedCurve.NPts)
                    Assert.Empty(UI.Messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub PasteMakesASeriesOfTwoClipboardColumns()
        OnGraph(enumGraphType.TimeSeries,
                Sub(frm)
                    ' The clipboard holds tab-separated columns with a header row, followed by two
                    ' dated values.
                    Clipboard.SetText("Date" & vbTab & "Value" & vbCrLf & "2020-01-01" & vbTab & "5" & vbCrLf & "2020-01-02" & vbTab & "7")
                    Dim Info = Answer(Of frmInfoMsg)(Sub(dlg)
                                                     End Sub)
                    ' The information message is accepted first; the InputBox that follows names
                    ' the series "Pasted".
                    UI.DialogHandler = Function(dlg) Info(dlg) OrElse Enter("Pasted")(dlg)
                    frm.mnuToolsPaste.PerformClick()
                    ' Single checks that the paste added exactly one series to the empty tab.
                    Dim s As clsSeries = frm.ActiveGraphTab.Series.Single
                    Assert.Equal("Pasted", s.Label)
                    Assert.Equal("43831,5 43832,7", Points(s))
                    Assert.Equal("Num Pts = 2", s.StatsText)
                    Assert.Empty(UI.Messages)
                End Sub)
    End Sub

End Class
