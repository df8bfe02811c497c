''' <summary>
''' Extra selection criteria of a series. MinValue/MaxValue and empty lists mean "no criterion".
''' </summary>
Friend Class clsMoreCriteria
    ''' <summary>
    ''' Date.MinValue, Date.MaxValue, Double.MinValue and Double.MaxValue act as "unset" markers,
    ''' because ToString compares against them exactly. Any other value, even a very small or large
    ''' one, is reported as a criterion.
    ''' </summary>
    Friend Property MinDate As Date = Date.MinValue
    Friend Property MaxDate As Date = Date.MaxValue
    Friend Property MinDepth As Double = Double.MinValue
    Friend Property MaxDepth As Double = Double.MaxValue
    Friend Property MinWidth As Double = Double.MinValue
    Friend Property MaxWidth As Double = Double.MaxValue
    Friend Property lstCCodes As New List(Of String)
    Friend Property lstLCodes As New List(Of String)
    Friend Property lstSCodes As New List(Of String)
    Friend Property lstQCodes As New List(Of String)

    ''' <summary>Criteria that are set, e.g. "Date >= 1/1/2000; CCode in (A,B)", or "None".</summary>
    Public Overrides Function ToString() As String
        Dim lst As New List(Of String)
        If MinDate <> Date.MinValue Then lst.Add("Date >= " & MinDate)
        If MaxDate <> Date.MaxValue Then lst.Add("Date <= " & MaxDate)
        If MinDepth <> Double.MinValue Then lst.Add("Depth >= " & MinDepth)
        If MaxDepth <> Double.MaxValue Then lst.Add("Depth <= " & MaxDepth)
        If MinWidth <> Double.MinValue Then lst.Add("Width >= " & MinWidth)
        If MaxWidth <> Double.MaxValue Then lst.Add("Width <= " & MaxWidth)
        ' Choose picks the list and its letter prefix by the same index 1 to 4, so the two
        ' argument orders must stay in step.
        For i As Integer = 1 To 4
            Dim codes As List(Of String) = Choose(i, lstCCodes, lstLCodes, lstSCodes, lstQCodes)
            If codes.Count > 0 Then lst.Add(Choose(i, "C", "L", "S", "Q") & "Code in (" & String.Join(",", codes) & ")")
        Next
        ' For example, MinDepth 2 and lstCCodes {A,B} give "Depth >= 2; CCode in (A,B)". With
        ' nothing set, the result is "None".
        Return If(lst.Count = 0, "None", String.Join("; ", lst))
    End Function
End Class
