' Routes the graph form's toolbar buttons, graph-tab menu commands and help menu items to their
' actions, and turns the animation slider's position into the moment shown on the active graph.
' Toolbar clicks first pause the animation, then replay the matching menu item with PerformClick,
' so toolbar and menu share one code path. The slider maps its position either onto TimeStep
' intervals from MinDate or onto the time list of the first open BMD or BMD2 table. It then pushes
' that moment to the active tab's series and redraws. The tab commands treat the last tab page as
' reserved: every removal loop and move bound stops at TabCount - 2, so that page is never removed
' or moved.
Imports WRDB.Data
Imports WRDB.Controls
Imports WRDB.IniFile
Imports WRDB.HTML
Imports WRDB.Project
Imports WRDB.Providers
Imports System.Threading
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "Toolbar & Trackbar"

    ''' <summary>
    ''' Handles both the main toolbar and the items in tbRefresh's drop-down. Each clicked item is
    ''' matched by Name, so a button whose name matches no case does nothing beyond pausing the
    ''' animation. tbRefresh and tbRefreshAll both run the same refresh menu item.
    ''' </summary>
    Private Sub tbMain_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbMain.ItemClicked, tbRefresh.DropDownItemClicked
        ' The pause runs for every toolbar command, including ones unrelated to animation.
        tbAnimPause.PerformClick()
        Select Case e.ClickedItem.Name
            Case tbNewGroup.Name : mnuFileNew.PerformClick()
            Case tbOpenGroup.Name : mnuFileOpenGroup.PerformClick()
            Case tbSave.Name : mnuFileSaveGroup.PerformClick()
            Case tbSaveAs.Name : mnuFileSaveGroupAs.PerformClick()
            Case tbOpenLast.Name : mnuFileOpenLast.PerformClick()
            Case tbOpen.Name
                ' The Open button repeats whichever kind of open was last recorded in the
                ' LastOpenType setting, and falls back to "File" when nothing has been stored.
                If GetSetting(REGAPP, "General", "LastOpenType", "File") = "File" Then
                    mnuFileOpen.PerformClick()
                Else
                    mnuFileOpenTable.PerformClick()
                End If
            Case tbClose.Name : mnuFileClose.PerformClick()
            Case tbReplace.Name : mnuFileReplace.PerformClick()
            Case tbExtData.Name : mnuFileOpenExternal.PerformClick()
            Case tbCalib.Name : mnuFileCalibration.PerformClick()
            Case tbCopy.Name : mnuViewCopy.PerformClick()
            Case tbPaste.Name : mnuToolsPaste.PerformClick()
            Case tbRefresh.Name : mnuViewRefresh.PerformClick()
            Case tbRefreshAll.Name : mnuViewRefresh.PerformClick()
            Case tbRefreshSave.Name : mnuViewRefreshSave.PerformClick()
            Case tbImage.Name : mnuFileImage.PerformClick()
            Case tbPrint.Name : mnuFilePrint.PerformClick()
            Case tbExcel.Name : mnuFileExcel.PerformClick()
            Case tbMovie.Name : mnuFileMovie.PerformClick()
            Case tbArchive.Name : mnuFileArchive.PerformClick()
            Case tbPageSetup.Name : mnuFilePrintSetup.PerformClick()
            Case tbPrint.Name : mnuFilePrint.PerformClick()
            Case tbZoomPrev.Name : mnuViewZoomPrev.PerformClick()
            Case tbZoomLimits.Name : mnuViewZoomLimits.PerformClick()
            Case tbZoomAll.Name : mnuViewZoomAll.PerformClick()
            Case tbSeries.Name : mnuToolsManage.PerformClick()
            Case tbOptions.Name : mnuToolsOptions.PerformClick()
            Case tbGridlines.Name : mnuViewGridlines.PerformClick()
            Case tbLegend.Name : mnuViewLegend.PerformClick()
            Case tbTable.Name : mnuViewData.PerformClick()
            Case tbStats.Name : mnuViewStats.PerformClick()
            Case tbGIS.Name : mnuToolsGIS.PerformClick()
            Case tbDateTime.Name : mnuGraphDateTime.PerformClick()
            Case tbIntervals.Name : mnuGraphIntervals.PerformClick()
            Case tbWhatsThis.Name : mnuHelpWhatsThis.PerformClick()
            Case tbHelp.Name : mnuHelpContents.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Stops the animation timer as soon as the user grabs the slider, so timer ticks do not move
    ''' it during the drag. Position changes are then handled by trkAnim_ValueChanged.
    ''' </summary>
    Private Sub trkAnim_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkAnim.MouseDown
        AnimTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Any exception stops the animation timer before the error is reported.
    ''' </summary>
    Private Sub trkAnim_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkAnim.ValueChanged
        Try
            With ActiveGraphTab()
                With .AnimationInfo
                    ' The slider position is a fraction of its range, scaled to a count of
                    ' TimeStep intervals between MinDate and MaxDate. For example, range 0-100,
                    ' Value 50, a span of 1440 minutes and TimeStep 60 give 0.5 * 1440 / 60 = 12
                    ' steps, or MinDate plus 720 minutes. A TimeStep of 0 (a BMD window's, or a
                    ' window or model step under a minute) counts as 1.
                    Dim SecondsIncrement As Integer = CInt(trkAnim.Value / (trkAnim.Maximum - trkAnim.Minimum) * .MaxDate.Subtract(.MinDate).TotalMinutes / Math.Max(1, .TimeStep))
                    ' In a BMD window, the first open table of type BMD or BMD2 decides the
                    ' moment, and other table types are skipped. The slider fraction indexes that
                    ' table's own time list from 0 to count - 1. For example, with range 0-100,
                    ' Value 25 and NumTimes 5, the index is CInt(0.25 * 4) = 1, the second stored
                    ' time. If no such table is open, DateTime keeps its previous value.
                    If .TimeWindow = enumTimeWindow.BMD Then
                        For Each tbl As clsTable In OpenTables
                            Select Case tbl.TableType
                                Case clsTable.enumTableType.BMD
                                    SecondsIncrement = CInt(trkAnim.Value / (trkAnim.Maximum - trkAnim.Minimum) * (tbl.dsBMD.NumTimes - 1))
                                    .DateTime = tbl.dsBMD.Time(SecondsIncrement)
                                    Exit For
                                Case clsTable.enumTableType.BMD2
                                    SecondsIncrement = CInt(trkAnim.Value / (trkAnim.Maximum - trkAnim.Minimum) * (tbl.dsBMD2.NumMoments - 1))
                                    .DateTime = tbl.dsBMD2.NthMoment(SecondsIncrement)
                                    Exit For
                            End Select
                        Next
                    Else
                        .DateTime = .MinDate.AddMinutes(SecondsIncrement * .TimeStep)
                    End If
                    ' The series are updated with window None; the tooltip repeats the chosen
                    ' moment in MyDateTimeFormat.
                    ActiveGraphTab.SetSeriesDateTime(.DateTime, enumTimeWindow.None)
                    ToolTip.SetToolTip(trkAnim, .DateTime.ToString(MyDateTimeFormat))
                End With
                ' The tooltip is active only while the timer is off, so it appears during manual
                ' dragging and not during playback.
                ToolTip.Active = Not AnimTimer.Enabled
                .SetGraphTitle()
                .Zed.Refresh()
            End With
        Catch ex As Exception
            AnimTimer.Stop()
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region 'Toolbar

