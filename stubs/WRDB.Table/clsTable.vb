' Stand-in for the maker's data library (WRDB.Table.clsTable): one open data table (WRDB project,
' database file, text files, model output or calibration) and the lists and rows read from it.
Namespace Global.WRDB.Table

    ''' <summary>
    ''' An open data table, whatever its source.
    ''' </summary>
    Public Class clsTable

#Region "Types"
        ''' <summary>
        ''' Name, units and criteria limits of a PCode.
        ''' </summary>
        Public Structure structPCodeSupport
            Public Name As String
            Public Units As String
            Public MinCriteria As Double
            Public MaxCriteria As Double
        End Structure

        Public Enum enumTableType
            BMD
            BMD2
            WRDBData
            Calibration
            Database
            DatabaseFile
            External
            Folder
            WRDB4
            WRDB5
            WRDB6
        End Enum
#End Region

#Region "Properties"
        Public Property TableName As String
        Public Property TableType As enumTableType
        Public Property TableFile As String
        Public Property DataSource As String
        Public Property ProjectName As String
        Public Property SqlString As String
        Public Property ResultCheckSum As Double
        Public Property IsConvertedDB As Boolean
        Public Property OriginalDBName As String
        Public Property KeepFileOpen As Boolean
        Public Property NumNonCalc As Integer
        Public Property NumNonDetect As Integer
        Public Property NumExceed As Integer
        Public Property WRDBProject As Project.clsProject
        Public Property Calibration As Graph.clsCalibration
        Public Property PCodeSupport As New Dictionary(Of String, structPCodeSupport)
        Public Property dsBMD As Global.BMD.Core.clsBMD
        Public Property dsBMD2 As Global.BMD.Core.clsBMD2
#End Region

#Region "Create"
        Public Sub New()
        End Sub

        ''' <summary>
        ''' FileName is the graph file that relative paths start from.
        ''' </summary>
        Public Sub New(ByVal FileName As String, ByVal ExpertMode As Boolean)
        End Sub

        Public Function CreateBMDTable(ByVal FileName As String, ByVal RelativePath As String) As Boolean
            Throw New NotImplementedException("issue J")
        End Function

        Public Function CreateBMD2Table(ByVal FileName As String, ByVal RelativePath As String) As Boolean
            Throw New NotImplementedException("issue J")
        End Function

        Public Function CreateWRDBDataTable(ByVal FileName As String, ByVal RelativePath As String) As Boolean
            Throw New NotImplementedException("issue C")
        End Function

        Public Function CreateDatabaseFileTable(ByVal Directory As String, ByVal FileName As String, ByVal RelativePath As String) As Boolean
            Throw New NotImplementedException("issue C")
        End Function

        Public Function CreateDatabaseTable(ByVal DatabaseType As DBProviders.clsDB.enumDBType, ByVal DataSource As String, ByVal DatabaseName As String, ByVal TableName As String) As Boolean
            Throw New NotImplementedException("issue C")
        End Function

        Public Function CreateExternalTable(ByVal DataSource As String, ByVal TableFile As String) As Boolean
            Throw New NotImplementedException("issue M")
        End Function

        Public Function CreateWRDBTable(ByVal ProjectName As String, ByVal TableType As enumTableType) As Boolean
            Throw New NotImplementedException("issue C")
        End Function

        Public Function CreateCalibrationTable(ByVal Calibration As Graph.clsCalibration) As Boolean
            Throw New NotImplementedException("issue L")
        End Function

        Public Sub CreateTempData()
            Throw New NotImplementedException("issue C")
        End Sub

        Public Sub Dispose()
        End Sub
#End Region

#Region "Lists"
        Public Function GetBranchList() As List(Of String)
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetStationList(ByVal Branch As String) As List(Of String)
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetPCodeList(ByVal StationID As String) As List(Of String)
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetPCodeList(ByVal StationIDs As String()) As List(Of String)
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetDateList(ByVal StationID As String, ByVal PCode As String) As List(Of String)
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetDateList(ByVal StationIDs As String(), ByVal PCode As String) As List(Of String)
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetDateRange(ByRef MinDate As Date, ByRef MaxDate As Date) As Boolean
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetDepthRange(ByRef MinDepth As Double, ByRef MaxDepth As Double) As Boolean
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetStationTable(ByVal Branch As String) As DataTable
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetPCodeTable(ByVal StationIDs As List(Of String)) As DataTable
            Throw New NotImplementedException("issue C")
        End Function

        Public Function SelectedByClause(ByVal Prefix As String) As String
            Throw New NotImplementedException("issue C")
        End Function
#End Region

    End Class

End Namespace
