''' <summary>
''' Changes the date and time shown by the current animation step.
''' </summary>
Public Class frmSelectDate

#Region " Control events "
    Private Sub frmSelectDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dtDate.Format = DateTimePickerFormat.Custom
        dtDate.CustomFormat = MyDateTimeFormat()
        ' The picker's value is set only when the animation time is not earlier than the picker's
        ' MinDate; otherwise the picker keeps its own value.
        If ActiveGraphTab.AnimationInfo.DateTime >= dtDate.MinDate Then dtDate.Value = ActiveGraphTab.AnimationInfo.DateTime
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            With ActiveGraphTab()
                ' Only the date and time change; the tab's current time window is passed back
                ' unchanged, and the title and graph are then redrawn.
                .SetSeriesDateTime(dtDate.Value, .AnimationInfo.TimeWindow)
                .SetGraphTitle()
                .Zed.Refresh()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
