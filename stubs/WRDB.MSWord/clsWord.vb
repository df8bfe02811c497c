' Stand-in for the maker's Word library (WRDB.MSWord.clsWord): puts pictures into a document.
Namespace Global.WRDB.MSWord

    Public Class clsWord

        ''' <summary>
        ''' Lets the user choose the document; False if cancelled.
        ''' </summary>
        Public Function SelectDocument() As Boolean
            Throw New NotImplementedException("issue I")
        End Function

        Public Sub InsertImage(ByVal FileName As String, ByVal Caption As String)
            Throw New NotImplementedException("issue I")
        End Sub

    End Class

End Namespace
