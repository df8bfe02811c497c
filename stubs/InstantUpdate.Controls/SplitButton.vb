' Stand-in for the third-party InstantUpdate.Controls.SplitButton (not on NuGet): a button whose
' arrow part opens SplitMenuStrip; it behaves as WRDB.Controls.SplitButton.
Namespace Global.InstantUpdate.Controls

    Public Class SplitButton
        Inherits Global.WRDB.Controls.SplitButton
    End Class

End Namespace
