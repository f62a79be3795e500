Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Word = Microsoft.Office.Interop.Word
Imports Strs = ThesesAssistDrawer_Word.My.Resources.TadStrings

''' <summary>
''' Thesis templates and layouts: create, save and open a template, update and regulate
''' layouts, each from its menu item; then the manual-number rules regulate rests on.
''' </summary>
Public Class TemplateTests
    ''' <summary>"style|listString|text" of each paragraph.</summary>
    Private Shared Function Paras(d As Word.Document) As String()
        Return Ui.Run(Function() d.Range().Paragraphs.Cast(Of Word.Paragraph)().Select(
            Function(p) CType(p.Range.Style, Word.Style).NameLocal & "|" & p.Range.ListFormat.ListString & "|" & p.Range.Text.TrimEnd(ChrW(13))).ToArray())
    End Function

    ''' <summary>
    ''' Clicks the item as the menu does and answers what the job shows as a user would: a message
    ''' box is closed (its caption kept), a file dialog gets fileName typed and its OK pressed.
    ''' </summary>
    Private Shared Function ClickAnswering(item As ToolStripMenuItem, Optional fileName As String = Nothing) As List(Of String)
        Dim f = Ui.Main
        Dim done As Boolean = False
        Dim shown As New List(Of String)
        Ui.Run(Sub() f.BeginInvoke(New Action(Sub()
                                                   item.PerformClick()
                                                   done = True
                                               End Sub)))
        Do Until Ui.Run(Function() done)
            Threading.Thread.Sleep(50)
            Ui.Run(Sub()
                       For Each dlg As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                           shown.Add(dlg.Text)
                           Dim nameBox = dlg.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList)
                           If nameBox Is Nothing Then
                               dlg.Close()
                           Else
                               nameBox.Text = fileName
                               CType(dlg.AcceptButton, Button).PerformClick()
                           End If
                       Next
                   End Sub)
        Loop
        Return shown
    End Function

    ''' <summary>A private MainForm member, called on the UI thread.</summary>
    Private Shared Function CallPrivate(name As String, ParamArray args() As Object) As Object
        Dim f = Ui.Main
        Return Ui.Run(Function() GetType(MainForm).GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance).First(
            Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(f, args))
    End Function

    <Fact>
    Public Sub CreateTemplateBuildsThesisAndPaperFromSetup()
        Dim f = Ui.Main
        ' Setup 0, the science thesis: cover, both abstracts, contents, lists, 5 chapters, references,
        ' appendix; page numbers "第 n 页" in the footer, the title in a lined header.
        Assert.Empty(ClickAnswering(f.tsmiCreateTemplate))
        Dim d As Word.Document = Ui.Run(Function() f.wdObj.ActiveDocument)
        Dim ps = Paras(d)
        Dim order = {"【Word论文模板替换页】", "摘  要", "ABSTRACT", "目  录", "插图目录", "附表目录", "标题 1|第1章|", "参考文献", "【附录标题】"}
        Dim at = order.Select(Function(t) Array.FindIndex(ps, Function(p) p.EndsWith("|" & t) OrElse p.StartsWith(t))).ToArray()
        Assert.DoesNotContain(-1, at)
        Assert.Equal(at.OrderBy(Function(i) i), at)
        Assert.Equal(5, ps.Count(Function(p) p.StartsWith("标题 1|")))
        Assert.Contains("标题 2|5.1|", ps)
        Assert.Contains("参考文献||[3] 作者. 题名[J]. 刊名, 年, 卷(期): 页码.", ps)
        ' In Word: cover | front matter (Roman numbers) | body ("第 n 页" from 1, the title in a lined header).
        Dim body = Ui.Run(Function()
                              Dim fr As Word.Section = d.Sections(2), sec As Word.Section = d.Sections(d.Sections.Count)
                              Return {d.Sections(1).Footers(1).Range.Fields.Count.ToString(),
                                      fr.Footers(1).PageNumbers.NumberStyle.ToString(), fr.Footers(1).Range.Fields(1).Code.Text.Trim(),
                                      sec.Footers(1).Range.Text.StartsWith("第 ").ToString(), sec.Footers(1).Range.Fields(1).Code.Text.Trim(),
                                      sec.Footers(1).PageNumbers.NumberStyle.ToString(), sec.Headers(1).Range.Text.Contains("学位论文页眉").ToString(),
                                      sec.Headers(1).Range.ParagraphFormat.Borders(Word.WdBorderType.wdBorderTop).LineStyle.ToString()}
                          End Function)
        Assert.Equal({"0", "wdPageNumberStyleUppercaseRoman", "PAGE", "True", "PAGE", "wdPageNumberStyleArabic", "True", "wdLineStyleSingle"}, body)

        ' Setup 2, the academic paper: its title block, chapters and references only.
        Ui.Run(Sub() f.CurTemplateSetupID = 2)
        Assert.Empty(ClickAnswering(f.tsmiCreateTemplate))
        Ui.Run(Sub() f.CurTemplateSetupID = 0)
        ps = Paras(Ui.Run(Function() f.wdObj.ActiveDocument))
        Assert.Equal("【学术论文标题】", ps(0).Split("|"c)(2))
        Assert.Equal("标题 1|1|", ps.First(Function(p) p.StartsWith("标题 1|")))
        Assert.DoesNotContain(ps, Function(p) p.EndsWith("目  录") OrElse p.EndsWith("【附录标题】"))
        Assert.Contains(ps, Function(p) p.StartsWith("参考文献||[1]"))
    End Sub

    <Fact>
    Public Sub SaveAsTemplateThenOpenBringsItBack()
        Dim f = Ui.Main
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "tpl_" & Guid.NewGuid().ToString("N") & ".dotx")
        Dim d = NewDoc("标题 1|绪论", "正文|模板正文")
        Assert.Equal({"保存模板"}, ClickAnswering(f.tsmiSaveTemplate, file))
        Assert.True(IO.File.Exists(file))
        Assert.Equal(IO.Path.GetFileName(file), Ui.Run(Function() d.Name))
        Ui.Run(Sub() d.Close())
        Assert.Equal({"打开模板"}, ClickAnswering(f.tsmiOpenTemplate, file))
        Assert.Equal({"标题 1||绪论", "正文||模板正文"}, Paras(Ui.Run(Function() f.wdObj.ActiveDocument)))
    End Sub

    <Fact>
    Public Sub UpdateLayoutsIsGatedThenAppliesSetup()
        Dim f = Ui.Main
        Dim d = NewDoc("标题 1|绪论", "标题 2|背景", "正文|正文文字")
        Ui.Run(Sub() d.Range(0, 0).Select())
        Ui.Run(Sub() f.tsmiThesesLayout.ShowDropDown())
        Ui.Run(Sub() f.tsmiThesesLayout.HideDropDown())
        Assert.False(Ui.Run(Function() f.tsmiUpdateLayouts.Enabled))
        ' Enabled as a registered copy's drop-down leaves it.
        Ui.Run(Sub() f.tsmiUpdateLayouts.Enabled = True)
        Assert.Equal({Strs.msgInfo}, ClickAnswering(f.tsmiUpdateLayouts))
        Assert.Equal({"标题 1|第1章|绪论", "标题 2|1.1|背景", "正文||正文文字"}, Paras(d))
        Dim got = Ui.Run(Function() {d.Styles("标题 1").Font.NameFarEast, CStr(d.Styles("标题 1").Font.Size), CStr(d.Sections(1).PageSetup.LeftMargin = f.wdObj.CentimetersToPoints(3))})
        Assert.Equal({"黑体", "16", "True"}, got)
    End Sub

    <Fact>
    Public Sub RegulateLayoutsSpendsCountAndErasesManualNumbers()
        Dim f = Ui.Main
        Dim lines = {"正文|第一章 绪论", "正文|1.1 背景", "正文|1.1.1 方法", "正文|2020年的研究", "正文|[1] 作者. 题名[J]."}
        Dim d = NewDoc(lines)
        Ui.Run(Sub() f.CountLeft = 0)
        Ui.Run(Sub() d.Range().Select())
        Assert.Equal({Strs.msgPrompt}, ClickAnswering(f.tsmiRegulateLayouts))
        Assert.Equal(lines.Select(Function(l) l.Replace("|", "||")), Paras(d))

        Ui.Run(Sub() f.CountLeft = 1)
        Ui.Run(Sub() d.Range().Select())
        Assert.Equal({Strs.msgInfo}, ClickAnswering(f.tsmiRegulateLayouts))
        Assert.Equal(0D, Ui.Run(Function() f.CountLeft))
        Assert.Equal({"标题 1|第1章|绪论", "标题 2|1.1|背景", "标题 3|1.1.1|方法", "正文||2020年的研究", "参考文献||作者. 题名[J]."}, Paras(d))
    End Sub

    ''' <summary>
    ''' In the program's own template, the appendix header items show the appendix heading, its
    ''' number and title (the switch on the recorded heading's page).
    ''' </summary>
    <Fact>
    Public Sub AppendixHeaderFieldsShowAppendixHeading()
        Dim f = Ui.Main
        Assert.Empty(ClickAnswering(f.tsmiCreateTemplate))
        Dim d As Word.Document = Ui.Run(Function() f.wdObj.ActiveDocument)
        For Each item In {f.tsmiHeaderAppendixHead1, f.tsmiHeaderAppendixHeadSwitch}
            Dim header = Ui.Run(Function()
                                    Dim apx As Word.Range = d.Range().Paragraphs.Cast(Of Word.Paragraph)().First(Function(p) p.Range.Text.StartsWith("【附录标题】")).Range
                                    apx.Select()
                                    f.btnRecordRef.PerformClick()
                                    f.wdObj.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader
                                    item.Enabled = True
                                    item.PerformClick()
                                    f.wdObj.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument
                                    Return apx.Sections(1).Headers(1).Range
                                End Function)
            Assert.Equal("附录A 【附录标题】", Ui.Run(Function() header.Fields(1).Result.Text))
            ' Nor does the switch's other level name a style the document lacks (inner results sit in the codes).
            Assert.DoesNotContain("错误", Ui.Run(Function() header.Text))
        Next
    End Sub

    ''' <summary>GetRegStrs: one start-anchored pattern per modifier pair, escaped, deduplicated.</summary>
    <Fact>
    Public Sub RegStrsFollowNumStyleAndModifiers()
        ' numStyle, left, right, pattern count, text the patterns match, text they don't
        Dim cases As Object()() = {
            New Object() {0, "", "", 1, " 12 背景", "一 背景"},
            New Object() {1, "", "", 1, "③方法", "3方法"},
            New Object() {2, "Chapter", "", 1, "chapter iv", "Chapter 4"},
            New Object() {4, "", ".", 1, "B. 方法", "B 方法"},
            New Object() {5, "(", ")", 1, "(c)方法", "c)方法"},
            New Object() {6, "第", "章", 1, "第 十二 章绪论", "第12章绪论"},
            New Object() {7, "第;第", "章", 1, "第叁章", "第三章"},
            New Object() {0, "[;［", "];］", 4, "［2］作者", "2］作者"}}
        For Each c In cases
            Dim hs As New ModTypeDef.ThesisHeadingStyle With {.numStyle = c(0), .leftModi = c(1), .rightModi = c(2)}
            Dim regStrs = CType(CallPrivate("GetRegStrs", hs), String())
            Assert.Equal(c(3), regStrs.Length)
            Assert.All(regStrs, Sub(r) Assert.StartsWith("^\s*", r))
            Assert.True(regStrs.Any(Function(r) Regex.IsMatch(c(4), r, RegexOptions.IgnoreCase)), CStr(c(4)))
            Assert.False(regStrs.Any(Function(r) Regex.IsMatch(c(5), r, RegexOptions.IgnoreCase)), CStr(c(5)))
        Next
    End Sub

    ''' <summary>
    ''' EraseManualNum*: a heading level's first matching pattern is erased (-1), else nothing (0);
    ''' a reference number is tested on the automatic list number when there is one, and erased
    ''' from the text only where the text has it.
    ''' </summary>
    <Fact>
    Public Sub ManualNumbersAreErasedOnlyWhereTheyMatch()
        Dim f = Ui.Main
        Ui.Run(Sub() f.CurTemplateSetupID = 1)
        Dim lvlStrs = CallPrivate("GetRegStrsList")
        Ui.Run(Sub() f.CurTemplateSetupID = 0)
        Dim refStrs As New List(Of String()) From {CType(CallPrivate("GetRegStrs", New ModTypeDef.ThesisHeadingStyle With {.numStyle = 0, .leftModi = "[;［", .rightModi = "];］"}), String())}
        Dim d = NewDoc("正文|第二节 背景", "正文|背景第二节", "正文|（三）细节", "正文|[1] 作者", "正文|作者[1]", "正文|［2］作者", "正文|")
        Dim para = Function(i As Integer) Ui.Run(Function() d.Range().Paragraphs(i).Range)
        Dim heading = Function(i As Integer, n As Integer) CallPrivate("EraseManualNumOfHeadingNSuccess", para(i), n, lvlStrs)
        Dim refs = Function(i As Integer) CallPrivate("EraseManualNumOfRefsListSuccess", para(i), refStrs)
        Assert.Equal({-1, 0, 0, -1}, {heading(1, 2), heading(2, 2), heading(3, 3), heading(3, 4)})
        Assert.Equal({True, False, True, False}, {refs(4), refs(5), refs(6), refs(7)})
        Assert.Equal({"正文||背景", "正文||背景第二节", "正文||细节", "正文||作者", "正文||作者[1]", "正文||作者", "正文||"}, Paras(d))

        ' Automatically numbered "[n]" references: the list number decides, the text loses a typed number.
        d = NewDoc("正文|[7] 作者", "正文|作者")
        Ui.Run(Sub()
                   d.Styles.Add("参考文献")
                   With d.ListTemplates.Add(True).ListLevels(1)
                       .NumberFormat = "[%1]"
                       .LinkedStyle = "参考文献"
                   End With
                   d.Range().Style = "参考文献"
               End Sub)
        Assert.Equal({True, True}, {refs(1), refs(2)})
        Assert.Equal({"参考文献|[1]|作者", "参考文献|[2]|作者"}, Paras(d))
    End Sub
End Class
