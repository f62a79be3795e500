Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Where the reference goes while "select and insert" waits for the click on its target.
    ''' </summary>
    Private autoRefLoc As Word.Range

#Region "Captions"
    ''' <summary>
    ''' Separator texts in WdSeparatorType order: hyphen, period, colon, em dash, en dash.
    ''' </summary>
    Private ReadOnly capSepSymbols() As String = {"-", ".", ":", "—", "–"}
    ''' <summary>
    ''' Equation number brackets by the leftModifier / rightModifier index; 0 is none.
    ''' </summary>
    Private ReadOnly equLeftModis() As String = {"", "(", "[", "{", "【"}
    Private ReadOnly equRightModis() As String = {"", ")", "]", "}", "】"}

    ''' <summary>
    ''' Word's built-in style names in the program's language (as IsHeadingBuiltIn names them) and
    ''' the program's own (as its template setups in Mru name them: one appendix heading style, so
    ''' the header's second appendix level names it too), then the user's names from the current
    ''' template, blanks filled with these. Run once the settings are read.
    ''' </summary>
    Private Sub InitStyleNames()
        snNormal = If(enVersion, "Normal", "正文")
        snCaption = If(enVersion, "Caption", "题注")
        snListParagraph = If(enVersion, "List Paragraph", "列出段落")
        snFootnoteText = If(enVersion, "Footnote Text", "脚注文本")
        snEndnoteText = If(enVersion, "Endnote Text", "尾注文本")
        For i As Integer = 0 To 8
            snHeading(i) = If(enVersion, "Heading ", "标题 ") & (i + 1)
        Next
        snRefList = "参考文献"
        snAppendixHead(0) = "附录" : snAppendixHead(1) = "附录"
        UpdateUserStyleNames()
        ModifyUserStyleNames()
    End Sub

    ''' <summary>
    ''' TrailingChar and TrailingChar4CapLbl hold the name of the character, as the settings
    ''' dialog lists it and mru.dat keeps it (a bare space or tab would not survive the XML file).
    ''' </summary>
    Private Function GetTrailingText(ByVal name As String) As String
        Select Case name
            Case "制表符", "Tab" : Return vbTab
            Case "空格", "Space" : Return " "
            Case Else : Return name
        End Select
    End Function

    ''' <summary>
    ''' One caption per selected picture (for SeparateFigCapForm, one in each cell of its table);
    ''' with FigCapSharing one figure caption for the whole table ShareFigCapForm laid the pictures
    ''' in, above or below it. With no picture selected the caption goes to the selection's
    ''' paragraph.
    ''' </summary>
    Private Sub InsertFigCaption()
        figCapInserting = True
        Dim anchors As New List(Of Word.Range)
        Dim sel As Word.Selection = wdObj.Selection
        If Not FigCapSharing AndAlso sel.InlineShapes.Count <> 0 Then
            For i As Integer = 1 To sel.InlineShapes.Count
                anchors.Add(sel.InlineShapes(i).Range)
            Next
        Else
            anchors.Add(sel.Range)
        End If

        Dim capEnd As Word.Range = Nothing
        For Each anchor As Word.Range In anchors
            capEnd = InsertFigOrTabCaption(anchor, False, FigCapSharing)
        Next
        wdObj.ActiveDocument.Fields.Update()
        capEnd.Select()
        figCapInserting = False
    End Sub

    ''' <summary>
    ''' The caption of the selected table (or of the selection's paragraph when no table is
    ''' selected), above or below it as CapParsForTab says.
    ''' </summary>
    Private Sub InsertTabCaption()
        tabCapInserting = True
        Dim anchor As Word.Range = wdObj.Selection.Range
        Dim capEnd As Word.Range = InsertFigOrTabCaption(anchor, True, anchor.Tables.Count <> 0)
        wdObj.ActiveDocument.Fields.Update()
        capEnd.Select()
        tabCapInserting = False
    End Sub

    ''' <summary>
    ''' The equation number goes at the end of the equation's paragraph after a tab, e.g. "(1-1)"
    ''' with the default brackets and no label.
    ''' </summary>
    Private Sub InsertEquCaption()
        equCapInserting = True
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim p As Integer = wdObj.Selection.Paragraphs(1).Range.End - 1
        With CapParsForEqu
            FillCaption(p, CapParsForEqu, equLeftModis(.leftModifier), equRightModis(.rightModifier), "")
        End With
        doc.Range(p, p).Text = vbTab
        Dim capRng As Word.Range = doc.Range(p + 1, doc.Range(p, p).Paragraphs(1).Range.End - 1)
        Dim fnt As Word.Font = capRng.Font
        With CapParsForEqu
            SetFont4Caption(fnt, .fontName, CSng(.fontSize), .fontBold, .fontItalic)
        End With
        doc.Fields.Update()
        capRng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
        capRng.Select()
        equCapInserting = False
    End Sub

    ''' <summary>
    ''' Makes the caption paragraph(s) of a picture or table and fills them. A bilingual caption
    ''' gets a second line, with the other label, below the first. Returns the end of the first
    ''' line, where the user types the caption text. atTable places it at the anchor's table
    ''' instead of its paragraph.
    ''' </summary>
    Private Function InsertFigOrTabCaption(ByVal anchor As Word.Range, ByVal isTab As Boolean, ByVal atTable As Boolean) As Word.Range
        Dim parsArr() As ModTypeDef.CaptionParamsForFigAndTab = If(isTab, CapParsForTab, CapParsForFig)
        Dim bilin As ModTypeDef.BilinForFigAndTab = If(isTab, BilinForTab, BilinForFig)
        Dim first As Integer = If(bilin.isBilin, bilin.idxLbl1, If(isTab, CapParsForTabCur, CapParsForFigCur))
        Dim above As Boolean = parsArr(first).pos = Word.WdCaptionPosition.wdCaptionPositionAbove

        Dim p1 As Integer = AddCapPara(anchor, above, atTable)
        FillCaption(p1, parsArr(first), "", "", GetTrailingText(TrailingChar))
        Dim line1 As Word.Range = wdObj.ActiveDocument.Range(p1, p1).Paragraphs(1).Range
        FormatCapPara(line1, parsArr(first))
        ' Collapsed at the end of line 1, so it stays before the paragraph mark typed for line 2.
        Dim capEnd As Word.Range = wdObj.ActiveDocument.Range(line1.End - 1, line1.End - 1)
        If bilin.isBilin Then
            Dim p2 As Integer = AddCapPara(line1, False, False)
            FillCaption(p2, parsArr(1 - first), "", "", GetTrailingText(TrailingChar))
            FormatCapPara(wdObj.ActiveDocument.Range(p2, p2).Paragraphs(1).Range, parsArr(1 - first))
        End If
        Return capEnd
    End Function

    ''' <summary>
    ''' Adds an empty paragraph before or after the anchor's paragraph (or table) and returns its
    ''' start. The new paragraph mark is typed just before the old one (below) or at the paragraph
    ''' start (above); for a table, just after it or into the paragraph mark before it.
    ''' </summary>
    Private Function AddCapPara(ByVal anchor As Word.Range, ByVal above As Boolean, ByVal atTable As Boolean) As Integer
        Dim p, offset As Integer
        If atTable Then
            If above Then p = anchor.Tables(1).Range.Start - 1 : offset = 1 Else p = anchor.Tables(1).Range.End : offset = 0
        Else
            With anchor.Paragraphs(1).Range
                If above Then p = .Start : offset = 0 Else p = .End - 1 : offset = 1
            End With
        End If
        wdObj.ActiveDocument.Range(p, p).Text = vbCr
        Return p + offset
    End Function

    ''' <summary>
    ''' Types the caption at position p, last part first so that every part goes in at p:
    ''' label, chapter number and separator, SEQ number, then the trailing text. The SEQ identifier
    ''' is the label with "_nol", or "_apx" in the appendix, as the chapter reset fields use. Those
    ''' fields serve a renamed chapter style only; under the built-in heading the number restarts
    ''' by itself after each chapter heading (Word's \s switch).
    ''' </summary>
    Private Sub FillCaption(ByVal p As Integer, ByVal pars As ModTypeDef.CaptionParams, ByVal leftModi As String, ByVal rightModi As String, ByVal trailing As String)
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim apx As Boolean = IsInAppendix(doc.Range(p, p))
        Dim chap As Boolean = pars.chapterLevel >= 0 AndAlso pars.chapterLevel <= 8
        Dim restart As String = If(chap AndAlso Not apx AndAlso snHeadingUser(pars.chapterLevel) = snHeading(pars.chapterLevel), " \s " & (pars.chapterLevel + 1), "")
        doc.Range(p, p).Text = rightModi & trailing
        doc.Range(p, p).Fields.Add(doc.Range(p, p), Word.WdFieldType.wdFieldEmpty, "SEQ " & pars.lbl & If(apx, "_apx", "_nol") & " \* ARABIC" & restart, False)
        If chap Then
            doc.Range(p, p).Text = capSepSymbols(pars.sepSymbol)
            doc.Range(p, p).Fields.Add(doc.Range(p, p), Word.WdFieldType.wdFieldEmpty, "STYLEREF """ & If(apx, snAppendixHeadUser, snHeadingUser(pars.chapterLevel)) & """ \s" & If(ChapNumLegal, " \* ARABIC", ""), False)
        End If
        doc.Range(p, p).Text = If(pars.notInclLbl, "", pars.lbl & GetTrailingText(TrailingChar4CapLbl)) & leftModi
    End Sub

    Private Sub FormatCapPara(ByVal para As Word.Range, ByVal pars As ModTypeDef.CaptionParams)
        para.Style = snCaption
        para.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
        Dim fnt As Word.Font = para.Font
        SetFont4Caption(fnt, pars.fontName, CSng(pars.fontSize), pars.fontBold, pars.fontItalic)
    End Sub

    ''' <summary>
    ''' True when the nearest heading-1 or appendix heading before rng is an appendix heading.
    ''' </summary>
    Private Function IsInAppendix(ByVal rng As Word.Range) As Boolean
        Dim para As Word.Paragraph = rng.Paragraphs(1)
        Do Until IsNothing(para)
            Dim sn As String = CType(para.Range.Style, Word.Style).NameLocal
            If sn = snAppendixHeadUser Then Return True
            If sn = snHeadingUser(0) Then Return False
            para = para.Previous
        Loop
        Return False
    End Function
#End Region

#Region "Chapter numbering"
    Private Sub MakeMLLheading1StartAtOne()
        With wdObj.Selection.Paragraphs(1).Range.ListFormat
            .ApplyListTemplate(ListTemplate:=.ListTemplate, ContinuePreviousList:=False, ApplyTo:=Word.WdListApplyTo.wdListApplyToThisPointForward)
        End With
    End Sub

    Private Sub MakeMLLheading1ContinuePrevious()
        With wdObj.Selection.Paragraphs(1).Range.ListFormat
            .ApplyListTemplate(ListTemplate:=.ListTemplate, ContinuePreviousList:=True, ApplyTo:=Word.WdListApplyTo.wdListApplyToThisPointForward)
        End With
    End Sub

    ''' <summary>
    ''' Switches level 1 of the heading-1 list between Arabic and Chinese numbers. The Chinese
    ''' style in use is kept in oriChapNumStyle when switching to Arabic, and restored. Without
    ''' heading numbering there is nothing to switch.
    ''' </summary>
    Private Sub SetChapNumStyle(ByVal chinese As Boolean)
        Dim lt As Word.ListTemplate = wdObj.ActiveDocument.Styles(snHeadingUser(0)).ListTemplate
        If IsNothing(lt) Then Exit Sub
        Dim lvl As Word.ListLevel = lt.ListLevels(1)
        If chinese Then
            If oriChapNumStyle = Word.WdListNumberStyle.wdListNumberStyleArabic Then oriChapNumStyle = Word.WdListNumberStyle.wdListNumberStyleSimpChinNum3
            lvl.NumberStyle = oriChapNumStyle
        Else
            If lvl.NumberStyle <> Word.WdListNumberStyle.wdListNumberStyleArabic Then oriChapNumStyle = lvl.NumberStyle
            lvl.NumberStyle = Word.WdListNumberStyle.wdListNumberStyleArabic
        End If
    End Sub

    Private Sub tsmiChapNumStyleChinese_Click(sender As Object, e As EventArgs) Handles tsmiChapNumStyleChinese.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        SetChapNumStyle(True)
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiChapNumStyleArabic_Click(sender As Object, e As EventArgs) Handles tsmiChapNumStyleArabic.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        SetChapNumStyle(False)
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "Cross references"
    ''' <summary>
    ''' Records the target at the selection. A selected cross-reference field records the target it
    ''' points to. Otherwise the paragraph decides the kind (caption, heading, numbered list item,
    ''' selected text, or else the page), and its _Tad bookmark is reused or a new one is added.
    ''' </summary>
    Private Sub RecordRef()
        Dim sel As Word.Selection = wdObj.Selection
        Dim doc As Word.Document = wdObj.ActiveDocument
        If sel.Fields.Count = 1 Then
            Dim code As String = sel.Fields(1).Code.Text.Trim
            If code.Contains(" ") AndAlso GetBmName4mCrField(code) <> "" AndAlso CheckBmExist(GetBmName4mCrField(code)) Then
                curBmName = GetBmName4mCrField(code)
                Select Case GetBmNamePre4mCrField(code).ToLower
                    Case "_tadcap" : refType = CrossRefType.Caption
                    Case "_tadhea" : refType = CrossRefType.Heading
                    Case "_taditm" : refType = CrossRefType.NumberedItem
                    Case "_tadpag" : refType = CrossRefType.Page
                    Case Else : refType = CrossRefType.Text
                End Select
                Return
            End If
        End If

        ' A caption (or an equation number) is told by its numbering SEQ field.
        Dim para As Word.Range = sel.Paragraphs(1).Range
        Dim stl As String = CType(para.Style, Word.Style).NameLocal
        Dim isCap As Boolean = False
        For Each fd As Word.Field In para.Fields
            If fd.Code.Text.Trim.StartsWith("SEQ ") AndAlso Not fd.Code.Text.Contains("\h") Then isCap = True
        Next
        If isCap Then
            refType = CrossRefType.Caption
        ElseIf Array.IndexOf(snHeadingUser, stl) >= 0 OrElse stl = snAppendixHeadUser Then
            refType = CrossRefType.Heading
        ElseIf para.ListFormat.ListString <> "" Then
            refType = CrossRefType.NumberedItem
        ElseIf sel.Start <> sel.End Then
            refType = CrossRefType.Text
        Else
            refType = CrossRefType.Page
        End If

        Dim bm As Word.Bookmark = Nothing
        If refType <> CrossRefType.Text Then bm = GetSelectionParaTadBookmarkByRefType(refType)
        If IsNothing(bm) Then
            Select Case refType
                Case CrossRefType.Caption : bm = doc.Bookmarks.Add("_TadCap" & GetBmSerialNum(), GetCapNumRng(para))
                Case CrossRefType.Heading : bm = doc.Bookmarks.Add("_TadHea" & GetBmSerialNum(), doc.Range(para.Start, para.End - 1))
                Case CrossRefType.NumberedItem : bm = doc.Bookmarks.Add("_TadItm" & GetBmSerialNum(), doc.Range(para.Start, para.End - 1))
                Case CrossRefType.Text : bm = doc.Bookmarks.Add("_TadTxt" & GetBmSerialNum(), sel.Range)
                Case Else : bm = doc.Bookmarks.Add("_TadPag" & GetBmSerialNum(), sel.Range)
            End Select
        End If
        curBmName = bm.Name
    End Sub

    ''' <summary>
    ''' Label and number of a caption: from the paragraph start (for an equation, from after the
    ''' last tab) to the end of its SEQ field, plus the closing bracket of an equation number.
    ''' </summary>
    Private Function GetCapNumRng(ByVal para As Word.Range) As Word.Range
        Dim seqEnd As Integer = para.End - 1
        For Each fd As Word.Field In para.Fields
            Dim code As String = fd.Code.Text.Trim
            If code.StartsWith("SEQ ") AndAlso Not code.Contains("\h") Then seqEnd = fd.Result.End + 1
        Next
        If para.OMaths.Count <> 0 Then
            Return wdObj.ActiveDocument.Range(para.Start + para.Text.LastIndexOf(vbTab) + 1, seqEnd + equRightModis(CapParsForEqu.rightModifier).Length)
        End If
        Return wdObj.ActiveDocument.Range(para.Start, seqEnd)
    End Function

    ''' <summary>
    ''' 0 figure, 1 table, 2 equation: told by the SEQ identifier inside the caption range.
    ''' </summary>
    Private Function GetCapKind(ByVal rng As Word.Range) As Integer
        For Each fd As Word.Field In rng.Fields
            Dim code As String = fd.Code.Text.Trim
            If code.StartsWith("SEQ " & CapParsForEqu.lbl & "_") Then Return 2
            If code.StartsWith("SEQ " & CapParsForTab(0).lbl & "_") OrElse code.StartsWith("SEQ " & CapParsForTab(1).lbl & "_") Then Return 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Inserts the recorded reference at the selection: a caption with its head and end texts, a
    ''' heading or selected text by REF, a page by PAGEREF, a numbered list item as a bracketed
    ''' number, superscript unless RefStyleNormal, merged with a group ending just before it when
    ''' AutoMergeConsecRefs ("[1,2]", "[1-3]").
    ''' </summary>
    Private Sub InsertReference()
        If IsNothing(curBmName) OrElse Not CheckBmExist(curBmName) Then Return
        Dim doc As Word.Document = wdObj.ActiveDocument
        Dim sel As Word.Selection = wdObj.Selection
        Select Case refType
            Case CrossRefType.Caption
                Dim k As Integer = GetCapKind(doc.Bookmarks(curBmName).Range)
                sel.TypeText(Choose(k + 1, FigCapCRheadText, TabCapCRheadText, EquCapCRheadText))
                AddRefField("REF " & curBmName & " \h")
                sel.TypeText(Choose(k + 1, FigCapCRendText, TabCapCRendText, EquCapCRendText))
            Case CrossRefType.NumberedItem
                ' A group "[...]" of references just before the cursor takes the new number after a
                ' ","; one more than the last number of a run extends it as AddEndNote merges endnotes:
                ' "[1,2]" becomes "[1-3]" and "[1-3]" becomes "[1-4]", the former last number hidden
                ' in an empty field.
                Dim grp As Word.Range = Nothing
                If AutoMergeConsecRefs AndAlso sel.Start > 0 AndAlso doc.Range(sel.Start - 1, sel.Start).Text = "]" Then
                    For i As Integer = sel.Start - 1 To sel.Paragraphs(1).Range.Start + 1 Step -1
                        If doc.Range(i - 1, i).Text = "[" Then grp = doc.Range(i - 1, sel.Start) : Exit For
                    Next
                    If Not IsNothing(grp) AndAlso grp.Fields.Count = 0 Then grp = Nothing
                End If
                Dim st As Integer = sel.Start
                If IsNothing(grp) Then
                    sel.TypeText("[")
                    AddRefField("REF " & curBmName & " \n \t \h")
                    sel.TypeText("]")
                Else
                    Dim grpText As String = grp.Text
                    Dim last As Integer = Val(grp.Fields(grp.Fields.Count).Result.Text)
                    Dim merged As Boolean = doc.Bookmarks(curBmName).Range.ListFormat.ListValue = last + 1 AndAlso
                        ((grpText.Contains("-") AndAlso Not grpText.Contains(",")) OrElse (grp.Fields.Count = 2 AndAlso Val(grp.Fields(1).Result.Text) = last - 1))
                    If merged Then
                        Dim sepPos As Integer = grp.Fields(1).Result.End + 1
                        If grpText.Contains(",") Then doc.Range(sepPos, sepPos + 1).Text = "-"
                        AddBracedField4EndnoteRef(doc.Range(grp.Fields(grp.Fields.Count).Code.Start - 1, grp.End - 1))
                    End If
                    doc.Range(grp.End - 1, grp.End - 1).Select()
                    st = sel.Start
                    If Not merged Then sel.TypeText(",")
                    AddRefField("REF " & curBmName & " \n \t \h")
                End If
                SetOrUnsetFontSuperscript(doc.Range(st, sel.Start))
                autoRefStyleSuper = Not RefStyleNormal
                If Not IsNothing(grp) Then doc.Range(grp.End, grp.End).Select()
            Case CrossRefType.Page
                AddRefField("PAGEREF " & curBmName & " \h")
            Case Else
                AddRefField("REF " & curBmName & " \h")
        End Select
    End Sub

    ''' <summary>
    ''' FormatSettings: 1 keeps the formatting of the field's result (MERGEFORMAT), 2 takes the
    ''' format of the field's first character (CHARFORMAT), 0 adds no switch.
    ''' </summary>
    Private Sub AddRefField(ByVal code As String)
        If FormatSettings = 1 Then code &= " \* MERGEFORMAT"
        If FormatSettings = 2 Then code &= " \* CHARFORMAT"
        With wdObj.Selection
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, code, False)
        End With
    End Sub

    ''' <summary>
    ''' After the click on the target (RecordRef), the reference goes where "select and insert"
    ''' was pressed.
    ''' </summary>
    Private Sub AutoInsertReference()
        autoRefLoc.Select()
        InsertReference()
        autoRefLoc = Nothing
    End Sub

    ''' <summary>
    ''' The first selection-change worker while AutoInsertRef is on: records the selection as
    ''' RecordCurrentSelection does. Started with the selection (Start(Sel)).
    ''' </summary>
    Private Sub AutoInsertRefProc(ByVal sel As Object)
        RecordCurrentSelection(CType(sel, Word.Selection))
    End Sub

    ''' <summary>
    ''' Moves the active (second) pane to the first reference-list paragraph.
    ''' </summary>
    Private Sub SelectRefsList()
        Dim paras As Word.Paragraphs = wdObj.ActiveDocument.Range().Paragraphs
        For i As Integer = 1 To paras.Count
            If CType(paras(i).Range.Style, Word.Style).NameLocal = snRefListUser Then
                wdObj.ActiveDocument.Range(paras(i).Range.Start, paras(i).Range.Start).Select()
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "Drawer buttons"
    Private Sub btnQuickCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuickCaption.Click
        Try
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()
        quickCapInserting = True
        With wdObj.Selection
            If .InlineShapes.Count <> 0 Then
                InsertFigCaption()
            ElseIf .Tables.Count <> 0 Then
                InsertTabCaption()
            ElseIf .OMaths.Count <> 0 Then
                InsertEquCaption()
            Else
                strTbl.InitStrings(Not enVersion)
                MessageBox.Show(strTbl.quickCapToolTip, My.Resources.TadStrings.msgNote, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End With
        quickCapInserting = False

        ActivateWdObj2(wdObj)
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub

    Private Sub btnFigCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFigCaption.Click
        Try
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()
        InsertFigCaption()
        ActivateWdObj2(wdObj)
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub

    Private Sub btnTabCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabCaption.Click
        Try
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()
        InsertTabCaption()
        ActivateWdObj2(wdObj)
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub

    Private Sub btnEquCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEquCaption.Click
        Try
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()
        InsertEquCaption()
        ActivateWdObj2(wdObj)
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Records the target; with AutoInsertRef it remembers the insertion point instead and waits,
    ''' with a marker following the mouse, for the click on the target (wdObj_WindowSelectionChange).
    ''' </summary>
    Private Sub btnRecordRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecordRef.Click
        Try
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()
        If AutoInsertRef Then
            autoRefLoc = wdObj.Selection.Range
            autoInsertRefForm = New Form With {.FormBorderStyle = FormBorderStyle.None, .ShowInTaskbar = False, .TopMost = True,
                .StartPosition = FormStartPosition.Manual, .Size = New Size(12, 12), .BackColor = Color.Red,
                .Location = New Point(MousePosition.X + 5, MousePosition.Y + 2)}
            autoInsertRefForm.Show()
            autoRefInserting = True
        Else
            RecordRef()
        End If
        ActivateWdObj2(wdObj)
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub

    Private Sub btnInsertRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertRef.Click
        Try
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()
        ' While the reference list is edited in the second pane, the reference goes to the first.
        With wdObj.ActiveWindow
            If refEditing AndAlso .ActivePane Is .Panes(1).Next Then .Panes(1).Activate()
        End With
        InsertReference()
        ActivateWdObj2(wdObj)
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' With RefListPara: toggles editing the reference list in a second pane (refEditing) and
    ''' back. Otherwise inserts an endnote reference "[n]", merged with its neighbours; the endnote
    ''' separators are removed when the first endnote is added.
    ''' </summary>
    Private Sub btnEditRefs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRefs.Click
        Try
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()
        If RefListPara Then
            refEditing = Not refEditing
            With wdObj.ActiveWindow
                If refEditing Then
                    refEditingDoc = wdObj.ActiveDocument
                    curLoc = wdObj.Selection.Range
                    .Split = True
                    .Panes(2).Activate()
                    SelectRefsList()
                Else
                    .Panes(2).Close()
                    refEditingDoc = Nothing
                End If
            End With
            ToggleCtrlText4EditRefs(RefListPara)
        Else
            Try
                AddEndNote()
                If wdObj.ActiveDocument.Range().Endnotes.Count = 1 Then DelEndnoteSeparators()
            Catch ex As COMException
                ShowMsgAddEndNoteInWrongPlace()
            End Try
        End If
        ActivateWdObj2(wdObj)
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub
#End Region

    Private Sub tsmiCapNumUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCapNumUpdate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        Try
            ' Extends the selection to all text formatted like the caption at the cursor.
            wdObj.Run("SelectSimilarFormatting")
        Catch ex As Exception
            MessageBox.Show(My.Resources.TadStrings.msgRunMacroSelectSimilarFormattingFailed, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ActivateWdObj2(wdObj)
            OleMessageFilter.Revoke()
            Exit Sub
        End Try
        With wdObj.Selection
            If .Fields.Count <> 0 Then .Fields.Update()
        End With
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

End Class
