Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control below is a Friend WithEvents field. Friend lets other code in the same
    ''' assembly read and set the control directly. WithEvents lets any method of this class with a
    ''' Handles clause naming the field receive that control's events. Assigning a different control
    ''' to such a field detaches those handlers from the old instance and attaches them to the new
    ''' one, so replace a field only when that move is wanted. Until a control is assigned, the
    ''' field is Nothing and any member access on it throws.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents pnl4TabPage1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpRegulateLayouts As System.Windows.Forms.GroupBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents nudCountLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnCountCharged As System.Windows.Forms.Button
    Friend WithEvents btnCountLeft As System.Windows.Forms.Button
    Friend WithEvents nudCountCharged As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpFigures As System.Windows.Forms.GroupBox
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkChangePicWidth As System.Windows.Forms.CheckBox
    Friend WithEvents btnImportPicSize As System.Windows.Forms.Button
    Friend WithEvents chkChangePicHeight As System.Windows.Forms.CheckBox
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAutoChangePicSize As System.Windows.Forms.CheckBox
    Friend WithEvents grpSCKeys As System.Windows.Forms.GroupBox
    Friend WithEvents txtReturnLoc As System.Windows.Forms.TextBox
    Friend WithEvents chkRegSCKeys As System.Windows.Forms.CheckBox
    Friend WithEvents txtInsertRef As System.Windows.Forms.TextBox
    Friend WithEvents txtRecordLoc As System.Windows.Forms.TextBox
    Friend WithEvents txtRecordRef As System.Windows.Forms.TextBox
    Friend WithEvents txtEditRefs As System.Windows.Forms.TextBox
    Friend WithEvents txtEquCaption As System.Windows.Forms.TextBox
    Friend WithEvents txtTabCaption As System.Windows.Forms.TextBox
    Friend WithEvents txtFigCaption As System.Windows.Forms.TextBox
    Friend WithEvents txtQuickCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblRecordLoc As System.Windows.Forms.Label
    Friend WithEvents lblRecordRef As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblEditRefs As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents grpFuncMenu As System.Windows.Forms.GroupBox
    Friend WithEvents chkPaperModify As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaperCheck As System.Windows.Forms.CheckBox
    Friend WithEvents grpLanguage As System.Windows.Forms.GroupBox
    Friend WithEvents cboLanguageSelect As System.Windows.Forms.ComboBox
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpCaptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkChapNumLegal As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoCaption As System.Windows.Forms.CheckBox
    Friend WithEvents comboTrailingChar4CapLbl As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents comboTrailingChars As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents grpFootNotes As System.Windows.Forms.GroupBox
    Friend WithEvents nudFnSBV As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboFnSBU As System.Windows.Forms.ComboBox
    Friend WithEvents chkFnSepIndent As System.Windows.Forms.CheckBox
    Friend WithEvents chkFnIndent As System.Windows.Forms.CheckBox
    Friend WithEvents cboNumberRule As System.Windows.Forms.ComboBox
    Friend WithEvents cboNumberStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents grpCrossRefs As System.Windows.Forms.GroupBox
    Friend WithEvents grpCaptionCR As System.Windows.Forms.GroupBox
    Friend WithEvents comboFormatSettings As System.Windows.Forms.ComboBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents chkAutoInsertRef As System.Windows.Forms.CheckBox
    Friend WithEvents grpRefs As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoPopRefTypeOptions As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoMergeConsecRefs As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents radioRefListPara As System.Windows.Forms.RadioButton
    Friend WithEvents radioRefEndNote As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents radioRefStyleNormal As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents radioRefStyleSuperScript As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpFigCap As System.Windows.Forms.GroupBox
    Friend WithEvents chkFigCaptionFontItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkFigCaptionFontBold As System.Windows.Forms.CheckBox
    Friend WithEvents btnApplyForFigCap As System.Windows.Forms.Button
    Friend WithEvents btnFigCapChgLblName As System.Windows.Forms.Button
    Friend WithEvents chkFigCapBilingual As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBilingualFigCap As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' LoadItemsForFigCapBilinCombos overwrites positions 0 and 1 of this combo in place instead of
    ''' adding to it. The combo must therefore already hold at least two items before that loader
    ''' runs, or the Items indexer throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents comboFigCapBilingual1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' After the bilingual loader runs, this combo holds the same labels in the same order as
    ''' comboFigCapBilingual1. An index in either combo therefore names the same entry of
    ''' CapParsForFig.
    ''' </summary>
    Friend WithEvents comboFigCapBilingual2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' LoadItemsForFigCapLblCombo appends to this list rather than replacing it. Each figure
    ''' label's position therefore depends on how many items the combo held before the call.
    ''' </summary>
    Friend WithEvents comboFigCaptionLbl As System.Windows.Forms.ComboBox
    Friend WithEvents chkFigCapNotInclLbl As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents comboFigCaptionLvl As System.Windows.Forms.ComboBox
    Friend WithEvents comboFigCaptionLoc As System.Windows.Forms.ComboBox
    Friend WithEvents comboFigCaptionSep As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents grpTabCap As System.Windows.Forms.GroupBox
    Friend WithEvents chkTabCaptionFontItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkTabCaptionFontBold As System.Windows.Forms.CheckBox
    Friend WithEvents chkTabCapBilingual As System.Windows.Forms.CheckBox
    Friend WithEvents btnApplyForTabCap As System.Windows.Forms.Button
    Friend WithEvents btnTabCapChgLblName As System.Windows.Forms.Button
    Friend WithEvents pnlBilingualTabCap As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' LoadItemsForTabCapBilinCombos writes positions 0 and 1 of this combo through the indexer, so
    ''' it needs at least two existing items. If it has fewer, the call throws
    ''' ArgumentOutOfRangeException instead of growing the list.
    ''' </summary>
    Friend WithEvents comboTabCapBilingual1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Once loaded, this combo shares the layout of comboTabCapBilingual1: index 0 is
    ''' CapParsForTab(0).lbl and index 1 is CapParsForTab(1).lbl.
    ''' </summary>
    Friend WithEvents comboTabCapBilingual2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents comboTabCaptionLoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkTabCapNotInclLbl As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    ''' <summary>
    ''' LoadItemsForTabCapLblCombo appends the two table labels here. Their indexes match
    ''' CapParsForTab only if the combo was empty beforehand.
    ''' </summary>
    Friend WithEvents comboTabCaptionLbl As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents comboTabCaptionLvl As System.Windows.Forms.ComboBox
    Friend WithEvents comboTabCaptionSep As System.Windows.Forms.ComboBox
    Friend WithEvents grpEquCap As System.Windows.Forms.GroupBox
    Friend WithEvents chkEqCaptionFontItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkEqCaptionFontBold As System.Windows.Forms.CheckBox
    Friend WithEvents btnApplyForEqCap As System.Windows.Forms.Button
    Friend WithEvents btnEquCapChgLblName As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents comboEqCaptionRModi As System.Windows.Forms.ComboBox
    Friend WithEvents comboEqCaptionLModi As System.Windows.Forms.ComboBox
    Friend WithEvents chkEquCapNotInclLbl As System.Windows.Forms.CheckBox
    Friend WithEvents comboEqCaptionLoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' LoadItemsForEqCapLblCombo adds a single item here, because equation captions carry one label
    ''' in CapParsForEqu. On an empty combo, 0 is the only index that call produces.
    ''' </summary>
    Friend WithEvents comboEqCaptionLbl As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents comboEqCaptionLvl As System.Windows.Forms.ComboBox
    Friend WithEvents comboEqCaptionSep As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents pnl4TabPage2 As System.Windows.Forms.Panel
    Friend WithEvents btnLoadStyles As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpNormal As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiLoadStyleInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUnloadStyleInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblNormal As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents comboNormalLineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudNormalLineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudNormalSpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudNormalSpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents comboNormalSpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboNormalSpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents grpPageMargin As System.Windows.Forms.GroupBox
    Friend WithEvents nudPageMarginRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPageMarginLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPageMarginBottom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents nudPageMarginTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents grpPageLayout As System.Windows.Forms.GroupBox
    Friend WithEvents picHoriLine As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottomHoriLineWidth As System.Windows.Forms.Label
    Friend WithEvents lblTopHoriLineWidth As System.Windows.Forms.Label
    Friend WithEvents comboBottomHoriLineWidth As System.Windows.Forms.ComboBox
    Friend WithEvents comboTopHoriLineWidth As System.Windows.Forms.ComboBox
    Friend WithEvents chkMirrorPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkBottomHoriLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkTopHoriLine As System.Windows.Forms.CheckBox
    Friend WithEvents grpPageNum As System.Windows.Forms.GroupBox
    Friend WithEvents chkContentsWithoutPage As System.Windows.Forms.CheckBox
    Friend WithEvents comboPageNumStyle4Fore As System.Windows.Forms.ComboBox
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents comboPageNumLoc As System.Windows.Forms.ComboBox
    Friend WithEvents comboPageNumStyle4Remainder As System.Windows.Forms.ComboBox
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents lblPageNumStyle As System.Windows.Forms.Label
    Friend WithEvents grpTemplateComponents As System.Windows.Forms.GroupBox
    Friend WithEvents grpRemainder As System.Windows.Forms.GroupBox
    Friend WithEvents chkChapSecAdded As System.Windows.Forms.CheckBox
    Friend WithEvents chkAppendixAdded As System.Windows.Forms.CheckBox
    Friend WithEvents chkRefsAdded As System.Windows.Forms.CheckBox
    Friend WithEvents grpFore As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrefaceAdded As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoverAdded As System.Windows.Forms.CheckBox
    Friend WithEvents chkAbstractChsAdded As System.Windows.Forms.CheckBox
    Friend WithEvents chkAbstractEngAdded As System.Windows.Forms.CheckBox
    Friend WithEvents chkContentsAdded As System.Windows.Forms.CheckBox
    Friend WithEvents grpChapSec As System.Windows.Forms.GroupBox
    Friend WithEvents chkChapStartAtZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkChapAlignMiddle As System.Windows.Forms.CheckBox
    Friend WithEvents rdoHeadingNumIncluded As System.Windows.Forms.RadioButton
    Friend WithEvents rdoHeadingNumTitleIncluded As System.Windows.Forms.RadioButton
    Friend WithEvents nudChapterCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblChapterCount As System.Windows.Forms.Label
    Friend WithEvents comboHeadingLvl As System.Windows.Forms.ComboBox
    Friend WithEvents chkHeadingBold As System.Windows.Forms.CheckBox
    Friend WithEvents lblHeadingLvl As System.Windows.Forms.Label
    Friend WithEvents chkDelBlackDot As System.Windows.Forms.CheckBox
    Friend WithEvents grpRefsList As System.Windows.Forms.GroupBox
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents lblRefsList As System.Windows.Forms.Label
    Friend WithEvents comboRefsListLineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudRefsListLineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudRefsListSpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudRefsListSpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents comboRefsListSpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefsListSpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents grpAppendixHead As System.Windows.Forms.GroupBox
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents lblAppendixHead As System.Windows.Forms.Label
    Friend WithEvents txtAppendixHeadNumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents txtAppendixHeadRightModi As System.Windows.Forms.TextBox
    Friend WithEvents txtAppendixHeadLeftModi As System.Windows.Forms.TextBox
    Friend WithEvents cboAppendixHeadNumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpLvl1Heading As System.Windows.Forms.GroupBox
    Friend WithEvents lblLvl1 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtLvl1NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents txtLvl1RightModi As System.Windows.Forms.TextBox
    Friend WithEvents txtLvl1LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents chkLvl1NumStyleLegalExceptMe As System.Windows.Forms.CheckBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents chkLvl1ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents cboLvl1NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl1LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudLvl1LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl1SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl1SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents comboLvl1SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl1SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents grpLvl2Heading As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents lblLvl2 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtLvl2NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents txtLvl2RightModi As System.Windows.Forms.TextBox
    Friend WithEvents txtLvl2LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents chkLvl2DispOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents chkLvl2ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents cboLvl2NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl2LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudLvl2LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl2SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl2SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents comboLvl2SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl2SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents grpLvl3Heading As System.Windows.Forms.GroupBox
    Friend WithEvents chkLvl3SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents lblLvl3 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtLvl3NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents txtLvl3RightModi As System.Windows.Forms.TextBox
    Friend WithEvents txtLvl3LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents chkLvl3DispOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents chkLvl3ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents cboLvl3NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl3LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudLvl3LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl3SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl3SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents comboLvl3SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl3SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents grpLvl4Heading As System.Windows.Forms.GroupBox
    Friend WithEvents chkLvl4SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents lblLvl4 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtLvl4NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents txtLvl4RightModi As System.Windows.Forms.TextBox
    Friend WithEvents txtLvl4LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents chkLvl4DispOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents cboLvl4NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl4ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents comboLvl4LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudLvl4LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl4SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl4SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents comboLvl4SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl4SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents grpLvl5Heading As System.Windows.Forms.GroupBox
    Friend WithEvents chkLvl5SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents lblLvl5 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents txtLvl5NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl5LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtLvl5RightModi As System.Windows.Forms.TextBox
    Friend WithEvents nudLvl5LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl5SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl5SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLvl5LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl5SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl5SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl5DispOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents cboLvl5NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl5ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents grpLvl6Heading As System.Windows.Forms.GroupBox
    Friend WithEvents chkLvl6SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents lblLvl6 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents txtLvl6NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl6LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtLvl6RightModi As System.Windows.Forms.TextBox
    Friend WithEvents nudLvl6LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl6SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl6SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLvl6LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl6SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl6SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl6DispOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents cboLvl6NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl6ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents grpLvl7Heading As System.Windows.Forms.GroupBox
    Friend WithEvents chkLvl7SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents lblLvl7 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents txtLvl7NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl7LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtLvl7RightModi As System.Windows.Forms.TextBox
    Friend WithEvents nudLvl7LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl7SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl7SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLvl7LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl7SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl7SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl7DispOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents cboLvl7NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl7ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents grpLvl8Heading As System.Windows.Forms.GroupBox
    Friend WithEvents chkLvl8SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents lblLvl8 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents txtLvl8NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl8LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtLvl8RightModi As System.Windows.Forms.TextBox
    Friend WithEvents nudLvl8LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl8SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl8SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLvl8LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl8SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl8SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl8DispOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents cboLvl8NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl8ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents grpLvl9Heading As System.Windows.Forms.GroupBox
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents lblLvl9 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents txtLvl9NumDisplay As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl9LineSpacingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtLvl9RightModi As System.Windows.Forms.TextBox
    Friend WithEvents nudLvl9LineSpacingValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl9SpaceAfterValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLvl9SpaceBeforeValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLvl9LeftModi As System.Windows.Forms.TextBox
    Friend WithEvents comboLvl9SpaceAfterUnit As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl9SpaceBeforeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl9DispOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents cboLvl9NumStyle As System.Windows.Forms.ComboBox
    Friend WithEvents chkLvl9ModiOnlySelf As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelTemplate As System.Windows.Forms.Button
    Friend WithEvents btnExportLayout As System.Windows.Forms.Button
    Friend WithEvents btnImportLayout As System.Windows.Forms.Button
    Friend WithEvents btnApplyTemplate As System.Windows.Forms.Button
    Friend WithEvents btnAddTemplate As System.Windows.Forms.Button
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents pnl4TabPage3 As System.Windows.Forms.Panel
    Friend WithEvents grpCustomColor As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetupFormColor As System.Windows.Forms.Button
    Friend WithEvents btnCmsColor As System.Windows.Forms.Button
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents grpMainFormFuncMenu As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPopupFuncMenu As System.Windows.Forms.RadioButton
    Friend WithEvents nudMfFmPopupPixels As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdoPopupMainForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents comboPopUpDrawerSCKeys As System.Windows.Forms.ComboBox
    Friend WithEvents chkPopUpDrawer As System.Windows.Forms.CheckBox
    Friend WithEvents grpPlanetWheel As System.Windows.Forms.GroupBox
    Friend WithEvents grpPlanetShowSwitch As System.Windows.Forms.GroupBox
    Friend WithEvents cboSwitchWheelKey As System.Windows.Forms.ComboBox
    Friend WithEvents cboShowWheelkey As System.Windows.Forms.ComboBox
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents btnApplyPWsetup As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpPlanetsSCkeys As System.Windows.Forms.GroupBox
    Friend WithEvents lvPlanetsSCkeys As System.Windows.Forms.ListView
    Friend WithEvents lvStarsCH1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvStarsCH2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvStarsCH3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvStarsCH4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents grpPlanet As System.Windows.Forms.GroupBox
    Friend WithEvents btnPlanetColor As System.Windows.Forms.Button
    Friend WithEvents chkShowLetter As System.Windows.Forms.CheckBox
    Friend WithEvents tbPlanetSize As System.Windows.Forms.TrackBar
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents tbPlanetOrient As System.Windows.Forms.TrackBar
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents grpOrbit As System.Windows.Forms.GroupBox
    Friend WithEvents btnOrbitColor As System.Windows.Forms.Button
    Friend WithEvents chkShowOrbit As System.Windows.Forms.CheckBox
    Friend WithEvents tbOrbitSize As System.Windows.Forms.TrackBar
    Friend WithEvents lblOrbitSize As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents cboWheelType As System.Windows.Forms.ComboBox
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents chkPlanetWheelOn As System.Windows.Forms.CheckBox
    Friend WithEvents grpMouseWheel As System.Windows.Forms.GroupBox
    Friend WithEvents btnScrollDocDescrip As System.Windows.Forms.Button
    Friend WithEvents btnAdjustPicDescrip As System.Windows.Forms.Button
    Friend WithEvents chkScrollDocViaMW As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdjustPicViaMW As System.Windows.Forms.CheckBox
    Friend WithEvents grpScreenPos As System.Windows.Forms.GroupBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents pnlScreen As System.Windows.Forms.Panel
    Friend WithEvents pnlUpperLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlUpperRight As System.Windows.Forms.Panel
    Friend WithEvents pnlLowerLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlLowerRight As System.Windows.Forms.Panel
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnUpdateBM As System.Windows.Forms.Button
    Friend WithEvents cboBookMarks As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnExpandAndShrink As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents pnlBelowTabControl As System.Windows.Forms.Panel
    Friend WithEvents btnDefaultThisTabPage As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' ColorDialog, ToolTip, OpenFileDialog and SaveFileDialog are components, not controls. None
    ''' of these four can sit in a Controls collection or take part in the form's layout.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblExp35 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp32 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp22 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp34 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp23 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp3 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp12 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp33 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents txtEquCapCRendText As ThesesAssistDrawer_Word.TextBoxPrompt
    Friend WithEvents txtTabCapCRendText As ThesesAssistDrawer_Word.TextBoxPrompt
    Friend WithEvents txtFigCapCRendText As ThesesAssistDrawer_Word.TextBoxPrompt
    Friend WithEvents lblExp131 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents txtEquCapCRheadText As ThesesAssistDrawer_Word.TextBoxPrompt
    Friend WithEvents txtTabCapCRheadText As ThesesAssistDrawer_Word.TextBoxPrompt
    Friend WithEvents txtFigCapCRheadText As ThesesAssistDrawer_Word.TextBoxPrompt
    Friend WithEvents lblExp13 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp14 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp2 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp21 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp31 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp11 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp1 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp5 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp51 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp53 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp52 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp54 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp55 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExpChapSec As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExpRefsList As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExpAppendixHead As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp4 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp41 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp42 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp43 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp44 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp45 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp46 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp47 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp48 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents lblExp49 As ThesesAssistDrawer_Word.LabelExpand
    Friend WithEvents ucPlanetWheel As ThesesAssistDrawer_Word.UsrCtrl_PlanetWheel

    ''' <summary>
    ''' In Visual Basic the implicit base constructor call and the property initializers run before
    ''' this body. The two-element arrays behind CapParsForFig and CapParsForTab therefore already
    ''' exist when InitializeComponent runs. The control fields start out as Nothing, so code that
    ''' touches them belongs after this call.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally keeps MyBase.Dispose running even when disposing the components
        ' container throws. This way the base form still releases its window handle and child
        ' controls.
        Try
            ' disposing is False on a finalizer call, when other managed objects may already have
            ' been finalized, so the container is touched only on an explicit Dispose. components
            ' can also be Nothing, and the IsNot check covers that case.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes every component that was added to it, not just
                ' the container itself.
                components.Dispose()
            End If
        Finally
            ' The same flag is passed on, so the base Form does its own cleanup on both the
            ' explicit path and the finalizer path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog's working copies of MainForm's settings (see InitProps); entries 0 and 1 are the
    ''' first and second label of figure and table captions.
    ''' </summary>
    Public Property CapParsForFigCur As Integer
    ''' <summary>
    ''' This is the index, 0 or 1, into CapParsForTab of the table label in use.
    ''' LoadItemsForTabCapLblCombo lines up comboTabCaptionLbl's positions with the same indexes. As
    ''' an Integer it defaults to 0, so it points at the first label until a caller sets it.
    ''' </summary>
    Public Property CapParsForTabCur As Integer
    ''' <summary>
    ''' New X(1) {} gives an upper bound of 1, so two elements, at indexes 0 and 1, exist from
    ''' construction on. The loaders read exactly those two and throw IndexOutOfRangeException if a
    ''' caller replaces the array with a shorter one through the setter. Each element starts as its
    ''' type's default value, and ComboBox item collections reject Nothing, so every element and its
    ''' lbl must be filled in before any loader runs.
    ''' </summary>
    Public Property CapParsForFig As ModTypeDef.CaptionParamsForFigAndTab() = New ModTypeDef.CaptionParamsForFigAndTab(1) {}
    ''' <summary>
    ''' This has the same two-element layout for table captions. LoadItemsForTabCapLblCombo and
    ''' LoadItemsForTabCapBilinCombos read entries 0 and 1, so any replacement array needs at least
    ''' two entries with non-Nothing labels.
    ''' </summary>
    Public Property CapParsForTab As ModTypeDef.CaptionParamsForFigAndTab() = New ModTypeDef.CaptionParamsForFigAndTab(1) {}
    ''' <summary>
    ''' This is a single value rather than an array because equation captions have one label.
    ''' LoadItemsForEqCapLblCombo puts that label into its combo as the only item.
    ''' </summary>
    Public Property CapParsForEqu As ModTypeDef.CaptionParamsForEqu
    ''' <summary>
    ''' This property has no initializer, so it is Nothing until a caller assigns a list. Code
    ''' reading it must either check for Nothing or run only after that assignment.
    ''' </summary>
    Public Property ThesisTemplateSetups As List(Of ModTypeDef.TemplateSetup)
    ''' <summary>
    ''' Like ThesisTemplateSetups, this is Nothing until assigned, so reading its Count or items
    ''' before then throws NullReferenceException.
    ''' </summary>
    Public Property PlanetWheelSetups As List(Of ModTypeDef.PlanetWheelSetup)
    ''' <summary>
    ''' This is a plain Integer that stays 0 until assigned. Read as ARGB through Color.FromArgb, 0
    ''' has alpha 0 and gives fully transparent black, not a visible colour.
    ''' </summary>
    Public Property CmsColor As Integer
    ''' <summary>
    ''' This Integer also stays 0 until a caller sets it, so it carries the same transparent value
    ''' that CmsColor starts with.
    ''' </summary>
    Public Property SetupFormColor As Integer

    ''' <summary>
    ''' The figure label combo lists both figure labels in entry order, so its index is
    ''' CapParsForFigCur.
    ''' </summary>
    Private Sub LoadItemsForFigCapLblCombo()
        ' Add appends and the loader never clears the combo, so call it once on an empty combo.
        ' Example: an empty combo becomes {CapParsForFig(0).lbl, CapParsForFig(1).lbl}, and
        ' CapParsForFigCur = 1 then selects index 1, the second label. If one item were already
        ' present, entry 0 would land at index 1 and every index would be off by one. A second
        ' call would list both labels twice.
        comboFigCaptionLbl.Items.Add(CapParsForFig(0).lbl)
        ' The second label is added second, so it sits at index 1 only when the line above placed
        ' the first label at index 0.
        comboFigCaptionLbl.Items.Add(CapParsForFig(1).lbl)
    End Sub

    ''' <summary>
    ''' The same append-only rule applies to tables. The combo must start empty and the loader must
    ''' run once, so that index i means CapParsForTab(i) and matches CapParsForTabCur.
    ''' </summary>
    Private Sub LoadItemsForTabCapLblCombo()
        ' Entry 0 becomes item 0 only if the combo held nothing before this call.
        comboTabCaptionLbl.Items.Add(CapParsForTab(0).lbl)
        ' Entry 1 follows, so a two-item combo maps each index straight onto CapParsForTab.
        comboTabCaptionLbl.Items.Add(CapParsForTab(1).lbl)
    End Sub

    ''' <summary>
    ''' On an empty combo this gives comboEqCaptionLbl exactly one item, so only index 0 refers to
    ''' CapParsForEqu. Calling it again would add a duplicate label at index 1.
    ''' </summary>
    Private Sub LoadItemsForEqCapLblCombo()
        comboEqCaptionLbl.Items.Add(CapParsForEqu.lbl)
    End Sub

    ''' <summary>
    ''' Both bilingual combos list the two labels in entry order, in place of their two designer
    ''' items; the first one's index is BilinForFig.idxLbl1.
    ''' </summary>
    Private Sub LoadItemsForFigCapBilinCombos()
        ' Assigning through the Items indexer replaces an item without changing Count, so repeated
        ' calls leave the list the same size, unlike the Add-based loaders. Items 0 and 1 must
        ' already exist, or the assignment throws ArgumentOutOfRangeException. Any items after
        ' index 1 are left as they were.
        comboFigCapBilingual1.Items(0) = CapParsForFig(0).lbl
        comboFigCapBilingual1.Items(1) = CapParsForFig(1).lbl
        ' The second combo gets the identical list. Example: BilinForFig.idxLbl1 = 1 selects
        ' CapParsForFig(1) in the first combo, and index 0 in the second combo selects
        ' CapParsForFig(0).
        comboFigCapBilingual2.Items(0) = CapParsForFig(0).lbl
        comboFigCapBilingual2.Items(1) = CapParsForFig(1).lbl
    End Sub

    ''' <summary>
    ''' This is the table version of the bilingual loader. It has the same precondition of two
    ''' existing items per combo, and afterwards index i names CapParsForTab(i) in both combos.
    ''' </summary>
    Private Sub LoadItemsForTabCapBilinCombos()
        comboTabCapBilingual1.Items(0) = CapParsForTab(0).lbl
        comboTabCapBilingual1.Items(1) = CapParsForTab(1).lbl
        ' Filling the second table combo the same way keeps its indexes interchangeable with
        ' comboTabCapBilingual1's.
        comboTabCapBilingual2.Items(0) = CapParsForTab(0).lbl
        comboTabCapBilingual2.Items(1) = CapParsForTab(1).lbl
    End Sub

End Class
