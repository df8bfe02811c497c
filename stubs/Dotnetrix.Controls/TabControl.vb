' Stand-in for the third-party Dotnetrix.Controls.TabControl (not on NuGet): only the members of
' the standard TabControl are used.
Namespace Global.Dotnetrix.Controls

    Public Class TabControl
        Inherits Global.System.Windows.Forms.TabControl
    End Class

End Namespace
