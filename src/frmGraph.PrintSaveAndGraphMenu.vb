' Prints, saves and runs several graph-menu commands of the graph form. Printing starts at the
' File Print menu, where a layout dialog and a print dialog set the shared page counters
' MinPageNum, MaxPageNum and CurrentPageNum. The PrintPage handler then lays each sheet out as a
' grid of cells and hands each cell to one of two PrintGraphPane overloads: one draws a graph
' tab's chart image, the other an HTML calibration report. CurrentPageNum must be set before
' PrintDoc.Print is called, because PrintPage reads and advances it. The graph-menu handlers take
' the index of the clicked drop-down item as the new setting, apply it to the active graph tab,
' keep menu and toolbar items checked in step, and redraw.
Imports WRDB.Data
Imports WRDB.ReportSpec
Imports WRDB.IniFile
Imports WRDB.HTML
Imports WRDB.Word
Imports WRDB.Project
Imports WRDB.Database
Imports WRDB.Controls
Imports WRDB.Common
Imports WRDB.Excel
Imports ZedGraph
Imports System.Linq
Imports System.IO
Imports WRDB.TabControl

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once per printed sheet and fills a grid of Layout.NumRows by Layout.NumCols cells. In
    ''' auto-assign mode each cell takes the next graph tab, so one sheet uses up several page
    ''' numbers. Otherwise PageContents for the current page names each cell's content, either as a
    ''' tab caption or as a calibration string. Printing continues only while HasMorePages is set
    ''' True at the end.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage

        Try

            Dim ps As System.Drawing.Printing.PageSettings = PrintDoc.DefaultPageSettings
            ' Paper size and margins are in hundredths of an inch, so dividing by 100 gives
            ' inches, with width and height swapped in landscape. Example: portrait paper of 850
            ' by 1100 with margins of 100 gives 6.5 by 9 inches.
            Dim PrintWidth As Double = (IIf(ps.Landscape, ps.PaperSize.Height, ps.PaperSize.Width) - ps.Margins.Left - ps.Margins.Right) / 100
            Dim PrintHeight As Double = (IIf(ps.Landscape, ps.PaperSize.Width, ps.PaperSize.Height) - ps.Margins.Top - ps.Margins.Bottom) / 100
            Dim Layout As clsLayout = Nothing
            ' With no layout of the active name the sheet stays blank and HasMorePages keeps its
            ' default of False, so printing ends.
            If Layouts.TryGetValue(ActiveLayoutName, Layout) = False Then Exit Sub

            Dim RowColMargin As Double = Layout.RowColMargin

            For r As Integer = 0 To Layout.NumRows - 1
                For c As Integer = 0 To Layout.NumCols - 1
                    ' Every cell is given the full printable width as its base dimension, so fonts
                    ' and pens scale against the page rather than against the cell.
                    Dim BaseDim As Double = PrintWidth
                    ' The gaps between cells are taken out first and the rest is shared equally.
                    ' Example: 6.5 inches, 2 columns and a margin of 0.5 give (6.5 - 0.5) / 2 = 3
                    ' inches per column, and column 1 starts at 3 + 0.5 = 3.5 inches.
                    Dim ColWidth As Double = (PrintWidth - (RowColMargin * (Layout.NumCols - 1))) / Layout.NumCols
                    Dim RowHeight As Double = (PrintHeight - (RowColMargin * (Layout.NumRows - 1))) / Layout.NumRows
                    Dim XOffset As Double = (c * ColWidth) + (RowColMargin * c)
                    Dim YOffset As Double = (r * RowHeight) + (RowColMargin * r)
                    If Layout.AutoAssign Then
                        ' Page numbers are one-based and tab indexes zero-based. The counter
                        ' advances per cell, and once it passes MaxPageNum the sheet ends with its
                        ' remaining cells empty.
                        PrintGraphPane(ActiveGraphTab(CurrentPageNum - 1), BaseDim, ColWidth, RowHeight, XOffset, YOffset, e.Graphics)
                        CurrentPageNum += 1
                        If CurrentPageNum > MaxPageNum Then
                            e.HasMorePages = False
                            Exit Sub
                        End If
                    Else
                        ' Sheets beyond the pages defined in PageContents print with empty cells.
                        If CurrentPageNum <= Layout.PageContents.Count Then
                            Dim pProject As String = ""
                            Dim pSite As String = ""
                            Dim pParameter As String = ""
                            Dim pDepth As String = ""
                            ' A cell holding "None" is left empty.
                            If Layout.PageContents(CurrentPageNum - 1)(c, r) <> "None" Then
                                ' A cell string that parses as a calibration reference prints that
                                ' project's detailed report for the one parameter and depth. Any
                                ' other string is matched against tab captions and the first match
                                ' is printed, so a cell with no matching tab stays empty.
                                If clsCalibration.TryParseCalibrationString(Layout.PageContents(CurrentPageNum - 1)(c, r), pProject, pSite, pParameter, pDepth) Then
                                    Dim html As String = CalibrationTable(pProject).Calibration.CreateReport(New List(Of String) From {pParameter}, New List(Of String) From {pDepth}, clsCalibration.enumReportStyle.Detailed, CType(7, HTMLBuilder.clsHTMLBuilder.enumFontSize))
                                    PrintGraphPane(html, BaseDim, ColWidth, RowHeight, XOffset, YOffset, e.Graphics)
                                Else
                                    For i As Integer = 0 To TabGraph.TabCount - 1
                                        If TabGraph.TabPages(i).Text = Layout.PageContents(CurrentPageNum - 1)(c, r) Then
                                            PrintGraphPane(ActiveGraphTab(i), BaseDim, ColWidth, RowHeight, XOffset, YOffset, e.Graphics)
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next
            Next

            ' In auto-assign mode the counter was already advanced per cell. A manual layout uses
            ' one page number per sheet, advanced here, and stops at the end of PageContents or at
            ' the requested last page, whichever comes first.
            If Layout.AutoAssign Then
                e.HasMorePages = CurrentPageNum <= MaxPageNum
            Else
                CurrentPageNum += 1
                e.HasMorePages = (CurrentPageNum <= Layout.PageContents.Count) And (CurrentPageNum <= MaxPageNum)
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Temporarily sets the tab's chart control up for the printer, renders it to an image sized to
    ''' the cell, draws that image, and then returns the control to its on-screen state. The
    ''' restoring steps at the end undo the setup steps in this With block.
    ''' </summary>
    Private Sub PrintGraphPane(ByVal GraphTab As clsGraphTab, ByVal BaseDimension As Double, ByVal PrintWidth As Double, ByVal PrintHeight As Double, ByVal XOffset As Double, ByVal YOffset As Double, ByVal g As System.Drawing.Graphics)

        Dim ScreenDpi As Integer
        Using sg As System.Drawing.Graphics = Me.CreateGraphics()
            ScreenDpi = CInt(sg.DpiX())
        End Using
        ' The printer's dpi sets the pixel size of the rendered image. Example: a 3-inch cell at
        ' 600 dpi gives an image 1800 pixels wide.
        Dim PrintDpi As Integer = CInt(g.DpiX)
        Dim ps As System.Drawing.Printing.PageSettings = PrintDoc.DefaultPageSettings
        With GraphTab
            ' Hiding the control keeps its temporary print-size resizing from showing on the form.
            .Zed.Visible = False
            .Zed.GraphPane.IsFontsScaled = True
            .Zed.GraphPane.IsPenWidthScaled = True
            .Zed.GraphPane.Border.IsVisible = Layouts.Item(ActiveLayoutName).DrawBorders
            ' A control docked to Fill has its size set by its parent, so docking is turned off
            ' before Width and Height are assigned.
            .Zed.Dock = DockStyle.None
            ' Printing uses a font scale factor of 1, and the user's own factor is saved here and
            ' put back after drawing.
            Dim TempScaleFactor As Double = .GraphOptions.FontScaleFactor
            .GraphOptions.FontScaleFactor = 1
            .Zed.GraphPane.BaseDimension = BaseDimension
            .Zed.Width = PrintWidth * PrintDpi
            .Zed.Height = PrintHeight * PrintDpi
            .Zed.Refresh()
            ' GetImage renders the pane at the given pixel size and dpi, apart from the on-screen
            ' control.
            Dim img As System.Drawing.Image = .Zed.GraphPane.GetImage(.Zed.Width, .Zed.Height, PrintDpi)
            ' Margins are in hundredths of an inch measured from the paper edge, but drawing
            ' starts at the printable-area corner, so that offset is removed and the cell offset
            ' in inches is scaled by 100. Example: margin 100, PrintableArea.X 25, XOffset 5.25
            ' gives 600. The image is drawn into the cell's size (hundredths of an inch too), as Mono
            ' draws an image placed at a point one printer pixel per hundredth, ignoring its dpi.
            g.DrawImage(img, New RectangleF(ps.Margins.Left - ps.PrintableArea.X + (XOffset * 100), ps.Margins.Top - ps.PrintableArea.Y + (YOffset * 100), PrintWidth * 100, PrintHeight * 100))
            img.Dispose()
            img = Nothing
            ' These steps return the control to its screen state: the user's font scale, Fill
            ' docking, no font or pen scaling, and visible again.
            .GraphOptions.FontScaleFactor = TempScaleFactor
            .Zed.Dock = DockStyle.Fill
            .Zed.GraphPane.IsFontsScaled = False
            .Zed.GraphPane.IsPenWidthScaled = False
            .Zed.Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Renders report HTML in an off-screen WebBrowser and copies it into the cell. The browser is
    ''' sized to the cell at ZoomFactor times screen dpi. After the page finishes loading it is
    ''' captured to a bitmap and drawn at the cell's corner, using the same margin and offset
    ''' arithmetic as the chart overload.
    ''' </summary>
    Private Sub PrintGraphPane(ByVal Html As String, ByVal BaseDimension As Double, ByVal PrintWidth As Double, ByVal PrintHeight As Double, ByVal XOffset As Double, ByVal YOffset As Double, ByVal g As System.Drawing.Graphics)

        Dim ScreenDpi As Integer
        Using sg As System.Drawing.Graphics = Me.CreateGraphics()
            ScreenDpi = CInt(sg.DpiX())
        End Using
        Dim PrintDpi As Integer = CInt(g.DpiX)
        Dim ps As System.Drawing.Printing.PageSettings = PrintDoc.DefaultPageSettings
        Dim br As New WebBrowser()
        Dim ZoomFactor As Double = 3.0 'Increasing the zoom factor makes text appear larger.
        ' Example: a 3 by 4 inch cell on a 96-dpi screen with a zoom of 3 gives a browser of 864
        ' by 1152 pixels.
        br.ClientSize = New Size(CInt(PrintWidth * ScreenDpi * ZoomFactor), CInt(PrintHeight * ScreenDpi * ZoomFactor))
        br.ScrollBarsEnabled = False
        ' Setting DocumentText loads the page asynchronously, so the loop below waits for it to
        ' finish.
        br.DocumentText = Html

        ' DoEvents pumps window messages so the browser can finish loading while the print handler
        ' waits. Other form events can also run during this wait.
        Do Until br.ReadyState = WebBrowserReadyState.Complete
            System.Windows.Forms.Application.DoEvents()
        Loop

        Dim bmp As New Bitmap(br.ClientSize.Width, br.ClientSize.Height)
        ' The resolution records how many bitmap pixels make one inch of the cell. Example: 864
        ' pixels at 96 * 3 = 288 dpi is 3 inches.
        bmp.SetResolution(ScreenDpi * ZoomFactor, ScreenDpi * ZoomFactor)
        br.DrawToBitmap(bmp, New Rectangle(0, 0, br.ClientSize.Width, br.ClientSize.Height))
        g.DrawImage(bmp, New Point(ps.Margins.Left - ps.PrintableArea.X + (XOffset * 100), ps.Margins.Top - ps.PrintableArea.Y + (YOffset * 100)))

        br.Dispose()
        bmp.Dispose()
        br = Nothing

    End Sub

    ''' <summary>
    ''' Chooses a layout, shows the print dialog, turns the chosen range into the page counters read
    ''' by PrintPage, and prints.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click

        Try

            Dim frm As frmLayout
            ' The layout dialog is skipped once the user has hidden it. Cancelling it cancels
            ' printing; the layout chosen becomes the active one.
            If GetSetting(REGAPP, frmInfoMsg.SECTIONNAME, "Page Setup", "False") = False Then
                frm = New frmLayout()
                frm.DefaultLayoutName = ActiveLayoutName
                frm.chkHide.Visible = True
                frm.btnClose.Text = "Print"
                If frm.ShowDialog(Me) <> DialogResult.OK Then
                    frm.Dispose()
                    Exit Sub
                End If
                ActiveLayoutName = frm.DefaultLayoutName
                frm.Dispose()
                frm = Nothing
            End If

            Dim dlgPrint As New PrintDialog()
            ' Page-range choices are offered only when more than one page can exist: in
            ' auto-assign mode, or when a manual layout has more than one page.
            dlgPrint.AllowCurrentPage = Layouts(ActiveLayoutName).AutoAssign Or (Layouts(ActiveLayoutName).PageContents.Count > 1)
            dlgPrint.AllowSomePages = Layouts(ActiveLayoutName).AutoAssign Or (Layouts(ActiveLayoutName).PageContents.Count > 1)
            dlgPrint.AllowSelection = False
            dlgPrint.UseEXDialog = True
            dlgPrint.Document = PrintDoc

            Dim Layout As clsLayout = Layouts(ActiveLayoutName)
            With dlgPrint.Document.PrinterSettings
                .FromPage = 1
                If Layout.AutoAssign = True Then
                    ' In auto-assign mode, pages are graph tabs, counted as one fewer than
                    ' TabCount. The current tab is asked for as the range of that one tab, as
                    ' Mono's PrinterSettings refuses PrintRange.CurrentPage.
                    .ToPage = GraphForm.TabGraph.TabCount - 1
                    ' Example: with the second tab selected, SelectedIndex 1 gives pages 2 to 2.
                    If Not ApplyToAllTabs Then .FromPage = TabGraph.SelectedIndex + 1 : .ToPage = .FromPage
                    .PrintRange = IIf(ApplyToAllTabs, System.Drawing.Printing.PrintRange.AllPages, System.Drawing.Printing.PrintRange.SomePages)
                Else
                    ' A manual layout of one page is asked for as the range of page 1 to 1, likewise.
                    .ToPage = Layout.PageContents.Count
                    .PrintRange = IIf(.ToPage > 1, System.Drawing.Printing.PrintRange.AllPages, System.Drawing.Printing.PrintRange.SomePages)
                End If
            End With

            If dlgPrint.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' dlgPrint.Document is PrintDoc itself, set above, so it already carries the
                ' printer settings chosen in the dialog.
                PrintDoc = dlgPrint.Document
                With PrintDoc.PrinterSettings
                    ' Turns the chosen range into the first and last page numbers. For a manual
                    ' layout, a current page past the layout's pages falls back to page 1.
                    ' Example: with a 3-page layout and the fifth tab selected, page 1 is printed.
                    Select Case .PrintRange
                        Case System.Drawing.Printing.PrintRange.AllPages
                            MinPageNum = 1
                            MaxPageNum = IIf(Layout.AutoAssign, TabGraph.TabCount - 1, Layout.PageContents.Count)
                        Case System.Drawing.Printing.PrintRange.CurrentPage
                            MinPageNum = TabGraph.SelectedIndex + 1
                            If Not Layout.AutoAssign AndAlso MinPageNum > Layout.PageContents.Count Then MinPageNum = 1
                            MaxPageNum = MinPageNum
                        Case System.Drawing.Printing.PrintRange.SomePages
                            MinPageNum = .FromPage
                            MaxPageNum = .ToPage
                    End Select
                End With
                ' PrintPage advances this counter from the first requested page, so it must be set
                ' before Print is called.
                CurrentPageNum = MinPageNum
                PrintDoc.DocumentName = GroupFileName
                PrintDoc.Print()
            End If

            dlgPrint.Dispose()
            dlgPrint = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the same layout dialog without the hide option. OK only changes the active layout;
    ''' nothing is printed.
    ''' </summary>
    Private Sub mnuFilePrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrintSetup.Click
        Dim frm As New frmLayout()
        frm.DefaultLayoutName = ActiveLayoutName
        frm.chkHide.Visible = False
        If frm.ShowDialog(Me) = DialogResult.OK Then ActiveLayoutName = frm.DefaultLayoutName
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' With no file name yet, Save goes through the Save As menu item and its dialog. Otherwise it
    ''' writes over the current group file.
    ''' </summary>
    Private Sub mnuFileSaveGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveGroup.Click

        If String.IsNullOrEmpty(modGraph.GroupFileName) Then
            Me.mnuFileSaveGroupAs.PerformClick()
        Else
            SaveSettings(modGraph.GroupFileName, False, False)
        End If

    End Sub

    Private Sub mnuFileSaveGroupAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveGroupAs.Click

        SaveAs()

    End Sub

    ''' <summary>
    ''' Returns False when the dialog is cancelled or returns an empty name, and nothing is saved
    ''' then. On success it records the folder as LastOpenDir, saves the settings, passes the name
    ''' to mru.AddFile, and updates the title bar.
    ''' </summary>
    Private Function SaveAs() As Boolean

        Dim dlg As New SaveFileDialog
        With dlg
            .AddExtension = True
            .CheckPathExists = True
            .DefaultExt = ".graph"
            ' The dialog opens in the last folder used, or in AppDataPath when none is stored.
            .InitialDirectory = GetSetting(REGAPP, "General", "LastOpenDir", AppDataPath)
            .Filter = "Graph Settings File (*.graph)|*.graph"
            .OverwritePrompt = True
            .Title = "Save Graph Specifications"
            .FileName = GroupFileName
            If .ShowDialog(Me) = DialogResult.OK AndAlso .FileName <> "" Then
                GroupFileName = .FileName
                SaveSetting(REGAPP, "General", "LastOpenDir", IO.Path.GetDirectoryName(GroupFileName))
                .Dispose()
            Else
                .Dispose()
                Return False
            End If
        End With

        SaveSettings(GroupFileName, False, False)
        mru.AddFile(GroupFileName)
        ResetTitleBar()

        Return True

    End Function

    ''' <summary>
    ''' Returns True when the caller may go on (changes saved or discarded) and False when the user
    ''' cancels, including cancelling the Save As dialog.
    ''' </summary>
    Private Function PromptSave() As Boolean

        Try

            ' A form with two tabs whose active tab has no series counts as having nothing to
            ' save, so no prompt is shown.
            If (TabGraph.TabCount = 2) AndAlso (ActiveGraphTab.Series.Count = 0) Then
                Return True
            End If

            Select Case SaveChangesWarning(GroupFileName)
                Case Windows.Forms.DialogResult.Yes
                    If String.IsNullOrEmpty(GroupFileName) Then
                        Return SaveAs()
                    Else
                        SaveSettings(GroupFileName, False, False)
                        Return True
                    End If
                Case Windows.Forms.DialogResult.No
                    Return True
                Case Windows.Forms.DialogResult.Cancel
                    Return False
            End Select

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try


    End Function

    ''' <summary>
    ''' For profile graphs the user types a date and time that is applied to every series of the
    ''' tab. Other graph types open the date selection dialog instead.
    ''' </summary>
    Private Sub mnuGraphDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGraphDateTime.Click

        Try

            Dim gt As clsGraphTab = ActiveGraphTab()
            'Changes the selected date and time of the current animation step

            With gt.AnimationInfo
                If gt.GraphType = enumGraphType.Profile Then
                    Dim s As String = ""
                    ' The prompt repeats until the text is a valid date or empty. Cancel returns
                    ' an empty string, which keeps the current DateTime, but that value is still
                    ' applied to the series.
                    Do
                        s = InputBox("Enter the date and time at which you wish to display the profile data:", "Profile Date-Time", .DateTime.ToString(MyDateTimeFormat()))
                    Loop Until s = "" Or IsDate(s)
                    If s <> "" Then .DateTime = CDate(s)
                    gt.SetSeriesDateTime(.DateTime, CType(-1, enumTimeWindow))
                Else
                    Dim frm As New frmSelectDate
                    frm.ShowDialog(Me)
                    frm.Dispose()
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Works only on histogram graphs. Every series takes the new number of bins and recomputes its
    ''' data, then the axes are fitted to the new extents and the graph is redrawn.
    ''' </summary>
    Private Sub mnuGraphIntervals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGraphIntervals.Click

        Try
            Dim gt As clsGraphTab = ActiveGraphTab()

            With gt.AnimationInfo
                If gt.GraphType = enumGraphType.Histogram Then
                    Dim s As String = .NumIntervals
                    Do
                        s = InputBox("Enter the number of histogram intervals (bins) you want to use:", "Histogram Intervals", .NumIntervals)
                    Loop Until s = "" Or IsNumeric(s)
                    ' IsNumeric accepts decimals and CInt rounds them. Example: "7.6" gives 8
                    ' bins.
                    If s <> "" Then .NumIntervals = CInt(s)
                    For Each h As clsSeriesHistogram In gt.Series
                        h.NumIntervals = .NumIntervals
                        h.GetData()
                    Next
                    ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                    gt.Zed.AxisChange()
                    gt.Zed.Refresh()
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Switches the X quantity of a profile graph. The item index is the mode, with 0, 1 and 2
    ''' matching the axis titles set below. Each series is given the mode and reloads its data. If a
    ''' series does not keep the new value, the handler exits before the menus and axes change.
    ''' </summary>
    Private Sub mnuGraphPlotVersus_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphPlotVersus.DropDownItemClicked, tbPlotVersus.DropDownItemClicked

        Try

            Dim SelectedIndex As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)

            Dim gt As clsGraphTab = ActiveGraphTab()
            ' A Double set to Nothing is 0, so when no series has points the HIDDEN curves are
            ' moved to X = 0.
            Dim CurveMinX As Double = Nothing
            For Each s As clsSeriesLongProfile In gt.Series
                s.ProfXPlot = SelectedIndex
                If s.ProfXPlot <> SelectedIndex Then Exit Sub
                s.GetData()
                ' CurveMinX ends up as the first point's X of the last series that has points.
                If s.ZedCurve.Points.Count > 0 Then CurveMinX = s.ZedCurve.Points(0).X
            Next

            CheckDropDownItem(mnuGraphPlotVersus, SelectedIndex)
            CheckDropDownItem(tbPlotVersus, SelectedIndex)

            gt.ProfileXPlot = SelectedIndex
            ' The river-mile range menus are enabled only in river-mile mode.
            mnuGraphRMileRange.Enabled = gt.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile
            tbRMileRange.Enabled = gt.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile

            For Each item As LineItem In gt.Zed.GraphPane.CurveList
                If item.Label.Text = "HIDDEN" Then
                    ' Both points of each curve labelled HIDDEN are moved to the new starting X.
                    item.Points(0).X = CurveMinX
                    item.Points(1).X = CurveMinX
                End If
            Next

            With clsAxis.AxisExtra(gt.Zed.GraphPane.XAxis.Tag)
                ' Choose is one-based, so mode 0 gives "River Mile", 1 "Distance" and 2 "Segment Number".
                ' A title the user set is kept.
                If .AutoTitle Then gt.Zed.GraphPane.XAxis.Title.Text = Choose(gt.ProfileXPlot + 1, "River Mile", "Distance", "Segment Number")
            End With

            ResetAnimationLimits()
            EnableMenus()
            EnableGraphMenus()

            ' Scales are reset after the limits and menus are refreshed, and AxisChange must come
            ' before Refresh so the redraw uses the new axis ranges.
            gt.ResetProfileScales()
            gt.Zed.AxisChange()
            gt.Zed.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try


    End Sub

    ''' <summary>
    ''' Keeps the axis maximum and sets the minimum that far below it. Example: a maximum of 50 and
    ''' a range of 10 give 40 to 50.
    ''' </summary>
    Private Sub mnuGraphRMileRange_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphRMileRange.DropDownItemClicked, tbRMileRange.DropDownItemClicked

        Try

            Dim SelectedIndex As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
            With ActiveGraphTab().Zed.GraphPane.XAxis.Scale
                ' With auto scaling off, AxisChange keeps these bounds instead of recomputing
                ' them.
                .MinAuto = False
                .MaxAuto = False
                .Min = .Max - RMRange(SelectedIndex)
            End With

            CheckDropDownItem(mnuGraphRMileRange, SelectedIndex)
            CheckDropDownItem(tbRMileRange, SelectedIndex)

            ActiveGraphTab().Zed.GraphPane.AxisChange()
            ActiveGraphTab().Zed.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the axis minimum and sets the maximum RangeTime(SelectedIndex) above it, in the axis's
    ''' own units, with auto scaling off so AxisChange keeps both ends.
    ''' </summary>
    Private Sub mnuGraphTimeRange_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphTimeRange.DropDownItemClicked, tbTimeRange.DropDownItemClicked

        Try

            Dim SelectedIndex As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
            With ActiveGraphTab().Zed.GraphPane.XAxis.Scale
                .MinAuto = False
                .MaxAuto = False
                .Max = .Min + TimeRange(SelectedIndex)
            End With

            CheckDropDownItem(mnuGraphTimeRange, SelectedIndex)
            CheckDropDownItem(tbTimeRange, SelectedIndex)

            ActiveGraphTab().Zed.GraphPane.AxisChange()
            ActiveGraphTab().Zed.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub mnuGraphAggPeriod_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles _
    mnuGraphAggregationPeriod.DropDownItemClicked, tbAggregationPeriod.DropDownItemClicked

        Try

            With ActiveGraphTab.AnimationInfo
                ' The item index is cast straight to the enum, so the drop-down items must follow
                ' the enum's order.
                .AggregationPeriod = CType(CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem), enumAggregationPeriod)
                ActiveGraphTab.SetSeriesAggregationPeriod(.AggregationPeriod)
                CheckDropDownItem(mnuGraphAggregationPeriod, CInt(.AggregationPeriod))
                CheckDropDownItem(tbAggregationPeriod, CInt(.AggregationPeriod))
                ActiveGraphTab.Zed.Refresh()
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the chosen time window to every series of the active tab, checks the matching menu
    ''' and toolbar items, and sets the animation step from the TimeWindow entry for that window.
    ''' </summary>
    Private Sub mnuGraphTimeWindow_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphTimeWindow.DropDownItemClicked, tbTimeWindow.DropDownItemClicked

        Try


            With ActiveGraphTab.AnimationInfo
                .TimeWindow = CType(CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem), enumTimeWindow)
                ActiveGraphTab.SetSeriesTimeWindow(.TimeWindow)
                CheckDropDownItem(mnuGraphTimeWindow, CInt(.TimeWindow))
                CheckDropDownItem(tbTimeWindow, CInt(.TimeWindow))
                ActiveGraphTab.Zed.Refresh()
                SetAnimationTimeStep(CInt(TimeWindow(.TimeWindow)))
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' The item index becomes the graph type. When the change goes ahead, the series-management
    ''' tool opens so series can be picked for the new type.
    ''' </summary>
    Private Sub mnuGraphType_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphType.DropDownItemClicked, tbGraphType.DropDownItemClicked

        _GraphType = CType(CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem), enumGraphType)
        If ChangeGraphType(_GraphType) Then Me.mnuToolsManage.PerformClick() 'Load a selection list of series to plot.

    End Sub

    ''' <summary>
    ''' Returns False when the user cancels the warning or an error occurs. Otherwise it clears
    ''' every series and curve, sets the type, resets axes and title, shows the animation toolbar
    ''' only for Frequency, Profile and DSS graphs, updates the menus, and marks the group as
    ''' modified.
    ''' </summary>
    Friend Function ChangeGraphType(ByVal GraphType As enumGraphType) As Boolean

        Try

            Dim gt As clsGraphTab = ActiveGraphTab()
            ' The warning is skipped when there are no series or in expert mode. Only a Cancel
            ' reply stops the change.
            If gt.Series.Count > 0 AndAlso ExpertMode = False Then
                If WarningMsg("Changing graph types will cause all existing series to be removed. Are you sure you want to continue?") = Windows.Forms.DialogResult.Cancel Then
                    Return False
                End If
            End If

            gt.Series.Clear() 'Remove all series
            gt.Zed.GraphPane.CurveList.Clear()
            gt.GraphType = GraphType 'Set the new graph type for the active tab
            LoadSettings(CType(Nothing, IniFile.clsIniFile)) 'Changes the tab text, if necessary

            gt.ResetYAxes()
            gt.Zed.AxisChange()
            gt.Zed.Refresh()

            gt.Zed.GraphPane.Title.Text = "" 'Removes any existing title text
            gt.AnimationInfo.ToolbarVisible = False

            Select Case gt.GraphType
                Case enumGraphType.Frequency, enumGraphType.Profile, enumGraphType.DSS
                    gt.AnimationInfo.ToolbarVisible = True
            End Select
            EnableMenus()
            EnableGraphMenus()
            ' DoEvents lets the menu and toolbar changes take effect before the drop-down check
            ' marks are set.
            Application.DoEvents()

            CheckDropDownItem(mnuGraphType, CInt(GraphType))
            CheckDropDownItem(tbGraphType, CInt(GraphType))

            _IsModified = True
            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try

    End Function

    Private Sub mnuToolbarAnim_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    mnuTbAnim.CheckedChanged, mnuToolbarAnim.CheckedChanged

        'Displays or hides the toolbar

        mnuToolbarAnim.Checked = CType(sender, ToolStripMenuItem).Checked

        ' Both menu items share this handler and mirror each other. Assigning a Checked value that
        ' is already set raises no event, so the mirroring stops after one round.
        Me.mnuTbAnim.Checked = CType(sender, ToolStripMenuItem).Checked
        tblAnim.Visible = mnuToolbarAnim.Checked
        ' The active-tab check covers a call made before any graph tab exists.
        If ActiveGraphTab() IsNot Nothing Then ActiveGraphTab.AnimationInfo.ToolbarVisible = mnuToolbarAnim.Checked
        If tblAnim.Visible Then CheckAnimationBMDSeries()

    End Sub

    Private Sub mnuToolbarMain_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    mnuTbMain.CheckedChanged, mnuToolbarMain.CheckedChanged

        'Displays or hides the toolbar
        mnuToolbarMain.Checked = CType(sender, ToolStripMenuItem).Checked
        ' As with the animation toolbar, the two menu items are mirrored, and setting an unchanged
        ' Checked value raises no further event.
        Me.mnuTbMain.Checked = CType(sender, ToolStripMenuItem).Checked
        tbMain.Visible = mnuToolbarMain.Checked

    End Sub

End Class
