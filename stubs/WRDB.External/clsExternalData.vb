' Stand-in for the maker's external-database library (WRDB.External.clsExternalData): connections
' to non-WRDB databases.
Namespace Global.WRDB.External

    Public Class clsExternalData

        Public Sub New(ByVal WRDBProject As Project.clsProject)
        End Sub

        Public Sub ShowManageConnections(ByVal Owner As Form, ByVal s As String)
            Throw New NotImplementedException("issue M")
        End Sub

    End Class

End Namespace
