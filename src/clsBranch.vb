''' <summary>
''' A calibration branch: a named set of stations.
''' </summary>
Friend Class clsBranch
    Friend Property Name As String
    Friend Property dictStations As New Dictionary(Of String, clsStation)

    Friend Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub
End Class
