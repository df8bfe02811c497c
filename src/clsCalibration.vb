''' <summary>
''' Calibration settings: which measured and simulated tables are paired, by branch, station and parameter.
''' </summary>
Public Class clsCalibration

#Region " Enums "

    ''' <summary>Time aggregation applied before measured and simulated values are compared.</summary>
    Public Enum enumTimeAgg
        None
        Hour
        Day
        Week
        Month
    End Enum

    ''' <summary>Level of detail of the calibration report.</summary>
    Public Enum enumReportStyle
        Summary
        Detailed
    End Enum

#End Region

#Region " Properties "

    Friend Property Name As String
    Friend Property tblMeasured As clsTable
    Friend Property tblSimulated As clsTable
    ''' <summary>Today's date means "not set" (see frmCalibration).</summary>
    Friend Property MinDate As Date = Now.Date
    Friend Property MaxDate As Date = Now.Date
    Friend Property SeriesOrder As Integer
    Friend Property WeightingParameter As String = ""
    Friend Property TimeAggregation As enumTimeAgg = enumTimeAgg.None
    Friend Property dictBranches As New Dictionary(Of String, clsBranch)
    ''' <summary>Holds at least one format: frmCalibration selects the first one.</summary>
    Friend Property SeriesFormats As New List(Of clsSeriesFormat) From {New clsSeriesFormat}
    Friend Property SeriesGroups As New List(Of clsSeriesGroup)
    ''' <summary>The measured values of the calibration table (see clsTable.CreateCalibrationTable).</summary>
    Friend Property MeasuredData As clsTable

#End Region

