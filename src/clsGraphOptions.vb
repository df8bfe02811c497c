' Holds the display options for one ZedGraphControl and pushes most settings straight onto its
' GraphPane, so most getters read back from the control rather than from a field. The constructor
' turns off ZedGraph's own font and pen scaling and fills a default colour table. It then calls
' Reset, which sets every option, including three read from the registry through GetSetting. Font
' setters round the size to whole points and build the pane FontSpec through GetFont with
' FontScaleFactor, and changing that factor re-applies the title, legend, note and axis fonts. The
' graph note is a single TextObj tagged "Notes" that SetNote removes and rebuilds whenever any
' note property changes.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports ZedGraph
Imports WRDB.Common

''' <summary>
''' DefaultProperty, DisplayName, Category and Description control how a property grid selects,
''' orders, groups and describes these properties.
''' </summary>
<DefaultProperty("GraphTitle")> _
Friend Class clsGraphOptions
    'Graph options for the parent graph
    'Can change the default ZedGraph.ZedGraphControl() settings.
    Private _AutoGraphTitle As Boolean
    ''' <summary>
    ''' Note settings live in fields rather than on the control because SetNote rebuilds the note's
    ''' TextObj from them each time.
    ''' </summary>
    Private _NoteVisible As Boolean = True
    Private _NotePosition As enumNotePosition = enumNotePosition.TopRight
    Private _NoteAlignment As enumNoteAlignment = enumNoteAlignment.Center
    Private _NoteBorder As Boolean = True
    Private _Notes As String = ""
    Private _TitleFont As Font
    Private _LegendFont As Font
    Private _NoteFont As Font
    ''' <summary>
    ''' Every property reads from or writes to this control, so it must be assigned before any
    ''' property is touched; the constructor assigns it first.
    ''' </summary>
    Friend Zed As ZedGraph.ZedGraphControl
    Private _ZoomOption As enumZoomOptions
    ''' <summary>
    ''' A factor of 1.0 means no font scaling; UseFontScaleFactor reports true for any other value.
    ''' </summary>
    Private _FontScaleFactor As Double = 1.0  'DO NOT SET THIS EQUAL TO -1; legacy default value is 1.0
    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        Me.Zed = Zed
        '??? THIS EXPLAINS WHY FONT SIZE IS INCONSISTENT ON SCREEN AND PRINT
        '    Font stuff is scaled on screen
        '    But line widths and point sizes are not scaled on screen
        '    These default sets are based on a .67 scaling; this does not affect screen look, but ensures the line widths and font scale factor = 1
        '    However, these must be saved as “formats include page size”; if these settings are saved as page size independent, the line and point scaling will change when you print out
        Zed.GraphPane.IsFontsScaled = False
        Zed.GraphPane.IsPenWidthScaled = False
        'Note that Zed adds darker versions if you use the overload series.add(Y) so best to specify the color when adding a series via code.
        For I As Integer = 0 To DefaultSeriesColor.Length - 1
            ' Choose is 1-based, so (I Mod 14)+1 cycles through the 14 colours: I=0 gives Black,
            ' I=13 SaddleBrown, I=14 Black again, and I=15 gives 15 Mod 14 = 1, plus 1 = 2, which
            ' is Red.
            Me.DefaultSeriesColor(I) = Choose((I Mod 14) + 1, Color.Black, Color.Red, Color.Blue, Color.Green, Color.DarkTurquoise, Color.Magenta, Color.Orange, Color.Gray, Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.SaddleBrown)
        Next
        ' Reset runs only after Zed is assigned because every setter it calls dereferences Zed.
        Reset()
    End Sub
    ''' <summary>
    ''' All assignments share one Try, so an exception skips the remaining defaults and is reported
    ''' through ErrorMsg. The registry default string "4" is converted implicitly to
    ''' enumZoomOptions.
    ''' </summary>
    Friend Sub Reset()
        Try
            ZoomOption = GetSetting(REGAPP, "GraphOptions", "ZoomOption", CStr(4))
            ShowPoints = GetSetting(REGAPP, "GraphOptions", "ShowPoints", CStr(True))
            ScrollBars = GetSetting(REGAPP, "GraphOptions", "Scrollbars", CStr(False))
            GraphTitle = ""
            ' AutoGraphTitle is set after GraphTitle because the GraphTitle setter clears it when
            ' given text; this may also ask the active graph tab to set its title.
            AutoGraphTitle = True
            TitleFont = New Font("Tahoma", 10, FontStyle.Bold, GraphicsUnit.Point)
            ' The LegendFont setter also calls SetNote. On the first Reset _Notes is still empty,
            ' so SetNote only removes and never reads the unset _NoteFont.
            LegendFont = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point)
            LegendVisible = True
            LegendPos = ZedGraph.LegendPos.BottomCenter
            LegendBorder = False
            FillColor = SystemColors.Info
            NoteAlignment = enumNoteAlignment.Center
            NoteBorder = True
            NotePosition = enumNotePosition.TopRight
            NoteText = ""
            NoteFont = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point)
            NoteVisible = True
            ' 1.3333333333333333 is 4/3, the same value UseFontScaleFactor sets; assigning it
            ' re-runs the title, legend, note and axis font setters.
            FontScaleFactor = 1.3333333333333333
            LineType = enumLineType.Auto
            LineWidth = 1
            SymbolSize = 4
            SymbolFill = True
            ShowPoints = GetSetting(REGAPP, "GraphOptions", "ShowPoints", CStr(True))
            With Zed
                ' These formats are used for the hover tooltips that ShowPoints enables; "N3" is
                ' the .NET number format with three decimals and group separators.
                .PointDateFormat = MyDateTimeFormat()
                .PointValueFormat = "N3"
                'scrolling
                .GraphPane.IsBoundedRanges = False
                .IsAutoScrollRange = False
                .ScrollMinX = .GraphPane.XAxis.Scale.Min
                .ScrollMaxX = .GraphPane.XAxis.Scale.Max
                .ScrollMinY = .GraphPane.YAxis.Scale.Min
                .ScrollMaxY = .GraphPane.YAxis.Scale.Max
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#Region " General "
    'General properties for the graph
    <DisplayName("1. Auto graph title"), Category("General"), Description("If true will automatically set the graph title depending on what data are displayed")> _
    Public Property AutoGraphTitle() As Boolean
        Get
            Return _AutoGraphTitle
        End Get
        Set(ByVal Value As Boolean)
            _AutoGraphTitle = Value
            ' The tab is asked to recompute its title only when auto titling is switched on and a
            ' graph tab is active. VB's And does not short-circuit, so ActiveGraphTab() is called
            ' even when Value is False.
            If _AutoGraphTitle And ActiveGraphTab() IsNot Nothing Then ActiveGraphTab.SetGraphTitle()
        End Set
    End Property
    <DisplayName("2. Graph title"), Category("General"), Description("Sets the graph title which will appear centered at the top of the graph")> _
    Public Property GraphTitle() As String
        Get
            ' The title is stored only on the pane, not in a field.
            Return Zed.GraphPane.Title.Text
        End Get
        Set(ByVal value As String)
            ' An empty string is ignored, so the title cannot be cleared here. Any non-empty value
            ' makes the title visible and turns auto titling off.
            If value <> "" Then
                Zed.GraphPane.Title.Text = value
                'Note: show the title even if Property GraphOptions.AutoGraphTitle is enabled
                Zed.GraphPane.Title.IsVisible = True
                AutoGraphTitle = False
            End If
        End Set
    End Property
    <DisplayName("3. Title font"), Category("General"), Description("Sets the font for the graph title")> _
    Public Property TitleFont() As Font
        Get
            Return Me._TitleFont
        End Get
        Set(ByVal value As Font)
            ' The size is rounded with Math.Round's default banker's rounding and forced to
            ' points: 10.4 gives 10, 10.6 gives 11 and 10.5 gives 10.
            Me._TitleFont = New Font(value.FontFamily, CSng(Math.Round(value.Size, 0)), value.Style, GraphicsUnit.Point)
            'set the Zed pane title font:
            Zed.GraphPane.Title.FontSpec = GetFont(Me._TitleFont, Zed.GraphPane.Title.FontSpec, Me.FontScaleFactor)
        End Set
    End Property
    <DisplayName("4. Background color"), Category("General"), Description("Sets the graph background color")> _
    Public Property FillColor() As Color
        Get
            Return Zed.GraphPane.Chart.Fill.Color
        End Get
        Set(ByVal color As Color)
            ' The fill type is forced to Solid as well, so the chosen colour is drawn as a plain
            ' fill.
            Zed.GraphPane.Chart.Fill.Color = color
            Zed.GraphPane.Chart.Fill.Type = FillType.Solid
        End Set
    End Property
    <DisplayName("5. Apply screen font scale factor?"), Category("General"), Description("Set to true to enforce screen font size fidelity to printed output. Use false for legacy graphs.")> _
    Public Property UseFontScaleFactor() As Boolean
        Get
            ' This reports true for any factor other than 1.0, not only for 4/3.
            Return Me.FontScaleFactor <> 1.0
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.FontScaleFactor = 1.3333333333333333 'the screen to print off conversion
            Else
                Me.FontScaleFactor = 1.0
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter stores the factor first and then reassigns each font to itself. Those setters
    ''' rebuild their FontSpec from the saved unscaled font and the new factor, instead of from an
    ''' already scaled one.
    ''' </summary>
    Friend Property FontScaleFactor() As Double
        Get
            Return _FontScaleFactor
        End Get
        Set(ByVal Value As Double)
            'set title property so that screen font size = print font size
            'see more comprehensive explanation above
            _FontScaleFactor = Value
            'scale the title, legend and note fonts.
            'need to save those values before this is set because of a Zed bug (scale factor applied multiple times)
            Me.TitleFont = _TitleFont
            Me.LegendFont = _LegendFont
            Me.NoteFont = _NoteFont
            ' With Choose, pass I=1 handles the X axis and the Y axes, and pass I=2 handles X2 and
            ' Y2.
            For I As Int32 = 1 To 2
                ' The X and X2 axes are always built with index 0.
                Dim x As New clsAxis(Zed, Choose(I, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), 0, _FontScaleFactor)
                With x
                    .TitleFont = .TitleFont
                    .LabelFont = .LabelFont
                    For J As Int32 = 0 To 4
                        ' At most five Y axes are visited. An index is used only when it exists in
                        ' YAxisList or Y2AxisList.
                        If J <= If(I = 1, Zed.GraphPane.YAxisList.Count, Zed.GraphPane.Y2AxisList.Count) - 1 Then
                            ' Worked case: with two Y axes, Count - 1 = 1, so only J=0 and J=1 get
                            ' here; J=2 to 4 are skipped.
                            Dim y As New clsAxis(Zed, Choose(I, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), J, _FontScaleFactor)
                            With y
                                .TitleFont = .TitleFont
                                .LabelFont = .LabelFont
                            End With
                        End If
                    Next
                End With
            Next
        End Set
    End Property
    <DisplayName("6. Show point values?"), Category("General"), Description("When true, point values are shown as a tooltip when you hover over them. HOWEVER, you will not be able to right-click on series to hide them.")> _
    Public Property ShowPoints() As Boolean
        Get
            Return Zed.IsShowPointValues
        End Get
        Set(ByVal Value As Boolean)
            Zed.IsShowPointValues = Value
        End Set
    End Property
#End Region  'general

#Region " Legend "
    <DisplayName("1. Legend font"), Category("Legend"), Description("Sets the font for the legend")> _
    Public Property LegendFont() As Font
        Get
            Return Me._LegendFont
        End Get
        Set(ByVal Value As Font)
            ' The size is rounded as in TitleFont. SetNote then rebuilds the note as well.
            Me._LegendFont = New Font(Value.FontFamily, CSng(Math.Round(Value.Size, 0)), Value.Style, GraphicsUnit.Point)
            'set the Zed pane legend font:
            Zed.GraphPane.Legend.FontSpec = GetFont(Me._LegendFont, Zed.GraphPane.Legend.FontSpec, FontScaleFactor)
            SetNote()
        End Set
    End Property
    <DisplayName("2. Legend order reversed?"), Category("Legend"), Description("If false, last series drawn (on top) is at top of list (legacy); if true order will be reversed")> _
    Public Property LegendReversed() As Boolean
        Get
            Return Zed.GraphPane.Legend.IsReverse
        End Get
        Set(ByVal value As Boolean)
            Zed.GraphPane.Legend.IsReverse = value
        End Set
    End Property
    <DisplayName("3. Legend is visible?"), Category("Legend"), Description("Sets the visibility of the legend")> _
       Public Property LegendVisible() As Boolean
        Get
            Return Zed.GraphPane.Legend.IsVisible
        End Get
        Set(ByVal Value As Boolean)
            Zed.GraphPane.Legend.IsVisible = Value
        End Set
    End Property
    <DisplayName("4. Legend position"), Category("Legend"), Description("Sets the position of the legend if visible")> _
    Public Property LegendPos() As LegendPos
        Get
            Return Zed.GraphPane.Legend.Position
        End Get
        Set(ByVal Value As LegendPos)
            ' Choosing a position also makes the legend visible, even if it was hidden.
            Zed.GraphPane.Legend.Position = Value
            Zed.GraphPane.Legend.IsVisible = True
        End Set
    End Property
    <DisplayName("5. Legend border is visible?"), Category("Legend"), Description("Indicates if border is visible for legend.")> _
Public Property LegendBorder() As Boolean
        Get
            Return Zed.GraphPane.Legend.Border.IsVisible
        End Get
        Set(ByVal Value As Boolean)
            Zed.GraphPane.Legend.Border.IsVisible = Value
        End Set
    End Property
#End Region  'legend

#Region " Notes "
    <DisplayName("1. Graph notes"), Category("Notes"), Description("Arbitrary notes to be superimposed on graph"), Editor("System.ComponentModel.Design.MultilineStringEditor", "System.Drawing.Design.UITypeEditor")> _
    Public Property NoteText() As String
        Get
            Return _Notes
        End Get
        Set(ByVal value As String)
            _Notes = value
            ' Non-empty text moves the note back to TopRight only when notes are already visible.
            ' The fields are written directly, so SetNote runs once, below.
            If _Notes <> "" And Me._NoteVisible Then
                _NotePosition = enumNotePosition.TopRight
                _NoteVisible = True
            End If
            'add note to notes object if it doesn't exist, revise otherwise
            SetNote()
        End Set
    End Property
    <DisplayName("2. Notes font"), Category("Notes"), Description("Sets the font for the graph notes")> _
    Public Property NoteFont() As Font
        Get
            Return Me._NoteFont
        End Get
        Set(ByVal Value As Font)
            ' Unlike the title and legend fonts, the note font is stored as given, without
            ' rounding the size or forcing point units.
            Me._NoteFont = Value
            'add note to notes object if it doesn't exist, revise otherwise
            SetNote()
        End Set
    End Property
    <DisplayName("3. Notes are visible?"), Category("Notes"), Description("Sets the visibility of graph notes")> _
    Public Property NoteVisible() As Boolean
        Get
            Return Me._NoteVisible
        End Get
        Set(ByVal Value As Boolean)
            Me._NoteVisible = Value
            'add note to notes object if it doesn't exist, revise otherwise
            SetNote()
        End Set
    End Property
    <DisplayName("4. Note position"), Category("Notes"), Description("Sets the position of the graph note if used")> _
    Public Property NotePosition() As enumNotePosition
        Get
            Return _NotePosition
        End Get
        Set(ByVal value As enumNotePosition)
            _NotePosition = value
            SetNote()
        End Set
    End Property
    <DisplayName("5. Note text alignment"), Category("Notes"), Description("Sets the alignment of the text contained in the graph note if used")> _
    Public Property NoteAlignment() As enumNoteAlignment
        Get
            Return _NoteAlignment
        End Get
        Set(ByVal value As enumNoteAlignment)
            _NoteAlignment = value
            SetNote()
        End Set
    End Property

    <DisplayName("6. Note border is visible?"), Category("Notes"), Description("If true, a solid border will be drawn around the graph note (and the background will be filled).")> _
    Public Property NoteBorder() As Boolean
        Get
            Return _NoteBorder
        End Get
        Set(ByVal value As Boolean)
            _NoteBorder = value
            SetNote()
        End Set
    End Property
    ''' <summary>
    ''' Removes the first TextObj tagged "Notes", then adds a new one only if notes are visible and
    ''' the text is not empty. Exit For is needed because removing from GraphObjList ends the For
    ''' Each enumeration. When the note is only removed, this method does not call Refresh.
    ''' </summary>
    Private Sub SetNote()
        Dim G As GraphObj
        Dim [TO] As ZedGraph.TextObj
        'remove existing note
        For Each G In Zed.GraphPane.GraphObjList
            If TypeOf G Is ZedGraph.TextObj Then
                If G.Tag = "Notes" Then
                    Zed.GraphPane.GraphObjList.Remove(G)
                    Exit For
                End If
            End If
        Next
        'install note
        If _NoteVisible AndAlso (_Notes <> "" And Me._NoteVisible) Then
            [TO] = New TextObj()
            With [TO]
                ' VB strings have no escapes, so a typed two-character "\n" becomes a real CR LF,
                ' and a typed "\t" is dropped.
                .Text = _Notes.Replace("\n", vbCrLf).Replace("\t", "")
                .Tag = "Notes"
                .FontSpec = GetFont(_NoteFont, .FontSpec, FontScaleFactor)
                ' Choose is 1-based, so alignment values 0, 1 and 2 select Near, Center and Far.
                .FontSpec.StringAlignment = Choose(_NoteAlignment + 1, StringAlignment.Near, StringAlignment.Center, StringAlignment.Far)
                If _NoteBorder = True Then
                    ' With a border the note gets an opaque white background; without one, a
                    ' transparent fill lets the chart show through.
                    .FontSpec.Fill = New ZedGraph.Fill(Color.White)
                    .FontSpec.Border.IsVisible = True
                Else
                    .FontSpec.Fill = New ZedGraph.Fill(Color.Transparent)
                    .FontSpec.Border.IsVisible = False
                End If
                ' Positions are chart fractions: 0.02 from the left or top edge, 0.98 at the right
                ' or bottom, and 0.5 centred. AlignH and AlignV anchor the matching corner of the
                ' text, so the note sits inside the chart.
                Select Case _NotePosition
                    Case enumNotePosition.TopLeft
                        .Location = New Location(0.01 * 2, 0.01 * 2, CoordType.ChartFraction, AlignH.Left, AlignV.Top)
                    Case enumNotePosition.TopCenter
                        .Location = New Location(0.5, 0.01 * 2, CoordType.ChartFraction, AlignH.Center, AlignV.Top)
                    Case enumNotePosition.TopRight
                        .Location = New Location(0.98, 0.01 * 2, CoordType.ChartFraction, AlignH.Right, AlignV.Top)
                    Case enumNotePosition.BottomLeft
                        .Location = New Location(0.01 * 2, 0.98, CoordType.ChartFraction, AlignH.Left, AlignV.Bottom)
                    Case enumNotePosition.BottomCenter
                        .Location = New Location(0.5, 0.98, CoordType.ChartFraction, AlignH.Center, AlignV.Bottom)
                    Case enumNotePosition.BottomRight
                        .Location = New Location(0.98, 0.98, CoordType.ChartFraction, AlignH.Right, AlignV.Bottom)
                End Select
            End With
            Zed.GraphPane.GraphObjList.Add([TO])
            Zed.Refresh()
        End If
    End Sub
