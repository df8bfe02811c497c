' Stand-in for the maker's database-provider library (WRDB.DBProviders.clsDB): the connection to
' a project database and the queries run on it.
Imports System.Data.Common
Namespace Global.WRDB.DBProviders

    ''' <summary>
    ''' A database connection; SQL is given as a format string with its arguments.
    ''' </summary>
    Public Class clsDB

        Public Enum enumDBType
            MSAccess
            SQLite
        End Enum

        Public Property Connection As DbConnection

        Public Function ExecuteReader(ByVal SqlFormat As String, ByVal ParamArray Args As Object()) As DbDataReader
            Throw New NotImplementedException("issue C")
        End Function

        Public Function ExecuteReader(ByVal Sql As String, ByVal Behavior As CommandBehavior) As DbDataReader
            Throw New NotImplementedException("issue C")
        End Function

        Public Function ExecuteScalar(ByVal SqlFormat As String, ByVal ParamArray Args As Object()) As Object
            Throw New NotImplementedException("issue C")
        End Function

        Public Function AddBrackets(ByVal Name As String) As String
            Throw New NotImplementedException("issue C")
        End Function

        Public Function TableExists(ByVal TableName As String) As Boolean
            Throw New NotImplementedException("issue C")
        End Function

        Public Function GetRecordList(ByVal TableName As String, ByVal FieldName As String, ByVal WhereClause As String) As List(Of String)
            Throw New NotImplementedException("issue C")
        End Function

    End Class

End Namespace
