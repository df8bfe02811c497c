''' <summary>
''' Lists the open tables so that the user can pick the ones to close (or one to replace or use).
''' </summary>
Public Class frmClose

#Region " Control events "
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Try
            For i As Integer = 0 To lstTables.Items.Count - 1
                lstTables.SetSelected(i, True)
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
