' Lets the user set up the calibration object passed to the constructor: which measured and
' simulated tables to compare, named branches, a date range and a series order. On load, the
' window position is restored and Initialize fills the table combos from OpenTables and the branch
' combo from the calibration's branch dictionary. It then selects the tables already assigned,
' which fires the table handlers that refill the station, parameter, date and depth controls.
' Choosing a simulated table runs UpdateSimTab. It inspects station and parameter names to decide
' whether the data has an EFDC, WASP or BMD2 layout, stores that in the three shared flags, and
' shows either the 3-D segment tab or the general panel. OK copies the dates and series order back
' and then checks that the required inputs are present.
Imports WRDB.Controls
Imports WRDB.Tables

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the calibration being edited; the handlers write the selected tables, dates and series
    ''' order straight into it.
    ''' </summary>
    Friend Property Calibration As clsCalibration

    ''' <summary>
    ''' These three flags are set by UpdateSimTab. They are cleared again when the 3-D checkbox is
    ''' unchecked, so True means the 3-D view is in use for that model type.
    ''' </summary>
    Dim IsEfdc As Boolean = False
    Dim IsWasp As Boolean = False
    Dim IsBMD2 As Boolean = False

    Public Sub New(ByVal Calib As clsCalibration)
        InitializeComponent()
        Calibration = Calib
    End Sub

    Private Sub frmCalibration_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The window position is restored before Initialize runs. Any error during either step
            ' is reported through ErrorMsg rather than stopping the form from loading.
            GetWindowPos(REGAPP, Me)
            Initialize()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub Initialize()

        With Calibration

            'load tables lists
            cboTableMeas.Items.Clear()
            cboTableSim.Items.Clear()
            ' Calibration-type tables are left out, and both combos get the same names, so any
            ' other open table can serve as measured or simulated.
            For Each myTable As clsTable In OpenTables
                If myTable.TableType <> clsTable.enumTableType.Calibration Then
                    cboTableMeas.Items.Add(myTable.TableName)
                    cboTableSim.Items.Add(myTable.TableName)
                End If
            Next

            'load branches list
            cboBranch.Items.Clear()
            For Each sBranch As String In .dictBranches.Keys
                cboBranch.Items.Add(sBranch)
            Next
            ' Selecting the first branch raises cboBranch_SelectedIndexChanged; with no branches
            ' the index stays at -1.
            cboBranch.SelectedIndex = IIf(cboBranch.Items.Count = 0, -1, 0)

            'select existing tables
            If .tblMeasured IsNot Nothing Then cboTableMeas.Text = .tblMeasured.TableName
            ' The table lists are already filled at this point, so setting the text to a listed
            ' name selects that table and its SelectedIndexChanged handler loads the matching
            ' stations and parameters.
            If .tblSimulated IsNot Nothing Then cboTableSim.Text = .tblSimulated.TableName

            'initialize checked list boxes
            Dim i As Integer
            For i = 1 To 4
                ' Choose is 1-based and returns Object, so i=1 gives chkStationsMeas and i=4 gives
                ' chkParmsSim, and CType makes the CheckedListBox members available.
                With CType(Choose(i, chkStationsMeas, chkParmsMeas, chkStationsSim, chkParmsSim), CheckedListBox)
                    .CheckOnClick = True
                    .SelectionMode = SelectionMode.One
                    .ClearSelected()
                End With
            Next

            'intialize EFDC data grid
            dgvEFDC = New DGVEditor(dgEFDC)
            dgvEFDC.SetHeadings("I~J~DX~DY", True, 50, False)
            ' The four EFDC columns (I, J, DX, DY) each get a fill weight of 25, so they share the
            ' grid width equally.
            For i = 0 To 3
                With dgEFDC.Columns(i)
                    .FillWeight = 25
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End With
            Next

            'load EFDC branch type
            cboEfdcBranchType.Items.AddRange(New String() {"Longitudinal", "Lateral"})
            cboEfdcBranchType.SelectedIndex = 0

            FillSeriesList()
            ' FillSeriesList runs first so that the stored SeriesOrder is a valid item index when
            ' it is applied.
            cboSeriesOrder.SelectedIndex = .SeriesOrder

        End With

    End Sub

    Private Sub frmCalibration_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos(REGAPP, Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With Calibration

            'get dates
            .MinDate = dtMinDate.Value
            .MaxDate = dtMaxDate.Value
            .SeriesOrder = cboSeriesOrder.SelectedIndex

            'verify essential inputs are complete
            If cboBranch.Items.Count = 0 Or
                lstStationsAgg.Items.Count = 0 Or
                lstParmsAgg.Items.Count = 0 Or
                cboTableMeas.SelectedIndex = -1 Or
                cboTableSim.SelectedIndex = -1 Then
                WarningMsg("You must specify one or more or the following:\n\n" &
                           "\t\b Branch\n" &
                           "\t\b Aggregate Station\n" &
                           "\t\b Aggregate Parameter\n" &
                           "\t\b Measured Data Table\n" &
                           "\t\b Simulated Data Table")
                Exit Sub
            End If

            ' Setting DialogResult before closing lets the caller tell an accepted form from one
            ' closed with Cancel.
            DialogResult = DialogResult.OK
            Me.Close()

        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnNewBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewBranch.Click
        With Calibration
            Dim NewBranchName As String = InputBox("Enter name of new branch:")
            ' An empty answer, which includes cancelling the InputBox, adds nothing.
            If NewBranchName = "" Then Return
            ' Semicolons become colons, so a branch name never contains a semicolon.
            NewBranchName = NewBranchName.Replace(";", ":")
            ' The duplicate check runs after the replacement, so "a;b" is rejected when "a:b"
            ' already exists.
            If .dictBranches.ContainsKey(NewBranchName) Then
                WarningMsg("Branch name already exists; please specify unique name.")
                Return
            End If
            .dictBranches.Add(NewBranchName, New clsBranch(NewBranchName))
            ' The combo is rebuilt from the dictionary so that its items match the dictionary keys
            ' in enumeration order.
            cboBranch.Items.Clear()
            For Each sBranch As String In .dictBranches.Keys
                cboBranch.Items.Add(sBranch)
            Next
            ' Setting Text to the new name selects it, which raises the branch
            ' SelectedIndexChanged handler.
            cboBranch.Text = NewBranchName
        End With
    End Sub

    Private Sub btnDeleteBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteBranch.Click
        If cboBranch.SelectedIndex <> -1 Then
            With cboBranch
                ' The branch is removed by its displayed name from both the dictionary and the
                ' combo, and then the first remaining branch is reselected, or none.
                Calibration.dictBranches.Remove(.Text)
                .Items.Remove(.Text)
                .SelectedIndex = IIf(.Items.Count = 0, -1, 0)
            End With
        End If
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        FillStationList()

        With Calibration
            cboEFDCWeightingParm.Text = .WeightingParameter
            ' A stored date equal to today's date is treated as unset and leaves the picker
            ' unchanged.
            If .MinDate <> Now.Date Then dtMinDate.Value = .MinDate
            If .MaxDate <> Now.Date Then dtMaxDate.Value = .MaxDate
        End With

    End Sub

    Private Sub cboTableMeas_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableMeas.SelectedIndexChanged
        For Each myTable As clsTable In OpenTables
            ' Tables are matched by name, and the first table with the combo's text is used.
            If myTable.TableName = cboTableMeas.Text Then

                Calibration.tblMeasured = myTable

                'set station lists
                chkStationsMeas.Items.Clear()
                chkStationsMeas.Items.AddRange(myTable.GetStationList("").ToArray)

                'set parameter lists
                chkParmsMeas.Items.Clear()
                chkParmsMeas.Items.AddRange(myTable.GetPCodeList("").ToArray)

                'set date range
                Dim dte1 As Date
                Dim dte2 As Date
                ' The pickers change only when the table reports a date range.
                If myTable.GetDateRange(dte1, dte2) Then
                    dtMinDate.Value = dte1
                    dtMaxDate.Value = dte2
                End If

                'set depth ranges
                Dim dep1 As Double
                Dim dep2 As Double
                ' A range that comes back as Double.MinValue or Double.MaxValue counts as having
                ' no depth data, so the depth group is disabled. For example, bounds of 0 and 12
                ' fill the text boxes and enable it.
                If myTable.GetDepthRange(dep1, dep2) AndAlso dep1 <> Double.MinValue AndAlso dep2 <> Double.MaxValue Then
                    txtMinDepth.Text = dep1
                    txtMaxDepth.Text = dep2
                    ' The active parameter, when there is one, gets the same depth limits as the
                    ' text boxes.
                    If ActiveParameter IsNot Nothing Then
                        ActiveParameter.MinDepth = dep1
                        ActiveParameter.MaxDepth = dep2
                    End If
                    grpDepth.Enabled = True
                Else
                    grpDepth.Enabled = False
                End If
                Exit For

            End If
        Next
        ' The labels are refreshed even when no open table matches the text.
        UpdateLabels()
    End Sub

    Private Sub cboTableSim_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableSim.SelectedIndexChanged
        Try
            UpdateSimTab()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub UpdateSimTab()
        Try
            For Each myTable As clsTable In OpenTables
                If myTable.TableName = cboTableSim.Text Then

                    'set myTable
                    Calibration.tblSimulated = myTable

                    'set station lists
                    chkStationsSim.Items.Clear()
                    chkStationsSim.Items.AddRange(myTable.GetStationList("").ToArray)

                    'set parameter lists
                    chkParmsSim.Items.Clear()
                    chkParmsSim.Items.AddRange(myTable.GetPCodeList("").ToArray)

                    'get station and parmeter lists
                    IsEfdc = False
                    IsWasp = False
                    IsBMD2 = False
                    Dim j As Integer
                    Dim SimI As New List(Of Integer)
                    Dim SimJ As New List(Of Integer)
                    Dim SimDepth As New List(Of String)
                    Dim SimParm As New List(Of String)

                    'determine if this is EFDC
                    Dim i As Integer
                    For i = 0 To chkStationsSim.Items.Count - 1
                        Dim ix As Integer
                        Dim jx As Integer
                        ' EFDC detection parses each simulated station for an I,J pair and keeps
                        ' only the distinct values.
                        If TryGetEfdcIJ(i, ix, jx) Then
                            If Not SimI.Contains(ix) Then SimI.Add(ix)
                            If Not SimJ.Contains(jx) Then SimJ.Add(jx)
                        End If
                    Next
                    If SimI.Count > 0 And SimJ.Count > 0 Then
                        For j = 0 To chkParmsSim.Items.Count - 1
                            Dim dep As String = ""
                            Dim prm As String = ""
                            ' Each simulated parameter is split into a depth and a parameter name.
                            ' EFDC is accepted only with more than one distinct depth: depths "1"
                            ' and "2" qualify, but a single depth does not.
                            If TryGetEfdcDepth(j, dep, prm) Then
                                If Not SimDepth.Contains(dep) Then SimDepth.Add(dep)
                            End If
                            If Not SimParm.Contains(prm) Then SimParm.Add(prm)
                        Next
                        If SimDepth.Count > 1 And SimParm.Count > 0 Then IsEfdc = True
                    End If

                    'determine if this is WASP
                    If Not IsEfdc Then

                        'get station and parmeter lists
                        SimI.Clear()
                        SimJ.Clear()
                        SimDepth.Clear()

                        For i = 0 To chkStationsSim.Items.Count - 1
                            Dim ix As Integer
                            Dim jx As Integer
                            Dim kx As Integer
                            If TryGetWaspIJK(i, ix, jx, kx) Then
                                If Not SimI.Contains(ix) Then SimI.Add(ix)
                                If Not SimJ.Contains(jx) Then SimJ.Add(jx)
                                ' Layers are stored as "K=" plus the number and sorted as text, so
                                ' "K=10" sorts ahead of "K=2".
                                If Not SimDepth.Contains("K=" & kx) Then SimDepth.Add("K=" & kx)
                            End If
                        Next
                        SimDepth.Sort()
                        If SimI.Count > 0 And SimJ.Count > 0 And SimDepth.Count > 0 Then
                            For j = 0 To chkParmsSim.Items.Count - 1
                                Dim prm As String = chkParmsSim.Items(j)
                                If Not SimParm.Contains(prm) Then SimParm.Add(prm)
                            Next
                            SimParm.Sort()
                            If SimParm.Count > 0 Then IsWasp = True
                        End If

                    End If

                    'determine if this is BMD2
                    If myTable.TableType = clsTable.enumTableType.BMD2 Then

                        IsBMD2 = True

                        ' For BMD2 every segment must parse. The first segment that fails clears
                        ' IsBMD2 and ends the loop.
                        For i = 0 To myTable.dsBMD2.NumSegments - 1
                            Dim ix As Integer
                            Dim jx As Integer
                            Dim kx As Integer
                            If TryGetBMD2IJK(myTable, i, ix, jx, kx) Then
                                If Not SimI.Contains(ix) Then SimI.Add(ix)
                                If Not SimJ.Contains(jx) Then SimJ.Add(jx)
                                ' BMD2 layers are stored as plain number strings, unlike the "K="
                                ' labels used for WASP.
                                If Not SimDepth.Contains(CStr(kx)) Then SimDepth.Add(CStr(kx))
                            Else
                                IsBMD2 = False
                                Exit For
                            End If
                        Next
                        SimDepth.Sort()
                        If SimI.Count > 0 And SimJ.Count > 0 And SimDepth.Count > 0 Then
                            For j = 0 To chkParmsSim.Items.Count - 1
                                Dim prm As String = chkParmsSim.Items(j)
                                If Not SimParm.Contains(prm) Then SimParm.Add(prm)
                            Next
                            SimParm.Sort()
                            ' AndAlso keeps IsBMD2 False after a segment that failed to parse,
                            ' even when parameters are found.
                            IsBMD2 = IsBMD2 AndAlso SimParm.Count > 0
                        End If

                    End If

                    'show 3D tabs
                    If IsEfdc Or IsWasp Or IsBMD2 Then
                        chkShow3D.Visible = True
                        chkShow3D.Enabled = True
                        ' If the 3-D box is unchecked the flags are cleared but the segment and
                        ' variable panels stay visible. The data still qualifies, and checking the
                        ' box later can turn the 3-D view on.
                        If Not chkShow3D.Checked Then
                            IsEfdc = False
                            IsWasp = False
                            IsBMD2 = False
                        End If
                        tblSegments.Visible = True
                        tblVariables.Visible = True
                    Else
                        chkShow3D.Visible = False
                        chkShow3D.Enabled = False
                        tblSegments.Visible = False
                        tblVariables.Visible = False
                    End If

                    'load values in tab, or simgeneral screen
                    If IsEfdc Or IsWasp Or IsBMD2 Then

                        'load location lists
                        SimI.Sort()
                        cboEFDCMinI.Items.Clear()
                        cboEFDCMaxI.Items.Clear()
                        ' The loops reuse the Integer variables i and j declared above as their
                        ' loop variables.
                        For Each i In SimI
                            cboEFDCMinI.Items.Add(i)
                            cboEFDCMaxI.Items.Add(i)
                        Next
                        SimJ.Sort()
                        cboEFDCMinJ.Items.Clear()
                        cboEFDCMaxJ.Items.Clear()
                        For Each j In SimJ
                            cboEFDCMinJ.Items.Add(j)
                            cboEFDCMaxJ.Items.Add(j)
                        Next

                        'load depth and parameter list
                        chkEFDCDepth.Items.Clear()
                        chkEFDCDepth.Items.AddRange(SimDepth.ToArray)
                        chkEFDCParms.Items.Clear()
                        chkEFDCParms.Items.AddRange(SimParm.ToArray)

                        'load weighting parameter combo
                        cboEFDCWeightingParm.Items.Clear()
                        cboEFDCWeightingParm.Items.AddRange(SimParm.ToArray)

                        'update checkboxes based on current values
                        UpdateChecklists()
                        cboEFDCWeightingParm.Text = Calibration.WeightingParameter

                        'set visibility
                        tblSimGeneral.Visible = False
                        tabSim.Visible = True
                        ' Rows 2 and 3 swap heights between 0 and 100, so only the 3-D tab or only
                        ' the general panel takes up space.
                        tblSim.RowStyles(2).Height = 0
                        tblSim.RowStyles(3).Height = 100

                    Else

                        'set visibility
                        tblSimGeneral.Visible = True
                        tabSim.Visible = False
                        tblSim.RowStyles(2).Height = 100
                        tblSim.RowStyles(3).Height = 0

                    End If

                    'set date range
                    Dim dte1 As Date
                    Dim dte2 As Date
                    ' The simulated table's date range replaces any range set from the measured
                    ' table, so whichever table was picked last sets the dates.
                    If myTable.GetDateRange(dte1, dte2) Then
                        dtMinDate.Value = dte1
                        dtMaxDate.Value = dte2
                    End If

                    Exit For

                End If
            Next

            ' These refreshes run even when no open table matched the selected name.
            UpdateChecklists()
            UpdateLabels()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

End Class
