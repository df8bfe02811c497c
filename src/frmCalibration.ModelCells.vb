Option Explicit On

Imports WRDB.Project
Imports System.Windows.Forms
Imports WRDB.Table
Imports WRDB.Data
Imports WRDB.Common
Imports ZedGraph
Imports ZedGraph.WRDB
Imports Microsoft.Office.Interop
Imports WRDB.WinExplorer
Imports Microsoft.VisualBasic.ApplicationServices
Imports WRDB.OLEDB
Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "EFDC controls"

    ''' <summary>
    ''' Each requested index n becomes one branch, with one station per cell along the other axis. A
    ''' station's Length is the running sum of cell distances from index 0 up to the cell before it.
    ''' Example: longitudinal at J=5, the station at I=3 gets arrDist(0,5).X + arrDist(1,5).X +
    ''' arrDist(2,5).X.
    ''' </summary>
    Private Sub btnEfdcBuildBranches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEfdcBuildBranches.Click
        Try
            Dim IsLongitudinal As Boolean = cboEfdcBranchType.SelectedIndex = 0
            Dim arrIndex() As String = txtEfdcIndices.Text.Split(",")
            Dim arrParms() As String = txtEfdcParmList.Text.Split(",")
            Dim lowI, highI, lowJ, highJ As Integer
            With cboEFDCMinI
                lowI = .Items.Item(0)
                highI = .Items.Item(.Items.Count - 1)
            End With
            With cboEFDCMinJ
                lowJ = .Items.Item(0)
                highJ = .Items.Item(.Items.Count - 1)
            End With
            Dim arrDist(cboEFDCMinI.Items.Item(cboEFDCMinI.Items.Count - 1), cboEFDCMinJ.Items.Item(cboEFDCMinJ.Items.Count - 1)) As PointF
            With dgEFDC
                For row As Integer = 0 To .RowCount - 1
                    If TestNull(.Item(0, row).Value, Double.MinValue) <> Double.MinValue Then
                        Dim I As Integer = TestNull(.Item(0, row).Value, 0)
                        Dim J As Integer = TestNull(.Item(1, row).Value, 0)
                        Dim x, y As Double
                        x = TestNull(.Item(2, row).Value, 0.0#)
                        y = TestNull(.Item(3, row).Value, 0.0#)
                        If I >= 0 And I <= arrDist.GetUpperBound(0) And J >= 0 And J <= arrDist.GetUpperBound(1) Then
                            ' Column 2 supplies the distance summed for longitudinal stations and
                            ' column 3 the distance for lateral ones. Cells never filled stay as
                            ' default points and add nothing.
                            arrDist(I, J) = New PointF(x, y)
                        End If
                    End If
                Next
            End With

            'loop through the indices and build a branch for each J
            For Each strIndex As String In arrIndex
                Dim iLow As Integer = 0
                Dim iHigh As Integer = 0
                If strIndex.Trim.ToUpper = "ALL" Then
                    iLow = IIf(IsLongitudinal, lowJ, lowI)
                    iHigh = IIf(IsLongitudinal, highJ, highI)
                ElseIf strIndex.Contains("-") Then
                    ' A range such as "3-7" yields n = 3 to 7. Val returns 0 for text it cannot
                    ' read, and a reversed range makes the loop run zero times.
                    iLow = Val(strIndex.Split("-")(0))
                    iHigh = Val(strIndex.Split("-")(1))
                Else
                    iLow = Val(strIndex)
                    iHigh = Val(strIndex)
                End If
                For n As Integer = iLow To iHigh
                    Dim branch As New clsBranch(String.Format("{0} Profile ({1}={2})", IIf(IsLongitudinal, "Longitudinal", "Lateral"), IIf(IsLongitudinal, "J", "I"), n))
                    For m As Integer = IIf(IsLongitudinal, lowI, lowJ) To IIf(IsLongitudinal, highI, highJ)
                        Dim station As New clsStation("")
                        station.Length = 0.0#
                        If IsLongitudinal Then
                            station.Name = String.Format("I={0}, J={1}", m, n)
                            ' The sum always starts at index 0, even when lowI is higher, so
                            ' lengths are measured from the grid origin.
                            For xx As Integer = 0 To m - 1 '(since this number will be used in calculations, offsets are not allowed
                                If arrDist(xx, n) <> Nothing Then station.Length += arrDist(xx, n).X
                            Next
                        Else
                            station.Name = String.Format("I={0}, J={1}", n, m)
                            For yy As Integer = 0 To m - 1 '(since this number will be used in calculations, offsets are not allowed
                                If arrDist(n, yy) <> Nothing Then station.Length += arrDist(n, yy).Y
                            Next
                        End If
                        For Each strParm As String In arrParms
                            Dim parm As New clsParameter(strParm.Trim.ToUpper)
                            Dim iStaIndex As Integer = -1
                            ' A parameter is attached only when a simulated station exists for
                            ' that exact I,J cell. Its station entry keeps only the list text
                            ' before " - ".
                            If (IsLongitudinal AndAlso TryGetEfdcStationIndex(m, n, iStaIndex)) OrElse (Not IsLongitudinal AndAlso TryGetEfdcStationIndex(n, m, iStaIndex)) Then
                                parm.lstStationsSim.Add(StringSplit(chkStationsSim.Items.Item(iStaIndex), " - ", False, True)(0))
                                station.dictParameters.Add(parm.Name, parm)
                            End If
                        Next
                        ' Stations that matched no simulated cell are dropped, and branches left
                        ' with no stations are not stored.
                        If station.dictParameters.Count > 0 Then branch.dictStations.Add(station.Name, station)
                    Next
                    If branch.dictStations.Count > 0 Then
                        If Me.Calibration.dictBranches.ContainsKey(branch.Name) Then
                            Me.Calibration.dictBranches.Item(branch.Name) = branch
                        Else
                            Me.Calibration.dictBranches.Add(branch.Name, branch)
                        End If
                    End If
                Next
            Next
            ' The branch combo is rebuilt from every stored branch, not just the new ones, and the
            ' first one is selected.
            cboBranch.Items.Clear()
            For Each strBranch As String In Me.Calibration.dictBranches.Keys
                cboBranch.Items.Add(strBranch)
            Next
            Me.cboBranch.SelectedIndex = IIf(cboBranch.Items.Count = 0, -1, 0)
            WarningMsg("New branches and stations have been created as requested. You must now manually assign EFDC depths and parameters to each aggregate station and parameter. The ""Set for all aggregate stations"" link can be used to simplify the process after setting the desired depths and parameters for the first station.")
        Catch ee As Exception
            ErrorMsg("", ee)
        End Try
    End Sub

    ''' <summary>
    ''' The label text follows the same item-0 rule that the build step uses to choose the axis.
    ''' </summary>
    Private Sub cboEfdcBranchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEfdcBranchType.SelectedIndexChanged
        If cboEfdcBranchType.SelectedIndex = 0 Then
            lblEfdcIndices.Text = "List of desired J values:"
        Else
            lblEfdcIndices.Text = "List of desired I values:"
        End If
    End Sub

    Private Sub cboEFDC_SelectedIndexCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEFDCMinI.SelectionChangeCommitted, cboEFDCMaxI.SelectionChangeCommitted, cboEFDCMinJ.SelectionChangeCommitted, cboEFDCMaxJ.SelectionChangeCommitted
        ' Committing any of the four range combos recomputes the simulated stations for the
        ' selected aggregate station.
        GetCheckedStations()
    End Sub

    ''' <summary>
    ''' Rebuilds lstStationsSim for every parameter of the active station, not only the selected
    ''' one, from all cells in the inclusive I×J rectangle. WASP and BMD2 also repeat this for each
    ''' checked K layer. Example: I 3..4 and J 10..10 give cells (3,10) and (4,10). Names are cut
    ''' before " - " and added once.
    ''' </summary>
    Private Sub GetCheckedStations()
        ClearCheckboxes(chkStationsSim)
        ' A blank max, or a max below the min, is set to the min so the loops below are never
        ' empty. Example: min 7, max 5 makes max 7. Val of a blank is 0.
        If Val(cboEFDCMinI.Text) > Val(cboEFDCMaxI.Text) Or cboEFDCMaxI.Text = "" Then cboEFDCMaxI.Text = cboEFDCMinI.Text
        If Val(cboEFDCMinJ.Text) > Val(cboEFDCMaxJ.Text) Or cboEFDCMaxJ.Text = "" Then cboEFDCMaxJ.Text = cboEFDCMinJ.Text

        If ActiveParameter() IsNot Nothing Then
            ActiveParameter.lstStationsSim.Clear()
            ' All four combos must have a real selection; otherwise the parameters' station lists
            ' are left cleared.
            If cboEFDCMinI.SelectedIndex <> -1 AndAlso cboEFDCMaxI.SelectedIndex <> -1 AndAlso cboEFDCMinJ.SelectedIndex <> -1 AndAlso cboEFDCMaxJ.SelectedIndex <> -1 Then
                For Each parm As clsParameter In ActiveStation.dictParameters.Values
                    parm.lstStationsSim.Clear()
                    For i As Integer = CInt(cboEFDCMinI.Text) To CInt(cboEFDCMaxI.Text)
                        For j As Integer = CInt(cboEFDCMinJ.Text) To CInt(cboEFDCMaxJ.Text)
                            Dim name As String = ""
                            If IsEfdc Then
                                If TryGetEfdcStationName(i, j, name) Then
                                    name = StringSplit(name, " - ", False, True)(0)
                                    If Not parm.lstStationsSim.Contains(name) Then parm.lstStationsSim.Add(name)
                                End If
                            ElseIf IsWasp Then
                                For k As Integer = 0 To chkEFDCDepth.CheckedItems.Count - 1
                                    ' Checked depth items read "K=n"; removing the prefix leaves
                                    ' the layer number passed to the lookup.
                                    If TryGetWaspStationName(i, j, CInt(CStr(chkEFDCDepth.CheckedItems(k)).Replace("K=", "")), name) Then
                                        name = StringSplit(name, " - ", False, True)(0)
                                        If Not parm.lstStationsSim.Contains(name) Then parm.lstStationsSim.Add(name)
                                    End If
                                Next
                            ElseIf IsBMD2 Then
                                'add the parameter to all of the stations that match, a checked layer at a time
                                For Each k As String In chkEFDCDepth.CheckedItems
                                    ' BMD2 cells are found through the simulated table's segment
                                    ' metadata rather than the list text.
                                    If TryGetBMD2StationName(Calibration.tblSimulated, i, j, CInt(k.Replace("K=", "")), name) Then
                                        name = StringSplit(name, " - ", False, True)(0)
                                        If Not parm.lstStationsSim.Contains(name) Then parm.lstStationsSim.Add(name)
                                    End If
                                Next
                            End If
                        Next
                    Next
                Next
            End If
            UpdateLabels()
        End If
    End Sub

    Private Sub cboEFDC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEFDCMinI.SelectedIndexChanged, cboEFDCMaxI.SelectedIndexChanged
        If cboEFDCMinI.SelectedIndex <> -1 And cboEFDCMaxI.SelectedIndex <> -1 Then
            'get min and max I values
            Dim minI As Integer = cboEFDCMinI.Text
            Dim maxI As Integer = cboEFDCMaxI.Text

            'use existing simulated stations, since we can't guarantee that every station will exist for every 
            'I-value
            'get a sorted list of stations in the ecls and these J values
            Dim lstJ As New List(Of Integer)
            Dim nI As Integer
            Dim nJ As Integer
            Dim nK As Integer
            For n As Integer = 0 To chkStationsSim.Items.Count - 1
                ' BMD2 cells are read from the segments' I, J, K metadata, in the list's order.
                If If(IsBMD2, TryGetBMD2IJK(Calibration.tblSimulated, n, nI, nJ, nK), If(IsEfdc, TryGetEfdcIJ(n, nI, nJ), TryGetWaspIJK(n, nI, nJ, nK))) AndAlso nI >= minI AndAlso nI <= maxI AndAlso Not lstJ.Contains(nJ) AndAlso Not lstJ.Contains(nJ) Then
                    lstJ.Add(nJ)
                End If
            Next
            lstJ.Sort()

            Dim cbo As ComboBox
            For x As Integer = 1 To 2
                ' Choose returns the Min J combo on the first pass and the Max J combo on the
                ' second.
                cbo = Choose(x, cboEFDCMinJ, cboEFDCMaxJ)
                ' The current text is kept before clearing so a still-valid choice survives.
                ' Otherwise the first J is picked, or nothing when the list is empty.
                Dim strText As String = cbo.Text
                cbo.Items.Clear()
                For Each nJ2 As Integer In lstJ
                    cbo.Items.Add(nJ2)
                Next
                If cbo.FindStringExact(strText) <> -1 Then
                    cbo.Text = strText
                ElseIf cbo.Items.Count = 0 Then
                    cbo.SelectedIndex = -1
                Else
                    cbo.SelectedIndex = 0
                End If
            Next
        End If
    End Sub

    Private Sub cboEFDCWeightingParm_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEFDCWeightingParm.SelectionChangeCommitted
        ' The weighting parameter is stored only when the user has actually picked an item.
        If sender.SelectedIndex <> -1 Then Calibration.WeightingParameter = cboEFDCWeightingParm.Text
    End Sub

    ''' <summary>
    ''' For EFDC, item 0 excludes every other depth: picking it unchecks the rest, and picking
    ''' another unchecks it. Once no depth is checked, the parameter checks are cleared too. For
    ''' WASP and BMD2 the depths act as K layers, and the handler recomputes stations and returns
    ''' without saving checklists.
    ''' </summary>
    Private Sub chkEFDCDepth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEFDCDepth.SelectedIndexChanged
        With chkEFDCDepth
            If .SelectedIndex = -1 Then
                'do nothing
            ElseIf IsEfdc Then
                If .SelectedIndex = 0 Then
                    For i As Integer = 1 To .Items.Count - 1
                        .SetItemChecked(i, False)
                    Next
                    ClearCheckboxes(chkEFDCParms)
                Else
                    .SetItemChecked(0, False)
                    If .CheckedItems.Count < 1 Then ClearCheckboxes(chkEFDCParms)
                End If
            ElseIf IsWasp Or IsBMD2 Then
                GetCheckedStations()
                ' Clearing the selection lets a second click on the same item raise the event
                ' again. The re-entry this causes arrives with index -1 and does nothing.
                .SelectedItems.Clear()
                Exit Sub
            End If
            SaveChecklists()
            .SelectedItems.Clear()
        End With
    End Sub

    Private Sub chkEFDCParms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEFDCParms.SelectedIndexChanged
        Dim chk As CheckedListBox = sender
        With chk
            If .SelectedIndex = -1 Then
                'do nothing
            Else
                ' While an aggregate parameter is selected, only one simulated parameter may be
                ' checked: the clicked one.
                If lstParmsAgg.SelectedIndex <> -1 Then
                    ClearCheckboxes(chk)
                    chk.SetItemChecked(chk.SelectedIndex, True)
                End If

                SaveChecklists()
                .SelectedItems.Clear()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Merges the selected parameter's simulated parameter names into every parameter of every
    ''' station in the active branch, skipping names already present. For the selected parameter
    ''' itself every name is already present, so its list is not changed while it is being
    ''' enumerated.
    ''' </summary>
    Private Sub lnkEfdcBuildParmSim_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        'add for all stations
        If ActiveParameter() Is Nothing Then Exit Sub
        For Each station As clsStation In ActiveBranch.dictStations.Values
            For Each parm As clsParameter In station.dictParameters.Values
                Dim lst As List(Of String) = parm.lstParametersSim
                For Each strparmname As String In ActiveParameter.lstParametersSim
                    If Not lst.Contains(strparmname) Then lst.Add(strparmname)
                Next
            Next
        Next
    End Sub
#End Region

#Region "Control Changed events"

    Private Sub txtEfdcParmList_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEfdcParmList.Validated
        ' Upper-casing keeps the box in line with the upper-cased names that the build step
        ' stores.
        txtEfdcParmList.Text = txtEfdcParmList.Text.ToUpper
    End Sub

#End Region

#Region "Try Get def"
    Private Function TryGetEfdcDepth(ByVal index As Integer, ByRef depth As String, ByRef parm As String) As Boolean
        ' Reads the item text at that index of the simulated parameter list and parses it.
        Return TryGetEfdcDepth(chkParmsSim.Items.Item(index).ToString, depth, parm)
    End Function

    ''' <summary>
    ''' Splits list text into a depth prefix and a parameter name using fixed offsets. "Bot TEMP"
    ''' gives "Bot" and "TEMP"; "K=12 TEMP" gives "K=12" and "TEMP", so the K= form expects a
    ''' two-character layer. Text with no known prefix is DEPTH_AVERAGED with the whole name, so
    ''' this always returns True.
    ''' </summary>
    Private Function TryGetEfdcDepth(ByVal name As String, ByRef depth As String, ByRef parm As String) As Boolean
        If name.StartsWith("Bot") And name.Length > 4 Then
            depth = name.Substring(0, 3)
            parm = name.Substring(4)
            Return True
        ElseIf name.StartsWith("K=") And name.Length > 5 Then
            depth = name.Substring(0, 4)
            parm = name.Substring(5)
            Return True
        ElseIf name.StartsWith("Surf ") And name.Length > 5 Then
            depth = name.Substring(0, 4)
            parm = name.Substring(5)
            Return True
        ElseIf name.StartsWith("layer K=") And name.Length > 11 Then
            depth = name.Substring(0, 10)
            parm = name.Substring(11)
            Return True
        Else
            depth = DEPTH_AVERAGED
            parm = name
            Return True
        End If
    End Function

    Private Function TryGetEfdcIJ(ByVal index As Integer, ByRef i As Integer, ByRef j As Integer) As Boolean
        Return TryGetEfdcIJ(chkStationsSim.Items.Item(index).ToString, i, j)
    End Function

    Private Function TryGetEfdcIJ(ByVal name As String, ByRef i As Integer, ByRef j As Integer) As Boolean
        If name.Contains("I=") And name.Contains("J=") And name.Length >= 11 Then
            Dim I2 As String = name.Substring(2, 3)
            Dim J2 As String = name.Substring(8, 3)
            If IsNumeric(I2) And IsNumeric(J2) Then
                i = Val(I2)
                j = Val(J2)
                Return True
            End If
        End If
        Return False
    End Function

    Private Function TryGetWaspIJK(ByVal index As Integer, ByRef i As Integer, ByRef j As Integer, ByRef k As Integer) As Boolean
        Return TryGetWaspIJK(chkStationsSim.Items.Item(index).ToString, i, j, k)
    End Function

    ''' <summary>
    ''' After cutting text at " - ", splitting on "=" turns "I=3 J=10 K=2" into "I", "3 J", "10 K"
    ''' and "2". Removing the J and K letters leaves the three numbers for Val.
    ''' </summary>
    Private Function TryGetWaspIJK(ByVal name As String, ByRef i As Integer, ByRef j As Integer, ByRef k As Integer) As Boolean
        If name.Contains("I=") And name.Contains("J=") And name.Contains("K=") Then
            name = StringSplit(name, " - ", False, True)(0)
            Dim arr() As String = name.Split("=")
            If arr.Length >= 4 Then
                Dim I2 As String = arr(1).Replace("J", "")
                Dim J2 As String = arr(2).Replace("K", "")
                Dim K2 As String = arr(3)
                If IsNumeric(I2) And IsNumeric(J2) And IsNumeric(K2) Then
                    i = Val(I2)
                    j = Val(J2)
                    k = Val(K2)
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' All three metadata keys must be present; a missing key returns False, possibly after i or j
    ''' were already set.
    ''' </summary>
    Private Function TryGetBMD2IJK(ByVal tbl As clsTable, ByVal index As Integer, ByRef i As Integer, ByRef j As Integer, ByRef k As Integer) As Boolean
        With tbl.dsBMD2
            If .SegmentMetaData(index).ContainsKey("I") Then
                i = Val(.SegmentMetaData(index)("I"))
            Else : Return False : End If
            If .SegmentMetaData(index).ContainsKey("J") Then
                j = Val(.SegmentMetaData(index)("J"))
            Else : Return False : End If
            If .SegmentMetaData(index).ContainsKey("K") Then
                k = Val(.SegmentMetaData(index)("K"))
            Else : Return False : End If
            Return True
        End With
    End Function

    ''' <summary>
    ''' Converts a depth and parameter pair to a list index by way of the name lookup below.
    ''' </summary>
    Private Function TryGetEfdcParmIndex(ByVal depth As String, ByVal parm As String, ByRef index As Integer) As Boolean
        Dim strName As String = ""
        If TryGetEfdcParmName(depth, parm, strName) Then
            index = chkParmsSim.Items.IndexOf(strName)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The first item equal to "depth parm" wins, or equal to the bare parameter when the depth is
    ''' DEPTH_AVERAGED. Example: "Bot" and "TEMP" match "Bot TEMP".
    ''' </summary>
    Private Function TryGetEfdcParmName(ByVal depth As String, ByVal parm As String, ByRef name As String) As Boolean
        For i As Integer = 0 To chkParmsSim.Items.Count - 1
            Dim strItem As String = chkParmsSim.Items.Item(i)
            If strItem = String.Format("{0} {1}", depth, parm) Or (depth = DEPTH_AVERAGED And strItem = parm) Then
                name = strItem
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The prefix uses three-wide right-aligned numbers, e.g. i=5 and j=12 search for "I=  5 J=
    ''' 12". Wider numbers print in full and break that alignment.
    ''' </summary>
    Private Function TryGetEfdcStationIndex(ByVal i As Integer, ByVal j As Integer, ByRef index As Integer) As Boolean
        For k As Integer = 0 To chkStationsSim.Items.Count - 1
            If CStr(chkStationsSim.Items.Item(k)).StartsWith(String.Format("I={0,3} J={1,3}", i, j)) Then
                index = k
                Return True
            End If
        Next
        Return False
    End Function

    Private Function TryGetEfdcStationName(ByVal i As Integer, ByVal j As Integer, ByRef name As String) As Boolean
        Dim index As Integer
        If TryGetEfdcStationIndex(i, j, index) Then
            name = chkStationsSim.Items.Item(index)
            Return True
        Else
            Return False
        End If
    End Function

    Private Function TryGetWaspParmIndex(ByVal parm As String, ByRef index As Integer) As Boolean
        ' IndexOf gives -1 for a missing name, which becomes False.
        index = chkParmsSim.Items.IndexOf(parm)
        Return index <> -1
    End Function

    Private Function TryGetWaspParmName(ByVal parm As String, ByRef name As String) As Boolean
        ' WASP parameter names are used exactly as given, so this always succeeds.
        name = parm
        Return True
    End Function

    ''' <summary>
    ''' Parses every list item in turn and returns the first whose I, J and K all match.
    ''' </summary>
    Private Function TryGetWaspStationIndex(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByRef index As Integer) As Boolean
        For n As Integer = 0 To chkStationsSim.Items.Count - 1
            Dim name As String = chkStationsSim.Items.Item(n)
            Dim i2 As Integer, j2 As Integer, k2 As Integer
            If TryGetWaspIJK(name, i2, j2, k2) AndAlso i2 = i AndAlso j2 = j AndAlso k2 = k Then
                index = n
                Return True
            End If
        Next
        Return False
    End Function

    Private Function TryGetWaspStationName(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByRef name As String) As Boolean
        Dim index As Integer
        If TryGetWaspStationIndex(i, j, k, index) Then
            name = chkStationsSim.Items.Item(index)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The first segment whose metadata matches decides the result; an empty name there returns
    ''' False without checking later segments.
    ''' </summary>
    Private Function TryGetBMD2StationName(ByVal tbl As clsTable, ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByRef name As String) As Boolean
        For m As Integer = 0 To tbl.dsBMD2.NumSegments - 1
            Dim i2, j2, k2 As Integer
            If TryGetBMD2IJK(tbl, m, i2, j2, k2) AndAlso i2 = i AndAlso j2 = j AndAlso k2 = k Then
                name = tbl.dsBMD2.SegmentName(m)
                Return Not String.IsNullOrEmpty(name)
            End If
        Next
        Return False
    End Function


#End Region

#Region "Helper Functions"

    ''' <summary>
    ''' The combo text is the branch's key in dictBranches. No selection yields Nothing.
    ''' </summary>
    Private Function ActiveBranch() As clsBranch
        If cboBranch.SelectedIndex = -1 Then
            Return Nothing
        Else
            Return Calibration.dictBranches(cboBranch.Text)
        End If
    End Function


    Private Function ActiveStation() As clsStation
        ' Each level requires the level above it, so a parameter resolves only when a branch, a
        ' station and a parameter are all selected.
        If ActiveBranch() Is Nothing OrElse lstStationsAgg.SelectedIndex = -1 Then
            Return Nothing
        Else
            Return ActiveBranch.dictStations(lstStationsAgg.Text)
        End If
    End Function

    Private Function ActiveParameter() As clsParameter
        If ActiveBranch() Is Nothing OrElse ActiveStation() Is Nothing OrElse lstParmsAgg.SelectedIndex = -1 Then
            Return Nothing
        Else
            Return ActiveStation.dictParameters(lstParmsAgg.Text)
        End If
    End Function

    ''' <summary>
    ''' Does nothing without a selected branch; otherwise lists the branch's stations and selects
    ''' the first, if any.
    ''' </summary>
    Private Sub FillStationList()
        If cboBranch.SelectedIndex <> -1 Then
            lstStationsAgg.Items.Clear()
            For Each strStation As String In ActiveBranch.dictStations.Keys
                lstStationsAgg.Items.Add(strStation)
            Next
            lstStationsAgg.SelectedIndex = IIf(lstStationsAgg.Items.Count = 0, -1, 0)
        End If
    End Sub

    ''' <summary>
    ''' Writes the current check states into the selected parameter. For EFDC, each checked depth is
    ''' paired with each checked parameter, e.g. "Bot" and "Surf" with "TEMP" give "Bot TEMP" and
    ''' "Surf TEMP"; pairs with no list entry are dropped. EFDC, WASP and BMD2 simulated stations
    ''' are not saved here.
    ''' </summary>
    Private Sub SaveChecklists()
        If ActiveParameter() IsNot Nothing Then
            With ActiveParameter()
                SaveChecklist(chkStationsMeas, .lstStationsMeas)
                SaveChecklist(chkParmsMeas, .lstParametersMeas)
                If IsEfdc Then
                    .lstParametersSim.Clear()
                    For Each chkEFDC As String In chkEFDCDepth.CheckedItems
                        For Each chkParm As String In chkEFDCParms.CheckedItems
                            Dim name As String = ""
                            If TryGetEfdcParmName(chkEFDC, chkParm, name) Then
                                .lstParametersSim.Add(name)
                            End If
                        Next
                    Next
                ElseIf IsWasp Or IsBMD2 Then
                    .lstParametersSim.Clear()
                    For Each item As String In chkEFDCParms.CheckedItems
                        .lstParametersSim.Add(item)
                    Next
                Else
                    SaveChecklist(chkStationsSim, .lstStationsSim)
                    SaveChecklist(chkParmsSim, .lstParametersSim)
                End If
            End With
            UpdateLabels()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list's contents with the checked items; only the two station lists are cut at "
    ''' - " to keep the bare station name.
    ''' </summary>
    Private Sub SaveChecklist(ByVal chk As CheckedListBox, ByRef lst As List(Of String))
        With lst
            .Clear()
            For Each item As String In chk.CheckedItems
                If chk Is chkStationsMeas Or chk Is chkStationsSim Then
                    .Add(StringSplit(item, " - ", False, True)(0))
                Else : .Add(item)
                End If
            Next
        End With
    End Sub

#End Region

End Class
