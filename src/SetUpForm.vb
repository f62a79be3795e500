' Gives the setup form its own working copies of the main form's caption settings, thesis template
' setups, planet wheel setups and colours, and fills its combo boxes from them. InitProps pulls
' the values from MainForm; the RestoreProps4TabPage methods overwrite them with built-in
' defaults, either directly or through MainForm.mruObj. The LoadItems methods fill the combos from
' the shared fontNames and fontSizes arrays and from ThesisTemplateSetups. Those arrays must be
' built first through GetFontNamesAsArray and GetFontSizesAsArray. InitProps must also run before
' any method that indexes ThesisTemplateSetups or PlanetWheelSetups.
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the keys are used in this file. They are the font size texts that GetFontSizesAsArray
    ''' turns into fontSizes; the Single values are not read here.
    ''' </summary>
    Private dicFontSize As Dictionary(Of String, Single)
    ''' <summary>
    ''' One array feeds every font name combo through AddRange. It must be assigned before any
    ''' LoadItems method runs.
    ''' </summary>
    Private fontNames() As String
    ''' <summary>
    ''' Shared by every font size combo, the same way fontNames is. It holds the keys of
    ''' dicFontSize.
    ''' </summary>
    Private fontSizes() As String

    ''' <summary>
    ''' The caption combos for figures, tables and equations come in font name and font size pairs.
    ''' WithEvents lets Handles clauses attach to them.
    ''' </summary>
    Friend WithEvents comboFigCaptionFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboFigCaptionFontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboTabCaptionFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboTabCaptionFontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboEqCaptionFontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboEqCaptionFontSize As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each heading level from 1 to 9, plus the normal and reference list styles, has a style name,
    ''' font name and font size combo. The appendix heading has only a style name combo.
    ''' </summary>
    Friend WithEvents comboLvl1FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl1StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl1FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl2FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl2StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl2FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl4FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl4StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl4FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl3FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl3StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl3FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboNormalFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboNormalStyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboNormalFontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboThesisTemplateCaption As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl5FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl5StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl5FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl6FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl6StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl6FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl7FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl7StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl7FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl8FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl8StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl8FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl9FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl9StyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboLvl9FontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefsListFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefsListFontName As System.Windows.Forms.ComboBox
    Friend WithEvents comboRefsListStyleName As System.Windows.Forms.ComboBox
    Friend WithEvents comboAppendixHeadStyleName As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Rebuilds each caption parameter set field by field from the main form rather than assigning
    ''' the main form's objects. Edits made in this form therefore work on separate values until
    ''' they are handed back.
    ''' </summary>
    Private Sub InitProps()
        ' These are the indexes of the figure and table caption sets currently chosen, 0 or 1,
        ' matching the two-element arrays below.
        CapParsForFigCur = MainForm.CapParsForFigCur
        CapParsForTabCur = MainForm.CapParsForTabCur

        ' Two figure caption sets, indexes 0 and 1, are kept. Each carries its label, position,
        ' font, chapter level, separator and the notInclLbl flag.
        CapParsForFig(0) = New ModTypeDef.CaptionParamsForFigAndTab With {
            .lbl = My.Forms.MainForm.CapParsForFig(0).lbl,
            .pos = My.Forms.MainForm.CapParsForFig(0).pos,
            .fontName = My.Forms.MainForm.CapParsForFig(0).fontName,
            .fontSize = My.Forms.MainForm.CapParsForFig(0).fontSize,
            .fontBold = My.Forms.MainForm.CapParsForFig(0).fontBold,
            .fontItalic = My.Forms.MainForm.CapParsForFig(0).fontItalic,
            .chapterLevel = My.Forms.MainForm.CapParsForFig(0).chapterLevel,
            .sepSymbol = My.Forms.MainForm.CapParsForFig(0).sepSymbol,
            .notInclLbl = My.Forms.MainForm.CapParsForFig(0).notInclLbl}


        CapParsForFig(1) = New ModTypeDef.CaptionParamsForFigAndTab With {
            .lbl = My.Forms.MainForm.CapParsForFig(1).lbl,
            .pos = My.Forms.MainForm.CapParsForFig(1).pos,
            .fontName = My.Forms.MainForm.CapParsForFig(1).fontName,
            .fontSize = My.Forms.MainForm.CapParsForFig(1).fontSize,
            .fontBold = My.Forms.MainForm.CapParsForFig(1).fontBold,
            .fontItalic = My.Forms.MainForm.CapParsForFig(1).fontItalic,
            .chapterLevel = My.Forms.MainForm.CapParsForFig(1).chapterLevel,
            .sepSymbol = My.Forms.MainForm.CapParsForFig(1).sepSymbol,
            .notInclLbl = My.Forms.MainForm.CapParsForFig(1).notInclLbl}


        CapParsForTab(0) = New ModTypeDef.CaptionParamsForFigAndTab With {
            .lbl = My.Forms.MainForm.CapParsForTab(0).lbl,
            .pos = My.Forms.MainForm.CapParsForTab(0).pos,
            .fontName = My.Forms.MainForm.CapParsForTab(0).fontName,
            .fontSize = My.Forms.MainForm.CapParsForTab(0).fontSize,
            .fontBold = My.Forms.MainForm.CapParsForTab(0).fontBold,
            .fontItalic = My.Forms.MainForm.CapParsForTab(0).fontItalic,
            .chapterLevel = My.Forms.MainForm.CapParsForTab(0).chapterLevel,
            .sepSymbol = My.Forms.MainForm.CapParsForTab(0).sepSymbol,
            .notInclLbl = My.Forms.MainForm.CapParsForTab(0).notInclLbl}


        CapParsForTab(1) = New ModTypeDef.CaptionParamsForFigAndTab With {
            .lbl = My.Forms.MainForm.CapParsForTab(1).lbl,
            .pos = My.Forms.MainForm.CapParsForTab(1).pos,
            .fontName = My.Forms.MainForm.CapParsForTab(1).fontName,
            .fontSize = My.Forms.MainForm.CapParsForTab(1).fontSize,
            .fontBold = My.Forms.MainForm.CapParsForTab(1).fontBold,
            .fontItalic = My.Forms.MainForm.CapParsForTab(1).fontItalic,
            .chapterLevel = My.Forms.MainForm.CapParsForTab(1).chapterLevel,
            .sepSymbol = My.Forms.MainForm.CapParsForTab(1).sepSymbol,
            .notInclLbl = My.Forms.MainForm.CapParsForTab(1).notInclLbl}


        ' The equation caption has a single set. On top of the figure and table fields it adds
        ' leftModifier and rightModifier.
        CapParsForEqu = New ModTypeDef.CaptionParamsForEqu With {
            .lbl = My.Forms.MainForm.CapParsForEqu.lbl,
            .pos = My.Forms.MainForm.CapParsForEqu.pos,
            .fontName = My.Forms.MainForm.CapParsForEqu.fontName,
            .fontSize = My.Forms.MainForm.CapParsForEqu.fontSize,
            .fontBold = My.Forms.MainForm.CapParsForEqu.fontBold,
            .fontItalic = My.Forms.MainForm.CapParsForEqu.fontItalic,
            .chapterLevel = My.Forms.MainForm.CapParsForEqu.chapterLevel,
            .sepSymbol = My.Forms.MainForm.CapParsForEqu.sepSymbol,
            .notInclLbl = My.Forms.MainForm.CapParsForEqu.notInclLbl,
            .leftModifier = My.Forms.MainForm.CapParsForEqu.leftModifier,
            .rightModifier = My.Forms.MainForm.CapParsForEqu.rightModifier}

        ' A new List is built from the main form's list. Adding or removing templates here leaves
        ' the main form's list unchanged.
        ThesisTemplateSetups = _
            New List(Of ModTypeDef.TemplateSetup)(My.Forms.MainForm.ThesisTemplateSetups)

        ' Rebuilt into a new list the same way as the template setups.
        PlanetWheelSetups = _
            New List(Of ModTypeDef.PlanetWheelSetup)(My.Forms.MainForm.PlanetWheelSetups)

        CmsColor = MainForm.CmsColor
        SetupFormColor = MainForm.SetupFormColor
    End Sub

    ''' <summary>
    ''' Puts the caption sets back to fixed defaults: 9 pt Times New Roman, not bold or italic,
    ''' chapter level 0 and a period separator. Figure and equation captions go below, table
    ''' captions above. Both current indexes are reset to 0.
    ''' </summary>
    Private Sub RestoreProps4TabPage1()
        CapParsForFigCur = 0
        CapParsForTabCur = 0

        With CapParsForFig(0)
            .lbl = My.Resources.TadStrings.mruLblFig1
            .pos = Word.WdCaptionPosition.wdCaptionPositionBelow
            .fontName = "Times New Roman"
            ' Font sizes are kept as text, the same form as the entries in the fontSizes combos.
            .fontSize = "9"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = Word.WdSeparatorType.wdSeparatorPeriod
            .notInclLbl = False
        End With

        With CapParsForFig(1)
            .lbl = My.Resources.TadStrings.mruLblFig2
            .pos = Word.WdCaptionPosition.wdCaptionPositionBelow
            .fontName = "Times New Roman"
            .fontSize = "9"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = Word.WdSeparatorType.wdSeparatorPeriod
            .notInclLbl = False
        End With

        With CapParsForTab(0)
            .lbl = My.Resources.TadStrings.mruLblTab1
            .pos = Word.WdCaptionPosition.wdCaptionPositionAbove
            .fontName = "Times New Roman"
            .fontSize = "9"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = Word.WdSeparatorType.wdSeparatorPeriod
            .notInclLbl = False
        End With

        With CapParsForTab(1)
            .lbl = My.Resources.TadStrings.mruLblTab2
            .pos = Word.WdCaptionPosition.wdCaptionPositionAbove
            .fontName = "Times New Roman"
            .fontSize = "9"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = Word.WdSeparatorType.wdSeparatorPeriod
            .notInclLbl = False
        End With

        With CapParsForEqu
            .lbl = My.Resources.TadStrings.mruLblEqu1
            .pos = Word.WdCaptionPosition.wdCaptionPositionBelow
            .fontName = "Times New Roman"
            .fontSize = "9"
            .fontBold = False
            .fontItalic = False
            .chapterLevel = 0
            .sepSymbol = Word.WdSeparatorType.wdSeparatorPeriod
            ' Unlike the figure and table defaults, the equation default sets notInclLbl to True.
            ' It also sets both modifiers to 1.
            .notInclLbl = True
            .leftModifier = 1
            .rightModifier = 1
        End With
    End Sub

    ''' <summary>
    ''' Setups 0 and 2 are always reset. Setups 1 and 3 are reset only when enVersion is False, so
    ''' the list needs at least three entries in one case and four in the other. Passing a list
    ''' element ByRef makes Visual Basic write the result back through the list's indexer after the
    ''' call, so the reset lands in this form's list.
    ''' </summary>
    Private Sub RestoreProps4TabPage2()
        RestoreProps4DefaultSetupDTS(ThesisTemplateSetups(0))

        If Not My.Forms.MainForm.enVersion Then
            RestoreProps4DefaultSetupDTL(ThesisTemplateSetups(1))
        End If

        RestoreProps4DefaultSetupAP(ThesisTemplateSetups(2))

        If Not My.Forms.MainForm.enVersion Then
            RestoreProps4DefaultSetupTR(ThesisTemplateSetups(3))
        End If
    End Sub

    ''' <summary>
    ''' Resets five planet wheel setups by position, from the two-wheel to the six-wheel setup.
    ''' PlanetWheelSetups must hold at least five entries.
    ''' </summary>
    Private Sub RestoreProps4TabPage3()
        RestoreProps4DefaultSetupTwoPW(PlanetWheelSetups(0))
        RestoreProps4DefaultSetupThreePW(PlanetWheelSetups(1))
        RestoreProps4DefaultSetupFourPW(PlanetWheelSetups(2))
        RestoreProps4DefaultSetupFivePW(PlanetWheelSetups(3))
        RestoreProps4DefaultSetupSixPW(PlanetWheelSetups(4))
    End Sub

    ''' <summary>
    ''' This and the next four methods each hand one setup to the matching mruObj initialiser. The
    ''' setup is passed ByRef, so the initialised value is what the caller's variable or list slot
    ''' holds afterwards.
    ''' </summary>
    Private Sub RestoreProps4DefaultSetupTwoPW(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        MainForm.mruObj.InitSetupVars4TwoPlanetsWheel(pwSetup)
    End Sub

    Private Sub RestoreProps4DefaultSetupThreePW(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        MainForm.mruObj.InitSetupVars4ThreePlanetsWheel(pwSetup)
    End Sub

    Private Sub RestoreProps4DefaultSetupFourPW(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        MainForm.mruObj.InitSetupVars4FourPlanetsWheel(pwSetup)
    End Sub

    Private Sub RestoreProps4DefaultSetupFivePW(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        MainForm.mruObj.InitSetupVars4FivePlanetsWheel(pwSetup)
    End Sub

    Private Sub RestoreProps4DefaultSetupSixPW(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        MainForm.mruObj.InitSetupVars4SixPlanetsWheel(pwSetup)
    End Sub

    ''' <summary>
    ''' These four wrappers do the same for thesis template setups. Each maps one template position
    ''' to its mruObj initialiser.
    ''' </summary>
    Private Sub RestoreProps4DefaultSetupDTS(ByRef ttSetup As ModTypeDef.TemplateSetup)
        MainForm.mruObj.InitSetupVars4DegreeThesisScience(ttSetup)
    End Sub

    Private Sub RestoreProps4DefaultSetupDTL(ByRef ttSetup As ModTypeDef.TemplateSetup)
        MainForm.mruObj.InitSetupVars4DegreeThesisLiterature(ttSetup)
    End Sub

    Private Sub RestoreProps4DefaultSetupAP(ByRef ttSetup As ModTypeDef.TemplateSetup)
        MainForm.mruObj.InitSetupVars4AcademicPaper(ttSetup)
    End Sub

    Private Sub RestoreProps4DefaultSetupTR(ByRef ttSetup As ModTypeDef.TemplateSetup)
        MainForm.mruObj.InitSetupVars4TechnicalReport(ttSetup)
    End Sub

    ''' <summary>
    ''' AddRange appends without clearing, so calling this a second time would list every font
    ''' twice. fontNames and fontSizes must already be filled.
    ''' </summary>
    Private Sub LoadItemsForTabPage1Combos()
        LoadItemsForFigCapLblCombo()
        comboFigCaptionFontName.Items.AddRange(fontNames)
        comboFigCaptionFontSize.Items.AddRange(fontSizes)

        LoadItemsForTabCapLblCombo()
        comboTabCaptionFontName.Items.AddRange(fontNames)
        comboTabCaptionFontSize.Items.AddRange(fontSizes)

        ' The label combos are filled by their own loaders. Only the font combos use the shared
        ' arrays.
        LoadItemsForEqCapLblCombo()
        comboEqCaptionFontName.Items.AddRange(fontNames)
        comboEqCaptionFontSize.Items.AddRange(fontSizes)

        LoadItemsForFigCapBilinCombos()
        LoadItemsForTabCapBilinCombos()
    End Sub

    ''' <summary>
    ''' The list is cleared before refilling, so item i always matches ThesisTemplateSetups(i). The
    ''' SelectedIndex assignment in LoadItemsForTabPage2Combos relies on that match.
    ''' </summary>
    Private Sub LoadItemsForComboThesisTemplateCaption()
        comboThesisTemplateCaption.Items.Clear()

        For Each ttSetup As ModTypeDef.TemplateSetup In ThesisTemplateSetups
            comboThesisTemplateCaption.Items.Add(ttSetup.caption)
        Next
    End Sub

    ''' <summary>
    ''' Each style name combo gets just one item, the style name of the currently chosen template.
    ''' The font combos get the full shared lists. None except the template caption combo are
    ''' cleared first.
    ''' </summary>
    Private Sub LoadItemsForTabPage2Combos()
        With My.Forms.MainForm
            LoadItemsForComboThesisTemplateCaption()
            ' CurTemplateSetupID must lie between 0 and the number of templates minus 1, or the
            ' assignment throws. For example, with four templates valid values are 0 to 3. Setting
            ' SelectedIndex raises SelectedIndexChanged before the other combos are filled.
            comboThesisTemplateCaption.SelectedIndex = .CurTemplateSetupID

            ' The same ID picks the setup whose style names are shown. The combo selection and the
            ' style combos therefore stay in step.
            Dim ttSetup As ModTypeDef.TemplateSetup =
                ThesisTemplateSetups(.CurTemplateSetupID)

            comboLvl1StyleName.Items.Add(ttSetup.heading1Style.styleName)
            comboLvl2StyleName.Items.Add(ttSetup.heading2Style.styleName)
            comboLvl3StyleName.Items.Add(ttSetup.heading3Style.styleName)
            comboLvl4StyleName.Items.Add(ttSetup.heading4Style.styleName)
            comboLvl5StyleName.Items.Add(ttSetup.heading5Style.styleName)
            comboLvl6StyleName.Items.Add(ttSetup.heading6Style.styleName)
            comboLvl7StyleName.Items.Add(ttSetup.heading7Style.styleName)
            comboLvl8StyleName.Items.Add(ttSetup.heading8Style.styleName)
            comboLvl9StyleName.Items.Add(ttSetup.heading9Style.styleName)
            comboNormalStyleName.Items.Add(ttSetup.normalStyle.styleName)
            comboRefsListStyleName.Items.Add(ttSetup.refsListStyle.styleName)
            comboAppendixHeadStyleName.Items.Add(ttSetup.appendixHeadStyle.styleName)

            ' No font name combo is filled for the appendix heading.
            comboLvl1FontName.Items.AddRange(fontNames)
            comboLvl2FontName.Items.AddRange(fontNames)
            comboLvl3FontName.Items.AddRange(fontNames)
            comboLvl4FontName.Items.AddRange(fontNames)
            comboLvl5FontName.Items.AddRange(fontNames)
            comboLvl6FontName.Items.AddRange(fontNames)
            comboLvl7FontName.Items.AddRange(fontNames)
            comboLvl8FontName.Items.AddRange(fontNames)
            comboLvl9FontName.Items.AddRange(fontNames)
            comboNormalFontName.Items.AddRange(fontNames)
            comboRefsListFontName.Items.AddRange(fontNames)

            comboLvl1FontSize.Items.AddRange(fontSizes)
            comboLvl2FontSize.Items.AddRange(fontSizes)
            comboLvl3FontSize.Items.AddRange(fontSizes)
            comboLvl4FontSize.Items.AddRange(fontSizes)
            comboLvl5FontSize.Items.AddRange(fontSizes)
            comboLvl6FontSize.Items.AddRange(fontSizes)
            comboLvl7FontSize.Items.AddRange(fontSizes)
            comboLvl8FontSize.Items.AddRange(fontSizes)
            comboLvl9FontSize.Items.AddRange(fontSizes)
            comboNormalFontSize.Items.AddRange(fontSizes)
            comboRefsListFontSize.Items.AddRange(fontSizes)
        End With
    End Sub

    ''' <summary>
    ''' Copies the dictionary keys into a zero-based array in the order the dictionary enumerates
    ''' them. For example, keys "9" and "10.5" give {"9", "10.5"}. With no keys, n is 0 and res(0 To
    ''' -1) is an empty array rather than an error. dicFontSize must be assigned before this is
    ''' called.
    ''' </summary>
    Private Function GetFontSizesAsArray() As String()
        Dim n As Integer = dicFontSize.Keys.Count
        Dim res(0 To n - 1) As String
        Dim i As Integer = 0

        For Each strKey As String In dicFontSize.Keys
            res(i) = strKey
            i += 1
        Next

        Return res
    End Function

    ''' <summary>
    ''' Copies MainForm.ArrFontNames element by element into a new String array of the same length.
    ''' An empty source gives an empty array. The result is shared by every font name combo through
    ''' fontNames.
    ''' </summary>
    Private Function GetFontNamesAsArray() As String()
        With My.Forms.MainForm
            Dim n As Integer = .ArrFontNames.Count
            Dim res(0 To n - 1) As String
            Dim i As Integer = 0

            For Each fontName As String In .ArrFontNames
                res(i) = fontName
                i += 1
            Next

            Return res
        End With
    End Function

End Class
