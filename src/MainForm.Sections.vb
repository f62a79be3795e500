' Edits the active Word document through the shared wdObj application object. It can turn the page
' at the cursor of a landscape section into a portrait section, find the range of the current
' chapter or section from paragraph outline levels, and move the window between header, footer and
' main text. It also builds header and footer layout tables and types a placeholder paper title
' block. InsertPagePortrait leans on the three Activate helpers, and each header or footer visit
' must end with ActivateMainDocument before body edits resume. The chapter and section finders
' share GetFirstOutlinePara and one forward walk, and the two menu helpers keep click state in
' prevTsmi and prevTsmiCnt.
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Splits the landscape section at the cursor so the cursor's page becomes its own portrait
    ''' section, with any text after it left in a landscape section. Headers and footers are
    ''' unlinked so that each side can differ.
    ''' </summary>
    Private Sub InsertPagePortrait()
        Dim thesisTemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        ' A pageNumLoc below 3 makes the footer the place whose numbering is set to continue; any
        ' other value makes it the header.
        Dim bIsPageNumForV As Boolean = IIf(thesisTemplateSetup.pageNum.pageNumLoc < 3, True, False)

        With wdObj.Selection
            ' The command only makes sense inside a landscape section, so a portrait one gets a
            ' message and no change.
            If .PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait Then
                ShowMsgInsertPagePortraitInvalid()
                Exit Sub
            End If

            ' Screen updating comes back on only after the last step below, so every path past
            ' this point must reach it.
            wdObj.ScreenUpdating = False

            '纵向边距参数
            Dim ptTopM, ptBottomM, ptLeftM, ptRightM As Single

            ' These margins are read while the section is still landscape and are written back
            ' after the orientation switch, so the portrait section keeps the same four values.
            With .PageSetup
                ptTopM = .TopMargin
                ptBottomM = .BottomMargin
                ptLeftM = .LeftMargin
                ptRightM = .RightMargin
            End With

            ' With no paragraph after the cursor, one next-page break is enough, and the new
            ' section after it becomes the portrait one.
            If IsNothing(.Paragraphs(1).Next) Then
                '插入一节符，将至文档开头之文字并入插入点
                .InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)

                .PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
                With .PageSetup
                    .TopMargin = ptTopM
                    .BottomMargin = ptBottomM
                    .LeftMargin = ptLeftM
                    .RightMargin = ptRightM
                End With

                ' Seeking the header moves the selection into it, so the HeaderFooter properties
                ' below act on the new section's header, not on the body.
                ActivateCurrentPageHeader(wdObj.ActiveWindow)
                .HeaderFooter.LinkToPrevious = False     '断开与前一节的链接
                If Not bIsPageNumForV Then
                    '确保页码能够顺序重启
                    .HeaderFooter.PageNumbers.RestartNumberingAtSection = False
                End If

                ActivateMainDocument(wdObj.ActiveWindow)

                ActivateCurrentPageFooter(wdObj.ActiveWindow)
                .HeaderFooter.LinkToPrevious = False     '断开与前一节的链接
                If bIsPageNumForV Then
                    '确保页码能够顺序重启
                    .HeaderFooter.PageNumbers.RestartNumberingAtSection = False
                End If

                ActivateMainDocument(wdObj.ActiveWindow)
            Else
                '插入第一个临时节符，将插入点前的文字并入上一节符
                .InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)

                '插入第二个临时节符，将插入点后的文字构成后一节
                .InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)

                '合并上一节符，将后一节符保留
                .MoveUp(Word.WdUnits.wdLine, 1)

                ' Two breaks then MoveUp leave the cursor in the middle section, which alone turns
                ' portrait; the sections before and after stay landscape.
                .PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
                With .PageSetup
                    .TopMargin = ptTopM
                    .BottomMargin = ptBottomM
                    .LeftMargin = ptLeftM
                    .RightMargin = ptRightM
                End With

                ActivateCurrentPageHeader(wdObj.ActiveWindow)
                ' Next goes to the header of the trailing landscape section and unlinks it from
                ' the new portrait one. Previous then returns to the portrait header and unlinks
                ' it from the leading section, so all three can carry their own headers.
                wdObj.ActiveWindow.ActivePane.View.NextHeaderFooter() '断开与前一节的链接
                .HeaderFooter.LinkToPrevious = False
                If Not bIsPageNumForV Then
                    '确保页码能够顺序重启
                    .HeaderFooter.PageNumbers.RestartNumberingAtSection = False
                End If

                wdObj.ActiveWindow.ActivePane.View.PreviousHeaderFooter() '断开与后一节的链接
                .HeaderFooter.LinkToPrevious = False
                If Not bIsPageNumForV Then
                    '确保页码能够顺序重启
                    .HeaderFooter.PageNumbers.RestartNumberingAtSection = False
                End If

                ActivateMainDocument(wdObj.ActiveWindow)

                ' Repeats the header steps for the footers, and the page-number flag again decides
                ' which side keeps continuous numbering.
                ActivateCurrentPageFooter(wdObj.ActiveWindow)
                wdObj.ActiveWindow.ActivePane.View.NextHeaderFooter() '断开与前一节的链接
                .HeaderFooter.LinkToPrevious = False
                If bIsPageNumForV Then
                    '确保页码能够顺序重启
                    .HeaderFooter.PageNumbers.RestartNumberingAtSection = False
                End If

                wdObj.ActiveWindow.ActivePane.View.PreviousHeaderFooter() '断开与后一节的链接
                .HeaderFooter.LinkToPrevious = False
                If bIsPageNumForV Then
                    '确保页码能够顺序重启
                    .HeaderFooter.PageNumbers.RestartNumberingAtSection = False
                End If

                ActivateMainDocument(wdObj.ActiveWindow)
            End If

            ' Pushes the section break to the end of an empty paragraph, and HomeKey then leaves
            ' the cursor at the start of the portrait page ready for typing.
            .TypeParagraph()    '在新节符前插入一个段落，使得新节符处于段尾

            '将插入点移至段首
            .HomeKey()

            wdObj.ScreenUpdating = True
        End With
    End Sub

    ''' <summary>
    ''' Counts clicks on the same menu item in a row: the first click is 0, and any click on a
    ''' different item resets the count to 0. On the third click in a row (count 2), the item's
    ''' parent drop-down is given to tsmiFrequentlyUsed.
    ''' </summary>
    Private Sub UpdateDropDown4tsmiFrequentlyUsed(sender As Object)
        Dim nxtTsmi = DirectCast(sender, ToolStripMenuItem)
        If nxtTsmi Is prevTsmi Then
            prevTsmiCnt += 1
        Else
            prevTsmiCnt = 0
        End If

        ' With clicks A, A, A the counts run 0, 1, 2, so only the third click passes this test,
        ' and every later A click passes too.
        If prevTsmiCnt > 1 Then
            Dim tsd = CType(nxtTsmi.GetCurrentParent(), ToolStripDropDown)
            tsmiFrequentlyUsed.DropDown = tsd
        End If

        prevTsmi = nxtTsmi
    End Sub

    ''' <summary>
    ''' Unlike the frequently-used case, every call hands the clicked item's parent drop-down to
    ''' tsmiRecentlyUsed, with no click count.
    ''' </summary>
    Private Sub UpdateDropDown4tsmiRecentlyUsed(sender As Object)
        Dim tsmi = DirectCast(sender, ToolStripMenuItem)
        Dim tsd = CType(tsmi.GetCurrentParent(), ToolStripDropDown)
        tsmiRecentlyUsed.DropDown = tsd
    End Sub

    ''' <summary>
    ''' Returns the range from the start of the cursor's paragraph up to, but not including, the
    ''' next paragraph with outline level 1. It stops there because every deeper heading and body
    ''' text has a higher level number. If no such paragraph follows, the range runs to the end of
    ''' the document.
    ''' </summary>
    Private Function GetCurChapRngAfterSel() As Word.Range
        With wdObj.Selection
            Dim lvl As Word.WdOutlineLevel = Word.WdOutlineLevel.wdOutlineLevel1
            Dim nBeginIdx As Integer = .Paragraphs(1).Range.Start

            Dim para As Word.Paragraph = .Paragraphs(1).Next
            Dim nxtLvl As Word.WdOutlineLevel
            Dim rng As Word.Range

            While Not para Is Nothing
                nxtLvl = para.Format.OutlineLevel
                ' The cursor's own paragraph is never tested, so starting on a level-1 heading
                ' still returns that heading's whole chapter.
                If (nxtLvl <= lvl) Then
                    Exit While
                End If

                para = para.Next
                If Not IsNothing(para) Then
                    rng = para.Range
                    With rng
                        ' When the paragraph reached lies in a table or holds an inline shape, the
                        ' walk jumps to the paragraph after that object, and its level is tested
                        ' on the next pass.
                        If .Tables.Count <> 0 Then
                            para = .Tables(1).Range.Next.Paragraphs(1)
                        End If

                        If .InlineShapes.Count <> 0 Then
                            para = .InlineShapes(1).Range.Next.Paragraphs(1)
                        End If
                    End With
                End If
            End While

            Dim nEnd As Integer
            If IsNothing(para) Then
                GetCurChapRngAfterSel = wdObj.ActiveDocument.Range(nBeginIdx)
            Else
                nEnd = para.Range.Start
                GetCurChapRngAfterSel = wdObj.ActiveDocument.Range(nBeginIdx, nEnd)
            End If
        End With
    End Function

    ''' <summary>
    ''' Like GetCurChapSecRng, but it starts from the given range's first paragraph instead of the
    ''' selection. The result begins at the nearest heading at or above that paragraph. It ends
    ''' before the next paragraph whose level is the same as or higher (a lower number) than that
    ''' heading's, so deeper subheadings and body text stay inside. It returns Nothing when no
    ''' heading precedes the range.
    ''' </summary>
    Private Function GetChapSecRng4mRng(rng As Word.Range) As Word.Range
        With rng
            '起始段落
            Dim para As Word.Paragraph = GetFirstOutlinePara(.Paragraphs(1))
            '起始段落所在章或节的级数
            Dim lvl As Word.WdOutlineLevel
            Dim nxtLvl As Word.WdOutlineLevel

            If IsNothing(para) Then
                GetChapSecRng4mRng = Nothing
                Exit Function
            Else
                lvl = para.Format.OutlineLevel
            End If

            ' The start is the heading's start, but the walk below begins after the range's own
            ' paragraph, not after the heading.
            Dim nBeginIdx As Integer = para.Range.Start
            Dim nEndIdx As Integer


            '将起始段落移至下一大纲段落
            para = rng.Paragraphs(1).Next

            Dim rngHybrid As Word.Range
            Do
                If IsNothing(para) Then
                    Exit Do
                End If

                nxtLvl = para.Format.OutlineLevel
                ' Example: with a level-2 heading, a level-3 heading or body text (level 10)
                ' continues the walk, while a level-2 or level-1 heading ends it.
                If (nxtLvl <= lvl) Then
                    Exit Do
                End If

                '将起始段落移至下一大纲段落
                para = para.Next

                If Not IsNothing(para) Then
                    rngHybrid = para.Range
                    With rngHybrid
                        If .Tables.Count <> 0 Then
                            para = .Tables(1).Range.Next.Paragraphs(1)
                        End If

                        If .InlineShapes.Count <> 0 Then
                            para = .InlineShapes(1).Range.Next.Paragraphs(1)
                        End If
                    End With
                End If
            Loop

            ' If the walk ran off the end of the document, the range is open-ended, and the
            ' trimming below does not apply.
            If IsNothing(para) Then
                GetChapSecRng4mRng = wdObj.ActiveDocument.Range(nBeginIdx)
                Exit Function
            Else
                nEndIdx = para.Range.Start
            End If

            With wdObj.ActiveDocument
                ' Trimming applies only to sections (level 2 and deeper), never to chapters.
                If lvl > Word.WdOutlineLevel.wdOutlineLevel1 Then
                    Dim paraPre As Word.Paragraph = para.Previous
                    Dim rngPre As Word.Range = paraPre.Range
                    ' Walks back over empty paragraphs (a lone paragraph mark). If the run ends at
                    ' a one-character paragraph whose character is not a paragraph mark, the end
                    ' moves to its start, dropping it and the empty paragraphs after it. If the
                    ' run ends at a longer paragraph, the end stays put and the empty paragraphs
                    ' remain in the range. Example: "text", X, "", "" before the next heading
                    ' makes X's start the end.
                    Do While rngPre.Characters.Count = 1
                        If rngPre.Text = Chr(13) Then
                            paraPre = paraPre.Previous
                            rngPre = paraPre.Range
                        Else
                            nEndIdx = rngPre.Start
                            Exit Do
                        End If
                    Loop
                End If
            End With

            GetChapSecRng4mRng = wdObj.ActiveDocument.Range(nBeginIdx, nEndIdx)
        End With
    End Function

    ''' <summary>
    ''' Same algorithm as GetChapSecRng4mRng, applied to the current selection; a change to either
    ''' should be mirrored in the other.
    ''' </summary>
    Private Function GetCurChapSecRng() As Word.Range
        With wdObj.Selection
            '起始段落
            Dim para As Word.Paragraph = GetFirstOutlinePara(.Paragraphs(1))
            '起始段落所在章或节的级数
            Dim lvl As Word.WdOutlineLevel
            Dim nxtLvl As Word.WdOutlineLevel

            If IsNothing(para) Then
                GetCurChapSecRng = Nothing
                Exit Function
            Else
                lvl = para.Format.OutlineLevel
            End If

            Dim nBeginIdx As Integer = para.Range.Start
            Dim nEndIdx As Integer


            '将起始段落移至下一大纲段落
            para = .Paragraphs(1).Next

            Dim rngHybrid As Word.Range
            Do
                If IsNothing(para) Then
                    Exit Do
                End If

                nxtLvl = para.Format.OutlineLevel
                If (nxtLvl <= lvl) Then
                    Exit Do
                End If

                '将起始段落移至下一大纲段落
                para = para.Next

                If Not IsNothing(para) Then
                    rngHybrid = para.Range
                    With rngHybrid
                        If .Tables.Count <> 0 Then
                            para = .Tables(1).Range.Next.Paragraphs(1)
                        End If

                        If .InlineShapes.Count <> 0 Then
                            para = .InlineShapes(1).Range.Next.Paragraphs(1)
                        End If
                    End With
                End If
            Loop

            If IsNothing(para) Then
                GetCurChapSecRng = wdObj.ActiveDocument.Range(nBeginIdx)
                Exit Function
            Else
                nEndIdx = para.Range.Start
            End If

            With wdObj.ActiveDocument
                If lvl > Word.WdOutlineLevel.wdOutlineLevel1 Then
                    Dim paraPre As Word.Paragraph = para.Previous
                    Dim rngPre As Word.Range = paraPre.Range
                    Do While rngPre.Characters.Count = 1
                        If rngPre.Text = Chr(13) Then
                            paraPre = paraPre.Previous
                            rngPre = paraPre.Range
                        Else
                            nEndIdx = rngPre.Start
                            Exit Do
                        End If
                    Loop
                End If
            End With

            GetCurChapSecRng = wdObj.ActiveDocument.Range(nBeginIdx, nEndIdx)
        End With
    End Function

    ''' <summary>
    ''' Returns the given paragraph if it is a heading, or else the closest heading before it.
    ''' Returns Nothing when only body text lies above, as at the start of a document with no
    ''' headings.
    ''' </summary>
    Private Function GetFirstOutlinePara(selPara As Word.Paragraph) As Word.Paragraph
        If selPara.Format.OutlineLevel <> Word.WdOutlineLevel.wdOutlineLevelBodyText Then
            Return selPara
        End If

        Dim nxtPara = selPara.Previous
        While nxtPara IsNot Nothing
            If nxtPara.Format.OutlineLevel <> Word.WdOutlineLevel.wdOutlineLevelBodyText Then
                Return nxtPara
            End If

            nxtPara = nxtPara.Previous
        End While

        Return Nothing
    End Function

    ''' <summary>
    ''' Closes a special split pane first so that the window's active pane is the one being seeked.
    ''' Normal and outline views are switched to print layout before the seek, because header and
    ''' footer seeking needs a layout that shows them.
    ''' </summary>
    Friend Shared Sub ActivateCurrentPageHeader(ByRef activeWindow As Word.Window)
        With activeWindow
            If .View.SplitSpecial <> Word.WdSpecialPane.wdPaneNone Then
                .Panes(2).Close()
            End If

            If (.ActivePane.View.Type = Word.WdViewType.wdNormalView) Or (.ActivePane.View.Type = Word.WdViewType.wdOutlineView) Then
                .ActivePane.View.Type = Word.WdViewType.wdPrintView
            End If

            .ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader
        End With
    End Sub

    ''' <summary>
    ''' Mirrors ActivateCurrentPageHeader, but lands in the footer of the page holding the cursor.
    ''' </summary>
    Friend Shared Sub ActivateCurrentPageFooter(ByRef activeWindow As Word.Window)
        With activeWindow
            If .View.SplitSpecial <> Word.WdSpecialPane.wdPaneNone Then
                .Panes(2).Close()
            End If

            If (.ActivePane.View.Type = Word.WdViewType.wdNormalView) Or (.ActivePane.View.Type = Word.WdViewType.wdOutlineView) Then
                .ActivePane.View.Type = Word.WdViewType.wdPrintView
            End If

            .ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter
        End With
    End Sub

    ''' <summary>
    ''' Every header or footer visit above ends here, because later body typing through the
    ''' Selection would otherwise go into the header or footer.
    ''' </summary>
    Friend Shared Sub ActivateMainDocument(ByRef activeWindow As Word.Window)
        '将窗体恢复至文档主体
        activeWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument
    End Sub

    ''' <summary>
    ''' Sets spacing before, spacing after and line spacing in one call. The values are Word's point
    ''' measures, and the line spacing is read according to the paragraph's current spacing rule.
    ''' </summary>
    Private Sub ChangeLineSpacing(ByRef paragraphFormat As Word.ParagraphFormat, spaceBeforeValue As Decimal, spaceAfterValue As Decimal, lineSpacingValue As Decimal)
        With paragraphFormat
            .SpaceBefore = spaceBeforeValue
            .SpaceAfter = spaceAfterValue
            .LineSpacing = lineSpacingValue
        End With
    End Sub

    ''' <summary>
    ''' Maps a list index to a Word line width. Indexes 0 to 7 run from 0.25 pt to 4.5 pt (3 gives 1
    ''' pt), and any other index, negative ones included, falls through to 6 pt.
    ''' </summary>
    Private Function GetWordLineWidth(ByVal idx As Integer) As Word.WdLineWidth
        Select Case idx
            Case 0
                Return Word.WdLineWidth.wdLineWidth025pt
            Case 1
                Return Word.WdLineWidth.wdLineWidth050pt
            Case 2
                Return Word.WdLineWidth.wdLineWidth075pt
            Case 3
                Return Word.WdLineWidth.wdLineWidth100pt
            Case 4
                Return Word.WdLineWidth.wdLineWidth150pt
            Case 5
                Return Word.WdLineWidth.wdLineWidth225pt
            Case 6
                Return Word.WdLineWidth.wdLineWidth300pt
            Case 7
                Return Word.WdLineWidth.wdLineWidth450pt
        End Select
        Return Word.WdLineWidth.wdLineWidth600pt
    End Function

    ''' <summary>
    ''' Starts a new paragraph, then puts a one-row, three-cell table there, aligned left, centre
    ''' and right, for footer content. It leaves the cursor in the middle cell.
    ''' </summary>
    Private Sub AddTab4PageFooter()
        With wdObj.Selection
            .TypeParagraph()

            Dim thTab As Word.Table = wdObj.ActiveDocument.Tables.Add(.Range, 1, 3, AutoFitBehavior:=Word.WdAutoFitBehavior.wdAutoFitWindow)

            thTab.Cell(1, 1).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            thTab.Cell(1, 2).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            thTab.Cell(1, 3).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight

            ' The paragraphs just before and after the table are squeezed to an exact 2 pt line
            ' height, so they add almost no height to the footer.
            With thTab.Range.Previous.ParagraphFormat
                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                .LineSpacing = 2.0F
            End With

            With thTab.Range.Next.ParagraphFormat
                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                .LineSpacing = 2.0F
                ' Clears any top border on the paragraph after the table, so no rule line is drawn
                ' under the footer table.
                With .Borders(Word.WdBorderType.wdBorderTop)
                    .LineStyle = Word.WdLineStyle.wdLineStyleNone
                End With
            End With

            thTab.Cell(1, 2).Select()
        End With
    End Sub

    ''' <summary>
    ''' Header counterpart of AddTab4PageFooter. It adds no paragraph first and shrinks only the
    ''' paragraph after the table.
    ''' </summary>
    Private Sub AddTab4PageHeader()
        With wdObj.Selection
            Dim thTab As Word.Table = wdObj.ActiveDocument.Tables.Add(.Range, 1, 3, AutoFitBehavior:=Word.WdAutoFitBehavior.wdAutoFitWindow)

            thTab.Cell(1, 1).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            thTab.Cell(1, 2).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            thTab.Cell(1, 3).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight

            With thTab.Range.Next.ParagraphFormat
                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                .LineSpacing = 2.0F
            End With

            thTab.Cell(1, 2).Select()
        End With
    End Sub

    ''' <summary>
    ''' The progress maximum is one step per paragraph in the given collection.
    ''' </summary>
    Private Function UL_GetPrgsMax(paras As Word.Paragraphs) As Integer
        UL_GetPrgsMax = paras.Count
    End Function

    ''' <summary>
    ''' Counts progress steps for building a template: 1, plus one per chapter, plus 5, plus one for
    ''' each optional part that is present. Example: 4 chapters with only the Chinese abstract gives
    ''' 1 + 4 + 5 + 1 = 11.
    ''' </summary>
    Private Function CT_GetPrgsMax() As Integer
        CT_GetPrgsMax = 1

        Dim thesisTemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        With thesisTemplateSetup
            CT_GetPrgsMax += .chapSec.chapterCount '章节数
            With .templateComponents
                CT_GetPrgsMax += 5 '页眉页脚、正文
                If .abstractChsAdded Then
                    CT_GetPrgsMax += 1
                End If
                If .abstractEngAdded Then
                    CT_GetPrgsMax += 1
                End If
                If .appendixAdded Then
                    CT_GetPrgsMax += 1
                End If
            End With
        End With
    End Function

#Region "Create Tables"


    ''' <summary>
    ''' Types a placeholder title block at the cursor. In the Chinese version a Chinese block comes
    ''' first, and an English block always follows, with author and affiliation wording that depends
    ''' on enVersion. Every font, size and alignment is set on the Selection before typing, so it
    ''' carries forward into the next text typed.
    ''' </summary>
    Private Sub CT_AddAcademicPaperTitle()
        With wdObj.Selection
            If Not enVersion Then
                .Font.Name = "黑体"
                .Font.Size = 22.0F
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                .TypeText("【学术论文标题】")
                .TypeParagraph()

                .Font.Name = "楷体"
                .Font.Size = 12.0F
                .TypeText("张 三  李 四")
                .TypeParagraph()

                .Font.Name = "黑体"
                .Font.Size = 7.5F
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                .TypeText("【大学名或公司名】，【省名】 【市名】 【邮编】")
                .TypeParagraph()
                .TypeParagraph()
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                .Font.Name = "黑体"
                .Font.Size = 9.0F
                .TypeText("摘 要：")
                .Font.Name = "楷体"
                .TypeText("摘要正文...")
                .TypeParagraph()

                .Font.Name = "黑体"
                .TypeText("关键词：")
                .Font.Name = "楷体"
                .TypeText("关键词1；关键词2；关键词3")
                .TypeParagraph()

                .Font.Name = "黑体"
                .TypeText("中图分类号：")
                .Font.Name = "Times New Roman"
                .TypeText("XX000；XX000")
                ' The two tabs after each value space the three catalogue fields along one line.
                .TypeText(vbTab) '制表符
                .TypeText(vbTab) '制表符

                .Font.Name = "黑体"
                .TypeText("文献标识码：")
                .Font.Name = "Times New Roman"
                .TypeText("A")
                .TypeText(vbTab) '制表符
                .TypeText(vbTab) '制表符

                .Font.Name = "黑体"
                .TypeText("文章编号：")
                .Font.Name = "Times New Roman"
                .TypeText("0000-0000（0000）00-0000-00")
                .TypeParagraph()
                .TypeParagraph()
            End If

            .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            .Font.Name = "Calibri"
            .Font.Size = 22.0F
            .TypeText("[Academic Paper Title]")
            .TypeParagraph()

            .Font.Name = "Times New Roman"
            .Font.Size = 12.0F
            If enVersion Then
                .TypeText("[Author Name]")
            Else
                .TypeText("Zhang San  Li Si")
            End If
            .TypeParagraph()

            .Font.Size = 7.5F
            .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
            If enVersion Then
                .TypeText("[University Name or Company Name], [City Name], [Country Name]")
            Else
                .TypeText("[University Name or Company Name], [Postal Code], [City Name], [Province Name], China")
            End If

            .TypeParagraph()
            .TypeParagraph()
            .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            .Font.Name = "Calibri"
            ' Toggling bold before the label and again before the content makes only the label
            ' differ. If bold was off on entry, "Abstract: " is bold and its text is back to
            ' normal.
            .Font.Bold = Word.WdConstants.wdToggle
            .Font.Size = 9.0F
            .TypeText("Abstract: ")
            .Font.Name = "Times New Roman"
            .Font.Bold = Word.WdConstants.wdToggle
            .TypeText("Abstract's Contents...")
            .TypeParagraph()

            .Font.Name = "Calibri"
            .Font.Bold = Word.WdConstants.wdToggle
            .TypeText("Key words: ")
            .Font.Name = "Times New Roman"
            .Font.Bold = Word.WdConstants.wdToggle
            .TypeText("Key word 1；Key word 2；Key word 3")
            .TypeParagraph()
            .TypeParagraph()

            ' Turns off endnotes for the first section of the current selection.
            .Sections(1).PageSetup.SuppressEndnotes = True
        End With

    End Sub

#End Region

End Class
