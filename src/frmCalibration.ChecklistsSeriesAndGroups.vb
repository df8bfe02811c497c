' Keeps the calibration form's controls in step with the active parameter and the calibration
' object, and handles the related buttons, lists and menus. UpdateChecklists ticks the measured
' checklists from the active parameter's lists. For the simulated side it hands off to the EFDC,
' WASP or BMD2 updaters, which share the I/J combo boxes and the depth and parameter checklists.
' Otherwise it fills the generic simulated checklists. Series formats and series groups are
' index-aligned lists shown by position in list boxes and edited in property grids. The load and
' save handlers move the whole calibration through an INI file under a "Mappings" section.
Option Explicit On
Imports WRDB.IniFile
Imports WRDB.Data
Imports ZedGraph
Imports System.IO

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    'Called when active station or parameter changes, or when any part of the calibration config changes
    Private Sub UpdateChecklists()
        For iCheckList As Integer = 1 To 2 'Loop through both measured and simulated lists (meas is first)
            ' Choose is 1-based, so pass 1 picks the station checklist and pass 2 the parameter
            ' checklist; the list chosen on the next branch must follow the same order.
            Dim chk As CheckedListBox = Choose(iCheckList, chkStationsMeas, chkParmsMeas) '2 checklists: stations and parameters
            ' With no active parameter, every item is unticked rather than left showing the
            ' previous parameter's picks.
            If ActiveParameter() Is Nothing Then
                ClearCheckboxes(chk)
            Else
                Dim p As clsParameter = ActiveParameter()
                Dim lst As List(Of String) = Choose(iCheckList, p.lstStationsMeas, p.lstParametersMeas) 'For checklist 1, use stations; for checklist 2, use parameters
                For i As Integer = 0 To chk.Items.Count - 1 'Loop through and check/uncheck each item depending on whether it's present in the list
                    Dim item As String = chk.Items(i)
                    ' Only the first element of the split is matched against the stored list, so
                    ' the list holds bare station names without their descriptions.
                    If iCheckList = 1 Then item = StringSplit(item, " - ", False, True)(0) 'Stations include name - description
                    chk.SetItemChecked(i, lst.Contains(item))
                Next
                p = Nothing
            End If
            ' The selection highlight is cleared so no item looks picked after the check states
            ' are rebuilt.
            chk.ClearSelected()
        Next

        ' The measured checklists are refreshed for every model type, but each of these model
        ' types fills its own simulated controls and returns, so the generic simulated loop below
        ' runs only when none of the flags is set.
        If IsEfdc Then UpdateEfdcChecklists() : Return
        If IsWasp Then UpdateWaspChecklists() : Return
        If IsBMD2 Then UpdateBMD2Checklists() : Return

        'Similar process as above, but for simulated checkboxes
        For iCheckList As Integer = 1 To 2
            Dim clb As CheckedListBox = Choose(iCheckList, chkStationsSim, chkParmsSim)
            If ActiveParameter() Is Nothing Then
                ClearCheckboxes(clb)
            Else
                Dim p As clsParameter = ActiveParameter()
                Dim lst As List(Of String) = Choose(iCheckList, p.lstStationsSim, p.lstParametersSim)
                ' Same matching as the measured loop; an item is ticked only when its name, with
                ' any " - description" removed for stations, is in the parameter's simulated list.
                For i As Integer = 0 To clb.Items.Count - 1
                    Dim item As String = clb.Items(i)
                    If iCheckList = 1 Then item = StringSplit(item, " - ", False, True)(0)
                    clb.SetItemChecked(i, lst.Contains(item))
                Next
                p = Nothing
            End If
            clb.ClearSelected()
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the EFDC controls from the active parameter's simulated selections: the I/J range
    ''' combos get the bounding box of the stations' cell indices, and the depth and parameter
    ''' checklists are re-ticked from the parsed simulated parameter names.
    ''' </summary>
    Private Sub UpdateEfdcChecklists()
        If ActiveParameter() Is Nothing Then
            cboEFDCMinI.SelectedIndex = -1
            cboEFDCMaxI.SelectedIndex = -1
            cboEFDCMinJ.SelectedIndex = -1
            cboEFDCMaxJ.SelectedIndex = -1
            ClearCheckboxes(chkEFDCDepth)
            ClearCheckboxes(chkEFDCParms)
        Else
            Dim p As clsParameter = ActiveParameter()

            'I/J autofill
            Dim iMin As Integer = Integer.MaxValue
            ' Min/max start at the opposite extremes so the first parsed station sets all four
            ' bounds.
            Dim iMax As Integer = Integer.MinValue
            Dim jMin As Integer = Integer.MaxValue
            Dim jMax As Integer = Integer.MinValue
            For Each sta As String In p.lstStationsSim
                Dim i As Integer = 0
                Dim j As Integer = 0
                ' Stations that TryGetEfdcIJ cannot parse are skipped and do not widen the range.
                ' Example: stations at I=3 J=5 and I=7 J=2 give MinI 3, MaxI 7, MinJ 2, MaxJ 5.
                If TryGetEfdcIJ(sta, i, j) Then
                    iMin = Math.Min(iMin, i)
                    iMax = Math.Max(iMax, i)
                    jMin = Math.Min(jMin, j)
                    jMax = Math.Max(jMax, j)
                End If
            Next

            ' iMin still at Integer.MaxValue means no station parsed, so the combos are emptied
            ' instead of showing the sentinel values.
            If iMin = Integer.MaxValue Then
                cboEFDCMinI.SelectedIndex = -1
                cboEFDCMaxI.SelectedIndex = -1
                cboEFDCMinJ.SelectedIndex = -1
                cboEFDCMaxJ.SelectedIndex = -1
            Else
                ' Text is assigned rather than SelectedIndex, so a bound shows even when it is not
                ' one of the combo's listed items.
                cboEFDCMinI.Text = iMin
                cboEFDCMaxI.Text = iMax
                cboEFDCMinJ.Text = jMin
                cboEFDCMaxJ.Text = jMax
            End If

            'Update selected depth/parm
            ClearCheckboxes(chkEFDCDepth)
            ' Both checklists are cleared once before the loop, because the loop only ever ticks
            ' items; without the clear, ticks from an earlier parameter would remain.
            ClearCheckboxes(chkEFDCParms)
            For Each parm As String In p.lstParametersSim
                Dim tndx As String = ""
                Dim parmName As String = ""
                ' Each simulated parameter name is split into a depth index and a bare parameter
                ' name; names that do not parse tick nothing.
                If Not TryGetEfdcDepth(parm, tndx, parmName) Then Continue For
                With chkEFDCDepth
                    For i As Integer = 0 To .Items.Count - 1
                        ' Several parameters can share one depth, so the same depth item may be
                        ' ticked more than once, which is harmless.
                        If .Items(i) = tndx Then .SetItemChecked(i, True)
                    Next
                End With
                With chkEFDCParms
                    For i As Integer = 0 To .Items.Count - 1
                        If .Items(i) = parmName Then .SetItemChecked(i, True)
                    Next
                End With
            Next

            p = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The WASP version shares the EFDC controls. It reads I, J and K from each station name, ticks
    ''' the depth item of each station's K, and ticks parameters by exact name instead of parsing
    ''' depth from them.
    ''' </summary>
    Private Sub UpdateWaspChecklists()
        If ActiveParameter() Is Nothing Then
            cboEFDCMinI.SelectedIndex = -1
            cboEFDCMaxI.SelectedIndex = -1
            cboEFDCMinJ.SelectedIndex = -1
            cboEFDCMaxJ.SelectedIndex = -1
            ClearCheckboxes(chkEFDCDepth)
            ClearCheckboxes(chkEFDCParms)
        Else
            ' Depth is cleared before the station loop here because the depth ticks are set inside
            ' that loop.
            ClearCheckboxes(chkEFDCDepth)
            Dim p As clsParameter = ActiveParameter()

            'Update I/J autofill
            Dim iMin As Integer = Integer.MaxValue
            Dim iMax As Integer = Integer.MinValue
            Dim jMin As Integer = Integer.MaxValue
            Dim jMax As Integer = Integer.MinValue
            For Each sta As String In p.lstStationsSim
                Dim i As Integer = 0
                Dim j As Integer = 0
                Dim k As Integer = 0
                If TryGetWaspIJK(sta, i, j, k) Then
                    iMin = Math.Min(iMin, i)
                    iMax = Math.Max(iMax, i)
                    jMin = Math.Min(jMin, j)
                    jMax = Math.Max(jMax, j)

                    'Check appropriate depth
                    With chkEFDCDepth
                        For n As Integer = 0 To .Items.Count - 1
                            If .Items(n) = ("K=" & k) Then .SetItemChecked(n, True)
                        Next
                    End With
                End If
            Next

            If iMin = Integer.MaxValue Then
                cboEFDCMinI.SelectedIndex = -1
                cboEFDCMaxI.SelectedIndex = -1
                cboEFDCMinJ.SelectedIndex = -1
                cboEFDCMaxJ.SelectedIndex = -1
            Else
                cboEFDCMinI.Text = iMin
                cboEFDCMaxI.Text = iMax
                cboEFDCMinJ.Text = jMin
                cboEFDCMaxJ.Text = jMax
            End If

            'Update parms
            ClearCheckboxes(chkEFDCParms)
            For Each parm As String In p.lstParametersSim
                With chkEFDCParms
                    For i As Integer = 0 To .Items.Count - 1
                        ' Parameters are matched by their full stored name, with no depth parsing
                        ' as in the EFDC case.
                        If .Items(i) = parm Then .SetItemChecked(i, True)
                    Next
                End With
            Next

            p = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Follows the WASP routine, also parsing stations with TryGetWaspIJK, but the depth items are
    ''' compared with the bare K value rather than "K=" plus K.
    ''' </summary>
    Private Sub UpdateBMD2Checklists()
        If ActiveParameter() Is Nothing Then
            cboEFDCMinI.SelectedIndex = -1
            cboEFDCMaxI.SelectedIndex = -1
            cboEFDCMinJ.SelectedIndex = -1
            cboEFDCMaxJ.SelectedIndex = -1
            ClearCheckboxes(chkEFDCDepth)
            ClearCheckboxes(chkEFDCParms)
        Else
            ClearCheckboxes(chkEFDCDepth)
            Dim p As clsParameter = ActiveParameter()

            'Update I/J autofill
            Dim iMin As Integer = Integer.MaxValue
            Dim iMax As Integer = Integer.MinValue
            Dim jMin As Integer = Integer.MaxValue
            Dim jMax As Integer = Integer.MinValue
            For Each sta As String In p.lstStationsSim
                Dim i As Integer = 0
                Dim j As Integer = 0
                Dim k As Integer = 0
                If TryGetWaspIJK(sta, i, j, k) Then
                    iMin = Math.Min(iMin, i)
                    iMax = Math.Max(iMax, i)
                    jMin = Math.Min(jMin, j)
                    jMax = Math.Max(jMax, j)

                    'Check appropriate depth
                    With chkEFDCDepth
                        For n As Integer = 0 To .Items.Count - 1
                            ' Under loose typing the item is compared with the integer k, so an
                            ' item whose text is "3" matches k = 3.
                            If .Items(n) = k Then .SetItemChecked(n, True)
                        Next
                    End With
                End If
            Next

            If iMin = Integer.MaxValue Then
                cboEFDCMinI.SelectedIndex = -1
                cboEFDCMaxI.SelectedIndex = -1
                cboEFDCMinJ.SelectedIndex = -1
                cboEFDCMaxJ.SelectedIndex = -1
            Else
                cboEFDCMinI.Text = iMin
                cboEFDCMaxI.Text = iMax
                cboEFDCMinJ.Text = jMin
                cboEFDCMaxJ.Text = jMax
            End If

            'Update parms
            ClearCheckboxes(chkEFDCParms)
            For Each parm As String In p.lstParametersSim
                With chkEFDCParms
                    For i As Integer = 0 To .Items.Count - 1
                        If .Items(i) = parm Then .SetItemChecked(i, True)
                    Next
                End With
            Next

            p = Nothing
        End If
    End Sub

    'Clears the checkboxes in a checklist
    Private Sub ClearCheckboxes(ByVal chk As CheckedListBox)
        With chk
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub

    'Updates the labels in the TabPages to indicate the number of stations and parameters checked
    Private Sub UpdateLabels()
        ' Returns when there is no active parameter, since the EFDC summary line below reads that
        ' parameter's lists.
        If ActiveParameter() Is Nothing Then Return
        For i As Integer = 1 To 4
            ' Windows.Forms: Imports ZedGraph makes a bare Label ZedGraph's
            Dim lbl As Windows.Forms.Label = Choose(i, lblStaMeas, lblParmMeas, lblStaSim, lblParmSim)
            Dim clb As CheckedListBox = Choose(i, chkStationsMeas, chkParmsMeas, chkStationsSim, chkParmsSim)
            lbl.Text = String.Format(IIf(i Mod 2 = 0, "Parameters", "Stations") & " ({0} of {1} checked)", clb.CheckedItems.Count, clb.Items.Count)
        Next
        ' The summary compares how many names the parameter stores against how many items the
        ' generic simulated checklists contain.
        Me.lblEFDCNum.Text = String.Format("Selected: {0}/{1}; Parms: {2}/{3}", ActiveParameter.lstStationsSim.Count, Me.chkStationsSim.Items.Count, ActiveParameter.lstParametersSim.Count, Me.chkParmsSim.Items.Count)
    End Sub

    'Changes in the date range are mirrored in the current calibration object
    Private Sub dtMinDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtMinDate.Validated
        ' Saved on Validated, after the user leaves the control, rather than on every value
        ' change.
        Calibration.MinDate = dtMinDate.Value
    End Sub
    Private Sub dtMaxDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtMaxDate.Validated
        Calibration.MaxDate = dtMaxDate.Value
    End Sub

    'Change in the depth range are mirrored in the current parameter object
    Private Sub txtMinDepth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinDepth.Validated
        ' Depth limits belong to the active parameter, so edits are dropped when none is selected.
        If ActiveParameter() Is Nothing Then Return
        ' Non-numeric text becomes Double.MinValue, which leaves the lower depth limit open
        ' instead of keeping the old value.
        ActiveParameter.MinDepth = IIf(IsNumeric(txtMinDepth.Text), Val(txtMinDepth.Text), Double.MinValue)
    End Sub

    Private Sub txtMaxDepth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxDepth.Validated
        If ActiveParameter() Is Nothing Then Return
        ' Likewise, non-numeric text becomes Double.MaxValue, leaving the upper limit open.
        ActiveParameter.MaxDepth = IIf(IsNumeric(txtMaxDepth.Text), Val(txtMaxDepth.Text), Double.MaxValue)
    End Sub

    'Aggregate station button clicked - call new station to create aggregate station from the selected stations
    Private Sub btnStationsAgg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStationsAgg.Click
        NewStation()
    End Sub

    'Aggregate parameters button clicked - call new parameter to create aggregate parameter from selected parameters
    Private Sub btnParmsAgg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnParmsAgg.Click
        mnuParmList_ItemClicked(mnuParmList, New ToolStripItemClickedEventArgs(mnuNewParm)) ' PerformClick of a context menu item raises no ItemClicked under Mono
    End Sub

    'Show3D option changed, so refresh the simulated tab
    Private Sub chkShow3D_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShow3D.CheckedChanged
        Me.UpdateSimTab()
    End Sub

    'Disable checking/deleting stations/parameters once on the group tab
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        ' Only the first two tabs (index 0 and 1) leave the aggregation and building controls
        ' usable; any later tab disables them.
        Dim doEnable As Boolean = Me.tabMain.SelectedIndex < 2
        Me.lstStationsAgg.Enabled = doEnable
        Me.lstParmsAgg.Enabled = doEnable
        Me.txtLength.Enabled = doEnable
        Me.btnStationsAgg.Enabled = doEnable
        Me.btnParmsAgg.Enabled = doEnable
        Me.lnkBuildMeas.Enabled = doEnable
        ' Index 3 rebuilds the group list each time it is shown, so groups added by other code
        ' appear there.
        If Me.tabMain.SelectedIndex = 3 Then FillGroupList()
    End Sub

