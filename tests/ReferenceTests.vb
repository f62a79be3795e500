Imports Word = Microsoft.Office.Interop.Word
Imports TadStrings = ThesesAssistDrawer_Word.My.Resources.TadStrings

''' <summary>
''' Drives the program's reference, endnote, footnote, bookmark, reference-format and navigation
''' commands against real Word documents and checks what those documents show afterwards. Each test
''' builds a new document with NewDoc and may number paragraphs with NumberAsRefList. It then places
''' the cursor with SetCursor, clicks MainForm buttons or menu items, and reads the result back
''' through Shown, which renders fields and endnote marks as a reader sees them. All Word work in a
''' test runs inside one Ui.Run call, so the clicks and selection moves happen in order on the
''' form's thread. Several tests switch a MainForm option such as RefListPara or AutoMergeConsecRefs
''' and switch it again before returning, because one form serves every test.
''' </summary>
Public Class ReferenceTests
    ''' <summary>A new document from "style|text" lines; "图" lines become captions "图{SEQ}text".</summary>
    Private Shared Function NewDoc(f As MainForm, ParamArray lines As String()) As Word.Document
        Dim doc As Word.Document = f.wdObj.Documents.Add()
        Dim sel As Word.Selection = f.wdObj.Selection
        ' A new document starts with one empty paragraph, and a paragraph mark is typed after
        ' every line but the last. Paragraph k of the result therefore holds lines(k - 1), which
        ' the tests index through Paragraphs(k).
        For i As Integer = 0 To lines.Length - 1
            Dim parts() As String = lines(i).Split("|"c)
            ' Kept before typing, so the collapsed range at st lies in the paragraph this line
            ' fills; that is where its style is applied.
            Dim st As Integer = sel.Start
            If parts(0) = "题注" Then
                sel.TypeText("图")
                ' With wdFieldEmpty the given text becomes the field code, so the caption reads 图,
                ' then a sequence number, then parts(1).
                sel.Fields.Add(sel.Range, Word.WdFieldType.wdFieldEmpty, "SEQ 图_nol \* ARABIC", False)
            End If
            sel.TypeText(parts(1))
            ' The 参考文献 style is created in each new document before it is applied. An empty style
            ' name falls back to 正文.
            If parts(0) = "参考文献" Then doc.Styles.Add(parts(0))
            doc.Range(st, st).Style = If(parts(0) = "", "正文", parts(0))
            If i < lines.Length - 1 Then sel.TypeParagraph()
        Next
        Return doc
    End Function

    ''' <summary>Numbers paragraphs a to b as a reference list "[1]", "[2]", ...</summary>
    Private Shared Sub NumberAsRefList(doc As Word.Document, a As Integer, b As Integer)
        ' A new list template whose first level formats numbers as [%1], so paragraphs a to b read
        ' [1], [2] and so on, counting from 1 at a. Both a and b are 1-based paragraph indices.
        Dim lt As Word.ListTemplate = doc.ListTemplates.Add()
        lt.ListLevels(1).NumberFormat = "[%1]"
        doc.Range(doc.Range().Paragraphs(a).Range.Start, doc.Range().Paragraphs(b).Range.End).ListFormat.ApplyListTemplate(lt)
    End Sub

    ''' <summary>Text as shown: field codes left out, endnote marks as their numbers.</summary>
    Private Shared Function Shown(rng As Word.Range) As String
        ' Range.Text holds each field's code and result together with the field's marks. The loop
        ' marks the code part for hiding and everything else is copied, so a REF showing 如图1所示
        ' after 见 gives 见如图1所示 plus the paragraph mark.
        Dim t As String = rng.Text
        ' Has one slot more than the text length. Every field must lie wholly inside rng, because
        ' its positions are taken relative to rng.Start.
        Dim hide(t.Length) As Boolean
        For Each fd As Word.Field In rng.Fields
            ' A field that is showing its code is left whole.
            If fd.ShowCodes Then Continue For
            ' Hides everything from the mark one before the code up to the mark one before the
            ' result, then the mark at the result's end.
            For i As Integer = fd.Code.Start - 1 To fd.Result.Start - 1 : hide(i - rng.Start) = True : Next
            hide(fd.Result.End - rng.Start) = True
        Next
        Dim sb As New Text.StringBuilder, note As Integer = 0
        For i As Integer = 0 To t.Length - 1
            ' Each endnote mark, character 2, is replaced by its order within rng, counted from 1.
            If t(i) = ChrW(2) Then note += 1
            If Not hide(i) Then sb.Append(If(t(i) = ChrW(2), CStr(note), t(i)))
        Next
        Return sb.ToString()
    End Function

    Private Shared Sub SetCursor(f As MainForm, p As Integer)
        ' Collapses the selection to position p of the active document, which is the one NewDoc
        ' added last.
        f.wdObj.ActiveDocument.Range(p, p).Select()
    End Sub

    ''' <summary>A caption recorded and inserted shows "如图1所示" and follows renumbering.</summary>
    <Fact>
    Public Sub CaptionReferenceFollowsRenumbering()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc = NewDoc(f, "|见", "题注| 结构", "|尾")
                             ' Records the caption from inside its paragraph, then inserts at the
                             ' end of paragraph 1, just before its paragraph mark.
                             SetCursor(f, doc.Range().Paragraphs(2).Range.Start + 1)
                             f.btnRecordRef.PerformClick()
                             SetCursor(f, doc.Range().Paragraphs(1).Range.End - 1)
                             f.btnInsertRef.PerformClick()
                             Dim before As String = Shown(doc.Range().Paragraphs(1).Range)
                             SetCursor(f, doc.Range().Paragraphs(2).Range.Start)
                             ' A new caption, typed as its own paragraph before the recorded one,
                             ' makes the recorded caption the second SEQ value. After
                             ' Fields.Update the reference therefore reads 如图2所示.
                             f.wdObj.Selection.TypeText("图")
                             f.wdObj.Selection.Fields.Add(f.wdObj.Selection.Range, Word.WdFieldType.wdFieldEmpty, "SEQ 图_nol \* ARABIC", False)
                             f.wdObj.Selection.TypeParagraph()
                             doc.Fields.Update()
                             Return {before, Shown(doc.Range().Paragraphs(1).Range)}
                         End Function)
        Assert.Equal({"见如图1所示" & vbCr, "见如图2所示" & vbCr}, got)
    End Sub

    ''' <summary>Select and insert: the reference goes where the button was pressed once the target is clicked.</summary>
    <Fact>
    Public Sub SelectAndInsertPutsReferenceAtPressedPlace()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc = NewDoc(f, "|见", "题注| 结构")
                             f.AutoInsertRef = True
                             ' AutoInsertRef together with the toggled text puts btnRecordRef into
                             ' select-and-insert mode. The press at paragraph 1 only marks the
                             ' place, and its label is read right after.
                             f.ToggleCtrlText4RecordRef(True)
                             SetCursor(f, doc.Range().Paragraphs(1).Range.End - 1)
                             f.btnRecordRef.PerformClick()
                             Dim label As String = f.btnRecordRef.Text
                             ' Moving the cursor into the caption acts as the click on the target.
                             ' No insert button is pressed, so the reference in paragraph 1 comes
                             ' from this move alone.
                             SetCursor(f, doc.Range().Paragraphs(2).Range.Start + 1)
                             ' Both switches are turned off again, so later tests get plain record
                             ' and insert.
                             f.AutoInsertRef = False
                             f.ToggleCtrlText4RecordRef(False)
                             Return {label, Shown(doc.Range().Paragraphs(1).Range)}
                         End Function)
        Assert.Equal({TadStrings.btnTextSelInsCR, "见如图1所示" & vbCr}, got)
    End Sub

    ''' <summary>List items: "[n]" superscript by REF to the item's number, following renumbering.</summary>
    <Fact>
    Public Sub ListItemReferenceFollowsRenumbering()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc = NewDoc(f, "|文字", "|甲", "|乙")
                             ' Items 甲 and 乙 read [1] and [2], so the reference recorded at 乙
                             ' first shows [2].
                             NumberAsRefList(doc, 2, 3)
                             SetCursor(f, doc.Range().Paragraphs(3).Range.Start)
                             f.btnRecordRef.PerformClick()
                             SetCursor(f, doc.Range().Paragraphs(1).Range.End - 1)
                             f.btnInsertRef.PerformClick()
                             Dim before As String = Shown(doc.Range().Paragraphs(1).Range)
                             ' Deleting 甲 together with its paragraph mark renumbers 乙 to [1], and
                             ' the updated REF follows it, giving 文字[1].
                             doc.Range().Paragraphs(2).Range.Delete()
                             doc.Fields.Update()
                             ' Position 2 is just past 文字, where the inserted reference begins.
                             ' Word reports a wholly superscript range as -1.
                             Return {before, Shown(doc.Range().Paragraphs(1).Range), CStr(doc.Range(2, 3).Font.Superscript)}
                         End Function)
        Assert.Equal({"文字[2]" & vbCr, "文字[1]" & vbCr, "-1"}, got)
    End Sub

    ''' <summary>Merging rules: list-item references merge into a range only numbers that follow one another
    ''' ("[1,2]", "[1-3]", "[1-4]"; "[1,4,6]", "[2,3,5]", "[1,4,5]") and follow an item inserted above;
    ''' without AutoMergeConsecRefs "[5][5]"; endnotes merged from the left "[1,2]".</summary>
    <Fact>
    Public Sub ReferencesMergeAsAutoMergeConsecRefsSays()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc = NewDoc(f, "|A", "|B", "|C", "|D", "|E", "|F", "|1", "|2", "|3", "|4", "|5", "|6")
                             ' Paragraphs 1 to 6 (A to F) hold the citations, and paragraphs 7 to
                             ' 12 become items [1] to [6]. cited(p - 1) lists the item numbers
                             ' that paragraph p cites, in insertion order.
                             NumberAsRefList(doc, 7, 12)
                             Dim res As New List(Of String)
                             Dim cited()() As Integer = {({1, 2, 3, 4, 6}), ({1, 4, 6}), ({2, 3, 5}), ({1, 4, 5})}
                             For p As Integer = 1 To 4
                                 For Each i As Integer In cited(p - 1)
                                     ' Item i is paragraph 6 + i. Each citation is recorded,
                                     ' inserted at the end of paragraph p, and the text is
                                     ' captured after each insert: A[1], A[1,2], A[1-3]. Two
                                     ' numbers that follow one another join with a comma; three or
                                     ' more become a range.
                                     SetCursor(f, doc.Range().Paragraphs(6 + i).Range.Start)
                                     f.btnRecordRef.PerformClick()
                                     Threading.Thread.Sleep(110) ' bookmark names count tenths of a second
                                     SetCursor(f, doc.Range().Paragraphs(p).Range.End - 1)
                                     f.btnInsertRef.PerformClick()
                                     res.Add(Shown(doc.Range().Paragraphs(p).Range))
                                 Next
                             Next
                             ' No new record is made here, so both presses insert the last
                             ' recorded item, 5. With merging off, the two stay apart as E[5][5].
                             f.AutoMergeConsecRefs = False
                             SetCursor(f, doc.Range().Paragraphs(5).Range.End - 1)
                             f.btnInsertRef.PerformClick()
                             SetCursor(f, doc.Range().Paragraphs(5).Range.End - 1)
                             f.btnInsertRef.PerformClick()
                             res.Add(Shown(doc.Range().Paragraphs(5).Range))
                             f.AutoMergeConsecRefs = True
                             f.RefListPara = False
                             ' With RefListPara off, btnEditRefs inserts an endnote. Both presses
                             ' land right after the single character F, and the second endnote
                             ' merges with the first into F[1,2].
                             SetCursor(f, doc.Range().Paragraphs(6).Range.End - 1)
                             f.btnEditRefs.PerformClick()
                             SetCursor(f, doc.Range().Paragraphs(6).Range.Start + 1)
                             f.btnEditRefs.PerformClick()
                             f.RefListPara = True
                             res.Add(Shown(doc.Range().Paragraphs(6).Range))
                             ' A new first item: every cited number goes up by one.
                             SetCursor(f, doc.Range().Paragraphs(7).Range.Start)
                             f.wdObj.Selection.TypeParagraph()
                             ' After the shift, A's 1,2,3,4,6 become 2,3,4,5,7 and read [2-5,7].
                             ' C's 2,3,5 become 3,4,6 and read [3,4,6], because only two of them
                             ' follow one another.
                             doc.Fields.Update()
                             For p As Integer = 1 To 4 : res.Add(Shown(doc.Range().Paragraphs(p).Range)) : Next
                             ' Paragraph marks are trimmed so that the expected strings hold only
                             ' the text.
                             Return res.Select(Function(s) s.TrimEnd(ChrW(13))).ToArray()
                         End Function)
        Assert.Equal({"A[1]", "A[1,2]", "A[1-3]", "A[1-4]", "A[1-4,6]", "B[1]", "B[1,4]", "B[1,4,6]", "C[2]", "C[2,3]", "C[2,3,5]",
                      "D[1]", "D[1,4]", "D[1,4,5]", "E[5][5]", "F[1,2]", "A[2-5,7]", "B[2,5,7]", "C[3,4,6]", "D[2,5,6]"}, got)
    End Sub

    ''' <summary>Without RefListPara: endnote references after one another merge into "[1-3]"; the
    ''' endnote separator and continuation separator are removed with the first endnote; a comma between two
    ''' references is outside both.</summary>
    <Fact>
    Public Sub EndnoteReferencesMergeIntoRange()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc = NewDoc(f, "|文字")
                             Dim res As New List(Of String)
                             f.RefListPara = False
                             ' Three endnotes added at the end of paragraph 1 read [1], then
                             ' [1,2], then [1-3].
                             For i As Integer = 1 To 3
                                 SetCursor(f, doc.Range().Paragraphs(1).Range.End - 1)
                                 f.btnEditRefs.PerformClick()
                                 res.Add(Shown(doc.Range().Paragraphs(1).Range))
                             Next
                             f.RefListPara = True
                             For Each pane In {Word.WdSpecialPane.wdPaneEndnoteSeparator, Word.WdSpecialPane.wdPaneEndnoteContinuationSeparator}
                                 ' Opening each separator pane moves the selection into it, and
                                 ' the text of that pane's first paragraph is read from there.
                                 f.wdObj.ActiveWindow.View.SplitSpecial = pane
                                 res.Add(f.wdObj.Selection.Paragraphs(1).Range.Text)
                             Next
                             ' Closing the special pane returns the selection to the main text
                             ' before the second document is made.
                             f.wdObj.ActiveWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneNone
                             ' A comma in the text between two separate references belongs to neither: a new one goes there.
                             Dim doc2 = NewDoc(f, "|甲, 乙")
                             f.RefListPara = False
                             For Each after As String In {"甲", "乙", ","}
                                 ' The text is read again on each pass, so the index finds the
                                 ' character as the earlier notes left it, and +1 puts the cursor
                                 ' just after it. The note after the comma falls between the two
                                 ' earlier notes, so the one after 乙 becomes [3].
                                 SetCursor(f, doc2.Range().Text.IndexOf(after) + 1)
                                 f.btnEditRefs.PerformClick()
                             Next
                             f.RefListPara = True
                             res.Add(Shown(doc2.Range()))
                             Return res.ToArray()
                         End Function)
        Assert.Equal({"文字[1]" & vbCr, "文字[1,2]" & vbCr, "文字[1-3]" & vbCr, vbCr, vbCr, "甲[1],[2] 乙[3]" & vbCr}, got)
    End Sub

    ''' <summary>A recorded target whose whole text is deleted: 插入引用 inserts nothing.</summary>
    <Fact>
    Public Sub DeletedTargetInsertsNothing()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc = NewDoc(f, "|见", "标题 1|绪论")
                             SetCursor(f, doc.Range().Paragraphs(2).Range.Start)
                             f.btnRecordRef.PerformClick()
                             ' Deletes all of the heading's text but keeps its paragraph mark. The
                             ' insert then adds nothing, leaving 见 and two paragraph marks.
                             doc.Range(doc.Range().Paragraphs(2).Range.Start, doc.Range().Paragraphs(2).Range.End - 1).Delete()
                             SetCursor(f, doc.Range().Paragraphs(1).Range.End - 1)
                             f.btnInsertRef.PerformClick()
                             Return doc.Range().Text
                         End Function)
        Assert.Equal("见" & vbCr & vbCr, got)
    End Sub

    ''' <summary>With RefListPara: edit opens a second pane on the reference list; restore closes it.</summary>
    <Fact>
    Public Sub EditRefsTogglesSecondPaneOnList()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             ' The list paragraph uses the 参考文献 style that NewDoc creates for it.
                             Dim doc = NewDoc(f, "|文字", "参考文献|甲")
                             f.btnEditRefs.PerformClick()
                             Dim w As Word.Window = f.wdObj.ActiveWindow
                             ' Joins the label, the split state, whether the second pane is active
                             ' and the selection start into one string. 文字 and its mark take
                             ' positions 0 to 2, so 3 is the start of the list paragraph.
                             Dim opened As String = f.btnEditRefs.Text & w.Split & (w.ActivePane Is w.Panes(2)) & f.wdObj.Selection.Start
                             f.btnEditRefs.PerformClick()
                             ' After the second press, the label is back, the window is no longer
                             ' split, and refEditing is cleared.
                             Return {opened, f.btnEditRefs.Text & w.Split & f.refEditing}
                         End Function)
        Assert.Equal({TadStrings.btnTextRestore & "TrueTrue3", TadStrings.btnTextEditRefs & "FalseFalse"}, got)
    End Sub

    ''' <summary>The footnote takes the set numbering rule and style; the mark in the note is not superscript.</summary>
    <Fact>
    Public Sub FootnoteTakesSetNumbering()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc = NewDoc(f, "|文字")
                             ' Position 2 is just after 文字.
                             SetCursor(f, 2)
                             f.btnInsertFootNote.PerformClick()
                             Dim o As Word.FootnoteOptions = f.wdObj.Selection.FootnoteOptions
                             Dim indent As Single = 0
                             ' Keeps the first-line indent of the last footnote visited; with only
                             ' one footnote, that is the new one.
                             For Each fn As Word.Footnote In doc.Footnotes : indent = fn.Range.ParagraphFormat.FirstLineIndent : Next
                             ' NumberingRule and NumberStyle are read from the selection's
                             ' footnote options after the insert and are compared as text.
                             Return {CStr(o.NumberingRule), CStr(o.NumberStyle), CStr(doc.Footnotes.Count), CStr(indent > 0)}
                         End Function)
        Assert.Equal({CStr(Word.WdNumberingRule.wdRestartPage), "18", "1", "True"}, got)
    End Sub
    ''' <summary>Bookmark naming: each kind of target gets its _Tad prefix, a paragraph's bookmark is reused,
    ''' and a selected cross-reference field records the target it points to.</summary>
    <Fact>
    Public Sub RecordRefNamesBookmarksByKind()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             ' The paragraphs are a caption, the heading 绪论, the list item 甲, the
                             ' plain text 正文文字, and an empty paragraph that receives the
                             ' references.
                             Dim doc = NewDoc(f, "题注| 结构", "标题 1|绪论", "|甲", "|正文文字", "|")
                             NumberAsRefList(doc, 3, 3)
                             Dim paras As Word.Paragraphs = doc.Range().Paragraphs
                             ' In order, the targets are: inside the caption, the heading start,
                             ' the item start, the two characters 正文 selected, a cursor inside
                             ' plain text, and the caption once more. The expected sorted prefixes
                             ' hold each of five kinds once, so the later records of the caption
                             ' and the heading add no bookmark.
                             Dim targets() As Word.Range = {doc.Range(1, 1), doc.Range(paras(2).Range.Start, paras(2).Range.Start), doc.Range(paras(3).Range.Start, paras(3).Range.Start),
                                                            doc.Range(paras(4).Range.Start, paras(4).Range.Start + 2), doc.Range(paras(4).Range.Start + 3, paras(4).Range.Start + 3), doc.Range(2, 2)}
                             For Each t As Word.Range In targets
                                 t.Select()
                                 f.btnRecordRef.PerformClick()
                                 Threading.Thread.Sleep(110)
                             Next
                             ' The heading recorded again from a reference to it.
                             doc.Range(paras(2).Range.Start, paras(2).Range.Start).Select()
                             f.btnRecordRef.PerformClick()
                             SetCursor(f, paras(5).Range.Start)
                             f.btnInsertRef.PerformClick()
                             Dim fd As Word.Field = paras(5).Range.Fields(1)
                             ' Selects the whole REF field, marks included, so the record takes
                             ' the heading the field points to. Inserting it again gives 绪论绪论 in
                             ' paragraph 5.
                             doc.Range(fd.Code.Start - 1, fd.Result.End + 1).Select()
                             f.btnRecordRef.PerformClick()
                             SetCursor(f, paras(5).Range.End - 1)
                             f.btnInsertRef.PerformClick()
                             ' Bookmarks whose names begin with an underscore are hidden and are
                             ' listed only while ShowHidden is on. Each name is cut to its
                             ' seven-character prefix and sorted ordinally, so the order is fixed.
                             doc.Bookmarks.ShowHidden = True
                             Dim names As New List(Of String)
                             For Each bm As Word.Bookmark In doc.Bookmarks
                                 names.Add(bm.Name.Substring(0, 7))
                             Next
                             doc.Bookmarks.ShowHidden = False
                             names.Sort(StringComparer.Ordinal)
                             names.Add(Shown(paras(5).Range))
                             Return names.ToArray()
                         End Function)
        Assert.Equal({"_TadCap", "_TadHea", "_TadItm", "_TadPag", "_TadTxt", "绪论绪论" & vbCr}, got)
    End Sub

    ''' <summary>Each reference format, simplified and detailed, inserts its MACROBUTTON placeholders.</summary>
    <Fact>
    Public Sub RefFormatsInsertPlaceholders()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim items() As ToolStripMenuItem = {f.tsmiMonograph, f.tsmiPaperCollection, f.tsmiDissertation, f.tsmiReport, f.tsmiPatent, f.tsmiStandard,
                                                                 f.tsmiMonographSub, f.tsmiJournalSub, f.tsmiNewspaperSub, f.tsmiElectronicResource, f.tsmiOtherRef}
                             Dim res As New List(Of String)
                             For Each simplified As Boolean In {True, False}
                                 ' The menu item toggles the mode, so it is clicked only when the
                                 ' current mode differs from the wanted one.
                                 If f.RefFormatSimplified <> simplified Then f.tsmiRefFormat.PerformClick()
                                 Dim counts As New List(Of String)
                                 For Each item As ToolStripMenuItem In items
                                     ' A new empty document is made for each item, so each count
                                     ' covers only that item's placeholders.
                                     Dim doc = NewDoc(f, "|")
                                     item.PerformClick()
                                     Dim n As Integer = 0
                                     For Each fd As Word.Field In doc.Range().Fields
                                         ' Counts the placeholder fields. For the simplified
                                         ' monograph, Shown gives the text of its seven prompts
                                         ' without their codes.
                                         If fd.Code.Text.Trim.StartsWith("MACROBUTTON NoMacro ") Then n += 1
                                     Next
                                     counts.Add(CStr(n))
                                     If item Is f.tsmiMonograph Then res.Add(Shown(doc.Range()))
                                 Next
                                 res.Add(String.Join(",", counts))
                             Next
                             Return res.ToArray()
                         End Function)
        Assert.Equal({"主要责任者.文献题名[文献类型标识].出版地:出版者,出版年:引文页码." & vbCr, "7,6,7,7,6,3,9,8,6,8,6",
                      "主要责任者.文献题名:其他题名信息[文献类型标识/文献载体标识].其他责任者.版本项.出版地:出版者,出版年:引文页码[引用日期].获取和访问路径.数字对象唯一标识符." & vbCr,
                      "14,13,13,13,10,13,17,13,10,13,13"}, got)
    End Sub

    ''' <summary>With a type or carrier placeholder selected, the chosen label replaces it; each placeholder
    ''' is told as its own kind, in either language.</summary>
    <Fact>
    Public Sub LabelReplacesSelectedPlaceholder()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc = NewDoc(f, "|")
                             ' The detailed format is used, because its newspaper entry holds both
                             ' placeholders, which are later filled as [N/OL].
                             If f.RefFormatSimplified Then f.tsmiRefFormat.PerformClick()
                             f.tsmiNewspaperSub.PerformClick()
                             ' Which label menu the selected placeholder opens, also in the English version.
                             Dim isLabel = Function(name As String) GetType(MainForm).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing).ToString()
                             Dim labels As New List(Of String)
                             For Each pair In {Tuple.Create("文献类型标识", f.tsmiNewspaperTL), Tuple.Create("文献载体标识", f.tsmiOnlineTL)}
                                 For Each fd As Word.Field In doc.Range().Fields
                                     ' Selects the whole first field whose code ends with the
                                     ' placeholder name, marks included. In this single-line If,
                                     ' Exit For runs only on a match.
                                     If fd.Code.Text.Trim.EndsWith(pair.Item1) Then doc.Range(fd.Code.Start - 1, fd.Result.End + 1).Select() : Exit For
                                 Next
                                 f.enVersion = True
                                 ' With enVersion on, the type placeholder answers True only to
                                 ' IsRTLfieldSelected and the carrier placeholder only to
                                 ' IsMTLfieldSelected, giving TrueFalse,FalseTrue.
                                 labels.Add(isLabel("IsRTLfieldSelected") & isLabel("IsMTLfieldSelected"))
                                 f.enVersion = False
                                 ' With the language switched back, the label item replaces the
                                 ' selected placeholder: N for the type and OL for the carrier.
                                 pair.Item2.PerformClick()
                             Next
                             Return {Shown(doc.Range()), String.Join(",", labels)}
                         End Function)
        Assert.Contains("析出文献题名[N/OL].报纸题名", got(0))
        Assert.Equal("TrueFalse,FalseTrue", got(1))
    End Sub

    ''' <summary>With navigation select on, a shift-move into another chapter selects from the old place
    ''' to the end of the new place's chapter (the key state is what the keyboard hook would set).</summary>
    <Fact>
    Public Sub NavSelectSelectsToChapterEnd()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             ' Chapters start at the headings 一, 二 and 三. The cursor moves from 甲
                             ' in chapter 一 to 乙 in chapter 二.
                             Dim doc = NewDoc(f, "标题 1|一", "|甲", "标题 1|二", "|乙", "标题 1|三")
                             Dim paras As Word.Paragraphs = doc.Range().Paragraphs
                             SetCursor(f, paras(2).Range.Start)
                             Dim t As Type = GetType(MainForm)
                             Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                             ' Sets the private fields the selection handler reads: first the
                             ' place the move starts from, then the key and shift states held
                             ' during a shift-move.
                             t.GetField("prevRng", flags).SetValue(f, f.wdObj.Selection.Range)
                             f.tsmiNavSelect.Enabled = True ' as a registered copy's drop-down leaves it
                             f.tsmiNavSelect.PerformClick()
                             t.GetField("isKeyDown", flags).SetValue(f, True)
                             t.GetField("isShiftDown", flags).SetValue(f, True)
                             ' This is the shift-move. The selection then runs from the start of
                             ' paragraph 2 to the end of chapter 二, which is the start of heading
                             ' 三 in paragraph 5.
                             SetCursor(f, paras(4).Range.Start + 1)
                             t.GetField("isKeyDown", flags).SetValue(f, False)
                             t.GetField("isShiftDown", flags).SetValue(f, False)
                             ' The second click turns navigation select off again.
                             f.tsmiNavSelect.PerformClick()
                             Return {f.wdObj.Selection.Start, f.wdObj.Selection.End, paras(2).Range.Start, paras(5).Range.Start}
                         End Function)
        Assert.Equal({got(2), got(3)}, {got(0), got(1)})
    End Sub
End Class
