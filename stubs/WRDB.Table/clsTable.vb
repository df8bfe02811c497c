' Stand-in for the maker's data library (WRDB.Table.clsTable): one open data table (WRDB project,
' database file, text files, model output or calibration) and the lists and rows read from it.
' Every table is served from a SQLite database (WRDBProject.DB) holding its data table TableName:
' - WRDB project: ProjectName is the path of the project's SQLite file (TableType WRDB4-6);
' - database file (.db): a SQLite file (TableType DatabaseFile; DataSource the file, TableFile the table);
' - delimited text (.csv, .txt; .out, .air alike): a heading line names the columns, split by tab,
'   semicolon or comma (the one the heading holds most); read into a temporary SQLite file
'   (IsConvertedDB) as table [name#TXT] with every standard column, and Stations, Branches and
'   PCodes tables built from it.
' - model output (.bmd, .bmd2, in the layout of BMD.Core's clsBMD.vb): read alike (ReadModel).
' A database's data table is the one named, else its first table with Station_ID and Result columns.
' What a database lacks of these (the standard columns of its data table; Stations, Branches, PCodes)
' is made from its data table as temporary views and tables of the connection, the file left as it is.
' SqlString (kept in graph files) is an SQL condition choosing the rows of the data table; "" = all.
Imports System.Data.Common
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

