' Stand-in for the maker's database-provider library (WRDB.DBProviders.clsDB): the connection to
' a project database (here a SQLite file, through Mono.Data.Sqlite) and the queries run on it.
Imports System.Data.Common
Imports Mono.Data.Sqlite
Namespace Global.WRDB.DBProviders

    ''' <summary>
    ''' A database connection; the program's SQL is given as a format string with its arguments,
    ''' new SQL as text with @p0, @p1... parameters and their values.
    ''' </summary>
    Public Class clsDB
        Implements IDisposable

        Public Enum enumDBType
            MSAccess
            SQLite
        End Enum

        Public Property Connection As DbConnection

        ''' <summary>
        ''' Mono.Data.Sqlite reads a column declared REAL as Single, which drops digits of the values
        ''' SQLite holds as doubles; such columns are read as Double instead.
        ''' </summary>
        Shared Sub New()
            Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
            Dim Names As Array = GetType(SqliteConnection).Assembly.GetType("Mono.Data.Sqlite.SqliteConvert").GetField("_typeNames", Hidden).GetValue(Nothing)
            For i As Integer = 0 To Names.Length - 1
                Dim Name As ValueType = Names.GetValue(i) ' not Object, which Visual Basic would copy
                If Name.GetType.GetField("typeName", Hidden).GetValue(Name) <> "REAL" Then Continue For
                Name.GetType.GetField("dataType", Hidden).SetValue(Name, DbType.Double)
                Names.SetValue(Name, i)
            Next
        End Sub

        ''' <summary>
        ''' Opens (or creates) the SQLite database file.
        ''' </summary>
        Public Sub New(ByVal DatabaseFile As String)
            Connection = New SqliteConnection("Data Source=" & DatabaseFile & ";Version=3")
            Connection.Open()
        End Sub

        Private Function NewCommand(ByVal Sql As String, ByVal Values As Object()) As DbCommand
            Dim cmd As DbCommand = Connection.CreateCommand
            cmd.CommandText = Sql
            For i As Integer = 0 To Values.Length - 1
                Dim prm As DbParameter = cmd.CreateParameter
                prm.ParameterName = "@p" & i
                prm.Value = If(Values(i), DBNull.Value)
                cmd.Parameters.Add(prm)
            Next
            Return cmd
        End Function

        Public Function ExecuteReader(ByVal SqlFormat As String, ByVal ParamArray Args As Object()) As DbDataReader
            Return NewCommand(String.Format(SqlFormat, Args), {}).ExecuteReader
        End Function

        Public Function ExecuteReader(ByVal Sql As String, ByVal Behavior As CommandBehavior) As DbDataReader
            Return NewCommand(Sql, {}).ExecuteReader(Behavior)
        End Function

        Public Function ExecuteScalar(ByVal SqlFormat As String, ByVal ParamArray Args As Object()) As Object
            Return NewCommand(String.Format(SqlFormat, Args), {}).ExecuteScalar
        End Function

        ''' <summary>
        ''' Runs SQL whose values are the parameters @p0, @p1... given in order.
        ''' </summary>
        Public Function ExecuteParamReader(ByVal Sql As String, ByVal ParamArray Values As Object()) As DbDataReader
            Return NewCommand(Sql, Values).ExecuteReader
        End Function

        Public Function ExecuteParamNonQuery(ByVal Sql As String, ByVal ParamArray Values As Object()) As Integer
            Return NewCommand(Sql, Values).ExecuteNonQuery
        End Function

        Public Function AddBrackets(ByVal Name As String) As String
            If Name.StartsWith("[") Then Return Name
            Return "[" & Name & "]"
        End Function

        Public Function TableExists(ByVal TableName As String) As Boolean
            Return CLng(NewCommand("SELECT COUNT(*) FROM (SELECT type, name FROM sqlite_master UNION ALL SELECT type, name FROM sqlite_temp_master) WHERE type IN ('table','view') AND name=@p0 COLLATE NOCASE", {TableName.Trim("["c, "]"c)}).ExecuteScalar) > 0
        End Function

        ''' <summary>
        ''' Distinct non-null values of a field, in order; WhereClause is the program's own SQL condition (may be blank).
        ''' </summary>
        Public Function GetRecordList(ByVal TableName As String, ByVal FieldName As String, ByVal WhereClause As String) As List(Of String)
            Dim lst As New List(Of String)
            Using rdr As DbDataReader = ExecuteReader("SELECT DISTINCT {1} FROM {0} WHERE {1} IS NOT NULL{2} ORDER BY {1}", AddBrackets(TableName), AddBrackets(FieldName), If(String.IsNullOrWhiteSpace(WhereClause), "", " AND " & WhereClause))
                While rdr.Read
                    lst.Add(CStr(rdr.GetValue(0)))
                End While
            End Using
            Return lst
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Connection IsNot Nothing Then Connection.Dispose()
            Connection = Nothing
        End Sub

    End Class

End Namespace
