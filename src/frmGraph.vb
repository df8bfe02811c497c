Imports WRDB.Data
Imports System.Drawing.Printing

''' <summary>
''' The main Graph Form that manages all aspects of the main menu,
''' the open and selected tables, and the group/tabs.
''' </summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region " Form Declarations "

#End Region

#Region " Private Data "

    ''' <summary>
    '''	Object to track the most recently used file names.
    ''' </summary>
    Friend mru As clsMruStripMenu

#Region " Loading variables "

#End Region

#End Region

#Region " Public Data "

#Region " Table(s) "

    ''' <summary>
    ''' The group of tables that are currently being graphed.
    ''' </summary>
    Friend _OpenTables As New List(Of clsTable)

    ''' <summary>
    '''	Flag to determine if changes have been made so we know to prompt the user during close.
    ''' </summary>
    Friend _IsModified As Boolean

    ''' <summary>
    '''	Flags to keep track of current state.
    ''' </summary>
    Private _IsLoadCancelled, _IsBuildCancelled As Boolean

    ''' <summary>
    '''	The following structure implements multiple lists of data series.
    ''' </summary>
    Friend SeriesLists As structSeriesLists

#End Region

#Region " Printing "

#End Region

    ''' <summary>
    ''' Holds Nothing until assigned, so any use must follow that assignment or check for
    ''' Nothing.
    ''' </summary>
    Private _Axis As clsAxis

    ''' <summary>
    ''' Graph type last chosen from the Graph | Type menu or shown by the active tab.
    ''' </summary>
    Private _GraphType As modGraph.enumGraphType

    ''' <summary>
    ''' When True, output and format changes apply to every graph tab.
    ''' </summary>
    Friend ApplyToAllTabs As Boolean

    ''' <summary>
    ''' Program started when the form closes (an update's install script).
    ''' </summary>
    Friend ShutdownCommandline As String = ""

    ''' <summary>
    ''' Asks whether to save the changes to the graph file before they are lost.
    ''' </summary>
    Friend Function SaveChangesWarning(ByVal FileName As String) As DialogResult
        ' Returns one of three results, Yes, No or Cancel, so a caller has to treat Cancel apart
        ' from No. When FileName is Nothing or empty the question names "this graph"; otherwise
        ' only the last part of the path is shown, so "C:\Graphs\river.grf" appears as
        ' "river.grf". FormCaption supplies the title of the message box, and the question icon is
        ' fixed.
        Return MessageBox.Show(String.Format("Do you want to save the changes to {0}?", If(String.IsNullOrEmpty(FileName), "this graph", IO.Path.GetFileName(FileName))), FormCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' The open calibration table of this name, or Nothing.
    ''' </summary>
    Friend Function CalibrationTable(ByVal Name As String) As clsTable
        ' Reads the OpenTables property, not the _OpenTables field. FirstOrDefault walks the list
        ' in order and stops at the first match, so with two calibration tables of the same name
        ' the earlier one wins, and with no match the result is Nothing. AndAlso short-circuits,
        ' so t.Calibration is read only for tables whose type is Calibration, and other tables are
        ' never asked for it. The name test uses the VB = operator, so whether case matters
        ' follows the Option Compare setting in force.
        Return OpenTables.FirstOrDefault(Function(t) t.TableType = clsTable.enumTableType.Calibration AndAlso t.Calibration.Name = Name)
    End Function

    ''' <summary>
    ''' Looks for a newer setup file of the program at the update location set in the options (a folder or web address)
    ''' and offers it; when it is taken, the form closes and ShutdownCommandline runs the install script.
    ''' </summary>
    Friend Function UpdatesInstalled(ByVal ShowIsUpdatedMsg As Boolean) As Boolean
        ' Used twice: as the address given to clsUpdates and as the default that GetSetting
        ' returns when no UpdateLocation value is stored, so changing it changes both.
        Const WebSite As String = "https://www.vendor.example"
        ' The program is identified to clsUpdates by the assembly name read at run time, not by a
        ' fixed string.
        Dim Updates As New clsUpdates(My.Application.Info.AssemblyName, WebSite)
        ' Progress reports go to WriteProgress with this form as the target. CInt narrows both
        ' counts to Integer and rounds any fraction to the nearest whole number, with halves going
        ' to the even one, so 2.5 becomes 2. A value beyond the Integer range raises
        ' OverflowException. Text passes through unchanged.
        AddHandler Updates.Progress, Sub(Value, MaxValue, Text) WriteProgress(Me, CInt(Value), CInt(MaxValue), Text)
        ' On completion WriteProgress gets only the form, with no counts or text. Both handlers
        ' are lambdas that capture Me, are attached to the local Updates object and are never
        ' detached here.
        AddHandler Updates.ProgressComplete, Sub() WriteProgress(Me)
        ' The location is read through GetSetting under the REGAPP application name, section
        ' General, key UpdateLocation, and falls back to WebSite when no value is stored.
        ' ShowIsUpdatedMsg and ShutdownCommandline are handed on, and this method never assigns
        ' ShutdownCommandline itself. A False result returns at once and leaves the form open.
        If Not Updates.UpdatesInstalled(GetSetting(REGAPP, "General", "UpdateLocation", WebSite), ShowIsUpdatedMsg, ShutdownCommandline) Then Return False
        ' Close raises FormClosing, where a handler can cancel the close. The method returns True
        ' either way, so True means an update was taken, not that the form has closed.
        Close()
        Return True
    End Function

