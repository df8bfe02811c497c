''' <summary>
''' Shows the data of a graph tab, or lets the user edit a table of values.
''' </summary>
Public Class frmTable

    ''' <summary>
    ''' Shows the data of the series on the given graph tab.
    ''' </summary>
    Friend Sub SetGraphTab(ByVal GraphTab As clsGraphTab)
        Me.GraphTab = GraphTab
        Refresh()
    End Sub

    ''' <summary>
    ''' The tab shown (Nothing while a table is edited).
    ''' </summary>
    Private GraphTab As clsGraphTab

    ''' <summary>
    ''' Refills the grid from the tab's series, as the graph asks after every change: an X and a Y
    ''' column per series (dates in the program's date format), row i holding point i of each.
    ''' </summary>
    Public Overrides Sub Refresh()
        If GraphTab IsNot Nothing Then
            Dim dt As New DataTable
            Dim IsDate As Boolean = GraphTab.Zed.GraphPane.XAxis.Type = ZedGraph.AxisType.Date
            For i As Integer = 0 To GraphTab.Series.Count - 1
                Dim Name As String = (i + 1) & ". " & GraphTab.Series(i).Label
                dt.Columns.Add(Name & " X", If(IsDate, GetType(String), GetType(Double)))
                dt.Columns.Add(Name & " Y", GetType(Double))
                Dim Points As ZedGraph.IPointList = GraphTab.Series(i).ZedCurve.Points
                For j As Integer = 0 To Points.Count - 1
                    If j = dt.Rows.Count Then dt.Rows.Add()
                    If Points(j).IsInvalid Then Continue For
                    dt.Rows(j)(2 * i) = If(IsDate, ZedGraph.XDate.XLDateToDateTime(Points(j).X).ToString(MyDateTimeFormat), Points(j).X)
                    dt.Rows(j)(2 * i + 1) = Points(j).Y
                Next
            Next
            dgTable.DataSource = dt
        End If
        MyBase.Refresh()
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
