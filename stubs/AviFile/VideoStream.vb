' Stand-in for the third-party AviFile.VideoStream (not on NuGet): the video stream of an AVI file.
Namespace Global.AviFile

    Public Class VideoStream

        Public Sub AddFrame(ByVal Frame As Bitmap)
            Throw New NotImplementedException("issue J")
        End Sub

    End Class

End Namespace
