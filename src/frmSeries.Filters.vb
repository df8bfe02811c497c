' Gathers filter settings for the series form and applies them to the table picked in lstFiles.
' btnCriteria_Click reads the data's own date, depth and width ranges and its code lists, then
' overlays the values saved in MoreCriteria before showing frmSeriesCriteria. On OK it stores only
' the values that differ from the data. The station and parameter-code buttons share FilterList,
' and each button keeps its own last filter text. The context-menu items call those same buttons
' or the select-all routines, depending on which list was right-clicked.
Imports System.Data.Common
Imports WRDB.Database
Imports WRDB.DataSource
Imports WRDB.Tables
Imports WRDB.Interfaces

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks which statistic is taken: average, minimum or maximum.
    ''' </summary>
    Private Enum enumAvgMinMax
        Avg = 0
        Min = 1
        Max = 2
    End Enum

    ''' <summary>
    ''' Periods for aggregating time series, from None through Year.
    ''' </summary>
    Private Enum enumAggregationPeriod
        None = 0
        Second = 1
        Hour = 2
        Day = 3
        Week = 4
        Month = 5
        Year = 6
    End Enum

    ' Grid Columns
    Private Enum enumCol As Integer
        ''' <summary>
        ''' Column indexes of the series grid, StaIX = 0 through Label = 18.
        ''' </summary>
        StaIX = 0
        PCodX = 1
        StaID = 2
        PCode = 3
        Dates = 4
        TmWin = 5
        TmAgg = 6
        TblNm = 7
        Visbl = 8
        XAxis = 9
        YAxis = 10
        YIndx = 11
        LColr = 12
        LStyl = 13
        LWdth = 14
        SType = 15
        SSize = 16
        SFill = 17
        Label = 18
    End Enum

    Private Sub btnCriteria_Click(sender As Object, e As EventArgs) Handles btnCriteria.Click
        Try
            With OpenTables(lstFiles.SelectedIndex)

                ' open form
                Dim oFrm As New frmSeriesCriteria

                ' get min\max values from data
                Dim myStartDate As DateTime = System.DateTime.MinValue
                ' Defaults used when the query returns no row or nulls: the full DateTime range,
                ' and 0 to 9999 for depth and width.
                Dim myEndDate As DateTime = System.DateTime.MaxValue
                Dim myMinDepth As Double = 0
                Dim myMaxDepth As Double = 9999
                Dim myMinWidth As Double = 0
                Dim myMaxWidth As Double = 9999

                ' display hour glass
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()

                ' get min/max date, depth, width
                Dim dbrReader As DbDataReader =
                    .WRDBProject.DB.ExecuteReader("SELECT MIN(Date_Time),MAX(Date_Time),MIN(Depth_M),MAX(Depth_M),MIN(LEW_Pct),MAX(LEW_Pct) FROM {0}{1}", .TableName, .SelectedByClause("WHERE"))
                ' Each TestNull falls back to the matching default above, so an empty table still
                ' shows the range MinValue..MaxValue and 0..9999.
                If dbrReader IsNot Nothing And dbrReader.Read Then
                    myStartDate = TestNull(dbrReader.GetValue(0), System.DateTime.MinValue)
                    myEndDate = TestNull(dbrReader.GetValue(1), System.DateTime.MaxValue)
                    myMinDepth = TestNull(dbrReader.GetValue(2), 0)
                    myMaxDepth = TestNull(dbrReader.GetValue(3), 9999)
                    myMinWidth = TestNull(dbrReader.GetValue(4), 0)
                    myMaxWidth = TestNull(dbrReader.GetValue(5), 9999)
                End If
                dbrReader.Close()

                ' If any row has no depth, or no width on the next line, the minimum is set to 0,
                ' so the range shown starts at 0 however high the smallest stored value is.
                If .WRDBProject.DB.ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE Depth_M IS NULL{1}", .TableName, .SelectedByClause("AND")) > 0 Then myMinDepth = 0
                If .WRDBProject.DB.ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE LEW_Pct IS NULL{1}", .TableName, .SelectedByClause("AND")) > 0 Then myMinWidth = 0

                ' populate lists with values
                For i As Integer = 1 To 4
                    ' Choose is 1-based, so i = 1..4 maps to C, L, S and Q codes in the same order
                    ' on both the form and MoreCriteria.
                    Dim objListBox As ListBox = DirectCast(Choose(i, oFrm.lstCCodes, oFrm.lstLCodes, oFrm.lstSCodes, oFrm.lstQCodes), ListBox)
                    Dim myCodeType As String = Choose(i, "CCode", "LCode", "SCode", "QCode")
                    objListBox.Items.Add("<null>")
                    ' The loop bound is fixed on entry, when the list holds only "<null>", so the
                    ' record list is appended once.
                    For x As Integer = 0 To objListBox.Items.Count - 1
                        objListBox.Items.AddRange(.WRDBProject.DB.GetRecordList(.TableName, myCodeType, "").ToArray)
                    Next
                Next

                ' keep the range taken from the data
                Dim myDataStartDate As DateTime = myStartDate
                ' These copies keep the untouched data range, and the OK branch compares the
                ' user's entries against them.
                Dim myDataEndDate As DateTime = myEndDate
                Dim myDataMinDepth As Double = myMinDepth
                Dim myDataMaxDepth As Double = myMaxDepth
                Dim myDataMinWidth As Double = myMinWidth
                Dim myDataMaxWidth As Double = myMaxWidth

                ' set values
                With MoreCriteria
                    ' MinValue/MaxValue act as "not set", so only a saved criterion replaces the
                    ' value read from the data.
                    If .MinDate <> DateTime.MinValue Then myStartDate = .MinDate
                    If .MaxDate <> DateTime.MaxValue Then myEndDate = .MaxDate
                    If .MinDepth <> Double.MinValue Then myMinDepth = .MinDepth
                    If .MaxDepth <> Double.MaxValue Then myMaxDepth = .MaxDepth
                    If .MinWidth <> Double.MinValue Then myMinWidth = .MinWidth
                    If .MaxWidth <> Double.MaxValue Then myMaxWidth = .MaxWidth
                    For i As Integer = 1 To 4
                        Dim objListBox As ListBox = DirectCast(Choose(i, oFrm.lstCCodes, oFrm.lstLCodes, oFrm.lstSCodes, oFrm.lstQCodes), ListBox)
                        Dim myList As List(Of String) = DirectCast(Choose(i, .lstCCodes, .lstLCodes, .lstSCodes, .lstQCodes), List(Of String))
                        For x As Integer = 0 To objListBox.Items.Count - 1
                            ' A saved empty string stands for the "<null>" item, so that entry is
                            ' selected when "" is in the list.
                            If myList.Contains(If(CStr(objListBox.Items(x)) = "<null>", "", CStr(objListBox.Items(x)))) Then objListBox.SetSelected(x, True)
                        Next
                    Next
                End With
                With oFrm
                    .dtStart.Value = myStartDate
                    .dtEnd.Value = myEndDate
                    .txtDepthMin.Text = myMinDepth
                    .txtDepthMax.Text = myMaxDepth
                    .txtWidthMin.Text = myMinWidth
                    .txtWidthMax.Text = myMaxWidth
                End With

                ' remove hour glass
                Me.Cursor = Cursors.Default

                If oFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' A fresh object is built, and a field is written only when it differs from
                    ' the range taken from the data. Leaving a value at the data range therefore
                    ' stores no criterion for it.
                    MoreCriteria = New clsMoreCriteria

                    With oFrm
                        If .dtStart.Value <> myDataStartDate Then MoreCriteria.MinDate = .dtStart.Value
                        If .dtEnd.Value <> myDataEndDate Then MoreCriteria.MaxDate = .dtEnd.Value
                        ' Val turns the text into a number, and blank text stores nothing.
                        ' Example: data depth 0..12, user enters min 5 → MinDepth = 5; leaving 0 →
                        ' MinDepth stays unset.
                        If .txtDepthMin.Text <> "" AndAlso Val(.txtDepthMin.Text) <> myDataMinDepth Then MoreCriteria.MinDepth = Val(.txtDepthMin.Text)
                        If .txtDepthMax.Text <> "" AndAlso Val(.txtDepthMax.Text) <> myDataMaxDepth Then MoreCriteria.MaxDepth = Val(.txtDepthMax.Text)
                        If .txtWidthMin.Text <> "" AndAlso Val(.txtWidthMin.Text) <> myDataMinWidth Then MoreCriteria.MinWidth = Val(.txtWidthMin.Text)
                        If .txtWidthMax.Text <> "" AndAlso Val(.txtWidthMax.Text) <> myDataMaxWidth Then MoreCriteria.MaxWidth = Val(.txtWidthMax.Text)

                        With MoreCriteria
                            For i As Integer = 1 To 4

                                Dim objListBox As ListBox = DirectCast(Choose(i, oFrm.lstCCodes, oFrm.lstLCodes, oFrm.lstSCodes, oFrm.lstQCodes), ListBox)
                                Dim myList As List(Of String) = DirectCast(Choose(i, .lstCCodes, .lstLCodes, .lstSCodes, .lstQCodes), List(Of String))

                                myList.Clear()
                                ' Codes are saved only when some, but not all, items are selected.
                                ' Selecting all or none leaves the list empty, and the form next
                                ' opens with nothing selected.
                                If objListBox.SelectedItems.Count > 0 And objListBox.SelectedItems.Count < objListBox.Items.Count Then
                                    For Each strCode As String In objListBox.SelectedItems
                                        ' "<null>" is stored as "", the form the pre-selection
                                        ' loop above expects.
                                        myList.Add(IIf(strCode = "<null>", "", strCode))
                                    Next
                                End If
                            Next
                        End With
                    End With
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so it is released
                ' here.
                oFrm.Dispose()
            End With

            ' show additional criteria on screen
            ToolTip1.SetToolTip(btnCriteria, "Additional criteria: " & MoreCriteria.ToString)

        Catch ex As Exception
            ' The Finally block below restores the cursor even when a query throws.
            ErrorMsg("", ex)
        Finally
            ' remove hour glass
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub mnuFilter_Click(sender As System.Object, e As System.EventArgs) Handles mnuFilter.Click
        ' The owning ContextMenuStrip's SourceControl tells which list was right-clicked, and any
        ' list other than lstStations is treated as the parameter-code list.
        If DirectCast(DirectCast(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl Is lstStations Then
            btnStations.PerformClick()
        Else
            btnPCodes.PerformClick()
        End If
    End Sub

    Private Sub mnuSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuSelectAll.Click
        If DirectCast(DirectCast(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl Is lstStations Then
            ' Same routing as the filter menu, but it calls the select-all routines directly.
            SelectAllStations()
        Else
            SelectAllPCodes()
        End If
    End Sub

    Private Sub btnSegmentsFilter_Click(sender As Object, e As EventArgs) Handles btnStations.Click
        ' A Static local keeps this button's last filter text across clicks, separate from the
        ' parameter-code button's.
        Static myFilterString As String = ""
        FilterList(lstStations, OpenTables(lstFiles.SelectedIndex).GetStationTable(cboBranch.Text), myFilterString)
    End Sub

    Private Sub btnPCodesFilter_Click(sender As Object, e As EventArgs) Handles btnPCodes.Click
        Static myFilterString As String = ""
        With OpenTables(lstFiles.SelectedIndex)

            ' get array of parent types we are filtered on, so we can filter sub table
            Dim myTypeIDs As New List(Of String)
            For Each strStationCode As String In lstStations.SelectedItems
                ' Takes the part of each selected station item before " - " as its ID, so the
                ' parameter-code table is narrowed to those stations.
                myTypeIDs.Add(StringSplit(strStationCode, " - ", True, False)(0))
            Next

            ' get subtable from parent
            Dim dt As DataTable = .GetPCodeTable(myTypeIDs)
            FilterList(lstPCodes, dt, myFilterString)
        End With
    End Sub

    ''' <summary>
    ''' FilterString is ByRef so the caller's saved text changes only on OK. Cancel leaves both the
    ''' list and the text as they were.
    ''' </summary>
    Private Sub FilterList(lst As ListBox, dt As DataTable, ByRef FilterString As String)
        Dim myFilter As New frmFilter(dt)
        myFilter.FilterString = FilterString
        If myFilter.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            FilterString = myFilter.FilterString
            ' get data
            lst.BeginUpdate()
            lst.Items.Clear()
            ' The list is replaced, not merged, with the dialog's selection.
            lst.Items.AddRange(myFilter.SelectedItems.ToArray)
            lst.EndUpdate()
            ' The first item is selected so the form has a current station or code after
            ' filtering.
            If lst.Items.Count > 0 Then lst.SelectedIndex = 0
        End If
        myFilter.Dispose()
    End Sub


    Private Sub btnGIS_Click(sender As Object, e As EventArgs) Handles btnGIS.Click
        Try
            ' An open GIS window is brought forward instead of creating a second one.
            If GraphForm.GISForm IsNot Nothing Then
                GraphForm.GISForm.Activate()
            Else
                ' The GIS class is loaded at run time from the assembly file by type name, and
                ' Unwrap returns the object behind the handle.
                Dim oGIS As clsGIS = Activator.CreateInstanceFrom(
                "WRDBGISLib.dll",
                "WRDB.GIS.clsGIS").Unwrap
                oGIS.ShowGIS(Me, clsGIS.enumMode.GRAPH_SELECT_SEGMENTS, Nothing, "")
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtStations.Enter, txtPCodes.Enter
        ' BeginInvoke delays SelectAll until the Enter event and the mouse click finish. A direct
        ' call would be undone when the click places the caret.
        BeginInvoke(Sub() DirectCast(sender, TextBox).SelectAll())
    End Sub

    Private Sub txtStations_TextChanged(sender As Object, e As EventArgs) Handles txtStations.TextChanged
        ' Every edit of the text refills the list, and the next handler does the same for
        ' parameter codes.
        FillStationList()
    End Sub


    Private Sub txtPCodes_TextChanged(sender As Object, e As EventArgs) Handles txtPCodes.TextChanged
        FillPCodeList()
    End Sub

End Class
