''' <summary>
''' Picks one or more tables from a database file and opens them: a WRDB project (a SQLite file
''' holding a Stations table), another SQLite database file, or a text file (its one table).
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

    Private Function IsText() As Boolean
        Return {".CSV", ".TXT"}.Contains(IO.Path.GetExtension(txtFile.Text).ToUpper)
    End Function

    ''' <summary>
    ''' Lists the data tables of the file (a text file's own name) and selects the first.
    ''' </summary>
    Private Sub ListTables()
        lstTables.Items.Clear()
        If IsText() Then
            lstTables.Items.Add(IO.Path.GetFileName(txtFile.Text))
        Else
            Using DB As New WRDB.DBProviders.clsDB(txtFile.Text)
                lstTables.Items.AddRange(clsTable.DataTables(DB).ToArray)
            End Using
        End If
        If lstTables.Items.Count > 0 Then lstTables.SelectedIndex = 0
    End Sub

#Region " Control events "
    Private Sub frmSelectTable_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            If InitialDatabaseFile <> "" Then txtFile.Text = InitialDatabaseFile
            If IO.File.Exists(txtFile.Text) Then ListTables() Else btnBrowse.PerformClick()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim OFD As New OpenFileDialog
            OFD.Title = "Select Project Database or Database File"
            OFD.Filter = "Project Databases and Database Files (*.db;*.sdb;*.sqlite;*.db3)|*.db;*.sdb;*.sqlite;*.db3|Text Files (*.csv;*.txt)|*.csv;*.txt|All Files (*.*)|*.*"
            OFD.InitialDirectory = GetSetting(REGAPP, "General", "LastOpenDir", "")
            OFD.CheckFileExists = True
            If OFD.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
            SaveSetting(REGAPP, "General", "LastOpenDir", IO.Path.GetDirectoryName(OFD.FileName))
            txtFile.Text = OFD.FileName
            ListTables()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens each selected table; the dialog closes once at least one has opened.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim IsProject As Boolean = False
            If Not IsText() AndAlso lstTables.SelectedItems.Count > 0 Then
                Using DB As New WRDB.DBProviders.clsDB(txtFile.Text)
                    IsProject = DB.TableExists("Stations")
                End Using
            End If
            For Each Name As String In lstTables.SelectedItems
                Dim Tbl As New clsTable(GroupFileName, ExpertMode)
                Dim IsOpen As Boolean
                If IsText() Then
                    IsOpen = Tbl.CreateDatabaseFileTable(IO.Path.GetDirectoryName(txtFile.Text), Name, "")
                ElseIf IsProject Then
                    IsOpen = Tbl.CreateWRDBTable(txtFile.Text, clsTable.enumTableType.WRDB6)
                    Tbl.TableName = Name
                Else
                    IsOpen = Tbl.CreateDatabaseFileTable(txtFile.Text, Name, "")
                End If
                If IsOpen Then SelectedTables.Add(Tbl)
            Next
            If SelectedTables.Count > 0 Then DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
