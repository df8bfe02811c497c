Partial Class frmSeries
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnTop As System.Windows.Forms.Button
    Friend WithEvents btnBottom As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents lblRefreshing As System.Windows.Forms.Label
    Friend WithEvents mnuBuild As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuToolsBuildSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsBuildMultiSP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuildMultiP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBuild As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsBuildCalibrate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFiles As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilesClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilesCalibManage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCriteria As System.Windows.Forms.Button
    Friend WithEvents mnuCalcScatterOneToOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuildCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDuplicate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsBuildPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnStations As System.Windows.Forms.Button
    Friend WithEvents btnPCodes As System.Windows.Forms.Button
    Friend WithEvents mnuSelect As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGIS As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtStations As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtPCodes As System.Windows.Forms.TextBox
    Friend WithEvents mnuFilesCalibTabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilesCalibRpt As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents dgvSeries As WRDB.Controls.DGVEditor
End Class
