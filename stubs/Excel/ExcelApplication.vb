' Stand-in for Microsoft Excel, which the program starts with CreateObject("Excel.Application")
' and drives late-bound (clsGraphTab.SendToExcel). It keeps the cell values it is given; told to
' save a workbook, it writes the workbook's worksheet as a CSV file: one line a row from row 1,
' one field a column from column 1, blank cells empty, dates as yyyy-MM-dd HH:mm:ss, numbers in
' invariant format, text quoted when it holds a comma or quote. The charts placed on the worksheet
' are written beside it, to the same name with the extension .chart: a line "ChartType N" a chart,
' then a line a chart series as Excel's SERIES formula shows it, =SERIES("name",X cells,Y cells,N),
' the cells in R1C1 notation.
' Public: late-bound calls reach only public members.
Imports System.Runtime.InteropServices

Namespace Global.Excel

    ''' <summary>
    ''' The application object. Under Mono, CreateObject makes the loaded class whose ProgId
    ''' attribute (or full name) is the name asked for.
    ''' </summary>
    <ProgId("Excel.Application")>
    Public Class ExcelApplication

        ''' <summary>The copy started last, as GetObject(, "Excel.Application") would find it.</summary>
        Public Shared Property ActiveObject As ExcelApplication

        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub New()
            ActiveObject = Me
        End Sub

    End Class

    Public Class Workbooks
        Inherits List(Of Workbook)

        Public Overloads Function Add() As Workbook
            Dim wb As New Workbook
            MyBase.Add(wb)
            Return wb
        End Function

    End Class

    ''' <summary>A workbook of one worksheet.</summary>
    Public Class Workbook

        Private ReadOnly Sheet As New Worksheet

        ''' <summary>The worksheet (Index is 1, counting from 1 as Excel does).</summary>
        Public Function Worksheets(ByVal Index As Integer) As Worksheet
            Return Sheet
        End Function

        Public Sub SaveAs(ByVal FileName As String)
            Dim Rows As Integer = Sheet.Values.Keys.Select(Function(p) p.Y).DefaultIfEmpty.Max
            Dim Cols As Integer = Sheet.Values.Keys.Select(Function(p) p.X).DefaultIfEmpty.Max
            Using sw As New IO.StreamWriter(FileName)
                For r As Integer = 1 To Rows
                    Dim Fields As New List(Of String)
                    For c As Integer = 1 To Cols
                        Dim v As Object = Nothing
                        Sheet.Values.TryGetValue(New Point(c, r), v)
                        Dim Text As String = If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), String.Format(Globalization.CultureInfo.InvariantCulture, "{0}", v))
                        If Text.Contains(",") OrElse Text.Contains("""") Then Text = """" & Text.Replace("""", """""") & """"
                        Fields.Add(Text)
                    Next
                    sw.WriteLine(String.Join(",", Fields))
                Next
            End Using
            If Sheet.ChartObjects.Count = 0 Then Exit Sub
            Using sw As New IO.StreamWriter(IO.Path.ChangeExtension(FileName, "chart"))
                For Each co As ChartObject In Sheet.ChartObjects
                    sw.WriteLine("ChartType " & co.Chart.ChartType)
                    For Each s As Series In co.Chart.SeriesCollection
                        sw.WriteLine("=SERIES(""{0}"",{1},{2},{3})", s.Name, s.XValues.Address, s.Values.Address, co.Chart.SeriesCollection.IndexOf(s) + 1)
                    Next
                Next
            End Using
        End Sub

    End Class

    Public Class Worksheet

        ''' <summary>Values of the cells written, keyed by (column, row) from 1.</summary>
        Friend ReadOnly Property Values As New Dictionary(Of Point, Object)

        Public ReadOnly Property ChartObjects As New ChartObjects

        Public Function Cells(ByVal Row As Integer, ByVal Column As Integer) As Range
            Return New Range(Me, New Point(Column, Row), New Point(Column, Row))
        End Function

        Public Function Range(ByVal Cell1 As Range, ByVal Cell2 As Range) As Range
            Return New Range(Me, Cell1.First, Cell2.First)
        End Function

    End Class

    ''' <summary>A block of cells, from its first (column, row) to its last.</summary>
    Public Class Range

        Private ReadOnly Sheet As Worksheet
        Friend ReadOnly First, Last As Point

        ''' <summary>The block's cells in R1C1 notation.</summary>
        Friend ReadOnly Property Address As String
            Get
                Return String.Format("R{0}C{1}:R{2}C{3}", First.Y, First.X, Last.Y, Last.X)
            End Get
        End Property

        Friend Sub New(ByVal Sheet As Worksheet, ByVal First As Point, ByVal Last As Point)
            Me.Sheet = Sheet
            Me.First = First
            Me.Last = Last
        End Sub

        ''' <summary>Takes a two-dimensional array (rows, columns) of values for the block.</summary>
        Public WriteOnly Property Value As Object
            Set(ByVal value As Object)
                Dim arr As Array = CType(value, Array)
                For r As Integer = First.Y To Last.Y
                    For c As Integer = First.X To Last.X
                        Sheet.Values(New Point(c, r)) = arr.GetValue(r - First.Y + arr.GetLowerBound(0), c - First.X + arr.GetLowerBound(1))
                    Next
                Next
            End Set
        End Property

    End Class

    ''' <summary>The charts placed on a worksheet.</summary>
    Public Class ChartObjects
        Inherits List(Of ChartObject)

        ''' <summary>A new empty chart; its place and size (points) are not kept.</summary>
        Public Overloads Function Add(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As ChartObject
            Dim co As New ChartObject
            MyBase.Add(co)
            Return co
        End Function

    End Class

    Public Class ChartObject
        Public ReadOnly Property Chart As New Chart
    End Class

    Public Class Chart
        ''' <summary>An XlChartType value, e.g. 74 for xlXYScatterLines.</summary>
        Public Property ChartType As Integer
        Public ReadOnly Property SeriesCollection As New SeriesCollection
    End Class

    Public Class SeriesCollection
        Inherits List(Of Series)

        Public Function NewSeries() As Series
            Dim s As New Series
            Add(s)
            Return s
        End Function

    End Class

    ''' <summary>A chart series: its name and the cells of its X and Y values.</summary>
    Public Class Series
        Public Property Name As String
        Public Property XValues As Range
        Public Property Values As Range
    End Class

End Namespace
