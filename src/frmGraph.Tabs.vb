' Keeps the form's graph tabs, their axis and font settings and the animation toolbar in step.
' Axis and font settings are read from and written to an INI file under matching key names, and a
' font key prefix such as "Title" selects which font the keys describe. Each graph tab hosts a
' docked ZedGraph control and stores a clsGraphTab for it in its Tag. The last tab page is a
' placeholder titled "New...", and new tabs are inserted just before it. Selecting a tab pauses
' the animation and refreshes the menus, the series list, the axis properties and any open table
' or stats form. The animation buttons step or play trkAnim only when the active tab holds a
' series the animation can use.
Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When FormatOnly is True, only the fonts, MagAuto, the grid line flags and the time series
    ''' date axis type are read, so the scale, title, visibility and limits stay as they are.
    ''' Missing keys fall back to the current AxisType, Visible and MagAuto values, or to fixed
    ''' defaults for the others.
    ''' </summary>
    Private Sub LoadAxis(ByRef Axis As clsAxis, ByVal ini As IniFile.clsIniFile, ByVal Section As String, ByVal FormatOnly As Boolean, Optional ByVal LegacyFonts As Boolean = False)

        With Axis
            If Not FormatOnly Then
                .AxisType = ini.GetKeyText(Section, "AxisType", .AxisType)
                .AutoTitle = ini.GetKeyText(Section, "AutoTitle", True)
                .Title = ini.GetKeyText(Section, "Title", "")
                .Min = ini.GetKeyText(Section, "Min", 0)
                .Max = ini.GetKeyText(Section, "Max", 100)
                .AutoScaleMin = ini.GetKeyText(Section, "AutoScaleMin", True)
                .AutoScaleMax = ini.GetKeyText(Section, "AutoScaleMax", True)
                .Visible = ini.GetKeyText(Section, "IsVisible", .Visible)
                .AutoTitle = ini.GetKeyText(Section, "AutoTitle", True)

                ' The limits are read as text, and "Not Set" is the fallback when the key is
                ' absent.
                .MinLimit = ini.GetKeyText(Section, "MinLimit", "Not Set")
                .MaxLimit = ini.GetKeyText(Section, "MaxLimit", "Not Set")

            End If
            ' The properties are passed ByRef, so VB copies the new Font that LoadFont builds back
            ' into TitleFont and LabelFont.
            LoadFont(.TitleFont, ini, Section, "Title", LegacyFonts)
            LoadFont(.LabelFont, ini, Section, "Label", LegacyFonts)
            .MagAuto = ini.GetKeyText(Section, "MagAuto", .MagAuto)
            .GridLines = CBool(ini.GetKeyText(Section, "GridLines", True))
            .GridLinesMinor = CBool(ini.GetKeyText(Section, "GridLinesMinor", True))
            ' For the X axis of a time series graph, the AxisTypeDate key replaces the AxisType
            ' read above, even when FormatOnly is set. It defaults to DateTime_Normal when the key
            ' is missing.
            If ActiveGraphTab.GraphType = enumGraphType.TimeSeries AndAlso TypeOf .ZedAxis Is ZedGraph.XAxis Then
                .AxisType = ini.GetKeyText(Section, "AxisTypeDate", clsAxis.enumScaleType.DateTime_Normal)
            End If
        End With

    End Sub
    ''' <summary>
    ''' Writes the keys that LoadAxis reads. Where a fourth argument other than "alwayscreate" is
    ''' passed, it is the same value LoadAxis uses as that key's fallback (for example, 0 for Min
    ''' and 100 for Max).
    ''' </summary>
    Private Sub SaveAxis(ByVal Axis As clsAxis, ByVal ini As IniFile.clsIniFile, ByVal Section As String)

        With Axis
            ini.SetKeyText(Section, "Title", .Title, "")
            ini.SetKeyText(Section, "AutoTitle", .AutoTitle, "alwayscreate")
            ini.SetKeyText(Section, "AxisType", .AxisType, "alwayscreate")
            ' AxisTypeDate is written for every axis of a time series graph, but LoadAxis reads it
            ' back only for the X axis.
            If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
                ini.SetKeyText(Section, "AxisTypeDate", .AxisType, "alwayscreate")
            End If
            ini.SetKeyText(Section, "IsVisible", .Visible, "alwayscreate")
            SaveFont(.TitleFont, ini, Section, "Title")
            SaveFont(.LabelFont, ini, Section, "Label")
            ini.SetKeyText(Section, "AutoScaleMin", .AutoScaleMin, True)
            ini.SetKeyText(Section, "AutoScaleMax", .AutoScaleMax, True)
            ini.SetKeyText(Section, "Min", .Min, 0)
            ini.SetKeyText(Section, "Max", .Max, 100)
            ini.SetKeyText(Section, "GridLines", .GridLines, True)
            ini.SetKeyText(Section, "GridLinesMinor", .GridLinesMinor, True)
            ini.SetKeyText(Section, "MagAuto", .MagAuto, "alwayscreate")

            ini.SetKeyText(Section, "MinLimit", .MinLimit, "alwayscreate")
            ini.SetKeyText(Section, "MaxLimit", .MaxLimit, "alwayscreate")

        End With

    End Sub
    ''' <summary>
    ''' Each attribute falls back to the current font's value, so missing keys leave the font
    ''' unchanged. With LegacyFonts set, the fallback is regular Tahoma at 10 points instead.
    ''' </summary>
    Private Sub LoadFont(ByRef fnt As Font, ByVal ini As IniFile.clsIniFile, ByVal Section As String, ByVal KeyPrefix As String, Optional ByVal LegacyFonts As Boolean = False)

        Dim fntFamily As String
        ' The size is held as an Integer, so a fractional size is rounded to a whole number when
        ' it is read; a saved 8.25 loads as 8.
        Dim fntSize As Integer
        Dim fntBold As Boolean
        Dim fntItalic As Boolean
        Dim fntUnderline As Boolean

        fntFamily = ini.GetKeyText(Section, KeyPrefix & "FontFamily", IIf(LegacyFonts, "Tahoma", fnt.FontFamily.Name))
        fntSize = ini.GetKeyText(Section, KeyPrefix & "FontSize", IIf(LegacyFonts, 10, fnt.Size))
        fntBold = ini.GetKeyText(Section, KeyPrefix & "FontIsBold", IIf(LegacyFonts, False, fnt.Bold))
        fntItalic = ini.GetKeyText(Section, KeyPrefix & "FontIsItalic", IIf(LegacyFonts, False, fnt.Italic))
        ' The three flags are later summed into one FontStyle. Bold, Italic and Underline are
        ' distinct bits (1, 2, 4), so bold plus underline gives 5.
        fntUnderline = ini.GetKeyText(Section, KeyPrefix & "FontIsUnderline", IIf(LegacyFonts, False, fnt.Underline))
        'Don't just set the font using New Font(). For some reason, settings styles that have never been set before throws an error
        'so we have to create a new font using fntbold, fntitalic, and fntunderline
        fnt = New Font(fntFamily, fntSize, IIf(fntBold, FontStyle.Bold, 0) + IIf(fntItalic, FontStyle.Italic, 0) + IIf(fntUnderline, FontStyle.Underline, 0), GraphicsUnit.Point)

    End Sub
    ''' <summary>
    ''' Writes the five keys LoadFont reads, each named KeyPrefix plus a suffix, for example
    ''' "TitleFontFamily". The size is saved as the font's Single value.
    ''' </summary>
    Private Sub SaveFont(ByVal fnt As Font, ByVal ini As IniFile.clsIniFile, ByVal Section As String, ByVal KeyPrefix As String)

        With fnt
            ini.SetKeyText(Section, KeyPrefix & "FontFamily", .FontFamily.Name, "alwayscreate")
            ini.SetKeyText(Section, KeyPrefix & "FontSize", .Size, "alwayscreate")
            ini.SetKeyText(Section, KeyPrefix & "FontIsBold", .Bold, "alwayscreate")
            ini.SetKeyText(Section, KeyPrefix & "FontIsItalic", .Italic, "alwayscreate")
            ini.SetKeyText(Section, KeyPrefix & "FontIsUnderline", .Underline, "alwayscreate")
        End With

    End Sub
    ''' <summary>
    ''' Adds a series from the first open table to the active tab over the whole time window with no
    ''' aggregation, on left Y axis 1. Any exception is reported rather than raised.
    ''' </summary>
    Public Sub AddSeries(ByVal StationID As String, ByVal PCode As String)
        Try
            With ActiveGraphTab(0)
                .AddSeries(OpenTables(0), StationID, PCode, Nothing, enumTimeWindow.All, enumAggregationPeriod.None, StationID, PCode, "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing)
                ' AxisChange recalculates the scales for the new data so that Refresh redraws with
                ' them.
                .Zed.AxisChange()
                .Zed.Refresh()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Public Sub AddGraphTab(Optional ByVal ini As IniFile.clsIniFile = Nothing)
        Try
            ' An active tab with no series is reused, so no tab is added and no settings are
            ' loaded.
            If ActiveGraphTab() IsNot Nothing AndAlso ActiveGraphTab.Series.Count = 0 Then Exit Sub

            With tabGraph
                ' The tab is inserted before the "New..." placeholder. With one graph plus the
                ' placeholder, it lands at index 1, and the private overload then renames it
                ' "Graph 2".
                .TabPages.Insert(.TabCount - 1, "Graph " & .TabCount - 1)
                ' After the insert, the new page sits at TabCount - 2, just before the
                ' placeholder.
                AddGraphTab(.TabPages(.TabCount - 2), ini)
                .SelectedIndex = .TabCount - 2
                .TabPages(.TabCount - 2).ImageIndex = 0
            End With
            ResetAnimationLimits()
            LoadSettings(ini)
            SetTabTooltip()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the tab's content: a docked ZedGraph control with help text, wrapped in a clsGraphTab
    ''' held in the page's Tag. The page must already be inserted just before the placeholder.
    ''' </summary>
    Private Sub AddGraphTab(ByVal NewTab As TabPage, Optional ByVal ini As IniFile.clsIniFile = Nothing)
        Try
            Dim strIniFile As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Default.graph"
            Dim g As New ZedGraph.ZedGraphControl

            g.Dock = DockStyle.Fill
            HelpProvider1.SetHelpString(g, "Add series to this graph and control their formats using Tools | Manage Series or the Series toolbar button. General properties are set by clicking Tools | Options or clicking the Options toolbar button. Use the left mouse button or wheel to zoom; hold the wheel button to pan. Right-click for more options. See the online help for more information on this control.")
            HelpProvider1.SetShowHelp(g, True)
            With NewTab
                ' Selecting the page fires SelectedIndexChanged while its Tag is still Nothing, so
                ' that handler exits early. The Tag must be set before ActiveGraphTab is used
                ' below.
                tabGraph.SelectedIndex = tabGraph.TabCount - 2
                .ImageIndex = 0
                .Controls.Add(g)
                .Tag = New clsGraphTab(g)
                ' This overwrites any text given at insert time; PromptNewTab restores its chosen
                ' name afterwards.
                .Text = "Graph " & tabGraph.TabCount - 1
                ActiveGraphTab.Name = .Text
                ActiveGraphTab.ZoomExtents(Nothing, Nothing)

                'If the graphform is loading its settings, then we don't want to recursively load the settings again
                If Not LoadingSettings Then GraphForm.LoadSettings(ini)
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Hit-tests the tab header rectangles, which are in TabGraph client coordinates. Returns the
    ''' first page whose header contains the point, or Nothing when the point is off every header.
    ''' </summary>
    Private Function GetTabPageByTab(ByVal pt As Point) As TabPage

        Dim i As Integer

        With TabGraph
            For i = 0 To .TabCount - 1
                If .GetTabRect(i).Contains(pt) Then
                    GetTabPageByTab = .TabPages(i)
                    Exit Function
                End If
            Next
        End With

        Return Nothing

    End Function
    Private Sub TabGraph_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles TabGraph.ControlRemoved
        UpdateTabDropdown()
    End Sub
    ''' <summary>
    ''' The loop stops at TabCount - 2 so the placeholder keeps its own image. Image 0 marks the
    ''' selected tab and image 2 marks the others.
    ''' </summary>
    Private Sub TabGraph_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles TabGraph.ControlAdded

        With TabGraph
            For I = 0 To .TabCount - 2
                .TabPages(I).ImageIndex = IIf(I = .SelectedIndex, 0, 2)
            Next
        End With

        UpdateTabDropdown()

    End Sub
    ''' <summary>
    ''' Rebuilds the dropdown with one item per page, the placeholder included, in tab order. Item
    ''' index therefore equals tab index, which the click handler relies on.
    ''' </summary>
    Private Sub UpdateTabDropdown()

        tbTabs.DropDownItems.Clear()

        With TabGraph
            For I = 0 To .TabCount - 1
                tbTabs.DropDownItems.Add(.TabPages(I).Text)
            Next
        End With

    End Sub
    Private Sub tbTabs_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbTabs.DropDownItemClicked

        With TabGraph
            ' While settings are loading, a blank tab is inserted without a prompt. Otherwise the
            ' user is prompted, and on cancel the last real tab is selected.
            If e.ClickedItem.Text = "New..." Then
                If LoadingSettings Then
                    .TabPages.Insert(.TabCount - 1, "")
                    AddGraphTab(.TabPages(.TabCount - 2))
                ElseIf PromptNewTab() = False Then
                    .SelectedIndex = .TabCount - 2
                End If
            Else
                .SelectedIndex = tbTabs.DropDownItems.IndexOf(e.ClickedItem)
            End If
        End With

    End Sub
    ''' <summary>
    ''' Reorders the tabs live while the drag moves over the headers, rather than on drop. Outside
    ''' the headers the drop effect is None.
    ''' </summary>
    Private Sub TabGraph_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabGraph.DragOver
        Try

            ' The drag event gives screen coordinates, and GetTabPageByTab needs client
            ' coordinates.
            Dim pt As Point = TabGraph.PointToClient(New Point(e.X, e.Y))

            Dim dropTab As TabPage = GetTabPageByTab(pt)

            If dropTab IsNot Nothing Then 'The user is dragging the loading to within the tab header region
                If e.Data.GetDataPresent(GetType(TabPage)) = True Then
                    e.Effect = DragDropEffects.Move
                    Dim dragTab As TabPage = CType(e.Data.GetData(GetType(TabPage)), TabPage)

                    Dim iDragIndex As Integer = TabGraph.TabPages.IndexOf(dragTab)
                    Dim iDropIndex As Integer = TabGraph.TabPages.IndexOf(dropTab)

                    ' Nothing moves while over the dragged tab itself or over the last page, so
                    ' the placeholder stays at the end.
                    If (iDragIndex = iDropIndex) = False And iDropIndex <> TabGraph.TabCount - 1 Then

                        ' The pages are rebuilt without the dragged tab, which is then inserted at
                        ' the drop index. With A, B, C, New, dragging A over C gives B, C, New,
                        ' then B, C, A, New.
                        Dim al As New ArrayList
                        For i As Integer = 0 To TabGraph.TabPages.Count - 1

                            If i <> iDragIndex Then
                                al.Add(TabGraph.TabPages.Item(i))
                            End If

                        Next

                        al.Insert(iDropIndex, dragTab)

                        TabGraph.TabPages.Clear()
                        TabGraph.TabPages.AddRange(DirectCast(al.ToArray(GetType(TabPage)), TabPage()))
                        ' Clearing the pages loses the selection, so the dragged tab is selected
                        ' again.
                        TabGraph.SelectedTab = dragTab

                    End If
                End If
            Else
                e.Effect = DragDropEffects.None
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub TabGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabGraph.MouseDown
        Try
            'Initiate a drag and drop of the first left click, then rename control upon double click
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' A single left click either acts on the placeholder or starts a drag of the tab.
                ' A double click opens the rename menu item.
                If e.Clicks = 1 Then
                    With TabGraph
                        Dim tp As TabPage = GetTabPageByTab(e.Location)
                        If tp IsNot Nothing Then
                            If tp.Text = "New..." Then
                                If LoadingSettings Then
                                    .TabPages.Insert(.TabCount - 1, "")
                                    AddGraphTab(.TabPages(.TabCount - 2))
                                ElseIf PromptNewTab() = False Then
                                    TabGraph.SelectedIndex = TabGraph.TabCount - 2
                                End If
                            Else
                                ' The TabPage itself is the drag data, which TabGraph_DragOver
                                ' checks with GetDataPresent(GetType(TabPage)).
                                DoDragDrop(tp, DragDropEffects.All)
                            End If
                        End If
                    End With
                Else
                    mnuTabGraphRename.PerformClick()
                End If
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    Private Sub TabGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabGraph.MouseUp
        Try
            Dim tp As TabPage = GetTabPageByTab(e.Location)

            With TabGraph
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    ' The tab is selected before the context menu shows, so the menu commands act
                    ' on the clicked tab. The placeholder gets no menu.
                    If tp IsNot Nothing AndAlso tp.Text <> "New..." Then
                        .SelectTab(tp)
                        Me.mnuTabGraph.Show(TabGraph, e.Location)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub TabGraph_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabGraph.SelectedIndexChanged
        Try
            With TabGraph
                Dim X As Integer

                ' SelectedTab can be Nothing, for example while the drag reorder clears the pages.
                If .SelectedTab Is Nothing Then Exit Sub

                ' Any running animation stops, and its limits are reset for the newly chosen tab.
                AnimTimer.Enabled = False
                ResetAnimationLimits()

                'Check for new tab
                If .SelectedTab.Text = "New..." Then
                    ' Landing on the placeholder moves the selection to the last real tab, which
                    ' raises this event again for that tab. With only the placeholder present,
                    ' nothing is selected.
                    If .TabCount >= 2 Then .SelectedIndex = .TabCount - 2
                    Exit Sub
                End If

                ' A page whose clsGraphTab is not yet attached (during AddGraphTab) is skipped.
                If .SelectedTab.Tag Is Nothing Then Exit Sub

                For X = 0 To .TabCount - 2
                    .TabPages(X).ImageIndex = IIf(X = .SelectedIndex, 0, 2)
                Next

            End With


            EnableMenus()
            EnableGraphMenus()
            FillSeriesList()
            SetAxisProperties()
            _GraphType = ActiveGraphTab.GraphType
            TabGraph.Select()
            If TableForm IsNot Nothing Then TableForm.SetGraphTab(ActiveGraphTab) : TableForm.Refresh()
            If StatsForm IsNot Nothing Then StatsForm.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the series combo and list. This is called each time the user clicks on a new tab
    ''' </summary>
    Friend Sub FillSeriesList()
        Try

            With lstSeries.Items

                .Clear()

                For i As Integer = 0 To ActiveGraphTab.Series.Count - 1
                    Dim ser As clsSeries = ActiveGraphTab.Series(i)
                    ' Calibration series are listed by calibration name, e.g. "Cal1 (TEMP at
                    ' ST01)". All other series are listed by their label.
                    If (ser.Table IsNot Nothing) AndAlso (ser.Table.TableType = clsTable.enumTableType.Calibration) Then
                        .Add(String.Format("{0} ({1} at {2})", ser.Table.Calibration.Name, ser.PCode, ser.StationID))
                    Else
                        .Add(ser.Label)
                    End If
                    ' Item i was just added, so the list index matches the series index and the
                    ' checkbox shows that series' visibility.
                    lstSeries.SetItemChecked(i, ser.Visible)
                Next

            End With

            If lstSeries.Items.Count > 0 Then lstSeries.SelectedIndex = 0

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when the user confirms the dialog and a tab is created. Returns False on cancel
    ''' or error.
    ''' </summary>
    Private Function PromptNewTab() As Boolean

        Try

            Dim frmNew As New frmGraphType

            ' The suggested name uses the page count including the placeholder, so with two graphs
            ' it offers "Graph 3".
            frmNew.txtName.Text = "Graph " & TabGraph.TabCount
            frmNew.txtName.SelectAll()
            If frmNew.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                'Create the tab
                TabGraph.TabPages.Insert(TabGraph.TabCount - 1, frmNew.txtName.Text)
                AddGraphTab(TabGraph.TabPages(TabGraph.TabCount - 2))
                ActiveGraphTab.GraphType = frmNew.GraphType
                ChangeGraphType(frmNew.GraphType)
                'This must be set after the ChangeGraphType above as it will set it to another name
                ActiveGraphTab.Name = frmNew.txtName.Text
                ' The private AddGraphTab renamed the page, so the dialog's name is put back on it
                ' here.
                TabGraph.TabPages(TabGraph.TabCount - 2).Text = frmNew.txtName.Text
                trkAnim.Value = 0

                ' The series dialog opens at once so that the new tab can be filled before the
                ' lists and axes are refreshed.
                Dim SeriesForm As New frmSeries

                SeriesForm.ShowDialog(Me)
                ResetAnimationLimits()
                SetTabTooltip()
                If TableForm IsNot Nothing Then TableForm.Refresh()
                If StatsForm IsNot Nothing Then StatsForm.Refresh()
                SeriesForm.Dispose()
                _IsModified = True

                SetAxisProperties()
                FillSeriesList()

                ' Profile graphs show the animation bar straight away.
                If frmNew.GraphType = enumGraphType.Profile Then tblAnim.Visible = True
                UpdateTabDropdown()

                Return True

            Else
                frmNew.Dispose()
                Return False
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try

    End Function
    Private Sub tbAnim_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbAnim.ItemClicked

        Try

            ' Pausing and closing the bar need no series that can be animated.
            If e.ClickedItem IsNot tbAnimPause AndAlso e.ClickedItem IsNot tbAnimClose AndAlso CheckAnimationBMDSeries() = False Then Exit Sub

            ' The step buttons pause first by clicking Pause, which re-enters this handler for
            ' that button before the step is made.
            With trkAnim
                If e.ClickedItem Is tbAnimBeg Then
                    tbAnimPause.PerformClick()
                    .Value = .Minimum
                    ActiveGraphTab.Zed.AxisChange()
                ElseIf e.ClickedItem Is tbAnimEnd Then
                    tbAnimPause.PerformClick()
                    .Value = .Maximum
                    ActiveGraphTab.Zed.AxisChange()
                ElseIf e.ClickedItem Is tbAnimNext Then
                    tbAnimPause.PerformClick()
                    ' Stepping wraps around: with Minimum 0, Maximum 10 and SmallChange 1, Next
                    ' from 10 goes to 0 and Prev from 0 goes to 10.
                    If .Value + .SmallChange > .Maximum Then .Value = .Minimum Else .Value += .SmallChange
                ElseIf e.ClickedItem Is tbAnimPrev Then
                    tbAnimPause.PerformClick()
                    If .Value - .SmallChange < .Minimum Then .Value = .Maximum Else .Value -= .SmallChange
                ElseIf e.ClickedItem Is tbAnimPause Then
                    AnimTimer.Enabled = False
                    tbAnimPlay.Checked = False
                    mnuViewAnimate.Checked = False
                ElseIf e.ClickedItem Is tbAnimPlay Then
                    ' The timer runs when the Play button was unchecked, and the View menu's
                    ' Animate check follows it.
                    AnimTimer.Enabled = Not tbAnimPlay.Checked
                    mnuViewAnimate.Checked = Not tbAnimPlay.Checked
                ElseIf e.ClickedItem Is tbAnimAvi Then
                    mnuFileMovie.PerformClick()
                ElseIf e.ClickedItem Is tbAnimClose Then
                    tbAnimPause.PerformClick()
                    tblAnim.Visible = False
                End If
            End With
            ' ResetAnimation runs after every button, and tooltips are switched off while the
            ' timer runs.
            ResetAnimation()
            ToolTip.Active = Not AnimTimer.Enabled

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' True if a series of the tab comes from a table whose dates the animation steps through (model
    ''' output, WRDB project, database file or calibration: those ResetAnimationLimits reads); if the
    ''' tab has series but none of these, says so.
    ''' </summary>
    Private Function CheckAnimationBMDSeries() As Boolean

        Try

            Dim Types As clsTable.enumTableType() = {clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2, clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5,
                clsTable.enumTableType.WRDB6, clsTable.enumTableType.DatabaseFile, clsTable.enumTableType.Calibration}
            If ActiveGraphTab() Is Nothing Then Return False
            ' Calculated series are skipped. IsCalc is tested first, so AndAlso never reads Table
            ' for them.
            If ActiveGraphTab.Series.Any(Function(s) Not s.IsCalc AndAlso Types.Contains(s.Table.TableType)) Then Return True
            ' An empty tab returns False without a warning.
            If ActiveGraphTab.Series.Count > 0 Then WarningMsg("Only series from model output (BMD) files, WRDB projects, database files or calibrations can be animated.")
            Return False

        Catch ex As Exception
            ' On an exception, the error is reported and the function returns its default, False.
            ErrorMsg("", ex)
        End Try

    End Function
    ''' <summary>
    ''' One handler serves both the toolbar and the menu speed lists. sender is late-bound, so the
    ''' index is found in whichever list was clicked.
    ''' </summary>
    Private Sub tbAnimSpeed_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbAnimSpeed.DropDownItemClicked, mnuViewAnimateSpeed.DropDownItemClicked

        Dim i As Integer = sender.DropDownItems.IndexOf(e.ClickedItem)

        ActiveGraphTab.AnimationInfo.Speed = i + 1

        ' Items 0 to 3 give 401, 301, 201 and 101 ms between frames. Item 4 and any later item
        ' give 1 ms.
        If i >= 4 Then
            AnimTimer.Interval = 1
        Else
            AnimTimer.Interval = 1 + (4 - i) * 100
        End If

        ' Both dropdowns get the same check mark, so the toolbar and the menu always show the same
        ' speed.
        CheckDropDownItem(mnuViewAnimateSpeed, i)
        CheckDropDownItem(tbAnimSpeed, i)

    End Sub

End Class
