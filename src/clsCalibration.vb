''' <summary>
''' Calibration settings: which measured and simulated tables are paired, by branch, station and parameter.
''' </summary>
Public Class clsCalibration

#Region " Enums "

    ''' <summary>Time aggregation applied before measured and simulated values are compared.</summary>
    Public Enum enumTimeAgg
        None
        Hour
        Day
        Week
        Month
    End Enum

    ''' <summary>Level of detail of the calibration report.</summary>
    Public Enum enumReportStyle
        Summary
        Detailed
    End Enum

#End Region

#Region " Properties "

    Friend Property Name As String
    Friend Property tblMeasured As clsTable
    Friend Property tblSimulated As clsTable
    ''' <summary>Today's date means "not set" (see frmCalibration).</summary>
    Friend Property MinDate As Date = Now.Date
    Friend Property MaxDate As Date = Now.Date
    Friend Property SeriesOrder As Integer
    Friend Property WeightingParameter As String = ""
    Friend Property TimeAggregation As enumTimeAgg = enumTimeAgg.None
    Friend Property dictBranches As New Dictionary(Of String, clsBranch)
    ''' <summary>Holds at least one format: frmCalibration selects the first one.</summary>
    Friend Property SeriesFormats As New List(Of clsSeriesFormat) From {New clsSeriesFormat}
    Friend Property SeriesGroups As New List(Of clsSeriesGroup)

#End Region

#Region " Methods "

    Public Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub

    Friend Sub LoadSettings(ByVal ini As WRDB.IniFile.clsIniFile, ByVal Section As String)
        Throw New NotImplementedException("issue L")
    End Sub

    Friend Sub SaveSettings(ByVal ini As WRDB.IniFile.clsIniFile, ByVal Section As String)
        Throw New NotImplementedException("issue L")
    End Sub

    Friend Function GetSourceStationID(ByVal StationID As String, ByVal PCode As String) As String
        Throw New NotImplementedException("issue L")
    End Function

    Friend Function GetSourcePCode(ByVal StationID As String, ByVal PCode As String) As String
        Throw New NotImplementedException("issue L")
    End Function

    Friend Function CreateReport(ByVal Parameters As List(Of String), ByVal Depths As List(Of String), ByVal Style As enumReportStyle, ByVal FontSize As WRDB.HTMLBuilder.clsHTMLBuilder.enumFontSize) As String
        Throw New NotImplementedException("issue L")
    End Function

    Friend Shared Function GetCalibrationString(ByVal CalibrationName As String, ByVal Site As String, ByVal StationID As String, ByVal PCode As String) As String
        Throw New NotImplementedException("issue L")
    End Function

    Friend Shared Function TryParseCalibrationString(ByVal Text As String, ByRef CalibrationName As String, ByRef Site As String, ByRef Parameter As String, ByRef Depth As String) As Boolean
        Throw New NotImplementedException("issue L")
    End Function

#End Region

End Class
