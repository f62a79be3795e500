Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' The dialog's jobs. Load shows MainForm's settings: the caption, template and wheel pages edit
''' the working copies InitProps takes, every other control is shown from and written back to
''' MainForm's property of the same name. OK writes them all to MainForm and mru.dat, Cancel leaves
''' them as they were. Stored entries are always replaced by new objects, never changed in place, because the
''' copied lists still share their objects with MainForm's.
''' </summary>
Partial Public Class SetUpForm

    Private ReadOnly resources As New System.ComponentModel.ComponentResourceManager(GetType(SetUpForm))
    ''' <summary>While True the selection handlers of the entry combos neither store nor show.</summary>
    Private isShowing As Boolean
    Private curTemplateIdx As Integer = -1
    Private curWheelIdx As Integer = -1
    Private drawerStartPos As Integer
    ''' <summary>MainForm.ImportFigSize writes PicSize itself; Cancel puts it back.</summary>
    Private picSizeAtOpen As ModTypeDef.PictureSize

    ''' <summary>Bookmark name prefixes of the kinds cboBookMarks lists (see MainForm's RecordRef).</summary>
    Private ReadOnly tadBmPrefixes() As String = {"_TadCap", "_TadHea", "_TadItm", "_TadPag"}
    ''' <summary>The size of MainForm's planet wheel form; the preview is drawn to this scale.</summary>
    Private Const WheelFormSize As Single = 308.0F

#Region "Open"
    ''' <summary>
    ''' Load fills the font lists before the combos that use them, copies PicSize before anything
    ''' can change it, and takes the working copies through InitProps before any page is shown. The
    ''' three pages are shown last, once every combo has its items and every number handler is
    ''' attached.
    ''' </summary>
    Private Sub SetUpForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With My.Forms.MainForm
            dicFontSize = .dicFontSize
            .ArrFontNames = .wdObj.FontNames
            fontNames = GetFontNamesAsArray()
            fontSizes = GetFontSizesAsArray()
        End With
        ' A new PictureSize gets the two values copied field by field. Cancel can then restore
        ' them even after MainForm.ImportFigSize has written MainForm.PicSize.
        picSizeAtOpen = New ModTypeDef.PictureSize With {.height = My.Forms.MainForm.PicSize.height, .width = My.Forms.MainForm.PicSize.width}
        InitProps()
        ' Filling the combos changes their selections. With isShowing set, the entry handlers
        ' return at once, so no half-filled page is stored into a caption, template or wheel
        ' entry.
        isShowing = True
        LoadItemsForTabPage1Combos()
        LoadItemsForTabPage2Combos()
        LoadItemsForUnitCombos()
        isShowing = False

        ' The dialog takes its colour from the working SetupFormColor rather than from MainForm,
        ' so a colour picked on page 3 and then reset by Default is shown the same way.
        BackColor = Color.FromArgb(SetupFormColor)
        OpenFileDialog1.Filter = resources.GetString("fltLayout")
        ' Export and import share one filter, so the file type offered when saving a setup is also
        ' the one offered when opening one.
        SaveFileDialog1.Filter = OpenFileDialog1.Filter
        ' The paid counts are shown only; nothing in this dialog changes them.
        nudCountLeft.Enabled = False
        nudCountCharged.Enabled = False
        ' Each numbering group refreshes its sample through ShowNumDisplay(p) when its style,
        ' either modifier or its DispOnlySelf box changes. Each handler is given the prefix of its
        ' own group.
        For Each p As String In NumPrefixes()
            AddHandler CType(Find("cbo" & p & "NumStyle"), ComboBox).SelectedIndexChanged, Sub() ShowNumDisplay(p)
            AddHandler Find("txt" & p & "LeftModi").TextChanged, Sub() ShowNumDisplay(p)
            AddHandler Find("txt" & p & "RightModi").TextChanged, Sub() ShowNumDisplay(p)
            ' AppendixHead and Lvl1 have no chk…DispOnlySelf control. Lvl1's field sits in its
            ' NumStyleLegalExceptMe box, whose changes do not refresh the sample.
            If p <> "AppendixHead" AndAlso p <> "Lvl1" Then AddHandler CType(Find("chk" & p & "DispOnlySelf"), CheckBox).CheckedChanged, Sub() ShowNumDisplay(p)
        Next

        ShowTabPage1()
        ' Page 2 is told which setup to show. Page 3 reads MainForm.CurWheelSetupID for itself
        ' inside ShowTabPage3.
        ShowTabPage2(My.Forms.MainForm.CurTemplateSetupID)
        ShowTabPage3()
    End Sub

    ''' <summary>Spacing units by index: points, lines, inches, centimetres, millimetres (cboFnSBU's first five).</summary>
    Private Sub LoadItemsForUnitCombos()
        ' The same five item objects go into every spacing-unit combo: 11 style groups times 3
        ' combos. The order matters: StoreStyle stores SelectedIndex, and LoadStyleInfo relies on
        ' 0 being points and 1 being lines.
        Dim units(4) As Object
        For i As Integer = 0 To 4
            units(i) = cboFnSBU.Items(i)
        Next
        For Each p As String In StylePrefixes()
            For Each u As String In {"SpaceBefore", "SpaceAfter", "LineSpacing"}
                CType(Find("combo" & p & u & "Unit"), ComboBox).Items.AddRange(units)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Controls.Find searches all nested children and returns an array. The name must exist,
    ''' because an empty result makes (0) throw. Every control built from a prefix and suffix in
    ''' this file is found this way.
    ''' </summary>
    Private Function Find(ByVal name As String) As Control
        Return Controls.Find(name, True)(0)
    End Function

    ''' <summary>The style groups of tab page 2: heading levels 1 to 9, normal text, references list.</summary>
    Private Shared Function StylePrefixes() As String()
        ' Each prefix names a control group on page 2 by pattern, such as "combo" & p & "FontName"
        ' or "nud" & p & "LineSpacingValue". Normal and RefsList have spacing controls but no
        ' numbering controls.
        Return {"Lvl1", "Lvl2", "Lvl3", "Lvl4", "Lvl5", "Lvl6", "Lvl7", "Lvl8", "Lvl9", "Normal", "RefsList"}
    End Function

    Private Shared Function NumPrefixes() As String()
        ' These are the groups with cbo…NumStyle, txt…LeftModi, txt…RightModi and txt…NumDisplay
        ' controls. AppendixHead has numbering but is not in StylePrefixes, since it has no font
        ' or spacing group.
        Return {"Lvl1", "Lvl2", "Lvl3", "Lvl4", "Lvl5", "Lvl6", "Lvl7", "Lvl8", "Lvl9", "AppendixHead"}
    End Function

    ''' <summary>A DropDownList shows only listed values, so a value missing from the list is added.</summary>
    Private Shared Sub ShowComboText(ByVal cbo As ComboBox, ByVal text As String)
        ' Items.Contains compares the item objects. For the other drop-down styles, any text can
        ' simply be set.
        If cbo.DropDownStyle = ComboBoxStyle.DropDownList AndAlso Not cbo.Items.Contains(text) Then cbo.Items.Add(text)
        cbo.Text = text
    End Sub

#End Region

#Region "Tab page 1: general settings and captions"
    ''' <summary>
    ''' Apart from the captions, which ShowCaptions shows from the working copies, every control
    ''' here is read straight from MainForm's property of the same purpose.
    ''' </summary>
    Private Sub ShowTabPage1()
        With My.Forms.MainForm
            nudCountLeft.Value = .CountLeft
            nudCountCharged.Value = .CountCharged
            nudHeight.Value = .PicSize.height
            nudWidth.Value = .PicSize.width
            chkChangePicHeight.Checked = .ChangePicHeight
            chkChangePicWidth.Checked = .ChangePicWidth
            chkAutoChangePicSize.Checked = .AutoChangePicSize
            With .SCKeysForBtns
                txtQuickCaption.Text = .scQuickCap
                txtFigCaption.Text = .scFigCap
                txtTabCaption.Text = .scTabCap
                txtEquCaption.Text = .scEquCap
                txtRecordRef.Text = .scRecordRef
                txtInsertRef.Text = .scInsertRef
                txtEditRefs.Text = .scEditRefs
                txtRecordLoc.Text = .scRecordLoc
                ' The return-location box shows scInsertFootNote. SaveProps writes txtReturnLoc
                ' back to that same field.
                txtReturnLoc.Text = .scInsertFootNote
            End With
            lblRecordRef.Text = .btnRecordRef.Text
            lblEditRefs.Text = .btnEditRefs.Text
            lblRecordLoc.Text = .btnRecordLoc.Text
            chkRegSCKeys.Checked = .RegSCKeys
            chkPaperCheck.Checked = .PaperCheck
            chkPaperModify.Checked = .PaperModify
            ' enVersion True selects item 2 and False selects item 0. Nothing here selects item 1.
            cboLanguageSelect.SelectedIndex = If(.enVersion, 2, 0)
            chkAutoCaption.Checked = .AutoCaption
            chkChapNumLegal.Checked = .ChapNumLegal
            ' ShowComboText is used so a trailing character that is not listed is still shown
            ' instead of leaving the combo empty.
            ShowComboText(comboTrailingChars, .TrailingChar)
            ShowComboText(comboTrailingChar4CapLbl, .TrailingChar4CapLbl)
            cboNumberStyle.Text = .NumberStyle
            cboNumberRule.SelectedIndex = .NumberRule
            nudFnSBV.Value = .FnSBV
            cboFnSBU.SelectedIndex = .FnSBU
            chkFnIndent.Checked = .FnIndent
            chkFnSepIndent.Checked = .FnSepIndent
            chkAutoInsertRef.Checked = .AutoInsertRef
            comboFormatSettings.SelectedIndex = .FormatSettings
            txtFigCapCRheadText.Value = .FigCapCRheadText
            txtFigCapCRendText.Value = .FigCapCRendText
            txtTabCapCRheadText.Value = .TabCapCRheadText
            txtTabCapCRendText.Value = .TabCapCRendText
            txtEquCapCRheadText.Value = .EquCapCRheadText
            txtEquCapCRendText.Value = .EquCapCRendText
            chkAutoPopRefTypeOptions.Checked = .AutoPopRefTypeOptions
            chkAutoMergeConsecRefs.Checked = .AutoMergeConsecRefs
            ' Both buttons of each radio pair are set, so the pair always matches the Boolean.
            ' SaveProps reads back only the first button of each pair.
            radioRefListPara.Checked = .RefListPara
            radioRefEndNote.Checked = Not .RefListPara
            radioRefStyleNormal.Checked = .RefStyleNormal
            radioRefStyleSuperScript.Checked = Not .RefStyleNormal
            chkFigCapBilingual.Checked = .BilinForFig.isBilin
            comboFigCapBilingual1.SelectedIndex = .BilinForFig.idxLbl1
            chkTabCapBilingual.Checked = .BilinForTab.isBilin
            comboTabCapBilingual1.SelectedIndex = .BilinForTab.idxLbl1
        End With
        ' Index 0 of cboBookMarks is the first kind in tadBmPrefixes ("_TadCap"), so btnUpdateBM
        ' always has a valid kind to look up.
        cboBookMarks.SelectedIndex = 0
        ShowCaptions()
    End Sub

    ''' <summary>
    ''' Shows the current figure and table entries and the equation entry with their labels; the
    ''' bilingual combos keep their choice.
    ''' </summary>
    Private Sub ShowCaptions()
        isShowing = True
        ' LoadItemsFor…BilinCombos refills both bilingual combos with the new labels. The indexes
        ' saved here are set back afterwards so a rename does not lose the choice.
        Dim idxFig As Integer = comboFigCapBilingual1.SelectedIndex
        Dim idxTab As Integer = comboTabCapBilingual1.SelectedIndex
        For i As Integer = 0 To 1
            ' Items 0 and 1 are renamed in place. Each label combo therefore keeps exactly two
            ' entries, matching CapParsForFig(0..1) and CapParsForTab(0..1) by index.
            comboFigCaptionLbl.Items(i) = CapParsForFig(i).lbl
            comboTabCaptionLbl.Items(i) = CapParsForTab(i).lbl
        Next
        comboEqCaptionLbl.Items(0) = CapParsForEqu.lbl
        LoadItemsForFigCapBilinCombos()
        LoadItemsForTabCapBilinCombos()
        comboFigCapBilingual1.SelectedIndex = idxFig
        comboTabCapBilingual1.SelectedIndex = idxTab
        ' With isShowing True, these selections do not trigger the store-and-show handlers. Those
        ' handlers would otherwise store the old controls into the newly chosen entry.
        comboFigCaptionLbl.SelectedIndex = CapParsForFigCur
        comboTabCaptionLbl.SelectedIndex = CapParsForTabCur
        comboEqCaptionLbl.SelectedIndex = 0
        ShowCapPars(CapParsForFig(CapParsForFigCur), FigCapCtrls())
        ShowCapPars(CapParsForTab(CapParsForTabCur), TabCapCtrls())
        ShowCapPars(CapParsForEqu, EquCapCtrls())
        comboEqCaptionLModi.SelectedIndex = CapParsForEqu.leftModifier
        comboEqCaptionRModi.SelectedIndex = CapParsForEqu.rightModifier
        isShowing = False
    End Sub

    ''' <summary>Position, chapter level, separator, font name and size, bold, italic, label left out.</summary>
    Private Function FigCapCtrls() As Control()
        ' The order is what ShowCapPars and StoreCapPars rely on: 0 position, 1 level, 2
        ' separator, 3 font name, 4 font size, 5 bold, 6 italic, 7 label left out. The figure,
        ' table and equation lists all follow it.
        Return {comboFigCaptionLoc, comboFigCaptionLvl, comboFigCaptionSep, comboFigCaptionFontName, comboFigCaptionFontSize,
                chkFigCaptionFontBold, chkFigCaptionFontItalic, chkFigCapNotInclLbl}
    End Function

    Private Function TabCapCtrls() As Control()
        Return {comboTabCaptionLoc, comboTabCaptionLvl, comboTabCaptionSep, comboTabCaptionFontName, comboTabCaptionFontSize,
                chkTabCaptionFontBold, chkTabCaptionFontItalic, chkTabCapNotInclLbl}
    End Function

    Private Function EquCapCtrls() As Control()
        Return {comboEqCaptionLoc, comboEqCaptionLvl, comboEqCaptionSep, comboEqCaptionFontName, comboEqCaptionFontSize,
                chkEqCaptionFontBold, chkEqCaptionFontItalic, chkEquCapNotInclLbl}
    End Function

    ''' <summary>
    ''' The position, separator and chapter level combos list WdCaptionPosition, WdSeparatorType and
    ''' heading levels 1 to 9 (then "none") in value order.
    ''' </summary>
    Private Shared Sub ShowCapPars(ByVal cp As ModTypeDef.CaptionParams, ByVal c() As Control)
        ' Each index is the enum or level value itself, so the combos' items must stay in value
        ' order for the stored numbers to mean the same thing.
        CType(c(0), ComboBox).SelectedIndex = cp.pos
        CType(c(1), ComboBox).SelectedIndex = cp.chapterLevel
        CType(c(2), ComboBox).SelectedIndex = cp.sepSymbol
        ShowComboText(CType(c(3), ComboBox), cp.fontName)
        ' Font size is set only as Text. Unlike the font name, a size missing from the list is not
        ' added.
        c(4).Text = cp.fontSize
        CType(c(5), CheckBox).Checked = cp.fontBold
        CType(c(6), CheckBox).Checked = cp.fontItalic
        CType(c(7), CheckBox).Checked = cp.notInclLbl
    End Sub

    Private Shared Sub StoreCapPars(ByVal cp As ModTypeDef.CaptionParams, ByVal c() As Control)
        ' Fields are written into the object passed in. The entry in CapParsForFig, CapParsForTab
        ' or CapParsForEqu is changed where it is, which is why btnApplyForCap hands MainForm
        ' copies.
        cp.pos = CType(c(0), ComboBox).SelectedIndex
        cp.chapterLevel = CType(c(1), ComboBox).SelectedIndex
        cp.sepSymbol = CType(c(2), ComboBox).SelectedIndex
        cp.fontName = c(3).Text
        cp.fontSize = c(4).Text
        cp.fontBold = CType(c(5), CheckBox).Checked
        cp.fontItalic = CType(c(6), CheckBox).Checked
        cp.notInclLbl = CType(c(7), CheckBox).Checked
    End Sub

    Private Sub StoreCaptions()
        ' Only the entry currently shown is stored for each group. The other figure or table entry
        ' was stored when the label combo last switched away from it.
        StoreCapPars(CapParsForFig(CapParsForFigCur), FigCapCtrls())
        StoreCapPars(CapParsForTab(CapParsForTabCur), TabCapCtrls())
        StoreCapPars(CapParsForEqu, EquCapCtrls())
        CapParsForEqu.leftModifier = comboEqCaptionLModi.SelectedIndex
        CapParsForEqu.rightModifier = comboEqCaptionRModi.SelectedIndex
    End Sub

    ''' <summary>Choosing the other label keeps the edits of the one shown and shows the chosen one.</summary>
    Private Sub comboFigCaptionLbl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboFigCaptionLbl.SelectedIndexChanged
        ' A cleared selection (-1) is ignored. The old entry is stored before CapParsForFigCur
        ' moves, otherwise the edits would be written into the newly chosen entry.
        If isShowing OrElse comboFigCaptionLbl.SelectedIndex < 0 Then Return
        StoreCapPars(CapParsForFig(CapParsForFigCur), FigCapCtrls())
        CapParsForFigCur = comboFigCaptionLbl.SelectedIndex
        ShowCapPars(CapParsForFig(CapParsForFigCur), FigCapCtrls())
    End Sub

    Private Sub comboTabCaptionLbl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboTabCaptionLbl.SelectedIndexChanged
        If isShowing OrElse comboTabCaptionLbl.SelectedIndex < 0 Then Return
        StoreCapPars(CapParsForTab(CapParsForTabCur), TabCapCtrls())
        CapParsForTabCur = comboTabCaptionLbl.SelectedIndex
        ShowCapPars(CapParsForTab(CapParsForTabCur), TabCapCtrls())
    End Sub

    ''' <summary>Renames the label shown, in the label combo and both bilingual combos.</summary>
    Private Sub btnCapChgLblName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFigCapChgLblName.Click, btnTabCapChgLblName.Click, btnEquCapChgLblName.Click
        ' cp is the entry whose controls the pressed button's group is showing.
        Dim cp As ModTypeDef.CaptionParams
        If sender Is btnFigCapChgLblName Then
            cp = CapParsForFig(CapParsForFigCur)
        ElseIf sender Is btnTabCapChgLblName Then
            cp = CapParsForTab(CapParsForTabCur)
        Else
            cp = CapParsForEqu
        End If
        ' InputBox returns "" on Cancel, so Cancel and an all-blank name both leave the label
        ' unchanged.
        Dim newLbl As String = Trim(InputBox(CType(sender, Button).Text, Text, cp.lbl))
        If newLbl = "" Then Return
        ' ShowCaptions shows all three groups again from their entries. Storing first keeps every
        ' unstored edit, not just the new name.
        StoreCaptions()
        cp.lbl = newLbl
        ShowCaptions()
    End Sub

    ''' <summary>The second-language label is always the other one of the two.</summary>
    Private Sub comboCapBilingual_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboFigCapBilingual1.SelectedIndexChanged, comboFigCapBilingual2.SelectedIndexChanged, comboTabCapBilingual1.SelectedIndexChanged, comboTabCapBilingual2.SelectedIndexChanged
        Dim cbo As ComboBox = CType(sender, ComboBox)
        Dim other As ComboBox
        If cbo Is comboFigCapBilingual1 Then
            other = comboFigCapBilingual2
        ElseIf cbo Is comboFigCapBilingual2 Then
            other = comboFigCapBilingual1
        ElseIf cbo Is comboTabCapBilingual1 Then
            other = comboTabCapBilingual2
        Else
            other = comboTabCapBilingual1
        End If
        ' Example: choosing 0 in comboFigCapBilingual1 sets comboFigCapBilingual2 to 1. That
        ' change fires this handler for combo 2, which finds its partner already at 1 − 1 = 0 and
        ' stops. The inequality test is what ends the back-and-forth.
        If cbo.SelectedIndex >= 0 AndAlso other.SelectedIndex <> 1 - cbo.SelectedIndex Then other.SelectedIndex = 1 - cbo.SelectedIndex
    End Sub

    Private Sub chkCapBilingual_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFigCapBilingual.CheckedChanged, chkTabCapBilingual.CheckedChanged
        ' Both panels are reset whichever box changed, so each panel's Enabled always matches its
        ' own box.
        pnlBilingualFigCap.Enabled = chkFigCapBilingual.Checked
        pnlBilingualTabCap.Enabled = chkTabCapBilingual.Checked
    End Sub

    ''' <summary>Makes the group's settings MainForm's at once, so the next caption uses them.</summary>
    Private Sub btnApplyForCap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyForFigCap.Click, btnApplyForTabCap.Click, btnApplyForEqCap.Click
        ' The controls are stored into the working entries first, so what MainForm gets includes
        ' the edits still on screen.
        StoreCaptions()
        With My.Forms.MainForm
            If sender Is btnApplyForFigCap Then
                .CapParsForFigCur = CapParsForFigCur
                ' MainForm gets new objects built by CopyCapPars. StoreCapPars later writes into
                ' the working entries in place, so without these copies further edits in the
                ' dialog would reach MainForm before OK.
                .CapParsForFig = {CopyCapPars(CapParsForFig(0)), CopyCapPars(CapParsForFig(1))}
                .BilinForFig = New ModTypeDef.BilinForFigAndTab With {.isBilin = chkFigCapBilingual.Checked, .idxLbl1 = comboFigCapBilingual1.SelectedIndex}
            ElseIf sender Is btnApplyForTabCap Then
                .CapParsForTabCur = CapParsForTabCur
                .CapParsForTab = {CopyCapPars(CapParsForTab(0)), CopyCapPars(CapParsForTab(1))}
                .BilinForTab = New ModTypeDef.BilinForFigAndTab With {.isBilin = chkTabCapBilingual.Checked, .idxLbl1 = comboTabCapBilingual1.SelectedIndex}
            Else
                ' The equation entry is copied field by field here, because CopyCapPars does not
                ' carry the left and right modifiers.
                .CapParsForEqu = New ModTypeDef.CaptionParamsForEqu With {.lbl = CapParsForEqu.lbl, .pos = CapParsForEqu.pos,
                    .fontName = CapParsForEqu.fontName, .fontSize = CapParsForEqu.fontSize, .fontBold = CapParsForEqu.fontBold,
                    .fontItalic = CapParsForEqu.fontItalic, .chapterLevel = CapParsForEqu.chapterLevel, .sepSymbol = CapParsForEqu.sepSymbol,
                    .notInclLbl = CapParsForEqu.notInclLbl, .leftModifier = CapParsForEqu.leftModifier, .rightModifier = CapParsForEqu.rightModifier}
            End If
        End With
    End Sub

    Private Shared Function CopyCapPars(ByVal cp As ModTypeDef.CaptionParamsForFigAndTab) As ModTypeDef.CaptionParamsForFigAndTab
        ' Nine fields are copied: label, position, font name, size, bold, italic, chapter level,
        ' separator and label-left-out.
        Return New ModTypeDef.CaptionParamsForFigAndTab With {.lbl = cp.lbl, .pos = cp.pos, .fontName = cp.fontName, .fontSize = cp.fontSize,
            .fontBold = cp.fontBold, .fontItalic = cp.fontItalic, .chapterLevel = cp.chapterLevel, .sepSymbol = cp.sepSymbol, .notInclLbl = cp.notInclLbl}
    End Function

    ''' <summary>
    ''' A key pressed in a shortcut box becomes its text, e.g. "Ctrl+Shift+Q", with the key names of
    ''' MainForm.dicKeyCode; Backspace or Delete alone clears it.
    ''' </summary>
    Private Sub txtSCKeys_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtQuickCaption.KeyDown, txtFigCaption.KeyDown, txtTabCaption.KeyDown, txtEquCaption.KeyDown, txtRecordRef.KeyDown, txtInsertRef.KeyDown, txtEditRefs.KeyDown, txtRecordLoc.KeyDown, txtReturnLoc.KeyDown
        Dim txt As TextBox = CType(sender, TextBox)
        ' The key is never typed into the box. The box text is only ever the name built below, or
        ' empty.
        e.SuppressKeyPress = True
        ' Only a bare Backspace or Delete clears the box. With Ctrl, Shift or Alt held, those keys
        ' are named like any other key.
        If e.Modifiers = Keys.None AndAlso (e.KeyCode = Keys.Back OrElse e.KeyCode = Keys.Delete) Then
            txt.Text = ""
            Return
        End If
        Dim keyName As String = Nothing
        ' The key code is looked up as a UShort. A key missing from dicKeyCode leaves the text
        ' unchanged. Modifiers always come in the order Ctrl, Shift, Alt.
        If My.Forms.MainForm.dicKeyCode.TryGetValue(CUShort(e.KeyCode), keyName) Then
            txt.Text = If(e.Control, "Ctrl+", "") & If(e.Shift, "Shift+", "") & If(e.Alt, "Alt+", "") & keyName
        End If
    End Sub

    ''' <summary>MainForm.ImportFigSize (on timerImportFigSize) reads the selected picture's size into nudHeight and nudWidth.</summary>
    Private Sub btnImportPicSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportPicSize.Click
        ' Only the timer is started here. The size arrives later, and MainForm.PicSize is written
        ' along the way, which is why Cancel restores picSizeAtOpen.
        My.Forms.MainForm.timerImportFigSize.Start()
    End Sub

    Private Sub btnCountLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCountLeft.Click
        With My.Forms.MainForm
            ' The box is refreshed from MainForm before the message, which shows the same count as
            ' a whole number.
            nudCountLeft.Value = .CountLeft
            MessageBox.Show(My.Resources.TadStrings.ttt4RegulateLayouts & CInt(.CountLeft).ToString, My.Resources.TadStrings.msgPrompt,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End With
    End Sub

    ''' <summary>
    ''' Asks the licence server how many uses have been charged for this serial number; only uses
    ''' the server reports beyond CountCharged are added to CountLeft.
    ''' </summary>
    Private Sub btnCountCharged_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCountCharged.Click
        With My.Forms.MainForm
            ' The serial number comes from the SerialNumber element of MainForm's mru XML, which
            ' must be present.
            Dim sn As String = .mruObj.mruXElem.Element("SerialNumber").Value
            Dim charged As Decimal
            ' If the user is neither registered nor trying it, charged stays 0. Then nothing is
            ' added, and only the zero-count message can appear.
            If .Registered Then
                charged = .CheckCharged4Purch(sn)
            ElseIf .TryIt Then
                charged = .CheckCharged4Trial(sn)
            End If
            ' Example: with CountCharged 100 and CountLeft 5, a server answer of 130 makes
            ' CountLeft 35 and CountCharged 130, and the new count is written out. An answer of
            ' 100 or less changes nothing.
            If charged > .CountCharged Then
                .CountLeft += charged - .CountCharged
                .CountCharged = charged
                .UpdateMruXmlFileCountLeft(.CountLeft)
            ElseIf .CountLeft = 0 Then
                MessageBox.Show(My.Resources.TadStrings.msgCountNeedsCharging, My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            nudCountLeft.Value = .CountLeft
            nudCountCharged.Value = .CountCharged
        End With
    End Sub

    ''' <summary>Updates every field of the document that refers to a bookmark of the kind chosen.</summary>
    Private Sub btnUpdateBM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateBM.Click
        ' The selected index picks the prefix, so cboBookMarks must list the four kinds in
        ' tadBmPrefixes order.
        Dim prefix As String = tadBmPrefixes(cboBookMarks.SelectedIndex)
        For Each fld As Word.Field In My.Forms.MainForm.wdObj.ActiveDocument.Fields
            ' The prefix must follow a space in the field code, and case is ignored. For example,
            ' a code such as " REF _TadCap12 \h " matches "_TadCap". Each matching field is
            ' updated on its own.
            If fld.Code.Text.IndexOf(" " & prefix, StringComparison.OrdinalIgnoreCase) >= 0 Then fld.Update()
        Next
    End Sub
#End Region

#Region "Tab page 2: thesis template setups"
    ''' <summary>Lists the setups and shows setup idx.</summary>
    Private Sub ShowTabPage2(ByVal idx As Integer)
        isShowing = True
        ' The list may have changed (add, delete, import, Default). Resetting curTemplateIdx keeps
        ' the selection handler from storing the page into whatever setup now sits at the old
        ' index. ShowTemplateSetup sets it again.
        curTemplateIdx = -1
        ' The caption list is refilled so added, removed or renamed setups appear before the index
        ' is selected.
        LoadItemsForComboThesisTemplateCaption()
        comboThesisTemplateCaption.SelectedIndex = idx
        isShowing = False
        ShowTemplateSetup(idx)
    End Sub

    Private Sub comboThesisTemplateCaption_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboThesisTemplateCaption.SelectedIndexChanged
        If isShowing OrElse comboThesisTemplateCaption.SelectedIndex < 0 Then Return
        ' The setup being left is stored before the chosen one is shown. With curTemplateIdx at
        ' -1, nothing is stored.
        If curTemplateIdx >= 0 Then StoreTemplateSetup(curTemplateIdx)
        ShowTemplateSetup(comboThesisTemplateCaption.SelectedIndex)
    End Sub

    Private Shared Function Headings(ByVal ts As ModTypeDef.TemplateSetup) As ModTypeDef.ThesisHeadingStyle()
        ' Index i is heading level i + 1. ShowTemplateSetup and UnloadStyleInfo both rely on that
        ' order.
        Return {ts.heading1Style, ts.heading2Style, ts.heading3Style, ts.heading4Style, ts.heading5Style,
                ts.heading6Style, ts.heading7Style, ts.heading8Style, ts.heading9Style}
    End Function

    ''' <summary>Level 1 has no DispOnlySelf box; its NumStyleLegalExceptMe box holds that field.</summary>
    Private Function DispOnlySelfBox(ByVal p As String) As CheckBox
        ' For example, p "Lvl4" gives chkLvl4DispOnlySelf, while p "Lvl1" gives
        ' chkLvl1NumStyleLegalExceptMe.
        Return CType(Find(If(p = "Lvl1", "chkLvl1NumStyleLegalExceptMe", "chk" & p & "DispOnlySelf")), CheckBox)
    End Function

    Private Sub ShowTemplateSetup(ByVal idx As Integer)
        curTemplateIdx = idx
        ' Indexes 0 to 3 are the default setups, so only a setup at index 4 or higher can be
        ' deleted.
        btnDelTemplate.Enabled = idx > 3
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(idx)
        Dim hs() As ModTypeDef.ThesisHeadingStyle = Headings(ts)
        For i As Integer = 0 To 8
            ' p runs from "Lvl1" to "Lvl9", picking each level's group of controls by name.
            Dim p As String = "Lvl" & (i + 1)
            ShowStyle(p, hs(i))
            ShowHeadingNum(p, hs(i))
            DispOnlySelfBox(p).Checked = hs(i).dispOnlySelf
            CType(Find("chk" & p & "ModiOnlySelf"), CheckBox).Checked = hs(i).modiOnlySelf
        Next
        ShowStyle("Normal", ts.normalStyle)
        ShowStyle("RefsList", ts.refsListStyle)
        ' The appendix heading has a style name and numbering controls but no font or spacing
        ' group, so ShowStyle is not called for it.
        comboAppendixHeadStyleName.Text = ts.appendixHeadStyle.styleName
        ShowHeadingNum("AppendixHead", ts.appendixHeadStyle)
        With ts.thesisMargins
            nudPageMarginTop.Value = .marginTop
            nudPageMarginBottom.Value = .marginBottom
            nudPageMarginLeft.Value = .marginLeft
            nudPageMarginRight.Value = .marginRight
        End With
        With ts.pageLayout
            chkMirrorPage.Checked = .mirrorPage
            chkTopHoriLine.Checked = .topHoriLine
            chkBottomHoriLine.Checked = .bottomHoriLine
            comboTopHoriLineWidth.SelectedIndex = .topHoriLineWidth
            comboBottomHoriLineWidth.SelectedIndex = .bottomHoriLineWidth
        End With
        With ts.pageNum
            comboPageNumStyle4Fore.SelectedIndex = .pageNumStyle4Fore
            comboPageNumStyle4Remainder.SelectedIndex = .pageNumStyle4Remainder
            comboPageNumLoc.SelectedIndex = .pageNumLoc
            chkContentsWithoutPage.Checked = .contentsWithoutPage
        End With
        With ts.templateComponents
            chkCoverAdded.Checked = .coverAdded
            chkPrefaceAdded.Checked = .prefaceAdded
            chkAbstractChsAdded.Checked = .abstractChsAdded
            chkAbstractEngAdded.Checked = .abstractEngAdded
            chkContentsAdded.Checked = .contentsAdded
            chkChapSecAdded.Checked = .chapSecAdded
            chkRefsAdded.Checked = .refsAdded
            chkAppendixAdded.Checked = .appendixAdded
        End With
        With ts.chapSec
            ' Both radio buttons are set so the pair matches headingNumIncluded.
            ' StoreTemplateSetup reads back only the first.
            rdoHeadingNumIncluded.Checked = .headingNumIncluded
            rdoHeadingNumTitleIncluded.Checked = Not .headingNumIncluded
            nudChapterCount.Value = .chapterCount
            comboHeadingLvl.SelectedIndex = .headingLvl
            chkDelBlackDot.Checked = .delBlackDot
            chkHeadingBold.Checked = .headingBold
            chkChapAlignMiddle.Checked = .chapAlignMiddle
            chkChapStartAtZero.Checked = .chapStartAtZero
        End With
    End Sub

    Private Function StyleCtrls(ByVal p As String) As ModTypeDef.StyleInfoCtrls
        ' A new set of the group's nine controls is found by name on each call. Every prefix in
        ' StylePrefixes must have all nine.
        Return New ModTypeDef.StyleInfoCtrls With {
            .cboStyleName = CType(Find("combo" & p & "StyleName"), ComboBox),
            .cboFontName = CType(Find("combo" & p & "FontName"), ComboBox),
            .cboFontSize = CType(Find("combo" & p & "FontSize"), ComboBox),
            .cboSpaceBeforeUnit = CType(Find("combo" & p & "SpaceBeforeUnit"), ComboBox),
            .cboSpaceAfterUnit = CType(Find("combo" & p & "SpaceAfterUnit"), ComboBox),
            .cboLineSpacingUnit = CType(Find("combo" & p & "LineSpacingUnit"), ComboBox),
            .nudSpaceBeforeValue = CType(Find("nud" & p & "SpaceBeforeValue"), NumericUpDown),
            .nudSpaceAfterValue = CType(Find("nud" & p & "SpaceAfterValue"), NumericUpDown),
            .nudLineSpacingValue = CType(Find("nud" & p & "LineSpacingValue"), NumericUpDown)}
    End Function

    ''' <summary>
    ''' ns is typed as ThesisNormalStyle, and heading styles are passed to it as well.
    ''' ThesisHeadingStyle therefore derives from it, and only the shared font and spacing fields
    ''' are shown here.
    ''' </summary>
    Private Sub ShowStyle(ByVal p As String, ByVal ns As ModTypeDef.ThesisNormalStyle)
        With StyleCtrls(p)
            .cboStyleName.Text = ns.styleName
            ShowComboText(.cboFontName, ns.fontName)
            .cboFontSize.Text = ns.fontSize
            ' NumericUpDown.Value throws outside Minimum to Maximum, so stored spacing values must
            ' lie inside each control's range.
            .nudSpaceBeforeValue.Value = ns.spaceBeforeValue
            .nudSpaceAfterValue.Value = ns.spaceAfterValue
            .nudLineSpacingValue.Value = ns.lineSpacingValue
            .cboSpaceBeforeUnit.SelectedIndex = ns.spaceBeforeUnit
            .cboSpaceAfterUnit.SelectedIndex = ns.spaceAfterUnit
            .cboLineSpacingUnit.SelectedIndex = ns.lineSpacingUnit
        End With
    End Sub

    Private Sub StoreStyle(ByVal p As String, ByVal ns As ModTypeDef.ThesisNormalStyle)
        ' Fields are written into the object given. Every caller in this file passes a new object,
        ' so style objects already held by a setup or by MainForm are not changed.
        With StyleCtrls(p)
            ns.styleName = .cboStyleName.Text
            ns.fontName = .cboFontName.Text
            ns.fontSize = .cboFontSize.Text
            ns.spaceBeforeValue = .nudSpaceBeforeValue.Value
            ns.spaceAfterValue = .nudSpaceAfterValue.Value
            ns.lineSpacingValue = .nudLineSpacingValue.Value
            ns.spaceBeforeUnit = .cboSpaceBeforeUnit.SelectedIndex
            ns.spaceAfterUnit = .cboSpaceAfterUnit.SelectedIndex
            ns.lineSpacingUnit = .cboLineSpacingUnit.SelectedIndex
        End With
    End Sub

    Private Sub ShowHeadingNum(ByVal p As String, ByVal hs As ModTypeDef.ThesisHeadingStyle)
        ' Setting these three controls fires the handlers attached in Load, so the number sample
        ' is refreshed as each setup is shown.
        CType(Find("cbo" & p & "NumStyle"), ComboBox).SelectedIndex = hs.numStyle
        Find("txt" & p & "LeftModi").Text = hs.leftModi
        Find("txt" & p & "RightModi").Text = hs.rightModi
    End Sub

    ''' <summary>
    ''' A sample of the number the setup gives: the first number of the style with the modifiers
    ''' (their text up to a semicolon); a level below 1 shown with the levels above it as "1.1.1".
    ''' </summary>
    Private Sub ShowNumDisplay(ByVal p As String)
        ' The sample is the part of the numbering style's text before the first comma. For
        ' example, an item reading "A, B, C" gives "A".
        Dim sample As String = Find("cbo" & p & "NumStyle").Text.Split(","c)(0)
        If p.StartsWith("Lvl") AndAlso p <> "Lvl1" AndAlso Not CType(Find("chk" & p & "DispOnlySelf"), CheckBox).Checked Then
            ' Example: for "Lvl3" with DispOnlySelf unchecked, Substring(3) gives 3 and the sample
            ' becomes "1.1.1". StartsWith("Lvl") keeps AppendixHead out of this case.
            sample = String.Join(".", Enumerable.Repeat("1", CInt(p.Substring(3))))
        End If
        ' Both the ASCII and the full-width semicolon end a modifier's shown part, and text
        ' without either is used whole. Example: left "(;x", right ")" and sample "1.1" show
        ' "(1.1)".
        Dim seps() As String = {";", "；"}
        Find("txt" & p & "NumDisplay").Text = Find("txt" & p & "LeftModi").Text.Split(seps, StringSplitOptions.None)(0) & sample &
                                              Find("txt" & p & "RightModi").Text.Split(seps, StringSplitOptions.None)(0)
    End Sub

    ''' <summary>Puts the page's controls into setup idx as new style objects.</summary>
    Private Sub StoreTemplateSetup(ByVal idx As Integer)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(idx)
        ' Every heading is built as a new object and filled from the controls. Objects that
        ' MainForm or a copied setup still hold are replaced rather than edited.
        Dim hs(8) As ModTypeDef.ThesisHeadingStyle
        For i As Integer = 0 To 8
            Dim p As String = "Lvl" & (i + 1)
            hs(i) = New ModTypeDef.ThesisHeadingStyle With {
                .numStyle = CType(Find("cbo" & p & "NumStyle"), ComboBox).SelectedIndex,
                .leftModi = Find("txt" & p & "LeftModi").Text,
                .rightModi = Find("txt" & p & "RightModi").Text,
                .dispOnlySelf = DispOnlySelfBox(p).Checked,
                .modiOnlySelf = CType(Find("chk" & p & "ModiOnlySelf"), CheckBox).Checked}
            StoreStyle(p, hs(i))
        Next
        ts.heading1Style = hs(0) : ts.heading2Style = hs(1) : ts.heading3Style = hs(2)
        ts.heading4Style = hs(3) : ts.heading5Style = hs(4) : ts.heading6Style = hs(5)
        ts.heading7Style = hs(6) : ts.heading8Style = hs(7) : ts.heading9Style = hs(8)
        ts.normalStyle = New ModTypeDef.ThesisNormalStyle
        StoreStyle("Normal", ts.normalStyle)
        ts.refsListStyle = New ModTypeDef.ThesisNormalStyle
        StoreStyle("RefsList", ts.refsListStyle)
        ' The page has no control for the appendix heading's modiOnlySelf, so it is carried over
        ' from the entry being replaced.
        ts.appendixHeadStyle = New ModTypeDef.ThesisHeadingStyle With {
            .styleName = comboAppendixHeadStyleName.Text,
            .numStyle = cboAppendixHeadNumStyle.SelectedIndex,
            .leftModi = txtAppendixHeadLeftModi.Text,
            .rightModi = txtAppendixHeadRightModi.Text,
            .modiOnlySelf = ts.appendixHeadStyle.modiOnlySelf}
        ts.thesisMargins = New ModTypeDef.ThesisMargins With {.marginTop = nudPageMarginTop.Value, .marginBottom = nudPageMarginBottom.Value,
            .marginLeft = nudPageMarginLeft.Value, .marginRight = nudPageMarginRight.Value}
        ts.pageLayout = New ModTypeDef.ThesisPageLayout With {.mirrorPage = chkMirrorPage.Checked, .topHoriLine = chkTopHoriLine.Checked,
            .bottomHoriLine = chkBottomHoriLine.Checked, .topHoriLineWidth = comboTopHoriLineWidth.SelectedIndex,
            .bottomHoriLineWidth = comboBottomHoriLineWidth.SelectedIndex}
        ts.pageNum = New ModTypeDef.ThesisPageNum With {.pageNumStyle4Fore = comboPageNumStyle4Fore.SelectedIndex,
            .pageNumStyle4Remainder = comboPageNumStyle4Remainder.SelectedIndex, .pageNumLoc = comboPageNumLoc.SelectedIndex,
            .contentsWithoutPage = chkContentsWithoutPage.Checked}
        ts.templateComponents = New ModTypeDef.ThesisTemplateComponents With {.coverAdded = chkCoverAdded.Checked,
            .prefaceAdded = chkPrefaceAdded.Checked, .abstractChsAdded = chkAbstractChsAdded.Checked, .abstractEngAdded = chkAbstractEngAdded.Checked,
            .contentsAdded = chkContentsAdded.Checked, .chapSecAdded = chkChapSecAdded.Checked, .refsAdded = chkRefsAdded.Checked,
            .appendixAdded = chkAppendixAdded.Checked}
        ts.chapSec = New ModTypeDef.ThesisChapSec With {.headingNumIncluded = rdoHeadingNumIncluded.Checked, .chapterCount = nudChapterCount.Value,
            .headingLvl = comboHeadingLvl.SelectedIndex, .delBlackDot = chkDelBlackDot.Checked, .headingBold = chkHeadingBold.Checked,
            .chapAlignMiddle = chkChapAlignMiddle.Checked, .chapStartAtZero = chkChapStartAtZero.Checked}
        ' Writing ts back makes the list entry hold the new members, whether TemplateSetup is a
        ' value or a reference type.
        ThesisTemplateSetups(idx) = ts
    End Sub

    ''' <summary>Checking a level's sync box gives every deeper level its font and spacing.</summary>
    Private Sub chkLvlSyncOthers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLvl3SyncOthers.CheckedChanged, chkLvl4SyncOthers.CheckedChanged, chkLvl5SyncOthers.CheckedChanged, chkLvl6SyncOthers.CheckedChanged, chkLvl7SyncOthers.CheckedChanged, chkLvl8SyncOthers.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        If Not chk.Checked Then Return
        ' The level digit is the seventh character of the name, for example "chkLvl3SyncOthers"
        ' gives 3. Only levels 3 to 8 are handled, all single digits.
        Dim lvl As Integer = CInt(chk.Name.Substring(6, 1))
        ' The level's font, size, spacing and units are read into a new object from its controls,
        ' not from the stored setup.
        Dim ns As New ModTypeDef.ThesisNormalStyle
        StoreStyle("Lvl" & lvl, ns)
        For i As Integer = lvl + 1 To 9
            ' Each deeper level keeps its own style name, so only font and spacing are copied.
            ' Example: syncing level 3 changes levels 4 to 9.
            ns.styleName = Find("comboLvl" & i & "StyleName").Text
            ShowStyle("Lvl" & i, ns)
        Next
    End Sub

    ''' <summary>A copy of the setup shown, under a new name.</summary>
    Private Sub btnAddTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddTemplate.Click
        ' The shown caption is offered as the default. A cancelled or blank answer adds nothing.
        Dim caption As String = Trim(InputBox(btnAddTemplate.Text, Text, comboThesisTemplateCaption.Text))
        If caption = "" Then Return
        ' The shown setup is stored first so the copy includes edits still on screen. Its style
        ' objects may be shared with the copy, but StoreTemplateSetup always replaces rather than
        ' edits them.
        StoreTemplateSetup(curTemplateIdx)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(curTemplateIdx)
        ts.caption = caption
        ThesisTemplateSetups.Add(ts)
        ShowTabPage2(ThesisTemplateSetups.Count - 1)
    End Sub

    ''' <summary>The four default setups (RestoreProps4TabPage2) cannot be deleted.</summary>
    Private Sub btnDelTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelTemplate.Click
        ' Delete is enabled only for indexes above 3, so curTemplateIdx − 1 is always a valid
        ' setup. Example: deleting setup 5 shows setup 4. The deleted setup's unstored edits are
        ' simply dropped.
        ThesisTemplateSetups.RemoveAt(curTemplateIdx)
        ShowTabPage2(curTemplateIdx - 1)
    End Sub

    Private Sub btnExportLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportLayout.Click
        ' The setup's caption is offered as the file name.
        SaveFileDialog1.FileName = comboThesisTemplateCaption.Text
        If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then ExportTemplateSetup(SaveFileDialog1.FileName)
    End Sub

    Private Sub btnImportLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportLayout.Click
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then ImportTemplateSetup(OpenFileDialog1.FileName)
    End Sub

    ''' <summary>Writes the setup shown as its TemplateSetup element of mru.dat.</summary>
    Friend Sub ExportTemplateSetup(ByVal fileName As String)
        ' Storing first makes the file hold the edits still on screen, not the setup as last
        ' stored.
        StoreTemplateSetup(curTemplateIdx)
        Mru.TemplateSetupToXElem(ThesisTemplateSetups(curTemplateIdx)).Save(fileName)
    End Sub

    ''' <summary>Adds and shows the setup of a file ExportTemplateSetup wrote, read as mru.dat's setups are.</summary>
    Friend Sub ImportTemplateSetup(ByVal fileName As String)
        Dim ts As ModTypeDef.TemplateSetup = Nothing
        ' ts starts as Nothing and must come back filled by AssignTemplateSetup. The file must be
        ' XML in the layout ExportTemplateSetup writes.
        My.Forms.MainForm.AssignTemplateSetup(ts, XElement.Load(fileName), True)
        ' The shown setup is stored before the page switches to the imported one, so its edits are
        ' not lost.
        StoreTemplateSetup(curTemplateIdx)
        ThesisTemplateSetups.Add(ts)
        ShowTabPage2(ThesisTemplateSetups.Count - 1)
    End Sub

    ''' <summary>
    ''' Makes the setups MainForm's and lays the document out by the one shown (the update-layouts
    ''' job), for registered users as that menu item is.
    ''' </summary>
    Private Sub btnApplyTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyTemplate.Click
        With My.Forms.MainForm
            ' Only registered users, or those registered while trying it, get past this point.
            ' Everyone else sees the message and nothing is stored or applied.
            If Not .Registered AndAlso Not .RegWhileTryIt Then
                MessageBox.Show(My.Resources.TadStrings.msgFunctionActiveAfterRegistered, My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            StoreTemplateSetup(curTemplateIdx)
            ' MainForm gets a list object of its own, so later adds and deletes in the dialog do
            ' not change it. The menu item's click then runs the layout job with the setup id just
            ' set.
            .ThesisTemplateSetups = New List(Of ModTypeDef.TemplateSetup)(ThesisTemplateSetups)
            .CurTemplateSetupID = curTemplateIdx
            .tsmiUpdateLayouts.PerformClick()
        End With
    End Sub

    ''' <summary>The document's style names become the items of every style combo.</summary>
    Private Sub btnLoadStyles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadStyles.Click
        ' The local names of every style in the active document are collected. A document must be
        ' open.
        Dim names As New List(Of Object)
        For Each stl As Word.Style In My.Forms.MainForm.wdObj.ActiveDocument.Styles
            names.Add(stl.NameLocal)
        Next
        ' AppendixHead is added because its style-name combo follows the same naming as the eleven
        ' style groups.
        For Each p As String In StylePrefixes().Concat({"AppendixHead"})
            Dim cbo As ComboBox = CType(Find("combo" & p & "StyleName"), ComboBox)
            Dim styleName As String = cbo.Text
            cbo.Items.Clear()
            cbo.Items.AddRange(names.ToArray())
            ' Each combo's text is saved before Items.Clear and put back after, so the style a
            ' setup names stays shown even when the document lacks it.
            cbo.Text = styleName
        Next
    End Sub

    ''' <summary>The style group the context menu was opened on, e.g. "Lvl3" for grpLvl3Heading.</summary>
    Private Function StylePrefixOfMenu() As String
        ' Example: the menu opened on "grpLvl3Heading" gives "Lvl3Heading" after the first three
        ' characters, then "Lvl3". The source control's name must carry a three-character prefix.
        Return ContextMenuStrip1.SourceControl.Name.Substring(3).Replace("Heading", "")
    End Function

    Private Sub tsmiLoadStyleInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiLoadStyleInfo.Click
        LoadStyleInfo(StylePrefixOfMenu())
    End Sub

    Private Sub tsmiUnloadStyleInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiUnloadStyleInfo.Click
        UnloadStyleInfo(StylePrefixOfMenu())
    End Sub

    ''' <summary>
    ''' Shows in group p (e.g. "Normal", "Lvl3") the font and spacing of the document's style it
    ''' names: spacing in points, line spacing in points when exact, else in lines.
    ''' </summary>
    Friend Sub LoadStyleInfo(ByVal p As String)
        Dim sic As ModTypeDef.StyleInfoCtrls = StyleCtrls(p)
        With My.Forms.MainForm.wdObj
            ' The style is looked up by the name in the group's combo, which must name a style of
            ' the active document.
            Dim stl As Word.Style = .ActiveDocument.Styles(sic.cboStyleName.Text)
            ShowComboText(sic.cboFontName, stl.Font.Name)
            sic.cboFontSize.Text = CStr(stl.Font.Size)
            ' Spacing before and after is taken in points, so both unit combos are set to index 0,
            ' points.
            sic.nudSpaceBeforeValue.Value = CDec(stl.ParagraphFormat.SpaceBefore)
            sic.cboSpaceBeforeUnit.SelectedIndex = 0
            sic.nudSpaceAfterValue.Value = CDec(stl.ParagraphFormat.SpaceAfter)
            sic.cboSpaceAfterUnit.SelectedIndex = 0
            If stl.ParagraphFormat.LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly Then
                sic.nudLineSpacingValue.Value = CDec(stl.ParagraphFormat.LineSpacing)
                sic.cboLineSpacingUnit.SelectedIndex = 0
            Else
                ' Any rule other than exactly is shown in lines. Example: LineSpacing 18 with
                ' LinesToPoints(1) = 12 shows 1.5 with unit 1.
                sic.nudLineSpacingValue.Value = CDec(stl.ParagraphFormat.LineSpacing / .LinesToPoints(1))
                sic.cboLineSpacingUnit.SelectedIndex = 1
            End If
        End With
    End Sub

    ''' <summary>Shows group p's style as the setup holds it again.</summary>
    Friend Sub UnloadStyleInfo(ByVal p As String)
        ' Only group p is shown again, from the setup as last stored. Its edits since then are
        ' dropped, while the other groups keep theirs.
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(curTemplateIdx)
        If p = "Normal" Then
            ShowStyle(p, ts.normalStyle)
        ElseIf p = "RefsList" Then
            ShowStyle(p, ts.refsListStyle)
        Else
            ' Example: "Lvl3" gives Substring(3) = 3, which is heading index 2.
            ShowStyle(p, Headings(ts)(CInt(p.Substring(3)) - 1))
        End If
    End Sub
#End Region

#Region "Tab page 3: colours, pop-up, planet wheel, mouse wheel, drawer position"
    Private Sub ShowTabPage3()
        With My.Forms.MainForm
            ' Both colours come from the working copies, which the colour buttons change and
            ' SaveProps hands to MainForm.
            btnSetupFormColor.BackColor = Color.FromArgb(SetupFormColor)
            btnCmsColor.BackColor = Color.FromArgb(CmsColor)
            chkPopUpDrawer.Checked = .PopUpDrawer
            comboPopUpDrawerSCKeys.SelectedIndex = .PopUpDrawerSCKeys
            rdoPopupFuncMenu.Checked = .PopUpFuncMenu
            rdoPopupMainForm.Checked = Not .PopUpFuncMenu
            nudMfFmPopupPixels.Value = .MfFmPopupPixels
            chkPlanetWheelOn.Checked = .PlanetWheelOn
            cboShowWheelkey.SelectedIndex = .ShowWheelKey
            cboSwitchWheelKey.SelectedIndex = .SwitchWheelKey
            chkAdjustPicViaMW.Checked = .AdjustPicViaMW
            chkScrollDocViaMW.Checked = .ScrollDocViaMW
            ' The corner is kept in the field and shown through the panel colours, since no single
            ' control holds it.
            drawerStartPos = .DrawerStartPos
            ShowWheelTypes(.CurWheelSetupID)
        End With
        ShowDrawerStartPos()
    End Sub

    Private Sub ShowWheelTypes(ByVal idx As Integer)
        isShowing = True
        ' As in ShowTabPage2, -1 keeps the selection handler from storing the controls into a
        ' setup, and isShowing suppresses it anyway.
        curWheelIdx = -1
        cboWheelType.SelectedIndex = idx
        isShowing = False
        ShowWheelSetup(idx)
    End Sub

    Private Sub cboWheelType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWheelType.SelectedIndexChanged
        If isShowing OrElse cboWheelType.SelectedIndex < 0 Then Return
        ' The wheel setup being left is stored before the chosen one is shown. With -1, nothing is
        ' stored.
        If curWheelIdx >= 0 Then StoreWheelSetup(curWheelIdx)
        ShowWheelSetup(cboWheelType.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The track bars give planet sizes 30 to 50, orbit sizes 150 to 242 and directions 0 to 354
    ''' degrees; the list has one row per planet: letter, name, keys, repeat.
    ''' </summary>
    Private Sub ShowWheelSetup(ByVal idx As Integer)
        curWheelIdx = idx
        Dim pw As ModTypeDef.PlanetWheelSetup = PlanetWheelSetups(idx)
        ' Track bar positions are halved sizes and sixths of degrees. Example: size 40 gives (40 −
        ' 30) \ 2 = 5, which stores back as 40. An odd size such as 41 also gives 5 and comes back
        ' as 40.
        tbPlanetSize.Value = (pw.planetSize - 30) \ 2
        tbPlanetOrient.Value = pw.planetOrient \ 6
        tbOrbitSize.Value = (pw.orbitSize - 150) \ 2
        btnPlanetColor.BackColor = Color.FromArgb(pw.planetColor)
        btnOrbitColor.BackColor = Color.FromArgb(pw.orbitColor)
        chkShowLetter.Checked = pw.showLetter
        chkShowOrbit.Checked = pw.showOrbit
        lvPlanetsSCkeys.Items.Clear()
        For i As Integer = 0 To pw.listSCkeys.Count - 1
            ' The rows are lettered A, B, C and so on by position. Each listSCkeys entry must hold
            ' at least three strings: name, keys and repeat.
            lvPlanetsSCkeys.Items.Add(New ListViewItem({ChrW(65 + i), pw.listSCkeys(i)(0), pw.listSCkeys(i)(1), pw.listSCkeys(i)(2)}))
        Next
        ' The setup index is used as the PlanetWheelType value, so setups and wheel types must
        ' stay in the same order.
        ucPlanetWheel.WheelType = CType(idx, UsrCtrl_PlanetWheel.PlanetWheelType)
        For Each planet As UsrCtrl_Planet In ucPlanetWheel.UCplanets
            ' Each planet of the wheel now shown selects its list row when clicked.
            AddHandler planet.Click, AddressOf Planet_Click
        Next
        ShowWheelPreview()
    End Sub

    Private Sub StoreWheelSetup(ByVal idx As Integer)
        Dim pw As ModTypeDef.PlanetWheelSetup = PlanetWheelSetups(idx)
        ' This is the inverse of ShowWheelSetup's mapping: position 5 gives 40, orient position 59
        ' gives 354, orbit position 46 gives 242.
        pw.planetSize = 30 + 2 * tbPlanetSize.Value
        pw.planetOrient = 6 * tbPlanetOrient.Value
        pw.orbitSize = 150 + 2 * tbOrbitSize.Value
        pw.planetColor = btnPlanetColor.BackColor.ToArgb()
        pw.orbitColor = btnOrbitColor.BackColor.ToArgb()
        pw.showLetter = chkShowLetter.Checked
        pw.showOrbit = chkShowOrbit.Checked
        ' A new list replaces the old one rather than being edited. Only the name, keys and repeat
        ' columns are kept, and each row's letter comes back from its position.
        pw.listSCkeys = New List(Of String())
        For Each item As ListViewItem In lvPlanetsSCkeys.Items
            pw.listSCkeys.Add({item.SubItems(1).Text, item.SubItems(2).Text, item.SubItems(3).Text})
        Next
        ' Writing pw back makes the list entry hold the values, whatever kind of type
        ' PlanetWheelSetup is.
        PlanetWheelSetups(idx) = pw
    End Sub

    Private Sub ShowWheelPreview() Handles tbPlanetSize.ValueChanged, tbPlanetOrient.ValueChanged, tbOrbitSize.ValueChanged, chkShowLetter.CheckedChanged, chkShowOrbit.CheckedChanged
        ' Sizes are scaled from the wheel form to the preview. Example: a 154-pixel preview gives
        ' k = 0.5, so planet size 40 draws at 20 and orbit 200 at 100. The direction is not
        ' scaled.
        Dim k As Single = ucPlanetWheel.Width / WheelFormSize
        With ucPlanetWheel
            .PlanetSize = CInt((30 + 2 * tbPlanetSize.Value) * k)
            .OrbitSize = CInt((150 + 2 * tbOrbitSize.Value) * k)
            .PlanetOrient = 6 * tbPlanetOrient.Value
            .PlanetColor = btnPlanetColor.BackColor
            .OrbitColor = btnOrbitColor.BackColor
            .PlanetShowLetter = chkShowLetter.Checked
            .ShowOrbit = chkShowOrbit.Checked
        End With
    End Sub

    Private Sub Planet_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The planet's ID is used as the row index, so IDs must follow the row order A, B, C and
        ' so on.
        Dim id As Integer = CType(sender, UsrCtrl_Planet).ID
        lvPlanetsSCkeys.Items(id).Selected = True
        ' The selection change highlights the planet through the handler below, and focus keeps
        ' the selected row visible.
        lvPlanetsSCkeys.Focus()
    End Sub

    Private Sub lvPlanetsSCkeys_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPlanetsSCkeys.SelectedIndexChanged
        ' When the selection is cleared, no planet stays highlighted.
        If lvPlanetsSCkeys.SelectedIndices.Count = 0 Then
            ucPlanetWheel.UnhighlightThePlanet()
        Else
            ucPlanetWheel.HighlightTheIthPlanet(lvPlanetsSCkeys.SelectedIndices(0))
        End If
    End Sub

    ''' <summary>Edits the row's name, keys and repeat, each under its column's heading; an empty answer keeps the text.</summary>
    Private Sub lvPlanetsSCkeys_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPlanetsSCkeys.DoubleClick
        ' A row must be selected, which a double-click on a row does. The name, keys and repeat
        ' are then asked for in turn.
        Dim item As ListViewItem = lvPlanetsSCkeys.SelectedItems(0)
        For col As Integer = 1 To 3
            Dim answer As String = InputBox(item.Text & " - " & lvPlanetsSCkeys.Columns(col).Text, Text, item.SubItems(col).Text)
            If answer <> "" Then item.SubItems(col).Text = answer
        Next
    End Sub

    ''' <summary>Makes the wheel setups and the wheel type shown MainForm's at once.</summary>
    Private Sub btnApplyPWsetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyPWsetup.Click
        ' The shown wheel setup is stored before the list is copied, so MainForm gets the edits
        ' still on screen.
        StoreWheelSetup(curWheelIdx)
        With My.Forms.MainForm
            .PlanetWheelSetups = New List(Of ModTypeDef.PlanetWheelSetup)(PlanetWheelSetups)
            .CurWheelSetupID = curWheelIdx
        End With
    End Sub

    Private Function PickColor(ByVal btn As Button) As Boolean
        ' The button's BackColor is where each chosen colour is kept. StoreWheelSetup and
        ' ShowWheelPreview read the colours from these buttons.
        ColorDialog1.Color = btn.BackColor
        ' True is returned only on OK. Otherwise the button keeps its colour and callers change
        ' nothing.
        If ColorDialog1.ShowDialog(Me) <> DialogResult.OK Then Return False
        btn.BackColor = ColorDialog1.Color
        Return True
    End Function

    Private Sub btnSetupFormColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetupFormColor.Click
        If Not PickColor(btnSetupFormColor) Then Return
        ' The working copy and the dialog's own colour change at once. MainForm gets the colour
        ' only in SaveProps.
        SetupFormColor = btnSetupFormColor.BackColor.ToArgb()
        BackColor = btnSetupFormColor.BackColor
    End Sub

    Private Sub btnCmsColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCmsColor.Click
        If PickColor(btnCmsColor) Then CmsColor = btnCmsColor.BackColor.ToArgb()
    End Sub

    Private Sub btnWheelColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlanetColor.Click, btnOrbitColor.Click
        If PickColor(CType(sender, Button)) Then ShowWheelPreview()
    End Sub

    Private Sub btnMWDescrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdjustPicDescrip.Click, btnScrollDocDescrip.Click
        ' Both texts come from this form's resources, chosen by which description button was
        ' pressed.
        MessageBox.Show(resources.GetString(If(sender Is btnAdjustPicDescrip, "msgAdjustPicDescrip", "msgScrollDocDescrip")),
                        My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>The corner panels in DrawerStartPos order; the chosen one is highlighted.</summary>
    Private Function DrawerPosPanels() As Panel()
        ' The position in this array is the DrawerStartPos value: 0 upper left, 1 upper right, 2
        ' lower left, 3 lower right.
        Return {pnlUpperLeft, pnlUpperRight, pnlLowerLeft, pnlLowerRight}
    End Function

    Private Sub ShowDrawerStartPos()
        Dim pnls() As Panel = DrawerPosPanels()
        For i As Integer = 0 To 3
            pnls(i).BackColor = If(i = drawerStartPos, SystemColors.Highlight, SystemColors.Control)
        Next
    End Sub

    Private Sub pnlDrawerPos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlUpperLeft.Click, pnlUpperRight.Click, pnlLowerLeft.Click, pnlLowerRight.Click
        ' The clicked panel's position becomes the value. Example: pnlLowerLeft gives 2.
        drawerStartPos = Array.IndexOf(DrawerPosPanels(), sender)
        ShowDrawerStartPos()
    End Sub
#End Region

#Region "Bottom buttons"
    ''' <summary>Opens or folds every group of the page shown, by the state of its first section.</summary>
    Private Sub btnExpandAndShrink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExpandAndShrink.Click
        Dim sections As New List(Of LabelExpand)
        ' Sections are looked for two levels down, among the children of the selected page's first
        ' control. Only labels flagged ExpandAll count.
        For Each sec As Control In TabControl1.SelectedTab.Controls(0).Controls
            sections.AddRange(sec.Controls.OfType(Of LabelExpand)().Where(Function(lbl) lbl.ExpandAll))
        Next
        If sections.Count = 0 Then Return
        ' Every section is set to the opposite of the first one's state, so mixed states become
        ' uniform. If the first is folded, all open.
        Dim expand As Boolean = Not sections(0).Expanded
        For Each lbl As LabelExpand In sections
            lbl.Expanded = expand
        Next
    End Sub

    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' All working settings are reset first. Each page is then shown again, with the entry
        ' indexes reset inside ShowTabPage2 and ShowWheelTypes, so the old controls are not stored
        ' over the defaults.
        RestoreProps4TabPage1()
        RestoreProps4TabPage2()
        RestoreProps4TabPage3()
        ShowCaptions()
        ShowTabPage2(curTemplateIdx)
        ShowWheelTypes(curWheelIdx)
    End Sub

    Private Sub btnDefaultThisTabPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultThisTabPage.Click
        ' Page 0 is general settings and captions, page 1 the template setups, and any other page
        ' the colours, wheels and drawer.
        Select Case TabControl1.SelectedIndex
            Case 0
                RestoreProps4TabPage1()
                ShowCaptions()
            Case 1
                RestoreProps4TabPage2()
                ShowTabPage2(curTemplateIdx)
            Case Else
                RestoreProps4TabPage3()
                ShowWheelTypes(curWheelIdx)
        End Select
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' SaveProps writes everything into MainForm first, so UpdateMruXmlFile saves the new
        ' values to mru.dat.
        SaveProps()
        My.Forms.MainForm.UpdateMruXmlFile()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only PicSize is put back. Settings already written by an Apply button or by the count
        ' button stay in MainForm.
        My.Forms.MainForm.PicSize = picSizeAtOpen
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>The settings the hooks and hot keys depend on (MainForm.RegHooksAndHotKeys).</summary>
    Private Shared Function HookSettings() As String
        With My.Forms.MainForm
            ' One string joins every value the hooks and hot keys depend on. Comparing it before
            ' and after SaveProps shows whether any of them changed, for example "True|False|…"
            ' against "True|True|…".
            Return String.Join("|", .PlanetWheelOn, .PopUpDrawer, .AutoInsertRef, .AdjustPicViaMW, .ScrollDocViaMW, .AutoPopRefTypeOptions, .RegSCKeys,
                               .SCKeysForBtns.scQuickCap, .SCKeysForBtns.scFigCap, .SCKeysForBtns.scTabCap, .SCKeysForBtns.scEquCap,
                               .SCKeysForBtns.scRecordRef, .SCKeysForBtns.scInsertRef, .SCKeysForBtns.scEditRefs,
                               .SCKeysForBtns.scRecordLoc, .SCKeysForBtns.scInsertFootNote)
        End With
    End Function

    ''' <summary>Writes every setting the dialog shows into MainForm and brings MainForm's controls up to date.</summary>
    Private Sub SaveProps()
        ' The shown caption, template and wheel entries are stored first, so the lists handed to
        ' MainForm hold the edits still on screen.
        StoreCaptions()
        StoreTemplateSetup(curTemplateIdx)
        StoreWheelSetup(curWheelIdx)
        ' Both are taken before MainForm is written. They are needed to tell whether the hooks
        ' must be renewed and to give up the old hot keys.
        Dim oldHookSettings As String = HookSettings()
        Dim oldRegSCKeys As Boolean = My.Forms.MainForm.RegSCKeys
        With My.Forms.MainForm
            ' A new PictureSize is built, so picSizeAtOpen is not the object being changed.
            .PicSize = New ModTypeDef.PictureSize With {.height = nudHeight.Value, .width = nudWidth.Value}
            .ChangePicHeight = chkChangePicHeight.Checked
            .ChangePicWidth = chkChangePicWidth.Checked
            .AutoChangePicSize = chkAutoChangePicSize.Checked
            .SCKeysForBtns = New ModTypeDef.ShortCutKeysForBtns With {.scQuickCap = txtQuickCaption.Text, .scFigCap = txtFigCaption.Text,
                .scTabCap = txtTabCaption.Text, .scEquCap = txtEquCaption.Text, .scRecordRef = txtRecordRef.Text, .scInsertRef = txtInsertRef.Text,
                .scEditRefs = txtEditRefs.Text, .scRecordLoc = txtRecordLoc.Text, .scInsertFootNote = txtReturnLoc.Text}
            .RegSCKeys = chkRegSCKeys.Checked
            .PaperCheck = chkPaperCheck.Checked
            .PaperModify = chkPaperModify.Checked
            .AutoCaption = chkAutoCaption.Checked
            .ChapNumLegal = chkChapNumLegal.Checked
            .TrailingChar = comboTrailingChars.Text
            .TrailingChar4CapLbl = comboTrailingChar4CapLbl.Text
            .NumberStyle = cboNumberStyle.Text
            .NumberRule = cboNumberRule.SelectedIndex
            .FnSBV = nudFnSBV.Value
            .FnSBU = cboFnSBU.SelectedIndex
            .FnIndent = chkFnIndent.Checked
            .FnSepIndent = chkFnSepIndent.Checked
            .AutoInsertRef = chkAutoInsertRef.Checked
            .FormatSettings = comboFormatSettings.SelectedIndex
            .FigCapCRheadText = txtFigCapCRheadText.Value
            .FigCapCRendText = txtFigCapCRendText.Value
            .TabCapCRheadText = txtTabCapCRheadText.Value
            .TabCapCRendText = txtTabCapCRendText.Value
            .EquCapCRheadText = txtEquCapCRheadText.Value
            .EquCapCRendText = txtEquCapCRendText.Value
            .AutoPopRefTypeOptions = chkAutoPopRefTypeOptions.Checked
            .AutoMergeConsecRefs = chkAutoMergeConsecRefs.Checked
            .RefListPara = radioRefListPara.Checked
            .RefStyleNormal = radioRefStyleNormal.Checked
            .CapParsForFigCur = CapParsForFigCur
            .CapParsForTabCur = CapParsForTabCur
            ' The working lists and entries themselves become MainForm's. The dialog closes right
            ' after OK, so nothing edits them further.
            .CapParsForFig = CapParsForFig
            .CapParsForTab = CapParsForTab
            .CapParsForEqu = CapParsForEqu
            .BilinForFig = New ModTypeDef.BilinForFigAndTab With {.isBilin = chkFigCapBilingual.Checked, .idxLbl1 = comboFigCapBilingual1.SelectedIndex}
            .BilinForTab = New ModTypeDef.BilinForFigAndTab With {.isBilin = chkTabCapBilingual.Checked, .idxLbl1 = comboTabCapBilingual1.SelectedIndex}

            .ThesisTemplateSetups = ThesisTemplateSetups
            .CurTemplateSetupID = curTemplateIdx

            .SetupFormColor = SetupFormColor
            .CmsColor = CmsColor
            .PopUpDrawer = chkPopUpDrawer.Checked
            .PopUpDrawerSCKeys = comboPopUpDrawerSCKeys.SelectedIndex
            .PopUpFuncMenu = rdoPopupFuncMenu.Checked
            .MfFmPopupPixels = nudMfFmPopupPixels.Value
            .PlanetWheelOn = chkPlanetWheelOn.Checked
            .ShowWheelKey = cboShowWheelkey.SelectedIndex
            .SwitchWheelKey = cboSwitchWheelKey.SelectedIndex
            .PlanetWheelSetups = PlanetWheelSetups
            .CurWheelSetupID = curWheelIdx
            .AdjustPicViaMW = chkAdjustPicViaMW.Checked
            .ScrollDocViaMW = chkScrollDocViaMW.Checked
            .DrawerStartPos = drawerStartPos

            ' MainForm's button texts, tooltips and the thesis check and modify menu items are
            ' brought up to date with the values just written.
            .ToggleCtrlText4RecordRef(.AutoInsertRef)
            .ToggleCtrlText4EditRefs(.RefListPara)
            .UpdateTooltip4BifuncBtns()
            .UpdateTooltip4BifuncTsmis()
            .tsmiThesesCheck.Visible = .PaperCheck
            .tsmiThesesCheck1.Visible = .PaperCheck
            .tsmiThesesCheck2.Visible = .PaperCheck
            .tsmiThesesModify.Visible = .PaperModify
            .tsmiThesesModify1.Visible = .PaperModify
            .tsmiThesesModify2.Visible = .PaperModify
        End With
        If HookSettings() <> oldHookSettings Then
            ' The hot keys are given up under the RegSCKeys they were registered with.
            With My.Forms.MainForm
                ' Example: if RegSCKeys was turned off, the hot keys are given up with RegSCKeys
                ' True and registered again with it False, after which the new value stays.
                Dim newRegSCKeys As Boolean = .RegSCKeys
                .RegSCKeys = oldRegSCKeys
                .UnregHooksAndHotKeys()
                .RegSCKeys = newRegSCKeys
                .RegHooksAndHotKeys()
            End With
        End If
    End Sub
#End Region

End Class
