''' <summary>
''' Picks one item (or several) from the list lstItems that the caller fills.
''' </summary>
Public Class frmSelect

    ''' <param name="MultiSelect">If true, several items may be selected</param>
    Friend Sub New(ByVal MultiSelect As Boolean)
        InitializeComponent()
        lstItems.SelectionMode = If(MultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
    End Sub

End Class
