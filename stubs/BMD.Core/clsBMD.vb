' Stand-in for the maker's model-output library (BMD.Core.clsBMD): a BMD file of values by time,
' segment and variable. The stand-in reads .bmd and .bmd2 files in this plain text layout, one
' record a line, fields split by commas (numbers and dates in invariant culture, e.g. 2020-01-01 06:00):
'   Variables,<variable>,<variable>...             the variables, in order
'   Segment,<name>[,<key>=<value>...]              a segment (of a BMD2 file, a cell) and its metadata,
'                                                  upstream first; e.g. Segment,C1,I=1,J=1,K=1,Branch=Main,River_Mile=2.5
'   <date>,<segment>,<value>,<value>...            the variables' values at a time in a segment
' Blank lines and lines that start with # are skipped; the times are those of the value lines, in order.
Imports System.Globalization
Namespace Global.BMD.Core

    ''' <summary>
    ''' An open BMD model-output file.
    ''' </summary>
    Public Class clsBMD

        Friend ReadOnly Variables As New List(Of String)
        Friend ReadOnly Segments As New List(Of String)
        Friend ReadOnly MetaData As New List(Of Dictionary(Of String, String))
        Friend ReadOnly Values As New List(Of (Time As Date, Segment As String, Values As Double()))
        Private ReadOnly Times As New List(Of Date)

        ''' <summary>
        ''' Reads the whole file.
        ''' </summary>
        Friend Sub New(ByVal FileName As String)
            For Each Line As String In IO.File.ReadLines(FileName)
                Dim f As String() = Line.Split(","c).Select(Function(s) s.Trim).ToArray
                If f(0) = "" OrElse f(0).StartsWith("#") Then Continue For
                Select Case f(0).ToUpper
                    Case "VARIABLES" : Variables.AddRange(f.Skip(1))
                    Case "SEGMENT"
                        Segments.Add(f(1))
                        MetaData.Add(f.Skip(2).Select(Function(s) s.Split("="c)).ToDictionary(Function(kv) kv(0), Function(kv) kv(1), StringComparer.OrdinalIgnoreCase))
                    Case Else
                        Dim dt As Date = Date.Parse(f(0), CultureInfo.InvariantCulture)
                        Values.Add((dt, f(1), f.Skip(2).Select(Function(s) Double.Parse(s, CultureInfo.InvariantCulture)).ToArray))
                        If Not Times.Contains(dt) Then Times.Add(dt)
                End Select
            Next
            Times.Sort()
            NumTimes = Times.Count
        End Sub

        Public Property NumTimes As Integer

        Public ReadOnly Property Time(ByVal Index As Integer) As Date
            Get
                Return Times(Index)
            End Get
        End Property

        ''' <summary>
        ''' Index of the time nearest dt.
        ''' </summary>
        Public Function TimeIndex(ByVal dt As Date) As Integer
            Return Enumerable.Range(0, Times.Count).OrderBy(Function(i) Math.Abs((Times(i) - dt).TotalSeconds)).First
        End Function

        ''' <summary>
        ''' The segments (column Segment) and their metadata (a column a key).
        ''' </summary>
        Public Function GetSegmentTable() As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("Segment")
            For Each Key As String In MetaData.SelectMany(Function(m) m.Keys).Distinct(StringComparer.OrdinalIgnoreCase)
                dt.Columns.Add(Key)
            Next
            For i As Integer = 0 To Segments.Count - 1
                Dim r As DataRow = dt.Rows.Add(Segments(i))
                For Each kv In MetaData(i)
                    r(kv.Key) = kv.Value
                Next
            Next
            Return dt
        End Function

        ''' <summary>
        ''' The variables (column Variable).
        ''' </summary>
        Public Function GetVariableTable() As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("Variable")
            For Each v As String In Variables
                dt.Rows.Add(v)
            Next
            Return dt
        End Function

    End Class

End Namespace
