''' <summary>
''' Picks the two series that a calculated series is made of.
''' </summary>
Public Class frmSelect2Series

#Region " Control events "
    ''' <summary>
    ''' Starts with the first and second series chosen, so that OK always has two.
    ''' </summary>
    Private Sub frmSelect2Series_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            lstSeries1.SelectedIndex = 0
            lstSeries2.SelectedIndex = 1
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
