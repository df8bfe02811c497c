''' <summary>
''' Statistics of the series on the active graph tab, as a tree.
''' </summary>
Public Class frmStats

#Region " Form and menu events "
    Private Sub frmStats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Throw New NotImplementedException("issue K1")
    End Sub

    Private Sub mnuNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotes.Click
        Throw New NotImplementedException("issue K1")
    End Sub
#End Region

End Class
