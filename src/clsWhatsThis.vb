''' <summary>
''' The context-help mode of a form (What's This?): the next left click raises HelpRequested on the
''' control clicked, and on its parents until one handles it, in place of the click, so the
''' control's HelpProvider help string shows.
''' </summary>
Friend Class clsWhatsThis
    Implements IMessageFilter

    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private ReadOnly frm As Form

    Friend Sub New(ByVal HelpForm As Form)
        frm = HelpForm
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg <> WM_LBUTTONDOWN Then Return False
        Application.RemoveMessageFilter(Me)
        frm.Cursor = Cursors.Default
        Dim hlp As New HelpEventArgs(Control.MousePosition)
        Dim ctl As Control = Control.FromChildHandle(m.HWnd)
        Do Until ctl Is Nothing OrElse hlp.Handled
            ' OnHelpRequested is protected; Windows raises it through WM_HELP, which is not sent here.
            GetType(Control).GetMethod("OnHelpRequested", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {hlp})
            ctl = ctl.Parent
        Loop
        Return True
    End Function

End Class
