Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Puts graph images on the clipboard as an enhanced metafile, through the Windows clipboard
''' calls (the managed Clipboard cannot hand a metafile to other programs). Where those calls
''' are missing (Mono, whose libgdiplus records no metafiles) the managed Clipboard gets a bitmap.
''' </summary>
Friend Class ClipboardMetafileHelper

    Private Const CF_ENHMETAFILE As UInteger = 14

    <DllImport("user32.dll")> Private Shared Function OpenClipboard(ByVal hWndNewOwner As IntPtr) As Boolean
    End Function
    <DllImport("user32.dll")> Private Shared Function EmptyClipboard() As Boolean
    End Function
    <DllImport("user32.dll")> Private Shared Function SetClipboardData(ByVal uFormat As UInteger, ByVal hMem As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll")> Private Shared Function CloseClipboard() As Boolean
    End Function
    <DllImport("gdi32.dll")> Private Shared Function CopyEnhMetaFile(ByVal hemfSrc As IntPtr, ByVal lpszFile As String) As IntPtr
    End Function
    <DllImport("gdi32.dll")> Private Shared Function DeleteEnhMetaFile(ByVal hemf As IntPtr) As Boolean
    End Function

    Private Shared ReadOnly IsWindows As Boolean = Environment.OSVersion.Platform = PlatformID.Win32NT

    ''' <summary>Copies the bitmap (drawn into a metafile on Windows) to the clipboard; False if the clipboard refused it.</summary>
    Friend Shared Function CopyToClip(ByVal bmp As Bitmap) As Boolean
        Try
            If Not IsWindows Then
                ' a copy: the caller disposes its bitmap, and Mono's clipboard keeps a reference
                Clipboard.SetImage(New Bitmap(bmp))
                Return True
            End If
            Using g As Graphics = GraphForm.CreateGraphics()
                Dim hdc As IntPtr = g.GetHdc()
                Try
                    Using mf As New Metafile(hdc, New RectangleF(0, 0, bmp.Width, bmp.Height), MetafileFrameUnit.Pixel, EmfType.EmfPlusDual)
                        Using gm As Graphics = Graphics.FromImage(mf)
                            gm.DrawImage(bmp, 0, 0, bmp.Width, bmp.Height)
                        End Using
                        Return PutOnClip(mf)
                    End Using
                Finally
                    g.ReleaseHdc(hdc)
                End Try
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>Copies the pane's image at its current size to the clipboard.</summary>
    Friend Shared Function CopyToClip(ByVal Pane As ZedGraph.GraphPane) As Boolean
        If IsWindows Then
            Using mf As Metafile = Pane.GetMetafile()
                Return PutOnClip(mf)
            End Using
        End If
        Using bmp As Bitmap = Pane.GetImage()
            Return CopyToClip(bmp)
        End Using
    End Function

    ''' <summary>Hands a copy of the metafile to the Windows clipboard, which then owns it.</summary>
    Private Shared Function PutOnClip(ByVal mf As Metafile) As Boolean
        Dim hEmf As IntPtr = mf.GetHenhmetafile()
        Dim hCopy As IntPtr = CopyEnhMetaFile(hEmf, Nothing)
        DeleteEnhMetaFile(hEmf)
        If Not OpenClipboard(GraphForm.Handle) Then Return False
        Try
            Return EmptyClipboard() AndAlso SetClipboardData(CF_ENHMETAFILE, hCopy) = hCopy
        Finally
            CloseClipboard()
        End Try
    End Function

End Class
