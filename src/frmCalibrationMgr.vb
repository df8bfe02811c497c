''' <summary>
''' Manages the calibration datasets made from the open tables.
''' </summary>
Public Class frmCalibrationMgr

    ''' <summary>
    ''' True once any calibration dataset has been changed.
    ''' </summary>
    Friend Property HasChanged As Boolean

#Region " Form and control events "
    Private Sub frmCalibrationMgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Throw New NotImplementedException("issue L")
    End Sub

    Private Sub btnStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStats.Click
        Throw New NotImplementedException("issue L")
    End Sub
#End Region

End Class
