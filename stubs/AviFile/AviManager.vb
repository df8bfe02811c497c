' Stand-in for the third-party AviFile.AviManager (not on NuGet): writes an AVI video file.
Namespace Global.AviFile

    Public Class AviManager

        Public Sub New(ByVal FileName As String, ByVal Append As Boolean)
            Throw New NotImplementedException("issue J")
        End Sub

        Public Function AddVideoStream(ByVal IsCompressed As Boolean, ByVal FrameRate As Double, ByVal FirstFrame As Bitmap) As VideoStream
            Throw New NotImplementedException("issue J")
        End Function

        Public Sub Close()
            Throw New NotImplementedException("issue J")
        End Sub

    End Class

End Namespace