#Region "Graph Tab Standard Menu Items (New Graph, Copy Graph, Remove Graph, Rename), AutoGenerate Pop-up Menus for Move & Apply All"

    ''' <summary>
    ''' One handler serves both the tab-strip menu and the graph menu; the sender object picks the
    ''' action. Whatever the action, menus are re-enabled afterwards, any open table or stats window
    ''' is refreshed, and focus returns to the tab control.
    ''' </summary>
    Private Sub mnuTabGraph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTabGraphCopy.Click, mnuTabGraphApplyAll.Click, mnuTabAdd.Click, mnuTabCopy.Click, mnuTabRemove.Click, mnuTabRemoveAllButThis.Click, mnuTabRename.Click, mnuTabApplyAll.Click, mnuTabGraphAdd.Click, mnuTabGraphRemove.Click, mnuTabGraphRemoveAllButThis.Click, mnuTabGraphRemoveAll.Click, mnuTabRemoveAll.Click, mnuTabGraphRename.Click
        Try
            With TabGraph
                If sender Is mnuTabGraphAdd Or sender Is mnuTabAdd Then
                    ' If PromptNewTab returns False, the selection moves to TabCount - 2, the last
                    ' tab before the reserved final page.
                    If PromptNewTab() = False Then
                        .SelectedIndex = .TabCount - 2
                    End If
                ElseIf sender Is mnuTabGraphCopy Or sender Is mnuTabCopy Then
                    ' The copy is inserted just right of the current tab. Its cloned graph control
                    ' is docked to fill the new page, and the clone is kept in the page's Tag.
                    Dim InsertIndex As Integer = .SelectedIndex + 1
                    Dim NewTab As String = "Copy of " & .SelectedTab.Text
                    .TabPages.Insert(InsertIndex, NewTab)
                    Dim NewTabPage As System.Windows.Forms.TabPage = .TabPages(InsertIndex)
                    Dim newGraph As clsGraphTab = clsGraphTab.Clone(ActiveGraphTab(TabGraph.SelectedIndex))
                    newGraph.Zed.Dock = DockStyle.Fill
                    NewTabPage.Tag = newGraph
                    NewTabPage.Controls.Add(newGraph.Zed)
                    newGraph.Zed.AxisChange()
                    newGraph.Zed.Refresh()
                    NewTabPage.ImageIndex = 0
                    .SelectedIndex = InsertIndex
                    ActiveGraphTab.Name = .SelectedTab.Text
                    ' After the insert, the source tab sits at InsertIndex - 1, so the copy's X
                    ' axis takes the source's current Min and Max and opens at the same zoom.
                    ' AxisChange then recomputes the scale.
                    ActiveGraphTab().Zed.GraphPane.XAxis.Scale.Min = ActiveGraphTab(InsertIndex - 1).Zed.GraphPane.XAxis.Scale.Min
                    ActiveGraphTab().Zed.GraphPane.XAxis.Scale.Max = ActiveGraphTab(InsertIndex - 1).Zed.GraphPane.XAxis.Scale.Max
                    ActiveGraphTab().Zed.AxisChange()
                    _IsModified = True
                ElseIf sender Is mnuTabGraphRemove Or sender Is mnuTabRemove Then
                    ' ExpertMode skips the confirmation prompt here and in the other removal
                    ' commands.
                    If ExpertMode OrElse WarningMsg("Are you sure you want to permanently remove the graph tab named " & .SelectedTab.Text & "?") = DialogResult.OK Then
                        .TabPages.Remove(.SelectedTab)
                        _IsModified = True
                    End If
                ElseIf sender Is mnuTabGraphRemoveAllButThis Or sender Is mnuTabRemoveAllButThis Then
                    If ExpertMode OrElse WarningMsg("Are you sure you want to permanently remove all graph tabs except the current one named " & .SelectedTab.Text & "?") = DialogResult.OK Then
                        Dim keepIndex As Integer = .SelectedIndex
                        ' Walking backwards from TabCount - 2 means each removal leaves the
                        ' indices still to be visited unchanged, and the final page is never
                        ' touched. For example, with 4 pages and keepIndex 1, pages 2 and 0 are
                        ' removed. The kept tab ends up at index 0, which is then selected.
                        For i As Integer = .TabCount - 2 To 0 Step -1
                            If i <> keepIndex Then
                                .TabPages.RemoveAt(i)
                            End If
                        Next
                        .SelectedIndex = 0
                        _IsModified = True
                    End If
                ElseIf sender Is mnuTabGraphRemoveAll Or sender Is mnuTabRemoveAll Then
                    If ExpertMode OrElse WarningMsg("Are you sure you want to permanently remove all graph tabs?") = DialogResult.OK Then
                        Dim keepIndex As Integer = .SelectedIndex
                        ' Every tab before the reserved page is removed. An empty-named page is
                        ' then inserted at 0 and filled by AddGraphTab with Nothing, so one graph
                        ' tab always remains.
                        For i As Integer = .TabCount - 2 To 0 Step -1
                            .TabPages.RemoveAt(i)
                        Next
                        .TabPages.Insert(0, "")
                        AddGraphTab(.TabPages(0), Nothing)
                        .SelectedIndex = 0
                        _IsModified = True
                    End If
                ElseIf sender Is mnuTabGraphRename Or sender Is mnuTabRename Then
                    ' InputBox returns an empty string when cancelled, so an empty answer leaves
                    ' the name unchanged.
                    Dim NewTab As String = InputBox("Enter the new name for this tab:", "Rename Tab", .TabPages(.SelectedIndex).Text)
                    If NewTab <> "" Then
                        .TabPages(.SelectedIndex).Text = NewTab
                        ActiveGraphTab.Name = NewTab
                        _IsModified = True
                    End If
                ElseIf sender Is mnuTabGraphApplyAll Or sender Is mnuTabApplyAll Then
                    ' The flag follows the clicked item's Checked state, and both Apply All items
                    ' are set to match it.
                    ApplyToAllTabs = sender.Checked
                    mnuTabGraphApplyAll.Checked = ApplyToAllTabs
                    mnuTabApplyAll.Checked = ApplyToAllTabs
                End If
                EnableMenus()
                EnableGraphMenus()
                If Not TableForm Is Nothing Then
                    TableForm.Refresh()
                End If
                If Not StatsForm Is Nothing Then
                    StatsForm.Refresh()
                End If
                .Select()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A move inserts a new page with the same text at the target index, moves the graph control
    ''' (Controls(0)) and Tag onto it, then removes the old page by reference. Positions 0 to 3 of
    ''' the drop-down mean Start, Left, Right and End.
    ''' </summary>
    Private Sub mnuTabGraphMove_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuTabMove.DropDownItemClicked, mnuTabGraphMove.DropDownItemClicked
        Try
            With TabGraph
                Dim nMove As Integer = .SelectedIndex
                Dim tabNew As System.Windows.Forms.TabPage = .SelectedTab
                Dim MenuItem As Integer
                If sender Is mnuTabGraphMove Then
                    MenuItem = mnuTabGraphMove.DropDownItems.IndexOf(e.ClickedItem)
                Else
                    MenuItem = mnuTabMove.DropDownItems.IndexOf(e.ClickedItem)
                End If
                Select Case MenuItem
                    Case 0  'Start
                        If nMove > 0 Then
                            ' Inserting at 0 shifts the old page to nMove + 1. Removing it by
                            ' reference still finds it.
                            .TabPages.Insert(0, tabNew.Text)
                            With .TabPages(0)
                                .ImageIndex = 0
                                .Controls.Add(tabNew.Controls(0))
                                .Tag = tabNew.Tag
                            End With
                            .TabPages.Remove(tabNew)
                            .SelectedIndex = 0
                        End If
                    Case 1  'Left
                        If nMove > 0 Then
                            .TabPages.Insert(nMove - 1, tabNew.Text)
                            With .TabPages(nMove - 1)
                                .ImageIndex = 0
                                .Controls.Add(tabNew.Controls(0))
                                .Tag = tabNew.Tag
                            End With
                            .TabPages.Remove(tabNew)
                            .SelectedIndex = nMove - 1
                        End If
                    Case 2  'Right
                        ' Right inserts at nMove + 2 because the old page still occupies nMove.
                        ' For example, with 5 pages and nMove 1, the insert lands at 3 and
                        ' removing the old page leaves the moved tab at 2. The bound keeps a tab
                        ' from moving past the reserved last page.
                        If nMove < .TabPages.Count - 2 Then
                            .TabPages.Insert(nMove + 2, tabNew.Text)
                            With .TabPages(nMove + 2)
                                .ImageIndex = 0
                                .Controls.Add(tabNew.Controls(0))
                                .Tag = tabNew.Tag
                            End With
                            .TabPages.Remove(tabNew)
                            .SelectedIndex = nMove + 1
                        End If
                    Case 3  'End
                        If nMove < .TabPages.Count - 2 Then
                            ' End inserts at Count - 1, just before the reserved page. After the
                            ' insert, Count has grown by one, so the new page is at Count - 2.
                            ' After the old page is removed, the moved tab is again at Count - 2.
                            .TabPages.Insert(.TabPages.Count - 1, tabNew.Text)
                            With .TabPages(.TabPages.Count - 2)
                                .ImageIndex = 0
                                .Controls.Add(tabNew.Controls(0))
                                .Tag = tabNew.Tag
                            End With
                            .TabPages.Remove(tabNew)
                            .SelectedIndex = .TabPages.Count - 2
                        End If
                End Select
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region 'Tab Standard Menu Items & PopUp Menus

