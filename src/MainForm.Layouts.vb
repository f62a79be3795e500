Imports Microsoft.Office.Core
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "创建论文模板：前置部分"
    ''' <summary>
    ''' A new document takes the template of ThesisTemplateSetups(CurTemplateSetupID): setup 2 is
    ''' the academic paper (as SetUpForm restores it), the others are theses.
    ''' </summary>
    Private Sub tsmiCreateTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCreateTemplate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        wdObj.Documents.Add()
        If enVersion Then
            prgsForm = New ProgressForm("Thesis Template Creation", "Creating template ...", CT_GetPrgsMax(), False)
        Else
            prgsForm = New ProgressForm("创建论文模板", "模板创建中...", CT_GetPrgsMax(), False)
        End If
        prgsForm.TopMost = True
        prgsForm.Show()
        Dim rMsgText As String = ""
        Try
            If CurTemplateSetupID = 2 Then
                CreateTemplate4AcademicPaper()
            Else
                CreateTemplate4Thesis()
            End If
        Catch ex As Exception
            rMsgText = ex.Message
            wdObj.ScreenUpdating = True
        End Try

        prgsForm.Close()
        DisposeFormAndEmptySpace(prgsForm)
        If rMsgText <> "" Then MessageBox.Show(rMsgText, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Front parts follow each other on new pages of the section after the cover. A page break is
    ''' put in only when the selection is not already at the top of a page (document start or right
    ''' after a section break). The first front part that needs page numbers adds the Roman ones.
    ''' </summary>
    Private Sub CT_NewForePage(ByVal pageNumStyle4Fore As Integer, ByVal pageNumLoc As Integer, ByVal pageNumNeeded As Boolean)
        With wdObj.Selection
            If .Start > 0 AndAlso .Previous(Word.WdUnits.wdCharacter, 1).Text <> Chr(12) Then
                .InsertBreak(Word.WdBreakType.wdPageBreak)
            End If
            If pageNumNeeded Then
                For Each wdHeaderFooter As Word.HeaderFooter In IIf(pageNumLoc < 3, .Sections(1).Footers, .Sections(1).Headers)
                    If wdHeaderFooter.Range.Fields.Count <> 0 Then Exit Sub
                Next
                CT_InsertPageNum4Fore(pageNumStyle4Fore, pageNumLoc)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Types a centred bold title and the given body paragraphs, as the cover does.
    ''' </summary>
    Private Sub CT_TypeForePage(ByVal title As String, ByVal ParamArray bodyParas() As String)
        With wdObj.Selection
            .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            .Font.Name = IIf(enVersion, "Times New Roman", "黑体")
            .Font.Size = 16
            .Font.Bold = True
            .TypeText(title)
            .TypeParagraph()
            .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            .Font.Name = IIf(enVersion, "Times New Roman", "宋体")
            .Font.Size = 12
            .Font.Bold = False
            For Each bodyPara As String In bodyParas
                .TypeText(bodyPara)
                .TypeParagraph()
            Next
        End With
    End Sub

    Private Sub CT_AddPreface(ByVal pageNumStyle4Fore As Integer, ByVal pageNumLoc As Integer)
        CT_NewForePage(pageNumStyle4Fore, pageNumLoc, True)
        If enVersion Then
            CT_TypeForePage("Preface", "Preface contents...")
        Else
            CT_TypeForePage("前  言", "前言正文...")
        End If
    End Sub

    Private Sub CT_AddAbstractChs(ByVal pageNumStyle4Fore As Integer)
        CT_NewForePage(pageNumStyle4Fore, ThesisTemplateSetups(CurTemplateSetupID).pageNum.pageNumLoc, True)
        CT_TypeForePage("摘  要", "摘要正文...", "关键词：关键词1；关键词2；关键词3")
    End Sub

    Private Sub CT_AddAbstractEng(ByVal contentsWithoutPage As Boolean, ByVal pageNumStyle4Fore As Integer)
        CT_NewForePage(pageNumStyle4Fore, ThesisTemplateSetups(CurTemplateSetupID).pageNum.pageNumLoc, True)
        CT_TypeForePage("ABSTRACT", "Abstract's Contents...", "Key words: Key word 1; Key word 2; Key word 3")
        ' A contents without page numbers needs a section of its own, which starts here.
        If contentsWithoutPage Then wdObj.Selection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
    End Sub

    ''' <summary>
    ''' Without page numbers, the contents (and the lists that follow it) take a section of their
    ''' own whose page-number side is unlinked and emptied.
    ''' </summary>
    Private Sub CT_AddContents(ByVal pageNumStyle4Fore As Integer, ByVal pageNumLoc As Integer, ByVal contentsWithoutPage As Boolean)
        Dim wdSelection As Word.Selection = wdObj.Selection
        If contentsWithoutPage Then
            If wdSelection.Start > 0 AndAlso wdSelection.Previous(Word.WdUnits.wdCharacter, 1).Text <> Chr(12) Then
                wdSelection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            End If
            CT_ActivateFooterHeader4PageNum(pageNumLoc)
            wdSelection.HeaderFooter.LinkToPrevious = False
            If wdSelection.Paragraphs(1).Range.Text <> vbCr Then
                wdSelection.Paragraphs(1).Range.Select()
                wdSelection.MoveLeft(Unit:=Word.WdUnits.wdCharacter, Count:=1, Extend:=Word.WdMovementType.wdExtend)
                wdSelection.Delete()
            End If
            ActivateMainDocument(wdObj.ActiveWindow)
        Else
            CT_NewForePage(pageNumStyle4Fore, pageNumLoc, True)
        End If
        CT_TypeForePage(IIf(enVersion, "CONTENTS", "目  录"))
        InsertTOC4All()
        wdSelection.TypeParagraph()
    End Sub

    Private Sub CT_AddLisfOfFigures(ByVal pageNumStyle4Fore As Integer, ByVal contentsWithoutPage As Boolean)
        CT_AddLisfOfCaptions(pageNumStyle4Fore, contentsWithoutPage, IIf(enVersion, "LIST OF FIGURES", "插图目录"), CapParsForFig(CapParsForFigCur).lbl)
    End Sub

    Private Sub CT_AddLisfOfTables(ByVal pageNumStyle4Fore As Integer, ByVal contentsWithoutPage As Boolean)
        CT_AddLisfOfCaptions(pageNumStyle4Fore, contentsWithoutPage, IIf(enVersion, "LIST OF TABLES", "附表目录"), CapParsForTab(CapParsForTabCur).lbl)
    End Sub

    ''' <summary>
    ''' A list of the captions with the given label (by the SEQ identifier FillCaption gives them in
    ''' the main text). It shares the contents' section, so it has page numbers only when the
    ''' contents has them.
    ''' </summary>
    Private Sub CT_AddLisfOfCaptions(ByVal pageNumStyle4Fore As Integer, ByVal contentsWithoutPage As Boolean, ByVal title As String, ByVal capLbl As String)
        CT_NewForePage(pageNumStyle4Fore, ThesisTemplateSetups(CurTemplateSetupID).pageNum.pageNumLoc, Not contentsWithoutPage)
        CT_TypeForePage(title)
        With wdObj.Selection
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, "TOC \h \z \c """ & capLbl & "_nol""", True)
            .TypeParagraph()
        End With
    End Sub
#End Region

#Region "创建论文模板：正文及后置部分"
    ''' <summary>
    ''' The current paragraph takes the style (added to the document when missing) and the text.
    ''' </summary>
    Private Sub CT_TypeStyledPara(ByVal styleName As String, ByVal text As String)
        With wdObj.Selection
            If Not CheckStyleExist(styleName) Then wdObj.ActiveDocument.Styles.Add(styleName)
            .Style = styleName
            .TypeText(text)
            .TypeParagraph()
        End With
    End Sub

    ''' <summary>
    ''' Body parts begin on a new page. Page styles 5 and up ("Chapter x, Page n") restart the page
    ''' number, so each part gets a section of its own whose numbering restarts at 1.
    ''' </summary>
    Private Sub CT_NewBodyPage(ByVal pageNumLoc As Integer, ByVal pageNumNeedRestart As Boolean)
        With wdObj.Selection
            If pageNumNeedRestart Then
                .InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
                CT_ActivateFooterHeader4PageNum(pageNumLoc)
                .HeaderFooter.PageNumbers.RestartNumberingAtSection = True
                .HeaderFooter.PageNumbers.StartingNumber = 1
                ActivateMainDocument(wdObj.ActiveWindow)
            Else
                .InsertBreak(Word.WdBreakType.wdPageBreak)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Chapters 1..chapterCount, each with headings down to level headingLvl + 1 and a body
    ''' paragraph under each heading. The template's styles and heading numbering are set up first;
    ''' headingNumIncluded (nonzero) leaves the headings holding only their style's number, otherwise
    ''' a title placeholder is typed after it.
    ''' </summary>
    Private Sub CT_AddChapSecAddHeadings(ByVal pageNumStyle4Remainder As Integer, ByVal pageNumLoc As Integer, ByVal pageNumNeedRestart As Boolean, ByVal headingNumIncluded As Integer, ByVal chapterCount As Integer, ByVal headingLvl As Integer, ByVal normalText As String)
        UpdateDocLayouts(wdObj.ActiveDocument)
        CT_AddChapSecAddHeadingsModiPageNumStyle(pageNumStyle4Remainder, pageNumLoc)

        For chap As Integer = 1 To chapterCount
            If chap > 1 Then CT_NewBodyPage(pageNumLoc, pageNumNeedRestart)
            For lvl As Integer = 1 To Math.Min(headingLvl + 1, 9)
                If headingNumIncluded <> 0 Then
                    CT_TypeStyledPara(snHeadingUser(lvl - 1), "")
                Else
                    CT_TypeStyledPara(snHeadingUser(lvl - 1), IIf(enVersion, "[Heading " & lvl & " Title]", "【" & lvl & "级标题】"))
                End If
                CT_TypeStyledPara(snNormalUser, normalText)
            Next
            prgsForm.IncrePrgs()
        Next
    End Sub

    Private Sub CT_AddRefs(ByVal pageNumLoc As Integer, ByVal pageNumNeedRestart As Boolean)
        UpdateUserStyleNames()
        CT_NewBodyPage(pageNumLoc, pageNumNeedRestart)
        CT_TypeForePage(IIf(enVersion, "REFERENCES", "参考文献"))
        For i As Integer = 1 To 3
            CT_TypeStyledPara(snRefListUser, "[" & i & "] " & IIf(enVersion, "Author. Title[J]. Journal, Year, Volume(Issue): Pages.", "作者. 题名[J]. 刊名, 年, 卷(期): 页码."))
        Next
    End Sub

    Private Sub CT_AddAppendix(ByVal pageNumLoc As Integer, ByVal pageNumNeedRestart As Boolean)
        UpdateUserStyleNames()
        CT_NewBodyPage(pageNumLoc, pageNumNeedRestart)
        CT_TypeStyledPara(snAppendixHeadUser, IIf(enVersion, "[Appendix Title]", "【附录标题】"))
        CT_TypeStyledPara(snNormalUser, IIf(enVersion, "Appendix contents...", "附录正文..."))
    End Sub
#End Region

#Region "更新/规范论文格式"
    Private Function CheckStyleExist(ByVal styleName As String) As Boolean
        For Each stl As Word.Style In wdObj.ActiveDocument.Styles
            If stl.NameLocal = styleName Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Units as for the footnote separator: 0 pt, 1 lines, 2 in, 3 cm, 4 mm.
    ''' </summary>
    Private Function UL_ToPoints(ByVal value As Decimal, ByVal unit As Integer) As Single
        Select Case unit
            Case 0 : Return value
            Case 1 : Return wdObj.LinesToPoints(value)
            Case 2 : Return wdObj.InchesToPoints(value)
            Case 3 : Return wdObj.CentimetersToPoints(value)
            Case Else : Return wdObj.MillimetersToPoints(value)
        End Select
    End Function

    ''' <summary>
    ''' Font and spacing of one style, the style added first when the document lacks it. Line
    ''' spacing in lines (unit 1) is a multiple; any other unit is exact.
    ''' </summary>
    Private Function UL_UpdateStyle(ByVal doc As Word.Document, ByVal ns As ModTypeDef.ThesisNormalStyle, ByVal fontBold As Boolean) As Word.Style
        If Not CheckStyleExist(ns.styleName) Then doc.Styles.Add(ns.styleName)
        Dim stl As Word.Style = doc.Styles(ns.styleName)
        Dim stlFont As Word.Font = stl.Font
        SetFont4Caption(stlFont, ns.fontName, GetFontSizeAsSingle(ns.fontSize), fontBold, False)
        Dim paraFormat As Word.ParagraphFormat = stl.ParagraphFormat
        paraFormat.LineSpacingRule = IIf(ns.lineSpacingUnit = 1, Word.WdLineSpacing.wdLineSpaceMultiple, Word.WdLineSpacing.wdLineSpaceExactly)
        ChangeLineSpacing(paraFormat, UL_ToPoints(ns.spaceBeforeValue, ns.spaceBeforeUnit), UL_ToPoints(ns.spaceAfterValue, ns.spaceAfterUnit), UL_ToPoints(ns.lineSpacingValue, ns.lineSpacingUnit))
        Return stl
    End Function

    ''' <summary>
    ''' numStyle as in GetRegStrs: 0 1,2,3; 1 ①; 2 I; 3 i; 4 A; 5 a; 6 一; 7 壹.
    ''' </summary>
    Private Function UL_GetListNumStyle(ByVal numStyle As Integer) As Word.WdListNumberStyle
        Select Case numStyle
            Case 0 : Return Word.WdListNumberStyle.wdListNumberStyleArabic
            Case 1 : Return Word.WdListNumberStyle.wdListNumberStyleNumberInCircle
            Case 2 : Return Word.WdListNumberStyle.wdListNumberStyleUppercaseRoman
            Case 3 : Return Word.WdListNumberStyle.wdListNumberStyleLowercaseRoman
            Case 4 : Return Word.WdListNumberStyle.wdListNumberStyleUppercaseLetter
            Case 5 : Return Word.WdListNumberStyle.wdListNumberStyleLowercaseLetter
            Case 6 : Return Word.WdListNumberStyle.wdListNumberStyleSimpChinNum3
            Case Else : Return Word.WdListNumberStyle.wdListNumberStyleSimpChinNum2
        End Select
    End Function

    ''' <summary>
    ''' Applies ThesisTemplateSetups(CurTemplateSetupID) to doc: normal, reference-list, heading 1-9
    ''' and appendix heading styles (font, size, spacing; headings numbered "leftModi number
    ''' rightModi", with the higher levels' numbers unless dispOnlySelf), and the margins, header
    ''' and footer lines and page-number alignment of every section. The selection is left where
    ''' it is.
    ''' </summary>
    Private Sub UpdateDocLayouts(ByVal doc As Word.Document)
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim headingStyles() As ModTypeDef.ThesisHeadingStyle = {ts.heading1Style, ts.heading2Style, ts.heading3Style, ts.heading4Style, ts.heading5Style,
                                                               ts.heading6Style, ts.heading7Style, ts.heading8Style, ts.heading9Style}
        wdObj.ScreenUpdating = False
        UpdateUserStyleNames()
        UL_UpdateStyle(doc, ts.normalStyle, False)
        UL_UpdateStyle(doc, ts.refsListStyle, False)

        Dim lt As Word.ListTemplate = doc.ListTemplates.Add(True)
        For lvl As Integer = 1 To 9
            Dim hs As ModTypeDef.ThesisHeadingStyle = headingStyles(lvl - 1)
            Dim stl As Word.Style = UL_UpdateStyle(doc, hs, ts.chapSec.headingBold)
            If lvl = 1 AndAlso ts.chapSec.chapAlignMiddle Then stl.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            ' "%1.%2.%3" puts the higher levels' numbers (as Arabic) in front; dispOnlySelf shows only
            ' the level's own, e.g. "第%2节".
            With lt.ListLevels(lvl)
                .NumberFormat = RetrieveModi(hs.leftModi) & IIf(hs.dispOnlySelf, "%" & lvl, String.Join(".", Enumerable.Range(1, lvl).Select(Function(k) "%" & k))) & RetrieveModi(hs.rightModi)
                .NumberStyle = UL_GetListNumStyle(hs.numStyle)
                .IsLegal = lvl > 1 AndAlso Not hs.dispOnlySelf
                .StartAt = IIf(lvl = 1 AndAlso ts.chapSec.chapStartAtZero, 0, 1)
                .LinkedStyle = hs.styleName
            End With
        Next

        Dim ahs As ModTypeDef.ThesisHeadingStyle = ts.appendixHeadStyle
        If Not CheckStyleExist(ahs.styleName) Then doc.Styles.Add(ahs.styleName)
        With doc.ListTemplates.Add(True).ListLevels(1)
            .NumberFormat = RetrieveModi(ahs.leftModi) & "%1" & RetrieveModi(ahs.rightModi)
            .NumberStyle = UL_GetListNumStyle(ahs.numStyle)
            .LinkedStyle = ahs.styleName
        End With

        For Each wdSectionObj As Word.Section In doc.Sections
            With wdSectionObj.PageSetup
                .TopMargin = wdObj.CentimetersToPoints(ts.thesisMargins.marginTop)
                .BottomMargin = wdObj.CentimetersToPoints(ts.thesisMargins.marginBottom)
                .LeftMargin = wdObj.CentimetersToPoints(ts.thesisMargins.marginLeft)
                .RightMargin = wdObj.CentimetersToPoints(ts.thesisMargins.marginRight)
                .MirrorMargins = ts.pageLayout.mirrorPage
            End With
            UL_UpdateHeadersFooters(wdSectionObj.Headers, ts.pageLayout.topHoriLine, ts.pageLayout.topHoriLineWidth, ts.pageNum.pageNumLoc >= 3, ts.pageNum.pageNumLoc)
            UL_UpdateHeadersFooters(wdSectionObj.Footers, ts.pageLayout.bottomHoriLine, ts.pageLayout.bottomHoriLineWidth, ts.pageNum.pageNumLoc < 3, ts.pageNum.pageNumLoc)
        Next
        wdObj.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Headers or footers holding text get their line (a top border, as CT_AddChapSec draws both)
    ''' or lose it; on the page-number side, those holding a page-number field are aligned as
    ''' pageNumLoc says (PageNumAlignment).
    ''' </summary>
    Private Sub UL_UpdateHeadersFooters(ByVal hfs As Word.HeadersFooters, ByVal horiLine As Boolean, ByVal horiLineWidth As Integer, ByVal isPageNumSide As Boolean, ByVal pageNumLoc As Integer)
        For Each wdHeaderFooter As Word.HeaderFooter In hfs
            If wdHeaderFooter.Range.Text = vbCr Then Continue For
            With wdHeaderFooter.Range.ParagraphFormat
                .Borders(Word.WdBorderType.wdBorderTop).LineStyle = IIf(horiLine, Word.WdLineStyle.wdLineStyleSingle, Word.WdLineStyle.wdLineStyleNone)
                If horiLine Then .Borders(Word.WdBorderType.wdBorderTop).LineWidth = GetWordLineWidth(horiLineWidth)
                If isPageNumSide AndAlso wdHeaderFooter.Range.Fields.Count <> 0 Then .Alignment = PageNumAlignment(pageNumLoc)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Science numbers sections "1.1", "1.1.1": below heading 1 a level is told by how many numbers
    ''' it has (deepest tried first), heading 1 by its own modifiers.
    ''' </summary>
    Private Sub UpdateDocParasScience(ByVal doc As Word.Document, ByVal paras As Word.Paragraphs)
        Dim regStrsList As List(Of String()) = GetRegStrsList()
        Dim hs1 As ModTypeDef.ThesisHeadingStyle = ThesisTemplateSetups(CurTemplateSetupID).heading1Style
        If hs1.leftModi = "" AndAlso hs1.rightModi = "" Then
            regStrsList(0) = {"^\s*[0-9]{1,3}(?![0-9.])\s*"}
        Else
            ' A typed chapter number may be Arabic or Chinese ("第1章", "第一章") whatever the style's.
            regStrsList(0) = regStrsList(0).Concat(GetRegStrs(New ModTypeDef.ThesisHeadingStyle With {.numStyle = 6, .leftModi = hs1.leftModi, .rightModi = hs1.rightModi})).ToArray()
        End If
        For n As Integer = 2 To 9
            regStrsList(n - 1) = {"^\s*[0-9]{1,3}(\.[0-9]{1,3}){" & (n - 1) & "}(?![0-9.])\s*"}
        Next
        UL_UpdateParas(paras, regStrsList, New Integer() {9, 8, 7, 6, 5, 4, 3, 2, 1})
    End Sub

    ''' <summary>
    ''' Literature headings carry their own numbers and modifiers ("第一章", "第一节", "一、"). A
    ''' level numbered 1, 2, 3 with no modifier can't be told from body text and is skipped.
    ''' </summary>
    Private Sub UpdateDocParasLiterature(ByVal doc As Word.Document, ByVal paras As Word.Paragraphs)
        Dim regStrsList As List(Of String()) = GetRegStrsList()
        Dim ts As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Dim headingStyles() As ModTypeDef.ThesisHeadingStyle = {ts.heading1Style, ts.heading2Style, ts.heading3Style, ts.heading4Style, ts.heading5Style,
                                                               ts.heading6Style, ts.heading7Style, ts.heading8Style, ts.heading9Style}
        Dim lvls As New List(Of Integer)
        For n As Integer = 1 To 9
            With headingStyles(n - 1)
                If .numStyle <> 0 OrElse .leftModi <> "" OrElse .rightModi <> "" Then lvls.Add(n)
            End With
        Next
        UL_UpdateParas(paras, regStrsList, lvls.ToArray())
    End Sub

    ''' <summary>
    ''' Each paragraph: a typed reference number "[1]" is erased and the reference-list style
    ''' applied; else the first heading level (in lvls order) whose pattern matches has its typed
    ''' number erased and its heading style applied. One progress step per paragraph.
    ''' </summary>
    Private Sub UL_UpdateParas(ByVal paras As Word.Paragraphs, ByVal regStrsList As List(Of String()), ByVal lvls() As Integer)
        Dim refsRegStrsList As New List(Of String())
        refsRegStrsList.Add(GetRegStrs(New ModTypeDef.ThesisHeadingStyle With {.numStyle = 0, .leftModi = "[;［", .rightModi = "];］"}))
        wdObj.ScreenUpdating = False
        For i As Integer = 1 To paras.Count
            Dim rng As Word.Range = paras.Item(i).Range
            If EraseManualNumOfRefsListSuccess(rng, refsRegStrsList) Then
                rng.Paragraphs(1).Range.Style = snRefListUser
            Else
                For Each n As Integer In lvls
                    If EraseManualNumOfHeadingNSuccess(rng, n, regStrsList) Then
                        rng.Paragraphs(1).Range.Style = snHeadingUser(n - 1)
                        Exit For
                    End If
                Next
            End If
            prgsForm.IncrePrgs()
        Next
        wdObj.ScreenUpdating = True
    End Sub
#End Region

#Region "章节、图片、目录"
    ''' <summary>
    ''' Called between copying a chapter and pasting it: each bookmark in the chapter (other than
    ''' the _Toc ones) is added again over its own range, so it stays anchored to the original text
    ''' and the pasted copy, which carries the same names, does not take it.
    ''' </summary>
    Private Sub RenewBmInRng(ByVal rng As Word.Range)
        Dim bmNames As New List(Of String), bmRngs As New List(Of Word.Range)
        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        For Each aBm As Word.Bookmark In rng.Bookmarks
            If Not aBm.Name.StartsWith("_Toc") Then
                bmNames.Add(aBm.Name)
                bmRngs.Add(aBm.Range)
            End If
        Next
        For i As Integer = 0 To bmNames.Count - 1
            wdObj.ActiveDocument.Bookmarks.Add(bmNames(i), bmRngs(i))
        Next
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
    End Sub

    ''' <summary>
    ''' Floating shapes 2..n take the first one's height, width or both (MakeSameDimension4). Same
    ''' scale is offered for inline pictures only (PreCheckMFLSI4tsmiMakeSameDimension).
    ''' </summary>
    Private Sub MakeSameDimension4ShapeRangeItems(ByVal makeSameDimensionType As MakeSameDimension)
        Dim firstShape As Word.Shape = Nothing
        wdObj.ScreenUpdating = False
        For Each shp As Word.Shape In wdObj.Selection.ShapeRange
            If firstShape Is Nothing Then
                firstShape = shp
            Else
                Select Case makeSameDimensionType
                    Case MakeSameDimension.MakeSameHeight
                        shp.LockAspectRatio = MsoTriState.msoTrue
                        shp.Height = firstShape.Height
                    Case MakeSameDimension.MakeSameWidth
                        shp.LockAspectRatio = MsoTriState.msoTrue
                        shp.Width = firstShape.Width
                    Case MakeSameDimension.MakeSameSize
                        shp.LockAspectRatio = MsoTriState.msoFalse
                        shp.Height = firstShape.Height
                        shp.Width = firstShape.Width
                End Select
            End If
        Next
        wdObj.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The first selected picture's size (cm, two decimals) becomes the preset PicSize.
    ''' </summary>
    Private Sub ImportFigSize()
        OleMessageFilter.Register()
        With wdObj.Selection
            If .InlineShapes.Count <> 0 Then
                PicSize.height = Math.Round(CDec(.InlineShapes.Item(1).Height / wdObj.CentimetersToPoints(1)), 2)
                PicSize.width = Math.Round(CDec(.InlineShapes.Item(1).Width / wdObj.CentimetersToPoints(1)), 2)
                If setUpForm IsNot Nothing Then
                    setUpForm.nudHeight.Value = PicSize.height
                    setUpForm.nudWidth.Value = PicSize.width
                End If
            End If
        End With
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Selects the range LockRange bookmarked (_TadCon...); nothing happens while none is locked.
    ''' </summary>
    Private Sub ShowRange()
        If curBmLockRange = "" OrElse Not CheckBmExist(curBmLockRange) Then Exit Sub
        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        wdObj.ActiveDocument.Bookmarks(curBmLockRange).Range.Select()
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
    End Sub

    ''' <summary>
    ''' Releases the lock: later contents cover the whole document. The bookmark stays, since a
    ''' contents inserted while locked reads it (TOC \b).
    ''' </summary>
    Private Sub UnlockRange()
        curBmLockRange = ""
    End Sub

    ''' <summary>
    ''' Updates the selection's fields, or the whole document's when the selection holds none, as
    ''' the lock and unlock items do.
    ''' </summary>
    Private Sub tsmiFieldsUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFieldsUpdate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        With wdObj.Selection
            If .Fields.Count <> 0 Then
                .Fields.Update()
            Else
                .Document.Fields.Update()
            End If
        End With

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "下拉菜单预检"
    ''' <summary>
    ''' The switch fields compare page parities with the page of curBmName, the reference last
    ''' recorded (RecordRef); they are offered only when that is a heading (_TadHea).
    ''' </summary>
    Private Sub preCheck4tsmiHeaderSwitch()
        tsmiHeaderHeadingSwitch.Enabled = checkBmOfTadHea()
        tsmiHeaderAppendixHeadSwitch.Enabled = checkBmOfTadHea()
    End Sub

    ' Recently/frequently used menu holding one of the drop-downs below: the same checks as when
    ' that drop-down opens itself.
    Private Sub AddTsmisMFLSI()
        tsmiMultiFigLayout_DropDownOpening(tsmiMultiFigLayout, EventArgs.Empty)
    End Sub

    Private Sub AddTsmisChapParI(ByVal sender As Object)
        tsmiPara_DropDownOpening(sender, EventArgs.Empty)
    End Sub

    Private Sub AddTsmisChapFigI(ByVal sender As Object)
        PreCheckRng4tsmiFig()
    End Sub

    Private Sub AddTsmisFields()
        PreCheck4tsmiFields()
    End Sub

    Private Sub AddTsmisTOC()
        PreCheck4tsmiContents()
    End Sub
#End Region

End Class
