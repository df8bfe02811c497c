' Stand-in for the maker's controls library (WRDB.Controls.VisualStyles): drawing styles of
' CollapsibleSplitter.
Namespace Global.WRDB.Controls

    Public Enum VisualStyles
        Professional
    End Enum

End Namespace