#Region "Series Formatting"

    'Populates the series list and selects the first series
    Private Sub FillSeriesList()
        ' List labels are only 1-based positions; position i in the list box is index i in
        ' Calibration.SeriesFormats.
        With Me.lstSeries.Items
            .Clear()
            For i As Integer = 0 To Calibration.SeriesFormats.Count - 1
                .Add(String.Format("Series {0}", i + 1))
            Next
        End With
        ' Setting the index raises SelectedIndexChanged, which loads that series into the property
        ' grid.
        Me.lstSeries.SelectedIndex = 0
        ' The button is disabled at one series so that at least one format always remains.
        Me.btnDeleteSeries.Enabled = Me.lstSeries.Items.Count > 1
    End Sub

    'When a series has been selected, show it in the property grid
    Private Sub lstSeries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSeries.SelectedIndexChanged
        If Me.lstSeries.SelectedIndex <> -1 Then
            Me.pgFormat.SelectedObject = Calibration.SeriesFormats(Me.lstSeries.SelectedIndex)
            Me.btnDeleteSeries.Enabled = Me.lstSeries.Items.Count > 1
        End If
    End Sub

    'Adds a new series and selects it
    Private Sub btnAddSeries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddSeries.Click
        ' The new format goes at the end, so its label number equals the new count, and selecting
        ' the last index shows it in the grid.
        Calibration.SeriesFormats.Add(New clsSeriesFormat)
        Me.lstSeries.Items.Add(String.Format("Series {0}", Calibration.SeriesFormats.Count))
        Me.lstSeries.SelectedIndex = Calibration.SeriesFormats.Count - 1
    End Sub

    'Delete the selected series
    Private Sub btnDeleteSeries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteSeries.Click
        If Me.lstSeries.Items.Count <= 1 Then Return
        ' The selected format is removed from the data, but the last label is removed from the
        ' list; since labels are only sequential numbers, the remaining labels still match
        ' positions 1..Count.
        Calibration.SeriesFormats.RemoveAt(Me.lstSeries.SelectedIndex)
        Me.lstSeries.Items.RemoveAt(Me.lstSeries.Items.Count - 1)
        ' Selection moves to the last series, which raises SelectedIndexChanged and refreshes the
        ' property grid.
        Me.lstSeries.SelectedIndex = Me.lstSeries.Items.Count - 1
        Me.btnDeleteSeries.Enabled = Me.lstSeries.Items.Count > 1
    End Sub

