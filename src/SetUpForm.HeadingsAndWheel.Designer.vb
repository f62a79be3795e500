Imports System.ComponentModel

Partial Class SetUpForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        Me.grpLvl5Heading.Controls.Add(Me.Label95)
        Me.grpLvl5Heading.Controls.Add(Me.Label99)
        Me.grpLvl5Heading.Controls.Add(Me.Label100)
        Me.grpLvl5Heading.Controls.Add(Me.Label101)
        Me.grpLvl5Heading.Controls.Add(Me.lblLvl5)
        Me.grpLvl5Heading.Controls.Add(Me.Label93)
        Me.grpLvl5Heading.Controls.Add(Me.Label94)
        Me.grpLvl5Heading.Controls.Add(Me.Label96)
        Me.grpLvl5Heading.Controls.Add(Me.Label97)
        Me.grpLvl5Heading.Controls.Add(Me.Label98)
        Me.grpLvl5Heading.Controls.Add(Me.lblExp45)
        Me.grpLvl5Heading.Controls.Add(Me.txtLvl5NumDisplay)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5LineSpacingUnit)
        Me.grpLvl5Heading.Controls.Add(Me.txtLvl5RightModi)
        Me.grpLvl5Heading.Controls.Add(Me.nudLvl5LineSpacingValue)
        Me.grpLvl5Heading.Controls.Add(Me.nudLvl5SpaceAfterValue)
        Me.grpLvl5Heading.Controls.Add(Me.nudLvl5SpaceBeforeValue)
        Me.grpLvl5Heading.Controls.Add(Me.txtLvl5LeftModi)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5SpaceAfterUnit)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5SpaceBeforeUnit)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5FontSize)
        Me.grpLvl5Heading.Controls.Add(Me.chkLvl5DispOnlySelf)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5StyleName)
        Me.grpLvl5Heading.Controls.Add(Me.comboLvl5FontName)
        Me.grpLvl5Heading.Controls.Add(Me.cboLvl5NumStyle)
        Me.grpLvl5Heading.Controls.Add(Me.chkLvl5ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl5Heading, "grpLvl5Heading")
        Me.grpLvl5Heading.Name = "grpLvl5Heading"
        Me.grpLvl5Heading.TabStop = False
        '
        'chkLvl5SyncOthers
        '
        resources.ApplyResources(Me.chkLvl5SyncOthers, "chkLvl5SyncOthers")
        Me.chkLvl5SyncOthers.Name = "chkLvl5SyncOthers"
        Me.chkLvl5SyncOthers.Tag = "2"
        Me.chkLvl5SyncOthers.UseVisualStyleBackColor = True
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.Name = "Label95"
        '
        'Label99
        '
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.Name = "Label99"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        '
        'Label101
        '
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.Name = "Label101"
        '
        'lblLvl5
        '
        resources.ApplyResources(Me.lblLvl5, "lblLvl5")
        Me.lblLvl5.Name = "lblLvl5"
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.Name = "Label93"
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.Name = "Label94"
        '
        'Label96
        '
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.Name = "Label96"
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.Name = "Label97"
        '
        'Label98
        '
        resources.ApplyResources(Me.Label98, "Label98")
        Me.Label98.Name = "Label98"
        '
        'txtLvl5NumDisplay
        '
        resources.ApplyResources(Me.txtLvl5NumDisplay, "txtLvl5NumDisplay")
        Me.txtLvl5NumDisplay.Name = "txtLvl5NumDisplay"
        Me.txtLvl5NumDisplay.ReadOnly = True
        '
        'comboLvl5LineSpacingUnit
        '
        Me.comboLvl5LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl5LineSpacingUnit, "comboLvl5LineSpacingUnit")
        Me.comboLvl5LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl5LineSpacingUnit.Name = "comboLvl5LineSpacingUnit"
        '
        'txtLvl5RightModi
        '
        resources.ApplyResources(Me.txtLvl5RightModi, "txtLvl5RightModi")
        Me.txtLvl5RightModi.Name = "txtLvl5RightModi"
        '
        'nudLvl5LineSpacingValue
        '
        Me.nudLvl5LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl5LineSpacingValue, "nudLvl5LineSpacingValue")
        Me.nudLvl5LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl5LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl5LineSpacingValue.Name = "nudLvl5LineSpacingValue"
        Me.nudLvl5LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl5SpaceAfterValue
        '
        Me.nudLvl5SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl5SpaceAfterValue, "nudLvl5SpaceAfterValue")
        Me.nudLvl5SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl5SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl5SpaceAfterValue.Name = "nudLvl5SpaceAfterValue"
        Me.nudLvl5SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl5SpaceBeforeValue
        '
        Me.nudLvl5SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl5SpaceBeforeValue, "nudLvl5SpaceBeforeValue")
        Me.nudLvl5SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl5SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl5SpaceBeforeValue.Name = "nudLvl5SpaceBeforeValue"
        Me.nudLvl5SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'txtLvl5LeftModi
        '
        resources.ApplyResources(Me.txtLvl5LeftModi, "txtLvl5LeftModi")
        Me.txtLvl5LeftModi.Name = "txtLvl5LeftModi"
        '
        'comboLvl5SpaceAfterUnit
        '
        Me.comboLvl5SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl5SpaceAfterUnit, "comboLvl5SpaceAfterUnit")
        Me.comboLvl5SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl5SpaceAfterUnit.Name = "comboLvl5SpaceAfterUnit"
        '
        'comboLvl5SpaceBeforeUnit
        '
        Me.comboLvl5SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl5SpaceBeforeUnit, "comboLvl5SpaceBeforeUnit")
        Me.comboLvl5SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl5SpaceBeforeUnit.Name = "comboLvl5SpaceBeforeUnit"
        '
        'comboLvl5FontSize
        '
        resources.ApplyResources(Me.comboLvl5FontSize, "comboLvl5FontSize")
        Me.comboLvl5FontSize.FormattingEnabled = True
        Me.comboLvl5FontSize.Name = "comboLvl5FontSize"
        '
        'chkLvl5DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl5DispOnlySelf, "chkLvl5DispOnlySelf")
        Me.chkLvl5DispOnlySelf.Name = "chkLvl5DispOnlySelf"
        Me.chkLvl5DispOnlySelf.UseVisualStyleBackColor = True
        '
        'comboLvl5StyleName
        '
        Me.comboLvl5StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl5StyleName, "comboLvl5StyleName")
        Me.comboLvl5StyleName.FormattingEnabled = True
        Me.comboLvl5StyleName.Name = "comboLvl5StyleName"
        '
        'comboLvl5FontName
        '
        Me.comboLvl5FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl5FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl5FontName, "comboLvl5FontName")
        Me.comboLvl5FontName.FormattingEnabled = True
        Me.comboLvl5FontName.Name = "comboLvl5FontName"
        '
        'cboLvl5NumStyle
        '
        Me.cboLvl5NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl5NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl5NumStyle, "cboLvl5NumStyle")
        Me.cboLvl5NumStyle.FormattingEnabled = True
        Me.cboLvl5NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl5NumStyle.Items"), resources.GetString("cboLvl5NumStyle.Items1"), resources.GetString("cboLvl5NumStyle.Items2"), resources.GetString("cboLvl5NumStyle.Items3"), resources.GetString("cboLvl5NumStyle.Items4"), resources.GetString("cboLvl5NumStyle.Items5"), resources.GetString("cboLvl5NumStyle.Items6"), resources.GetString("cboLvl5NumStyle.Items7")})
        Me.cboLvl5NumStyle.Name = "cboLvl5NumStyle"
        '
        'chkLvl5ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl5ModiOnlySelf, "chkLvl5ModiOnlySelf")
        Me.chkLvl5ModiOnlySelf.Name = "chkLvl5ModiOnlySelf"
        Me.chkLvl5ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'grpLvl6Heading
        '
        Me.grpLvl6Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl6Heading.Controls.Add(Me.chkLvl6SyncOthers)
        Me.grpLvl6Heading.Controls.Add(Me.Label105)
        Me.grpLvl6Heading.Controls.Add(Me.Label109)
        Me.grpLvl6Heading.Controls.Add(Me.Label110)
        Me.grpLvl6Heading.Controls.Add(Me.Label111)
        Me.grpLvl6Heading.Controls.Add(Me.lblLvl6)
        Me.grpLvl6Heading.Controls.Add(Me.Label103)
        Me.grpLvl6Heading.Controls.Add(Me.Label104)
        Me.grpLvl6Heading.Controls.Add(Me.Label106)
        Me.grpLvl6Heading.Controls.Add(Me.Label107)
        Me.grpLvl6Heading.Controls.Add(Me.Label108)
        Me.grpLvl6Heading.Controls.Add(Me.lblExp46)
        Me.grpLvl6Heading.Controls.Add(Me.txtLvl6NumDisplay)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6LineSpacingUnit)
        Me.grpLvl6Heading.Controls.Add(Me.txtLvl6RightModi)
        Me.grpLvl6Heading.Controls.Add(Me.nudLvl6LineSpacingValue)
        Me.grpLvl6Heading.Controls.Add(Me.nudLvl6SpaceAfterValue)
        Me.grpLvl6Heading.Controls.Add(Me.nudLvl6SpaceBeforeValue)
        Me.grpLvl6Heading.Controls.Add(Me.txtLvl6LeftModi)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6SpaceAfterUnit)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6SpaceBeforeUnit)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6FontSize)
        Me.grpLvl6Heading.Controls.Add(Me.chkLvl6DispOnlySelf)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6StyleName)
        Me.grpLvl6Heading.Controls.Add(Me.comboLvl6FontName)
        Me.grpLvl6Heading.Controls.Add(Me.cboLvl6NumStyle)
        Me.grpLvl6Heading.Controls.Add(Me.chkLvl6ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl6Heading, "grpLvl6Heading")
        Me.grpLvl6Heading.Name = "grpLvl6Heading"
        Me.grpLvl6Heading.TabStop = False
        '
        'chkLvl6SyncOthers
        '
        resources.ApplyResources(Me.chkLvl6SyncOthers, "chkLvl6SyncOthers")
        Me.chkLvl6SyncOthers.Name = "chkLvl6SyncOthers"
        Me.chkLvl6SyncOthers.Tag = "3"
        Me.chkLvl6SyncOthers.UseVisualStyleBackColor = True
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.Name = "Label105"
        '
        'Label109
        '
        resources.ApplyResources(Me.Label109, "Label109")
        Me.Label109.Name = "Label109"
        '
        'Label110
        '
        resources.ApplyResources(Me.Label110, "Label110")
        Me.Label110.Name = "Label110"
        '
        'Label111
        '
        resources.ApplyResources(Me.Label111, "Label111")
        Me.Label111.Name = "Label111"
        '
        'lblLvl6
        '
        resources.ApplyResources(Me.lblLvl6, "lblLvl6")
        Me.lblLvl6.Name = "lblLvl6"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.Name = "Label103"
        '
        'Label104
        '
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.Name = "Label104"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        '
        'Label108
        '
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.Name = "Label108"
        '
        'txtLvl6NumDisplay
        '
        resources.ApplyResources(Me.txtLvl6NumDisplay, "txtLvl6NumDisplay")
        Me.txtLvl6NumDisplay.Name = "txtLvl6NumDisplay"
        Me.txtLvl6NumDisplay.ReadOnly = True
        '
        'comboLvl6LineSpacingUnit
        '
        Me.comboLvl6LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl6LineSpacingUnit, "comboLvl6LineSpacingUnit")
        Me.comboLvl6LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl6LineSpacingUnit.Name = "comboLvl6LineSpacingUnit"
        '
        'txtLvl6RightModi
        '
        resources.ApplyResources(Me.txtLvl6RightModi, "txtLvl6RightModi")
        Me.txtLvl6RightModi.Name = "txtLvl6RightModi"
        '
        'nudLvl6LineSpacingValue
        '
        Me.nudLvl6LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl6LineSpacingValue, "nudLvl6LineSpacingValue")
        Me.nudLvl6LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl6LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl6LineSpacingValue.Name = "nudLvl6LineSpacingValue"
        Me.nudLvl6LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl6SpaceAfterValue
        '
        Me.nudLvl6SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl6SpaceAfterValue, "nudLvl6SpaceAfterValue")
        Me.nudLvl6SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl6SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl6SpaceAfterValue.Name = "nudLvl6SpaceAfterValue"
        Me.nudLvl6SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl6SpaceBeforeValue
        '
        Me.nudLvl6SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl6SpaceBeforeValue, "nudLvl6SpaceBeforeValue")
        Me.nudLvl6SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl6SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl6SpaceBeforeValue.Name = "nudLvl6SpaceBeforeValue"
        Me.nudLvl6SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'txtLvl6LeftModi
        '
        resources.ApplyResources(Me.txtLvl6LeftModi, "txtLvl6LeftModi")
        Me.txtLvl6LeftModi.Name = "txtLvl6LeftModi"
        '
        'comboLvl6SpaceAfterUnit
        '
        Me.comboLvl6SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl6SpaceAfterUnit, "comboLvl6SpaceAfterUnit")
        Me.comboLvl6SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl6SpaceAfterUnit.Name = "comboLvl6SpaceAfterUnit"
        '
        'comboLvl6SpaceBeforeUnit
        '
        Me.comboLvl6SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl6SpaceBeforeUnit, "comboLvl6SpaceBeforeUnit")
        Me.comboLvl6SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl6SpaceBeforeUnit.Name = "comboLvl6SpaceBeforeUnit"
        '
        'comboLvl6FontSize
        '
        resources.ApplyResources(Me.comboLvl6FontSize, "comboLvl6FontSize")
        Me.comboLvl6FontSize.FormattingEnabled = True
        Me.comboLvl6FontSize.Name = "comboLvl6FontSize"
        '
        'chkLvl6DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl6DispOnlySelf, "chkLvl6DispOnlySelf")
        Me.chkLvl6DispOnlySelf.Name = "chkLvl6DispOnlySelf"
        Me.chkLvl6DispOnlySelf.UseVisualStyleBackColor = True
        '
        'comboLvl6StyleName
        '
        Me.comboLvl6StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl6StyleName, "comboLvl6StyleName")
        Me.comboLvl6StyleName.FormattingEnabled = True
        Me.comboLvl6StyleName.Name = "comboLvl6StyleName"
        '
        'comboLvl6FontName
        '
        Me.comboLvl6FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl6FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl6FontName, "comboLvl6FontName")
        Me.comboLvl6FontName.FormattingEnabled = True
        Me.comboLvl6FontName.Name = "comboLvl6FontName"
        '
        'cboLvl6NumStyle
        '
        Me.cboLvl6NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl6NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl6NumStyle, "cboLvl6NumStyle")
        Me.cboLvl6NumStyle.FormattingEnabled = True
        Me.cboLvl6NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl6NumStyle.Items"), resources.GetString("cboLvl6NumStyle.Items1"), resources.GetString("cboLvl6NumStyle.Items2"), resources.GetString("cboLvl6NumStyle.Items3"), resources.GetString("cboLvl6NumStyle.Items4"), resources.GetString("cboLvl6NumStyle.Items5"), resources.GetString("cboLvl6NumStyle.Items6"), resources.GetString("cboLvl6NumStyle.Items7")})
        Me.cboLvl6NumStyle.Name = "cboLvl6NumStyle"
        '
        'chkLvl6ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl6ModiOnlySelf, "chkLvl6ModiOnlySelf")
        Me.chkLvl6ModiOnlySelf.Name = "chkLvl6ModiOnlySelf"
        Me.chkLvl6ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'grpLvl7Heading
        '
        Me.grpLvl7Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl7Heading.Controls.Add(Me.chkLvl7SyncOthers)
        Me.grpLvl7Heading.Controls.Add(Me.Label115)
        Me.grpLvl7Heading.Controls.Add(Me.Label119)
        Me.grpLvl7Heading.Controls.Add(Me.Label120)
        Me.grpLvl7Heading.Controls.Add(Me.Label121)
        Me.grpLvl7Heading.Controls.Add(Me.lblLvl7)
        Me.grpLvl7Heading.Controls.Add(Me.Label113)
        Me.grpLvl7Heading.Controls.Add(Me.Label114)
        Me.grpLvl7Heading.Controls.Add(Me.Label116)
        Me.grpLvl7Heading.Controls.Add(Me.Label117)
        Me.grpLvl7Heading.Controls.Add(Me.Label118)
        Me.grpLvl7Heading.Controls.Add(Me.lblExp47)
        Me.grpLvl7Heading.Controls.Add(Me.txtLvl7NumDisplay)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7LineSpacingUnit)
        Me.grpLvl7Heading.Controls.Add(Me.txtLvl7RightModi)
        Me.grpLvl7Heading.Controls.Add(Me.nudLvl7LineSpacingValue)
        Me.grpLvl7Heading.Controls.Add(Me.nudLvl7SpaceAfterValue)
        Me.grpLvl7Heading.Controls.Add(Me.nudLvl7SpaceBeforeValue)
        Me.grpLvl7Heading.Controls.Add(Me.txtLvl7LeftModi)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7SpaceAfterUnit)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7SpaceBeforeUnit)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7FontSize)
        Me.grpLvl7Heading.Controls.Add(Me.chkLvl7DispOnlySelf)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7StyleName)
        Me.grpLvl7Heading.Controls.Add(Me.comboLvl7FontName)
        Me.grpLvl7Heading.Controls.Add(Me.cboLvl7NumStyle)
        Me.grpLvl7Heading.Controls.Add(Me.chkLvl7ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl7Heading, "grpLvl7Heading")
        Me.grpLvl7Heading.Name = "grpLvl7Heading"
        Me.grpLvl7Heading.TabStop = False
        '
        'chkLvl7SyncOthers
        '
        resources.ApplyResources(Me.chkLvl7SyncOthers, "chkLvl7SyncOthers")
        Me.chkLvl7SyncOthers.Name = "chkLvl7SyncOthers"
        Me.chkLvl7SyncOthers.Tag = "4"
        Me.chkLvl7SyncOthers.UseVisualStyleBackColor = True
        '
        'Label115
        '
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.Name = "Label115"
        '
        'Label119
        '
        resources.ApplyResources(Me.Label119, "Label119")
        Me.Label119.Name = "Label119"
        '
        'Label120
        '
        resources.ApplyResources(Me.Label120, "Label120")
        Me.Label120.Name = "Label120"
        '
        'Label121
        '
        resources.ApplyResources(Me.Label121, "Label121")
        Me.Label121.Name = "Label121"
        '
        'lblLvl7
        '
        resources.ApplyResources(Me.lblLvl7, "lblLvl7")
        Me.lblLvl7.Name = "lblLvl7"
        '
        'Label113
        '
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.Name = "Label113"
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.Name = "Label114"
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.Name = "Label116"
        '
        'Label117
        '
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.Name = "Label117"
        '
        'Label118
        '
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.Name = "Label118"
        '
        'txtLvl7NumDisplay
        '
        resources.ApplyResources(Me.txtLvl7NumDisplay, "txtLvl7NumDisplay")
        Me.txtLvl7NumDisplay.Name = "txtLvl7NumDisplay"
        Me.txtLvl7NumDisplay.ReadOnly = True
        '
        'comboLvl7LineSpacingUnit
        '
        Me.comboLvl7LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl7LineSpacingUnit, "comboLvl7LineSpacingUnit")
        Me.comboLvl7LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl7LineSpacingUnit.Name = "comboLvl7LineSpacingUnit"
        '
        'txtLvl7RightModi
        '
        resources.ApplyResources(Me.txtLvl7RightModi, "txtLvl7RightModi")
        Me.txtLvl7RightModi.Name = "txtLvl7RightModi"
        '
        'nudLvl7LineSpacingValue
        '
        Me.nudLvl7LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl7LineSpacingValue, "nudLvl7LineSpacingValue")
        Me.nudLvl7LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl7LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl7LineSpacingValue.Name = "nudLvl7LineSpacingValue"
        Me.nudLvl7LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl7SpaceAfterValue
        '
        Me.nudLvl7SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl7SpaceAfterValue, "nudLvl7SpaceAfterValue")
        Me.nudLvl7SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl7SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl7SpaceAfterValue.Name = "nudLvl7SpaceAfterValue"
        Me.nudLvl7SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl7SpaceBeforeValue
        '
        Me.nudLvl7SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl7SpaceBeforeValue, "nudLvl7SpaceBeforeValue")
        Me.nudLvl7SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl7SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl7SpaceBeforeValue.Name = "nudLvl7SpaceBeforeValue"
        Me.nudLvl7SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'txtLvl7LeftModi
        '
        resources.ApplyResources(Me.txtLvl7LeftModi, "txtLvl7LeftModi")
        Me.txtLvl7LeftModi.Name = "txtLvl7LeftModi"
        '
        'comboLvl7SpaceAfterUnit
        '
        Me.comboLvl7SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl7SpaceAfterUnit, "comboLvl7SpaceAfterUnit")
        Me.comboLvl7SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl7SpaceAfterUnit.Name = "comboLvl7SpaceAfterUnit"
        '
        'comboLvl7SpaceBeforeUnit
        '
        Me.comboLvl7SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl7SpaceBeforeUnit, "comboLvl7SpaceBeforeUnit")
        Me.comboLvl7SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl7SpaceBeforeUnit.Name = "comboLvl7SpaceBeforeUnit"
        '
        'comboLvl7FontSize
        '
        resources.ApplyResources(Me.comboLvl7FontSize, "comboLvl7FontSize")
        Me.comboLvl7FontSize.FormattingEnabled = True
        Me.comboLvl7FontSize.Name = "comboLvl7FontSize"
        '
        'chkLvl7DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl7DispOnlySelf, "chkLvl7DispOnlySelf")
        Me.chkLvl7DispOnlySelf.Name = "chkLvl7DispOnlySelf"
        Me.chkLvl7DispOnlySelf.UseVisualStyleBackColor = True
        '
        'comboLvl7StyleName
        '
        Me.comboLvl7StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl7StyleName, "comboLvl7StyleName")
        Me.comboLvl7StyleName.FormattingEnabled = True
        Me.comboLvl7StyleName.Name = "comboLvl7StyleName"
        '
        'comboLvl7FontName
        '
        Me.comboLvl7FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl7FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl7FontName, "comboLvl7FontName")
        Me.comboLvl7FontName.FormattingEnabled = True
        Me.comboLvl7FontName.Name = "comboLvl7FontName"
        '
        'cboLvl7NumStyle
        '
        Me.cboLvl7NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl7NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl7NumStyle, "cboLvl7NumStyle")
        Me.cboLvl7NumStyle.FormattingEnabled = True
        Me.cboLvl7NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl7NumStyle.Items"), resources.GetString("cboLvl7NumStyle.Items1"), resources.GetString("cboLvl7NumStyle.Items2"), resources.GetString("cboLvl7NumStyle.Items3"), resources.GetString("cboLvl7NumStyle.Items4"), resources.GetString("cboLvl7NumStyle.Items5"), resources.GetString("cboLvl7NumStyle.Items6"), resources.GetString("cboLvl7NumStyle.Items7")})
        Me.cboLvl7NumStyle.Name = "cboLvl7NumStyle"
        '
        'chkLvl7ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl7ModiOnlySelf, "chkLvl7ModiOnlySelf")
        Me.chkLvl7ModiOnlySelf.Name = "chkLvl7ModiOnlySelf"
        Me.chkLvl7ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'grpLvl8Heading
        '
        Me.grpLvl8Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl8Heading.Controls.Add(Me.chkLvl8SyncOthers)
        Me.grpLvl8Heading.Controls.Add(Me.Label125)
        Me.grpLvl8Heading.Controls.Add(Me.Label129)
        Me.grpLvl8Heading.Controls.Add(Me.Label130)
        Me.grpLvl8Heading.Controls.Add(Me.Label131)
        Me.grpLvl8Heading.Controls.Add(Me.lblLvl8)
        Me.grpLvl8Heading.Controls.Add(Me.Label123)
        Me.grpLvl8Heading.Controls.Add(Me.Label124)
        Me.grpLvl8Heading.Controls.Add(Me.Label126)
        Me.grpLvl8Heading.Controls.Add(Me.Label127)
        Me.grpLvl8Heading.Controls.Add(Me.Label128)
        Me.grpLvl8Heading.Controls.Add(Me.lblExp48)
        Me.grpLvl8Heading.Controls.Add(Me.txtLvl8NumDisplay)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8LineSpacingUnit)
        Me.grpLvl8Heading.Controls.Add(Me.txtLvl8RightModi)
        Me.grpLvl8Heading.Controls.Add(Me.nudLvl8LineSpacingValue)
        Me.grpLvl8Heading.Controls.Add(Me.nudLvl8SpaceAfterValue)
        Me.grpLvl8Heading.Controls.Add(Me.nudLvl8SpaceBeforeValue)
        Me.grpLvl8Heading.Controls.Add(Me.txtLvl8LeftModi)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8SpaceAfterUnit)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8SpaceBeforeUnit)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8FontSize)
        Me.grpLvl8Heading.Controls.Add(Me.chkLvl8DispOnlySelf)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8StyleName)
        Me.grpLvl8Heading.Controls.Add(Me.comboLvl8FontName)
        Me.grpLvl8Heading.Controls.Add(Me.cboLvl8NumStyle)
        Me.grpLvl8Heading.Controls.Add(Me.chkLvl8ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl8Heading, "grpLvl8Heading")
        Me.grpLvl8Heading.Name = "grpLvl8Heading"
        Me.grpLvl8Heading.TabStop = False
        '
        'chkLvl8SyncOthers
        '
        resources.ApplyResources(Me.chkLvl8SyncOthers, "chkLvl8SyncOthers")
        Me.chkLvl8SyncOthers.Name = "chkLvl8SyncOthers"
        Me.chkLvl8SyncOthers.Tag = "5"
        Me.chkLvl8SyncOthers.UseVisualStyleBackColor = True
        '
        'Label125
        '
        resources.ApplyResources(Me.Label125, "Label125")
        Me.Label125.Name = "Label125"
        '
        'Label129
        '
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.Name = "Label129"
        '
        'Label130
        '
        resources.ApplyResources(Me.Label130, "Label130")
        Me.Label130.Name = "Label130"
        '
        'Label131
        '
        resources.ApplyResources(Me.Label131, "Label131")
        Me.Label131.Name = "Label131"
        '
        'lblLvl8
        '
        resources.ApplyResources(Me.lblLvl8, "lblLvl8")
        Me.lblLvl8.Name = "lblLvl8"
        '
        'Label123
        '
        resources.ApplyResources(Me.Label123, "Label123")
        Me.Label123.Name = "Label123"
        '
        'Label124
        '
        resources.ApplyResources(Me.Label124, "Label124")
        Me.Label124.Name = "Label124"
        '
        'Label126
        '
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.Name = "Label126"
        '
        'Label127
        '
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.Name = "Label127"
        '
        'Label128
        '
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.Name = "Label128"
        '
        'txtLvl8NumDisplay
        '
        resources.ApplyResources(Me.txtLvl8NumDisplay, "txtLvl8NumDisplay")
        Me.txtLvl8NumDisplay.Name = "txtLvl8NumDisplay"
        Me.txtLvl8NumDisplay.ReadOnly = True
        '
        'comboLvl8LineSpacingUnit
        '
        Me.comboLvl8LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl8LineSpacingUnit, "comboLvl8LineSpacingUnit")
        Me.comboLvl8LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl8LineSpacingUnit.Name = "comboLvl8LineSpacingUnit"
        '
        'txtLvl8RightModi
        '
        resources.ApplyResources(Me.txtLvl8RightModi, "txtLvl8RightModi")
        Me.txtLvl8RightModi.Name = "txtLvl8RightModi"
        '
        'nudLvl8LineSpacingValue
        '
        Me.nudLvl8LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl8LineSpacingValue, "nudLvl8LineSpacingValue")
        Me.nudLvl8LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl8LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl8LineSpacingValue.Name = "nudLvl8LineSpacingValue"
        Me.nudLvl8LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl8SpaceAfterValue
        '
        Me.nudLvl8SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl8SpaceAfterValue, "nudLvl8SpaceAfterValue")
        Me.nudLvl8SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl8SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl8SpaceAfterValue.Name = "nudLvl8SpaceAfterValue"
        Me.nudLvl8SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl8SpaceBeforeValue
        '
        Me.nudLvl8SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl8SpaceBeforeValue, "nudLvl8SpaceBeforeValue")
        Me.nudLvl8SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl8SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl8SpaceBeforeValue.Name = "nudLvl8SpaceBeforeValue"
        Me.nudLvl8SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'txtLvl8LeftModi
        '
        resources.ApplyResources(Me.txtLvl8LeftModi, "txtLvl8LeftModi")
        Me.txtLvl8LeftModi.Name = "txtLvl8LeftModi"
        '
        'comboLvl8SpaceAfterUnit
        '
        Me.comboLvl8SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl8SpaceAfterUnit, "comboLvl8SpaceAfterUnit")
        Me.comboLvl8SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl8SpaceAfterUnit.Name = "comboLvl8SpaceAfterUnit"
        '
        'comboLvl8SpaceBeforeUnit
        '
        Me.comboLvl8SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl8SpaceBeforeUnit, "comboLvl8SpaceBeforeUnit")
        Me.comboLvl8SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl8SpaceBeforeUnit.Name = "comboLvl8SpaceBeforeUnit"
        '
        'comboLvl8FontSize
        '
        resources.ApplyResources(Me.comboLvl8FontSize, "comboLvl8FontSize")
        Me.comboLvl8FontSize.FormattingEnabled = True
        Me.comboLvl8FontSize.Name = "comboLvl8FontSize"
        '
        'chkLvl8DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl8DispOnlySelf, "chkLvl8DispOnlySelf")
        Me.chkLvl8DispOnlySelf.Name = "chkLvl8DispOnlySelf"
        Me.chkLvl8DispOnlySelf.UseVisualStyleBackColor = True
        '
        'comboLvl8StyleName
        '
        Me.comboLvl8StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl8StyleName, "comboLvl8StyleName")
        Me.comboLvl8StyleName.FormattingEnabled = True
        Me.comboLvl8StyleName.Name = "comboLvl8StyleName"
        '
        'comboLvl8FontName
        '
        Me.comboLvl8FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl8FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl8FontName, "comboLvl8FontName")
        Me.comboLvl8FontName.FormattingEnabled = True
        Me.comboLvl8FontName.Name = "comboLvl8FontName"
        '
        'cboLvl8NumStyle
        '
        Me.cboLvl8NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl8NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl8NumStyle, "cboLvl8NumStyle")
        Me.cboLvl8NumStyle.FormattingEnabled = True
        Me.cboLvl8NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl8NumStyle.Items"), resources.GetString("cboLvl8NumStyle.Items1"), resources.GetString("cboLvl8NumStyle.Items2"), resources.GetString("cboLvl8NumStyle.Items3"), resources.GetString("cboLvl8NumStyle.Items4"), resources.GetString("cboLvl8NumStyle.Items5"), resources.GetString("cboLvl8NumStyle.Items6"), resources.GetString("cboLvl8NumStyle.Items7")})
        Me.cboLvl8NumStyle.Name = "cboLvl8NumStyle"
        '
        'chkLvl8ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl8ModiOnlySelf, "chkLvl8ModiOnlySelf")
        Me.chkLvl8ModiOnlySelf.Name = "chkLvl8ModiOnlySelf"
        Me.chkLvl8ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'grpLvl9Heading
        '
        Me.grpLvl9Heading.ContextMenuStrip = Me.ContextMenuStrip1
        Me.grpLvl9Heading.Controls.Add(Me.Label135)
        Me.grpLvl9Heading.Controls.Add(Me.Label139)
        Me.grpLvl9Heading.Controls.Add(Me.Label140)
        Me.grpLvl9Heading.Controls.Add(Me.Label141)
        Me.grpLvl9Heading.Controls.Add(Me.lblLvl9)
        Me.grpLvl9Heading.Controls.Add(Me.Label133)
        Me.grpLvl9Heading.Controls.Add(Me.Label134)
        Me.grpLvl9Heading.Controls.Add(Me.Label136)
        Me.grpLvl9Heading.Controls.Add(Me.Label137)
        Me.grpLvl9Heading.Controls.Add(Me.Label138)
        Me.grpLvl9Heading.Controls.Add(Me.lblExp49)
        Me.grpLvl9Heading.Controls.Add(Me.txtLvl9NumDisplay)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9LineSpacingUnit)
        Me.grpLvl9Heading.Controls.Add(Me.txtLvl9RightModi)
        Me.grpLvl9Heading.Controls.Add(Me.nudLvl9LineSpacingValue)
        Me.grpLvl9Heading.Controls.Add(Me.nudLvl9SpaceAfterValue)
        Me.grpLvl9Heading.Controls.Add(Me.nudLvl9SpaceBeforeValue)
        Me.grpLvl9Heading.Controls.Add(Me.txtLvl9LeftModi)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9SpaceAfterUnit)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9SpaceBeforeUnit)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9FontSize)
        Me.grpLvl9Heading.Controls.Add(Me.chkLvl9DispOnlySelf)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9StyleName)
        Me.grpLvl9Heading.Controls.Add(Me.comboLvl9FontName)
        Me.grpLvl9Heading.Controls.Add(Me.cboLvl9NumStyle)
        Me.grpLvl9Heading.Controls.Add(Me.chkLvl9ModiOnlySelf)
        resources.ApplyResources(Me.grpLvl9Heading, "grpLvl9Heading")
        Me.grpLvl9Heading.Name = "grpLvl9Heading"
        Me.grpLvl9Heading.TabStop = False
        '
        'Label135
        '
        resources.ApplyResources(Me.Label135, "Label135")
        Me.Label135.Name = "Label135"
        '
        'Label139
        '
        resources.ApplyResources(Me.Label139, "Label139")
        Me.Label139.Name = "Label139"
        '
        'Label140
        '
        resources.ApplyResources(Me.Label140, "Label140")
        Me.Label140.Name = "Label140"
        '
        'Label141
        '
        resources.ApplyResources(Me.Label141, "Label141")
        Me.Label141.Name = "Label141"
        '
        'lblLvl9
        '
        resources.ApplyResources(Me.lblLvl9, "lblLvl9")
        Me.lblLvl9.Name = "lblLvl9"
        '
        'Label133
        '
        resources.ApplyResources(Me.Label133, "Label133")
        Me.Label133.Name = "Label133"
        '
        'Label134
        '
        resources.ApplyResources(Me.Label134, "Label134")
        Me.Label134.Name = "Label134"
        '
        'Label136
        '
        resources.ApplyResources(Me.Label136, "Label136")
        Me.Label136.Name = "Label136"
        '
        'Label137
        '
        resources.ApplyResources(Me.Label137, "Label137")
        Me.Label137.Name = "Label137"
        '
        'Label138
        '
        resources.ApplyResources(Me.Label138, "Label138")
        Me.Label138.Name = "Label138"
        '
        'txtLvl9NumDisplay
        '
        resources.ApplyResources(Me.txtLvl9NumDisplay, "txtLvl9NumDisplay")
        Me.txtLvl9NumDisplay.Name = "txtLvl9NumDisplay"
        Me.txtLvl9NumDisplay.ReadOnly = True
        '
        'comboLvl9LineSpacingUnit
        '
        Me.comboLvl9LineSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl9LineSpacingUnit, "comboLvl9LineSpacingUnit")
        Me.comboLvl9LineSpacingUnit.FormattingEnabled = True
        Me.comboLvl9LineSpacingUnit.Name = "comboLvl9LineSpacingUnit"
        '
        'txtLvl9RightModi
        '
        resources.ApplyResources(Me.txtLvl9RightModi, "txtLvl9RightModi")
        Me.txtLvl9RightModi.Name = "txtLvl9RightModi"
        '
        'nudLvl9LineSpacingValue
        '
        Me.nudLvl9LineSpacingValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl9LineSpacingValue, "nudLvl9LineSpacingValue")
        Me.nudLvl9LineSpacingValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl9LineSpacingValue.Maximum = New Decimal(New Integer() {132, 0, 0, 0})
        Me.nudLvl9LineSpacingValue.Name = "nudLvl9LineSpacingValue"
        Me.nudLvl9LineSpacingValue.Value = New Decimal(New Integer() {173, 0, 0, 131072})
        '
        'nudLvl9SpaceAfterValue
        '
        Me.nudLvl9SpaceAfterValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl9SpaceAfterValue, "nudLvl9SpaceAfterValue")
        Me.nudLvl9SpaceAfterValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl9SpaceAfterValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl9SpaceAfterValue.Name = "nudLvl9SpaceAfterValue"
        Me.nudLvl9SpaceAfterValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'nudLvl9SpaceBeforeValue
        '
        Me.nudLvl9SpaceBeforeValue.DecimalPlaces = 2
        resources.ApplyResources(Me.nudLvl9SpaceBeforeValue, "nudLvl9SpaceBeforeValue")
        Me.nudLvl9SpaceBeforeValue.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLvl9SpaceBeforeValue.Maximum = New Decimal(New Integer() {1584, 0, 0, 0})
        Me.nudLvl9SpaceBeforeValue.Name = "nudLvl9SpaceBeforeValue"
        Me.nudLvl9SpaceBeforeValue.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'txtLvl9LeftModi
        '
        resources.ApplyResources(Me.txtLvl9LeftModi, "txtLvl9LeftModi")
        Me.txtLvl9LeftModi.Name = "txtLvl9LeftModi"
        '
        'comboLvl9SpaceAfterUnit
        '
        Me.comboLvl9SpaceAfterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl9SpaceAfterUnit, "comboLvl9SpaceAfterUnit")
        Me.comboLvl9SpaceAfterUnit.FormattingEnabled = True
        Me.comboLvl9SpaceAfterUnit.Name = "comboLvl9SpaceAfterUnit"
        '
        'comboLvl9SpaceBeforeUnit
        '
        Me.comboLvl9SpaceBeforeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboLvl9SpaceBeforeUnit, "comboLvl9SpaceBeforeUnit")
        Me.comboLvl9SpaceBeforeUnit.FormattingEnabled = True
        Me.comboLvl9SpaceBeforeUnit.Name = "comboLvl9SpaceBeforeUnit"
        '
        'comboLvl9FontSize
        '
        resources.ApplyResources(Me.comboLvl9FontSize, "comboLvl9FontSize")
        Me.comboLvl9FontSize.FormattingEnabled = True
        Me.comboLvl9FontSize.Name = "comboLvl9FontSize"
        '
        'chkLvl9DispOnlySelf
        '
        resources.ApplyResources(Me.chkLvl9DispOnlySelf, "chkLvl9DispOnlySelf")
        Me.chkLvl9DispOnlySelf.Name = "chkLvl9DispOnlySelf"
        Me.chkLvl9DispOnlySelf.UseVisualStyleBackColor = True
        '
        'comboLvl9StyleName
        '
        Me.comboLvl9StyleName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl9StyleName, "comboLvl9StyleName")
        Me.comboLvl9StyleName.FormattingEnabled = True
        Me.comboLvl9StyleName.Name = "comboLvl9StyleName"
        '
        'comboLvl9FontName
        '
        Me.comboLvl9FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLvl9FontName.DropDownWidth = 208
        resources.ApplyResources(Me.comboLvl9FontName, "comboLvl9FontName")
        Me.comboLvl9FontName.FormattingEnabled = True
        Me.comboLvl9FontName.Name = "comboLvl9FontName"
        '
        'cboLvl9NumStyle
        '
        Me.cboLvl9NumStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLvl9NumStyle.DropDownWidth = 72
        resources.ApplyResources(Me.cboLvl9NumStyle, "cboLvl9NumStyle")
        Me.cboLvl9NumStyle.FormattingEnabled = True
        Me.cboLvl9NumStyle.Items.AddRange(New Object() {resources.GetString("cboLvl9NumStyle.Items"), resources.GetString("cboLvl9NumStyle.Items1"), resources.GetString("cboLvl9NumStyle.Items2"), resources.GetString("cboLvl9NumStyle.Items3"), resources.GetString("cboLvl9NumStyle.Items4"), resources.GetString("cboLvl9NumStyle.Items5"), resources.GetString("cboLvl9NumStyle.Items6"), resources.GetString("cboLvl9NumStyle.Items7")})
        Me.cboLvl9NumStyle.Name = "cboLvl9NumStyle"
        '
        'chkLvl9ModiOnlySelf
        '
        resources.ApplyResources(Me.chkLvl9ModiOnlySelf, "chkLvl9ModiOnlySelf")
        Me.chkLvl9ModiOnlySelf.Name = "chkLvl9ModiOnlySelf"
        Me.chkLvl9ModiOnlySelf.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDelTemplate)
        Me.GroupBox1.Controls.Add(Me.btnExportLayout)
        Me.GroupBox1.Controls.Add(Me.btnImportLayout)
        Me.GroupBox1.Controls.Add(Me.btnApplyTemplate)
        Me.GroupBox1.Controls.Add(Me.btnAddTemplate)
        Me.GroupBox1.Controls.Add(Me.comboThesisTemplateCaption)
        Me.GroupBox1.Controls.Add(Me.Label76)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnDelTemplate
        '
        resources.ApplyResources(Me.btnDelTemplate, "btnDelTemplate")
        Me.btnDelTemplate.Name = "btnDelTemplate"
        Me.btnDelTemplate.UseVisualStyleBackColor = True
        '
        'btnExportLayout
        '
        resources.ApplyResources(Me.btnExportLayout, "btnExportLayout")
        Me.btnExportLayout.Name = "btnExportLayout"
        Me.btnExportLayout.UseVisualStyleBackColor = True
        '
        'btnImportLayout
        '
        resources.ApplyResources(Me.btnImportLayout, "btnImportLayout")
        Me.btnImportLayout.Name = "btnImportLayout"
        Me.btnImportLayout.UseVisualStyleBackColor = True
        '
        'btnApplyTemplate
        '
        resources.ApplyResources(Me.btnApplyTemplate, "btnApplyTemplate")
        Me.btnApplyTemplate.Name = "btnApplyTemplate"
        Me.btnApplyTemplate.UseVisualStyleBackColor = True
        '
        'btnAddTemplate
        '
        resources.ApplyResources(Me.btnAddTemplate, "btnAddTemplate")
        Me.btnAddTemplate.Name = "btnAddTemplate"
        Me.btnAddTemplate.UseVisualStyleBackColor = True
        '
        'comboThesisTemplateCaption
        '
        Me.comboThesisTemplateCaption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboThesisTemplateCaption, "comboThesisTemplateCaption")
        Me.comboThesisTemplateCaption.FormattingEnabled = True
        Me.comboThesisTemplateCaption.Items.AddRange(New Object() {resources.GetString("comboThesisTemplateCaption.Items"), resources.GetString("comboThesisTemplateCaption.Items1"), resources.GetString("comboThesisTemplateCaption.Items2"), resources.GetString("comboThesisTemplateCaption.Items3")})
        Me.comboThesisTemplateCaption.Name = "comboThesisTemplateCaption"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.Name = "Label76"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.pnl4TabPage3)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'pnl4TabPage3
        '
        resources.ApplyResources(Me.pnl4TabPage3, "pnl4TabPage3")
        Me.pnl4TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.pnl4TabPage3.Controls.Add(Me.grpCustomColor)
        Me.pnl4TabPage3.Controls.Add(Me.grpMainFormFuncMenu)
        Me.pnl4TabPage3.Controls.Add(Me.grpPlanetWheel)
        Me.pnl4TabPage3.Controls.Add(Me.grpMouseWheel)
        Me.pnl4TabPage3.Controls.Add(Me.grpScreenPos)
        Me.pnl4TabPage3.Controls.Add(Me.GroupBox17)
        Me.pnl4TabPage3.Name = "pnl4TabPage3"
        '
        'grpCustomColor
        '
        Me.grpCustomColor.Controls.Add(Me.btnSetupFormColor)
        Me.grpCustomColor.Controls.Add(Me.btnCmsColor)
        Me.grpCustomColor.Controls.Add(Me.Label165)
        Me.grpCustomColor.Controls.Add(Me.Label161)
        resources.ApplyResources(Me.grpCustomColor, "grpCustomColor")
        Me.grpCustomColor.Name = "grpCustomColor"
        Me.grpCustomColor.TabStop = False
        '
        'btnSetupFormColor
        '
        resources.ApplyResources(Me.btnSetupFormColor, "btnSetupFormColor")
        Me.btnSetupFormColor.Name = "btnSetupFormColor"
        Me.btnSetupFormColor.UseVisualStyleBackColor = True
        '
        'btnCmsColor
        '
        resources.ApplyResources(Me.btnCmsColor, "btnCmsColor")
        Me.btnCmsColor.Name = "btnCmsColor"
        Me.btnCmsColor.UseVisualStyleBackColor = True
        '
        'Label165
        '
        resources.ApplyResources(Me.Label165, "Label165")
        Me.Label165.Name = "Label165"
        '
        'Label161
        '
        resources.ApplyResources(Me.Label161, "Label161")
        Me.Label161.Name = "Label161"
        '
        'grpMainFormFuncMenu
        '
        Me.grpMainFormFuncMenu.Controls.Add(Me.rdoPopupFuncMenu)
        Me.grpMainFormFuncMenu.Controls.Add(Me.nudMfFmPopupPixels)
        Me.grpMainFormFuncMenu.Controls.Add(Me.rdoPopupMainForm)
        Me.grpMainFormFuncMenu.Controls.Add(Me.Label167)
        Me.grpMainFormFuncMenu.Controls.Add(Me.Label164)
        Me.grpMainFormFuncMenu.Controls.Add(Me.comboPopUpDrawerSCKeys)
        Me.grpMainFormFuncMenu.Controls.Add(Me.chkPopUpDrawer)
        resources.ApplyResources(Me.grpMainFormFuncMenu, "grpMainFormFuncMenu")
        Me.grpMainFormFuncMenu.Name = "grpMainFormFuncMenu"
        Me.grpMainFormFuncMenu.TabStop = False
        '
        'rdoPopupFuncMenu
        '
        resources.ApplyResources(Me.rdoPopupFuncMenu, "rdoPopupFuncMenu")
        Me.rdoPopupFuncMenu.Name = "rdoPopupFuncMenu"
        Me.rdoPopupFuncMenu.TabStop = True
        Me.rdoPopupFuncMenu.UseVisualStyleBackColor = True
        '
        'nudMfFmPopupPixels
        '
        resources.ApplyResources(Me.nudMfFmPopupPixels, "nudMfFmPopupPixels")
        Me.nudMfFmPopupPixels.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudMfFmPopupPixels.Name = "nudMfFmPopupPixels"
        '
        'rdoPopupMainForm
        '
        resources.ApplyResources(Me.rdoPopupMainForm, "rdoPopupMainForm")
        Me.rdoPopupMainForm.Name = "rdoPopupMainForm"
        Me.rdoPopupMainForm.TabStop = True
        Me.rdoPopupMainForm.UseVisualStyleBackColor = True
        '
        'Label167
        '
        resources.ApplyResources(Me.Label167, "Label167")
        Me.Label167.Name = "Label167"
        '
        'Label164
        '
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.Name = "Label164"
        '
        'comboPopUpDrawerSCKeys
        '
        Me.comboPopUpDrawerSCKeys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboPopUpDrawerSCKeys.DropDownWidth = 100
        resources.ApplyResources(Me.comboPopUpDrawerSCKeys, "comboPopUpDrawerSCKeys")
        Me.comboPopUpDrawerSCKeys.FormattingEnabled = True
        Me.comboPopUpDrawerSCKeys.Items.AddRange(New Object() {resources.GetString("comboPopUpDrawerSCKeys.Items"), resources.GetString("comboPopUpDrawerSCKeys.Items1"), resources.GetString("comboPopUpDrawerSCKeys.Items2")})
        Me.comboPopUpDrawerSCKeys.Name = "comboPopUpDrawerSCKeys"
        '
        'chkPopUpDrawer
        '
        resources.ApplyResources(Me.chkPopUpDrawer, "chkPopUpDrawer")
        Me.chkPopUpDrawer.Name = "chkPopUpDrawer"
        Me.chkPopUpDrawer.UseVisualStyleBackColor = False
        '
        'grpPlanetWheel
        '
        Me.grpPlanetWheel.Controls.Add(Me.grpPlanetShowSwitch)
        Me.grpPlanetWheel.Controls.Add(Me.btnApplyPWsetup)
        Me.grpPlanetWheel.Controls.Add(Me.Panel1)
        Me.grpPlanetWheel.Controls.Add(Me.grpPlanetsSCkeys)
        Me.grpPlanetWheel.Controls.Add(Me.grpPlanet)
        Me.grpPlanetWheel.Controls.Add(Me.grpOrbit)
        Me.grpPlanetWheel.Controls.Add(Me.cboWheelType)
        Me.grpPlanetWheel.Controls.Add(Me.Label155)
        Me.grpPlanetWheel.Controls.Add(Me.chkPlanetWheelOn)
        resources.ApplyResources(Me.grpPlanetWheel, "grpPlanetWheel")
        Me.grpPlanetWheel.Name = "grpPlanetWheel"
        Me.grpPlanetWheel.TabStop = False
        '
        'grpPlanetShowSwitch
        '
        Me.grpPlanetShowSwitch.Controls.Add(Me.cboSwitchWheelKey)
        Me.grpPlanetShowSwitch.Controls.Add(Me.cboShowWheelkey)
        Me.grpPlanetShowSwitch.Controls.Add(Me.Label166)
        Me.grpPlanetShowSwitch.Controls.Add(Me.Label158)
        resources.ApplyResources(Me.grpPlanetShowSwitch, "grpPlanetShowSwitch")
        Me.grpPlanetShowSwitch.Name = "grpPlanetShowSwitch"
        Me.grpPlanetShowSwitch.TabStop = False
        '
        'cboSwitchWheelKey
        '
        Me.cboSwitchWheelKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSwitchWheelKey.FormattingEnabled = True
        Me.cboSwitchWheelKey.Items.AddRange(New Object() {resources.GetString("cboSwitchWheelKey.Items"), resources.GetString("cboSwitchWheelKey.Items1"), resources.GetString("cboSwitchWheelKey.Items2")})
        resources.ApplyResources(Me.cboSwitchWheelKey, "cboSwitchWheelKey")
        Me.cboSwitchWheelKey.Name = "cboSwitchWheelKey"
        '
        'cboShowWheelkey
        '
        Me.cboShowWheelkey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowWheelkey.FormattingEnabled = True
        Me.cboShowWheelkey.Items.AddRange(New Object() {resources.GetString("cboShowWheelkey.Items"), resources.GetString("cboShowWheelkey.Items1"), resources.GetString("cboShowWheelkey.Items2"), resources.GetString("cboShowWheelkey.Items3"), resources.GetString("cboShowWheelkey.Items4"), resources.GetString("cboShowWheelkey.Items5")})
        resources.ApplyResources(Me.cboShowWheelkey, "cboShowWheelkey")
        Me.cboShowWheelkey.Name = "cboShowWheelkey"
        '
        'Label166
        '
        resources.ApplyResources(Me.Label166, "Label166")
        Me.Label166.Name = "Label166"
        '
        'Label158
        '
        resources.ApplyResources(Me.Label158, "Label158")
        Me.Label158.Name = "Label158"
        '
        'btnApplyPWsetup
        '
        resources.ApplyResources(Me.btnApplyPWsetup, "btnApplyPWsetup")
        Me.btnApplyPWsetup.Name = "btnApplyPWsetup"
        Me.btnApplyPWsetup.UseVisualStyleBackColor = True
    End Sub

End Class
