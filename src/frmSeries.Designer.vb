Partial Class frmSeries
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeries))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCriteria = New System.Windows.Forms.Button()
        Me.lstPCodes = New System.Windows.Forms.ListBox()
        Me.mnuSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnPCodes = New System.Windows.Forms.Button()
        Me.txtPCodes = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.txtStations = New System.Windows.Forms.TextBox()
        Me.btnStations = New System.Windows.Forms.Button()
        Me.lstStations = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnFileClose = New System.Windows.Forms.Button()
        Me.btnFileOpen = New WRDB.Controls.SplitButton()
        Me.mnuOpen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.mnuFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilesClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilesCalibTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilesCalibManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilesCalibRpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSeries = New System.Windows.Forms.Label()
        Me.btnAddLeft = New WRDB.Controls.SplitButton()
        Me.mnuAdd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddExisting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAddRight = New WRDB.Controls.SplitButton()
        Me.frameSeries = New System.Windows.Forms.GroupBox()
        Me.lblRefreshing = New System.Windows.Forms.Label()
        Me.btnBottom = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnTop = New System.Windows.Forms.Button()
        Me.dgSeries = New System.Windows.Forms.DataGridView()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSeriesSelect = New System.Windows.Forms.Button()
        Me.btnSeriesRemove = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.mnuCalc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCalcConst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcPCodeLimit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcMovingAvg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDailyAvgMinMax = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSepAdjust = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSepAdd = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSubtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterOneToOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterLinear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterPower = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterExponential = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbLogNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbLogPearson = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cboGraphType = New System.Windows.Forms.ComboBox()
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuBuild = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuToolsBuildSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildMultiP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildCalibrate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.mnuSelect.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.mnuOpen.SuspendLayout()
        Me.mnuFiles.SuspendLayout()
        Me.mnuAdd.SuspendLayout()
        Me.frameSeries.SuspendLayout()
        CType(Me.dgSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.mnuCalc.SuspendLayout()
        Me.mnuBuild.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(742, 225)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Available Data for New Series"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel7, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSeries, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddLeft, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddRight, 3, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(736, 203)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnCriteria, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lstPCodes, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel8, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(455, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel2, 3)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(180, 197)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'btnCriteria
        '
        Me.btnCriteria.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnCriteria, "When this button is clicked, you will be able to specify addition selection criter" &
        "ia for graphing.")
        Me.btnCriteria.Location = New System.Drawing.Point(3, 167)
        Me.btnCriteria.Name = "btnCriteria"
        Me.HelpProvider1.SetShowHelp(Me.btnCriteria, True)
        Me.btnCriteria.Size = New System.Drawing.Size(174, 27)
        Me.btnCriteria.TabIndex = 3
        Me.btnCriteria.Text = "&More Criteria..."
        Me.btnCriteria.UseVisualStyleBackColor = True
        Me.btnCriteria.Visible = False
        '
        'lstPCodes
        '
        Me.lstPCodes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstPCodes.ContextMenuStrip = Me.mnuSelect
        Me.lstPCodes.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstPCodes, "This is a list of all PCodes in the selected table having the station IDs selected" &
        " to the left.")
        Me.lstPCodes.HorizontalScrollbar = True
        Me.lstPCodes.IntegralHeight = False
        Me.lstPCodes.ItemHeight = 15
        Me.lstPCodes.Location = New System.Drawing.Point(3, 51)
        Me.lstPCodes.Name = "lstPCodes"
        Me.lstPCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstPCodes, True)
        Me.lstPCodes.Size = New System.Drawing.Size(174, 110)
        Me.lstPCodes.TabIndex = 2
        '
        'mnuSelect
        '
        Me.mnuSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilter, Me.mnuSelectAll})
        Me.mnuSelect.Name = "ContextMenuStrip1"
        Me.mnuSelect.Size = New System.Drawing.Size(144, 48)
        '
        'mnuFilter
        '
        Me.mnuFilter.Image = My.Resources.Resources.Filter2HS
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.Size = New System.Drawing.Size(143, 22)
        Me.mnuFilter.Text = "Apply Filter..."
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Image = My.Resources.Resources.BtnSelectAllHS
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(143, 22)
        Me.mnuSelectAll.Text = "Select All"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(55, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Parameters:"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.btnPCodes, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtPCodes, 0, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 15)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(180, 33)
        Me.TableLayoutPanel8.TabIndex = 1
        '
        'btnPCodes
        '
        Me.btnPCodes.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPCodes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnPCodes, "Advanced filter based on available metadata; click button and use filter form")
        Me.btnPCodes.Image = My.Resources.Resources.Filter2HS
        Me.btnPCodes.Location = New System.Drawing.Point(148, 3)
        Me.btnPCodes.Name = "btnPCodes"
        Me.HelpProvider1.SetShowHelp(Me.btnPCodes, True)
        Me.btnPCodes.Size = New System.Drawing.Size(29, 27)
        Me.btnPCodes.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnPCodes, "Advanced filter based on available metadata")
        Me.btnPCodes.UseVisualStyleBackColor = True
        '
        'txtPCodes
        '
        Me.txtPCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtPCodes, "Simple filter based on name; type the portion of the name and the list will automa" &
        "tically be filtered (case ignored)")
        Me.txtPCodes.Location = New System.Drawing.Point(3, 5)
        Me.txtPCodes.Name = "txtPCodes"
        Me.HelpProvider1.SetShowHelp(Me.txtPCodes, True)
        Me.txtPCodes.Size = New System.Drawing.Size(139, 23)
        Me.txtPCodes.TabIndex = 0
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel5, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lstStations, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(216, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel7, 3)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(233, 197)
        Me.TableLayoutPanel7.TabIndex = 2
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboBranch, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 164)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(233, 33)
        Me.TableLayoutPanel5.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "&Branch:"
        '
        'cboBranch
        '
        Me.cboBranch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboBranch, "This is a list of branches found in the selected data table (only if you have sele" &
        "cted the table from an existing WRDB project).")
        Me.cboBranch.Location = New System.Drawing.Point(56, 5)
        Me.cboBranch.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cboBranch.Name = "cboBranch"
        Me.HelpProvider1.SetShowHelp(Me.cboBranch, True)
        Me.cboBranch.Size = New System.Drawing.Size(174, 23)
        Me.cboBranch.TabIndex = 1
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.btnGIS, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtStations, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnStations, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 15)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(233, 33)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'btnGIS
        '
        Me.btnGIS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGIS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnGIS, "Click this button to open the GIS form and select multiple stations on the map")
        Me.btnGIS.Image = My.Resources.Resources.SearchWebHS
        Me.btnGIS.Location = New System.Drawing.Point(201, 3)
        Me.btnGIS.Name = "btnGIS"
        Me.HelpProvider1.SetShowHelp(Me.btnGIS, True)
        Me.btnGIS.Size = New System.Drawing.Size(29, 27)
        Me.btnGIS.TabIndex = 2
        Me.btnGIS.UseVisualStyleBackColor = True
        Me.btnGIS.Visible = False
        '
        'txtStations
        '
        Me.txtStations.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtStations, "Simple filter based on name; type the portion of the name and the list will automa" &
        "tically be filtered (case ignored)")
        Me.txtStations.Location = New System.Drawing.Point(3, 5)
        Me.txtStations.Name = "txtStations"
        Me.HelpProvider1.SetShowHelp(Me.txtStations, True)
        Me.txtStations.Size = New System.Drawing.Size(157, 23)
        Me.txtStations.TabIndex = 0
        '
        'btnStations
        '
        Me.btnStations.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnStations.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnStations, "Advanced filter based on available metadata; click button and use filter form")
        Me.btnStations.Image = My.Resources.Resources.Filter2HS
        Me.btnStations.Location = New System.Drawing.Point(166, 3)
        Me.btnStations.Name = "btnStations"
        Me.HelpProvider1.SetShowHelp(Me.btnStations, True)
        Me.btnStations.Size = New System.Drawing.Size(29, 27)
        Me.btnStations.TabIndex = 1
        Me.btnStations.UseVisualStyleBackColor = True
        '
        'lstStations
        '
        Me.lstStations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstStations.ContextMenuStrip = Me.mnuSelect
        Me.lstStations.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstStations, "This is a list of stations found in the selected data table.")
        Me.lstStations.HorizontalScrollbar = True
        Me.lstStations.IntegralHeight = False
        Me.lstStations.ItemHeight = 15
        Me.lstStations.Location = New System.Drawing.Point(3, 51)
        Me.lstStations.Name = "lstStations"
        Me.lstStations.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstStations, True)
        Me.lstStations.Size = New System.Drawing.Size(227, 110)
        Me.lstStations.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(90, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Stations:"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.btnFileClose, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnFileOpen, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lstFiles, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel4, 3)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(207, 197)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'btnFileClose
        '
        Me.btnFileClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnFileClose, "Close the selected tables")
        Me.btnFileClose.Location = New System.Drawing.Point(132, 18)
        Me.btnFileClose.Name = "btnFileClose"
        Me.HelpProvider1.SetShowHelp(Me.btnFileClose, True)
        Me.btnFileClose.Size = New System.Drawing.Size(72, 27)
        Me.btnFileClose.TabIndex = 2
        Me.btnFileClose.Text = "&Close"
        Me.btnFileClose.UseVisualStyleBackColor = True
        '
        'btnFileOpen
        '
        Me.btnFileOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFileOpen.AutoSize = True
        Me.btnFileOpen.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnFileOpen, "Select a file or table to open (click the down arrow to select whether you want t" &
        "o select a data file or WRDB or other database table)")
        Me.btnFileOpen.Location = New System.Drawing.Point(66, 19)
        Me.btnFileOpen.Name = "btnFileOpen"
        Me.HelpProvider1.SetShowHelp(Me.btnFileOpen, True)
        Me.btnFileOpen.Size = New System.Drawing.Size(60, 25)
        Me.btnFileOpen.SplitMenu = Nothing
        Me.btnFileOpen.SplitMenuStrip = Me.mnuOpen
        Me.btnFileOpen.TabIndex = 1
        Me.btnFileOpen.Text = "&Open"
        Me.btnFileOpen.UseVisualStyleBackColor = True
        '
        'mnuOpen
        '
        Me.mnuOpen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenFile, Me.mnuOpenTable})
        Me.mnuOpen.Name = "ContextMenuStrip1"
        Me.mnuOpen.Size = New System.Drawing.Size(144, 48)
        '
        'mnuOpenFile
        '
        Me.mnuOpenFile.Image = My.Resources.Resources.Open
        Me.mnuOpenFile.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOpenFile.Name = "mnuOpenFile"
        Me.mnuOpenFile.Size = New System.Drawing.Size(143, 22)
        Me.mnuOpenFile.Text = "Open File..."
        Me.mnuOpenFile.ToolTipText = "Open an existing data file; cannot be displayed on profile graph"
        '
        'mnuOpenTable
        '
        Me.mnuOpenTable.Image = My.Resources.Resources.OpenTable
        Me.mnuOpenTable.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOpenTable.Name = "mnuOpenTable"
        Me.mnuOpenTable.Size = New System.Drawing.Size(143, 22)
        Me.mnuOpenTable.Text = "Open Table..."
        Me.mnuOpenTable.ToolTipText = "Open an existing WRDB or other table or data file using advanced form"
        '
        'lstFiles
        '
        Me.lstFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.lstFiles, 3)
        Me.lstFiles.ContextMenuStrip = Me.mnuFiles
        Me.lstFiles.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstFiles, "This is a list of all previously loaded data tables")
        Me.lstFiles.HorizontalScrollbar = True
        Me.lstFiles.IntegralHeight = False
        Me.lstFiles.ItemHeight = 15
        Me.lstFiles.Location = New System.Drawing.Point(3, 51)
        Me.lstFiles.Name = "lstFiles"
        Me.HelpProvider1.SetShowHelp(Me.lstFiles, True)
        Me.lstFiles.Size = New System.Drawing.Size(201, 143)
        Me.lstFiles.TabIndex = 3
        '
        'mnuFiles
        '
        Me.mnuFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilesClose, Me.mnuFilesCalibTabs, Me.mnuFilesCalibManage, Me.mnuFilesCalibRpt})
        Me.mnuFiles.Name = "mnuFiles"
        Me.mnuFiles.ShowImageMargin = False
        Me.mnuFiles.Size = New System.Drawing.Size(228, 92)
        '
        'mnuFilesClose
        '
        Me.mnuFilesClose.Name = "mnuFilesClose"
        Me.mnuFilesClose.Size = New System.Drawing.Size(227, 22)
        Me.mnuFilesClose.Text = "Close"
        Me.mnuFilesClose.ToolTipText = "Close selected table"
        '
        'mnuFilesCalibTabs
        '
        Me.mnuFilesCalibTabs.Name = "mnuFilesCalibTabs"
        Me.mnuFilesCalibTabs.Size = New System.Drawing.Size(227, 22)
        Me.mnuFilesCalibTabs.Text = "Calibration Tabs && Layouts..."
        '
        'mnuFilesCalibManage
        '
        Me.mnuFilesCalibManage.Name = "mnuFilesCalibManage"
        Me.mnuFilesCalibManage.Size = New System.Drawing.Size(227, 22)
        Me.mnuFilesCalibManage.Text = "Manage Calibration Dataset..."
        '
        'mnuFilesCalibRpt
        '
        Me.mnuFilesCalibRpt.Name = "mnuFilesCalibRpt"
        Me.mnuFilesCalibRpt.Size = New System.Drawing.Size(227, 22)
        Me.mnuFilesCalibRpt.Text = "Run Calibration Statistics Report..."
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(66, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Open Tables:"
        '
        'lblSeries
        '
        Me.lblSeries.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSeries.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpString(Me.lblSeries, "This is equal to the number of stations selected times the number of PCodes selec" &
        "ted.")
        Me.lblSeries.Location = New System.Drawing.Point(641, 20)
        Me.lblSeries.Name = "lblSeries"
        Me.HelpProvider1.SetShowHelp(Me.lblSeries, True)
        Me.lblSeries.Size = New System.Drawing.Size(92, 38)
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "0 Series Selected"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAddLeft
        '
        Me.btnAddLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddLeft.AutoSize = True
        Me.btnAddLeft.ContextMenuStrip = Me.mnuAdd
        Me.HelpProvider1.SetHelpString(Me.btnAddLeft, "Add all selected stations and PCodes as separate series to the left axis (the axi" &
        "s number 1-5 can be manually or automatically be assigned by clicking the down a" &
        "rrow).")
        Me.btnAddLeft.Image = My.Resources.Resources.GoToPrevious
        Me.btnAddLeft.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAddLeft.Location = New System.Drawing.Point(646, 82)
        Me.btnAddLeft.Name = "btnAddLeft"
        Me.HelpProvider1.SetShowHelp(Me.btnAddLeft, True)
        Me.btnAddLeft.Size = New System.Drawing.Size(81, 56)
        Me.btnAddLeft.SplitMenu = Nothing
        Me.btnAddLeft.SplitMenuStrip = Me.mnuAdd
        Me.btnAddLeft.TabIndex = 4
        Me.btnAddLeft.Text = "  Add to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "&Left Axis  "
        Me.btnAddLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnAddLeft.UseVisualStyleBackColor = True
        '
        'mnuAdd
        '
        Me.mnuAdd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddExisting, Me.mnuAddCreate})
        Me.mnuAdd.Name = "ContextMenuStrip1"
        Me.mnuAdd.ShowImageMargin = False
        Me.mnuAdd.Size = New System.Drawing.Size(145, 48)
        '
        'mnuAddExisting
        '
        Me.mnuAddExisting.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.mnuAddExisting.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuAddExisting.Name = "mnuAddExisting"
        Me.mnuAddExisting.Size = New System.Drawing.Size(144, 22)
        Me.mnuAddExisting.Text = "Use &Existing Axis"
        Me.mnuAddExisting.ToolTipText = "Will add series to an existing axis," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "even if the PCodes are di" &
    "fferent"
        '
        'mnuAddCreate
        '
        Me.mnuAddCreate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuAddCreate.Name = "mnuAddCreate"
        Me.mnuAddCreate.Size = New System.Drawing.Size(144, 22)
        Me.mnuAddCreate.Text = "Create &New Axis"
        Me.mnuAddCreate.ToolTipText = "Will automatically create a new axis (up to five)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "unless the PCode is ide" &
    "ntical to one used on an" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "existing axis"
        '
        'btnAddRight
        '
        Me.btnAddRight.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddRight.AutoSize = True
        Me.btnAddRight.ContextMenuStrip = Me.mnuAdd
        Me.HelpProvider1.SetHelpString(Me.btnAddRight, "Add all selected stations and PCodes as separate series to the right axis (the axi" &
        "s number 1-5 can be manually or automatically be assigned by clicking the down a" &
        "rrow).")
        Me.btnAddRight.Image = My.Resources.Resources.GoToNextHS
        Me.btnAddRight.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAddRight.Location = New System.Drawing.Point(645, 144)
        Me.btnAddRight.Name = "btnAddRight"
        Me.HelpProvider1.SetShowHelp(Me.btnAddRight, True)
        Me.btnAddRight.Size = New System.Drawing.Size(83, 56)
        Me.btnAddRight.SplitMenu = Nothing
        Me.btnAddRight.SplitMenuStrip = Me.mnuAdd
        Me.btnAddRight.TabIndex = 5
        Me.btnAddRight.Text = "   Add to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "&Right Axis"
        Me.btnAddRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnAddRight.UseVisualStyleBackColor = True
        '
        'frameSeries
        '
        Me.frameSeries.Controls.Add(Me.lblRefreshing)
        Me.frameSeries.Controls.Add(Me.btnBottom)
        Me.frameSeries.Controls.Add(Me.btnDown)
        Me.frameSeries.Controls.Add(Me.btnUp)
        Me.frameSeries.Controls.Add(Me.btnTop)
        Me.frameSeries.Controls.Add(Me.dgSeries)
        Me.frameSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frameSeries.Location = New System.Drawing.Point(0, 0)
        Me.frameSeries.Name = "frameSeries"
        Me.frameSeries.Size = New System.Drawing.Size(742, 153)
        Me.frameSeries.TabIndex = 0
        Me.frameSeries.TabStop = False
        Me.frameSeries.Text = "Series Currently in &Graph"
        '
        'lblRefreshing
        '
        Me.lblRefreshing.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRefreshing.AutoSize = True
        Me.lblRefreshing.Location = New System.Drawing.Point(247, 71)
        Me.lblRefreshing.Name = "lblRefreshing"
        Me.lblRefreshing.Size = New System.Drawing.Size(196, 15)
        Me.lblRefreshing.TabIndex = 4
        Me.lblRefreshing.Text = "Please stand by; refreshing display..."
        Me.lblRefreshing.Visible = False
        '
        'btnBottom
        '
        Me.btnBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnBottom, "Move selected series to bottom of list (and in front of all other series); series " &
        "at the bottom of the list are plotted first and thus appear on top of series bel" &
        "ow.")
        Me.btnBottom.Image = My.Resources.Resources.gotolastmsg
        Me.btnBottom.Location = New System.Drawing.Point(709, 99)
        Me.btnBottom.Name = "btnBottom"
        Me.HelpProvider1.SetShowHelp(Me.btnBottom, True)
        Me.btnBottom.Size = New System.Drawing.Size(26, 25)
        Me.btnBottom.TabIndex = 5
        Me.btnBottom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnBottom, "Bring to front (bottom of list)")
        Me.btnBottom.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnDown, "Move selected series down in list (and in front of the series below); series at t" &
        "he bottom of the list are plotted first and thus appear on top of series below.")
        Me.btnDown.Image = My.Resources.Resources.gotonextmsg
        Me.btnDown.Location = New System.Drawing.Point(709, 74)
        Me.btnDown.Name = "btnDown"
        Me.HelpProvider1.SetShowHelp(Me.btnDown, True)
        Me.btnDown.Size = New System.Drawing.Size(26, 25)
        Me.btnDown.TabIndex = 3
        Me.btnDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDown, "Bring forward (down in list)")
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnUp, "Move selected series up in list (and in behind the series above); series at the b" &
        "ottom of the list are plotted first and thus appear on top of series below.")
        Me.btnUp.Image = My.Resources.Resources.GoToPreviousMessage
        Me.btnUp.Location = New System.Drawing.Point(709, 48)
        Me.btnUp.Name = "btnUp"
        Me.HelpProvider1.SetShowHelp(Me.btnUp, True)
        Me.btnUp.Size = New System.Drawing.Size(26, 25)
        Me.btnUp.TabIndex = 2
        Me.btnUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnUp, "Send backward (up in list)")
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnTop
        '
        Me.btnTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnTop, "Move selected series to top of list (and behind all other series); series at the " &
        "bottom of the list are plotted first and thus appear on top of series below.")
        Me.btnTop.Image = My.Resources.Resources.gotofirstmsg
        Me.btnTop.Location = New System.Drawing.Point(709, 23)
        Me.btnTop.Name = "btnTop"
        Me.HelpProvider1.SetShowHelp(Me.btnTop, True)
        Me.btnTop.Size = New System.Drawing.Size(26, 25)
        Me.btnTop.TabIndex = 1
        Me.btnTop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnTop, "Send to back (top of list)")
        Me.btnTop.UseVisualStyleBackColor = True
        '
        'dgSeries
        '
        Me.dgSeries.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgSeries.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HelpProvider1.SetHelpString(Me.dgSeries, resources.GetString("dgSeries.HelpString"))
        Me.dgSeries.Location = New System.Drawing.Point(8, 23)
        Me.dgSeries.Name = "dgSeries"
        Me.HelpProvider1.SetShowHelp(Me.dgSeries, True)
        Me.dgSeries.Size = New System.Drawing.Size(694, 123)
        Me.dgSeries.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(668, 404)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 27)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSeriesSelect
        '
        Me.btnSeriesSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSeriesSelect, "Select all series in the graph")
        Me.btnSeriesSelect.Location = New System.Drawing.Point(14, 404)
        Me.btnSeriesSelect.Name = "btnSeriesSelect"
        Me.HelpProvider1.SetShowHelp(Me.btnSeriesSelect, True)
        Me.btnSeriesSelect.Size = New System.Drawing.Size(87, 27)
        Me.btnSeriesSelect.TabIndex = 1
        Me.btnSeriesSelect.Text = "Select &All"
        Me.btnSeriesSelect.UseVisualStyleBackColor = True
        '
        'btnSeriesRemove
        '
        Me.btnSeriesRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSeriesRemove, "Remove all selected series from the graph")
        Me.btnSeriesRemove.Location = New System.Drawing.Point(108, 404)
        Me.btnSeriesRemove.Name = "btnSeriesRemove"
        Me.HelpProvider1.SetShowHelp(Me.btnSeriesRemove, True)
        Me.btnSeriesRemove.Size = New System.Drawing.Size(87, 27)
        Me.btnSeriesRemove.TabIndex = 2
        Me.btnSeriesRemove.Text = "Remo&ve"
        Me.btnSeriesRemove.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SplitContainer1.Location = New System.Drawing.Point(14, 14)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1MinSize = 184
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.frameSeries)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(742, 383)
        Me.SplitContainer1.SplitterDistance = 225
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 0
        '
        'btnCalculate
        '
        Me.btnCalculate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnCalculate, "This allows you to calculate new series using data from one or two selected serie" &
        "s in the grid above.")
        Me.btnCalculate.Location = New System.Drawing.Point(203, 404)
        Me.btnCalculate.Name = "btnCalculate"
        Me.HelpProvider1.SetShowHelp(Me.btnCalculate, True)
        Me.btnCalculate.Size = New System.Drawing.Size(87, 27)
        Me.btnCalculate.TabIndex = 3
        Me.btnCalculate.Text = "Calc&ulate..."
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'mnuCalc
        '
        Me.mnuCalc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalcConst, Me.mnuCalcVariable, Me.mnuCalcPCodeLimit, Me.mnuCalcMovingAvg, Me.mnuCalcDailyAvgMinMax, Me.mnuCalcSine, Me.mnuCalcSepAdjust, Me.mnuCalcAdjust, Me.mnuCalcDuplicate, Me.mnuCalcEdit, Me.mnuCalcSepAdd, Me.mnuCalcAdd, Me.mnuCalcSubtract, Me.mnuCalcScatterOneToOne, Me.mnuCalcScatterLinear, Me.mnuCalcScatterPower, Me.mnuCalcScatterExponential, Me.mnuCalcProbNormal, Me.mnuCalcProbLogNormal, Me.mnuCalcProbLogPearson})
        Me.mnuCalc.Name = "mnuCalc"
        Me.mnuCalc.ShowImageMargin = False
        Me.mnuCalc.Size = New System.Drawing.Size(191, 434)
        '
        'mnuCalcConst
        '
        Me.mnuCalcConst.Name = "mnuCalcConst"
        Me.mnuCalcConst.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcConst.Text = "&Constant Value..."
        Me.mnuCalcConst.ToolTipText = "Calculate a series consisting of a constant value"
        '
        'mnuCalcVariable
        '
        Me.mnuCalcVariable.Name = "mnuCalcVariable"
        Me.mnuCalcVariable.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcVariable.Text = "&Variable Values..."
        Me.mnuCalcVariable.ToolTipText = "Calculate a series consisting of a table of x and y values"
        '
        'mnuCalcPCodeLimit
        '
        Me.mnuCalcPCodeLimit.Name = "mnuCalcPCodeLimit"
        Me.mnuCalcPCodeLimit.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcPCodeLimit.Text = "&PCode Criteria Limit"
        Me.mnuCalcPCodeLimit.ToolTipText = "Create a constant-value calculated series equal to the Criteria Limit for the PCo" &
    "de associated with the selected series"
        '
        'mnuCalcMovingAvg
        '
        Me.mnuCalcMovingAvg.Name = "mnuCalcMovingAvg"
        Me.mnuCalcMovingAvg.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcMovingAvg.Text = "&Moving Average..."
        Me.mnuCalcMovingAvg.ToolTipText = "Calculate a moving average series based on the selected series"
        '
        'mnuCalcDailyAvgMinMax
        '
        Me.mnuCalcDailyAvgMinMax.Name = "mnuCalcDailyAvgMinMax"
        Me.mnuCalcDailyAvgMinMax.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcDailyAvgMinMax.Text = "&Daily Avg/Min/Max..."
        Me.mnuCalcDailyAvgMinMax.ToolTipText = "Calculate the series of daily average values"
        '
        'mnuCalcSine
        '
        Me.mnuCalcSine.Name = "mnuCalcSine"
        Me.mnuCalcSine.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcSine.Text = "Sine Curve &Fit..."
        Me.mnuCalcSine.ToolTipText = "Calculate a sine curve series using data from the selected series"
        '
        'mnuCalcSepAdjust
        '
        Me.mnuCalcSepAdjust.Name = "mnuCalcSepAdjust"
        Me.mnuCalcSepAdjust.Size = New System.Drawing.Size(187, 6)
        '
        'mnuCalcAdjust
        '
        Me.mnuCalcAdjust.Name = "mnuCalcAdjust"
        Me.mnuCalcAdjust.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcAdjust.Text = "Adjust by Constant &Value..."
        Me.mnuCalcAdjust.ToolTipText = "Calculate a new series by adding, subtracting, multiplying, or dividing the selec" &
    "ted series by a constant value"
        '
        'mnuCalcDuplicate
        '
        Me.mnuCalcDuplicate.Name = "mnuCalcDuplicate"
        Me.mnuCalcDuplicate.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcDuplicate.Text = "&Duplicate Series..."
        Me.mnuCalcDuplicate.ToolTipText = "Calculate a new series by duplicating an existing series"
        '
        'mnuCalcEdit
        '
        Me.mnuCalcEdit.Name = "mnuCalcEdit"
        Me.mnuCalcEdit.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcEdit.Text = "&Edit Series Values..."
        Me.mnuCalcEdit.ToolTipText = "Edit selected calculated series values"
        '
        'mnuCalcSepAdd
        '
        Me.mnuCalcSepAdd.Name = "mnuCalcSepAdd"
        Me.mnuCalcSepAdd.Size = New System.Drawing.Size(187, 6)
        '
        'mnuCalcAdd
        '
        Me.mnuCalcAdd.Name = "mnuCalcAdd"
        Me.mnuCalcAdd.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcAdd.Text = "&Add Two Series..."
        Me.mnuCalcAdd.ToolTipText = "Create a new series by adding one selected series to another"
        '
        'mnuCalcSubtract
        '
        Me.mnuCalcSubtract.Name = "mnuCalcSubtract"
        Me.mnuCalcSubtract.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcSubtract.Text = "&Subtract Two Series..."
        Me.mnuCalcSubtract.ToolTipText = "Create a new series by subtracting one selected series from another"
        '
        'mnuCalcScatterOneToOne
        '
        Me.mnuCalcScatterOneToOne.Name = "mnuCalcScatterOneToOne"
        Me.mnuCalcScatterOneToOne.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcScatterOneToOne.Text = "&1:1 Line"
        '
        'mnuCalcScatterLinear
        '
        Me.mnuCalcScatterLinear.Name = "mnuCalcScatterLinear"
        Me.mnuCalcScatterLinear.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcScatterLinear.Text = "&Linear Fit"
        '
        'mnuCalcScatterPower
        '
        Me.mnuCalcScatterPower.Name = "mnuCalcScatterPower"
        Me.mnuCalcScatterPower.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcScatterPower.Text = "&Power Fit"
        '
        'mnuCalcScatterExponential
        '
        Me.mnuCalcScatterExponential.Name = "mnuCalcScatterExponential"
        Me.mnuCalcScatterExponential.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcScatterExponential.Text = "&Exponential Fit"
        '
        'mnuCalcProbNormal
        '
        Me.mnuCalcProbNormal.Name = "mnuCalcProbNormal"
        Me.mnuCalcProbNormal.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcProbNormal.Text = "&Normal Fit"
        '
        'mnuCalcProbLogNormal
        '
        Me.mnuCalcProbLogNormal.Name = "mnuCalcProbLogNormal"
        Me.mnuCalcProbLogNormal.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcProbLogNormal.Text = "&Log-normal Fit"
        '
        'mnuCalcProbLogPearson
        '
        Me.mnuCalcProbLogPearson.Name = "mnuCalcProbLogPearson"
        Me.mnuCalcProbLogPearson.Size = New System.Drawing.Size(190, 22)
        Me.mnuCalcProbLogPearson.Text = "Log-&Pearson III Fit"
        '
        'cboGraphType
        '
        Me.cboGraphType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboGraphType, "Select the graph type you desire. If you change it, all previously added series m" &
        "ust be removed.")
        Me.cboGraphType.Items.AddRange(New Object() {"Time Series", "Longitudinal Profile", "Depth Profile", "Width Profile", "Scatter Plot", "Histogram", "Probability", "Load-Duration"})
        Me.cboGraphType.Location = New System.Drawing.Point(481, 406)
        Me.cboGraphType.Name = "cboGraphType"
        Me.HelpProvider1.SetShowHelp(Me.cboGraphType, True)
        Me.cboGraphType.Size = New System.Drawing.Size(166, 23)
        Me.cboGraphType.TabIndex = 6
        '
        'btnBuild
        '
        Me.btnBuild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnBuild, "Click this button to display options to automatically build multiple graph tabs")
        Me.btnBuild.Location = New System.Drawing.Point(297, 404)
        Me.btnBuild.Name = "btnBuild"
        Me.HelpProvider1.SetShowHelp(Me.btnBuild, True)
        Me.btnBuild.Size = New System.Drawing.Size(87, 27)
        Me.btnBuild.TabIndex = 4
        Me.btnBuild.Text = "&Build..."
        Me.btnBuild.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(397, 409)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Graph T&ype:"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'mnuBuild
        '
        Me.mnuBuild.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsBuildSingle, Me.sep11, Me.mnuToolsBuildMultiSP, Me.mnuToolsBuildMultiP, Me.ToolStripSeparator1, Me.mnuToolsBuildCalib, Me.mnuToolsBuildCalibrate, Me.ToolStripMenuItem1, Me.mnuToolsBuildPaste})
        Me.mnuBuild.Name = "mnuBuild"
        Me.mnuBuild.ShowImageMargin = False
        Me.mnuBuild.Size = New System.Drawing.Size(210, 154)
        '
        'mnuToolsBuildSingle
        '
        Me.mnuToolsBuildSingle.Name = "mnuToolsBuildSingle"
        Me.mnuToolsBuildSingle.Size = New System.Drawing.Size(209, 22)
        Me.mnuToolsBuildSingle.Text = "Single &Graph Tab"
        Me.mnuToolsBuildSingle.ToolTipText = "Create new single tab graph with all unique stations and PCodes added as series; " &
    "each PCode will be assigned its own left Y Axis (up to five)"
        '
        'sep11
        '
        Me.sep11.Name = "sep11"
        Me.sep11.Size = New System.Drawing.Size(206, 6)
        '
        'mnuToolsBuildMultiSP
        '
        Me.mnuToolsBuildMultiSP.Name = "mnuToolsBuildMultiSP"
        Me.mnuToolsBuildMultiSP.Size = New System.Drawing.Size(209, 22)
        Me.mnuToolsBuildMultiSP.Text = "Multi-tab by &Station && PCode"
        Me.mnuToolsBuildMultiSP.ToolTipText = "Create new graph tabs, one for each unique Station and PCode combination"
        '
        'mnuToolsBuildMultiP
        '
        Me.mnuToolsBuildMultiP.Name = "mnuToolsBuildMultiP"
        Me.mnuToolsBuildMultiP.Size = New System.Drawing.Size(209, 22)
        Me.mnuToolsBuildMultiP.Text = "Multi-tab by &PCode"
        Me.mnuToolsBuildMultiP.ToolTipText = "Create new graph tabs, one for each unique PCode"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(206, 6)
        '
        'mnuToolsBuildCalib
        '
        Me.mnuToolsBuildCalib.Name = "mnuToolsBuildCalib"
        Me.mnuToolsBuildCalib.Size = New System.Drawing.Size(209, 22)
        Me.mnuToolsBuildCalib.Text = "&Calibration Tabs && Layouts..."
        '
        'mnuToolsBuildCalibrate
        '
        Me.mnuToolsBuildCalibrate.Name = "mnuToolsBuildCalibrate"
        Me.mnuToolsBuildCalibrate.Size = New System.Drawing.Size(209, 22)
        Me.mnuToolsBuildCalibrate.Text = "Manage Calibration &Datasets..."
        Me.mnuToolsBuildCalibrate.ToolTipText = "Open the Manage Calibration Datasets form which allows you to configure ""Calibra" &
    "tions Datasets"" in which two datatables are identified for advanced calibration " &
    "analysis"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(206, 6)
        '
        'mnuToolsBuildPaste
        '
        Me.mnuToolsBuildPaste.Name = "mnuToolsBuildPaste"
        Me.mnuToolsBuildPaste.Size = New System.Drawing.Size(209, 22)
        Me.mnuToolsBuildPaste.Text = "Paste Ne&w Series..."
        Me.mnuToolsBuildPaste.ToolTipText = "Add new calculated variable series using x-y values on clipboard"
        '
        'frmSeries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(770, 444)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.btnSeriesRemove)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboGraphType)
        Me.Controls.Add(Me.btnSeriesSelect)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnBuild)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(786, 442)
        Me.Name = "frmSeries"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Manage Data Series"
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.mnuSelect.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.mnuOpen.ResumeLayout(False)
        Me.mnuFiles.ResumeLayout(False)
        Me.mnuAdd.ResumeLayout(False)
        Me.frameSeries.ResumeLayout(False)
        Me.frameSeries.PerformLayout()
        CType(Me.dgSeries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.mnuCalc.ResumeLayout(False)
        Me.mnuBuild.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
