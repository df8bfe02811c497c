Imports System.Drawing.Imaging

''' <summary>
''' ZedGraphControl.SaveIn, which ZedGraph 5.2.1 lacks: saves the graph without a dialog.
''' </summary>
Friend Module modZedGraphGaps

    ''' <summary>Saves the GraphPane in the format the extension names (png, jpg, gif, bmp, tif, emf).</summary>
    <System.Runtime.CompilerServices.Extension>
    Friend Sub SaveIn(ByVal zgc As ZedGraph.ZedGraphControl, ByVal FileName As String)
        Dim fmt As ImageFormat
        Select Case IO.Path.GetExtension(FileName).ToLower
            Case ".png" : fmt = ImageFormat.Png
            Case ".jpg", ".jpeg" : fmt = ImageFormat.Jpeg
            Case ".gif" : fmt = ImageFormat.Gif
            Case ".bmp" : fmt = ImageFormat.Bmp
            Case ".tif", ".tiff" : fmt = ImageFormat.Tiff
            Case ".emf"
                ' record a real enhanced metafile into the file, sized like the pane
                Using g As Graphics = zgc.CreateGraphics()
                    Dim hdc As IntPtr = g.GetHdc()
                    Try
                        Using mf As New Metafile(FileName, hdc, zgc.GraphPane.Rect, MetafileFrameUnit.Pixel, EmfType.EmfPlusDual)
                            Using gm As Graphics = Graphics.FromImage(mf)
                                zgc.GraphPane.Draw(gm)
                            End Using
                        End Using
                    Finally
                        g.ReleaseHdc(hdc)
                    End Try
                End Using
                ' libgdiplus (Mono) records nothing and leaves an empty file
                If New IO.FileInfo(FileName).Length > 0 Then Return
                IO.File.Delete(FileName)
                Throw New NotSupportedException("This system cannot write metafiles: " & FileName)
            Case Else
                Throw New NotSupportedException("Cannot save a graph image as " & FileName)
        End Select
        Using bmp As Bitmap = zgc.GraphPane.GetImage()
            bmp.Save(FileName, fmt)
        End Using
    End Sub

End Module
