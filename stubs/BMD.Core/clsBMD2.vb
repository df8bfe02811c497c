' Stand-in for the maker's model-output library (BMD.Core.clsBMD2): a BMD2 file of values by
' moment, segment and variable.
Namespace Global.BMD.Core

    ''' <summary>
    ''' An open BMD2 model-output file.
    ''' </summary>
    Public Class clsBMD2

        Public Property NumMoments As Integer
        Public Property NumSegments As Integer

        Public ReadOnly Property NthMoment(ByVal Index As Integer) As Date
            Get
                Throw New NotImplementedException("issue J")
            End Get
        End Property

        Public ReadOnly Property SegmentName(ByVal Index As Integer) As String
            Get
                Throw New NotImplementedException("issue J")
            End Get
        End Property

        Public ReadOnly Property SegmentMetaData(ByVal Index As Integer) As Dictionary(Of String, String)
            Get
                Throw New NotImplementedException("issue J")
            End Get
        End Property

        Public Function MomentIndex(ByVal dt As Date) As Integer
            Throw New NotImplementedException("issue J")
        End Function

        Public Sub Reopen()
            Throw New NotImplementedException("issue J")
        End Sub

        Public Sub Close()
            Throw New NotImplementedException("issue J")
        End Sub

        Public Function GetSegmentTable() As DataTable
            Throw New NotImplementedException("issue J")
        End Function

        Public Function GetVariableTable() As DataTable
            Throw New NotImplementedException("issue J")
        End Function

    End Class

End Namespace
