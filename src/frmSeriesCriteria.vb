''' <summary>
''' Further criteria for a series: date, depth and width ranges and the data codes to keep.
''' </summary>
Public Class frmSeriesCriteria

End Class
