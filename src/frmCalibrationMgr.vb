''' <summary>
''' Manages the calibration datasets made from the open tables: each is an open table of type
''' Calibration, made and edited in frmCalibration.
''' </summary>
Public Class frmCalibrationMgr

    ''' <summary>
    ''' True once any calibration dataset has been changed.
    ''' </summary>
    Friend Property HasChanged As Boolean

#Region " Form and control events "
    Private Sub frmCalibrationMgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillList()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Dim Name As String = InputBox("Name of the new calibration dataset:", Text, "Calibration" & (Tables.Count + 1)).Trim.Replace("|", "")
            If Name = "" Then Return
            If Tables.Any(Function(t) t.Calibration.Name = Name) Then
                WarningMsg("A calibration dataset named {0} already exists.", Name)
                Return
            End If
            Edit(New clsTable, New clsCalibration(Name))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, lstDatasets.DoubleClick
        Try
            If lstDatasets.SelectedIndex = -1 Then Return
            Dim tbl As clsTable = Tables(lstDatasets.SelectedIndex)
            ' a copy is edited, so that Cancel leaves the dataset as it was
            Dim ini As New IniFile.clsIniFile("", True)
            tbl.Calibration.SaveSettings(ini, "Copy")
            Dim Calib As New clsCalibration("")
            Calib.LoadSettings(ini, "Copy")
            Edit(tbl, Calib)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If lstDatasets.SelectedIndex = -1 Then Return
            Dim tbl As clsTable = Tables(lstDatasets.SelectedIndex)
            For Each tp As TabPage In GraphForm.TabGraph.TabPages
                Dim gt As clsGraphTab = TryCast(tp.Tag, clsGraphTab)
                If gt Is Nothing Then Continue For
                For Each s As clsSeries In gt.Series.Where(Function(o) o.Table Is tbl).ToList
                    s.RemoveZedCurve()
                    gt.Series.Remove(s)
                Next
            Next
            OpenTables.Remove(tbl)
            tbl.Dispose()
            HasChanged = True
            FillList()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the statistics report of the selected dataset (else of all) to an HTML file in the
    ''' temporary folder and opens it.
    ''' </summary>
    Private Sub btnStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStats.Click
        Try
            Dim Sel As List(Of clsTable) = If(lstDatasets.SelectedIndex = -1, Tables, New List(Of clsTable) From {Tables(lstDatasets.SelectedIndex)})
            If Sel.Count = 0 Then Return
            ReportFile = IO.Path.Combine(IO.Path.GetTempPath, "Calibration Report.html")
            IO.File.WriteAllText(ReportFile, String.Concat(Sel.Select(Function(t) t.Calibration.CreateReport(New List(Of String) From {""}, New List(Of String), clsCalibration.enumReportStyle.Detailed, 10))))
            Process.Start(ReportFile)
        Catch ex As Exception
            ErrorMsg("The report could not be shown: " & ReportFile, ex)
        End Try
    End Sub
#End Region

#Region " Helpers "
    ''' <summary>The file of the last report.</summary>
    Friend Property ReportFile As String

    ''' <summary>The open calibration tables, as the list shows them.</summary>
    Private Function Tables() As List(Of clsTable)
        Return OpenTables.Where(Function(t) t.TableType = clsTable.enumTableType.Calibration).ToList
    End Function

    Private Sub FillList()
        lstDatasets.Items.Clear()
        lstDatasets.Items.AddRange(Tables.Select(Function(t) t.Calibration.Name).ToArray)
        If lstDatasets.Items.Count > 0 Then lstDatasets.SelectedIndex = 0
        btnEdit.Enabled = lstDatasets.Items.Count > 0
        btnRemove.Enabled = btnEdit.Enabled
        btnStats.Enabled = btnEdit.Enabled
    End Sub

    ''' <summary>
    ''' Edits the calibration in frmCalibration; on OK it (re)makes the table of it, opened if new.
    ''' </summary>
    Private Sub Edit(ByVal tbl As clsTable, ByVal Calib As clsCalibration)
        Using frm As New frmCalibration(Calib)
            If frm.ShowDialog(Me) <> DialogResult.OK OrElse Not tbl.CreateCalibrationTable(frm.Calibration) Then Return
        End Using
        If Not OpenTables.Contains(tbl) Then OpenTables.Add(tbl)
        HasChanged = True
        FillList()
    End Sub
#End Region

End Class
