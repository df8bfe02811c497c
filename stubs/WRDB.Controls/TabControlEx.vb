' Stand-in for the maker's controls library (WRDB.Controls.TabControlEx): a tab control whose tab
' headers can be hidden.
Namespace Global.WRDB.Controls

    ''' <summary>
    ''' TabControl with HideTabs, which shrinks the tab headers away and shows the pages only.
    ''' </summary>
    Public Class TabControlEx
        Inherits TabControl

        Private blnHideTabs As Boolean
        Private szItem As Size

        Public Property HideTabs As Boolean
            Get
                Return blnHideTabs
            End Get
            Set(ByVal value As Boolean)
                If value = blnHideTabs Then Return
                blnHideTabs = value
                If value Then szItem = ItemSize
                Appearance = If(value, TabAppearance.FlatButtons, TabAppearance.Normal)
                SizeMode = If(value, TabSizeMode.Fixed, TabSizeMode.Normal)
                ItemSize = If(value, New Size(0, 1), szItem)
            End Set
        End Property

        Private Reselecting As Boolean

        ''' <summary>
        ''' Shows the selected page: a page inserted at or before the selected index takes that
        ''' index, so it must be the one on show. The index is moved away and back without raising
        ''' events.
        ''' </summary>
        Private Sub ShowSelectedPage()
            Dim i As Integer = SelectedIndex
            If TabCount < 2 OrElse i < 0 OrElse Not IsHandleCreated Then Return
            Reselecting = True
            SelectedIndex = If(i = 0, 1, 0)
            SelectedIndex = i
            Reselecting = False
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' The page takes its place in the list only after this event, so the check waits.
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf ShowSelectedPage))
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Not Reselecting Then MyBase.OnSelectedIndexChanged(e)
        End Sub

        Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
            Return New PageCollection(Me)
        End Function

        ''' <summary>
        ''' The pages: removing the selected one selects the first page and raises SelectedIndexChanged,
        ''' as on Windows (under Mono the index stays, now on the next page, and nothing is raised).
        ''' </summary>
        Private Class PageCollection
            Inherits TabControl.ControlCollection

            Public Sub New(ByVal owner As TabControlEx)
                MyBase.New(owner)
            End Sub

            Public Overrides Sub Remove(ByVal value As Control)
                Dim tc As TabControlEx = Owner
                Dim WasSelected As Boolean = value IsNot Nothing AndAlso value Is tc.SelectedTab
                MyBase.Remove(value)
                If Not WasSelected OrElse Count = 0 Then Return
                If tc.SelectedIndex = 0 Then tc.OnSelectedIndexChanged(EventArgs.Empty) Else tc.SelectedIndex = 0
            End Sub

        End Class

    End Class

End Namespace
