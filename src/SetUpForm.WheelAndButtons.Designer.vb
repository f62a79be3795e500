Partial Class SetUpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
        Me.Panel1.Controls.Add(Me.ucPlanetWheel)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'grpPlanetsSCkeys
        '
        Me.grpPlanetsSCkeys.Controls.Add(Me.lvPlanetsSCkeys)
        Me.grpPlanetsSCkeys.Controls.Add(Me.Label163)
        resources.ApplyResources(Me.grpPlanetsSCkeys, "grpPlanetsSCkeys")
        Me.grpPlanetsSCkeys.Name = "grpPlanetsSCkeys"
        Me.grpPlanetsSCkeys.TabStop = False
        '
        'lvPlanetsSCkeys
        '
        Me.lvPlanetsSCkeys.BackColor = System.Drawing.SystemColors.Control
        Me.lvPlanetsSCkeys.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvStarsCH1, Me.lvStarsCH2, Me.lvStarsCH3, Me.lvStarsCH4})
        resources.ApplyResources(Me.lvPlanetsSCkeys, "lvPlanetsSCkeys")
        Me.lvPlanetsSCkeys.FullRowSelect = True
        Me.lvPlanetsSCkeys.GridLines = True
        Me.lvPlanetsSCkeys.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvPlanetsSCkeys.Name = "lvPlanetsSCkeys"
        Me.lvPlanetsSCkeys.ShowItemToolTips = True
        Me.lvPlanetsSCkeys.UseCompatibleStateImageBehavior = False
        Me.lvPlanetsSCkeys.View = System.Windows.Forms.View.Details
        '
        'lvStarsCH1
        '
        resources.ApplyResources(Me.lvStarsCH1, "lvStarsCH1")
        '
        'lvStarsCH2
        '
        resources.ApplyResources(Me.lvStarsCH2, "lvStarsCH2")
        '
        'lvStarsCH3
        '
        resources.ApplyResources(Me.lvStarsCH3, "lvStarsCH3")
        '
        'lvStarsCH4
        '
        resources.ApplyResources(Me.lvStarsCH4, "lvStarsCH4")
        '
        'Label163
        '
        resources.ApplyResources(Me.Label163, "Label163")
        Me.Label163.Name = "Label163"
        '
        'grpPlanet
        '
        Me.grpPlanet.Controls.Add(Me.btnPlanetColor)
        Me.grpPlanet.Controls.Add(Me.chkShowLetter)
        Me.grpPlanet.Controls.Add(Me.tbPlanetSize)
        Me.grpPlanet.Controls.Add(Me.Label156)
        Me.grpPlanet.Controls.Add(Me.tbPlanetOrient)
        Me.grpPlanet.Controls.Add(Me.Label159)
        Me.grpPlanet.Controls.Add(Me.Label157)
        resources.ApplyResources(Me.grpPlanet, "grpPlanet")
        Me.grpPlanet.Name = "grpPlanet"
        Me.grpPlanet.TabStop = False
        '
        'btnPlanetColor
        '
        resources.ApplyResources(Me.btnPlanetColor, "btnPlanetColor")
        Me.btnPlanetColor.Name = "btnPlanetColor"
        Me.btnPlanetColor.UseVisualStyleBackColor = True
        '
        'chkShowLetter
        '
        resources.ApplyResources(Me.chkShowLetter, "chkShowLetter")
        Me.chkShowLetter.Name = "chkShowLetter"
        Me.chkShowLetter.UseVisualStyleBackColor = True
        '
        'tbPlanetSize
        '
        resources.ApplyResources(Me.tbPlanetSize, "tbPlanetSize")
        Me.tbPlanetSize.Name = "tbPlanetSize"
        '
        'Label156
        '
        resources.ApplyResources(Me.Label156, "Label156")
        Me.Label156.Name = "Label156"
        '
        'tbPlanetOrient
        '
        resources.ApplyResources(Me.tbPlanetOrient, "tbPlanetOrient")
        Me.tbPlanetOrient.Maximum = 59
        Me.tbPlanetOrient.Name = "tbPlanetOrient"
        Me.tbPlanetOrient.TickFrequency = 2
        '
        'Label159
        '
        resources.ApplyResources(Me.Label159, "Label159")
        Me.Label159.Name = "Label159"
        '
        'Label157
        '
        resources.ApplyResources(Me.Label157, "Label157")
        Me.Label157.Name = "Label157"
        '
        'grpOrbit
        '
        Me.grpOrbit.Controls.Add(Me.btnOrbitColor)
        Me.grpOrbit.Controls.Add(Me.chkShowOrbit)
        Me.grpOrbit.Controls.Add(Me.tbOrbitSize)
        Me.grpOrbit.Controls.Add(Me.lblOrbitSize)
        Me.grpOrbit.Controls.Add(Me.Label160)
        resources.ApplyResources(Me.grpOrbit, "grpOrbit")
        Me.grpOrbit.Name = "grpOrbit"
        Me.grpOrbit.TabStop = False
        '
        'btnOrbitColor
        '
        resources.ApplyResources(Me.btnOrbitColor, "btnOrbitColor")
        Me.btnOrbitColor.Name = "btnOrbitColor"
        Me.btnOrbitColor.UseVisualStyleBackColor = True
        '
        'chkShowOrbit
        '
        resources.ApplyResources(Me.chkShowOrbit, "chkShowOrbit")
        Me.chkShowOrbit.Name = "chkShowOrbit"
        Me.chkShowOrbit.Tag = "0"
        Me.chkShowOrbit.UseVisualStyleBackColor = True
        '
        'tbOrbitSize
        '
        resources.ApplyResources(Me.tbOrbitSize, "tbOrbitSize")
        Me.tbOrbitSize.Maximum = 46
        Me.tbOrbitSize.Name = "tbOrbitSize"
        Me.tbOrbitSize.Tag = "0"
        Me.tbOrbitSize.TickFrequency = 2
        '
        'lblOrbitSize
        '
        resources.ApplyResources(Me.lblOrbitSize, "lblOrbitSize")
        Me.lblOrbitSize.Name = "lblOrbitSize"
        Me.lblOrbitSize.Tag = "0"
        '
        'Label160
        '
        resources.ApplyResources(Me.Label160, "Label160")
        Me.Label160.Name = "Label160"
        '
        'cboWheelType
        '
        Me.cboWheelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWheelType.DropDownWidth = 200
        resources.ApplyResources(Me.cboWheelType, "cboWheelType")
        Me.cboWheelType.FormattingEnabled = True
        Me.cboWheelType.Items.AddRange(New Object() {resources.GetString("cboWheelType.Items"), resources.GetString("cboWheelType.Items1"), resources.GetString("cboWheelType.Items2"), resources.GetString("cboWheelType.Items3"), resources.GetString("cboWheelType.Items4")})
        Me.cboWheelType.Name = "cboWheelType"
        '
        'Label155
        '
        resources.ApplyResources(Me.Label155, "Label155")
        Me.Label155.Name = "Label155"
        '
        'chkPlanetWheelOn
        '
        resources.ApplyResources(Me.chkPlanetWheelOn, "chkPlanetWheelOn")
        Me.chkPlanetWheelOn.Name = "chkPlanetWheelOn"
        Me.chkPlanetWheelOn.UseVisualStyleBackColor = True
        '
        'grpMouseWheel
        '
        Me.grpMouseWheel.Controls.Add(Me.btnScrollDocDescrip)
        Me.grpMouseWheel.Controls.Add(Me.btnAdjustPicDescrip)
        Me.grpMouseWheel.Controls.Add(Me.chkScrollDocViaMW)
        Me.grpMouseWheel.Controls.Add(Me.chkAdjustPicViaMW)
        resources.ApplyResources(Me.grpMouseWheel, "grpMouseWheel")
        Me.grpMouseWheel.Name = "grpMouseWheel"
        Me.grpMouseWheel.TabStop = False
        '
        'btnScrollDocDescrip
        '
        resources.ApplyResources(Me.btnScrollDocDescrip, "btnScrollDocDescrip")
        Me.btnScrollDocDescrip.Name = "btnScrollDocDescrip"
        Me.btnScrollDocDescrip.UseVisualStyleBackColor = True
        '
        'btnAdjustPicDescrip
        '
        resources.ApplyResources(Me.btnAdjustPicDescrip, "btnAdjustPicDescrip")
        Me.btnAdjustPicDescrip.Name = "btnAdjustPicDescrip"
        Me.btnAdjustPicDescrip.UseVisualStyleBackColor = True
        '
        'chkScrollDocViaMW
        '
        resources.ApplyResources(Me.chkScrollDocViaMW, "chkScrollDocViaMW")
        Me.chkScrollDocViaMW.Name = "chkScrollDocViaMW"
        Me.chkScrollDocViaMW.UseVisualStyleBackColor = True
        '
        'chkAdjustPicViaMW
        '
        resources.ApplyResources(Me.chkAdjustPicViaMW, "chkAdjustPicViaMW")
        Me.chkAdjustPicViaMW.Name = "chkAdjustPicViaMW"
        Me.chkAdjustPicViaMW.UseVisualStyleBackColor = True
        '
        'grpScreenPos
        '
        Me.grpScreenPos.Controls.Add(Me.Label45)
        Me.grpScreenPos.Controls.Add(Me.pnlScreen)
        resources.ApplyResources(Me.grpScreenPos, "grpScreenPos")
        Me.grpScreenPos.Name = "grpScreenPos"
        Me.grpScreenPos.TabStop = False
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'pnlScreen
        '
        Me.pnlScreen.BackColor = System.Drawing.Color.Silver
        Me.pnlScreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScreen.Controls.Add(Me.pnlUpperLeft)
        Me.pnlScreen.Controls.Add(Me.pnlUpperRight)
        Me.pnlScreen.Controls.Add(Me.pnlLowerLeft)
        Me.pnlScreen.Controls.Add(Me.pnlLowerRight)
        resources.ApplyResources(Me.pnlScreen, "pnlScreen")
        Me.pnlScreen.Name = "pnlScreen"
        '
        'pnlUpperLeft
        '
        resources.ApplyResources(Me.pnlUpperLeft, "pnlUpperLeft")
        Me.pnlUpperLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlUpperLeft.Name = "pnlUpperLeft"
        '
        'pnlUpperRight
        '
        resources.ApplyResources(Me.pnlUpperRight, "pnlUpperRight")
        Me.pnlUpperRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlUpperRight.Name = "pnlUpperRight"
        '
        'pnlLowerLeft
        '
        Me.pnlLowerLeft.BackgroundImage = My.Resources.Resources.z_main_func
        resources.ApplyResources(Me.pnlLowerLeft, "pnlLowerLeft")
        Me.pnlLowerLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLowerLeft.Name = "pnlLowerLeft"
        '
        'pnlLowerRight
        '
        resources.ApplyResources(Me.pnlLowerRight, "pnlLowerRight")
        Me.pnlLowerRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLowerRight.Name = "pnlLowerRight"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label9)
        Me.GroupBox17.Controls.Add(Me.btnUpdateBM)
        Me.GroupBox17.Controls.Add(Me.cboBookMarks)
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'btnUpdateBM
        '
        resources.ApplyResources(Me.btnUpdateBM, "btnUpdateBM")
        Me.btnUpdateBM.Name = "btnUpdateBM"
        Me.btnUpdateBM.UseVisualStyleBackColor = True
        '
        'cboBookMarks
        '
        resources.ApplyResources(Me.cboBookMarks, "cboBookMarks")
        Me.cboBookMarks.FormattingEnabled = True
        Me.cboBookMarks.Items.AddRange(New Object() {resources.GetString("cboBookMarks.Items"), resources.GetString("cboBookMarks.Items1"), resources.GetString("cboBookMarks.Items2"), resources.GetString("cboBookMarks.Items3")})
        Me.cboBookMarks.Name = "cboBookMarks"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnExpandAndShrink
        '
        resources.ApplyResources(Me.btnExpandAndShrink, "btnExpandAndShrink")
        Me.btnExpandAndShrink.Name = "btnExpandAndShrink"
        Me.btnExpandAndShrink.TabStop = False
        Me.btnExpandAndShrink.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnDefault
        '
        Me.btnDefault.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnDefault, "btnDefault")
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.UseVisualStyleBackColor = False
        '
        'pnlBelowTabControl
        '
        Me.pnlBelowTabControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBelowTabControl.Controls.Add(Me.btnDefaultThisTabPage)
        Me.pnlBelowTabControl.Controls.Add(Me.btnDefault)
        Me.pnlBelowTabControl.Controls.Add(Me.btnOK)
        Me.pnlBelowTabControl.Controls.Add(Me.btnExpandAndShrink)
        Me.pnlBelowTabControl.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.pnlBelowTabControl, "pnlBelowTabControl")
        Me.pnlBelowTabControl.Name = "pnlBelowTabControl"
        '
        'btnDefaultThisTabPage
        '
        Me.btnDefaultThisTabPage.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnDefaultThisTabPage, "btnDefaultThisTabPage")
        Me.btnDefaultThisTabPage.Name = "btnDefaultThisTabPage"
        Me.btnDefaultThisTabPage.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.pnlBelowTabControl, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lblExp35
        '
        Me.lblExp35.Expandable = True
        Me.lblExp35.ExpandAll = False
        Me.lblExp35.Expanded = False
        resources.ApplyResources(Me.lblExp35, "lblExp35")
        Me.lblExp35.Name = "lblExp35"
        '
        'lblExp32
        '
        Me.lblExp32.Expandable = True
        Me.lblExp32.ExpandAll = False
        Me.lblExp32.Expanded = False
        resources.ApplyResources(Me.lblExp32, "lblExp32")
        Me.lblExp32.Name = "lblExp32"
        '
        'lblExp22
        '
        Me.lblExp22.Expandable = True
        Me.lblExp22.ExpandAll = False
        Me.lblExp22.Expanded = False
        resources.ApplyResources(Me.lblExp22, "lblExp22")
        Me.lblExp22.Name = "lblExp22"
        '
        'lblExp34
        '
        Me.lblExp34.Expandable = True
        Me.lblExp34.ExpandAll = False
        Me.lblExp34.Expanded = False
        resources.ApplyResources(Me.lblExp34, "lblExp34")
        Me.lblExp34.Name = "lblExp34"
        '
        'lblExp23
        '
        Me.lblExp23.Expandable = True
        Me.lblExp23.ExpandAll = False
        Me.lblExp23.Expanded = False
        resources.ApplyResources(Me.lblExp23, "lblExp23")
        Me.lblExp23.Name = "lblExp23"
        '
        'lblExp3
        '
        Me.lblExp3.Expandable = True
        Me.lblExp3.ExpandAll = True
        Me.lblExp3.Expanded = False
        resources.ApplyResources(Me.lblExp3, "lblExp3")
        Me.lblExp3.Name = "lblExp3"
        '
        'lblExp12
        '
        Me.lblExp12.Expandable = True
        Me.lblExp12.ExpandAll = False
        Me.lblExp12.Expanded = False
        resources.ApplyResources(Me.lblExp12, "lblExp12")
        Me.lblExp12.Name = "lblExp12"
        '
        'lblExp33
        '
        Me.lblExp33.Expandable = True
        Me.lblExp33.ExpandAll = False
        Me.lblExp33.Expanded = False
        resources.ApplyResources(Me.lblExp33, "lblExp33")
        Me.lblExp33.Name = "lblExp33"
        '
        'txtEquCapCRendText
        '
        resources.ApplyResources(Me.txtEquCapCRendText, "txtEquCapCRendText")
        Me.txtEquCapCRendText.Name = "txtEquCapCRendText"
        Me.txtEquCapCRendText.Prompt = "尾部文本"
        Me.txtEquCapCRendText.Value = My.Resources.TadStrings.tttMonograph
        '
        'txtTabCapCRendText
        '
        resources.ApplyResources(Me.txtTabCapCRendText, "txtTabCapCRendText")
        Me.txtTabCapCRendText.Name = "txtTabCapCRendText"
        Me.txtTabCapCRendText.Prompt = "尾部文本"
        Me.txtTabCapCRendText.Value = My.Resources.TadStrings.tttMonograph
        '
        'txtFigCapCRendText
        '
        resources.ApplyResources(Me.txtFigCapCRendText, "txtFigCapCRendText")
        Me.txtFigCapCRendText.Name = "txtFigCapCRendText"
        Me.txtFigCapCRendText.Prompt = "尾部文本"
        Me.txtFigCapCRendText.Value = My.Resources.TadStrings.tttMonograph
        '
        'lblExp131
        '
        Me.lblExp131.Expandable = True
        Me.lblExp131.ExpandAll = False
        Me.lblExp131.Expanded = False
        resources.ApplyResources(Me.lblExp131, "lblExp131")
        Me.lblExp131.Name = "lblExp131"
        '
        'txtEquCapCRheadText
        '
        resources.ApplyResources(Me.txtEquCapCRheadText, "txtEquCapCRheadText")
        Me.txtEquCapCRheadText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEquCapCRheadText.Name = "txtEquCapCRheadText"
        Me.txtEquCapCRheadText.Prompt = "头部文本"
        Me.txtEquCapCRheadText.Value = My.Resources.TadStrings.tttMonograph
        '
        'txtTabCapCRheadText
        '
        resources.ApplyResources(Me.txtTabCapCRheadText, "txtTabCapCRheadText")
        Me.txtTabCapCRheadText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTabCapCRheadText.Name = "txtTabCapCRheadText"
        Me.txtTabCapCRheadText.Prompt = "头部文本"
        Me.txtTabCapCRheadText.Value = My.Resources.TadStrings.tttMonograph
        '
        'txtFigCapCRheadText
        '
        resources.ApplyResources(Me.txtFigCapCRheadText, "txtFigCapCRheadText")
        Me.txtFigCapCRheadText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFigCapCRheadText.Name = "txtFigCapCRheadText"
        Me.txtFigCapCRheadText.Prompt = "头部文本"
        Me.txtFigCapCRheadText.Value = My.Resources.TadStrings.tttMonograph
        '
        'lblExp13
        '
        Me.lblExp13.Expandable = True
        Me.lblExp13.ExpandAll = False
        Me.lblExp13.Expanded = False
        resources.ApplyResources(Me.lblExp13, "lblExp13")
        Me.lblExp13.Name = "lblExp13"
        '
        'lblExp14
        '
        Me.lblExp14.Expandable = True
        Me.lblExp14.ExpandAll = False
        Me.lblExp14.Expanded = False
        resources.ApplyResources(Me.lblExp14, "lblExp14")
        Me.lblExp14.Name = "lblExp14"
        '
        'lblExp2
        '
        Me.lblExp2.Expandable = True
        Me.lblExp2.ExpandAll = True
        Me.lblExp2.Expanded = False
        resources.ApplyResources(Me.lblExp2, "lblExp2")
        Me.lblExp2.Name = "lblExp2"
        '
        'lblExp21
        '
        Me.lblExp21.Expandable = True
        Me.lblExp21.ExpandAll = False
        Me.lblExp21.Expanded = False
        resources.ApplyResources(Me.lblExp21, "lblExp21")
        Me.lblExp21.Name = "lblExp21"
        '
        'lblExp31
        '
        Me.lblExp31.Expandable = True
        Me.lblExp31.ExpandAll = False
        Me.lblExp31.Expanded = False
        resources.ApplyResources(Me.lblExp31, "lblExp31")
        Me.lblExp31.Name = "lblExp31"
        '
        'lblExp11
        '
        Me.lblExp11.Expandable = True
        Me.lblExp11.ExpandAll = False
        Me.lblExp11.Expanded = False
        resources.ApplyResources(Me.lblExp11, "lblExp11")
        Me.lblExp11.Name = "lblExp11"
        '
        'lblExp1
        '
        Me.lblExp1.Expandable = True
        Me.lblExp1.ExpandAll = True
        Me.lblExp1.Expanded = False
        resources.ApplyResources(Me.lblExp1, "lblExp1")
        Me.lblExp1.Name = "lblExp1"
        '
        'lblExp5
        '
        Me.lblExp5.Expandable = True
        Me.lblExp5.ExpandAll = True
        Me.lblExp5.Expanded = True
        resources.ApplyResources(Me.lblExp5, "lblExp5")
        Me.lblExp5.Name = "lblExp5"
        '
        'lblExp51
        '
        Me.lblExp51.Expandable = True
        Me.lblExp51.ExpandAll = False
        Me.lblExp51.Expanded = True
        resources.ApplyResources(Me.lblExp51, "lblExp51")
        Me.lblExp51.Name = "lblExp51"
        '
        'lblExp53
        '
        Me.lblExp53.Expandable = True
        Me.lblExp53.ExpandAll = False
        Me.lblExp53.Expanded = True
        resources.ApplyResources(Me.lblExp53, "lblExp53")
        Me.lblExp53.Name = "lblExp53"
        '
        'lblExp52
        '
        Me.lblExp52.Expandable = True
        Me.lblExp52.ExpandAll = False
        Me.lblExp52.Expanded = True
        resources.ApplyResources(Me.lblExp52, "lblExp52")
        Me.lblExp52.Name = "lblExp52"
        '
        'lblExp54
        '
        Me.lblExp54.Expandable = True
        Me.lblExp54.ExpandAll = False
        Me.lblExp54.Expanded = True
        resources.ApplyResources(Me.lblExp54, "lblExp54")
        Me.lblExp54.Name = "lblExp54"
        '
        'lblExp55
        '
        Me.lblExp55.Expandable = True
        Me.lblExp55.ExpandAll = False
        Me.lblExp55.Expanded = True
        resources.ApplyResources(Me.lblExp55, "lblExp55")
        Me.lblExp55.Name = "lblExp55"
        '
        'lblExpChapSec
        '
        Me.lblExpChapSec.Expandable = True
        Me.lblExpChapSec.ExpandAll = False
        Me.lblExpChapSec.Expanded = True
        resources.ApplyResources(Me.lblExpChapSec, "lblExpChapSec")
        Me.lblExpChapSec.Name = "lblExpChapSec"
        '
        'lblExpRefsList
        '
        Me.lblExpRefsList.Expandable = True
        Me.lblExpRefsList.ExpandAll = False
        Me.lblExpRefsList.Expanded = True
        resources.ApplyResources(Me.lblExpRefsList, "lblExpRefsList")
        Me.lblExpRefsList.Name = "lblExpRefsList"
        '
        'lblExpAppendixHead
        '
        Me.lblExpAppendixHead.Expandable = True
        Me.lblExpAppendixHead.ExpandAll = False
        Me.lblExpAppendixHead.Expanded = True
        resources.ApplyResources(Me.lblExpAppendixHead, "lblExpAppendixHead")
        Me.lblExpAppendixHead.Name = "lblExpAppendixHead"
        '
        'lblExp4
        '
        Me.lblExp4.Expandable = True
        Me.lblExp4.ExpandAll = True
        Me.lblExp4.Expanded = True
        resources.ApplyResources(Me.lblExp4, "lblExp4")
        Me.lblExp4.Name = "lblExp4"
        '
        'lblExp41
        '
        Me.lblExp41.Expandable = True
        Me.lblExp41.ExpandAll = False
        Me.lblExp41.Expanded = True
        resources.ApplyResources(Me.lblExp41, "lblExp41")
        Me.lblExp41.Name = "lblExp41"
        '
        'lblExp42
        '
        Me.lblExp42.Expandable = True
        Me.lblExp42.ExpandAll = False
        Me.lblExp42.Expanded = True
        resources.ApplyResources(Me.lblExp42, "lblExp42")
        Me.lblExp42.Name = "lblExp42"
        '
        'lblExp43
        '
        Me.lblExp43.Expandable = True
        Me.lblExp43.ExpandAll = False
        Me.lblExp43.Expanded = True
        resources.ApplyResources(Me.lblExp43, "lblExp43")
        Me.lblExp43.Name = "lblExp43"
        '
        'lblExp44
        '
        Me.lblExp44.Expandable = True
        Me.lblExp44.ExpandAll = False
        Me.lblExp44.Expanded = True
        resources.ApplyResources(Me.lblExp44, "lblExp44")
        Me.lblExp44.Name = "lblExp44"
        '
        'lblExp45
        '
        Me.lblExp45.Expandable = True
        Me.lblExp45.ExpandAll = False
        Me.lblExp45.Expanded = True
        resources.ApplyResources(Me.lblExp45, "lblExp45")
        Me.lblExp45.Name = "lblExp45"
        '
        'lblExp46
        '
        Me.lblExp46.Expandable = True
        Me.lblExp46.ExpandAll = False
        Me.lblExp46.Expanded = True
        resources.ApplyResources(Me.lblExp46, "lblExp46")
        Me.lblExp46.Name = "lblExp46"
        '
        'lblExp47
        '
        Me.lblExp47.Expandable = True
        Me.lblExp47.ExpandAll = False
        Me.lblExp47.Expanded = True
        resources.ApplyResources(Me.lblExp47, "lblExp47")
        Me.lblExp47.Name = "lblExp47"
        '
        'lblExp48
        '
        Me.lblExp48.Expandable = True
        Me.lblExp48.ExpandAll = False
        Me.lblExp48.Expanded = True
        resources.ApplyResources(Me.lblExp48, "lblExp48")
        Me.lblExp48.Name = "lblExp48"
        '
        'lblExp49
        '
        Me.lblExp49.Expandable = True
        Me.lblExp49.ExpandAll = False
        Me.lblExp49.Expanded = True
        resources.ApplyResources(Me.lblExp49, "lblExp49")
        Me.lblExp49.Name = "lblExp49"
        '
        'ucPlanetWheel
        '
        Me.ucPlanetWheel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ucPlanetWheel, "ucPlanetWheel")
        Me.ucPlanetWheel.HalfFanAngle = 0.4947369!
        Me.ucPlanetWheel.HighlightPlanet = False
        Me.ucPlanetWheel.HighlightPlanetID = 0
        Me.ucPlanetWheel.InnerR = 24.0!
        Me.ucPlanetWheel.Name = "ucPlanetWheel"
        Me.ucPlanetWheel.OrbitColor = System.Drawing.Color.Black
        Me.ucPlanetWheel.OrbitSize = 95
        Me.ucPlanetWheel.OuterR = 71.0!
        Me.ucPlanetWheel.PlanetColor = System.Drawing.Color.Black
        Me.ucPlanetWheel.PlanetOrient = 0
        Me.ucPlanetWheel.PlanetShowLetter = False
        Me.ucPlanetWheel.PlanetSize = 23
        Me.ucPlanetWheel.ShowOrbit = True
        Me.ucPlanetWheel.UsedInSetupFormPreview = True
        Me.ucPlanetWheel.WheelType = UsrCtrl_PlanetWheel.PlanetWheelType.TwoPlanetsWheel
        '
        'SetUpForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "SetUpForm"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnl4TabPage1.ResumeLayout(False)
        Me.pnl4TabPage1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.grpRegulateLayouts.ResumeLayout(False)
        Me.grpRegulateLayouts.PerformLayout()
        CType(Me.nudCountLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCountCharged, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFigures.ResumeLayout(False)
        Me.grpFigures.PerformLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSCKeys.ResumeLayout(False)
        Me.grpSCKeys.PerformLayout()
        Me.grpFuncMenu.ResumeLayout(False)
        Me.grpFuncMenu.PerformLayout()
        Me.grpLanguage.ResumeLayout(False)
        Me.grpLanguage.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.grpCaptions.ResumeLayout(False)
        Me.grpCaptions.PerformLayout()
        Me.grpFootNotes.ResumeLayout(False)
        Me.grpFootNotes.PerformLayout()
        CType(Me.nudFnSBV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCrossRefs.ResumeLayout(False)
        Me.grpCrossRefs.PerformLayout()
        Me.grpCaptionCR.ResumeLayout(False)
        Me.grpCaptionCR.PerformLayout()
        Me.grpRefs.ResumeLayout(False)
        Me.grpRefs.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.grpFigCap.ResumeLayout(False)
        Me.grpFigCap.PerformLayout()
        Me.pnlBilingualFigCap.ResumeLayout(False)
        Me.pnlBilingualFigCap.PerformLayout()
        Me.grpTabCap.ResumeLayout(False)
        Me.grpTabCap.PerformLayout()
        Me.pnlBilingualTabCap.ResumeLayout(False)
        Me.pnlBilingualTabCap.PerformLayout()
        Me.grpEquCap.ResumeLayout(False)
        Me.grpEquCap.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.pnl4TabPage2.ResumeLayout(False)
        Me.pnl4TabPage2.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.grpNormal.ResumeLayout(False)
        Me.grpNormal.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.nudNormalLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNormalSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNormalSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPageMargin.ResumeLayout(False)
        Me.grpPageMargin.PerformLayout()
        CType(Me.nudPageMarginRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPageMarginLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPageMarginBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPageMarginTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPageLayout.ResumeLayout(False)
        Me.grpPageLayout.PerformLayout()
        CType(Me.picHoriLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPageNum.ResumeLayout(False)
        Me.grpPageNum.PerformLayout()
        Me.grpTemplateComponents.ResumeLayout(False)
        Me.grpRemainder.ResumeLayout(False)
        Me.grpRemainder.PerformLayout()
        Me.grpFore.ResumeLayout(False)
        Me.grpFore.PerformLayout()
        Me.grpChapSec.ResumeLayout(False)
        Me.grpChapSec.PerformLayout()
        CType(Me.nudChapterCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRefsList.ResumeLayout(False)
        Me.grpRefsList.PerformLayout()
        CType(Me.nudRefsListLineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRefsListSpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRefsListSpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAppendixHead.ResumeLayout(False)
        Me.grpAppendixHead.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.grpLvl1Heading.ResumeLayout(False)
        Me.grpLvl1Heading.PerformLayout()
        CType(Me.nudLvl1LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl1SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl1SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl2Heading.ResumeLayout(False)
        Me.grpLvl2Heading.PerformLayout()
        CType(Me.nudLvl2LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl2SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl2SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl3Heading.ResumeLayout(False)
        Me.grpLvl3Heading.PerformLayout()
        CType(Me.nudLvl3LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl3SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl3SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl4Heading.ResumeLayout(False)
        Me.grpLvl4Heading.PerformLayout()
        CType(Me.nudLvl4LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl4SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl4SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl5Heading.ResumeLayout(False)
        Me.grpLvl5Heading.PerformLayout()
        CType(Me.nudLvl5LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl5SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl5SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl6Heading.ResumeLayout(False)
        Me.grpLvl6Heading.PerformLayout()
        CType(Me.nudLvl6LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl6SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl6SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl7Heading.ResumeLayout(False)
        Me.grpLvl7Heading.PerformLayout()
        CType(Me.nudLvl7LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl7SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl7SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl8Heading.ResumeLayout(False)
        Me.grpLvl8Heading.PerformLayout()
        CType(Me.nudLvl8LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl8SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl8SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLvl9Heading.ResumeLayout(False)
        Me.grpLvl9Heading.PerformLayout()
        CType(Me.nudLvl9LineSpacingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl9SpaceAfterValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLvl9SpaceBeforeValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.pnl4TabPage3.ResumeLayout(False)
        Me.grpCustomColor.ResumeLayout(False)
        Me.grpCustomColor.PerformLayout()
        Me.grpMainFormFuncMenu.ResumeLayout(False)
        Me.grpMainFormFuncMenu.PerformLayout()
        CType(Me.nudMfFmPopupPixels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPlanetWheel.ResumeLayout(False)
        Me.grpPlanetWheel.PerformLayout()
        Me.grpPlanetShowSwitch.ResumeLayout(False)
        Me.grpPlanetShowSwitch.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.grpPlanetsSCkeys.ResumeLayout(False)
        Me.grpPlanetsSCkeys.PerformLayout()
        Me.grpPlanet.ResumeLayout(False)
        Me.grpPlanet.PerformLayout()
        CType(Me.tbPlanetSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbPlanetOrient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOrbit.ResumeLayout(False)
        Me.grpOrbit.PerformLayout()
        CType(Me.tbOrbitSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMouseWheel.ResumeLayout(False)
        Me.grpMouseWheel.PerformLayout()
        Me.grpScreenPos.ResumeLayout(False)
        Me.grpScreenPos.PerformLayout()
        Me.pnlScreen.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.pnlBelowTabControl.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
