' Stand-in for the third-party AviFile.AviManager (not on NuGet): writes an uncompressed AVI video
' file (RIFF AVI: headers, one 24-bit DIB video stream of frames, and an idx1 index).
Namespace Global.AviFile

    Public Class AviManager

        Private ReadOnly File As IO.FileStream
        Private Stream As VideoStream

        ''' <summary>
        ''' Creates the file (a new one whatever Append says).
        ''' </summary>
        Public Sub New(ByVal FileName As String, ByVal Append As Boolean)
            File = New IO.FileStream(FileName, IO.FileMode.Create)
        End Sub

        ''' <summary>
        ''' The video stream, FirstFrame its first frame (uncompressed whatever IsCompressed says).
        ''' </summary>
        Public Function AddVideoStream(ByVal IsCompressed As Boolean, ByVal FrameRate As Double, ByVal FirstFrame As Bitmap) As VideoStream
            Stream = New VideoStream(File, FrameRate, FirstFrame)
            Return Stream
        End Function

        ''' <summary>
        ''' Writes the headers and the index, and closes the file.
        ''' </summary>
        Public Sub Close()
            If Stream IsNot Nothing Then Stream.Finish()
            File.Close()
        End Sub

    End Class

End Namespace
