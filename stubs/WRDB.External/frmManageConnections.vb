' Stand-in for the maker's external-database library (WRDB.External): the dialog that manages the
' connections to other databases and maps a table's fields to the WRDB fields.
Namespace Global.WRDB.External

    ''' <summary>
    ''' Lists the connections kept in the settings; Add defines one for a SQLite database file and
    ''' Remove deletes one. For the table chosen from the selected connection each WRDB field is
    ''' mapped to a table field (the one of the same name unless a mapping was kept); Open Table keeps
    ''' the mapping and opens the table for graphing.
    ''' </summary>
    Friend Class frmManageConnections
        Inherits Form

#Region "Declarations"
        Friend WithEvents lstConnections As New ListBox With {.Dock = DockStyle.Left, .Width = 180, .IntegralHeight = False}
        Friend WithEvents cboTable As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
        Friend dgMap As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Private colField As New DataGridViewComboBoxColumn With {.HeaderText = "Table Field"}
        Private WithEvents btnAdd As New Button With {.Text = "&Add...", .Dock = DockStyle.Left}
        Private WithEvents btnRemove As New Button With {.Text = "&Remove", .Dock = DockStyle.Left}
        Friend WithEvents btnOpen As New Button With {.Text = "&Open Table", .Dock = DockStyle.Right, .Width = 90}
        Private btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
#End Region

#Region "Methods"
        Friend Sub New()
            Text = "Manage External Connections"
            Size = New Size(600, 400)
            StartPosition = FormStartPosition.CenterParent
            dgMap.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "WRDB Field", .ReadOnly = True})
            dgMap.Columns.Add(colField)
            For Each Field As String In clsExternalData.Fields
                dgMap.Rows.Add(Field)
            Next
            Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
            pnlButtons.Controls.AddRange({btnOpen, btnClose, btnRemove, btnAdd})
            Controls.AddRange({dgMap, cboTable, lstConnections, pnlButtons})
            CancelButton = btnClose
            ListConnections()
        End Sub

        Private Sub ListConnections()
            lstConnections.Items.Clear()
            Dim Settings As String(,) = GetAllSettings(REGAPP, clsExternalData.CONNECTIONS)
            If Settings Is Nothing Then Exit Sub
            For i As Integer = 0 To Settings.GetUpperBound(0)
                lstConnections.Items.Add(Settings(i, 0))
            Next
        End Sub

        Private Function Connect() As DBProviders.clsDB
            Return New DBProviders.clsDB(GetSetting(REGAPP, clsExternalData.CONNECTIONS, lstConnections.Text, ""))
        End Function
#End Region

#Region "Events"
        Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
            Try
                Using dlg As New OpenFileDialog With {.Title = "SQLite Database File", .Filter = "SQLite databases (*.db;*.sqlite;*.db3)|*.db;*.sqlite;*.db3|All files (*.*)|*.*"}
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    SaveSetting(REGAPP, clsExternalData.CONNECTIONS, IO.Path.GetFileNameWithoutExtension(dlg.FileName), dlg.FileName)
                End Using
                ListConnections()
            Catch ex As Exception
                ErrorMsg("", ex)
            End Try
        End Sub

        Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
            If lstConnections.SelectedIndex = -1 Then Exit Sub
            DeleteSetting(REGAPP, clsExternalData.CONNECTIONS, lstConnections.Text)
            ListConnections()
        End Sub

        Private Sub lstConnections_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstConnections.SelectedIndexChanged
            Try
                cboTable.Items.Clear()
                If lstConnections.SelectedIndex = -1 Then Exit Sub
                Using db As DBProviders.clsDB = Connect()
                    cboTable.Items.AddRange(db.GetRecordList("sqlite_master", "name", "type='table'").ToArray)
                End Using
            Catch ex As Exception
                ErrorMsg("", ex)
            End Try
        End Sub

        Private Sub cboTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTable.SelectedIndexChanged
            Try
                Dim Columns As New List(Of String) From {""}
                Using db As DBProviders.clsDB = Connect(), rdr As Common.DbDataReader = db.ExecuteReader("SELECT * FROM {0} WHERE 0", db.AddBrackets(cboTable.Text))
                    For i As Integer = 0 To rdr.FieldCount - 1
                        Columns.Add(rdr.GetName(i))
                    Next
                End Using
                Dim Map As Dictionary(Of String, String) = clsExternalData.GetMapping(lstConnections.Text, cboTable.Text)
                For Each row As DataGridViewRow In dgMap.Rows
                    row.Cells(1).Value = Nothing
                Next
                colField.Items.Clear()
                colField.Items.AddRange(Columns.ToArray)
                For Each row As DataGridViewRow In dgMap.Rows
                    Dim Field As String = row.Cells(0).Value
                    row.Cells(1).Value = If(Map.ContainsKey(Field), Map(Field), If(Columns.FirstOrDefault(Function(c) String.Equals(c, Field, StringComparison.OrdinalIgnoreCase)), ""))
                Next
            Catch ex As Exception
                ErrorMsg("", ex)
            End Try
        End Sub

        Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
            Try
                If cboTable.SelectedIndex = -1 Then Exit Sub
                SaveSetting(REGAPP, clsExternalData.MAPPINGS, lstConnections.Text & "|" & cboTable.Text, String.Join(";", dgMap.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "=" & r.Cells(1).Value)))
                Dim tbl As New clsTable
                If tbl.CreateExternalTable(lstConnections.Text, cboTable.Text) Then
                    Graph.OpenTables.Add(tbl)
                    Close()
                End If
            Catch ex As Exception
                ErrorMsg("", ex)
            End Try
        End Sub
#End Region

    End Class

End Namespace
