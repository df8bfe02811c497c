' Keeps the simulation lists on the calibration form in step with the user's filters. FilterList
' passes a filter expression into a filter dialog built on a DataTable and, on OK, returns the
' edited expression and refills a checked list. The two text handlers rebuild the station and
' parameter checklists from the open table named in cboTableSim.
Imports System.Collections.Generic
Imports ZedGraph
Imports ZedGraph.CurveItem

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FilterString is ByRef, so the caller's expression changes only on OK; on cancel, both it and
    ''' the list stay as they were.
    ''' </summary>
    Private Sub FilterList(lst As CheckedListBox, dt As DataTable, ByRef FilterString As String)
        Dim f As New DataSource.frmFilter(dt)
        With f
            .FilterString = FilterString ' string - this property holds the filter expression
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                FilterString = .FilterString ' string - this property holds the filter expression

                With lst
                    .BeginUpdate()
                    .Items.Clear()
                    .Items.AddRange(f.SelectedItems.ToArray)
                    .EndUpdate()
                End With
            End If
            .Dispose()
        End With
    End Sub

    Private Sub txt_Enter(sender As Object, e As System.EventArgs) Handles txtVariables.Enter, txtSegments.Enter
        ' BeginInvoke defers SelectAll until the Enter event has finished.
        BeginInvoke(New Action(Sub() CType(sender, TextBox).SelectAll()))
    End Sub
    Private Sub txtSegments_TextChanged(sender As Object, e As EventArgs) Handles txtSegments.TextChanged


        With chkStationsSim
            ' Cleared first, so each edit rebuilds the list; it stays empty if no open table
            ' matches.
            .Items.Clear()
        End With

        For Each tb As clsTable In OpenTables
            If tb.TableName = cboTableSim.Text Then
                For Each s As String In tb.GetStationList("")
                    ' Both sides are uppercased so case is ignored, and the typed text is wrapped
                    ' in asterisks, so "abc" becomes "*ABC*".
                    If MatchesPattern(s.ToUpper, "*" & txtSegments.Text.ToUpper & "*") Then
                        chkStationsSim.Items.Add(s)
                    End If
                Next
                ' Only the first table with that name is used.
                Exit For
            End If
        Next
    End Sub
    Private Sub txtVariables_TextChanged(sender As Object, e As EventArgs) Handles txtVariables.TextChanged
        With chkParmsSim
            .Items.Clear()
        End With

        For Each tb As clsTable In OpenTables
            If tb.TableName = cboTableSim.Text Then
                For Each s As String In tb.GetPCodeList("")
                    If MatchesPattern(s.ToUpper, "*" & txtVariables.Text.ToUpper & "*") Then
                        chkParmsSim.Items.Add(s)
                    End If
                Next
                Exit For
            End If
        Next
    End Sub

End Class
