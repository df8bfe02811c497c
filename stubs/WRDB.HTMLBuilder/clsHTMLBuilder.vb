' Stand-in for the maker's HTML library (WRDB.HTMLBuilder.clsHTMLBuilder): builds a plain HTML page
' of headings and tables, in the font size given in points.
Namespace Global.WRDB.HTMLBuilder

    Public Class clsHTMLBuilder

        ''' <summary>Font sizes; the value is the size in points.</summary>
        Public Enum enumFontSize
            Points_16 = 16
        End Enum

        Private ReadOnly sb As New Text.StringBuilder

        Public Sub New(ByVal FontSize As enumFontSize)
            sb.AppendFormat("<html><head><style>body,table {{font-family:Arial;font-size:{0}pt}} td,th {{border:1px solid gray;padding:2px 6px}} table {{border-collapse:collapse}}</style></head><body>", CInt(FontSize))
        End Sub

        Public Sub AppendHeading(ByVal Text As String)
            sb.AppendFormat("<h3>{0}</h3>", Net.WebUtility.HtmlEncode(Text))
        End Sub

        ''' <summary>
        ''' A table whose first row is the heading.
        ''' </summary>
        Public Sub AppendTable(ByVal Rows As List(Of String()))
            sb.Append("<table>")
            For i As Integer = 0 To Rows.Count - 1
                Dim Tag As String = If(i = 0, "th", "td")
                sb.Append("<tr>" & String.Concat(Rows(i).Select(Function(c) String.Format("<{0}>{1}</{0}>", Tag, Net.WebUtility.HtmlEncode(c)))) & "</tr>")
            Next
            sb.Append("</table>")
        End Sub

        Public Overrides Function ToString() As String
            Return sb.ToString & "</body></html>"
        End Function

    End Class

End Namespace