#End Region

#Region "Series Groups"

    'Populates the group list and selects the first group
    Private Sub FillGroupList()
        ' The grid is detached first so it does not keep showing a group that may have been
        ' removed.
        Me.pgGroup.SelectedObject = Nothing
        With Me.lstGroup.Items
            .Clear()
            For i As Integer = 0 To Calibration.SeriesGroups.Count - 1
                .Add(String.Format("Group {0}", i + 1))
            Next
        End With
        ' -1 is used for an empty list, because setting index 0 on an empty ListBox would throw.
        Me.lstGroup.SelectedIndex = IIf(Me.lstGroup.Items.Count = 0, -1, 0)
        Me.btnDeleteGroup.Enabled = Me.lstGroup.Items.Count > 0
    End Sub

    'When a group is selected, show it in the property grid
    Private Sub lstGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGroup.SelectedIndexChanged
        If Me.lstGroup.SelectedIndex = -1 Then
            Me.pgGroup.SelectedObject = Nothing
        Else
            Me.pgGroup.SelectedObject = Calibration.SeriesGroups(Me.lstGroup.SelectedIndex)
        End If
        Me.btnDeleteGroup.Enabled = Me.lstGroup.Items.Count > 0
    End Sub

    'Adds a new series group
    Private Sub btnAddGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddGroup.Click
        With Calibration.SeriesGroups
            ' The default name uses the count before adding, so with two groups the new one is
            ' "Group 3"; the empty strings are the other two constructor arguments.
            .Add(New clsSeriesGroup("Group " & .Count + 1, "", ""))
        End With
        FillGroupList()
    End Sub

    'Attempts to build series groups automatically enumerating through open phase groups
    Private Sub lnkBuildGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkBuildGroups.Click
        With Calibration.SeriesGroups
            ' Makes groups from the stations of the active branch. Station ids shaped like I/J/K
            ' get one group per parameter; EFDC-style "I=??? J=???" ids get one group per distinct
            ' parameter name parsed from depth-tagged names.
            For Each id As String In ActiveBranch.dictStations.Keys
                If id Like "I=???J=???K=*" Then 'Only attempt to create all groups if IJK are present
                    For Each parm As String In ActiveBranch.dictStations(id).dictParameters.Keys
                        ' The group name is the parameter name before any "(" plus " at " and the
                        ' first nine characters of the id, trimmed.
                        Dim fullName As String = parm.Split("(")(0).Trim & " at " & id.Substring(0, 9).Trim
                        Dim found As Boolean = False
                        ' Groups whose name already exists are skipped, so running the build again
                        ' does not duplicate these groups.
                        For Each grp As clsSeriesGroup In Calibration.SeriesGroups
                            If grp.GroupName = fullName Then found = True : Exit For
                        Next
                        If Not found Then _
                            .Add(New clsSeriesGroup(fullName, id.Substring(0, 9).Trim & "*", parm.Trim))
                    Next
                End If
                If id Like "I=??? J=???" Then
                    'Add depths for each parm in EFDC
                    Dim lstDepths As New List(Of String)
                    For Each parm As String In ActiveBranch.dictStations(id).dictParameters.Keys
                        Dim tndx As String = "", parmNm As String = ""
                        If Not TryGetEfdcDepth(parm, tndx, parmNm) Then Continue For
                        ' Parameters at different depths share a parsed name, so each name is kept
                        ' once and yields one group covering all depths.
                        If lstDepths.Contains(parmNm) Then Continue For
                        lstDepths.Add(parmNm)
                    Next
                    For Each depth As String In lstDepths
                        ' Unlike the branch above, these groups are added without a duplicate-name
                        ' check, so each build adds them again.
                        .Add(New clsSeriesGroup(depth.Split("(")(0).Trim & " at " & id, id, "*" & depth & "*"))
                    Next
                End If
            Next
        End With
        FillGroupList()
    End Sub

    'Deletes the selected series group
    Private Sub btnDeleteGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteGroup.Click
        If Me.lstGroup.Items.Count = 0 Then Return
        Dim iNdx As Integer = Me.lstGroup.SelectedIndex
        ' The index is saved first because FillGroupList resets the selection to the first group.
        Calibration.SeriesGroups.RemoveAt(Me.lstGroup.SelectedIndex)
        FillGroupList()
        ' Keeps the same position after deletion, or moves to the new last group when the last one
        ' was removed; with no groups left this gives -1.
        Me.lstGroup.SelectedIndex = Math.Min(iNdx, Me.lstGroup.Items.Count - 1)
    End Sub

    'Context menu item clicked, so throw it on to the corresponding UI button
    Private Sub mnuList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuList.ItemClicked
        ' SourceControl tells which list box opened the shared context menu; anything that is not
        ' lstSeries is treated as the group list.
        Dim lst As ListBox = CType(CType(sender, ContextMenuStrip).SourceControl, ListBox)
        If e.ClickedItem Is mnuListAdd Then
            If lst Is lstSeries Then
                'Add Series
                Me.btnAddSeries.PerformClick()
            Else
                Me.btnAddGroup.PerformClick()
            End If
        ElseIf e.ClickedItem Is mnuListDelete Then
            If lst Is lstSeries Then
                'Delete Series
                Me.btnDeleteSeries.PerformClick()
            Else
                Me.btnDeleteGroup.PerformClick()
            End If
        ElseIf e.ClickedItem Is mnuListDeleteAll Then
            ' Each pass selects the first item and presses the delete button, so the loop runs
            ' once per original item. For series the delete handler stops at one item, so one
            ' series is always left.
            For i As Integer = 0 To lst.Items.Count - 1
                lst.SelectedIndex = 0
                If lst Is lstSeries Then
                    Me.btnDeleteSeries.PerformClick()
                Else
                    Me.btnDeleteGroup.PerformClick()
                End If
            Next
        End If
    End Sub

