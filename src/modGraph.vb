Imports ZedGraph

''' <summary>
''' Globals, enumerations and helpers shared by the graph form, the series manager and the series classes.
''' </summary>
Public Module modGraph

#Region " Enumerations "

    ''' <summary>
    ''' Graph types, in the order of the Graph | Type menu (menu indexes are cast to this type).
    ''' </summary>
    Public Enum enumGraphType
        TimeSeries = 0
        Profile = 1
        Depth = 2
        Width = 3
        Scatter = 4
        Histogram = 5
        Probability = 6
        FlowDuration = 7
        Frequency
        DSS
        Series
        PROFILE_LineScatter
        PROFILE_LineSeries
        PROFILE_Contour
        PROFILE_Raster
    End Enum

    ''' <summary>
    ''' Time windows, in the order of the Graph | Time Window menu; they index TimeWindow() and TimeWindowMin().
    ''' </summary>
    Public Enum enumTimeWindow
        None = 0
        _1_Minute = 1
        _5_Minutes = 2
        _15_Minutes = 3
        _30_Minutes = 4
        _1_Hour = 5
        _2_Hours = 6
        _6_Hours = 7
        _12_Hours = 8
        _1_Day = 9
        _3_Days = 10
        _1_Week = 11
        _2_Weeks = 12
        _1_Month = 13
        _3_Months = 14
        _6_Months = 15
        _1_Year = 16
        All = 17
        BMD = 18
    End Enum

    Public Enum enumAggregationPeriod
        None = 0
        Second = 1
        Hour = 2
        Day = 3
        Week = 4
        Month = 5
        Year = 6
    End Enum

    Public Enum enumNotePosition
        TopLeft
        TopCenter
        TopRight
        BottomLeft
        BottomCenter
        BottomRight
        BL = BottomLeft
    End Enum

    Public Enum enumNoteAlignment
        Left = 0
        Center = 1
        Right = 2
    End Enum

    ''' <summary>
    ''' Zoom options, in the order of the View | Zoom Mode menu (H, V, B, A), counted from 1.
    ''' </summary>
    Public Enum enumZoomOptions
        Horizontal = 1
        Vertical = 2
        Both = 3
        Auto = 4
    End Enum

    Public Enum enumProbFit
        Normal
        LogNormal
        LogPearson3
    End Enum

    Public Enum enumProbOption
        GreaterThan_Decr
        GreaterThan_Incr
    End Enum

    Public Enum enumCurveFit
        Linear
        Power
        Exponential
        OneToOne
    End Enum

    Public Enum enumAxisType
        XAxis
        YAxis
    End Enum

#End Region

