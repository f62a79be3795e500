Partial Class SetUpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pnl4TabPage1 = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grpRegulateLayouts = New System.Windows.Forms.GroupBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.nudCountLeft = New System.Windows.Forms.NumericUpDown()
        Me.btnCountCharged = New System.Windows.Forms.Button()
        Me.btnCountLeft = New System.Windows.Forms.Button()
        Me.nudCountCharged = New System.Windows.Forms.NumericUpDown()
        Me.grpFigures = New System.Windows.Forms.GroupBox()
        Me.nudHeight = New System.Windows.Forms.NumericUpDown()
        Me.chkChangePicWidth = New System.Windows.Forms.CheckBox()
        Me.btnImportPicSize = New System.Windows.Forms.Button()
        Me.chkChangePicHeight = New System.Windows.Forms.CheckBox()
        Me.nudWidth = New System.Windows.Forms.NumericUpDown()
        Me.chkAutoChangePicSize = New System.Windows.Forms.CheckBox()
        Me.grpSCKeys = New System.Windows.Forms.GroupBox()
        Me.txtReturnLoc = New System.Windows.Forms.TextBox()
        Me.chkRegSCKeys = New System.Windows.Forms.CheckBox()
        Me.txtInsertRef = New System.Windows.Forms.TextBox()
        Me.txtRecordLoc = New System.Windows.Forms.TextBox()
        Me.txtRecordRef = New System.Windows.Forms.TextBox()
        Me.txtEditRefs = New System.Windows.Forms.TextBox()
        Me.txtEquCaption = New System.Windows.Forms.TextBox()
        Me.txtTabCaption = New System.Windows.Forms.TextBox()
        Me.txtFigCaption = New System.Windows.Forms.TextBox()
        Me.txtQuickCaption = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblRecordLoc = New System.Windows.Forms.Label()
        Me.lblRecordRef = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEditRefs = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.grpFuncMenu = New System.Windows.Forms.GroupBox()
        Me.chkPaperModify = New System.Windows.Forms.CheckBox()
        Me.chkPaperCheck = New System.Windows.Forms.CheckBox()
        Me.grpLanguage = New System.Windows.Forms.GroupBox()
        Me.cboLanguageSelect = New System.Windows.Forms.ComboBox()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grpCaptions = New System.Windows.Forms.GroupBox()
        Me.chkChapNumLegal = New System.Windows.Forms.CheckBox()
        Me.chkAutoCaption = New System.Windows.Forms.CheckBox()
        Me.comboTrailingChar4CapLbl = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.comboTrailingChars = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.grpFootNotes = New System.Windows.Forms.GroupBox()
        Me.nudFnSBV = New System.Windows.Forms.NumericUpDown()
        Me.cboFnSBU = New System.Windows.Forms.ComboBox()
        Me.chkFnSepIndent = New System.Windows.Forms.CheckBox()
        Me.chkFnIndent = New System.Windows.Forms.CheckBox()
        Me.cboNumberRule = New System.Windows.Forms.ComboBox()
        Me.cboNumberStyle = New System.Windows.Forms.ComboBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.grpCrossRefs = New System.Windows.Forms.GroupBox()
        Me.grpCaptionCR = New System.Windows.Forms.GroupBox()
        Me.comboFormatSettings = New System.Windows.Forms.ComboBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.chkAutoInsertRef = New System.Windows.Forms.CheckBox()
        Me.grpRefs = New System.Windows.Forms.GroupBox()
        Me.chkAutoPopRefTypeOptions = New System.Windows.Forms.CheckBox()
        Me.chkAutoMergeConsecRefs = New System.Windows.Forms.CheckBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.radioRefListPara = New System.Windows.Forms.RadioButton()
        Me.radioRefEndNote = New System.Windows.Forms.RadioButton()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.radioRefStyleNormal = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.radioRefStyleSuperScript = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grpFigCap = New System.Windows.Forms.GroupBox()
        Me.chkFigCaptionFontItalic = New System.Windows.Forms.CheckBox()
        Me.chkFigCaptionFontBold = New System.Windows.Forms.CheckBox()
        Me.btnApplyForFigCap = New System.Windows.Forms.Button()
        Me.btnFigCapChgLblName = New System.Windows.Forms.Button()
        Me.chkFigCapBilingual = New System.Windows.Forms.CheckBox()
        Me.pnlBilingualFigCap = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.comboFigCapBilingual1 = New System.Windows.Forms.ComboBox()
        Me.comboFigCapBilingual2 = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.comboFigCaptionFontSize = New System.Windows.Forms.ComboBox()
        Me.comboFigCaptionLbl = New System.Windows.Forms.ComboBox()
        Me.chkFigCapNotInclLbl = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.comboFigCaptionFontName = New System.Windows.Forms.ComboBox()
        Me.comboFigCaptionLvl = New System.Windows.Forms.ComboBox()
        Me.comboFigCaptionLoc = New System.Windows.Forms.ComboBox()
        Me.comboFigCaptionSep = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.grpTabCap = New System.Windows.Forms.GroupBox()
        Me.chkTabCaptionFontItalic = New System.Windows.Forms.CheckBox()
        Me.chkTabCaptionFontBold = New System.Windows.Forms.CheckBox()
        Me.chkTabCapBilingual = New System.Windows.Forms.CheckBox()
        Me.btnApplyForTabCap = New System.Windows.Forms.Button()
        Me.btnTabCapChgLblName = New System.Windows.Forms.Button()
        Me.pnlBilingualTabCap = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.comboTabCapBilingual1 = New System.Windows.Forms.ComboBox()
        Me.comboTabCapBilingual2 = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.comboTabCaptionLoc = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkTabCapNotInclLbl = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.comboTabCaptionLbl = New System.Windows.Forms.ComboBox()
        Me.comboTabCaptionFontSize = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.comboTabCaptionLvl = New System.Windows.Forms.ComboBox()
        Me.comboTabCaptionFontName = New System.Windows.Forms.ComboBox()
        Me.comboTabCaptionSep = New System.Windows.Forms.ComboBox()
        Me.grpEquCap = New System.Windows.Forms.GroupBox()
        Me.chkEqCaptionFontItalic = New System.Windows.Forms.CheckBox()
        Me.chkEqCaptionFontBold = New System.Windows.Forms.CheckBox()
        Me.btnApplyForEqCap = New System.Windows.Forms.Button()
        Me.btnEquCapChgLblName = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.comboEqCaptionRModi = New System.Windows.Forms.ComboBox()
        Me.comboEqCaptionLModi = New System.Windows.Forms.ComboBox()
        Me.chkEquCapNotInclLbl = New System.Windows.Forms.CheckBox()
        Me.comboEqCaptionLoc = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.comboEqCaptionLbl = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.comboEqCaptionLvl = New System.Windows.Forms.ComboBox()
        Me.comboEqCaptionSep = New System.Windows.Forms.ComboBox()
        Me.comboEqCaptionFontName = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.comboEqCaptionFontSize = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.pnl4TabPage2 = New System.Windows.Forms.Panel()
        Me.btnLoadStyles = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grpNormal = New System.Windows.Forms.GroupBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiLoadStyleInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUnloadStyleInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblNormal = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.comboNormalLineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.nudNormalLineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudNormalSpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudNormalSpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.comboNormalSpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboNormalSpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboNormalFontSize = New System.Windows.Forms.ComboBox()
        Me.comboNormalStyleName = New System.Windows.Forms.ComboBox()
        Me.comboNormalFontName = New System.Windows.Forms.ComboBox()
        Me.grpPageMargin = New System.Windows.Forms.GroupBox()
        Me.nudPageMarginRight = New System.Windows.Forms.NumericUpDown()
        Me.nudPageMarginLeft = New System.Windows.Forms.NumericUpDown()
        Me.nudPageMarginBottom = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.nudPageMarginTop = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.grpPageLayout = New System.Windows.Forms.GroupBox()
        Me.picHoriLine = New System.Windows.Forms.PictureBox()
        Me.lblBottomHoriLineWidth = New System.Windows.Forms.Label()
        Me.lblTopHoriLineWidth = New System.Windows.Forms.Label()
        Me.comboBottomHoriLineWidth = New System.Windows.Forms.ComboBox()
        Me.comboTopHoriLineWidth = New System.Windows.Forms.ComboBox()
        Me.chkMirrorPage = New System.Windows.Forms.CheckBox()
        Me.chkBottomHoriLine = New System.Windows.Forms.CheckBox()
        Me.chkTopHoriLine = New System.Windows.Forms.CheckBox()
        Me.grpPageNum = New System.Windows.Forms.GroupBox()
        Me.chkContentsWithoutPage = New System.Windows.Forms.CheckBox()
        Me.comboPageNumStyle4Fore = New System.Windows.Forms.ComboBox()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.comboPageNumLoc = New System.Windows.Forms.ComboBox()
        Me.comboPageNumStyle4Remainder = New System.Windows.Forms.ComboBox()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.lblPageNumStyle = New System.Windows.Forms.Label()
        Me.grpTemplateComponents = New System.Windows.Forms.GroupBox()
        Me.grpRemainder = New System.Windows.Forms.GroupBox()
        Me.chkChapSecAdded = New System.Windows.Forms.CheckBox()
        Me.chkAppendixAdded = New System.Windows.Forms.CheckBox()
        Me.chkRefsAdded = New System.Windows.Forms.CheckBox()
        Me.grpFore = New System.Windows.Forms.GroupBox()
        Me.chkPrefaceAdded = New System.Windows.Forms.CheckBox()
        Me.chkCoverAdded = New System.Windows.Forms.CheckBox()
        Me.chkAbstractChsAdded = New System.Windows.Forms.CheckBox()
        Me.chkAbstractEngAdded = New System.Windows.Forms.CheckBox()
        Me.chkContentsAdded = New System.Windows.Forms.CheckBox()
        Me.grpChapSec = New System.Windows.Forms.GroupBox()
        Me.chkChapStartAtZero = New System.Windows.Forms.CheckBox()
        Me.chkChapAlignMiddle = New System.Windows.Forms.CheckBox()
        Me.rdoHeadingNumIncluded = New System.Windows.Forms.RadioButton()
        Me.rdoHeadingNumTitleIncluded = New System.Windows.Forms.RadioButton()
        Me.nudChapterCount = New System.Windows.Forms.NumericUpDown()
        Me.lblChapterCount = New System.Windows.Forms.Label()
        Me.comboHeadingLvl = New System.Windows.Forms.ComboBox()
        Me.chkHeadingBold = New System.Windows.Forms.CheckBox()
        Me.lblHeadingLvl = New System.Windows.Forms.Label()
        Me.chkDelBlackDot = New System.Windows.Forms.CheckBox()
        Me.grpRefsList = New System.Windows.Forms.GroupBox()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.lblRefsList = New System.Windows.Forms.Label()
        Me.comboRefsListStyleName = New System.Windows.Forms.ComboBox()
        Me.comboRefsListLineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.nudRefsListLineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudRefsListSpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudRefsListSpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.comboRefsListSpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboRefsListSpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboRefsListFontSize = New System.Windows.Forms.ComboBox()
        Me.comboRefsListFontName = New System.Windows.Forms.ComboBox()
        Me.grpAppendixHead = New System.Windows.Forms.GroupBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.lblAppendixHead = New System.Windows.Forms.Label()
        Me.comboAppendixHeadStyleName = New System.Windows.Forms.ComboBox()
        Me.txtAppendixHeadNumDisplay = New System.Windows.Forms.TextBox()
        Me.txtAppendixHeadRightModi = New System.Windows.Forms.TextBox()
        Me.txtAppendixHeadLeftModi = New System.Windows.Forms.TextBox()
        Me.cboAppendixHeadNumStyle = New System.Windows.Forms.ComboBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grpLvl1Heading = New System.Windows.Forms.GroupBox()
        Me.lblLvl1 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtLvl1NumDisplay = New System.Windows.Forms.TextBox()
        Me.txtLvl1RightModi = New System.Windows.Forms.TextBox()
        Me.txtLvl1LeftModi = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.chkLvl1NumStyleLegalExceptMe = New System.Windows.Forms.CheckBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.chkLvl1ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cboLvl1NumStyle = New System.Windows.Forms.ComboBox()
        Me.comboLvl1LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.nudLvl1LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl1SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl1SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.comboLvl1SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl1SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl1FontSize = New System.Windows.Forms.ComboBox()
        Me.comboLvl1StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl1FontName = New System.Windows.Forms.ComboBox()
        Me.grpLvl2Heading = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.lblLvl2 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtLvl2NumDisplay = New System.Windows.Forms.TextBox()
        Me.txtLvl2RightModi = New System.Windows.Forms.TextBox()
        Me.txtLvl2LeftModi = New System.Windows.Forms.TextBox()
        Me.chkLvl2DispOnlySelf = New System.Windows.Forms.CheckBox()
        Me.chkLvl2ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.cboLvl2NumStyle = New System.Windows.Forms.ComboBox()
        Me.comboLvl2LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.nudLvl2LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl2SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl2SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.comboLvl2SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl2SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl2FontSize = New System.Windows.Forms.ComboBox()
        Me.comboLvl2StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl2FontName = New System.Windows.Forms.ComboBox()
        Me.grpLvl3Heading = New System.Windows.Forms.GroupBox()
        Me.chkLvl3SyncOthers = New System.Windows.Forms.CheckBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.lblLvl3 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtLvl3NumDisplay = New System.Windows.Forms.TextBox()
        Me.txtLvl3RightModi = New System.Windows.Forms.TextBox()
        Me.txtLvl3LeftModi = New System.Windows.Forms.TextBox()
        Me.chkLvl3DispOnlySelf = New System.Windows.Forms.CheckBox()
        Me.chkLvl3ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.cboLvl3NumStyle = New System.Windows.Forms.ComboBox()
        Me.comboLvl3LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.nudLvl3LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl3SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl3SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.comboLvl3SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl3SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl3FontSize = New System.Windows.Forms.ComboBox()
        Me.comboLvl3StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl3FontName = New System.Windows.Forms.ComboBox()
        Me.grpLvl4Heading = New System.Windows.Forms.GroupBox()
        Me.chkLvl4SyncOthers = New System.Windows.Forms.CheckBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.lblLvl4 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtLvl4NumDisplay = New System.Windows.Forms.TextBox()
        Me.txtLvl4RightModi = New System.Windows.Forms.TextBox()
        Me.txtLvl4LeftModi = New System.Windows.Forms.TextBox()
        Me.chkLvl4DispOnlySelf = New System.Windows.Forms.CheckBox()
        Me.cboLvl4NumStyle = New System.Windows.Forms.ComboBox()
        Me.chkLvl4ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.comboLvl4LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.nudLvl4LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl4SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl4SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.comboLvl4SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl4SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl4FontSize = New System.Windows.Forms.ComboBox()
        Me.comboLvl4StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl4FontName = New System.Windows.Forms.ComboBox()
        Me.grpLvl5Heading = New System.Windows.Forms.GroupBox()
        Me.chkLvl5SyncOthers = New System.Windows.Forms.CheckBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.lblLvl5 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtLvl5NumDisplay = New System.Windows.Forms.TextBox()
        Me.comboLvl5LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.txtLvl5RightModi = New System.Windows.Forms.TextBox()
        Me.nudLvl5LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl5SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl5SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.txtLvl5LeftModi = New System.Windows.Forms.TextBox()
        Me.comboLvl5SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl5SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl5FontSize = New System.Windows.Forms.ComboBox()
        Me.chkLvl5DispOnlySelf = New System.Windows.Forms.CheckBox()
        Me.comboLvl5StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl5FontName = New System.Windows.Forms.ComboBox()
        Me.cboLvl5NumStyle = New System.Windows.Forms.ComboBox()
        Me.chkLvl5ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.grpLvl6Heading = New System.Windows.Forms.GroupBox()
        Me.chkLvl6SyncOthers = New System.Windows.Forms.CheckBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.lblLvl6 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtLvl6NumDisplay = New System.Windows.Forms.TextBox()
        Me.comboLvl6LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.txtLvl6RightModi = New System.Windows.Forms.TextBox()
        Me.nudLvl6LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl6SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl6SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.txtLvl6LeftModi = New System.Windows.Forms.TextBox()
        Me.comboLvl6SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl6SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl6FontSize = New System.Windows.Forms.ComboBox()
        Me.chkLvl6DispOnlySelf = New System.Windows.Forms.CheckBox()
        Me.comboLvl6StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl6FontName = New System.Windows.Forms.ComboBox()
        Me.cboLvl6NumStyle = New System.Windows.Forms.ComboBox()
        Me.chkLvl6ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.grpLvl7Heading = New System.Windows.Forms.GroupBox()
        Me.chkLvl7SyncOthers = New System.Windows.Forms.CheckBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.lblLvl7 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.txtLvl7NumDisplay = New System.Windows.Forms.TextBox()
        Me.comboLvl7LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.txtLvl7RightModi = New System.Windows.Forms.TextBox()
        Me.nudLvl7LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl7SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl7SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.txtLvl7LeftModi = New System.Windows.Forms.TextBox()
        Me.comboLvl7SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl7SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl7FontSize = New System.Windows.Forms.ComboBox()
        Me.chkLvl7DispOnlySelf = New System.Windows.Forms.CheckBox()
        Me.comboLvl7StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl7FontName = New System.Windows.Forms.ComboBox()
        Me.cboLvl7NumStyle = New System.Windows.Forms.ComboBox()
        Me.chkLvl7ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.grpLvl8Heading = New System.Windows.Forms.GroupBox()
        Me.chkLvl8SyncOthers = New System.Windows.Forms.CheckBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.lblLvl8 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.txtLvl8NumDisplay = New System.Windows.Forms.TextBox()
        Me.comboLvl8LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.txtLvl8RightModi = New System.Windows.Forms.TextBox()
        Me.nudLvl8LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl8SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl8SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.txtLvl8LeftModi = New System.Windows.Forms.TextBox()
        Me.comboLvl8SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl8SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl8FontSize = New System.Windows.Forms.ComboBox()
        Me.chkLvl8DispOnlySelf = New System.Windows.Forms.CheckBox()
        Me.comboLvl8StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl8FontName = New System.Windows.Forms.ComboBox()
        Me.cboLvl8NumStyle = New System.Windows.Forms.ComboBox()
        Me.chkLvl8ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.grpLvl9Heading = New System.Windows.Forms.GroupBox()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.lblLvl9 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.txtLvl9NumDisplay = New System.Windows.Forms.TextBox()
        Me.comboLvl9LineSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.txtLvl9RightModi = New System.Windows.Forms.TextBox()
        Me.nudLvl9LineSpacingValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl9SpaceAfterValue = New System.Windows.Forms.NumericUpDown()
        Me.nudLvl9SpaceBeforeValue = New System.Windows.Forms.NumericUpDown()
        Me.txtLvl9LeftModi = New System.Windows.Forms.TextBox()
        Me.comboLvl9SpaceAfterUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl9SpaceBeforeUnit = New System.Windows.Forms.ComboBox()
        Me.comboLvl9FontSize = New System.Windows.Forms.ComboBox()
        Me.chkLvl9DispOnlySelf = New System.Windows.Forms.CheckBox()
        Me.comboLvl9StyleName = New System.Windows.Forms.ComboBox()
        Me.comboLvl9FontName = New System.Windows.Forms.ComboBox()
        Me.cboLvl9NumStyle = New System.Windows.Forms.ComboBox()
        Me.chkLvl9ModiOnlySelf = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDelTemplate = New System.Windows.Forms.Button()
        Me.btnExportLayout = New System.Windows.Forms.Button()
        Me.btnImportLayout = New System.Windows.Forms.Button()
        Me.btnApplyTemplate = New System.Windows.Forms.Button()
        Me.btnAddTemplate = New System.Windows.Forms.Button()
        Me.comboThesisTemplateCaption = New System.Windows.Forms.ComboBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pnl4TabPage3 = New System.Windows.Forms.Panel()
        Me.grpCustomColor = New System.Windows.Forms.GroupBox()
        Me.btnSetupFormColor = New System.Windows.Forms.Button()
        Me.btnCmsColor = New System.Windows.Forms.Button()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.grpMainFormFuncMenu = New System.Windows.Forms.GroupBox()
        Me.rdoPopupFuncMenu = New System.Windows.Forms.RadioButton()
        Me.nudMfFmPopupPixels = New System.Windows.Forms.NumericUpDown()
        Me.rdoPopupMainForm = New System.Windows.Forms.RadioButton()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.comboPopUpDrawerSCKeys = New System.Windows.Forms.ComboBox()
        Me.chkPopUpDrawer = New System.Windows.Forms.CheckBox()
        Me.grpPlanetWheel = New System.Windows.Forms.GroupBox()
        Me.grpPlanetShowSwitch = New System.Windows.Forms.GroupBox()
        Me.cboSwitchWheelKey = New System.Windows.Forms.ComboBox()
        Me.cboShowWheelkey = New System.Windows.Forms.ComboBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.btnApplyPWsetup = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpPlanetsSCkeys = New System.Windows.Forms.GroupBox()
        Me.lvPlanetsSCkeys = New System.Windows.Forms.ListView()
        Me.lvStarsCH1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvStarsCH2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvStarsCH3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvStarsCH4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label163 = New System.Windows.Forms.Label()
        Me.grpPlanet = New System.Windows.Forms.GroupBox()
        Me.btnPlanetColor = New System.Windows.Forms.Button()
        Me.chkShowLetter = New System.Windows.Forms.CheckBox()
        Me.tbPlanetSize = New System.Windows.Forms.TrackBar()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.tbPlanetOrient = New System.Windows.Forms.TrackBar()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.grpOrbit = New System.Windows.Forms.GroupBox()
        Me.btnOrbitColor = New System.Windows.Forms.Button()
        Me.chkShowOrbit = New System.Windows.Forms.CheckBox()
        Me.tbOrbitSize = New System.Windows.Forms.TrackBar()
        Me.lblOrbitSize = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.cboWheelType = New System.Windows.Forms.ComboBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.chkPlanetWheelOn = New System.Windows.Forms.CheckBox()
        Me.grpMouseWheel = New System.Windows.Forms.GroupBox()
        Me.btnScrollDocDescrip = New System.Windows.Forms.Button()
        Me.btnAdjustPicDescrip = New System.Windows.Forms.Button()
        Me.chkScrollDocViaMW = New System.Windows.Forms.CheckBox()
        Me.chkAdjustPicViaMW = New System.Windows.Forms.CheckBox()
        Me.grpScreenPos = New System.Windows.Forms.GroupBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.pnlScreen = New System.Windows.Forms.Panel()
        Me.pnlUpperLeft = New System.Windows.Forms.Panel()
        Me.pnlUpperRight = New System.Windows.Forms.Panel()
        Me.pnlLowerLeft = New System.Windows.Forms.Panel()
        Me.pnlLowerRight = New System.Windows.Forms.Panel()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnUpdateBM = New System.Windows.Forms.Button()
        Me.cboBookMarks = New System.Windows.Forms.ComboBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnExpandAndShrink = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.pnlBelowTabControl = New System.Windows.Forms.Panel()
        Me.btnDefaultThisTabPage = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.lblExp35 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp32 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp22 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp34 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp23 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp3 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp12 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp33 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.txtEquCapCRendText = New ThesesAssistDrawer_Word.TextBoxPrompt()
        Me.txtTabCapCRendText = New ThesesAssistDrawer_Word.TextBoxPrompt()
        Me.txtFigCapCRendText = New ThesesAssistDrawer_Word.TextBoxPrompt()
        Me.lblExp131 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.txtEquCapCRheadText = New ThesesAssistDrawer_Word.TextBoxPrompt()
        Me.txtTabCapCRheadText = New ThesesAssistDrawer_Word.TextBoxPrompt()
        Me.txtFigCapCRheadText = New ThesesAssistDrawer_Word.TextBoxPrompt()
        Me.lblExp13 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp14 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp2 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp21 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp31 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp11 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp1 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp5 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp51 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp53 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp52 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp54 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp55 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExpChapSec = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExpRefsList = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExpAppendixHead = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp4 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp41 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp42 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp43 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp44 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp45 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp46 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp47 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp48 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.lblExp49 = New ThesesAssistDrawer_Word.LabelExpand()
        Me.ucPlanetWheel = New ThesesAssistDrawer_Word.UsrCtrl_PlanetWheel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnl4TabPage1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.grpRegulateLayouts.SuspendLayout()
        CType(Me.nudCountLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCountCharged, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFigures.SuspendLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSCKeys.SuspendLayout()
        Me.grpFuncMenu.SuspendLayout()
        Me.grpLanguage.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.grpCaptions.SuspendLayout()
        Me.grpFootNotes.SuspendLayout()
        CType(Me.nudFnSBV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCrossRefs.SuspendLayout()
        Me.grpCaptionCR.SuspendLayout()
        Me.grpRefs.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.grpFigCap.SuspendLayout()
        Me.pnlBilingualFigCap.SuspendLayout()
        Me.grpTabCap.SuspendLayout()
        Me.pnlBilingualTabCap.SuspendLayout()
        Me.grpEquCap.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pnl4TabPage2.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.grpNormal.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.nudNormalLineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNormalSpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNormalSpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPageMargin.SuspendLayout()
        CType(Me.nudPageMarginRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPageMarginLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPageMarginBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPageMarginTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPageLayout.SuspendLayout()
        CType(Me.picHoriLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPageNum.SuspendLayout()
        Me.grpTemplateComponents.SuspendLayout()
        Me.grpRemainder.SuspendLayout()
        Me.grpFore.SuspendLayout()
        Me.grpChapSec.SuspendLayout()
        CType(Me.nudChapterCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRefsList.SuspendLayout()
        CType(Me.nudRefsListLineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRefsListSpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRefsListSpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAppendixHead.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.grpLvl1Heading.SuspendLayout()
        CType(Me.nudLvl1LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl1SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl1SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLvl2Heading.SuspendLayout()
        CType(Me.nudLvl2LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl2SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl2SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLvl3Heading.SuspendLayout()
        CType(Me.nudLvl3LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl3SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl3SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLvl4Heading.SuspendLayout()
        CType(Me.nudLvl4LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl4SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl4SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLvl5Heading.SuspendLayout()
        CType(Me.nudLvl5LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl5SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl5SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLvl6Heading.SuspendLayout()
        CType(Me.nudLvl6LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl6SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl6SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLvl7Heading.SuspendLayout()
        CType(Me.nudLvl7LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl7SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl7SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLvl8Heading.SuspendLayout()
        CType(Me.nudLvl8LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl8SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl8SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLvl9Heading.SuspendLayout()
        CType(Me.nudLvl9LineSpacingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl9SpaceAfterValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLvl9SpaceBeforeValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.pnl4TabPage3.SuspendLayout()
        Me.grpCustomColor.SuspendLayout()
        Me.grpMainFormFuncMenu.SuspendLayout()
        CType(Me.nudMfFmPopupPixels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPlanetWheel.SuspendLayout()
        Me.grpPlanetShowSwitch.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpPlanetsSCkeys.SuspendLayout()
        Me.grpPlanet.SuspendLayout()
        CType(Me.tbPlanetSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbPlanetOrient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOrbit.SuspendLayout()
        CType(Me.tbOrbitSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMouseWheel.SuspendLayout()
        Me.grpScreenPos.SuspendLayout()
        Me.pnlScreen.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.pnlBelowTabControl.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.pnl4TabPage1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Tag = "0"
        '
        'pnl4TabPage1
        '
        resources.ApplyResources(Me.pnl4TabPage1, "pnl4TabPage1")
        Me.pnl4TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.pnl4TabPage1.Controls.Add(Me.GroupBox7)
        Me.pnl4TabPage1.Controls.Add(Me.GroupBox5)
        Me.pnl4TabPage1.Controls.Add(Me.GroupBox4)
        Me.pnl4TabPage1.Name = "pnl4TabPage1"
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.FlowLayoutPanel3)
        Me.GroupBox7.Controls.Add(Me.lblExp3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Controls.Add(Me.grpRegulateLayouts)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpFigures)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpSCKeys)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpFuncMenu)
        Me.FlowLayoutPanel3.Controls.Add(Me.grpLanguage)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'grpRegulateLayouts
        '
        Me.grpRegulateLayouts.Controls.Add(Me.Label68)
        Me.grpRegulateLayouts.Controls.Add(Me.Label62)
        Me.grpRegulateLayouts.Controls.Add(Me.nudCountLeft)
        Me.grpRegulateLayouts.Controls.Add(Me.lblExp35)
        Me.grpRegulateLayouts.Controls.Add(Me.btnCountCharged)
        Me.grpRegulateLayouts.Controls.Add(Me.btnCountLeft)
        Me.grpRegulateLayouts.Controls.Add(Me.nudCountCharged)
        resources.ApplyResources(Me.grpRegulateLayouts, "grpRegulateLayouts")
        Me.grpRegulateLayouts.Name = "grpRegulateLayouts"
        Me.grpRegulateLayouts.TabStop = False
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'nudCountLeft
        '
        resources.ApplyResources(Me.nudCountLeft, "nudCountLeft")
        Me.nudCountLeft.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudCountLeft.Name = "nudCountLeft"
        '
        'btnCountCharged
        '
        Me.btnCountCharged.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnCountCharged, "btnCountCharged")
        Me.btnCountCharged.Name = "btnCountCharged"
        Me.btnCountCharged.UseVisualStyleBackColor = True
        '
        'btnCountLeft
        '
        Me.btnCountLeft.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnCountLeft, "btnCountLeft")
        Me.btnCountLeft.Name = "btnCountLeft"
        Me.btnCountLeft.UseVisualStyleBackColor = True
        '
        'nudCountCharged
        '
        resources.ApplyResources(Me.nudCountCharged, "nudCountCharged")
        Me.nudCountCharged.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudCountCharged.Name = "nudCountCharged"
        '
        'grpFigures
        '
        Me.grpFigures.Controls.Add(Me.nudHeight)
        Me.grpFigures.Controls.Add(Me.lblExp32)
        Me.grpFigures.Controls.Add(Me.chkChangePicWidth)
        Me.grpFigures.Controls.Add(Me.btnImportPicSize)
        Me.grpFigures.Controls.Add(Me.chkChangePicHeight)
        Me.grpFigures.Controls.Add(Me.nudWidth)
        Me.grpFigures.Controls.Add(Me.chkAutoChangePicSize)
        resources.ApplyResources(Me.grpFigures, "grpFigures")
        Me.grpFigures.Name = "grpFigures"
        Me.grpFigures.TabStop = False
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 2
        resources.ApplyResources(Me.nudHeight, "nudHeight")
        Me.nudHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeight.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudHeight.Name = "nudHeight"
        '
        'chkChangePicWidth
        '
        resources.ApplyResources(Me.chkChangePicWidth, "chkChangePicWidth")
        Me.chkChangePicWidth.Name = "chkChangePicWidth"
        Me.chkChangePicWidth.UseVisualStyleBackColor = True
        '
        'btnImportPicSize
        '
        Me.btnImportPicSize.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnImportPicSize, "btnImportPicSize")
        Me.btnImportPicSize.Name = "btnImportPicSize"
        Me.btnImportPicSize.UseVisualStyleBackColor = True
        '
        'chkChangePicHeight
        '
        resources.ApplyResources(Me.chkChangePicHeight, "chkChangePicHeight")
        Me.chkChangePicHeight.Name = "chkChangePicHeight"
        Me.chkChangePicHeight.UseVisualStyleBackColor = True
        '
        'nudWidth
        '
        Me.nudWidth.DecimalPlaces = 2
        resources.ApplyResources(Me.nudWidth, "nudWidth")
        Me.nudWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWidth.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudWidth.Name = "nudWidth"
        '
        'chkAutoChangePicSize
        '
        resources.ApplyResources(Me.chkAutoChangePicSize, "chkAutoChangePicSize")
        Me.chkAutoChangePicSize.Name = "chkAutoChangePicSize"
        Me.chkAutoChangePicSize.UseVisualStyleBackColor = False
        '
        'grpSCKeys
        '
        Me.grpSCKeys.Controls.Add(Me.lblExp22)
        Me.grpSCKeys.Controls.Add(Me.txtReturnLoc)
        Me.grpSCKeys.Controls.Add(Me.chkRegSCKeys)
        Me.grpSCKeys.Controls.Add(Me.txtInsertRef)
        Me.grpSCKeys.Controls.Add(Me.txtRecordLoc)
        Me.grpSCKeys.Controls.Add(Me.txtRecordRef)
        Me.grpSCKeys.Controls.Add(Me.txtEditRefs)
        Me.grpSCKeys.Controls.Add(Me.txtEquCaption)
        Me.grpSCKeys.Controls.Add(Me.txtTabCaption)
        Me.grpSCKeys.Controls.Add(Me.txtFigCaption)
        Me.grpSCKeys.Controls.Add(Me.txtQuickCaption)
        Me.grpSCKeys.Controls.Add(Me.Label8)
        Me.grpSCKeys.Controls.Add(Me.lblRecordLoc)
        Me.grpSCKeys.Controls.Add(Me.lblRecordRef)
        Me.grpSCKeys.Controls.Add(Me.Label42)
        Me.grpSCKeys.Controls.Add(Me.Label10)
        Me.grpSCKeys.Controls.Add(Me.lblEditRefs)
        Me.grpSCKeys.Controls.Add(Me.Label11)
        Me.grpSCKeys.Controls.Add(Me.Label12)
        Me.grpSCKeys.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.grpSCKeys, "grpSCKeys")
        Me.grpSCKeys.Name = "grpSCKeys"
        Me.grpSCKeys.TabStop = False
        '
        'txtReturnLoc
        '
        resources.ApplyResources(Me.txtReturnLoc, "txtReturnLoc")
        Me.txtReturnLoc.Name = "txtReturnLoc"
        '
        'chkRegSCKeys
        '
        resources.ApplyResources(Me.chkRegSCKeys, "chkRegSCKeys")
        Me.chkRegSCKeys.Name = "chkRegSCKeys"
        Me.chkRegSCKeys.UseVisualStyleBackColor = False
        '
        'txtInsertRef
        '
        resources.ApplyResources(Me.txtInsertRef, "txtInsertRef")
        Me.txtInsertRef.Name = "txtInsertRef"
        '
        'txtRecordLoc
        '
        resources.ApplyResources(Me.txtRecordLoc, "txtRecordLoc")
        Me.txtRecordLoc.Name = "txtRecordLoc"
        '
        'txtRecordRef
        '
        resources.ApplyResources(Me.txtRecordRef, "txtRecordRef")
        Me.txtRecordRef.Name = "txtRecordRef"
        '
        'txtEditRefs
        '
        resources.ApplyResources(Me.txtEditRefs, "txtEditRefs")
        Me.txtEditRefs.Name = "txtEditRefs"
        '
        'txtEquCaption
        '
        resources.ApplyResources(Me.txtEquCaption, "txtEquCaption")
        Me.txtEquCaption.Name = "txtEquCaption"
        '
        'txtTabCaption
        '
        resources.ApplyResources(Me.txtTabCaption, "txtTabCaption")
        Me.txtTabCaption.Name = "txtTabCaption"
        '
        'txtFigCaption
        '
        resources.ApplyResources(Me.txtFigCaption, "txtFigCaption")
        Me.txtFigCaption.Name = "txtFigCaption"
        '
        'txtQuickCaption
        '
        resources.ApplyResources(Me.txtQuickCaption, "txtQuickCaption")
        Me.txtQuickCaption.Name = "txtQuickCaption"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Name = "Label8"
        '
        'lblRecordLoc
        '
        resources.ApplyResources(Me.lblRecordLoc, "lblRecordLoc")
        Me.lblRecordLoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRecordLoc.Name = "lblRecordLoc"
        '
        'lblRecordRef
        '
        resources.ApplyResources(Me.lblRecordRef, "lblRecordRef")
        Me.lblRecordRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRecordRef.Name = "lblRecordRef"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.Name = "Label42"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Name = "Label10"
        '
        'lblEditRefs
        '
        resources.ApplyResources(Me.lblEditRefs, "lblEditRefs")
        Me.lblEditRefs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEditRefs.Name = "lblEditRefs"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Name = "Label13"
        '
        'grpFuncMenu
        '
        Me.grpFuncMenu.Controls.Add(Me.lblExp34)
        Me.grpFuncMenu.Controls.Add(Me.chkPaperModify)
        Me.grpFuncMenu.Controls.Add(Me.chkPaperCheck)
        resources.ApplyResources(Me.grpFuncMenu, "grpFuncMenu")
        Me.grpFuncMenu.Name = "grpFuncMenu"
        Me.grpFuncMenu.TabStop = False
        '
        'chkPaperModify
        '
        resources.ApplyResources(Me.chkPaperModify, "chkPaperModify")
        Me.chkPaperModify.Name = "chkPaperModify"
        Me.chkPaperModify.UseVisualStyleBackColor = True
        '
        'chkPaperCheck
        '
        resources.ApplyResources(Me.chkPaperCheck, "chkPaperCheck")
        Me.chkPaperCheck.Name = "chkPaperCheck"
        Me.chkPaperCheck.UseVisualStyleBackColor = True
        '
        'grpLanguage
        '
        Me.grpLanguage.Controls.Add(Me.cboLanguageSelect)
        Me.grpLanguage.Controls.Add(Me.Label162)
        Me.grpLanguage.Controls.Add(Me.lblExp23)
        resources.ApplyResources(Me.grpLanguage, "grpLanguage")
        Me.grpLanguage.Name = "grpLanguage"
        Me.grpLanguage.TabStop = False
        '
        'cboLanguageSelect
        '
        Me.cboLanguageSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboLanguageSelect, "cboLanguageSelect")
        Me.cboLanguageSelect.FormattingEnabled = True
        Me.cboLanguageSelect.Items.AddRange(New Object() {resources.GetString("cboLanguageSelect.Items"), resources.GetString("cboLanguageSelect.Items1"), resources.GetString("cboLanguageSelect.Items2")})
        Me.cboLanguageSelect.Name = "cboLanguageSelect"
        '
        'Label162
        '
        resources.ApplyResources(Me.Label162, "Label162")
        Me.Label162.Name = "Label162"
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.FlowLayoutPanel2)
        Me.GroupBox5.Controls.Add(Me.lblExp2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.grpCaptions)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpFootNotes)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpCrossRefs)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpRefs)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