#End Region

#Region "Load/Save Config"

    'Loads a calibration configuration from a file and populates the GUI
    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Try
            Dim dlg As New OpenFileDialog
            With dlg
                .AddExtension = True
                .AutoUpgradeEnabled = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".GraphCalib"
                .Filter = "Graph Calibration Files|*.GraphCalib"
                If GroupFileName <> "" Then .InitialDirectory = Path.GetDirectoryName(GroupFileName)
                .Multiselect = False
                .Title = "Load Graph Calibration Mappings File"
                ' A cancelled dialog jumps to FreeMemory so the dialog is still disposed.
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then GoTo FreeMemory
            End With
            ' The current name is kept because the configuration is loaded into a fresh
            ' calibration object; the name is put back after Initialize repopulates the form.
            Dim oldName As String = Calibration.Name
            Dim ini As New WRDB.IniFile.clsIniFile(dlg.FileName, False)
            Calibration = New clsCalibration("")
            Calibration.LoadSettings(ini, "Mappings")
            Me.Initialize()
            Calibration.Name = oldName
            ' When both referenced tables are already open, nothing needs reassigning and the
            ' routine ends.
            If OpenTables.Contains(Calibration.tblMeasured) And OpenTables.Contains(Calibration.tblSimulated) Then GoTo FreeMemory
            WarningMsg("The tables associated with the measured and/or simulated data are not loaded. Please check to make sure that appropriate tables are referenced.")
            'Auto-assign tables if it fails
            If Me.cboTableMeas.SelectedIndex = -1 Then
                For i As Integer = 0 To Me.cboTableMeas.Items.Count - 1
                    ' For measured data, the first table whose upper-cased name does not match
                    ' "*.BMD*" is chosen.
                    If Me.cboTableMeas.Items(i).ToString.ToUpper Like "*.BMD*" Then Continue For
                    Me.cboTableMeas.SelectedIndex = i : Exit For
                Next
            End If
            If Me.cboTableSim.SelectedIndex = -1 Then
                ' For simulated data, the first table whose upper-cased name matches "*.BMD*" is
                ' picked; if none matches, the combo stays empty.
                For i As Integer = 0 To Me.cboTableSim.Items.Count - 1
                    ' For simulated data, the first table whose upper-cased name matches "*.BMD*"
                    ' is chosen.
                    If Not Me.cboTableSim.Items(i).ToString.ToUpper Like "*.BMD*" Then Continue For
                    Me.cboTableSim.SelectedIndex = i : Exit For
                Next
            End If
