' Base class for one plotted data series. Each series owns two ZedGraph curves, one for its own
' points and one for the measured points of a calibration table, and exposes their line, symbol,
' axis and statistics-text settings as property-grid properties that write through to both curves.
' The station, PCode, date and time-window setters only flag a reload. ReplaceTable,
' AggregationPeriod and the box-and-whisker or bar format changes call the overridable GetData
' directly so that derived classes rebuild their points. GetPCodeList and GetDateList read choices
' from the table's database, or return the cached lists for calculated series and unqueried table
' types. GetMinMaxDate turns the current date into a date range, and CalcStats and AddBWSymbol
' turn a list of values into quartiles and a drawn box.
Imports WRDB.Data

''' <summary>
''' ========================================================================
''' ABSTRACT CLASS clsSeries
''' 
''' This class manages the data and attributes of each data series from a
''' data table that are displayed on the graph
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.DefaultProperty("Label")> Friend MustInherit Class clsSeries

    ''' <summary>
    ''' The graph type passed to the constructor. ReplaceTable uses it to decide whether a date list
    ''' is loaded, while the SymbolType setter checks the active tab's graph type instead.
    ''' </summary>
    Protected _SeriesType As modGraph.enumGraphType
    ''' <summary>
    ''' The graph control whose pane receives this series' curves and statistics text objects; other
    ''' series draw on the same pane.
    ''' </summary>
    Protected _Zed As ZedGraph.ZedGraphControl

    ' Stores the statistics text for the series
    Protected _ZedText As New List(Of ZedGraph.TextObj)

    '------------------------------------------------------------
    ' Controls when to reload data for graphs
    '------------------------------------------------------------
    Protected _NeedsReload As Boolean

    '------------------------------------------------------------
    ' Time window multipliers in minutes
    '------------------------------------------------------------
    Protected TimeWindowMin() As Double = {0.05, 1, 5, 15, 30, 60, 120, 360, 720, _
           1440, 4320, 10080, 20160, 43200, 129600, 259200, 525600, 52000000.0, 0}

    ''' <summary>
    ''' True while the label is generated by GetDefaultLabel. The Label setter clears it when a
    ''' non-empty label is typed and sets it again when the label is cleared.
    ''' </summary>
    Friend AutoLabel As Boolean = True

    '------------------------------------------------------------
    ' Enumerate when to assign data to an aggregation period
    '------------------------------------------------------------
    Friend Enum enumAggAssign
        Beginning
        Middle
        [End]
    End Enum
    Friend AggAssign As enumAggAssign = enumAggAssign.Middle

    '------------------------------------------------------------
    ' Store additional selection criteria for this series
    '------------------------------------------------------------
    Private _MoreCriteria As New clsMoreCriteria
    ''' <summary>
    ''' Each series starts with its own empty criteria object. Nothing may be assigned, and
    ''' MoreCriteriaText then shows "None".
    ''' </summary>
    Friend Property MoreCriteria() As clsMoreCriteria
        Get
            Return _MoreCriteria
        End Get
        Set(value As clsMoreCriteria)
            _MoreCriteria = value
        End Set
    End Property

    ''' <summary>
    ''' Order matters here: both curves must exist before Reset, because Reset's property setters
    ''' write to ZedCurve and ZedCurveMeas. The TimeWindow line and Reset (through the SymbolType
    ''' setter) read modGraph.ActiveGraphTab, so a graph tab must be active when a series is
    ''' created.
    ''' </summary>
    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl, SeriesType As modGraph.enumGraphType)

        _Zed = Zed
        _SeriesType = SeriesType

        ' ZedCurveMeas holds the measured points of a calibration table and is only placed on the
        ' pane by AddZedCurve when the table is of that type.
        ZedCurve = New ZedGraph.LineItem("")
        ZedCurveMeas = New ZedGraph.LineItem("")

        ' Add the ZedGraph curve to the beginning of the ZedGraph list of curves
        _Zed.GraphPane.CurveList.Insert(0, ZedCurve)

        ' Set the series properties from the active graph information
        TimeWindow = modGraph.ActiveGraphTab.AnimationInfo.TimeWindow

        ' The backing fields are set directly, not through the setters, so the later setters
        ' compare against known values. With Circle and Solid stored, neither the LineType nor the
        ' SymbolType setter called from Reset sees bars or box-and-whisker, so GetData is not run
        ' during construction.
        _SymbolType = enumSymbolType.Circle
        _LineType = enumLineType.Solid

        _StatsFont = New System.Drawing.Font("Tahoma", 8)

        ' Applies the default axis, line and symbol settings to both curves through their property
        ' setters.
        Reset()

    End Sub

    ''' <summary>
    ''' MemberwiseClone copies references only. The clone shares ZedCurve, ZedCurveMeas, the graph
    ''' control, the _ZedText list, MoreCriteria and Table with the original, so formatting changes
    ''' made through either object reach the same curves.
    ''' </summary>
    Friend Function Clone() As clsSeries
        Return CType(Me.MemberwiseClone, clsSeries)
    End Function

#Region " CURVES "

    Private _ZedCurve As ZedGraph.LineItem
    Friend Property ZedCurve() As ZedGraph.LineItem
        Get
            Return _ZedCurve
        End Get
        Set(ByVal Value As ZedGraph.LineItem)
            _ZedCurve = Value
        End Set
    End Property

    Private _ZedCurveMeas As ZedGraph.LineItem
    Friend Property ZedCurveMeas() As ZedGraph.LineItem
        Get
            Return _ZedCurveMeas
        End Get
        Set(ByVal Value As ZedGraph.LineItem)
            _ZedCurveMeas = Value
        End Set
    End Property

    ''' <summary>
    ''' Places the series' curves on the pane. The measured curve is added only when the series has
    ''' a calibration table, and its list position relative to ZedCurve follows the table's
    ''' SeriesOrder setting.
    ''' </summary>
    Friend Sub AddZedCurve()

        ' Add original series (always)
        _Zed.GraphPane.CurveList.Add(ZedCurve)

        If Table IsNot Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then

            ' Add calibrated series (based on order value)
            If Table.Calibration.SeriesOrder = 0 Then
                _Zed.GraphPane.CurveList.Add(ZedCurveMeas)
            Else
                ' IndexOf is evaluated before the insert. For example, with ZedCurve at position 3
                ' the measured curve goes to 3 and ZedCurve moves to 4, so the measured curve sits
                ' just ahead of it; a SeriesOrder of 0 instead appends the measured curve after
                ' it.
                _Zed.GraphPane.CurveList.Insert(_Zed.GraphPane.CurveList.IndexOf(ZedCurve), ZedCurveMeas)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Undoes AddZedCurve. Remove finds curves by reference, so their list positions do not matter,
    ''' and the measured curve is only removed for calibration tables, matching the add.
    ''' </summary>
    Friend Sub RemoveZedCurve()

        ' Remove original series
        _Zed.GraphPane.CurveList.Remove(ZedCurve)

        If Table IsNot Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then

            ' Remove calibrated series
            _Zed.GraphPane.CurveList.Remove(ZedCurveMeas)

        End If

    End Sub

#End Region

