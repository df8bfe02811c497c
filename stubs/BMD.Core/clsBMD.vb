' Stand-in for the maker's model-output library (BMD.Core.clsBMD): a BMD file of values by time,
' segment and variable.
Namespace Global.BMD.Core

    ''' <summary>
    ''' An open BMD model-output file.
    ''' </summary>
    Public Class clsBMD

        Public Property NumTimes As Integer

        Public ReadOnly Property Time(ByVal Index As Integer) As Date
            Get
                Throw New NotImplementedException("issue J")
            End Get
        End Property

        Public Function TimeIndex(ByVal dt As Date) As Integer
            Throw New NotImplementedException("issue J")
        End Function

        Public Function GetSegmentTable() As DataTable
            Throw New NotImplementedException("issue J")
        End Function

        Public Function GetVariableTable() As DataTable
            Throw New NotImplementedException("issue J")
        End Function

    End Class

End Namespace
