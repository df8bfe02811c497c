''' <summary>
''' Look of a calibration series (edited in frmCalibration's property grid): the simulated values
''' as a line, the measured ones as symbols. Public properties, for the property grid.
''' </summary>
Friend Class clsSeriesFormat
    Public Property Color As Color = Color.Blue
    Public Property LineType As clsSeries.enumLineType = clsSeries.enumLineType.Solid
    Public Property LineWidth As Single = 1
    Public Property SymbolType As clsSeries.enumSymbolType = clsSeries.enumSymbolType.Circle
    Public Property SymbolSize As Single = 5

    ''' <summary>Gives the series this look; with Points (scatter graphs) its own values are symbols too.</summary>
    Friend Sub Apply(ByVal s As clsSeries, ByVal Points As Boolean)
        s.LineColor = Color
        s.SymbolBorderColor = Color
        s.SymbolFillColor = Color
        s.LineType = LineType
        s.LineWidth = LineWidth
        s.SymbolType = SymbolType
        s.SymbolSize = SymbolSize
        If Points Then s.LineType = clsSeries.enumLineType.None Else s.ZedCurve.Symbol.IsVisible = False
    End Sub

    ''' <summary>"colour;line type;width;symbol type;size", as Parse reads it.</summary>
    Public Overrides Function ToString() As String
        Return String.Join(";", Color.ToArgb, CInt(LineType), LineWidth.ToString(Globalization.CultureInfo.InvariantCulture), CInt(SymbolType), SymbolSize.ToString(Globalization.CultureInfo.InvariantCulture))
    End Function

    ''' <summary>The format that ToString wrote; the default one for other text.</summary>
    Friend Shared Function Parse(ByVal Text As String) As clsSeriesFormat
        Dim f As New clsSeriesFormat
        Dim v As String() = If(Text, "").Split(";"c)
        If v.Length = 5 Then
            f.Color = Color.FromArgb(CInt(v(0)))
            f.LineType = CInt(v(1))
            f.LineWidth = Val(v(2))
            f.SymbolType = CInt(v(3))
            f.SymbolSize = Val(v(4))
        End If
        Return f
    End Function
End Class
