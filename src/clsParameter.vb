''' <summary>
''' A calibration parameter: the measured and simulated stations and parameters it is built from.
''' </summary>
Friend Class clsParameter
    Friend Property Name As String
    ''' <summary>Double.MinValue / Double.MaxValue leave the depth range open.</summary>
    Friend Property MinDepth As Double = Double.MinValue
    Friend Property MaxDepth As Double = Double.MaxValue
    Friend Property lstStationsMeas As New List(Of String)
    Friend Property lstParametersMeas As New List(Of String)
    Friend Property lstStationsSim As New List(Of String)
    Friend Property lstParametersSim As New List(Of String)

    Friend Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub

    ''' <summary>Copy with its own lists, so the copy's lists can be changed alone.</summary>
    Friend Function Clone() As clsParameter
        Dim p As New clsParameter(Name)
        p.MinDepth = MinDepth
        p.MaxDepth = MaxDepth
        p.lstStationsMeas.AddRange(lstStationsMeas)
        p.lstParametersMeas.AddRange(lstParametersMeas)
        p.lstStationsSim.AddRange(lstStationsSim)
        p.lstParametersSim.AddRange(lstParametersSim)
        Return p
    End Function
End Class
