''' <summary>
''' Lets the user choose which items of the main toolbar are shown; the choice is kept in the registry.
''' </summary>
Public Class frmToolbar

    ''' <summary>
    ''' Registry section holding one shown flag per toolbar item name.
    ''' </summary>
    Private Const SECTIONNAME As String = "Toolbar"

    ''' <summary>
    ''' The toolbar items, in the order of chkItems.
    ''' </summary>
    Private ReadOnly ToolItems As New List(Of ToolStripItem)

    ''' <summary>
    ''' Lists the items of the toolbar (less separators), ticked if shown. Available is the item's own
    ''' setting; Visible also reads False while the toolbar itself is hidden.
    ''' </summary>
    Friend Sub New(ByVal ts As ToolStrip)
        InitializeComponent()
        For Each item As ToolStripItem In ts.Items
            If TypeOf item Is ToolStripSeparator Then Continue For
            ToolItems.Add(item)
            chkItems.Items.Add(If(item.Text <> "", item.Text, item.ToolTipText), item.Available)
        Next
    End Sub

    ''' <summary>
    ''' Restores which items of the toolbar are shown; an item never saved keeps its present state.
    ''' </summary>
    Friend Shared Sub GetToolbarSettings(ByVal ts As ToolStrip)
        For Each item As ToolStripItem In ts.Items
            If item.Name <> "" Then item.Available = CBool(GetSetting(REGAPP, SECTIONNAME, item.Name, CStr(item.Available)))
        Next
    End Sub

#Region " Control events "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            For i As Integer = 0 To ToolItems.Count - 1
                ToolItems(i).Available = chkItems.GetItemChecked(i)
                SaveSetting(REGAPP, SECTIONNAME, ToolItems(i).Name, CStr(ToolItems(i).Available))
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
