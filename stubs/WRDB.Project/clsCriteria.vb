' Stand-in for the maker's project library (WRDB.Project.clsCriteria): the water-quality criteria
' (limits) stored in a WRDB project.
Namespace Global.WRDB.Project

    ''' <summary>
    ''' Criteria limits of a project table by station, PCode and date.
    ''' </summary>
    Public Class clsCriteria

        Public Sub New(ByVal WRDBProject As clsProject, ByVal TableName As String, ByVal s As String)
            Throw New NotImplementedException("issue H")
        End Sub

        Public Function TryGetCriteria(ByVal StationID As String, ByVal PCode As String, ByVal DateTime As Date, ByVal s As String, ByVal i As Integer,
                                       ByRef MinLimit As Double, ByRef MaxLimit As Double) As Boolean
            Throw New NotImplementedException("issue H")
        End Function

        Public Sub Dispose()
        End Sub

    End Class

End Namespace
