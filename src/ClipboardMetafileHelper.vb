''' <summary>
''' Puts graph images on the clipboard through the managed Clipboard (as a bitmap image).
''' </summary>
Friend Class ClipboardMetafileHelper

    ''' <summary>Copies the bitmap to the clipboard; False if the clipboard refused it.</summary>
    Friend Shared Function CopyToClip(ByVal bmp As Bitmap) As Boolean
        Try
            Clipboard.SetImage(bmp)
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>Copies the pane's image at its current size to the clipboard.</summary>
    Friend Shared Function CopyToClip(ByVal Pane As ZedGraph.GraphPane) As Boolean
        Using bmp As Bitmap = Pane.GetImage()
            Return CopyToClip(bmp)
        End Using
    End Function

End Class
