' Declares the Windows Forms layout for a calibration dialog and how it is torn down. The dialog
' pairs measured and simulated data: each side has its own table combo box and checked lists of
' stations and parameters, alongside aggregated station and parameter lists, a branch selector
' with new and delete buttons, and load, save and cancel buttons. A nested tab control holds
' EFDC-specific controls: depth and parameter checked lists, four bound combo boxes and a
' weighting-parameter combo box. Context menus supply check-all and check-none, renaming and list
' add and delete commands. The Dispose override releases the designer's component container before
' the base form is disposed.
Imports WRDB.Controls


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in a Finally block, so the form's own cleanup still runs even if
        ' disposing the component container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, not during finalization,
            ' and only if the designer created one. Components such as the tooltip and context
            ' menus are registered in it.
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
    ''' Every control is declared WithEvents, so event handlers in other parts of this partial class
    ''' can bind to it with Handles clauses. Friend access lets other code in the same assembly
    ''' reach the controls directly.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstStationsAgg As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTableMeas As System.Windows.Forms.ComboBox
    Friend WithEvents cboTableSim As System.Windows.Forms.ComboBox
    Friend WithEvents lstParmsAgg As System.Windows.Forms.ListBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkStationsMeas As System.Windows.Forms.CheckedListBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelLength As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents chkParmsMeas As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkStationsSim As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkParmsSim As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblStaMeas As System.Windows.Forms.Label
    Friend WithEvents lblStaSim As System.Windows.Forms.Label
    Friend WithEvents lblParmMeas As System.Windows.Forms.Label
    Friend WithEvents lblParmSim As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDeleteBranch As System.Windows.Forms.Button
    Friend WithEvents btnNewBranch As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tblMeas As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkBuildMeas As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tblSim As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The same context menu type appears three times (mnuChkList, mnuStaList, mnuList), each a
    ''' separate instance. Which controls each is attached to is set wherever the form's layout is
    ''' built.
    ''' </summary>
    Friend WithEvents mnuChkList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCheckNone As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' tabSim is declared with the Dotnetrix TabControl type, unlike tabMain, which uses the
    ''' standard WinForms TabControl. Code that handles both must allow for the two different types.
    ''' </summary>
    Friend WithEvents tabSim As Dotnetrix.Controls.TabControl
    Friend WithEvents tblSimGeneral As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tpEFDC As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkEFDCDepth As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkEFDCParms As System.Windows.Forms.CheckedListBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboEFDCMinI As System.Windows.Forms.ComboBox
    Friend WithEvents cboEFDCMinJ As System.Windows.Forms.ComboBox
    Friend WithEvents cboEFDCMaxJ As System.Windows.Forms.ComboBox
    Friend WithEvents cboEFDCMaxI As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboEFDCWeightingParm As System.Windows.Forms.ComboBox
    Friend WithEvents mnuStaList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRenameSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRenameParm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuListAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkBuildGroups As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuListDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboSeriesOrder As System.Windows.Forms.ComboBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents tblVariables As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnVariables As System.Windows.Forms.Button
    Friend WithEvents txtVariables As System.Windows.Forms.TextBox
    Friend WithEvents tblSegments As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSegments As System.Windows.Forms.Button
    Friend WithEvents txtSegments As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' dgvEFDC is neither WithEvents nor in the Friend control list. Handles clauses cannot bind to
    ''' it, so any event wiring must use AddHandler. It must be assigned before use, since nothing
    ''' here creates it.
    ''' </summary>
    Private dgvEFDC As WRDB.Controls.DGVEditor

    ''' <summary>
    ''' As a Private Const, this text is visible to every part of the partial class frmCalibration.
    ''' Comparisons against it must match the exact spelling and casing "Depth-Independent".
    ''' </summary>
    Private Const DEPTH_AVERAGED As String = "Depth-Independent"

End Class
