Imports Microsoft.Office.Core
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' The function menu's jobs, each run from its menu item. Items behind the licence gate
''' are clicked as the enabled item is (Enabled set as a registered copy's drop-down would leave it).
''' </summary>
Public Class FunctionMenuTests

    ''' <summary>
    ''' PerformClick raises Click only on an enabled item, so Enabled is set first, as a registered
    ''' copy's drop-down would set it.
    ''' </summary>
    Private Shared Sub Click(item As ToolStripMenuItem)
        Ui.Run(Sub()
                   item.Enabled = True
                   item.PerformClick()
               End Sub)
    End Sub

    ''' <summary>Opens a drop-down as the menu does (its DropDownOpening pre-check runs).</summary>
    Private Shared Sub Open(item As ToolStripMenuItem)
        ' Shown and hidden again, so each later Open reruns the DropDownOpening pre-check with the
        ' current selection.
        Ui.Run(Sub() item.ShowDropDown())
        Ui.Run(Sub() item.HideDropDown())
    End Sub

    ''' <summary>Clicks from the message loop and closes the message box the job shows.</summary>
    Private Shared Sub ClickAndCloseMessage(item As ToolStripMenuItem)
        ' The click is posted with BeginInvoke because the job's message box is modal and would
        ' block a direct PerformClick; up to 50 polls look for a modal form, and every modal form
        ' then open is closed. If none appears, nothing is closed.
        Dim f = Ui.Main
        ' Evaluated anew on each call so it sees forms opened since the last poll.
        Dim modal = Function() Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList())
        Ui.Run(Sub() f.BeginInvoke(New Action(Sub()
                                                  item.Enabled = True
                                                  item.PerformClick()
                                              End Sub)))
        For i As Integer = 1 To 50
            Ui.Pump(100)
            If modal().Count > 0 Then Exit For
        Next
        Ui.Run(Sub() modal().ForEach(Sub(x) x.Close()))
        Ui.Pump()
    End Sub

    ''' <summary>Opens and closes the function menu, open in every way to repeat a command: its Opening
    ''' enables the recently and frequently used items that hold a drop-down.</summary>
    Private Shared Sub ShowFunctionMenu()
        ' Opening the menu runs its Opening handler; it is closed at once so the items can be used
        ' or clicked afterwards.
        Ui.Run(Sub() Ui.Main.cmsFunctions.Show(0, 0))
        Ui.Run(Sub() Ui.Main.cmsFunctions.Close())
    End Sub

    Private Shared Function Picture(w As Integer, h As Integer) As String
        ' A blank PNG named by its size, so equal sizes share one file; at the 96 dpi GDI+ writes,
        ' 200 x 100 pixels become 150 x 75 points in Word.
        Dim p As String = IO.Path.Combine(IO.Path.GetTempPath(), "fm_" & w & "x" & h & ".png")
        Using b As New Drawing.Bitmap(w, h) : b.Save(p, Drawing.Imaging.ImageFormat.Png) : End Using
        Return p
    End Function

    <Fact>
    Public Sub ParagraphSelectCopyAndLines()
        Dim f = Ui.Main
        ' Text "Abc\rDef\r": the mark of "Abc" is at 3 and "D" at 4, so Range(5, 5) falls between
        ' "D" and "e".
        Dim d = NewDoc("Abc", "Def")
        Click(f.tsmiSelectPara)
        ' The first item selects the paragraph without its mark, the second includes vbCr.
        Assert.Equal("Abc", Ui.Run(Function() f.wdObj.Selection.Text))
        Click(f.tsmiSelectParaAndSign)
        Assert.Equal("Abc" & vbCr, Ui.Run(Function() f.wdObj.Selection.Text))
        Click(f.tsmiCopyPara)
        Ui.Run(Sub()
                   d.Range(5, 5).Select()
                   f.wdObj.Selection.Paste()
               End Sub)
        ' The copied text has no paragraph mark: pasting between "D" and "e" gives "DAbcef" and no
        ' new paragraph.
        Assert.Equal("Abc" & vbCr & "DAbcef" & vbCr, Ui.Run(Function() d.Range().Text))
        ' The cursor left after the paste is in paragraph 2, so both borders go there; a second
        ' top-line click removes the top border again.
        Click(f.tsmiTopLine)
        Click(f.tsmiBottomLine)
        Assert.Equal(Word.WdLineStyle.wdLineStyleSingle, Ui.Run(Function() d.Range().Paragraphs(2).Format.Borders(Word.WdBorderType.wdBorderTop).LineStyle))
        Assert.Equal(Word.WdLineStyle.wdLineStyleSingle, Ui.Run(Function() d.Range().Paragraphs(2).Format.Borders(Word.WdBorderType.wdBorderBottom).LineStyle))
        Click(f.tsmiTopLine)
        Assert.Equal(Word.WdLineStyle.wdLineStyleNone, Ui.Run(Function() d.Range().Paragraphs(2).Format.Borders(Word.WdBorderType.wdBorderTop).LineStyle))
        ' With no document open there is no paragraph to copy, and the click ends quietly.
        Ui.Run(Sub() f.wdObj.Documents.Cast(Of Word.Document)().ToList().ForEach(Sub(x) x.Close()))
        ' Then a blank document is opened so later tests find one.
        Click(f.tsmiCopyPara)
        NewDoc("")
    End Sub

    <Fact>
    Public Sub ChapterSelectAndCopyKeepsBookmarks()
        Dim f = Ui.Main
        ' Text "One\ra\rTwo\rb\r": "One" spans 0 to 3 and Range(5, 5) is just after "a", where the
        ' SEQ field goes and the cursor stays, inside chapter One.
        Dim d = NewDoc("标题 1|One", "a", "标题 1|Two", "b")
        ' Text as shown: field codes and marks left out.
        Dim shown = Function(t As String) Text.RegularExpressions.Regex.Replace(t, ChrW(19) & "[^" & ChrW(20) & "]*" & ChrW(20) & "|" & ChrW(21), "")
        ' The regex drops everything from a field-begin mark (19) through its separator (20), and
        ' the end mark (21), leaving the field result.
        Ui.Run(Sub()
                   d.Bookmarks.Add("_TadHea1", d.Range(0, 3))
                   d.Range(5, 5).Fields.Add(d.Range(5, 5), Word.WdFieldType.wdFieldEmpty, "SEQ 图", False)
                   d.Range(5, 5).Select()
               End Sub)
        Click(f.tsmiSelectChapSec)
        ' The chapter runs from its heading to the next heading of level 1; "1" is the SEQ result.
        Assert.Equal("One" & vbCr & "a1" & vbCr, shown(Ui.Run(Function() f.wdObj.Selection.Text)))
        Click(f.tsmiCopyChapSecUpward)
        ' The copy's caption number is a field of its own, renumbered by the update.
        Assert.Equal("One" & vbCr & "a1" & vbCr & "One" & vbCr & "a2" & vbCr & "Two" & vbCr & "b" & vbCr, shown(Ui.Run(Function() d.Range().Text)))
        ' Names beginning with "_" are hidden bookmarks, listed by the collection only with
        ' ShowHidden set; the bookmark must still start at 0 and the selection at paragraph 3, the
        ' second "One".
        Ui.Run(Sub() d.Bookmarks.ShowHidden = True)
        Assert.Equal(0, Ui.Run(Function() d.Bookmarks("_TadHea1").Range.Start))
        Assert.Equal(Ui.Run(Function() d.Range().Paragraphs(3).Range.Start), Ui.Run(Function() f.wdObj.Selection.Start))
    End Sub

    <Fact>
    Public Sub PicturesPasteAndAdjust()
        Dim f = Ui.Main
        Dim d = NewDoc("x", "y")
        ' Converts centimetres to points through Word so the comparisons use Word's own
        ' conversion.
        Dim cm = Function(v As Single) Ui.Run(Function() f.wdObj.CentimetersToPoints(v))
        Ui.Run(Sub()
                   f.PicSize = New ThesesAssistDrawer_Word.PictureSize With {.height = 3, .width = 4}
                   ' Text "@x\ry\r" with the picture at 0: Range(0, 1) is the picture and Range(4,
                   ' 4) lies after "y", before its mark.
                   d.Range().InlineShapes.AddPicture(Picture(200, 100), , , d.Range(0, 0))
                   d.Range(0, 1).Copy()
                   d.Range(4, 4).Select()
               End Sub)
        ' Paste-and-adjust sets both preset sizes, 3 cm x 4 cm, on the pasted picture, shape 2,
        ' whatever its 2:1 shape.
        Click(f.tsmiPasteAndAdjust)
        Assert.Equal(cm(3), Ui.Run(Function() d.Range().InlineShapes(2).Height), 2)
        Assert.Equal(cm(4), Ui.Run(Function() d.Range().InlineShapes(2).Width), 2)
        Ui.Run(Sub() d.Range(0, 1).Select())
        ' Height-only keeps the 2:1 aspect: 3 cm high makes it 6 cm wide; width-only then gives 4
        ' cm wide and 2 cm high, and size sets both presets.
        Click(f.tsmiAdjustHeight)
        Assert.Equal(cm(3), Ui.Run(Function() d.Range().InlineShapes(1).Height), 2)
        Assert.Equal(cm(6), Ui.Run(Function() d.Range().InlineShapes(1).Width), 2)
        Click(f.tsmiAdjustWidth)
        Assert.Equal(cm(2), Ui.Run(Function() d.Range().InlineShapes(1).Height), 2)
        Click(f.tsmiAdjustSize)
        Assert.Equal(cm(3), Ui.Run(Function() d.Range().InlineShapes(1).Height), 2)
        Assert.Equal(cm(4), Ui.Run(Function() d.Range().InlineShapes(1).Width), 2)
    End Sub

    ''' <summary>With AutoChangePicSize a picture just inserted or pasted (the cursor left just after
    ''' it, the selection change then reported) takes the preset size; one merely clicked keeps its own.</summary>
    <Fact>
    Public Sub NewPictureTakesPresetSizeWhenAutoChangeIsOn()
        Dim f = Ui.Main
        ' Text "x\ry\r\r", leaving an empty last paragraph for the later paste.
        Dim d = NewDoc("x", "y", "")
        Dim heights = Function() Ui.Run(Function() d.Range().InlineShapes.Cast(Of Word.InlineShape)().Select(Function(p) p.Height).ToArray())
        Dim cm3 As Single = Ui.Run(Function() f.wdObj.CentimetersToPoints(3))
        Ui.Run(Sub()
                   ' Only the height is to be changed (ChangePicHeight on, ChangePicWidth off).
                   f.PicSize = New ThesesAssistDrawer_Word.PictureSize With {.height = 3, .width = 4}
                   f.AutoChangePicSize = True : f.ChangePicHeight = True : f.ChangePicWidth = False
                   d.Range().InlineShapes.AddPicture(Picture(200, 100), , , d.Range(0, 0))
                   ' Selecting the picture only clicks it, so it keeps 75 points, the height of
                   ' 100 pixels.
                   d.Range(0, 1).Select()
               End Sub)
        Ui.Pump()
        Assert.Equal({75.0F}, heights())
        ' "@x|y||": a picture file inserted before "y", then the first picture pasted after "y".
        Ui.Run(Sub()
                   ' After the insert at 3 the text is "@x\r@y\r\r"; offset 5 is after "y", and
                   ' after that paste 7 is the empty last paragraph.
                   d.Range(3, 3).Select()
                   f.wdObj.Selection.InlineShapes.AddPicture(Picture(200, 100))
                   f.wdObj.Selection.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
               End Sub)
        Ui.Pump()
        Dim pasteFirstAt = Sub(at As Integer)
                               Ui.Run(Sub()
                                          d.Range(0, 1).Copy()
                                          d.Range(at, at).Select()
                                          f.wdObj.Selection.Paste()
                                          f.wdObj.Selection.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                                      End Sub)
                               Ui.Pump()
                           End Sub
        pasteFirstAt(5)
        ' With auto caption on as well, a picture pasted into the empty last paragraph gets its caption and the preset size.
        Ui.Run(Sub() f.AutoCaption = True)
        ' The three added pictures (before "y", after "y", in the last paragraph) take the 3 cm
        ' height; the first, only clicked, keeps 75 points.
        pasteFirstAt(7)
        Ui.Run(Sub()
                   ' Both switches go off so later tests do not resize or caption their pictures.
                   f.AutoChangePicSize = False
                   f.AutoCaption = False
               End Sub)
        Dim h = heights()
        Assert.Equal(75.0F, h(0))
        Assert.Equal(cm3, h(1), 2)
        Assert.Equal(cm3, h(2), 2)
        Assert.Equal(cm3, h(3), 2)
        ' The caption paragraph comes after the picture pasted into paragraph 3.
        Assert.StartsWith("图 ", Ui.Run(Function() d.Range().Paragraphs(4).Range.Text))
    End Sub

    <Fact>
    Public Sub MakeSameHeightWidthSizeScale()
        Dim f = Ui.Main
        Dim d = NewDoc("x")
        Ui.Run(Sub()
                   ' Picture 1 is 200 x 100 pixels (150 x 75 points), picture 2, inserted after
                   ' it, 50 x 50; selecting 0 to 2 covers both.
                   d.Range(0, 0).InlineShapes.AddPicture(Picture(200, 100), , , d.Range(0, 0))
                   d.Range(1, 1).InlineShapes.AddPicture(Picture(50, 50), , , d.Range(1, 1))
                   d.Range(0, 2).Select()
               End Sub)
        Dim pics = Function() Ui.Run(Function() d.Range().InlineShapes.Cast(Of Word.InlineShape)().Select(Function(p) New Single() {p.Width, p.Height}).ToArray())
        ' The first picture is the reference: same height makes the square 75 x 75, same width
        ' then 150 x 150, the aspect kept each time.
        Click(f.tsmiMakeSameHeight)
        Assert.Equal({75.0F, 75.0F}, pics()(1))
        Click(f.tsmiMakeSameWidth)
        Assert.Equal({150.0F, 150.0F}, pics()(1))
        ' The first picture is at its inserted scale; scaling the second to 50 and copying the
        ' scale brings it back to 100.
        Ui.Run(Sub() d.Range().InlineShapes(2).ScaleHeight = 50)
        Click(f.tsmiMakeSameScale)
        Assert.Equal(100.0F, Ui.Run(Function() d.Range().InlineShapes(2).ScaleHeight), 2)
        ' With the aspect unlocked the first picture becomes 30 x 75, and same size copies both
        ' sides.
        Ui.Run(Sub() d.Range().InlineShapes(1).LockAspectRatio = MsoTriState.msoFalse)
        Ui.Run(Sub() d.Range().InlineShapes(1).Width = 30)
        Click(f.tsmiMakeSameSize)
        Assert.Equal({30.0F, 75.0F}, pics()(1))
    End Sub

    <Fact>
    Public Sub LandscapeSectionBetweenPortraitOnes()
        Dim f = Ui.Main
        ' Text "a\rb\rc\r": Range(2, 3) selects "b".
        Dim d = NewDoc("a", "b", "c")
        ' The selected text stays, once, after the breaks (as in Word) and the new page's empty paragraph.
        Ui.Run(Sub() d.Range(2, 3).Select())
        ' Two section breaks (char 12) with an empty paragraph between put a landscape section in
        ' the middle; its header and the next section's footer are unlinked from the previous
        ' ones.
        Click(f.tsmiPageLandscape)
        Assert.Equal("a" & vbCr & ChrW(12) & vbCr & ChrW(12) & "b" & vbCr & "c" & vbCr, Ui.Run(Function() d.Range().Text))
        Assert.Equal(3, Ui.Run(Function() d.Sections.Count))
        Assert.Equal(Word.WdOrientation.wdOrientLandscape, Ui.Run(Function() d.Sections(2).PageSetup.Orientation))
        Assert.Equal(Word.WdOrientation.wdOrientPortrait, Ui.Run(Function() d.Sections(3).PageSetup.Orientation))
        Assert.False(Ui.Run(Function() d.Sections(2).Headers(1).LinkToPrevious))
        Assert.False(Ui.Run(Function() d.Sections(3).Footers(1).LinkToPrevious))
        ' Inside the landscape section a portrait one goes in the same way.
        Click(f.tsmiPagePortrait)
        ' Done inside the landscape section, the split adds two more sections: 5 in all, the third
        ' of them portrait.
        Assert.Equal(5, Ui.Run(Function() d.Sections.Count))
        Assert.Equal(Word.WdOrientation.wdOrientPortrait, Ui.Run(Function() d.Sections(3).PageSetup.Orientation))
    End Sub

    <Fact>
    Public Sub HeaderAndFooterFields()
        Dim f = Ui.Main
        Dim d = NewDoc("标题 1|One", "a")
        ' Each field item works in the pane being viewed, so the view is moved to the header, then
        ' the footer, then back to the main document.
        Ui.Run(Sub() f.wdObj.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader)
        Click(f.tsmiHeaderHeading1)
        Ui.Run(Sub() f.wdObj.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter)
        Click(f.tsmiFooterPageNum)
        Ui.Run(Sub() f.wdObj.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument)
        Dim header = Ui.Run(Function() d.Sections(1).Headers(1).Range)
        Dim codes = Ui.Run(Function() header.Fields.Cast(Of Word.Field)().Select(Function(x) x.Code.Text).ToList())
        ' The StyleRef field shows the heading text "One"; the page field in the footer shows "1".
        Assert.Contains(codes, Function(c) c.Contains("StyleRef ""标题 1"""))
        Assert.Contains("One", Ui.Run(Function() header.Text))
        Dim footer = Ui.Run(Function() d.Sections(1).Footers(1).Range)
        Assert.Equal("PAGE  \* MERGEFORMAT", Ui.Run(Function() footer.Fields(1).Code.Text.Trim()))
        Assert.Equal("1", Ui.Run(Function() footer.Fields(1).Result.Text))
    End Sub

    <Fact>
    Public Sub FieldsLockUnlockUpdate()
        Dim f = Ui.Main
        ' Text "abc\rx\r": the bookmark covers "abc", the REF field goes after "x" and shows
        ' "abc", and the selection from 4 holds the field.
        Dim d = NewDoc("abc", "x")
        Dim result = Function() Ui.Run(Function() d.Range().Fields(1).Result.Text)
        Ui.Run(Sub()
                   d.Bookmarks.Add("bm", d.Range(0, 3))
                   d.Range(5, 5).Fields.Add(d.Range(5, 5), Word.WdFieldType.wdFieldEmpty, "REF bm", False)
                   d.Range(4, d.Range().End).Select()
               End Sub)
        ' Lock and unlock each show a message box, closed by the helper.
        ClickAndCloseMessage(f.tsmiFieldsLock)
        Ui.Run(Sub() d.Range(1, 2).Text = "Z")
        ' The locked field keeps "abc" through the update though the bookmark now reads "aZc".
        Click(f.tsmiFieldsUpdate)
        Assert.Equal("abc", result())
        ClickAndCloseMessage(f.tsmiFieldsUnlock)
        ' With no field in the selection, the update covers the document.
        Ui.Run(Sub() d.Range(0, 0).Select())
        ' After unlocking, the update with the cursor at 0 refreshes the field to "aZc".
        Click(f.tsmiFieldsUpdate)
        Assert.Equal("aZc", result())
    End Sub

    <Fact>
    Public Sub ContentsOverLockedRange()
        Dim f = Ui.Main
        ' Offsets: "Two" starts at 6, "Three" ends at 15 and "y" sits at 16, so Range(6, 15)
        ' covers the two headings and 17 is after "y".
        Dim d = NewDoc("x", "标题 1|One", "标题 1|Two", "标题 1|Three", "y")
        Ui.Run(Sub() d.Range(6, 15).Select())
        Click(f.tsmiLockRange)
        Ui.Run(Sub() d.Range(17, 17).Select())
        Click(f.tsmiInsertTOC)
        ' The contents inserted cover only the locked range: "Two" and "Three", each on page 1.
        Assert.Equal("Two" & vbTab & "1" & vbCr & "Three" & vbTab & "1" & vbCr, Ui.Run(Function() d.TablesOfContents(1).Range.Text))
        Click(f.tsmiShowRange)
        Assert.Equal("Two" & vbCr & "Three", Ui.Run(Function() f.wdObj.Selection.Text))
        Click(f.tsmiUnlockRange)
        Ui.Run(Sub() d.Range(0, 0).Select())
        Click(f.tsmiInsertTOC)
        ' Once unlocked the contents cover the whole document, so one table starts with "One".
        Assert.Contains(Ui.Run(Function() d.TablesOfContents.Cast(Of Word.TableOfContents)().Select(Function(t) t.Range.Text).ToList()), Function(t) t.StartsWith("One" & vbTab))
    End Sub
    <Fact>
    Public Sub HeadingSwitchFollowsRecordedHeading()
        Dim f = Ui.Main
        Dim d = NewDoc("标题 1|One", "a")
        ' The switch is offered only once a heading is the recorded reference, not after a page reference.
        Ui.Run(Sub()
                   ' The first record is made at 4 inside "a", not the heading, the second at 0 on
                   ' the heading.
                   d.Bookmarks.Add("_TadHea7", d.Range(0, 3))
                   d.Range(4, 4).Select()
                   f.btnRecordRef.PerformClick()
                   d.Range(0, 0).Select()
               End Sub)
        Open(f.tsmiFields)
        Assert.False(Ui.Run(Function() f.tsmiHeaderHeadingSwitch.Enabled))
        Ui.Run(Sub() f.btnRecordRef.PerformClick())
        Open(f.tsmiFields)
        Assert.True(Ui.Run(Function() f.tsmiHeaderHeadingSwitch.Enabled))
        Ui.Run(Sub() f.wdObj.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader)
        Click(f.tsmiHeaderHeadingSwitch)
        Dim codes = Ui.Run(Function() d.Sections(1).Headers(1).Range.Fields.Cast(Of Word.Field)().Select(Function(x) x.Code.Text).ToList())
        ' The switch puts a page reference to the recorded heading's bookmark in the header.
        Assert.Contains(codes, Function(c) c.Trim() = "PageRef _TadHea7")
        Ui.Run(Sub() f.wdObj.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument)
    End Sub

    ''' <summary>The drop-down pre-checks: what applies to the selection is enabled; licence gates hold.</summary>
    <Fact>
    Public Sub PreChecksEnableWhatAppliesToTheSelection()
        ' Pictures at 0 and 1 give "@@x\ry\r": (3, 3) holds none, (0, 1) one and (0, 2) two;
        ' figure items need one picture, the make-same items two.
        Dim f = Ui.Main
        Dim d = NewDoc("x", "y")
        Ui.Run(Sub()
                   d.Range(0, 0).InlineShapes.AddPicture(Picture(40, 20), , , d.Range(0, 0))
                   d.Range(1, 1).InlineShapes.AddPicture(Picture(40, 20), , , d.Range(1, 1))
               End Sub)
        For Each c In {New With {.s = 3, .e = 3, .fig = False, .same = False}, New With {.s = 0, .e = 1, .fig = True, .same = False},
                       New With {.s = 0, .e = 2, .fig = True, .same = True}}
            Ui.Run(Sub() d.Range(c.s, c.e).Select())
            Open(f.tsmiFig)
            Assert.Equal(c.fig, Ui.Run(Function() f.tsmiAdjustHeight.Enabled))
            Open(f.tsmiMakeSameDimension)
            Assert.Equal(c.same, Ui.Run(Function() f.tsmiMakeSameHeight.Enabled AndAlso f.tsmiMakeSameScale.Enabled))
        Next
        ' Paragraph line items say what a click will do.
        Ui.Run(Sub() d.Range(4, 4).Select())
        ' Range(4, 4) is in paragraph "y"; the top-line item's text changes from "添加" to "删除" once
        ' the line is there.
        Open(f.tsmiPara)
        Assert.StartsWith("添加", Ui.Run(Function() f.tsmiTopLine.Text))
        Click(f.tsmiTopLine)
        Open(f.tsmiPara)
        Assert.StartsWith("删除", Ui.Run(Function() f.tsmiTopLine.Text))
        ' Unregistered: the gated items are disabled, also when reached through the recently used menu.
        Assert.False(Ui.Run(Function() f.Registered OrElse f.RegWhileTryIt))
        ' Opening each drop-down runs its pre-check, then every gated item, including those
        ' reached through the recently used menu, must stay disabled while the copy is
        ' unregistered.
        Open(f.tsmiContents)
        Open(f.tsmiFields)
        Open(f.tsmiChapSec)
        Open(f.tsmiMultiFigLayout)
        Open(f.tsmiRecentlyUsed)
        For Each item In {f.tsmiSelectPara, f.tsmiCopyPara, f.tsmiLockRange, f.tsmiInsertTOC, f.tsmiFieldsLock, f.tsmiFieldsUnlock,
                          f.tsmiCopyChapSecUpward, f.tsmiShareFigCap}
            Assert.False(Ui.Run(Function() item.Enabled), item.Name)
        Next
    End Sub

    ''' <summary>A chapter or section runs from its heading to the next heading of its level or higher.</summary>
    <Fact>
    Public Sub ChapterRangeRules()
        ' Cases: 1 is in "pre", before any heading, and gives no chapter; 11 in "a" stops at S2, a
        ' heading of the same level; 5 in "One" runs to "Two"; 23 in "c" runs to the end.
        Dim f = Ui.Main
        Dim d = NewDoc("pre", "标题 1|One", "标题 2|S1", "a", "标题 2|S2", "b", "标题 1|Two", "c")
        ' pre0 One4 S1 8 a11 S2 13 b16 Two18 c22
        For Each c In {New With {.at = 1, .sel = ""}, New With {.at = 11, .sel = "S1" & vbCr & "a" & vbCr},
                       New With {.at = 5, .sel = "One" & vbCr & "S1" & vbCr & "a" & vbCr & "S2" & vbCr & "b" & vbCr},
                       New With {.at = 23, .sel = "Two" & vbCr & "c" & vbCr}}
            Ui.Run(Sub() d.Range(c.at, c.at).Select())
            Click(f.tsmiSelectChapSec)
            ' When the expected text is empty the selection is cut to zero characters; the other
            ' cases compare all of it.
            Assert.Equal(c.sel, Ui.Run(Function() f.wdObj.Selection.Text.Substring(0, If(c.sel = "", 0, f.wdObj.Selection.Text.Length))))
        Next
    End Sub

    ''' <summary>The last command is kept in the recently used menu (frequently used after three), and repeated.</summary>
    <Fact>
    Public Sub RecentlyUsedCommandIsRepeated()
        ' Bottom line then top line: the recently used menu then shares the paragraph drop-down,
        ' and starting the timer after opening the function menu repeats the top line, taking it
        ' off.
        Dim f = Ui.Main
        Dim d = NewDoc("a")
        Dim topLine = Function() Ui.Run(Function() d.Range().Paragraphs(1).Format.Borders(Word.WdBorderType.wdBorderTop).LineStyle)
        Click(f.tsmiBottomLine)
        Click(f.tsmiTopLine)
        Assert.Same(Ui.Run(Function() f.tsmiPara.DropDown), Ui.Run(Function() f.tsmiRecentlyUsed.DropDown))
        Assert.Equal(Word.WdLineStyle.wdLineStyleSingle, topLine())
        ShowFunctionMenu()
        Ui.Run(Sub() f.timerExecuteRecentCmd.Start())
        Ui.Pump()
        Assert.Equal(Word.WdLineStyle.wdLineStyleNone, topLine())
        ' Two more top-line clicks, three in all, make the paragraph drop-down the frequently used
        ' one; clicking that item repeats the top line and puts it back.
        Click(f.tsmiTopLine)
        Click(f.tsmiTopLine)
        Assert.Same(Ui.Run(Function() f.tsmiPara.DropDown), Ui.Run(Function() f.tsmiFrequentlyUsed.DropDown))
        ShowFunctionMenu()
        Ui.Run(Sub() f.tsmiFrequentlyUsed.PerformClick())
        Assert.Equal(Word.WdLineStyle.wdLineStyleSingle, topLine())
    End Sub
End Class
