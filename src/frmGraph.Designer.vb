Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraph))
        mnuMain = New WRDB.Controls.MenuStripEx
        mnuToolbars = New System.Windows.Forms.ContextMenuStrip(components)
        mnuTbTabs = New System.Windows.Forms.ToolStripMenuItem
        mnuTbMain = New System.Windows.Forms.ToolStripMenuItem
        mnuTbText = New System.Windows.Forms.ToolStripMenuItem
        mnuTbAnim = New System.Windows.Forms.ToolStripMenuItem
        mnuTbStatus = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        mnuCustomize = New System.Windows.Forms.ToolStripMenuItem
        mnuFile = New System.Windows.Forms.ToolStripMenuItem
        mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        mnuFileOpenGroup = New System.Windows.Forms.ToolStripMenuItem
        mnuFileSaveGroup = New System.Windows.Forms.ToolStripMenuItem
        mnuFileSaveGroupAs = New System.Windows.Forms.ToolStripMenuItem
        mnuFileOpenLast = New System.Windows.Forms.ToolStripMenuItem
        Sep1 = New System.Windows.Forms.ToolStripSeparator
        mnuFileData = New System.Windows.Forms.ToolStripMenuItem
        mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        mnuFileOpenTable = New System.Windows.Forms.ToolStripMenuItem
        mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        mnuFileReplace = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        mnuFileOpenExternal = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        mnuFileCalibration = New System.Windows.Forms.ToolStripMenuItem
        Sep2 = New System.Windows.Forms.ToolStripSeparator
        mnuFileExcel = New System.Windows.Forms.ToolStripMenuItem
        mnuFileImage = New System.Windows.Forms.ToolStripMenuItem
        mnuFileArchive = New System.Windows.Forms.ToolStripMenuItem
        mnuFileMovie = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        mnuFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem
        mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Sep3 = New System.Windows.Forms.ToolStripSeparator
        mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem
        mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        mnuView = New System.Windows.Forms.ToolStripMenuItem
        mnuViewCopy = New System.Windows.Forms.ToolStripMenuItem
        mnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem
        mnuViewRefreshSave = New System.Windows.Forms.ToolStripMenuItem
        Sep4 = New System.Windows.Forms.ToolStripSeparator
        mnuViewZoomPrev = New System.Windows.Forms.ToolStripMenuItem
        mnuViewZoomLimits = New System.Windows.Forms.ToolStripMenuItem
        mnuViewZoomAll = New System.Windows.Forms.ToolStripMenuItem
        mnuViewZoomMode = New System.Windows.Forms.ToolStripMenuItem
        mnuZoomH = New System.Windows.Forms.ToolStripMenuItem
        mnuZoomV = New System.Windows.Forms.ToolStripMenuItem
        mnuZoomB = New System.Windows.Forms.ToolStripMenuItem
        mnuZoomA = New System.Windows.Forms.ToolStripMenuItem
        Sep5 = New System.Windows.Forms.ToolStripSeparator
        mnuViewAnimate = New System.Windows.Forms.ToolStripMenuItem
        mnuViewAnimateSpeed = New System.Windows.Forms.ToolStripMenuItem
        mnuAnimateSlowest = New System.Windows.Forms.ToolStripMenuItem
        mnuAnimateSlow = New System.Windows.Forms.ToolStripMenuItem
        mnuAnimateMedium = New System.Windows.Forms.ToolStripMenuItem
        mnuAnimateFast = New System.Windows.Forms.ToolStripMenuItem
        mnuAnimateFastest = New System.Windows.Forms.ToolStripMenuItem
        mnuAnimateTurbo = New System.Windows.Forms.ToolStripMenuItem
        mnuAnimateTurbox2 = New System.Windows.Forms.ToolStripMenuItem
        Sep6 = New System.Windows.Forms.ToolStripSeparator
        mnuViewGridlines = New System.Windows.Forms.ToolStripMenuItem
        mnuViewLegend = New System.Windows.Forms.ToolStripMenuItem
        mnuViewData = New System.Windows.Forms.ToolStripMenuItem
        mnuViewStats = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        mnuViewProperties = New System.Windows.Forms.ToolStripMenuItem
        mnuViewToolbars = New System.Windows.Forms.ToolStripMenuItem
        mnuToolbarTabs = New System.Windows.Forms.ToolStripMenuItem
        mnuToolbarMain = New System.Windows.Forms.ToolStripMenuItem
        mnuToolbarText = New System.Windows.Forms.ToolStripMenuItem
        mnuToolbarAnim = New System.Windows.Forms.ToolStripMenuItem
        mnuToolbarStatus = New System.Windows.Forms.ToolStripMenuItem
        mnuViewTabs = New System.Windows.Forms.ToolStripMenuItem
        mnuTabAdd = New System.Windows.Forms.ToolStripMenuItem
        mnuTabCopy = New System.Windows.Forms.ToolStripMenuItem
        mnuTabRemove = New System.Windows.Forms.ToolStripMenuItem
        mnuTabRemoveAllButThis = New System.Windows.Forms.ToolStripMenuItem
        mnuTabRemoveAll = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        mnuTabRename = New System.Windows.Forms.ToolStripMenuItem
        mnuTabMove = New System.Windows.Forms.ToolStripMenuItem
        mnuTabMoveBeg = New System.Windows.Forms.ToolStripMenuItem
        mnuTabMoveLeft = New System.Windows.Forms.ToolStripMenuItem
        mnuTabMoveRight = New System.Windows.Forms.ToolStripMenuItem
        mnuTabMoveEnd = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        mnuTabApplyAll = New System.Windows.Forms.ToolStripMenuItem
        mnuDraw = New System.Windows.Forms.ToolStripMenuItem
        mnuDrawArrow = New System.Windows.Forms.ToolStripMenuItem
        mnuDrawLine = New System.Windows.Forms.ToolStripMenuItem
        mnuDrawBox = New System.Windows.Forms.ToolStripMenuItem
        mnuDrawEllipse = New System.Windows.Forms.ToolStripMenuItem
        mnuDrawTextbox = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        mnuDrawColor = New System.Windows.Forms.ToolStripMenuItem
        mnuDrawWidth = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        mnuDrawDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        mnuDrawHideAll = New System.Windows.Forms.ToolStripMenuItem
        mnuDrawShowAll = New System.Windows.Forms.ToolStripMenuItem
        mnuGraph = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphType = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTimeSeries = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphLongitudinal = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphDepth = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphWidth = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphScatter = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphHistogram = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphProbability = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTimeRange = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR4Hr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR12Hr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR1Dy = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR3Dy = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR1Wk = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR2Wk = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR1Mo = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR2Mo = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR3Mo = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR6Mo = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR1Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR2Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR3Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR5Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR10Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR20Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR30Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR40Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR50Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR75Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTR100Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphAggregationPeriod = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphAPNone = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphAPSecond = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphAPHour = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphAPDay = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphAPWeek = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphAPMonth = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphAPYear = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphPlotVersus = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphPlotRM = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphPlotDist = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphPlotSeg = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRMileRange = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM01 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM05 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM1 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM2 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM5 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM10 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM25 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM50 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM75 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM100 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM150 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM250 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphRM500 = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphDateTime = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTimeWindow = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW0Mn = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW1Mn = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW5Mn = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW15Mn = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW30Mn = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW1Hr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW2Hr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW6Hr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW12Hr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW1Dy = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW3Dy = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW1Wk = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW2Wk = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW1Mo = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW3Mo = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW6Mo = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTW1Yr = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTWAll = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphTWBMD = New System.Windows.Forms.ToolStripMenuItem
        mnuGraphIntervals = New System.Windows.Forms.ToolStripMenuItem
        mnuTools = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsManage = New System.Windows.Forms.ToolStripMenuItem
        Sep7 = New System.Windows.Forms.ToolStripSeparator
        mnuToolsBuild = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsBuildSingle = New System.Windows.Forms.ToolStripMenuItem
        sep11 = New System.Windows.Forms.ToolStripSeparator
        mnuToolsBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsBuildMultiP = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        mnuToolsBuildCalib = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsAnnotate = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsAnnotateTitles = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsAnnotateStats = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsAnnotateLimits = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsPaste = New System.Windows.Forms.ToolStripMenuItem
        mnuToolsCalc = New System.Windows.Forms.ToolStripMenuItem
        mnuCalcConst = New System.Windows.Forms.ToolStripMenuItem
        mnuCalcAdd = New System.Windows.Forms.ToolStripMenuItem
        mnuCalcSubtract = New System.Windows.Forms.ToolStripMenuItem
        Sep8 = New System.Windows.Forms.ToolStripSeparator
        mnuCalcMovingAvg = New System.Windows.Forms.ToolStripMenuItem
        mnuCalcDailyAvg = New System.Windows.Forms.ToolStripMenuItem
        mnuCalcSine = New System.Windows.Forms.ToolStripMenuItem
        sepToolsGIS = New System.Windows.Forms.ToolStripSeparator
        mnuToolsGIS = New System.Windows.Forms.ToolStripMenuItem
        sep10 = New System.Windows.Forms.ToolStripSeparator
        mnuToolsBMDUtil = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem
        mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem
        Sep9 = New System.Windows.Forms.ToolStripSeparator
        mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem
        mnuHelpEMail = New System.Windows.Forms.ToolStripMenuItem
        mnuHelpSep2 = New System.Windows.Forms.ToolStripSeparator
        mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem
        mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        tbMain = New WRDB.Controls.ToolStripEx
        tbNewGroup = New System.Windows.Forms.ToolStripButton
        tbOpenGroup = New System.Windows.Forms.ToolStripButton
        tbSave = New System.Windows.Forms.ToolStripButton
        tbSaveAs = New System.Windows.Forms.ToolStripButton
        tbOpenLast = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        tbOpen = New System.Windows.Forms.ToolStripButton
        tbClose = New System.Windows.Forms.ToolStripButton
        tbReplace = New System.Windows.Forms.ToolStripButton
        tbExtData = New System.Windows.Forms.ToolStripButton
        tbCalib = New System.Windows.Forms.ToolStripButton
        toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        tbCopy = New System.Windows.Forms.ToolStripButton
        tbPaste = New System.Windows.Forms.ToolStripButton
        tbRefresh = New System.Windows.Forms.ToolStripSplitButton
        tbRefreshAll = New System.Windows.Forms.ToolStripMenuItem
        tbRefreshSave = New System.Windows.Forms.ToolStripMenuItem
        tbImage = New System.Windows.Forms.ToolStripButton
        tbExcel = New System.Windows.Forms.ToolStripButton
        tbMovie = New System.Windows.Forms.ToolStripButton
        tbArchive = New System.Windows.Forms.ToolStripButton
        tbPageSetup = New System.Windows.Forms.ToolStripButton
        tbPrint = New System.Windows.Forms.ToolStripButton
        toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        tbStats = New System.Windows.Forms.ToolStripButton
        tbZoomPrev = New System.Windows.Forms.ToolStripButton
        tbZoomLimits = New System.Windows.Forms.ToolStripButton
        tbZoomAll = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        tbSeries = New System.Windows.Forms.ToolStripButton
        tbOptions = New System.Windows.Forms.ToolStripButton
        tbBuild = New System.Windows.Forms.ToolStripDropDownButton
        tbBuildSingle = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        tbBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem
        tbBuildMultiP = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        tbBuildCalib = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        tbDraw = New System.Windows.Forms.ToolStripDropDownButton
        tbDrawArrow = New System.Windows.Forms.ToolStripMenuItem
        tbDrawLine = New System.Windows.Forms.ToolStripMenuItem
        tbDrawBox = New System.Windows.Forms.ToolStripMenuItem
        tbDrawEllipse = New System.Windows.Forms.ToolStripMenuItem
        tbDrawTextbox = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator
        tbDrawColor = New System.Windows.Forms.ToolStripMenuItem
        tbDrawWidth = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        tbDrawDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        tbDrawHideAll = New System.Windows.Forms.ToolStripMenuItem
        tbDrawShowAll = New System.Windows.Forms.ToolStripMenuItem
        tbGridlines = New System.Windows.Forms.ToolStripButton
        tbLegend = New System.Windows.Forms.ToolStripButton
        tbTable = New System.Windows.Forms.ToolStripButton
        tbGIS = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        tbGraphType = New System.Windows.Forms.ToolStripDropDownButton
        tbGraphTimeSeries = New System.Windows.Forms.ToolStripMenuItem
        tbGraphLongitudinal = New System.Windows.Forms.ToolStripMenuItem
        tbGraphDepth = New System.Windows.Forms.ToolStripMenuItem
        tbGraphWidth = New System.Windows.Forms.ToolStripMenuItem
        tbGraphScatter = New System.Windows.Forms.ToolStripMenuItem
        tbGraphHistogram = New System.Windows.Forms.ToolStripMenuItem
        tbGraphProbability = New System.Windows.Forms.ToolStripMenuItem
        tbGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem
        tbTimeRange = New System.Windows.Forms.ToolStripDropDownButton
        ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem
        tbPlotVersus = New System.Windows.Forms.ToolStripDropDownButton
        tbPlotVsRM = New System.Windows.Forms.ToolStripMenuItem
        tbPlotVsDist = New System.Windows.Forms.ToolStripMenuItem
        tbPlotVsSeg = New System.Windows.Forms.ToolStripMenuItem
        tbRMileRange = New System.Windows.Forms.ToolStripDropDownButton
        ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem
        tbDateTime = New System.Windows.Forms.ToolStripButton
        tbTimeWindow = New System.Windows.Forms.ToolStripDropDownButton
        ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem43 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem44 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem45 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem47 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem48 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem49 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem50 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem51 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem52 = New System.Windows.Forms.ToolStripMenuItem
        IrregularBMDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        tbAggregationPeriod = New System.Windows.Forms.ToolStripDropDownButton
        ToolStripMenuItem55 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem56 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem60 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem64 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem66 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem68 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem71 = New System.Windows.Forms.ToolStripMenuItem
        tbIntervals = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        tbWhatsThis = New System.Windows.Forms.ToolStripButton
        tbHelp = New System.Windows.Forms.ToolStripButton
        tbTabs = New System.Windows.Forms.ToolStripDropDownButton
        statusMain = New System.Windows.Forms.StatusStrip
        Statusbar = New System.Windows.Forms.ToolStripStatusLabel
        ProgressBar = New System.Windows.Forms.ToolStripProgressBar
        ilTabGraph = New System.Windows.Forms.ImageList(Me.components)
        mnuTabGraph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        mnuTabGraphAdd = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphCopy = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphRemove = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphRemoveAllButThis = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphRemoveAll = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        mnuTabGraphRename = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphMove = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphMoveBeg = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphMoveLeft = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphMoveRight = New System.Windows.Forms.ToolStripMenuItem
        mnuTabGraphMoveEnd = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        mnuTabGraphApplyAll = New System.Windows.Forms.ToolStripMenuItem
        tbAnim = New WRDB.Controls.ToolStripEx
        tbAnimClose = New System.Windows.Forms.ToolStripButton
        tbAnimAvi = New System.Windows.Forms.ToolStripButton
        tbAnimSpeed = New System.Windows.Forms.ToolStripDropDownButton
        SlowestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        SlowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        FastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        FastestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem
        tbAnimEnd = New System.Windows.Forms.ToolStripButton
        tbAnimNext = New System.Windows.Forms.ToolStripButton
        tbAnimPlay = New System.Windows.Forms.ToolStripButton
        tbAnimPause = New System.Windows.Forms.ToolStripButton
        tbAnimPrev = New System.Windows.Forms.ToolStripButton
        tbAnimBeg = New System.Windows.Forms.ToolStripButton
        trkAnim = New System.Windows.Forms.TrackBar
        ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        HelpProvider1 = New System.Windows.Forms.HelpProvider
        splitMain = New WRDB.Controls.CollapsibleSplitter
        TabGraph = New WRDB.Controls.TabControlEx
        TabPage2 = New System.Windows.Forms.TabPage
        tabProperties = New Dotnetrix.Controls.TabControl
        TabPage4 = New System.Windows.Forms.TabPage
        splitProperties = New System.Windows.Forms.SplitContainer
        TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        lstSeries = New System.Windows.Forms.CheckedListBox
        btnRemove = New System.Windows.Forms.Button
        btnManage = New System.Windows.Forms.Button
        pgSeries = New System.Windows.Forms.PropertyGrid
        TabPage5 = New System.Windows.Forms.TabPage
        pgGraphOptions = New System.Windows.Forms.PropertyGrid
        Axes = New System.Windows.Forms.TabPage
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Label1 = New System.Windows.Forms.Label
        Label2 = New System.Windows.Forms.Label
        cboAxis = New System.Windows.Forms.ComboBox
        cboAxisIndex = New System.Windows.Forms.ComboBox
        pgAxes = New System.Windows.Forms.PropertyGrid
        tblAnim = New System.Windows.Forms.TableLayoutPanel
        mnuMain.SuspendLayout()
        mnuToolbars.SuspendLayout()
        tbMain.SuspendLayout()
        statusMain.SuspendLayout()
        mnuTabGraph.SuspendLayout()
        tbAnim.SuspendLayout()
        CType(trkAnim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        splitMain.Panel1.SuspendLayout()
        splitMain.Panel2.SuspendLayout()
        splitMain.SuspendLayout()
        TabGraph.SuspendLayout()
        tabProperties.SuspendLayout()
        TabPage4.SuspendLayout()
        CType(splitProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        splitProperties.Panel1.SuspendLayout()
        splitProperties.Panel2.SuspendLayout()
        splitProperties.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        TabPage5.SuspendLayout()
        Axes.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        tblAnim.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        mnuMain.ClickThrough = True
        mnuMain.ContextMenuStrip = mnuToolbars
        mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuFile, mnuView, mnuDraw, mnuGraph, mnuTools, mnuHelp})
        mnuMain.Location = New System.Drawing.Point(0, 0)
        mnuMain.Name = "mnuMain"
        mnuMain.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        mnuMain.Size = New System.Drawing.Size(1087, 24)
        mnuMain.TabIndex = 0
        mnuMain.Text = "MainMenu"
        '
        'mnuToolbars
        '
        mnuToolbars.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuTbTabs, mnuTbMain, mnuTbText, mnuTbAnim, mnuTbStatus, ToolStripSeparator10, mnuCustomize})
        mnuToolbars.Name = "mnuToolbars"
        mnuToolbars.Size = New System.Drawing.Size(212, 142)
        mnuToolbars.Text = "Toolbar Visibility"
        '
        'mnuTbTabs
        '
        mnuTbTabs.Checked = True
        mnuTbTabs.CheckOnClick = True
        mnuTbTabs.CheckState = System.Windows.Forms.CheckState.Checked
        mnuTbTabs.Name = "mnuTbTabs"
        mnuTbTabs.Size = New System.Drawing.Size(211, 22)
        mnuTbTabs.Text = "&Graph Tabs"
        '
        'mnuTbMain
        '
        mnuTbMain.Checked = True
        mnuTbMain.CheckOnClick = True
        mnuTbMain.CheckState = System.Windows.Forms.CheckState.Checked
        mnuTbMain.Name = "mnuTbMain"
        mnuTbMain.Size = New System.Drawing.Size(211, 22)
        mnuTbMain.Text = "&Toolbar"
        '
        'mnuTbText
        '
        mnuTbText.Checked = True
        mnuTbText.CheckOnClick = True
        mnuTbText.CheckState = System.Windows.Forms.CheckState.Checked
        mnuTbText.Name = "mnuTbText"
        mnuTbText.Size = New System.Drawing.Size(211, 22)
        mnuTbText.Text = "T&oolbar Text"
        '
        'mnuTbAnim
        '
        mnuTbAnim.Checked = True
        mnuTbAnim.CheckOnClick = True
        mnuTbAnim.CheckState = System.Windows.Forms.CheckState.Checked
        mnuTbAnim.Name = "mnuTbAnim"
        mnuTbAnim.Size = New System.Drawing.Size(211, 22)
        mnuTbAnim.Text = "&Animation"
        '
        'mnuTbStatus
        '
        mnuTbStatus.Checked = True
        mnuTbStatus.CheckOnClick = True
        mnuTbStatus.CheckState = System.Windows.Forms.CheckState.Checked
        mnuTbStatus.Name = "mnuTbStatus"
        mnuTbStatus.Size = New System.Drawing.Size(211, 22)
        mnuTbStatus.Text = "&Status Bar"
        '
        'ToolStripSeparator10
        '
        ToolStripSeparator10.Name = "ToolStripSeparator10"
        ToolStripSeparator10.Size = New System.Drawing.Size(208, 6)
        '
        'mnuCustomize
        '
        mnuCustomize.Image = My.Resources.Resources.PropertiesHS
        mnuCustomize.Name = "mnuCustomize"
        mnuCustomize.Size = New System.Drawing.Size(211, 22)
        mnuCustomize.Text = "&Customize Main Toolbar..."
        '
        'mnuFile
        '
        mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuFileNew, mnuFileOpenGroup, mnuFileSaveGroup, mnuFileSaveGroupAs, mnuFileOpenLast, Sep1, mnuFileData, Sep2, mnuFileExcel, mnuFileImage, mnuFileArchive, mnuFileMovie, ToolStripSeparator16, mnuFilePrintSetup, mnuFilePrint, Sep3, mnuFileRecent, mnuFileExit})
        mnuFile.Name = "mnuFile"
        mnuFile.Size = New System.Drawing.Size(37, 20)
        mnuFile.Text = "&File"
        mnuFile.ToolTipText = "Open, save, and print data and graph"
        '
        'mnuFileNew
        '
        mnuFileNew.Image = My.Resources.Resources.NewReportHS
        mnuFileNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuFileNew.Name = "mnuFileNew"
        mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        mnuFileNew.Size = New System.Drawing.Size(211, 22)
        mnuFileNew.Text = "&New Graph..."
        mnuFileNew.ToolTipText = "Close all files and tables and clear all tabs, then create a new graph optionall" & _
            "y based on a previously saved template file"
        '
        'mnuFileOpenGroup
        '
        mnuFileOpenGroup.Image = My.Resources.Resources.Book_openHS
        mnuFileOpenGroup.Name = "mnuFileOpenGroup"
        mnuFileOpenGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        mnuFileOpenGroup.Size = New System.Drawing.Size(211, 22)
        mnuFileOpenGroup.Text = "&Open Graph File..."
        mnuFileOpenGroup.ToolTipText = "Open graph file that describes the data files/tables," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "graph tabs, and and series that we" & _
            "re previously saved; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can also be used to open additional data files or tables"
        '
        'mnuFileSaveGroup
        '
        mnuFileSaveGroup.Image = CType(resources.GetObject("mnuFileSaveGroup.Image"), System.Drawing.Image)
        mnuFileSaveGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuFileSaveGroup.Name = "mnuFileSaveGroup"
        mnuFileSaveGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        mnuFileSaveGroup.Size = New System.Drawing.Size(211, 22)
        mnuFileSaveGroup.Text = "&Save Graph File"
        mnuFileSaveGroup.ToolTipText = "Save active data files/tables, graph tabs, and series to the previously named Gra" & _
            "ph file"
        '
        'mnuFileSaveGroupAs
        '
        mnuFileSaveGroupAs.Image = My.Resources.Resources.SaveAllHS
        mnuFileSaveGroupAs.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuFileSaveGroupAs.Name = "mnuFileSaveGroupAs"
        mnuFileSaveGroupAs.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        mnuFileSaveGroupAs.Size = New System.Drawing.Size(211, 22)
        mnuFileSaveGroupAs.Text = "Save Graph &As..."
        mnuFileSaveGroupAs.ToolTipText = "Save active data files/tables, graph tabs, and series to a new Graph file"
        '
        'mnuFileOpenLast
        '
        mnuFileOpenLast.Image = My.Resources.Resources.PreviousPageHS
        mnuFileOpenLast.Name = "mnuFileOpenLast"
        mnuFileOpenLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        mnuFileOpenLast.Size = New System.Drawing.Size(211, 22)
        mnuFileOpenLast.Text = "Open &Last Graph"
        mnuFileOpenLast.ToolTipText = "Open the group of files, tabs, and series " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "active when you last exited program"
        '
        'Sep1
        '
        Sep1.Name = "Sep1"
        Sep1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileData
        '
        mnuFileData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuFileOpen, mnuFileOpenTable, mnuFileClose, mnuFileReplace, ToolStripSeparator18, mnuFileOpenExternal, ToolStripSeparator19, mnuFileCalibration})
        mnuFileData.Image = My.Resources.Resources.ShowRulelinesHS
        mnuFileData.Name = "mnuFileData"
        mnuFileData.Size = New System.Drawing.Size(211, 22)
        mnuFileData.Text = "&Data Files && Tables"
        '
        'mnuFileOpen
        '
        mnuFileOpen.Image = My.Resources.Resources.Open
        mnuFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuFileOpen.Name = "mnuFileOpen"
        mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        mnuFileOpen.Size = New System.Drawing.Size(234, 22)
        mnuFileOpen.Text = "Open Data &File..."
        mnuFileOpen.ToolTipText = "Open another data file (.bmd,.db, .dbf,.txt,.csv) that contains data to be plotte" & _
            "d"
        '
        'mnuFileOpenTable
        '
        mnuFileOpenTable.Image = My.Resources.Resources.OpenTable
        mnuFileOpenTable.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuFileOpenTable.Name = "mnuFileOpenTable"
        mnuFileOpenTable.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        mnuFileOpenTable.Size = New System.Drawing.Size(234, 22)
        mnuFileOpenTable.Text = "Open Data &Table..."
        mnuFileOpenTable.ToolTipText = "Open another WRDB or other table or data file (.mdb,.xls*,.fdb,.sdb,.sdf) using a" & _
            "dvanced form"
        '
        'mnuFileClose
        '
        mnuFileClose.Image = My.Resources.Resources.Close
        mnuFileClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuFileClose.Name = "mnuFileClose"
        mnuFileClose.Size = New System.Drawing.Size(234, 22)
        mnuFileClose.Text = "&Close Data Tables..."
        mnuFileClose.ToolTipText = "Select data files/tables to close"
        '
        'mnuFileReplace
        '
        mnuFileReplace.Image = My.Resources.Resources.IndentHS
        mnuFileReplace.Name = "mnuFileReplace"
        mnuFileReplace.Size = New System.Drawing.Size(234, 22)
        mnuFileReplace.Text = "&Replace Data Table..."
        mnuFileReplace.ToolTipText = "Replace an open data table without redefining series"
        '
        'ToolStripSeparator18
        '
        ToolStripSeparator18.Name = "ToolStripSeparator18"
        ToolStripSeparator18.Size = New System.Drawing.Size(231, 6)
        '
        'mnuFileOpenExternal
        '
        mnuFileOpenExternal.Image = My.Resources.Resources.OpenSelectedItemHS
        mnuFileOpenExternal.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuFileOpenExternal.Name = "mnuFileOpenExternal"
        mnuFileOpenExternal.Size = New System.Drawing.Size(234, 22)
        mnuFileOpenExternal.Text = "Manage &External Databases..."
        mnuFileOpenExternal.ToolTipText = "Manage database connections to external tables"
        '
        'ToolStripSeparator19
        '
        ToolStripSeparator19.Name = "ToolStripSeparator19"
        ToolStripSeparator19.Size = New System.Drawing.Size(231, 6)
        '
        'mnuFileCalibration
        '
        mnuFileCalibration.Image = My.Resources.Resources.compareversionsHS
        mnuFileCalibration.Name = "mnuFileCalibration"
        mnuFileCalibration.Size = New System.Drawing.Size(234, 22)
        mnuFileCalibration.Text = "&Manage Calibration Datasets..."
        mnuFileCalibration.ToolTipText = "Open Calibration Dataset Manager form"
        '
        'Sep2
        '
        Sep2.Name = "Sep2"
        Sep2.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileExcel
        '
        mnuFileExcel.Image = My.Resources.Resources.Excel
        mnuFileExcel.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuFileExcel.Name = "mnuFileExcel"
        mnuFileExcel.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        mnuFileExcel.Size = New System.Drawing.Size(211, 22)
        mnuFileExcel.Text = "Send to E&xcel..."
        mnuFileExcel.ToolTipText = "Start up Microsoft Excel and create a new document containing the current data a" & _
            "nd graph"
        '
        'mnuFileImage
        '
        mnuFileImage.Image = My.Resources.Resources.TaskHS
        mnuFileImage.Name = "mnuFileImage"
        mnuFileImage.Size = New System.Drawing.Size(211, 22)
        mnuFileImage.Text = "Send &Image to..."
        mnuFileImage.ToolTipText = resources.GetString("mnuFileImage.ToolTipText")
        '
        'mnuFileArchive
        '
        mnuFileArchive.Image = My.Resources.Resources.MoveToFolderHS
        mnuFileArchive.Name = "mnuFileArchive"
        mnuFileArchive.Size = New System.Drawing.Size(211, 22)
        mnuFileArchive.Text = "Send to Arc&hive..."
        mnuFileArchive.ToolTipText = "Send the graph file and all associated data files to an archive (zip) file"
        '
        'mnuFileMovie
        '
        mnuFileMovie.Image = My.Resources.Resources.Animate
        mnuFileMovie.Name = "mnuFileMovie"
        mnuFileMovie.Size = New System.Drawing.Size(211, 22)
        mnuFileMovie.Text = "Save &Movie..."
        mnuFileMovie.ToolTipText = "Save as an AVI animation that can be played on any computer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the time step will a" & _
            "utomatically step through each time step" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and snapshots will be compil" & _
            "ed to form the movie." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator16
        '
        ToolStripSeparator16.Name = "ToolStripSeparator16"
        ToolStripSeparator16.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFilePrintSetup
        '
        mnuFilePrintSetup.Image = My.Resources.Resources.PrintSetupHS
        mnuFilePrintSetup.Name = "mnuFilePrintSetup"
        mnuFilePrintSetup.Size = New System.Drawing.Size(211, 22)
        mnuFilePrintSetup.Text = "Page Se&tup..."
        mnuFilePrintSetup.ToolTipText = "Specify printer and page settings"
        '
        'mnuFilePrint
        '
        mnuFilePrint.Image = CType(resources.GetObject("mnuFilePrint.Image"), System.Drawing.Image)
        mnuFilePrint.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuFilePrint.Name = "mnuFilePrint"
        mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        mnuFilePrint.Size = New System.Drawing.Size(211, 22)
        mnuFilePrint.Text = "&Print Graph"
        mnuFilePrint.ToolTipText = "Print this graph to a specified printer"
        '
        'Sep3
        '
        Sep3.Name = "Sep3"
        Sep3.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileRecent
        '
        mnuFileRecent.Image = My.Resources.Resources.PushpinHS
        mnuFileRecent.Name = "mnuFileRecent"
        mnuFileRecent.Size = New System.Drawing.Size(211, 22)
        mnuFileRecent.Text = "R&ecent Files"
        mnuFileRecent.ToolTipText = "Display recently used tables and files"
        '
        'mnuFileExit
        '
        mnuFileExit.Image = My.Resources.Resources.StopHS
        mnuFileExit.Name = "mnuFileExit"
        mnuFileExit.Size = New System.Drawing.Size(211, 22)
        mnuFileExit.Text = "E&xit WRDB Graph"
        mnuFileExit.ToolTipText = "Exit application"
        '
        'mnuView
        '
        mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuViewCopy, mnuViewRefresh, mnuViewRefreshSave, Sep4, mnuViewZoomPrev, mnuViewZoomLimits, mnuViewZoomAll, mnuViewZoomMode, Sep5, mnuViewAnimate, mnuViewAnimateSpeed, Sep6, mnuViewGridlines, mnuViewLegend, mnuViewData, mnuViewStats, ToolStripSeparator8, mnuViewProperties, mnuViewToolbars, mnuViewTabs})
        mnuView.Name = "mnuView"
        mnuView.Size = New System.Drawing.Size(44, 20)
        mnuView.Text = "&View"
        mnuView.ToolTipText = "Control view properties"
        '
        'mnuViewCopy
        '
        mnuViewCopy.Image = CType(resources.GetObject("mnuViewCopy.Image"), System.Drawing.Image)
        mnuViewCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuViewCopy.Name = "mnuViewCopy"
        mnuViewCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        mnuViewCopy.Size = New System.Drawing.Size(227, 22)
        mnuViewCopy.Text = "&Copy to Clipboard"
        mnuViewCopy.ToolTipText = "Copy graph image to clipboard"
        '
        'mnuViewRefresh
        '
        mnuViewRefresh.Image = My.Resources.Resources.RefreshDocViewHS
        mnuViewRefresh.Name = "mnuViewRefresh"
        mnuViewRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        mnuViewRefresh.Size = New System.Drawing.Size(227, 22)
        mnuViewRefresh.Text = "&Refresh All Data"
        mnuViewRefresh.ToolTipText = "Refresh all graph tabs using updated data in tables"
        '
        'mnuViewRefreshSave
        '
        mnuViewRefreshSave.Image = My.Resources.Resources.RefreshDocViewHS
        mnuViewRefreshSave.Name = "mnuViewRefreshSave"
        mnuViewRefreshSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        mnuViewRefreshSave.Size = New System.Drawing.Size(227, 22)
        mnuViewRefreshSave.Text = "Re&fresh (Save Prior)"
        mnuViewRefreshSave.ToolTipText = "Refresh all graph tabs using updated data in tables " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(but duplicate existing seri" & _
            "es first so changes can be seen)"
        '
        'Sep4
        '
        Sep4.Name = "Sep4"
        Sep4.Size = New System.Drawing.Size(224, 6)
        '
        'mnuViewZoomPrev
        '
        mnuViewZoomPrev.Image = My.Resources.Resources.ZoomPrev
        mnuViewZoomPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuViewZoomPrev.Name = "mnuViewZoomPrev"
        mnuViewZoomPrev.Size = New System.Drawing.Size(227, 22)
        mnuViewZoomPrev.Text = "&Zoom Previous"
        mnuViewZoomPrev.ToolTipText = "Redraw graph at previous extents"
        '
        'mnuViewZoomLimits
        '
        mnuViewZoomLimits.Image = CType(resources.GetObject("mnuViewZoomLimits.Image"), System.Drawing.Image)
        mnuViewZoomLimits.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuViewZoomLimits.ImageTransparentColor = System.Drawing.Color.Silver
        mnuViewZoomLimits.Name = "mnuViewZoomLimits"
        mnuViewZoomLimits.Size = New System.Drawing.Size(227, 22)
        mnuViewZoomLimits.Text = "Zoo&m Limits"
        mnuViewZoomLimits.ToolTipText = "Redraw graph and set each axis limit to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the last manually set min/max valu" & _
            "es"
        '
        'mnuViewZoomAll
        '
        mnuViewZoomAll.Image = My.Resources.Resources.ZoomExtents
        mnuViewZoomAll.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuViewZoomAll.Name = "mnuViewZoomAll"
        mnuViewZoomAll.Size = New System.Drawing.Size(227, 22)
        mnuViewZoomAll.Text = "Z&oom All"
        mnuViewZoomAll.ToolTipText = "Redraw graph at full extents of data"
        '
        'mnuViewZoomMode
        '
        mnuViewZoomMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuZoomH, mnuZoomV, mnuZoomB, mnuZoomA})
        mnuViewZoomMode.Image = My.Resources.Resources.ZoomHS
        mnuViewZoomMode.Name = "mnuViewZoomMode"
        mnuViewZoomMode.Size = New System.Drawing.Size(227, 22)
        mnuViewZoomMode.Text = "Zoom/Pan Mod&e"
        '
        'mnuZoomH
        '
        mnuZoomH.Name = "mnuZoomH"
        mnuZoomH.Size = New System.Drawing.Size(129, 22)
        mnuZoomH.Text = "&Horizontal"
        mnuZoomH.ToolTipText = "Allow only horizontal zooming and panning"
        '
        'mnuZoomV
        '
        mnuZoomV.Name = "mnuZoomV"
        mnuZoomV.Size = New System.Drawing.Size(129, 22)
        mnuZoomV.Text = "&Vertical"
        mnuZoomV.ToolTipText = "Allow only vertical zooming and panning"
        '
        'mnuZoomB
        '
        mnuZoomB.Name = "mnuZoomB"
        mnuZoomB.Size = New System.Drawing.Size(129, 22)
        mnuZoomB.Text = "&Both"
        mnuZoomB.ToolTipText = "Allow both horizontal and vertical zooming and panning"
        '
        'mnuZoomA
        '
        mnuZoomA.Name = "mnuZoomA"
        mnuZoomA.Size = New System.Drawing.Size(129, 22)
        mnuZoomA.Text = "&Auto"
        mnuZoomA.ToolTipText = "Automatically set the zoom/pan mode depending on where you click on the graph:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "if near the Y axis" & _
            ", sets to Vertical, if near X axis: Horizontal; otherwise Both"
        '
        'Sep5
        '
        Sep5.Name = "Sep5"
        Sep5.Size = New System.Drawing.Size(224, 6)
        '
        'mnuViewAnimate
        '
        mnuViewAnimate.CheckOnClick = True
        mnuViewAnimate.Image = CType(resources.GetObject("mnuViewAnimate.Image"), System.Drawing.Image)
        mnuViewAnimate.Name = "mnuViewAnimate"
        mnuViewAnimate.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        mnuViewAnimate.Size = New System.Drawing.Size(227, 22)
        mnuViewAnimate.Text = "&Animate"
        mnuViewAnimate.ToolTipText = "Show toolbar to automatically increment time and animate profile graph"
        '
        'mnuViewAnimateSpeed
        '
        mnuViewAnimateSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuAnimateSlowest, mnuAnimateSlow, mnuAnimateMedium, mnuAnimateFast, mnuAnimateFastest, mnuAnimateTurbo, mnuAnimateTurbox2})
        mnuViewAnimateSpeed.Image = CType(resources.GetObject("mnuViewAnimateSpeed.Image"), System.Drawing.Image)
        mnuViewAnimateSpeed.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuViewAnimateSpeed.Name = "mnuViewAnimateSpeed"
        mnuViewAnimateSpeed.Size = New System.Drawing.Size(227, 22)
        mnuViewAnimateSpeed.Text = "Animation &Speed"
        mnuViewAnimateSpeed.ToolTipText = "Set animation speed"
        '
        'mnuAnimateSlowest
        '
        mnuAnimateSlowest.Name = "mnuAnimateSlowest"
        mnuAnimateSlowest.Size = New System.Drawing.Size(123, 22)
        mnuAnimateSlowest.Text = "&Slowest"
        mnuAnimateSlowest.ToolTipText = "Set animation speed to slowest"
        '
        'mnuAnimateSlow
        '
        mnuAnimateSlow.Name = "mnuAnimateSlow"
        mnuAnimateSlow.Size = New System.Drawing.Size(123, 22)
        mnuAnimateSlow.Text = "S&low"
        mnuAnimateSlow.ToolTipText = "Set animation speed to slow"
        '
        'mnuAnimateMedium
        '
        mnuAnimateMedium.Name = "mnuAnimateMedium"
        mnuAnimateMedium.Size = New System.Drawing.Size(123, 22)
        mnuAnimateMedium.Text = "&Medium"
        mnuAnimateMedium.ToolTipText = "Set animation speed to medium"
        '
        'mnuAnimateFast
        '
        mnuAnimateFast.Name = "mnuAnimateFast"
        mnuAnimateFast.Size = New System.Drawing.Size(123, 22)
        mnuAnimateFast.Text = "&Fast"
        mnuAnimateFast.ToolTipText = "Set animation speed to fast"
        '
        'mnuAnimateFastest
        '
        mnuAnimateFastest.Name = "mnuAnimateFastest"
        mnuAnimateFastest.Size = New System.Drawing.Size(123, 22)
        mnuAnimateFastest.Text = "F&astest"
        mnuAnimateFastest.ToolTipText = "Set animation speed to fastest"
        '
        'mnuAnimateTurbo
        '
        mnuAnimateTurbo.Name = "mnuAnimateTurbo"
        mnuAnimateTurbo.Size = New System.Drawing.Size(123, 22)
        mnuAnimateTurbo.Text = "&Turbo"
        mnuAnimateTurbo.ToolTipText = "Set animation speed to turbo (skips every other timestep)"
        '
        'mnuAnimateTurbox2
        '
        mnuAnimateTurbox2.Name = "mnuAnimateTurbox2"
        mnuAnimateTurbox2.Size = New System.Drawing.Size(123, 22)
        mnuAnimateTurbox2.Text = "Turbo &x 2"
        mnuAnimateTurbox2.ToolTipText = "Set animation speed to turbo (skips 3 of 4 timesteps)"
        '
        'Sep6
        '
        Sep6.Name = "Sep6"
        Sep6.Size = New System.Drawing.Size(224, 6)
        '
        'mnuViewGridlines
        '
        mnuViewGridlines.CheckOnClick = True
        mnuViewGridlines.Image = My.Resources.Resources.ShowGridlines2HS
        mnuViewGridlines.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuViewGridlines.Name = "mnuViewGridlines"
        mnuViewGridlines.Size = New System.Drawing.Size(227, 22)
        mnuViewGridlines.Text = "&Gridlines"
        mnuViewGridlines.ToolTipText = "Are gridlines displayed?"
        '
        'mnuViewLegend
        '
        mnuViewLegend.CheckOnClick = True
        mnuViewLegend.Image = My.Resources.Resources.Legend
        mnuViewLegend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuViewLegend.Name = "mnuViewLegend"
        mnuViewLegend.Size = New System.Drawing.Size(227, 22)
        mnuViewLegend.Text = "&Legend"
        mnuViewLegend.ToolTipText = "Is legend displayed?"
        '
        'mnuViewData
        '
        mnuViewData.Image = My.Resources.Resources.DataGrid
        mnuViewData.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuViewData.Name = "mnuViewData"
        mnuViewData.Size = New System.Drawing.Size(227, 22)
        mnuViewData.Text = "&Data Table"
        mnuViewData.ToolTipText = "Show grid containing data for selected series"
        '
        'mnuViewStats
        '
        mnuViewStats.Image = My.Resources.Resources.TextboxHS
        mnuViewStats.Name = "mnuViewStats"
        mnuViewStats.Size = New System.Drawing.Size(227, 22)
        mnuViewStats.Text = "&Summary Statistics"
        mnuViewStats.ToolTipText = "Show selected statistics for series"
        '
        'ToolStripSeparator8
        '
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        ToolStripSeparator8.Size = New System.Drawing.Size(224, 6)
        '
        'mnuViewProperties
        '
        mnuViewProperties.Image = My.Resources.Resources.EditCodeHS
        mnuViewProperties.Name = "mnuViewProperties"
        mnuViewProperties.ShortcutKeys = System.Windows.Forms.Keys.F4
        mnuViewProperties.Size = New System.Drawing.Size(227, 22)
        mnuViewProperties.Text = "Series && Graph &Properties"
        mnuViewProperties.ToolTipText = "Make the series and graph properties panel visible (to the right of the graph)"
        '
        'mnuViewToolbars
        '
        mnuViewToolbars.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuToolbarTabs, mnuToolbarMain, mnuToolbarText, mnuToolbarAnim, mnuToolbarStatus})
        mnuViewToolbars.Image = My.Resources.Resources.TileWindowsHorizontallyHS
        mnuViewToolbars.Name = "mnuViewToolbars"
        mnuViewToolbars.Size = New System.Drawing.Size(227, 22)
        mnuViewToolbars.Text = "&Toolbars"
        mnuViewToolbars.ToolTipText = "Set visibility of toolbars"
        '
        'mnuToolbarTabs
        '
        mnuToolbarTabs.Checked = True
        mnuToolbarTabs.CheckOnClick = True
        mnuToolbarTabs.CheckState = System.Windows.Forms.CheckState.Checked
        mnuToolbarTabs.Name = "mnuToolbarTabs"
        mnuToolbarTabs.Size = New System.Drawing.Size(137, 22)
        mnuToolbarTabs.Text = "&Graph Tabs"
        '
        'mnuToolbarMain
        '
        mnuToolbarMain.Checked = True
        mnuToolbarMain.CheckOnClick = True
        mnuToolbarMain.CheckState = System.Windows.Forms.CheckState.Checked
        mnuToolbarMain.Name = "mnuToolbarMain"
        mnuToolbarMain.Size = New System.Drawing.Size(137, 22)
        mnuToolbarMain.Text = "&Toolbar"
        '
        'mnuToolbarText
        '
        mnuToolbarText.Checked = True
        mnuToolbarText.CheckOnClick = True
        mnuToolbarText.CheckState = System.Windows.Forms.CheckState.Checked
        mnuToolbarText.Name = "mnuToolbarText"
        mnuToolbarText.Size = New System.Drawing.Size(137, 22)
        mnuToolbarText.Text = "T&oolbar Text"
        '
        'mnuToolbarAnim
        '
        mnuToolbarAnim.Checked = True
        mnuToolbarAnim.CheckOnClick = True
        mnuToolbarAnim.CheckState = System.Windows.Forms.CheckState.Checked
        mnuToolbarAnim.Name = "mnuToolbarAnim"
        mnuToolbarAnim.Size = New System.Drawing.Size(137, 22)
        mnuToolbarAnim.Text = "&Animation"
        '
        'mnuToolbarStatus
        '
        mnuToolbarStatus.Checked = True
        mnuToolbarStatus.CheckOnClick = True
        mnuToolbarStatus.CheckState = System.Windows.Forms.CheckState.Checked
        mnuToolbarStatus.Name = "mnuToolbarStatus"
        mnuToolbarStatus.Size = New System.Drawing.Size(137, 22)
        mnuToolbarStatus.Text = "&Status Bar"
        '
        'mnuViewTabs
        '
        mnuViewTabs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuTabAdd, mnuTabCopy, mnuTabRemove, mnuTabRemoveAllButThis, mnuTabRemoveAll, ToolStripSeparator12, mnuTabRename, mnuTabMove, ToolStripSeparator13, mnuTabApplyAll})
        mnuViewTabs.Image = My.Resources.Resources.InsertTabControlHS
        mnuViewTabs.Name = "mnuViewTabs"
        mnuViewTabs.Size = New System.Drawing.Size(227, 22)
        mnuViewTabs.Text = "Ta&bs"
        mnuViewTabs.ToolTipText = "Control graph tabs"
        '
        'mnuTabAdd
        '
        mnuTabAdd.Image = My.Resources.Resources.NewFolderHS
        mnuTabAdd.Name = "mnuTabAdd"
        mnuTabAdd.Size = New System.Drawing.Size(197, 22)
        mnuTabAdd.Text = "&Add New Graph Tab"
        mnuTabAdd.ToolTipText = "Insert a new graph tab before the current tab"
        '
        'mnuTabCopy
        '
        mnuTabCopy.Image = My.Resources.Resources.CopyFolderHS
        mnuTabCopy.Name = "mnuTabCopy"
        mnuTabCopy.Size = New System.Drawing.Size(197, 22)
        mnuTabCopy.Text = "&Copy Graph Tab"
        mnuTabCopy.ToolTipText = "Make an exact copy of the selected graph tab"
        '
        'mnuTabRemove
        '
        mnuTabRemove.Image = My.Resources.Resources.DeleteFolderHS
        mnuTabRemove.Name = "mnuTabRemove"
        mnuTabRemove.Size = New System.Drawing.Size(197, 22)
        mnuTabRemove.Text = "&Remove This Graph Tab"
        mnuTabRemove.ToolTipText = "Permanently delete the selected tab"
        '
        'mnuTabRemoveAllButThis
        '
        mnuTabRemoveAllButThis.Image = My.Resources.Resources.Close
        mnuTabRemoveAllButThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuTabRemoveAllButThis.Name = "mnuTabRemoveAllButThis"
        mnuTabRemoveAllButThis.Size = New System.Drawing.Size(197, 22)
        mnuTabRemoveAllButThis.Text = "Remove All &But This"
        mnuTabRemoveAllButThis.ToolTipText = "Permanently delete all but the current tab"
        '
        'mnuTabRemoveAll
        '
        mnuTabRemoveAll.Image = My.Resources.Resources.WindowsHS
        mnuTabRemoveAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuTabRemoveAll.Name = "mnuTabRemoveAll"
        mnuTabRemoveAll.Size = New System.Drawing.Size(197, 22)
        mnuTabRemoveAll.Text = "Remove All &Graph Tabs"
        mnuTabRemoveAll.ToolTipText = "Permanently delete all tabs"
        '
        'ToolStripSeparator12
        '
        ToolStripSeparator12.Name = "ToolStripSeparator12"
        ToolStripSeparator12.Size = New System.Drawing.Size(194, 6)
        '
        'mnuTabRename
        '
        mnuTabRename.Image = My.Resources.Resources.RenameFolderHS
        mnuTabRename.Name = "mnuTabRename"
        mnuTabRename.Size = New System.Drawing.Size(197, 22)
        mnuTabRename.Text = "Re&name Tab"
        mnuTabRename.ToolTipText = "Rename the current tab"
        '
        'mnuTabMove
        '
        mnuTabMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuTabMoveBeg, mnuTabMoveLeft, mnuTabMoveRight, mnuTabMoveEnd})
        mnuTabMove.Image = My.Resources.Resources.MoveFolderHS
        mnuTabMove.Name = "mnuTabMove"
        mnuTabMove.Size = New System.Drawing.Size(197, 22)
        mnuTabMove.Text = "&Move Tab"
        mnuTabMove.ToolTipText = "Note: you can easily move tabs by dragging and dropping"
        '
        'mnuTabMoveBeg
        '
        mnuTabMoveBeg.Image = My.Resources.Resources.DataContainer_MoveFirstHS
        mnuTabMoveBeg.Name = "mnuTabMoveBeg"
        mnuTabMoveBeg.Size = New System.Drawing.Size(128, 22)
        mnuTabMoveBeg.Text = "&Beginning"
        mnuTabMoveBeg.ToolTipText = "Move current tab to the first position"
        '
        'mnuTabMoveLeft
        '
        mnuTabMoveLeft.Image = My.Resources.Resources.DataContainer_MovePreviousHS
        mnuTabMoveLeft.Name = "mnuTabMoveLeft"
        mnuTabMoveLeft.Size = New System.Drawing.Size(128, 22)
        mnuTabMoveLeft.Text = "&Left"
        mnuTabMoveLeft.ToolTipText = "Move the current tab left one position"
        '
        'mnuTabMoveRight
        '
        mnuTabMoveRight.Image = My.Resources.Resources.DataContainer_MoveNextHS
        mnuTabMoveRight.Name = "mnuTabMoveRight"
        mnuTabMoveRight.Size = New System.Drawing.Size(128, 22)
        mnuTabMoveRight.Text = "&Right"
        mnuTabMoveRight.ToolTipText = "Move the current tab right one position" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuTabMoveEnd
        '
        mnuTabMoveEnd.Image = My.Resources.Resources.DataContainer_MoveLastHS
        mnuTabMoveEnd.Name = "mnuTabMoveEnd"
        mnuTabMoveEnd.Size = New System.Drawing.Size(128, 22)
        mnuTabMoveEnd.Text = "&End"
        mnuTabMoveEnd.ToolTipText = "Move the current tab to the last position" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator13
        '
        ToolStripSeparator13.Name = "ToolStripSeparator13"
        ToolStripSeparator13.Size = New System.Drawing.Size(194, 6)
        '
        'mnuTabApplyAll
        '
        mnuTabApplyAll.CheckOnClick = True
        mnuTabApplyAll.Image = My.Resources.Resources.CascadeWindowsHS
        mnuTabApplyAll.Name = "mnuTabApplyAll"
        mnuTabApplyAll.Size = New System.Drawing.Size(197, 22)
        mnuTabApplyAll.Text = "Apply to All &Tabs"
        mnuTabApplyAll.ToolTipText = resources.GetString("mnuTabApplyAll.ToolTipText")
        '
        'mnuDraw
        '
        mnuDraw.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuDrawArrow, mnuDrawLine, mnuDrawBox, mnuDrawEllipse, mnuDrawTextbox, ToolStripSeparator17, mnuDrawColor, mnuDrawWidth, ToolStripSeparator14, mnuDrawDeleteAll, mnuDrawHideAll, mnuDrawShowAll})
        mnuDraw.Name = "mnuDraw"
        mnuDraw.Size = New System.Drawing.Size(46, 20)
        mnuDraw.Text = "&Draw"
        '
        'mnuDrawArrow
        '
        mnuDrawArrow.Image = My.Resources.Resources.DrawArrow
        mnuDrawArrow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawArrow.Name = "mnuDrawArrow"
        mnuDrawArrow.Size = New System.Drawing.Size(140, 22)
        mnuDrawArrow.Text = "&Arrow"
        mnuDrawArrow.ToolTipText = "Draw arrow on graph (note, second point is arrowhead)"
        '
        'mnuDrawLine
        '
        mnuDrawLine.Image = My.Resources.Resources.DrawLine
        mnuDrawLine.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawLine.Name = "mnuDrawLine"
        mnuDrawLine.Size = New System.Drawing.Size(140, 22)
        mnuDrawLine.Text = "&Line"
        mnuDrawLine.ToolTipText = "Draw line on graph"
        '
        'mnuDrawBox
        '
        mnuDrawBox.Image = My.Resources.Resources.DrawBox
        mnuDrawBox.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawBox.Name = "mnuDrawBox"
        mnuDrawBox.Size = New System.Drawing.Size(140, 22)
        mnuDrawBox.Text = "&Box"
        mnuDrawBox.ToolTipText = "Draw box on graph"
        '
        'mnuDrawEllipse
        '
        mnuDrawEllipse.Image = My.Resources.Resources.DrawEllipse
        mnuDrawEllipse.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawEllipse.Name = "mnuDrawEllipse"
        mnuDrawEllipse.Size = New System.Drawing.Size(140, 22)
        mnuDrawEllipse.Text = "&Ellipse"
        mnuDrawEllipse.ToolTipText = "Draw ellipse on graph"
        '
        'mnuDrawTextbox
        '
        mnuDrawTextbox.Image = My.Resources.Resources.DrawText
        mnuDrawTextbox.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawTextbox.Name = "mnuDrawTextbox"
        mnuDrawTextbox.Size = New System.Drawing.Size(140, 22)
        mnuDrawTextbox.Text = "&Textbox"
        mnuDrawTextbox.ToolTipText = "Draw textbox on graph"
        '
        'ToolStripSeparator17
        '
        ToolStripSeparator17.Name = "ToolStripSeparator17"
        ToolStripSeparator17.Size = New System.Drawing.Size(137, 6)
        '
        'mnuDrawColor
        '
        mnuDrawColor.Image = My.Resources.Resources.LineColorHS
        mnuDrawColor.Name = "mnuDrawColor"
        mnuDrawColor.Size = New System.Drawing.Size(140, 22)
        mnuDrawColor.Text = "Line &Color..."
        mnuDrawColor.ToolTipText = "Set color for subsequent objects"
        '
        'mnuDrawWidth
        '
        mnuDrawWidth.Image = My.Resources.Resources.LineControl_10293_24
        mnuDrawWidth.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawWidth.Name = "mnuDrawWidth"
        mnuDrawWidth.Size = New System.Drawing.Size(140, 22)
        mnuDrawWidth.Text = "Line &Width..."
        mnuDrawWidth.ToolTipText = "Set line width for subsequent objects"
        '
        'ToolStripSeparator14
        '
        ToolStripSeparator14.Name = "ToolStripSeparator14"
        ToolStripSeparator14.Size = New System.Drawing.Size(137, 6)
        '
        'mnuDrawDeleteAll
        '
        mnuDrawDeleteAll.Image = My.Resources.Resources.DeleteFolderHS
        mnuDrawDeleteAll.Name = "mnuDrawDeleteAll"
        mnuDrawDeleteAll.Size = New System.Drawing.Size(140, 22)
        mnuDrawDeleteAll.Text = "&Delete All"
        mnuDrawDeleteAll.ToolTipText = "Delete all drawing objects" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note: right-click on objects" & Global.Microsoft.VisualBasic.ChrW(13) & _
            Global.Microsoft.VisualBasic.ChrW(10) & "to delete individually"
        '
        'mnuDrawHideAll
        '
        mnuDrawHideAll.Image = My.Resources.Resources.ZoomOut
        mnuDrawHideAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuDrawHideAll.ImageTransparentColor = System.Drawing.Color.Silver
        mnuDrawHideAll.Name = "mnuDrawHideAll"
        mnuDrawHideAll.Size = New System.Drawing.Size(140, 22)
        mnuDrawHideAll.Text = "&Hide All"
        mnuDrawHideAll.ToolTipText = "Hide all drawing objects"
        '
        'mnuDrawShowAll
        '
        mnuDrawShowAll.Image = My.Resources.Resources.ZoomIn
        mnuDrawShowAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuDrawShowAll.ImageTransparentColor = System.Drawing.Color.Silver
        mnuDrawShowAll.Name = "mnuDrawShowAll"
        mnuDrawShowAll.Size = New System.Drawing.Size(140, 22)
        mnuDrawShowAll.Text = "&Show All"
        mnuDrawShowAll.ToolTipText = "Show all drawing objects"
        '
        'mnuGraph
        '
        mnuGraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuGraphType, mnuGraphTimeRange, mnuGraphAggregationPeriod, mnuGraphPlotVersus, mnuGraphRMileRange, mnuGraphDateTime, mnuGraphTimeWindow, mnuGraphIntervals})
        mnuGraph.Name = "mnuGraph"
        mnuGraph.Size = New System.Drawing.Size(51, 20)
        mnuGraph.Text = "&Graph"
        mnuGraph.ToolTipText = "Control graph options"
        '
        'mnuGraphType
        '
        mnuGraphType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuGraphTimeSeries, mnuGraphLongitudinal, mnuGraphDepth, mnuGraphWidth, mnuGraphScatter, mnuGraphHistogram, mnuGraphProbability, mnuGraphFlowDuration})
        mnuGraphType.Image = My.Resources.Resources.GraphType
        mnuGraphType.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuGraphType.Name = "mnuGraphType"
        mnuGraphType.Size = New System.Drawing.Size(188, 22)
        mnuGraphType.Text = "&Graph Type"
        mnuGraphType.ToolTipText = "Set the desired graph type"
        '
        'mnuGraphTimeSeries
        '
        mnuGraphTimeSeries.Image = My.Resources.Resources.Btngraph2
        mnuGraphTimeSeries.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphTimeSeries.Name = "mnuGraphTimeSeries"
        mnuGraphTimeSeries.Size = New System.Drawing.Size(178, 22)
        mnuGraphTimeSeries.Text = "&Time Series"
        mnuGraphTimeSeries.ToolTipText = "Plot data versus time"
        '
        'mnuGraphLongitudinal
        '
        mnuGraphLongitudinal.Image = My.Resources.Resources.BtngraphLong
        mnuGraphLongitudinal.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphLongitudinal.Name = "mnuGraphLongitudinal"
        mnuGraphLongitudinal.Size = New System.Drawing.Size(178, 22)
        mnuGraphLongitudinal.Text = "&Longitudinal Profile"
        mnuGraphLongitudinal.ToolTipText = "Plot data versus river mile"
        '
        'mnuGraphDepth
        '
        mnuGraphDepth.Image = My.Resources.Resources.BtngraphDepth
        mnuGraphDepth.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphDepth.Name = "mnuGraphDepth"
        mnuGraphDepth.Size = New System.Drawing.Size(178, 22)
        mnuGraphDepth.Text = "&Depth Profile"
        mnuGraphDepth.ToolTipText = "Plot data versus depth"
        '
        'mnuGraphWidth
        '
        mnuGraphWidth.Image = My.Resources.Resources.BtngraphWidth
        mnuGraphWidth.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphWidth.Name = "mnuGraphWidth"
        mnuGraphWidth.Size = New System.Drawing.Size(178, 22)
        mnuGraphWidth.Text = "&Width Profile"
        mnuGraphWidth.ToolTipText = "Plot data versus width"
        '
        'mnuGraphScatter
        '
        mnuGraphScatter.Image = My.Resources.Resources.Btngrap22
        mnuGraphScatter.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphScatter.Name = "mnuGraphScatter"
        mnuGraphScatter.Size = New System.Drawing.Size(178, 22)
        mnuGraphScatter.Text = "&Scatter Plot"
        mnuGraphScatter.ToolTipText = "Plot one data series against another"
        '
        'mnuGraphHistogram
        '
        mnuGraphHistogram.Image = My.Resources.Resources.BtngraphHist
        mnuGraphHistogram.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphHistogram.Name = "mnuGraphHistogram"
        mnuGraphHistogram.Size = New System.Drawing.Size(178, 22)
        mnuGraphHistogram.Text = "&Histogram"
        mnuGraphHistogram.ToolTipText = "Plot a probability histogram"
        '
        'mnuGraphProbability
        '
        mnuGraphProbability.Image = My.Resources.Resources.BtngraphProb
        mnuGraphProbability.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphProbability.Name = "mnuGraphProbability"
        mnuGraphProbability.Size = New System.Drawing.Size(178, 22)
        mnuGraphProbability.Text = "&Probability"
        mnuGraphProbability.ToolTipText = "Plot a cumulative probability graph"
        '
        'mnuGraphFlowDuration
        '
        mnuGraphFlowDuration.Image = My.Resources.Resources.BtngraphLoadDur
        mnuGraphFlowDuration.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphFlowDuration.Name = "mnuGraphFlowDuration"
        mnuGraphFlowDuration.Size = New System.Drawing.Size(178, 22)
        mnuGraphFlowDuration.Text = "L&oad-Duration"
        mnuGraphFlowDuration.ToolTipText = "Plot a flow- or load-duration graph"
        '
        'mnuGraphTimeRange
        '
        mnuGraphTimeRange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuGraphTR4Hr, mnuGraphTR12Hr, mnuGraphTR1Dy, mnuGraphTR3Dy, mnuGraphTR1Wk, mnuGraphTR2Wk, mnuGraphTR1Mo, mnuGraphTR2Mo, mnuGraphTR3Mo, mnuGraphTR6Mo, mnuGraphTR1Yr, mnuGraphTR2Yr, mnuGraphTR3Yr, mnuGraphTR5Yr, mnuGraphTR10Yr, mnuGraphTR20Yr, mnuGraphTR30Yr, mnuGraphTR40Yr, mnuGraphTR50Yr, mnuGraphTR75Yr, mnuGraphTR100Yr})
        mnuGraphTimeRange.Image = CType(resources.GetObject("mnuGraphTimeRange.Image"), System.Drawing.Image)
        mnuGraphTimeRange.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuGraphTimeRange.Name = "mnuGraphTimeRange"
        mnuGraphTimeRange.Size = New System.Drawing.Size(188, 22)
        mnuGraphTimeRange.Text = "&Time Range"
        mnuGraphTimeRange.ToolTipText = "Set the desired time range " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(the range of the X-Axis)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the time series pl" & _
            "ot"
        '
        'mnuGraphTR4Hr
        '
        mnuGraphTR4Hr.Name = "mnuGraphTR4Hr"
        mnuGraphTR4Hr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR4Hr.Text = "4 Hours"
        '
        'mnuGraphTR12Hr
        '
        mnuGraphTR12Hr.Name = "mnuGraphTR12Hr"
        mnuGraphTR12Hr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR12Hr.Text = "12 Hours"
        '
        'mnuGraphTR1Dy
        '
        mnuGraphTR1Dy.Name = "mnuGraphTR1Dy"
        mnuGraphTR1Dy.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR1Dy.Text = "1 Day"
        '
        'mnuGraphTR3Dy
        '
        mnuGraphTR3Dy.Name = "mnuGraphTR3Dy"
        mnuGraphTR3Dy.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR3Dy.Text = "3 Days"
        '
        'mnuGraphTR1Wk
        '
        mnuGraphTR1Wk.Name = "mnuGraphTR1Wk"
        mnuGraphTR1Wk.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR1Wk.Text = "1 Week"
        '
        'mnuGraphTR2Wk
        '
        mnuGraphTR2Wk.Name = "mnuGraphTR2Wk"
        mnuGraphTR2Wk.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR2Wk.Text = "2 Weeks"
        '
        'mnuGraphTR1Mo
        '
        mnuGraphTR1Mo.Name = "mnuGraphTR1Mo"
        mnuGraphTR1Mo.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR1Mo.Text = "1 Month"
        '
        'mnuGraphTR2Mo
        '
        mnuGraphTR2Mo.Name = "mnuGraphTR2Mo"
        mnuGraphTR2Mo.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR2Mo.Text = "2 Months"
        '
        'mnuGraphTR3Mo
        '
        mnuGraphTR3Mo.Name = "mnuGraphTR3Mo"
        mnuGraphTR3Mo.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR3Mo.Text = "3 Months"
        '
        'mnuGraphTR6Mo
        '
        mnuGraphTR6Mo.Name = "mnuGraphTR6Mo"
        mnuGraphTR6Mo.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR6Mo.Text = "6 Months"
        '
        'mnuGraphTR1Yr
        '
        mnuGraphTR1Yr.Name = "mnuGraphTR1Yr"
        mnuGraphTR1Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR1Yr.Text = "1 Year"
        '
        'mnuGraphTR2Yr
        '
        mnuGraphTR2Yr.Name = "mnuGraphTR2Yr"
        mnuGraphTR2Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR2Yr.Text = "2 Years"
        '
        'mnuGraphTR3Yr
        '
        mnuGraphTR3Yr.Name = "mnuGraphTR3Yr"
        mnuGraphTR3Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR3Yr.Text = "3 Years"
        '
        'mnuGraphTR5Yr
        '
        mnuGraphTR5Yr.Name = "mnuGraphTR5Yr"
        mnuGraphTR5Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR5Yr.Text = "5 Years"
        '
        'mnuGraphTR10Yr
        '
        mnuGraphTR10Yr.Name = "mnuGraphTR10Yr"
        mnuGraphTR10Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR10Yr.Text = "10 Years"
        '
        'mnuGraphTR20Yr
        '
        mnuGraphTR20Yr.Name = "mnuGraphTR20Yr"
        mnuGraphTR20Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR20Yr.Text = "20 Years"
        '
        'mnuGraphTR30Yr
        '
        mnuGraphTR30Yr.Name = "mnuGraphTR30Yr"
        mnuGraphTR30Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR30Yr.Text = "30 Years"
        '
        'mnuGraphTR40Yr
        '
        mnuGraphTR40Yr.Name = "mnuGraphTR40Yr"
        mnuGraphTR40Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR40Yr.Text = "40 Years"
        '
        'mnuGraphTR50Yr
        '
        mnuGraphTR50Yr.Name = "mnuGraphTR50Yr"
        mnuGraphTR50Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR50Yr.Text = "50 Years"
        '
        'mnuGraphTR75Yr
        '
        mnuGraphTR75Yr.Name = "mnuGraphTR75Yr"
        mnuGraphTR75Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR75Yr.Text = "75 Years"
        '
        'mnuGraphTR100Yr
        '
        mnuGraphTR100Yr.Name = "mnuGraphTR100Yr"
        mnuGraphTR100Yr.Size = New System.Drawing.Size(180, 22)
        mnuGraphTR100Yr.Text = "100 Years"
        '
        'mnuGraphAggregationPeriod
        '
        mnuGraphAggregationPeriod.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuGraphAPNone, mnuGraphAPSecond, mnuGraphAPHour, mnuGraphAPDay, mnuGraphAPWeek, mnuGraphAPMonth, mnuGraphAPYear})
        mnuGraphAggregationPeriod.Image = My.Resources.Resources.TimeWindow
        mnuGraphAggregationPeriod.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuGraphAggregationPeriod.Name = "mnuGraphAggregationPeriod"
        mnuGraphAggregationPeriod.Size = New System.Drawing.Size(188, 22)
        mnuGraphAggregationPeriod.Text = "&Aggregation Period"
        mnuGraphAggregationPeriod.ToolTipText = "Set the aggregation period for the all series in the time series plot"
        '
        'mnuGraphAPNone
        '
        mnuGraphAPNone.Name = "mnuGraphAPNone"
        mnuGraphAPNone.Size = New System.Drawing.Size(122, 22)
        mnuGraphAPNone.Text = "&None"
        '
        'mnuGraphAPSecond
        '
        mnuGraphAPSecond.Name = "mnuGraphAPSecond"
        mnuGraphAPSecond.Size = New System.Drawing.Size(122, 22)
        mnuGraphAPSecond.Text = "1 &Second"
        '
        'mnuGraphAPHour
        '
        mnuGraphAPHour.Name = "mnuGraphAPHour"
        mnuGraphAPHour.Size = New System.Drawing.Size(122, 22)
        mnuGraphAPHour.Text = "1 &Hour"
        '
        'mnuGraphAPDay
        '
        mnuGraphAPDay.Name = "mnuGraphAPDay"
        mnuGraphAPDay.Size = New System.Drawing.Size(122, 22)
        mnuGraphAPDay.Text = "1 &Day"
        '
        'mnuGraphAPWeek
        '
        mnuGraphAPWeek.Name = "mnuGraphAPWeek"
        mnuGraphAPWeek.Size = New System.Drawing.Size(122, 22)
        mnuGraphAPWeek.Text = "1 &Week"
        '
        'mnuGraphAPMonth
        '
        mnuGraphAPMonth.Name = "mnuGraphAPMonth"
        mnuGraphAPMonth.Size = New System.Drawing.Size(122, 22)
        mnuGraphAPMonth.Text = "1 &Month"
        '
        'mnuGraphAPYear
        '
        mnuGraphAPYear.Name = "mnuGraphAPYear"
        mnuGraphAPYear.Size = New System.Drawing.Size(122, 22)
        mnuGraphAPYear.Text = "1 &Year"
        '
        'mnuGraphPlotVersus
        '
        mnuGraphPlotVersus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuGraphPlotRM, mnuGraphPlotDist, mnuGraphPlotSeg})
        mnuGraphPlotVersus.Image = My.Resources.Resources.GraphFormat
        mnuGraphPlotVersus.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuGraphPlotVersus.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphPlotVersus.Name = "mnuGraphPlotVersus"
        mnuGraphPlotVersus.Size = New System.Drawing.Size(188, 22)
        mnuGraphPlotVersus.Text = "&Plot Versus..."
        mnuGraphPlotVersus.ToolTipText = "Indicate the variable to use on the X axis"
        '
        'mnuGraphPlotRM
        '
        mnuGraphPlotRM.Name = "mnuGraphPlotRM"
        mnuGraphPlotRM.Size = New System.Drawing.Size(168, 22)
        mnuGraphPlotRM.Text = "&River Mile"
        mnuGraphPlotRM.ToolTipText = "Plot the longitudinal profile versus river mile"
        '
        'mnuGraphPlotDist
        '
        mnuGraphPlotDist.Name = "mnuGraphPlotDist"
        mnuGraphPlotDist.Size = New System.Drawing.Size(168, 22)
        mnuGraphPlotDist.Text = "&Distance"
        mnuGraphPlotDist.ToolTipText = "Plot the longitudinal profile versus distance"
        '
        'mnuGraphPlotSeg
        '
        mnuGraphPlotSeg.Name = "mnuGraphPlotSeg"
        mnuGraphPlotSeg.Size = New System.Drawing.Size(168, 22)
        mnuGraphPlotSeg.Text = "&Segment Number"
        mnuGraphPlotSeg.ToolTipText = "Plot the longitudinal profile versus segment number"
        '
        'mnuGraphRMileRange
        '
        mnuGraphRMileRange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuGraphRM01, mnuGraphRM05, mnuGraphRM1, mnuGraphRM2, mnuGraphRM5, mnuGraphRM10, mnuGraphRM25, mnuGraphRM50, mnuGraphRM75, mnuGraphRM100, mnuGraphRM150, mnuGraphRM250, mnuGraphRM500})
        mnuGraphRMileRange.Image = My.Resources.Resources.RMRange
        mnuGraphRMileRange.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuGraphRMileRange.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuGraphRMileRange.Name = "mnuGraphRMileRange"
        mnuGraphRMileRange.Size = New System.Drawing.Size(188, 22)
        mnuGraphRMileRange.Text = "&River Mile Range"
        mnuGraphRMileRange.ToolTipText = "Set the desired river mile range for the longitudinal profile plot"
        '
        'mnuGraphRM01
        '
        mnuGraphRM01.Name = "mnuGraphRM01"
        mnuGraphRM01.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM01.Text = "0.1 Miles"
        '
        'mnuGraphRM05
        '
        mnuGraphRM05.Name = "mnuGraphRM05"
        mnuGraphRM05.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM05.Text = "0.5 Miles"
        '
        'mnuGraphRM1
        '
        mnuGraphRM1.Name = "mnuGraphRM1"
        mnuGraphRM1.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM1.Text = "1 Miles"
        '
        'mnuGraphRM2
        '
        mnuGraphRM2.Name = "mnuGraphRM2"
        mnuGraphRM2.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM2.Text = "2 Miles"
        '
        'mnuGraphRM5
        '
        mnuGraphRM5.Name = "mnuGraphRM5"
        mnuGraphRM5.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM5.Text = "5 Miles"
        '
        'mnuGraphRM10
        '
        mnuGraphRM10.Name = "mnuGraphRM10"
        mnuGraphRM10.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM10.Text = "10 Miles"
        '
        'mnuGraphRM25
        '
        mnuGraphRM25.Name = "mnuGraphRM25"
        mnuGraphRM25.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM25.Text = "25 Miles"
        '
        'mnuGraphRM50
        '
        mnuGraphRM50.Name = "mnuGraphRM50"
        mnuGraphRM50.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM50.Text = "50 Miles"
        '
        'mnuGraphRM75
        '
        mnuGraphRM75.Name = "mnuGraphRM75"
        mnuGraphRM75.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM75.Text = "75 Miles"
        '
        'mnuGraphRM100
        '
        mnuGraphRM100.Name = "mnuGraphRM100"
        mnuGraphRM100.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM100.Text = "100 Miles"
        '
        'mnuGraphRM150
        '
        mnuGraphRM150.Name = "mnuGraphRM150"
        mnuGraphRM150.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM150.Text = "150 Miles"
        '
        'mnuGraphRM250
        '
        mnuGraphRM250.Name = "mnuGraphRM250"
        mnuGraphRM250.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM250.Text = "250 Miles"
        '
        'mnuGraphRM500
        '
        mnuGraphRM500.Name = "mnuGraphRM500"
        mnuGraphRM500.Size = New System.Drawing.Size(123, 22)
        mnuGraphRM500.Text = "500 Miles"
        '
        'mnuGraphDateTime
        '
        mnuGraphDateTime.Image = My.Resources.Resources.Calendar_scheduleHS
        mnuGraphDateTime.Name = "mnuGraphDateTime"
        mnuGraphDateTime.Size = New System.Drawing.Size(188, 22)
        mnuGraphDateTime.Text = "&Date/Time..."
        mnuGraphDateTime.ToolTipText = "Set the center date-time for the profile plot"
        '
        'mnuGraphTimeWindow
        '
        mnuGraphTimeWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuGraphTW0Mn, mnuGraphTW1Mn, mnuGraphTW5Mn, mnuGraphTW15Mn, mnuGraphTW30Mn, mnuGraphTW1Hr, mnuGraphTW2Hr, mnuGraphTW6Hr, mnuGraphTW12Hr, mnuGraphTW1Dy, mnuGraphTW3Dy, mnuGraphTW1Wk, mnuGraphTW2Wk, mnuGraphTW1Mo, mnuGraphTW3Mo, mnuGraphTW6Mo, mnuGraphTW1Yr, mnuGraphTWAll, mnuGraphTWBMD})
        mnuGraphTimeWindow.Image = My.Resources.Resources.TimeWindow
        mnuGraphTimeWindow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuGraphTimeWindow.Name = "mnuGraphTimeWindow"
        mnuGraphTimeWindow.Size = New System.Drawing.Size(188, 22)
        mnuGraphTimeWindow.Text = "Time &Window"
        mnuGraphTimeWindow.ToolTipText = "Set the time window for all series in the profile plot as well as the animation t" & _
            "imestep"
        '
        'mnuGraphTW0Mn
        '
        mnuGraphTW0Mn.Name = "mnuGraphTW0Mn"
        mnuGraphTW0Mn.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW0Mn.Text = "0 Minutes"
        '
        'mnuGraphTW1Mn
        '
        mnuGraphTW1Mn.Name = "mnuGraphTW1Mn"
        mnuGraphTW1Mn.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW1Mn.Text = "1 Minutes"
        '
        'mnuGraphTW5Mn
        '
        mnuGraphTW5Mn.Name = "mnuGraphTW5Mn"
        mnuGraphTW5Mn.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW5Mn.Text = "5 Minutes"
        '
        'mnuGraphTW15Mn
        '
        mnuGraphTW15Mn.Name = "mnuGraphTW15Mn"
        mnuGraphTW15Mn.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW15Mn.Text = "15 Minutes"
        '
        'mnuGraphTW30Mn
        '
        mnuGraphTW30Mn.Name = "mnuGraphTW30Mn"
        mnuGraphTW30Mn.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW30Mn.Text = "30 Minutes"
        '
        'mnuGraphTW1Hr
        '
        mnuGraphTW1Hr.Name = "mnuGraphTW1Hr"
        mnuGraphTW1Hr.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW1Hr.Text = "1 Hour"
        '
        'mnuGraphTW2Hr
        '
        mnuGraphTW2Hr.Name = "mnuGraphTW2Hr"
        mnuGraphTW2Hr.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW2Hr.Text = "2 Hours"
        '
        'mnuGraphTW6Hr
        '
        mnuGraphTW6Hr.Name = "mnuGraphTW6Hr"
        mnuGraphTW6Hr.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW6Hr.Text = "6 Hours"
        '
        'mnuGraphTW12Hr
        '
        mnuGraphTW12Hr.Name = "mnuGraphTW12Hr"
        mnuGraphTW12Hr.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW12Hr.Text = "12 Hours"
        '
        'mnuGraphTW1Dy
        '
        mnuGraphTW1Dy.Name = "mnuGraphTW1Dy"
        mnuGraphTW1Dy.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW1Dy.Text = "1 Day"
        '
        'mnuGraphTW3Dy
        '
        mnuGraphTW3Dy.Name = "mnuGraphTW3Dy"
        mnuGraphTW3Dy.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW3Dy.Text = "3 Days"
        '
        'mnuGraphTW1Wk
        '
        mnuGraphTW1Wk.Name = "mnuGraphTW1Wk"
        mnuGraphTW1Wk.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW1Wk.Text = "1 Week"
        '
        'mnuGraphTW2Wk
        '
        mnuGraphTW2Wk.Name = "mnuGraphTW2Wk"
        mnuGraphTW2Wk.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW2Wk.Text = "2 Weeks"
        '
        'mnuGraphTW1Mo
        '
        mnuGraphTW1Mo.Name = "mnuGraphTW1Mo"
        mnuGraphTW1Mo.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW1Mo.Text = "1 Month"
        '
        'mnuGraphTW3Mo
        '
        mnuGraphTW3Mo.Name = "mnuGraphTW3Mo"
        mnuGraphTW3Mo.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW3Mo.Text = "3 Months"
        '
        'mnuGraphTW6Mo
        '
        mnuGraphTW6Mo.Name = "mnuGraphTW6Mo"
        mnuGraphTW6Mo.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW6Mo.Text = "6 Months"
        '
        'mnuGraphTW1Yr
        '
        mnuGraphTW1Yr.Name = "mnuGraphTW1Yr"
        mnuGraphTW1Yr.Size = New System.Drawing.Size(155, 22)
        mnuGraphTW1Yr.Text = "1 Year"
        '
        'mnuGraphTWAll
        '
        mnuGraphTWAll.Name = "mnuGraphTWAll"
        mnuGraphTWAll.Size = New System.Drawing.Size(155, 22)
        mnuGraphTWAll.Text = "All"
        '
        'mnuGraphTWBMD
        '
        mnuGraphTWBMD.Name = "mnuGraphTWBMD"
        mnuGraphTWBMD.Size = New System.Drawing.Size(155, 22)
        mnuGraphTWBMD.Text = "Irregular (BMD)"
        '
        'mnuGraphIntervals
        '
        mnuGraphIntervals.Image = My.Resources.Resources.AlignObjectsBottomHS
        mnuGraphIntervals.Name = "mnuGraphIntervals"
        mnuGraphIntervals.Size = New System.Drawing.Size(188, 22)
        mnuGraphIntervals.Text = "&Number of Intervals..."
        mnuGraphIntervals.ToolTipText = "Specify the desired number of histogram intervals (bins)"
        '
        'mnuTools
        '
        mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuToolsManage, Sep7, mnuToolsBuild, mnuToolsAnnotate, mnuToolsPaste, mnuToolsCalc, sepToolsGIS, mnuToolsGIS, sep10, mnuToolsBMDUtil, ToolStripSeparator21, mnuToolsOptions})
        mnuTools.Name = "mnuTools"
        mnuTools.Size = New System.Drawing.Size(46, 20)
        mnuTools.Text = "&Tools"
        mnuTools.ToolTipText = "Manage series, graph options, and calculate new series"
        '
        'mnuToolsManage
        '
        mnuToolsManage.Image = My.Resources.Resources.Tools
        mnuToolsManage.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuToolsManage.Name = "mnuToolsManage"
        mnuToolsManage.ShortcutKeys = System.Windows.Forms.Keys.F2
        mnuToolsManage.Size = New System.Drawing.Size(212, 22)
        mnuToolsManage.Text = "&Manage Series..."
        mnuToolsManage.ToolTipText = "Manage tables and files and configure series"
        '
        'Sep7
        '
        Sep7.Name = "Sep7"
        Sep7.Size = New System.Drawing.Size(209, 6)
        '
        'mnuToolsBuild
        '
        mnuToolsBuild.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuToolsBuildSingle, sep11, mnuToolsBuildMultiSP, mnuToolsBuildMultiP, ToolStripSeparator20, mnuToolsBuildCalib})
        mnuToolsBuild.Image = My.Resources.Resources.NewDocumentHS
        mnuToolsBuild.Name = "mnuToolsBuild"
        mnuToolsBuild.Size = New System.Drawing.Size(212, 22)
        mnuToolsBuild.Text = "&Build Graphs"
        '
        'mnuToolsBuildSingle
        '
        mnuToolsBuildSingle.Name = "mnuToolsBuildSingle"
        mnuToolsBuildSingle.Size = New System.Drawing.Size(240, 22)
        mnuToolsBuildSingle.Text = "Single &Graph Tab..."
        mnuToolsBuildSingle.ToolTipText = "Create new single tab graph with all unique stations and PCodes added as series;" & _
            " each PCode will be assigned its own left Y Axis (up to five)"
        '
        'sep11
        '
        sep11.Name = "sep11"
        sep11.Size = New System.Drawing.Size(237, 6)
        '
        'mnuToolsBuildMultiSP
        '
        mnuToolsBuildMultiSP.Name = "mnuToolsBuildMultiSP"
        mnuToolsBuildMultiSP.Size = New System.Drawing.Size(240, 22)
        mnuToolsBuildMultiSP.Text = "Multi-tab by &Station && PCode..."
        mnuToolsBuildMultiSP.ToolTipText = "Create new graph tabs, one for each unique Station and PCode combination"
        '
        'mnuToolsBuildMultiP
        '
        mnuToolsBuildMultiP.Name = "mnuToolsBuildMultiP"
        mnuToolsBuildMultiP.Size = New System.Drawing.Size(240, 22)
        mnuToolsBuildMultiP.Text = "Multi-tab by &PCode..."
        mnuToolsBuildMultiP.ToolTipText = "Create new graph tabs, one for each unique PCode"
        '
        'ToolStripSeparator20
        '
        ToolStripSeparator20.Name = "ToolStripSeparator20"
        ToolStripSeparator20.Size = New System.Drawing.Size(237, 6)
        '
        'mnuToolsBuildCalib
        '
        mnuToolsBuildCalib.Name = "mnuToolsBuildCalib"
        mnuToolsBuildCalib.Size = New System.Drawing.Size(240, 22)
        mnuToolsBuildCalib.Text = "&Calibration Tabs && Layouts..."
        '
        'mnuToolsAnnotate
        '
        mnuToolsAnnotate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuToolsAnnotateTitles, mnuToolsAnnotateStats, mnuToolsAnnotateLimits})
        mnuToolsAnnotate.Image = My.Resources.Resources.TextboxHS
        mnuToolsAnnotate.Name = "mnuToolsAnnotate"
        mnuToolsAnnotate.Size = New System.Drawing.Size(212, 22)
        mnuToolsAnnotate.Text = "&Annotate Graphs"
        '
        'mnuToolsAnnotateTitles
        '
        mnuToolsAnnotateTitles.Name = "mnuToolsAnnotateTitles"
        mnuToolsAnnotateTitles.Size = New System.Drawing.Size(183, 22)
        mnuToolsAnnotateTitles.Text = "Graph &Titles..."
        '
        'mnuToolsAnnotateStats
        '
        mnuToolsAnnotateStats.Name = "mnuToolsAnnotateStats"
        mnuToolsAnnotateStats.Size = New System.Drawing.Size(183, 22)
        mnuToolsAnnotateStats.Text = "Summary &Statistics..."
        '
        'mnuToolsAnnotateLimits
        '
        mnuToolsAnnotateLimits.Name = "mnuToolsAnnotateLimits"
        mnuToolsAnnotateLimits.Size = New System.Drawing.Size(183, 22)
        mnuToolsAnnotateLimits.Text = "Add &PCode Limits..."
        '
        'mnuToolsPaste
        '
        mnuToolsPaste.Image = My.Resources.Resources.PasteHS
        mnuToolsPaste.Name = "mnuToolsPaste"
        mnuToolsPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        mnuToolsPaste.Size = New System.Drawing.Size(212, 22)
        mnuToolsPaste.Text = "&Paste New Series..."
        mnuToolsPaste.ToolTipText = "Create new series using columnar X-Y data already in clipboard"
        '
        'mnuToolsCalc
        '
        mnuToolsCalc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuCalcConst, mnuCalcAdd, mnuCalcSubtract, Sep8, mnuCalcMovingAvg, mnuCalcDailyAvg, mnuCalcSine})
        mnuToolsCalc.Image = My.Resources.Resources.CalculatorHS
        mnuToolsCalc.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuToolsCalc.Name = "mnuToolsCalc"
        mnuToolsCalc.Size = New System.Drawing.Size(212, 22)
        mnuToolsCalc.Text = "&Calculate Series"
        mnuToolsCalc.ToolTipText = "Calculate new series"
        mnuToolsCalc.Visible = False
        '
        'mnuCalcConst
        '
        mnuCalcConst.Name = "mnuCalcConst"
        mnuCalcConst.Size = New System.Drawing.Size(184, 22)
        mnuCalcConst.Text = "&Constant Value..."
        mnuCalcConst.ToolTipText = "Calculate a series consisting of a constant value"
        '
        'mnuCalcAdd
        '
        mnuCalcAdd.Name = "mnuCalcAdd"
        mnuCalcAdd.Size = New System.Drawing.Size(184, 22)
        mnuCalcAdd.Text = "&Add Two Series..."
        mnuCalcAdd.ToolTipText = "Create a new series by adding two other series"
        '
        'mnuCalcSubtract
        '
        mnuCalcSubtract.Name = "mnuCalcSubtract"
        mnuCalcSubtract.Size = New System.Drawing.Size(184, 22)
        mnuCalcSubtract.Text = "&Subtract Two Series..."
        mnuCalcSubtract.ToolTipText = "Create a new series by subtracting two series"
        '
        'Sep8
        '
        Sep8.Name = "Sep8"
        Sep8.Size = New System.Drawing.Size(181, 6)
        '
        'mnuCalcMovingAvg
        '
        mnuCalcMovingAvg.Name = "mnuCalcMovingAvg"
        mnuCalcMovingAvg.Size = New System.Drawing.Size(184, 22)
        mnuCalcMovingAvg.Text = "&Moving Average..."
        mnuCalcMovingAvg.ToolTipText = "Calculate a moving average series"
        '
        'mnuCalcDailyAvg
        '
        mnuCalcDailyAvg.Name = "mnuCalcDailyAvg"
        mnuCalcDailyAvg.Size = New System.Drawing.Size(184, 22)
        mnuCalcDailyAvg.Text = "&Daily Averages..."
        mnuCalcDailyAvg.ToolTipText = "Calculate a moving average series"
        '
        'mnuCalcSine
        '
        mnuCalcSine.Name = "mnuCalcSine"
        mnuCalcSine.Size = New System.Drawing.Size(184, 22)
        mnuCalcSine.Text = "Sine Curve &Fit..."
        mnuCalcSine.ToolTipText = "Calculate a sine curve series"
        '
        'sepToolsGIS
        '
        sepToolsGIS.Name = "sepToolsGIS"
        sepToolsGIS.Size = New System.Drawing.Size(209, 6)
        '
        'mnuToolsGIS
        '
        mnuToolsGIS.Image = My.Resources.Resources.DataContainer_MoveNextHS
        mnuToolsGIS.Name = "mnuToolsGIS"
        mnuToolsGIS.Size = New System.Drawing.Size(212, 22)
        mnuToolsGIS.Text = "&Animate on GIS Map"
        mnuToolsGIS.ToolTipText = "Open the GIS form so that data can be mapped to a GIS polygon shape file for anim" & _
            "ation"
        '
        'sep10
        '
        sep10.Name = "sep10"
        sep10.Size = New System.Drawing.Size(209, 6)
        '
        'mnuToolsBMDUtil
        '
        mnuToolsBMDUtil.Image = My.Resources.Resources.BMDUtil
        mnuToolsBMDUtil.ImageTransparentColor = System.Drawing.Color.Teal
        mnuToolsBMDUtil.Name = "mnuToolsBMDUtil"
        mnuToolsBMDUtil.Size = New System.Drawing.Size(212, 22)
        mnuToolsBMDUtil.Text = "&BMD Utility..."
        mnuToolsBMDUtil.ToolTipText = "Open BMD Utility"
        '
        'ToolStripSeparator21
        '
        ToolStripSeparator21.Name = "ToolStripSeparator21"
        ToolStripSeparator21.Size = New System.Drawing.Size(209, 6)
        '
        'mnuToolsOptions
        '
        mnuToolsOptions.Image = My.Resources.Resources.PropertiesHS
        mnuToolsOptions.Name = "mnuToolsOptions"
        mnuToolsOptions.ShortcutKeys = System.Windows.Forms.Keys.F12
        mnuToolsOptions.Size = New System.Drawing.Size(212, 22)
        mnuToolsOptions.Text = "&Options..."
        mnuToolsOptions.ToolTipText = "Configure graph options"
        '
        'mnuHelp
        '
        mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuHelpContents, mnuHelpWhatsThis, Sep9, mnuHelpWeb, mnuHelpEMail, mnuHelpSep2, mnuHelpUpdates, mnuHelpAbout})
        mnuHelp.Name = "mnuHelp"
        mnuHelp.Size = New System.Drawing.Size(44, 20)
        mnuHelp.Text = "&Help"
        mnuHelp.ToolTipText = "Get help on Graph"
        '
        'mnuHelpContents
        '
        mnuHelpContents.Image = My.Resources.Resources.Help
        mnuHelpContents.Name = "mnuHelpContents"
        mnuHelpContents.Size = New System.Drawing.Size(178, 22)
        mnuHelpContents.Text = "&Contents && Index"
        mnuHelpContents.ToolTipText = "Display help manual"
        '
        'mnuHelpWhatsThis
        '
        mnuHelpWhatsThis.Image = My.Resources.Resources.QuickInfo
        mnuHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
        mnuHelpWhatsThis.ShortcutKeys = System.Windows.Forms.Keys.F1
        mnuHelpWhatsThis.Size = New System.Drawing.Size(178, 22)
        mnuHelpWhatsThis.Text = "&What's This?"
        mnuHelpWhatsThis.ToolTipText = "Display What's This? help"
        '
        'Sep9
        '
        Sep9.Name = "Sep9"
        Sep9.Size = New System.Drawing.Size(175, 6)
        '
        'mnuHelpWeb
        '
        mnuHelpWeb.Image = My.Resources.Resources.Web
        mnuHelpWeb.Name = "mnuHelpWeb"
        mnuHelpWeb.Size = New System.Drawing.Size(178, 22)
        mnuHelpWeb.Text = "&WRDB Web Site"
        mnuHelpWeb.ToolTipText = "Browse to WRDB web site"
        '
        'mnuHelpEMail
        '
        mnuHelpEMail.Image = My.Resources.Resources.EnvelopeHS
        mnuHelpEMail.Name = "mnuHelpEMail"
        mnuHelpEMail.Size = New System.Drawing.Size(178, 22)
        mnuHelpEMail.Text = "&Mail Tech Support"
        mnuHelpEMail.ToolTipText = "Send an email to technical support"
        '
        'mnuHelpSep2
        '
        mnuHelpSep2.Name = "mnuHelpSep2"
        mnuHelpSep2.Size = New System.Drawing.Size(175, 6)
        '
        'mnuHelpUpdates
        '
        mnuHelpUpdates.Image = My.Resources.Resources.CheckGrammarHS
        mnuHelpUpdates.Name = "mnuHelpUpdates"
        mnuHelpUpdates.Size = New System.Drawing.Size(178, 22)
        mnuHelpUpdates.Text = "Check for &Updates"
        mnuHelpUpdates.ToolTipText = "Check WRDB web site for new versions of program of data provider libraries"
        '
        'mnuHelpAbout
        '
        mnuHelpAbout.Image = My.Resources.Resources.btnPostRiv
        mnuHelpAbout.ImageTransparentColor = System.Drawing.Color.Silver
        mnuHelpAbout.Name = "mnuHelpAbout"
        mnuHelpAbout.Size = New System.Drawing.Size(178, 22)
        mnuHelpAbout.Text = "&About WRDB Graph"
        '
        'tbMain
        '
        tbMain.ClickThrough = True
        tbMain.ContextMenuStrip = mnuToolbars
        tbMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        HelpProvider1.SetHelpString(tbMain, "This toolbar provides shortcuts to frequently used commands found on menus.")
        tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {tbNewGroup, tbOpenGroup, tbSave, tbSaveAs, tbOpenLast, ToolStripSeparator1, tbOpen, tbClose, tbReplace, tbExtData, tbCalib, toolStripSeparator6, tbCopy, tbPaste, tbRefresh, tbImage, tbExcel, tbMovie, tbArchive, tbPageSetup, tbPrint, toolStripSeparator7, tbStats, tbZoomPrev, tbZoomLimits, tbZoomAll, ToolStripSeparator3, tbSeries, tbOptions, tbBuild, ToolStripSeparator2, tbDraw, tbGridlines, tbLegend, tbTable, tbGIS, ToolStripSeparator4, tbGraphType, tbTimeRange, tbPlotVersus, tbRMileRange, tbDateTime, tbTimeWindow, tbAggregationPeriod, tbIntervals, ToolStripSeparator5, tbWhatsThis, tbHelp, tbTabs})
        tbMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        tbMain.Location = New System.Drawing.Point(0, 24)
        tbMain.Name = "tbMain"
        HelpProvider1.SetShowHelp(tbMain, True)
        tbMain.Size = New System.Drawing.Size(1087, 38)
        tbMain.TabIndex = 1
        tbMain.Text = "ToolStrip1"
        '
        'tbNewGroup
        '
        tbNewGroup.Image = My.Resources.Resources.NewReportHS
        tbNewGroup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbNewGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        tbNewGroup.Name = "tbNewGroup"
        tbNewGroup.Size = New System.Drawing.Size(35, 35)
        tbNewGroup.Tag = "New Graph"
        tbNewGroup.Text = "New"
        tbNewGroup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbNewGroup.ToolTipText = "Close all files and tables and clear all tabs, then create a new " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "graph optionally based on a pre" & _
            "viously saved template file"
        '
        'tbOpenGroup
        '
        tbOpenGroup.Image = My.Resources.Resources.Book_openHS
        tbOpenGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        tbOpenGroup.Name = "tbOpenGroup"
        tbOpenGroup.Size = New System.Drawing.Size(40, 35)
        tbOpenGroup.Tag = "Open Graph File"
        tbOpenGroup.Text = "Open"
        tbOpenGroup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbOpenGroup.ToolTipText = "Open graph file that describes the data files/tables," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "graph tabs, and and series that we" & _
            "re previously saved; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can also be used to open additional data files or tables"
        '
        'tbSave
        '
        tbSave.Image = CType(resources.GetObject("tbSave.Image"), System.Drawing.Image)
        tbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        tbSave.Name = "tbSave"
        tbSave.Size = New System.Drawing.Size(35, 35)
        tbSave.Tag = "Save Graph File"
        tbSave.Text = "Save"
        tbSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbSave.ToolTipText = "Save active data files/tables, graph tabs, and series to named Graph file"
        '
        'tbSaveAs
        '
        tbSaveAs.Image = My.Resources.Resources.SaveAllHS
        tbSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        tbSaveAs.Name = "tbSaveAs"
        tbSaveAs.Size = New System.Drawing.Size(39, 35)
        tbSaveAs.Tag = "Save Graph As"
        tbSaveAs.Text = "Sv As"
        tbSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbSaveAs.ToolTipText = "Save active data files/tables, graph tabs, and series to a new Graph file"
        '
        'tbOpenLast
        '
        tbOpenLast.Image = My.Resources.Resources.PreviousPageHS
        tbOpenLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbOpenLast.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbOpenLast.Name = "tbOpenLast"
        tbOpenLast.Size = New System.Drawing.Size(32, 35)
        tbOpenLast.Tag = "Open Last Graph"
        tbOpenLast.Text = "Last"
        tbOpenLast.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbOpenLast.ToolTipText = "Open the group of data files/tables, tabs, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and series active when you last exit" & _
            "ed program" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        ToolStripSeparator1.Tag = "Open Last Separator"
        '
        'tbOpen
        '
        tbOpen.Image = My.Resources.Resources.Open
        tbOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        tbOpen.Name = "tbOpen"
        tbOpen.Size = New System.Drawing.Size(35, 35)
        tbOpen.Tag = "Open Data or Table"
        tbOpen.Text = "Data"
        tbOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbOpen.ToolTipText = "Open another data file or table (form used depends on whether you" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "last chose File | Open " & _
            "Data File or Open Data Table)"
        '
        'tbClose
        '
        tbClose.Image = My.Resources.Resources.Close
        tbClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        tbClose.Name = "tbClose"
        tbClose.Size = New System.Drawing.Size(40, 35)
        tbClose.Tag = "Close Data or Table"
        tbClose.Text = "Close"
        tbClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbClose.ToolTipText = "Select data file/table to close"
        '
        'tbReplace
        '
        tbReplace.Image = My.Resources.Resources.IndentHS
        tbReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbReplace.Name = "tbReplace"
        tbReplace.Size = New System.Drawing.Size(52, 35)
        tbReplace.Tag = "Replace Data Table"
        tbReplace.Text = "Replace"
        tbReplace.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbReplace.ToolTipText = "Replace an open data table without redefining series"
        tbReplace.Visible = False
        '
        'tbExtData
        '
        tbExtData.Image = My.Resources.Resources.OpenSelectedItemHS
        tbExtData.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbExtData.ImageTransparentColor = System.Drawing.Color.Magenta
        tbExtData.Name = "tbExtData"
        tbExtData.Size = New System.Drawing.Size(51, 35)
        tbExtData.Tag = "Open External Database"
        tbExtData.Text = "ExtData"
        tbExtData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbExtData.ToolTipText = "Manage database connections to external tables"
        '
        'tbCalib
        '
        tbCalib.Image = My.Resources.Resources.compareversionsHS
        tbCalib.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbCalib.Name = "tbCalib"
        tbCalib.Size = New System.Drawing.Size(38, 35)
        tbCalib.Tag = "Manage Calibration Datasets"
        tbCalib.Text = "Calib"
        tbCalib.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbCalib.ToolTipText = "Open Calibration Dataset Manager form"
        tbCalib.Visible = False
        '
        'toolStripSeparator6
        '
        toolStripSeparator6.Name = "toolStripSeparator6"
        toolStripSeparator6.Size = New System.Drawing.Size(6, 38)
        toolStripSeparator6.Tag = "Data Separator"
        '
        'tbCopy
        '
        tbCopy.Image = CType(resources.GetObject("tbCopy.Image"), System.Drawing.Image)
        tbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        tbCopy.Name = "tbCopy"
        tbCopy.Size = New System.Drawing.Size(39, 35)
        tbCopy.Tag = "Copy to Clipboard"
        tbCopy.Text = "Copy"
        tbCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbCopy.ToolTipText = "Copy graph image to clipboard"
        '
        'tbPaste
        '
        tbPaste.Image = My.Resources.Resources.PasteHS
        tbPaste.Name = "tbPaste"
        tbPaste.Size = New System.Drawing.Size(39, 35)
        tbPaste.Tag = "Paste new series from clipboard"
        tbPaste.Text = "Paste"
        tbPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbPaste.ToolTipText = "Create new series using columnar X-Y data already in clipboard"
        '
        'tbRefresh
        '
        tbRefresh.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {tbRefreshAll, tbRefreshSave})
        tbRefresh.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        tbRefresh.Image = My.Resources.Resources.RefreshDocViewHS
        tbRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbRefresh.Name = "tbRefresh"
        tbRefresh.Size = New System.Drawing.Size(64, 35)
        tbRefresh.Tag = "Refresh Display"
        tbRefresh.Text = "Refresh"
        tbRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbRefresh.ToolTipText = "Refresh all graph tabs using updated data in tables"
        '
        'tbRefreshAll
        '
        tbRefreshAll.Name = "tbRefreshAll"
        tbRefreshAll.Size = New System.Drawing.Size(183, 22)
        tbRefreshAll.Text = "Refresh All"
        tbRefreshAll.ToolTipText = "Refresh all graph tabs using updated data in tables"
        '
        'tbRefreshSave
        '
        tbRefreshSave.Name = "tbRefreshSave"
        tbRefreshSave.Size = New System.Drawing.Size(183, 22)
        tbRefreshSave.Text = "Refresh (Save Prior)"
        tbRefreshSave.ToolTipText = "Refresh all graph tabs using updated data in tables "
        '
        'tbImage
        '
        tbImage.Image = My.Resources.Resources.TaskHS
        tbImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbImage.Name = "tbImage"
        tbImage.Size = New System.Drawing.Size(44, 35)
        tbImage.Tag = "Send Image to"
        tbImage.Text = "Image"
        tbImage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbImage.ToolTipText = resources.GetString("tbImage.ToolTipText")
        tbImage.Visible = False
        '
        'tbExcel
        '
        tbExcel.Image = My.Resources.Resources.Excel
        tbExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbExcel.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbExcel.Name = "tbExcel"
        tbExcel.Size = New System.Drawing.Size(38, 35)
        tbExcel.Tag = "Send to Excel"
        tbExcel.Text = "Excel"
        tbExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbExcel.ToolTipText = "Send data and graph to Microsoft Excel"
        '
        'tbMovie
        '
        tbMovie.Image = My.Resources.Resources.RecolorPictureHS
        tbMovie.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbMovie.Name = "tbMovie"
        tbMovie.Size = New System.Drawing.Size(44, 35)
        tbMovie.Tag = "Save Animation Movie"
        tbMovie.Text = "Movie"
        tbMovie.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbMovie.ToolTipText = "Save animation as an AVI animation that can be played on any computer"
        tbMovie.Visible = False
        '
        'tbArchive
        '
        tbArchive.Image = My.Resources.Resources.MoveToFolderHS
        tbArchive.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbArchive.Name = "tbArchive"
        tbArchive.Size = New System.Drawing.Size(51, 35)
        tbArchive.Tag = "Send to Archive"
        tbArchive.Text = "Archive"
        tbArchive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbArchive.ToolTipText = "Send the graph file and all associated data files to an archive (zip) file"
        tbArchive.Visible = False
        '
        'tbPageSetup
        '
        tbPageSetup.Image = My.Resources.Resources.PrintSetupHS
        tbPageSetup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbPageSetup.Name = "tbPageSetup"
        tbPageSetup.Size = New System.Drawing.Size(37, 35)
        tbPageSetup.Tag = "Page Setup"
        tbPageSetup.Text = "Page"
        tbPageSetup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbPageSetup.ToolTipText = "Specify printer and page settings"
        tbPageSetup.Visible = False
        '
        'tbPrint
        '
        tbPrint.Image = CType(resources.GetObject("tbPrint.Image"), System.Drawing.Image)
        tbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        tbPrint.Name = "tbPrint"
        tbPrint.Size = New System.Drawing.Size(36, 35)
        tbPrint.Tag = "Print Graph"
        tbPrint.Text = "Print"
        tbPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbPrint.ToolTipText = "Print graph image"
        tbPrint.Visible = False
        '
        'toolStripSeparator7
        '
        toolStripSeparator7.Name = "toolStripSeparator7"
        toolStripSeparator7.Size = New System.Drawing.Size(6, 38)
        toolStripSeparator7.Tag = "Print Separator"
        '
        'tbStats
        '
        tbStats.Image = My.Resources.Resources.TextboxHS
        tbStats.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbStats.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbStats.Name = "tbStats"
        tbStats.Size = New System.Drawing.Size(36, 35)
        tbStats.Tag = "Display Statistics"
        tbStats.Text = "Stats"
        tbStats.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbStats.ToolTipText = "Display summary statistics"
        '
        'tbZoomPrev
        '
        tbZoomPrev.Image = My.Resources.Resources.ZoomPrev
        tbZoomPrev.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbZoomPrev.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbZoomPrev.Name = "tbZoomPrev"
        tbZoomPrev.Size = New System.Drawing.Size(34, 35)
        tbZoomPrev.Tag = "Zoom to Previous"
        tbZoomPrev.Text = "Prev"
        tbZoomPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbZoomPrev.ToolTipText = "Zoom previous"
        '
        'tbZoomLimits
        '
        tbZoomLimits.Image = CType(resources.GetObject("tbZoomLimits.Image"), System.Drawing.Image)
        tbZoomLimits.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbZoomLimits.ImageTransparentColor = System.Drawing.Color.Silver
        tbZoomLimits.Name = "tbZoomLimits"
        tbZoomLimits.Size = New System.Drawing.Size(43, 35)
        tbZoomLimits.Tag = "Zoom to Limits"
        tbZoomLimits.Text = "Limits"
        tbZoomLimits.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbZoomLimits.ToolTipText = "Zoom limits (last manually set min/max limits)"
        '
        'tbZoomAll
        '
        tbZoomAll.Image = My.Resources.Resources.ZoomExtents
        tbZoomAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbZoomAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbZoomAll.Name = "tbZoomAll"
        tbZoomAll.Size = New System.Drawing.Size(37, 35)
        tbZoomAll.Tag = "Zoom to All"
        tbZoomAll.Text = "  All  "
        tbZoomAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbZoomAll.ToolTipText = "Zoom all (axis limits all reset to ""auto"")"
        '
        'ToolStripSeparator3
        '
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(6, 38)
        ToolStripSeparator3.Tag = "Zoom Separator"
        '
        'tbSeries
        '
        tbSeries.Image = My.Resources.Resources.Tools
        tbSeries.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbSeries.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbSeries.Name = "tbSeries"
        tbSeries.Size = New System.Drawing.Size(41, 35)
        tbSeries.Tag = "Manage Series"
        tbSeries.Text = "Series"
        tbSeries.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbSeries.ToolTipText = "Add, remove, or edit data series in this graph"
        '
        'tbOptions
        '
        tbOptions.Image = My.Resources.Resources.PropertiesHS
        tbOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        tbOptions.Name = "tbOptions"
        tbOptions.Size = New System.Drawing.Size(53, 35)
        tbOptions.Tag = "Graph Options"
        tbOptions.Text = "Options"
        tbOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbOptions.ToolTipText = "Display graph properties and options"
        '
        'tbBuild
        '
        tbBuild.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {tbBuildSingle, ToolStripSeparator22, tbBuildMultiSP, tbBuildMultiP, ToolStripSeparator23, tbBuildCalib})
        tbBuild.Image = My.Resources.Resources.NewDocumentHS
        tbBuild.ImageTransparentColor = System.Drawing.Color.Magenta
        tbBuild.Name = "tbBuild"
        tbBuild.Size = New System.Drawing.Size(47, 35)
        tbBuild.Tag = "Select Build Tool"
        tbBuild.Text = "Build"
        tbBuild.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbBuild.ToolTipText = "Build graphs by selecting stations and parameters"
        tbBuild.Visible = False
        '
        'tbBuildSingle
        '
        tbBuildSingle.Name = "tbBuildSingle"
        tbBuildSingle.Size = New System.Drawing.Size(240, 22)
        tbBuildSingle.Text = "Single &Graph Tab..."
        tbBuildSingle.ToolTipText = "Create new single tab graph with all unique stations and PCodes added as series;" & _
            " each PCode will be assigned its own left Y Axis (up to five)"
        '
        'ToolStripSeparator22
        '
        ToolStripSeparator22.Name = "ToolStripSeparator22"
        ToolStripSeparator22.Size = New System.Drawing.Size(237, 6)
        '
        'tbBuildMultiSP
        '
        tbBuildMultiSP.Name = "tbBuildMultiSP"
        tbBuildMultiSP.Size = New System.Drawing.Size(240, 22)
        tbBuildMultiSP.Text = "Multi-tab by &Station && PCode..."
        tbBuildMultiSP.ToolTipText = "Create new graph tabs, one for each unique Station and PCode combination"
        '
        'tbBuildMultiP
        '
        tbBuildMultiP.Name = "tbBuildMultiP"
        tbBuildMultiP.Size = New System.Drawing.Size(240, 22)
        tbBuildMultiP.Text = "Multi-tab by &PCode..."
        tbBuildMultiP.ToolTipText = "Create new graph tabs, one for each unique PCode"
        '
        'ToolStripSeparator23
        '
        ToolStripSeparator23.Name = "ToolStripSeparator23"
        ToolStripSeparator23.Size = New System.Drawing.Size(237, 6)
        '
        'tbBuildCalib
        '
        tbBuildCalib.Name = "tbBuildCalib"
        tbBuildCalib.Size = New System.Drawing.Size(240, 22)
        tbBuildCalib.Text = "&Calibration Tabs && Layouts..."
        '
        'ToolStripSeparator2
        '
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        ToolStripSeparator2.Tag = "Options Separator"
        '
        'tbDraw
        '
        tbDraw.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {tbDrawArrow, tbDrawLine, tbDrawBox, tbDrawEllipse, tbDrawTextbox, ToolStripSeparator24, tbDrawColor, tbDrawWidth, ToolStripSeparator15, tbDrawDeleteAll, tbDrawHideAll, tbDrawShowAll})
        tbDraw.Image = My.Resources.Resources.CommentHS
        tbDraw.ImageTransparentColor = System.Drawing.Color.Magenta
        tbDraw.Name = "tbDraw"
        tbDraw.Size = New System.Drawing.Size(47, 35)
        tbDraw.Tag = "Draw Objects"
        tbDraw.Text = "Draw"
        tbDraw.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        tbDraw.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbDraw.ToolTipText = "Draw shapes on graph"
        '
        'tbDrawArrow
        '
        tbDrawArrow.Image = My.Resources.Resources.DrawArrow
        tbDrawArrow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        tbDrawArrow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbDrawArrow.ImageTransparentColor = System.Drawing.Color.Magenta
        tbDrawArrow.Name = "tbDrawArrow"
        tbDrawArrow.Size = New System.Drawing.Size(140, 22)
        tbDrawArrow.Text = "&Arrow"
        tbDrawArrow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawArrow.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        tbDrawArrow.ToolTipText = "Draw arrow on graph" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note: second point will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "contain arr" & _
            "owhead"
        '
        'tbDrawLine
        '
        tbDrawLine.Image = My.Resources.Resources.DrawLine
        tbDrawLine.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawLine.ImageTransparentColor = System.Drawing.Color.Magenta
        tbDrawLine.Name = "tbDrawLine"
        tbDrawLine.Size = New System.Drawing.Size(140, 22)
        tbDrawLine.Text = "&Line"
        tbDrawLine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawLine.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        tbDrawLine.ToolTipText = "Draw line on graph"
        '
        'tbDrawBox
        '
        tbDrawBox.Image = My.Resources.Resources.DrawBox
        tbDrawBox.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawBox.ImageTransparentColor = System.Drawing.Color.Magenta
        tbDrawBox.Name = "tbDrawBox"
        tbDrawBox.Size = New System.Drawing.Size(140, 22)
        tbDrawBox.Text = "&Box"
        tbDrawBox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawBox.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        tbDrawBox.ToolTipText = "Draw box on graph"
        '
        'tbDrawEllipse
        '
        tbDrawEllipse.Image = My.Resources.Resources.DrawEllipse
        tbDrawEllipse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawEllipse.ImageTransparentColor = System.Drawing.Color.Magenta
        tbDrawEllipse.Name = "tbDrawEllipse"
        tbDrawEllipse.Size = New System.Drawing.Size(140, 22)
        tbDrawEllipse.Text = "&Ellipse"
        tbDrawEllipse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawEllipse.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        tbDrawEllipse.ToolTipText = "Draw ellipse on graph"
        '
        'tbDrawTextbox
        '
        tbDrawTextbox.Image = My.Resources.Resources.DrawText
        tbDrawTextbox.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawTextbox.ImageTransparentColor = System.Drawing.Color.Magenta
        tbDrawTextbox.Name = "tbDrawTextbox"
        tbDrawTextbox.Size = New System.Drawing.Size(140, 22)
        tbDrawTextbox.Text = "&Textbox"
        tbDrawTextbox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawTextbox.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        tbDrawTextbox.ToolTipText = "Draw textbox on graph"
        '
        'ToolStripSeparator24
        '
        ToolStripSeparator24.Name = "ToolStripSeparator24"
        ToolStripSeparator24.Size = New System.Drawing.Size(137, 6)
        '
        'tbDrawColor
        '
        tbDrawColor.Image = My.Resources.Resources.LineColorHS
        tbDrawColor.Name = "tbDrawColor"
        tbDrawColor.Size = New System.Drawing.Size(140, 22)
        tbDrawColor.Text = "Line &Color..."
        tbDrawColor.ToolTipText = "Set color for subsequent objects"
        '
        'tbDrawWidth
        '
        tbDrawWidth.Image = My.Resources.Resources.LineControl_10293_24
        tbDrawWidth.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbDrawWidth.Name = "tbDrawWidth"
        tbDrawWidth.Size = New System.Drawing.Size(140, 22)
        tbDrawWidth.Text = "Line &Width..."
        tbDrawWidth.ToolTipText = "Set line width for subsequent objects"
        '
        'ToolStripSeparator15
        '
        ToolStripSeparator15.Name = "ToolStripSeparator15"
        ToolStripSeparator15.Size = New System.Drawing.Size(137, 6)
        '
        'tbDrawDeleteAll
        '
        tbDrawDeleteAll.Image = My.Resources.Resources.DeleteFolderHS
        tbDrawDeleteAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawDeleteAll.ImageTransparentColor = System.Drawing.Color.Magenta
        tbDrawDeleteAll.Name = "tbDrawDeleteAll"
        tbDrawDeleteAll.Size = New System.Drawing.Size(140, 22)
        tbDrawDeleteAll.Text = "&Delete All"
        tbDrawDeleteAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawDeleteAll.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        tbDrawDeleteAll.ToolTipText = "Delete all drawing objects" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note: right-click on objects" & Global.Microsoft.VisualBasic.ChrW(13) & _
            Global.Microsoft.VisualBasic.ChrW(10) & "to delete individually" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'tbDrawHideAll
        '
        tbDrawHideAll.Image = My.Resources.Resources.ZoomOut
        tbDrawHideAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawHideAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbDrawHideAll.ImageTransparentColor = System.Drawing.Color.Silver
        tbDrawHideAll.Name = "tbDrawHideAll"
        tbDrawHideAll.Size = New System.Drawing.Size(140, 22)
        tbDrawHideAll.Text = "&Hide All"
        tbDrawHideAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawHideAll.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        tbDrawHideAll.ToolTipText = "Hide all drawing objects"
        '
        'tbDrawShowAll
        '
        tbDrawShowAll.Image = My.Resources.Resources.ZoomIn
        tbDrawShowAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawShowAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbDrawShowAll.ImageTransparentColor = System.Drawing.Color.Silver
        tbDrawShowAll.Name = "tbDrawShowAll"
        tbDrawShowAll.Size = New System.Drawing.Size(140, 22)
        tbDrawShowAll.Text = "&Show All"
        tbDrawShowAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tbDrawShowAll.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        tbDrawShowAll.ToolTipText = "Show all drawing objects"
        '
        'tbGridlines
        '
        tbGridlines.Image = My.Resources.Resources.ShowGridlines2HS
        tbGridlines.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbGridlines.Name = "tbGridlines"
        tbGridlines.Size = New System.Drawing.Size(33, 35)
        tbGridlines.Tag = "Show Gridlines"
        tbGridlines.Text = "Grid"
        tbGridlines.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbGridlines.ToolTipText = "Are gridlines displayed?"
        tbGridlines.Visible = False
        '
        'tbLegend
        '
        tbLegend.Image = My.Resources.Resources.Legend
        tbLegend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbLegend.Name = "tbLegend"
        tbLegend.Size = New System.Drawing.Size(38, 35)
        tbLegend.Tag = "Show Legend"
        tbLegend.Text = "Lgnd"
        tbLegend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbLegend.ToolTipText = "Is legend displayed?"
        tbLegend.Visible = False
        '
        'tbTable
        '
        tbTable.Image = My.Resources.Resources.DataGrid
        tbTable.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbTable.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbTable.Name = "tbTable"
        tbTable.Size = New System.Drawing.Size(38, 35)
        tbTable.Tag = "Display Data Table"
        tbTable.Text = "Table"
        tbTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbTable.ToolTipText = "Display data table"
        '
        'tbGIS
        '
        tbGIS.Image = My.Resources.Resources.DataContainer_MoveNextHS
        tbGIS.Name = "tbGIS"
        tbGIS.Size = New System.Drawing.Size(28, 35)
        tbGIS.Tag = "Animate on GIS Map"
        tbGIS.Text = "GIS"
        tbGIS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbGIS.Visible = False
        '
        'ToolStripSeparator4
        '
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New System.Drawing.Size(6, 38)
        ToolStripSeparator4.Tag = "Stats Separator"
        '
        'tbGraphType
        '
        tbGraphType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {tbGraphTimeSeries, tbGraphLongitudinal, tbGraphDepth, tbGraphWidth, tbGraphScatter, tbGraphHistogram, tbGraphProbability, tbGraphFlowDuration})
        tbGraphType.Image = My.Resources.Resources.GraphType
        tbGraphType.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbGraphType.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbGraphType.Name = "tbGraphType"
        tbGraphType.Size = New System.Drawing.Size(44, 35)
        tbGraphType.Tag = "Select Graph Type"
        tbGraphType.Text = "Type"
        tbGraphType.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbGraphType.ToolTipText = "Select graph type"
        '
        'tbGraphTimeSeries
        '
        tbGraphTimeSeries.Image = My.Resources.Resources.Btngraph2
        tbGraphTimeSeries.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphTimeSeries.Name = "tbGraphTimeSeries"
        tbGraphTimeSeries.Size = New System.Drawing.Size(178, 22)
        tbGraphTimeSeries.Text = "Time Series"
        '
        'tbGraphLongitudinal
        '
        tbGraphLongitudinal.Image = My.Resources.Resources.BtngraphLong
        tbGraphLongitudinal.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphLongitudinal.Name = "tbGraphLongitudinal"
        tbGraphLongitudinal.Size = New System.Drawing.Size(178, 22)
        tbGraphLongitudinal.Text = "Longitudinal Profile"
        '
        'tbGraphDepth
        '
        tbGraphDepth.Image = My.Resources.Resources.BtngraphDepth
        tbGraphDepth.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphDepth.Name = "tbGraphDepth"
        tbGraphDepth.Size = New System.Drawing.Size(178, 22)
        tbGraphDepth.Text = "Depth Profile"
        '
        'tbGraphWidth
        '
        tbGraphWidth.Image = My.Resources.Resources.BtngraphWidth
        tbGraphWidth.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphWidth.Name = "tbGraphWidth"
        tbGraphWidth.Size = New System.Drawing.Size(178, 22)
        tbGraphWidth.Text = "Width Profile"
        '
        'tbGraphScatter
        '
        tbGraphScatter.Image = My.Resources.Resources.Btngrap22
        tbGraphScatter.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphScatter.Name = "tbGraphScatter"
        tbGraphScatter.Size = New System.Drawing.Size(178, 22)
        tbGraphScatter.Text = "Scatter Plot"
        '
        'tbGraphHistogram
        '
        tbGraphHistogram.Image = My.Resources.Resources.BtngraphHist
        tbGraphHistogram.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphHistogram.Name = "tbGraphHistogram"
        tbGraphHistogram.Size = New System.Drawing.Size(178, 22)
        tbGraphHistogram.Text = "Histogram"
        '
        'tbGraphProbability
        '
        tbGraphProbability.Image = My.Resources.Resources.BtngraphProb
        tbGraphProbability.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphProbability.Name = "tbGraphProbability"
        tbGraphProbability.Size = New System.Drawing.Size(178, 22)
        tbGraphProbability.Text = "Probability"
        '
        'tbGraphFlowDuration
        '
        tbGraphFlowDuration.Image = My.Resources.Resources.BtngraphLoadDur
        tbGraphFlowDuration.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphFlowDuration.Name = "tbGraphFlowDuration"
        tbGraphFlowDuration.Size = New System.Drawing.Size(178, 22)
        tbGraphFlowDuration.Text = "Load-Duration"
        '
        'tbTimeRange
        '
        tbTimeRange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem1, ToolStripMenuItem2, ToolStripMenuItem3, ToolStripMenuItem4, ToolStripMenuItem5, ToolStripMenuItem6, ToolStripMenuItem7, ToolStripMenuItem8, ToolStripMenuItem9, ToolStripMenuItem10, ToolStripMenuItem11, ToolStripMenuItem12, ToolStripMenuItem13, ToolStripMenuItem14, ToolStripMenuItem15, ToolStripMenuItem16, ToolStripMenuItem17, ToolStripMenuItem18, ToolStripMenuItem19, ToolStripMenuItem20, ToolStripMenuItem21})
        tbTimeRange.Image = CType(resources.GetObject("tbTimeRange.Image"), System.Drawing.Image)
        tbTimeRange.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbTimeRange.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbTimeRange.Name = "tbTimeRange"
        tbTimeRange.Size = New System.Drawing.Size(46, 35)
        tbTimeRange.Tag = "Select Time Range"
        tbTimeRange.Text = "Time"
        tbTimeRange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbTimeRange.ToolTipText = "Set the desired time range " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(the range of the X-Axis)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the time series pl" & _
            "ot" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripMenuItem1
        '
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem1.Text = "4 Hours"
        '
        'ToolStripMenuItem2
        '
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        ToolStripMenuItem2.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem2.Text = "12 Hours"
        '
        'ToolStripMenuItem3
        '
        ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        ToolStripMenuItem3.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem3.Text = "1 Day"
        '
        'ToolStripMenuItem4
        '
        ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        ToolStripMenuItem4.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem4.Text = "3 Days"
        '
        'ToolStripMenuItem5
        '
        ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        ToolStripMenuItem5.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem5.Text = "1 Week"
        '
        'ToolStripMenuItem6
        '
        ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        ToolStripMenuItem6.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem6.Text = "2 Weeks"
        '
        'ToolStripMenuItem7
        '
        ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        ToolStripMenuItem7.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem7.Text = "1 Month"
        '
        'ToolStripMenuItem8
        '
        ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        ToolStripMenuItem8.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem8.Text = "2 Months"
        '
        'ToolStripMenuItem9
        '
        ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        ToolStripMenuItem9.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem9.Text = "3 Months"
        '
        'ToolStripMenuItem10
        '
        ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        ToolStripMenuItem10.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem10.Text = "6 Months"
        '
        'ToolStripMenuItem11
        '
        ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        ToolStripMenuItem11.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem11.Text = "1 Year"
        '
        'ToolStripMenuItem12
        '
        ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        ToolStripMenuItem12.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem12.Text = "2 Years"
        '
        'ToolStripMenuItem13
        '
        ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        ToolStripMenuItem13.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem13.Text = "3 Years"
        '
        'ToolStripMenuItem14
        '
        ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        ToolStripMenuItem14.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem14.Text = "5 Years"
        '
        'ToolStripMenuItem15
        '
        ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        ToolStripMenuItem15.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem15.Text = "10 Years"
        '
        'ToolStripMenuItem16
        '
        ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        ToolStripMenuItem16.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem16.Text = "20 Years"
        '
        'ToolStripMenuItem17
        '
        ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        ToolStripMenuItem17.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem17.Text = "30 Years"
        '
        'ToolStripMenuItem18
        '
        ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        ToolStripMenuItem18.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem18.Text = "40 Years"
        '
        'ToolStripMenuItem19
        '
        ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        ToolStripMenuItem19.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem19.Text = "50 Years"
        '
        'ToolStripMenuItem20
        '
        ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        ToolStripMenuItem20.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem20.Text = "75 Years"
        '
        'ToolStripMenuItem21
        '
        ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        ToolStripMenuItem21.Size = New System.Drawing.Size(180, 22)
        ToolStripMenuItem21.Text = "100 Years"
        '
        'tbPlotVersus
        '
        tbPlotVersus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {tbPlotVsRM, tbPlotVsDist, tbPlotVsSeg})
        tbPlotVersus.Image = My.Resources.Resources.GraphFormat
        tbPlotVersus.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbPlotVersus.ImageTransparentColor = System.Drawing.Color.Silver
        tbPlotVersus.Name = "tbPlotVersus"
        tbPlotVersus.Size = New System.Drawing.Size(49, 35)
        tbPlotVersus.Tag = "Select X-Axis Type"
        tbPlotVersus.Text = "XAxis"
        tbPlotVersus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbPlotVersus.ToolTipText = "Select X-Axis type (river mile or segment number)"
        '
        'tbPlotVsRM
        '
        tbPlotVsRM.Name = "tbPlotVsRM"
        tbPlotVsRM.Size = New System.Drawing.Size(168, 22)
        tbPlotVsRM.Text = "&River Mile"
        '
        'tbPlotVsDist
        '
        tbPlotVsDist.Name = "tbPlotVsDist"
        tbPlotVsDist.Size = New System.Drawing.Size(168, 22)
        tbPlotVsDist.Text = "&Distance"
        '
        'tbPlotVsSeg
        '
        tbPlotVsSeg.Name = "tbPlotVsSeg"
        tbPlotVsSeg.Size = New System.Drawing.Size(168, 22)
        tbPlotVsSeg.Text = "&Segment Number"
        '
        'tbRMileRange
        '
        tbRMileRange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem22, ToolStripMenuItem23, ToolStripMenuItem24, ToolStripMenuItem25, ToolStripMenuItem26, ToolStripMenuItem27, ToolStripMenuItem28, ToolStripMenuItem29, ToolStripMenuItem30, ToolStripMenuItem31, ToolStripMenuItem32, ToolStripMenuItem33, ToolStripMenuItem34})
        tbRMileRange.Image = My.Resources.Resources.RMRange
        tbRMileRange.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbRMileRange.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbRMileRange.Name = "tbRMileRange"
        tbRMileRange.Size = New System.Drawing.Size(50, 35)
        tbRMileRange.Tag = "Select River Mile Range"
        tbRMileRange.Text = "RMile"
        tbRMileRange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbRMileRange.ToolTipText = "Select river mile range"
        '
        'ToolStripMenuItem22
        '
        ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        ToolStripMenuItem22.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem22.Text = "0.1 Miles"
        '
        'ToolStripMenuItem23
        '
        ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        ToolStripMenuItem23.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem23.Text = "0.5 Miles"
        '
        'ToolStripMenuItem24
        '
        ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        ToolStripMenuItem24.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem24.Text = "1 Miles"
        '
        'ToolStripMenuItem25
        '
        ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        ToolStripMenuItem25.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem25.Text = "2 Miles"
        '
        'ToolStripMenuItem26
        '
        ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        ToolStripMenuItem26.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem26.Text = "5 Miles"
        '
        'ToolStripMenuItem27
        '
        ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        ToolStripMenuItem27.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem27.Text = "10 Miles"
        '
        'ToolStripMenuItem28
        '
        ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        ToolStripMenuItem28.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem28.Text = "25 Miles"
        '
        'ToolStripMenuItem29
        '
        ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        ToolStripMenuItem29.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem29.Text = "50 Miles"
        '
        'ToolStripMenuItem30
        '
        ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        ToolStripMenuItem30.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem30.Text = "75 Miles"
        '
        'ToolStripMenuItem31
        '
        ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        ToolStripMenuItem31.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem31.Text = "100 Miles"
        '
        'ToolStripMenuItem32
        '
        ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        ToolStripMenuItem32.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem32.Text = "150 Miles"
        '
        'ToolStripMenuItem33
        '
        ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        ToolStripMenuItem33.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem33.Text = "250 Miles"
        '
        'ToolStripMenuItem34
        '
        ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        ToolStripMenuItem34.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem34.Text = "500 Miles"
        '
        'tbDateTime
        '
        tbDateTime.Image = My.Resources.Resources.Calendar_scheduleHS
        tbDateTime.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbDateTime.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbDateTime.Name = "tbDateTime"
        tbDateTime.Size = New System.Drawing.Size(35, 35)
        tbDateTime.Tag = "Enter Date-Time Value"
        tbDateTime.Text = "Date"
        tbDateTime.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbDateTime.ToolTipText = "Enter date and time of profile"
        '
        'tbTimeWindow
        '
        tbTimeWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem35, ToolStripMenuItem36, ToolStripMenuItem37, ToolStripMenuItem38, ToolStripMenuItem39, ToolStripMenuItem40, ToolStripMenuItem41, ToolStripMenuItem42, ToolStripMenuItem43, ToolStripMenuItem44, ToolStripMenuItem45, ToolStripMenuItem46, ToolStripMenuItem47, ToolStripMenuItem48, ToolStripMenuItem49, ToolStripMenuItem50, ToolStripMenuItem51, ToolStripMenuItem52, IrregularBMDToolStripMenuItem})
        tbTimeWindow.Image = My.Resources.Resources.TimeWindow
        tbTimeWindow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbTimeWindow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbTimeWindow.Name = "tbTimeWindow"
        tbTimeWindow.Size = New System.Drawing.Size(46, 35)
        tbTimeWindow.Tag = "Select Time Window"
        tbTimeWindow.Text = "Time"
        tbTimeWindow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbTimeWindow.ToolTipText = "Select time window for profile and animation timestep (all series are set)"
        '
        'ToolStripMenuItem35
        '
        ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        ToolStripMenuItem35.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem35.Text = "0 Minutes"
        '
        'ToolStripMenuItem36
        '
        ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        ToolStripMenuItem36.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem36.Text = "1 Minutes"
        '
        'ToolStripMenuItem37
        '
        ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        ToolStripMenuItem37.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem37.Text = "5 Minutes"
        '
        'ToolStripMenuItem38
        '
        ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        ToolStripMenuItem38.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem38.Text = "15 Minutes"
        '
        'ToolStripMenuItem39
        '
        ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        ToolStripMenuItem39.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem39.Text = "30 Minutes"
        '
        'ToolStripMenuItem40
        '
        ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        ToolStripMenuItem40.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem40.Text = "1 Hour"
        '
        'ToolStripMenuItem41
        '
        ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        ToolStripMenuItem41.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem41.Text = "2 Hours"
        '
        'ToolStripMenuItem42
        '
        ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        ToolStripMenuItem42.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem42.Text = "6 Hours"
        '
        'ToolStripMenuItem43
        '
        ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        ToolStripMenuItem43.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem43.Text = "12 Hours"
        '
        'ToolStripMenuItem44
        '
        ToolStripMenuItem44.Name = "ToolStripMenuItem44"
        ToolStripMenuItem44.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem44.Text = "1 Day"
        '
        'ToolStripMenuItem45
        '
        ToolStripMenuItem45.Name = "ToolStripMenuItem45"
        ToolStripMenuItem45.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem45.Text = "3 Days"
        '
        'ToolStripMenuItem46
        '
        ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        ToolStripMenuItem46.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem46.Text = "1 Week"
        '
        'ToolStripMenuItem47
        '
        ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        ToolStripMenuItem47.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem47.Text = "2 Weeks"
        '
        'ToolStripMenuItem48
        '
        ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        ToolStripMenuItem48.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem48.Text = "1 Month"
        '
        'ToolStripMenuItem49
        '
        ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        ToolStripMenuItem49.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem49.Text = "3 Months"
        '
        'ToolStripMenuItem50
        '
        ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        ToolStripMenuItem50.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem50.Text = "6 Months"
        '
        'ToolStripMenuItem51
        '
        ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        ToolStripMenuItem51.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem51.Text = "1 Year"
        '
        'ToolStripMenuItem52
        '
        ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        ToolStripMenuItem52.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem52.Text = "All"
        '
        'IrregularBMDToolStripMenuItem
        '
        IrregularBMDToolStripMenuItem.Name = "IrregularBMDToolStripMenuItem"
        IrregularBMDToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        IrregularBMDToolStripMenuItem.Text = "Irregular (BMD)"
        '
        'tbAggregationPeriod
        '
        tbAggregationPeriod.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem55, ToolStripMenuItem56, ToolStripMenuItem60, ToolStripMenuItem64, ToolStripMenuItem66, ToolStripMenuItem68, ToolStripMenuItem71})
        tbAggregationPeriod.Image = My.Resources.Resources.TimeWindow
        tbAggregationPeriod.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbAggregationPeriod.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbAggregationPeriod.Name = "tbAggregationPeriod"
        tbAggregationPeriod.Size = New System.Drawing.Size(42, 35)
        tbAggregationPeriod.Tag = "Select Aggregation Period"
        tbAggregationPeriod.Text = "Agg"
        tbAggregationPeriod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbAggregationPeriod.ToolTipText = "Select aggregation period for time series plot (all series are set)"
        '
        'ToolStripMenuItem55
        '
        ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        ToolStripMenuItem55.Size = New System.Drawing.Size(122, 22)
        ToolStripMenuItem55.Text = "&None"
        '
        'ToolStripMenuItem56
        '
        ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        ToolStripMenuItem56.Size = New System.Drawing.Size(122, 22)
        ToolStripMenuItem56.Text = "1 Second"
        '
        'ToolStripMenuItem60
        '
        ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        ToolStripMenuItem60.Size = New System.Drawing.Size(122, 22)
        ToolStripMenuItem60.Text = "1 Hour"
        '
        'ToolStripMenuItem64
        '
        ToolStripMenuItem64.Name = "ToolStripMenuItem64"
        ToolStripMenuItem64.Size = New System.Drawing.Size(122, 22)
        ToolStripMenuItem64.Text = "1 Day"
        '
        'ToolStripMenuItem66
        '
        ToolStripMenuItem66.Name = "ToolStripMenuItem66"
        ToolStripMenuItem66.Size = New System.Drawing.Size(122, 22)
        ToolStripMenuItem66.Text = "1 Week"
        '
        'ToolStripMenuItem68
        '
        ToolStripMenuItem68.Name = "ToolStripMenuItem68"
        ToolStripMenuItem68.Size = New System.Drawing.Size(122, 22)
        ToolStripMenuItem68.Text = "1 Month"
        '
        'ToolStripMenuItem71
        '
        ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        ToolStripMenuItem71.Size = New System.Drawing.Size(122, 22)
        ToolStripMenuItem71.Text = "1 Year"
        '
        'tbIntervals
        '
        tbIntervals.Image = My.Resources.Resources.AlignObjectsBottomHS
        tbIntervals.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbIntervals.ImageTransparentColor = System.Drawing.Color.Magenta
        tbIntervals.Name = "tbIntervals"
        tbIntervals.Size = New System.Drawing.Size(35, 35)
        tbIntervals.Tag = "Specify Number of Intervals"
        tbIntervals.Text = "# Int"
        tbIntervals.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbIntervals.ToolTipText = "Specify the desired number of histogram intervals (bins)"
        '
        'ToolStripSeparator5
        '
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New System.Drawing.Size(6, 38)
        ToolStripSeparator5.Tag = "Intervals Separator"
        '
        'tbWhatsThis
        '
        tbWhatsThis.Image = CType(resources.GetObject("tbWhatsThis.Image"), System.Drawing.Image)
        tbWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
        tbWhatsThis.Name = "tbWhatsThis"
        tbWhatsThis.Size = New System.Drawing.Size(44, 35)
        tbWhatsThis.Tag = "What's This? Help"
        tbWhatsThis.Text = "What?"
        tbWhatsThis.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbWhatsThis.ToolTipText = "Display What's This? help"
        '
        'tbHelp
        '
        tbHelp.Image = CType(resources.GetObject("tbHelp.Image"), System.Drawing.Image)
        tbHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        tbHelp.Name = "tbHelp"
        tbHelp.Size = New System.Drawing.Size(36, 35)
        tbHelp.Tag = "Show Help Manual"
        tbHelp.Text = "Help"
        tbHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbHelp.ToolTipText = "Display help manual"
        '
        'tbTabs
        '
        tbTabs.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbTabs.Image = My.Resources.Resources.CascadeWindowsHS
        tbTabs.ImageTransparentColor = System.Drawing.Color.Magenta
        tbTabs.Name = "tbTabs"
        tbTabs.Size = New System.Drawing.Size(43, 35)
        tbTabs.Tag = "Tab dropdown menu"
        tbTabs.Text = "Tabs"
        tbTabs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbTabs.ToolTipText = "Display list of tabs"
        '
        'statusMain
        '
        statusMain.ContextMenuStrip = mnuToolbars
        statusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Statusbar, ProgressBar})
        statusMain.Location = New System.Drawing.Point(0, 561)
        statusMain.Name = "statusMain"
        statusMain.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        statusMain.Size = New System.Drawing.Size(1087, 22)
        statusMain.TabIndex = 4
        statusMain.Text = "StatusStrip1"
        '
        'Statusbar
        '
        Statusbar.Name = "Statusbar"
        Statusbar.Size = New System.Drawing.Size(1070, 17)
        Statusbar.Spring = True
        Statusbar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        ProgressBar.Name = "ProgressBar"
        ProgressBar.Size = New System.Drawing.Size(117, 18)
        ProgressBar.Visible = False
        '
        'ilTabGraph
        '
        ilTabGraph.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        ilTabGraph.ImageSize = New System.Drawing.Size(16, 16)
        ilTabGraph.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuTabGraph
        '
        mnuTabGraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuTabGraphAdd, mnuTabGraphCopy, mnuTabGraphRemove, mnuTabGraphRemoveAllButThis, mnuTabGraphRemoveAll, ToolStripSeparator9, mnuTabGraphRename, mnuTabGraphMove, ToolStripSeparator11, mnuTabGraphApplyAll})
        mnuTabGraph.Name = "mnuTabGraph"
        mnuTabGraph.Size = New System.Drawing.Size(198, 192)
        '
        'mnuTabGraphAdd
        '
        mnuTabGraphAdd.Image = My.Resources.Resources.NewFolderHS
        mnuTabGraphAdd.Name = "mnuTabGraphAdd"
        mnuTabGraphAdd.Size = New System.Drawing.Size(197, 22)
        mnuTabGraphAdd.Text = "&Add New Graph Tab"
        mnuTabGraphAdd.ToolTipText = "Insert a new graph tab before the current tab"
        '
        'mnuTabGraphCopy
        '
        mnuTabGraphCopy.Image = My.Resources.Resources.CopyFolderHS
        mnuTabGraphCopy.Name = "mnuTabGraphCopy"
        mnuTabGraphCopy.Size = New System.Drawing.Size(197, 22)
        mnuTabGraphCopy.Text = "&Copy Graph Tab"
        mnuTabGraphCopy.ToolTipText = "Make an exact copy of the selected graph tab"
        '
        'mnuTabGraphRemove
        '
        mnuTabGraphRemove.Image = My.Resources.Resources.DeleteFolderHS
        mnuTabGraphRemove.Name = "mnuTabGraphRemove"
        mnuTabGraphRemove.Size = New System.Drawing.Size(197, 22)
        mnuTabGraphRemove.Text = "&Remove This Graph Tab"
        mnuTabGraphRemove.ToolTipText = "Permanently delete the selected tab"
        '
        'mnuTabGraphRemoveAllButThis
        '
        mnuTabGraphRemoveAllButThis.Image = My.Resources.Resources.Close
        mnuTabGraphRemoveAllButThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuTabGraphRemoveAllButThis.Name = "mnuTabGraphRemoveAllButThis"
        mnuTabGraphRemoveAllButThis.Size = New System.Drawing.Size(197, 22)
        mnuTabGraphRemoveAllButThis.Text = "Remove All &But This"
        mnuTabGraphRemoveAllButThis.ToolTipText = "Permanently delete all but the current tab"
        '
        'mnuTabGraphRemoveAll
        '
        mnuTabGraphRemoveAll.Image = My.Resources.Resources.WindowsHS
        mnuTabGraphRemoveAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuTabGraphRemoveAll.Name = "mnuTabGraphRemoveAll"
        mnuTabGraphRemoveAll.Size = New System.Drawing.Size(197, 22)
        mnuTabGraphRemoveAll.Text = "Remove All &Graph Tabs"
        mnuTabGraphRemoveAll.ToolTipText = "Permanently delete all tabs"
        '
        'ToolStripSeparator9
        '
        ToolStripSeparator9.Name = "ToolStripSeparator9"
        ToolStripSeparator9.Size = New System.Drawing.Size(194, 6)
        '
        'mnuTabGraphRename
        '
        mnuTabGraphRename.Image = My.Resources.Resources.RenameFolderHS
        mnuTabGraphRename.Name = "mnuTabGraphRename"
        mnuTabGraphRename.Size = New System.Drawing.Size(197, 22)
        mnuTabGraphRename.Text = "Re&name Tab"
        mnuTabGraphRename.ToolTipText = "Rename the current tab"
        '
        'mnuTabGraphMove
        '
        mnuTabGraphMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuTabGraphMoveBeg, mnuTabGraphMoveLeft, mnuTabGraphMoveRight, mnuTabGraphMoveEnd})
        mnuTabGraphMove.Image = My.Resources.Resources.MoveFolderHS
        mnuTabGraphMove.Name = "mnuTabGraphMove"
        mnuTabGraphMove.Size = New System.Drawing.Size(197, 22)
        mnuTabGraphMove.Text = "&Move Tab"
        mnuTabGraphMove.ToolTipText = "Note: you can easily move tabs by dragging and dropping"
        '
        'mnuTabGraphMoveBeg
        '
        mnuTabGraphMoveBeg.Image = My.Resources.Resources.DataContainer_MoveFirstHS
        mnuTabGraphMoveBeg.Name = "mnuTabGraphMoveBeg"
        mnuTabGraphMoveBeg.Size = New System.Drawing.Size(128, 22)
        mnuTabGraphMoveBeg.Text = "&Beginning"
        mnuTabGraphMoveBeg.ToolTipText = "Move current tab to the first position"
        '
        'mnuTabGraphMoveLeft
        '
        mnuTabGraphMoveLeft.Image = My.Resources.Resources.DataContainer_MovePreviousHS
        mnuTabGraphMoveLeft.Name = "mnuTabGraphMoveLeft"
        mnuTabGraphMoveLeft.Size = New System.Drawing.Size(128, 22)
        mnuTabGraphMoveLeft.Text = "&Left"
        mnuTabGraphMoveLeft.ToolTipText = "Move the current tab left one position"
        '
        'mnuTabGraphMoveRight
        '
        mnuTabGraphMoveRight.Image = My.Resources.Resources.DataContainer_MoveNextHS
        mnuTabGraphMoveRight.Name = "mnuTabGraphMoveRight"
        mnuTabGraphMoveRight.Size = New System.Drawing.Size(128, 22)
        mnuTabGraphMoveRight.Text = "&Right"
        mnuTabGraphMoveRight.ToolTipText = "Move the current tab right one position" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuTabGraphMoveEnd
        '
        mnuTabGraphMoveEnd.Image = My.Resources.Resources.DataContainer_MoveLastHS
        mnuTabGraphMoveEnd.Name = "mnuTabGraphMoveEnd"
        mnuTabGraphMoveEnd.Size = New System.Drawing.Size(128, 22)
        mnuTabGraphMoveEnd.Text = "&End"
        mnuTabGraphMoveEnd.ToolTipText = "Move the current tab to the last position" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator11
        '
        ToolStripSeparator11.Name = "ToolStripSeparator11"
        ToolStripSeparator11.Size = New System.Drawing.Size(194, 6)
        '
        'mnuTabGraphApplyAll
        '
        mnuTabGraphApplyAll.CheckOnClick = True
        mnuTabGraphApplyAll.Image = My.Resources.Resources.CascadeWindowsHS
        mnuTabGraphApplyAll.Name = "mnuTabGraphApplyAll"
        mnuTabGraphApplyAll.Size = New System.Drawing.Size(197, 22)
        mnuTabGraphApplyAll.Text = "Apply to All &Tabs"
        mnuTabGraphApplyAll.ToolTipText = resources.GetString("mnuTabGraphApplyAll.ToolTipText")
        '
        'tbAnim
        '
        tbAnim.ClickThrough = True
        tbAnim.ContextMenuStrip = mnuToolbars
        tbAnim.Dock = System.Windows.Forms.DockStyle.None
        tbAnim.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        HelpProvider1.SetHelpString(tbAnim, "This toolbar provides shortcuts to animation commands found on the View menu.")
        tbAnim.Items.AddRange(New System.Windows.Forms.ToolStripItem() {tbAnimClose, tbAnimAvi, tbAnimSpeed, tbAnimEnd, tbAnimNext, tbAnimPlay, tbAnimPause, tbAnimPrev, tbAnimBeg})
        tbAnim.Location = New System.Drawing.Point(871, 0)
        tbAnim.Name = "tbAnim"
        HelpProvider1.SetShowHelp(tbAnim, True)
        tbAnim.Size = New System.Drawing.Size(216, 25)
        tbAnim.TabIndex = 1
        tbAnim.Text = "ToolStrip2"
        '
        'tbAnimClose
        '
        tbAnimClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimClose.Image = My.Resources.Resources.DeleteHS
        tbAnimClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbAnimClose.ImageTransparentColor = System.Drawing.Color.Magenta
        tbAnimClose.Name = "tbAnimClose"
        tbAnimClose.Size = New System.Drawing.Size(23, 22)
        tbAnimClose.Text = "ToolStripButton1"
        tbAnimClose.ToolTipText = "Hide this animation toolbar"
        '
        'tbAnimAvi
        '
        tbAnimAvi.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimAvi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimAvi.Image = My.Resources.Resources.Animate
        tbAnimAvi.ImageTransparentColor = System.Drawing.Color.Magenta
        tbAnimAvi.Name = "tbAnimAvi"
        tbAnimAvi.Size = New System.Drawing.Size(23, 22)
        tbAnimAvi.Text = "ToolStripButton1"
        tbAnimAvi.ToolTipText = "Save as an AVI movie"
        '
        'tbAnimSpeed
        '
        tbAnimSpeed.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimSpeed.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {SlowestToolStripMenuItem, SlowToolStripMenuItem, MediumToolStripMenuItem, FastToolStripMenuItem, FastestToolStripMenuItem, ToolStripMenuItem53, ToolStripMenuItem54})
        tbAnimSpeed.Image = CType(resources.GetObject("tbAnimSpeed.Image"), System.Drawing.Image)
        tbAnimSpeed.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbAnimSpeed.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbAnimSpeed.Name = "tbAnimSpeed"
        tbAnimSpeed.Size = New System.Drawing.Size(29, 22)
        tbAnimSpeed.Text = "ToolStripButton19"
        tbAnimSpeed.ToolTipText = "Set animation speed"
        '
        'SlowestToolStripMenuItem
        '
        SlowestToolStripMenuItem.Name = "SlowestToolStripMenuItem"
        SlowestToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        SlowestToolStripMenuItem.Text = "Slowest"
        '
        'SlowToolStripMenuItem
        '
        SlowToolStripMenuItem.Name = "SlowToolStripMenuItem"
        SlowToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        SlowToolStripMenuItem.Text = "Slow"
        '
        'MediumToolStripMenuItem
        '
        MediumToolStripMenuItem.Name = "MediumToolStripMenuItem"
        MediumToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        MediumToolStripMenuItem.Text = "Medium"
        '
        'FastToolStripMenuItem
        '
        FastToolStripMenuItem.Name = "FastToolStripMenuItem"
        FastToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        FastToolStripMenuItem.Text = "Fast"
        '
        'FastestToolStripMenuItem
        '
        FastestToolStripMenuItem.Name = "FastestToolStripMenuItem"
        FastestToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        FastestToolStripMenuItem.Text = "Fastest"
        '
        'ToolStripMenuItem53
        '
        ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        ToolStripMenuItem53.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem53.Text = "&Turbo"
        ToolStripMenuItem53.ToolTipText = "Set animation speed to turbo (skips every other timestep)"
        '
        'ToolStripMenuItem54
        '
        ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        ToolStripMenuItem54.Size = New System.Drawing.Size(123, 22)
        ToolStripMenuItem54.Text = "Turbo &x 2"
        ToolStripMenuItem54.ToolTipText = "Set animation speed to turbo (skips 3 of 4 timesteps)"
        '
        'tbAnimEnd
        '
        tbAnimEnd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimEnd.Image = My.Resources.Resources.DataContainer_MoveLastHS
        tbAnimEnd.ImageTransparentColor = System.Drawing.Color.Magenta
        tbAnimEnd.Name = "tbAnimEnd"
        tbAnimEnd.Size = New System.Drawing.Size(23, 22)
        tbAnimEnd.Text = "ToolStripButton9"
        tbAnimEnd.ToolTipText = "Ending"
        '
        'tbAnimNext
        '
        tbAnimNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimNext.Image = My.Resources.Resources.DataContainer_MoveNextHS
        tbAnimNext.ImageTransparentColor = System.Drawing.Color.Magenta
        tbAnimNext.Name = "tbAnimNext"
        tbAnimNext.Size = New System.Drawing.Size(23, 22)
        tbAnimNext.Text = "ToolStripButton9"
        tbAnimNext.ToolTipText = "Next step"
        '
        'tbAnimPlay
        '
        tbAnimPlay.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimPlay.CheckOnClick = True
        tbAnimPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimPlay.Image = CType(resources.GetObject("tbAnimPlay.Image"), System.Drawing.Image)
        tbAnimPlay.ImageTransparentColor = System.Drawing.Color.Magenta
        tbAnimPlay.Name = "tbAnimPlay"
        tbAnimPlay.Size = New System.Drawing.Size(23, 22)
        tbAnimPlay.Text = "ToolStripButton9"
        tbAnimPlay.ToolTipText = "Start animation"
        '
        'tbAnimPause
        '
        tbAnimPause.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimPause.Image = My.Resources.Resources.PauseHS
        tbAnimPause.ImageTransparentColor = System.Drawing.Color.Magenta
        tbAnimPause.Name = "tbAnimPause"
        tbAnimPause.Size = New System.Drawing.Size(23, 22)
        tbAnimPause.Text = "ToolStripButton9"
        tbAnimPause.ToolTipText = "Pause animation"
        '
        'tbAnimPrev
        '
        tbAnimPrev.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimPrev.Image = My.Resources.Resources.DataContainer_MovePreviousHS
        tbAnimPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        tbAnimPrev.Name = "tbAnimPrev"
        tbAnimPrev.Size = New System.Drawing.Size(23, 22)
        tbAnimPrev.Text = "ToolStripButton9"
        tbAnimPrev.ToolTipText = "Previous step"
        '
        'tbAnimBeg
        '
        tbAnimBeg.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        tbAnimBeg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbAnimBeg.Image = My.Resources.Resources.DataContainer_MoveFirstHS
        tbAnimBeg.ImageTransparentColor = System.Drawing.Color.Magenta
        tbAnimBeg.Name = "tbAnimBeg"
        tbAnimBeg.Size = New System.Drawing.Size(23, 22)
        tbAnimBeg.Text = "ToolStripButton9"
        tbAnimBeg.ToolTipText = "Beginning"
        '
        'trkAnim
        '
        trkAnim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        trkAnim.AutoSize = False
        trkAnim.BackColor = System.Drawing.SystemColors.Control
        trkAnim.ContextMenuStrip = mnuToolbars
        trkAnim.Location = New System.Drawing.Point(3, 3)
        trkAnim.Name = "trkAnim"
        trkAnim.Size = New System.Drawing.Size(865, 25)
        trkAnim.TabIndex = 0
        '
        'splitMain
        '
        splitMain.AnimationDelay = 1
        splitMain.AnimationStep = 20
        splitMain.Cursor = System.Windows.Forms.Cursors.Default
        splitMain.Dock = System.Windows.Forms.DockStyle.Fill
        splitMain.ExpandedDistance = 829
        splitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        HelpProvider1.SetHelpString(splitMain, "This splitter control allows you to display and hide the series and graph proper" & _
                "ty grids, thus allowing you to instantly format your graph and series without ope" & _
                "ning the Manage Series form.")
        splitMain.IsCollapsed = False
        splitMain.Location = New System.Drawing.Point(0, 62)
        splitMain.Name = "splitMain"
        '
        'splitMain.Panel1
        '
        splitMain.Panel1.Controls.Add(TabGraph)
        splitMain.Panel1MinSize = 0
        '
        'splitMain.Panel2
        '
        splitMain.Panel2.Controls.Add(tabProperties)
        splitMain.Panel2MinSize = 0
        HelpProvider1.SetShowHelp(splitMain, True)
        splitMain.Size = New System.Drawing.Size(1087, 468)
        splitMain.SplitterDistance = 829
        splitMain.SplitterWidth = 8
        splitMain.TabIndex = 2
        splitMain.TabStop = False
        splitMain.UseAnimations = False
        splitMain.VisualStyle = WRDB.Controls.VisualStyles.Professional
        '
        'TabGraph
        '
        TabGraph.AllowDrop = True
        TabGraph.Controls.Add(TabPage2)
        TabGraph.Dock = System.Windows.Forms.DockStyle.Fill
        HelpProvider1.SetHelpString(TabGraph, "Use these tabs to switch between graphs. Click the ""New..."" tab to create a new" & _
                " graph. Right-click for additional options; click and drag to reorder tabs; doub" & _
                "le-click to rename a tab.")
        TabGraph.ImageList = ilTabGraph
        TabGraph.ItemSize = New System.Drawing.Size(67, 20)
        TabGraph.Location = New System.Drawing.Point(0, 0)
        TabGraph.Name = "TabGraph"
        TabGraph.SelectedIndex = 0
        HelpProvider1.SetShowHelp(TabGraph, True)
        TabGraph.ShowToolTips = True
        TabGraph.Size = New System.Drawing.Size(829, 468)
        TabGraph.TabIndex = 0
        '
        'TabPage2
        '
        TabPage2.ImageIndex = 1
        TabPage2.Location = New System.Drawing.Point(4, 25)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New System.Windows.Forms.Padding(3)
        TabPage2.Size = New System.Drawing.Size(821, 439)
        TabPage2.TabIndex = 0
        TabPage2.Text = "New..."
        TabPage2.ToolTipText = "Click here to add a new graph tab"
        TabPage2.UseVisualStyleBackColor = True
        '
        'tabProperties
        '
        tabProperties.Alignment = System.Windows.Forms.TabAlignment.Bottom
        tabProperties.Controls.Add(TabPage4)
        tabProperties.Controls.Add(TabPage5)
        tabProperties.Controls.Add(Axes)
        tabProperties.Dock = System.Windows.Forms.DockStyle.Fill
        HelpProvider1.SetHelpString(tabProperties, "This property grid controls the properties of the axis selected above. Changes you" & _
                " make are immediately reflected in the specified axis.")
        tabProperties.Location = New System.Drawing.Point(0, 0)
        tabProperties.Name = "tabProperties"
        tabProperties.SelectedIndex = 0
        HelpProvider1.SetShowHelp(tabProperties, True)
        tabProperties.Size = New System.Drawing.Size(250, 468)
        tabProperties.TabIndex = 0
        '
        'TabPage4
        '
        TabPage4.Controls.Add(splitProperties)
        TabPage4.Location = New System.Drawing.Point(4, 4)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New System.Windows.Forms.Padding(3)
        TabPage4.Size = New System.Drawing.Size(242, 439)
        TabPage4.TabIndex = 0
        TabPage4.Text = "Series"
        TabPage4.UseVisualStyleBackColor = True
        '
        'splitProperties
        '
        splitProperties.Dock = System.Windows.Forms.DockStyle.Fill
        splitProperties.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        splitProperties.Location = New System.Drawing.Point(3, 3)
        splitProperties.Name = "splitProperties"
        splitProperties.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitProperties.Panel1
        '
        splitProperties.Panel1.Controls.Add(TableLayoutPanel2)
        splitProperties.Panel1MinSize = 60
        '
        'splitProperties.Panel2
        '
        splitProperties.Panel2.Controls.Add(pgSeries)
        splitProperties.Size = New System.Drawing.Size(236, 433)
        splitProperties.SplitterDistance = 60
        splitProperties.SplitterWidth = 5
        splitProperties.TabIndex = 0
        splitProperties.TabStop = False
        '
        'TableLayoutPanel2
        '
        TableLayoutPanel2.ColumnCount = 3
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        TableLayoutPanel2.Controls.Add(lstSeries, 0, 0)
        TableLayoutPanel2.Controls.Add(btnRemove, 1, 1)
        TableLayoutPanel2.Controls.Add(btnManage, 2, 1)
        TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel2.Size = New System.Drawing.Size(236, 60)
        TableLayoutPanel2.TabIndex = 0
        '
        'lstSeries
        '
        TableLayoutPanel2.SetColumnSpan(lstSeries, 3)
        lstSeries.Dock = System.Windows.Forms.DockStyle.Fill
        lstSeries.FormattingEnabled = True
        HelpProvider1.SetHelpKeyword(lstSeries, "")
        HelpProvider1.SetHelpString(lstSeries, "This is a list of series you've already added to this graph; checking the series " & _
                "controls the visibility.")
        lstSeries.IntegralHeight = False
        lstSeries.Location = New System.Drawing.Point(3, 3)
        lstSeries.Name = "lstSeries"
        HelpProvider1.SetShowHelp(lstSeries, True)
        lstSeries.Size = New System.Drawing.Size(230, 23)
        lstSeries.TabIndex = 0
        '
        'btnRemove
        '
        btnRemove.AutoSize = True
        btnRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnRemove, "Remove the selected series from the graph.")
        btnRemove.Location = New System.Drawing.Point(98, 32)
        btnRemove.Name = "btnRemove"
        HelpProvider1.SetShowHelp(btnRemove, True)
        btnRemove.Size = New System.Drawing.Size(60, 25)
        btnRemove.TabIndex = 1
        btnRemove.Text = "&Remove"
        btnRemove.UseVisualStyleBackColor = True
        '
        'btnManage
        '
        btnManage.AutoSize = True
        btnManage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnManage, "Open the Manage Series form so you can add additional series, change their order" & _
                ", and calculate new series.")
        btnManage.Location = New System.Drawing.Point(164, 32)
        btnManage.Name = "btnManage"
        HelpProvider1.SetShowHelp(btnManage, True)
        btnManage.Size = New System.Drawing.Size(69, 25)
        btnManage.TabIndex = 2
        btnManage.Text = "&Manage..."
        btnManage.UseVisualStyleBackColor = True
        '
        'pgSeries
        '
        pgSeries.CategoryForeColor = System.Drawing.SystemColors.InactiveCaptionText
        pgSeries.CommandsVisibleIfAvailable = False
        pgSeries.Dock = System.Windows.Forms.DockStyle.Fill
        HelpProvider1.SetHelpString(pgSeries, "This property grid controls the properties of the series selected above. Changes" & _
                " you make are immediately reflected in the series.")
        pgSeries.Location = New System.Drawing.Point(0, 0)
        pgSeries.Name = "pgSeries"
        HelpProvider1.SetShowHelp(pgSeries, True)
        pgSeries.Size = New System.Drawing.Size(236, 368)
        pgSeries.TabIndex = 0
        pgSeries.ToolbarVisible = False
        '
        'TabPage5
        '
        TabPage5.Controls.Add(pgGraphOptions)
        TabPage5.Location = New System.Drawing.Point(4, 4)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New System.Windows.Forms.Padding(3)
        TabPage5.Size = New System.Drawing.Size(242, 441)
        TabPage5.TabIndex = 1
        TabPage5.Text = "Graph"
        TabPage5.UseVisualStyleBackColor = True
        '
        'pgGraphOptions
        '
        pgGraphOptions.CategoryForeColor = System.Drawing.SystemColors.InactiveCaptionText
        pgGraphOptions.CommandsVisibleIfAvailable = False
        pgGraphOptions.Dock = System.Windows.Forms.DockStyle.Fill
        HelpProvider1.SetHelpString(pgGraphOptions, "This property grid controls the overall graph properties for this tab. Changes you" & _
                " make are immediately reflected in the graph.")
        pgGraphOptions.Location = New System.Drawing.Point(3, 3)
        pgGraphOptions.Name = "pgGraphOptions"
        HelpProvider1.SetShowHelp(pgGraphOptions, True)
        pgGraphOptions.Size = New System.Drawing.Size(236, 435)
        pgGraphOptions.TabIndex = 0
        pgGraphOptions.ToolbarVisible = False
        '
        'Axes
        '
        Axes.Controls.Add(TableLayoutPanel1)
        Axes.Location = New System.Drawing.Point(4, 4)
        Axes.Name = "Axes"
        Axes.Padding = New System.Windows.Forms.Padding(3)
        Axes.Size = New System.Drawing.Size(242, 441)
        Axes.TabIndex = 2
        Axes.Text = "Axes"
        Axes.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        TableLayoutPanel1.Controls.Add(Label2, 0, 1)
        TableLayoutPanel1.Controls.Add(cboAxis, 1, 0)
        TableLayoutPanel1.Controls.Add(cboAxisIndex, 1, 1)
        TableLayoutPanel1.Controls.Add(pgAxes, 0, 2)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 3
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 215.0!))
        TableLayoutPanel1.Size = New System.Drawing.Size(236, 435)
        TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(3, 6)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(32, 15)
        Label1.TabIndex = 0
        Label1.Text = "&Axis:"
        '
        'Label2
        '
        Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(6, 33)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(29, 15)
        Label2.TabIndex = 2
        Label2.Text = "&No.:"
        '
        'cboAxis
        '
        cboAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cboAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboAxis.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboAxis, "Select which axis you want to format.")
        cboAxis.Items.AddRange(New Object() {"Bottom X Axis", "Top X Axis", "Left Y Axis", "Right Y Axis"})
        cboAxis.Location = New System.Drawing.Point(41, 3)
        cboAxis.Name = "cboAxis"
        HelpProvider1.SetShowHelp(cboAxis, True)
        cboAxis.Size = New System.Drawing.Size(192, 23)
        cboAxis.TabIndex = 1
        '
        'cboAxisIndex
        '
        cboAxisIndex.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cboAxisIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboAxisIndex.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboAxisIndex, "Each y axis can have up to 5 axes, each with their own formatting. Select the axis" & _
                " number here.")
        cboAxisIndex.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        cboAxisIndex.Location = New System.Drawing.Point(41, 30)
        cboAxisIndex.Name = "cboAxisIndex"
        HelpProvider1.SetShowHelp(cboAxisIndex, True)
        cboAxisIndex.Size = New System.Drawing.Size(192, 23)
        cboAxisIndex.TabIndex = 3
        '
        'pgAxes
        '
        pgAxes.CategoryForeColor = System.Drawing.SystemColors.InactiveCaptionText
        TableLayoutPanel1.SetColumnSpan(pgAxes, 2)
        pgAxes.Dock = System.Windows.Forms.DockStyle.Fill
        pgAxes.Location = New System.Drawing.Point(3, 57)
        pgAxes.Name = "pgAxes"
        pgAxes.Size = New System.Drawing.Size(230, 375)
        pgAxes.TabIndex = 4
        pgAxes.ToolbarVisible = False
        '
        'tblAnim
        '
        tblAnim.AutoSize = True
        tblAnim.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        tblAnim.ColumnCount = 2
        tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tblAnim.Controls.Add(trkAnim, 0, 0)
        tblAnim.Controls.Add(tbAnim, 1, 0)
        tblAnim.Dock = System.Windows.Forms.DockStyle.Bottom
        tblAnim.Location = New System.Drawing.Point(0, 530)
        tblAnim.Name = "tblAnim"
        tblAnim.RowCount = 1
        tblAnim.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tblAnim.Size = New System.Drawing.Size(1087, 31)
        tblAnim.TabIndex = 3
        '
        'frmGraph
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1087, 583)
        Me.Controls.Add(splitMain)
        Me.Controls.Add(tblAnim)
        Me.Controls.Add(statusMain)
        Me.Controls.Add(tbMain)
        Me.Controls.Add(mnuMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = mnuMain
        Me.MinimumSize = New System.Drawing.Size(527, 412)
        Me.Name = "frmGraph"
        Me.Text = "WRDB Graph 5.0"
        mnuMain.ResumeLayout(False)
        mnuMain.PerformLayout()
        mnuToolbars.ResumeLayout(False)
        tbMain.ResumeLayout(False)
        tbMain.PerformLayout()
        statusMain.ResumeLayout(False)
        statusMain.PerformLayout()
        mnuTabGraph.ResumeLayout(False)
        tbAnim.ResumeLayout(False)
        tbAnim.PerformLayout()
        CType(trkAnim, System.ComponentModel.ISupportInitialize).EndInit()
        splitMain.Panel1.ResumeLayout(False)
        splitMain.Panel2.ResumeLayout(False)
        CType(splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        splitMain.ResumeLayout(False)
        TabGraph.ResumeLayout(False)
        tabProperties.ResumeLayout(False)
        TabPage4.ResumeLayout(False)
        splitProperties.Panel1.ResumeLayout(False)
        splitProperties.Panel2.ResumeLayout(False)
        CType(splitProperties, System.ComponentModel.ISupportInitialize).EndInit()
        splitProperties.ResumeLayout(False)
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TabPage5.ResumeLayout(False)
        Axes.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        tblAnim.ResumeLayout(False)
        tblAnim.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