#End Region  'notes

#Region " Zooming and Panning "
    <DisplayName("1. Horizontal/vertical zoom and pan"), Category("Panning and Zooming"), Description("Is panning and zooming allowed? Auto means mode automatically changes depending on where you first click on graph. Note: zoom by rolling mouse wheel; pan by pressing and holding it.")> _
     Public Property ZoomOption() As enumZoomOptions
        Get
            Return _ZoomOption
        End Get
        Set(ByVal Value As enumZoomOptions)
            _ZoomOption = Value
            ' For Auto only the field changes; the control's pan and zoom flags are left as they
            ' were.
            If Value <> enumZoomOptions.Auto Then
                With Zed
                    ' Zoom follows pan in each direction. For example, Horizontal enables
                    ' horizontal pan and zoom and disables vertical pan and zoom; Both enables all
                    ' four.
                    .IsEnableHPan = (Value = enumZoomOptions.Horizontal Or Value = enumZoomOptions.Both)
                    .IsEnableHZoom = .IsEnableHPan
                    .IsEnableVPan = (Value = enumZoomOptions.Vertical Or Value = enumZoomOptions.Both)
                    .IsEnableVZoom = .IsEnableVPan
                End With
            End If
        End Set
    End Property
    <DisplayName("2. Display scroll bars?"), Category("Panning and Zooming"), Description("If true, horizontal and vertical scroll bars appear to help you pan in the graph. This is global for all graph tabs.")> _
    Public Property ScrollBars() As Boolean
        Get
            ' Only the horizontal bar is read back; the setter always sets both bars to the same
            ' value.
            Return Zed.IsShowHScrollBar
        End Get
        Set(ByVal Value As Boolean)
            'this occurs when the datagrid is bound: procedure may be called by the binding algorithm when the control has not yet been generated or the width/height not set;
            If Zed.InvokeRequired Then
                Zed.BeginInvoke(New MethodInvoker(Sub()
                                                      Zed.IsShowHScrollBar = Value
                                                      Zed.IsShowVScrollBar = Value
                                                  End Sub))
            Else
                Zed.IsShowHScrollBar = Value
                Zed.IsShowVScrollBar = Value
            End If
        End Set
    End Property
