' Builds and edits the aggregated calibration stations and parameters of the active branch, which
' are kept in ActiveBranch.dictStations and in each station's dictParameters. Checks made in the
' measured, simulated or grid checklists flow into BuildStations, which creates or reuses a
' clsStation and its clsParameter entries and records the source station and parameter names in
' their lists. Menu handlers add, delete, rename and assign these objects and then refill
' lstStationsAgg or lstParmsAgg. Changing the selection in those lists raises their
' SelectedIndexChanged handlers, which reload the dependent list, checklists and text boxes.
' Several operations do nothing when no branch is selected in cboBranch.
Imports System.Data.OleDb
Imports WRDB
Imports WRDB.Data
Imports WRDB.Data.Calibration

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

#Region " Developer Defined Variables "


#End Region

#Region " Event Handlers "

#Region " Main Events "
    ''' <summary>
    ''' handle click events for all of the checked list boxes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chk_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkStationsMeas.SelectedIndexChanged, chkParmsMeas.SelectedIndexChanged, chkStationsSim.SelectedIndexChanged, chkParmsSim.SelectedIndexChanged
        ' One handler serves all four checklists; the sender tells which list changed, and that
        ' decides which of the blocks below run.
        Try
            Dim clb As System.Windows.Forms.CheckedListBox = CType(sender, System.Windows.Forms.CheckedListBox)
            ' A cleared selection, including the one made at the end of this handler, has index -1
            ' and needs no processing.
            If clb.SelectedIndex = -1 Then Exit Sub
            '-- force only one parameter at a time to be checked
            If clb Is chkParmsMeas OrElse clb Is chkParmsSim Then
                ' Only while an aggregated parameter is selected, every check is cleared and the
                ' clicked item is re-checked, so at most one measured or simulated source
                ' parameter stays checked.
                If lstParmsAgg.SelectedIndex <> -1 Then
                    Call ClearCheckboxes(clb)
                    clb.SetItemChecked(clb.SelectedIndex, True)
                End If
            End If
            ' Called after the single-check rule has been applied, so the check state it reads is
            ' the final one.
            Call SaveChecklists()

            '-- pass checked measured/simulated parameters to the appropriate station object
            '-- for the current aggregated parameter for all stations
            If (clb Is chkParmsMeas) Or (clb Is chkParmsSim) Then
                ' strKey is the aggregated parameter name and strNewParm is the source parameter
                ' just clicked; the pair is pushed to every station holding that aggregated
                ' parameter.
                Dim strKey As String = lstParmsAgg.Text
                Dim strNewParm As String = clb.Text
                Dim lstParms As List(Of String) = Nothing
                For Each objStation As clsStation In ActiveBranch.dictStations.Values
                    If objStation.dictParameters.ContainsKey(strKey) Then
                        Dim objParameter As clsParameter = objStation.dictParameters(strKey)
                        If clb Is chkParmsMeas Then
                            lstParms = objParameter.lstParametersMeas
                        Else
                            lstParms = objParameter.lstParametersSim
                        End If
                        ' Only an empty source list is filled, so stations that already map the
                        ' parameter keep their mapping. Example: stations A and B both hold "DO",
                        ' A already lists "DO_MG" and B lists nothing; clicking "DOX" adds it to B
                        ' only.
                        If lstParms.Count = 0 Then lstParms.Add(strNewParm)
                        objParameter = Nothing
                    End If
                Next
            End If

            '-- add stations for current parameter for all parameters, if needed
            If clb Is chkStationsSim AndAlso ActiveStation() IsNot Nothing Then
                ' When a simulated station is clicked, every other aggregated parameter of the
                ' active station that has no simulated stations yet is given a copy of the current
                ' parameter's simulated station list.
                For Each objParameter As clsParameter In ActiveStation.dictParameters.Values
                    If objParameter.Name <> lstParmsAgg.Text AndAlso objParameter.lstStationsSim.Count = 0 Then
                        Dim lstStations As List(Of String) = ActiveStation.dictParameters(lstParmsAgg.Text).lstStationsSim
                        objParameter.lstStationsSim.Clear()
                        ' Items are copied one at a time, so each parameter gets its own list and
                        ' later edits to one do not change the other.
                        For count As Integer = 0 To lstStations.Count - 1
                            objParameter.lstStationsSim.Add(lstStations(count))
                        Next
                    End If
                Next
            End If

            '-- clear the other checked list box selections so there are no duplicates
            clb.SelectedItems.Clear()

        Catch ex As Exception
            ' Any exception is shown through ErrorMsg and is not rethrown, so the form stays open.
            Call ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub lnkBuildMeas_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBuildMeas.LinkClicked
        ' Same action as the mnuNewStaChecked menu item.
        Call BuildStations()
    End Sub

    ''' <summary>
    ''' build the aggregated stations for all checked parameters and stations
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BuildStations()
        ' Builds stations in one of three modes: the measured tab, the EFDC/WASP/BMD2 grid
        ' selection, or the other simulated checklists. Existing stations and parameters are
        ' reused, and names are added to their lists only when absent, so running it again adds no
        ' duplicates.
        Dim strName As String
        Dim strFullName As String
        Dim strLabel As String
        Dim objStation As clsStation
        Dim objParameter As clsParameter
        Try
            ' Without a branch there is no dictStations to fill.
            If cboBranch.SelectedIndex = -1 Then Exit Sub

            '-- add stations for all checked measured parameters
            If tabMain.SelectedIndex = 0 Then
                ' Measured mode: the aggregated station key is the first piece that StringSplit
                ' returns for " - ", with ";" replaced by "_". The same altered name is also
                ' stored in lstStationsMeas.
                For Each tmpName As String In chkStationsMeas.CheckedItems
                    strName = StringSplit(tmpName, " - ", False, True)(0).Replace(";", "_")
                    With ActiveBranch.dictStations
                        ' New stations start with Length 0; existing ones keep their length and
                        ' parameters.
                        If .ContainsKey(strName) Then
                            objStation = .Item(strName)
                        Else
                            objStation = New clsStation(strName)
                            objStation.Length = 0
                            .Add(strName, objStation)
                        End If
                        ' Every checked parameter is added to every checked station, so 2 stations
                        ' and 3 parameters give 6 station/parameter pairs. The aggregated
                        ' parameter name and its single measured source share the same underscored
                        ' label.
                        For Each tmpParm As String In chkParmsMeas.CheckedItems
                            strLabel = tmpParm.Replace(";", "_")
                            With objStation.dictParameters
                                If .ContainsKey(strLabel) Then
                                    objParameter = .Item(strLabel)
                                Else
                                    objParameter = New clsParameter(strLabel)
                                    .Add(strLabel, objParameter)
                                End If
                                With objParameter.lstStationsMeas
                                    If Not .Contains(strName) Then .Add(strName)
                                End With
                                With objParameter.lstParametersMeas
                                    If Not .Contains(strLabel) Then .Add(strLabel)
                                End With
                            End With
                        Next
                    End With
                Next

                '-- add stations for all checked simulated parameters
            ElseIf IsEfdc Or IsWasp Or IsBMD2 Then
                ' Grid mode: each checked depth layer gives one aggregated station covering the
                ' whole I/J rectangle from the four combo boxes.
                For Each tmpLayer As String In chkEFDCDepth.CheckedItems
                    strLabel = ""
                    ' Example: I 5 to 5, J 7 to 7 and layer "K=3" give "I=5; J=7; K=3"; I 5 to 6
                    ' with J 7 to 7 give "I=5-6; J=7-7; K=3".
                    If cboEFDCMinI.Text = cboEFDCMaxI.Text And cboEFDCMinJ.Text = cboEFDCMaxJ.Text Then
                        strFullName = String.Format("I={0}; J={1}; {2}", cboEFDCMinI.Text, cboEFDCMinJ.Text, tmpLayer)
                    Else
                        strFullName = String.Format("I={0}-{1}; J={2}-{3}; {4}", cboEFDCMinI.Text, cboEFDCMaxI.Text, cboEFDCMinJ.Text, cboEFDCMaxJ.Text, tmpLayer)
                    End If
                    With ActiveBranch.dictStations
                        ' Every cell in the rectangle is visited. Non-numeric combo text makes
                        ' CInt throw, which the Catch reports. A minimum above its maximum makes
                        ' the loop run zero times.
                        For x As Integer = CInt(cboEFDCMinI.Text) To CInt(cboEFDCMaxI.Text)
                            For y As Integer = CInt(cboEFDCMinJ.Text) To CInt(cboEFDCMaxJ.Text)
                                Dim WASPStationName As String = ""
                                ' The layer number comes from stripping "K=" from the item text.
                                ' Only cells that TryGetWaspStationName resolves add anything, and
                                ' the station is created only for the first resolved cell, so a
                                ' range with no resolved cells creates no station.
                                If TryGetWaspStationName(x, y, CInt(tmpLayer.Replace("K=", "")), WASPStationName) Then
                                    If .ContainsKey(strFullName) Then
                                        objStation = .Item(strFullName)
                                    Else
                                        objStation = New clsStation(strFullName)
                                        objStation.Length = 0
                                        .Add(strFullName, objStation)
                                    End If
                                    ' All resolved cells in the range add their station names to
                                    ' the same aggregated station, so one aggregated station pools
                                    ' data from every mapped cell. Simulated parameter names are
                                    ' used unchanged as aggregated names.
                                    For Each tmpParm As String In chkEFDCParms.CheckedItems
                                        strLabel = tmpParm
                                        With objStation.dictParameters
                                            If .ContainsKey(strLabel) Then
                                                objParameter = .Item(strLabel)
                                            Else
                                                objParameter = New clsParameter(strLabel)
                                                .Add(strLabel, objParameter)
                                            End If
                                            With objParameter.lstStationsSim
                                                If Not .Contains(WASPStationName) Then .Add(WASPStationName)
                                            End With
                                            With objParameter.lstParametersSim
                                                If Not .Contains(strLabel) Then .Add(strLabel)
                                            End With
                                        End With
                                    Next
                                End If
                            Next
                        Next
                    End With
                Next
            Else
                ' Other simulated models: unlike measured mode, the station and parameter names
                ' keep any ";" characters.
                For Each tmpName As String In chkStationsSim.CheckedItems
                    strName = StringSplit(tmpName, " - ", False, True)(0)
                    With ActiveBranch.dictStations
                        If .ContainsKey(strName) Then
                            objStation = .Item(strName)
                        Else
                            objStation = New clsStation(strName)
                            objStation.Length = 0
                            .Add(strName, objStation)
                        End If
                        For Each tmpParm As String In chkParmsSim.CheckedItems
                            strLabel = tmpParm
                            With objStation.dictParameters
                                If .ContainsKey(strLabel) Then
                                    objParameter = .Item(strLabel)
                                Else
                                    objParameter = New clsParameter(strLabel)
                                    .Add(strLabel, objParameter)
                                End If
                                With objParameter.lstStationsSim
                                    If Not .Contains(strName) Then .Add(strName)
                                End With
                                With objParameter.lstParametersSim
                                    If Not .Contains(strLabel) Then .Add(strLabel)
                                End With
                            End With
                        Next
                    End With
                Next
            End If

            '-- update list and select last station added
            Call FillStationList()

        Catch ex As Exception
            ' A failure partway leaves the stations and parameters already added in place.
            Call ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' handle click events for the station and parameter lists
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstParmsAgg_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstParmsAgg.SelectedIndexChanged
        ' UpdateChecklists runs first, before the depth boxes and labels are rewritten.
        Try
            '-- store (and overwrite) checklist selections for the previous parameter
            Call UpdateChecklists()

            '-- check on/off new/delete menu items
            mnuDeleteParm.Enabled = (lstParmsAgg.SelectedIndex <> -1)
            ' Delete-all and both simulation panels are usable only while an aggregated parameter
            ' is selected.
            mnuDeleteParmAll.Enabled = (lstParmsAgg.SelectedIndex <> -1)
            tblSimGeneral.Enabled = (lstParmsAgg.SelectedIndex <> -1)
            tblSimEFDC.Enabled = (lstParmsAgg.SelectedIndex <> -1)

            '-- fill the checklists with the selections for the current parameter
            If ActiveParameter IsNot Nothing AndAlso ActiveParameter.MinDepth <> Double.MinValue Then
                ' Double.MinValue and Double.MaxValue act as "no depth limit" and are shown as a
                ' blank box. Other values go to Text through implicit conversion.
                txtMinDepth.Text = ActiveParameter.MinDepth
            Else
                txtMinDepth.Text = ""
            End If
            If ActiveParameter IsNot Nothing AndAlso ActiveParameter.MaxDepth <> Double.MaxValue Then
                txtMaxDepth.Text = ActiveParameter.MaxDepth
            Else
                txtMaxDepth.Text = ""
            End If
            ' Runs last so the labels reflect the new parameter and depth values.
            Call UpdateLabels()

        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the parameter list for the newly selected station and tries to keep the same
    ''' parameter selected.
    ''' </summary>
    Private Sub lstStationsAgg_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstStationsAgg.SelectedIndexChanged
        Dim strParm As String
        Dim objStation As clsStation
        Try
            ' Without a branch, ActiveStation has nothing to look up, so nothing is cleared.
            If cboBranch.SelectedIndex = -1 Then Exit Sub

            ' The parameter name is saved before the list is cleared, so the same parameter can be
            ' reselected on the new station.
            strParm = lstParmsAgg.Text

            '-- clear list of parameters
            lstParmsAgg.Items.Clear()

            '-- clear checklists
            For ctl As Integer = 1 To 4
                ' Choose returns each of the four checklists in turn for ctl = 1 to 4.
                Call ClearCheckboxes(Choose(ctl, chkStationsMeas, chkParmsMeas, chkStationsSim, chkParmsSim))
            Next

            ' With no station selected, the lists stay empty and the enable states below are not
            ' updated.
            If lstStationsAgg.SelectedIndex = -1 Then Exit Sub

            '-- fill the parameter list with parameters for the current station
            objStation = ActiveStation()

            '-- fill the textbox with the selected station length
            txtLength.Text = objStation.Length

            ' Parameter keys of the selected station, in dictionary order.
            For Each strKey As String In objStation.dictParameters.Keys
                lstParmsAgg.Items.Add(strKey)
            Next
            ' Selecting by Text or index raises lstParmsAgg_SelectedIndexChanged, which reloads
            ' the depths and labels for that parameter. Example: switching from a station showing
            ' "DO" to one that also has "DO" keeps "DO" selected; otherwise the first parameter is
            ' selected, or none if the list is empty.
            If lstParmsAgg.Items.Contains(strParm) Then
                lstParmsAgg.Text = strParm
            Else
                lstParmsAgg.SelectedIndex = IIf(lstParmsAgg.Items.Count = 0, -1, 0)
            End If
            objStation = Nothing

            '-- enable station length box, if a station is selected
            txtLength.Enabled = (lstStationsAgg.SelectedIndex <> -1)

            '-- check on/off new/delete menu items
            mnuDeleteSta.Enabled = (lstStationsAgg.SelectedIndex <> -1)
            ' Delete-all needs a current station, like single delete.
            mnuDeleteStaAll.Enabled = (lstStationsAgg.SelectedIndex <> -1)

        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches the station list's context menu; "new from checked" shares BuildStations with the
    ''' link label.
    ''' </summary>
    Private Sub mnuStaList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuStaList.ItemClicked
        '-- handle new/delete menu item clicks for aggregated stations
        If e.ClickedItem Is mnuNewSta Then
            Call NewStation()
        ElseIf e.ClickedItem Is mnuNewStaChecked Then
            Call BuildStations()
        ElseIf e.ClickedItem Is mnuDeleteSta Then
            Call DeleteStation(False)
        ElseIf e.ClickedItem Is mnuDeleteStaAll Then
            Call DeleteStation(True)
        ElseIf e.ClickedItem Is mnuRenameSta Then
            Call RenameStation()
        End If
    End Sub

    ''' <summary>
    ''' Dispatches the parameter list's context menu; the Boolean selects the current station only
    ''' or all stations.
    ''' </summary>
    Private Sub mnuParmList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuParmList.ItemClicked
        '-- handle new/delete menu item clicks for aggregated parameters
        If e.ClickedItem Is mnuNewParm Then
            Call NewParm(False)
        ElseIf e.ClickedItem Is mnuNewParmAll Then
            Call NewParm(True)
        ElseIf e.ClickedItem Is mnuDeleteParm Then
            Call DeleteParm(False)
        ElseIf e.ClickedItem Is mnuDeleteParmAll Then
            Call DeleteParm(True)
        ElseIf e.ClickedItem Is mnuAssignParm Then
            Call AssignParm()
        ElseIf e.ClickedItem Is mnuRenameParm Then
            Call RenameParm()
        End If
    End Sub

    '-- handle new, delete, rename, station and parameter events
    Private Sub NewStation()
        ' Creates an empty aggregated station that inherits the current station's parameter
        ' definitions but none of its source station mappings.
        Dim strName As String
        Dim objStation As clsStation

        ' Stations belong to the selected branch, so nothing is created without one.
        If cboBranch.SelectedIndex = -1 Then Exit Sub

        '-- get the name for the new station
        strName = InputBox("Enter name of new aggregated data station to which measured and simulated data stations will be mapped:", "New Station", "")
        ' Cancel and an empty entry both return "", which aborts.
        If strName = "" Then Exit Sub
        ' The name is upper-cased, ";" becomes ":" and quotes are removed before the duplicate
        ' check, so "st 1;a" is tested as "ST 1:A".
        strName = strName.ToUpper
        strName = strName.Replace(";", ":").Replace("'", "").Replace("""", "")
        If ActiveBranch.dictStations.ContainsKey(strName) Then
            Call WarningMsg("Station name already exists; please specify unique name.")
            Exit Sub
        End If

        '-- create the station, setting the parameters to the same set as used by the current station
        objStation = New clsStation(strName)
        ' Each parameter is cloned, then the clone's measured and simulated station lists are
        ' emptied, keeping only the source parameter mappings.
        If ActiveStation IsNot Nothing Then
            For Each objParameter As clsParameter In ActiveStation.dictParameters.Values
                objStation.dictParameters.Add(objParameter.Name, objParameter.Clone)
                objStation.dictParameters(objParameter.Name).lstStationsMeas.Clear()
                objStation.dictParameters(objParameter.Name).lstStationsSim.Clear()
            Next
        End If
        ActiveBranch.dictStations.Add(strName, objStation)

        '-- update list and select last station added
        lstStationsAgg.Items.Clear()
        ' The list is rebuilt from the dictionary keys, and setting Text selects the new station,
        ' which raises lstStationsAgg_SelectedIndexChanged.
        For Each strKey As String In ActiveBranch.dictStations.Keys
            lstStationsAgg.Items.Add(strKey)
        Next
        lstStationsAgg.Text = strName
    End Sub

    Private Sub DeleteStation(ByVal AllStations As Boolean)
        ' Deletion acts on the branch dictionary, so it needs a branch.
        If cboBranch.SelectedIndex = -1 Then Exit Sub

        With lstStationsAgg
            '-- remove the current station or all of the stations
            If AllStations Then
                ' Deleting all also empties the parameter list, because no station remains to
                ' supply it.
                ActiveBranch.dictStations.Clear()
                .Items.Clear()
                lstParmsAgg.Items.Clear()
            Else
                ' With no selection, Text is "" and Dictionary.Remove simply returns False.
                ActiveBranch.dictStations.Remove(.Text)
                .Items.Remove(.Text)
            End If
            ' Selects the first remaining station, or none, which raises the station handler to
            ' refill the parameters.
            .SelectedIndex = IIf(.Items.Count = 0, -1, 0)
        End With
    End Sub

    ''' <summary>
    ''' Renames the current station by removing its dictionary entry and adding it back under the
    ''' new key.
    ''' </summary>
    Private Sub RenameStation()
        Dim strName As String
        Dim objStation As clsStation
        If cboBranch.SelectedIndex = -1 Then Exit Sub

        With lstStationsAgg
            '-- get the new name for the current station
            strName = InputBox("Enter new name for this aggregate station:", "Rename Station", .Text)
            ' Cancel or an empty entry leaves the station unchanged.
            If strName = "" Then Exit Sub
            ' Keeping the same name is allowed; any other name already used as a key is rejected.
            If strName <> .Text AndAlso ActiveBranch.dictStations.ContainsKey(strName) Then
                Call WarningMsg("Station name already exists; please specify unique name.")
                Exit Sub
            End If

            '-- rename the station
            objStation = ActiveBranch.dictStations.Item(.Text)
            ' The Name property gets the cleaned form while the dictionary key below uses the
            ' input as typed, so input "A;B" gives key "A;B" and Name "A:B".
            objStation.Name = strName.Replace(";", ":").Replace("'", "").Replace("""", "")
            ActiveBranch.dictStations.Remove(.Text)
            ActiveBranch.dictStations.Add(strName, objStation)

            '-- update list and select last station renamed
            FillStationList()
            ' FillStationList repopulates the list, then the renamed station is reselected by its
            ' key.
            .Text = strName
        End With
    End Sub

    ''' <summary>
    ''' Creates an aggregated parameter, looks up matching source parameters in the measured and
    ''' simulated tables, and adds it to the current station or to all stations.
    ''' </summary>
    Private Sub NewParm(ByVal AllStations As Boolean)
        Try
            ' Calibration is read once into a local variable for the table lookups.
            Dim objCal As clsCalibration = Calibration
            Dim strName As String
            Dim objTempParm As clsParameter

            strName = InputBox("Enter name of new aggregated data parameter to which measured and simulated data parameters will be mapped:", "New Parameter", "")
            If strName = "" Then Exit Sub
            strName = strName.ToUpper
            ' Cleaned the same way as station names: upper case, ";" to ":", quotes removed.
            strName = strName.Replace(";", ":").Replace("'", "").Replace("""", "")

            '-- create temporary parameter and insure that it does not already exist
            objTempParm = New clsParameter(strName)
            ' The duplicate check covers only the current station. With no active station this
            ' line throws and the Catch reports it.
            If ActiveStation.dictParameters.ContainsKey(strName) Then
                Call WarningMsg("Parameter name already exists; please specify unique name.")
                Exit Sub
            End If

            '-- lookup measured parameter(s) from database tables; 
            If objCal.tblMeasured IsNot Nothing Then
                ' Measured codes must equal the name, ignoring case, and each code is kept only
                ' once.
                For Each tmpParm As String In objCal.tblMeasured.GetPCodeList("")
                    If strName.ToUpper = tmpParm.ToUpper And Not objTempParm.lstParametersMeas.Contains(tmpParm) Then
                        objTempParm.lstParametersMeas.Add(tmpParm)
                    End If
                Next
            End If
            If objCal.tblSimulated IsNot Nothing Then
                For Each tmpParm As String In objCal.tblSimulated.GetPCodeList("")
                    ' Simulated codes need only end with the name, ignoring case, so "DO" matches
                    ' "BOTTOM_DO" and also "TDO".
                    If tmpParm.ToUpper.EndsWith(strName.ToUpper) And Not objTempParm.lstParametersSim.Contains(tmpParm) Then
                        objTempParm.lstParametersSim.Add(tmpParm)
                    End If
                Next
            End If

            '-- add the parameter to all of the stations or just the current one
            If AllStations Then
                ' All-stations mode: every station gets the parameter, created empty if missing.
                For Each objStation As clsStation In ActiveBranch.dictStations.Values
                    '-- create each parameter if it wasn't already created and then get the old and new parameter
                    If Not objStation.dictParameters.ContainsKey(strName) Then objStation.dictParameters.Add(strName, New clsParameter(strName))
                    Dim objParmOld As clsParameter = Nothing
                    Dim objParmNew As clsParameter = Nothing
                    ' Only stations that also hold the currently selected aggregated parameter
                    ' receive the looked-up source parameters and copies of that parameter's
                    ' station lists. Other stations keep an empty parameter.
                    If objStation.dictParameters.TryGetValue(lstParmsAgg.Text, objParmOld) Then
                        If objStation.dictParameters.TryGetValue(strName, objParmNew) Then
                            '-- add selected measured and simulated parameter, if not already added
                            objParmNew.lstParametersMeas.AddRange(objTempParm.lstParametersMeas)
                            objParmNew.lstParametersSim.AddRange(objTempParm.lstParametersSim)

                            '-- add current measured and simulated stations, if not already added
                            For Each tmp As String In objParmOld.lstStationsMeas
                                ' Station names are copied only when absent, so repeating the
                                ' action adds no duplicates to these lists.
                                If Not objParmNew.lstStationsMeas.Contains(tmp) Then
                                    objParmNew.lstStationsMeas.Add(tmp)
                                End If
                            Next
                            For Each tmp As String In objParmOld.lstStationsSim
                                If Not objParmNew.lstStationsSim.Contains(tmp) Then
                                    objParmNew.lstStationsSim.Add(tmp)
                                End If
                            Next
                        End If
                    End If
                Next
            Else
                ' Single-station mode stores objTempParm itself, so the lookups above become its
                ' source lists.
                ActiveStation.dictParameters.Add(strName, objTempParm)
                '-- add selected measured and simulated parameter, if not already added
                If ActiveParameter IsNot Nothing Then
                    ' The new parameter starts with the station mappings of the parameter selected
                    ' before this call.
                    objTempParm.lstStationsMeas.AddRange(ActiveParameter.lstStationsMeas)
                    objTempParm.lstStationsSim.AddRange(ActiveParameter.lstStationsSim)
                End If

                ' Source parameter names from other stations that already hold this parameter are
                ' appended in station order.
                For Each objStation As clsStation In ActiveBranch.dictStations.Values
                    If objStation.Name <> ActiveStation.Name AndAlso objStation.dictParameters.ContainsKey(strName) Then
                        '-- add measured and simulated stations, if not already added
                        For Each tmpParm As String In objStation.dictParameters(strName).lstParametersMeas
                            ActiveStation.dictParameters(strName).lstParametersMeas.Add(tmpParm)
                        Next
                        For Each tmpParm As String In objStation.dictParameters(strName).lstParametersSim
                            ActiveStation.dictParameters(strName).lstParametersSim.Add(tmpParm)
                        Next
                    End If
                Next
            End If

            '-- update list and select last parameter added
            lstParmsAgg.Items.Clear()
            ' Refilling and setting Text selects the new parameter, which raises its selection
            ' handler.
            For Each strKey As String In ActiveStation.dictParameters.Keys
                lstParmsAgg.Items.Add(strKey)
            Next
            lstParmsAgg.Text = strName

            ' Releases the local reference taken at the start.
            objCal = Nothing
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by the parameter name currently selected in lstParmsAgg.
    ''' </summary>
    Private Sub DeleteParm(ByVal AllStations As Boolean)
        Dim lst As ListBox = lstParmsAgg
        ' All-stations mode removes the name from every station that has it; stations without it
        ' are skipped.
        If AllStations Then
            For Each objStation As clsStation In ActiveBranch.dictStations.Values
                If objStation.dictParameters.ContainsKey(lst.Text) Then
                    objStation.dictParameters.Remove(lst.Text)
                End If
            Next
        Else
            ' Only the current station loses the parameter; other stations keep theirs.
            ActiveStation.dictParameters.Remove(lst.Text)
        End If
        ' The list entry is removed by text, then the first remaining parameter, or none, is
        ' selected.
        lst.Items.Remove(lst.Text)
        lst.SelectedIndex = IIf(lst.Items.Count = 0, -1, 0)
    End Sub

    ''' <summary>
    ''' Renames the selected aggregated parameter in every station that holds it.
    ''' </summary>
    Private Sub RenameParm()
        Dim strName As String
        Dim strStation As String
        Dim objParameter As clsParameter
        If cboBranch.SelectedIndex = -1 Then Exit Sub

        With lstParmsAgg
            '-- get the new name for the current station
            strName = InputBox("Enter new name for this aggregate parameter:", "Rename Parameter", .Text)
            ' Cancel or an empty entry leaves the parameter unchanged.
            If strName = "" Then Exit Sub
            ' Only a station that holds both the old and the new name counts as a clash, so
            ' renaming to a name found only on stations without the old one is allowed.
            If strName <> .Text AndAlso ActiveBranch.dictStations.Values.Any(Function(sta) sta.dictParameters.ContainsKey(.Text) AndAlso sta.dictParameters.ContainsKey(strName)) Then
                Call WarningMsg("Parameter name already exists; please specify unique name.")
                Exit Sub
            End If

            '-- find the temporary variable with the same name, remove it and add it back with a new name
            For Each objStation As clsStation In ActiveBranch.dictStations.Values
                ' As with stations, the dictionary key is the raw input while Name gets the
                ' cleaned form.
                If objStation.dictParameters.ContainsKey(.Text) Then
                    objParameter = objStation.dictParameters(.Text)
                    objParameter.Name = strName.Replace(";", ":").Replace("'", "").Replace("""", "")
                    objStation.dictParameters.Remove(.Text)
                    objStation.dictParameters.Add(strName, objParameter)
                End If
            Next

            '-- update list and select last parm renamed
            strStation = lstStationsAgg.Text
            ' Clearing and restoring the station selection raises the station handler twice, and
            ' the second call rebuilds lstParmsAgg with the new key.
            lstStationsAgg.SelectedIndex = -1
            lstStationsAgg.Text = strStation
            ' Only after that rebuild can the renamed parameter be selected.
            .Text = strName
        End With
    End Sub

    ''' <summary>
    ''' Copies the active parameter's source parameter lists to the same-named parameter in every
    ''' station; station lists are left as they are.
    ''' </summary>
    Private Sub AssignParm()
        ' Without an active parameter there is nothing to copy.
        If ActiveParameter() Is Nothing Then Exit Sub
        Dim lstParmsMeas As New List(Of String)
        ' Copies are taken first because the active station is also visited in the loop, and
        ' clearing its own lists would otherwise empty the source.
        lstParmsMeas.AddRange(ActiveParameter.lstParametersMeas)
        Dim lstParmsSim As New List(Of String)
        lstParmsSim.AddRange(ActiveParameter.lstParametersSim)

        '-- find the temporary variable with the same name and replace it with the current parameters
        For Each objStation As clsStation In ActiveBranch.dictStations.Values
            ' Stations without this parameter name are skipped and not given one.
            If objStation.dictParameters.ContainsKey(ActiveParameter.Name) Then
                Dim objParmNew As clsParameter = objStation.dictParameters(ActiveParameter.Name)
                objParmNew.lstParametersMeas.Clear()
                objParmNew.lstParametersMeas.AddRange(lstParmsMeas)
                objParmNew.lstParametersSim.Clear()
                objParmNew.lstParametersSim.AddRange(lstParmsSim)
            End If
        Next
    End Sub

    ''' <summary>
    ''' select or unselect all checkbox entries
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuChkList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuChkList.ItemClicked
        ' SourceControl is the checklist on which the context menu was opened, so one menu serves
        ' every checklist.
        Dim lst As CheckedListBox = CType(CType(sender, System.Windows.Forms.ContextMenuStrip).SourceControl, CheckedListBox)
        With lst
            ' Lists with zero or one item are left as they are.
            If .Items.Count > 1 Then
                ' In EFDC mode the depth list starts at index 1, so its first entry is never
                ' changed by check or uncheck all.
                For count As Integer = IIf(lst Is chkEFDCDepth And IsEfdc, 1, 0) To .Items.Count - 1
                    ' Checks every item when the clicked item is mnuCheckAll and unchecks them for
                    ' any other menu item.
                    .SetItemChecked(count, e.ClickedItem Is mnuCheckAll)
                Next
                ' Called only when check states were changed by the loop above.
                Call SaveChecklists()
            End If
        End With
    End Sub

#End Region

#Region " Buttons On Right Side "

    ''' <summary>
    ''' Writes the edited length back to the current station when the box loses focus after
    ''' validation.
    ''' </summary>
    Private Sub txtLength_Validated(sender As Object, e As EventArgs) Handles txtLength.Validated
        ' With no station selected the text is ignored.
        If ActiveStation() Is Nothing Then Return
        ' Val reads the leading number and ignores the rest, so "12.5km" gives 12.5 and "abc"
        ' gives 0.
        ActiveStation.Length = Val(txtLength.Text)
    End Sub

#End Region

#End Region

End Class
