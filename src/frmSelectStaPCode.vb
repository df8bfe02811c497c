''' <summary>
''' Asks which stations and parameters get a graph tab each, and how those tabs are dressed.
''' </summary>
Public Class frmSelectStaPCode

#Region " Form and control events "
    Private Sub frmSelectStaPCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboGraphType.SelectedIndex = 0
    End Sub

    Private Sub btnParm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParmAll.Click, btnParmNone.Click
        Try
            For i As Integer = 0 To chkParameter.Items.Count - 1
                chkParameter.SetItemChecked(i, sender Is btnParmAll)
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
