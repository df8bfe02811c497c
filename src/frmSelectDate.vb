''' <summary>
''' Changes the date and time shown by the current animation step.
''' </summary>
Public Class frmSelectDate

#Region " Control events "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Throw New NotImplementedException("issue D")
    End Sub
#End Region

End Class
