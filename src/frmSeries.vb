' Holds the designer-side half of a Windows Forms dialog: the control fields, the disposal
' override and the constructor, plus private lists of display strings for axes, indexes, line
' styles, symbols, widths and sizes. Every one of these lists is built by a field initializer, so
' it exists before the constructor body calls InitializeComponent. The style list depends on a
' separate string field that must be initialized first. The shared prompt flag keeps its value
' across every instance for the life of the process.
Imports WRDB.Database
Imports WRDB.Graph.modGraph
Imports WRDB.Tables
Imports WRDB.Forms.frmTable
Imports WRDB.Forms
Imports WRDB.Controls
Imports WRDB.Graph.modGraph.clsGraphSeries

Imports WRDB.Reports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form release its handle even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so the managed container
            ' is left alone. The container stays Nothing if the designer never created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These WithEvents fields stay Nothing until InitializeComponent assigns them. Any Handles
    ''' clauses on them attach only at that assignment.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents frameSeries As System.Windows.Forms.GroupBox
    Friend WithEvents dgSeries As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSeriesSelect As System.Windows.Forms.Button
    Friend WithEvents btnSeriesRemove As System.Windows.Forms.Button
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnFileClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstStations As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstPCodes As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents lblSeries As System.Windows.Forms.Label
    Friend WithEvents mnuCalc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCalcConst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSubtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcMovingAvg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDailyAvgMinMax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSepAdjust As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSepAdd As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cboGraphType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnFileOpen As WRDB.Controls.SplitButton
    Friend WithEvents mnuOpen As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAddLeft As WRDB.Controls.SplitButton
    Friend WithEvents mnuAdd As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddExisting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAddRight As WRDB.Controls.SplitButton
    Friend WithEvents mnuCalcScatterLinear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcScatterPower As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcScatterExponential As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcProbNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcProbLogNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcProbLogPearson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcPCodeLimit As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' This field is never assigned here, so it starts at the enum's default value.
    ''' </summary>
    Private GraphType As enumGraphType

    ''' <summary>
    ''' The first-scatter-series message is shown once a session.
    ''' </summary>
    Private Shared AlreadyPromptedAddScatter As Boolean
    ''' <summary>
    ''' Index 0 is "Bottom" and index 1 is "Top", so a list position works as a zero-based axis
    ''' choice. YAxisList follows the same order with "Left" and "Right".
    ''' </summary>
    Private XAxisList As New List(Of String)(New String() {"Bottom", "Top"})
    Private YAxisList As New List(Of String)(New String() {"Left", "Right"})

    Private IndexList As New List(Of String)(New String() {"1", "2", "3", "4", "5"})

    ''' <summary>
    ''' Swaps hyphens for em dashes and periods for middle dots, so "-  .  -" becomes "—  ·  —".
    ''' This field must stay above StyleList, because VB runs field initializers in declaration
    ''' order and Split on an uninitialized string would throw.
    ''' </summary>
    Private s As String = "None,----,-  -  -,.  .  .  .  .,-  .  -,- .  . -,Bars".Replace("-", "—").Replace(".", "·")

    Friend ShowOpen As Boolean = False

    ''' <summary>
    ''' Splitting on commas gives seven entries, from "None" at index 0 to "Bars" at index 6.
    ''' </summary>
    Private StyleList As New List(Of String)(s.Split(","c))

    ''' <summary>
    ''' Twelve entries, with "None" at index 0 and "Box &amp; Whisker" last.
    ''' </summary>
    Private SymbolList As New List(Of String)(New String() {"None", "Circle", "Square", "Diamond", "Triangle", "Triangle Dn", "Star", _
                                            "XCross", "Plus", "HDash", "VDash", "Box & Whisker"})

    ''' <summary>
    ''' The widths run from 0 to 5, while SizeList below holds fourteen unevenly spaced values from
    ''' 1 to 72.
    ''' </summary>
    Private WidthList As New List(Of String)(New String() {"0", "1", "2", "3", "4", "5"})
    Private SizeList As New List(Of String)(New String() {"1", "2", "3", "4", "5", "6", "8", "10", "12", "14", "16", "24", "48", "72"})
    ''' <summary>
    ''' Starts False for each new form.
    ''' </summary>
    Private IsClosing As Boolean = False
    ''' <summary>
    ''' Each form instance gets its own criteria object.
    ''' </summary>
    Private MoreCriteria As New clsMoreCriteria

    ''' <summary>
    ''' The default constructor only builds the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
