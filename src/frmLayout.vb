''' <summary>
''' Page setup: chooses the page layout used for printing and image output, and edits the layouts
''' (page, margins and the grid of panes with what each holds). Edits are made on copies and
''' kept only when the dialog is closed with btnClose.
''' </summary>
Public Class frmLayout

    ''' <summary>
    ''' Name of the layout selected: set before showing, and after btnClose the layout chosen.
    ''' </summary>
    Friend Property DefaultLayoutName As String

    Private ReadOnly Edits As New Dictionary(Of String, clsLayout)
    Private Current As clsLayout
    ''' <summary>True while the controls are being filled (from the designer on), so their events change nothing.</summary>
    Private Loading As Boolean = True

    ''' <summary>Pane combo boxes indexed (column, row), as clsPaneContents.</summary>
    Private cboPanes(,) As ComboBox

#Region " Form events "
    Private Sub frmLayout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cboPanes = {{cboC0R0, cboC0R1, cboC0R2}, {cboC1R0, cboC1R1, cboC1R2}}
            Dim Names As New List(Of String) From {"None"}
            For i As Integer = 0 To GraphForm.TabGraph.TabCount - 2
                Names.Add(GraphForm.TabGraph.TabPages(i).Text)
            Next
            For Each cbo As ComboBox In cboPanes
                cbo.Items.AddRange(Names.ToArray)
            Next
            For Each lyt As clsLayout In Layouts.Values
                Edits.Add(lyt.Name, CopyLayout(lyt, lyt.Name))
                cboLayout.Items.Add(lyt.Name)
            Next
            cboLayout.SelectedItem = DefaultLayoutName
            If cboLayout.SelectedIndex = -1 Then cboLayout.SelectedIndex = 0
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region " Control events "
    Private Sub cboLayout_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLayout.SelectedIndexChanged
        Current = Edits(cboLayout.Text)
        Loading = True
        With Current
            chkLandscape.Checked = .Landscape
            chkBorders.Checked = .DrawBorders
            nudLeft.Value = CDec(.Margins.Left / 100)
            nudRight.Value = CDec(.Margins.Right / 100)
            nudTop.Value = CDec(.Margins.Top / 100)
            nudBottom.Value = CDec(.Margins.Bottom / 100)
            nudGap.Value = CDec(.RowColMargin)
            nudRows.Value = .NumRows
            nudCols.Value = .NumCols
            chkAutoAssign.Checked = .AutoAssign
            nudPages.Value = .PageContents.Count
            nudPage.Maximum = .PageContents.Count
            nudPage.Value = 1
        End With
        btnDelete.Enabled = Current.Name <> "Default"
        Loading = False
        ShowPanes()
    End Sub

    ''' <summary>
    ''' Copies the page and grid settings from the controls into the layout being edited.
    ''' </summary>
    Private Sub Settings_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLandscape.CheckedChanged, chkBorders.CheckedChanged, nudLeft.ValueChanged, nudRight.ValueChanged, nudTop.ValueChanged, nudBottom.ValueChanged, nudGap.ValueChanged, nudRows.ValueChanged, nudCols.ValueChanged, chkAutoAssign.CheckedChanged, nudPages.ValueChanged, nudPage.ValueChanged
        If Loading Then Exit Sub
        With Current
            .Landscape = chkLandscape.Checked
            .DrawBorders = chkBorders.Checked
            .Margins = New System.Drawing.Printing.Margins(CInt(nudLeft.Value * 100), CInt(nudRight.Value * 100), CInt(nudTop.Value * 100), CInt(nudBottom.Value * 100))
            .RowColMargin = nudGap.Value
            .NumRows = CInt(nudRows.Value)
            .NumCols = CInt(nudCols.Value)
            .AutoAssign = chkAutoAssign.Checked
            Do While .PageContents.Count < nudPages.Value
                .PageContents.Add(New clsPaneContents)
            Loop
            Do While .PageContents.Count > nudPages.Value
                .PageContents.RemoveAt(.PageContents.Count - 1)
            Loop
            nudPage.Maximum = nudPages.Value
        End With
        ShowPanes()
    End Sub

    Private Sub cboPane_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboC0R0.SelectedIndexChanged, cboC1R0.SelectedIndexChanged, cboC0R1.SelectedIndexChanged, cboC1R1.SelectedIndexChanged, cboC0R2.SelectedIndexChanged, cboC1R2.SelectedIndexChanged
        If Loading Then Exit Sub
        Dim Name As String = CType(sender, ComboBox).Name
        Current.PageContents(CInt(nudPage.Value) - 1)(CInt(Name.Substring(4, 1)), CInt(Name.Substring(6, 1))) = CType(sender, ComboBox).Text
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Dim Name As String = InputBox("Name of the new layout (a copy of the one shown):", "New Layout").Trim
            If Name = "" Then Exit Sub
            If Edits.ContainsKey(Name) Then
                WarningMsg("A layout named {0} already exists.", Name)
                Exit Sub
            End If
            Edits.Add(Name, CopyLayout(Current, Name))
            cboLayout.SelectedIndex = cboLayout.Items.Add(Name)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Edits.Remove(Current.Name)
        cboLayout.Items.Remove(Current.Name)
        cboLayout.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Keeps the edited layouts, returns the chosen one in DefaultLayoutName and applies its
    ''' orientation and margins to the main form's print document.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Layouts.Clear()
            For Each lyt As clsLayout In Edits.Values
                Layouts.Add(lyt.Name, lyt)
            Next
            DefaultLayoutName = Current.Name
            With GraphForm.PrintDoc.DefaultPageSettings
                .Landscape = Current.Landscape
                .Margins = CType(Current.Margins.Clone, System.Drawing.Printing.Margins)
            End With
            If chkHide.Checked Then SaveSetting(REGAPP, frmInfoMsg.SECTIONNAME, "Page Setup", CStr(True))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region " Helpers "
    ''' <summary>
    ''' Shows the panes of the page selected; only those inside the grid of a layout whose panes
    ''' are not assigned in order can be chosen.
    ''' </summary>
    Private Sub ShowPanes()
        Loading = True
        nudPage.Enabled = Not Current.AutoAssign
        nudPages.Enabled = Not Current.AutoAssign
        Dim Page As clsPaneContents = Current.PageContents(CInt(nudPage.Value) - 1)
        For c As Integer = 0 To 1
            For r As Integer = 0 To 2
                Dim cbo As ComboBox = cboPanes(c, r)
                If Not cbo.Items.Contains(Page(c, r)) Then cbo.Items.Add(Page(c, r))
                cbo.SelectedItem = Page(c, r)
                cbo.Enabled = Not Current.AutoAssign AndAlso c < Current.NumCols AndAlso r < Current.NumRows
            Next
        Next
        Loading = False
    End Sub

    Private Function CopyLayout(ByVal Source As clsLayout, ByVal Name As String) As clsLayout
        Dim lyt As New clsLayout(Name)
        With lyt
            .AutoAssign = Source.AutoAssign
            .NumRows = Source.NumRows
            .NumCols = Source.NumCols
            .Landscape = Source.Landscape
            .DrawBorders = Source.DrawBorders
            .RowColMargin = Source.RowColMargin
            .Margins = CType(Source.Margins.Clone, System.Drawing.Printing.Margins)
            .PageContents.Clear()
            For Each Page As clsPaneContents In Source.PageContents
                Dim NewPage As New clsPaneContents
                For c As Integer = 0 To 1
                    For r As Integer = 0 To 2
                        NewPage(c, r) = Page(c, r)
                    Next
                Next
                .PageContents.Add(NewPage)
            Next
        End With
        Return lyt
    End Function
#End Region

End Class
