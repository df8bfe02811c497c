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
                   Dim Opened As New HashSet(Of Form)
                   UI.DialogHandler = Function(f)
                                          If Not TypeOf f Is frmSeries Then Return False
                                          Dim fs As frmSeries = f
                                          If fs.lblRefreshing.Visible OrElse Application.OpenForms.Cast(Of Form).Any(Function(o) o.Modal AndAlso o.Visible AndAlso o IsNot fs) Then Return True
                                          If Opened.Add(f) Then fs.BeginInvoke(New Action(AddressOf fs.btnClose.PerformClick))
                                          Return True
                                      End Function
                   frm.mnuToolsManage.PerformClick()
                   Assert.Equal(1, Opened.Count)
                   frm.Close()
               End Sub)
    End Sub

End Class
