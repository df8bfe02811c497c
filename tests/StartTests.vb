''' <summary>
''' The program's start: the main window loads with one empty time-series graph tab.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithOneTimeSeriesTab()
        UI.Run(Sub()
                   Dim frm As New frmGraph
                   frm.Show()
                   UI.DoEvents()
                   Assert.Empty(UI.Messages)
                   ' One graph tab and the "New..." tab.
                   Assert.Equal(2, frm.TabGraph.TabCount)
                   Assert.Equal(enumGraphType.TimeSeries, frm.ActiveGraphTab.GraphType)
                   Assert.Equal("Graph 1", frm.TabGraph.TabPages(0).Text)
                   Assert.True(frm.ActiveGraphTab.Zed.Visible)
                   frm.Close()
               End Sub)
    End Sub

End Class
