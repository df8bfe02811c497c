' Stand-in for the maker's Word library (WRDB.MSWord.clsWord): puts pictures into a document.
' Without Word, the document is a Rich Text Format file (which Word opens): each picture is
' added at its end as an embedded JPEG (\pict\jpegblip, sized by its resolution, else 96 dpi)
' followed by its caption in a paragraph of its own.
Namespace Global.WRDB.MSWord

    Public Class clsWord

        Private DocumentName As String

        ''' <summary>
        ''' Lets the user choose the document (a new or an existing .rtf file); False if cancelled.
        ''' </summary>
        Public Function SelectDocument() As Boolean
            Using dlg As New SaveFileDialog With {.Title = "Select Word Document", .Filter = "Rich Text Format (*.rtf)|*.rtf", .DefaultExt = ".rtf", .OverwritePrompt = False}
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                DocumentName = dlg.FileName
            End Using
            Return True
        End Function

        ''' <summary>
        ''' Adds the JPEG picture and its caption at the end of the document.
        ''' </summary>
        Public Sub InsertImage(ByVal FileName As String, ByVal Caption As String)
            Dim Doc As String = "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}}"
            If IO.File.Exists(DocumentName) Then Doc = IO.File.ReadAllText(DocumentName)
            Dim Pict As String
            Using img As Image = Image.FromFile(FileName)
                ' a JPEG without resolution (as Mono writes them) is taken as 96 dpi, as Word does
                Dim Dpi As Single = If(img.HorizontalResolution > 0, img.HorizontalResolution, 96)
                Pict = String.Format("{{\pict\jpegblip\picw{0}\pich{1}\picwgoal{2}\pichgoal{3} ", img.Width, img.Height, CInt(img.Width / Dpi * 1440), CInt(img.Height / Dpi * 1440))
            End Using
            Pict &= BitConverter.ToString(IO.File.ReadAllBytes(FileName)).Replace("-", "") & "}\par " & Caption.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}") & "\par" & vbCrLf
            IO.File.WriteAllText(DocumentName, Doc.Substring(0, Doc.LastIndexOf("}"c)) & Pict & "}")
        End Sub

    End Class

End Namespace
