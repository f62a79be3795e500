' Stand-in for Microsoft Word's object model: Document, its stories, sections, styles, and saving
' and loading in the stand-in's own plain text form.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Word

    Partial Public Class Document
        Friend ReadOnly App As Application
        Friend ReadOnly MainStory As Story
        Friend ReadOnly StyleList As New List(Of Style)
        Friend ReadOnly SectionList As New List(Of Section)
        Friend ReadOnly FieldList As New List(Of Field)
        Friend ReadOnly BookmarkList As New List(Of Bookmark)
        Friend ReadOnly NoteList As New List(Of INote)          ' Footnote and Endnote
        Friend ReadOnly TableList As New List(Of Table)
        Friend ReadOnly ShapeList As New List(Of Shape)          ' floating shapes (anchored)
        Friend ReadOnly MathList As New List(Of Range)           ' equation ranges
        Friend ReadOnly TocList As New List(Of TableOfContents)
        Friend ShowHiddenBookmarks As Boolean
        Friend FootnoteStory, EndnoteStory As Story
        Friend ReadOnly SeparatorStories As New Dictionary(Of Integer, Story)
        Friend FnNumberingRule As WdNumberingRule = WdNumberingRule.wdRestartContinuous
        Friend FnNumberStyle As Integer
        Friend ScrollLine As Integer
        Friend Path As String = ""
        Private docName As String
        Friend ReadOnly Property Window As Window

        Friend Sub New(app As Application, name As String)
            Me.App = app : docName = name
            AddBuiltInStyles()
            SectionList.Add(New Section(Me))
            MainStory = New Story(Me, StoryKind.Main)
            Window = New Window(Me)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return docName
            End Get
        End Property
        Public ReadOnly Property FullName As String
            Get
                Return If(Path = "", docName, IO.Path.Combine(Path, docName))
            End Get
        End Property

        Public Function Range(Optional ByRef Start As Object = Nothing, Optional ByRef [End] As Object = Nothing) As Range
            Dim s As Integer = If(Start Is Nothing, 0, CInt(Start))
            Dim e As Integer = If([End] Is Nothing, MainStory.Length, CInt([End]))
            If s < 0 OrElse e < 0 OrElse s > MainStory.Length OrElse e > MainStory.Length Then Throw New COMException("The requested range is out of bounds.")
            Return New Range(MainStory, Math.Min(s, e), Math.Max(s, e))
        End Function


        Public ReadOnly Property Bookmarks As Bookmarks
            Get
                Return New Bookmarks(Me, Nothing)
            End Get
        End Property
        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me, Nothing)
            End Get
        End Property
        Public ReadOnly Property Footnotes As Footnotes
            Get
                Return New Footnotes(Me, Nothing)
            End Get
        End Property
        Public ReadOnly Property Sections As Sections
            Get
                Return New Sections(Me, 0, SectionList.Count - 1)
            End Get
        End Property
        Public ReadOnly Property Styles As Styles
            Get
                Return New Styles(Me)
            End Get
        End Property
        Public ReadOnly Property Tables As Tables
            Get
                Return Range().Tables
            End Get
        End Property
        Public ReadOnly Property TablesOfContents As TablesOfContents
            Get
                Return New TablesOfContents(Me)
            End Get
        End Property


        Public Sub Close(Optional ByRef SaveChanges As Object = Nothing, Optional ByRef OriginalFormat As Object = Nothing, Optional ByRef RouteDocument As Object = Nothing)
            ' All arguments are ignored and nothing is saved or asked, so unsaved changes are lost
            ' whatever SaveChanges says. Word saves, prompts or discards as that argument tells
            ' it.
            App.Closed(Me)
        End Sub

        ''' <summary>Saves the main text in the stand-in's plain text form (see Save).</summary>
        Public Sub SaveAs2(Optional ByRef FileName As Object = Nothing, Optional ByRef FileFormat As Object = Nothing, Optional ByRef LockComments As Object = Nothing, Optional ByRef Password As Object = Nothing, Optional ByRef AddToRecentFiles As Object = Nothing, Optional ByRef WritePassword As Object = Nothing, Optional ByRef ReadOnlyRecommended As Object = Nothing, Optional ByRef EmbedTrueTypeFonts As Object = Nothing, Optional ByRef SaveNativePictureFormat As Object = Nothing, Optional ByRef SaveFormsData As Object = Nothing, Optional ByRef SaveAsAOCELetter As Object = Nothing, Optional ByRef Encoding As Object = Nothing, Optional ByRef InsertLineBreaks As Object = Nothing, Optional ByRef AllowSubstitutions As Object = Nothing, Optional ByRef LineEnding As Object = Nothing, Optional ByRef AddBiDiMarks As Object = Nothing, Optional ByRef CompatibilityMode As Object = Nothing)
            ' Only FileName is used. FileFormat, Encoding, passwords and the rest are ignored, and
            ' the file always holds UTF-8 lines of the main text's paragraph styles and text.
            ' Headers, footers, notes, bookmarks, tables and character formatting are not kept,
            ' unlike Word, which writes a full document in the format asked. With no FileName,
            ' GetFullPath gets an empty string and throws, instead of saving under a default name.
            Dim full As String = IO.Path.GetFullPath(CStr(FileName))
            File.WriteAllLines(full, SaveLines(), Text.Encoding.UTF8)
            Path = IO.Path.GetDirectoryName(full) : docName = IO.Path.GetFileName(full)
        End Sub


        ''' <summary>Plain text form: one line per paragraph, "style name|text"; field characters, breaks and
        ''' tabs are written as \{ \| \} \f \t.</summary>
        Friend Function SaveLines() As List(Of String)
            Dim lines As New List(Of String)
            Dim st As Story = MainStory
            Dim p As Integer = 0
            While p < st.Length
                Dim e As Integer = st.ParaEnd(p)
                Dim body As String = st.Text(p, e).Replace("\", "\\").Replace(ChrW(19), "\{").Replace(ChrW(20), "\|").Replace(ChrW(21), "\}").Replace(ChrW(12), "\f").Replace(vbTab, "\t").Replace(ChrW(11), "\v")
                lines.Add(st.Info(e).Para.Style.NameLocal & "|" & body)
                p = e + 1
            End While
            Return lines
        End Function

        Friend Sub Load(lines As IEnumerable(Of String))
            For Each line As String In lines
                Dim bar As Integer = line.IndexOf("|"c)
                Dim styleName As String = If(bar < 0, StyleNormal.NameLocal, line.Substring(0, bar))
                Dim body As String = If(bar < 0, line, line.Substring(bar + 1))
                body = body.Replace("\\", ChrW(0)).Replace("\{", ChrW(19)).Replace("\|", ChrW(20)).Replace("\}", ChrW(21)).Replace("\f", ChrW(12)).Replace("\t", vbTab).Replace("\v", ChrW(11)).Replace(ChrW(0), "\")
                Dim at As Integer = MainStory.Length - 1
                MainStory.Insert(at, body & vbCr)
                Dim sty As Style = StyleList.FirstOrDefault(Function(x) x.NameLocal = styleName)
                If sty Is Nothing Then sty = Styles.Add(styleName)
                Dim para As New Range(MainStory, at, at + body.Length)
                para.Style = sty
            Next
            ' The empty paragraph a new document starts with goes; the last loaded paragraph keeps its format.
            If MainStory.Length > 1 Then
                Dim last As Integer = MainStory.Length - 1
                MainStory.Info(last).Para = MainStory.Info(last - 1).Para.Clone()
                MainStory.Remove(last - 1, last)
            End If
            AdoptFields(MainStory)
        End Sub

        ''' <summary>Makes Field objects for the field characters of a story loaded from a file or pasted.</summary>
        Friend Sub AdoptFields(st As Story)
            Dim stack As New Stack(Of Integer)
            For i As Integer = 0 To st.Length - 1
                Select Case st.Txt(i)
                    Case ChrW(19) : stack.Push(i)
                    Case ChrW(21)
                        If stack.Count > 0 Then
                            Dim s As Integer = stack.Pop()
                            If Not AllFields().Any(Function(f) f.Whole.St Is st AndAlso f.Whole.S = s) Then FieldList.Add(New Field(New Range(st, s, i + 1)))
                        End If
                End Select
            Next
        End Sub

