' Stand-in for the maker's controls library (WRDB.Controls.ToolStripEx): a tool strip that can take
' the first click while its form is inactive.
Namespace Global.WRDB.Controls

    ''' <summary>
    ''' ToolStrip whose buttons respond to the click that also activates the form (ClickThrough).
    ''' </summary>
    Public Class ToolStripEx
        Inherits ToolStrip

        Private Const WM_MOUSEACTIVATE As Integer = &H21, MA_ACTIVATE As Integer = 1, MA_ACTIVATEANDEAT As Integer = 2

        Public Property ClickThrough As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Private ClickedItem As ToolStripItem

        ''' <summary>
        ''' A button's PerformClick raises ItemClicked as a mouse click does (under Mono it raises
        ''' only Click; a mouse click raises ItemClicked first).
        ''' </summary>
        Protected Overrides Sub OnItemAdded(ByVal e As ToolStripItemEventArgs)
            MyBase.OnItemAdded(e)
            If Type.GetType("Mono.Runtime") IsNot Nothing Then AddHandler e.Item.Click, AddressOf Item_Click
        End Sub

        Protected Overrides Sub OnItemClicked(ByVal e As ToolStripItemClickedEventArgs)
            ClickedItem = e.ClickedItem
            MyBase.OnItemClicked(e)
        End Sub

        Private Sub Item_Click(ByVal sender As Object, ByVal e As EventArgs)
            If sender IsNot ClickedItem Then OnItemClicked(New ToolStripItemClickedEventArgs(sender))
            ClickedItem = Nothing
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            If ClickThrough AndAlso m.Msg = WM_MOUSEACTIVATE AndAlso m.Result = New IntPtr(MA_ACTIVATEANDEAT) Then m.Result = New IntPtr(MA_ACTIVATE)
        End Sub

    End Class

End Namespace
