''' <summary>
''' Lets the user check, and correct, where the tables named in a graph file are found.
''' </summary>
Public Class frmVerifyTables

#Region " Control events "
    ''' <summary>
    ''' Column 9 holds the Browse... buttons that LoadSettings adds.
    ''' </summary>
    Private Sub dgTables_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTables.CellContentClick
        If e.ColumnIndex = 9 AndAlso e.RowIndex >= 0 Then Throw New NotImplementedException("issue F")
    End Sub
#End Region

End Class
