''' <summary>
''' Asks for the time of day given to computed daily values and whether they are averages, minima or maxima.
''' </summary>
Public Class frmCalcAvgMinMax

End Class
