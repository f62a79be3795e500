' Stand-in for Microsoft Word's object model: sections with page setup, headers and footers, notes,
' inline shapes, floating shapes, tables and tables of contents.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Word

#Region "Sections"
    Public Class Sections
        Implements IEnumerable
        Private ReadOnly doc As Document
        Private ReadOnly i0, i1 As Integer
        Friend Sub New(doc As Document, first As Integer, last As Integer)
            Me.doc = doc : i0 = first : i1 = last
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return i1 - i0 + 1
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Section
            Get
                If Index < 1 OrElse Index > Count Then Throw New COMException("The requested member of the collection does not exist.")
                Return doc.SectionList(i0 + Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return doc.SectionList.GetRange(i0, Count).GetEnumerator()
        End Function
    End Class

    Public Class Section
        Friend ReadOnly Doc As Document
        Friend Numbers As PageNumbers
        Public ReadOnly Property PageSetup As PageSetup
        Public ReadOnly Property Headers As HeadersFooters
        Public ReadOnly Property Footers As HeadersFooters
        Friend Sub New(doc As Document, Optional setup As PageSetup = Nothing)
            Me.Doc = doc
            PageSetup = If(setup, New PageSetup())
            Numbers = New PageNumbers()
            Headers = New HeadersFooters(Me, True)
            Footers = New HeadersFooters(Me, False)
        End Sub
        Friend ReadOnly Property Index As Integer
            Get
                Return Doc.SectionList.IndexOf(Me)
            End Get
        End Property
        ''' <summary>A new section takes the page setup of the one it is split from; its headers and footers link to the previous section.</summary>
        Friend Function CloneSection() As Section
            Dim s As New Section(Doc, PageSetup.Clone())
            s.Numbers.NumberStyle = Numbers.NumberStyle
            Return s
        End Function
    End Class

    Public Class PageSetup
        Public Property TopMargin As Single = 72
        Public Property BottomMargin As Single = 72
        Public Property LeftMargin As Single = 90
        Public Property RightMargin As Single = 90
        Public Property PageWidth As Single = 595.3F
        Public Property PageHeight As Single = 841.9F
        Public Property MirrorMargins As Integer
        Public Property SuppressEndnotes As Integer
        Private orient As WdOrientation = WdOrientation.wdOrientPortrait
        ''' <summary>Turning the page swaps its width and height.</summary>
        Public Property Orientation As WdOrientation
            Get
                Return orient
            End Get
            Set(value As WdOrientation)
                If value <> orient Then
                    Dim w As Single = PageWidth : PageWidth = PageHeight : PageHeight = w
                End If
                orient = value
            End Set
        End Property
        Friend Function Clone() As PageSetup
            Return CType(MemberwiseClone(), PageSetup)
        End Function
    End Class

    Public Class PageNumbers
        Public Property NumberStyle As WdPageNumberStyle = WdPageNumberStyle.wdPageNumberStyleArabic
        Public Property RestartNumberingAtSection As Boolean
        Public Property StartingNumber As Integer = 1
    End Class

    Public Class HeadersFooters
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of HeaderFooter)
        Friend Sub New(sec As Section, isHeader As Boolean)
            For i As Integer = 1 To 3
                Items.Add(New HeaderFooter(sec, isHeader, i))
            Next
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        ''' <summary>1 primary, 2 first page, 3 even pages.</summary>
        Default Public ReadOnly Property Item(Index As Integer) As HeaderFooter
            Get
                Return Items(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class HeaderFooter
        Friend ReadOnly Section As Section
        Private ReadOnly hdr As Boolean
        Private ReadOnly idx As Integer
        Private own As Story
        Private link As Boolean = True
        Friend Sub New(sec As Section, isHeader As Boolean, index As Integer)
            Section = sec : hdr = isHeader : idx = index
        End Sub
        Public ReadOnly Property IsHeader As Boolean
            Get
                Return hdr
            End Get
        End Property
        Private Function PreviousOne() As HeaderFooter
            Dim i As Integer = Section.Index
            If i <= 0 Then Return Nothing
            Dim prev As Section = Section.Doc.SectionList(i - 1)
            Return If(hdr, prev.Headers, prev.Footers)(idx)
        End Function
        Friend ReadOnly Property StoryOrNothing As Story
            Get
                Return own
            End Get
        End Property
        ''' <summary>The story shown: the previous section's while linked to it, else its own.</summary>
        Friend ReadOnly Property Story As Story
            Get
                Dim prev As HeaderFooter = PreviousOne()
                If link AndAlso prev IsNot Nothing Then Return prev.Story
                If own Is Nothing Then
                    own = New Story(Section.Doc, If(hdr, StoryKind.Header, StoryKind.Footer))
                    own.Owner = Me
                    Dim sty As Style = Section.Doc.StyleList.FirstOrDefault(Function(x) x.NameLocal = If(hdr, "页眉", "页脚"))
                    If sty IsNot Nothing Then Section.Doc.ApplyStyleTo(own.Info(0), sty)
                End If
                Return own
            End Get
        End Property
        ''' <summary>Unlinking keeps a copy of the previous section's text, as in Word; a selection in
        ''' this header or footer stays in it, now in its own text.</summary>
        Public Property LinkToPrevious As Boolean
            Get
                Return link AndAlso PreviousOne() IsNot Nothing
            End Get
            Set(value As Boolean)
                If link AndAlso Not value AndAlso PreviousOne() IsNot Nothing Then
                    Dim src As Story = PreviousOne().Story
                    link = False
                    Dim st As Story = Story
                    If st.Length = 1 AndAlso src.Length > 1 Then st.InsertCopy(0, src.Text(0, src.Length - 1), src.CopyInfos(0, src.Length - 1))
                    Dim sel As Selection = Section.Doc.Window.Selection
                    If sel.HF Is Me AndAlso sel.Story Is src Then sel.MoveTo(st, sel.Start, sel.End, Me)
                End If
                link = value
            End Set
        End Property
        Public ReadOnly Property Range As Range
            Get
                Dim st As Story = Story
                Return New Range(st, 0, st.Length)
            End Get
        End Property
        Public ReadOnly Property PageNumbers As PageNumbers
            Get
                Return Section.Numbers
            End Get
        End Property
    End Class
