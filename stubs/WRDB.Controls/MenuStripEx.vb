' Stand-in for the maker's controls library (WRDB.Controls.MenuStripEx): a menu strip that can take
' the first click while its form is inactive.
Namespace Global.WRDB.Controls

    ''' <summary>
    ''' MenuStrip whose items respond to the click that also activates the form (ClickThrough).
    ''' </summary>
    Public Class MenuStripEx
        Inherits MenuStrip

        Private Const WM_MOUSEACTIVATE As Integer = &H21, MA_ACTIVATE As Integer = 1, MA_ACTIVATEANDEAT As Integer = 2

        Public Property ClickThrough As Boolean

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            If ClickThrough AndAlso m.Msg = WM_MOUSEACTIVATE AndAlso m.Result = New IntPtr(MA_ACTIVATEANDEAT) Then m.Result = New IntPtr(MA_ACTIVATE)
        End Sub

    End Class

End Namespace
