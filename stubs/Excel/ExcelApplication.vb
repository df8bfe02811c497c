' Stand-in for Microsoft Excel, which the program starts with CreateObject("Excel.Application")
' and drives late-bound (clsGraphTab.SendToExcel). It keeps the cell values it is given; told to
' save a workbook, it writes the workbook's worksheet as a CSV file: one line a row from row 1,
' one field a column from column 1, blank cells empty, dates as yyyy-MM-dd HH:mm:ss, numbers in
' invariant format, text quoted when it holds a comma or quote.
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
        End Sub

    End Class

    Public Class Worksheet

        ''' <summary>Values of the cells written, keyed by (column, row) from 1.</summary>
        Friend ReadOnly Property Values As New Dictionary(Of Point, Object)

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

End Namespace
