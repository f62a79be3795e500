Partial Class SetUpForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        Me.comboPageNumStyle4Fore.Name = "comboPageNumStyle4Fore"
        resources.ApplyResources(Me.Label142, "Label142")
        Me.Label142.Name = "Label142"
        Me.comboPageNumLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboPageNumLoc, "comboPageNumLoc")
        Me.comboPageNumLoc.FormattingEnabled = True
        Me.comboPageNumLoc.Items.AddRange(New Object() {resources.GetString("comboPageNumLoc.Items"), resources.GetString("comboPageNumLoc.Items1"), resources.GetString("comboPageNumLoc.Items2"), resources.GetString("comboPageNumLoc.Items3"), resources.GetString("comboPageNumLoc.Items4"), resources.GetString("comboPageNumLoc.Items5")})
        Me.comboPageNumLoc.Name = "comboPageNumLoc"
        Me.comboPageNumStyle4Remainder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboPageNumStyle4Remainder, "comboPageNumStyle4Remainder")
        Me.comboPageNumStyle4Remainder.FormattingEnabled = True
        Me.comboPageNumStyle4Remainder.Items.AddRange(New Object() {resources.GetString("comboPageNumStyle4Remainder.Items"), resources.GetString("comboPageNumStyle4Remainder.Items1"), resources.GetString("comboPageNumStyle4Remainder.Items2"), resources.GetString("comboPageNumStyle4Remainder.Items3"), resources.GetString("comboPageNumStyle4Remainder.Items4"), resources.GetString("comboPageNumStyle4Remainder.Items5")})
        Me.comboPageNumStyle4Remainder.Name = "comboPageNumStyle4Remainder"
        resources.ApplyResources(Me.Label152, "Label152")
        Me.Label152.Name = "Label152"
        resources.ApplyResources(Me.lblPageNumStyle, "lblPageNumStyle")
        Me.lblPageNumStyle.Name = "lblPageNumStyle"
        '
        'grpTemplateComponents
        '
        Me.grpTemplateComponents.Controls.Add(Me.lblExp55)
        Me.grpTemplateComponents.Controls.Add(Me.grpRemainder)
        Me.grpTemplateComponents.Controls.Add(Me.grpFore)
        resources.ApplyResources(Me.grpTemplateComponents, "grpTemplateComponents")
        Me.grpTemplateComponents.Name = "grpTemplateComponents"
        Me.grpTemplateComponents.TabStop = False
        '
        'grpRemainder
        '
        Me.grpRemainder.Controls.Add(Me.chkChapSecAdded)
        Me.grpRemainder.Controls.Add(Me.chkAppendixAdded)
        Me.grpRemainder.Controls.Add(Me.chkRefsAdded)
        resources.ApplyResources(Me.grpRemainder, "grpRemainder")
        Me.grpRemainder.Name = "grpRemainder"
        Me.grpRemainder.TabStop = False
        '
        'chkChapSecAdded
        '
        resources.ApplyResources(Me.chkChapSecAdded, "chkChapSecAdded")
        Me.chkChapSecAdded.Name = "chkChapSecAdded"
        Me.chkChapSecAdded.UseVisualStyleBackColor = True
        '
        'chkAppendixAdded
        '
        resources.ApplyResources(Me.chkAppendixAdded, "chkAppendixAdded")
        Me.chkAppendixAdded.Name = "chkAppendixAdded"
        Me.chkAppendixAdded.UseVisualStyleBackColor = True
        '
        'chkRefsAdded
        '
        resources.ApplyResources(Me.chkRefsAdded, "chkRefsAdded")
        Me.chkRefsAdded.Name = "chkRefsAdded"
        Me.chkRefsAdded.UseVisualStyleBackColor = True
        '
        'grpFore
        '
        Me.grpFore.Controls.Add(Me.chkPrefaceAdded)
        Me.grpFore.Controls.Add(Me.chkCoverAdded)
        Me.grpFore.Controls.Add(Me.chkAbstractChsAdded)
        Me.grpFore.Controls.Add(Me.chkAbstractEngAdded)
        Me.grpFore.Controls.Add(Me.chkContentsAdded)
        resources.ApplyResources(Me.grpFore, "grpFore")
        Me.grpFore.Name = "grpFore"
        Me.grpFore.TabStop = False
        '
        'chkPrefaceAdded
        '
        resources.ApplyResources(Me.chkPrefaceAdded, "chkPrefaceAdded")
        Me.chkPrefaceAdded.Name = "chkPrefaceAdded"
        Me.chkPrefaceAdded.UseVisualStyleBackColor = True
        '
        'chkCoverAdded
        '
        resources.ApplyResources(Me.chkCoverAdded, "chkCoverAdded")
        Me.chkCoverAdded.Name = "chkCoverAdded"
        Me.chkCoverAdded.UseVisualStyleBackColor = True
        '
        'chkAbstractChsAdded
        '
        resources.ApplyResources(Me.chkAbstractChsAdded, "chkAbstractChsAdded")
        Me.chkAbstractChsAdded.Name = "chkAbstractChsAdded"
        Me.chkAbstractChsAdded.UseVisualStyleBackColor = True
        '
        'chkAbstractEngAdded
        '
        resources.ApplyResources(Me.chkAbstractEngAdded, "chkAbstractEngAdded")
        Me.chkAbstractEngAdded.Name = "chkAbstractEngAdded"
        Me.chkAbstractEngAdded.UseVisualStyleBackColor = True
        '
        'chkContentsAdded
        '
        resources.ApplyResources(Me.chkContentsAdded, "chkContentsAdded")
        Me.chkContentsAdded.Name = "chkContentsAdded"
        Me.chkContentsAdded.UseVisualStyleBackColor = True
        '
        'grpChapSec
        '
        Me.grpChapSec.Controls.Add(Me.chkChapStartAtZero)
        Me.grpChapSec.Controls.Add(Me.chkChapAlignMiddle)
        Me.grpChapSec.Controls.Add(Me.lblExpChapSec)
        Me.grpChapSec.Controls.Add(Me.rdoHeadingNumIncluded)
        Me.grpChapSec.Controls.Add(Me.rdoHeadingNumTitleIncluded)
        Me.grpChapSec.Controls.Add(Me.nudChapterCount)
        Me.grpChapSec.Controls.Add(Me.lblChapterCount)
        Me.grpChapSec.Controls.Add(Me.comboHeadingLvl)
        Me.grpChapSec.Controls.Add(Me.chkHeadingBold)
        Me.grpChapSec.Controls.Add(Me.lblHeadingLvl)
        Me.grpChapSec.Controls.Add(Me.chkDelBlackDot)
        resources.ApplyResources(Me.grpChapSec, "grpChapSec")
        Me.grpChapSec.Name = "grpChapSec"
        Me.grpChapSec.TabStop = False
        '
        'chkChapStartAtZero
        '
        resources.ApplyResources(Me.chkChapStartAtZero, "chkChapStartAtZero")
        Me.chkChapStartAtZero.Name = "chkChapStartAtZero"
        Me.chkChapStartAtZero.UseVisualStyleBackColor = True
        '
        'chkChapAlignMiddle
        '
        resources.ApplyResources(Me.chkChapAlignMiddle, "chkChapAlignMiddle")
        Me.chkChapAlignMiddle.Name = "chkChapAlignMiddle"
        Me.chkChapAlignMiddle.UseVisualStyleBackColor = True
        '
        'rdoHeadingNumIncluded
        '
        resources.ApplyResources(Me.rdoHeadingNumIncluded, "rdoHeadingNumIncluded")
        Me.rdoHeadingNumIncluded.Name = "rdoHeadingNumIncluded"
        Me.rdoHeadingNumIncluded.TabStop = True
        Me.rdoHeadingNumIncluded.UseVisualStyleBackColor = True
        '
        'rdoHeadingNumTitleIncluded
        '
        resources.ApplyResources(Me.rdoHeadingNumTitleIncluded, "rdoHeadingNumTitleIncluded")
        Me.rdoHeadingNumTitleIncluded.Name = "rdoHeadingNumTitleIncluded"
        Me.rdoHeadingNumTitleIncluded.TabStop = True
        Me.rdoHeadingNumTitleIncluded.UseVisualStyleBackColor = True
        '
        'nudChapterCount
        '
        resources.ApplyResources(Me.nudChapterCount, "nudChapterCount")
        Me.nudChapterCount.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudChapterCount.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudChapterCount.Name = "nudChapterCount"
        Me.nudChapterCount.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lblChapterCount
        '
        resources.ApplyResources(Me.lblChapterCount, "lblChapterCount")
        Me.lblChapterCount.Name = "lblChapterCount"
        '
        'comboHeadingLvl
        '
        Me.comboHeadingLvl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboHeadingLvl, "comboHeadingLvl")
        Me.comboHeadingLvl.FormattingEnabled = True
        Me.comboHeadingLvl.Items.AddRange(New Object() {resources.GetString("comboHeadingLvl.Items"), resources.GetString("comboHeadingLvl.Items1"), resources.GetString("comboHeadingLvl.Items2"), resources.GetString("comboHeadingLvl.Items3"), resources.GetString("comboHeadingLvl.Items4"), resources.GetString("comboHeadingLvl.Items5"), resources.GetString("comboHeadingLvl.Items6"), resources.GetString("comboHeadingLvl.Items7"), resources.GetString("comboHeadingLvl.Items8")})
        Me.comboHeadingLvl.Name = "comboHeadingLvl"
        '
        'chkHeadingBold
        '
        resources.ApplyResources(Me.chkHeadingBold, "chkHeadingBold")
        Me.chkHeadingBold.Name = "chkHeadingBold"
        Me.chkHeadingBold.UseVisualStyleBackColor = True
        '
        'lblHeadingLvl
        '
        resources.ApplyResources(Me.lblHeadingLvl, "lblHeadingLvl")
        Me.lblHeadingLvl.Name = "lblHeadingLvl"
        '
        'chkDelBlackDot
        '
        resources.ApplyResources(Me.chkDelBlackDot, "chkDelBlackDot")
        Me.chkDelBlackDot.Name = "chkDelBlackDot"
        Me.chkDelBlackDot.UseVisualStyleBackColor = True
        '
        'grpRefsList
        '
        Me.grpRefsList.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpRefsList.Controls.Add(Me.Label143)
        Me.grpRefsList.Controls.Add(Me.Label144)
        Me.grpRefsList.Controls.Add(Me.Label145)
        Me.grpRefsList.Controls.Add(Me.Label146)
        Me.grpRefsList.Controls.Add(Me.Label147)
        Me.grpRefsList.Controls.Add(Me.lblRefsList)
        Me.grpRefsList.Controls.Add(Me.comboRefsListStyleName)
        Me.grpRefsList.Controls.Add(Me.lblExpRefsList)
        Me.grpRefsList.Controls.Add(Me.comboRefsListLineSpacingUnit)
        Me.grpRefsList.Controls.Add(Me.nudRefsListLineSpacingValue)
        Me.grpRefsList.Controls.Add(Me.nudRefsListSpaceAfterValue)
        Me.grpRefsList.Controls.Add(Me.nudRefsListSpaceBeforeValue)
        Me.grpRefsList.Controls.Add(Me.comboRefsListSpaceAfterUnit)
        Me.grpRefsList.Controls.Add(Me.comboRefsListSpaceBeforeUnit)
        Me.grpRefsList.Controls.Add(Me.comboRefsListFontSize)
        Me.grpRefsList.Controls.Add(Me.comboRefsListFontName)
        resources.ApplyResources(Me.grpRefsList, "grpRefsList")
        Me.grpRefsList.Name = "grpRefsList"
        Me.grpRefsList.TabStop = False
        '
        'Label143
        '
        resources.ApplyResources(Me.Label143, "Label143")
        Me.Label143.Name = "Label143"
        '
        'Label144
        '
        resources.ApplyResources(Me.Label144, "Label144")
        Me.Label144.Name = "Label144"
        '
        'Label145
        '
        resources.ApplyResources(Me.Label145, "Label145")
        Me.Label145.Name = "Label145"
        '
        'Label146
        '
        resources.ApplyResources(Me.Label146, "Label146")
        Me.Label146.Name = "Label146"
        '
        'Label147
        '
        resources.ApplyResources(Me.Label147, "Label147")
        Me.Label147.Name = "Label147"
        '
        'lblRefsList
        '
        resources.ApplyResources(Me.lblRefsList, "lblRefsList")
        Me.lblRefsList.Name = "lblRefsList"
        '
        'comboRefsListStyleName
        '
        Me.comboRefsListStyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboRefsListStyleName, "comboRefsListStyleName")
        Me.comboRefsListStyleName.FormattingEnabled = True
        Me.comboRefsListStyleName.Name = "comboRefsListStyleName"
        '
        'comboRefsListLineSpacingUnit
        '
        Me.comboRefsListLineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboRefsListLineSpacingUnit, "comboRefsListLineSpacingUnit")
        Me.comboRefsListLineSpacingUnit.FormattingEnabled = True
        Me.comboRefsListLineSpacingUnit.Name = "comboRefsListLineSpacingUnit"
        '
        'nudRefsListLineSpacingValue
        '
        Me.nudRefsListLineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudRefsListLineSpacingValue, "nudRefsListLineSpacingValue")
        Me.nudRefsListLineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRefsListLineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudRefsListLineSpacingValue.Name = "nudRefsListLineSpacingValue"
        Me.nudRefsListLineSpacingValue.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'nudRefsListSpaceAfterValue
        '
        Me.nudRefsListSpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudRefsListSpaceAfterValue, "nudRefsListSpaceAfterValue")
        Me.nudRefsListSpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRefsListSpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudRefsListSpaceAfterValue.Name = "nudRefsListSpaceAfterValue"
        '
        'nudRefsListSpaceBeforeValue
        '
        Me.nudRefsListSpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudRefsListSpaceBeforeValue, "nudRefsListSpaceBeforeValue")
        Me.nudRefsListSpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRefsListSpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudRefsListSpaceBeforeValue.Name = "nudRefsListSpaceBeforeValue"
        '
        'comboRefsListSpaceAfterUnit
        '
        Me.comboRefsListSpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboRefsListSpaceAfterUnit, "comboRefsListSpaceAfterUnit")
        Me.comboRefsListSpaceAfterUnit.FormattingEnabled = True
        Me.comboRefsListSpaceAfterUnit.Name = "comboRefsListSpaceAfterUnit"
        '
        'comboRefsListSpaceBeforeUnit
        '
        Me.comboRefsListSpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboRefsListSpaceBeforeUnit, "comboRefsListSpaceBeforeUnit")
        Me.comboRefsListSpaceBeforeUnit.FormattingEnabled = True
        Me.comboRefsListSpaceBeforeUnit.Name = "comboRefsListSpaceBeforeUnit"
        '
        'comboRefsListFontSize
        '
        resources.ApplyResources(Me.comboRefsListFontSize, "comboRefsListFontSize")
        Me.comboRefsListFontSize.FormattingEnabled = True
        Me.comboRefsListFontSize.Name = "comboRefsListFontSize"
        '
        'comboRefsListFontName
        '
        Me.comboRefsListFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboRefsListFontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboRefsListFontName, "comboRefsListFontName")
        Me.comboRefsListFontName.FormattingEnabled = True
        Me.comboRefsListFontName.Name = "comboRefsListFontName"
        '
        'grpAppendixHead
        '
        Me.grpAppendixHead.Controls.Add(Me.Label148)
        Me.grpAppendixHead.Controls.Add(Me.Label149)
        Me.grpAppendixHead.Controls.Add(Me.Label151)
        Me.grpAppendixHead.Controls.Add(Me.Label150)
        Me.grpAppendixHead.Controls.Add(Me.lblAppendixHead)
        Me.grpAppendixHead.Controls.Add(Me.comboAppendixHeadStyleName)
        Me.grpAppendixHead.Controls.Add(Me.lblExpAppendixHead)
        Me.grpAppendixHead.Controls.Add(Me.txtAppendixHeadNumDisplay)
        Me.grpAppendixHead.Controls.Add(Me.txtAppendixHeadRightModi)
        Me.grpAppendixHead.Controls.Add(Me.txtAppendixHeadLeftModi)
        Me.grpAppendixHead.Controls.Add(Me.cboAppendixHeadNumStyle)
        resources.ApplyResources(Me.grpAppendixHead, "grpAppendixHead")
        Me.grpAppendixHead.Name = "grpAppendixHead"
        Me.grpAppendixHead.TabStop = False
        '
        'Label148
        '
        resources.ApplyResources(Me.Label148, "Label148")
        Me.Label148.Name = "Label148"
        '
        'Label149
        '
        resources.ApplyResources(Me.Label149, "Label149")
        Me.Label149.Name = "Label149"
        '
        'Label151
        '
        resources.ApplyResources(Me.Label151, "Label151")
        Me.Label151.Name = "Label151"
        '
        'Label150
        '
        resources.ApplyResources(Me.Label150, "Label150")
        Me.Label150.Name = "Label150"
        '
        'lblAppendixHead
        '
        resources.ApplyResources(Me.lblAppendixHead, "lblAppendixHead")
        Me.lblAppendixHead.Name = "lblAppendixHead"
        '
        'comboAppendixHeadStyleName
        '
        Me.comboAppendixHeadStyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboAppendixHeadStyleName, "comboAppendixHeadStyleName")
        Me.comboAppendixHeadStyleName.FormattingEnabled = True
        Me.comboAppendixHeadStyleName.Name = "comboAppendixHeadStyleName"
        '
        'txtAppendixHeadNumDisplay
        '
        resources.ApplyResources(Me.txtAppendixHeadNumDisplay, "txtAppendixHeadNumDisplay")
        Me.txtAppendixHeadNumDisplay.Name = "txtAppendixHeadNumDisplay"
        Me.txtAppendixHeadNumDisplay.ReadOnly = True
        '
        'txtAppendixHeadRightModi
        '
        resources.ApplyResources(Me.txtAppendixHeadRightModi, "txtAppendixHeadRightModi")
        Me.txtAppendixHeadRightModi.Name = "txtAppendixHeadRightModi"
        '
        'txtAppendixHeadLeftModi
        '
        resources.ApplyResources(Me.txtAppendixHeadLeftModi, "txtAppendixHeadLeftModi")
        Me.txtAppendixHeadLeftModi.Name = "txtAppendixHeadLeftModi"
        '
        'cboAppendixHeadNumStyle
        '
        Me.cboAppendixHeadNumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendixHeadNumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboAppendixHeadNumStyle, "cboAppendixHeadNumStyle")
        Me.cboAppendixHeadNumStyle.FormattingEnabled = True
        Me.cboAppendixHeadNumStyle.Items.AddRange(New Object() {resources.GetString("cboAppendixHeadNumStyle.Items"), resources.GetString("cboAppendixHeadNumStyle.Items1"), resources.GetString("cboAppendixHeadNumStyle.Items2"), resources.GetString("cboAppendixHeadNumStyle.Items3"), resources.GetString("cboAppendixHeadNumStyle.Items4"), resources.GetString("cboAppendixHeadNumStyle.Items5"), resources.GetString("cboAppendixHeadNumStyle.Items6"), resources.GetString("cboAppendixHeadNumStyle.Items7")})
        Me.cboAppendixHeadNumStyle.Name = "cboAppendixHeadNumStyle"
        '
        'GroupBox9
        '
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Controls.Add(Me.lblExp4)
        Me.GroupBox9.Controls.Add(Me.FlowLayoutPanel4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'FlowLayoutPanel4
        '
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl1Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl2Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl3Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl4Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl5Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl6Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl7Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl8Heading)
        Me.FlowLayoutPanel4.Controls.Add(Me.grpLvl9Heading)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        '
        'grpLvl1Heading
        '
        Me.grpLvl1Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl1Heading.Controls.Add(Me.lblLvl1)
        Me.grpLvl1Heading.Controls.Add(Me.Label41)
        Me.grpLvl1Heading.Controls.Add(Me.Label49)
        Me.grpLvl1Heading.Controls.Add(Me.Label39)
        Me.grpLvl1Heading.Controls.Add(Me.Label30)
        Me.grpLvl1Heading.Controls.Add(Me.Label48)
        Me.grpLvl1Heading.Controls.Add(Me.lblExp41)
        Me.grpLvl1Heading.Controls.Add(Me.txtLvl1NumDisplay)
        Me.grpLvl1Heading.Controls.Add(Me.txtLvl1RightModi)
        Me.grpLvl1Heading.Controls.Add(Me.txtLvl1LeftModi)
        Me.grpLvl1Heading.Controls.Add(Me.Label80)
        Me.grpLvl1Heading.Controls.Add(Me.chkLvl1NumStyleLegalExceptMe)
        Me.grpLvl1Heading.Controls.Add(Me.Label79)
        Me.grpLvl1Heading.Controls.Add(Me.Label81)
        Me.grpLvl1Heading.Controls.Add(Me.chkLvl1ModiOnlySelf)
        Me.grpLvl1Heading.Controls.Add(Me.Label43)
        Me.grpLvl1Heading.Controls.Add(Me.cboLvl1NumStyle)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1LineSpacingUnit)
        Me.grpLvl1Heading.Controls.Add(Me.nudLvl1LineSpacingValue)
        Me.grpLvl1Heading.Controls.Add(Me.nudLvl1SpaceAfterValue)
        Me.grpLvl1Heading.Controls.Add(Me.nudLvl1SpaceBeforeValue)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1SpaceAfterUnit)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1SpaceBeforeUnit)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1FontSize)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1StyleName)
        Me.grpLvl1Heading.Controls.Add(Me.comboLvl1FontName)
        resources.ApplyResources(Me.grpLvl1Heading, "grpLvl1Heading")
        Me.grpLvl1Heading.Name = "grpLvl1Heading"
        Me.grpLvl1Heading.TabStop = False
        '
        'lblLvl1
        '
        resources.ApplyResources(Me.lblLvl1, "lblLvl1")
        Me.lblLvl1.Name = "lblLvl1"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'txtLvl1NumDisplay
        '
        resources.ApplyResources(Me.txtLvl1NumDisplay, "txtLvl1NumDisplay")
        Me.txtLvl1NumDisplay.Name = "txtLvl1NumDisplay"
        Me.txtLvl1NumDisplay.ReadOnly = True
        '
        'txtLvl1RightModi
        '
        resources.ApplyResources(Me.txtLvl1RightModi, "txtLvl1RightModi")
        Me.txtLvl1RightModi.Name = "txtLvl1RightModi"
        '
        'txtLvl1LeftModi
        '
        resources.ApplyResources(Me.txtLvl1LeftModi, "txtLvl1LeftModi")
        Me.txtLvl1LeftModi.Name = "txtLvl1LeftModi"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'chkLvl1NumStyleLegalExceptMe
        '
        resources.ApplyResources(Me.chkLvl1NumStyleLegalExceptMe, "chkLvl1NumStyleLegalExceptMe")
        Me.chkLvl1NumStyleLegalExceptMe.Name = "chkLvl1NumStyleLegalExceptMe"
        Me.chkLvl1NumStyleLegalExceptMe.UseVisualStyleBackColor = True
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        '
        'chkLvl1ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl1ModiOnlySelf, "chkLvl1ModiOnlySelf")
        Me.chkLvl1ModiOnlySelf.Name = "chkLvl1ModiOnlySelf"
        Me.chkLvl1ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'cboLvl1NumStyle
        '
        Me.cboLvl1NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl1NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl1NumStyle, "cboLvl1NumStyle")
        Me.cboLvl1NumStyle.FormattingEnabled = True
        Me.cboLvl1NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl1NumStyle.Items"), resources.GetString("cboLvl1NumStyle.Items1"), resources.GetString("cboLvl1NumStyle.Items2"), resources.GetString("cboLvl1NumStyle.Items3"), resources.GetString("cboLvl1NumStyle.Items4"), resources.GetString("cboLvl1NumStyle.Items5"), resources.GetString("cboLvl1NumStyle.Items6"), resources.GetString("cboLvl1NumStyle.Items7")})
        Me.cboLvl1NumStyle.Name = "cboLvl1NumStyle"
        '
        'comboLvl1LineSpacingUnit
        '
        Me.comboLvl1LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl1LineSpacingUnit, "comboLvl1LineSpacingUnit")
        Me.comboLvl1LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl1LineSpacingUnit.Name = "comboLvl1LineSpacingUnit"
        '
        'nudLvl1LineSpacingValue
        '
        Me.nudLvl1LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl1LineSpacingValue, "nudLvl1LineSpacingValue")
        Me.nudLvl1LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl1LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl1LineSpacingValue.Name = "nudLvl1LineSpacingValue"
        Me.nudLvl1LineSpacingValue.Value = New Decimal(New Integer() {241, 0, 0, 131072})
        '
        'nudLvl1SpaceAfterValue
        '
        Me.nudLvl1SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl1SpaceAfterValue, "nudLvl1SpaceAfterValue")
        Me.nudLvl1SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl1SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl1SpaceAfterValue.Name = "nudLvl1SpaceAfterValue"
        Me.nudLvl1SpaceAfterValue.Value = New Decimal(New Integer() {165, 0, 0, 65536})
        '
        'nudLvl1SpaceBeforeValue
        '
        Me.nudLvl1SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl1SpaceBeforeValue, "nudLvl1SpaceBeforeValue")
        Me.nudLvl1SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl1SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl1SpaceBeforeValue.Name = "nudLvl1SpaceBeforeValue"
        Me.nudLvl1SpaceBeforeValue.Value = New Decimal(New Integer() {17, 0, 0, 0})
        '
        'comboLvl1SpaceAfterUnit
        '
        Me.comboLvl1SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl1SpaceAfterUnit, "comboLvl1SpaceAfterUnit")
        Me.comboLvl1SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl1SpaceAfterUnit.Name = "comboLvl1SpaceAfterUnit"
        '
        'comboLvl1SpaceBeforeUnit
        '
        Me.comboLvl1SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl1SpaceBeforeUnit, "comboLvl1SpaceBeforeUnit")
        Me.comboLvl1SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl1SpaceBeforeUnit.Name = "comboLvl1SpaceBeforeUnit"
        '
        'comboLvl1FontSize
        '
        resources.ApplyResources(Me.comboLvl1FontSize, "comboLvl1FontSize")
        Me.comboLvl1FontSize.FormattingEnabled = True
        Me.comboLvl1FontSize.Name = "comboLvl1FontSize"
        '
        'comboLvl1StyleName
        '
        Me.comboLvl1StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl1StyleName, "comboLvl1StyleName")
        Me.comboLvl1StyleName.FormattingEnabled = True
        Me.comboLvl1StyleName.Name = "comboLvl1StyleName"
        '
        'comboLvl1FontName
        '
        Me.comboLvl1FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl1FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl1FontName, "comboLvl1FontName")
        Me.comboLvl1FontName.FormattingEnabled = True
        Me.comboLvl1FontName.Name = "comboLvl1FontName"
        '
        'grpLvl2Heading
        '
        Me.grpLvl2Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl2Heading.Controls.Add(Me.Label29)
        Me.grpLvl2Heading.Controls.Add(Me.Label74)
        Me.grpLvl2Heading.Controls.Add(Me.Label82)
        Me.grpLvl2Heading.Controls.Add(Me.Label83)
        Me.grpLvl2Heading.Controls.Add(Me.lblLvl2)
        Me.grpLvl2Heading.Controls.Add(Me.Label51)
        Me.grpLvl2Heading.Controls.Add(Me.Label52)
        Me.grpLvl2Heading.Controls.Add(Me.Label53)
        Me.grpLvl2Heading.Controls.Add(Me.Label54)
        Me.grpLvl2Heading.Controls.Add(Me.Label55)
        Me.grpLvl2Heading.Controls.Add(Me.lblExp42)
        Me.grpLvl2Heading.Controls.Add(Me.txtLvl2NumDisplay)
        Me.grpLvl2Heading.Controls.Add(Me.txtLvl2RightModi)
        Me.grpLvl2Heading.Controls.Add(Me.txtLvl2LeftModi)
        Me.grpLvl2Heading.Controls.Add(Me.chkLvl2DispOnlySelf)
        Me.grpLvl2Heading.Controls.Add(Me.chkLvl2ModiOnlySelf)
        Me.grpLvl2Heading.Controls.Add(Me.cboLvl2NumStyle)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2LineSpacingUnit)
        Me.grpLvl2Heading.Controls.Add(Me.nudLvl2LineSpacingValue)
        Me.grpLvl2Heading.Controls.Add(Me.nudLvl2SpaceAfterValue)
        Me.grpLvl2Heading.Controls.Add(Me.nudLvl2SpaceBeforeValue)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2SpaceAfterUnit)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2SpaceBeforeUnit)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2FontSize)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2StyleName)
        Me.grpLvl2Heading.Controls.Add(Me.comboLvl2FontName)
        resources.ApplyResources(Me.grpLvl2Heading, "grpLvl2Heading")
        Me.grpLvl2Heading.Name = "grpLvl2Heading"
        Me.grpLvl2Heading.TabStop = False
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        '
        'lblLvl2
        '
        resources.ApplyResources(Me.lblLvl2, "lblLvl2")
        Me.lblLvl2.Name = "lblLvl2"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'txtLvl2NumDisplay
        '
        resources.ApplyResources(Me.txtLvl2NumDisplay, "txtLvl2NumDisplay")
        Me.txtLvl2NumDisplay.Name = "txtLvl2NumDisplay"
        Me.txtLvl2NumDisplay.ReadOnly = True
        '
        'txtLvl2RightModi
        '
        resources.ApplyResources(Me.txtLvl2RightModi, "txtLvl2RightModi")
        Me.txtLvl2RightModi.Name = "txtLvl2RightModi"
        '
        'txtLvl2LeftModi
        '
        resources.ApplyResources(Me.txtLvl2LeftModi, "txtLvl2LeftModi")
        Me.txtLvl2LeftModi.Name = "txtLvl2LeftModi"
        '
        'chkLvl2DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl2DispOnlySelf, "chkLvl2DispOnlySelf")
        Me.chkLvl2DispOnlySelf.Name = "chkLvl2DispOnlySelf"
        Me.chkLvl2DispOnlySelf.UseVisualStyleBackColor = True
        '
        'chkLvl2ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl2ModiOnlySelf, "chkLvl2ModiOnlySelf")
        Me.chkLvl2ModiOnlySelf.Name = "chkLvl2ModiOnlySelf"
        Me.chkLvl2ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'cboLvl2NumStyle
        '
        Me.cboLvl2NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl2NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl2NumStyle, "cboLvl2NumStyle")
        Me.cboLvl2NumStyle.FormattingEnabled = True
        Me.cboLvl2NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl2NumStyle.Items"), resources.GetString("cboLvl2NumStyle.Items1"), resources.GetString("cboLvl2NumStyle.Items2"), resources.GetString("cboLvl2NumStyle.Items3"), resources.GetString("cboLvl2NumStyle.Items4"), resources.GetString("cboLvl2NumStyle.Items5"), resources.GetString("cboLvl2NumStyle.Items6"), resources.GetString("cboLvl2NumStyle.Items7")})
        Me.cboLvl2NumStyle.Name = "cboLvl2NumStyle"
        '
        'comboLvl2LineSpacingUnit
        '
        Me.comboLvl2LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl2LineSpacingUnit, "comboLvl2LineSpacingUnit")
        Me.comboLvl2LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl2LineSpacingUnit.Name = "comboLvl2LineSpacingUnit"
        '
        'nudLvl2LineSpacingValue
        '
        Me.nudLvl2LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl2LineSpacingValue, "nudLvl2LineSpacingValue")
        Me.nudLvl2LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl2LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl2LineSpacingValue.Name = "nudLvl2LineSpacingValue"
        Me.nudLvl2LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl2SpaceAfterValue
        '
        Me.nudLvl2SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl2SpaceAfterValue, "nudLvl2SpaceAfterValue")
        Me.nudLvl2SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl2SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl2SpaceAfterValue.Name = "nudLvl2SpaceAfterValue"
        Me.nudLvl2SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl2SpaceBeforeValue
        '
        Me.nudLvl2SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl2SpaceBeforeValue, "nudLvl2SpaceBeforeValue")
        Me.nudLvl2SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl2SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl2SpaceBeforeValue.Name = "nudLvl2SpaceBeforeValue"
        Me.nudLvl2SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'comboLvl2SpaceAfterUnit
        '
        Me.comboLvl2SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl2SpaceAfterUnit, "comboLvl2SpaceAfterUnit")
        Me.comboLvl2SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl2SpaceAfterUnit.Name = "comboLvl2SpaceAfterUnit"
        '
        'comboLvl2SpaceBeforeUnit
        '
        Me.comboLvl2SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl2SpaceBeforeUnit, "comboLvl2SpaceBeforeUnit")
        Me.comboLvl2SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl2SpaceBeforeUnit.Name = "comboLvl2SpaceBeforeUnit"
        '
        'comboLvl2FontSize
        '
        resources.ApplyResources(Me.comboLvl2FontSize, "comboLvl2FontSize")
        Me.comboLvl2FontSize.FormattingEnabled = True
        Me.comboLvl2FontSize.Name = "comboLvl2FontSize"
        '
        'comboLvl2StyleName
        '
        Me.comboLvl2StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl2StyleName, "comboLvl2StyleName")
        Me.comboLvl2StyleName.FormattingEnabled = True
        Me.comboLvl2StyleName.Name = "comboLvl2StyleName"
        '
        'comboLvl2FontName
        '
        Me.comboLvl2FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl2FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl2FontName, "comboLvl2FontName")
        Me.comboLvl2FontName.FormattingEnabled = True
        Me.comboLvl2FontName.Name = "comboLvl2FontName"
        '
        'grpLvl3Heading
        '
        Me.grpLvl3Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl3Heading.Controls.Add(Me.chkLvl3SyncOthers)
        Me.grpLvl3Heading.Controls.Add(Me.Label84)
        Me.grpLvl3Heading.Controls.Add(Me.Label85)
        Me.grpLvl3Heading.Controls.Add(Me.Label86)
        Me.grpLvl3Heading.Controls.Add(Me.Label87)
        Me.grpLvl3Heading.Controls.Add(Me.lblLvl3)
        Me.grpLvl3Heading.Controls.Add(Me.Label57)
        Me.grpLvl3Heading.Controls.Add(Me.Label58)
        Me.grpLvl3Heading.Controls.Add(Me.Label59)
        Me.grpLvl3Heading.Controls.Add(Me.Label60)
        Me.grpLvl3Heading.Controls.Add(Me.Label61)
        Me.grpLvl3Heading.Controls.Add(Me.lblExp43)
        Me.grpLvl3Heading.Controls.Add(Me.txtLvl3NumDisplay)
        Me.grpLvl3Heading.Controls.Add(Me.txtLvl3RightModi)
        Me.grpLvl3Heading.Controls.Add(Me.txtLvl3LeftModi)
        Me.grpLvl3Heading.Controls.Add(Me.chkLvl3DispOnlySelf)
        Me.grpLvl3Heading.Controls.Add(Me.chkLvl3ModiOnlySelf)
        Me.grpLvl3Heading.Controls.Add(Me.cboLvl3NumStyle)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3LineSpacingUnit)
        Me.grpLvl3Heading.Controls.Add(Me.nudLvl3LineSpacingValue)
        Me.grpLvl3Heading.Controls.Add(Me.nudLvl3SpaceAfterValue)
        Me.grpLvl3Heading.Controls.Add(Me.nudLvl3SpaceBeforeValue)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3SpaceAfterUnit)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3SpaceBeforeUnit)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3FontSize)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3StyleName)
        Me.grpLvl3Heading.Controls.Add(Me.comboLvl3FontName)
        resources.ApplyResources(Me.grpLvl3Heading, "grpLvl3Heading")
        Me.grpLvl3Heading.Name = "grpLvl3Heading"
        Me.grpLvl3Heading.TabStop = False
        '
        'chkLvl3SyncOthers
        '
        resources.ApplyResources(Me.chkLvl3SyncOthers, "chkLvl3SyncOthers")
        Me.chkLvl3SyncOthers.Name = "chkLvl3SyncOthers"
        Me.chkLvl3SyncOthers.Tag = "0"
        Me.chkLvl3SyncOthers.UseVisualStyleBackColor = True
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        '
        'Label86
        '
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.Name = "Label86"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.Name = "Label87"
        '
        'lblLvl3
        '
        resources.ApplyResources(Me.lblLvl3, "lblLvl3")
        Me.lblLvl3.Name = "lblLvl3"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'txtLvl3NumDisplay
        '
        resources.ApplyResources(Me.txtLvl3NumDisplay, "txtLvl3NumDisplay")
        Me.txtLvl3NumDisplay.Name = "txtLvl3NumDisplay"
        Me.txtLvl3NumDisplay.ReadOnly = True
        '
        'txtLvl3RightModi
        '
        resources.ApplyResources(Me.txtLvl3RightModi, "txtLvl3RightModi")
        Me.txtLvl3RightModi.Name = "txtLvl3RightModi"
        '
        'txtLvl3LeftModi
        '
        resources.ApplyResources(Me.txtLvl3LeftModi, "txtLvl3LeftModi")
        Me.txtLvl3LeftModi.Name = "txtLvl3LeftModi"
        '
        'chkLvl3DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl3DispOnlySelf, "chkLvl3DispOnlySelf")
        Me.chkLvl3DispOnlySelf.Name = "chkLvl3DispOnlySelf"
        Me.chkLvl3DispOnlySelf.UseVisualStyleBackColor = True
        '
        'chkLvl3ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl3ModiOnlySelf, "chkLvl3ModiOnlySelf")
        Me.chkLvl3ModiOnlySelf.Name = "chkLvl3ModiOnlySelf"
        Me.chkLvl3ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'cboLvl3NumStyle
        '
        Me.cboLvl3NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl3NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl3NumStyle, "cboLvl3NumStyle")
        Me.cboLvl3NumStyle.FormattingEnabled = True
        Me.cboLvl3NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl3NumStyle.Items"), resources.GetString("cboLvl3NumStyle.Items1"), resources.GetString("cboLvl3NumStyle.Items2"), resources.GetString("cboLvl3NumStyle.Items3"), resources.GetString("cboLvl3NumStyle.Items4"), resources.GetString("cboLvl3NumStyle.Items5"), resources.GetString("cboLvl3NumStyle.Items6"), resources.GetString("cboLvl3NumStyle.Items7")})
        Me.cboLvl3NumStyle.Name = "cboLvl3NumStyle"
        '
        'comboLvl3LineSpacingUnit
        '
        Me.comboLvl3LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl3LineSpacingUnit, "comboLvl3LineSpacingUnit")
        Me.comboLvl3LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl3LineSpacingUnit.Name = "comboLvl3LineSpacingUnit"
        '
        'nudLvl3LineSpacingValue
        '
        Me.nudLvl3LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl3LineSpacingValue, "nudLvl3LineSpacingValue")
        Me.nudLvl3LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl3LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl3LineSpacingValue.Name = "nudLvl3LineSpacingValue"
        Me.nudLvl3LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl3SpaceAfterValue
        '
        Me.nudLvl3SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl3SpaceAfterValue, "nudLvl3SpaceAfterValue")
        Me.nudLvl3SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl3SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl3SpaceAfterValue.Name = "nudLvl3SpaceAfterValue"
        Me.nudLvl3SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl3SpaceBeforeValue
        '
        Me.nudLvl3SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl3SpaceBeforeValue, "nudLvl3SpaceBeforeValue")
        Me.nudLvl3SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl3SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl3SpaceBeforeValue.Name = "nudLvl3SpaceBeforeValue"
        Me.nudLvl3SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'comboLvl3SpaceAfterUnit
        '
        Me.comboLvl3SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl3SpaceAfterUnit, "comboLvl3SpaceAfterUnit")
        Me.comboLvl3SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl3SpaceAfterUnit.Name = "comboLvl3SpaceAfterUnit"
        '
        'comboLvl3SpaceBeforeUnit
        '
        Me.comboLvl3SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl3SpaceBeforeUnit, "comboLvl3SpaceBeforeUnit")
        Me.comboLvl3SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl3SpaceBeforeUnit.Name = "comboLvl3SpaceBeforeUnit"
        '
        'comboLvl3FontSize
        '
        resources.ApplyResources(Me.comboLvl3FontSize, "comboLvl3FontSize")
        Me.comboLvl3FontSize.FormattingEnabled = True
        Me.comboLvl3FontSize.Name = "comboLvl3FontSize"
        '
        'comboLvl3StyleName
        '
        Me.comboLvl3StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl3StyleName, "comboLvl3StyleName")
        Me.comboLvl3StyleName.FormattingEnabled = True
        Me.comboLvl3StyleName.Name = "comboLvl3StyleName"
        '
        'comboLvl3FontName
        '
        Me.comboLvl3FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl3FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl3FontName, "comboLvl3FontName")
        Me.comboLvl3FontName.FormattingEnabled = True
        Me.comboLvl3FontName.Name = "comboLvl3FontName"
        '
        'grpLvl4Heading
        '
        Me.grpLvl4Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl4Heading.Controls.Add(Me.chkLvl4SyncOthers)
        Me.grpLvl4Heading.Controls.Add(Me.Label88)
        Me.grpLvl4Heading.Controls.Add(Me.Label89)
        Me.grpLvl4Heading.Controls.Add(Me.Label90)
        Me.grpLvl4Heading.Controls.Add(Me.Label91)
        Me.grpLvl4Heading.Controls.Add(Me.lblLvl4)
        Me.grpLvl4Heading.Controls.Add(Me.Label63)
        Me.grpLvl4Heading.Controls.Add(Me.Label64)
        Me.grpLvl4Heading.Controls.Add(Me.Label65)
        Me.grpLvl4Heading.Controls.Add(Me.Label66)
        Me.grpLvl4Heading.Controls.Add(Me.Label67)
        Me.grpLvl4Heading.Controls.Add(Me.lblExp44)
        Me.grpLvl4Heading.Controls.Add(Me.txtLvl4NumDisplay)
        Me.grpLvl4Heading.Controls.Add(Me.txtLvl4RightModi)
        Me.grpLvl4Heading.Controls.Add(Me.txtLvl4LeftModi)
        Me.grpLvl4Heading.Controls.Add(Me.chkLvl4DispOnlySelf)
        Me.grpLvl4Heading.Controls.Add(Me.cboLvl4NumStyle)
        Me.grpLvl4Heading.Controls.Add(Me.chkLvl4ModiOnlySelf)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4LineSpacingUnit)
        Me.grpLvl4Heading.Controls.Add(Me.nudLvl4LineSpacingValue)
        Me.grpLvl4Heading.Controls.Add(Me.nudLvl4SpaceAfterValue)
        Me.grpLvl4Heading.Controls.Add(Me.nudLvl4SpaceBeforeValue)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4SpaceAfterUnit)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4SpaceBeforeUnit)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4FontSize)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4StyleName)
        Me.grpLvl4Heading.Controls.Add(Me.comboLvl4FontName)
        resources.ApplyResources(Me.grpLvl4Heading, "grpLvl4Heading")
        Me.grpLvl4Heading.Name = "grpLvl4Heading"
        Me.grpLvl4Heading.TabStop = False
        '
        'chkLvl4SyncOthers
        '
        resources.ApplyResources(Me.chkLvl4SyncOthers, "chkLvl4SyncOthers")
        Me.chkLvl4SyncOthers.Name = "chkLvl4SyncOthers"
        Me.chkLvl4SyncOthers.Tag = "1"
        Me.chkLvl4SyncOthers.UseVisualStyleBackColor = True
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.Name = "Label89"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'lblLvl4
        '
        resources.ApplyResources(Me.lblLvl4, "lblLvl4")
        Me.lblLvl4.Name = "lblLvl4"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'txtLvl4NumDisplay
        '
        resources.ApplyResources(Me.txtLvl4NumDisplay, "txtLvl4NumDisplay")
        Me.txtLvl4NumDisplay.Name = "txtLvl4NumDisplay"
        Me.txtLvl4NumDisplay.ReadOnly = True
        '
        'txtLvl4RightModi
        '
        resources.ApplyResources(Me.txtLvl4RightModi, "txtLvl4RightModi")
        Me.txtLvl4RightModi.Name = "txtLvl4RightModi"
        '
        'txtLvl4LeftModi
        '
        resources.ApplyResources(Me.txtLvl4LeftModi, "txtLvl4LeftModi")
        Me.txtLvl4LeftModi.Name = "txtLvl4LeftModi"
        '
        'chkLvl4DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl4DispOnlySelf, "chkLvl4DispOnlySelf")
        Me.chkLvl4DispOnlySelf.Name = "chkLvl4DispOnlySelf"
        Me.chkLvl4DispOnlySelf.UseVisualStyleBackColor = True
        '
        'cboLvl4NumStyle
        '
        Me.cboLvl4NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl4NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl4NumStyle, "cboLvl4NumStyle")
        Me.cboLvl4NumStyle.FormattingEnabled = True
        Me.cboLvl4NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl4NumStyle.Items"), resources.GetString("cboLvl4NumStyle.Items1"), resources.GetString("cboLvl4NumStyle.Items2"), resources.GetString("cboLvl4NumStyle.Items3"), resources.GetString("cboLvl4NumStyle.Items4"), resources.GetString("cboLvl4NumStyle.Items5"), resources.GetString("cboLvl4NumStyle.Items6"), resources.GetString("cboLvl4NumStyle.Items7")})
        Me.cboLvl4NumStyle.Name = "cboLvl4NumStyle"
        '
        'chkLvl4ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl4ModiOnlySelf, "chkLvl4ModiOnlySelf")
        Me.chkLvl4ModiOnlySelf.Name = "chkLvl4ModiOnlySelf"
        Me.chkLvl4ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'comboLvl4LineSpacingUnit
        '
        Me.comboLvl4LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl4LineSpacingUnit, "comboLvl4LineSpacingUnit")
        Me.comboLvl4LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl4LineSpacingUnit.Name = "comboLvl4LineSpacingUnit"
        '
        'nudLvl4LineSpacingValue
        '
        Me.nudLvl4LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl4LineSpacingValue, "nudLvl4LineSpacingValue")
        Me.nudLvl4LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl4LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl4LineSpacingValue.Name = "nudLvl4LineSpacingValue"
        Me.nudLvl4LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl4SpaceAfterValue
        '
        Me.nudLvl4SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl4SpaceAfterValue, "nudLvl4SpaceAfterValue")
        Me.nudLvl4SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl4SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl4SpaceAfterValue.Name = "nudLvl4SpaceAfterValue"
        Me.nudLvl4SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl4SpaceBeforeValue
        '
        Me.nudLvl4SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl4SpaceBeforeValue, "nudLvl4SpaceBeforeValue")
        Me.nudLvl4SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl4SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl4SpaceBeforeValue.Name = "nudLvl4SpaceBeforeValue"
        Me.nudLvl4SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'comboLvl4SpaceAfterUnit
        '
        Me.comboLvl4SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl4SpaceAfterUnit, "comboLvl4SpaceAfterUnit")
        Me.comboLvl4SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl4SpaceAfterUnit.Name = "comboLvl4SpaceAfterUnit"
        '
        'comboLvl4SpaceBeforeUnit
        '
        Me.comboLvl4SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl4SpaceBeforeUnit, "comboLvl4SpaceBeforeUnit")
        Me.comboLvl4SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl4SpaceBeforeUnit.Name = "comboLvl4SpaceBeforeUnit"
        '
        'comboLvl4FontSize
        '
        resources.ApplyResources(Me.comboLvl4FontSize, "comboLvl4FontSize")
        Me.comboLvl4FontSize.FormattingEnabled = True
        Me.comboLvl4FontSize.Name = "comboLvl4FontSize"
        '
        'comboLvl4StyleName
        '
        Me.comboLvl4StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl4StyleName, "comboLvl4StyleName")
        Me.comboLvl4StyleName.FormattingEnabled = True
        Me.comboLvl4StyleName.Name = "comboLvl4StyleName"
        '
        'comboLvl4FontName
        '
        Me.comboLvl4FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl4FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl4FontName, "comboLvl4FontName")
        Me.comboLvl4FontName.FormattingEnabled = True
        Me.comboLvl4FontName.Name = "comboLvl4FontName"
        '
        'grpLvl5Heading
        '
        Me.grpLvl5Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl5Heading.Controls.Add(Me.chkLvl5SyncOthers)
    End Sub

End Class
