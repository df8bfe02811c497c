''' <summary>
''' A named group of calibration series, chosen by Like patterns on station and parameter.
''' </summary>
Friend Class clsSeriesGroup
    Friend Property GroupName As String
    Friend Property StationFilter As String
    Friend Property ParameterFilter As String

    Friend Sub New(ByVal Name As String, ByVal StationFilter As String, ByVal ParameterFilter As String)
        GroupName = Name
        Me.StationFilter = StationFilter
        Me.ParameterFilter = ParameterFilter
    End Sub
End Class
