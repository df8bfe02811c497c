' Stand-in for the maker's controls library (WRDB.Controls.SplitButton): a button with a drop-down
' arrow at its right end that opens a menu.
Namespace Global.WRDB.Controls

    ''' <summary>
    ''' Button that shows SplitMenuStrip when pressed on its arrow part and clicks as usual elsewhere.
    ''' </summary>
    Public Class SplitButton
        Inherits Button

        Private Const SPLIT_WIDTH As Integer = 16

        Public Property SplitMenu As ContextMenu
        Public Property SplitMenuStrip As ContextMenuStrip

        Protected Overrides Sub OnMouseDown(ByVal mevent As MouseEventArgs)
            If SplitMenuStrip IsNot Nothing AndAlso mevent.X >= Width - SPLIT_WIDTH Then
                SplitMenuStrip.Show(Me, 0, Height)
                Capture = False ' under Mono the button clicks on the mouse-up that ends its capture
            Else
                MyBase.OnMouseDown(mevent)
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            If SplitMenuStrip Is Nothing Then Return
            Dim x As Integer = Width - SPLIT_WIDTH + 4, y As Integer = Height \ 2 - 2
            pevent.Graphics.FillPolygon(If(Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText),
                                        {New Point(x, y), New Point(x + 7, y), New Point(x + 3, y + 4)})
        End Sub

    End Class

End Namespace