#Region " PROPERTIES AND METHODS OVERRIDEN BY clsSeriesXXX CLASSES "

#Region " CURVES "

#Region " DATA "

    ''' <summary>
    ''' The label lives on the curve itself, so the legend shows whatever the getter returns. An
    ''' empty value triggers GetDefaultLabel, which re-enters this setter with "PCode at StationID".
    ''' That text always contains " at ", so it is never empty and the recursion stops after one
    ''' step. For PCode "DO" and station "ST01", the label becomes "DO at ST01".
    ''' </summary>
    <System.ComponentModel.DisplayName("1. Series Label"), _
     System.ComponentModel.Category("(Data)"), _
     System.ComponentModel.Description("Sets the label associated with this series")> _
    Overridable Property Label() As String
        Get
            Return ZedCurve.Label.Text
        End Get
        Set(ByVal Value As String)
            If Value = "" Then
                GetDefaultLabel()
                AutoLabel = True
            Else
                AutoLabel = False
                ZedCurve.Label.Text = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The measured curve and its legend entry are only shown when that curve has a symbol. Its
    ''' line is always hidden by the LineType setter, so without a symbol it would draw nothing.
    ''' </summary>
    <System.ComponentModel.DisplayName("2. Is Visible?"), _
        System.ComponentModel.Category("(Data)"), _
         System.ComponentModel.Description("Is Series visible?")> _
    Property Visible() As Boolean
        Get
            Return ZedCurve.IsVisible
        End Get
        Set(ByVal Value As Boolean)
            ZedCurve.IsVisible = Value
            ZedCurve.Label.IsVisible = Value
            ZedCurveMeas.IsVisible = Value And ZedCurveMeas.Symbol.Type <> ZedGraph.SymbolType.None
            ZedCurveMeas.Label.IsVisible = Value And ZedCurveMeas.Symbol.Type <> ZedGraph.SymbolType.None
        End Set
    End Property

    Private _IsCalc As Boolean
    ''' <summary>
    ''' Marks a calculated series. GetPCodeList and GetDateList return the cached lists for it
    ''' without touching Table, and SetStats appends "Calc" to the statistics tag.
    ''' </summary>
    <System.ComponentModel.DisplayName("3. Is Calculated?"), _
     System.ComponentModel.Category("(Data)"), _
     System.ComponentModel.Description("Indicates if this is a calculated series (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    Property IsCalc() As Boolean
        Get
            Return _IsCalc
        End Get
        Set(ByVal Value As Boolean)
            _IsCalc = Value
        End Set
    End Property

    Private _Table As clsTable
    ''' <summary>
    ''' May be Nothing for a calculated series. AddZedCurve, RemoveZedCurve, GetData and the count
    ''' properties test for that before using it.
    ''' </summary>
    <System.ComponentModel.DisplayName("4. Table Name"), _
     System.ComponentModel.Category("(Data)"), _
     System.ComponentModel.Description("Table name associated with series (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    Overridable Property Table() As clsTable
        Get
            Return _Table
        End Get
        Set(ByVal Value As clsTable)
            _Table = Value
        End Set
    End Property

    ' Key fields for tables
    Protected _StationID As String
    ''' <summary>
    ''' Setting a station hides the statistics first, while _StationID still holds the old value.
    ''' SetStats can then find and remove the text under its old tag before the key changes. The
    ''' setter only flags a reload; it does not call GetData.
    ''' </summary>
    <System.ComponentModel.DisplayName("5. Station ID"), _
     System.ComponentModel.Category("(Data)"), _
     System.ComponentModel.Description("Station ID associated with series (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    Property StationID() As String
        Get
            Return _StationID
        End Get
        Set(ByVal Value As String)
            StatsVisible = False
            _StationID = Value
            _NeedsReload = True
        End Set
    End Property

    ' Key fields for tables
    Protected _PCode As String
    ''' <summary>
    ''' Same order as StationID: the statistics are hidden under the old tag before the PCode
    ''' changes, and the reload is only flagged.
    ''' </summary>
    <System.ComponentModel.DisplayName("6. PCode"), _
     System.ComponentModel.Category("(Data)"), _
     System.ComponentModel.Description("PCode associated with series (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    Property PCode() As String
        Get
            Return _PCode
        End Get
        Set(ByVal Value As String)
            StatsVisible = False
            _PCode = Value
            _NeedsReload = True
        End Set
    End Property

    ''' <summary>
    ''' Shown read-only in the property grid as the text form of the extra criteria.
    ''' </summary>
    <System.ComponentModel.DisplayName("7. Other Criteria"), _
     System.ComponentModel.Category("(Data)"), _
     System.ComponentModel.Description("Additional selection criteria for series (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    ReadOnly Property MoreCriteriaText() As String
        Get
            If MoreCriteria Is Nothing Then
                Return "None"
            Else
                Return MoreCriteria.ToString
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Exposed as a string so it can be set from the date list. The getter uses the same
    ''' MyDateTimeFormat that GetDateList writes. Strings that IsDate rejects are ignored, leaving
    ''' _DateTime unchanged and no reload flagged. Until set, _DateTime holds the default Date
    ''' value, which GetMinMaxDate tests for.
    ''' </summary>
    Protected _DateTime As Date
    <System.ComponentModel.Browsable(False)> _
    Property [DateTime]() As String
        Get
            Return _DateTime.ToString(modCommon.MyDateTimeFormat)
        End Get
        Set(ByVal Value As String)
            If IsDate(Value) Then
                _DateTime = CDate(Value)
                _NeedsReload = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The enum value is used in GetMinMaxDate as an index into TimeWindowMin, except for the BMD
    ''' value, which takes the range from an open BMD table instead.
    ''' </summary>
    Protected _TimeWindow As modGraph.enumTimeWindow
    <System.ComponentModel.Browsable(False)> _
    Property TimeWindow() As modGraph.enumTimeWindow
        Get
            Return _TimeWindow
        End Get
        Set(ByVal Value As modGraph.enumTimeWindow)
            _TimeWindow = Value
            _NeedsReload = True
        End Set
    End Property

    ''' <summary>
    ''' Unlike the station, PCode and date setters, this one reloads immediately by calling GetData.
    ''' </summary>
    Protected _AggregationPeriod As modGraph.enumAggregationPeriod
    <System.ComponentModel.Browsable(False)> _
    Public Property AggregationPeriod() As modGraph.enumAggregationPeriod
        Get
            Return _AggregationPeriod
        End Get
        Set(ByVal Value As modGraph.enumAggregationPeriod)
            _AggregationPeriod = Value
            _NeedsReload = True
            GetData()
        End Set
    End Property

    ''' <summary>
    ''' Gets a semi-colon delimited list of all stations associated with this
    ''' series
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property StationList() As String

    ' Gets the PCode list for the current station
    Friend Property PCodeList() As String

    Friend Property dictProfile() As Dictionary(Of String, Double)

    ''' <summary>
    ''' Returns the station's PCodes as a semicolon-delimited string. For calculated series and for
    ''' BMD, BMD2, WRDBData and Calibration tables it returns the cached PCodeList property without
    ''' querying the database.
    ''' </summary>
    Friend Function GetPCodeList(ByVal StationID As String) As String

        Try

            ' OrElse keeps Table from being read when IsCalc is true. When IsCalc is false, Table
            ' must be set, or the exception is reported by the Catch.
            If IsCalc OrElse (Table.TableType = clsTable.enumTableType.BMD Or _
                Table.TableType = clsTable.enumTableType.BMD2 Or _
                Table.TableType = clsTable.enumTableType.WRDBData Or _
                Table.TableType = clsTable.enumTableType.Calibration) Then

                Return PCodeList

            End If

            Dim PCL As String = ""
            Dim rsT As Common.DbDataReader

            ' The wait cursor is shown and DoEvents lets the form repaint before the possibly slow
            ' query. The Finally block turns the cursor off on every path, including the early
            ' return above.
            System.Windows.Forms.Application.UseWaitCursor = True
            System.Windows.Forms.Application.DoEvents()

            ' Selects the distinct PCodes for the station, with the table's SelectedByClause
            ' joined by "AND" as an extra filter. Single quotes are doubled for the SQL literal,
            ' so O'Neil becomes O''Neil, and a Nothing station becomes an empty string.
            rsT = Table.WRDBProject.DB.ExecuteReader("SELECT DISTINCT Dta.PCode " & _
                                                     "FROM {0} Dta " & _
                                                     "WHERE Dta.Station_ID='{1}'{2}", _
                                                     Table.WRDBProject.DB.AddBrackets(Table.TableName), _
                                                     If(StationID, "").Replace("'", "''"), Table.SelectedByClause("AND"))

            While rsT IsNot Nothing AndAlso rsT.Read

                If Not rsT.IsDBNull(0) Then
                    ' Null PCodes are skipped and the rest are joined with semicolons; rows "DO",
                    ' NULL, "TEMP" give "DO;TEMP".
                    PCL &= IIf(PCL = "", "", ";") & rsT.GetString(0)
                End If

            End While

            rsT.Close()

            Return PCL

        Catch ex As Exception

            ' Any failure is reported to the user and an empty list is returned, so callers see no
            ' choices rather than an exception.
            modCommon.ErrorMsg("", ex)

            Return ""

        Finally

            System.Windows.Forms.Application.UseWaitCursor = False

        End Try

    End Function

    Friend Property DateList() As String

    ''' <summary>
    ''' Works like GetPCodeList, but filters on both station and PCode and lists distinct
    ''' date-times. The same table types and calculated series return the cached DateList.
    ''' </summary>
    Friend Function GetDateList(ByVal StationID As String, ByVal PCode As String) As String

        Try

            If IsCalc OrElse _
                (Table.TableType = clsTable.enumTableType.BMD Or _
                Table.TableType = clsTable.enumTableType.BMD2 Or _
                Table.TableType = clsTable.enumTableType.WRDBData Or _
                Table.TableType = clsTable.enumTableType.Calibration) Then

                Return DateList

            End If

            Dim DL As String = ""
            Dim rsT As Common.DbDataReader

            System.Windows.Forms.Application.UseWaitCursor = True
            System.Windows.Forms.Application.DoEvents()

            rsT = Table.WRDBProject.DB.ExecuteReader("SELECT DISTINCT Dta.Date_Time " & _
                                                     "FROM {0} Dta " & _
                                                     "WHERE Dta.Station_ID='{1}' AND Dta.PCode='{2}'{3}", _
                                                     Table.WRDBProject.DB.AddBrackets(Table.TableName), _
                                                     If(StationID, "").Replace("'", "''"), If(PCode, "").Replace("'", "''"), _
                                                     Table.SelectedByClause("AND"))

            While rsT IsNot Nothing AndAlso rsT.Read

                If Not rsT.IsDBNull(0) Then
                    ' Dates are written with MyDateTimeFormat, the format the DateTime getter
                    ' uses, so an entry picked from this list matches how the current date is
                    ' displayed.
                    DL &= IIf(DL = "", "", ";") & CDate(rsT.GetValue(0)).ToString(modCommon.MyDateTimeFormat)
                End If

            End While

            rsT.Close()

            Return DL

        Catch ex As Exception

            modCommon.ErrorMsg("", ex)

            Return ""

        Finally

            System.Windows.Forms.Application.UseWaitCursor = False

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Sets the label through the Label setter, which clears AutoLabel for a non-empty value, so
    ''' AutoLabel is restored afterwards.
    ''' </summary>
    Friend Overridable Sub GetDefaultLabel()
        Label = PCode & " at " & StationID
        AutoLabel = True
    End Sub

    ''' <summary>
    ''' Base reload shared by the derived series. It empties DataValues, zeroes the table's three
    ''' counts and removes the statistics text objects recorded in _ZedText. Per the note below,
    ''' overriding versions must set those counts.
    ''' </summary>
    Friend Overridable Sub GetData()

        Try

            ' NOTE: all functions must set the following counts for the table:
            ' Table.NumNonCalc
            ' Table.NumNonDetect
            ' Table.NumExceed

            ' Reset value everytime this is called (a calculated series has no table)
            DataValues = New List(Of Double)
            ' A series without a table stops here with DataValues empty and no counts to reset.
            If Table Is Nothing Then Exit Sub
            Table.NumNonCalc = 0
            Table.NumNonDetect = 0
            Table.NumExceed = 0

            ' Remove any existing labels
            For Each Z In _ZedText
                ' Removes each text object this series recorded from the pane. The list itself is
                ' cleared after the loop rather than inside it, and setting Z to Nothing only
                ' clears the loop variable.
                _Zed.GraphPane.GraphObjList.Remove(Z)
                Z = Nothing
            Next

            _ZedText.Clear()

        Catch ex As Exception

            modCommon.ErrorMsg("", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns, through its ByRef arguments, the date range around _DateTime that the series should
    ''' load. In BMD mode the first open BMD or BMD2 table decides the range; if none is open,
    ''' MinDate and MaxDate keep the values passed in.
    ''' </summary>
    Protected Sub GetMinMaxDate(ByRef MinDate As Date, ByRef MaxDate As Date)

        If TimeWindow = modGraph.enumTimeWindow.BMD Then

            ' Check direction of moment (can only occur for single
            ' station at the moment when BMD is selected
            For Each rsT In modGraph.OpenTables

                Select Case rsT.TableType

                    Case clsTable.enumTableType.BMD

                        With rsT.dsBMD

                            ' The range reaches halfway to the neighbouring stored times on each
                            ' side, so adjacent moments never overlap.
                            Select Case .TimeIndex(_DateTime)

                                Case 0 'At the beginning of the BMD data

                                    ' At the first stored time there is no earlier neighbour, so
                                    ' half of the first gap is used on both sides.
                                    Dim IntervalMin As Double = .Time(1).Subtract(.Time(0)).TotalMinutes / 2

                                    MinDate = _DateTime.AddMinutes(-IntervalMin)
                                    MaxDate = _DateTime.AddMinutes(IntervalMin)

                                Case .NumTimes - 1 'At the end of the data set

                                    ' At the last stored time, half of the final gap is used on
                                    ' both sides.
                                    Dim IntervalMin As Double = .Time(.NumTimes - 1).Subtract(.Time(.NumTimes - 2)).TotalMinutes / 2

                                    MinDate = _DateTime.AddMinutes(-IntervalMin)
                                    MaxDate = _DateTime.AddMinutes(IntervalMin)

                                Case Else

                                    Dim TimeIndex As Integer = .TimeIndex(_DateTime)

                                    ' Example: with stored times 1:00, 2:00 and 4:00 and _DateTime
                                    ' at 2:00, BackwardMin is 30 and ForwardMin is 60, giving a
                                    ' range of 1:30 to 3:00.
                                    Dim BackwardMin As Double = .Time(TimeIndex).Subtract(.Time(TimeIndex - 1)).TotalMinutes / 2
                                    Dim ForwardMin As Double = .Time(TimeIndex + 1).Subtract(.Time(TimeIndex)).TotalMinutes / 2

                                    MinDate = _DateTime.AddMinutes(-BackwardMin)
                                    MaxDate = _DateTime.AddMinutes(ForwardMin)

                            End Select

                        End With

                        Exit Sub

                    Case clsTable.enumTableType.BMD2

                        With rsT.dsBMD2

                            ' The BMD2 data is reopened before its moments are read and closed
                            ' again afterwards, so the file is not held open between calls.
                            .Reopen()

                            Select Case .MomentIndex(_DateTime)

                                Case 0 'At the beginning of the BMD data

                                    Dim IntervalMin As Double = .NthMoment(1).Subtract(.NthMoment(0)).TotalMinutes / 2

                                    MinDate = _DateTime.AddMinutes(-IntervalMin)
                                    MaxDate = _DateTime.AddMinutes(IntervalMin)

                                Case .NumMoments - 1 'At the end of the data set

                                    Dim IntervalMin As Double = .NthMoment(.NumMoments - 1).Subtract(.NthMoment(.NumMoments - 2)).TotalMinutes / 2

                                    MinDate = _DateTime.AddMinutes(-IntervalMin)
                                    MaxDate = _DateTime.AddMinutes(IntervalMin)

                                Case Else

                                    Dim MomentIndex As Integer = .MomentIndex(_DateTime)

                                    Dim BackwardMin As Double = .NthMoment(MomentIndex).Subtract(.NthMoment(MomentIndex - 1)).TotalMinutes / 2
                                    Dim ForwardMin As Double = .NthMoment(MomentIndex + 1).Subtract(.NthMoment(MomentIndex)).TotalMinutes / 2

                                    MinDate = _DateTime.AddMinutes(-BackwardMin)
                                    MaxDate = _DateTime.AddMinutes(ForwardMin)

                            End Select

                            .Close()

                        End With

                        Exit Sub

                End Select

            Next

        Else

            'Bug fix 08/27/2009
            '  Added this code because when animation is reset when the series is associated with a
            '  portable HTML object but isn't shown - it will crash with an assert
            If _DateTime = Nothing Then

                ' An unset date collapses the range to the default Date value on both ends.
                MinDate = Nothing
                MaxDate = MinDate

                Exit Sub

            End If

            ' The window is centred on _DateTime, so each side gets half the TimeWindowMin entry.
            ' For an entry of 60, the range runs from 30 minutes before to 30 minutes after; the
            ' final entry of 0 gives a zero-width range at _DateTime itself.
            MinDate = _DateTime.AddMinutes(-TimeWindowMin(TimeWindow) / 2)
            MaxDate = _DateTime.AddMinutes(TimeWindowMin(TimeWindow) / 2)

        End If

    End Sub

    ''' <summary>
    ''' Switches the series to another table, keeping the current station and PCodes when the new
    ''' table has them and otherwise falling back to the first available ones, then reloads the
    ''' data.
    ''' </summary>
    Friend Sub ReplaceTable(ByVal NewTable As clsTable)

        ' Assign the new table
        Table = NewTable

        ' Allow separate branches for timeseries
        Dim lstNewStations As List(Of String)
        ' Time series list stations across all branches; other series types use the table's branch
        ' list.
        If TypeOf Me Is clsSeriesTimeSeries Then
            lstNewStations = Table.GetStationList("All Branches")
        Else
            lstNewStations = Table.GetBranchList
        End If

        Dim StationList As String = ""
        ' Only the text before " - " is kept from each entry, so "ST01 - Upper reach" contributes
        ' "ST01".
        For Each S In lstNewStations
            StationList &= IIf(StationList = "", "", ";") & _
                modCommon.StringSplit(S, " - ", False, True)(0)
        Next

        lstNewStations.Clear()
        ' The list is rebuilt from the shortened IDs so that Contains compares plain station IDs.
        ' An empty table leaves one empty entry.
        lstNewStations.AddRange(StationList.Split(";"c))

        If Not lstNewStations.Contains(StationID) Then
            ' Falling back to the first station goes through the StationID setter, which hides the
            ' statistics and flags a reload.
            StationID = modCommon.StringSplit(lstNewStations(0), " - ", False, True)(0)
        End If

        Me.StationList = StationList

        ' Get the new PCode List
        Dim PCodeList As List(Of String) = Table.GetPCodeList(StationID)
        ' Table.GetPCodeList is the table's own method returning a list, not this class's string
        ' function. The local variable shadows the property of the same name, hence Me.
        Me.PCodeList = modCommon.ListToString(PCodeList)

        ' The current PCode is kept if the new table has it; with an empty list the old PCode is
        ' left unchanged.
        If Not PCodeList.Contains(PCode) AndAlso PCodeList.Count > 0 Then
            Me.PCode = PCodeList(0)
        End If

        ' Scatter series also pick an X PCode from the same station's list, using the same
        ' keep-or-fall-back rule.
        If TypeOf Me Is clsSeriesScatter Then
            With CType(Me, clsSeriesScatter)
                PCodeList = .Table.GetPCodeList(.StationID)
                .PCodeListX = modCommon.ListToString(PCodeList)

                If Not PCodeList.Contains(.PCodeX) AndAlso PCodeList.Count > 0 Then
                    .PCodeX = PCodeList(0)
                End If
            End With
        End If

        ' Set Date and Time if appropriate (only for PROFILE data)
        Select Case _SeriesType
            ' Only profile graphs pick a single date, so only they query the date list; all other
            ' types get an empty one.
            Case modGraph.enumGraphType.PROFILE_Contour, modGraph.enumGraphType.PROFILE_LineScatter, _
                    modGraph.enumGraphType.PROFILE_Raster, modGraph.enumGraphType.PROFILE_LineSeries
                Me.DateList = GetDateList(StationID, PCode)
            Case Else
                Me.DateList = ""
        End Select

        ' Reload data
        GetData()

    End Sub

#Region " LINE FORMAT "

    ''' <summary>
    ''' Restores the default format through the property setters, so both curves are updated. YAxis
    ''' is set before YAxisIndex because the YAxis setter resets the index to 0.
    ''' </summary>
    Friend Overridable Sub Reset()

        XAxis = enumXAxis.Bottom
        YAxis = enumYAxis.Left
        YAxisIndex = enumYAxisIndex.Axis_1

        SmoothCurve = False

        ' These two properties are overridden
        LineType = enumLineType.Solid
        LineWidth = 1
        SymbolType = enumSymbolType.None
        SymbolSize = 4
        SymbolFill = False

    End Sub

#End Region

#Region " HISTOGRAM "

#End Region

#Region " SCATTER "

#End Region

#End Region

#Region " STATISTICS "

    ''' <summary>
    ''' Counts the points on the curve, not the data values. A box-and-whisker series adds 19 points
    ''' per box, including its gap markers and centre point.
    ''' </summary>
    <System.ComponentModel.DisplayName("1. Number of Points"), _
     System.ComponentModel.Category("Statistics"), _
     System.ComponentModel.Description("Number of data points in series (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    ReadOnly Property NumberOfPoints() As Integer
        Get
            Return ZedCurve.Points.Count
        End Get
    End Property

    '------------------------------------------------------------
    ' Number of non-calc values in the series
    '------------------------------------------------------------
    <System.ComponentModel.DisplayName("2. No. Non-Calc"), _
     System.ComponentModel.Category("Statistics"), _
     System.ComponentModel.Description("Number of data points in series with RCode indicating that it shouldn't be used in calculations (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    ReadOnly Property NumberOfNonCalc() As Integer
        Get
            ' A series with no table, such as a calculated one, reports zero.
            If Table Is Nothing Then Return 0
            Return Table.NumNonCalc
        End Get
    End Property

    '------------------------------------------------------------
    ' Number of non-detect values in the series
    '------------------------------------------------------------
    <System.ComponentModel.DisplayName("3. No. Non-Detect"), _
     System.ComponentModel.Category("Statistics"), _
     System.ComponentModel.Description("Number of non-detect data points in series (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    ReadOnly Property NumberOfNonDetect() As Integer
        Get
            ' Like the other counts, this is filled in by the derived GetData and zeroed by the
            ' base GetData.
            If Table Is Nothing Then Return 0
            Return Table.NumNonDetect
        End Get
    End Property

    '------------------------------------------------------------
    ' Number of values exceeding criteria in the series
    '------------------------------------------------------------
    <System.ComponentModel.DisplayName("4. No. Exceedances"), _
     System.ComponentModel.Category("Statistics"), _
     System.ComponentModel.Description("Number of data points in series exceeding criteria limits for PCode (read-only)"), _
     System.ComponentModel.ReadOnly(True)> _
    ReadOnly Property NumberOfExceedances() As Integer
        Get
            If Table Is Nothing Then Return 0
            Return Table.NumExceed
        End Get
    End Property

#End Region

#Region " STATISTICS TEXT "

    ''' <summary>
    ''' Non-empty text switches the statistics on. Empty text leaves the visibility flag unchanged,
    ''' but SetStats then draws nothing.
    ''' </summary>
    Protected _StatsText As String = ""
    <System.ComponentModel.DisplayName("1. Statistics Text"), _
     System.ComponentModel.Category("Statistics Text"), _
     System.ComponentModel.Description("Text containing statistics associated with series (automatically updated)"), _
     System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor", _
         "System.Drawing.Design.UITypeEditor")> _
    Property StatsText() As String
        Get
            Return _StatsText
        End Get
        Set(ByVal Value As String)
            _StatsText = Value
            If _StatsText <> "" And Not _StatsVisible Then
                _StatsVisible = True
            End If
            SetStats()
        End Set
    End Property

    ''' <summary>
    ''' Every statistics setter calls SetStats, so each change redraws the text at once.
    ''' </summary>
    Protected _StatsFont As Font
    <System.ComponentModel.DisplayName("2. Stats font"), _
     System.ComponentModel.Category("Statistics Text"), _
     System.ComponentModel.Description("Sets the font for the statistics")> _
    Property StatsFont() As Font
        Get
            Return _StatsFont
        End Get
        Set(ByVal Value As Font)
            _StatsFont = Value
            SetStats()
        End Set
    End Property

    ''' <summary>
    ''' Also cleared by the StationID and PCode setters before the key changes.
    ''' </summary>
    Protected _StatsVisible As Boolean = False
    <System.ComponentModel.DisplayName("3. Stats are visible?"), _
     System.ComponentModel.Category("Statistics Text"), _
     System.ComponentModel.Description("Sets the visibility of statistics text")> _
    Property StatsVisible() As Boolean
        Get
            Return _StatsVisible
        End Get
        Set(ByVal Value As Boolean)
            _StatsVisible = Value
            SetStats()
        End Set
    End Property

    Protected _StatsPosition As modGraph.enumNotePosition = modGraph.enumNotePosition.TopRight
    <System.ComponentModel.DisplayName("4. Stats position"), _
     System.ComponentModel.Category("Statistics Text"), _
     System.ComponentModel.Description("Sets the position of the statistics text if used")> _
    Property StatsPosition() As modGraph.enumNotePosition
        Get
            Return _StatsPosition
        End Get
        Set(ByVal Value As modGraph.enumNotePosition)
            _StatsPosition = Value
            SetStats()
        End Set
    End Property

    Protected _StatsAlignment As modGraph.enumNoteAlignment = modGraph.enumNoteAlignment.Center
    <System.ComponentModel.DisplayName("5. Statistics text alignment"), _
     System.ComponentModel.Category("Statistics Text"), _
     System.ComponentModel.Description("Sets the alignment of the text contained in the statistics text if used")> _
    Property StatsAlignment() As modGraph.enumNoteAlignment
        Get
            Return _StatsAlignment
        End Get
        Set(ByVal Value As modGraph.enumNoteAlignment)
            _StatsAlignment = Value
            SetStats()
        End Set
    End Property

    Protected _StatsBorder As Boolean = True
    <System.ComponentModel.DisplayName("6. Stats border is visible?"), _
     System.ComponentModel.Category("Statistics Text"), _
     System.ComponentModel.Description("If true, a solid border will be drawn around the statistics text (and the background will be filled).")> _
    Property StatsBorder() As Boolean
        Get
            Return _StatsBorder
        End Get
        Set(ByVal Value As Boolean)
            _StatsBorder = Value
            SetStats()
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the statistics text by first removing any existing text object with this series'
    ''' tag and then, if visible and non-empty, adding a new one. The control is only refreshed when
    ''' text is added.
    ''' </summary>
    Private Sub SetStats()

        ' Remove the text from the graphics pane - if it exists
        For Each G As ZedGraph.GraphObj In _Zed.GraphPane.GraphObjList

            If TypeOf G Is ZedGraph.TextObj Then

                ' The tag joins station, PCode and the calculated flag; station "ST01", PCode "DO"
                ' on a calculated series gives "Stats:ST01DOCalc".
                If G.Tag = "Stats:" & _StationID & _PCode & IIf(IsCalc, "Calc", "") Then
                    _Zed.GraphPane.GraphObjList.Remove(G)
                    ' Leaving right after Remove stops the For Each from continuing over the list
                    ' it just modified.
                    Exit For
                End If

            End If

        Next

        ' Add the statistics text IF it doesn't already exist
        If _StatsVisible AndAlso _StatsText <> "" And _StatsVisible Then

            ' The text object goes straight onto the pane's object list, not into _ZedText, so
            ' GetData's cleanup does not remove it. It is found again here by its tag.
            Dim ZedCurveLabel As New ZedGraph.TextObj

            With ZedCurveLabel
                ' Lets users type a literal \n in the property grid to start a new line.
                .Text = _StatsText.Replace("\n", vbCrLf)
                .Tag = "Stats:" & _StationID & _PCode & IIf(IsCalc, "Calc", "")

                ' Set the font specifications
                .FontSpec = GetFont(_StatsFont, .FontSpec, modGraph.ActiveGraphTab.GraphOptions.FontScaleFactor)

                ' Choose is one-based, so the enum value is shifted by one: 0 picks Near, 1 picks
                ' Center and 2 picks Far.
                .FontSpec.StringAlignment = Choose(_StatsAlignment + 1, System.Drawing.StringAlignment.Near, _
                            System.Drawing.StringAlignment.Center, System.Drawing.StringAlignment.Far)

                If _StatsBorder Then
                    ' A border also gets a white background so the text stays readable over
                    ' curves; without a border the background is transparent.
                    .FontSpec.Fill = New ZedGraph.Fill(Color.White)
                    .FontSpec.Border.IsVisible = True
                Else
                    .FontSpec.Fill = New ZedGraph.Fill(Color.Transparent)
                    .FontSpec.Border.IsVisible = False
                End If

                Select Case _StatsPosition

                    Case enumNotePosition.TopLeft

                        ' ChartFraction coordinates run from 0 to 1 across the chart area, with y
                        ' measured down from the top. The 0.02 and 0.98 values keep the text just
                        ' inside the edges, and 0.5 centres it.
                        .Location = New ZedGraph.Location(0.02, 0.02, ZedGraph.CoordType.ChartFraction, _
                            ZedGraph.AlignH.Left, ZedGraph.AlignV.Top)

                    Case enumNotePosition.TopCenter

                        .Location = New ZedGraph.Location(0.5, 0.02, ZedGraph.CoordType.ChartFraction, _
                             ZedGraph.AlignH.Center, ZedGraph.AlignV.Top)

                    Case enumNotePosition.TopRight

                        .Location = New ZedGraph.Location(0.98, 0.02, ZedGraph.CoordType.ChartFraction, _
                             ZedGraph.AlignH.Right, ZedGraph.AlignV.Top)

                    Case enumNotePosition.BottomLeft

                        .Location = New ZedGraph.Location(0.02, 0.98, ZedGraph.CoordType.ChartFraction, _
                            ZedGraph.AlignH.Left, ZedGraph.AlignV.Bottom)

                    Case enumNotePosition.BottomCenter

                        .Location = New ZedGraph.Location(0.5, 0.98, ZedGraph.CoordType.ChartFraction, _
                             ZedGraph.AlignH.Center, ZedGraph.AlignV.Bottom)

                    Case enumNotePosition.BottomRight

                        .Location = New ZedGraph.Location(0.98, 0.98, ZedGraph.CoordType.ChartFraction, _
                             ZedGraph.AlignH.Right, ZedGraph.AlignV.Bottom)

                End Select

            End With

            _Zed.GraphPane.GraphObjList.Add(ZedCurveLabel)
            _Zed.Refresh()

        End If

    End Sub

#End Region

#Region " AXES "

    Friend Enum enumXAxis
        Bottom
        Top
    End Enum
    <System.ComponentModel.DisplayName("1. X Axis"), _
     System.ComponentModel.Category("Axes"), _
     System.ComponentModel.Description("Sets X-Axis to which this series is assigned")> _
    Property XAxis() As enumXAxis
        Get
            ' IIf returns Object, which is converted back to the enum on return.
            Return IIf(ZedCurve.IsX2Axis, enumXAxis.Top, enumXAxis.Bottom)
        End Get
        Set(ByVal Value As enumXAxis)
            ' The measured curve always follows the main curve's X axis.
            ZedCurve.IsX2Axis = (Value = enumXAxis.Top)
            ZedCurveMeas.IsX2Axis = ZedCurve.IsX2Axis
        End Set
    End Property

    Friend Enum enumYAxis
        Left
        Right
    End Enum
    <System.ComponentModel.DisplayName("2. Y Axis"), _
     System.ComponentModel.Category("Axes"), _
     System.ComponentModel.Description("Sets Y-Axis to which this series is assigned")> _
    Property YAxis() As enumYAxis
        Get
            Return IIf(ZedCurve.IsY2Axis, enumYAxis.Right, enumYAxis.Left)
        End Get
        Set(value As enumYAxis)
            ' Choosing a side resets both curves to the first axis on that side, so YAxisIndex
            ' must be set after YAxis.
            ZedCurve.IsY2Axis = (value = enumYAxis.Right)
            ZedCurve.YAxisIndex = 0
            ZedCurveMeas.IsY2Axis = (value = enumYAxis.Right)
            ZedCurveMeas.YAxisIndex = 0
        End Set
    End Property

    Friend Enum enumYAxisIndex
        Axis_1
        Axis_2
        Axis_3
        Axis_4
        Axis_5
    End Enum
    <System.ComponentModel.DisplayName("3. Y Axis No."), _
     System.ComponentModel.Category("Axes"), _
     System.ComponentModel.Description("Sets Y-Axis number to which this series is assigned (from 1 to 5); you can have multiple axes on the left and/or right Y axis")> _
    Property YAxisIndex() As enumYAxisIndex
        Get
            ' The enum values 0 to 4 are passed straight through as ZedGraph's axis index.
            Return ZedCurve.YAxisIndex
        End Get
        Set(value As enumYAxisIndex)
            ZedCurve.YAxisIndex = value
            ZedCurveMeas.YAxisIndex = value
        End Set
    End Property

#End Region

#Region " LINE & SYMBOL FORMAT "

    <System.ComponentModel.DisplayName("1. Line Color"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Sets the color of lines")> _
    Property LineColor() As Color
        Get
            Return ZedCurve.Line.Color
        End Get
        Set(ByVal Value As Color)

            ' The comparison uses the colours before the change. If line, border and fill are all
            ' blue, setting red recolours all three; if the fill is white, only the lines turn
            ' red.
            If SymbolFillColor = LineColor And SymbolBorderColor = LineColor Then

                ' If all colors are the same, then the colors may change
                ZedCurve.Color = Value
                ZedCurveMeas.Color = Value

            Else

                ' If symbol border or fill colors are different than line color
                '   then maintain their unique colors
                ZedCurve.Line.Color = Value
                ZedCurveMeas.Line.Color = Value

            End If

        End Set
    End Property

    Protected _LineType As enumLineType
    ''' <summary>
    ''' The real line styles reuse DashStyle values, so the setter can cast them directly. None and
    ''' Bars are handled separately.
    ''' </summary>
    Friend Enum enumLineType
        None = -1
        Solid = System.Drawing.Drawing2D.DashStyle.Solid
        Dash = System.Drawing.Drawing2D.DashStyle.Dash
        Dot = System.Drawing.Drawing2D.DashStyle.Dot
        DashDot = System.Drawing.Drawing2D.DashStyle.DashDot
        DashDotDot = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Bars
    End Enum
    <System.ComponentModel.DisplayName("2. Line Type"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Sets the line type")> _
    Overridable Property LineType() As clsSeries.enumLineType
        Get
            Return _LineType
        End Get
        Set(ByVal Value As clsSeries.enumLineType)

            ' Captured before the field is overwritten, so leaving bars can still trigger a
            ' reload.
            Dim WasBars As Boolean = (_LineType = enumLineType.Bars)

            _LineType = Value

            With ZedCurve

                If Value = enumLineType.None Then
                    .Line.IsVisible = False
                ElseIf Value = enumLineType.Bars Then
                    .Line.Style = System.Drawing.Drawing2D.DashStyle.Solid
                    .Line.IsVisible = True
                Else
                    .Line.Style = CType(Value, System.Drawing.Drawing2D.DashStyle)
                    .Line.IsVisible = True
                End If

                ' A box-and-whisker curve stays visible even with no line style and no symbol,
                ' because its boxes are drawn from line points.
                .IsVisible = .Line.IsVisible Or .Symbol.IsVisible Or SymbolType = enumSymbolType.Box_Whisker
                .Label.IsVisible = .IsVisible

            End With

            ' Always turn off calibration series line
            ZedCurveMeas.Line.IsVisible = False

            ' Refresh the data if:
            '   1) Setting new value to Bars && SymbolType = Box_Whisker
            '   2) Line is currently Bars OR WasBars
            If _SymbolType = enumSymbolType.Box_Whisker OrElse _LineType = enumLineType.Bars OrElse WasBars Then
                ' Bars and box-and-whisker plots are built by GetData, so entering or leaving
                ' either mode rebuilds the points.
                GetData()
            End If

        End Set
    End Property

    <System.ComponentModel.DisplayName("3. Line Thickness"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Sets the line width (in points)")> _
    Property LineWidth() As Single
        Get
            Return ZedCurve.Line.Width
        End Get
        Set(ByVal Value As Single)
            ' Only the main curve's width is set, since the measured curve's line is always
            ' hidden.
            ZedCurve.Line.Width = Value
        End Set
    End Property

    <System.ComponentModel.DisplayName("4. Smooth Curve?"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Is a curve fit through the data points?")> _
    Property SmoothCurve() As Boolean
        Get
            Return ZedCurve.Line.IsSmooth
        End Get
        Set(ByVal Value As Boolean)
            With ZedCurve.Line
                ' Box-and-whisker outlines are drawn as straight segments, so smoothing is refused
                ' in that mode.
                If _SymbolType = enumSymbolType.Box_Whisker Then
                    .IsSmooth = False
                Else
                    .IsSmooth = Value
                End If
            End With
        End Set
    End Property

    Protected _SymbolType As enumSymbolType
    Friend Enum enumSymbolType
        None = -1
        Circle
        Square
        Diamond
        Triangle
        Tri_Down
        Star
        XCross
        Plus
        HDash
        VDash
        Box_Whisker
    End Enum
    <System.ComponentModel.DisplayName("5. Symbol Type"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Sets the symbol style")> _
    Overridable Property SymbolType() As clsSeries.enumSymbolType
        Get
            Return _SymbolType
        End Get
        Set(ByVal Value As clsSeries.enumSymbolType)

            ' Captured before the change so that leaving box-and-whisker can restore the line and
            ' reload.
            Dim WasBox_Whisker As Boolean = (_SymbolType = enumSymbolType.Box_Whisker)

            ' Disallow Box and Whisker if view isn't TimeSeries
            _SymbolType = Value

            With modGraph.ActiveGraphTab
                Select Case .GraphType
                    Case modGraph.enumGraphType.TimeSeries, modGraph.enumGraphType.PROFILE_LineScatter, _
                            modGraph.enumGraphType.PROFILE_LineSeries, modGraph.enumGraphType.PROFILE_Contour
                    Case Else
                        ' Box-and-whisker is only kept for time series and the profile line and
                        ' contour types listed above; any other graph type gets squares instead.
                        If _SymbolType = enumSymbolType.Box_Whisker Then _SymbolType = enumSymbolType.Square

                End Select
            End With

            With ZedCurve
                Select Case _SymbolType
                    Case enumSymbolType.None : .Symbol.Type = ZedGraph.SymbolType.None
                    Case enumSymbolType.Square : .Symbol.Type = ZedGraph.SymbolType.Square
                    Case enumSymbolType.Diamond : .Symbol.Type = ZedGraph.SymbolType.Diamond
                    Case enumSymbolType.Triangle : .Symbol.Type = ZedGraph.SymbolType.Triangle
                    Case enumSymbolType.Circle : .Symbol.Type = ZedGraph.SymbolType.Circle
                    Case enumSymbolType.XCross : .Symbol.Type = ZedGraph.SymbolType.XCross
                    Case enumSymbolType.Plus : .Symbol.Type = ZedGraph.SymbolType.Plus
                    Case enumSymbolType.Star : .Symbol.Type = ZedGraph.SymbolType.Star
                    Case enumSymbolType.Tri_Down : .Symbol.Type = ZedGraph.SymbolType.TriangleDown
                    Case enumSymbolType.HDash : .Symbol.Type = ZedGraph.SymbolType.HDash
                    Case enumSymbolType.VDash : .Symbol.Type = ZedGraph.SymbolType.VDash
                    ' Box-and-whisker draws no marker; AddBWSymbol draws the box as line points
                    ' instead.
                    Case enumSymbolType.Box_Whisker : .Symbol.Type = ZedGraph.SymbolType.None
                End Select

                .Symbol.IsVisible = .Symbol.Type <> ZedGraph.SymbolType.None

                .IsVisible = .Line.IsVisible Or .Symbol.IsVisible Or SymbolType = enumSymbolType.Box_Whisker
                .Label.IsVisible = .IsVisible

            End With

            ' Always handle calibration series
            With ZedCurveMeas
                ' The measured curve mirrors the main symbol and is only visible when that symbol
                ' is not None, since its line is always hidden.
                .Symbol.Type = ZedCurve.Symbol.Type
                .IsVisible = .Symbol.Type <> ZedGraph.SymbolType.None
                .Label.IsVisible = .IsVisible
            End With

            ' Always turn the line type back on for Box_Whisker 
            If WasBox_Whisker Then LineType = _LineType

            ' Refresh the data if:
            '   1) SymbolType=Box_Whisker
            '   2) SymbolType was Box_Whisker
            If _SymbolType = enumSymbolType.Box_Whisker Or WasBox_Whisker Then
                ' When leaving box-and-whisker, the stored line type is reapplied through its
                ' setter first, which may itself reload. The series then reloads here when
                ' entering or leaving box-and-whisker.
                GetData()
            End If

        End Set
    End Property

    <System.ComponentModel.DisplayName("6. Symbol Border Color"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Sets the border color of symbols (same as line color until overridden)")> _
    Property SymbolBorderColor() As Color
        Get
            Return ZedCurve.Symbol.Border.Color
        End Get
        Set(ByVal Value As Color)
            ' Border and fill colours are copied to the measured curve so both curves' symbols
            ' match.
            ZedCurve.Symbol.Border.Color = Value
            ZedCurveMeas.Symbol.Border.Color = Value
        End Set
    End Property


    <System.ComponentModel.DisplayName("7. Symbol Fill Color"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Sets the fill color of symbols (same as line color until overridden)")> _
    Property SymbolFillColor() As Color
        Get
            Return ZedCurve.Symbol.Fill.Color
        End Get
        Set(ByVal Value As Color)
            ZedCurve.Symbol.Fill.Color = Value
            ZedCurveMeas.Symbol.Fill.Color = Value
        End Set
    End Property

    <System.ComponentModel.DisplayName("8. Symbol Size"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Sets the symbol size (in points); for box & whisker plots this is width of symbol expressed as percentage of aggregation period.")> _
    Overridable Property SymbolSize() As Single
        Get
            Return ZedCurve.Symbol.Size
        End Get
        Set(ByVal Value As Single)

            ' For box-and-whisker plots the size sets the box width, so the boxes are rebuilt
            ' through GetData.
            ZedCurve.Symbol.Size = Value
            ZedCurveMeas.Symbol.Size = Value

            If _SymbolType = enumSymbolType.Box_Whisker Then GetData()

        End Set
    End Property

    <System.ComponentModel.DisplayName("9. Solid Fill?"), _
     System.ComponentModel.Category("Line & Symbol Format"), _
     System.ComponentModel.Description("Is the symbol filled?")> _
    Property SymbolFill() As Boolean
        Get
            Return ZedCurve.Symbol.Fill.Type = ZedGraph.FillType.Solid
        End Get
        Set(ByVal Value As Boolean)
            ' Only solid or no fill is offered; the measured curve gets the same fill type.
            ZedCurve.Symbol.Fill.Type = IIf(Value, ZedGraph.FillType.Solid, ZedGraph.FillType.None)
            ZedCurveMeas.Symbol.Fill.Type = IIf(Value, ZedGraph.FillType.Solid, ZedGraph.FillType.None)
        End Set
    End Property

#End Region

#Region " CALCULATIONS "

#Region " STATISTICS "

    ''' <summary>
    ''' Holds, for one RCode value, the flags and multiplier the derived classes apply to values
    ''' carrying that code.
    ''' </summary>
    Protected Structure structRCode
        Public RCode As String
        Public Calc_Stats As Boolean
        Public NonDetect_PCode As Boolean
        Public NonDetect_Result As Boolean
        Public Detect_Mult As Double
    End Structure

#End Region

#Region " BOX AND WHISKER CALCULATIONS "

    ''' <summary>
    ''' The data values the series graphs, whatever its graph and line type (those the boxes of a
    ''' box-and-whisker series are drawn from), for its statistics; GetData refills them.
    ''' </summary>
    Friend DataValues As New List(Of Double)

    ' Performs calculations to find median, Q25, Q75, min, and max values
    '   for a box and whisker plot
    Protected Sub CalcStats(ByVal lst As List(Of Double), ByRef Median As Double, _
        ByRef Q25 As Double, ByRef Q75 As Double, ByRef Min As Double, ByRef Max As Double)

        ' Sorts the caller's list in place, so the caller sees it reordered afterwards.
        lst.Sort()

        If lst.Count = 0 Then
            ' An empty list has no median or quartiles, so callers must pass at least one value.
            Throw New IndexOutOfRangeException("An empty list was passed to CalcMedian.")
        ElseIf lst.Count Mod 2 = 0 Then
            ' Even counts average the two middle values: for 1, 2, 3, 4 the median is (2 + 3) / 2
            ' = 2.5. Odd counts take the middle value, so 1, 3, 5 gives 3.
            Median = (lst(lst.Count / 2 - 1) + lst(lst.Count / 2)) / 2
        Else
            Median = lst((lst.Count - 1) / 2)
        End If
        Min = lst(0)
        Max = lst(lst.Count - 1)

        If lst.Count = 1 Then
            Q25 = lst(0)
            Q75 = lst(0)
        Else
            ' Quartiles are interpolated linearly at rank (n - 1) / 4 and 3(n - 1) / 4. For 1, 2,
            ' 3, 4 the ranks are 0.75 and 2.25, giving Q25 = 1 + 1 × 0.75 = 1.75 and Q75 = 3 + 1 ×
            ' 0.25 = 3.25. For 1 through 5 the ranks are whole numbers and give 2 and 4.
            Dim Rank As Double = (lst.Count - 1) / 4
            Dim k As Integer = Math.Floor(Rank)
            Dim g As Integer = Math.Ceiling(Rank)
            Dim Dist As Double = Rank - k

            Q25 = lst(k) + (lst(g) - lst(k)) * Dist

            Rank = (lst.Count - 1) * 3 / 4
            k = Math.Floor(Rank)
            g = Math.Ceiling(Rank)
            Dist = Rank - k

            Q75 = lst(k) + (lst(g) - lst(k)) * Dist

        End If

    End Sub

    ''' <summary>
    ''' Appends one box-and-whisker shape to crv as a single connected run of points. Width is split
    ''' evenly around RMile, so RMile 10 with Width 2 spans 9 to 11.
    ''' </summary>
    Protected Sub AddBWSymbol(ByRef crv As ZedGraph.LineItem, _
        ByVal RMile As Double, ByVal Width As Double, _
        ByVal Median As Double, ByVal Q25 As Double, ByVal Q75 As Double, _
        ByVal Min As Double, ByVal Max As Double)

        With crv

            ' Adds the whisker and box and moves cursor back to middle of box
            .AddPoint(Double.MaxValue, Double.MaxValue)

            ' The path draws the bottom cap at Min, returns to the centre, rises to Q25, then
            ' traces the box outline from Q25 to Q75.
            .AddPoint(RMile - Width / 2, Min)
            .AddPoint(RMile + Width / 2, Min)
            .AddPoint(RMile, Min)
            .AddPoint(RMile, Q25)
            .AddPoint(RMile - Width / 2, Q25)
            .AddPoint(RMile - Width / 2, Q75)
            .AddPoint(RMile + Width / 2, Q75)
            .AddPoint(RMile + Width / 2, Q25)
            .AddPoint(RMile - Width / 2, Q25)
            ' After closing the box, the path crosses it at the median, runs up its right side to
            ' Q75, then climbs the centre to Max and draws the top cap.
            .AddPoint(RMile - Width / 2, Median)
            .AddPoint(RMile + Width / 2, Median)
            .AddPoint(RMile + Width / 2, Q75)
            .AddPoint(RMile, Q75)
            .AddPoint(RMile, Max)
            .AddPoint(RMile - Width / 2, Max)
            .AddPoint(RMile + Width / 2, Max)

            ' ZedGraph treats Double.MaxValue as a missing point, which breaks the line. The
            ' trailing centre point is therefore not joined to the box, and the gap at the start
            ' of each call keeps neighbouring boxes apart.
            .AddPoint(Double.MaxValue, Double.MaxValue)
            .AddPoint(RMile, Median)

            ' The line is switched on regardless of the chosen line type, because the box exists
            ' only as line segments.
            .Line.IsVisible = True

        End With

    End Sub

#End Region

#End Region

End Class