#Region "Help"

    ''' <summary>
    ''' Dispatch is by the sender's position in the Help drop-down, not by name. Positions 2 and 5
    ''' have no case and fall to the not-implemented warning, as does any item not found (-1).
    ''' </summary>
    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click, mnuHelpWhatsThis.Click, mnuHelpWeb.Click, mnuHelpEMail.Click, mnuHelpUpdates.Click, mnuHelpAbout.Click
        Try
            Select Case Me.mnuHelp.DropDownItems.IndexOf(sender)
                Case 0  'Contents & Index
                    ShowHelp()
                Case 1  'WhatsThis
                    Call WhatsThisMode(Me)
                Case 3  'Technical
                    ' Process.Start hands the address to the shell, which opens the default
                    ' browser here and the default mail client in the next case.
                    Call Process.Start("http://www.vendor.example")
                Case 4  'Email
                    Call Process.Start("mailto:support@vendor.example")
                Case 6  'Check for Updates
                    Call UpdatesInstalled(True)
                Case 7  'About
                    ' The About form is shown modally and disposed explicitly, since closing a
                    ' form opened with ShowDialog does not dispose it.
                    Dim frm As New frmAbout
                    Call frm.ShowDialog(Me)
                    Call frm.Dispose()
                Case Else
                    Call WarningMsg("This is not yet implemented.")
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region 'Help

End Class
