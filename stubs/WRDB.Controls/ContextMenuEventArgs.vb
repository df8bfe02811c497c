' Stand-in for the maker's controls library (WRDB.Controls.ContextMenuEventArgs): the arguments of
' DGVEditor.AfterContextMenu.
Namespace Global.WRDB.Controls

    ''' <summary>
    ''' Tells which context-menu command has just been run.
    ''' </summary>
    Public Class ContextMenuEventArgs
        Inherits EventArgs

        Public Enum ContextMenuTypeEnum
            DeletePoint
            ''' <summary>Values were pasted into the selected cells.</summary>
            Pan
            ClearArea
        End Enum

        Public Property ContextMenuType As ContextMenuTypeEnum

    End Class

End Namespace
