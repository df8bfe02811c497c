' Stand-in for the maker's data-source library (WRDB.DataSource.frmFilter): the dialog that
' filters a list of stations or PCodes.
Namespace Global.WRDB.DataSource

    ''' <summary>
    ''' Shows the rows of a table (stations, PCodes, segments or variables) that pass a filter
    ''' expression on its columns (DataView.RowFilter syntax, e.g. "Station_Name LIKE '*Creek*'");
    ''' SelectedItems are the first-column values of the rows shown when OK is pressed.
    ''' </summary>
    Public Class frmFilter
        Inherits Form

#Region "Declarations"
        Private dvRows As DataView
        Private WithEvents txtFilter As New TextBox With {.Dock = DockStyle.Top}
        Private lblInfo As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 36}
        Private dgRows As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Private btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Private btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
#End Region

#Region "Properties"
        ''' <summary>
        ''' The filter expression; an empty one shows every row.
        ''' </summary>
        Public Property FilterString As String
            Get
                Return txtFilter.Text
            End Get
            Set(ByVal value As String)
                txtFilter.Text = value
            End Set
        End Property

        Public ReadOnly Property SelectedItems As List(Of String)
            Get
                Return dvRows.Cast(Of DataRowView).Select(Function(r) r(0).ToString).ToList
            End Get
        End Property
#End Region

#Region "Methods"
        Public Sub New(ByVal dt As DataTable)
            dvRows = New DataView(dt)
            Text = "Filter List"
            Size = New Size(500, 400)
            StartPosition = FormStartPosition.CenterParent
            Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
            pnlButtons.Controls.AddRange({btnOK, btnCancel})
            Controls.AddRange({dgRows, lblInfo, txtFilter, pnlButtons})
            AcceptButton = btnOK
            CancelButton = btnCancel
            dgRows.DataSource = dvRows
            ShowFilter()
        End Sub

        ''' <summary>
        ''' Applies the expression; one that cannot be read leaves OK off and says why.
        ''' </summary>
        Private Sub ShowFilter()
            Try
                dvRows.RowFilter = txtFilter.Text
                lblInfo.Text = String.Format("Filter on the columns {0} (e.g. {1} LIKE '*x*'); {2} rows shown.", String.Join(", ", dvRows.Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)), dvRows.Table.Columns(Math.Min(1, dvRows.Table.Columns.Count - 1)).ColumnName, dvRows.Count)
                btnOK.Enabled = True
            Catch ex As Exception
                lblInfo.Text = ex.Message
                btnOK.Enabled = False
            End Try
        End Sub

        Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFilter.TextChanged
            ShowFilter()
        End Sub
#End Region

    End Class

End Namespace
