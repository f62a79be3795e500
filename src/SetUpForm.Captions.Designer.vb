Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        Me.grpCaptions.Controls.Add(Me.lblExp12)
        Me.grpCaptions.Controls.Add(Me.chkChapNumLegal)
        Me.grpCaptions.Controls.Add(Me.chkAutoCaption)
        Me.grpCaptions.Controls.Add(Me.comboTrailingChar4CapLbl)
        Me.grpCaptions.Controls.Add(Me.Label46)
        Me.grpCaptions.Controls.Add(Me.comboTrailingChars)
        Me.grpCaptions.Controls.Add(Me.Label44)
        resources.ApplyResources(Me.grpCaptions, "grpCaptions")
        Me.grpCaptions.Name = "grpCaptions"
        Me.grpCaptions.TabStop = False
        '
        'chkChapNumLegal
        '
        resources.ApplyResources(Me.chkChapNumLegal, "chkChapNumLegal")
        Me.chkChapNumLegal.Name = "chkChapNumLegal"
        Me.chkChapNumLegal.UseVisualStyleBackColor = False
        '
        'chkAutoCaption
        '
        resources.ApplyResources(Me.chkAutoCaption, "chkAutoCaption")
        Me.chkAutoCaption.Name = "chkAutoCaption"
        Me.chkAutoCaption.UseVisualStyleBackColor = False
        '
        'comboTrailingChar4CapLbl
        '
        resources.ApplyResources(Me.comboTrailingChar4CapLbl, "comboTrailingChar4CapLbl")
        Me.comboTrailingChar4CapLbl.FormattingEnabled = True
        Me.comboTrailingChar4CapLbl.Items.AddRange(New Object() {resources.GetString("comboTrailingChar4CapLbl.Items")})
        Me.comboTrailingChar4CapLbl.Name = "comboTrailingChar4CapLbl"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'comboTrailingChars
        '
        resources.ApplyResources(Me.comboTrailingChars, "comboTrailingChars")
        Me.comboTrailingChars.FormattingEnabled = True
        Me.comboTrailingChars.Items.AddRange(New Object() {resources.GetString("comboTrailingChars.Items"), resources.GetString("comboTrailingChars.Items1")})
        Me.comboTrailingChars.Name = "comboTrailingChars"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'grpFootNotes
        '
        Me.grpFootNotes.Controls.Add(Me.lblExp33)
        Me.grpFootNotes.Controls.Add(Me.nudFnSBV)
        Me.grpFootNotes.Controls.Add(Me.cboFnSBU)
        Me.grpFootNotes.Controls.Add(Me.chkFnSepIndent)
        Me.grpFootNotes.Controls.Add(Me.chkFnIndent)
        Me.grpFootNotes.Controls.Add(Me.cboNumberRule)
        Me.grpFootNotes.Controls.Add(Me.cboNumberStyle)
        Me.grpFootNotes.Controls.Add(Me.Label78)
        Me.grpFootNotes.Controls.Add(Me.Label77)
        Me.grpFootNotes.Controls.Add(Me.Label75)
        resources.ApplyResources(Me.grpFootNotes, "grpFootNotes")
        Me.grpFootNotes.Name = "grpFootNotes"
        Me.grpFootNotes.TabStop = False
        '
        'nudFnSBV
        '
        Me.nudFnSBV.DecimalPlaces = 2
        resources.ApplyResources(Me.nudFnSBV, "nudFnSBV")
        Me.nudFnSBV.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudFnSBV.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudFnSBV.Name = "nudFnSBV"
        '
        'cboFnSBU
        '
        Me.cboFnSBU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFnSBU, "cboFnSBU")
        Me.cboFnSBU.FormattingEnabled = True
        Me.cboFnSBU.Items.AddRange(New Object() {resources.GetString("cboFnSBU.Items"), resources.GetString("cboFnSBU.Items1"), resources.GetString("cboFnSBU.Items2"), resources.GetString("cboFnSBU.Items3"), resources.GetString("cboFnSBU.Items4"), resources.GetString("cboFnSBU.Items5")})
        Me.cboFnSBU.Name = "cboFnSBU"
        '
        'chkFnSepIndent
        '
        resources.ApplyResources(Me.chkFnSepIndent, "chkFnSepIndent")
        Me.chkFnSepIndent.Name = "chkFnSepIndent"
        Me.chkFnSepIndent.UseVisualStyleBackColor = True
        '
        'chkFnIndent
        '
        resources.ApplyResources(Me.chkFnIndent, "chkFnIndent")
        Me.chkFnIndent.Name = "chkFnIndent"
        Me.chkFnIndent.UseVisualStyleBackColor = True
        '
        'cboNumberRule
        '
        Me.cboNumberRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumberRule.DropDownWidth = 142
        resources.ApplyResources(Me.cboNumberRule, "cboNumberRule")
        Me.cboNumberRule.FormattingEnabled = True
        Me.cboNumberRule.Items.AddRange(New Object() {resources.GetString("cboNumberRule.Items"), resources.GetString("cboNumberRule.Items1"), resources.GetString("cboNumberRule.Items2")})
        Me.cboNumberRule.Name = "cboNumberRule"
        '
        'cboNumberStyle
        '
        resources.ApplyResources(Me.cboNumberStyle, "cboNumberStyle")
        Me.cboNumberStyle.FormattingEnabled = True
        Me.cboNumberStyle.Items.AddRange(New Object() {resources.GetString("cboNumberStyle.Items"), resources.GetString("cboNumberStyle.Items1"), resources.GetString("cboNumberStyle.Items2"), resources.GetString("cboNumberStyle.Items3"), resources.GetString("cboNumberStyle.Items4"), resources.GetString("cboNumberStyle.Items5")})
        Me.cboNumberStyle.Name = "cboNumberStyle"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.Name = "Label78"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'grpCrossRefs
        '
        Me.grpCrossRefs.Controls.Add(Me.grpCaptionCR)
        Me.grpCrossRefs.Controls.Add(Me.lblExp13)
        Me.grpCrossRefs.Controls.Add(Me.chkAutoInsertRef)
        resources.ApplyResources(Me.grpCrossRefs, "grpCrossRefs")
        Me.grpCrossRefs.Name = "grpCrossRefs"
        Me.grpCrossRefs.TabStop = False
        '
        'grpCaptionCR
        '
        Me.grpCaptionCR.Controls.Add(Me.txtEquCapCRendText)
        Me.grpCaptionCR.Controls.Add(Me.txtTabCapCRendText)
        Me.grpCaptionCR.Controls.Add(Me.txtFigCapCRendText)
        Me.grpCaptionCR.Controls.Add(Me.lblExp131)
        Me.grpCaptionCR.Controls.Add(Me.txtEquCapCRheadText)
        Me.grpCaptionCR.Controls.Add(Me.txtTabCapCRheadText)
        Me.grpCaptionCR.Controls.Add(Me.txtFigCapCRheadText)
        Me.grpCaptionCR.Controls.Add(Me.comboFormatSettings)
        Me.grpCaptionCR.Controls.Add(Me.Label56)
        Me.grpCaptionCR.Controls.Add(Me.Label50)
        Me.grpCaptionCR.Controls.Add(Me.Label40)
        Me.grpCaptionCR.Controls.Add(Me.Label47)
        resources.ApplyResources(Me.grpCaptionCR, "grpCaptionCR")
        Me.grpCaptionCR.Name = "grpCaptionCR"
        Me.grpCaptionCR.TabStop = False
        '
        'comboFormatSettings
        '
        Me.comboFormatSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFormatSettings.DropDownWidth = 260
        resources.ApplyResources(Me.comboFormatSettings, "comboFormatSettings")
        Me.comboFormatSettings.FormattingEnabled = True
        Me.comboFormatSettings.Items.AddRange(New Object() {resources.GetString("comboFormatSettings.Items"), resources.GetString("comboFormatSettings.Items1"), resources.GetString("comboFormatSettings.Items2"), resources.GetString("comboFormatSettings.Items3")})
        Me.comboFormatSettings.Name = "comboFormatSettings"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'chkAutoInsertRef
        '
        resources.ApplyResources(Me.chkAutoInsertRef, "chkAutoInsertRef")
        Me.chkAutoInsertRef.Name = "chkAutoInsertRef"
        Me.chkAutoInsertRef.UseVisualStyleBackColor = False
        '
        'grpRefs
        '
        Me.grpRefs.Controls.Add(Me.chkAutoPopRefTypeOptions)
        Me.grpRefs.Controls.Add(Me.chkAutoMergeConsecRefs)
        Me.grpRefs.Controls.Add(Me.lblExp14)
        Me.grpRefs.Controls.Add(Me.GroupBox16)
        Me.grpRefs.Controls.Add(Me.GroupBox15)
        resources.ApplyResources(Me.grpRefs, "grpRefs")
        Me.grpRefs.Name = "grpRefs"
        Me.grpRefs.TabStop = False
        '
        'chkAutoPopRefTypeOptions
        '
        resources.ApplyResources(Me.chkAutoPopRefTypeOptions, "chkAutoPopRefTypeOptions")
        Me.chkAutoPopRefTypeOptions.Name = "chkAutoPopRefTypeOptions"
        Me.ToolTip1.SetToolTip(Me.chkAutoPopRefTypeOptions, resources.GetString("chkAutoPopRefTypeOptions.ToolTip"))
        Me.chkAutoPopRefTypeOptions.UseVisualStyleBackColor = True
        '
        'chkAutoMergeConsecRefs
        '
        resources.ApplyResources(Me.chkAutoMergeConsecRefs, "chkAutoMergeConsecRefs")
        Me.chkAutoMergeConsecRefs.Name = "chkAutoMergeConsecRefs"
        Me.ToolTip1.SetToolTip(Me.chkAutoMergeConsecRefs, resources.GetString("chkAutoMergeConsecRefs.ToolTip"))
        Me.chkAutoMergeConsecRefs.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.radioRefListPara)
        Me.GroupBox16.Controls.Add(Me.radioRefEndNote)
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        '
        'radioRefListPara
        '
        resources.ApplyResources(Me.radioRefListPara, "radioRefListPara")
        Me.radioRefListPara.Name = "radioRefListPara"
        Me.radioRefListPara.TabStop = True
        Me.radioRefListPara.UseVisualStyleBackColor = True
        '
        'radioRefEndNote
        '
        resources.ApplyResources(Me.radioRefEndNote, "radioRefEndNote")
        Me.radioRefEndNote.Name = "radioRefEndNote"
        Me.radioRefEndNote.TabStop = True
        Me.radioRefEndNote.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.radioRefStyleNormal)
        Me.GroupBox15.Controls.Add(Me.Label7)
        Me.GroupBox15.Controls.Add(Me.radioRefStyleSuperScript)
        Me.GroupBox15.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        '
        'radioRefStyleNormal
        '
        resources.ApplyResources(Me.radioRefStyleNormal, "radioRefStyleNormal")
        Me.radioRefStyleNormal.Name = "radioRefStyleNormal"
        Me.radioRefStyleNormal.TabStop = True
        Me.radioRefStyleNormal.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'radioRefStyleSuperScript
        '
        resources.ApplyResources(Me.radioRefStyleSuperScript, "radioRefStyleSuperScript")
        Me.radioRefStyleSuperScript.Name = "radioRefStyleSuperScript"
        Me.radioRefStyleSuperScript.TabStop = True
        Me.radioRefStyleSuperScript.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.FlowLayoutPanel1)
        Me.GroupBox4.Controls.Add(Me.lblExp1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.grpFigCap)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpTabCap)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpEquCap)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'grpFigCap
        '
        Me.grpFigCap.Controls.Add(Me.chkFigCaptionFontItalic)
        Me.grpFigCap.Controls.Add(Me.chkFigCaptionFontBold)
        Me.grpFigCap.Controls.Add(Me.lblExp21)
        Me.grpFigCap.Controls.Add(Me.btnApplyForFigCap)
        Me.grpFigCap.Controls.Add(Me.btnFigCapChgLblName)
        Me.grpFigCap.Controls.Add(Me.chkFigCapBilingual)
        Me.grpFigCap.Controls.Add(Me.pnlBilingualFigCap)
        Me.grpFigCap.Controls.Add(Me.Label23)
        Me.grpFigCap.Controls.Add(Me.Label20)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionFontSize)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionLbl)
        Me.grpFigCap.Controls.Add(Me.chkFigCapNotInclLbl)
        Me.grpFigCap.Controls.Add(Me.Label21)
        Me.grpFigCap.Controls.Add(Me.Label26)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionFontName)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionLvl)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionLoc)
        Me.grpFigCap.Controls.Add(Me.comboFigCaptionSep)
        Me.grpFigCap.Controls.Add(Me.Label32)
        Me.grpFigCap.Controls.Add(Me.Label31)
        resources.ApplyResources(Me.grpFigCap, "grpFigCap")
        Me.grpFigCap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpFigCap.Name = "grpFigCap"
        Me.grpFigCap.TabStop = False
        '
        'chkFigCaptionFontItalic
        '
        resources.ApplyResources(Me.chkFigCaptionFontItalic, "chkFigCaptionFontItalic")
        Me.chkFigCaptionFontItalic.Checked = True
        Me.chkFigCaptionFontItalic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFigCaptionFontItalic.Name = "chkFigCaptionFontItalic"
        Me.chkFigCaptionFontItalic.UseVisualStyleBackColor = True
        '
        'chkFigCaptionFontBold
        '
        resources.ApplyResources(Me.chkFigCaptionFontBold, "chkFigCaptionFontBold")
        Me.chkFigCaptionFontBold.Checked = True
        Me.chkFigCaptionFontBold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFigCaptionFontBold.Name = "chkFigCaptionFontBold"
        Me.chkFigCaptionFontBold.UseVisualStyleBackColor = True
        '
        'btnApplyForFigCap
        '
        resources.ApplyResources(Me.btnApplyForFigCap, "btnApplyForFigCap")
        Me.btnApplyForFigCap.Name = "btnApplyForFigCap"
        Me.btnApplyForFigCap.UseVisualStyleBackColor = True
        '
        'btnFigCapChgLblName
        '
        resources.ApplyResources(Me.btnFigCapChgLblName, "btnFigCapChgLblName")
        Me.btnFigCapChgLblName.Name = "btnFigCapChgLblName"
        Me.btnFigCapChgLblName.UseVisualStyleBackColor = True
        '
        'chkFigCapBilingual
        '
        resources.ApplyResources(Me.chkFigCapBilingual, "chkFigCapBilingual")
        Me.chkFigCapBilingual.Name = "chkFigCapBilingual"
        Me.chkFigCapBilingual.UseVisualStyleBackColor = False
        '
        'pnlBilingualFigCap
        '
        Me.pnlBilingualFigCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBilingualFigCap.Controls.Add(Me.Label14)
        Me.pnlBilingualFigCap.Controls.Add(Me.Label15)
        Me.pnlBilingualFigCap.Controls.Add(Me.comboFigCapBilingual1)
        Me.pnlBilingualFigCap.Controls.Add(Me.comboFigCapBilingual2)
        resources.ApplyResources(Me.pnlBilingualFigCap, "pnlBilingualFigCap")
        Me.pnlBilingualFigCap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBilingualFigCap.Name = "pnlBilingualFigCap"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'comboFigCapBilingual1
        '
        Me.comboFigCapBilingual1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCapBilingual1.DropDownWidth = 72
        resources.ApplyResources(Me.comboFigCapBilingual1, "comboFigCapBilingual1")
        Me.comboFigCapBilingual1.FormattingEnabled = True
        Me.comboFigCapBilingual1.Items.AddRange(New Object() {resources.GetString("comboFigCapBilingual1.Items"), resources.GetString("comboFigCapBilingual1.Items1")})
        Me.comboFigCapBilingual1.Name = "comboFigCapBilingual1"
        '
        'comboFigCapBilingual2
        '
        Me.comboFigCapBilingual2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCapBilingual2.DropDownWidth = 72
        resources.ApplyResources(Me.comboFigCapBilingual2, "comboFigCapBilingual2")
        Me.comboFigCapBilingual2.FormattingEnabled = True
        Me.comboFigCapBilingual2.Items.AddRange(New Object() {resources.GetString("comboFigCapBilingual2.Items"), resources.GetString("comboFigCapBilingual2.Items1")})
        Me.comboFigCapBilingual2.Name = "comboFigCapBilingual2"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'comboFigCaptionFontSize
        '
        resources.ApplyResources(Me.comboFigCaptionFontSize, "comboFigCaptionFontSize")
        Me.comboFigCaptionFontSize.FormattingEnabled = True
        Me.comboFigCaptionFontSize.Name = "comboFigCaptionFontSize"
        '
        'comboFigCaptionLbl
        '
        Me.comboFigCaptionLbl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionLbl.DropDownWidth = 72
        resources.ApplyResources(Me.comboFigCaptionLbl, "comboFigCaptionLbl")
        Me.comboFigCaptionLbl.FormattingEnabled = True
        Me.comboFigCaptionLbl.Name = "comboFigCaptionLbl"
        '
        'chkFigCapNotInclLbl
        '
        resources.ApplyResources(Me.chkFigCapNotInclLbl, "chkFigCapNotInclLbl")
        Me.chkFigCapNotInclLbl.Name = "chkFigCapNotInclLbl"
        Me.chkFigCapNotInclLbl.UseVisualStyleBackColor = True
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'comboFigCaptionFontName
        '
        Me.comboFigCaptionFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboFigCaptionFontName, "comboFigCaptionFontName")
        Me.comboFigCaptionFontName.FormattingEnabled = True
        Me.comboFigCaptionFontName.Name = "comboFigCaptionFontName"
        '
        'comboFigCaptionLvl
        '
        Me.comboFigCaptionLvl.BackColor = System.Drawing.SystemColors.Window
        Me.comboFigCaptionLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionLvl.DropDownWidth = 142
        resources.ApplyResources(Me.comboFigCaptionLvl, "comboFigCaptionLvl")
        Me.comboFigCaptionLvl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboFigCaptionLvl.FormattingEnabled = True
        Me.comboFigCaptionLvl.Items.AddRange(New Object() {resources.GetString("comboFigCaptionLvl.Items"), resources.GetString("comboFigCaptionLvl.Items1"), resources.GetString("comboFigCaptionLvl.Items2"), resources.GetString("comboFigCaptionLvl.Items3"), resources.GetString("comboFigCaptionLvl.Items4"), resources.GetString("comboFigCaptionLvl.Items5"), resources.GetString("comboFigCaptionLvl.Items6"), resources.GetString("comboFigCaptionLvl.Items7"), resources.GetString("comboFigCaptionLvl.Items8"), resources.GetString("comboFigCaptionLvl.Items9")})
        Me.comboFigCaptionLvl.Name = "comboFigCaptionLvl"
        '
        'comboFigCaptionLoc
        '
        Me.comboFigCaptionLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionLoc.DropDownWidth = 142
        resources.ApplyResources(Me.comboFigCaptionLoc, "comboFigCaptionLoc")
        Me.comboFigCaptionLoc.FormattingEnabled = True
        Me.comboFigCaptionLoc.Items.AddRange(New Object() {resources.GetString("comboFigCaptionLoc.Items"), resources.GetString("comboFigCaptionLoc.Items1")})
        Me.comboFigCaptionLoc.Name = "comboFigCaptionLoc"
        '
        'comboFigCaptionSep
        '
        Me.comboFigCaptionSep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFigCaptionSep.DropDownWidth = 142
        resources.ApplyResources(Me.comboFigCaptionSep, "comboFigCaptionSep")
        Me.comboFigCaptionSep.FormattingEnabled = True
        Me.comboFigCaptionSep.Items.AddRange(New Object() {resources.GetString("comboFigCaptionSep.Items"), resources.GetString("comboFigCaptionSep.Items1"), resources.GetString("comboFigCaptionSep.Items2"), resources.GetString("comboFigCaptionSep.Items3"), resources.GetString("comboFigCaptionSep.Items4")})
        Me.comboFigCaptionSep.Name = "comboFigCaptionSep"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'grpTabCap
        '
        Me.grpTabCap.Controls.Add(Me.chkTabCaptionFontItalic)
        Me.grpTabCap.Controls.Add(Me.chkTabCaptionFontBold)
        Me.grpTabCap.Controls.Add(Me.lblExp31)
        Me.grpTabCap.Controls.Add(Me.chkTabCapBilingual)
        Me.grpTabCap.Controls.Add(Me.btnApplyForTabCap)
        Me.grpTabCap.Controls.Add(Me.btnTabCapChgLblName)
        Me.grpTabCap.Controls.Add(Me.pnlBilingualTabCap)
        Me.grpTabCap.Controls.Add(Me.Label27)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionLoc)
        Me.grpTabCap.Controls.Add(Me.Label34)
        Me.grpTabCap.Controls.Add(Me.Label2)
        Me.grpTabCap.Controls.Add(Me.chkTabCapNotInclLbl)
        Me.grpTabCap.Controls.Add(Me.Label24)
        Me.grpTabCap.Controls.Add(Me.Label33)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionLbl)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionFontSize)
        Me.grpTabCap.Controls.Add(Me.Label3)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionLvl)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionFontName)
        Me.grpTabCap.Controls.Add(Me.comboTabCaptionSep)
        resources.ApplyResources(Me.grpTabCap, "grpTabCap")
        Me.grpTabCap.Name = "grpTabCap"
        Me.grpTabCap.TabStop = False
        '
        'chkTabCaptionFontItalic
        '
        resources.ApplyResources(Me.chkTabCaptionFontItalic, "chkTabCaptionFontItalic")
        Me.chkTabCaptionFontItalic.Checked = True
        Me.chkTabCaptionFontItalic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTabCaptionFontItalic.Name = "chkTabCaptionFontItalic"
        Me.chkTabCaptionFontItalic.UseVisualStyleBackColor = True
        '
        'chkTabCaptionFontBold
        '
        resources.ApplyResources(Me.chkTabCaptionFontBold, "chkTabCaptionFontBold")
        Me.chkTabCaptionFontBold.Checked = True
        Me.chkTabCaptionFontBold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTabCaptionFontBold.Name = "chkTabCaptionFontBold"
        Me.chkTabCaptionFontBold.UseVisualStyleBackColor = True
        '
        'chkTabCapBilingual
        '
        resources.ApplyResources(Me.chkTabCapBilingual, "chkTabCapBilingual")
        Me.chkTabCapBilingual.Name = "chkTabCapBilingual"
        Me.chkTabCapBilingual.UseVisualStyleBackColor = False
        '
        'btnApplyForTabCap
        '
        resources.ApplyResources(Me.btnApplyForTabCap, "btnApplyForTabCap")
        Me.btnApplyForTabCap.Name = "btnApplyForTabCap"
        Me.btnApplyForTabCap.UseVisualStyleBackColor = True
        '
        'btnTabCapChgLblName
        '
        resources.ApplyResources(Me.btnTabCapChgLblName, "btnTabCapChgLblName")
        Me.btnTabCapChgLblName.Name = "btnTabCapChgLblName"
        Me.btnTabCapChgLblName.UseVisualStyleBackColor = True
        '
        'pnlBilingualTabCap
        '
        Me.pnlBilingualTabCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBilingualTabCap.Controls.Add(Me.Label16)
        Me.pnlBilingualTabCap.Controls.Add(Me.Label17)
        Me.pnlBilingualTabCap.Controls.Add(Me.comboTabCapBilingual1)
        Me.pnlBilingualTabCap.Controls.Add(Me.comboTabCapBilingual2)
        resources.ApplyResources(Me.pnlBilingualTabCap, "pnlBilingualTabCap")
        Me.pnlBilingualTabCap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBilingualTabCap.Name = "pnlBilingualTabCap"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'comboTabCapBilingual1
        '
        Me.comboTabCapBilingual1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCapBilingual1.DropDownWidth = 72
        resources.ApplyResources(Me.comboTabCapBilingual1, "comboTabCapBilingual1")
        Me.comboTabCapBilingual1.FormattingEnabled = True
        Me.comboTabCapBilingual1.Items.AddRange(New Object() {resources.GetString("comboTabCapBilingual1.Items"), resources.GetString("comboTabCapBilingual1.Items1")})
        Me.comboTabCapBilingual1.Name = "comboTabCapBilingual1"
        '
        'comboTabCapBilingual2
        '
        Me.comboTabCapBilingual2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCapBilingual2.DropDownWidth = 72
        resources.ApplyResources(Me.comboTabCapBilingual2, "comboTabCapBilingual2")
        Me.comboTabCapBilingual2.FormattingEnabled = True
        Me.comboTabCapBilingual2.Items.AddRange(New Object() {resources.GetString("comboTabCapBilingual2.Items"), resources.GetString("comboTabCapBilingual2.Items1")})
        Me.comboTabCapBilingual2.Name = "comboTabCapBilingual2"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'comboTabCaptionLoc
        '
        Me.comboTabCaptionLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionLoc.DropDownWidth = 142
        resources.ApplyResources(Me.comboTabCaptionLoc, "comboTabCaptionLoc")
        Me.comboTabCaptionLoc.FormattingEnabled = True
        Me.comboTabCaptionLoc.Items.AddRange(New Object() {resources.GetString("comboTabCaptionLoc.Items"), resources.GetString("comboTabCaptionLoc.Items1")})
        Me.comboTabCaptionLoc.Name = "comboTabCaptionLoc"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'chkTabCapNotInclLbl
        '
        resources.ApplyResources(Me.chkTabCapNotInclLbl, "chkTabCapNotInclLbl")
        Me.chkTabCapNotInclLbl.Name = "chkTabCapNotInclLbl"
        Me.chkTabCapNotInclLbl.UseVisualStyleBackColor = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'comboTabCaptionLbl
        '
        Me.comboTabCaptionLbl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionLbl.DropDownWidth = 72
        resources.ApplyResources(Me.comboTabCaptionLbl, "comboTabCaptionLbl")
        Me.comboTabCaptionLbl.FormattingEnabled = True
        Me.comboTabCaptionLbl.Name = "comboTabCaptionLbl"
        '
        'comboTabCaptionFontSize
        '
        resources.ApplyResources(Me.comboTabCaptionFontSize, "comboTabCaptionFontSize")
        Me.comboTabCaptionFontSize.FormattingEnabled = True
        Me.comboTabCaptionFontSize.Name = "comboTabCaptionFontSize"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'comboTabCaptionLvl
        '
        Me.comboTabCaptionLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionLvl.DropDownWidth = 142
        resources.ApplyResources(Me.comboTabCaptionLvl, "comboTabCaptionLvl")
        Me.comboTabCaptionLvl.FormattingEnabled = True
        Me.comboTabCaptionLvl.Items.AddRange(New Object() {resources.GetString("comboTabCaptionLvl.Items"), resources.GetString("comboTabCaptionLvl.Items1"), resources.GetString("comboTabCaptionLvl.Items2"), resources.GetString("comboTabCaptionLvl.Items3"), resources.GetString("comboTabCaptionLvl.Items4"), resources.GetString("comboTabCaptionLvl.Items5"), resources.GetString("comboTabCaptionLvl.Items6"), resources.GetString("comboTabCaptionLvl.Items7"), resources.GetString("comboTabCaptionLvl.Items8"), resources.GetString("comboTabCaptionLvl.Items9")})
        Me.comboTabCaptionLvl.Name = "comboTabCaptionLvl"
        '
        'comboTabCaptionFontName
        '
        Me.comboTabCaptionFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboTabCaptionFontName, "comboTabCaptionFontName")
        Me.comboTabCaptionFontName.FormattingEnabled = True
        Me.comboTabCaptionFontName.Name = "comboTabCaptionFontName"
        '
        'comboTabCaptionSep
        '
        Me.comboTabCaptionSep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTabCaptionSep.DropDownWidth = 142
        resources.ApplyResources(Me.comboTabCaptionSep, "comboTabCaptionSep")
        Me.comboTabCaptionSep.FormattingEnabled = True
        Me.comboTabCaptionSep.Items.AddRange(New Object() {resources.GetString("comboTabCaptionSep.Items"), resources.GetString("comboTabCaptionSep.Items1"), resources.GetString("comboTabCaptionSep.Items2"), resources.GetString("comboTabCaptionSep.Items3"), resources.GetString("comboTabCaptionSep.Items4")})
        Me.comboTabCaptionSep.Name = "comboTabCaptionSep"
        '
        'grpEquCap
        '
        Me.grpEquCap.Controls.Add(Me.chkEqCaptionFontItalic)
        Me.grpEquCap.Controls.Add(Me.chkEqCaptionFontBold)
        Me.grpEquCap.Controls.Add(Me.lblExp11)
        Me.grpEquCap.Controls.Add(Me.btnApplyForEqCap)
        Me.grpEquCap.Controls.Add(Me.btnEquCapChgLblName)
        Me.grpEquCap.Controls.Add(Me.Label38)
        Me.grpEquCap.Controls.Add(Me.Label37)
        Me.grpEquCap.Controls.Add(Me.Label28)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionRModi)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionLModi)
        Me.grpEquCap.Controls.Add(Me.chkEquCapNotInclLbl)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionLoc)
        Me.grpEquCap.Controls.Add(Me.Label36)
        Me.grpEquCap.Controls.Add(Me.Label25)
        Me.grpEquCap.Controls.Add(Me.Label5)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionLbl)
        Me.grpEquCap.Controls.Add(Me.Label35)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionLvl)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionSep)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionFontName)
        Me.grpEquCap.Controls.Add(Me.Label4)
        Me.grpEquCap.Controls.Add(Me.comboEqCaptionFontSize)
        resources.ApplyResources(Me.grpEquCap, "grpEquCap")
        Me.grpEquCap.Name = "grpEquCap"
        Me.grpEquCap.TabStop = False
        '
        'chkEqCaptionFontItalic
        '
        resources.ApplyResources(Me.chkEqCaptionFontItalic, "chkEqCaptionFontItalic")
        Me.chkEqCaptionFontItalic.Checked = True
        Me.chkEqCaptionFontItalic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEqCaptionFontItalic.Name = "chkEqCaptionFontItalic"
        Me.chkEqCaptionFontItalic.UseVisualStyleBackColor = True
        '
        'chkEqCaptionFontBold
        '
        resources.ApplyResources(Me.chkEqCaptionFontBold, "chkEqCaptionFontBold")
        Me.chkEqCaptionFontBold.Checked = True
        Me.chkEqCaptionFontBold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEqCaptionFontBold.Name = "chkEqCaptionFontBold"
        Me.chkEqCaptionFontBold.UseVisualStyleBackColor = True
        '
        'btnApplyForEqCap
        '
        resources.ApplyResources(Me.btnApplyForEqCap, "btnApplyForEqCap")
        Me.btnApplyForEqCap.Name = "btnApplyForEqCap"
        Me.btnApplyForEqCap.UseVisualStyleBackColor = True
        '
        'btnEquCapChgLblName
        '
        resources.ApplyResources(Me.btnEquCapChgLblName, "btnEquCapChgLblName")
        Me.btnEquCapChgLblName.Name = "btnEquCapChgLblName"
        Me.btnEquCapChgLblName.UseVisualStyleBackColor = True
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'comboEqCaptionRModi
        '
        Me.comboEqCaptionRModi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionRModi.DropDownWidth = 72
        resources.ApplyResources(Me.comboEqCaptionRModi, "comboEqCaptionRModi")
        Me.comboEqCaptionRModi.FormattingEnabled = True
        Me.comboEqCaptionRModi.Items.AddRange(New Object() {resources.GetString("comboEqCaptionRModi.Items"), resources.GetString("comboEqCaptionRModi.Items1"), resources.GetString("comboEqCaptionRModi.Items2"), resources.GetString("comboEqCaptionRModi.Items3"), resources.GetString("comboEqCaptionRModi.Items4")})
        Me.comboEqCaptionRModi.Name = "comboEqCaptionRModi"
        '
        'comboEqCaptionLModi
        '
        Me.comboEqCaptionLModi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionLModi.DropDownWidth = 72
        resources.ApplyResources(Me.comboEqCaptionLModi, "comboEqCaptionLModi")
        Me.comboEqCaptionLModi.FormattingEnabled = True
        Me.comboEqCaptionLModi.Items.AddRange(New Object() {resources.GetString("comboEqCaptionLModi.Items"), resources.GetString("comboEqCaptionLModi.Items1"), resources.GetString("comboEqCaptionLModi.Items2"), resources.GetString("comboEqCaptionLModi.Items3"), resources.GetString("comboEqCaptionLModi.Items4")})
        Me.comboEqCaptionLModi.Name = "comboEqCaptionLModi"
        '
        'chkEquCapNotInclLbl
        '
        resources.ApplyResources(Me.chkEquCapNotInclLbl, "chkEquCapNotInclLbl")
        Me.chkEquCapNotInclLbl.Name = "chkEquCapNotInclLbl"
        Me.chkEquCapNotInclLbl.UseVisualStyleBackColor = True
        '
        'comboEqCaptionLoc
        '
        Me.comboEqCaptionLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionLoc.DropDownWidth = 142
        resources.ApplyResources(Me.comboEqCaptionLoc, "comboEqCaptionLoc")
        Me.comboEqCaptionLoc.FormattingEnabled = True
        Me.comboEqCaptionLoc.Items.AddRange(New Object() {resources.GetString("comboEqCaptionLoc.Items"), resources.GetString("comboEqCaptionLoc.Items1")})
        Me.comboEqCaptionLoc.Name = "comboEqCaptionLoc"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'comboEqCaptionLbl
        '
        Me.comboEqCaptionLbl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionLbl.DropDownWidth = 72
        resources.ApplyResources(Me.comboEqCaptionLbl, "comboEqCaptionLbl")
        Me.comboEqCaptionLbl.FormattingEnabled = True
        Me.comboEqCaptionLbl.Name = "comboEqCaptionLbl"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'comboEqCaptionLvl
        '
        Me.comboEqCaptionLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionLvl.DropDownWidth = 142
        resources.ApplyResources(Me.comboEqCaptionLvl, "comboEqCaptionLvl")
        Me.comboEqCaptionLvl.FormattingEnabled = True
        Me.comboEqCaptionLvl.Items.AddRange(New Object() {resources.GetString("comboEqCaptionLvl.Items"), resources.GetString("comboEqCaptionLvl.Items1"), resources.GetString("comboEqCaptionLvl.Items2"), resources.GetString("comboEqCaptionLvl.Items3"), resources.GetString("comboEqCaptionLvl.Items4"), resources.GetString("comboEqCaptionLvl.Items5"), resources.GetString("comboEqCaptionLvl.Items6"), resources.GetString("comboEqCaptionLvl.Items7"), resources.GetString("comboEqCaptionLvl.Items8"), resources.GetString("comboEqCaptionLvl.Items9")})
        Me.comboEqCaptionLvl.Name = "comboEqCaptionLvl"
        '
        'comboEqCaptionSep
        '
        Me.comboEqCaptionSep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionSep.DropDownWidth = 142
        resources.ApplyResources(Me.comboEqCaptionSep, "comboEqCaptionSep")
        Me.comboEqCaptionSep.FormattingEnabled = True
        Me.comboEqCaptionSep.Items.AddRange(New Object() {resources.GetString("comboEqCaptionSep.Items"), resources.GetString("comboEqCaptionSep.Items1"), resources.GetString("comboEqCaptionSep.Items2"), resources.GetString("comboEqCaptionSep.Items3"), resources.GetString("comboEqCaptionSep.Items4")})
        Me.comboEqCaptionSep.Name = "comboEqCaptionSep"
        '
        'comboEqCaptionFontName
        '
        Me.comboEqCaptionFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEqCaptionFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboEqCaptionFontName, "comboEqCaptionFontName")
        Me.comboEqCaptionFontName.FormattingEnabled = True
        Me.comboEqCaptionFontName.Name = "comboEqCaptionFontName"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'comboEqCaptionFontSize
        '
        resources.ApplyResources(Me.comboEqCaptionFontSize, "comboEqCaptionFontSize")
        Me.comboEqCaptionFontSize.FormattingEnabled = True
        Me.comboEqCaptionFontSize.Name = "comboEqCaptionFontSize"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.pnl4TabPage2)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Tag = "1"
        '
        'pnl4TabPage2
        '
        resources.ApplyResources(Me.pnl4TabPage2, "pnl4TabPage2")
        Me.pnl4TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.pnl4TabPage2.Controls.Add(Me.btnLoadStyles)
        Me.pnl4TabPage2.Controls.Add(Me.GroupBox10)
        Me.pnl4TabPage2.Controls.Add(Me.GroupBox9)
        Me.pnl4TabPage2.Controls.Add(Me.GroupBox1)
        Me.pnl4TabPage2.Name = "pnl4TabPage2"
        '
        'btnLoadStyles
        '
        resources.ApplyResources(Me.btnLoadStyles, "btnLoadStyles")
        Me.btnLoadStyles.Name = "btnLoadStyles"
        Me.btnLoadStyles.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Controls.Add(Me.lblExp5)
        Me.GroupBox10.Controls.Add(Me.FlowLayoutPanel5)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'FlowLayoutPanel5
        '
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.Controls.Add(Me.grpNormal)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpPageMargin)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpPageLayout)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpPageNum)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpTemplateComponents)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpChapSec)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpRefsList)
        Me.FlowLayoutPanel5.Controls.Add(Me.grpAppendixHead)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        '
        'grpNormal
        '
        Me.grpNormal.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpNormal.Controls.Add(Me.lblNormal)
        Me.grpNormal.Controls.Add(Me.Label69)
        Me.grpNormal.Controls.Add(Me.Label70)
        Me.grpNormal.Controls.Add(Me.Label71)
        Me.grpNormal.Controls.Add(Me.Label72)
        Me.grpNormal.Controls.Add(Me.Label73)
        Me.grpNormal.Controls.Add(Me.lblExp51)
        Me.grpNormal.Controls.Add(Me.comboNormalLineSpacingUnit)
        Me.grpNormal.Controls.Add(Me.nudNormalLineSpacingValue)
        Me.grpNormal.Controls.Add(Me.nudNormalSpaceAfterValue)
        Me.grpNormal.Controls.Add(Me.nudNormalSpaceBeforeValue)
        Me.grpNormal.Controls.Add(Me.comboNormalSpaceAfterUnit)
        Me.grpNormal.Controls.Add(Me.comboNormalSpaceBeforeUnit)
        Me.grpNormal.Controls.Add(Me.comboNormalFontSize)
        Me.grpNormal.Controls.Add(Me.comboNormalStyleName)
        Me.grpNormal.Controls.Add(Me.comboNormalFontName)
        resources.ApplyResources(Me.grpNormal, "grpNormal")
        Me.grpNormal.Name = "grpNormal"
        Me.grpNormal.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLoadStyleInfo, Me.tsmiUnloadStyleInfo})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'tsmiLoadStyleInfo
        '
        Me.tsmiLoadStyleInfo.Name = "tsmiLoadStyleInfo"
        resources.ApplyResources(Me.tsmiLoadStyleInfo, "tsmiLoadStyleInfo")
        '
        'tsmiUnloadStyleInfo
        '
        Me.tsmiUnloadStyleInfo.Name = "tsmiUnloadStyleInfo"
        resources.ApplyResources(Me.tsmiUnloadStyleInfo, "tsmiUnloadStyleInfo")
        '
        'lblNormal
        '
        resources.ApplyResources(Me.lblNormal, "lblNormal")
        Me.lblNormal.Name = "lblNormal"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        '
        'comboNormalLineSpacingUnit
        '
        Me.comboNormalLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboNormalLineSpacingUnit, "comboNormalLineSpacingUnit")
        Me.comboNormalLineSpacingUnit.FormattingEnabled = True
        Me.comboNormalLineSpacingUnit.Name = "comboNormalLineSpacingUnit"
        '
        'nudNormalLineSpacingValue
        '
        Me.nudNormalLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudNormalLineSpacingValue, "nudNormalLineSpacingValue")
        Me.nudNormalLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudNormalLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudNormalLineSpacingValue.Name = "nudNormalLineSpacingValue"
        Me.nudNormalLineSpacingValue.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'nudNormalSpaceAfterValue
        '
        Me.nudNormalSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudNormalSpaceAfterValue, "nudNormalSpaceAfterValue")
        Me.nudNormalSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudNormalSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudNormalSpaceAfterValue.Name = "nudNormalSpaceAfterValue"
        '
        'nudNormalSpaceBeforeValue
        '
        Me.nudNormalSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudNormalSpaceBeforeValue, "nudNormalSpaceBeforeValue")
        Me.nudNormalSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudNormalSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudNormalSpaceBeforeValue.Name = "nudNormalSpaceBeforeValue"
        '
        'comboNormalSpaceAfterUnit
        '
        Me.comboNormalSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboNormalSpaceAfterUnit, "comboNormalSpaceAfterUnit")
        Me.comboNormalSpaceAfterUnit.FormattingEnabled = True
        Me.comboNormalSpaceAfterUnit.Name = "comboNormalSpaceAfterUnit"
        '
        'comboNormalSpaceBeforeUnit
        '
        Me.comboNormalSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboNormalSpaceBeforeUnit, "comboNormalSpaceBeforeUnit")
        Me.comboNormalSpaceBeforeUnit.FormattingEnabled = True
        Me.comboNormalSpaceBeforeUnit.Name = "comboNormalSpaceBeforeUnit"
        '
        'comboNormalFontSize
        '
        resources.ApplyResources(Me.comboNormalFontSize, "comboNormalFontSize")
        Me.comboNormalFontSize.FormattingEnabled = True
        Me.comboNormalFontSize.Name = "comboNormalFontSize"
        '
        'comboNormalStyleName
        '
        Me.comboNormalStyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboNormalStyleName, "comboNormalStyleName")
        Me.comboNormalStyleName.FormattingEnabled = True
        Me.comboNormalStyleName.Name = "comboNormalStyleName"
        '
        'comboNormalFontName
        '
        Me.comboNormalFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboNormalFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboNormalFontName, "comboNormalFontName")
        Me.comboNormalFontName.FormattingEnabled = True
        Me.comboNormalFontName.Name = "comboNormalFontName"
        '
        'grpPageMargin
        '
        Me.grpPageMargin.Controls.Add(Me.lblExp53)
        Me.grpPageMargin.Controls.Add(Me.nudPageMarginRight)
        Me.grpPageMargin.Controls.Add(Me.nudPageMarginLeft)
        Me.grpPageMargin.Controls.Add(Me.nudPageMarginBottom)
        Me.grpPageMargin.Controls.Add(Me.Label22)
        Me.grpPageMargin.Controls.Add(Me.nudPageMarginTop)
        Me.grpPageMargin.Controls.Add(Me.Label19)
        Me.grpPageMargin.Controls.Add(Me.Label1)
        Me.grpPageMargin.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.grpPageMargin, "grpPageMargin")
        Me.grpPageMargin.Name = "grpPageMargin"
        Me.grpPageMargin.TabStop = False
        '
        'nudPageMarginRight
        '
        Me.nudPageMarginRight.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPageMarginRight, "nudPageMarginRight")
        Me.nudPageMarginRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPageMarginRight.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudPageMarginRight.Name = "nudPageMarginRight"
        Me.nudPageMarginRight.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudPageMarginLeft
        '
        Me.nudPageMarginLeft.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPageMarginLeft, "nudPageMarginLeft")
        Me.nudPageMarginLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPageMarginLeft.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudPageMarginLeft.Name = "nudPageMarginLeft"
        Me.nudPageMarginLeft.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'nudPageMarginBottom
        '
        Me.nudPageMarginBottom.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPageMarginBottom, "nudPageMarginBottom")
        Me.nudPageMarginBottom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPageMarginBottom.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudPageMarginBottom.Name = "nudPageMarginBottom"
        Me.nudPageMarginBottom.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'nudPageMarginTop
        '
        Me.nudPageMarginTop.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPageMarginTop, "nudPageMarginTop")
        Me.nudPageMarginTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudPageMarginTop.Maximum = New Decimal(New Integer() {5588, 0, 0, 131072})
        Me.nudPageMarginTop.Name = "nudPageMarginTop"
        Me.nudPageMarginTop.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'grpPageLayout
        '
        Me.grpPageLayout.Controls.Add(Me.lblExp52)
        Me.grpPageLayout.Controls.Add(Me.picHoriLine)
        Me.grpPageLayout.Controls.Add(Me.lblBottomHoriLineWidth)
        Me.grpPageLayout.Controls.Add(Me.lblTopHoriLineWidth)
        Me.grpPageLayout.Controls.Add(Me.comboBottomHoriLineWidth)
        Me.grpPageLayout.Controls.Add(Me.comboTopHoriLineWidth)
        Me.grpPageLayout.Controls.Add(Me.chkMirrorPage)
        Me.grpPageLayout.Controls.Add(Me.chkBottomHoriLine)
        Me.grpPageLayout.Controls.Add(Me.chkTopHoriLine)
        resources.ApplyResources(Me.grpPageLayout, "grpPageLayout")
        Me.grpPageLayout.Name = "grpPageLayout"
        Me.grpPageLayout.TabStop = False
        '
        'picHoriLine
        '
        Me.picHoriLine.Image = My.Resources.Resources.horiline_none
        resources.ApplyResources(Me.picHoriLine, "picHoriLine")
        Me.picHoriLine.Name = "picHoriLine"
        Me.picHoriLine.TabStop = False
        '
        'lblBottomHoriLineWidth
        '
        resources.ApplyResources(Me.lblBottomHoriLineWidth, "lblBottomHoriLineWidth")
        Me.lblBottomHoriLineWidth.Name = "lblBottomHoriLineWidth"
        '
        'lblTopHoriLineWidth
        '
        resources.ApplyResources(Me.lblTopHoriLineWidth, "lblTopHoriLineWidth")
        Me.lblTopHoriLineWidth.Name = "lblTopHoriLineWidth"
        '
        'comboBottomHoriLineWidth
        '
        resources.ApplyResources(Me.comboBottomHoriLineWidth, "comboBottomHoriLineWidth")
        Me.comboBottomHoriLineWidth.FormattingEnabled = True
        Me.comboBottomHoriLineWidth.Items.AddRange(New Object() {resources.GetString("comboBottomHoriLineWidth.Items"), resources.GetString("comboBottomHoriLineWidth.Items1"), resources.GetString("comboBottomHoriLineWidth.Items2"), resources.GetString("comboBottomHoriLineWidth.Items3"), resources.GetString("comboBottomHoriLineWidth.Items4"), resources.GetString("comboBottomHoriLineWidth.Items5"), resources.GetString("comboBottomHoriLineWidth.Items6"), resources.GetString("comboBottomHoriLineWidth.Items7"), resources.GetString("comboBottomHoriLineWidth.Items8")})
        Me.comboBottomHoriLineWidth.Name = "comboBottomHoriLineWidth"
        '
        'comboTopHoriLineWidth
        '
        resources.ApplyResources(Me.comboTopHoriLineWidth, "comboTopHoriLineWidth")
        Me.comboTopHoriLineWidth.FormattingEnabled = True
        Me.comboTopHoriLineWidth.Items.AddRange(New Object() {resources.GetString("comboTopHoriLineWidth.Items"), resources.GetString("comboTopHoriLineWidth.Items1"), resources.GetString("comboTopHoriLineWidth.Items2"), resources.GetString("comboTopHoriLineWidth.Items3"), resources.GetString("comboTopHoriLineWidth.Items4"), resources.GetString("comboTopHoriLineWidth.Items5"), resources.GetString("comboTopHoriLineWidth.Items6"), resources.GetString("comboTopHoriLineWidth.Items7"), resources.GetString("comboTopHoriLineWidth.Items8")})
        Me.comboTopHoriLineWidth.Name = "comboTopHoriLineWidth"
        '
        'chkMirrorPage
        '
        resources.ApplyResources(Me.chkMirrorPage, "chkMirrorPage")
        Me.chkMirrorPage.Name = "chkMirrorPage"
        Me.chkMirrorPage.UseVisualStyleBackColor = True
        '
        'chkBottomHoriLine
        '
        resources.ApplyResources(Me.chkBottomHoriLine, "chkBottomHoriLine")
        Me.chkBottomHoriLine.Name = "chkBottomHoriLine"
        Me.chkBottomHoriLine.UseVisualStyleBackColor = True
        '
        'chkTopHoriLine
        '
        resources.ApplyResources(Me.chkTopHoriLine, "chkTopHoriLine")
        Me.chkTopHoriLine.Name = "chkTopHoriLine"
        Me.chkTopHoriLine.UseVisualStyleBackColor = True
        '
        'grpPageNum
        '
        Me.grpPageNum.Controls.Add(Me.chkContentsWithoutPage)
        Me.grpPageNum.Controls.Add(Me.comboPageNumStyle4Fore)
        Me.grpPageNum.Controls.Add(Me.Label142)
        Me.grpPageNum.Controls.Add(Me.comboPageNumLoc)
        Me.grpPageNum.Controls.Add(Me.comboPageNumStyle4Remainder)
        Me.grpPageNum.Controls.Add(Me.Label152)
        Me.grpPageNum.Controls.Add(Me.lblPageNumStyle)
        Me.grpPageNum.Controls.Add(Me.lblExp54)
        resources.ApplyResources(Me.grpPageNum, "grpPageNum")
        Me.grpPageNum.Name = "grpPageNum"
        Me.grpPageNum.TabStop = False
        '
        'chkContentsWithoutPage
        '
        resources.ApplyResources(Me.chkContentsWithoutPage, "chkContentsWithoutPage")
        Me.chkContentsWithoutPage.Name = "chkContentsWithoutPage"
        Me.chkContentsWithoutPage.UseVisualStyleBackColor = True
        '
        'comboPageNumStyle4Fore
        '
        Me.comboPageNumStyle4Fore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboPageNumStyle4Fore, "comboPageNumStyle4Fore")
        Me.comboPageNumStyle4Fore.FormattingEnabled = True
        Me.comboPageNumStyle4Fore.Items.AddRange(New Object() {resources.GetString("comboPageNumStyle4Fore.Items"), resources.GetString("comboPageNumStyle4Fore.Items1"), resources.GetString("comboPageNumStyle4Fore.Items2"), resources.GetString("comboPageNumStyle4Fore.Items3"), resources.GetString("comboPageNumStyle4Fore.Items4")})
    End Sub

End Class
