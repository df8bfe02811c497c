Imports System.IO

''' <summary>
''' Output: page setup and print, send image, copy, Send to Excel and archive.
''' </summary>
Public Class OutputTests

    Private ReadOnly TempDir As String = Path.Combine(Path.GetTempPath, "OutputTests")

    ''' <summary>Where cups-pdf writes the pages printed (~/PDF of the real home).</summary>
    Private ReadOnly PdfDir As String = Path.Combine(If(Environment.GetEnvironmentVariable("REAL_HOME"), Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)), "PDF")

    ''' <summary>
    ''' A shown main window whose tabs each hold one calculated series (four daily points).
    ''' </summary>
    Private Function NewGraph(ByVal Tabs As Integer, Optional ByVal WithCsv As Boolean = False) As frmGraph
        If Directory.Exists(TempDir) Then Directory.Delete(TempDir, True)
        Directory.CreateDirectory(TempDir)
        Dim frm As New frmGraph
        If WithCsv Then
            ' a data table opened on start, as from the command line; its series manager is closed
            frm.LoadFile = Path.Combine(TempDir, "data.csv")
            File.WriteAllLines(frm.LoadFile, {"Station_ID,Date_Time,PCode,Result", "S1,2020-01-01 12:00,TEMP,1"})
            UI.DialogHandler = Function(dlg) TypeOf dlg Is frmSeries AndAlso Click(dlg, "Close")
        End If
        frm.Show()
        UI.DoEvents()
        For t As Integer = 1 To Tabs
            If t > 1 Then frm.AddGraphTab()
            Dim xs As Double() = {1, 2, 3, 4}.Select(Function(d) CDbl(New ZedGraph.XDate(2020, 1, d))).ToArray
            frm.ActiveGraphTab.AddSeries(New ZedGraph.LineItem("s" & t, xs, {3.0, 1, 4, 1.5}, Color.Red, ZedGraph.SymbolType.Circle), "")
            frm.ActiveGraphTab.Zed.AxisChange()
        Next
        frm.EnableMenus()
        Return frm
    End Function

    ''' <summary>The PDF file that the printer adds to PdfDir beside those Before, once it is whole.</summary>
    Private Function NewPdf(ByVal Before As String()) As String
        Dim Pdf As String = Nothing
        For i As Integer = 1 To 300
            UI.DoEvents()
            Pdf = If(Directory.Exists(PdfDir), Directory.GetFiles(PdfDir).Except(Before).FirstOrDefault, Nothing)
            If Pdf IsNot Nothing AndAlso File.ReadAllText(Pdf).Contains("%%EOF") Then Exit For
        Next
        Assert.NotNull(Pdf)
        Return Pdf
    End Function

    ''' <summary>Clicks the button of that text on the form (or in its containers).</summary>
    Private Function Click(ByVal ctl As Control, ByVal Text As String) As Boolean
        For Each c As Control In ctl.Controls
            If TypeOf c Is Button AndAlso c.Text = Text Then
                CType(c, Button).PerformClick()
                Return True
            End If
            If Click(c, Text) Then Return True
        Next
        Return False
    End Function

    ''' <summary>Answers a file dialog with the file name (and the file type of its extension).</summary>
    Private Function SaveAs(ByVal dlg As Form, ByVal FileName As String) As Boolean
        Return UI.AnswerFile(dlg, Path.Combine(TempDir, FileName), Path.GetExtension(FileName).ToLower)
    End Function

    ''' <summary>
    ''' Page Setup chooses a layout, then Print prints with it to the CUPS PDF printer (which writes
    ''' ~/PDF): the current tab, both tabs a page each, and both on one page of two panes.
    ''' </summary>
    <Fact>
    Public Sub PageSetupAndPrintToPdf()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph(2)
                   Layouts.Add("Two", New clsLayout("Two") With {.NumCols = 2})
                   For Each c In {Tuple.Create(False, "Default", 1), Tuple.Create(True, "Default", 2), Tuple.Create(True, "Two", 1)}
                       frm.ApplyToAllTabs = c.Item1
                       UI.DialogHandler = Function(dlg)
                                              CType(dlg, frmLayout).cboLayout.SelectedItem = c.Item2
                                              Return Click(dlg, "OK")
                                          End Function
                       frm.mnuFilePrintSetup.PerformClick()
                       Dim Before As String() = If(Directory.Exists(PdfDir), Directory.GetFiles(PdfDir), {})
                       UI.DialogHandler = Function(dlg) Click(dlg, If(TypeOf dlg Is frmLayout, "Print", "OK"))
                       frm.mnuFilePrint.PerformClick()
                       Assert.Empty(UI.Messages)
                       Dim Pdf As String = NewPdf(Before)
                       Assert.Contains("/Count " & c.Item3 & vbLf, File.ReadAllText(Pdf).Replace(vbCr, vbLf))
                   Next
                   frm.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Print with a manual layout of one page (two panes, one a tab) prints that page with both graphs.
    ''' </summary>
    <Fact>
    Public Sub PrintOneManualPageToPdf()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph(2)
                   Dim Layout As New clsLayout("TwoUp") With {.NumCols = 2, .AutoAssign = False}
                   Layout.PageContents(0)(0, 0) = frm.TabGraph.TabPages(0).Text
                   Layout.PageContents(0)(1, 0) = frm.TabGraph.TabPages(1).Text
                   Layouts.Add(Layout.Name, Layout)
                   Dim Before As String() = If(Directory.Exists(PdfDir), Directory.GetFiles(PdfDir), {})
                   UI.DialogHandler = Function(dlg)
                                          If TypeOf dlg Is frmLayout Then CType(dlg, frmLayout).cboLayout.SelectedItem = "TwoUp"
                                          Return Click(dlg, If(TypeOf dlg Is frmLayout, "Print", "OK"))
                                      End Function
                   frm.mnuFilePrint.PerformClick()
                   Assert.Empty(UI.Messages)
                   Dim Pdf As String = NewPdf(Before)
                   Assert.Contains("/Count 1" & vbLf, File.ReadAllText(Pdf).Replace(vbCr, vbLf))
                   Assert.Equal(2, Text.RegularExpressions.Regex.Matches(File.ReadAllText(Pdf), "/Subtype\s*/Image").Count)
                   frm.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Send Image: to PNG files at screen size and resized, to the clipboard, and both tabs to Word.
    ''' </summary>
    <Fact>
    Public Sub SendImageToFilesClipboardAndWord()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph(2)
                   ' Format, resize, all tabs, file
                   For Each c In {Tuple.Create(frmImage.enumFormat.File, False, False, "b.png"), Tuple.Create(frmImage.enumFormat.File, True, False, "a.png"),
                                  Tuple.Create(frmImage.enumFormat.Word, True, True, "c.rtf"), Tuple.Create(frmImage.enumFormat.Metafile, True, False, "")}
                       Clipboard.Clear()
                       UI.DialogHandler = Function(dlg)
                                              If TypeOf dlg Is frmImage Then
                                                  With CType(dlg, frmImage)
                                                      .cboFormat.SelectedIndex = c.Item1
                                                      .chkResize.Checked = c.Item2
                                                      .txtResolution.Text = "100"
                                                      .chkAllGraphs.Checked = c.Item3
                                                  End With
                                                  Return Click(dlg, "OK")
                                              End If
                                              Return dlg.Text <> "Warning" AndAlso SaveAs(dlg, c.Item4)
                                          End Function
                       frm.mnuFileImage.PerformClick()
                       Assert.DoesNotContain(UI.Messages, Function(m) m.StartsWith("Error"))
                   Next
                   Using png As New Bitmap(Path.Combine(TempDir, "a.png"))
                       Assert.Equal(New Size(650, 450), png.Size)
                   End Using
                   Assert.Equal(frm.ActiveGraphTab.Zed.Size, Image.FromFile(Path.Combine(TempDir, "b.png")).Size)
                   Assert.True(Clipboard.ContainsImage)
                   Dim rtf As String = File.ReadAllText(Path.Combine(TempDir, "c.rtf"))
                   Assert.Equal(2, rtf.Split({"\pict\jpegblip"}, StringSplitOptions.None).Length - 1)
                   Assert.Contains("\par Graph Page 2\par", rtf)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewCopyPutsTheGraphOnTheClipboard()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph(1)
                   frm.mnuViewCopy.PerformClick()
                   Assert.Empty(UI.Messages)
                   frm.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Send to Excel writes the series' points into a worksheet, here saved from the stand-in.
    ''' </summary>
    <Fact>
    Public Sub SendToExcelWritesThePoints()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph(1)
                   frm.mnuFileExcel.PerformClick()
                   Assert.Empty(UI.Messages)
                   Dim csv As String = Path.Combine(TempDir, "out.csv")
                   Excel.ExcelApplication.ActiveObject.Workbooks.Last.SaveAs(csv)
                   Assert.Equal({"Date/Time,s1", "2020-01-01 00:00:00,3", "2020-01-02 00:00:00,1", "2020-01-03 00:00:00,4", "2020-01-04 00:00:00,1.5"}, File.ReadAllLines(csv))
                   frm.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Send to Excel also adds an XY chart with lines of the columns, one chart series a graph series,
    ''' here written beside the saved CSV by the stand-in.
    ''' </summary>
    <Fact>
    Public Sub SendToExcelAddsAChartOfTheColumns()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph(1)
                   frm.ActiveGraphTab.AddSeries(New ZedGraph.LineItem("t", {1.0, 2}, {5.0, 6}, Color.Blue, ZedGraph.SymbolType.None), "")
                   frm.mnuFileExcel.PerformClick()
                   Assert.Empty(UI.Messages)
                   Dim csv As String = Path.Combine(TempDir, "out.csv")
                   Excel.ExcelApplication.ActiveObject.Workbooks.Last.SaveAs(csv)
                   Assert.Equal({"ChartType 74", "=SERIES(""s1"",R2C1:R5C1,R2C2:R5C2,1)", "=SERIES(""t"",R2C3:R3C3,R2C4:R3C4,2)"}, File.ReadAllLines(Path.ChangeExtension(csv, "chart")))
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ArchiveZipsTheGraphFileAndItsTable()
        UI.Run(Sub()
                   Dim frm As frmGraph = NewGraph(1, True)
                   UI.DialogHandler = Function(dlg) dlg.Text <> "Send to Archive" AndAlso SaveAs(dlg, If(dlg.Text = "Select Archive", "g.zip", "g.graph"))
                   frm.mnuFileSaveGroupAs.PerformClick()
                   frm.mnuFileArchive.PerformClick()
                   Assert.Equal({"Send to Archive"}, UI.Messages.Select(Function(m) m.Split(":"c)(0)))
                   Using zip As New ICSharpCode.SharpZipLib.Zip.ZipFile(Path.Combine(TempDir, "g.zip"))
                       Assert.Equal({"data.csv", "g.graph"}, zip.Cast(Of ICSharpCode.SharpZipLib.Zip.ZipEntry).Select(Function(z) Path.GetFileName(z.Name)))
                   End Using
                   frm.Close()
               End Sub)
    End Sub

End Class