#End Region  'panning and zooming

#Region " Line and symbol defaults"
    ''' <summary>
    ''' Auto and None use negative values, which keeps them apart from the drawn line styles
    ''' numbered from 0.
    ''' </summary>
    Friend Enum enumLineType
        Auto = -2
        None = -1
        Solid = 0
        Dash = 1
        Dot = 2
        DashDot = 3
        DashDotDot = 4
        Bars = 5
    End Enum
    <DisplayName("1. Line Type"), Category("Series Line and Symbol Default Formats"), Description("Default line type for newly added series; if auto, then line type depends on data source. May be overridden by saved default series formats.")> _
    Public Property LineType() As enumLineType
        Get
            ' These series defaults are only stored here; this code does not apply them to the
            ' control.
            Return _LineType
        End Get
        Set(ByVal Value As enumLineType)
            _LineType = Value
        End Set
    End Property
    <DisplayName("2. Line Width"), Category("Series Line and Symbol Default Formats"), Description("Default line width for newly added series. May be overridden by saved default series formats.")> _
    Public Property LineWidth() As Single
        Get
            Return _LineWidth
        End Get
        Set(ByVal Value As Single)
            _LineWidth = Value
        End Set
    End Property
    <DisplayName("3. Symbol Size"), Category("Series Line and Symbol Default Formats"), Description("Default symbol size for newly added series. May be overridden by saved default series formats.")> _
    Public Property SymbolSize() As Single
        Get
            Return _SymbolSize
        End Get
        Set(ByVal Value As Single)
            _SymbolSize = Value
        End Set
    End Property
    <DisplayName("4. Solid Fill?"), Category("Series Line and Symbol Default Formats"), Description("Default symbol fill setting for newly added series. May be overridden by saved default series formats.")> _
    Public Property SymbolFill() As Boolean
        Get
            Return _SymbolFill
        End Get
        Set(ByVal Value As Boolean)
            _SymbolFill = Value
        End Set
    End Property

    Private _LineType As enumLineType
    Private _LineWidth, _SymbolSize As Single
    Private _SymbolFill As Boolean
    ''' <summary>
    ''' The array has 1400 entries (indexes 0 to 1399); the constructor fills it with the 14 colours
    ''' repeated 100 times.
    ''' </summary>
    Friend DefaultSeriesColor(1399) As System.Drawing.Color      '14 items in list x 100 series
    ''' <summary>
    ''' This list starts empty; nothing in this code adds to it.
    ''' </summary>
    Friend DefaultSeriesFormats As New List(Of clsSeries)
#End Region

End Class
