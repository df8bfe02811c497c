Imports System.Reflection
Imports ZedGraph

''' <summary>
''' Model output (.bmd, .bmd2) opened, graphed, animated and made into a movie. The model file has
''' segments S1, S2, S3 (upstream first), variables DO and TEMP, and six times a step apart from
''' midnight 1 January 2020: at step h segment Sk has DO = 10k + h and TEMP = 100 + DO.
''' </summary>
Public Class AnimationTests

    ''' <summary>
    ''' Writes the model file (a .bmd2's cells on branch Main at river miles 30, 20, 10) in a new folder.
    ''' </summary>
    Private Shared Function ModelFile(ByVal Ext As String, Optional ByVal StepSeconds As Integer = 3600) As String
        Dim Lines As New List(Of String) From {"Variables,DO,TEMP"}
        For k As Integer = 1 To 3
            Lines.Add("Segment,S" & k & If(Ext = ".bmd2", String.Format(",I={0},J=1,K=1,Branch=Main,River_Mile={1}", k, 40 - 10 * k), ""))
        Next
        For h As Integer = 0 To 5
            For k As Integer = 1 To 3
                Lines.Add(String.Format("{0:yyyy-MM-dd HH:mm:ss},S{1},{2},{3}", New Date(2020, 1, 1).AddSeconds(h * StepSeconds), k, 10 * k + h, 100 + 10 * k + h))
            Next
        Next
        Dim File As String = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "anim" & Guid.NewGuid.ToString("N"))).FullName, "model" & Ext)
        IO.File.WriteAllLines(File, Lines)
        Return File
    End Function

    ''' <summary>
    ''' Answers Mono's file dialog with FileName; in the series manager (once it lists a table) keeps
    ''' its branches, stations and PCodes in Seen, adds DO at the first station starting with Station
    ''' (of a profile: at the branch Station) and closes it.
    ''' </summary>
    Private Shared Function Answer(ByVal FileName As String, Optional ByVal Station As String = "", Optional ByVal Seen As List(Of String) = Nothing) As Func(Of Form, Boolean)
        Return Function(f)
                   If UI.AnswerFile(f, FileName) Then Return True
                   Dim fs As frmSeries = TryCast(f, frmSeries)
                   If fs Is Nothing Then Return False
                   If fs.lblRefreshing.Visible OrElse fs.lstFiles.Items.Count = 0 OrElse fs.Tag = "Done" Then Return True
                   fs.Tag = "Done"
                   ' From the dialog's message loop, where the dialogs it opens are answered.
                   fs.BeginInvoke(Sub()
                                      If Seen IsNot Nothing Then Seen.Add(String.Join("|", New IEnumerable() {fs.cboBranch.Items, fs.lstStations.Items, fs.lstPCodes.Items}.Select(Function(x) String.Join(";", x.Cast(Of Object)))))
                                      fs.lstStations.ClearSelected()
                                      If fs.lstStations.Visible Then fs.lstStations.SelectedIndex = fs.lstStations.FindString(Station) Else fs.cboBranch.SelectedItem = Station
                                      fs.lstPCodes.SelectedIndex = fs.lstPCodes.FindStringExact("DO")
                                      fs.btnAddLeft.PerformClick()
                                      fs.Close()
                                  End Sub)
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' The first series' points ("x,y ..."; of a time series only y) and the tab's date.
    ''' </summary>
    Private Shared Function Plotted(ByVal frm As frmGraph) As String
        With frm.ActiveGraphTab
            Return String.Join(" ", CType(.Series(0).ZedCurve.Points, PointPairList).Select(Function(p) If(.GraphType = enumGraphType.TimeSeries, "", p.X & ",") & p.Y)) & .AnimationInfo.DateTime.ToString(" @HH:mm:ss")
        End With
    End Function

    ''' <summary>
    ''' Clicks a tool strip button with the mouse: the strip's ItemClicked comes before a
    ''' check-on-click button changes its Checked (UI.Click raises it after, under Mono).
    ''' </summary>
    Private Shared Sub MouseClick(ByVal Item As ToolStripItem)
        Dim c As Point = New Point(Item.Bounds.X + Item.Bounds.Width \ 2, Item.Bounds.Y + Item.Bounds.Height \ 2)
        For Each m As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            GetType(ToolStrip).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Item.Owner, {New MouseEventArgs(MouseButtons.Left, 1, c.X, c.Y, 0)})
        Next
    End Sub

    ''' <summary>
    ''' Runs Action on a shown main window; given a model file, drops it on the window and picks
    ''' Graph > Type > Profile, whose series manager adds the branch's DO.
    ''' </summary>
    Private Shared Sub Run(ByVal frm As frmGraph, ByVal Action As Action, Optional ByVal Model As String = "", Optional ByVal Branch As String = "", Optional ByVal Seen As List(Of String) = Nothing)
        UI.Run(Sub()
                   frm.Show()
                   UI.DoEvents()
                   If Model <> "" Then
                       frm.GetType.GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm,
                           {New DragEventArgs(New DataObject(DataFormats.FileDrop, {Model}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                       UI.DialogHandler = Answer("", Branch, Seen)
                       frm.mnuGraphType.DropDownItems(CInt(enumGraphType.Profile)).PerformClick()
                   End If
                   Action()
               End Sub)
    End Sub

    <Fact>
    Public Sub StartUpModelFileGraphsASegmentTimeSeriesAndAMovingWindow()
        Dim Seen As New List(Of String)
        UI.DialogHandler = Answer("", "S2", Seen)
        Dim frm As New frmGraph With {.LoadFile = ModelFile(".bmd")}
        Run(frm, Sub()
                     Assert.Equal({"All Branches;model|S1;S2;S3|DO;TEMP"}, Seen)
                     ' The model's (BMD) window shows all its times.
                     Assert.Equal("20 21 22 23 24 25 @05:00:00", Plotted(frm))
                     frm.mnuGraphTimeWindow.DropDownItems(CInt(enumTimeWindow._2_Hours)).PerformClick()
                     frm.mnuViewAnimate.PerformClick()
                     frm.tbAnimBeg.PerformClick()
                     frm.tbAnimNext.PerformClick()
                     Assert.Equal("20 21 22 @01:00:00", Plotted(frm))
                     frm.tbAnimNext.PerformClick()
                     Assert.Equal("21 22 23 @02:00:00", Plotted(frm))
                     Assert.Empty(UI.Messages)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ProfileOfABmd2FileAnimatesThroughEveryTime()
        Dim frm As New frmGraph, Seen As New List(Of String)
        Run(frm, Sub()
                     Assert.Equal({"All Branches;Main|S1;S2;S3|DO;TEMP"}, Seen)
                     frm.tbAnimBeg.PerformClick()
                     Assert.Equal("10,30 20,20 30,10 @00:00:00", Plotted(frm))
                     For i As Integer = 1 To 5
                         frm.tbAnimNext.PerformClick()
                     Next
                     Assert.Equal("10,35 20,25 30,15 @05:00:00", Plotted(frm))
                     frm.tbAnimPrev.PerformClick()
                     Assert.Equal("10,34 20,24 30,14 @04:00:00", Plotted(frm))
                     frm.trkAnim.Value = 400000
                     Assert.Equal("10,32 20,22 30,12 @02:00:00", Plotted(frm))
                     ' Play ticks View > Animate; Pause clears it.
                     MouseClick(frm.tbAnimPlay)
                     Assert.True(frm.mnuViewAnimate.Checked)
                     frm.tbAnimPause.PerformClick()
                     Assert.False(frm.mnuViewAnimate.Checked Or frm.tbAnimPlay.Checked)
                     Assert.Empty(UI.Messages)
                 End Sub, ModelFile(".bmd2"), "Main", Seen)
    End Sub

    <Fact>
    Public Sub MovieAtTurboSpeedIsAnAviWithAFramePerTime()
        Dim frm As New frmGraph, Model As String = ModelFile(".bmd")
        Run(frm, Sub()
                     frm.tbAnimSpeed.DropDownItems(6).PerformClick()
                     Dim Avi As String = IO.Path.ChangeExtension(Model, ".avi")
                     UI.DialogHandler = Answer(Avi)
                     Try
                         frm.mnuFileMovie.PerformClick()
                     Catch ex As ComponentModel.Win32Exception
                         ' The movie is played once written, and this machine has no player.
                     End Try
                     Assert.Empty(UI.Messages)
                     Dim b As Byte() = IO.File.ReadAllBytes(Avi)
                     Assert.Equal("RIFFAVI LIST", Text.Encoding.ASCII.GetString(b, 0, 4) & Text.Encoding.ASCII.GetString(b, 8, 8))
                     ' avih's frame count, and strh's frames a second (rate / scale).
                     Assert.Equal({6, 48}, {BitConverter.ToInt32(b, 48), BitConverter.ToInt32(b, 132) \ BitConverter.ToInt32(b, 128)})
                 End Sub, Model, "All Branches")
    End Sub

    <Fact>
    Public Sub ModelOutputEveryTenSecondsSteps()
        Dim frm As New frmGraph
        Run(frm, Sub()
                     ' Series' dates keep seconds with Tools > Options > Display seconds (each window reads it).
                     DisplaySeconds = True
                     frm.tbAnimBeg.PerformClick()
                     frm.tbAnimNext.PerformClick()
                     Assert.Equal("1,31 2,21 3,11 @00:00:10", Plotted(frm))
                     Assert.Empty(UI.Messages)
                 End Sub, ModelFile(".bmd", 10), "All Branches")
    End Sub

End Class
