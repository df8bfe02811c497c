''' <summary>
''' Picks the two series that a calculated series is made of.
''' </summary>
Public Class frmSelect2Series

End Class
