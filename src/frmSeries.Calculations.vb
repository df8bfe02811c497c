' Builds derived curves for a series graph from a base ZedGraph curve: table-copied points,
' criteria limit lines, centred moving averages, daily average/minimum/maximum, fitted sine curves
' and least-squares scatter fits. Each routine appends points to a caller-supplied new curve and
' writes a short summary into FitStats for display. The limit routines size their lines from the
' active graph tab's current axis scales, so the axes must already be set when they run.
' ComputeScatterFit takes its coefficients and X range from ComputeLeastSquares. Exceptions are
' caught and passed to ErrorMsg rather than thrown to the caller.
Imports System.Data.OleDb
Imports ZedGraph
Imports WRDB.Project.modProject
Imports WRDB.Data.modDatabase
Imports WRDB.Common.modCommon
Imports WRDB.Common.frmDisplayTable
Imports WRDB.Data
Imports WRDB.Project
Imports WRDB.Common
Imports WRDB.Controls
Imports WRDB.Common.modDataTypes
Imports WRDB.Graph.modGraph
Imports WRDB.Controls.frmSelectDateRange
Imports WRDB.Graph.modProbability
Imports WRDB.Graph.frmSeries
Imports WRDB.Common.modErrorMsg

Partial Public Class frmSeries
	Inherits System.Windows.Forms.Form

	' Variable Used to specify the type of graph window


	Private Sub ComputeVariable(ByVal dt As DataTable, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		' Copies the first two columns of the table into the new curve as X and Y, skipping rows
		' where either is null. Date X values become OLE Automation dates so they plot on a date
		' axis. The reported count includes any points newcrv already held.
		Try
			For Each dr As DataRow In dt.Rows
				If Not IsDBNull(dr.Item(0)) And Not IsDBNull(dr.Item(1)) Then
					If dt.Columns(0).DataType Is GetType(DateTime) Then
						newcrv.AddPoint(CDate(dr.Item(0)).ToOADate, CDbl(dr.Item(1)))
					Else
						newcrv.AddPoint(CDbl(dr.Item(0)), CDbl(dr.Item(1)))
					End If
				End If
			Next
			FitStats = "Num Points = " & newcrv.NPts
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Public Shared Sub ComputeLimits(ByVal MinLimit As Double, ByVal MaxLimit As Double, _
	  ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		' Draws horizontal lines at fixed minimum and maximum values, or vertical lines on a depth
		' graph, where the measured value is on X. Double.MinValue and Double.MaxValue mean that
		' limit is absent. The lines span the axis range inset by 10% at each end, but stretch to
		' reach the base curve's first or last point if it lies further out.
		Try
			Dim crv As LineItem
			crv = basecrv
			Dim MinY, MaxY, Dy As Double
			If ActiveGraphTab.GraphType = enumGraphType.Depth Then
				MinY = ActiveGraphTab.Zed.GraphPane.YAxis.Scale.Min
				MaxY = ActiveGraphTab.Zed.GraphPane.YAxis.Scale.Max
				Dy = MaxY - MinY
				If crv.NPts > 0 Then
					' Example: a Y axis from 0 to 100 gives Dy = 100, so MinY = Min(10, first
					' point's Y). A first point at 4 starts the line at 4; otherwise it starts at
					' 10.
					MinY = Math.Min(MinY + Dy * 0.1, crv.Points(0).Y)
					MaxY = Math.Max(MaxY - Dy * 0.1, crv.Points(crv.NPts - 1).Y)
				End If
				If MinLimit <> Double.MinValue Then
					newcrv.AddPoint(MinLimit, MinY)
					newcrv.AddPoint(MinLimit, MaxY)
					' ZedGraph treats a Double.MaxValue point as missing, so this breaks the line
					' and keeps the minimum and maximum segments from being joined.
					newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
				End If
				If MaxLimit <> Double.MaxValue Then
					newcrv.AddPoint(MaxLimit, MinY)
					newcrv.AddPoint(MaxLimit, MaxY)
				End If
			Else
				MinY = ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Min
				MaxY = ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Max
				Dy = MaxY - MinY
				If crv.NPts > 0 Then
					MinY = Math.Min(MinY + Dy * 0.1, crv.Points(0).X)
					MaxY = Math.Max(MaxY - Dy * 0.1, crv.Points(crv.NPts - 1).X)
				End If
				If MinLimit <> Double.MinValue Then
					newcrv.AddPoint(MinY, MinLimit)
					newcrv.AddPoint(MaxY, MinLimit)
					newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
				End If
				If MaxLimit <> Double.MaxValue Then
					newcrv.AddPoint(MinY, MaxLimit)
					newcrv.AddPoint(MaxY, MaxLimit)
				End If
			End If
			Dim s As String
			s = ""
			' The summary lists whichever limits exist, for example "Criteria Limits = 2 and 8".
			' With neither limit it ends after the equals sign.
			If MinLimit <> Double.MinValue Then s = MinLimit
			If MaxLimit <> Double.MaxValue Then s += IIf(s = "", "", " and ") & MaxLimit
			FitStats = String.Format("Criteria Limits = {0}", s)
			crv = Nothing
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Public Shared Sub ComputeLimits(ByVal GraphType As enumGraphType, ByRef Criteria As clsCriteria, ByVal StationID As String, _
	  ByVal PCode As String, ByVal [DateTime] As DateTime, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		' Looks up limits for one station and parameter code in the criteria object. Time-series
		' graphs get month-by-month step lines across the visible date range. Other graph types
		' use a single lookup at the given date and draw as the fixed-limit overload does.
		Try
			Dim crv As LineItem
			crv = basecrv

			If GraphType = enumGraphType.TimeSeries Then
				Dim MinLimit1 As Double = Double.MinValue
				Dim MaxLimit1 As Double = Double.MaxValue
				Dim MinLimit2 As Double
				Dim MaxLimit2 As Double

				Dim d As Date
				Dim sd As Date
				Dim ed As Date
				Dim Date1, Date2, d2 As Date
				Dim s As String
				Dim FoundVariable As Boolean

				' The range starts on the first of the month holding the axis minimum and ends on
				' the last day of the month holding the day before the axis maximum. An axis from
				' 15 Mar to 1 Jun 00:00 gives 1 Mar to 31 May, so a maximum exactly on a month
				' boundary adds no extra month.
				sd = Date.FromOADate(ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Min)
				Date1 = New Date(sd.Year, sd.Month, 1)
				ed = Date.FromOADate(ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Max)
				Date2 = ed.AddDays(-1)
				d2 = New Date(Date2.Year, Date2.Month, 1)
				Date2 = d2.AddMonths(1)
				Date2 = Date2.AddDays(-1)

				d = New Date(Date1.Year, Date1.Month, 1)
				FoundVariable = False
				Do While d <= Date2
					' A month with no lookup or no minimum ends the minimum line, so later months
					' are not drawn even if they have limits.
					If Not Criteria.TryGetCriteria(StationID, PCode, d, "", 0, MinLimit1, MaxLimit1) Then Exit Do
					If MinLimit1 = Double.MinValue Then Exit Do
					newcrv.AddPoint(d.ToOADate, MinLimit1)

					' Each month becomes a flat segment from its first to its last day. d steps
					' from 1 Jan to 31 Jan, then to 1 Feb for the next pass.
					d2 = d.AddMonths(1)
					d = d2.AddDays(-1)
					If Criteria.TryGetCriteria(StationID, PCode, d, "", 0, MinLimit2, MaxLimit2) Then
						If MinLimit2 <> Double.MinValue Then
							' The end point reuses the first-of-month minimum so the segment stays
							' level. The end-of-month lookup only decides whether the point is
							' drawn and feeds the variability check.
							newcrv.AddPoint(d.ToOADate, MinLimit1)
						End If
					End If

					' Any difference between a month's start and end lookups marks the limits as
					' variable, and that word replaces the numbers in the summary.
					If MinLimit1 <> MinLimit2 Or MaxLimit1 <> MaxLimit2 Then
						FoundVariable = True
					End If

					d = d.AddDays(1)
				Loop
				' Missing-value point separating the minimum line from the maximum line.
				newcrv.AddPoint(Double.MaxValue, Double.MaxValue)

				d = New Date(Date1.Year, Date1.Month, 1)
				Do While d <= Date2
					' A month with no maximum limit ends the maximum line.
					If Criteria.TryGetCriteria(StationID, PCode, d, "", 0, MinLimit1, MaxLimit1) AndAlso MaxLimit1 <> Double.MaxValue Then
						newcrv.AddPoint(d.ToOADate, MaxLimit1)
					Else
						Exit Do
					End If
					d2 = d.AddMonths(1)
					d = d2.AddDays(-1)
					' Unlike the minimum line, this end point uses its own lookup, so a maximum
					' that changes within a month gives a sloped segment.
					If Criteria.TryGetCriteria(StationID, PCode, d, "", 0, MinLimit1, MaxLimit1) AndAlso MaxLimit1 <> Double.MaxValue Then
						newcrv.AddPoint(d.ToOADate, MaxLimit1)
					Else
						Exit Do
					End If
					d = d.AddDays(1)
				Loop

				s = ""
				' MinLimit1 and MaxLimit1 now hold the values from the last lookup found; with none
				' found there is no limit, and FitStats is left unchanged.
				If MinLimit1 <> Double.MinValue Then s = MinLimit1
				If MaxLimit1 <> Double.MaxValue Then s += IIf(s = "", "", " and ") & MaxLimit1
				If FoundVariable Then s = "Variable"
				If s <> "" Then FitStats = String.Format("Criteria Limits = {0}", s)

			Else
				Dim MinLimit As Double
				Dim MaxLimit As Double
				' With no criteria for this date, the routine exits and leaves newcrv and FitStats
				' untouched. Scatter graphs get no lines but still get the summary.
				If Criteria.TryGetCriteria(StationID, PCode, [DateTime], "", 0, MinLimit, MaxLimit) Then
					Dim MinY, MaxY, Dy As Double
					If GraphType = enumGraphType.Depth Then
						MinY = ActiveGraphTab.Zed.GraphPane.YAxis.Scale.Min
						MaxY = ActiveGraphTab.Zed.GraphPane.YAxis.Scale.Max
						Dy = MaxY - MinY
						If crv.NPts > 0 Then
							MinY = Math.Min(MinY + Dy * 0.1, crv.Points(0).Y)
							MaxY = Math.Max(MaxY - Dy * 0.1, crv.Points(crv.NPts - 1).Y)
						End If
						If MinLimit <> Double.MinValue Then
							newcrv.AddPoint(MinLimit, MinY)
							newcrv.AddPoint(MinLimit, MaxY)
							newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
						End If
						If MaxLimit <> Double.MaxValue Then
							newcrv.AddPoint(MaxLimit, MinY)
							newcrv.AddPoint(MaxLimit, MaxY)
						End If
					ElseIf GraphType = enumGraphType.Scatter Then
					Else
						MinY = ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Min
						MaxY = ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Max
						Dy = MaxY - MinY
						If crv.NPts > 0 Then
							MinY = Math.Min(MinY + Dy * 0.1, crv.Points(0).X)
							MaxY = Math.Max(MaxY - Dy * 0.1, crv.Points(crv.NPts - 1).X)
						End If
						If MinLimit <> Double.MinValue Then
							newcrv.AddPoint(MinY, MinLimit)
							newcrv.AddPoint(MaxY, MinLimit)
							newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
						End If
						If MaxLimit <> Double.MaxValue Then
							newcrv.AddPoint(MinY, MaxLimit)
							newcrv.AddPoint(MaxY, MaxLimit)
						End If
					End If
					Dim s As String
					s = ""
					If MinLimit <> Double.MinValue Then s = MinLimit
					If MaxLimit <> Double.MaxValue Then s += IIf(s = "", "", " and ") & MaxLimit
					FitStats = String.Format("Criteria Limits = {0}", s)
				Else
					Exit Sub
				End If
			End If
			crv = Nothing
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub ComputeMovingAvg(ByVal Period As Integer, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		' Each output point keeps its centre's X and averages the Y values within Period \ 2
		' points on either side. The result is therefore shorter than the source by 2 * (Period \
		' 2) points. FitStats reports the period, not the output count.
		Try
			Dim crv As LineItem
			crv = basecrv

			If Period > crv.NPts Then
				ErrorMsg("Insufficient data to compute moving average.", Nothing)
				Exit Sub
			End If

			Dim StartPt As Integer
			StartPt = Period \ 2
			Dim EndPt As Integer
			EndPt = crv.NPts - 1 - Period \ 2
			For j As Integer = StartPt To EndPt
				Dim Pt As Double
				Dim NumPts As Integer
				Pt = 0
				NumPts = 0
				' Window spans Period \ 2 points on each side, so an even Period averages Period +
				' 1 points. For Period = 5 and 10 points, centres run 2 to 7, so every window is
				' full.
				For k As Integer = j - Period \ 2 To j + Period \ 2
					If k >= 0 And k < crv.NPts Then
						Pt += crv.Points(k).Y
						NumPts += 1
					End If
				Next
				newcrv.AddPoint(crv.Points(j).X, Pt / NumPts)
			Next
			FitStats = "Num Points = " & Period
			crv = Nothing
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try

	End Sub

	Private Sub ComputeDailyAvgMinMax(ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String, _
	 ByVal AvgMinMax As enumAvgMinMax, ByVal TimeOfDay As String)
		' Collapses the base curve to one point per calendar day holding that day's average,
		' minimum or maximum, stamped at the day's date plus TimeOfDay in "HH:MM" form. Points
		' must be in time order, because a day closes when the next point falls on a different
		' day; a day revisited later becomes a second group.
		Try
			Dim prevdate, d As Date
			Dim crv As LineItem
			crv = basecrv
			Dim i As Integer
			Dim Sum, Min, Max As Double
			Dim NumPts As Integer
			Dim MinValue As Double
			Dim MaxValue As Double

			i = 0
			MinValue = Double.MaxValue
			MaxValue = Double.MinValue
			Max = Double.MinValue
			Min = Double.MaxValue
			Do While i <= crv.NPts - 1
				d = Date.FromOADate(crv.Points(i).X)
				' Example with Avg and "12:00": values 2 and 4 on 1 Jan, then 6 on 2 Jan. Reaching
				' the 2 Jan point emits (1 Jan 12:00, 3), and the code after the loop emits (2 Jan
				' 12:00, 6).
				If i = 0 Or d.DayOfYear <> prevdate.DayOfYear Or d.Year <> prevdate.Year Then
					' Avg/Min/Max of previous day
					If i > 0 Then
						Select Case AvgMinMax
							Case enumAvgMinMax.Avg
								' If TimeOfDay has no colon, the Split index throws; the exception
								' goes to ErrorMsg and ends the routine.
								newcrv.AddPoint(New Date(prevdate.Year, prevdate.Month, prevdate.Day, CInt(TimeOfDay.Split(":"c)(0)), CInt(TimeOfDay.Split(":"c)(1)), 0).ToOADate, Sum / NumPts)
								MinValue = Math.Min(MinValue, (Sum / NumPts))
								MaxValue = Math.Max(MaxValue, (Sum / NumPts))
								' Only the average resets NumPts, since only the average divides
								' by it.
								Sum = 0
								NumPts = 0
							Case enumAvgMinMax.Min
								newcrv.AddPoint(New Date(prevdate.Year, prevdate.Month, prevdate.Day, CInt(TimeOfDay.Split(":"c)(0)), CInt(TimeOfDay.Split(":"c)(1)), 0).ToOADate, Min)
								MinValue = Math.Min(MinValue, Min)
								MaxValue = Math.Max(MaxValue, Min)
								Min = Double.MaxValue
							Case enumAvgMinMax.Max
								newcrv.AddPoint(New Date(prevdate.Year, prevdate.Month, prevdate.Day, CInt(TimeOfDay.Split(":"c)(0)), CInt(TimeOfDay.Split(":"c)(1)), 0).ToOADate, Max)
								MinValue = Math.Min(MinValue, Max)
								MaxValue = Math.Max(MaxValue, Max)
								Max = Double.MinValue
						End Select
					End If
				End If
				Select Case AvgMinMax
					Case enumAvgMinMax.Avg
						Sum += crv.Points(i).Y
					Case enumAvgMinMax.Min
						Min = Math.Min(Min, crv.Points(i).Y)
					Case enumAvgMinMax.Max
						Max = Math.Max(Max, crv.Points(i).Y)
				End Select
				NumPts += 1
				prevdate = Date.FromOADate(crv.Points(i).X)
				i += 1
			Loop

			Dim LastValue As Double
			' The last day is never closed inside the loop, so it is emitted here. Choose is
			' 1-based, so this relies on Avg, Min and Max having values 0, 1 and 2.
			LastValue = CDbl(Choose(AvgMinMax + 1, Sum / NumPts, Min, Max))
			newcrv.AddPoint(New Date(d.Year, d.Month, d.Day, CInt(TimeOfDay.Split(":"c)(0)), CInt(TimeOfDay.Split(":"c)(1)), 0).ToOADate, LastValue)
			MinValue = Math.Min(MinValue, LastValue)
			MaxValue = Math.Max(MaxValue, LastValue)

			' MinValue and MaxValue track the emitted daily values, not the raw points.
			FitStats = String.Format("Count: {0}\nMin Value: {1}\nMax Value: {2}", newcrv.NPts, Math.Round(MinValue, 4), Math.Round(MaxValue, 4))

			crv = Nothing
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub ComputeSineCurve(ByRef SineCurve As structSineCurve, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		' Fits a sine curve to the base points, reading the fitted mean, amplitude, phase, period
		' and description back from SineCurve. It then samples the curve from the smallest X to
		' the largest. If the fit reports failure, nothing is added and FitStats is unchanged.
		Try
			Dim crv As LineItem
			Dim xData() As Double
			Dim yData() As Double
			Dim MinDay, MaxDay As Double
			Dim YPred() As Double

			MinDay = Double.MaxValue
			MaxDay = Double.MinValue

			ReDim YPred(3)

			crv = basecrv
			ReDim xData(crv.NPts - 1)
			ReDim yData(crv.NPts - 1)
			With crv
				Dim i As Integer
				For i = 0 To crv.NPts - 1
					xData(i) = .Points(i).X
					yData(i) = .Points(i).Y
					MinDay = Math.Min(MinDay, xData(i))
					MaxDay = Math.Max(MaxDay, xData(i))
				Next
			End With
			Dim x As Double
			crv = Nothing
			' Processes pending window messages so the form can repaint before the fit runs.
			System.Windows.Forms.Application.DoEvents()

			If Not modNLFit.ComputeSineCurve(xData, yData, SineCurve.Mean, SineCurve.Amplitude, SineCurve.PhaseAngle, SineCurve.Period, SineCurve.StdDev, SineCurve.Description) Then Exit Sub
			' The default step is 1, so an X range of 0.5 to 3.2 gives samples at 0.5, 1.5 and
			' 2.5; the last sample can fall short of MaxDay.
			For x = MinDay To MaxDay
				newcrv.AddPoint(x, SineCurve.Mean + SineCurve.Amplitude * Math.Sin((2 * Math.PI / SineCurve.Period) * x + SineCurve.PhaseAngle))
			Next

			FitStats = SineCurve.Description

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub


	Friend Shared Sub ComputeScatterFit(ByVal FitType As enumCurveFit, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		' Draws the fitted line across the base curve's X range. Linear and one-to-one fits use
		' two end points. Power and exponential fits use 1000 steps and undo the log transform
		' their coefficients were found in. The failure warning is shown only outside expert mode.
		Try
			Dim Stats As structFitStats
			If ComputeLeastSquares(basecrv, FitType, Stats) Then

				Select Case FitType
					Case enumCurveFit.Linear
						newcrv.AddPoint(Stats.XMin, Stats.Intercept + Stats.Slope * Stats.XMin)
						newcrv.AddPoint(Stats.XMax, Stats.Intercept + Stats.Slope * Stats.XMax)
					Case enumCurveFit.OneToOne
						' The one-to-one line is y = x and ignores the fitted coefficients, so its
						' summary shows only the point count.
						newcrv.AddPoint(Stats.XMin, Stats.XMin)
						newcrv.AddPoint(Stats.XMax, Stats.XMax)
					Case Else
						Dim d As Double
						Dim mind As Double
						Dim maxd As Double
						Dim Incr As Double
						mind = Stats.XMin
						maxd = Stats.XMax
						Incr = (Stats.XMax - Stats.XMin) / 1000
						For d = mind To maxd Step Incr
							Select Case FitType
								Case enumCurveFit.Power
									' Power: ln y = a + b ln x, so y = e^a x^b. Exponential: ln y
									' = a + b x, so y = e^(a + b x).
									newcrv.AddPoint(d, Math.Exp(Stats.Intercept + Stats.Slope * Math.Log(d)))
								Case enumCurveFit.Exponential
									newcrv.AddPoint(d, Math.Exp(Stats.Intercept + Stats.Slope * d))
							End Select
						Next
				End Select
				If FitType = enumCurveFit.OneToOne Then
					FitStats = String.Format("Num Pts = {0}", Stats.NumPoints)
				Else
					FitStats = String.Format("Num Pts = {0}\nSlope = {1:N3}\nIntercept = {2:N3}\nCorr. Coef = {3:N3}", _
					  Stats.NumPoints, Stats.Slope, Stats.Intercept, Stats.CorrCoef)
				End If

			Else
				If Not ExpertMode Then WarningMsg("Unable to compute least squares fit.")
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Friend Shared Function ComputeLeastSquares(ByVal SourceCurve As LineItem, ByVal FitType As enumCurveFit, ByRef Stats As structFitStats) As Boolean

		' Ordinary least-squares fit of y on x, after taking logs of both for power fits or of y
		' alone for exponential fits. Returns False on a non-positive value in a logged
		' coordinate, with fewer than two points, or when X or Y has no spread. The ranges in
		' Stats stay in the untransformed units the caller draws in.
		Try

			Dim d, e, x, y, xy As Double
			Dim i As Integer
			Dim xt, yt As Double

			Stats.XMin = Double.MaxValue
			Stats.XMax = Double.MinValue
			Stats.YMin = Double.MaxValue
			Stats.YMax = Double.MinValue
			d = 0
			e = 0
			x = 0
			y = 0
			xy = 0
			Stats.NumPoints = SourceCurve.NPts
			For i = 0 To Stats.NumPoints - 1
				xt = SourceCurve.Points(i).X
				yt = SourceCurve.Points(i).Y
				Stats.XMin = Math.Min(Stats.XMin, xt)
				Stats.XMax = Math.Max(Stats.XMax, xt)
				Stats.YMin = Math.Min(Stats.YMin, yt)
				Stats.YMax = Math.Max(Stats.YMax, yt)
				Select Case FitType
					Case enumCurveFit.Power
						If xt <= 0 Or yt <= 0 Then
							ErrorMsg("Cannot fit logarithmic data to non-positive data")
							Return False
						End If
						xt = Math.Log(xt)
						yt = Math.Log(yt)
					Case enumCurveFit.Exponential
						If yt <= 0 Then
							ErrorMsg("Cannot fit logarithmic data to non-positive data")
							Return False
						End If
						yt = Math.Log(yt)
					Case enumCurveFit.Linear
					Case enumCurveFit.OneToOne
				End Select
				' Running sums, whatever the names suggest: d = Σx, e = Σx², x = Σy, y = Σy², xy =
				' Σxy, all in the transformed space.
				d += xt
				e += xt ^ 2
				x += yt
				y += yt ^ 2
				xy += xt * yt
				' Processes window messages on every point so the form stays responsive during
				' large fits.
				Application.DoEvents()
			Next

			If Stats.NumPoints > 1 And (Stats.YMax - Stats.YMin) > 0 And (Stats.XMax - Stats.XMin) > 0 Then

				' Example: points (1,2), (2,4), (3,6) give d = 6, e = 14, x = 12, xy = 28. Then
				' slope = (28 - 24) / (14 - 12) = 2 and intercept = (12 - 2 * 6) / 3 = 0.
				Stats.Slope = (xy - d * x / Stats.NumPoints) / (e - (d ^ 2) / Stats.NumPoints)
				Stats.Intercept = (x - (Stats.Slope * d)) / Stats.NumPoints

				Dim Xbar As Double
				Dim Ybar As Double

				Xbar = d / Stats.NumPoints
				Ybar = x / Stats.NumPoints

				' e, y and xy are reset and reused as sums of squared and cross deviations about
				' the means. The second pass repeats the same log transform, so the correlation is
				' measured in the space that was fitted.
				e = 0
				y = 0
				xy = 0
				' And compute correlation
				Dim xp, yp As Double
				For i = 0 To Stats.NumPoints - 1
					xp = SourceCurve.Points(i).X
					yp = SourceCurve.Points(i).Y
					Select Case FitType
						Case enumCurveFit.Linear, enumCurveFit.OneToOne
						Case enumCurveFit.Power
							xp = Math.Log(xp)
							yp = Math.Log(yp)
						Case enumCurveFit.Exponential
							yp = Math.Log(yp)
					End Select
					e += (xp - Xbar) ^ 2
					y += (yp - Ybar) ^ 2
					xy += (xp - Xbar) * (yp - Ybar)
				Next
				' Taking the absolute value drops the sign, so the reported coefficient runs from
				' 0 to 1; the example above gives 1.
				Stats.CorrCoef = Math.Abs(xy / Math.Sqrt(e * y))

				Return True
			Else
				Return False
			End If


		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try

	End Function

End Class
