' Adds menu-driven tools to the graph form: rebuilding each tab's title from a placeholder
' template, writing statistics notes and criteria-limit lines onto every tab, configuring
' calibration and external data sources, pasting a clipboard series, launching GIS and BMD
' utilities, and keeping the animation trackbar in step with a date. The title, stats and limits
' tools share one pattern of walking the tabs by index through ActiveGraphTab(iTab) and working on
' each tab's series list. State shared with the rest of the form includes TabGraph, OpenTables,
' StatsForm, GISForm, trkAnim and the _IsModified flag. Most handlers report failures through
' ErrorMsg or WarningMsg rather than letting exceptions escape.
Imports WRDB
Imports WRDB.Project
Imports ZedGraph
Imports WRDB.Graph.modGraph

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "Base event handlers"

  ''' <summary>
  ''' Builds a title for every graph tab by collecting the distinct stations and PCodes of its
  ''' series, joining them into comma-separated lists, and substituting them into the template. The
  ''' template is saved to the registry first, so it becomes the default the next time the dialog
  ''' opens.
  ''' </summary>
  Private Sub AnnotateTitles(ByVal TitlePrefix As String)
    SaveSetting(REGAPP, Me.Name, "TitlePrefix", TitlePrefix)

    ' The last tab page is left out of the loop. Both dictionaries are rebuilt for each tab, so
    ' titles only reflect that tab's own series.
    For iTab As Integer = 0 To TabGraph.TabCount - 2
      Dim GraphTab As clsGraphTab = ActiveGraphTab(iTab)
      Dim dictStations As New Dictionary(Of String, String())
      Dim dictPCodes As New Dictionary(Of String, String)

      For Each Series As clsSeries In GraphTab.Series
        With Series
          If .Table IsNot Nothing Then
            Select Case .Table.TableType
              Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
                With .Table.WRDBProject
                  ' Single quotes are doubled so the ID can sit inside the SQL string literal, and
                  ' a null StationID is queried as an empty string.
                  Dim dr As System.Data.Common.DbDataReader = .DB.ExecuteReader("SELECT Station_Name, Stations.Branch_ID, Branch_Name FROM Stations, Branches WHERE Station_ID='{0}' AND Stations.Branch_ID = Branches.Branch_ID", If(Series.StationID, "").Replace("'", "''"))
                  ' Only the first row is used. A station already in the dictionary keeps its
                  ' first lookup. The array holds station name, branch ID and branch name in the
                  ' SELECT's column order.
                  If dr IsNot Nothing AndAlso dr.Read AndAlso Not dictStations.ContainsKey(Series.StationID) Then
                    Dim ar(2) As String
                    ar(0) = TestNull(dr.GetValue(0), "")
                    ar(1) = TestNull(dr.GetValue(1), "")
                    ar(2) = TestNull(dr.GetValue(2), "")
                    dictStations.Add(Series.StationID, ar)
                  End If
                  dr.Close()
                  dr = .DB.ExecuteReader("SELECT Anal_Name FROM PCodes WHERE PCode='{0}'", If(Series.PCode, "").Replace("'", "''"))
                  If dr IsNot Nothing AndAlso dr.Read AndAlso Not dictPCodes.ContainsKey(Series.PCode) Then
                    dictPCodes.Add(Series.PCode, TestNull(dr.GetValue(0), ""))
                  End If
                  dr.Close()
                End With

              ' Calibration series are keyed by the name of every series group whose filters
              ' match. An empty filter matches anything, and Like applies VB wildcard patterns.
              ' Names stay blank because no database is queried.
              Case clsTable.enumTableType.Calibration
                If .Table.Calibration.SeriesGroups.Count > 0 Then
                  For Each sg As clsSeriesGroup In .Table.Calibration.SeriesGroups
                    If String.IsNullOrEmpty(sg.StationFilter) OrElse Series.StationID Like sg.StationFilter Then
                      If String.IsNullOrEmpty(sg.ParameterFilter) OrElse Series.PCode Like sg.ParameterFilter Then
                        If Not dictStations.ContainsKey(sg.GroupName) Then dictStations.Add(sg.GroupName, New String() {"", "", ""})
                      End If
                    End If
                  Next
                Else
                  If Not dictStations.ContainsKey(Series.StationID) Then dictStations.Add(Series.StationID, New String() {"", "", ""})
                End If
                If Not dictPCodes.ContainsKey(Series.PCode) Then dictPCodes.Add(Series.PCode, "")

              Case Else
                ' Other table types only contribute their IDs; the name and branch slots stay
                ' empty, so ~s, ~b and ~p expand to blanks or separators for them.
                If Not dictStations.ContainsKey(Series.StationID) Then dictStations.Add(Series.StationID, New String() {"", "", ""})
                If Not dictPCodes.ContainsKey(Series.PCode) Then dictPCodes.Add(Series.PCode, "")
            End Select
          End If
        End With
      Next

      Dim StationIDs As String = ""
      Dim StationNames As String = ""
      Dim BranchIDs As String = ""
      Dim BranchNames As String = ""
      Dim PCodes As String = ""
      Dim PCodeNames As String = ""

      ' Keys come out in dictionary order, so "S1" and "S2" become "S1, S2". Station names are
      ' appended even when blank. Branch IDs and names skip blanks and any text that Contains
      ' already finds in the list, which is a substring test.
      For Each key As String In dictStations.Keys
        StationIDs &= IIf(StationIDs = "", "", ", ") & key
        StationNames &= IIf(StationNames = "", "", ", ") & dictStations(key)(0)
        If Not BranchIDs.Contains(dictStations(key)(1)) AndAlso Not String.IsNullOrEmpty(dictStations(key)(1).Trim) Then
          BranchIDs &= IIf(BranchIDs = "", "", ", ") & dictStations(key)(1)
        End If
        If Not BranchNames.Contains(dictStations(key)(2)) AndAlso Not String.IsNullOrEmpty(dictStations(key)(2).Trim) Then
          BranchNames &= IIf(BranchNames = "", "", ", ") & dictStations(key)(2)
        End If
      Next

      For Each key As String In dictPCodes.Keys
        PCodes &= IIf(PCodes = "", "", ", ") & key
        PCodeNames &= IIf(PCodeNames = "", "", ", ") & dictPCodes(key)
      Next

      ' Replace is case-sensitive, so ~B and ~b stay separate. For example, "Branch ID: ~B" with
      ' branches B1 and B2 becomes "Branch ID: B1, B2".
      GraphTab.GraphOptions.GraphTitle = TitlePrefix.Replace("~B", BranchIDs).Replace("~b", BranchNames).Replace("~S", StationIDs).Replace("~s", StationNames).Replace("~P", PCodes).Replace("~p", PCodeNames)
    Next
  End Sub

  ''' <summary>
  ''' One handler serves three menu items and branches on which item raised the event. Every branch
  ''' ends by refreshing the active tab.
  ''' </summary>
  Private Sub mnuToolsAnnotate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsAnnotateTitles.Click, mnuToolsAnnotateStats.Click, mnuToolsAnnotateLimits.Click

    Try
      If sender Is mnuToolsAnnotateTitles Then

        'redo series titles
        Dim TitlePrefix As String = GetSetting(REGAPP, Me.Name, "TitlePrefix", "Branch ID: ~")
        ' The "\n" markers in the prompt are turned into real line breaks before display.
        TitlePrefix = _
            InputBox(("This routine will reset the graph titles for each tab using the template you specify. The following placeholders have special meaning:\n\n" & _
                     "~B - Branch ID\n~b - Branch Name\n~S - Station ID\n~s - Station Name\n~P - PCode\n~p - Parameter Name:").Replace("\n", vbNewLine), _
                     "Annotate Titles", TitlePrefix)
        ' InputBox returns an empty string on Cancel, so clearing the box or cancelling leaves all
        ' titles unchanged.
        If TitlePrefix = "" Then Exit Sub
        AnnotateTitles(TitlePrefix)

      ElseIf sender Is mnuToolsAnnotateStats Then
        If StatsForm Is Nothing Then StatsForm = New frmStats()
        StatsForm.Show()

        ' Each tab is selected in turn, followed by a 500 ms pause on the UI thread before the
        ' stats tree is read. A tab with no nodes in the tree is skipped.
        For iTab As Integer = 0 To TabGraph.TabCount - 2
          TabGraph.SelectedIndex = iTab
          Threading.Thread.Sleep(500)
          StatsForm.Focus()
          With StatsForm.tvStats

            If .Nodes.Count = 0 Then
              Continue For
            ' With several nodes, the "Summary for All Series" node is preferred and the first
            ' node is the fallback. Clicking the Notes menu then acts on whichever node is
            ' selected.
            ElseIf .Nodes.Count = 1 Then
              .SelectedNode = .Nodes(0)
            Else
              .SelectedNode = .Nodes(0)
              For Each n As TreeNode In .Nodes
                If n.Text = "Summary for All Series" Then
                  .SelectedNode = n
                  Exit For
                End If
              Next
            End If

            .Focus()
            StatsForm.mnuNotes.PerformClick()

          End With
        Next
        StatsForm.Close()
      ElseIf sender Is mnuToolsAnnotateLimits Then

        frmInfoMsg.ShowInfoMsg("Annotate PCode Limits", "This tool will add calculated PCode limit series to each graph tab. Note that only the first series on each graph will be examined, so if you have graphs with multiple PCodes or which may have Criteria Overrides for one or more series, you will need to manually add additional limit lines.")

        For iTab As Integer = 0 To TabGraph.TabCount - 2
          Dim GraphTab As clsGraphTab = ActiveGraphTab(iTab)
          ' Limits are computed only from each tab's first series, as the message above warns.
          Dim Series As clsSeries = GraphTab.Series(0)
          Dim LimLine As New LineItem(Series.Label, New PointPairList, Color.Fuchsia, SymbolType.None, 1)
          ' MinValue and MaxValue act as "no lower limit" and "no upper limit". They stay
          ' unchanged unless the table's PCode support supplies criteria.
          Dim sqlCriteria As String = "", CritLow As Double = Double.MinValue, CritHi As Double = Double.MaxValue

          If Series.Table.TableType = clsTable.enumTableType.WRDB4 Or Series.Table.TableType = clsTable.enumTableType.WRDB5 Or Series.Table.TableType = clsTable.enumTableType.WRDB6 Then

            Dim cr As New clsCriteria(Series.Table.WRDBProject, Series.Table.TableName, "")
            frmSeries.ComputeLimits(GraphTab.GraphType, cr, Series.StationID, Series.PCode, Series.DateTime, Series.ZedCurve, LimLine, sqlCriteria)
            cr.Dispose()

          ElseIf Series.Table.TableType = clsTable.enumTableType.Calibration Then

            ' For calibration tables, limits come from the measured table, using the source
            ' station and PCode mapped from the series' own IDs. Measured tables of other types
            ' add no points.
            Select Case Series.Table.Calibration.tblMeasured.TableType
              Case clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB4, _
                   clsTable.enumTableType.WRDB6
                Dim cr As New clsCriteria(Series.Table.Calibration.tblMeasured.WRDBProject, Series.Table.Calibration.tblMeasured.TableName, "")
                frmSeries.ComputeLimits(GraphTab.GraphType, cr, Series.Table.Calibration.GetSourceStationID(Series.StationID, Series.PCode), Series.Table.Calibration.GetSourcePCode(Series.StationID, Series.PCode), Series.DateTime, Series.ZedCurve, LimLine, sqlCriteria)
                cr.Dispose()
            End Select

          Else
            With Series
              If .Table.PCodeSupport.ContainsKey(.PCode) Then
                CritLow = .Table.PCodeSupport(.PCode).MinCriteria
                CritHi = .Table.PCodeSupport(.PCode).MaxCriteria
                frmSeries.ComputeLimits(CritLow, CritHi, .ZedCurve, LimLine, sqlCriteria)
              End If
              ' When neither bound was set, the warning is shown and the whole handler returns, so
              ' tabs after this one get no limit line.
              If CritLow = Double.MinValue And CritHi = Double.MaxValue Then
                WarningMsg("No criteria limits have been set for PCode " & .PCode)
                Exit Sub
              End If
            End With
          End If

          ' A nonzero point count converts to True, so the limit series is added only when
          ' ComputeLimits produced points.
          If LimLine.NPts Then
            LimLine.Label.Text = "Criteria Limits"
            GraphTab.AddSeries(Series, LimLine, sqlCriteria, True)
            GraphTab.Zed.AxisChange()
            GraphTab.Zed.Refresh()
          End If

        Next

      End If

      ActiveGraphTab().Zed.Refresh()

    Catch ex As Exception
      ErrorMsg("", ex)
    End Try

  End Sub

  Private Sub mnuFileCalibration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileCalibration.Click
    'configure reading of data from a calibration table

    If OpenTables.Count < 2 Then
      WarningMsg("You must have at least two data tables open before you can configure calibration datasets. The Manage Series form will now appear so that you can open the tables; when you have done so, close the Manage Series form and you will be able to configure your calibration dataset.")
      mnuFileOpenTable.PerformClick()
      If OpenTables.Count < 2 Then Exit Sub
    End If

    Dim frm As New frmCalibrationMgr
    frm.ShowDialog(Me)
    frm.Dispose()

    ' A changed calibration setup redraws the graphs and marks the graph as modified.
    If frm.HasChanged Then
      mnuViewRefresh.PerformClick()
      _IsModified = True
    End If

  End Sub

  Private Sub mnuFileOpenExternal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileOpenExternal.Click
    Try
      frmInfoMsg.ShowInfoMsg("Open External Database", "This tool is used to manage connections to non-WRDB databases for the purpose of graphing the data. To create this connection, you must know the database type, location, name, and username and password. This is only available for client-server databases like SQL Server, Oracle, Firebird, and MySQL.\n\nAfter configuring the connection to the database, you can create a new or edit an existing table mapping using the Field Mapping Form to map fields in the external database table to standard WRDB fields.\n\nNote that data from the external database are imported to a temporary table for graphing and the source data will not be altered in any way.")
      Dim DB As Project.clsProject = Nothing
      ' The external-data manager is built with no project. Connections and field mappings are
      ' handled entirely in its own dialog.
      Dim extDat As New External.clsExternalData(DB)
      extDat.ShowManageConnections(Me, "")
    Catch ex As Exception
      ErrorMsg("", ex)
    End Try
  End Sub