#End Region

#Region "Notes"
    Friend Interface INote
        Function RefGone() As Boolean
    End Interface

    ''' <summary>Shared work of footnotes and endnotes: a reference mark in the text and a paragraph in the notes story.</summary>
    Friend Class NoteCore
        Friend Reference As Range
        Friend Body As Range            ' the note's paragraph in the notes story: mark, space, text, paragraph mark

        Friend Shared Function Add(doc As Document, isEnd As Boolean, at As Range, mark As String, owner As INote, sel As Selection, existing As IEnumerable(Of NoteCore)) As NoteCore
            Dim n As New NoteCore
            Dim st As Story = at.St
            Dim custom As Boolean = mark <> ""
            Dim refText As String = If(custom, mark, ChrW(2))
            Dim fmt As CharInfo = st.FormatAt(at.E)
            If Not custom Then fmt.Superscript = -1
            Dim p As Integer = st.Insert(at.E, refText, fmt)
            n.Reference = New Range(st, p, p + refText.Length)
            Dim ns As Story = doc.NoteStory(isEnd)
            Dim later As NoteCore = existing.Where(Function(x) x.Reference.St Is st AndAlso x.Reference.S > p).OrderBy(Function(x) x.Reference.S).FirstOrDefault()
            Dim q As Integer = If(later Is Nothing, ns.Length - 1, later.Body.S)
            If later Is Nothing AndAlso ns.Length > 1 Then
                ' After the last note's paragraph mark.
                q = ns.Length - 1
                ns.Insert(q, vbCr) : q += 1
                n.Body = New Range(ns, q, q + 2)
                ns.Insert(q, refText & " ")
                n.Body.S = q
            Else
                ns.Insert(q, refText & " " & vbCr)
                n.Body = New Range(ns, q, q + refText.Length + 2)
            End If
            Dim sty As Style = doc.StyleList.FirstOrDefault(Function(x) x.NameLocal = If(isEnd, "尾注文本", "脚注文本"))
            If sty IsNot Nothing Then n.Body.Style = sty
            If Not custom Then ns.Info(n.Body.S).Superscript = -1
            If sel IsNot Nothing Then sel.SelectRange(ns, n.Body.S + refText.Length + 1, n.Body.S + refText.Length + 1)
            Return n
        End Function

        Friend Function Gone() As Boolean
            If Reference.E > Reference.S Then Return False
            If Body.E > Body.S Then Body.St.Remove(Body.S, Body.E)
            Return True
        End Function

        Friend ReadOnly Property TextRange As Range
            Get
                Dim st As Story = Body.St
                Dim s As Integer = Body.S + Reference.E - Reference.S + 1
                Dim e As Integer = Body.E
                If e > s AndAlso Story.IsParaEnd(st.Txt(e - 1)) AndAlso e = st.ParaEnd(s) + 1 Then e -= 1
                Return New Range(st, Math.Min(s, e), e)
            End Get
        End Property
    End Class

    ''' <summary>What a footnote and an endnote share: the reference mark and the note text.</summary>
    Public MustInherit Class NoteBase
        Implements INote
        Friend ReadOnly Core As NoteCore
        Friend Sub New(core As NoteCore)
            Me.Core = core
        End Sub
        Public ReadOnly Property Reference As Range
            Get
                Return Core.Reference.Dup()
            End Get
        End Property
        Public ReadOnly Property Range As Range
            Get
                Return Core.TextRange
            End Get
        End Property
        Private Function RefGone() As Boolean Implements INote.RefGone
            Return Core.Gone()
        End Function
    End Class

    Public Class Footnote
        Inherits NoteBase
        Friend Sub New(core As NoteCore)
            MyBase.New(core)
        End Sub
    End Class

    Public Class Endnote
        Inherits NoteBase
        Friend Sub New(core As NoteCore)
            MyBase.New(core)
        End Sub
    End Class

    Public Class Footnotes
        Implements IEnumerable
        Private ReadOnly doc As Document
        Private ReadOnly rng As Range
        Private ReadOnly sel As Selection
        Friend Sub New(doc As Document, rng As Range, Optional sel As Selection = Nothing)
            Me.doc = doc : Me.rng = rng : Me.sel = sel
        End Sub
        Private Function Items() As List(Of Footnote)
            Return doc.NoteList.OfType(Of Footnote)().Where(Function(n) rng Is Nothing OrElse (n.Core.Reference.St Is rng.St AndAlso n.Core.Reference.S < Math.Max(rng.E, rng.S + 1) AndAlso n.Core.Reference.E > rng.S)).OrderBy(Function(n) n.Core.Reference.S).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property
        ''' <summary>The footnote separator line.</summary>
        Public ReadOnly Property Separator As Range
            Get
                Dim st As Story = doc.SeparatorStory(WdSpecialPane.wdPaneFootnotes + 11)
                Return New Range(st, 0, st.Length)
            End Get
        End Property
        ''' <summary>Adds a footnote after Range; Reference is a custom mark (empty: numbered). Through the
        ''' Selection, the insertion point goes into the new note's text.</summary>
        Public Function Add(Range As Range, Optional ByRef Reference As Object = Nothing, Optional ByRef Text As Object = Nothing) As Footnote
            If Range.St IsNot doc.MainStory Then Throw New COMException("This command is not available.")
            Dim core As NoteCore = NoteCore.Add(doc, False, Range, If(Reference Is Nothing, "", CStr(Reference)), Nothing, sel, doc.NoteList.OfType(Of Footnote)().Select(Function(n) n.Core))
            If Text IsNot Nothing Then core.Body.St.Insert(core.Body.E - 1, CStr(Text))
            Dim f As New Footnote(core)
            doc.NoteList.Add(f)
            Return f
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

    Public Class Endnotes
        Implements IEnumerable
        Private ReadOnly doc As Document
        Private ReadOnly rng As Range
        Private ReadOnly sel As Selection
        Friend Sub New(doc As Document, rng As Range, Optional sel As Selection = Nothing)
            Me.doc = doc : Me.rng = rng : Me.sel = sel
        End Sub
        Private Function Items() As List(Of Endnote)
            Return doc.NoteList.OfType(Of Endnote)().Where(Function(n) rng Is Nothing OrElse (n.Core.Reference.St Is rng.St AndAlso n.Core.Reference.S < Math.Max(rng.E, rng.S + 1) AndAlso n.Core.Reference.E > rng.S)).OrderBy(Function(n) n.Core.Reference.S).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property
        Public Function Add(Range As Range, Optional ByRef Reference As Object = Nothing, Optional ByRef Text As Object = Nothing) As Endnote
            If Range.St IsNot doc.MainStory Then Throw New COMException("This command is not available.")
            Dim core As NoteCore = NoteCore.Add(doc, True, Range, If(Reference Is Nothing, "", CStr(Reference)), Nothing, sel, doc.NoteList.OfType(Of Endnote)().Select(Function(x) x.Core))
            If Text IsNot Nothing Then core.Body.St.Insert(core.Body.E - 1, CStr(Text))
            Dim n As New Endnote(core)
            doc.NoteList.Add(n)
            Return n
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

    Public Class FootnoteOptions
        Private ReadOnly doc As Document
        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub
        Public Property NumberingRule As WdNumberingRule
            Get
                Return doc.FnNumberingRule
            End Get
            Set(value As WdNumberingRule)
                doc.FnNumberingRule = value
            End Set
        End Property
        Public Property NumberStyle As WdNoteNumberStyle
            Get
                Return CType(doc.FnNumberStyle, WdNoteNumberStyle)
            End Get
            Set(value As WdNoteNumberStyle)
                doc.FnNumberStyle = value
            End Set
        End Property
    End Class
#End Region

#Region "Shapes"
    Public Class InlineShapes
        Implements IEnumerable
        Private ReadOnly rng As Range
        Friend Sub New(rng As Range)
            Me.rng = rng
        End Sub
        Private Function Items() As List(Of InlineShape)
            Dim l As New List(Of InlineShape)
            Dim e As Integer = Math.Min(rng.St.Length, Math.Max(rng.E, rng.S))
            For i As Integer = rng.S To e - 1
                Dim sh As InlineShape = TryCast(rng.St.Info(i).Obj, InlineShape)
                If sh IsNot Nothing Then l.Add(sh)
            Next
            Return l
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As InlineShape
            Get
                Dim l As List(Of InlineShape) = Items()
                If Index < 1 OrElse Index > l.Count Then Throw New COMException("The requested member of the collection does not exist.")
                Return l(Index - 1)
            End Get
        End Property
        ''' <summary>Inserts a picture (one character, Chr(1)) at Range; its size is the image's at 96 dpi.</summary>
        Public Function AddPicture(FileName As String, Optional ByRef LinkToFile As Object = Nothing, Optional ByRef SaveWithDocument As Object = Nothing, Optional ByRef Range As Object = Nothing) As InlineShape
            ' LinkToFile and SaveWithDocument are ignored in this stub, so the picture is never
            ' linked to its file as Word would do when LinkToFile is true. The size always assumes
            ' 96 dpi, while Word sizes a picture by the resolution stored in the image file.
            Dim at As Range = If(Range Is Nothing, rng, CType(Range, Range))
            Dim w, h As Single
            Using img As Image = Image.FromFile(FileName)
                w = img.Width * 72.0F / 96.0F : h = img.Height * 72.0F / 96.0F
            End Using
            Dim sh As New InlineShape(w, h)
            Dim fmt As CharInfo = at.St.FormatAt(at.S)
            fmt.Obj = sh
            If at.E > at.S Then at.St.Remove(at.S, at.E)
            Dim p As Integer = at.St.Insert(at.S, ChrW(1), fmt)
            at.St.Info(p).Obj = sh
            sh.Anchor = New Range(at.St, p, p + 1)
            Return sh
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

    Public Class InlineShape
        Friend Anchor As Range
        Private ReadOnly w0, h0 As Single
        Private w, h As Single
        Friend Sub New(width As Single, height As Single)
            w0 = width : h0 = height : w = width : h = height
        End Sub
        ''' <summary>A copy of this picture (as pasted), anchored at anchor.</summary>
        Friend Function CopyAt(anchor As Range) As InlineShape
            Dim c As InlineShape = CType(MemberwiseClone(), InlineShape)
            c.Anchor = anchor
            Return c
        End Function
        Public Property LockAspectRatio As Microsoft.Office.Core.MsoTriState = Microsoft.Office.Core.MsoTriState.msoTrue
        ''' <summary>With the aspect ratio locked, setting one side scales the other.</summary>
        Public Property Width As Single
            Get
                Return w
            End Get
            Set(value As Single)
                If LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso w > 0 Then h = h * value / w
                w = value
            End Set
        End Property
        Public Property Height As Single
            Get
                Return h
            End Get
            Set(value As Single)
                If LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso h > 0 Then w = w * value / h
                h = value
            End Set
        End Property
        ''' <summary>Size in percent of the original picture.</summary>
        Public Property ScaleWidth As Single
            Get
                Return w / w0 * 100.0F
            End Get
            Set(value As Single)
                Width = w0 * value / 100.0F
            End Set
        End Property
        Public Property ScaleHeight As Single
            Get
                Return h / h0 * 100.0F
            End Get
            Set(value As Single)
                Height = h0 * value / 100.0F
            End Set
        End Property
        Public ReadOnly Property Range As Range
            Get
                Return Anchor.Dup()
            End Get
        End Property
    End Class

    Public Class ShapeRange
        Implements IEnumerable
        Private ReadOnly items As List(Of Shape)
        Friend Sub New(items As List(Of Shape))
            Me.items = items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    ''' <summary>A floating shape anchored in the text.</summary>
    Public Class Shape
        Friend Anchor As Range
        Private ReadOnly w0, h0 As Single
        Private w, h As Single
        Public Property LockAspectRatio As Microsoft.Office.Core.MsoTriState = Microsoft.Office.Core.MsoTriState.msoTrue
        Friend Sub New(anchor As Range, width As Single, height As Single)
            Me.Anchor = anchor : w0 = width : h0 = height : w = width : h = height
        End Sub
        ''' <summary>With the aspect ratio locked, setting one side scales the other.</summary>
        Public Property Width As Single
            Get
                Return w
            End Get
            Set(value As Single)
                If LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso w > 0 Then h = h * value / w
                w = value
            End Set
        End Property
        Public Property Height As Single
            Get
                Return h
            End Get
            Set(value As Single)
                If LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso h > 0 Then w = w * value / h
                h = value
            End Set
        End Property
        ''' <summary>
        ''' Scale is ignored here, because this stub keeps no position for the shape. In Word, it
        ''' chooses which part of the shape stays in place while the size changes.
        ''' </summary>
        Public Sub ScaleHeight(Factor As Single, RelativeToOriginalSize As Microsoft.Office.Core.MsoTriState, Optional ByRef Scale As Object = Nothing)
            Height = If(RelativeToOriginalSize = Microsoft.Office.Core.MsoTriState.msoTrue, h0, Height) * Factor
        End Sub
        Public Sub ScaleWidth(Factor As Single, RelativeToOriginalSize As Microsoft.Office.Core.MsoTriState, Optional ByRef Scale As Object = Nothing)
            Width = If(RelativeToOriginalSize = Microsoft.Office.Core.MsoTriState.msoTrue, w0, Width) * Factor
        End Sub
    End Class
#End Region

#Region "Tables"
    Public Class Tables
        Implements IEnumerable
        Private ReadOnly rng As Range
        Friend Sub New(rng As Range)
            Me.rng = rng
        End Sub
        Private Function Items() As List(Of Table)
            Return rng.St.Doc.TableList.Where(Function(t) t.Whole.St Is rng.St AndAlso t.Marks().Count > 0 AndAlso t.Whole.S < Math.Max(rng.E, rng.S + 1) AndAlso t.Whole.E > rng.S).OrderBy(Function(t) t.Whole.S).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Table
            Get
                Dim l As List(Of Table) = Items()
                If Index < 1 OrElse Index > l.Count Then Throw New COMException("The requested member of the collection does not exist.")
                Return l(Index - 1)
            End Get
        End Property
        ''' <summary>Adds a table before the paragraph at Range (splitting it when Range is inside it).
        ''' Each cell ends with a cell mark Chr(7), each row with a row mark Chr(7).</summary>
        Public Function Add(Range As Range, NumRows As Integer, NumColumns As Integer, Optional ByRef DefaultTableBehavior As Object = Nothing, Optional ByRef AutoFitBehavior As Object = Nothing) As Table
            ' AutoFitBehavior is ignored in this stub, so the table's columns never fit to content
            ' or window as Word's autofit settings would make them.
            Dim st As Story = Range.St
            If Range.E > Range.S Then st.Remove(Range.S, Range.E)
            Dim p As Integer = Range.S
            If p <> st.ParaStart(p) Then p = st.Insert(p, vbCr) + 1
            Dim body As New String(ChrW(7), NumRows * (NumColumns + 1))
            p = st.Insert(p, body)
            Dim t As New Table(New Range(st, p, p + body.Length), NumRows, NumColumns)
            If DefaultTableBehavior IsNot Nothing AndAlso CInt(DefaultTableBehavior) = WdDefaultTableBehavior.wdWord9TableBehavior Then
                For Each k As WdBorderType In {WdBorderType.wdBorderTop, WdBorderType.wdBorderLeft, WdBorderType.wdBorderBottom, WdBorderType.wdBorderRight, WdBorderType.wdBorderHorizontal, WdBorderType.wdBorderVertical}
                    t.Borders(k).LineStyle = WdLineStyle.wdLineStyleSingle
                Next
            End If
            st.Doc.TableList.Add(t)
            Return t
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

    Public Class Table
        Friend ReadOnly Whole As Range
        Private ReadOnly head As Range       ' collapsed at the table's start: text put in the first cell goes after it
        Friend ReadOnly Rows, Cols As Integer
        Private ReadOnly borderMap As New Dictionary(Of Integer, Integer())
        Friend ReadOnly VAlign As New Dictionary(Of Integer, Integer)
        Public Property AllowAutoFit As Boolean = True
        Public Property AllowPageBreaks As Boolean = True
        Public Property TopPadding As Single
        Public Property BottomPadding As Single
        Public Property LeftPadding As Single = 5.4F
        Public Property RightPadding As Single = 5.4F
        Public Property Spacing As Single
        Friend Sub New(whole As Range, rows As Integer, cols As Integer)
            Me.Whole = whole : Me.Rows = rows : Me.Cols = cols
            head = New Range(whole.St, whole.S, whole.S)
        End Sub
        Public ReadOnly Property Range As Range
            Get
                Marks()
                Return Whole.Dup()
            End Get
        End Property
        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Function() {borderMap})
            End Get
        End Property
        ''' <summary>Positions of the cell and row marks, in order. Text put into the empty first cell
        ''' lands at the table's start, so the start is taken again from the collapsed head range.</summary>
        Friend Function Marks() As List(Of Integer)
            Dim l As New List(Of Integer)
            Dim i As Integer = Whole.E - 1
            While i >= 0 AndAlso l.Count < Rows * (Cols + 1)
                If Whole.St.Txt(i) = ChrW(7) Then l.Insert(0, i)
                i -= 1
            End While
            Whole.S = head.S
            Return l
        End Function
        Friend Function CellList() As List(Of Cell)
            Dim l As New List(Of Cell)
            For r As Integer = 1 To Rows
                For c As Integer = 1 To Cols
                    l.Add(Cell(r, c))
                Next
            Next
            Return l
        End Function
        Public Function Cell(Row As Integer, Column As Integer) As Cell
            If Row < 1 OrElse Row > Rows OrElse Column < 1 OrElse Column > Cols Then Throw New COMException("The requested member of the collection does not exist.")
            Return New Cell(Me, Row, Column)
        End Function
        ''' <summary>Width of the text column of the page.</summary>
        Friend ReadOnly Property Width As Single
            Get
                Dim ps As PageSetup = Whole.St.Doc.SectionList(Whole.St.Doc.SectionIndexAt(Whole.S)).PageSetup
                Return ps.PageWidth - ps.LeftMargin - ps.RightMargin
            End Get
        End Property
        Public Sub [Select]()
            Whole.Select()
        End Sub
    End Class

    Public Class Cells
        Implements IEnumerable
        Private ReadOnly items As List(Of Cell)
        Friend Sub New(items As List(Of Cell))
            Me.items = items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Cell
            Get
                Return items(Index - 1)
            End Get
        End Property
        Public Property VerticalAlignment As WdCellVerticalAlignment
            Get
                Return items(0).VerticalAlignment
            End Get
            Set(value As WdCellVerticalAlignment)
                For Each c As Cell In items
                    c.VerticalAlignment = value
                Next
            End Set
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    Public Class Cell
        Private ReadOnly tbl As Table
        Private ReadOnly r, c As Integer
        Friend Sub New(t As Table, row As Integer, col As Integer)
            tbl = t : r = row : c = col
        End Sub
        Private ReadOnly Property Key As Integer
            Get
                Return (r - 1) * (tbl.Cols + 1) + (c - 1)
            End Get
        End Property
        ''' <summary>The cell's text, up to its cell mark.</summary>
        Public ReadOnly Property Range As Range
            Get
                Dim m As List(Of Integer) = tbl.Marks()
                Dim k As Integer = Key
                Dim s As Integer = If(k = 0, tbl.Whole.S, m(k - 1) + 1)
                Return New Range(tbl.Whole.St, s, m(k))
            End Get
        End Property
        Public ReadOnly Property [Next] As Cell
            Get
                If c < tbl.Cols Then Return New Cell(tbl, r, c + 1)
                If r < tbl.Rows Then Return New Cell(tbl, r + 1, 1)
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Width As Single
            Get
                Return tbl.Width / tbl.Cols
            End Get
        End Property
        Public Property VerticalAlignment As WdCellVerticalAlignment
            Get
                Return CType(If(tbl.VAlign.ContainsKey(Key), tbl.VAlign(Key), WdCellVerticalAlignment.wdCellAlignVerticalTop), WdCellVerticalAlignment)
            End Get
            Set(value As WdCellVerticalAlignment)
                tbl.VAlign(Key) = value
            End Set
        End Property
        Public Sub [Select]()
            Range.Select()
        End Sub
    End Class

    Public Class TablesOfContents
        Implements IEnumerable
        Private ReadOnly doc As Document
        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub
        Private Function Items() As List(Of TableOfContents)
            doc.TocList.RemoveAll(Function(t) Not t.Fld.IsIntact)
            Return doc.TocList.OrderBy(Function(t) t.Fld.Whole.S).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As TableOfContents
            Get
                Return Items()(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

    Public Class TableOfContents
        Friend ReadOnly Fld As Field
        Friend Sub New(f As Field)
            Fld = f
        End Sub
        Public Property TabLeader As WdTabLeader
            Get
                Return Fld.TabLeader
            End Get
            Set(value As WdTabLeader)
                Fld.TabLeader = value
            End Set
        End Property
        Public ReadOnly Property Range As Range
            Get
                Return Fld.Result
            End Get
        End Property
        Public Sub Update()
            Fld.Update()
        End Sub
    End Class
#End Region

End Namespace
