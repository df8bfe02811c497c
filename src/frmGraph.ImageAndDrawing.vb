Imports WRDB.Graph.modGraph
Imports WRDB.Common.modCommon

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    'Standard Windows form for graphing; this file contains:
    ' Image export, drawing objects and animation

#Region " Image menu event handlers"
    Private Sub mnuFileImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImage.Click
        ' Show image export dialog for image attributes and send to selected output device

        Try
            ' Show the dialog box to the user
            Static FirstImageSaved As Boolean = False
            Dim Filename As String = ""
            Dim LayoutName As String = ""
            ' Name of the first image file
            Dim FirstImageName As String = ""

            ' Notes on Clipboard methodolgy:
            ' Image type can be either metafile or bitmap
            ' Tabs can be copied sequentially to the clipboard, prompting the user
            '  with each paste action.

            ' The desired output device emulation, resolution, image and name of layout
            '  to be used for image output.
            ' The desired output format (for files) or size. Note: unless the user wants
            '  all graph tiles on separate pages, ignore the current selected layout
            '  and use instead the currently selected graphic
            Dim Resize As Boolean
            Dim Resolution As Integer
            Dim Format As frmImage.enumFormat
            Dim WidthInches, HeightInches As Double
            ' Whether to produce for all graphs
            Dim OutputAllGraphs As Boolean

            Dim LayoutTileCount As Integer = 0

            Dim frm As New frmImage
            frm.cboLayout.Text = ActiveLayoutName

            If frm.ShowDialog(GraphForm) = DialogResult.OK Then

                ' Use the selected options
                Resize = frm.chkResize.Checked
                ' Val returns 0 for text that is not numeric, which the check below rejects when
                ' resizing.
                Resolution = CInt(Val(frm.txtResolution.Text))
                Format = CType(frm.cboFormat.SelectedIndex, frmImage.enumFormat)

                ' Save these settings in the registry
                SaveSetting(REGAPP, "SendToImage", "Resize", CStr(Resize))
                SaveSetting(REGAPP, "SendToImage", "Resolution", CStr(Resolution))
                SaveSetting(REGAPP, "SendToImage", "Format", CStr(CInt(Format)))

                WidthInches = Val(frm.txtWidth.Text)
                HeightInches = Val(frm.txtHeight.Text)

                If Resize Then

                    ' Zero in any of these would give a zero-sized Bitmap, which its constructor
                    ' rejects. Zero resolution also makes the HTML scale factor infinite.
                    If Resolution = 0 Or WidthInches = 0 Or HeightInches = 0 Then
                        WarningMsg("You must enter valid numbers for resolution, width, and height.")
                        frm.Dispose()
                        Exit Sub
                    End If

                End If

                ' Use the layout specified
                LayoutName = frm.cboLayout.Text
                OutputAllGraphs = frm.chkAllGraphs.Checked

                frm.Dispose()

            Else

                frm.Dispose()
                Exit Sub

            End If

            frm = Nothing

            ' Ignore the current selected layout and use instead
            '  the currently selected graphic
            Dim ActiveFirstTab, ActiveLastTab As Integer

            ' The active layout
            Dim layout As clsLayout = Nothing

            ' Any "(Single…" choice builds a temporary 1×1 auto-assign layout. ActiveLayoutName is
            ' left unchanged.
            If LayoutName.StartsWith("(Single") Then

                layout = New clsLayout("Temp")
                With layout
                    .NumRows = 1
                    .NumCols = 1
                    .AutoAssign = True
                End With

            ElseIf Layouts.TryGetValue(LayoutName, layout) Then

                ' Only a named layout becomes the active one. An unknown name ends the export
                ' silently.
                ActiveLayoutName = LayoutName

            Else

                ' Invalid layout name
                ' The user will need to reselect a new output mode and
                '  try again
                Exit Sub

            End If

            If layout.AutoAssign Then

                If OutputAllGraphs Then

                    ' It is possible that pages are missing; use the page count
                    ActiveFirstTab = 0
                    ' The last tab page (index Count − 1) is the Status window, so Count − 2 is
                    ' the last graph tab. This relies on the status tab staying last.
                    ActiveLastTab = GraphForm.TabGraph.TabPages.Count - 2   '  Do not process the Status window

                Else

                    ActiveFirstTab = GraphForm.TabGraph.SelectedIndex
                    ' Starts at the selected tab and covers as many tabs as the layout has pages.
                    ActiveLastTab = ActiveFirstTab + layout.PageContents.Count - 1

                End If

            Else

                ' Output all pages
                ActiveFirstTab = 0
                ' A static layout exports each of its pages, with i indexing PageContents rather
                ' than tabs.
                ActiveLastTab = layout.PageContents.Count - 1

            End If

            ' This counter allows the user to process all graphic pages with
            '  a single instruction thereby saving time
            Dim i As Integer = ActiveFirstTab
            ' -1 means no target application has been chosen yet. The window picked on the first
            ' page is reused for every later page.
            Dim WindowHandle As IntPtr = New IntPtr(-1)
            ' This is created on first use, so the user chooses the Word document only once per
            ' export.
            Dim RDBWord As Global.WRDB.MSWord.clsWord = Nothing

            Do While i <= ActiveLastTab

                ' All panes of a page are drawn into one white bitmap of WidthInches × Resolution
                ' pixels, e.g. 6.5 in at 300 dpi = 1950 pixels.
                If Resize Then

                    ' Scale the image to the desired resolution
                    ' An image object
                    Dim bitmap As New Bitmap(CInt(WidthInches * Resolution), CInt(HeightInches * Resolution))

                    ' Set the resolution
                    bitmap.SetResolution(Resolution, Resolution)

                    ' Create a graphics object for drawing.
                    With Graphics.FromImage(bitmap)
                        ' Make the background white
                        .FillRectangle(New SolidBrush(Color.White), New Rectangle(0, 0, bitmap.Width, bitmap.Height))
                    End With

                    ' Determine the Filename
                    If layout.AutoAssign AndAlso layout.NumCols = 1 AndAlso layout.NumRows = 1 Then
                        ' User has specified the same layout as displayed; use the tab name as
                        '  the filename
                        Filename = GraphForm.TabGraph.TabPages(i).Text
                    Else
                        ' Layout has been changed; produce a filename for this entire page layout
                        '  and graphic content

                        ' Default name
                        Filename = String.Format("{0}-", layout.Name)

                        ' Find the first graphic
                        Dim GraphName As String = ""

                        ' IIf evaluates both arguments. A static layout takes page i; an
                        ' auto-assign layout has only page 0.
                        With layout.PageContents(CInt(IIf(layout.AutoAssign, 0, i)))

                            For rowOutput As Integer = 0 To layout.NumRows - 1
                                For colOutput As Integer = 0 To layout.NumCols - 1
                                    ' Scans row by row for the first non-empty cell. Its name
                                    ' becomes the file suffix. Item is indexed (column, row).
                                    If Not String.IsNullOrEmpty(.Item(colOutput, rowOutput)) _
                                    And GraphName = "" Then GraphName = .Item(colOutput, rowOutput)
                                Next
                            Next

                        End With

                        If GraphName <> "" Then Filename &= GraphName

                    End If

                    ' Eliminate any paths or extensions from the name and
                    '  replace all illegal file characters
                    For Each badChar As Char In IO.Path.GetInvalidFileNameChars
                        ' Each invalid character is replaced with "_" so tab names can be used as
                        ' file names.
                        If Filename.Contains(badChar) Then Filename = Filename.Replace(badChar, "_")
                    Next

                    ' Save this name for the final message
                    If i = ActiveFirstTab Then FirstImageName = Filename

                    ' Now, produce the graphic image for each graph pane
                    For rowOutput As Integer = 0 To layout.NumRows - 1
                        For colOutput As Integer = 0 To layout.NumCols - 1

                            ' The width of the pane
                            Dim PaneWidth As Double = WidthInches
                            ' The left offset and upper offset of the pane on the image
                            Dim WidthOffset As Double = (WidthInches - layout.RowColMargin * (layout.NumCols - 1)) / layout.NumCols
                            Dim HeightOffset As Double = (HeightInches - layout.RowColMargin * (layout.NumRows - 1)) / layout.NumRows
                            ' Example: WidthInches 10, margin 0.5 and NumCols 2 give pane widths
                            ' of (10 − 0.5 × 1) / 2 = 4.75 in. Column 1 then starts at 4.75 + 0.5
                            ' = 5.25 in.
                            Dim LeftOffset As Double = colOutput * WidthOffset + layout.RowColMargin * colOutput
                            Dim TopOffset As Double = rowOutput * HeightOffset + layout.RowColMargin * rowOutput

                            ' In auto-assign mode each pane takes the next tab in order, so i
                            ' counts tabs here rather than pages.
                            If layout.AutoAssign Then

                                ' Use sequentially assigned tab
                                RenderGraphPane(ActiveGraphTab(i), WidthInches, WidthOffset, HeightOffset, LeftOffset, TopOffset, Resolution, Graphics.FromImage(bitmap))

                                ' Increment the tab
                                i += 1

                                If i > ActiveLastTab Then
                                    Exit For
                                End If

                            Else

                                Dim PaneName As String = ""
                                Dim HtmlName As String = ""
                                Dim HtmlArg As String = ""
                                Dim HtmlLink As String = ""

                                ' "None" marks an empty cell in a static layout. Nothing is drawn
                                ' there.
                                If layout.PageContents.Item(i).Item(colOutput, rowOutput) <> "None" Then

                                    'Use a labeled tab; this method allows a single page layout
                                    '  to be assigned based on calibration curve label
                                    If clsCalibration.TryParseCalibrationString(layout.PageContents.Item(i).Item(colOutput, rowOutput), PaneName, HtmlName, HtmlArg, HtmlLink) Then

                                        ' Use the calibration report
                                        Dim Html As String = CalibrationTable(PaneName).Calibration.CreateReport(New List(Of String) From {HtmlArg}, New List(Of String) From {HtmlLink}, clsCalibration.enumReportStyle.Detailed, HTMLBuilder.clsHTMLBuilder.enumFontSize.Points_16)
                                        ' A calibration entry is rendered as an HTML report rather
                                        ' than a graph.
                                        RenderGraphPane(Html, PaneWidth, WidthOffset, HeightOffset, LeftOffset, TopOffset, Resolution, Graphics.FromImage(bitmap))

                                    Else

                                        ' Static layout has been specified; find the tab that
                                        '  matches the name

                                        ' Find the active tab
                                        For tabindex As Integer = 0 To TabGraph.TabCount - 1
                                            ' Uses the first tab whose caption matches the cell
                                            ' text. With no match the cell stays blank.
                                            If TabGraph.TabPages(tabindex).Text = layout.PageContents.Item(i).Item(colOutput, rowOutput) Then
                                                RenderGraphPane(ActiveGraphTab(tabindex), PaneWidth, WidthOffset, HeightOffset, LeftOffset, TopOffset, Resolution, Graphics.FromImage(bitmap))
                                                Exit For
                                            End If
                                        Next

                                    End If

                                End If

                            End If

                        Next

                        ' This ends the row loop as well once the tabs run out, leaving the
                        ' remaining panes white.
                        If i > ActiveLastTab Then
                            Exit For
                        End If
                    Next

                    ' This counts pages to build the "Graph Page n" captions for Word.
                    LayoutTileCount += 1

                    ' Increment
                    If OutputAllGraphs = True And layout.AutoAssign Then
                        ' Multiple graph names are possible on the same page
                    Else
                        i += 1
                    End If


                    Select Case Format

                        Case frmImage.enumFormat.Metafile

                            ' Output image to enhanced metafile on clipboard
                            If Not ClipboardMetafileHelper.CopyToClip(bitmap) Then
                                Exit Sub
                            End If

                        Case frmImage.enumFormat.Bitmap

                            ' Output image to bitmap file on clipboard
                            Clipboard.SetImage(bitmap)

                        Case frmImage.enumFormat.File

                            ' Output image to file
                            Dim imageType As Imaging.ImageFormat = Imaging.ImageFormat.Jpeg

                            ' We need a valid filename to be present from the last sequential
                            '  tab to produce the presave file name to present to the user
                            Filename = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath) & "\" & Filename & ".jpg"

                            ' In expert mode only the first image prompts for a name. Later images
                            ' go straight to the remembered directory as JPEG, overwriting files
                            ' of the same name. LayoutTileCount counts the images, as i has
                            ' already moved past this page.
                            If ExpertMode And LayoutTileCount > 1 Then
                                ' Save each image without prompting

                                Try
                                    bitmap.Save(Filename, imageType)
                                Catch es As NotSupportedException
                                    WarningMsg("The image filename was not valid ({0}); please rename the graph tabs to prevent illegal filenames from being used.", Filename)
                                End Try

                            Else

                                ' In all other cases, selecting the filename must
                                '  be performed
                                Dim dlg As New SaveFileDialog()

                                dlg.AddExtension = True
                                dlg.InitialDirectory = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath)
                                dlg.FileName = Filename
                                dlg.Filter = "JPEG|*.jpg|BMP|*.bmp|GIF|*.gif|PNG|*.png|TIFF|*.tif"
                                dlg.FileName = Filename
                                If dlg.ShowDialog(Me) = DialogResult.OK Then

                                    ' The extension picks the encoder. Any other extension keeps
                                    ' the JPEG default.
                                    Select Case IO.Path.GetExtension(dlg.FileName).ToUpper
                                        Case ".JPG"
                                            imageType = Imaging.ImageFormat.Jpeg
                                        Case ".BMP"
                                            imageType = Imaging.ImageFormat.Bmp
                                        Case ".GIF"
                                            imageType = Imaging.ImageFormat.Gif
                                        Case ".PNG"
                                            imageType = Imaging.ImageFormat.Png
                                        Case ".TIF"
                                            imageType = Imaging.ImageFormat.Tiff
                                    End Select

                                    ' Save the original filename
                                    Filename = dlg.FileName

                                    ' Save the image to file
                                    bitmap.Save(Filename, imageType)
                                    ' Save the directory so that it is remembered next time
                                    SaveSetting(REGAPP, "SendToImage", "Directory", IO.Path.GetDirectoryName(Filename))

                                Else

                                    ' User clicked cancel; terminate without doing more
                                    Exit Sub

                                End If

                                dlg.Dispose()
                                dlg = Nothing

                            End If

                        Case frmImage.enumFormat.Application

                            If WindowHandle = New IntPtr(-1) Then
                                ' Use the dropdown to select the desired application
                                If Not GetWindowHandle(WindowHandle) Then
                                    Exit Sub
                                End If
                            End If

                            ' Paste using clipboard
                            Clipboard.SetImage(bitmap)
                            SetForegroundWindow(WindowHandle)
                            ' The pause gives the target window time to come to the foreground
                            ' before the Ctrl+V keystroke is sent.
                            Threading.Thread.Sleep(200)
                            SendKeys.Send("^v")

                        Case frmImage.enumFormat.Word
                            If RDBWord Is Nothing Then
                                RDBWord = New Global.WRDB.MSWord.clsWord
                                If Not RDBWord.SelectDocument Then Exit Sub
                            End If

                            Dim text As String = "Graph Page " & CStr(LayoutTileCount)
                            Filename = CreateTempFile(text & ".jpg")
                            ' The image goes through a temporary JPEG, which is deleted once
                            ' inserted.
                            bitmap.Save(Filename, Imaging.ImageFormat.Jpeg)
                            RDBWord.InsertImage(Filename, text)
                            ' Now delete the file
                            My.Computer.FileSystem.DeleteFile(Filename)

                    End Select

                    ' Discard
                    bitmap.Dispose()
                    bitmap = Nothing

                Else

                    ' If autoassign is off, the system passes page by page

                    Dim zgc As ZedGraph.ZedGraphControl = ActiveGraphTab(i).Zed

                    Select Case Format

                        ' Without resizing, each tab's control copies itself at its on-screen
                        ' size.
                        Case frmImage.enumFormat.Metafile
                            ' Output image in specified format (clipboard or file)
                            ClipboardMetafileHelper.CopyToClip(zgc.GraphPane)

                        Case frmImage.enumFormat.Bitmap
                            ' Output image in specified format (clipboard or file)
                            zgc.Copy(False)

                        Case frmImage.enumFormat.File
                            ' Temporarily hide the graph control in order to remove rubberbands
                            zgc.Visible = False
                            Filename = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath) & "\" & GraphForm.TabGraph.TabPages(i).Text & ".jpg"


                            If ExpertMode And i <> ActiveFirstTab Then
                                ' Save each image without prompting
                                zgc.SaveIn(Filename)

                            Else

                                ' In all other cases, selecting the filename must
                                '  be performed
                                Filename = zgc.SaveAs(Filename)
                                ' Only a non-empty returned name updates the remembered directory.
                                If Filename <> "" Then
                                    ' Save the directory so that it is remembered next time
                                    SaveSetting(REGAPP, "SendToImage", "Directory", IO.Path.GetDirectoryName(Filename))
                                End If

                            End If

                            ' Restore
                            zgc.Visible = True

                        Case frmImage.enumFormat.Application

                            If WindowHandle = New IntPtr(-1) Then
                                ' Use the dropdown to select the desired application
                                If Not GetWindowHandle(WindowHandle) Then
                                    Exit Sub
                                End If
                            End If

                            ' Use formatted copy to clipboard
                            zgc.Copy(False)
                            SetForegroundWindow(WindowHandle)
                            Threading.Thread.Sleep(200)
                            SendKeys.Send("^v")

                        Case frmImage.enumFormat.Word

                            If RDBWord Is Nothing Then
                                RDBWord = New Global.WRDB.MSWord.clsWord
                                If Not RDBWord.SelectDocument Then Exit Sub
                            End If

                            Dim text As String = zgc.GraphPane.Title.Text
                            ' Only \ / : = are replaced in the title. Other characters pass
                            ' through to the temp file name.
                            Filename = CreateTempFile(text.Replace("\", "_").Replace("/", "_").Replace(":", "_").Replace("=", "_") & ".jpg")
                            zgc.SaveIn(Filename)
                            RDBWord.InsertImage(Filename, text)
                            ' Now delete the file
                            My.Computer.FileSystem.DeleteFile(Filename)

                    End Select

                    zgc = Nothing
                    i += 1

                End If

                Select Case Format
                    Case frmImage.enumFormat.File
                        If Filename <> "" And Not FirstImageSaved And Not ExpertMode Then WarningMsg( _
                            "The graph image has been send to the graphics file; " & _
                            IIf(Resize, _
                                "if used so that it prints {0} inches wide and {1} inches high, fonts and symbols will be scaled properly.", _
                                "it is an exact replica of the image that appears on your screen.") & _
                                "\n\nThis message will not reappear this session.", _
                                WidthInches, HeightInches)

                    Case frmImage.enumFormat.Bitmap, frmImage.enumFormat.Metafile
                        ' True while more tabs remain. The user must paste before OK, because the
                        ' next tab replaces the clipboard contents.
                        If i - 1 < ActiveLastTab Then WarningMsg( _
                            "The graph image has been send to the clipboard; " & _
                            IIf(Resize, _
                                "if used so that it prints {0} inches wide and {1} inches high, fonts and symbols will be scaled properly.", _
                                "it is an exact replica of the image that appears on your screen.") & _
                                IIf(i - 1 < ActiveLastTab, _
                                    "\n\nEach tab is being placed on the clipboard sequentially, replacing the prior clipboard contents. The graph has just been copied there.\n\nSwitch to your other application and paste this image at the desired location (hint: use Alt-Tab to switch applications, and Cntl-V to paste). Then return here and click OK or press the Enter key to proceed to the next graph tab.", _
                                    "\n\nThe graph image has just been copied to the clipboard. Switch to your other application and paste this image at the desired location (hint: use Alt-Tab to switch applications, and Cntl-V to paste).") _
                                , WidthInches, HeightInches)

                    Case frmImage.enumFormat.Application
                        ' No messages needed
                End Select

                ' FirstImageSaved is Static, so it persists across calls on this form and the file
                ' notice above shows only once.
                FirstImageSaved = True

            Loop

            ' For expert users, show the folder containing the results

            If Format = frmImage.enumFormat.File AndAlso ExpertMode Then

                ' Now let the user know where the files are stored
                Dim directory As String = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath)

                ' WarningMsg interprets backslash sequences such as \n and \t, so path separators
                ' are doubled to stay literal.
                Select Case WarningMsg( _
                    "The image files have been automatically named and saved in the folder:\n\n{0}\n\nand given filenames like {1}\n\nDo you want to browse to that folder to view the files?\n\n" & _
                    "\t\b Click 'OK' to open the containing folder\n" & _
                    "\t\b Click 'Cancel' to continue without opening the folder", _
                    directory.Replace("\", "\\"), FirstImageName & ".jpg")

                    Case DialogResult.OK
                        ' The "/select," switch opens Explorer with the first saved file
                        ' highlighted.
                        Process.Start("explorer.exe", "/select," & GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath) & "\" & FirstImageName & ".jpg")
                    Case DialogResult.Cancel
                        ' Do nothing and proceed

                End Select

            End If

        Catch ex As Exception

            ErrorMsg("", ex)

        End Try

    End Sub

    Private Function GetWindowHandle(ByRef WindowHandle As IntPtr) As Boolean
        ' Provides a dialog to select the desired application from which to paste
        '  results into


        Dim frm As New frmSelect(False)
        frm.lstItems.Sorted = True

        ' Populate the list of applications
        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()
            ' Lists only processes with a visible main window, excluding this application's own
            ' windows.
            If p.MainWindowTitle <> "" And Not p.ProcessName.Contains("WRDB") Then
                frm.lstItems.Items.Add(p.MainWindowTitle)
            End If
        Next p

        ' Default application is the one last selected if running, else Microsoft Word if running
        Dim SelectedApp As String = GetSetting(REGAPP, frm.Name, "SelectedApp")

        ' The last application chosen is preselected if still running; otherwise the first Word
        ' window found.
        If frm.lstItems.Items.Contains(SelectedApp) Then

            frm.lstItems.Text = SelectedApp

        Else

            ' Check to see if Word is running
            For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()
                If p.ProcessName = "WINWORD" Then
                    frm.lstItems.Text = p.MainWindowTitle
                    Exit For
                End If
            Next

        End If

        ' Show the user the dialog
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()

                ' Matches by window title. The first process with that title wins.
                If p.MainWindowTitle = frm.lstItems.Text Then

                    Try
                        ' Hook new application
                        WindowHandle = p.MainWindowHandle
                        SaveSetting(REGAPP, frm.Name, "SelectedApp", frm.lstItems.Text)
                        GetWindowHandle = True
                    Catch ex As Exception
                        ' Could not hook application
                        WarningMsg("Cannot paste images to this application")
                        GetWindowHandle = False
                    End Try

                    Exit Function

                End If

            Next p

        Else

            GetWindowHandle = False
            Exit Function

        End If

        ' Reached only when no running process still has the chosen title; the function then
        ' returns its default, False.
        frm = Nothing

    End Function

    ''' <summary>
    ''' Temporarily resizes and rescales the tab's control to render at print size, then restores
    ''' the display state.
    ''' </summary>
    Private Sub RenderGraphPane(ByVal GraphTab As clsGraphTab, ByVal BaseDimension As Double, ByVal PrintWidth As Double, ByVal PrintHeight As Double, ByVal XOffset As Double, ByVal YOffset As Double, ByVal Resolution As Integer, ByVal g As Graphics)
        ' Produces a pane for the drawing buffer of graphic g

        With GraphTab

            Dim Desired_dpi As Integer
            ' Get desired screen resolution
            Desired_dpi = CInt(.Zed.CreateGraphics.DpiX)

            ' Scale the font properly for whatever dpi is specified
            .Zed.Visible = False
            ' Scaling must be on while rendering at print size and is switched off again
            ' afterwards.
            .Zed.GraphPane.IsFontsScaled = True
            .Zed.GraphPane.IsPenWidthScaled = True

            Dim Visible As Boolean = .Zed.GraphPane.Border.IsVisible
            ' Border visibility comes from the layout named by ActiveLayoutName. A "(Single"
            ' choice does not change that name, so it uses the previously active layout's setting.
            .Zed.GraphPane.Border.IsVisible = Layouts(ActiveLayoutName).DrawBorders

            ' Do not dock
            .Zed.Dock = DockStyle.None

            ' Set the font scale factor for standard DPI resolution
            Dim ScaleFactorTemp As Double = .GraphOptions.FontScaleFactor
            ' Uses the inherited font size during the render; the tab's own factor is restored
            ' after drawing.
            .GraphOptions.FontScaleFactor = 1.0   ' Set to inherited font size

            ' ZedGraph scales fonts and pen widths relative to BaseDimension (in inches). Passing
            ' the full image width keeps text sizes consistent across tiled panes.
            .Zed.GraphPane.BaseDimension = CSng(BaseDimension)

            ' Get the bitmap of the control; set the width and height
            .Zed.Width = CInt(PrintWidth * Resolution)
            .Zed.Height = CInt(PrintHeight * Resolution)

            .Zed.Refresh()
            Dim bitmap2 As Image = .Zed.GraphPane.GetImage(.Zed.Width, .Zed.Height, Resolution)

            ' Draw the image to the graphic
            g.DrawImage(bitmap2, New Point(CInt(XOffset * Resolution), CInt(YOffset * Resolution)))

            ' Retore the font scale factor
            .GraphOptions.FontScaleFactor = ScaleFactorTemp

            ' Restore to the prior docking status
            .Zed.Dock = DockStyle.Fill

            ' Restore the font scaling and pen width scaling to the form
            .Zed.GraphPane.IsFontsScaled = False
            .Zed.GraphPane.IsPenWidthScaled = False
            .Zed.Visible = True
            .Zed.GraphPane.Border.IsVisible = Visible

            ' Dispose of the image
            bitmap2.Dispose()
            bitmap2 = Nothing

        End With

    End Sub

    Private Sub RenderGraphPane(ByVal Html As String, ByVal BaseDimension As Double, ByVal PrintWidth As Double, ByVal PrintHeight As Double, ByVal XOffset As Double, ByVal YOffset As Double, ByVal Resolution As Integer, ByVal g As Graphics)
        ' Produces an HTML pane for the drawing buffer of graphic g

        Dim Desired_dpi As Integer = CInt(CreateGraphics.DpiX)
        ' Create the browser control
        Dim web As New WebBrowser

        ' Example: Resolution 300 gives a factor of 6. On a 96 dpi screen a 3 inch pane is then
        ' laid out 3 × 96 × 6 = 1728 pixels wide, so the HTML has room to lay out at a large size.
        Dim ScaleFactorTemp As Double = 1800 / Resolution
        web.ClientSize = New Size(CInt(PrintWidth * Desired_dpi * ScaleFactorTemp), CInt(PrintHeight * Desired_dpi * ScaleFactorTemp))
        ' Remove scroll bars
        web.ScrollBarsEnabled = False
        web.DocumentText = Html

        ' Wait for the document to load
        Do Until web.ReadyState = WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop

        ' The bitmap's resolution is set to Desired_dpi × ScaleFactorTemp, so its physical size
        ' equals PrintWidth × PrintHeight inches. DrawImage at a point draws at physical size, so
        ' the large layout shrinks to fit the pane on the Resolution-dpi target.
        Dim bitmap As New Bitmap(web.ClientSize.Width, web.ClientSize.Height)
        ' Set the resolution
        bitmap.SetResolution(CSng(Desired_dpi * ScaleFactorTemp), CSng(Desired_dpi * ScaleFactorTemp))

        ' Draw to bitmap
        web.DrawToBitmap(bitmap, New Rectangle(0, 0, web.ClientSize.Width, web.ClientSize.Height))

        ' Draw the image to the graphic
        g.DrawImage(bitmap, New Point(CInt(XOffset * Resolution), CInt(YOffset * Resolution)))

        web.Dispose()
        bitmap.Dispose()

        web = Nothing

    End Sub

#End Region

#Region " Draw menu event handlers"

    Private Sub mnuDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrawLine.Click, mnuDrawBox.Click, mnuDrawEllipse.Click, mnuDrawTextbox.Click, mnuDrawArrow.Click

        frmInfoMsg.ShowInfoMsg("Draw Object", _
            "These menu items are used to place drawing objects on your graph" & _
            " using the most recent color and line width specified. These objects are" & _
            " anchored to the position on the screen and do not move as you zoom and" & _
            " pan. If you want to delete or edit an existing drawing object, hover over" & _
            " the desired object, right click, and select Edit Drawing Object.")

        ' Only arms the active tab for drawing; zoom stays off until the draw mode changes.
        With ActiveGraphTab()

            ' Begin drawing object
            .DrawMode = clsGraphTab.enumDrawMode.FirstPoint
            ' Set the mouse cursor pointer to free crosshairs
            .Zed.Cursor = Cursors.SizeAll
            ' Disable graph zooming
            .Zed.IsEnableZoom = False

            ' Determine the type to draw
            If sender Is mnuDrawArrow Then
                .DrawType = clsGraphTab.enumDrawType.Arrow
            ElseIf sender Is mnuDrawLine Then
                .DrawType = clsGraphTab.enumDrawType.Line
            ElseIf sender Is mnuDrawBox Then
                .DrawType = clsGraphTab.enumDrawType.Box
            ElseIf sender Is mnuDrawEllipse Then
                .DrawType = clsGraphTab.enumDrawType.Ellipse
            ElseIf sender Is mnuDrawTextbox Then
                .DrawType = clsGraphTab.enumDrawType.Textbox
            End If

        End With

        ' The graph counts as modified as soon as drawing mode is armed, before any object is
        ' placed.
        _IsModified = True

    End Sub

    Private Sub mnuDrawColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDrawColor.Click

        Dim frm As New ColorDialog

        frm.Color = ActiveGraphTab.DrawColor
        ' Only OK changes the drawing color.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ActiveGraphTab.DrawColor = frm.Color
            frm.Dispose()
        End If

        frm = Nothing

    End Sub

    Private Sub mnuDrawWidth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDrawWidth.Click

        Dim s As String = InputBox("Enter desired width of lines in points:", "Set Line Width", CStr(ActiveGraphTab.DrawWidth))
        ' CInt rounds to even, so "2.5" becomes 2.
        If IsNumeric(s) Then
            ActiveGraphTab.DrawWidth = CInt(Val(s))
        End If

    End Sub

    Private Sub mnuDraw2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrawShowAll.Click, mnuDrawHideAll.Click, mnuDrawDeleteAll.Click

        ' Handles the show all, hide all, and delete all commands

        With ActiveGraphTab().Zed.GraphPane

            ' Only objects with no Tag are user drawings. Tagged labels and zoom buttons survive
            ' Delete All.
            If sender Is mnuDrawDeleteAll Then

                ' Remove from highest to lowest
                For i As Integer = .GraphObjList.Count - 1 To 0 Step -1
                    If .GraphObjList(i).Tag Is Nothing Then
                        ' Do not remove labels and zoombuttons
                        .GraphObjList.RemoveAt(i)
                    End If
                Next

            Else

                ' Show/hide graphic objects
                For Each g As ZedGraph.GraphObj In .GraphObjList
                    ' Show and Hide apply to every object, tagged ones included.
                    g.IsVisible = (sender Is mnuDrawShowAll)
                Next

            End If

        End With

        ' Enforce image refresh
        ActiveGraphTab().Zed.Refresh()

    End Sub

    ''' <summary>
    ''' The toolbar forwards to the menu items so each command's logic lives in one handler.
    ''' </summary>
    Private Sub tbDraw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDrawArrow.Click, tbDrawLine.Click, tbDrawBox.Click, tbDrawColor.Click, tbDrawWidth.Click, tbDrawEllipse.Click, tbDrawTextbox.Click, tbDrawDeleteAll.Click, tbDrawShowAll.Click, tbDrawHideAll.Click

        ' Click handler
        If sender Is tbDrawArrow Then
            mnuDrawArrow.PerformClick()
        ElseIf sender Is tbDrawLine Then
            mnuDrawLine.PerformClick()
        ElseIf sender Is tbDrawBox Then
            mnuDrawBox.PerformClick()
        ElseIf sender Is tbDrawEllipse Then
            mnuDrawEllipse.PerformClick()
        ElseIf sender Is tbDrawTextbox Then
            mnuDrawTextbox.PerformClick()
        ElseIf sender Is tbDrawDeleteAll Then
            mnuDrawDeleteAll.PerformClick()
        ElseIf sender Is tbDrawShowAll Then
            mnuDrawShowAll.PerformClick()
        ElseIf sender Is tbDrawHideAll Then
            mnuDrawHideAll.PerformClick()
        ElseIf sender Is tbDrawColor Then
            mnuDrawColor.PerformClick()
        ElseIf sender Is tbDrawWidth Then
            mnuDrawWidth.PerformClick()
        End If

    End Sub

#End Region

#Region " Animation"

    Private Sub trkAnim_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkAnim.VisibleChanged

        ' Because the time range for the animation slider is dependent on the graph tab,
        '  we must handle this dynamically

        If trkAnim.Visible Then
            ' Reset
            ResetAnimationLimits()
        End If

    End Sub

#End Region


End Class
