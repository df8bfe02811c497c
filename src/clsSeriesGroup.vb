''' <summary>
''' A named group of calibration series, chosen by Like patterns on station and parameter (Public
''' properties, for frmCalibration's property grid).
''' </summary>
Friend Class clsSeriesGroup
    Public Property GroupName As String
    Public Property StationFilter As String
    Public Property ParameterFilter As String

    Friend Sub New(ByVal Name As String, ByVal StationFilter As String, ByVal ParameterFilter As String)
        GroupName = Name
        Me.StationFilter = StationFilter
        Me.ParameterFilter = ParameterFilter
    End Sub
End Class