#Region " Methods "

    Public Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub

    ''' <summary>
    ''' Reads the calibration from the section (see SaveSettings); its tables are the open ones of the
    ''' names saved, else stand-ins holding only the name.
    ''' </summary>
    Friend Sub LoadSettings(ByVal ini As WRDB.IniFile.clsIniFile, ByVal Section As String)
        Dim Get1 = Function(Key As String) ini.GetKeyText(Section, Key, "")
        Dim Lst = Function(Key As String) StringSplit(Get1(Key), vbTab, True).Where(Function(x) x <> "").ToList
        Dim Tbl = Function(TableName As String) If(OpenTables.FirstOrDefault(Function(t) t.TableType <> clsTable.enumTableType.Calibration AndAlso t.TableName = TableName), New clsTable With {.TableName = TableName})
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Name = Get1("Name")
        If Get1("Measured") <> "" Then tblMeasured = Tbl(Get1("Measured"))
        If Get1("Simulated") <> "" Then tblSimulated = Tbl(Get1("Simulated"))
        If Get1("MinDate") <> "" Then MinDate = Date.Parse(Get1("MinDate"), inv)
        If Get1("MaxDate") <> "" Then MaxDate = Date.Parse(Get1("MaxDate"), inv)
        SeriesOrder = Val(Get1("SeriesOrder"))
        WeightingParameter = Get1("WeightingParameter")
        TimeAggregation = Val(Get1("TimeAggregation"))
        dictBranches.Clear()
        For b As Integer = 0 To Val(Get1("Branches")) - 1
            Dim br As New clsBranch(Get1("B" & b))
            dictBranches.Add(br.Name, br)
            For s As Integer = 0 To Val(Get1("B" & b & "Stations")) - 1
                Dim k As String = String.Format("B{0}S{1}", b, s)
                Dim sta As New clsStation(Get1(k)) With {.Length = Val(Get1(k & "Length"))}
                br.dictStations.Add(sta.Name, sta)
                For p As Integer = 0 To Val(Get1(k & "Parms")) - 1
                    Dim kp As String = k & "P" & p
                    Dim prm As New clsParameter(Get1(kp))
                    Dim Depths As String() = StringSplit(Get1(kp & "Depth"), ";")
                    If Depths.Length = 2 Then
                        prm.MinDepth = Double.Parse(Depths(0), inv)
                        prm.MaxDepth = Double.Parse(Depths(1), inv)
                    End If
                    prm.lstStationsMeas.AddRange(Lst(kp & "StaMeas"))
                    prm.lstParametersMeas.AddRange(Lst(kp & "ParmMeas"))
                    prm.lstStationsSim.AddRange(Lst(kp & "StaSim"))
                    prm.lstParametersSim.AddRange(Lst(kp & "ParmSim"))
                    sta.dictParameters.Add(prm.Name, prm)
                Next
            Next
        Next
        SeriesFormats.Clear()
        For i As Integer = 0 To Math.Max(1, Val(Get1("Formats"))) - 1
            SeriesFormats.Add(clsSeriesFormat.Parse(Get1("Format" & i)))
        Next
        SeriesGroups.Clear()
        For i As Integer = 0 To Val(Get1("Groups")) - 1
            Dim g As String() = Get1("Group" & i).Split(CChar(vbTab))
            If g.Length = 3 Then SeriesGroups.Add(New clsSeriesGroup(g(0), g(1), g(2)))
        Next
    End Sub

    ''' <summary>
    ''' Writes the calibration into the section: its tables by name, branches Bb, their stations BbSs
    ''' and the stations' parameters BbSsPp (lists tab-separated), then formats and groups.
    ''' </summary>
    Friend Sub SaveSettings(ByVal ini As WRDB.IniFile.clsIniFile, ByVal Section As String)
        Dim Put = Sub(Key As String, Value As Object) ini.SetKeyText(Section, Key, Value, "alwayscreate")
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Put("Name", Name)
        Put("Measured", If(tblMeasured Is Nothing, "", tblMeasured.TableName))
        Put("Simulated", If(tblSimulated Is Nothing, "", tblSimulated.TableName))
        Put("MinDate", MinDate.ToString(SqlDateFormat, inv))
        Put("MaxDate", MaxDate.ToString(SqlDateFormat, inv))
        Put("SeriesOrder", SeriesOrder)
        Put("WeightingParameter", WeightingParameter)
        Put("TimeAggregation", CInt(TimeAggregation))
        Put("Branches", dictBranches.Count)
        For b As Integer = 0 To dictBranches.Count - 1
            Dim br As clsBranch = dictBranches.Values(b)
            Put("B" & b, br.Name)
            Put("B" & b & "Stations", br.dictStations.Count)
            For s As Integer = 0 To br.dictStations.Count - 1
                Dim k As String = String.Format("B{0}S{1}", b, s)
                Dim sta As clsStation = br.dictStations.Values(s)
                Put(k, sta.Name)
                Put(k & "Length", sta.Length.ToString(inv))
                Put(k & "Parms", sta.dictParameters.Count)
                For p As Integer = 0 To sta.dictParameters.Count - 1
                    Dim kp As String = k & "P" & p
                    Dim prm As clsParameter = sta.dictParameters.Values(p)
                    Put(kp, prm.Name)
                    Put(kp & "Depth", prm.MinDepth.ToString("R", inv) & ";" & prm.MaxDepth.ToString("R", inv))
                    Put(kp & "StaMeas", String.Join(vbTab, prm.lstStationsMeas))
                    Put(kp & "ParmMeas", String.Join(vbTab, prm.lstParametersMeas))
                    Put(kp & "StaSim", String.Join(vbTab, prm.lstStationsSim))
                    Put(kp & "ParmSim", String.Join(vbTab, prm.lstParametersSim))
                Next
            Next
        Next
        Put("Formats", SeriesFormats.Count)
        For i As Integer = 0 To SeriesFormats.Count - 1
            Put("Format" & i, SeriesFormats(i).ToString)
        Next
        Put("Groups", SeriesGroups.Count)
        For i As Integer = 0 To SeriesGroups.Count - 1
            With SeriesGroups(i)
                Put("Group" & i, String.Join(vbTab, .GroupName, .StationFilter, .ParameterFilter))
            End With
        Next
    End Sub

    ''' <summary>
    ''' The aggregate parameter PCode of the aggregate station StationID (in any branch), or Nothing.
    ''' </summary>
    Friend Function FindParameter(ByVal StationID As String, ByVal PCode As String) As clsParameter
        For Each br As clsBranch In dictBranches.Values
            If br.dictStations.ContainsKey(StationID) AndAlso br.dictStations(StationID).dictParameters.ContainsKey(PCode) Then Return br.dictStations(StationID).dictParameters(PCode)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The first measured station that the aggregate station's parameter is made of (else StationID).
    ''' </summary>
    Friend Function GetSourceStationID(ByVal StationID As String, ByVal PCode As String) As String
        Dim prm As clsParameter = FindParameter(StationID, PCode)
        Return If(prm IsNot Nothing AndAlso prm.lstStationsMeas.Count > 0, prm.lstStationsMeas(0), StationID)
    End Function

    ''' <summary>
    ''' The first measured PCode that the aggregate station's parameter is made of (else PCode).
    ''' </summary>
    Friend Function GetSourcePCode(ByVal StationID As String, ByVal PCode As String) As String
        Dim prm As clsParameter = FindParameter(StationID, PCode)
        Return If(prm IsNot Nothing AndAlso prm.lstParametersMeas.Count > 0, prm.lstParametersMeas(0), PCode)
    End Function

    ''' <summary>
    ''' HTML report comparing the simulated with the measured values of the parameters (all if the
    ''' list holds only ""), a row a station and one of all (Summary style: only that one); pairs as
    ''' clsTable.GetCalibrationPairs makes them, error = simulated - measured. Depths label the headings.
    ''' </summary>
    Friend Function CreateReport(ByVal Parameters As List(Of String), ByVal Depths As List(Of String), ByVal Style As enumReportStyle, ByVal FontSize As WRDB.HTMLBuilder.clsHTMLBuilder.enumFontSize) As String
        Dim html As New WRDB.HTMLBuilder.clsHTMLBuilder(FontSize)
        Dim Stations As List(Of clsStation) = dictBranches.Values.SelectMany(Function(b) b.dictStations.Values).ToList
        Dim tbl As clsTable = OpenTables.FirstOrDefault(Function(t) t.Calibration Is Me)
        Dim Depth As String = String.Join(", ", Depths.Where(Function(d) Not String.IsNullOrEmpty(d) AndAlso d <> "Default"))
        For Each prm As String In Stations.SelectMany(Function(s) s.dictParameters.Keys).Distinct.Where(Function(p) Parameters.Contains(p) OrElse Parameters.All(Function(x) x = ""))
            html.AppendHeading(String.Format("Calibration {0}: {1}{2}", Name, prm, If(Depth = "", "", " (" & Depth & ")")))
            Dim Rows As New List(Of String()) From {New String() {"Station", "Count", "Mean Measured", "Mean Simulated", "Mean Error", "Absolute Mean Error", "RMS Error", "Relative Error (%)"}}
            Dim AllPairs As New List(Of Double())
            For Each sta As String In Stations.Where(Function(s) s.dictParameters.ContainsKey(prm)).Select(Function(s) s.Name).Distinct
                Dim Pairs As List(Of Double()) = If(tbl Is Nothing, New List(Of Double()), tbl.GetCalibrationPairs(sta, prm))
                AllPairs.AddRange(Pairs)
                If Style = enumReportStyle.Detailed Then Rows.Add(StatsRow(sta, Pairs))
            Next
            Rows.Add(StatsRow("All Stations", AllPairs))
            html.AppendTable(Rows)
        Next
        Return html.ToString
    End Function

    ''' <summary>
    ''' Count, means, mean error, absolute mean error, RMS error and mean error relative to the
    ''' measured mean of (measured, simulated) pairs.
    ''' </summary>
    Private Shared Function StatsRow(ByVal Label As String, ByVal Pairs As List(Of Double())) As String()
        If Pairs.Count = 0 Then Return {Label, "0", "", "", "", "", "", ""}
        Dim Meas As Double = Pairs.Average(Function(p) p(0)), Sim As Double = Pairs.Average(Function(p) p(1))
        Dim F = Function(v As Double) v.ToString("0.####")
        Return {Label, CStr(Pairs.Count), F(Meas), F(Sim), F(Sim - Meas), F(Pairs.Average(Function(p) Math.Abs(p(1) - p(0)))),
            F(Math.Sqrt(Pairs.Average(Function(p) (p(1) - p(0)) ^ 2))), If(Meas = 0, "", F((Sim - Meas) / Meas * 100))}
    End Function

    Private Const PREFIX As String = "Calibration"

    ''' <summary>
    ''' What a layout cell holds for the report of a calibration's parameter (read back by
    ''' TryParseCalibrationString as name, station, parameter, depth): "Calibration|name|station|PCode|depth".
    ''' </summary>
    Friend Shared Function GetCalibrationString(ByVal CalibrationName As String, ByVal Depth As String, ByVal StationID As String, ByVal PCode As String) As String
        Return String.Join("|", PREFIX, CalibrationName, StationID, PCode, Depth)
    End Function

    Friend Shared Function TryParseCalibrationString(ByVal Text As String, ByRef CalibrationName As String, ByRef Site As String, ByRef Parameter As String, ByRef Depth As String) As Boolean
        Dim s As String() = If(Text, "").Split("|"c)
        If s.Length <> 5 OrElse s(0) <> PREFIX Then Return False
        CalibrationName = s(1) : Site = s(2) : Parameter = s(3) : Depth = s(4)
        Return True
    End Function

#End Region

End Class
