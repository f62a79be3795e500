' Builds a thesis or academic-paper skeleton in the active Word document by driving
' wdObj.Selection through the cover, front matter, chapters, references and appendix, all chosen
' by the ThesisTemplateSetups entry at CurTemplateSetupID. The two CreateTemplate methods read
' that setup, format the header and footer panes once, and then call the CT_ helpers in document
' order; each helper types at the current selection and usually ends with a section break. The
' helpers share the selection and the active pane, so every step reactivates the pane it needs and
' returns to the main document afterwards. After the body is written, the page-number fields are
' refreshed so that totals and chapter numbers show. A menu handler also selects text with
' matching formatting through a Word macro and locks the fields in that selection.
Imports Microsoft.Office.Interop
Imports ThesesAssistDrawer_Word.ModTypeDef
Imports ThesesAssistDrawer_Word.My.Resources

Partial Public Class MainForm

    Inherits System.Windows.Forms.Form

#Region "全局变量定义"
#End Region

#Region "创建论文模板"
    ''' <summary>
    ''' Writes the page-number pane and the title pane for the new chapter section, then hands off
    ''' to the heading builder. pageNumLoc 0–2 puts the page number in the footer and the title text
    ''' in the header, and 3 or more swaps them. Numbering restarts at 1 in Arabic numerals, so the
    ''' Roman front-matter count does not run on into the chapters.
    ''' </summary>
    Private Sub CT_AddChapSec(ByVal pageNumLoc As Integer, ByVal topHoriLine As Boolean, ByVal bottomHoriLine As Boolean, ByVal topHoriLineWidth As Integer, ByVal bottomHoriLineWidth As Integer, ByVal headingNumIncluded As Boolean, ByVal chapterCount As Integer, ByVal headingLvl As Integer, ByVal pageNumNeedRestart As Boolean, ByVal pageNumStyle4Remainder As Integer, ByVal normalText As String)
        'add chapter section
        Dim wdSelection As Word.Selection = wdObj.Selection

        ' The pane is opened, unlinked from the previous section, left and then reopened, so that
        ' the selection sits in this section's own unlinked copy before anything is typed.
        CT_ActivateFooterHeader4PageNum(pageNumLoc)
        wdSelection.HeaderFooter.LinkToPrevious = False
        ActivateMainDocument(wdObj.ActiveWindow)
        CT_ActivateFooterHeader4PageNum(pageNumLoc)

        '清除页码处已有的内容
        If wdSelection.Paragraphs(1).Range.Text <> "" Then
            ' Any text inherited from the earlier section is removed. The paragraph is selected,
            ' the selection is extended one character to the left so the paragraph mark before it
            ' is included, and the whole selection is deleted.
            wdSelection.Paragraphs(1).Range.Select()
            wdSelection.MoveLeft(Unit:=Word.WdUnits.wdCharacter, Count:=1, Extend:=Word.WdMovementType.wdExtend)
            wdSelection.Delete()
        End If

        With wdSelection.ParagraphFormat
            .FirstLineIndent = wdObj.CentimetersToPoints(0)
            ' pageNumLoc picks the alignment through PageNumAlignment, for example 4 gives a
            ' left-aligned header number.
            .Alignment = PageNumAlignment(pageNumLoc)
        End With
        wdSelection.Font.Name = "Times New Roman"
        wdSelection.Font.Size = 9

        '在页脚添加页码
        wdSelection.Fields.Add(wdSelection.Range, Word.WdFieldType.wdFieldPage)
        With wdSelection.HeaderFooter.PageNumbers
            .NumberStyle = Word.WdPageNumberStyle.wdPageNumberStyleArabic
            .RestartNumberingAtSection = True
            .StartingNumber = 1
        End With
        ' The horizontal rule goes on whichever pane holds the page number. The title pane below
        ' gets its own rule, so both panes are covered.
        If wdSelection.HeaderFooter.IsHeader Then
            CT_AddChapSecSetTopHoriLine(topHoriLine, topHoriLineWidth)
        Else
            CT_AddChapSecSetBottomHoriLine(bottomHoriLine, bottomHoriLineWidth)
        End If

        ActivateMainDocument(wdObj.ActiveWindow)
        ' The same unlink-and-reopen sequence is repeated for the opposite pane, which receives
        ' the placeholder title text.
        CT_ActivateFooterHeader4ThesisTitle(pageNumLoc)
        wdSelection.HeaderFooter.LinkToPrevious = False
        ActivateMainDocument(wdObj.ActiveWindow)
        CT_ActivateFooterHeader4ThesisTitle(pageNumLoc)
        If wdSelection.HeaderFooter.IsHeader Then
            CT_AddChapSecSetTopHoriLine(topHoriLine, topHoriLineWidth)
            AddTab4PageHeader()
            wdSelection.TypeText(normalText & IIf(enVersion, " Header", "页眉"))
        Else
            CT_AddChapSecSetBottomHoriLine(bottomHoriLine, bottomHoriLineWidth)
            AddTab4PageFooter()
            wdSelection.TypeText(normalText & IIf(enVersion, " Footer", "页脚"))
        End If

        '增加标题
        ActivateMainDocument(wdObj.ActiveWindow)
        ' In VB, CInt(True) is -1 and CInt(False) is 0, so the heading builder receives -1 or 0
        ' rather than 1 or 0.
        CT_AddChapSecAddHeadings(pageNumStyle4Remainder, pageNumLoc, pageNumNeedRestart, CInt(headingNumIncluded), chapterCount, headingLvl, normalText)
    End Sub

    ''' <summary>
    ''' 设定添加章节的页眉页脚页码等
    ''' </summary>
    ''' <param name="pageNumStyle4Remainder">页码格式</param>
    ''' <param name="pageNumLoc">页码位置</param>
    ''' <remarks></remarks>
    Private Sub CT_AddChapSecAddHeadingsModiPageNumStyle(ByVal pageNumStyle4Remainder As Integer, ByVal pageNumLoc As Integer)
        ' Adds decoration around the page number already in the page-number pane. The prefix is
        ' typed where the selection stands, and EndKey jumps past the rest of the line, so the
        ' existing number ends up between prefix and suffix. Styles 0–2 only wrap the number, for
        ' example style 1 gives "~ 7 ~". Styles 3 and 4 add a total taken from the _LastPage
        ' bookmark. Any other value prints the chapter number and the page.
        Dim wdSelection As Word.Selection = wdObj.Selection

        CT_ActivateFooterHeader4PageNum(pageNumLoc)

        Select Case pageNumStyle4Remainder
            Case 0, 1, 2
                Dim pageNumPrefix As String, pageNumSuffix As String
                Select Case pageNumStyle4Remainder
                    Case 0
                        pageNumPrefix = ""
                        pageNumSuffix = ""
                    Case 1
                        pageNumPrefix = "~ "
                        pageNumSuffix = " ~"
                    Case Else 'Case 2
                        pageNumPrefix = IIf(enVersion, "Page ", "第 ")
                        pageNumSuffix = IIf(enVersion, "", " 页")
                End Select
                wdSelection.TypeText(pageNumPrefix)
                wdSelection.EndKey(Unit:=Word.WdUnits.wdLine)
                wdSelection.TypeText(pageNumSuffix)
            Case 3, 4
                Dim pageNumPrefix As String, pageNumInfix As String, pageNumSuffix As String
                Select Case pageNumStyle4Remainder
                    Case 3
                        pageNumPrefix = ""
                        pageNumInfix = " / "
                        pageNumSuffix = ""
                    Case Else 'Case 4
                        pageNumPrefix = IIf(enVersion, "Page ", "第 ")
                        pageNumInfix = IIf(enVersion, ", Total ", " 页，共 ")
                        pageNumSuffix = IIf(enVersion, "", " 页")
                End Select
                wdSelection.TypeText(pageNumPrefix)
                wdSelection.EndKey(Unit:=Word.WdUnits.wdLine)
                wdSelection.TypeText(pageNumInfix) '“ Total ”
                ' PAGEREF _LastPage shows the page of the bookmark that CreateTemplate4Thesis and
                ' CreateTemplate4AcademicPaper add at the document's end, only for styles 3 and 4.
                ' English style 4 reads "Page 5, Total 20".
                wdSelection.Fields.Add(wdSelection.Range, Word.WdFieldType.wdFieldEmpty, "PAGEREF _LastPage", False)
                wdSelection.EndKey(Unit:=Word.WdUnits.wdLine)
                wdSelection.TypeText(pageNumSuffix)
            Case Else
                Dim pageNumPrefix As String, pageNumInfix As String, pageNumSuffix As String
                pageNumPrefix = IIf(enVersion, "Chapter ", "第 ")
                pageNumInfix = IIf(enVersion, ", Page ", " 章，第 ")
                pageNumSuffix = IIf(enVersion, "", " 页")
                wdSelection.TypeText(pageNumPrefix)
                ' STYLEREF 1 \s gives the number of the nearest Heading 1, so with the other parts
                ' the English line reads like "Chapter 2, Page 5".
                wdSelection.Fields.Add(wdSelection.Range, Word.WdFieldType.wdFieldEmpty, "STYLEREF 1 \s", False)
                wdSelection.TypeText(pageNumInfix)
                wdSelection.EndKey(Unit:=Word.WdUnits.wdLine)
                wdSelection.TypeText(pageNumSuffix)
        End Select
        ' Returns to the main document so that later typing does not land in the header or footer.
        ActivateMainDocument(wdObj.ActiveWindow)
    End Sub

    ''' <summary>
    ''' Draws a single rule along the top edge of the selected paragraph. The width code is
    ''' converted by GetWordLineWidth. Nothing is drawn when topHoriLine is False.
    ''' </summary>
    Private Sub CT_AddChapSecSetTopHoriLine(ByVal topHoriLine As Boolean, ByVal topHoriLineWidth As Integer)
        'add top horizontal line
        Dim wdBorder As Word.Border
        With wdObj.Selection.Range.ParagraphFormat
            If topHoriLine Then
                wdBorder = .Borders(Word.WdBorderType.wdBorderTop)
                With wdBorder
                    .LineStyle = Word.WdLineStyle.wdLineStyleSingle
                    .LineWidth = GetWordLineWidth(topHoriLineWidth)
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Also uses the top border, because in the footer the rule must sit above the footer
    ''' paragraph, between the body and the page number.
    ''' </summary>
    Private Sub CT_AddChapSecSetBottomHoriLine(ByVal bottomHoriLine As Boolean, ByVal bottomHoriLineWidth As Integer)
        'add bottom horizontal line (above the footer paragraph)
        Dim wdBorder As Word.Border
        With wdObj.Selection.Range.ParagraphFormat
            If bottomHoriLine Then
                wdBorder = .Borders(Word.WdBorderType.wdBorderTop)
                With wdBorder
                    .LineStyle = Word.WdLineStyle.wdLineStyleSingle
                    .LineWidth = GetWordLineWidth(bottomHoriLineWidth)
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets up front-matter numbering in Roman numerals restarting at 1. Style 0 gives I, 1 gives ~
    ''' I ~, 2 gives i and 3 gives ~ i ~. The tildes are typed on either side of the PAGE field.
    ''' </summary>
    Private Sub CT_InsertPageNum4Fore(ByVal pageNumStyle4Fore As Integer, ByVal pageNumLoc As Integer)
        'insert front page number
        Dim wdSelection As Word.Selection = wdObj.Selection

        CT_ActivateFooterHeader4PageNum(pageNumLoc)
        wdSelection.HeaderFooter.LinkToPrevious = False '页码不与前节相关联

        With wdSelection.HeaderFooter.PageNumbers
            .NumberStyle = IIf(pageNumStyle4Fore < 2, Word.WdPageNumberStyle.wdPageNumberStyleUppercaseRoman, Word.WdPageNumberStyle.wdPageNumberStyleLowercaseRoman)
            .RestartNumberingAtSection = True
            .StartingNumber = 1
        End With

        With wdSelection.ParagraphFormat
            .FirstLineIndent = wdObj.CentimetersToPoints(0)
            .Alignment = PageNumAlignment(pageNumLoc)
        End With
        wdSelection.Font.Name = "Times New Roman"

        If pageNumStyle4Fore = 1 Or pageNumStyle4Fore = 3 Then wdSelection.TypeText("~ ")
        wdSelection.Fields.Add(wdSelection.Range, Word.WdFieldType.wdFieldPage)
        If pageNumStyle4Fore = 1 Or pageNumStyle4Fore = 3 Then wdSelection.TypeText(" ~")

        ActivateMainDocument(wdObj.ActiveWindow)
        ' The title pane is only unlinked here and receives no text, so front-matter pages carry a
        ' page number but no running title.
        CT_ActivateFooterHeader4ThesisTitle(pageNumLoc)
        wdSelection.HeaderFooter.LinkToPrevious = False
        ActivateMainDocument(wdObj.ActiveWindow)
    End Sub

    ''' <summary>
    ''' Codes 0 and 3 center the number, 1 and 4 align it left, and every other value, including 2
    ''' and 5, aligns it right.
    ''' </summary>
    Private Function PageNumAlignment(ByVal pageNumLoc As Integer) As Word.WdParagraphAlignment
        Select Case pageNumLoc
            Case 0, 3
                Return Word.WdParagraphAlignment.wdAlignParagraphCenter
            Case 1, 4
                Return Word.WdParagraphAlignment.wdAlignParagraphLeft
            Case Else
                Return Word.WdParagraphAlignment.wdAlignParagraphRight
        End Select
    End Function

    ''' <summary>
    ''' Fills the first section with a placeholder page for the cover and related pages. Endnotes
    ''' are suppressed there, and a next-page section break starts the following part on a new page.
    ''' </summary>
    Private Sub CT_AddCover()
        'add cover section
        Dim wdSelection As Word.Selection = wdObj.Selection

        wdSelection.Font.Size = 36
        wdSelection.TypeParagraph()
        wdSelection.TypeParagraph()
        wdSelection.TypeParagraph()
        wdSelection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
        If enVersion Then
            wdSelection.TypeText("[Word Thesis Template Page for Replacement]")
        Else
            wdSelection.TypeText("【Word论文模板替换页】")
        End If
        wdSelection.TypeParagraph()
        wdSelection.Font.Size = 18
        If enVersion Then
            wdSelection.TypeText("(Including cover, approval, dedication, acknowledgements, etc.)")
        Else
            wdSelection.TypeText("（包括封面、题名页、勘误页、致谢等，请自行替换！）")
        End If

        wdSelection.TypeParagraph()
        wdSelection.TypeParagraph()
        wdSelection.TypeParagraph()
        wdSelection.TypeParagraph()

        ' The setting applies to the first section of the selection, which is the cover section at
        ' this point.
        wdSelection.Sections(1).PageSetup.SuppressEndnotes = True
        wdSelection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
    End Sub

    ''' <summary>
    ''' Opens the pane that holds the running title. It is always the pane opposite to the one
    ''' CT_ActivateFooterHeader4PageNum opens for the same pageNumLoc.
    ''' </summary>
    Private Sub CT_ActivateFooterHeader4ThesisTitle(ByVal pageNumLoc As Integer)
        'activate footer/header based on page number location 
        If pageNumLoc < 3 Then
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
        Else
            ActivateCurrentPageFooter(wdObj.ActiveWindow)
        End If
    End Sub

    Private Sub CT_ActivateFooterHeader4PageNum(ByVal pageNumLoc As Integer)
        'activate footer/header based on page number location (counter to Activate4ThesisTitle) 
        If pageNumLoc < 3 Then
            ActivateCurrentPageFooter(wdObj.ActiveWindow)
        Else
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
        End If
    End Sub

    ''' <summary>
    ''' Centers the footer and header and clears first-line indents before any section is split.
    ''' Sections created later inherit this formatting until they are unlinked.
    ''' </summary>
    Private Sub CT_InitFooterHeader()
        'initialize footer/header
        Dim wdSelection As Word.Selection = wdObj.Selection

        ActivateCurrentPageFooter(wdObj.ActiveWindow)
        With wdSelection.ParagraphFormat
            .FirstLineIndent = wdObj.CentimetersToPoints(0)
            .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
        End With
        ActivateCurrentPageHeader(wdObj.ActiveWindow)
        With wdSelection.ParagraphFormat
            .FirstLineIndent = wdObj.CentimetersToPoints(0)
            .Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
        End With
        ActivateMainDocument(wdObj.ActiveWindow)
        With wdSelection.ParagraphFormat
            .FirstLineIndent = wdObj.CentimetersToPoints(0)
        End With
    End Sub

    ''' <summary>
    ''' Creates the thesis in a fixed order: cover, mirror margins, preface, abstracts, contents,
    ''' lists, a section break, chapters, references, appendix, and finally the last-page bookmark
    ''' and field refresh. prgsForm advances once for each optional part that is added.
    ''' </summary>
    Private Sub CreateTemplate4Thesis()
        '按照设定好的ThesisTemplateSetups的ID创建论文模板
        Dim normalText As String = TadStrings.typeTextParaContent4Thesis, addCoverPage As Boolean, addPrefacePage As Boolean
        Dim headingNumIncluded As Boolean, chapterCount As Integer, headingLvl As Integer, pageNumNeedRestart As Boolean, pageNumStyle4Remainder As Integer
        Dim addAbstractChsPage As Boolean, addAbstractEngPage As Boolean, addContentsPage As Boolean, addChapSecPage As Boolean, addRefPage As Boolean, addAppendixPage As Boolean
        Dim contentsWithoutPage As Boolean, topHoriLine As Boolean, bottomHoriLine As Boolean, topHoriLineWidth As Integer, bottomHoriLineWidth As Integer, pageNumStyle4Fore As Integer
        Dim pageNumLoc As Integer, mirrorPage As Boolean

        Dim tempSetup As TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        With tempSetup.pageLayout
            mirrorPage = .mirrorPage

            topHoriLine = .topHoriLine
            bottomHoriLine = .bottomHoriLine
            topHoriLineWidth = .topHoriLineWidth
            bottomHoriLineWidth = .bottomHoriLineWidth

        End With
        With tempSetup.chapSec
            headingNumIncluded = .headingNumIncluded
            chapterCount = CInt(.chapterCount)
            headingLvl = .headingLvl

        End With
        With tempSetup.pageNum
            pageNumStyle4Fore = .pageNumStyle4Fore
            pageNumStyle4Remainder = .pageNumStyle4Remainder
            pageNumLoc = .pageNumLoc
            contentsWithoutPage = .contentsWithoutPage
        End With
        With tempSetup.templateComponents
            addCoverPage = .coverAdded
            addPrefacePage = .prefaceAdded
            addAbstractChsPage = .abstractChsAdded
            addAbstractEngPage = .abstractEngAdded
            addContentsPage = .contentsAdded
            addChapSecPage = .chapSecAdded
            addRefPage = .refsAdded
            addAppendixPage = .appendixAdded
        End With
        ' Styles 5 and above are the chapter-plus-page forms. For them the _LastPage bookmark is
        ' never added, and the helpers for references and appendices receive True.
        If pageNumStyle4Remainder < 5 Then pageNumNeedRestart = False Else pageNumNeedRestart = True
        CT_InitFooterHeader()

        If addCoverPage Then
            CT_AddCover()
            prgsForm.IncrePrgs()
        End If

        ' The mirror setting is applied after the cover, through the current selection, so it
        ' affects the section the selection is in from that point on.
        If mirrorPage Then
            With wdObj.Selection.PageSetup
                .MirrorMargins = True
            End With
        End If

        If addPrefacePage Then
            CT_AddPreface(pageNumStyle4Fore, pageNumLoc)
            prgsForm.IncrePrgs()
        End If

        ' The Chinese abstract is skipped in the English version even when the setup asks for it.
        If addAbstractChsPage And Not enVersion Then
            CT_AddAbstractChs(pageNumStyle4Fore)
            prgsForm.IncrePrgs()
        End If
        If addAbstractEngPage Then
            CT_AddAbstractEng(contentsWithoutPage, pageNumStyle4Fore)
            prgsForm.IncrePrgs()
        End If

        If addContentsPage Then
            CT_AddContents(pageNumStyle4Fore, pageNumLoc, contentsWithoutPage)
            prgsForm.IncrePrgs()
        End If

        '插入分节符前，插入图、表目录
        If Not enVersion Then '先图再表
            CT_AddLisfOfFigures(pageNumStyle4Fore, contentsWithoutPage)
            CT_AddLisfOfTables(pageNumStyle4Fore, contentsWithoutPage)
        Else
            If addAbstractChsPage Then '先表再图
                CT_AddLisfOfTables(pageNumStyle4Fore, contentsWithoutPage)
                CT_AddLisfOfFigures(pageNumStyle4Fore, contentsWithoutPage)
                prgsForm.IncrePrgs()
            End If
        End If

        ' This break separates the front matter from the body, so the chapter section can unlink
        ' its panes and restart numbering.
        wdObj.Selection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
        If addChapSecPage Then
            CT_AddChapSec(pageNumLoc, topHoriLine, bottomHoriLine, topHoriLineWidth, bottomHoriLineWidth, headingNumIncluded, chapterCount, headingLvl, pageNumNeedRestart, pageNumStyle4Remainder, normalText)
        End If

        If addRefPage Then
            CT_AddRefs(pageNumLoc, pageNumNeedRestart)
            prgsForm.IncrePrgs()
        End If

        If addAppendixPage Then
            CT_AddAppendix(pageNumLoc, pageNumNeedRestart)
            prgsForm.IncrePrgs()
        End If

        '论文最后一页加一个书签
        With wdObj.Selection
            ' Adds a red prompt paragraph at the end of the body and places the _LastPage bookmark
            ' on it. The PAGEREF fields from styles 3 and 4 take their total from this bookmark.
            If Not pageNumNeedRestart Then
                If pageNumStyle4Remainder = 3 OrElse pageNumStyle4Remainder = 4 Then
                    .TypeParagraph()
                    .TypeParagraph()
                    .Font.ColorIndex = Word.WdColorIndex.wdRed
                    .TypeText(TadStrings.typeTextLastPageBMprompt)
                    .InsertSymbol(-3905, "Symbol", True)
                    .TypeText(TadStrings.typeTextLastPageBMprompt2)
                    .Bookmarks.Add("_LastPage", .Range)
                End If
            End If
            'force page field update
            If addContentsPage Then
            ' The tab leader is set before updating, so the rebuilt table of contents uses dot
            ' leaders.
            With wdObj.ActiveDocument.TablesOfContents(1)
                .TabLeader = Word.WdTabLeader.wdTabLeaderDots '在更新前先设置省略号
                .Update()
                .Update()
            End With
            End If
            For Each wdSectionObj As Word.Section In wdObj.ActiveDocument.Sections
                ' Only the panes that carry page numbers are refreshed: footers when pageNumLoc is
                ' below 3, headers otherwise. This makes the PAGEREF and STYLEREF fields resolve
                ' now that the bookmark and headings exist.
                For Each wdHeaderFooter As Word.HeaderFooter In IIf(pageNumLoc < 3, wdSectionObj.Footers, wdSectionObj.Headers)
                    wdHeaderFooter.Range.Fields.Update()
                Next
            Next
            ' Leaves the cursor at the start of the document and resets the font color, so the red
            ' prompt color does not carry into later typing.
            wdObj.ActiveDocument.Range(Start:=0, End:=0).Select()
            .Font.Color = Word.WdColor.wdColorBlack
        End With
    End Sub

    ''' <summary>
    ''' Uses the same setup as the thesis builder but adds only the paper title, the chapter section
    ''' and the references, with no front matter. The references part is always included, and the
    ''' last-page bookmark and footer or header refresh follow the same rules. There is no table of
    ''' contents to update.
    ''' </summary>
    Private Sub CreateTemplate4AcademicPaper()
        '按照设定好的ThesisTemplateSetups的ID创建论文模板
        Dim normalText As String = TadStrings.typeTextParaContent4Paper
        Dim headingNumIncluded As Boolean, chapterCount As Integer, headingLvl As Integer, pageNumNeedRestart As Boolean, pageNumStyle4Remainder As Integer
        Dim topHoriLine As Boolean, bottomHoriLine As Boolean, topHoriLineWidth As Integer, bottomHoriLineWidth As Integer
        Dim pageNumLoc As Integer

        Dim tempSetup As TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        With tempSetup.pageLayout
            topHoriLine = .topHoriLine
            bottomHoriLine = .bottomHoriLine
            topHoriLineWidth = .topHoriLineWidth
            bottomHoriLineWidth = .bottomHoriLineWidth
        End With
        With tempSetup.chapSec
            headingNumIncluded = .headingNumIncluded
            chapterCount = CInt(.chapterCount)
            headingLvl = .headingLvl
        End With
        With tempSetup.pageNum
            pageNumStyle4Remainder = .pageNumStyle4Remainder
            pageNumLoc = .pageNumLoc
        End With
        If pageNumStyle4Remainder < 5 Then pageNumNeedRestart = False Else pageNumNeedRestart = True
        CT_InitFooterHeader()

        CT_AddAcademicPaperTitle()
        prgsForm.IncrePrgs()

        CT_AddChapSec(pageNumLoc, topHoriLine, bottomHoriLine, topHoriLineWidth, bottomHoriLineWidth, headingNumIncluded, chapterCount, headingLvl, pageNumNeedRestart, pageNumStyle4Remainder, normalText)

        CT_AddRefs(pageNumLoc, pageNumNeedRestart)
        prgsForm.IncrePrgs()

        '论文最后一页加一个书签
        With wdObj.Selection
            If Not pageNumNeedRestart Then
                If pageNumStyle4Remainder = 3 OrElse pageNumStyle4Remainder = 4 Then
                    .TypeParagraph()
                    .TypeParagraph()
                    .Font.ColorIndex = Word.WdColorIndex.wdRed
                    .TypeText(TadStrings.typeTextLastPageBMprompt)
                    .InsertSymbol(-3905, "Symbol", True)
                    .TypeText(TadStrings.typeTextLastPageBMprompt2)
                    .Bookmarks.Add("_LastPage", .Range)
                End If
            End If

            'force page field update
            For Each wdSectionObj As Word.Section In wdObj.ActiveDocument.Sections
                For Each wdHeaderFooter As Word.HeaderFooter In IIf(pageNumLoc < 3, wdSectionObj.Footers, wdSectionObj.Headers)
                    wdHeaderFooter.Range.Fields.Update()
                Next
            Next
            wdObj.ActiveDocument.Range(Start:=0, End:=0).Select()
            .Font.Color = Word.WdColor.wdColorBlack
        End With
    End Sub

#End Region
    
#Region "基本方法"
    ''' <summary>
    ''' Turns a font-size string into points. A name listed in dicFontSize is mapped through that
    ''' dictionary; any other text is read as a number, so "10.5" gives 10.5. Text that is neither a
    ''' listed name nor a number makes CSng raise an exception.
    ''' </summary>
    Private Function GetFontSizeAsSingle(ByVal fontSize As String) As Single
        If dicFontSize.Keys.Contains(fontSize) Then
            Return dicFontSize.Item(Trim(fontSize))
        Else
            Return CSng(Trim(fontSize))
        End If
    End Function
#End Region

#Region "菜单事件"
    ''' <summary>
    ''' Updates the menu check state and the recent and frequent lists, then runs Word's
    ''' SelectSimilarFormatting command to select text formatted like the current selection, and
    ''' locks any fields in that selection. Register and Revoke are paired on both the success path
    ''' and the failure path, so the message filter is never left registered.
    ''' </summary>
    Private Sub tsmiCapNumLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCapNumLock.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register() '通过OleMessageFilter.Register()和OleMessageFilter.Revoke()的组合，应对Word繁忙时弹出的重试对话框
        Try
            wdObj.Run("SelectSimilarFormatting")
        Catch ex As Exception
            MessageBox.Show(TadStrings.msgRunMacroSelectSimilarFormattingFailed, TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' On failure the Word window is reactivated and the filter is revoked before leaving,
            ' matching the normal exit path.
            ActivateWdObj2(wdObj)
            OleMessageFilter.Revoke()
            Exit Sub
        End Try
        With wdObj.Selection
            ' Fields.Locked is set only when at least one field was selected.
            If .Fields.Count <> 0 Then .Fields.Locked = True
        End With
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

#End Region

End Class
