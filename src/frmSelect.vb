''' <summary>
''' Picks one item (or several) from the list lstItems that the caller fills.
''' </summary>
Public Class frmSelect

    ''' <param name="MultiSelect">If true, several items may be selected</param>
    Friend Sub New(ByVal MultiSelect As Boolean)
        InitializeComponent()
        lstItems.SelectionMode = If(MultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
    End Sub

    ''' <summary>
    ''' OK needs a chosen item; a double-click chooses and closes.
    ''' </summary>
    Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstItems.SelectedIndexChanged, Me.Load
        btnOK.Enabled = lstItems.SelectedIndex <> -1
    End Sub

    Private Sub lstItems_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstItems.DoubleClick
        If btnOK.Enabled Then btnOK.PerformClick()
    End Sub

End Class
