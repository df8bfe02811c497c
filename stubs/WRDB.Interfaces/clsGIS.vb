' Stand-in for the maker's GIS interface (WRDB.Interfaces.clsGIS): shows the map window.
Namespace Global.WRDB.Interfaces

    Public Class clsGIS

        Public Enum enumMode
            GRAPH_SELECT_SEGMENTS
        End Enum

        Public Sub ShowGIS(ByVal Owner As Form, ByVal Mode As enumMode, ByVal Data As Object, ByVal s As String)
            Throw New NotImplementedException("issue M")
        End Sub

    End Class

End Namespace
