' Stand-in for the maker's project library (WRDB.Project.clsCriteria): the water-quality criteria
' (limits) stored in a WRDB project.
' They are the rows of table Criteria in the project database (the PCodes table's own limits are
' read by clsTable.PCodeSupport):
'   Station_ID                  station; blank or NULL for every station (a station's own row wins)
'   PCode                       parameter code
'   Begin_Date, End_Date        'yyyy-MM-dd', first and last day the row applies; NULL for no bound
'   Min_Criteria, Max_Criteria  the limits; NULL for none
Namespace Global.WRDB.Project

    ''' <summary>
    ''' Criteria limits of a project table by station, PCode and date.
    ''' </summary>
    Public Class clsCriteria

        Private ReadOnly DB As DBProviders.clsDB

        Public Sub New(ByVal WRDBProject As clsProject, ByVal TableName As String, ByVal s As String)
            DB = WRDBProject.DB
        End Sub

        ''' <summary>
        ''' The limits of the PCode at the station on the date (Double.MinValue or MaxValue where
        ''' there is none); False if no row applies.
        ''' </summary>
        Public Function TryGetCriteria(ByVal StationID As String, ByVal PCode As String, ByVal DateTime As Date, ByVal s As String, ByVal i As Integer,
                                       ByRef MinLimit As Double, ByRef MaxLimit As Double) As Boolean
            Using rdr As IDataReader = DB.ExecuteParamReader("SELECT Min_Criteria, Max_Criteria FROM Criteria WHERE PCode=@p1 AND IFNULL(Station_ID,'') IN ('',@p0)" &
                    " AND IFNULL(Begin_Date,'')<=@p2 AND IFNULL(End_Date,'9')>=@p2 ORDER BY IFNULL(Station_ID,'')='' LIMIT 1", StationID, PCode, DateTime.ToString("yyyy-MM-dd"))
                If Not rdr.Read Then Return False
                MinLimit = If(rdr.IsDBNull(0), Double.MinValue, CDbl(rdr.GetValue(0)))
                MaxLimit = If(rdr.IsDBNull(1), Double.MaxValue, CDbl(rdr.GetValue(1)))
                Return True
            End Using
        End Function

        Public Sub Dispose()
        End Sub

    End Class

End Namespace
