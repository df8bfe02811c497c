''' <summary>
''' A page layout for printing and image output: a grid of panes, and either auto-assigned tabs
''' or named pane contents for each page.
''' </summary>
Friend Class clsLayout
    Friend Property Name As String
    Friend Property AutoAssign As Boolean = True
    Friend Property NumRows As Integer = 1
    Friend Property NumCols As Integer = 1
    Friend Property Landscape As Boolean = True
    Friend Property DrawBorders As Boolean
    ''' <summary>Gap between panes, in inches.</summary>
    Friend Property RowColMargin As Double = 0.1
    ''' <summary>Page margins in hundredths of an inch (1 inch each by default).</summary>
    Friend Property Margins As New System.Drawing.Printing.Margins
    ''' <summary>One entry per page; a new layout has one page.</summary>
    Friend Property PageContents As New List(Of clsPaneContents) From {New clsPaneContents}

    Friend Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub
End Class
