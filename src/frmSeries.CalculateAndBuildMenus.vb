' Runs the series form's calculation, reordering and build menus. The calculation handler reads
' the series in the current grid row and starts a new curve that copies that series' axis
' settings. It dispatches on the clicked menu item to a Compute routine that fills the curve's
' points and unit, then adds the curve to the active graph tab next to its source series. After
' any change to the series list, the grid is cleared and refilled from ActiveGraphTab.Series, and
' UpdateTableList rewrites the table column. This is needed because grid row indexes are used
' directly as series indexes, so grid order and series order must match. Build and calibration
' items mostly forward to matching menu items on GraphForm.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports WRDB.Project
Imports WRDB.Table
Imports System.Math
Imports WRDB.Controls
Imports System.ComponentModel
Imports AviFile

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every calculation item, and sender selects the branch. Edit needs a
    ''' calculated series and changes it in place. Every other item refuses a calculated source.
    ''' Cancelled dialogs and rejected input leave through Exit Sub before any series is added.
    ''' </summary>
    Private Sub mnuCalc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCalcScatterOneToOne.Click, mnuCalcVariable.Click, mnuCalcDuplicate.Click, mnuCalcEdit.Click, mnuCalcConst.Click, mnuCalcPCodeLimit.Click, mnuCalcMovingAvg.Click, mnuCalcDailyAvgMinMax.Click, mnuCalcSine.Click, mnuCalcAdjust.Click, mnuCalcAdd.Click, mnuCalcSubtract.Click, mnuCalcScatterLinear.Click, mnuCalcScatterPower.Click, mnuCalcScatterExponential.Click, mnuCalcProbNormal.Click, mnuCalcProbLogNormal.Click, mnuCalcProbLogPearson.Click
        ' Keeps the current row so that, after the grid is rebuilt, the selection can be set to
        ' row rw + 1.
        Dim rw As Integer
        Try
            Dim gt As clsGraphTab = ActiveGraphTab()
            With gt.Series
                ' The grid row number is used directly as an index into gt.Series, which depends
                ' on the grid rows being in series order.
                Dim selSeries As clsSeries = .Item(dgSeries.CurrentCellAddress.Y)
                If sender Is mnuCalcEdit Then
                    If Not selSeries.IsCalc Then
                        WarningMsg("You cannot edit unless you select a calculated series.")
                        Exit Sub
                    End If
                Else
                    If selSeries.IsCalc Then
                        WarningMsg("You cannot create new calculated series from other calculated series.")
                        Exit Sub
                    End If
                End If
                ' The new curve starts with the source label, fuchsia colour, no symbols and width
                ' 1. Each branch fills its points and newUnit, and then appends to or replaces the
                ' label.
                Dim newCurve As New ZedGraph.LineItem(selSeries.Label, New ZedGraph.PointPairList, Drawing.Color.Fuchsia, ZedGraph.SymbolType.None, 1)
                Dim newUnit As String = ""
                ' Copying visibility and axis assignment makes the new curve plot against the same
                ' X, Y and Y-axis index as its source.
                newCurve.IsVisible = selSeries.ZedCurve.IsVisible
                newCurve.IsX2Axis = selSeries.ZedCurve.IsX2Axis
                newCurve.IsY2Axis = selSeries.ZedCurve.IsY2Axis
                newCurve.YAxisIndex = selSeries.ZedCurve.YAxisIndex
                If sender Is mnuCalcAdd Or sender Is mnuCalcSubtract Then
                    'compute sum of two selected curves:
                    'get second curve (assume first is currently selected gridview row)
                    Dim secondSeries As clsSeries = Nothing
                    For iRow As Integer = 0 To dgSeries.SelectedCells.Count - 1
                        If dgSeries.SelectedCells(iRow).RowIndex <> dgSeries.CurrentCellAddress.Y Then
                            secondSeries = gt.Series(dgSeries.SelectedCells(iRow).RowIndex)
                            Exit For
                        End If
                    Next
                    Dim dlgSel As New frmSelect2Series
                    dlgSel.Text = String.Format("{0} Selected Series", IIf(sender Is mnuCalcAdd, "Add", "Subtract"))
                    dlgSel.lblInfo.Text = StringFormat("A new series will be computed, comprised of two series you select above. If no data point is found in the second series at the same time/place as a point in the first, a value will be linearly interpolated in the second for comparison.\n\nFor example, if you are comparing two BMD series or two WRDB table series, you can select the series in any order, and the computed differences will be equal to the values in the first series {1} coincident (or interpolated) values in the second series.\n\nIf you are comparing a BMD series and WRDB table series, select the WRDB table series first and then the BMD series in order to have the differences computed in a logical manner.", IIf(sender Is mnuCalcAdd, "sum of", "difference between"), IIf(sender Is mnuCalcAdd, "plus", "minus")).Replace(vbCr, vbCrLf)
                    ' Both lists get the grid labels in grid order, so a list index equals the
                    ' series index read back after the dialog closes.
                    For Each row As DataGridViewRow In dgSeries.Rows
                        Dim seriesName As String = row.Cells(enumCol.Label).Value
                        dlgSel.lstSeries1.Items.Add(seriesName)
                        dlgSel.lstSeries2.Items.Add(seriesName)
                    Next
                    If dlgSel.ShowDialog(Me) = DialogResult.OK Then
                        ' The dialog's first choice replaces selSeries, so the new series is
                        ' attached to that series at AddSeries, not necessarily to the row that
                        ' was current.
                        selSeries = ActiveGraphTab.Series(dlgSel.lstSeries1.SelectedIndex)
                        secondSeries = ActiveGraphTab.Series(dlgSel.lstSeries2.SelectedIndex)
                        ' True means add and False means subtract. For subtraction the order
                        ' matters: the first chosen series minus the second.
                        ComputeAdd_Subtract(sender Is mnuCalcAdd, selSeries.ZedCurve, secondSeries.ZedCurve, newCurve, newUnit)
                        newCurve.Label.Text = selSeries.Label & IIf(sender Is mnuCalcAdd, " + ", " - ") & secondSeries.Label
                        dlgSel.Dispose()
                    Else
                        dlgSel.Dispose()
                        Exit Sub
                    End If
                    dlgSel = Nothing
                ElseIf sender Is mnuCalcAdjust Then
                    Dim enterStr As String = ""
                    ' The prompt repeats, showing the last entry, until the input is valid. A
                    ' blank or cancelled entry exits. For example, "*1.5" passes (length 4,
                    ' operator "*", "1.5" numeric), while "5" or a bare "+" is refused.
                    Do
                        enterStr = InputBox(String.Format("Enter arithmetic operator (one of +, -, *, or /) and then constant value to compute new calculated series to be associated with {0}:", selSeries.Label), "Adjust by Constant Value", enterStr)
                        enterStr = enterStr.Trim
                        If enterStr.Trim = "" Then Exit Sub
                        If enterStr.Length >= 2 AndAlso "+-*/".Contains(enterStr.Substring(0, 1)) AndAlso IsNumeric(enterStr.Substring(1)) Then Exit Do
                        WarningMsg("You must enter the arithmetic operator as the first character, and then the constant value to apply.")
                    Loop
                    ComputeAdjust(enterStr, selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Adjusted " & enterStr
                ElseIf sender Is mnuCalcDuplicate Then
                    ' Adding zero through the adjust routine produces an unchanged copy of the
                    ' source points.
                    ComputeAdjust("+0", selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Duplicate "
                ElseIf sender Is mnuCalcConst Then
                    Dim enterStr As String = InputBox(String.Format("Enter constant value for new calculated series to be associated with {0}:", selSeries.Label), "Calculate Constant Value", "")
                    ' Non-numeric or cancelled input exits silently. Val converts the accepted
                    ' text to the constant.
                    If Not IsNumeric(enterStr) Then Exit Sub
                    ComputeConstant(Val(enterStr), selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Constant=" & Val(enterStr)
                ElseIf sender Is mnuCalcEdit Or sender Is mnuCalcVariable Then
                    Dim dt As New DataTable
                    ' The X column holds dates for time-series graphs and doubles otherwise. Curve
                    ' X values are OLE Automation date numbers, so they are converted with
                    ' FromOADate here and ToOADate when read back.
                    dt.Columns.Add("X Values", IIf(ActiveGraphTab.GraphType = enumGraphType.TimeSeries, GetType(Date), GetType(Double)))
                    dt.Columns.Add("Y Values", GetType(Double))
                    If sender Is mnuCalcEdit Then
                        For i As Integer = 0 To selSeries.ZedCurve.NPts - 1
                            With selSeries.ZedCurve.Points.Item(i)
                                Dim dtX As Object = .X
                                If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
                                    dtX = Date.FromOADate(.X)
                                End If
                                dt.Rows.Add(dtX, .Y)
                            End With
                        Next
                    Else   'mnuCalcVariable:
                        ' A variable series starts as 100 blank rows for the user to fill in.
                        For i As Integer = 0 To 99
                            dt.Rows.Add()
                        Next
                    End If
                    Dim frmT As New frmTable
                    frmT.SetDataTable(dt)
                    If frmT.ShowDialog(Me) = DialogResult.OK Then
                        If sender Is mnuCalcEdit Then
                            ' Removing point 0 NPts times empties the curve. The For bound is
                            ' evaluated once, before the removals shrink NPts.
                            For i As Integer = 0 To selSeries.ZedCurve.NPts - 1
                                selSeries.ZedCurve.RemovePoint(0)
                            Next
                            For Each dr As DataRow In dt.Rows
                                ' Rows missing either X or Y are skipped rather than stored.
                                If Not IsDBNull(dr(0)) AndAlso Not IsDBNull(dr(1)) Then
                                    If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
                                        selSeries.ZedCurve.AddPoint(CDate(dr(0)).ToOADate, CDbl(dr(1)))
                                    Else
                                        selSeries.ZedCurve.AddPoint(CDbl(dr(0)), CDbl(dr(1)))
                                    End If
                                End If
                            Next
                            ActiveGraphTab.Zed.AxisChange()
                            ActiveGraphTab.Zed.Refresh()
                            frmT.Dispose()
                            ' Edit changed the existing curve in place, so it returns here and
                            ' skips adding a series and rebuilding the grid.
                            Exit Sub
                        Else
                            ComputeVariable(dt, selSeries.ZedCurve, newCurve, newUnit)
                            newCurve.Label.Text &= " - Variable"
                        End If
                    Else
                        frmT.Dispose()
                        Exit Sub
                    End If
                    frmT.Dispose()
                    frmT = Nothing
                ElseIf sender Is mnuCalcPCodeLimit Then
                    ' These extremes act as "no limit" markers, and the check further down
                    ' compares against them.
                    Dim pCodeMin As Double = Double.MinValue
                    Dim pCodeMax As Double = Double.MaxValue
                    ' For WRDB tables, the limits come from project criteria for the series'
                    ' station, PCode and date.
                    If selSeries.Table.TableType = clsTable.enumTableType.WRDB4 Or selSeries.Table.TableType = clsTable.enumTableType.WRDB5 Or selSeries.Table.TableType = clsTable.enumTableType.WRDB6 Then
                        Dim crit As New WRDB.Project.clsCriteria(selSeries.Table.WRDBProject, selSeries.Table.TableName, "")
                        ComputeLimits(ActiveGraphTab.GraphType, crit, selSeries.StationID, selSeries.PCode, selSeries.DateTime, selSeries.ZedCurve, newCurve, newUnit)
                        crit.Dispose()
                    ElseIf selSeries.Table.TableType = clsTable.enumTableType.Calibration Then
                        Select Case selSeries.Table.Calibration.tblMeasured.TableType
                            Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
                                Dim crit As New WRDB.Project.clsCriteria(selSeries.Table.Calibration.tblMeasured.WRDBProject, selSeries.Table.Calibration.tblMeasured.TableName, "")
                                ComputeLimits(ActiveGraphTab.GraphType, crit, selSeries.Table.Calibration.GetSourceStationID(selSeries.StationID, selSeries.PCode), selSeries.Table.Calibration.GetSourcePCode(selSeries.StationID, selSeries.PCode), selSeries.DateTime, selSeries.ZedCurve, newCurve, newUnit)
                                crit.Dispose()
                        End Select
                    Else
                        ' Other tables take limits from PCodeSupport. If the PCode is absent, or
                        ' both limits equal the markers, a warning is shown and nothing is added.
                        If selSeries.Table.PCodeSupport.ContainsKey(selSeries.PCode) Then
                            pCodeMin = selSeries.Table.PCodeSupport(selSeries.PCode).MinCriteria
                            pCodeMax = selSeries.Table.PCodeSupport(selSeries.PCode).MaxCriteria
                            ComputeLimits(pCodeMin, pCodeMax, selSeries.ZedCurve, newCurve, newUnit)
                        End If
                        If pCodeMin = Double.MinValue And pCodeMax = Double.MaxValue Then
                            WarningMsg("No criteria limits have been set for PCode " & selSeries.PCode)
                            Exit Sub
                        End If
                    End If
                    ' The label is replaced rather than appended to, because the curve shows PCode
                    ' criteria rather than a transform of the source.
                    newCurve.Label.Text = selSeries.PCode & " - Criteria Limits"
                ElseIf sender Is mnuCalcDailyAvgMinMax Then
                    Dim dlgCalc As New frmCalcAvgMinMax
                    If dlgCalc.ShowDialog(Me) = DialogResult.OK Then
                        Dim enterStr As String = dlgCalc.txtTime.Text
                        ' The time text is checked with IsDate here but passed on as a string.
                        If Not IsDate(enterStr) Then
                            WarningMsg("You must enter a valid time!")
                            dlgCalc.Dispose()
                            Exit Sub
                        End If
                        Dim calcOpt As enumAvgMinMax = enumAvgMinMax.Avg
                        If dlgCalc.optMin.Checked Then calcOpt = enumAvgMinMax.Min
                        If dlgCalc.optMax.Checked Then calcOpt = enumAvgMinMax.Max
                        ComputeDailyAvgMinMax(selSeries.ZedCurve, newCurve, newUnit, calcOpt, enterStr)
                        ' Choose is 1-based, so an enum value of 0 maps to "Avg", 1 to "Min" and 2
                        ' to "Max".
                        newCurve.Label.Text &= " - Daily " & Choose(calcOpt + 1, "Avg", "Min", "Max")
                    Else
                        dlgCalc.Dispose()
                        Exit Sub
                    End If
                    dlgCalc.Dispose()
                    dlgCalc = Nothing
                ElseIf sender Is mnuCalcMovingAvg Then
                    ' The default is 7 periods. Non-numeric input exits, and any value below 2
                    ' (for example "1") is rejected with an error.
                    Dim enterStr As String = InputBox(String.Format("Enter the number of periods in the moving average to be associated with {0}:", selSeries.Label), "Moving Average Curve Fit", 7)
                    If Not IsNumeric(enterStr) Then Exit Sub
                    If Val(enterStr) < 2 Then
                        ErrorMsg("You must enter an integer number of periods greater than 1.", Nothing)
                        Exit Sub
                    End If
                    ComputeMovingAvg(Val(enterStr), selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Moving Avg=" & Val(enterStr)
                ElseIf sender Is mnuCalcSine Then
                    Dim enterStr As String = InputBox(String.Format("Enter the sine curve period in days (e.g., 365 computes an annual cycle) to be associated with {0}:", selSeries.Label), "Sine Curve Fit", 365)
                    If Not IsNumeric(enterStr) Then Exit Sub
                    Dim sc As New structSineCurve
                    sc.Period = Val(enterStr)
                    ComputeSineCurve(sc, selSeries.ZedCurve, newCurve, newUnit)
                    ' When the sine fit yields no points, nothing is added.
                    If newCurve.NPts = 0 Then Exit Sub
                    newCurve.Label.Text &= " - Sine Fit=" & sc.Period
                ElseIf sender Is mnuCalcScatterOneToOne Then
                    ComputeScatterFit(enumCurveFit.OneToOne, selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - 1:1 Line"
                ElseIf sender Is mnuCalcScatterLinear Then
                    ComputeScatterFit(enumCurveFit.Linear, selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Linear Fit"
                ElseIf sender Is mnuCalcScatterPower Then
                    ComputeScatterFit(enumCurveFit.Power, selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Power Fit"
                ElseIf sender Is mnuCalcScatterExponential Then
                    ComputeScatterFit(enumCurveFit.Exponential, selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Exponential Fit"
                ElseIf sender Is mnuCalcProbNormal Then
                    ' CType raises an exception if the selected series is not a
                    ' clsSeriesProbability. The outer Catch reports it through ErrorMsg.
                    ComputeProbFit(enumProbFit.Normal, CType(selSeries, clsSeriesProbability).ProbOption, selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Normal Fit"
                ElseIf sender Is mnuCalcProbLogNormal Then
                    ComputeProbFit(enumProbFit.LogNormal, CType(selSeries, clsSeriesProbability).ProbOption, selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Log-Normal Fit"
                ElseIf sender Is mnuCalcProbLogPearson Then
                    ComputeProbFit(enumProbFit.LogPearson3, CType(selSeries, clsSeriesProbability).ProbOption, selSeries.ZedCurve, newCurve, newUnit)
                    newCurve.Label.Text &= " - Log-Pearson III Fit"
                End If
                ' The new series is linked to its source with the computed unit, then the axes are
                ' rescaled and the graph redrawn.
                gt.AddSeries(selSeries, newCurve, newUnit, False)
                gt.Zed.AxisChange()
                gt.Zed.Refresh()
                EnableSeriesButtons()
                gt = Nothing
                rw = dgSeries.CurrentCellAddress.Y
            End With
            ' The grid is rebuilt from ActiveGraphTab.Series, with the grid and graph hidden while
            ' rows are added. The selection, horizontal scroll and table column are restored
            ' afterwards.
            dgSeries.Rows.Clear()
            dgSeries.Visible = False
            ActiveGraphTab.Zed.Visible = False
            For Each s As clsSeries In ActiveGraphTab().Series
                AddSeriesToGrid(s)
            Next
            dgSeries.Visible = True
            ActiveGraphTab.Zed.Visible = True
            dgSeries.CurrentCell = dgSeries(2, rw + 1)
            dgSeries.HorizontalScrollingOffset = 0
            UpdateTableList()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The context menu's SourceControl tells which add button opened it. The first flag is True
    ''' for btnAddLeft, and the second is True when the Create item was chosen.
    ''' </summary>
    Private Sub mnuAddExisting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddExisting.Click, mnuAddCreate.Click
        Dim ctl As Button = DirectCast(DirectCast(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, Button)
        AddSeries(ctl Is btnAddLeft, sender Is mnuAddCreate)
    End Sub

    ''' <summary>
    ''' Makes column 7 a combo box listing the open file names. Calculated series rows instead show
    ''' "Calculated: " plus the label, and that text is also given to the cell as its own list
    ''' value. Other rows show the table's ToString.
    ''' </summary>
    Private Sub UpdateTableList()
        Try
            Dim tableNames As New List(Of String)
            ' The file names are copied into a list because SetColumnFormat takes a List(Of
            ' String).
            For Each s As String In lstFiles.Items
                tableNames.Add(s)
            Next
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 7, tableNames)
            For i As Integer = 0 To ActiveGraphTab.Series.Count - 1
                Dim us As clsSeries = ActiveGraphTab.Series(i)
                If us.IsCalc Then
                    Dim s As String = "Calculated: " & us.Label
                    dgSeries.Item(enumCol.TblNm, i).Value = s
                    dgvSeries.SetCellFormatList(7, i, s, "", False)
                Else
                    dgSeries.Item(enumCol.TblNm, i).Value = us.Table.ToString
                End If
                us = Nothing
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' After a delete-point, pan or clear-area action from the grid's context menu, each selected
    ''' cell is made current in turn so that SaveGrid runs once for each of them.
    ''' </summary>
    Private Sub dgvSeries_AfterContextMenu(ByVal sender As Object, ByVal e As WRDB.Controls.ContextMenuEventArgs) Handles dgvSeries.AfterContextMenu
        Select Case e.ContextMenuType
            Case ContextMenuEventArgs.ContextMenuTypeEnum.DeletePoint, ContextMenuEventArgs.ContextMenuTypeEnum.Pan, ContextMenuEventArgs.ContextMenuTypeEnum.ClearArea
                For Each dataCell As DataGridViewCell In dgSeries.SelectedCells
                    dgSeries.CurrentCell = dataCell
                    SaveGrid()
                Next
        End Select
    End Sub

    ''' <summary>
    ''' One handler moves the current series for all four buttons. Top targets 0, Up targets rw - 1
    ''' (not below 0), Bottom targets Count, and Down targets rw + 1 (not above Count). For example,
    ''' Up on row 0 gives Max(-1, 0) = 0.
    ''' </summary>
    Private Sub btnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop.Click, btnBottom.Click, btnDown.Click, btnUp.Click
        Dim rw As Integer = dgSeries.CurrentCellAddress.Y
        Dim newIndex As Integer
        With ActiveGraphTab.Series
            Dim selSeries As clsSeries = .Item(rw)
            If sender Is btnTop Or sender Is btnUp Then
                newIndex = Max(IIf(sender Is btnTop, 0, rw - 1), 0)
            Else
                ' Bottom and Down may produce Count, one past the last index, and SetSeriesOrder
                ' receives that value as given.
                newIndex = Min(IIf(sender Is btnBottom, .Count, rw + 1), .Count)
            End If
            ActiveGraphTab.SetSeriesOrder(selSeries, newIndex)
        End With
        dgSeries.Rows.Clear()
        For Each s As clsSeries In ActiveGraphTab().Series
            AddSeriesToGrid(s)
        Next
        UpdateTableList()
        ' The new selection is clamped to the last grid row. For example, with 5 rows, Bottom
        ' gives newIndex 5, and the cell selected is in row 4.
        dgSeries.CurrentCell = dgSeries(2, Min(newIndex, dgSeries.Rows.Count - 1))
        dgSeries.HorizontalScrollingOffset = 0
        ' After reordering, the title and Y axes are reset on the tab, and the graph is rescaled
        ' and redrawn.
        With ActiveGraphTab
            .SetGraphTitle()
            .ResetYAxes()
            .Zed.AxisChange()
            .Zed.Refresh()
        End With
    End Sub

    ''' <summary>
    ''' This form is closed first, and DoEvents lets the close be processed before the matching
    ''' build command runs on the main graph form.
    ''' </summary>
    Private Sub mnuToolsBuildSingle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsBuildSingle.Click
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildSingle.PerformClick()
    End Sub

    Private Sub mnuToolsBuildMultiP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsBuildMultiP.Click
        ' This follows the same close-then-forward order as the single-series build item.
        Me.Close() : Application.DoEvents()
        GraphForm.mnuToolsBuildMultiP.PerformClick()
    End Sub
    Private Sub mnuToolsBuildMultiSP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsBuildMultiSP.Click
        ' This follows the same close-then-forward order for the multi-series build command.
        Me.Close() : Application.DoEvents()
        GraphForm.mnuToolsBuildMultiSP.PerformClick()
    End Sub

    Private Sub mnuToolsBuildCalib_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsBuildCalib.Click
        ' This follows the same close-then-forward order for the calibration-tabs build command.
        Me.Close() : Application.DoEvents()
        GraphForm.mnuToolsBuildCalib.PerformClick()
    End Sub

    ''' <summary>
    ''' This runs the main form's calibration command, then refills the file list from OpenTables.
    ''' If several calibration tables are open, the last one listed becomes the list's text.
    ''' </summary>
    Private Sub mnuBuildCalibrate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsBuildCalibrate.Click
        GraphForm.mnuFileCalibration.PerformClick()
        lstFiles.Items.Clear()
        For Each ot As clsTable In OpenTables
            lstFiles.Items.Add(ot.ToString)
            If ot.TableType = clsTable.enumTableType.Calibration Then
                lstFiles.Text = ot.ToString
            End If
        Next
    End Sub

    Private Sub mnuToolsBuildPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsBuildPaste.Click
        ' The main form performs the paste, and the grid is then rebuilt so its rows match the
        ' active tab's series.
        GraphForm.mnuToolsPaste.PerformClick()
        dgSeries.Rows.Clear()
        For Each s As clsSeries In ActiveGraphTab.Series
            AddSeriesToGrid(s)
        Next
    End Sub

    ''' <summary>
    ''' The lstFiles index is used on OpenTables, which depends on the list being filled in
    ''' OpenTables order. Calibration tables hide Close and show the calibration items. Other tables
    ''' do the reverse, and with no selection the visibility is left as it was.
    ''' </summary>
    Private Sub mnuFiles_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles mnuFiles.Opening
        If lstFiles.SelectedIndex <> -1 Then
            If OpenTables.Item(lstFiles.SelectedIndex).TableType = clsTable.enumTableType.Calibration Then
                mnuFilesClose.Visible = False
                mnuFilesCalibManage.Visible = True
                mnuFilesCalibTabs.Visible = True
                mnuFilesCalibRpt.Visible = True
            Else
                mnuFilesClose.Visible = True
                mnuFilesCalibManage.Visible = False
                mnuFilesCalibTabs.Visible = False
                mnuFilesCalibRpt.Visible = False
            End If
        End If
    End Sub
    Private Sub mnuFilesClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFilesClose.Click
        ' Closing from the context menu goes through the Close button's handler.
        btnFileClose.PerformClick()
    End Sub
    Private Sub mnuFilesManageCal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFilesCalibManage.Click
        ' Managing a calibration reuses the Tools build-calibrate handler.
        mnuToolsBuildCalibrate.PerformClick()
    End Sub

    Private Sub mnuFilesCalibTabs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFilesCalibTabs.Click
        ' Calibration tabs are built through the Tools build-calibration handler, which also
        ' closes this form.
        mnuToolsBuildCalib.PerformClick()
    End Sub

    Private Sub mnuFilesCalibRpt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFilesCalibRpt.Click
        ' The calibration manager is shown modeless and its statistics button is clicked in code
        ' before the form is closed. If HasChanged is set, the main view is refreshed and the
        ' graph form is marked modified.
        Dim frm As New frmCalibrationMgr
        frm.Show(Me)
        frm.btnStats.PerformClick()
        frm.Close()
        frm.Dispose()
        If frm.HasChanged Then GraphForm.mnuViewRefresh.PerformClick() : GraphForm._IsModified = True
    End Sub

End Class
