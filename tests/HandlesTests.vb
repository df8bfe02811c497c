''' <summary>
''' The joined handlers: View > Properties, Tools > Manage Series and the series manager's Close
''' button reach their jobs.
''' </summary>
Public Class HandlesTests

    <Fact>
    Public Sub MenusAndSeriesManagerReachTheirHandlers()
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   UI.DoEvents()
                   ' View > Properties shows or hides the properties panel.
                   Dim Collapsed As Boolean = frm.splitMain.IsCollapsed
                   frm.mnuViewProperties.PerformClick()
                   Assert.NotEqual(Collapsed, frm.splitMain.IsCollapsed)
                   ' Tools > Manage Series opens the series manager; its Close button closes it.
                   Dim Opened As Integer = 0
                   UI.DialogHandler = Function(f)
                                          If Not TypeOf f Is frmSeries Then Return False
                                          Opened += 1
                                          If Opened > 1 Then Return False
                                          DirectCast(f, frmSeries).btnClose.PerformClick()
                                          Return True
                                      End Function
                   frm.mnuToolsManage.PerformClick()
                   Assert.Equal(1, Opened)
                   Assert.Empty(UI.Messages)
                   frm.Close()
               End Sub)
    End Sub

End Class
