''' <summary>
''' Picks one or more tables from a database file and opens them.
''' </summary>
Public Class frmSelectTable

    ''' <summary>
    ''' Database file whose tables are offered first.
    ''' </summary>
    Friend Property InitialDatabaseFile As String

    ''' <summary>
    ''' The tables opened from the selection when OK is clicked.
    ''' </summary>
    Friend Property SelectedTables As New List(Of clsTable)

    ''' <param name="FileName">Database file, or "" to let the user browse for one</param>
    ''' <param name="ExpertMode">If true, fewer prompts are shown</param>
    Friend Sub New(ByVal FileName As String, ByVal ExpertMode As Boolean)
        InitializeComponent()
        txtFile.Text = FileName
    End Sub

#Region " Control events "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Throw New NotImplementedException("issue C")
    End Sub
#End Region

End Class
