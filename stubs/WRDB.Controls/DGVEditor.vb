' Stand-in for the maker's controls library (WRDB.Controls.DGVEditor): sets up the columns, widths
' and per-cell pick lists of a DataGridView.
Namespace Global.WRDB.Controls

    ''' <summary>
    ''' Wraps a DataGridView: headings from a "~"-separated string, column types, widths and the
    ''' ";"-separated pick lists of cells.
    ''' </summary>
    Public Class DGVEditor

#Region "Declarations"
        Public Enum enumColumnTypes
            Text
            CheckBox
            Color
            ComboBox
            tcComboBox
            tcButton
        End Enum

        Public Const tcComboBox As enumColumnTypes = enumColumnTypes.tcComboBox
        Public Const tcButton As enumColumnTypes = enumColumnTypes.tcButton

        Public Event AfterContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)

        Public Property DataGridView As DataGridView

        ''' <summary>
        ''' Whether the user may add and delete rows.
        ''' </summary>
        Public WriteOnly Property AllowRowChange As Boolean
            Set(ByVal value As Boolean)
                DataGridView.AllowUserToAddRows = value
                DataGridView.AllowUserToDeleteRows = value
            End Set
        End Property
#End Region

#Region "Methods"
        Public Sub New(ByVal dgv As DataGridView)
            DataGridView = dgv
        End Sub

        ''' <summary>
        ''' Replaces the columns by unsortable text columns named by the "~"-separated Headings and
        ''' adds NumRows empty rows.
        ''' </summary>
        Public Sub SetHeadings(ByVal Headings As String, ByVal b1 As Boolean, ByVal NumRows As Integer, ByVal b2 As Boolean)
            With DataGridView
                .Columns.Clear()
                For Each strHeading As String In Headings.Split("~"c)
                    .Columns(.Columns.Add(strHeading, strHeading)).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                If NumRows > 0 Then .Rows.Add(NumRows)
            End With
        End Sub

        Public Sub SetColumnFormat(ByVal ColumnType As enumColumnTypes, ByVal Column As Integer, Optional ByVal b As Boolean = False)
            SetColumnFormat(ColumnType, Column, CType(Nothing, List(Of String)))
        End Sub

        ''' <summary>
        ''' Makes the column a check box, button or (given a List) combo box column; other columns
        ''' stay text and keep List in their Tag.
        ''' </summary>
        Public Sub SetColumnFormat(ByVal ColumnType As enumColumnTypes, ByVal Column As Integer, ByVal List As List(Of String))
            Dim colOld As DataGridViewColumn = DataGridView.Columns(Column)
            Dim colNew As DataGridViewColumn = Nothing
            Select Case ColumnType
                Case enumColumnTypes.CheckBox
                    colNew = New DataGridViewCheckBoxColumn
                Case enumColumnTypes.tcButton
                    colNew = New DataGridViewButtonColumn With {.Text = colOld.HeaderText, .UseColumnTextForButtonValue = True}
                Case enumColumnTypes.ComboBox, enumColumnTypes.tcComboBox
                    If List IsNot Nothing Then
                        Dim cboCol As New DataGridViewComboBoxColumn
                        cboCol.Items.AddRange(List.ToArray)
                        colNew = cboCol
                    End If
            End Select
            If colNew Is Nothing Then
                colOld.Tag = List
                Exit Sub
            End If
            With colNew
                .Name = colOld.Name
                .HeaderText = colOld.HeaderText
                .ToolTipText = colOld.ToolTipText
                .DefaultCellStyle = colOld.DefaultCellStyle
                .Width = colOld.Width
                .Visible = colOld.Visible
            End With
            DataGridView.Columns.RemoveAt(Column)
            DataGridView.Columns.Insert(Column, colNew)
        End Sub

        ''' <summary>
        ''' Sets the column to the width of SampleText.
        ''' </summary>
        Public Sub SetColumnWidth(ByVal Column As Integer, ByVal SampleText As String)
            With DataGridView.Columns(Column)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Width = TextRenderer.MeasureText(SampleText, DataGridView.Font).Width
            End With
        End Sub

        ''' <summary>
        ''' Gives one cell the ";"-separated List as its choices: the items of a combo box cell,
        ''' else the cell's Tag.
        ''' </summary>
        Public Sub SetCellFormatList(ByVal Column As Integer, ByVal Row As Integer, ByVal List As String, ByVal s As String, ByVal b As Boolean)
            Dim cell As DataGridViewCell = DataGridView.Item(Column, Row)
            Dim astrItems As String() = Split(List, ";")
            If TypeOf cell Is DataGridViewComboBoxCell Then
                With CType(cell, DataGridViewComboBoxCell).Items
                    .Clear()
                    .AddRange(astrItems)
                End With
            Else
                cell.Tag = astrItems
            End If
        End Sub

        ''' <summary>
        ''' Gives the cells of Row, from column 0 on, the lists in Lists.
        ''' </summary>
        Public Sub SetCellFormatList(ByVal Row As Integer, ByVal Lists As String())
            For i As Integer = 0 To Lists.Length - 1
                SetCellFormatList(i, Row, Lists(i), "", False)
            Next
        End Sub
#End Region

    End Class

End Namespace
