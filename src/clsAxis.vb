Imports System.ComponentModel
Imports ZedGraph

''' <summary>
''' Wrapper around one axis of a graph, shown in the axes property grid. Settings that ZedGraph
''' does not hold (fonts before scaling, auto title, limits) are kept in the axis' Tag, so every
''' wrapper made for the same axis sees them.
''' </summary>
Friend Class clsAxis

    ''' <summary>
    ''' Selects which pane axis the wrapper binds to; X and X2 are single axes, while Y and Y2 are
    ''' looked up by index in the pane's Y and Y2 axis lists.
    ''' </summary>
    Friend Enum enumAxis
        XAxis
        X2Axis
        YAxis
        Y2Axis
    End Enum

    ''' <summary>
    ''' Date and DateTime_Normal both become a ZedGraph date axis; Date fixes the label format,
    ''' while DateTime_Normal lets ZedGraph choose it.
    ''' </summary>
    Friend Enum enumScaleType
        Linear
        Log
        [Date]
        DateTime_Normal
    End Enum

    ''' <summary>
    ''' What the axis' Tag keeps.
    ''' </summary>
    Friend Class clsAxisExtra
        ''' <summary>
        ''' ResetYAxes and ResetTypeAxes in clsGraphTab only overwrite an axis title while this is
        ''' True, so a title typed by the user survives later refreshes once it is turned off.
        ''' </summary>
        Friend AutoTitle As Boolean = True
        ''' <summary>
        ''' The fonts are kept as chosen; the pane receives a copy passed through GetFont with the
        ''' wrapper's scale factor.
        ''' </summary>
        Friend TitleFont As New Font("Tahoma", 10, FontStyle.Bold, GraphicsUnit.Point)
        Friend LabelFont As New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point)
        ''' <summary>
        ''' Any text that is not numeric, this default included, means no limit: ZoomLimits applies
        ''' a limit only when IsNumeric accepts it.
        ''' </summary>
        Friend MinLimit As String = "Not Set"
        Friend MaxLimit As String = "Not Set"
        Friend ScaleType As enumScaleType
    End Class

    Private _Zed As ZedGraphControl
    Private _FontScaleFactor As Double

    ''' <summary>
    ''' Index is clamped to the last axis of its list, so Index 7 on a pane with five Y axes binds
    ''' to axis 4.
    ''' </summary>
    Friend Sub New(ByVal Zed As ZedGraphControl, ByVal Axis As clsAxis.enumAxis, ByVal Index As Integer, ByVal FontScaleFactor As Double)
        _Zed = Zed
        _FontScaleFactor = FontScaleFactor
        With Zed.GraphPane
            Select Case Axis
                Case enumAxis.XAxis : ZedAxis = .XAxis
                Case enumAxis.X2Axis : ZedAxis = .X2Axis
                Case enumAxis.YAxis : ZedAxis = .YAxisList(Math.Min(Index, .YAxisList.Count - 1))
                Case enumAxis.Y2Axis : ZedAxis = .Y2AxisList(Math.Min(Index, .Y2AxisList.Count - 1))
            End Select
        End With
        ' The extra settings are created only once per axis, so every later wrapper for it shares
        ' the same object. clsGraphTab.Reset clears the Tag, and the next wrapper then starts
        ' again from defaults.
        If ZedAxis.Tag Is Nothing Then
            Dim Extra As New clsAxisExtra
            ' The kind is inferred from the ZedGraph axis type: Log maps to Log, Date maps to
            ' DateTime_Normal, and any other type maps to Linear.
            Extra.ScaleType = If(ZedAxis.Type = ZedGraph.AxisType.Log, enumScaleType.Log, If(ZedAxis.Type = ZedGraph.AxisType.Date, enumScaleType.DateTime_Normal, enumScaleType.Linear))
            ZedAxis.Tag = Extra
        End If
    End Sub

    ''' <summary>
    ''' The extra settings kept in an axis' Tag (defaults if the axis has none yet).
    ''' </summary>
    Friend Shared Function AxisExtra(ByVal Tag As Object) As clsAxisExtra
        ' A Tag of another type, or Nothing, yields a fresh default object that is not stored, so
        ' only reading its values is useful.
        If TypeOf Tag Is clsAxisExtra Then Return Tag
        Return New clsAxisExtra
    End Function

    Private ReadOnly Property Extra As clsAxisExtra
        Get
            ' This relies on the constructor having put a clsAxisExtra into the Tag.
            Return ZedAxis.Tag
        End Get
    End Property

    <Browsable(False)>
    Friend Property ZedAxis As Axis

    <DisplayName("1. Title"), Category("Title"), Description("Axis title")>
    Public Property Title As String
        Get
            Return ZedAxis.Title.Text
        End Get
        Set(ByVal value As String)
            ZedAxis.Title.Text = value
        End Set
    End Property

    <DisplayName("2. Auto title"), Category("Title"), Description("If true, the title is set from the series shown")>
    Public Property AutoTitle As Boolean
        Get
            Return Extra.AutoTitle
        End Get
        Set(ByVal value As Boolean)
            Extra.AutoTitle = value
        End Set
    End Property

    <DisplayName("3. Title font"), Category("Title"), Description("Font of the axis title")>
    Public Property TitleFont As Font
        Get
            Return Extra.TitleFont
        End Get
        Set(ByVal value As Font)
            Extra.TitleFont = value
            ' The unscaled font is stored for the grid, and the pane gets the scaled FontSpec;
            ' LabelFont follows the same pattern.
            ZedAxis.Title.FontSpec = GetFont(value, ZedAxis.Title.FontSpec, _FontScaleFactor)
        End Set
    End Property

    <DisplayName("4. Label font"), Category("Title"), Description("Font of the axis labels")>
    Public Property LabelFont As Font
        Get
            Return Extra.LabelFont
        End Get
        Set(ByVal value As Font)
            Extra.LabelFont = value
            ZedAxis.Scale.FontSpec = GetFont(value, ZedAxis.Scale.FontSpec, _FontScaleFactor)
        End Set
    End Property

    <DisplayName("1. Axis type"), Category("Scale"), Description("Linear, logarithmic or date scale")>
    Public Property AxisType As enumScaleType
        Get
            Return Extra.ScaleType
        End Get
        Set(ByVal value As enumScaleType)
            Extra.ScaleType = value
            ' The chosen kind is stored first, so the grid shows it even though Date and
            ' DateTime_Normal share one ZedGraph axis type.
            Select Case value
                Case enumScaleType.Linear : ZedAxis.Type = ZedGraph.AxisType.Linear
                Case enumScaleType.Log : ZedAxis.Type = ZedGraph.AxisType.Log
                Case enumScaleType.Date
                    ZedAxis.Type = ZedGraph.AxisType.Date
                    ' A fixed format needs FormatAuto turned off, or ZedGraph would replace the
                    ' format with its own. DateTime_Normal turns FormatAuto back on and leaves
                    ' this format string in place.
                    ZedAxis.Scale.Format = "MM/dd/yy"
                    ZedAxis.Scale.FormatAuto = False
                Case enumScaleType.DateTime_Normal
                    ZedAxis.Type = ZedGraph.AxisType.Date
                    ZedAxis.Scale.FormatAuto = True
            End Select
        End Set
    End Property

    <DisplayName("2. Minimum"), Category("Scale"), Description("Minimum of the scale")>
    Public Property Min As Object
        Get
            Return ZedAxis.Scale.Min
        End Get
        Set(ByVal value As Object)
            ' Text that is a date but not a number is stored as an OLE Automation date, the unit a
            ' ZedGraph date axis uses. Anything else goes through Val: "12.5" becomes 12.5, and
            ' text that does not start with a number becomes 0. The getter returns the stored
            ' Double, so a date axis shows its minimum as a number.
            ZedAxis.Scale.Min = If(IsDate(value) AndAlso Not IsNumeric(value), CDate(value).ToOADate, Val(value))
        End Set
    End Property

    <DisplayName("3. Maximum"), Category("Scale"), Description("Maximum of the scale")>
    Public Property Max As Object
        Get
            Return ZedAxis.Scale.Max
        End Get
        Set(ByVal value As Object)
            ' The value is converted the same way as Min.
            ZedAxis.Scale.Max = If(IsDate(value) AndAlso Not IsNumeric(value), CDate(value).ToOADate, Val(value))
        End Set
    End Property

    <DisplayName("4. Auto minimum"), Category("Scale"), Description("If true, the minimum follows the data")>
    Public Property AutoScaleMin As Boolean
        Get
            Return ZedAxis.Scale.MinAuto
        End Get
        Set(ByVal value As Boolean)
            ZedAxis.Scale.MinAuto = value
        End Set
    End Property

    <DisplayName("5. Auto maximum"), Category("Scale"), Description("If true, the maximum follows the data")>
    Public Property AutoScaleMax As Boolean
        Get
            Return ZedAxis.Scale.MaxAuto
        End Get
        Set(ByVal value As Boolean)
            ZedAxis.Scale.MaxAuto = value
        End Set
    End Property

    ''' <summary>
    ''' The limit is stored as text exactly as typed; only clsGraphTab.ZoomLimits reads it, and only
    ''' when it is numeric.
    ''' </summary>
    <DisplayName("6. Minimum limit"), Category("Scale"), Description("Lowest minimum the auto scale may use")>
    Public Property MinLimit As String
        Get
            Return Extra.MinLimit
        End Get
        Set(ByVal value As String)
            Extra.MinLimit = value
        End Set
    End Property

    <DisplayName("7. Maximum limit"), Category("Scale"), Description("Highest maximum the auto scale may use")>
    Public Property MaxLimit As String
        Get
            Return Extra.MaxLimit
        End Get
        Set(ByVal value As String)
            Extra.MaxLimit = value
        End Set
    End Property

    ''' <summary>
    ''' When this is on, large label values are shown divided by a power of ten. Reset in
    ''' clsGraphTab turns it off for the X axis.
    ''' </summary>
    <DisplayName("8. Auto magnitude"), Category("Scale"), Description("If true, large labels are divided by a power of ten")>
    Public Property MagAuto As Boolean
        Get
            Return ZedAxis.Scale.MagAuto
        End Get
        Set(ByVal value As Boolean)
            ZedAxis.Scale.MagAuto = value
        End Set
    End Property

    ''' <summary>
    ''' Hiding an axis here can be undone for Y axes, because ResetYAxes sets their visibility from
    ''' the series they hold.
    ''' </summary>
    <DisplayName("1. Is visible?"), Category("Display"), Description("Shows or hides the axis")>
    Public Property Visible As Boolean
        Get
            Return ZedAxis.IsVisible
        End Get
        Set(ByVal value As Boolean)
            ZedAxis.IsVisible = value
        End Set
    End Property

    <DisplayName("2. Grid lines"), Category("Display"), Description("Shows major grid lines")>
    Public Property GridLines As Boolean
        Get
            Return ZedAxis.MajorGrid.IsVisible
        End Get
        Set(ByVal value As Boolean)
            ZedAxis.MajorGrid.IsVisible = value
        End Set
    End Property

    <DisplayName("3. Minor grid lines"), Category("Display"), Description("Shows minor grid lines")>
    Public Property GridLinesMinor As Boolean
        Get
            Return ZedAxis.MinorGrid.IsVisible
        End Get
        Set(ByVal value As Boolean)
            ZedAxis.MinorGrid.IsVisible = value
        End Set
    End Property

End Class