#End Region

#Region " Windows Generated Code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Windows Forms designer maintains these declarations and may rewrite them when the
    ''' form is edited, so add, rename or remove controls through the designer. Each field is
    ''' Friend, so any code in the assembly can read or replace these controls. Each is also
    ''' WithEvents, so any Handles clause naming a field stops compiling if that field is
    ''' renamed or loses WithEvents.
    ''' </summary>
    Friend WithEvents mnuMain As WRDB.Controls.MenuStripEx
    ''' <summary>
    ''' Some fields spell the type out as System.Windows.Forms.ToolStripMenuItem and later ones
    ''' write only ToolStripMenuItem. Both name the same class. This file's own Imports list does
    ''' not include System.Windows.Forms, so the short spellings resolve through a project-wide
    ''' import.
    ''' </summary>
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators carry no command, yet each has its own field. That field lets code show or hide a
    ''' separator together with the items beside it.
    ''' </summary>
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileSaveGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewZoomPrev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewLegend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsManage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpWhatsThis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbMain As WRDB.Controls.ToolStripEx
    ''' <summary>
    ''' Toolbar buttons such as tbOpen sit beside menu items with matching names, but each is a
    ''' separate object that raises its own Click. A command offered in both places runs only where
    ''' each sender is handled, for example by naming both in one Handles clause. Enabled and
    ''' Checked states are not shared between the two either.
    ''' </summary>
    Friend WithEvents tbOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPrint As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' VB identifiers ignore case, so toolStripSeparator6 here and any field named
    ''' ToolStripSeparator6 would be the same name and clash. The same holds for sep10 and sep11
    ''' against any Sep10 or Sep11.
    ''' </summary>
    Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewZoomAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewAnimate As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Five speed items follow here, and mnuAnimateTurbo and mnuAnimateTurbox2 are declared near
    ''' the end. The speed items named SlowestToolStripMenuItem through FastestToolStripMenuItem are
    ''' other objects, so a checked speed shown in one list appears in the other only if code copies
    ''' it.
    ''' </summary>
    Friend WithEvents mnuViewAnimateSpeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnimateSlowest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnimateSlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnimateMedium As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnimateFast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnimateFastest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraph As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' TimeSeries, Longitudinal and Depth are joined by Width, Scatter, Histogram, Probability and
    ''' FlowDuration declared later. Each of these eight mnuGraph items has a tbGraph field with the
    ''' same suffix, again a separate object with its own events and state.
    ''' </summary>
    Friend WithEvents mnuGraphType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTimeSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphLongitudinal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphDepth As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Twenty-one mnuGraphTR items follow. Their suffixes are only field names, and the span or
    ''' value each item stands for is not recorded in these declarations.
    ''' </summary>
    Friend WithEvents mnuGraphTimeRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR4Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR12Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR1Dy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR3Dy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR1Wk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR2Wk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR1Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR2Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR3Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR6Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR1Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR2Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR3Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR5Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR10Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR20Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR30Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR40Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR50Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR75Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR100Yr As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Thirteen mnuGraphRM items follow the date and window items. A ToolStripMenuItem never
    ''' unchecks its siblings by itself, even with CheckOnClick, so any one-choice-only behaviour in
    ''' these lists comes from code alone.
    ''' </summary>
    Friend WithEvents mnuGraphRMileRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphDateTime As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Eighteen mnuGraphTW items follow, from mnuGraphTW0Mn to mnuGraphTWAll, and mnuGraphTWBMD,
    ''' declared near the end, shares the prefix.
    ''' </summary>
    Friend WithEvents mnuGraphTimeWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM250 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM500 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW0Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW5Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW15Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW30Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW2Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW6Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW12Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Dy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW3Dy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Wk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW2Wk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW3Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW6Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTWAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcConst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSubtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcMovingAvg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDailyAvg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileOpenLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRecent As ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripProgressBar's Value must lie between its Minimum and Maximum, and setting it
    ''' outside that range throws ArgumentOutOfRangeException. Progress updates therefore have to
    ''' set Maximum before a Value that needs it, or clamp the value.
    ''' </summary>
    Friend WithEvents statusMain As System.Windows.Forms.StatusStrip
    Friend WithEvents Statusbar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tbWhatsThis As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A TabPage's ImageIndex or ImageKey points into the ImageList given to its tab control, so
    ''' reordering or removing images here changes which picture a tab shows.
    ''' </summary>
    Friend WithEvents ilTabGraph As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Every item prefixed mnuTabGraph has a twin prefixed mnuTab declared further down: Add, Copy,
    ''' Remove, RemoveAllButThis, RemoveAll, Rename, Move with its four Beg, Left, Right and End
    ''' items, and ApplyAll. Twins are distinct objects with their own Click events and Checked
    ''' states.
    ''' </summary>
    Friend WithEvents mnuTabGraph As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTabGraphAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbOpenLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbSeries As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbDateTime As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAnim As WRDB.Controls.ToolStripEx
    Friend WithEvents tbAnimEnd As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Pressing a ToolStripDropDownButton opens its drop-down. A choice made there is reported by
    ''' the chosen item's Click and by the button's DropDownItemClicked event.
    ''' </summary>
    Friend WithEvents tbGraphType As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbGraphTimeSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphLongitudinal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphDepth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbAnimNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAnimPlay As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAnimPause As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAnimPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAnimBeg As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbTimeRange As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbRMileRange As System.Windows.Forms.ToolStripDropDownButton
    ''' <summary>
    ''' These generic names say nothing about what each item does. Their numbers are not contiguous
    ''' and some are declared out of order, so a numeral gives neither position nor count. The text,
    ''' tag or parent of an item is what tells them apart, and none of that appears in these
    ''' declarations.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbTimeWindow As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem45 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem46 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem48 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem51 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem52 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A TrackBar's Value must stay between Minimum and Maximum, and setting it outside throws
    ''' ArgumentOutOfRangeException. Scroll is raised when the user moves the slider, while
    ''' ValueChanged is raised for changes made by code as well.
    ''' </summary>
    Friend WithEvents trkAnim As System.Windows.Forms.TrackBar
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' mnuToolbarMain, Text, Status, Anim and Tabs have twins with the same suffixes prefixed
    ''' mnuTb, declared with the mnuToolbars context menu. Each pair is two objects, so a check
    ''' toggled on one does not reach the other unless code copies it.
    ''' </summary>
    Friend WithEvents mnuViewToolbars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarAnim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbOpenGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuGraphPlotVersus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphPlotRM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphPlotSeg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbPlotVersus As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbPlotVsRM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbPlotVsSeg As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolTip and HelpProvider1 are extender components. They attach per-control values, such as a
    ''' tip or a help string, through calls like SetToolTip and SetHelpString rather than through
    ''' fields on each control. ToolStrip items do not use ToolTip and show their own ToolTipText
    ''' instead.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tbAnimSpeed As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SlowestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MediumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FastestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphRemoveAllButThis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpEMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTabGraphRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphMoveBeg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphMoveLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphMoveRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphMoveEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewTabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTabGraphApplyAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabRemoveAllButThis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTabRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabMoveBeg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabMoveLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabMoveRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabMoveEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTabApplyAll As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The mnuDraw items and the tbDraw items carry matching suffixes: Arrow, Line, Box, Ellipse,
    ''' Textbox, DeleteAll, HideAll, ShowAll, Color and Width. Each pair is again two separate
    ''' objects.
    ''' </summary>
    Friend WithEvents mnuDraw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrawArrow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrawLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrawBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrawEllipse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrawTextbox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDrawDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrawHideAll As ToolStripMenuItem
    Friend WithEvents mnuDrawShowAll As ToolStripMenuItem
    Friend WithEvents mnuToolbars As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTbMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbAnim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbDraw As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbDrawArrow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawEllipse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawTextbox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawHideAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawShowAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbAnimClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileSaveGroupAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbZoomLimits As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuViewZoomLimits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileArchive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewZoomMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphRemoveAll As ToolStripMenuItem
    Friend WithEvents mnuViewGridlines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphScatter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphHistogram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphProbability As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphScatter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphHistogram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphProbability As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDrawColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbStats As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuGraphFlowDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphFlowDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents splitMain As WRDB.Controls.CollapsibleSplitter
    Friend WithEvents splitProperties As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' In a CheckedListBox the ItemCheck event is raised before the item's check state changes.
    ''' Inside that handler CheckedItems still shows the old state, and e.NewValue holds the new
    ''' one.
    ''' </summary>
    Friend WithEvents lstSeries As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' tabProperties is a Dotnetrix TabControl and TabGraph a WRDB.Controls.TabControlEx, whereas
    ''' TabPage2, TabPage4, TabPage5 and Axes are ordinary Windows Forms TabPage objects.
    ''' </summary>
    Friend WithEvents tabProperties As Dotnetrix.Controls.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A PropertyGrid edits the object held in its SelectedObject directly through that object's
    ''' public properties. A change typed into the grid is therefore already applied when
    ''' PropertyValueChanged is raised. pgGraphOptions and pgAxes behave the same way.
    ''' </summary>
    Friend WithEvents pgSeries As System.Windows.Forms.PropertyGrid
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents pgGraphOptions As System.Windows.Forms.PropertyGrid
    Friend WithEvents mnuFileMovie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuildMultiSP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuildMultiP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuildSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbNewGroup As ToolStripButton
    Friend WithEvents tbAnimAvi As ToolStripButton
    Friend WithEvents mnuGraphIntervals As ToolStripMenuItem
    Friend WithEvents tbIntervals As ToolStripButton
    Friend WithEvents mnuViewProperties As ToolStripMenuItem
    Friend WithEvents Axes As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    ''' <summary>
    ''' SelectedIndexChanged is raised both for user picks and when code sets SelectedIndex, and
    ''' SelectedIndex is -1 while nothing is selected. Code that fills cboAxis and cboAxisIndex can
    ''' therefore raise events for in-between states.
    ''' </summary>
    Friend WithEvents cboAxis As ComboBox
    Friend WithEvents cboAxisIndex As ComboBox
    Friend WithEvents pgAxes As PropertyGrid
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btnRemove As Button
    Friend WithEvents btnManage As Button
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents mnuCustomize As ToolStripMenuItem
    Friend WithEvents tbSaveAs As ToolStripButton
    Friend WithEvents tbReplace As ToolStripButton
    Friend WithEvents tbImage As ToolStripButton
    Friend WithEvents tbMovie As ToolStripButton
    Friend WithEvents tbArchive As ToolStripButton
    Friend WithEvents tbPageSetup As ToolStripButton
    Friend WithEvents tbGridlines As ToolStripButton
    Friend WithEvents tbLegend As ToolStripButton
    Friend WithEvents mnuHelpUpdates As ToolStripMenuItem
    Friend WithEvents mnuToolsAnnotate As ToolStripMenuItem
    Friend WithEvents mnuToolsAnnotateTitles As ToolStripMenuItem
    Friend WithEvents mnuToolsAnnotateStats As ToolStripMenuItem
    Friend WithEvents mnuToolsAnnotateLimits As ToolStripMenuItem
    Friend WithEvents mnuViewRefresh As ToolStripMenuItem
    Friend WithEvents mnuFileData As ToolStripMenuItem
    Friend WithEvents mnuFileOpen As ToolStripMenuItem
    Friend WithEvents mnuFileOpenTable As ToolStripMenuItem
    Friend WithEvents mnuFileClose As ToolStripMenuItem
    Friend WithEvents mnuFileReplace As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents mnuFileOpenExternal As ToolStripMenuItem
    Friend WithEvents mnuFileCalibration As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents tbCalib As ToolStripButton
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents mnuToolsBuildCalib As ToolStripMenuItem
    Friend WithEvents tbTabs As ToolStripDropDownButton
    ''' <summary>
    ''' Unlike the numbered separators, this one has its own name next to mnuToolsGIS, so code can
    ''' reach it together with those items.
    ''' </summary>
    Friend WithEvents sepToolsGIS As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsGIS As ToolStripMenuItem
    Friend WithEvents tbGIS As ToolStripButton
    Friend WithEvents tbExtData As ToolStripButton
    Friend WithEvents tbBuild As ToolStripDropDownButton
    Friend WithEvents tbBuildSingle As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents tbBuildMultiSP As ToolStripMenuItem
    Friend WithEvents tbBuildMultiP As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents tbBuildCalib As ToolStripMenuItem
    Friend WithEvents mnuViewRefreshSave As ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripSplitButton raises ButtonClick for its main face and opens its list only from the
    ''' arrow. The face and tbRefreshAll are separate click sources, even if they lead to the same
    ''' action.
    ''' </summary>
    Friend WithEvents tbRefresh As ToolStripSplitButton
    Friend WithEvents tbRefreshAll As ToolStripMenuItem
    Friend WithEvents tbRefreshSave As ToolStripMenuItem
    Friend WithEvents mnuToolsPaste As ToolStripMenuItem
    Friend WithEvents tbPaste As ToolStripButton
    Friend WithEvents mnuAnimateTurbo As ToolStripMenuItem
    Friend WithEvents mnuAnimateTurbox2 As ToolStripMenuItem
    ''' <summary>
    ''' ToolStripMenuItem54 is declared before ToolStripMenuItem53, which the language allows, since
    ''' field order here has no effect.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem54 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem53 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As ToolStripSeparator
    Friend WithEvents mnuToolsBMDUtil As ToolStripMenuItem
    Friend WithEvents mnuGraphTWBMD As ToolStripMenuItem
    Friend WithEvents IrregularBMDToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A TableLayoutPanel places each child by row and column cell rather than by its Location.
    ''' Moving a control inside it means changing its cell, not its coordinates.
    ''' </summary>
    Friend WithEvents tblAnim As TableLayoutPanel
    Friend WithEvents mnuDrawWidth As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents tbDrawColor As ToolStripMenuItem
    Friend WithEvents tbDrawWidth As ToolStripMenuItem
    Friend WithEvents mnuGraphPlotDist As ToolStripMenuItem
    Friend WithEvents tbPlotVsDist As ToolStripMenuItem
    Friend WithEvents TabGraph As WRDB.Controls.TabControlEx
    Friend WithEvents mnuToolbarTabs As ToolStripMenuItem
    Friend WithEvents mnuTbTabs As ToolStripMenuItem
    ''' <summary>
    ''' There are seven mnuGraphAP items, with mnuGraphAPSecond declared last. The
    ''' tbAggregationPeriod drop-down has seven generically named items of its own, and nothing in
    ''' the names pairs one list with the other.
    ''' </summary>
    Friend WithEvents mnuGraphAggregationPeriod As ToolStripMenuItem
    Friend WithEvents mnuGraphAPNone As ToolStripMenuItem
    Friend WithEvents mnuGraphAPHour As ToolStripMenuItem
    Friend WithEvents mnuGraphAPDay As ToolStripMenuItem
    Friend WithEvents mnuGraphAPWeek As ToolStripMenuItem
    Friend WithEvents mnuGraphAPMonth As ToolStripMenuItem
    Friend WithEvents mnuGraphAPYear As ToolStripMenuItem
    Friend WithEvents tbAggregationPeriod As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem55 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem60 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem64 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem66 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem68 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem71 As ToolStripMenuItem
    ''' <summary>
    ''' Declared after the rest of its list. The order in which items appear comes from the parent's
    ''' DropDownItems collection, not from the order of these fields, so an item added last can
    ''' still be shown first.
    ''' </summary>
    Friend WithEvents mnuGraphAPSecond As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem56 As ToolStripMenuItem

#End Region

End Class
