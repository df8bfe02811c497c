' Stand-in for the maker's data-source library (WRDB.DataSource.frmFilter): the dialog that
' filters a list of stations or PCodes.
Namespace Global.WRDB.DataSource

    ''' <summary>
    ''' Filters the rows of a table; FilterString is the expression, SelectedItems the result.
    ''' </summary>
    Public Class frmFilter
        Inherits Form

        Public Property FilterString As String
        Public Property SelectedItems As List(Of String)

        Public Sub New(ByVal dt As DataTable)
            Throw New NotImplementedException("issue G")
        End Sub

    End Class

End Namespace
