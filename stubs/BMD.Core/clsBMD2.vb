' Stand-in for the maker's model-output library (BMD.Core.clsBMD2): a BMD2 file of values by
' moment, cell and variable, in the layout clsBMD.vb describes (cells are its segments).
Namespace Global.BMD.Core

    ''' <summary>
    ''' An open BMD2 model-output file; its moments are the times of clsBMD.
    ''' </summary>
    Public Class clsBMD2
        Inherits clsBMD

        Friend Sub New(ByVal FileName As String)
            MyBase.New(FileName)
        End Sub

        Public ReadOnly Property NumMoments As Integer
            Get
                Return NumTimes
            End Get
        End Property

        Public ReadOnly Property NumSegments As Integer
            Get
                Return Segments.Count
            End Get
        End Property

        Public ReadOnly Property NthMoment(ByVal Index As Integer) As Date
            Get
                Return Time(Index)
            End Get
        End Property

        Public ReadOnly Property SegmentName(ByVal Index As Integer) As String
            Get
                Return Segments(Index)
            End Get
        End Property

        Public ReadOnly Property SegmentMetaData(ByVal Index As Integer) As Dictionary(Of String, String)
            Get
                Return MetaData(Index)
            End Get
        End Property

        Public Function MomentIndex(ByVal dt As Date) As Integer
            Return TimeIndex(dt)
        End Function

        ''' <summary>
        ''' Reopen and Close open and close the file for reading; the stand-in reads the whole file
        ''' when created and keeps nothing open, so there is nothing to do.
        ''' </summary>
        Public Sub Reopen()
        End Sub

        Public Sub Close()
        End Sub

    End Class

End Namespace
