' Stand-in for the third-party AviFile.VideoStream (not on NuGet): the video stream of an AVI file.
Imports System.Drawing.Imaging
Namespace Global.AviFile

    ''' <summary>
    ''' Frames go to the file as they come (after room for the headers); Finish writes the index and
    ''' then the headers at the start.
    ''' </summary>
    Public Class VideoStream

        ' RIFF header, hdrl list (avih, strl list of strh and strf) and movi list header.
        Private Const HeaderSize As Integer = 224
        Private ReadOnly w As IO.BinaryWriter
        Private ReadOnly FrameRate As Double
        Private ReadOnly Width, Height, RowSize As Integer
        Private ReadOnly Offsets As New List(Of Integer)

        Friend Sub New(ByVal File As IO.Stream, ByVal FrameRate As Double, ByVal FirstFrame As Bitmap)
            w = New IO.BinaryWriter(File)
            Me.FrameRate = FrameRate
            Width = FirstFrame.Width
            Height = FirstFrame.Height
            RowSize = ((Width * 3 + 3) \ 4) * 4
            File.Position = HeaderSize
            AddFrame(FirstFrame)
        End Sub

        ''' <summary>
        ''' Adds a frame ('00db' chunk of bottom-up 24-bit rows), drawn at the first frame's size.
        ''' </summary>
        Public Sub AddFrame(ByVal Frame As Bitmap)
            Using bmp As New Bitmap(Width, Height, PixelFormat.Format24bppRgb)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.DrawImage(Frame, 0, 0, Width, Height)
                End Using
                Dim bd As BitmapData = bmp.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                Dim Row(RowSize - 1) As Byte
                Offsets.Add(CInt(w.BaseStream.Position) - HeaderSize + 4)
                Fourcc("00db")
                w.Write(RowSize * Height)
                For y As Integer = Height - 1 To 0 Step -1
                    Runtime.InteropServices.Marshal.Copy(IntPtr.Add(bd.Scan0, y * bd.Stride), Row, 0, Width * 3)
                    w.Write(Row)
                Next
                bmp.UnlockBits(bd)
            End Using
        End Sub

        Private Sub Fourcc(ByVal Code As String)
            w.Write(Text.Encoding.ASCII.GetBytes(Code))
        End Sub

        ''' <summary>
        ''' Writes the idx1 index after the frames, then the headers.
        ''' </summary>
        Friend Sub Finish()
            Dim FrameSize As Integer = RowSize * Height, MoviEnd As Integer = CInt(w.BaseStream.Position)
            Fourcc("idx1")
            w.Write(16 * Offsets.Count)
            For Each o As Integer In Offsets
                Fourcc("00db")
                For Each v As Integer In {&H10, o, FrameSize} ' key frame, offset from "movi", size
                    w.Write(v)
                Next
            Next
            Dim FileSize As Integer = CInt(w.BaseStream.Position)
            w.Seek(0, IO.SeekOrigin.Begin)
            Fourcc("RIFF") : w.Write(FileSize - 8) : Fourcc("AVI ")
            Fourcc("LIST") : w.Write(192) : Fourcc("hdrl")
            ' avih: microseconds a frame, bytes a second, padding, flags (has index), frames, initial
            ' frames, streams, buffer size, width, height, 4 reserved.
            Fourcc("avih") : w.Write(56)
            For Each v As Integer In {CInt(1000000 / FrameRate), CInt((FrameSize + 8) * FrameRate), 0, &H10, Offsets.Count, 0, 1, FrameSize, Width, Height, 0, 0, 0, 0}
                w.Write(v)
            Next
            Fourcc("LIST") : w.Write(116) : Fourcc("strl")
            ' strh: type, handler, flags, priority and language, initial frames, scale, rate (frames a
            ' second = rate / scale), start, length, buffer size, quality, sample size, frame rectangle.
            Fourcc("strh") : w.Write(56) : Fourcc("vids") : Fourcc("DIB ")
            For Each v As Integer In {0, 0, 0, 1000, CInt(FrameRate * 1000), 0, Offsets.Count, FrameSize, -1, 0, 0, Width Or Height << 16}
                w.Write(v)
            Next
            ' strf: BITMAPINFOHEADER of 24-bit uncompressed rows.
            Fourcc("strf") : w.Write(40) : w.Write(40) : w.Write(Width) : w.Write(Height) : w.Write(1S) : w.Write(24S)
            For Each v As Integer In {0, FrameSize, 0, 0, 0, 0}
                w.Write(v)
            Next
            Fourcc("LIST") : w.Write(MoviEnd - HeaderSize + 4) : Fourcc("movi")
            w.Flush()
        End Sub

    End Class

End Namespace
