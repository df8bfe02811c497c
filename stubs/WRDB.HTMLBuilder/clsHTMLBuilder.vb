' Stand-in for the maker's HTML library (WRDB.HTMLBuilder.clsHTMLBuilder): only its font sizes are
' used.
Namespace Global.WRDB.HTMLBuilder

    Public Class clsHTMLBuilder

        Public Enum enumFontSize
            Points_16
        End Enum

    End Class

End Namespace
