Imports System.Text.RegularExpressions
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Captions for pictures, tables and equations, their numbers, chapter numbering and the
''' multi-figure layouts, each pressed as the drawer or the menu presses it.
''' </summary>
Public Class CaptionTests
    ''' <summary>
    ''' Every test drives the same MainForm from Ui.Main, so a setting a test changes on it
    ''' (AutoCaption, snHeadingUser, the caption parameters) would carry into later tests; the tests
    ''' that change one put it back in a Finally block.
    ''' </summary>
    Private ReadOnly f As MainForm = Ui.Main

    ''' <summary>
    ''' A new document from lines "style|text"; "@" is a paragraph holding one picture. Level 1 of a
    ''' list numbers "标题 1" as "第%1章" (Arabic), so STYLEREF \s gives the chapter number.
    ''' </summary>
    Private Function NewDoc(ParamArray lines() As String) As Word.Document
        Return Ui.Run(Function()
                          Dim doc As Word.Document = f.wdObj.Documents.Add()
                          ' Headings in style "标题 1" get level 1 of this list, so the first reads
                          ' 第1章, the second 第2章, and caption numbers can take 1, 2, … as their
                          ' chapter part.
                          Dim lt As Word.ListTemplate = doc.ListTemplates.Add(True)
                          lt.ListLevels(1).NumberFormat = "第%1章"
                          lt.ListLevels(1).LinkedStyle = "标题 1"
                          For i As Integer = 0 To lines.Length - 1
                              If i > 0 Then doc.Range(doc.Range().End - 1, doc.Range().End - 1).InsertAfter(vbCr)
                              Dim para As Word.Range = doc.Range().Paragraphs(i + 1).Range
                              Dim p As Integer = para.Start
                              ' For "@" the paragraph is set to 正文 before the picture goes in at
                              ' its start, giving a paragraph holding only the picture, which
                              ' Shown renders as "@".
                              If lines(i) = "@" Then
                                  doc.Range(p, p).Style = "正文"
                                  doc.Range().InlineShapes.AddPicture(Photo, , , doc.Range(p, p))
                              Else
                                  ' Every non-picture line must contain "|"; without it parts(1)
                                  ' throws. "正文|" gives an empty paragraph in that style.
                                  Dim parts() As String = lines(i).Split("|"c)
                                  doc.Range(p, p).InsertAfter(parts(1))
                                  doc.Range(p, p).Style = parts(0)
                              End If
                          Next
                          Return doc
                      End Function)
    End Function

    Private Shared ReadOnly Property Photo As String
        Get
            ' The picture is looked up beside the running test binaries, in a Photos folder under
            ' the base directory.
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Photos", "sky.png")
        End Get
    End Property

    ''' <summary>Paragraph n's text as shown: field codes and hidden results left out.</summary>
    Private Function Para(doc As Word.Document, n As Integer) As String
        ' n is 1-based, as in Word's Paragraphs collection.
        Return Ui.Run(Function() Shown(doc.Range().Paragraphs(n).Range.Text))
    End Function

    Private Shared Function Shown(s As String) As String
        ' Removes each field code from its begin character (19) up to its separator (20), then
        ' drops the end characters (21), so ChrW(19) & "SEQ 图" & ChrW(20) & "1" & ChrW(21) becomes
        ' "1"; a picture's anchor character (1) becomes "@", and all trailing paragraph and cell
        ' marks go, so an empty paragraph gives "".
        s = Regex.Replace(s, ChrW(19) & "[^" & ChrW(20) & "]*" & ChrW(20), "")
        Return s.Replace(ChrW(21), "").Replace(ChrW(1), "@").TrimEnd(ChrW(13), ChrW(7))
    End Function

    Private Function Texts(doc As Word.Document) As String()
        ' The count is read once; element i - 1 of the result holds paragraph i.
        Dim n As Integer = Ui.Run(Function() doc.Range().Paragraphs.Count)
        Return Enumerable.Range(1, n).Select(Function(i) Para(doc, i)).ToArray()
    End Function

    Private Sub SelectPic(doc As Word.Document, k As Integer)
        ' k counts pictures from 1 in document order; selecting one is how the caption buttons are
        ' pointed at it.
        Ui.Run(Sub() doc.Range().InlineShapes(k).Range.Select())
    End Sub

    Private Function Caption(doc As Word.Document, n As Integer) As Word.Range
        Return Ui.Run(Function() doc.Range().Paragraphs(n).Range)
    End Function

    ''' <summary>Clicks a menu item as the open menu offers it (its drop-down check may have left it disabled).</summary>
    Private Sub Click(item As ToolStripItem)
        Ui.Run(Sub()
                   ' A ToolStripItem's PerformClick raises Click only while it is enabled, hence
                   ' the reset first.
                   item.Enabled = True
                   item.PerformClick()
               End Sub)
    End Sub

    ''' <summary>Starts a click that opens a modal window, as the user's click would, and returns.</summary>
    Private Sub ClickLater(a As Action)
        ' BeginInvoke queues the action and returns at once, so a modal dialog or message box it
        ' opens does not hold up the test, which then looks for the window with WaitForm.
        Ui.Run(Sub() f.BeginInvoke(a))
    End Sub

    ''' <summary>Waits for an open form of type T (a MessageBox is a Form under Mono).</summary>
    Private Function WaitForm(Of T As Form)(Optional title As String = Nothing) As T
        ' Looks up to 100 times, calling Ui.Pump(100) before each look; a null title matches any
        ' form of type T, otherwise Text must match exactly, and Nothing comes back if none
        ' appears.
        For i As Integer = 1 To 100
            Ui.Pump(100)
            Dim fm As T = Ui.Run(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) title Is Nothing OrElse x.Text = title))
            If fm IsNot Nothing Then Return fm
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub FigCaptionGoesBelowPictureInCaptionStyle()
        Dim doc = NewDoc("标题 1|绪论", "@", "正文|后文")
        SelectPic(doc, 1)
        ' Traced: heading is paragraph 1, picture 2; the caption becomes paragraph 3 and 后文 moves
        ' to 4, numbered 1.1 from the first chapter.
        Ui.Run(Sub() f.btnFigCaption.PerformClick())
        Assert.Equal({"绪论", "@", "图 1.1" & vbTab, "后文"}, Texts(doc))
        Ui.Run(Sub()
                   Dim cap As Word.Range = doc.Range().Paragraphs(3).Range
                   Assert.Equal("题注", CType(cap.Style, Word.Style).NameLocal)
                   Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphCenter, cap.ParagraphFormat.Alignment)
                   ' The \s 1 switch restarts the sequence after each level-1 heading, which is
                   ' what gives the .1 after the chapter number.
                   Assert.Equal("SEQ 图_nol \* ARABIC \s 1", cap.Fields(2).Code.Text.Trim())
                   ' The cursor waits at the caption's end for its text.
                   Assert.Equal(cap.End - 1, f.wdObj.Selection.Start)
               End Sub)
    End Sub

    <Fact>
    Public Sub TabCaptionGoesAboveTable()
        Dim doc = NewDoc("标题 1|绪论", "正文|前文", "正文|")
        Ui.Run(Sub()
                   ' The table is built on the empty third paragraph; with its first cell selected
                   ' the caption is expected above it, so the table then starts at paragraph 4.
                   Dim t As Word.Table = doc.Tables.Add(doc.Range().Paragraphs(3).Range, 2, 2)
                   t.Cell(1, 1).Range.Select()
                   f.btnTabCaption.PerformClick()
               End Sub)
        Assert.Equal({"绪论", "前文", "表 1.1" & vbTab}, Texts(doc).Take(3).ToArray())
        Assert.Equal(1, Ui.Run(Function() doc.Range().Paragraphs(4).Range.Tables.Count))
    End Sub

    <Fact>
    Public Sub EquCaptionNumbersEquationAtLineEnd()
        Dim doc = NewDoc("标题 1|绪论", "正文|E=mc2")
        Ui.Run(Sub()
                   ' The caret sits at the equation paragraph's start; the number is expected
                   ' after a tab at the end of that same paragraph, in parentheses.
                   doc.Range(doc.Range().Paragraphs(2).Range.Start, doc.Range().Paragraphs(2).Range.Start).Select()
                   f.btnEquCaption.PerformClick()
               End Sub)
        Assert.Equal("E=mc2" & vbTab & "(1.1)", Para(doc, 2))
    End Sub

    <Fact>
    Public Sub QuickCaptionCaptionsPictureAndTellsWhenNothingToCaption()
        Dim doc = NewDoc("标题 1|绪论", "@", "正文|文字")
        SelectPic(doc, 1)
        Ui.Run(Sub() f.btnQuickCaption.PerformClick())
        Assert.Equal("图 1.1" & vbTab, Para(doc, 3))
        ' Paragraph 4 holds only text, so there is nothing to caption; ClickLater is needed
        ' because the note box is modal, and the paragraph count staying 4 shows nothing was
        ' added.
        Ui.Run(Sub() doc.Range(doc.Range().Paragraphs(4).Range.Start, doc.Range().Paragraphs(4).Range.Start).Select())
        ClickLater(Sub() f.btnQuickCaption.PerformClick())
        Dim msg = WaitForm(Of Form)(ThesesAssistDrawer_Word.My.Resources.TadStrings.msgNote)
        Assert.NotNull(msg)
        Ui.Run(Sub() msg.Close())
        Assert.Equal(4, Texts(doc).Length)
    End Sub

    <Fact>
    Public Sub AutoCaptionCaptionsInsertedPicture()
        Dim doc = NewDoc("标题 1|绪论", "正文|")
        ' AutoCaption is a form-wide setting; with it on, inserting the picture into the empty
        ' paragraph 2 alone is expected to add the caption as paragraph 3.
        Ui.Run(Sub() f.AutoCaption = True)
        Try
            Ui.Run(Sub()
                       doc.Range(doc.Range().Paragraphs(2).Range.Start, doc.Range().Paragraphs(2).Range.Start).Select()
                       f.wdObj.Selection.InlineShapes.AddPicture(Photo)
                       f.wdObj.Selection.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                   End Sub)
        Finally
            Ui.Run(Sub() f.AutoCaption = False)
        End Try
        Assert.Equal({"绪论", "@", "图 1.1" & vbTab}, Texts(doc))
    End Sub

    <Fact>
    Public Sub CaptionNumbersLockUnlockAndUpdate()
        Dim doc = NewDoc("标题 1|绪论", "@", "@")
        SelectPic(doc, 2)
        Ui.Run(Sub() f.btnFigCaption.PerformClick())
        ' Picture 2 sits in paragraph 3, so its caption is paragraph 4 and is the one locked; Word
        ' reports a locked field as -1.
        Click(f.tsmiCapNumLock)
        Assert.Equal(-1, Ui.Run(Function() doc.Range().Paragraphs(4).Range.Fields.Locked))
        SelectPic(doc, 1)
        ' Captioning picture 1 puts a new caption at paragraph 3 and pushes the locked one to
        ' paragraph 5, still showing 1.1.
        Ui.Run(Sub() f.btnFigCaption.PerformClick())
        ' The locked number keeps its old value while the new caption before it is numbered.
        Assert.Equal({"图 1.1" & vbTab, "图 1.1" & vbTab}, {Para(doc, 3), Para(doc, 5)})
        Click(f.tsmiCapNumUnlock)
        Assert.Equal(0, Ui.Run(Function() doc.Range().Paragraphs(5).Range.Fields.Locked))
        ' Once unlocked, updating renumbers the later caption to 1.2.
        Click(f.tsmiCapNumUpdate)
        Assert.Equal("图 1.2" & vbTab, Para(doc, 5))
    End Sub

    <Fact>
    Public Sub ChapterNumberStyleAndRestart()
        ' Without heading numbering there is nothing to switch, and the document stays as it is.
        Dim plain = NewDoc("正文|绪论")
        Ui.Run(Sub()
                   ' Unlinking the list from "标题 1" leaves the heading unnumbered, so its
                   ' ListString is empty.
                   plain.ListTemplates(1).ListLevels(1).LinkedStyle = ""
                   plain.Range().Paragraphs(1).Range.Style = "标题 1"
               End Sub)
        Click(f.tsmiChapNumStyleChinese)
        Assert.Equal({"绪论"}, Texts(plain))
        Assert.Equal("", Ui.Run(Function() plain.Range().Paragraphs(1).Range.ListFormat.ListString))
        Dim doc = NewDoc("标题 1|绪论", "标题 1|方法", "标题 1|结论")
        Dim listString = Function(n As Integer) Ui.Run(Function() doc.Range().Paragraphs(n).Range.ListFormat.ListString)
        ' With the caret at the start, the style switches apply to every chapter heading: 第二章,
        ' then 第2章 again.
        Ui.Run(Sub() doc.Range(0, 0).Select())
        Click(f.tsmiChapNumStyleChinese)
        Assert.Equal("第二章", listString(2))
        Click(f.tsmiChapNumStyleArabic)
        Assert.Equal("第2章", listString(2))
        Ui.Run(Sub() doc.Range().Paragraphs(2).Range.Select())
        ' Starting at one on heading 2 gives it 1 and heading 3 then 2; continuing from the
        ' previous gives heading 3 the number 3 again.
        Click(f.tsmiChapNumStartAtOne)
        Assert.Equal({"第1章", "第1章", "第2章"}, {listString(1), listString(2), listString(3)})
        Click(f.tsmiChapNumContiPrev)
        Assert.Equal("第3章", listString(3))
    End Sub

    <Fact>
    Public Sub CaptionNumbersRestartInEachChapter()
        ' Under the built-in heading each caption's own number restarts after a chapter heading.
        Dim doc = NewDoc("标题 1|绪论", "@", "@", "标题 1|方法", "@")
        ' Captions shift the text but not the order of the pictures, so InlineShapes(k) still
        ' finds the k-th; the expected layout is heading, picture, caption, picture, caption,
        ' heading, picture, caption.
        For k As Integer = 1 To 3
            SelectPic(doc, k)
            Ui.Run(Sub() f.btnFigCaption.PerformClick())
        Next
        Assert.Equal({"图 1.1" & vbTab, "图 1.2" & vbTab, "方法", "图 2.1" & vbTab},
                     {Para(doc, 3), Para(doc, 5), Para(doc, 6), Para(doc, 8)})
        ' Under a renamed chapter style the restart fields put in its headings do it.
        Ui.Run(Sub() f.snHeadingUser(0) = "章")
        Try
            doc = NewDoc("正文|绪论", "@", "@", "正文|方法", "@")
            Ui.Run(Sub()
                       doc.Styles.Add("章")
                       doc.ListTemplates(1).ListLevels(1).LinkedStyle = "章"
                       doc.Range().Paragraphs(1).Range.Style = "章"
                       doc.Range().Paragraphs(4).Range.Style = "章"
                       doc.Range().Paragraphs(4).Range.Select()
                   End Sub)
            Click(f.tsmiFieldsHeading)
            Ui.Run(Sub()
                       ' With the whole document selected one click is expected to caption all
                       ' three pictures, matching the layout of the first half.
                       doc.Range().Select()
                       f.btnFigCaption.PerformClick()
                   End Sub)
        Finally
            Ui.Run(Sub() f.snHeadingUser(0) = f.snHeading(0))
        End Try
        Assert.Equal({"图 1.1" & vbTab, "图 1.2" & vbTab, "方法", "图 2.1" & vbTab},
                     {Para(doc, 3), Para(doc, 5), Para(doc, 6), Para(doc, 8)})
    End Sub

    ''' <summary>The template's lists of figures and of tables, once updated, hold their own captions.</summary>
    <Fact>
    Public Sub TemplateListsOfFiguresAndTablesHoldTheirCaptions()
        Ui.Run(Sub() f.tsmiCreateTemplate.PerformClick())
        Dim doc As Word.Document = Ui.Run(Function() f.wdObj.ActiveDocument)
        Dim body As Integer = Ui.Run(Function()
                                         Dim ps = doc.Range().Paragraphs.Cast(Of Word.Paragraph)().ToList()
                                         ' FindIndex is 0-based, so + 2 gives the 1-based number
                                         ' of the paragraph after the first "标题 1"; if none is
                                         ' found the result is 1.
                                         Return ps.FindIndex(Function(x) CType(x.Range.Style, Word.Style).NameLocal = "标题 1") + 2
                                     End Function)
        Ui.Run(Sub()
                   Dim p = doc.Range().Paragraphs(body).Range.Start
                   ' Two marks inserted at the paragraph's start leave empty paragraphs body and
                   ' body + 1: the picture goes into the first, the table into the second.
                   doc.Range(p, p).InsertAfter(vbCr & vbCr)
                   doc.Range().InlineShapes.AddPicture(Photo, , , doc.Range(p, p))
                   doc.Tables.Add(doc.Range().Paragraphs(body + 1).Range, 2, 2)
                   doc.Range().Paragraphs(body).Range.Select()
                   f.btnFigCaption.PerformClick()
                   doc.Tables(1).Cell(1, 1).Range.Select()
                   f.btnTabCaption.PerformClick()
               End Sub)
        Click(f.tsmiFieldsUpdate)
        Dim t = Texts(doc)
        ' Each list is expected to hold its heading, one entry with the caption, a second tab and
        ' page 1, then an empty paragraph.
        Assert.Equal({"插图目录", "图 1.1" & vbTab & vbTab & "1", ""}, t.Skip(Array.IndexOf(t, "插图目录")).Take(3).ToArray())
        Assert.Equal({"附表目录", "表 1.1" & vbTab & vbTab & "1", ""}, t.Skip(Array.IndexOf(t, "附表目录")).Take(3).ToArray())
    End Sub

    ''' <summary>Selects the pictures and opens the dialog as the enabled menu item would.</summary>
    Private Function OpenMultiFigForm(Of T As Form)(item As ToolStripItem, ok As Func(Of T, Button)) As Word.Document
        Dim doc = NewDoc("标题 1|绪论", "正文|前文", "@", "@", "正文|后文")
        ' The selection runs from paragraph 3's start to just before paragraph 4's mark, covering
        ' both pictures but not that mark.
        Ui.Run(Sub() doc.Range(doc.Range().Paragraphs(3).Range.Start, doc.Range().Paragraphs(4).Range.End - 1).Select())
        ClickLater(Sub()
                       item.Enabled = True
                       item.PerformClick()
                   End Sub)
        Dim dlg = WaitForm(Of T)()
        Assert.NotNull(dlg)
        ' The dialog is modal, so its OK button is also pressed through ClickLater; the pump then
        ' gives the layout time to finish before the document is read.
        ClickLater(Sub() ok(dlg).PerformClick())
        Ui.Pump(1000)
        Return doc
    End Function

    <Fact>
    Public Sub ShareFigCapLaysPicturesInTableWithOneCaption()
        Dim doc = OpenMultiFigForm(Of ShareFigCapForm)(f.tsmiShareFigCap, Function(d) CType(d.AcceptButton, Button))
        Dim t = Texts(doc)
        Assert.Equal(1, Ui.Run(Function() doc.Tables.Count))
        Assert.Equal(1, t.Count(Function(s) s.StartsWith("图 ")))
        ' Array.IndexOf is 0-based, so + 1 gives the caption's paragraph number; the caption must
        ' sit outside the table holding both pictures.
        Dim capPara = Array.IndexOf(t, "图 1.1" & vbTab) + 1
        Assert.Equal(0, Ui.Run(Function() doc.Range().Paragraphs(capPara).Range.Tables.Count))
        Assert.Equal(2, Ui.Run(Function() doc.Tables(1).Range.InlineShapes.Count))
    End Sub

    <Fact>
    Public Sub SeparateFigCapCaptionsEachPictureInItsCell()
        Dim doc = OpenMultiFigForm(Of SeparateFigCapForm)(f.tsmiSeparateFigCap, Function(d) d.btnOK)
        ' A completion message may appear; it is closed if so.
        Dim done = WaitForm(Of Form)(ThesesAssistDrawer_Word.My.Resources.TadStrings.msgInfo)
        If done IsNot Nothing Then Ui.Run(Sub() done.Close())
        Dim t = Texts(doc)
        Assert.Contains("图 1.1" & vbTab, t)
        Assert.Contains("图 1.2" & vbTab, t)
        Assert.Equal(2, Ui.Run(Function() doc.Tables(1).Range.InlineShapes.Count))
        Ui.Run(Sub()
                   For Each p As Word.Paragraph In doc.Range().Paragraphs
                       ' Range.Text still holds field codes, so a paragraph with "SEQ" is a
                       ' caption, and each must lie inside the table.
                       If p.Range.Text.Contains("SEQ") Then Assert.Equal(1, p.Range.Tables.Count)
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' The caption rules, each case on a new picture with CapParsForFig(0) and BilinForFig changed:
    ''' position, chapter number (none, level 2), the separators, label omitted, bilingual lines.
    ''' </summary>
    <Fact>
    Public Sub CaptionRulesBranches()
        Dim cp = Ui.Run(Function() f.CapParsForFig(0))
        ' Changes go through cp, so the cases rely on CapParsForFig(0) being the object the form
        ' reads; saved keeps the five values to restore.
        Dim saved = Ui.Run(Function() Tuple.Create(cp.pos, cp.chapterLevel, cp.sepSymbol, cp.notInclLbl, f.BilinForFig.isBilin))
        Dim cases As New List(Of Tuple(Of Action, String()))
        cases.Add(Tuple.Create(Of Action, String())(Sub() cp.pos = Word.WdCaptionPosition.wdCaptionPositionAbove, {"图 1.1" & vbTab, "@"}))
        ' With level 9 the caption has no chapter part; with 1 it takes "1.1" from the level-2
        ' heading, given the "%1.%2" format set below.
        cases.Add(Tuple.Create(Of Action, String())(Sub() cp.chapterLevel = 9, {"@", "图 1" & vbTab}))
        cases.Add(Tuple.Create(Of Action, String())(Sub() cp.chapterLevel = 1, {"@", "图 1.1.1" & vbTab}))
        For Each sep In {Tuple.Create(0, "-"), Tuple.Create(2, ":"), Tuple.Create(3, "—"), Tuple.Create(4, "–")}
            ' Each case's lambda uses its own copy s of the pair.
            Dim s = sep
            cases.Add(Tuple.Create(Of Action, String())(Sub() cp.sepSymbol = CType(s.Item1, Word.WdSeparatorType), {"@", "图 1" & s.Item2 & "1" & vbTab}))
        Next
        cases.Add(Tuple.Create(Of Action, String())(Sub() cp.notInclLbl = True, {"@", "1.1" & vbTab}))
        cases.Add(Tuple.Create(Of Action, String())(Sub() f.BilinForFig.isBilin = True, {"@", "Figure 1.1" & vbTab, "图 1.1" & vbTab}))
        Try
            For Each c In cases
                Ui.Run(Sub()
                           ' Everything is reset before each case, so only the one setting it
                           ' changes differs from the saved values.
                           cp.pos = saved.Item1 : cp.chapterLevel = saved.Item2 : cp.sepSymbol = saved.Item3
                           cp.notInclLbl = saved.Item4 : f.BilinForFig.isBilin = saved.Item5
                           c.Item1.Invoke()
                       End Sub)
                Dim doc = NewDoc("标题 1|绪论", "标题 2|背景", "@")
                Ui.Run(Sub() doc.ListTemplates(1).ListLevels(2).LinkedStyle = "标题 2")
                Ui.Run(Sub() doc.ListTemplates(1).ListLevels(2).NumberFormat = "%1.%2")
                SelectPic(doc, 1)
                Ui.Run(Sub() f.btnFigCaption.PerformClick())
                ' Skip(2) passes over the two headings, leaving the picture and its caption lines
                ' in order.
                Assert.Equal(c.Item2, Texts(doc).Skip(2).ToArray())
            Next
        Finally
            Ui.Run(Sub()
                       cp.pos = saved.Item1 : cp.chapterLevel = saved.Item2 : cp.sepSymbol = saved.Item3
                       cp.notInclLbl = saved.Item4 : f.BilinForFig.isBilin = saved.Item5
                   End Sub)
        End Try
    End Sub
End Class
