' Stand-in for the maker's controls library (WRDB.Controls.DGVEditor): sets up the columns, widths
' and per-cell pick lists of a DataGridView, picks colours for colour cells and gives the grid a
' Copy/Paste context menu.
Namespace Global.WRDB.Controls

    ''' <summary>
    ''' Wraps a DataGridView: headings from a "~"-separated string, column types, widths, the
    ''' ";"-separated pick lists of cells (shown as drop-downs), colour cells and a context menu.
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

        ''' <summary>
        ''' Raised after a context-menu command has changed the values of the selected cells.
        ''' </summary>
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

        Private ColorColumns As New List(Of DataGridViewColumn)
        Private Shared ReadOnly IsMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Private IsNotifying As Boolean
#End Region

#Region "Methods"
        ''' <summary>
        ''' Takes over the grid's events and gives it the Copy/Paste context menu.
        ''' </summary>
        Public Sub New(ByVal dgv As DataGridView)
            DataGridView = dgv
            AddHandler dgv.CellValueChanged, AddressOf dgv_CellValueChanged
            AddHandler dgv.DataError, Sub(sender As Object, e As DataGridViewDataErrorEventArgs) e.ThrowException = False
            AddHandler dgv.CellFormatting, AddressOf dgv_CellFormatting
            AddHandler dgv.CellClick, AddressOf dgv_CellClick
            Dim mnu As New ContextMenuStrip
            mnu.Items.Add("&Copy", Nothing, AddressOf mnuCopy_Click)
            mnu.Items.Add("&Paste", Nothing, AddressOf mnuPaste_Click)
            dgv.ContextMenuStrip = mnu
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
        ''' Makes the column a check box or button column, or (given a List) a drop-down column of
        ''' the List; a drop-down column given a new List takes it in every cell. A Color column
        ''' stays text, shows its colour and opens a colour picker when clicked.
        ''' </summary>
        Public Sub SetColumnFormat(ByVal ColumnType As enumColumnTypes, ByVal Column As Integer, ByVal List As List(Of String))
            Dim colOld As DataGridViewColumn = DataGridView.Columns(Column)
            Dim colNew As DataGridViewColumn
            Select Case ColumnType
                Case enumColumnTypes.CheckBox
                    colNew = New DataGridViewCheckBoxColumn
                Case enumColumnTypes.tcButton
                    colNew = New DataGridViewButtonColumn With {.Text = colOld.HeaderText, .UseColumnTextForButtonValue = True}
                Case Else
                    If ColumnType = enumColumnTypes.Color Then ColorColumns.Add(colOld)
                    If List Is Nothing Then Exit Sub
                    If TypeOf colOld Is DataGridViewComboBoxColumn Then
                        SetItems(CType(colOld, DataGridViewComboBoxColumn).Items, List)
                        For Each row As DataGridViewRow In DataGridView.Rows
                            SetCellFormatList(Column, row.Index, String.Join(";", List), "", False)
                        Next
                        Exit Sub
                    End If
                    Dim cboCol As New DataGridViewComboBoxColumn With {.DisplayStyleForCurrentCellOnly = True}
                    SetItems(cboCol.Items, List)
                    colNew = cboCol
            End Select
            With colNew
                .Name = colOld.Name
                .HeaderText = colOld.HeaderText
                .ToolTipText = colOld.ToolTipText
                .DefaultCellStyle = colOld.DefaultCellStyle
                .Width = colOld.Width
                .Visible = colOld.Visible
                .SortMode = DataGridViewColumnSortMode.NotSortable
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
        ''' Gives one cell the ";"-separated List as its drop-down choices; a text cell becomes a
        ''' drop-down cell unless List is empty. The cell's value stays among its choices.
        ''' </summary>
        Public Sub SetCellFormatList(ByVal Column As Integer, ByVal Row As Integer, ByVal List As String, ByVal s As String, ByVal b As Boolean)
            Dim cell As DataGridViewCell = DataGridView.Rows(Row).Cells(Column)
            If Not TypeOf cell Is DataGridViewComboBoxCell Then
                If String.IsNullOrEmpty(List) Then Exit Sub
                Dim cbo As New DataGridViewComboBoxCell With {.DisplayStyleForCurrentCellOnly = True}
                Dim Value As Object = cell.Value
                With DataGridView.Rows(Row).Cells
                    .Item(Column) = cbo
                    ' Mono's setter inserts the cell rather than replacing it.
                    If .Count > DataGridView.ColumnCount Then .RemoveAt(Column + 1)
                End With
                cbo.Value = Value
                cell = cbo
            End If
            SetItems(CType(cell, DataGridViewComboBoxCell).Items, Split(List, ";"))
            KeepValueInList(cell)
        End Sub

        ''' <summary>
        ''' Gives the cells of Row, from column 0 on, the lists in Lists.
        ''' </summary>
        Public Sub SetCellFormatList(ByVal Row As Integer, ByVal Lists As String())
            For i As Integer = 0 To Lists.Length - 1
                SetCellFormatList(i, Row, Lists(i), "", False)
            Next
        End Sub

        Private Sub SetItems(ByVal Items As DataGridViewComboBoxCell.ObjectCollection, ByVal List As IEnumerable(Of String))
            Items.Clear()
            Items.AddRange(List.Distinct.ToArray)
        End Sub

        ''' <summary>
        ''' Adds a drop-down cell's value to its choices if missing, so that it can be shown.
        ''' </summary>
        Private Sub KeepValueInList(ByVal cell As DataGridViewCell)
            If Not TypeOf cell Is DataGridViewComboBoxCell OrElse IsNothing(cell.Value) Then Exit Sub
            With CType(cell, DataGridViewComboBoxCell).Items
                If Not .Contains(cell.Value) Then .Add(cell.Value)
            End With
        End Sub

        ''' <summary>
        ''' Raises the grid's CurrentCellDirtyStateChanged as a user's edit of the current cell does.
        ''' Mono's grid never does (its NotifyCurrentCellDirty only repaints and IsCurrentCellDirty
        ''' stays False), so there the flag is set and the event raised directly.
        ''' </summary>
        Private Sub NotifyDirty()
            If IsNotifying Then Exit Sub
            IsNotifying = True
            Try
                If IsMono Then
                    Dim fldDirty As Reflection.FieldInfo = GetType(DataGridView).GetField("isCurrentCellDirty", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    fldDirty.SetValue(DataGridView, True)
                    GetType(DataGridView).GetMethod("OnCurrentCellDirtyStateChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(DataGridView, {EventArgs.Empty})
                    fldDirty.SetValue(DataGridView, False)
                Else
                    DataGridView.NotifyCurrentCellDirty(True)
                    DataGridView.NotifyCurrentCellDirty(False)
                End If
            Finally
                IsNotifying = False
            End Try
        End Sub
#End Region

#Region "Events"
        ''' <summary>
        ''' Keeps a drop-down cell's new value among its choices. On Mono a value committed from
        ''' the editor (the cell still in edit mode) is the user's edit, which Mono does not report.
        ''' </summary>
        Private Sub dgv_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim cell As DataGridViewCell = DataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex)
            KeepValueInList(cell)
            If IsMono AndAlso cell.IsInEditMode Then NotifyDirty()
        End Sub

        ''' <summary>
        ''' Paints a colour cell in the colour it names.
        ''' </summary>
        Private Sub dgv_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            If e.ColumnIndex < 0 OrElse Not ColorColumns.Contains(DataGridView.Columns(e.ColumnIndex)) OrElse String.IsNullOrEmpty(CStr(e.Value)) Then Exit Sub
            Dim clr As Color = Color.FromName(CStr(e.Value))
            e.CellStyle.BackColor = clr
            e.CellStyle.SelectionBackColor = clr
            e.CellStyle.ForeColor = If(clr.GetBrightness < 0.5, Color.White, Color.Black)
            e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
        End Sub

        ''' <summary>
        ''' A click on a colour cell opens a colour picker; the colour chosen is stored by the name
        ''' of the nearest named colour.
        ''' </summary>
        Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not ColorColumns.Contains(DataGridView.Columns(e.ColumnIndex)) Then Exit Sub
            Using dlg As New ColorDialog With {.Color = Color.FromName(CStr(DataGridView.CurrentCell.Value))}
                If dlg.ShowDialog(DataGridView.FindForm) <> DialogResult.OK Then Exit Sub
                Dim c As Color = dlg.Color
                Dim Nearest As Color = [Enum].GetValues(GetType(KnownColor)).Cast(Of KnownColor).Select(Function(k) Color.FromKnownColor(k)).
                    Where(Function(k) Not k.IsSystemColor AndAlso k.A = 255).
                    OrderBy(Function(k) (CInt(k.R) - c.R) ^ 2 + (CInt(k.G) - c.G) ^ 2 + (CInt(k.B) - c.B) ^ 2).First
                DataGridView.CurrentCell.Value = Nearest.Name
                NotifyDirty()
            End Using
        End Sub

        ''' <summary>
        ''' Copies the current cell's value.
        ''' </summary>
        Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim Text As String = CStr(DataGridView.CurrentCell?.FormattedValue)
            If Text <> "" Then Clipboard.SetText(Text)
        End Sub

        ''' <summary>
        ''' Pastes the clipboard text into every selected cell that takes it, then raises
        ''' AfterContextMenu (Pan).
        ''' </summary>
        Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Not Clipboard.ContainsText Then Exit Sub
            Dim Value As String = Clipboard.GetText.Trim
            For Each cell As DataGridViewCell In DataGridView.SelectedCells
                PasteValue(cell, Value)
            Next
            RaiseEvent AfterContextMenu(Me, New ContextMenuEventArgs With {.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Pan})
        End Sub

        ''' <summary>
        ''' Puts a pasted value in a cell unless it is read-only or hidden; a drop-down cell takes
        ''' only one of its choices, a check box cell only True or False.
        ''' </summary>
        Private Sub PasteValue(ByVal cell As DataGridViewCell, ByVal Value As String)
            Dim bln As Boolean
            If cell.ReadOnly OrElse Not cell.Visible Then Exit Sub
            If TypeOf cell Is DataGridViewComboBoxCell AndAlso Not CType(cell, DataGridViewComboBoxCell).Items.Contains(Value) Then Exit Sub
            If TypeOf cell Is DataGridViewCheckBoxCell Then
                If Boolean.TryParse(Value, bln) Then cell.Value = bln
            Else
                cell.Value = Value
            End If
        End Sub
#End Region

    End Class

End Namespace
