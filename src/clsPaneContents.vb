''' <summary>
''' Names of the panes on one page of a layout: at most 2 columns by 3 rows (as stored in graph
''' files); "None" marks an empty cell.
''' </summary>
Friend Class clsPaneContents
    Private ReadOnly arrNames(1, 2) As String

    Friend Sub New()
        For c As Integer = 0 To 1
            For r As Integer = 0 To 2
                arrNames(c, r) = "None"
            Next
        Next
    End Sub

    Friend Default Property Item(ByVal Col As Integer, ByVal Row As Integer) As String
        Get
            Return arrNames(Col, Row)
        End Get
        Set(ByVal value As String)
            arrNames(Col, Row) = value
        End Set
    End Property
End Class
