''' <summary>
''' Shows the data of a graph tab, or lets the user edit a table of values.
''' </summary>
Public Class frmTable

    ''' <summary>
    ''' Shows the data of the series on the given graph tab.
    ''' </summary>
    Friend Sub SetGraphTab(ByVal GraphTab As clsGraphTab)
        Throw New NotImplementedException("issue K1")
    End Sub

    ''' <summary>
    ''' Shows the given table for editing.
    ''' </summary>
    Friend Sub SetDataTable(ByVal dt As DataTable)
        dgTable.DataSource = dt
    End Sub

#Region " Control events "
    ''' <summary>
    ''' Shown modeless, the form is not closed by the buttons' DialogResult.
    ''' </summary>
    Private Sub btnOKCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, btnCancel.Click
        If Not Modal Then Close()
    End Sub
#End Region

End Class
