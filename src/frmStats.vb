''' <summary>
''' Statistics of the series on the active graph tab, as a tree.
''' </summary>
Public Class frmStats

#Region " Form and menu events "
    Private Sub frmStats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A window the user closed is not shown again: View > Statistics makes a new one.
    ''' </summary>
    Private Sub frmStats_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If StatsForm Is Me Then StatsForm = Nothing
    End Sub

    ''' <summary>
    ''' Appends the selected series' statistics to the active tab's graph note.
    ''' </summary>
    Private Sub mnuNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotes.Click
        Try
            Dim n As TreeNode = tvStats.SelectedNode
            If n Is Nothing Then Exit Sub
            If n.Parent IsNot Nothing Then n = n.Parent
            Dim Lines As New List(Of String) From {n.Text}
            For Each c As TreeNode In n.Nodes
                Lines.Add(c.Text)
                For Each g As TreeNode In c.Nodes
                    Lines.Add(g.Text)
                Next
            Next
            With ActiveGraphTab.GraphOptions
                .NoteText = If(.NoteText = "", "", .NoteText & "\n") & String.Join("\n", Lines)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A right click selects the node it falls on, so the menu acts on that series.
    ''' </summary>
    Private Sub tvStats_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tvStats.NodeMouseClick
        tvStats.SelectedNode = e.Node
    End Sub
#End Region

    ''' <summary>
    ''' Refills the tree from the active tab, as the graph asks after every change: a node per
    ''' series holding the count, minimum, maximum, mean, median and standard deviation of the data
    ''' values it graphs (not the points of bars, outlines or boxes), and with several series a summary node
    ''' holding them all.
    ''' </summary>
    Public Overrides Sub Refresh()
        tvStats.Nodes.Clear()
        If ActiveGraphTab() IsNot Nothing Then
            For Each s As clsSeries In ActiveGraphTab.Series
                Dim v As New List(Of Double)
                ' A calculated series cloned from another holds that series' values but points of its own.
                If s.DataValues.Count > 0 And Not s.IsCalc Then
                    v.AddRange(s.DataValues)
                Else
                    For i As Integer = 0 To s.ZedCurve.Points.Count - 1
                        If Not s.ZedCurve.Points(i).IsInvalid Then v.Add(s.ZedCurve.Points(i).Y)
                    Next
                End If
                v.Sort()
                Dim n As TreeNode = tvStats.Nodes.Add(s.Label)
                n.Nodes.Add("Count: " & v.Count)
                If v.Count > 0 Then
                    Dim Mean As Double = v.Average
                    n.Nodes.Add("Minimum: " & v(0).ToString("G6"))
                    n.Nodes.Add("Maximum: " & v(v.Count - 1).ToString("G6"))
                    n.Nodes.Add("Mean: " & Mean.ToString("G6"))
                    n.Nodes.Add("Median: " & ((v((v.Count - 1) \ 2) + v(v.Count \ 2)) / 2).ToString("G6"))
                    n.Nodes.Add("Standard deviation: " & If(v.Count > 1, Math.Sqrt(v.Sum(Function(x) (x - Mean) ^ 2) / (v.Count - 1)), 0).ToString("G6"))
                End If
            Next
            If tvStats.Nodes.Count > 1 Then
                Dim Summary As TreeNode = tvStats.Nodes.Add("Summary for All Series")
                For Each n As TreeNode In tvStats.Nodes
                    If n IsNot Summary Then Summary.Nodes.Add(CType(n.Clone, TreeNode))
                Next
            End If
            tvStats.ExpandAll()
        End If
        MyBase.Refresh()
    End Sub

End Class