#Region "Declarations"
        Private GraphFile As String = ""
        Private TempFile As String = ""

        ''' <summary>
        ''' The standard columns of a data table and their SQLite types.
        ''' </summary>
        Private Shared ReadOnly Standard As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"Station_ID", "TEXT"}, {"Date_Time", "DATETIME"}, {"PCode", "TEXT"}, {"Result", "DOUBLE"}, {"Depth_M", "DOUBLE"}, {"LEW_Pct", "DOUBLE"},
            {"CCode", "TEXT"}, {"LCode", "TEXT"}, {"SCode", "TEXT"}, {"QCode", "TEXT"}, {"RCode", "TEXT"}}
#End Region

#Region "Properties"
        Private _TableName As String

        ''' <summary>
        ''' The data table. The program names a model-output table by its file (path or name), so such
        ''' a table takes any name it is given as a view of its rows (table Model).
        ''' </summary>
        Public Property TableName As String
            Get
                Return _TableName
            End Get
            Set(ByVal Value As String)
                _TableName = Value
                If (dsBMD IsNot Nothing Or dsBMD2 IsNot Nothing) AndAlso WRDBProject IsNot Nothing AndAlso Not WRDBProject.DB.TableExists(Value) Then
                    WRDBProject.DB.ExecuteParamNonQuery(String.Format("CREATE VIEW {0} AS SELECT * FROM Model", WRDBProject.DB.AddBrackets(Value)))
                End If
            End Set
        End Property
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
            GraphFile = If(FileName, "")
        End Sub

        ''' <summary>
        ''' Opens a .bmd model-output file (layout in clsBMD.vb) as a table; see ReadModel.
        ''' </summary>
        Public Function CreateBMDTable(ByVal FileName As String, ByVal RelativePath As String) As Boolean
            Return ReadModel(FileName, RelativePath, enumTableType.BMD)
        End Function

        Public Function CreateBMD2Table(ByVal FileName As String, ByVal RelativePath As String) As Boolean
            Return ReadModel(FileName, RelativePath, enumTableType.BMD2)
        End Function

        ''' <summary>
        ''' Reads a model-output file (dsBMD or dsBMD2) into a temporary SQLite database (IsConvertedDB):
        ''' table Model (named FileName as given; see TableName) has a row a time, segment and variable
        ''' (Station_ID, Date_Time, PCode, Result). The segments (cells) are the Stations, on the Branch
        ''' their metadata names (else the file's name) at their River_Mile (else their count from the
        ''' last one up: the last is 1); the variables are the PCodes.
        ''' </summary>
        Private Function ReadModel(ByVal FileName As String, ByVal RelativePath As String, ByVal Type As enumTableType) As Boolean
            Dim Name As String = FileName
            FileName = Locate(FileName, RelativePath)
            If Not IO.File.Exists(FileName) Then Return False
            Try
                If Type = enumTableType.BMD Then dsBMD = New Global.BMD.Core.clsBMD(FileName) Else dsBMD2 = New Global.BMD.Core.clsBMD2(FileName)
                Dim Model As Global.BMD.Core.clsBMD = If(dsBMD, dsBMD2)
                TempFile = IO.Path.GetTempFileName
                WRDBProject = New Project.clsProject With {.DB = New DBProviders.clsDB(TempFile)}
                TableType = Type
                DataSource = FileName
                IsConvertedDB = True
                OriginalDBName = FileName
                With WRDBProject.DB
                    .ExecuteParamNonQuery(String.Format("CREATE TABLE Model ({0}); CREATE TABLE Stations (Station_ID TEXT, Station_Name TEXT, Branch_ID TEXT, River_Mile REAL);" &
                        "CREATE TABLE PCodes (PCode TEXT, Anal_Name TEXT); BEGIN", String.Join(",", Standard.Select(Function(kv) kv.Key & " " & kv.Value))))
                    For i As Integer = 0 To Model.Segments.Count - 1
                        Dim m As Dictionary(Of String, String) = Model.MetaData(i)
                        .ExecuteParamNonQuery("INSERT INTO Stations (Station_ID, Branch_ID, River_Mile) VALUES (@p0, @p1, @p2)", Model.Segments(i),
                            If(m.ContainsKey("Branch"), m("Branch"), IO.Path.GetFileNameWithoutExtension(FileName)), If(m.ContainsKey("River_Mile"), Val(m("River_Mile")), Model.Segments.Count - i))
                    Next
                    For Each v As String In Model.Variables
                        .ExecuteParamNonQuery("INSERT INTO PCodes VALUES (@p0, @p0)", v)
                    Next
                    Dim Sql As String = "INSERT INTO Model (Station_ID, Date_Time, PCode, Result) VALUES (@p0, @p1, @p2, @p3)"
                    For Each r In Model.Values
                        For j As Integer = 0 To r.Values.Length - 1
                            .ExecuteParamNonQuery(Sql, r.Segment, r.Time.ToString("yyyy-MM-dd HH:mm:ss"), Model.Variables(j), r.Values(j))
                        Next
                    Next
                    .ExecuteParamNonQuery("COMMIT")
                End With
                TableName = Name
                FillPCodeSupport()
                Return True
            Catch ex As Exception
                Dispose()
                ErrorMsg(String.Format("The file {0} could not be read as model output.", FileName), ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Opens a model output file (.out, .air) laid out as delimited text.
        ''' </summary>
        Public Function CreateWRDBDataTable(ByVal FileName As String, ByVal RelativePath As String) As Boolean
            DataSource = Locate(FileName, RelativePath)
            TableType = enumTableType.WRDBData
            Return ReadText(DataSource)
        End Function

        ''' <summary>
        ''' Opens a text or SQLite file in Directory; if Directory is itself a database file,
        ''' FileName is the table in it.
        ''' </summary>
        Public Function CreateDatabaseFileTable(ByVal Directory As String, ByVal FileName As String, ByVal RelativePath As String) As Boolean
            Directory = Locate(Directory, RelativePath)
            If IO.File.Exists(Directory) Then Return OpenDatabase(Directory, FileName, enumTableType.DatabaseFile)
            Select Case IO.Path.GetExtension(FileName).ToUpper
                Case ".CSV", ".TXT"
                    TableType = enumTableType.Folder
                    DataSource = Directory
                    TableFile = FileName
                    Return ReadText(IO.Path.Combine(Directory, FileName))
                Case ".DB"
                    Return OpenDatabase(IO.Path.Combine(Directory, FileName), "", enumTableType.DatabaseFile)
                Case Else
                    ErrorMsg(String.Format("Files of type {0} cannot be read; please save the data as a comma- or tab-delimited text file (.csv, .txt) or a SQLite database (.db).", IO.Path.GetExtension(FileName)))
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Opens a table of a database of the given type (only SQLite files are read).
        ''' </summary>
        Public Function CreateDatabaseTable(ByVal DatabaseType As DBProviders.clsDB.enumDBType, ByVal DataSource As String, ByVal DatabaseName As String, ByVal TableName As String) As Boolean
            If DatabaseType <> DBProviders.clsDB.enumDBType.SQLite Then
                ErrorMsg(String.Format("{0} databases cannot be read; only SQLite databases can.", DatabaseType))
                Return False
            End If
            Return OpenDatabase(DataSource, TableName, enumTableType.Database)
        End Function

        ''' <summary>
        ''' Imports the table TableFile of the external connection DataSource (a SQLite file named in the
        ''' settings), its fields mapped to the WRDB fields, into a temporary database; False if the file is gone.
        ''' </summary>
        Public Function CreateExternalTable(ByVal DataSource As String, ByVal TableFile As String) As Boolean
            Dim DBFile As String = GetSetting(REGAPP, External.clsExternalData.CONNECTIONS, DataSource, "")
            If Not IO.File.Exists(DBFile) Then Return False
            Dim Map As Dictionary(Of String, String) = External.clsExternalData.GetMapping(DataSource, TableFile)
            Dim db As New DBProviders.clsDB(":memory:")
            db.ExecuteParamNonQuery("ATTACH DATABASE @p0 AS Ext", DBFile)
            db.ExecuteParamNonQuery(String.Format("CREATE TABLE {0} AS SELECT {1} FROM Ext.{0}", db.AddBrackets(TableFile), String.Join(", ", External.clsExternalData.Fields.Select(Function(f) If(Map.ContainsKey(f), db.AddBrackets(Map(f)), "NULL") & " AS " & f))))
            db.ExecuteParamNonQuery("DETACH DATABASE Ext")
            WRDBProject = New Project.clsProject With {.DB = db}
            Me.TableType = enumTableType.External
            Me.DataSource = DataSource
            Me.TableFile = TableFile
            TableName = TableFile
            Return True
        End Function

        ''' <summary>
        ''' Opens the WRDB project whose SQLite file is ProjectName, on its first data table.
        ''' </summary>
        Public Function CreateWRDBTable(ByVal ProjectName As String, ByVal TableType As enumTableType) As Boolean
            Me.ProjectName = ProjectName
            Return OpenDatabase(ProjectName, "", TableType)
        End Function

        ''' <summary>
        ''' Makes this the calibration's table: a temporary SQLite database whose data table (named as
        ''' the calibration) holds for each aggregate station and parameter the simulated results (mean
        ''' of its simulated stations and PCodes at each time) and whose table Measured, served as
        ''' Calibration.MeasuredData, holds its measured rows within the parameter's depths; both
        ''' within the calibration's dates (today's date = not set). Tables the calibration names only
        ''' (LoadSettings) are taken from OpenTables by name. Run again after an edit.
        ''' </summary>
        Public Function CreateCalibrationTable(ByVal Calibration As Graph.clsCalibration) As Boolean
            Dim Open = Function(t As clsTable) If(t Is Nothing OrElse t.WRDBProject IsNot Nothing, t, Graph.OpenTables.FirstOrDefault(Function(o) o.TableType <> enumTableType.Calibration AndAlso o.TableName = t.TableName))
            Dim Meas As clsTable = Open(Calibration.tblMeasured), Sim As clsTable = Open(Calibration.tblSimulated)
            If Meas Is Nothing OrElse Sim Is Nothing Then Return False
            Dispose()
            Calibration.tblMeasured = Meas
            Calibration.tblSimulated = Sim
            Me.Calibration = Calibration
            TableType = enumTableType.Calibration
            TempFile = IO.Path.GetTempFileName
            WRDBProject = New Project.clsProject With {.DB = New DBProviders.clsDB(TempFile)}
            TableName = Calibration.Name
            Dim Dates As Object() = {"0001-01-01", "9999-12-31"}
            If Calibration.MinDate <> Now.Date OrElse Calibration.MaxDate <> Now.Date Then Dates = {Calibration.MinDate.Date.ToString(Graph.SqlDateFormat), Calibration.MaxDate.Date.AddDays(1).ToString(Graph.SqlDateFormat)}
            With WRDBProject.DB
                .ExecuteParamNonQuery(String.Format("CREATE TABLE {0} (Station_ID TEXT, Date_Time DATETIME, PCode TEXT, Result DOUBLE, Depth_M DOUBLE, RCode TEXT); CREATE TABLE Measured AS SELECT * FROM {0}; BEGIN", .AddBrackets(TableName)))
                For Each sta As Graph.clsStation In Calibration.dictBranches.Values.SelectMany(Function(b) b.dictStations.Values)
                    For Each prm As Graph.clsParameter In sta.dictParameters.Values
                        Dim Rows = Function(t As clsTable, Stations As List(Of String), PCodes As List(Of String), Sql As String)
                                       Dim n As Integer = Stations.Count + PCodes.Count
                                       Dim Where As String = String.Format(" WHERE Result IS NOT NULL AND Station_ID IN ({0}) AND PCode IN ({1}) AND Date_Time >= @p{2} AND Date_Time < @p{3} AND (Depth_M IS NULL OR Depth_M BETWEEN @p{4} AND @p{5})", Params(0, Stations.Count), Params(Stations.Count, PCodes.Count), n, n + 1, n + 2, n + 3)
                                       Dim lst As New List(Of Object())
                                       Using rdr As DbDataReader = t.Reader(Sql & Where & If(Sql.Contains("AVG"), " GROUP BY Date_Time", ""), Stations.Concat(PCodes).Cast(Of Object).Concat(Dates).Concat({prm.MinDepth, prm.MaxDepth}).ToArray)
                                           While rdr.Read
                                               Dim r(rdr.FieldCount - 1) As Object
                                               rdr.GetValues(r)
                                               lst.Add(New Object() {sta.Name, CDate(r(0)).ToString(Graph.SqlDateFormat), prm.Name}.Concat(r.Skip(1)).ToArray)
                                           End While
                                       End Using
                                       Return lst
                                   End Function
                        For Each r In Rows(Meas, prm.lstStationsMeas, prm.lstParametersMeas, "SELECT Date_Time, Result, Depth_M, RCode FROM {0}")
                            .ExecuteParamNonQuery("INSERT INTO Measured VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", r)
                        Next
                        For Each r In Rows(Sim, prm.lstStationsSim, prm.lstParametersSim, "SELECT Date_Time, AVG(Result) FROM {0}")
                            .ExecuteParamNonQuery(String.Format("INSERT INTO {0} (Station_ID, Date_Time, PCode, Result) VALUES (@p0, @p1, @p2, @p3)", .AddBrackets(TableName)), r)
                        Next
                    Next
                Next
                .ExecuteParamNonQuery("COMMIT")
            End With
            Calibration.MeasuredData = New clsTable With {.WRDBProject = WRDBProject, .TableName = "Measured", .TableType = enumTableType.DatabaseFile, .PCodeSupport = PCodeSupport}
            Return True
        End Function

        ''' <summary>
        ''' (measured, simulated) pairs of a calibration table's station and parameter: each measured
        ''' value with the simulated one at its time, linear between simulated times, none outside them.
        ''' </summary>
        Public Function GetCalibrationPairs(ByVal StationID As String, ByVal PCode As String) As List(Of Double())
            Dim Read = Function(t As String)
                           Dim lst As New List(Of KeyValuePair(Of Date, Double))
                           Using rdr As DbDataReader = WRDBProject.DB.ExecuteParamReader("SELECT Date_Time, Result FROM " & t & " WHERE Station_ID=@p0 AND PCode=@p1 ORDER BY Date_Time", StationID, PCode)
                               While rdr.Read
                                   lst.Add(New KeyValuePair(Of Date, Double)(CDate(rdr(0)), CDbl(rdr(1))))
                               End While
                           End Using
                           Return lst
                       End Function
            Dim Sim = Read(WRDBProject.DB.AddBrackets(TableName))
            Dim Pairs As New List(Of Double())
            For Each m In Read("Measured")
                Dim i As Integer = Sim.FindIndex(Function(s) s.Key >= m.Key)
                If i < 0 OrElse (i = 0 AndAlso Sim(0).Key > m.Key) Then Continue For
                If Sim(i).Key = m.Key Then
                    Pairs.Add({m.Value, Sim(i).Value})
                Else
                    Dim f As Double = (m.Key - Sim(i - 1).Key).TotalSeconds / (Sim(i).Key - Sim(i - 1).Key).TotalSeconds
                    Pairs.Add({m.Value, Sim(i - 1).Value + f * (Sim(i).Value - Sim(i - 1).Value)})
                End If
            Next
            Return Pairs
        End Function

        ''' <summary>
        ''' Checks the sum of the results of the selected rows against ResultCheckSum (saved with the
        ''' graph; 0 if unknown), warns when the data have changed, and keeps the new sum.
        ''' </summary>
        Public Sub CreateTempData()
            Dim Sum As Double = CDbl(Query("SELECT TOTAL(Result) FROM {0}")(0))
            If ResultCheckSum <> 0 AndAlso Math.Abs(Sum - ResultCheckSum) > 0.000001 * Math.Abs(ResultCheckSum) Then
                WarningMsg("The data of table {0} have changed since the graph was saved.", TableName)
            End If
            ResultCheckSum = Sum
        End Sub

        ''' <summary>
        ''' Closes the database and deletes a temporary one.
        ''' </summary>
        Public Sub Dispose()
            If WRDBProject Is Nothing Then Return
            WRDBProject.DB.Dispose()
            WRDBProject = Nothing
            If TempFile <> "" Then IO.File.Delete(TempFile)
        End Sub

        ''' <summary>
        ''' Source, or if it is not found, RelativePath taken from the graph file's folder.
        ''' </summary>
        Private Function Locate(ByVal Source As String, ByVal RelativePath As String) As String
            If IO.File.Exists(Source) OrElse IO.Directory.Exists(Source) OrElse RelativePath = "" OrElse GraphFile = "" Then Return Source
            Return IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GraphFile), RelativePath))
        End Function

        ''' <summary>
        ''' Opens the SQLite file on table Name ("" for its first data table); False if the file is
        ''' missing (the caller reports it) or unreadable.
        ''' </summary>
        Private Function OpenDatabase(ByVal DatabaseFile As String, ByVal Name As String, ByVal Type As enumTableType) As Boolean
            If Not IO.File.Exists(DatabaseFile) Then Return False
            Try
                WRDBProject = New Project.clsProject With {.DB = New DBProviders.clsDB(DatabaseFile)}
                If Name = "" Then Name = DataTables(WRDBProject.DB).FirstOrDefault
                If Name = "" Then
                    Dispose()
                    ErrorMsg(String.Format("{0} holds no data table (a table with Station_ID and Result columns).", DatabaseFile))
                    Return False
                End If
                TableType = Type
                DataSource = DatabaseFile
                TableName = Name
                If Type = enumTableType.DatabaseFile Then TableFile = Name
                Dim Missing As String() = Standard.Keys.Except(Query("SELECT name FROM pragma_table_info(@p0)", Name), StringComparer.OrdinalIgnoreCase).ToArray
                If Missing.Length > 0 Then WRDBProject.DB.ExecuteParamNonQuery(String.Format("CREATE TEMP VIEW {0} AS SELECT *, NULL AS {1} FROM main.{0}", WRDBProject.DB.AddBrackets(Name), String.Join(", NULL AS ", Missing)))
                MakeLists()
                FillPCodeSupport()
                Return True
            Catch ex As Exception
                Dispose()
                ErrorMsg(String.Format("{0} could not be read as a SQLite database.", DatabaseFile), ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Names of the data tables (those with Station_ID and Result columns) of a database.
        ''' </summary>
        Friend Shared Function DataTables(ByVal DB As DBProviders.clsDB) As List(Of String)
            Dim lst As New List(Of String)
            Using rdr As DbDataReader = DB.ExecuteParamReader("SELECT m.name FROM sqlite_master m WHERE m.type='table' AND " &
                "(SELECT COUNT(*) FROM pragma_table_info(m.name) p WHERE p.name COLLATE NOCASE IN ('Station_ID','Result'))=2 ORDER BY m.rowid")
                While rdr.Read
                    lst.Add(rdr.GetString(0))
                End While
            End Using
            Return lst
        End Function

        ''' <summary>
        ''' Reads a delimited text file into a temporary SQLite database.
        ''' </summary>
        Private Function ReadText(ByVal FileName As String) As Boolean
            If Not IO.File.Exists(FileName) Then Return False
            Try
                Dim Heading As String = IO.File.ReadLines(FileName).FirstOrDefault
                If String.IsNullOrWhiteSpace(Heading) Then
                    ErrorMsg(String.Format("The file {0} is empty; its first line must name the columns (Station_ID, Date_Time, PCode, Result...).", FileName))
                    Return False
                End If
                Dim Delimiter As Char = {ControlChars.Tab, ";"c, ","c}.OrderByDescending(Function(c) Heading.Count(Function(h) h = c)).First
                Dim Columns As String() = Heading.Split(Delimiter).Select(Function(s) s.Trim.Trim(""""c)).ToArray
                If Not Columns.Contains("Station_ID", StringComparer.OrdinalIgnoreCase) Then
                    ErrorMsg(String.Format("The file {0} has no Station_ID column; its first line must name the columns (Station_ID, Date_Time, PCode, Result...).", FileName))
                    Return False
                End If
                Dim All As List(Of String) = Columns.Concat(Standard.Keys.Where(Function(k) Not Columns.Contains(k, StringComparer.OrdinalIgnoreCase))).ToList
                TempFile = IO.Path.GetTempFileName
                WRDBProject = New Project.clsProject With {.DB = New DBProviders.clsDB(TempFile)}
                IsConvertedDB = True
                OriginalDBName = FileName
                TableName = "[" & IO.Path.GetFileNameWithoutExtension(FileName) & "#TXT]"
                With WRDBProject.DB
                    .ExecuteParamNonQuery(String.Format("CREATE TABLE {0} ({1}); BEGIN", TableName, String.Join(",", All.Select(Function(c) "[" & c & "] " & If(Standard.ContainsKey(c), Standard(c), "TEXT")))))
                    Dim Sql As String = String.Format("INSERT INTO {0} VALUES ({1})", TableName, Params(0, All.Count))
                    Using Parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(FileName)
                        Parser.SetDelimiters(Delimiter)
                        Parser.HasFieldsEnclosedInQuotes = True
                        Parser.TrimWhiteSpace = True
                        Parser.ReadFields()
                        While Not Parser.EndOfData
                            Dim Fields As String() = Parser.ReadFields
                            .ExecuteParamNonQuery(Sql, All.Select(Function(c, i) Value(c, If(i < Columns.Length AndAlso i < Fields.Length, Fields(i), ""))).ToArray)
                        End While
                    End Using
                    .ExecuteParamNonQuery("COMMIT")
                End With
                MakeLists()
                FillPCodeSupport()
                Return True
            Catch ex As Exception
                Dispose()
                ErrorMsg(String.Format("The file {0} could not be read.", FileName), ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The value to store for a text field of the column: dates as "yyyy-MM-dd HH:mm:ss", numbers
        ''' as REAL, blanks (and non-numbers in number columns) as NULL.
        ''' </summary>
        Private Shared Function Value(ByVal Column As String, ByVal Text As String) As Object
            Dim d As Double
            If Text = "" Then Return DBNull.Value
            Select Case If(Standard.ContainsKey(Column), Standard(Column), "TEXT")
                Case "DATETIME" : Return CDate(Text).ToString("yyyy-MM-dd HH:mm:ss")
                Case "DOUBLE" : Return If(Double.TryParse(Text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d), CObj(d), DBNull.Value)
                Case Else : Return Text
            End Select
        End Function

        ''' <summary>
        ''' Makes the Stations, Branches and PCodes tables the database lacks from the data table, as
        ''' temporary tables of the connection.
        ''' </summary>
        Private Sub MakeLists()
            With WRDBProject.DB
                If Not Has("Stations") Then .ExecuteParamNonQuery(String.Format("CREATE TEMP TABLE Stations (Station_ID TEXT, Station_Name TEXT, Branch_ID TEXT, River_Mile DOUBLE);" &
                    "INSERT INTO Stations (Station_ID) SELECT DISTINCT Station_ID FROM {0} WHERE Station_ID IS NOT NULL", .AddBrackets(TableName)))
                If Not Has("Branches") Then .ExecuteParamNonQuery("CREATE TEMP TABLE Branches (Branch_ID TEXT, Branch_Name TEXT)")
                If Not Has("PCodes") Then .ExecuteParamNonQuery(String.Format("CREATE TEMP TABLE PCodes (PCode TEXT, Anal_Name TEXT, Units TEXT, Min_Criteria DOUBLE, Max_Criteria DOUBLE);" &
                    "INSERT INTO PCodes (PCode) SELECT DISTINCT PCode FROM {0} WHERE PCode IS NOT NULL", .AddBrackets(TableName)))
            End With
        End Sub

        ''' <summary>
        ''' Fills PCodeSupport from the database's PCodes table (whichever of its columns it has).
        ''' </summary>
        Private Sub FillPCodeSupport()
            PCodeSupport.Clear()
            If Not WRDBProject.DB.TableExists("PCodes") Then Return
            Using rdr As DbDataReader = WRDBProject.DB.ExecuteParamReader("SELECT * FROM PCodes WHERE PCode IS NOT NULL")
                Dim Names As List(Of String) = Enumerable.Range(0, rdr.FieldCount).Select(Function(i) rdr.GetName(i).ToUpper).ToList
                Dim Fld = Function(Name As String, DefaultValue As Object) If(Names.Contains(Name.ToUpper), TestNull(rdr(Name), DefaultValue), DefaultValue)
                While rdr.Read
                    PCodeSupport(CStr(rdr("PCode"))) = New structPCodeSupport With {.Name = Fld("Anal_Name", ""), .Units = Fld("Units", ""),
                        .MinCriteria = Fld("Min_Criteria", Double.MinValue), .MaxCriteria = Fld("Max_Criteria", Double.MaxValue)}
                End While
            End Using
        End Sub

        ''' <summary>
        ''' The lists of open tables show the text file, else the database file and table, else the name.
        ''' </summary>
        Public Overrides Function ToString() As String
            If IsConvertedDB Then Return OriginalDBName
            If String.IsNullOrEmpty(DataSource) Then Return If(TableName, "")
            Return DataSource & ": " & TableName
        End Function

        ''' <summary>
        ''' Two tables are the same when they show the same file or database table.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Return TypeOf obj Is clsTable AndAlso obj.ToString = ToString()
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return ToString.GetHashCode
        End Function
#End Region

#Region "Lists"
        ''' <summary>
        ''' "All Branches", then the branches of the table's stations.
        ''' </summary>
        Public Function GetBranchList() As List(Of String)
            Dim lst As New List(Of String) From {"All Branches"}
            If Has("Stations") Then lst.AddRange(Query("SELECT DISTINCT Branch_ID FROM Stations WHERE Branch_ID IS NOT NULL AND Station_ID IN (SELECT Station_ID FROM {0}) ORDER BY Branch_ID"))
            Return lst
        End Function

        ''' <summary>
        ''' The table's stations on the branch ("" or "All Branches" for all) as "ID - Name" (or "ID").
        ''' </summary>
        Public Function GetStationList(ByVal Branch As String) As List(Of String)
            If Not Has("Stations") Then Return Query("SELECT DISTINCT Station_ID FROM {0} WHERE Station_ID IS NOT NULL ORDER BY Station_ID")
            Return Query("SELECT D.Station_ID || IFNULL(' - ' || NULLIF(S.Station_Name, ''), '') FROM (SELECT DISTINCT Station_ID FROM {0} WHERE Station_ID IS NOT NULL) D " &
                         "LEFT JOIN Stations S ON S.Station_ID=D.Station_ID WHERE @p0 IN ('','All Branches') OR S.Branch_ID=@p0 ORDER BY D.Station_ID", If(Branch, ""))
        End Function

        ''' <summary>
        ''' PCodes measured at the station ("" for all stations).
        ''' </summary>
        Public Function GetPCodeList(ByVal StationID As String) As List(Of String)
            Return Query("SELECT DISTINCT PCode FROM {0} WHERE PCode IS NOT NULL AND (@p0='' OR Station_ID=@p0) ORDER BY PCode", If(StationID, ""))
        End Function

        ''' <summary>
        ''' PCodes measured at every one of the stations (items may read "ID - Name"); all if none.
        ''' </summary>
        Public Function GetPCodeList(ByVal StationIDs As String()) As List(Of String)
            Dim IDs As String() = StationIDs.Select(Function(s) StringSplit(s, " - ")(0)).Distinct.ToArray
            If IDs.Length = 0 Then Return GetPCodeList("")
            Return Query("SELECT PCode FROM {0} WHERE PCode IS NOT NULL AND Station_ID IN (" & Params(0, IDs.Length) & ") GROUP BY PCode HAVING COUNT(DISTINCT Station_ID)=" & IDs.Length & " ORDER BY PCode", IDs)
        End Function

        Public Function GetDateList(ByVal StationID As String, ByVal PCode As String) As List(Of String)
            Return GetDateList({StationID}, PCode)
        End Function

        ''' <summary>
        ''' Dates (MyDateTimeFormat, in order) of the PCode ("" for all) at the stations (items may read
        ''' "ID - Name").
        ''' </summary>
        Public Function GetDateList(ByVal StationIDs As String(), ByVal PCode As String) As List(Of String)
            Dim Values As Object() = {If(PCode, "")}.Concat(StationIDs.Select(Function(s) StringSplit(s, " - ")(0))).ToArray
            Return Query("SELECT DISTINCT Date_Time FROM {0} WHERE Date_Time IS NOT NULL AND (@p0='' OR PCode=@p0) AND Station_ID IN (" & Params(1, Values.Length - 1) & ") ORDER BY Date_Time", Values).
                Select(Function(d) CDate(d).ToString(MyDateTimeFormat)).Distinct.ToList
        End Function

        ''' <summary>
        ''' First and last date of the table; False if it has none.
        ''' </summary>
        Public Function GetDateRange(ByRef MinDate As Date, ByRef MaxDate As Date) As Boolean
            Dim r As List(Of String) = Query("SELECT MIN(Date_Time) FROM {0} UNION ALL SELECT MAX(Date_Time) FROM {0}")
            If r(0) = "" Then Return False
            MinDate = CDate(r(0))
            MaxDate = CDate(r(1))
            Return True
        End Function

        ''' <summary>
        ''' Least and greatest depth of the table; False (and Double.MinValue, MaxValue) if it has none.
        ''' </summary>
        Public Function GetDepthRange(ByRef MinDepth As Double, ByRef MaxDepth As Double) As Boolean
            Dim r As List(Of String) = Query("SELECT MIN(Depth_M) FROM {0} UNION ALL SELECT MAX(Depth_M) FROM {0}")
            MinDepth = If(r(0) = "", Double.MinValue, CDbl(r(0)))
            MaxDepth = If(r(1) = "", Double.MaxValue, CDbl(r(1)))
            Return r(0) <> ""
        End Function

        ''' <summary>
        ''' Rows of the Stations table (Station_ID first) of the table's stations on the branch.
        ''' </summary>
        Public Function GetStationTable(ByVal Branch As String) As DataTable
            If Not Has("Stations") Then Return Rows("SELECT DISTINCT Station_ID FROM {0} WHERE Station_ID IS NOT NULL ORDER BY Station_ID")
            Return Rows("SELECT * FROM Stations WHERE Station_ID IN (SELECT Station_ID FROM {0}) AND (@p0 IN ('','All Branches') OR Branch_ID=@p0) ORDER BY Station_ID", If(Branch, ""))
        End Function

        ''' <summary>
        ''' Rows of the PCodes table (PCode first) of the PCodes measured at every one of the stations.
        ''' </summary>
        Public Function GetPCodeTable(ByVal StationIDs As List(Of String)) As DataTable
            Dim Codes As String() = GetPCodeList(StationIDs.ToArray).ToArray
            If Not Has("PCodes") Then Return Rows("SELECT DISTINCT PCode FROM {0} WHERE PCode IN (" & Params(0, Codes.Length) & ") ORDER BY PCode", Codes)
            Return Rows("SELECT * FROM PCodes WHERE PCode IN (" & Params(0, Codes.Length) & ") ORDER BY PCode", Codes)
        End Function

        ''' <summary>
        ''' The condition choosing the table's rows, after Prefix ("WHERE" or "AND") and a space, for
        ''' SQL on the data table; "" if the table takes all rows.
        ''' </summary>
        Public Function SelectedByClause(ByVal Prefix As String) As String
            Return If(String.IsNullOrEmpty(SqlString), "", String.Format(" {0} ({1})", Prefix, SqlString))
        End Function

        Private Function Has(ByVal Name As String) As Boolean
            Return WRDBProject.DB.TableExists(Name)
        End Function

        ''' <summary>
        ''' "@pFirst,...": Count parameter names.
        ''' </summary>
        Private Shared Function Params(ByVal First As Integer, ByVal Count As Integer) As String
            Return String.Join(",", Enumerable.Range(First, Count).Select(Function(i) "@p" & i))
        End Function

        ''' <summary>
        ''' Runs SQL whose {0} stands for the table's selected rows and @p0... for Values.
        ''' </summary>
        Private Function Reader(ByVal Sql As String, ByVal Values As Object()) As DbDataReader
            Return WRDBProject.DB.ExecuteParamReader(String.Format(Sql, "(SELECT * FROM " & WRDBProject.DB.AddBrackets(TableName) & SelectedByClause("WHERE") & ")"), Values)
        End Function

        ''' <summary>
        ''' The first column of Reader's rows as text ("" for NULL).
        ''' </summary>
        Private Function Query(ByVal Sql As String, ByVal ParamArray Values As Object()) As List(Of String)
            Dim lst As New List(Of String)
            Using rdr As DbDataReader = Reader(Sql, Values)
                While rdr.Read
                    lst.Add(If(rdr.IsDBNull(0), "", CStr(rdr.GetValue(0))))
                End While
            End Using
            Return lst
        End Function

        Private Function Rows(ByVal Sql As String, ByVal ParamArray Values As Object()) As DataTable
            Dim dt As New DataTable
            Using rdr As DbDataReader = Reader(Sql, Values)
                dt.Load(rdr)
            End Using
            Return dt
        End Function
#End Region

    End Class

End Namespace