#Region " Structures "

    Public Structure structProbStats
        Public NumPoints As Integer
        Public Mean, StdDev, Skew, MeanLog, StdDevLog, SkewLog As Double
    End Structure

    ''' <summary>
    ''' Cached branch, station and PCode lists of the table last listed in the series manager.
    ''' </summary>
    Public Structure structSeriesLists
        Public TableName As String
        Public Branches, Stations, PCodes As String()
    End Structure

    Public Structure structSineCurve
        Public Mean, Amplitude, PhaseAngle, Period, StdDev As Double
        Public Description As String
    End Structure

    Public Structure structFitStats
        Public NumPoints As Integer
        Public Slope, Intercept, CorrCoef, XMin, XMax, YMin, YMax As Double
    End Structure

#End Region

#Region " Globals "

    Friend GraphForm As frmGraph
    Friend StatsForm As frmStats
    Friend TableForm As frmTable
    Friend OpenTables As List(Of clsTable)
    Friend GroupFileName As String = ""
    Friend Layouts As New Dictionary(Of String, clsLayout)
    Friend ExpertMode As Boolean
    Friend AppDataPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "WRDBGraph")

#End Region

#Region " Helpers "

    ''' <summary>
    ''' The graph tab selected on the main form, or Nothing.
    ''' </summary>
    Friend Function ActiveGraphTab() As clsGraphTab
        If GraphForm Is Nothing Then Return Nothing
        Return GraphForm.ActiveGraphTab()
    End Function

    Friend Function ActiveGraphTab(ByVal Index As Integer) As clsGraphTab
        Return GraphForm.ActiveGraphTab(Index)
    End Function

    ''' <summary>
    ''' Clears the status bar text and progress bar of the form (or of the main form if the form has none).
    ''' </summary>
    Friend Sub WriteProgress(ByVal frm As Form)
        WriteProgress(frm, 0, 0, "")
    End Sub

    Friend Sub WriteProgress(ByVal frm As Form, ByVal Format As String, ByVal ParamArray Args As Object())
        WriteProgress(frm, 0, 0, Format, Args)
    End Sub

    ''' <summary>
    ''' Shows a formatted message in the status bar and, when MaxValue is above zero, Value of MaxValue in its progress bar.
    ''' </summary>
    Friend Sub WriteProgress(ByVal frm As Form, ByVal Value As Integer, ByVal MaxValue As Integer, ByVal Format As String, ByVal ParamArray Args As Object())
        Dim ss As StatusStrip = Nothing
        If frm IsNot Nothing Then ss = frm.Controls.OfType(Of StatusStrip).FirstOrDefault
        If ss Is Nothing AndAlso GraphForm IsNot Nothing Then ss = GraphForm.statusMain
        If ss Is Nothing Then Exit Sub
        Dim Text As String = If(Args Is Nothing OrElse Args.Length = 0, Format, String.Format(Format, Args))
        For Each itm As ToolStripItem In ss.Items
            If TypeOf itm Is ToolStripStatusLabel AndAlso itm.Text <> Text Then
                itm.Text = Text
                Exit For
            End If
        Next
        For Each pb As ToolStripProgressBar In ss.Items.OfType(Of ToolStripProgressBar)()
            pb.Visible = MaxValue > 0
            If MaxValue > 0 Then
                pb.Maximum = MaxValue
                pb.Value = Math.Max(0, Math.Min(Value, MaxValue))
            End If
        Next
        If frm IsNot Nothing Then frm.Cursor = If(Text = "", Cursors.Default, Cursors.WaitCursor)
        ss.Refresh()
        ' Lets a click on the status bar through, which cancels the loop that counts its progress.
        If MaxValue > 0 Then Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns a copy of the ZedGraph font spec with the family, size (scaled), style and colour of the font.
    ''' </summary>
    Friend Function GetFont(ByVal fnt As Font, ByVal fs As FontSpec, ByVal FontScaleFactor As Double) As FontSpec
        Dim NewFont As New FontSpec(fnt.FontFamily.Name, CSng(fnt.Size * FontScaleFactor), If(fs Is Nothing, Color.Black, fs.FontColor), fnt.Bold, fnt.Italic, fnt.Underline)
        If fs IsNot Nothing Then
            NewFont.Border.IsVisible = fs.Border.IsVisible
            NewFont.Fill = fs.Fill
            NewFont.Angle = fs.Angle
        Else
            NewFont.Border.IsVisible = False
            NewFont.Fill.IsVisible = False
        End If
        Return NewFont
    End Function

    ''' <summary>
    ''' Path of a file of this name in the user's temporary folder (any old copy is deleted).
    ''' </summary>
    Friend Function CreateTempFile(ByVal FileName As String) As String
        Dim TempFile As String = IO.Path.Combine(IO.Path.GetTempPath, FileName)
        If IO.File.Exists(TempFile) Then IO.File.Delete(TempFile)
        Return TempFile
    End Function

    <Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SetForegroundWindow")>
    Private Function NativeSetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Brings the window to the front: any window through user32 on Windows; where that call is
    ''' missing (Mono), only a window of this program, found by its handle.
    ''' </summary>
    Friend Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then Return NativeSetForegroundWindow(hWnd)
        Dim frm As Form = TryCast(Control.FromHandle(hWnd), Form)
        If frm Is Nothing Then Return False
        frm.Activate()
        Return True
    End Function

    ''' <summary>
    ''' Opens the program's help file (the assembly name with .chm, in the program folder).
    ''' </summary>
    Friend Sub ShowHelp()
        Help.ShowHelp(GraphForm, IO.Path.Combine(My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName & ".chm"))
    End Sub

    ''' <summary>
    ''' Puts the form in context-help mode: the help cursor shows and the next click shows the help string of the control clicked.
    ''' </summary>
    Friend Sub WhatsThisMode(ByVal frm As Form)
        frm.Cursor = Cursors.Help
        Application.AddMessageFilter(New clsWhatsThis(frm))
    End Sub

    ''' <summary>
    ''' SQL conditions (" AND ...") for the extra criteria of a series, with their values added
    ''' to Values as the next @p parameters. Dta is the data table's alias.
    ''' </summary>
    Friend Function CriteriaClause(ByVal Criteria As clsMoreCriteria, ByVal Values As List(Of Object)) As String
        If Criteria Is Nothing Then Return ""
        Dim sb As New Text.StringBuilder
        Dim Add As Action(Of String, Object) = Sub(Condition, Value)
                                                   sb.AppendFormat(" AND " & Condition, "@p" & Values.Count)
                                                   Values.Add(Value)
                                               End Sub
        With Criteria
            If .MinDate <> Date.MinValue Then Add("Dta.Date_Time >= {0}", .MinDate.ToString(SqlDateFormat))
            If .MaxDate <> Date.MaxValue Then Add("Dta.Date_Time <= {0}", .MaxDate.ToString(SqlDateFormat))
            If .MinDepth <> Double.MinValue Then Add("Dta.Depth_M >= {0}", .MinDepth)
            If .MaxDepth <> Double.MaxValue Then Add("Dta.Depth_M <= {0}", .MaxDepth)
            If .MinWidth <> Double.MinValue Then Add("Dta.LEW_Pct >= {0}", .MinWidth)
            If .MaxWidth <> Double.MaxValue Then Add("Dta.LEW_Pct <= {0}", .MaxWidth)
            For i As Integer = 1 To 4
                Dim Codes As List(Of String) = Choose(i, .lstCCodes, .lstLCodes, .lstSCodes, .lstQCodes)
                If Codes.Count = 0 Then Continue For
                Dim First As Integer = Values.Count
                sb.Append(" AND IFNULL(Dta." & Choose(i, "CCode", "LCode", "SCode", "QCode") & ",'') IN (" & String.Join(",", Codes.Select(Function(c, k) "@p" & (First + k))) & ")")
                Values.AddRange(Codes)
            Next
        End With
        Return sb.ToString
    End Function

    ''' <summary>
    ''' How dates are written in SQL parameters (as the data tables store them).
    ''' </summary>
    Friend Const SqlDateFormat As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' Text Like Pattern; an incomplete pattern, such as an unclosed bracket, matches nothing.
    ''' </summary>
    Friend Function MatchesPattern(ByVal Text As String, ByVal Pattern As String) As Boolean
        Try
            Return Text Like Pattern
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

#End Region

End Module
