Friend Class clsSeriesFormat
End Class
