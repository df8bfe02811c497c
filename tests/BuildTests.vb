''' <summary>
''' Tools > Build and Annotate on a project database chosen when the build asks for a table:
''' stations S1 (Upper, branch B1 North: P1 and P2) and S2 (Lower, B2 South: P2) on ten days;
''' P1 is Flow in cfs, P2 Temperature in C, with project criteria 2 to 8 for P1 and at most 25 for P2.
''' </summary>
Public Class BuildTests

    ''' <summary>
    ''' Built once for the whole class, so every test shares the same database file; each Build
    ''' answers the file dialog with this path.
    ''' </summary>
    Private Shared ReadOnly Db As String = MakeDb()

    ''' <summary>
    ''' A new GUID-named folder gives each run its own project file, so stale data from an earlier
    ''' run cannot leak in.
    ''' </summary>
    Private Shared Function MakeDb() As String
        Dim f As String = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "build" & Guid.NewGuid.ToString("N"))).FullName, "project.db")
        Using DB As New WRDB.DBProviders.clsDB(f)
            ' Criteria rows with a NULL station and NULL dates are the project-wide limits;
            ' Annotate later reports them for P1 as "Criteria Limits = 2 and 8".
            DB.ExecuteParamNonQuery("CREATE TABLE Branches (Branch_ID, Branch_Name); INSERT INTO Branches VALUES ('B1','North'),('B2','South');" &
                "CREATE TABLE Stations (Station_ID, Station_Name, Branch_ID); INSERT INTO Stations VALUES ('S1','Upper','B1'),('S2','Lower','B2');" &
                "CREATE TABLE PCodes (PCode, Anal_Name, Units); INSERT INTO PCodes VALUES ('P1','Flow','cfs'),('P2','Temperature','C');" &
                "CREATE TABLE Criteria (Station_ID, PCode, Begin_Date, End_Date, Min_Criteria, Max_Criteria); INSERT INTO Criteria VALUES (NULL,'P1',NULL,NULL,2,8),(NULL,'P2',NULL,NULL,NULL,25);" &
                "CREATE TABLE Results (Station_ID TEXT, Date_Time DATETIME, PCode TEXT, Result REAL, Depth_M REAL, LEW_Pct REAL, CCode, LCode, SCode, QCode, RCode)")
            For i As Integer = 1 To 10
                ' Day i stores S1 P1 = i, S1 P2 = 2i and S2 P2 = 3i, all at noon; on day 10 these
                ' are 10, 20 and 30. @p0 is the date string and @p1 to @p3 are the three results.
                DB.ExecuteParamNonQuery("INSERT INTO Results (Station_ID, Date_Time, PCode, Result) VALUES ('S1',@p0,'P1',@p1),('S1',@p0,'P2',@p2),('S2',@p0,'P2',@p3)",
                                        String.Format("2020-01-{0:00} 12:00:00", i), i, 2 * i, 3 * i)
            Next
        End Using
        Return f
    End Function

    ''' <summary>
    ''' Clicks the build item on a new main window, answering the table choice with the project,
    ''' frmSelectStaPCode as Answer sets it, the warning with OK, an InputBox with Title and the
    ''' information message by closing it; returns the tabs as "name=series|title|Y axes|note lines".
    ''' </summary>
    Private Shared Function Build(ByVal Item As Func(Of frmGraph, ToolStripItem), ByVal Answer As Action(Of frmSelectStaPCode), Optional ByVal Annotate As Action(Of frmGraph) = Nothing, Optional ByVal Title As String = "") As String()
        ' Assigned inside the UI.Run lambda and read once it returns.
        Dim Tabs As String() = Nothing
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   UI.DoEvents()
                   ' The branches are tried in order and the file dialog comes first; any form
                   ' that no branch matches returns False and is left to the caller.
                   UI.DialogHandler = Function(f)
                                          If UI.AnswerFile(f, Db) Then Return True
                                          If TypeOf f Is frmSelectTable Then
                                              ' While the table list is still empty, the handler
                                              ' returns True without clicking OK.
                                              If CType(f, frmSelectTable).lstTables.Items.Count > 0 Then CType(f, frmSelectTable).btnOK.PerformClick()
                                          ElseIf TypeOf f Is frmSelectStaPCode Then
                                              Answer(f)
                                              f.AcceptButton.PerformClick()
                                          ElseIf f.GetType Is GetType(Form) Then
                                              f.Controls.OfType(Of TextBox).First.Text = Title
                                              f.AcceptButton.PerformClick()
                                          ElseIf TypeOf f Is frmInfoMsg Then
                                              f.Close()
                                          ElseIf f.Text = "Warning" Then
                                              f.AcceptButton.PerformClick()
                                          Else
                                              Return False
                                          End If
                                          Return True
                                      End Function
                   UI.Click(Item(frm))
                   ' Annotate runs on the same window after the build, so it sees the tabs the
                   ' build made.
                   If Annotate IsNot Nothing Then Annotate(frm)
                   Assert.Empty(UI.Messages)
                   ' Every tab page but the last is read. A result looks like "P1=P1 at
                   ' S1,Criteria Limits|Upper (North): Flow|P1 (cfs)[0:12]|7", and only Y axes
                   ' with a title are listed.
                   Tabs = Enumerable.Range(0, frm.TabGraph.TabCount - 1).Select(
                       Function(i)
                           With frm.ActiveGraphTab(i)
                               Return frm.TabGraph.TabPages(i).Text & "=" & String.Join(",", .Series.Select(Function(s) s.Label)) & "|" & .GraphOptions.GraphTitle & "|" &
                                   String.Join(",", .Zed.GraphPane.YAxisList.Where(Function(a) a.Title.Text <> "").Select(Function(a) a.Title.Text & "[" & a.Scale.Min & ":" & a.Scale.Max & "]")) &
                                   "|" & .GraphOptions.NoteText.Split({"\n"}, StringSplitOptions.None).Length
                           End With
                       End Function).ToArray
                   frm._IsModified = False
                   frm.Close()
               End Sub)
        Return Tabs
    End Function

    <Fact>
    Public Sub BuildOneTabATabPerPCodeOrAPerStationAndPCode()
        ' A single-tab build puts all three series on one tab; both titled Y axes get the fixed
        ' range -5 to 50 from the dialog.
        Assert.Equal({"Graph 1=P1 at S1,P2 at S1,P2 at S2||Flow (cfs)[-5:50],Temperature (C)[-5:50]|1"},
                     Build(Function(f) f.mnuToolsBuildSingle, Sub(d)
                                                                  d.chkYAxisName.Checked = True
                                                                  d.chkYAxisUnits.Checked = True
                                                                  d.chkYMin.Checked = True
                                                                  d.txtYMin.Text = "-5"
                                                                  d.chkYMax.Checked = True
                                                                  d.txtYMax.Text = "50"
                                                              End Sub))
        ' Building per PCode makes one tab per PCode. In the title "~s (~b): ~p", station names
        ' and branch names are joined across the tab's series. Stats lengthens the note: 7 lines
        ' for one series and 15 for two.
        Assert.Equal({"P1=P1 at S1,Criteria Limits|Upper (North): Flow|P1 (cfs)[0:12]|7", "P2=P2 at S1,P2 at S2,Criteria Limits|Upper, Lower (North, South): Temperature|P2 (C)[0:35]|15"},
                     Build(Function(f) f.tbBuildMultiP, Sub(d)
                                                            d.chkYAxisPCode.Checked = True
                                                            d.chkYAxisUnits.Checked = True
                                                            d.chkStats.Checked = True
                                                            d.chkPCodeLimits.Checked = True
                                                            d.chkTitle.Checked = True
                                                            d.txtTitle.Text = "~s (~b): ~p"
                                                        End Sub))
        ' S2 has no P1: its tab is used for the next pair, or dropped when last.
        Assert.Equal({"P1 at S1=P1 at S1|P1 at S1||1"}, Build(Function(f) f.mnuToolsBuildMultiSP, Sub(d) d.chkParameter.SetItemChecked(1, False)))
    End Sub

    <Fact>
    Public Sub AnnotateTitlesStatisticsAndLimits()
        ' The uppercase codes ~S, ~B and ~P give IDs and the lowercase ones give names, so S1 on
        ' P1 becomes "S1 Upper (B1 North): P1 Flow".
        Assert.Equal({"P1 at S1=P1 at S1,Criteria Limits|S1 Upper (B1 North): P1 Flow||7", "P2 at S1=P2 at S1,Criteria Limits|S1 Upper (B1 North): P2 Temperature||7", "P2 at S2=P2 at S2,Criteria Limits|S2 Lower (B2 South): P2 Temperature||7"},
                     Build(Function(f) f.mnuToolsBuildMultiSP, Sub(d)
                                                               End Sub,
                           Sub(frm)
                               UI.Click(frm.mnuToolsAnnotateTitles)
                               UI.Click(frm.mnuToolsAnnotateStats)
                               UI.Click(frm.mnuToolsAnnotateLimits)
                               ' Series 1 of the first tab is the limits series added for P1; 2
                               ' and 8 are the min and max of the project-wide P1 criteria row.
                               Assert.Equal("Criteria Limits = 2 and 8", frm.ActiveGraphTab(0).Series(1).StatsText)
                           End Sub, "~S ~s (~B ~b): ~P ~p"))
    End Sub

End Class
