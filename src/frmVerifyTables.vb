''' <summary>
''' Lets the user check, and correct, where the tables named in a graph file are found.
''' </summary>
Public Class frmVerifyTables

#Region " Control events "
    ''' <summary>
    ''' Column 9 holds the Browse... buttons that LoadSettings adds. A file picked for a file-based
    ''' table becomes its DataSource (and TableFile for a Folder table); the shown location and
    ''' Found follow, and the old relative path is dropped.
    ''' </summary>
    Private Sub dgTables_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTables.CellContentClick
        Try
            If e.ColumnIndex <> 9 OrElse e.RowIndex < 0 Then Exit Sub
            Dim Row As DataGridViewRow = dgTables.Rows(e.RowIndex)
            Dim TableType As clsTable.enumTableType = CType(Row.Cells(0).Value, clsTable.enumTableType)
            Select Case TableType
                Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6, clsTable.enumTableType.Database, clsTable.enumTableType.External
                    Exit Sub
            End Select
            Using dlg As New OpenFileDialog
                dlg.Title = "Locate " & CStr(Row.Cells(7).Value)
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Dim Dir As String = IO.Path.GetDirectoryName(dlg.FileName), File As String = IO.Path.GetFileName(dlg.FileName)
                Row.Cells(1).Value = ""
                Row.Cells(2).Value = If(TableType = clsTable.enumTableType.Folder, Dir, dlg.FileName)
                Row.Cells(6).Value = If(TableType = clsTable.enumTableType.BMD Or TableType = clsTable.enumTableType.BMD2, Dir, Row.Cells(2).Value)
                If TableType = clsTable.enumTableType.Folder Then Row.Cells(4).Value = File
                If TableType <> clsTable.enumTableType.DatabaseFile And TableType <> clsTable.enumTableType.WRDBData Then Row.Cells(7).Value = File
                Row.Cells(8).Value = True
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