#End Region

#Region "Sidebar Tools"

  Private Sub mnuToolsGIS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsGIS.Click

    ' The GIS library is loaded by reflection from the application folder, so Graph runs without
    ' it and only this menu item depends on it.
    Dim DLLFile As String = String.Format("{0}\WRDBGisLib.dll", My.Application.Info.DirectoryPath)
    If Not My.Computer.FileSystem.FileExists(DLLFile) Then
      WarningMsg("The WRDB GIS libraries were not found in the application folder. You need to use the WRDB application version of Graph to display GIS maps.")
      Exit Sub
    End If

    Dim Asm As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(DLLFile)
    Dim Args As Object() = New Object() _
   {"", True}
    ' The form is created by its full type name with ignoreCase True and constructor arguments ""
    ' and True. It is then shown as a window owned by this form.
    GISForm = CType( _
                        Asm.CreateInstance("WRDB.GIS.frmGIS", True, Reflection.BindingFlags.CreateInstance, Nothing, Args, Nothing, Nothing), _
                        Form)
    GISForm.Show(Me)

  End Sub

  Private Sub mnuToolsPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsPaste.Click

    frmInfoMsg.ShowInfoMsg("Paste Series", "This feature allows you to quickly add a new series to this graph using X-Y values found in the clipboard. The values should be tab-delimited and columnar (such as you get when copying two columns of data out of a spreadsheet) and may or may not contain column headings. This operation is similar to adding a variable calculated series using the Calculate button on the Manage Series form.")

    'check clipboard for valid data
    Dim clipText As String = My.Computer.Clipboard.GetText
    If String.IsNullOrEmpty(clipText) Then
      WarningMsg("The clipboard was empty; please copy two columns of X and Y values before invoking this command.")
      Exit Sub
    End If

    'box up the values
    clipText = clipText.Replace(vbNewLine, vbCr)
    Dim rows As String() = clipText.Split(CChar(vbCr))
    ' The arrays are sized for every row, and i counts only the rows accepted.
    Dim x(rows.Length - 1) As Double, y(rows.Length - 1) As Double, Cols() As String, valRow As String
    Dim i As Integer = 0
    For Each valRow In rows
      If String.IsNullOrEmpty(valRow) Then Continue For
      Cols = valRow.Split(CChar(vbTab))
      ' Any nonblank row without exactly two tab-separated columns aborts the paste with nothing
      ' added.
      If Cols.Length <> 2 Then
        WarningMsg("A row of data in the clipboard was found to have other than two columns: {0}", valRow.Replace(vbTab, "<TAB>"))
        Exit Sub
      End If
      ' Rows with a non-numeric Y, or an X that is neither a date (on time-series graphs, stored
      ' as an OLE Automation date) nor a number, are dropped silently. This lets a header row
      ' through: "X<TAB>Y", "1<TAB>2", "3<TAB>4" gives i = 2.
      If IsNumeric(Cols(1)) Then
        y(i) = Val(Cols(1))
        If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
          If IsDate(Cols(0)) Then
            x(i) = CDate(Cols(0)).ToOADate
            i += 1
          End If
        ElseIf IsNumeric(Cols(0)) Then
          x(i) = Val(Cols(0))
          i += 1
        End If
      End If
    Next
    ' The arrays are trimmed to the accepted count. If no row was accepted, i is 0 and both become
    ' empty arrays.
    ReDim Preserve x(i - 1)
    ReDim Preserve y(i - 1)

    Dim SeriesName As String = InputBox(String.Format("A total of {0} points were found on the clipboard; what name do you want to assign to this series?", i), "Name of Pasted Series", "New Series")
    If SeriesName = "" Then Exit Sub
    ' The colour is picked by the current series count, so each pasted series takes the next
    ' default colour.
    Dim LineItem As New LineItem(SeriesName, x, y, ActiveGraphTab.GraphOptions.DefaultSeriesColor(ActiveGraphTab.Series.Count), SymbolType.None, 1)
    With ActiveGraphTab().Zed.GraphPane
      ' Axes are made visible when this is the first curve on the pane.
      If .CurveList.Count = 0 Then .XAxis.IsVisible = True : .YAxis.IsVisible = True
    End With
    ActiveGraphTab.AddSeries(LineItem, "Num Pts = " & CStr(i))
    With ActiveGraphTab.Zed
      .AxisChange()
      .Refresh()
    End With
    ' The form's series list is refilled so the new series appears there.
    FillSeriesList()

  End Sub

  Private Sub mnuToolsBMDUtil_Click(sender As Object, e As EventArgs) Handles mnuToolsBMDUtil.Click
    'run BMD Util
    Try
      Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "BMDUtil.exe"))
    Catch ex As Exception
      ErrorMsg("", ex)
    End Try
  End Sub


  Public Sub SetAnimationTrackbar(ByVal Timestep As Integer)
    With trkAnim
      ' Each timestep advances the trackbar by TickFrequency, and the result is clamped to the
      ' range. With Minimum 0, TickFrequency 5 and Timestep 3, the value is 15, capped at Maximum.
      .Value = Math.Max(.Minimum, Math.Min(.Maximum, .Minimum + .TickFrequency * Timestep))
    End With
  End Sub

  Public Sub SetAnimationDateTime(ByVal [DateTime] As Date)
    Dim ai As clsAnimationInfo
    ai = ActiveGraphTab.AnimationInfo

    Dim timeindex As Integer = 0
    ' In BMD time windows the date is turned into an index by the first open table's own lookup.
    ' That index is passed to SetAnimationTrackbar, which scales it by TickFrequency. For other
    ' table types the index stays 0.
    If ai.TimeWindow = enumTimeWindow.BMD Then
      With OpenTables(0)
        Select Case .TableType
          Case clsTable.enumTableType.BMD
            timeindex = .dsBMD.TimeIndex([DateTime])
          Case clsTable.enumTableType.BMD2
            timeindex = .dsBMD2.MomentIndex([DateTime])
        End Select
      End With
    Else
      'quick and dirty
      timeindex = trkAnim.Minimum + CInt(([DateTime].Subtract(ai.MinDate).TotalMinutes / ai.MaxDate.Subtract(ai.MinDate).TotalMinutes) * (trkAnim.Maximum - trkAnim.Minimum))
      ' The value is clamped and set directly, without the tick scaling that SetAnimationTrackbar
      ' applies.
      trkAnim.Value = Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum, timeindex))
      Exit Sub
    End If

    SetAnimationTrackbar(timeindex)

  End Sub

#End Region

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Finally makes sure the base form is disposed even if releasing the component container
    ' throws.
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
