Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.cmsPhoto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiFrmRotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFrmType = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFrmTypeLandscape = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFrmTypePortrait = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChangePhoto = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMruPics = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicItem9ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBrowse = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFavorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDrawer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiMainFuncs1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesEdit1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesLayout1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesCheck1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesModify1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDrawerSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDrawerSizeBig = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDrawerSizeMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDrawerSizeSmall = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMinimize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsNotifyIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiMainFuncs2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesEdit2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesLayout2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesCheck2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesModify2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAction = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddInWordRibbon = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCheckUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReleaseNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSetUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHelp1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUserMannual = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExit1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuickCaption = New System.Windows.Forms.Button()
        Me.btnFigCaption = New System.Windows.Forms.Button()
        Me.btnTabCaption = New System.Windows.Forms.Button()
        Me.btnEquCaption = New System.Windows.Forms.Button()
        Me.btnSetUp = New System.Windows.Forms.Button()
        Me.btnRecordRef = New System.Windows.Forms.Button()
        Me.btnInsertRef = New System.Windows.Forms.Button()
        Me.btnInsertFootNote = New System.Windows.Forms.Button()
        Me.btnRecordLoc = New System.Windows.Forms.Button()
        Me.btnEditRefs = New System.Windows.Forms.Button()
        Me.timerCheckData4Trial = New System.Windows.Forms.Timer(Me.components)
        Me.timerLagOpacity2One = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmsFunctions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiMainFuncs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiQuickCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFigCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTabCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEquCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRecordRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiEditRefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInsertFootNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRecordLoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLockRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUnlockRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiInsertTOC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChapSec = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNavSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelectChapSec = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyChapSecUpward = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyChapSecDownward = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiChapNumStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChapNumStyleChinese = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChapNumStyleArabic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiChapNumStartAtOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChapNumContiPrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectParaAndSign = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectParaSimilarStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyParaAndSign = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiTopLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBottomLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFig = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPasteAndAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAdjustHeight = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAdjustWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAdjustSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRefFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiMonograph = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperCollection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDissertation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPatent = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStandard = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMonographSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiJournalSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNewspaperSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiElectronicResource = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOtherRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRefTypeLbl = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMediaTypeLbl = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCreateTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFields = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsUnlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCapNumUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCapNumLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCapNumUnlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHeaderHeading1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderAppendixHead1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderHeadingSwitch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeaderAppendixHeadSwitch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFooterPageNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFooterPageTotal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiFieldsHeading = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFieldsAppendixHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMultiFigLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameDimension = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameHeight = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakeSameScale = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShareFigCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSeparateFigCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPageOrientation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPagePortrait = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPageLandscape = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUpdateLayouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRegulateLayouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRecentlyUsed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFrequentlyUsed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnkiCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCnki5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVipCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVip1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVip2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperFree = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperPass = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiThesesModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiCnki = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiVip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperFree = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperPass = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPaperYY = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiBiGan = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiGoCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModiPianDuan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSetup1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.timerCheckData4Purch = New System.Windows.Forms.Timer(Me.components)
        Me.timerTadScalePic = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.timerExecuteRecentMainFuncCmd = New System.Windows.Forms.Timer(Me.components)
        Me.timerTadScrollDocByLarge = New System.Windows.Forms.Timer(Me.components)
        Me.timerTadScrollDocByPage = New System.Windows.Forms.Timer(Me.components)
        Me.timerAP = New System.Windows.Forms.Timer(Me.components)
        Me.timerCP = New System.Windows.Forms.Timer(Me.components)
        Me.timerEP = New System.Windows.Forms.Timer(Me.components)
        Me.timerMP = New System.Windows.Forms.Timer(Me.components)
        Me.timerRP = New System.Windows.Forms.Timer(Me.components)
        Me.timerAutoChangeFigSize = New System.Windows.Forms.Timer(Me.components)
        Me.timerImportFigSize = New System.Windows.Forms.Timer(Me.components)
        Me.cmsRefTypeLabels = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiMonographTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaperCollTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReportTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDissertationTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPatentTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStandardTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiJournalTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNewspaperTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArchivesTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAssemblyTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDatabaseTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiProgramTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiElectronicBulletinTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMapTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDataSetTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOtherRefTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCloseRTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.timerShowCms = New System.Windows.Forms.Timer(Me.components)
        Me.cmsMediaTypeLabels = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiMagneticTapeTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDiskTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCdRomTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOnlineTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCloseMTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.timerShowTsmiRecentlyUsedDropDown = New System.Windows.Forms.Timer(Me.components)
        Me.timerExecuteRecentCmd = New System.Windows.Forms.Timer(Me.components)
        Me.cmsPhoto.SuspendLayout()
        Me.cmsDrawer.SuspendLayout()
        Me.cmsNotifyIcon.SuspendLayout()
        Me.cmsFunctions.SuspendLayout()
        Me.cmsRefTypeLabels.SuspendLayout()
        Me.cmsMediaTypeLabels.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsPhoto
        '
        Me.cmsPhoto.BackColor = System.Drawing.SystemColors.Control
        Me.cmsPhoto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFrmRotate, Me.tsmiFrmType, Me.tsmiChangePhoto})
        Me.cmsPhoto.Name = "ContextMenuStrip1"
        Me.cmsPhoto.ShowImageMargin = False
        resources.ApplyResources(Me.cmsPhoto, "cmsPhoto")
        '
        'tsmiFrmRotate
        '
        Me.tsmiFrmRotate.Name = "tsmiFrmRotate"
        resources.ApplyResources(Me.tsmiFrmRotate, "tsmiFrmRotate")
        '
        'tsmiFrmType
        '
        Me.tsmiFrmType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFrmTypeLandscape, Me.tsmiFrmTypePortrait})
        Me.tsmiFrmType.Name = "tsmiFrmType"
        resources.ApplyResources(Me.tsmiFrmType, "tsmiFrmType")
        '
        'tsmiFrmTypeLandscape
        '
        Me.tsmiFrmTypeLandscape.Name = "tsmiFrmTypeLandscape"
        resources.ApplyResources(Me.tsmiFrmTypeLandscape, "tsmiFrmTypeLandscape")
        '
        'tsmiFrmTypePortrait
        '
        Me.tsmiFrmTypePortrait.Name = "tsmiFrmTypePortrait"
        resources.ApplyResources(Me.tsmiFrmTypePortrait, "tsmiFrmTypePortrait")
        '
        'tsmiChangePhoto
        '
        Me.tsmiChangePhoto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMruPics, Me.tsmiBrowse, Me.tsmiFavorites})
        Me.tsmiChangePhoto.Name = "tsmiChangePhoto"
        resources.ApplyResources(Me.tsmiChangePhoto, "tsmiChangePhoto")
        '
        'tsmiMruPics
        '
        Me.tsmiMruPics.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiMruPics.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PicItem0ToolStripMenuItem, Me.PicItem1ToolStripMenuItem, Me.PicItem2ToolStripMenuItem, Me.PicItem3ToolStripMenuItem, Me.PicItem4ToolStripMenuItem, Me.PicItem5ToolStripMenuItem, Me.PicItem6ToolStripMenuItem, Me.PicItem7ToolStripMenuItem, Me.PicItem8ToolStripMenuItem, Me.PicItem9ToolStripMenuItem})
        Me.tsmiMruPics.Name = "tsmiMruPics"
        resources.ApplyResources(Me.tsmiMruPics, "tsmiMruPics")
        '
        'PicItem0ToolStripMenuItem
        '
        Me.PicItem0ToolStripMenuItem.Name = "PicItem0ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem0ToolStripMenuItem, "PicItem0ToolStripMenuItem")
        '
        'PicItem1ToolStripMenuItem
        '
        Me.PicItem1ToolStripMenuItem.Name = "PicItem1ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem1ToolStripMenuItem, "PicItem1ToolStripMenuItem")
        '
        'PicItem2ToolStripMenuItem
        '
        Me.PicItem2ToolStripMenuItem.Name = "PicItem2ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem2ToolStripMenuItem, "PicItem2ToolStripMenuItem")
        '
        'PicItem3ToolStripMenuItem
        '
        Me.PicItem3ToolStripMenuItem.Name = "PicItem3ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem3ToolStripMenuItem, "PicItem3ToolStripMenuItem")
        '
        'PicItem4ToolStripMenuItem
        '
        Me.PicItem4ToolStripMenuItem.Name = "PicItem4ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem4ToolStripMenuItem, "PicItem4ToolStripMenuItem")
        '
        'PicItem5ToolStripMenuItem
        '
        Me.PicItem5ToolStripMenuItem.Name = "PicItem5ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem5ToolStripMenuItem, "PicItem5ToolStripMenuItem")
        '
        'PicItem6ToolStripMenuItem
        '
        Me.PicItem6ToolStripMenuItem.Name = "PicItem6ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem6ToolStripMenuItem, "PicItem6ToolStripMenuItem")
        '
        'PicItem7ToolStripMenuItem
        '
        Me.PicItem7ToolStripMenuItem.Name = "PicItem7ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem7ToolStripMenuItem, "PicItem7ToolStripMenuItem")
        '
        'PicItem8ToolStripMenuItem
        '
        Me.PicItem8ToolStripMenuItem.Name = "PicItem8ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem8ToolStripMenuItem, "PicItem8ToolStripMenuItem")
        '
        'PicItem9ToolStripMenuItem
        '
        Me.PicItem9ToolStripMenuItem.Name = "PicItem9ToolStripMenuItem"
        resources.ApplyResources(Me.PicItem9ToolStripMenuItem, "PicItem9ToolStripMenuItem")
        '
        'tsmiBrowse
        '
        Me.tsmiBrowse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiBrowse.Name = "tsmiBrowse"
        resources.ApplyResources(Me.tsmiBrowse, "tsmiBrowse")
        '
        'tsmiFavorites
        '
        Me.tsmiFavorites.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiFavorites.Name = "tsmiFavorites"
        resources.ApplyResources(Me.tsmiFavorites, "tsmiFavorites")
        '
        'cmsDrawer
        '
        Me.cmsDrawer.BackColor = System.Drawing.SystemColors.Control
        Me.cmsDrawer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMainFuncs1, Me.tsmiThesesEdit1, Me.tsmiThesesLayout1, Me.tsmiThesesCheck1, Me.tsmiThesesModify1, Me.ToolStripSeparator1, Me.tsmiDrawerSize, Me.tsmiMinimize, Me.tsmiHelp, Me.tsmiExit})
        Me.cmsDrawer.Name = "cmsDrawer"
        resources.ApplyResources(Me.cmsDrawer, "cmsDrawer")
        '
        'tsmiMainFuncs1
        '
        Me.tsmiMainFuncs1.Image = My.Resources.Resources.z_main_func
        Me.tsmiMainFuncs1.Name = "tsmiMainFuncs1"
        resources.ApplyResources(Me.tsmiMainFuncs1, "tsmiMainFuncs1")
        '
        'tsmiThesesEdit1
        '
        Me.tsmiThesesEdit1.Image = My.Resources.Resources.z_page_edit
        Me.tsmiThesesEdit1.Name = "tsmiThesesEdit1"
        resources.ApplyResources(Me.tsmiThesesEdit1, "tsmiThesesEdit1")
        '
        'tsmiThesesLayout1
        '
        Me.tsmiThesesLayout1.Image = My.Resources.Resources.z_page_layout
        Me.tsmiThesesLayout1.Name = "tsmiThesesLayout1"
        resources.ApplyResources(Me.tsmiThesesLayout1, "tsmiThesesLayout1")
        '
        'tsmiThesesCheck1
        '
        Me.tsmiThesesCheck1.Image = My.Resources.Resources.z_cha_chong
        Me.tsmiThesesCheck1.Name = "tsmiThesesCheck1"
        resources.ApplyResources(Me.tsmiThesesCheck1, "tsmiThesesCheck1")
        '
        'tsmiThesesModify1
        '
        Me.tsmiThesesModify1.Image = My.Resources.Resources.z_gai_chong
        Me.tsmiThesesModify1.Name = "tsmiThesesModify1"
        resources.ApplyResources(Me.tsmiThesesModify1, "tsmiThesesModify1")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tsmiDrawerSize
        '
        Me.tsmiDrawerSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDrawerSizeBig, Me.tsmiDrawerSizeMedium, Me.tsmiDrawerSizeSmall})
        Me.tsmiDrawerSize.Name = "tsmiDrawerSize"
        resources.ApplyResources(Me.tsmiDrawerSize, "tsmiDrawerSize")
        '
        'tsmiDrawerSizeBig
        '
        Me.tsmiDrawerSizeBig.Name = "tsmiDrawerSizeBig"
        resources.ApplyResources(Me.tsmiDrawerSizeBig, "tsmiDrawerSizeBig")
        '
        'tsmiDrawerSizeMedium
        '
        Me.tsmiDrawerSizeMedium.Name = "tsmiDrawerSizeMedium"
        resources.ApplyResources(Me.tsmiDrawerSizeMedium, "tsmiDrawerSizeMedium")
        '
        'tsmiDrawerSizeSmall
        '
        Me.tsmiDrawerSizeSmall.Name = "tsmiDrawerSizeSmall"
        resources.ApplyResources(Me.tsmiDrawerSizeSmall, "tsmiDrawerSizeSmall")
        '
        'tsmiMinimize
        '
        Me.tsmiMinimize.Name = "tsmiMinimize"
        resources.ApplyResources(Me.tsmiMinimize, "tsmiMinimize")
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        resources.ApplyResources(Me.tsmiHelp, "tsmiHelp")
        '
        'tsmiExit
        '
        Me.tsmiExit.Name = "tsmiExit"
        resources.ApplyResources(Me.tsmiExit, "tsmiExit")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.cmsNotifyIcon
        resources.ApplyResources(Me.NotifyIcon1, "NotifyIcon1")
        '
        'cmsNotifyIcon
        '
        Me.cmsNotifyIcon.BackColor = System.Drawing.SystemColors.Control
        Me.cmsNotifyIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMainFuncs2, Me.tsmiThesesEdit2, Me.tsmiThesesLayout2, Me.tsmiThesesCheck2, Me.tsmiThesesModify2, Me.ToolStripSeparator2, Me.tsmiAction, Me.tsmiAddInWordRibbon, Me.tsmiUpdate, Me.ToolStripSeparator8, Me.tsmiSetUp, Me.tsmiHelp1, Me.tsmiAbout, Me.tsmiExit1})
        Me.cmsNotifyIcon.Name = "cmsNotifyIcon"
        resources.ApplyResources(Me.cmsNotifyIcon, "cmsNotifyIcon")
        '
        'tsmiMainFuncs2
        '
        Me.tsmiMainFuncs2.Image = My.Resources.Resources.z_main_func
        Me.tsmiMainFuncs2.Name = "tsmiMainFuncs2"
        resources.ApplyResources(Me.tsmiMainFuncs2, "tsmiMainFuncs2")
        '
        'tsmiThesesEdit2
        '
        Me.tsmiThesesEdit2.Image = My.Resources.Resources.z_page_edit
        Me.tsmiThesesEdit2.Name = "tsmiThesesEdit2"
        resources.ApplyResources(Me.tsmiThesesEdit2, "tsmiThesesEdit2")
        '
        'tsmiThesesLayout2
        '
        Me.tsmiThesesLayout2.Image = My.Resources.Resources.z_page_layout
        Me.tsmiThesesLayout2.Name = "tsmiThesesLayout2"
        resources.ApplyResources(Me.tsmiThesesLayout2, "tsmiThesesLayout2")
        '
        'tsmiThesesCheck2
        '
        Me.tsmiThesesCheck2.Image = My.Resources.Resources.z_cha_chong
        Me.tsmiThesesCheck2.Name = "tsmiThesesCheck2"
        resources.ApplyResources(Me.tsmiThesesCheck2, "tsmiThesesCheck2")
        '
        'tsmiThesesModify2
        '
        Me.tsmiThesesModify2.Image = My.Resources.Resources.z_gai_chong
        Me.tsmiThesesModify2.Name = "tsmiThesesModify2"
        resources.ApplyResources(Me.tsmiThesesModify2, "tsmiThesesModify2")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'tsmiAction
        '
        Me.tsmiAction.Name = "tsmiAction"
        resources.ApplyResources(Me.tsmiAction, "tsmiAction")
        '
        'tsmiAddInWordRibbon
        '
        Me.tsmiAddInWordRibbon.Name = "tsmiAddInWordRibbon"
        resources.ApplyResources(Me.tsmiAddInWordRibbon, "tsmiAddInWordRibbon")
        Me.tsmiAddInWordRibbon.Tag = "0"
        '
        'tsmiUpdate
        '
        Me.tsmiUpdate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCheckUpdate, Me.tsmiReleaseNote})
        Me.tsmiUpdate.Name = "tsmiUpdate"
        resources.ApplyResources(Me.tsmiUpdate, "tsmiUpdate")
        '
        'tsmiCheckUpdate
        '
        Me.tsmiCheckUpdate.Name = "tsmiCheckUpdate"
        resources.ApplyResources(Me.tsmiCheckUpdate, "tsmiCheckUpdate")
        '
        'tsmiReleaseNote
        '
        Me.tsmiReleaseNote.Name = "tsmiReleaseNote"
        resources.ApplyResources(Me.tsmiReleaseNote, "tsmiReleaseNote")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'tsmiSetUp
        '
        Me.tsmiSetUp.Image = My.Resources.Resources.z_set_up
        Me.tsmiSetUp.Name = "tsmiSetUp"
        resources.ApplyResources(Me.tsmiSetUp, "tsmiSetUp")
        '
        'tsmiHelp1
        '
        Me.tsmiHelp1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiVideos, Me.tsmiUserMannual})
        Me.tsmiHelp1.Name = "tsmiHelp1"
        resources.ApplyResources(Me.tsmiHelp1, "tsmiHelp1")
        '
        'tsmiVideos
        '
        Me.tsmiVideos.Name = "tsmiVideos"
        resources.ApplyResources(Me.tsmiVideos, "tsmiVideos")
        '
        'tsmiUserMannual
        '
        Me.tsmiUserMannual.Name = "tsmiUserMannual"
        resources.ApplyResources(Me.tsmiUserMannual, "tsmiUserMannual")
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        resources.ApplyResources(Me.tsmiAbout, "tsmiAbout")
        '
        'tsmiExit1
        '
        Me.tsmiExit1.Name = "tsmiExit1"
        resources.ApplyResources(Me.tsmiExit1, "tsmiExit1")
        '
        'btnQuickCaption
        '
        Me.btnQuickCaption.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnQuickCaption, "btnQuickCaption")
        Me.btnQuickCaption.Name = "btnQuickCaption"
        Me.btnQuickCaption.UseVisualStyleBackColor = False
        '
        'btnFigCaption
        '
        Me.btnFigCaption.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnFigCaption, "btnFigCaption")
        Me.btnFigCaption.Name = "btnFigCaption"
        Me.btnFigCaption.UseVisualStyleBackColor = False
        '
        'btnTabCaption
        '
        Me.btnTabCaption.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnTabCaption, "btnTabCaption")
        Me.btnTabCaption.Name = "btnTabCaption"
        Me.btnTabCaption.UseVisualStyleBackColor = False
        '
        'btnEquCaption
        '
        Me.btnEquCaption.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnEquCaption, "btnEquCaption")
        Me.btnEquCaption.Name = "btnEquCaption"
        Me.btnEquCaption.UseVisualStyleBackColor = False
        '
        'btnSetUp
        '
        Me.btnSetUp.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnSetUp, "btnSetUp")
        Me.btnSetUp.Name = "btnSetUp"
        Me.btnSetUp.UseVisualStyleBackColor = False
        '
        'btnRecordRef
        '
        Me.btnRecordRef.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnRecordRef, "btnRecordRef")
        Me.btnRecordRef.Name = "btnRecordRef"
        Me.btnRecordRef.UseVisualStyleBackColor = False
        '
        'btnInsertRef
        '
        Me.btnInsertRef.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnInsertRef, "btnInsertRef")
        Me.btnInsertRef.Name = "btnInsertRef"
        Me.btnInsertRef.UseVisualStyleBackColor = False
        '
        'btnInsertFootNote
        '
        Me.btnInsertFootNote.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnInsertFootNote, "btnInsertFootNote")
        Me.btnInsertFootNote.Name = "btnInsertFootNote"
        Me.btnInsertFootNote.UseVisualStyleBackColor = False
        '
        'btnRecordLoc
        '
        Me.btnRecordLoc.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnRecordLoc, "btnRecordLoc")
        Me.btnRecordLoc.Name = "btnRecordLoc"
        Me.btnRecordLoc.UseVisualStyleBackColor = False
        '
        'btnEditRefs
        '
        Me.btnEditRefs.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnEditRefs, "btnEditRefs")
        Me.btnEditRefs.Name = "btnEditRefs"
        Me.btnEditRefs.UseVisualStyleBackColor = False
        '
        'timerCheckData4Trial
        '
        Me.timerCheckData4Trial.Interval = 86400000
        '
        'timerLagOpacity2One
        '
        '
        'cmsFunctions
        '
        Me.cmsFunctions.BackColor = System.Drawing.SystemColors.Control
        Me.cmsFunctions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMainFuncs, Me.tsmiThesesEdit, Me.tsmiThesesLayout, Me.tsmiRecentlyUsed, Me.tsmiFrequentlyUsed, Me.tsmiThesesCheck, Me.tsmiThesesModify, Me.ToolStripSeparator7, Me.tsmiSetup1, Me.tsmiClose})
        Me.cmsFunctions.Name = "cmsFunctions"
        resources.ApplyResources(Me.cmsFunctions, "cmsFunctions")
        '
        'tsmiMainFuncs
        '
        Me.tsmiMainFuncs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiQuickCap, Me.tsmiFigCap, Me.tsmiTabCap, Me.tsmiEquCap, Me.ToolStripSeparator3, Me.tsmiRecordRef, Me.tsmiInsertRef, Me.ToolStripSeparator4, Me.tsmiEditRefs, Me.tsmiInsertFootNote, Me.ToolStripSeparator5, Me.tsmiRecordLoc})
        Me.tsmiMainFuncs.Image = My.Resources.Resources.z_main_func
        Me.tsmiMainFuncs.Name = "tsmiMainFuncs"
        resources.ApplyResources(Me.tsmiMainFuncs, "tsmiMainFuncs")
        '
        'tsmiQuickCap
        '
        Me.tsmiQuickCap.Name = "tsmiQuickCap"
        resources.ApplyResources(Me.tsmiQuickCap, "tsmiQuickCap")
        '
        'tsmiFigCap
        '
        Me.tsmiFigCap.Name = "tsmiFigCap"
        resources.ApplyResources(Me.tsmiFigCap, "tsmiFigCap")
        '
        'tsmiTabCap
        '
        Me.tsmiTabCap.Name = "tsmiTabCap"
        resources.ApplyResources(Me.tsmiTabCap, "tsmiTabCap")
        '
        'tsmiEquCap
        '
        Me.tsmiEquCap.Name = "tsmiEquCap"
        resources.ApplyResources(Me.tsmiEquCap, "tsmiEquCap")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'tsmiRecordRef
        '
        Me.tsmiRecordRef.Name = "tsmiRecordRef"
        resources.ApplyResources(Me.tsmiRecordRef, "tsmiRecordRef")
        '
        'tsmiInsertRef
        '
        Me.tsmiInsertRef.Name = "tsmiInsertRef"
        resources.ApplyResources(Me.tsmiInsertRef, "tsmiInsertRef")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'tsmiEditRefs
        '
        Me.tsmiEditRefs.Name = "tsmiEditRefs"
        resources.ApplyResources(Me.tsmiEditRefs, "tsmiEditRefs")
        '
        'tsmiInsertFootNote
        '
        Me.tsmiInsertFootNote.Name = "tsmiInsertFootNote"
        resources.ApplyResources(Me.tsmiInsertFootNote, "tsmiInsertFootNote")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'tsmiRecordLoc
        '
        Me.tsmiRecordLoc.Name = "tsmiRecordLoc"
        resources.ApplyResources(Me.tsmiRecordLoc, "tsmiRecordLoc")
        '
        'tsmiThesesEdit
        '
        Me.tsmiThesesEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiContents, Me.tsmiChapSec, Me.tsmiPara, Me.tsmiFig, Me.tsmiRefs, Me.tsmiTemplate, Me.tsmiFields})
        Me.tsmiThesesEdit.Image = My.Resources.Resources.z_page_edit
        Me.tsmiThesesEdit.Name = "tsmiThesesEdit"
        resources.ApplyResources(Me.tsmiThesesEdit, "tsmiThesesEdit")
        '
        'tsmiContents
        '
        Me.tsmiContents.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLockRange, Me.tsmiUnlockRange, Me.tsmiShowRange, Me.ToolStripSeparator18, Me.tsmiInsertTOC})
        Me.tsmiContents.Name = "tsmiContents"
        resources.ApplyResources(Me.tsmiContents, "tsmiContents")
        '
        'tsmiLockRange
        '
        Me.tsmiLockRange.Name = "tsmiLockRange"
        resources.ApplyResources(Me.tsmiLockRange, "tsmiLockRange")
        '
        'tsmiUnlockRange
        '
        Me.tsmiUnlockRange.Name = "tsmiUnlockRange"
        resources.ApplyResources(Me.tsmiUnlockRange, "tsmiUnlockRange")
        '
        'tsmiShowRange
        '
        Me.tsmiShowRange.Name = "tsmiShowRange"
        resources.ApplyResources(Me.tsmiShowRange, "tsmiShowRange")
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(Me.ToolStripSeparator18, "ToolStripSeparator18")
        '
        'tsmiInsertTOC
        '
        Me.tsmiInsertTOC.Name = "tsmiInsertTOC"
        resources.ApplyResources(Me.tsmiInsertTOC, "tsmiInsertTOC")
        '
        'tsmiChapSec
        '
        Me.tsmiChapSec.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNavSelect, Me.ToolStripSeparator17, Me.tsmiSelectChapSec, Me.tsmiCopyChapSecUpward, Me.tsmiCopyChapSecDownward, Me.ToolStripSeparator6, Me.tsmiChapNumStyle})
        Me.tsmiChapSec.Name = "tsmiChapSec"
        resources.ApplyResources(Me.tsmiChapSec, "tsmiChapSec")
        '
        'tsmiNavSelect
        '
        Me.tsmiNavSelect.Name = "tsmiNavSelect"
        resources.ApplyResources(Me.tsmiNavSelect, "tsmiNavSelect")
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(Me.ToolStripSeparator17, "ToolStripSeparator17")
        '
        'tsmiSelectChapSec
        '
        Me.tsmiSelectChapSec.Name = "tsmiSelectChapSec"
        resources.ApplyResources(Me.tsmiSelectChapSec, "tsmiSelectChapSec")
        '
        'tsmiCopyChapSecUpward
        '
        Me.tsmiCopyChapSecUpward.Name = "tsmiCopyChapSecUpward"
        resources.ApplyResources(Me.tsmiCopyChapSecUpward, "tsmiCopyChapSecUpward")
        '
        'tsmiCopyChapSecDownward
        '
        Me.tsmiCopyChapSecDownward.Name = "tsmiCopyChapSecDownward"
        resources.ApplyResources(Me.tsmiCopyChapSecDownward, "tsmiCopyChapSecDownward")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'tsmiChapNumStyle
        '
        Me.tsmiChapNumStyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChapNumStyleChinese, Me.tsmiChapNumStyleArabic, Me.ToolStripSeparator19, Me.tsmiChapNumStartAtOne, Me.tsmiChapNumContiPrev})
        Me.tsmiChapNumStyle.Name = "tsmiChapNumStyle"
        resources.ApplyResources(Me.tsmiChapNumStyle, "tsmiChapNumStyle")
        '
        'tsmiChapNumStyleChinese
        '
        Me.tsmiChapNumStyleChinese.Name = "tsmiChapNumStyleChinese"
        resources.ApplyResources(Me.tsmiChapNumStyleChinese, "tsmiChapNumStyleChinese")
        '
        'tsmiChapNumStyleArabic
        '
        Me.tsmiChapNumStyleArabic.Name = "tsmiChapNumStyleArabic"
        resources.ApplyResources(Me.tsmiChapNumStyleArabic, "tsmiChapNumStyleArabic")
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        resources.ApplyResources(Me.ToolStripSeparator19, "ToolStripSeparator19")
        '
        'tsmiChapNumStartAtOne
        '
        Me.tsmiChapNumStartAtOne.Name = "tsmiChapNumStartAtOne"
        resources.ApplyResources(Me.tsmiChapNumStartAtOne, "tsmiChapNumStartAtOne")
        '
        'tsmiChapNumContiPrev
        '
        Me.tsmiChapNumContiPrev.Name = "tsmiChapNumContiPrev"
        resources.ApplyResources(Me.tsmiChapNumContiPrev, "tsmiChapNumContiPrev")
        '
        'tsmiPara
        '
        Me.tsmiPara.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectPara, Me.tsmiSelectParaAndSign, Me.tsmiSelectParaSimilarStyle, Me.tsmiCopyPara, Me.tsmiCopyParaAndSign, Me.ToolStripSeparator16, Me.tsmiTopLine, Me.tsmiBottomLine})
        Me.tsmiPara.Name = "tsmiPara"
        resources.ApplyResources(Me.tsmiPara, "tsmiPara")
        '
        'tsmiSelectPara
        '
        Me.tsmiSelectPara.Name = "tsmiSelectPara"
        resources.ApplyResources(Me.tsmiSelectPara, "tsmiSelectPara")
        '
        'tsmiSelectParaAndSign
        '
        Me.tsmiSelectParaAndSign.Name = "tsmiSelectParaAndSign"
        resources.ApplyResources(Me.tsmiSelectParaAndSign, "tsmiSelectParaAndSign")
        '
        'tsmiSelectParaSimilarStyle
        '
        Me.tsmiSelectParaSimilarStyle.Name = "tsmiSelectParaSimilarStyle"
        resources.ApplyResources(Me.tsmiSelectParaSimilarStyle, "tsmiSelectParaSimilarStyle")
        '
        'tsmiCopyPara
        '
        Me.tsmiCopyPara.Name = "tsmiCopyPara"
        resources.ApplyResources(Me.tsmiCopyPara, "tsmiCopyPara")
        '
        'tsmiCopyParaAndSign
        '
        Me.tsmiCopyParaAndSign.Name = "tsmiCopyParaAndSign"
        resources.ApplyResources(Me.tsmiCopyParaAndSign, "tsmiCopyParaAndSign")
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'tsmiTopLine
        '
        Me.tsmiTopLine.Name = "tsmiTopLine"
        resources.ApplyResources(Me.tsmiTopLine, "tsmiTopLine")
        '
        'tsmiBottomLine
        '
        Me.tsmiBottomLine.Name = "tsmiBottomLine"
        resources.ApplyResources(Me.tsmiBottomLine, "tsmiBottomLine")
        '
        'tsmiFig
        '
        Me.tsmiFig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPasteAndAdjust, Me.ToolStripSeparator10, Me.tsmiAdjustHeight, Me.tsmiAdjustWidth, Me.tsmiAdjustSize})
        Me.tsmiFig.Name = "tsmiFig"
        resources.ApplyResources(Me.tsmiFig, "tsmiFig")
        '
        'tsmiPasteAndAdjust
        '
        Me.tsmiPasteAndAdjust.Name = "tsmiPasteAndAdjust"
        resources.ApplyResources(Me.tsmiPasteAndAdjust, "tsmiPasteAndAdjust")
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'tsmiAdjustHeight
        '
        Me.tsmiAdjustHeight.Name = "tsmiAdjustHeight"
        resources.ApplyResources(Me.tsmiAdjustHeight, "tsmiAdjustHeight")
        '
        'tsmiAdjustWidth
        '
        Me.tsmiAdjustWidth.Name = "tsmiAdjustWidth"
        resources.ApplyResources(Me.tsmiAdjustWidth, "tsmiAdjustWidth")
        '
        'tsmiAdjustSize
        '
        Me.tsmiAdjustSize.Name = "tsmiAdjustSize"
        resources.ApplyResources(Me.tsmiAdjustSize, "tsmiAdjustSize")
        '
        'tsmiRefs
        '
        Me.tsmiRefs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRefFormat, Me.ToolStripSeparator14, Me.tsmiMonograph, Me.tsmiPaperCollection, Me.tsmiReport, Me.tsmiDissertation, Me.tsmiPatent, Me.tsmiStandard, Me.tsmiMonographSub, Me.tsmiJournalSub, Me.tsmiNewspaperSub, Me.tsmiElectronicResource, Me.tsmiOtherRef, Me.ToolStripSeparator11, Me.tsmiRefTypeLbl, Me.tsmiMediaTypeLbl})
        Me.tsmiRefs.Name = "tsmiRefs"
        resources.ApplyResources(Me.tsmiRefs, "tsmiRefs")
        '
        'tsmiRefFormat
        '
        Me.tsmiRefFormat.Name = "tsmiRefFormat"
        resources.ApplyResources(Me.tsmiRefFormat, "tsmiRefFormat")
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'tsmiMonograph
        '
        Me.tsmiMonograph.Name = "tsmiMonograph"
        resources.ApplyResources(Me.tsmiMonograph, "tsmiMonograph")
        '
        'tsmiPaperCollection
        '
        Me.tsmiPaperCollection.Name = "tsmiPaperCollection"
        resources.ApplyResources(Me.tsmiPaperCollection, "tsmiPaperCollection")
        '
        'tsmiReport
        '
        Me.tsmiReport.Name = "tsmiReport"
        resources.ApplyResources(Me.tsmiReport, "tsmiReport")
        '
        'tsmiDissertation
        '
        Me.tsmiDissertation.Name = "tsmiDissertation"
        resources.ApplyResources(Me.tsmiDissertation, "tsmiDissertation")
        '
        'tsmiPatent
        '
        Me.tsmiPatent.Name = "tsmiPatent"
        resources.ApplyResources(Me.tsmiPatent, "tsmiPatent")
        '
        'tsmiStandard
        '
        Me.tsmiStandard.Name = "tsmiStandard"
        resources.ApplyResources(Me.tsmiStandard, "tsmiStandard")
        '
        'tsmiMonographSub
        '
        Me.tsmiMonographSub.Name = "tsmiMonographSub"
        resources.ApplyResources(Me.tsmiMonographSub, "tsmiMonographSub")
        '
        'tsmiJournalSub
        '
        Me.tsmiJournalSub.Name = "tsmiJournalSub"
        resources.ApplyResources(Me.tsmiJournalSub, "tsmiJournalSub")
        '
        'tsmiNewspaperSub
        '
        Me.tsmiNewspaperSub.Name = "tsmiNewspaperSub"
        resources.ApplyResources(Me.tsmiNewspaperSub, "tsmiNewspaperSub")
        '
        'tsmiElectronicResource
        '
        Me.tsmiElectronicResource.Name = "tsmiElectronicResource"
        resources.ApplyResources(Me.tsmiElectronicResource, "tsmiElectronicResource")
        '
        'tsmiOtherRef
        '
        Me.tsmiOtherRef.Name = "tsmiOtherRef"
        resources.ApplyResources(Me.tsmiOtherRef, "tsmiOtherRef")
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'tsmiRefTypeLbl
        '
        Me.tsmiRefTypeLbl.Name = "tsmiRefTypeLbl"
        resources.ApplyResources(Me.tsmiRefTypeLbl, "tsmiRefTypeLbl")
        '
        'tsmiMediaTypeLbl
        '
        Me.tsmiMediaTypeLbl.Name = "tsmiMediaTypeLbl"
        resources.ApplyResources(Me.tsmiMediaTypeLbl, "tsmiMediaTypeLbl")
        '
        'tsmiTemplate
        '
        Me.tsmiTemplate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCreateTemplate, Me.tsmiSaveTemplate, Me.tsmiOpenTemplate})
        Me.tsmiTemplate.Name = "tsmiTemplate"
        resources.ApplyResources(Me.tsmiTemplate, "tsmiTemplate")
        '
        'tsmiCreateTemplate
        '
        Me.tsmiCreateTemplate.Name = "tsmiCreateTemplate"
        resources.ApplyResources(Me.tsmiCreateTemplate, "tsmiCreateTemplate")
        '
        'tsmiSaveTemplate
        '
        Me.tsmiSaveTemplate.Name = "tsmiSaveTemplate"
        resources.ApplyResources(Me.tsmiSaveTemplate, "tsmiSaveTemplate")
        '
        'tsmiOpenTemplate
        '
        Me.tsmiOpenTemplate.Name = "tsmiOpenTemplate"
        resources.ApplyResources(Me.tsmiOpenTemplate, "tsmiOpenTemplate")
        '
        'tsmiFields
        '
        Me.tsmiFields.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFieldsUpdate, Me.tsmiFieldsLock, Me.tsmiFieldsUnlock, Me.tsmiCapNumUpdate, Me.tsmiCapNumLock, Me.tsmiCapNumUnlock, Me.ToolStripSeparator15, Me.tsmiHeaderHeading1, Me.tsmiHeaderAppendixHead1, Me.tsmiHeaderHeadingSwitch, Me.tsmiHeaderAppendixHeadSwitch, Me.tsmiFooterPageNum, Me.tsmiFooterPageTotal, Me.ToolStripSeparator9, Me.tsmiFieldsHeading, Me.tsmiFieldsAppendixHead})
        Me.tsmiFields.Name = "tsmiFields"
        resources.ApplyResources(Me.tsmiFields, "tsmiFields")
        '
        'tsmiFieldsUpdate
        '
        Me.tsmiFieldsUpdate.Name = "tsmiFieldsUpdate"
        resources.ApplyResources(Me.tsmiFieldsUpdate, "tsmiFieldsUpdate")
        '
        'tsmiFieldsLock
        '
        Me.tsmiFieldsLock.Name = "tsmiFieldsLock"
        resources.ApplyResources(Me.tsmiFieldsLock, "tsmiFieldsLock")
        '
        'tsmiFieldsUnlock
        '
        Me.tsmiFieldsUnlock.Name = "tsmiFieldsUnlock"
        resources.ApplyResources(Me.tsmiFieldsUnlock, "tsmiFieldsUnlock")
        '
        'tsmiCapNumUpdate
        '
        Me.tsmiCapNumUpdate.Name = "tsmiCapNumUpdate"
        resources.ApplyResources(Me.tsmiCapNumUpdate, "tsmiCapNumUpdate")
        '
        'tsmiCapNumLock
        '
        Me.tsmiCapNumLock.Name = "tsmiCapNumLock"
        resources.ApplyResources(Me.tsmiCapNumLock, "tsmiCapNumLock")
        '
        'tsmiCapNumUnlock
        '
        Me.tsmiCapNumUnlock.Name = "tsmiCapNumUnlock"
        resources.ApplyResources(Me.tsmiCapNumUnlock, "tsmiCapNumUnlock")
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'tsmiHeaderHeading1
        '
        Me.tsmiHeaderHeading1.Name = "tsmiHeaderHeading1"
        resources.ApplyResources(Me.tsmiHeaderHeading1, "tsmiHeaderHeading1")
        '
        'tsmiHeaderAppendixHead1
        '
        Me.tsmiHeaderAppendixHead1.Name = "tsmiHeaderAppendixHead1"
        resources.ApplyResources(Me.tsmiHeaderAppendixHead1, "tsmiHeaderAppendixHead1")
        '
        'tsmiHeaderHeadingSwitch
        '
        Me.tsmiHeaderHeadingSwitch.Name = "tsmiHeaderHeadingSwitch"
        resources.ApplyResources(Me.tsmiHeaderHeadingSwitch, "tsmiHeaderHeadingSwitch")
        '
        'tsmiHeaderAppendixHeadSwitch
        '
        Me.tsmiHeaderAppendixHeadSwitch.Name = "tsmiHeaderAppendixHeadSwitch"
        resources.ApplyResources(Me.tsmiHeaderAppendixHeadSwitch, "tsmiHeaderAppendixHeadSwitch")
        '
        'tsmiFooterPageNum
        '
        Me.tsmiFooterPageNum.Name = "tsmiFooterPageNum"
        resources.ApplyResources(Me.tsmiFooterPageNum, "tsmiFooterPageNum")
        '
        'tsmiFooterPageTotal
        '
        Me.tsmiFooterPageTotal.Name = "tsmiFooterPageTotal"
        resources.ApplyResources(Me.tsmiFooterPageTotal, "tsmiFooterPageTotal")
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'tsmiFieldsHeading
        '
        Me.tsmiFieldsHeading.Name = "tsmiFieldsHeading"
        resources.ApplyResources(Me.tsmiFieldsHeading, "tsmiFieldsHeading")
        '
        'tsmiFieldsAppendixHead
        '
        Me.tsmiFieldsAppendixHead.Name = "tsmiFieldsAppendixHead"
        resources.ApplyResources(Me.tsmiFieldsAppendixHead, "tsmiFieldsAppendixHead")
        '
        'tsmiThesesLayout
        '
        Me.tsmiThesesLayout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMultiFigLayout, Me.tsmiPageOrientation, Me.tsmiUpdateLayouts, Me.tsmiRegulateLayouts})
        Me.tsmiThesesLayout.Image = My.Resources.Resources.z_page_layout
        Me.tsmiThesesLayout.Name = "tsmiThesesLayout"
        resources.ApplyResources(Me.tsmiThesesLayout, "tsmiThesesLayout")
        '
        'tsmiMultiFigLayout
        '
        Me.tsmiMultiFigLayout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMakeSameDimension, Me.tsmiShareFigCap, Me.tsmiSeparateFigCap})
        Me.tsmiMultiFigLayout.Name = "tsmiMultiFigLayout"
        resources.ApplyResources(Me.tsmiMultiFigLayout, "tsmiMultiFigLayout")
        '
        'tsmiMakeSameDimension
        '
        Me.tsmiMakeSameDimension.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMakeSameHeight, Me.tsmiMakeSameWidth, Me.tsmiMakeSameSize, Me.tsmiMakeSameScale})
        Me.tsmiMakeSameDimension.Name = "tsmiMakeSameDimension"
        resources.ApplyResources(Me.tsmiMakeSameDimension, "tsmiMakeSameDimension")
        '
        'tsmiMakeSameHeight
        '
        Me.tsmiMakeSameHeight.Name = "tsmiMakeSameHeight"
        resources.ApplyResources(Me.tsmiMakeSameHeight, "tsmiMakeSameHeight")
        '
        'tsmiMakeSameWidth
        '
        Me.tsmiMakeSameWidth.Name = "tsmiMakeSameWidth"
        resources.ApplyResources(Me.tsmiMakeSameWidth, "tsmiMakeSameWidth")
        '
        'tsmiMakeSameSize
        '
        Me.tsmiMakeSameSize.Name = "tsmiMakeSameSize"
        resources.ApplyResources(Me.tsmiMakeSameSize, "tsmiMakeSameSize")
        '
        'tsmiMakeSameScale
        '
        Me.tsmiMakeSameScale.Name = "tsmiMakeSameScale"
        resources.ApplyResources(Me.tsmiMakeSameScale, "tsmiMakeSameScale")
        '
        'tsmiShareFigCap
        '
        Me.tsmiShareFigCap.Image = My.Resources.Resources.z_multi_fig_layout_share_cap
        Me.tsmiShareFigCap.Name = "tsmiShareFigCap"
        resources.ApplyResources(Me.tsmiShareFigCap, "tsmiShareFigCap")
        '
        'tsmiSeparateFigCap
        '
        Me.tsmiSeparateFigCap.Image = My.Resources.Resources.z_multi_fig_layout_separate_cap
        Me.tsmiSeparateFigCap.Name = "tsmiSeparateFigCap"
        resources.ApplyResources(Me.tsmiSeparateFigCap, "tsmiSeparateFigCap")
        '
        'tsmiPageOrientation
        '
        Me.tsmiPageOrientation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPagePortrait, Me.tsmiPageLandscape})
        Me.tsmiPageOrientation.Image = My.Resources.Resources.z_page_orientation
        Me.tsmiPageOrientation.Name = "tsmiPageOrientation"
        resources.ApplyResources(Me.tsmiPageOrientation, "tsmiPageOrientation")
        '
        'tsmiPagePortrait
        '
        Me.tsmiPagePortrait.Image = My.Resources.Resources.z_page_portrait
        Me.tsmiPagePortrait.Name = "tsmiPagePortrait"
        resources.ApplyResources(Me.tsmiPagePortrait, "tsmiPagePortrait")
        '
        'tsmiPageLandscape
        '
        Me.tsmiPageLandscape.Image = My.Resources.Resources.z_page_landscape
        Me.tsmiPageLandscape.Name = "tsmiPageLandscape"
        resources.ApplyResources(Me.tsmiPageLandscape, "tsmiPageLandscape")
        '
        'tsmiUpdateLayouts
        '
        Me.tsmiUpdateLayouts.Name = "tsmiUpdateLayouts"
        resources.ApplyResources(Me.tsmiUpdateLayouts, "tsmiUpdateLayouts")
        '
        'tsmiRegulateLayouts
        '
        Me.tsmiRegulateLayouts.Name = "tsmiRegulateLayouts"
        resources.ApplyResources(Me.tsmiRegulateLayouts, "tsmiRegulateLayouts")
        '
        'tsmiRecentlyUsed
        '
        Me.tsmiRecentlyUsed.Name = "tsmiRecentlyUsed"
        resources.ApplyResources(Me.tsmiRecentlyUsed, "tsmiRecentlyUsed")
        '
        'tsmiFrequentlyUsed
        '
        Me.tsmiFrequentlyUsed.Name = "tsmiFrequentlyUsed"
        resources.ApplyResources(Me.tsmiFrequentlyUsed, "tsmiFrequentlyUsed")
        '
        'tsmiThesesCheck
        '
        Me.tsmiThesesCheck.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCnkiCheck, Me.tsmiVipCheck, Me.tsmiPaperTime, Me.tsmiPaperFree, Me.tsmiPaperPass})
        Me.tsmiThesesCheck.Image = My.Resources.Resources.z_cha_chong
        Me.tsmiThesesCheck.Name = "tsmiThesesCheck"
        resources.ApplyResources(Me.tsmiThesesCheck, "tsmiThesesCheck")
        '
        'tsmiCnkiCheck
        '
        Me.tsmiCnkiCheck.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCnki1, Me.tsmiCnki2, Me.tsmiCnki3, Me.tsmiCnki4, Me.tsmiCnki5})
        Me.tsmiCnkiCheck.Name = "tsmiCnkiCheck"
        resources.ApplyResources(Me.tsmiCnkiCheck, "tsmiCnkiCheck")
        '
        'tsmiCnki1
        '
        Me.tsmiCnki1.Name = "tsmiCnki1"
        resources.ApplyResources(Me.tsmiCnki1, "tsmiCnki1")
        '
        'tsmiCnki2
        '
        Me.tsmiCnki2.Name = "tsmiCnki2"
        resources.ApplyResources(Me.tsmiCnki2, "tsmiCnki2")
        '
        'tsmiCnki3
        '
        Me.tsmiCnki3.Name = "tsmiCnki3"
        resources.ApplyResources(Me.tsmiCnki3, "tsmiCnki3")
        '
        'tsmiCnki4
        '
        Me.tsmiCnki4.Name = "tsmiCnki4"
        resources.ApplyResources(Me.tsmiCnki4, "tsmiCnki4")
        '
        'tsmiCnki5
        '
        Me.tsmiCnki5.Name = "tsmiCnki5"
        resources.ApplyResources(Me.tsmiCnki5, "tsmiCnki5")
        '
        'tsmiVipCheck
        '
        Me.tsmiVipCheck.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiVip1, Me.tsmiVip2})
        Me.tsmiVipCheck.Name = "tsmiVipCheck"
        resources.ApplyResources(Me.tsmiVipCheck, "tsmiVipCheck")
        '
        'tsmiVip1
        '
        Me.tsmiVip1.Name = "tsmiVip1"
        resources.ApplyResources(Me.tsmiVip1, "tsmiVip1")
        '
        'tsmiVip2
        '
        Me.tsmiVip2.Name = "tsmiVip2"
        resources.ApplyResources(Me.tsmiVip2, "tsmiVip2")
        '
        'tsmiPaperTime
        '
        Me.tsmiPaperTime.Name = "tsmiPaperTime"
        resources.ApplyResources(Me.tsmiPaperTime, "tsmiPaperTime")
        '
        'tsmiPaperFree
        '
        Me.tsmiPaperFree.Name = "tsmiPaperFree"
        resources.ApplyResources(Me.tsmiPaperFree, "tsmiPaperFree")
        '
        'tsmiPaperPass
        '
        Me.tsmiPaperPass.Name = "tsmiPaperPass"
        resources.ApplyResources(Me.tsmiPaperPass, "tsmiPaperPass")
        '
        'tsmiThesesModify
        '
        Me.tsmiThesesModify.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiModiCnki, Me.tsmiModiVip, Me.tsmiModiPaperTime, Me.tsmiModiPaperFree, Me.tsmiModiPaperPass, Me.tsmiModiPaperTest, Me.tsmiModiPaperYY, Me.tsmiModiBiGan, Me.tsmiModiGoCheck, Me.tsmiModiPianDuan})
        Me.tsmiThesesModify.Image = My.Resources.Resources.z_gai_chong
        Me.tsmiThesesModify.Name = "tsmiThesesModify"
        resources.ApplyResources(Me.tsmiThesesModify, "tsmiThesesModify")
        '
        'tsmiModiCnki
        '
        Me.tsmiModiCnki.Name = "tsmiModiCnki"
        resources.ApplyResources(Me.tsmiModiCnki, "tsmiModiCnki")
        '
        'tsmiModiVip
        '
        Me.tsmiModiVip.Name = "tsmiModiVip"
        resources.ApplyResources(Me.tsmiModiVip, "tsmiModiVip")
        '
        'tsmiModiPaperTime
        '
        Me.tsmiModiPaperTime.Name = "tsmiModiPaperTime"
        resources.ApplyResources(Me.tsmiModiPaperTime, "tsmiModiPaperTime")
        '
        'tsmiModiPaperFree
        '
        Me.tsmiModiPaperFree.Name = "tsmiModiPaperFree"
        resources.ApplyResources(Me.tsmiModiPaperFree, "tsmiModiPaperFree")
        '
        'tsmiModiPaperPass
        '
        Me.tsmiModiPaperPass.Name = "tsmiModiPaperPass"
        resources.ApplyResources(Me.tsmiModiPaperPass, "tsmiModiPaperPass")
        '
        'tsmiModiPaperTest
        '
        Me.tsmiModiPaperTest.Name = "tsmiModiPaperTest"
        resources.ApplyResources(Me.tsmiModiPaperTest, "tsmiModiPaperTest")
        '
        'tsmiModiPaperYY
        '
        Me.tsmiModiPaperYY.Name = "tsmiModiPaperYY"
        resources.ApplyResources(Me.tsmiModiPaperYY, "tsmiModiPaperYY")
        '
        'tsmiModiBiGan
        '
        Me.tsmiModiBiGan.Name = "tsmiModiBiGan"
        resources.ApplyResources(Me.tsmiModiBiGan, "tsmiModiBiGan")
        '
        'tsmiModiGoCheck
        '
        Me.tsmiModiGoCheck.Name = "tsmiModiGoCheck"
        resources.ApplyResources(Me.tsmiModiGoCheck, "tsmiModiGoCheck")
        '
        'tsmiModiPianDuan
        '
        Me.tsmiModiPianDuan.Name = "tsmiModiPianDuan"
        resources.ApplyResources(Me.tsmiModiPianDuan, "tsmiModiPianDuan")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'tsmiSetup1
        '
        Me.tsmiSetup1.Image = My.Resources.Resources.z_set_up
        Me.tsmiSetup1.Name = "tsmiSetup1"
        resources.ApplyResources(Me.tsmiSetup1, "tsmiSetup1")
        '
        'tsmiClose
        '
        Me.tsmiClose.Name = "tsmiClose"
        resources.ApplyResources(Me.tsmiClose, "tsmiClose")
        '
        'timerCheckData4Purch
        '
        Me.timerCheckData4Purch.Interval = 172800000
        '
        'timerTadScalePic
        '
        Me.timerTadScalePic.Interval = 1
        '
        'timerExecuteRecentMainFuncCmd
        '
        Me.timerExecuteRecentMainFuncCmd.Interval = 1
        '
        'timerTadScrollDocByLarge
        '
        Me.timerTadScrollDocByLarge.Interval = 1
        '
        'timerTadScrollDocByPage
        '
        Me.timerTadScrollDocByPage.Interval = 1
        '
        'timerAP
        '
        Me.timerAP.Interval = 7200000
        '
        'timerCP
        '
        Me.timerCP.Interval = 14400000
        '
        'timerEP
        '
        Me.timerEP.Interval = 28800000
        '
        'timerMP
        '
        Me.timerMP.Interval = 57600000
        '
        'timerRP
        '
        Me.timerRP.Interval = 115200000
        '
        'timerAutoChangeFigSize
        '
        Me.timerAutoChangeFigSize.Interval = 1
        '
        'timerImportFigSize
        '
        Me.timerImportFigSize.Interval = 1
        '
        'cmsRefTypeLabels
        '
        Me.cmsRefTypeLabels.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMonographTL, Me.tsmiPaperCollTL, Me.tsmiReportTL, Me.tsmiDissertationTL, Me.tsmiPatentTL, Me.tsmiStandardTL, Me.tsmiJournalTL, Me.tsmiNewspaperTL, Me.tsmiArchivesTL, Me.tsmiAssemblyTL, Me.tsmiDatabaseTL, Me.tsmiProgramTL, Me.tsmiElectronicBulletinTL, Me.tsmiMapTL, Me.tsmiDataSetTL, Me.tsmiOtherRefTL, Me.ToolStripSeparator12, Me.tsmiCloseRTL})
        Me.cmsRefTypeLabels.Name = "cmsRefTypeLabels"
        resources.ApplyResources(Me.cmsRefTypeLabels, "cmsRefTypeLabels")
        '
        'tsmiMonographTL
        '
        Me.tsmiMonographTL.Name = "tsmiMonographTL"
        resources.ApplyResources(Me.tsmiMonographTL, "tsmiMonographTL")
        '
        'tsmiPaperCollTL
        '
        Me.tsmiPaperCollTL.Name = "tsmiPaperCollTL"
        resources.ApplyResources(Me.tsmiPaperCollTL, "tsmiPaperCollTL")
        '
        'tsmiReportTL
        '
        Me.tsmiReportTL.Name = "tsmiReportTL"
        resources.ApplyResources(Me.tsmiReportTL, "tsmiReportTL")
        '
        'tsmiDissertationTL
        '
        Me.tsmiDissertationTL.Name = "tsmiDissertationTL"
        resources.ApplyResources(Me.tsmiDissertationTL, "tsmiDissertationTL")
        '
        'tsmiPatentTL
        '
        Me.tsmiPatentTL.Name = "tsmiPatentTL"
        resources.ApplyResources(Me.tsmiPatentTL, "tsmiPatentTL")
        '
        'tsmiStandardTL
        '
        Me.tsmiStandardTL.Name = "tsmiStandardTL"
        resources.ApplyResources(Me.tsmiStandardTL, "tsmiStandardTL")
        '
        'tsmiJournalTL
        '
        Me.tsmiJournalTL.Name = "tsmiJournalTL"
        resources.ApplyResources(Me.tsmiJournalTL, "tsmiJournalTL")
        '
        'tsmiNewspaperTL
        '
        Me.tsmiNewspaperTL.Name = "tsmiNewspaperTL"
        resources.ApplyResources(Me.tsmiNewspaperTL, "tsmiNewspaperTL")
        '
        'tsmiArchivesTL
        '
        Me.tsmiArchivesTL.Name = "tsmiArchivesTL"
        resources.ApplyResources(Me.tsmiArchivesTL, "tsmiArchivesTL")
        '
        'tsmiAssemblyTL
        '
        Me.tsmiAssemblyTL.Name = "tsmiAssemblyTL"
        resources.ApplyResources(Me.tsmiAssemblyTL, "tsmiAssemblyTL")
        '
        'tsmiDatabaseTL
        '
        Me.tsmiDatabaseTL.Name = "tsmiDatabaseTL"
        resources.ApplyResources(Me.tsmiDatabaseTL, "tsmiDatabaseTL")
        '
        'tsmiProgramTL
        '
        Me.tsmiProgramTL.Name = "tsmiProgramTL"
        resources.ApplyResources(Me.tsmiProgramTL, "tsmiProgramTL")
        '
        'tsmiElectronicBulletinTL
        '
        Me.tsmiElectronicBulletinTL.Name = "tsmiElectronicBulletinTL"
        resources.ApplyResources(Me.tsmiElectronicBulletinTL, "tsmiElectronicBulletinTL")
        '
        'tsmiMapTL
        '
        Me.tsmiMapTL.Name = "tsmiMapTL"
        resources.ApplyResources(Me.tsmiMapTL, "tsmiMapTL")
        '
        'tsmiDataSetTL
        '
        Me.tsmiDataSetTL.Name = "tsmiDataSetTL"
        resources.ApplyResources(Me.tsmiDataSetTL, "tsmiDataSetTL")
        '
        'tsmiOtherRefTL
        '
        Me.tsmiOtherRefTL.Name = "tsmiOtherRefTL"
        resources.ApplyResources(Me.tsmiOtherRefTL, "tsmiOtherRefTL")
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'tsmiCloseRTL
        '
        Me.tsmiCloseRTL.Name = "tsmiCloseRTL"
        resources.ApplyResources(Me.tsmiCloseRTL, "tsmiCloseRTL")
        '
        'timerShowCms
        '
        '
        'cmsMediaTypeLabels
        '
        Me.cmsMediaTypeLabels.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMagneticTapeTL, Me.tsmiDiskTL, Me.tsmiCdRomTL, Me.tsmiOnlineTL, Me.ToolStripSeparator13, Me.tsmiCloseMTL})
        Me.cmsMediaTypeLabels.Name = "cmsMediaTypeLabels"
        resources.ApplyResources(Me.cmsMediaTypeLabels, "cmsMediaTypeLabels")
        '
        'tsmiMagneticTapeTL
        '
        Me.tsmiMagneticTapeTL.Name = "tsmiMagneticTapeTL"
        resources.ApplyResources(Me.tsmiMagneticTapeTL, "tsmiMagneticTapeTL")
        '
        'tsmiDiskTL
        '
        Me.tsmiDiskTL.Name = "tsmiDiskTL"
        resources.ApplyResources(Me.tsmiDiskTL, "tsmiDiskTL")
        '
        'tsmiCdRomTL
        '
        Me.tsmiCdRomTL.Name = "tsmiCdRomTL"
        resources.ApplyResources(Me.tsmiCdRomTL, "tsmiCdRomTL")
        '
        'tsmiOnlineTL
        '
        Me.tsmiOnlineTL.Name = "tsmiOnlineTL"
        resources.ApplyResources(Me.tsmiOnlineTL, "tsmiOnlineTL")
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'tsmiCloseMTL
        '
        Me.tsmiCloseMTL.Name = "tsmiCloseMTL"
        resources.ApplyResources(Me.tsmiCloseMTL, "tsmiCloseMTL")
        '
        'timerShowTsmiRecentlyUsedDropDown
        '
        Me.timerShowTsmiRecentlyUsedDropDown.Interval = 1
        '
        'timerExecuteRecentCmd
        '
        Me.timerExecuteRecentCmd.Interval = 1
        '
        'MainForm
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ControlBox = False
        Me.Controls.Add(Me.btnQuickCaption)
        Me.Controls.Add(Me.btnFigCaption)
        Me.Controls.Add(Me.btnTabCaption)
        Me.Controls.Add(Me.btnEquCaption)
        Me.Controls.Add(Me.btnSetUp)
        Me.Controls.Add(Me.btnRecordRef)
        Me.Controls.Add(Me.btnInsertRef)
        Me.Controls.Add(Me.btnRecordLoc)
        Me.Controls.Add(Me.btnInsertFootNote)
        Me.Controls.Add(Me.btnEditRefs)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "MainForm"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.White
        Me.cmsPhoto.ResumeLayout(False)
        Me.cmsDrawer.ResumeLayout(False)
        Me.cmsNotifyIcon.ResumeLayout(False)
        Me.cmsFunctions.ResumeLayout(False)
        Me.cmsRefTypeLabels.ResumeLayout(False)
        Me.cmsMediaTypeLabels.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
