''' <summary>
''' A calibration station: its distance along the branch and its parameters.
''' </summary>
Friend Class clsStation
    Friend Property Name As String
    Friend Property Length As Double
    Friend Property dictParameters As New Dictionary(Of String, clsParameter)

    Friend Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub
End Class