FreeMemory:
            ' Reached by cancel, by early success, and by the normal end, so every path through
            ' the Try disposes the dialog.
            dlg.Dispose() : dlg = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    'Save the current calibration configuration in a file
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dlg As New SaveFileDialog
            With dlg
                .AddExtension = True
                .AutoUpgradeEnabled = True
                .CheckFileExists = False
                .CheckPathExists = True
                .DefaultExt = ".GraphCalib"
                .Filter = "Graph Calibration Files|*.GraphCalib"
                If GroupFileName <> "" Then .InitialDirectory = Path.GetDirectoryName(GroupFileName)
                .OverwritePrompt = True
                .Title = "Save Graph Calibration Mappings File"
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then GoTo FreeMemory
            End With
            ' The whole calibration is written under the "Mappings" section, the same section
            ' btnLoad_Click reads back.
            Dim ini As New WRDB.IniFile.clsIniFile(dlg.FileName, True)
            Calibration.SaveSettings(ini, "Mappings")
            ini.Save("")
FreeMemory:
            dlg.Dispose() : dlg = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region "Filter Parms/Stations"

    Private Sub btnSegments_Click(sender As Object, e As EventArgs) Handles btnSegments.Click
        Try
            ' Static keeps the last filter text between clicks, so each click starts from the
            ' previous filter.
            Static strSegmentFilter As String = ""
            For Each tbl As clsTable In OpenTables
                ' Only the open table whose name matches the simulated table combo is used; if
                ' none matches, nothing happens.
                If tbl.TableName = Me.cboTableSim.Text Then
                    'Get the table containing all stations
                    Dim dtSegments As DataTable = Nothing
                    If tbl.TableType = clsTable.enumTableType.BMD Then
                        dtSegments = tbl.dsBMD.GetSegmentTable()
                    ElseIf tbl.TableType = clsTable.enumTableType.BMD2 Then
                        ' A BMD2 table is reopened just to read its segment table and is closed
                        ' again right after.
                        tbl.dsBMD2.Reopen()
                        dtSegments = tbl.dsBMD2.GetSegmentTable()
                        tbl.dsBMD2.Close()
                    End If
                    ' Returns for table types other than BMD and BMD2, which supply no segment
                    ' table here.
                    If dtSegments Is Nothing Then Return

                    'Filter stations
                    FilterList(chkStationsSim, dtSegments, strSegmentFilter)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnVariables_Click(sender As Object, e As EventArgs) Handles btnVariables.Click
        Try
            ' Mirrors btnSegments_Click: same table lookup and same BMD2 reopen and close, but it
            ' reads the variable table and filters the simulated parameter checklist, keeping its
            ' own static filter text.
            Static strParametersFilter As String = ""
            For Each tbl As clsTable In OpenTables
                If tbl.TableName = Me.cboTableSim.Text Then
                    'Get the table containing all variables
                    Dim dtVars As DataTable = Nothing
                    If tbl.TableType = clsTable.enumTableType.BMD Then
                        dtVars = tbl.dsBMD.GetVariableTable()
                    ElseIf tbl.TableType = clsTable.enumTableType.BMD2 Then
                        tbl.dsBMD2.Reopen()
                        dtVars = tbl.dsBMD2.GetVariableTable()
                        tbl.dsBMD2.Close()
                    End If
                    ' Table types that give no variable table end the handler without filtering.
                    If dtVars Is Nothing Then Return

                    'Filter variables
                    FilterList(chkParmsSim, dtVars, strParametersFilter)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

End Class