#Region "Model helpers"

        Friend Function FindBookmark(name As String) As Bookmark
            Return BookmarkList.FirstOrDefault(Function(b) b.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Function SectionsOf(st As Story, s As Integer, e As Integer) As Sections
            Dim hf As HeaderFooter = TryCast(st.Owner, HeaderFooter)
            If hf IsNot Nothing Then Return New Sections(Me, hf.Section.Index, hf.Section.Index)
            If st IsNot MainStory Then Return New Sections(Me, 0, 0)
            Return New Sections(Me, SectionIndexAt(s), SectionIndexAt(Math.Max(s, e - 1)))
        End Function

        ''' <summary>Which characters of a story are not displayed: of a field showing its code, the
        ''' separator and result; of a field showing its result, the begin mark, code, separator and end mark.</summary>
        Friend Function HiddenMap(st As Story) As Boolean()
            Dim hidden(st.Length - 1) As Boolean
            For Each f As Field In AllFields().Where(Function(x) x.Whole.St Is st)
                Dim sp As Integer = f.SepPos()
                If f.Shown Then
                    If sp >= 0 Then
                        For i As Integer = sp To f.Whole.E - 2 : hidden(i) = True : Next
                    End If
                Else
                    For i As Integer = f.Whole.S To If(sp < 0, f.Whole.E - 1, sp) : hidden(i) = True : Next
                    hidden(f.Whole.E - 1) = True
                End If
            Next
            Return hidden
        End Function

        ''' <summary>Position n units (characters, words, paragraphs or lines, story) from pos.</summary>
        Friend Function UnitMove(st As Story, pos As Integer, unit As Object, n As Integer) As Integer
            Dim p As Integer = pos
            Dim u As Integer = CInt(unit)
            For i As Integer = 1 To Math.Abs(n)
                Select Case u
                    ' A line is treated as a whole paragraph here. In Word a line is one displayed
                    ' line, so a paragraph that wraps onto several lines takes several steps.
                    Case WdUnits.wdParagraph, WdUnits.wdLine
                        p = If(n > 0, st.ParaEnd(p) + 1, st.ParaStart(Math.Max(0, p - 1)))
                    Case WdUnits.wdWord
                        If n > 0 Then
                            Do : p += 1 : Loop While p < st.Length AndAlso Not Char.IsWhiteSpace(st.Txt(p - 1)) AndAlso Char.IsLetterOrDigit(st.Txt(p)) = Char.IsLetterOrDigit(st.Txt(p - 1))
                            While p < st.Length AndAlso st.Txt(p) = " "c : p += 1 : End While
                        Else
                            While p > 0 AndAlso st.Txt(p - 1) = " "c : p -= 1 : End While
                            Do : p -= 1 : Loop While p > 0 AndAlso Char.IsLetterOrDigit(st.Txt(p - 1)) = Char.IsLetterOrDigit(st.Txt(p)) AndAlso Not Char.IsWhiteSpace(st.Txt(p - 1))
                        End If
                    Case WdUnits.wdStory
                        p = If(n > 0, st.Length, 0)
                    ' Every other unit, including sentences, cells and characters, moves one
                    ' character per step, so moving by two sentences goes only two characters,
                    ' unlike Word.
                    Case Else
                        p += Math.Sign(n)
                End Select
                p = Math.Max(0, Math.Min(p, st.Length))
            Next
            Return p
        End Function
        Friend ReadOnly Property StyleNormal As Style
            Get
                Return StyleList(0)
            End Get
        End Property

        ''' <summary>Built-in styles with their Chinese names (Word's localized names) and outline levels.</summary>
        Private Sub AddBuiltInStyles()
            StyleList.Add(New Style(Me, "正文", -1, Nothing))
            For i As Integer = 1 To 9
                Dim h As New Style(Me, "标题 " & i, -1 - i, StyleList(0))
                h.Para.OutlineLevel = i : h.FontInfo.Bold = -1 : h.FontInfo.Size = If(i = 1, 22, If(i = 2, 16, 14))
                StyleList.Add(h)
            Next
            Dim cap As New Style(Me, "题注", -35, StyleList(0))
            cap.FontInfo.Size = 10 : StyleList.Add(cap)
            For i As Integer = 1 To 9
                StyleList.Add(New Style(Me, "目录 " & i, -19 - i, StyleList(0)))
            Next
            StyleList.Add(New Style(Me, "列出段落", -180, StyleList(0)))
            StyleList.Add(New Style(Me, "页眉", -32, StyleList(0)))
            StyleList.Add(New Style(Me, "页脚", -33, StyleList(0)))
            StyleList.Add(New Style(Me, "脚注文本", -30, StyleList(0)))
            StyleList.Add(New Style(Me, "尾注文本", -44, StyleList(0)))
        End Sub

        Friend Function FindStyle(v As Object) As Style
            If TypeOf v Is Style Then Return CType(v, Style)
            Dim s As Style
            If TypeOf v Is String Then
                s = StyleList.FirstOrDefault(Function(x) x.NameLocal = CStr(v) OrElse x.EnglishName = CStr(v))
            Else
                s = StyleList.FirstOrDefault(Function(x) x.BuiltInId = CInt(v))
            End If
            ' Only the styles made by AddBuiltInStyles or added later can be found. An id Word
            ' defines but this list lacks, such as wdStyleHyperlink, throws here, while Word
            ' returns that style.
            If s Is Nothing Then Throw New COMException("The requested member of the collection does not exist.")
            Return s
        End Function

        Friend Sub ApplyStyleTo(mark As CharInfo, s As Style)
            Dim keepId As String = If(mark.Para Is Nothing, Nothing, mark.Para.ID)
            Dim p As ParaInfo = s.Para.Clone()
            p.Style = s
            If keepId IsNot Nothing Then p.ID = keepId
            mark.Para = p
            s.FontInfo.CopyFontTo(mark)
        End Sub

        Friend Iterator Function AllStories() As IEnumerable(Of Story)
            Yield MainStory
            For Each sec As Section In SectionList
                For Each hf As HeaderFooter In sec.Headers.Items.Concat(sec.Footers.Items)
                    If hf.StoryOrNothing IsNot Nothing Then Yield hf.StoryOrNothing
                Next
            Next
            If FootnoteStory IsNot Nothing Then Yield FootnoteStory
            If EndnoteStory IsNot Nothing Then Yield EndnoteStory
        End Function

        Friend Function NoteStory(endnotes As Boolean) As Story
            If endnotes Then
                If EndnoteStory Is Nothing Then EndnoteStory = New Story(Me, StoryKind.Endnotes)
                Return EndnoteStory
            End If
            If FootnoteStory Is Nothing Then FootnoteStory = New Story(Me, StoryKind.Footnotes)
            Return FootnoteStory
        End Function

        Friend Function SeparatorStory(kind As Integer) As Story
            If Not SeparatorStories.ContainsKey(kind) Then
                Dim st As New Story(Me, StoryKind.EndnoteSeparator)
                st.Insert(0, If(kind = WdSpecialPane.wdPaneEndnoteContinuationSeparator, ChrW(4), ChrW(3)))
                SeparatorStories(kind) = st
            End If
            Return SeparatorStories(kind)
        End Function

        ''' <summary>Fields that are still whole (their three marks intact), in story order.</summary>
        Friend Function AllFields() As List(Of Field)
            FieldList.RemoveAll(Function(f) Not f.IsIntact)
            Return FieldList.OrderBy(Function(f) f.Whole.St.Kind).ThenBy(Function(f) f.Whole.S).ThenByDescending(Function(f) f.Whole.E).ToList()
        End Function

        ''' <summary>Start of section i (0-based) in the main story; sections end with Chr(12).</summary>
        Friend Function SectionStart(i As Integer) As Integer
            Dim n As Integer = 0
            If i = 0 Then Return 0
            For p As Integer = 0 To MainStory.Length - 1
                If MainStory.Txt(p) = ChrW(12) Then
                    n += 1
                    If n = i Then Return p + 1
                End If
            Next
            Return MainStory.Length
        End Function

        Friend Function SectionIndexAt(pos As Integer) As Integer
            Dim n As Integer = 0
            For p As Integer = 0 To Math.Min(pos, MainStory.Length) - 1
                If MainStory.Txt(p) = ChrW(12) Then n += 1
            Next
            Return Math.Min(n, SectionList.Count - 1)
        End Function

        ''' <summary>Page number shown at a position of the main story: each section is one page and
        ''' numbering restarts where the section's page numbers say so.</summary>
        Friend Function PageAt(pos As Integer) As Integer
            Return PageOfSection(SectionIndexAt(pos))
        End Function

        Friend Function PageOfSection(k As Integer) As Integer
            Dim page As Integer = 0
            For i As Integer = 0 To k
                Dim pn As PageNumbers = SectionList(i).Numbers
                page = If(pn.RestartNumberingAtSection, pn.StartingNumber, page + 1)
            Next
            Return page
        End Function

        Friend ReadOnly Property PageCount As Integer
            Get
                ' Word counts the pages its layout makes; here the count is the number of
                ' sections, however long each one is.
                Return SectionList.Count
            End Get
        End Property

        ''' <summary>Keeps sections, notes and tables in step with an edit of a story.</summary>
        Friend Sub TextChanged(st As Story, pos As Integer, added As Integer, removed As Integer)
            If st Is MainStory Then
                Dim breaks As Integer = 0
                For i As Integer = 0 To st.Length - 1
                    If st.Txt(i) = ChrW(12) Then breaks += 1
                Next
                Dim k As Integer = SectionIndexAt(pos)
                While SectionList.Count < breaks + 1
                    SectionList.Insert(k + 1, SectionList(k).CloneSection())
                End While
                While SectionList.Count > breaks + 1
                    SectionList.RemoveAt(Math.Min(k + 1, SectionList.Count - 1))
                End While
            End If
            If removed > 0 Then
                NoteList.RemoveAll(Function(n) n.RefGone())
                TableList.RemoveAll(Function(t) t.Whole.St Is st AndAlso t.Whole.E <= t.Whole.S)
            End If
        End Sub
#End Region
    End Class

End Namespace
