' Stand-in for Microsoft Word's object model: Range (a live span of a story), Font, ParagraphFormat,
' Borders, Paragraphs, Characters, Styles and the small collections a range hands out.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Word

    Public Class Range
        Friend St As Story
        Friend S, E As Integer

        Friend Sub New(st As Story, s As Integer, e As Integer)
            Me.St = st
            Me.S = Math.Max(0, Math.Min(s, st.Length)) : Me.E = Math.Max(Me.S, Math.Min(e, st.Length))
            st.Register(Me)
        End Sub

        Friend Function Dup() As Range
            Return New Range(St, S, E)
        End Function

        Public Property Start As Integer
            Get
                Return S
            End Get
            Set(value As Integer)
                S = Math.Max(0, Math.Min(value, St.Length)) : If E < S Then E = S
            End Set
        End Property
        Public Property [End] As Integer
            Get
                Return E
            End Get
            Set(value As Integer)
                E = Math.Max(0, Math.Min(value, St.Length)) : If S > E Then S = E
            End Set
        End Property

        Public Property Text As String
            Get
                Return St.Text(S, E)
            End Get
            Set(value As String)
                Replace(If(value, ""))
            End Set
        End Property

        ''' <summary>Replaces the range's text; the range then spans the new text.</summary>
        Friend Sub Replace(value As String, Optional fmt As CharInfo = Nothing)
            If fmt Is Nothing Then fmt = St.FormatAt(S)
            Dim keepE As Integer = Math.Min(E, St.Length - 1)
            St.Remove(S, keepE)
            Dim p As Integer = St.Insert(S, value, fmt, Me)
            S = p : E = p + value.Length
        End Sub


        Public Sub InsertBefore(Text As String)
            Dim p As Integer = St.Insert(S, Text, Nothing, Me)
            S = p : E += Text.Length
        End Sub
        Public Sub InsertAfter(Text As String)
            Dim p As Integer = St.Insert(E, Text, Nothing, Me)
            If p < S Then S = p
            E = p + Text.Length
        End Sub
        ''' <summary>
        ''' Unit is never read here, so Count always counts characters, and a collapsed range with
        ''' no Count loses one character. Word also accepts other units, such as wdWord.
        ''' </summary>
        Public Function Delete(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
            If E > S Then
                St.Remove(S, E)
                Return 1
            End If
            Dim n As Integer = If(Count Is Nothing, 1, CInt(Count))
            If n > 0 Then St.Remove(S, S + n) Else St.Remove(S + n, S)
            Return Math.Abs(n)
        End Function

        Public Sub Collapse(Optional ByRef Direction As Object = Nothing)
            If Direction IsNot Nothing AndAlso CInt(Direction) = WdCollapseDirection.wdCollapseEnd Then
                ' Collapsing past a range's final paragraph mark stops before it, as in Word.
                If E = St.Length AndAlso E > S Then E -= 1
                S = E
            Else
                E = S
            End If
        End Sub

        Public Function MoveEnd(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
            Dim n As Integer = If(Count Is Nothing, 1, CInt(Count))
            Dim old As Integer = E
            E = St.Doc.UnitMove(St, E, If(Unit, WdUnits.wdCharacter), n)
            If E < S Then S = E
            ' This returns the requested Count whenever End moved at all, even when the story end
            ' cut the move short. Word returns the number of units actually moved.
            Return If(E = old, 0, n)
        End Function

        ''' <summary>The unit (character or paragraph) after the range; Nothing at the end of the story.</summary>
        Public Function [Next](Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Range
            Dim u As Integer = If(Unit, WdUnits.wdCharacter), n As Integer = If(Count Is Nothing, 1, CInt(Count))
            Dim p As Integer = E
            If u = WdUnits.wdParagraph Then p = St.ParaEnd(Math.Max(S, E - 1)) + 1
            If u = WdUnits.wdParagraph AndAlso n > 1 Then p = St.Doc.UnitMove(St, p, u, n - 1)
            If u <> WdUnits.wdParagraph Then p = St.Doc.UnitMove(St, p, u, n - 1)
            If p >= St.Length Then Return Nothing
            Dim e2 As Integer = St.Doc.UnitMove(St, p, u, 1)
            If e2 <= p Then Return Nothing
            Return New Range(St, p, e2)
        End Function

        Public Function Previous(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Range
            Dim u As Integer = If(Unit, WdUnits.wdCharacter), n As Integer = If(Count Is Nothing, 1, CInt(Count))
            Dim p As Integer = S
            If u = WdUnits.wdParagraph Then p = St.ParaStart(S)
            p = St.Doc.UnitMove(St, p, u, -(n - 1))
            If p <= 0 Then Return Nothing
            Return New Range(St, St.Doc.UnitMove(St, p, u, -1), p)
        End Function

        Public Sub [Select]()
            St.Doc.Window.Selection.SelectRange(St, S, E)
        End Sub

        Public Sub Copy()
            St.Doc.App.Clipboard = Tuple.Create(Text, St.CopyInfos(S, E))
        End Sub
        Public Sub Cut()
            Copy()
            Delete()
        End Sub
        ''' <summary>Replaces the range with the stand-in's clipboard (text and formats of the last Copy/Cut); the range then spans it.</summary>
        Public Sub Paste()
            Dim clip As Tuple(Of String, List(Of CharInfo)) = St.Doc.App.Clipboard
            If clip Is Nothing Then Throw New COMException("The clipboard is empty.")
            If E > S Then St.Remove(S, E)
            Dim infos As List(Of CharInfo) = clip.Item2.Select(Function(c) c.Clone()).ToList()
            Dim p0 As Integer = S
            St.InsertCopy(S, clip.Item1, infos)
            ' A pasted picture is a new picture of the copied one's size, as in Word.
            For i As Integer = 0 To infos.Count - 1
                Dim sh As InlineShape = TryCast(clip.Item2(i).Obj, InlineShape)
                If sh IsNot Nothing Then infos(i).Obj = sh.CopyAt(New Range(St, p0 + i, p0 + i + 1))
            Next
            S = p0 : E = p0 + clip.Item1.Length
        End Sub

        Public Property Style As Object
            Get
                Dim styles = ParaMarks().Select(Function(i) St.Info(i).Para.Style).Distinct().ToList()
                Return If(styles.Count = 1, styles(0), Nothing)
            End Get
            Set(value As Object)
                Dim sty As Style = St.Doc.FindStyle(value)
                For Each i As Integer In ParaMarks()
                    St.Doc.ApplyStyleTo(St.Info(i), sty)
                    For j As Integer = St.ParaStart(i) To i - 1
                        sty.FontInfo.CopyFontTo(St.Info(j))
                    Next
                Next
            End Set
        End Property

        ''' <summary>Indices of the paragraph marks of the paragraphs the range touches.</summary>
        Friend Function ParaMarks() As List(Of Integer)
            Dim l As New List(Of Integer)
            Dim p As Integer = St.ParaEnd(S)
            l.Add(p)
            While p + 1 < E AndAlso p + 1 < St.Length
                p = St.ParaEnd(p + 1) : l.Add(p)
            End While
            Return l
        End Function

        Public ReadOnly Property Font As Font
            Get
                Return Font.OfRange(Me)
            End Get
        End Property
        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return ParagraphFormat.OfRange(Me)
            End Get
        End Property
        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Return New Paragraphs(Me)
            End Get
        End Property
        Public ReadOnly Property Characters As Characters
            Get
                Return New Characters(Me)
            End Get
        End Property
        Public ReadOnly Property Bookmarks As Bookmarks
            Get
                Return New Bookmarks(St.Doc, Me)
            End Get
        End Property
        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(St.Doc, Me)
            End Get
        End Property
        Public ReadOnly Property Footnotes As Footnotes
            Get
                Return New Footnotes(St.Doc, Me)
            End Get
        End Property
        Public ReadOnly Property Endnotes As Endnotes
            Get
                Return New Endnotes(St.Doc, Me)
            End Get
        End Property
        Public ReadOnly Property InlineShapes As InlineShapes
            Get
                Return New InlineShapes(Me)
            End Get
        End Property
        Public ReadOnly Property ShapeRange As ShapeRange
            Get
                Return New ShapeRange(St.Doc.ShapeList.Where(Function(x) x.Anchor.St Is St AndAlso Overlaps(x.Anchor)).ToList())
            End Get
        End Property
        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property
        Public ReadOnly Property Cells As Cells
            Get
                Dim t As Table = Tables(1)
                ' A cell runs up to and with its cell mark, so an empty cell counts too.
                Return New Cells(t.CellList().Where(Function(c) c.Range.S < Math.Max(E, S + 1) AndAlso c.Range.E + 1 > S).ToList())
            End Get
        End Property
        Public ReadOnly Property OMaths As OMaths
            Get
                Return New OMaths(St.Doc.MathList.Where(Function(m) m.St Is St AndAlso Overlaps(m)).ToList())
            End Get
        End Property
        Public ReadOnly Property ListFormat As ListFormat
            Get
                Return New ListFormat(Me)
            End Get
        End Property
        Public ReadOnly Property Sections As Sections
            Get
                Return St.Doc.SectionsOf(St, S, E)
            End Get
        End Property

        ''' <summary>True when r shares a character with this range, or, for a collapsed range, holds its position inside.</summary>
        Friend Function Overlaps(r As Range) As Boolean
            If E = S Then Return r.S < S AndAlso S < r.E
            Return r.S < E AndAlso r.E > S
        End Function
    End Class

    ''' <summary>Character formatting of a range, a style, or a collapsed Selection's insertion format.</summary>
    Public Class Font
        Private ReadOnly Targets As Func(Of List(Of CharInfo))
        Friend Sub New(targets As Func(Of List(Of CharInfo)))
            Me.Targets = targets
        End Sub
        Friend Shared Function OfRange(rng As Range) As Font
            Return New Font(Function() If(rng.E = rng.S, New List(Of CharInfo) From {rng.St.FormatAt(rng.S)}, rng.St.Info.GetRange(rng.S, rng.E - rng.S)))
        End Function

        Private Function GetI(f As Func(Of CharInfo, Integer)) As Integer
            Dim v = Targets().Select(f).Distinct().ToList()
            Return If(v.Count = 1, v(0), WdConstants.wdUndefined)
        End Function
        Private Function GetS(f As Func(Of CharInfo, String)) As String
            Dim v = Targets().Select(f).Distinct().ToList()
            Return If(v.Count = 1, v(0), "")
        End Function
        Private Sub SetAll(a As Action(Of CharInfo))
            For Each c As CharInfo In Targets()
                a(c)
            Next
        End Sub
        ''' <summary>-1 True, 0 False, wdToggle flips the first character's state.</summary>
        Private Function Flag(value As Integer, current As Integer) As Integer
            If value = WdConstants.wdToggle Then Return If(current = 0, -1, 0)
            Return If(value <> 0, -1, 0)
        End Function

        Public Property Bold As Integer
            Get
                Return GetI(Function(c) c.Bold)
            End Get
            Set(value As Integer)
                Dim v As Integer = Flag(value, Targets()(0).Bold)
                SetAll(Sub(c) c.Bold = v)
            End Set
        End Property
        Public Property Italic As Integer
            Get
                Return GetI(Function(c) c.Italic)
            End Get
            Set(value As Integer)
                Dim v As Integer = Flag(value, Targets()(0).Italic)
                SetAll(Sub(c) c.Italic = v)
            End Set
        End Property
        Public Property Superscript As Integer
            Get
                Return GetI(Function(c) c.Superscript)
            End Get
            Set(value As Integer)
                Dim v As Integer = Flag(value, Targets()(0).Superscript)
                SetAll(Sub(c) c.Superscript = v)
            End Set
        End Property
        Public Property Size As Single
            Get
                Dim v = Targets().Select(Function(c) c.Size).Distinct().ToList()
                Return If(v.Count = 1, v(0), WdConstants.wdUndefined)
            End Get
            Set(value As Single)
                SetAll(Sub(c) c.Size = value)
            End Set
        End Property
        ''' <summary>Name is the font of the Latin text; setting it sets both Latin and East Asian fonts.</summary>
        Public Property Name As String
            Get
                Return GetS(Function(c) c.Name)
            End Get
            Set(value As String)
                SetAll(Sub(c)
                           c.Name = value : c.NameFarEast = value
                       End Sub)
            End Set
        End Property
        Public Property NameAscii As String
            Get
                Return GetS(Function(c) c.Name)
            End Get
            Set(value As String)
                SetAll(Sub(c) c.Name = value)
            End Set
        End Property
        Public Property NameOther As String
            Get
                ' Word keeps a separate font for characters that are neither ASCII nor East Asian.
                ' In this stub NameOther reads and writes the Latin Name, so it always agrees with
                ' NameAscii.
                Return GetS(Function(c) c.Name)
            End Get
            Set(value As String)
                SetAll(Sub(c) c.Name = value)
            End Set
        End Property
        Public Property NameFarEast As String
            Get
                Return GetS(Function(c) c.NameFarEast)
            End Get
            Set(value As String)
                SetAll(Sub(c) c.NameFarEast = value)
            End Set
        End Property
        Public Property Color As WdColor
            Get
                Return CType(GetI(Function(c) c.Color), WdColor)
            End Get
            Set(value As WdColor)
                SetAll(Sub(c) c.Color = value)
            End Set
        End Property
        Public Property ColorIndex As WdColorIndex
            Get
                Return CType(GetI(Function(c) c.ColorIndex), WdColorIndex)
            End Get
            Set(value As WdColorIndex)
                SetAll(Sub(c) c.ColorIndex = value)
            End Set
        End Property
    End Class

    ''' <summary>Paragraph format of every paragraph a range touches; reading gives the first paragraph's value.</summary>
    Public Class ParagraphFormat
        Private ReadOnly Paras As Func(Of List(Of ParaInfo))
        Friend Sub New(paras As Func(Of List(Of ParaInfo)))
            Me.Paras = paras
        End Sub
        Friend Shared Function OfRange(rng As Range) As ParagraphFormat
            Return New ParagraphFormat(Function() rng.ParaMarks().Select(Function(i) rng.St.Info(i).Para).ToList())
        End Function
        Private Sub SetAll(a As Action(Of ParaInfo))
            For Each p As ParaInfo In Paras()
                a(p)
            Next
        End Sub

        Public Property Alignment As WdParagraphAlignment
            Get
                ' Word returns wdUndefined when the paragraphs differ. Here every getter of this
                ' class returns the first paragraph's value, whatever the other paragraphs hold.
                Return CType(Paras()(0).Alignment, WdParagraphAlignment)
            End Get
            Set(value As WdParagraphAlignment)
                SetAll(Sub(p) p.Alignment = value)
            End Set
        End Property
        Public Property OutlineLevel As WdOutlineLevel
            Get
                Return CType(Paras()(0).OutlineLevel, WdOutlineLevel)
            End Get
            Set(value As WdOutlineLevel)
                SetAll(Sub(p) p.OutlineLevel = value)
            End Set
        End Property
        Public Property FirstLineIndent As Single
            Get
                Return Paras()(0).FirstLineIndent
            End Get
            Set(value As Single)
                SetAll(Sub(p) p.FirstLineIndent = value)
            End Set
        End Property
        Public Property LineSpacing As Single
            Get
                Return Paras()(0).LineSpacing
            End Get
            Set(value As Single)
                SetAll(Sub(p) p.LineSpacing = value)
            End Set
        End Property
        Public Property LineSpacingRule As WdLineSpacing
            Get
                Return CType(Paras()(0).LineSpacingRule, WdLineSpacing)
            End Get
            Set(value As WdLineSpacing)
                SetAll(Sub(p) p.LineSpacingRule = value)
            End Set
        End Property
        Public Property LineUnitBefore As Single
            Get
                Return Paras()(0).LineUnitBefore
            End Get
            Set(value As Single)
                SetAll(Sub(p) p.LineUnitBefore = value)
            End Set
        End Property
        Public Property SpaceAfter As Single
            Get
                Return Paras()(0).SpaceAfter
            End Get
            Set(value As Single)
                SetAll(Sub(p) p.SpaceAfter = value)
            End Set
        End Property
        Public Property SpaceBefore As Single
            Get
                Return Paras()(0).SpaceBefore
            End Get
            Set(value As Single)
                SetAll(Sub(p)
                           p.SpaceBefore = value : p.SpaceBeforeAuto = 0
                       End Sub)
            End Set
        End Property
        Public Property SpaceBeforeAuto As Integer
            Get
                Return Paras()(0).SpaceBeforeAuto
            End Get
            Set(value As Integer)
                SetAll(Sub(p) p.SpaceBeforeAuto = If(value <> 0, -1, 0))
            End Set
        End Property
        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Function() Paras().Select(Function(p) p.Borders))
            End Get
        End Property
    End Class

    Public Class Borders
        Private ReadOnly targets As Func(Of IEnumerable(Of Dictionary(Of Integer, Integer())))
        Friend Sub New(targets As Func(Of IEnumerable(Of Dictionary(Of Integer, Integer()))))
            Me.targets = targets
        End Sub
        Default Public ReadOnly Property Item(Index As WdBorderType) As Border
            Get
                Return New Border(targets, Index)
            End Get
        End Property
    End Class

    Public Class Border
        Private ReadOnly targets As Func(Of IEnumerable(Of Dictionary(Of Integer, Integer())))
        Private ReadOnly kind As Integer
        Friend Sub New(targets As Func(Of IEnumerable(Of Dictionary(Of Integer, Integer()))), kind As Integer)
            Me.targets = targets : Me.kind = kind
        End Sub
        Private Function GetV(i As Integer, dflt As Integer) As Integer
            Dim d As Dictionary(Of Integer, Integer()) = targets().First()
            Return If(d.ContainsKey(kind), d(kind)(i), dflt)
        End Function
        Private Sub SetV(i As Integer, v As Integer)
            For Each d In targets()
                If Not d.ContainsKey(kind) Then d(kind) = New Integer() {WdLineStyle.wdLineStyleNone, WdLineWidth.wdLineWidth050pt}
                d(kind)(i) = v
            Next
        End Sub
        Public Property LineStyle As WdLineStyle
            Get
                Return CType(GetV(0, WdLineStyle.wdLineStyleNone), WdLineStyle)
            End Get
            Set(value As WdLineStyle)
                SetV(0, value)
            End Set
        End Property
        Public Property LineWidth As WdLineWidth
            Get
                Return CType(GetV(1, WdLineWidth.wdLineWidth050pt), WdLineWidth)
            End Get
            Set(value As WdLineWidth)
                SetV(1, value)
                If LineStyle = WdLineStyle.wdLineStyleNone Then SetV(0, WdLineStyle.wdLineStyleSingle)
            End Set
        End Property
    End Class

    Public Class Paragraphs
        Implements IEnumerable
        Private ReadOnly rng As Range
        Friend Sub New(rng As Range)
            Me.rng = rng
        End Sub
        Private Function Marks() As List(Of Integer)
            Return rng.ParaMarks()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Marks().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Paragraph
            Get
                Dim m As List(Of Integer) = Marks()
                If Index < 1 OrElse Index > m.Count Then Throw New COMException("The requested member of the collection does not exist.")
                Return New Paragraph(rng.St, m(Index - 1))
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Marks().Select(Function(m) New Paragraph(rng.St, m)).ToList().GetEnumerator()
        End Function
    End Class

    Public Class Paragraph
        Private ReadOnly rng As Range
        Friend Sub New(st As Story, mark As Integer)
            rng = New Range(st, st.ParaStart(mark), mark + 1)
        End Sub
        Public ReadOnly Property Range As Range
            Get
                Return rng.Dup()
            End Get
        End Property
        Public ReadOnly Property Format As ParagraphFormat
            Get
                Return ParagraphFormat.OfRange(rng)
            End Get
        End Property
        Public Property Alignment As WdParagraphAlignment
            Get
                Return Format.Alignment
            End Get
            Set(value As WdParagraphAlignment)
                Format.Alignment = value
            End Set
        End Property
        ''' <summary>The identifying label of the paragraph (empty unless set), as in Word.</summary>
        Public Property ID As String
            Get
                Return rng.St.Info(Math.Max(rng.S, rng.E - 1)).Para.ID
            End Get
            Set(value As String)
                rng.St.Info(Math.Max(rng.S, rng.E - 1)).Para.ID = value
            End Set
        End Property
        Public Function [Next](Optional ByRef Count As Object = Nothing) As Paragraph
            Dim n As Integer = If(Count Is Nothing, 1, CInt(Count))
            Dim p As Integer = rng.E - 1
            For i As Integer = 1 To n
                If p + 1 >= rng.St.Length Then Return Nothing
                p = rng.St.ParaEnd(p + 1)
            Next
            Return New Paragraph(rng.St, p)
        End Function
        Public Function Previous(Optional ByRef Count As Object = Nothing) As Paragraph
            Dim n As Integer = If(Count Is Nothing, 1, CInt(Count))
            Dim start As Integer = rng.S
            For i As Integer = 1 To n
                If start = 0 Then Return Nothing
                start = rng.St.ParaStart(start - 1)
            Next
            Return New Paragraph(rng.St, rng.St.ParaEnd(start))
        End Function
    End Class

    Public Class Characters
        Private ReadOnly rng As Range
        Friend Sub New(rng As Range)
            Me.rng = rng
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return rng.E - rng.S
            End Get
        End Property
    End Class

    Public Class Style
        Friend ReadOnly Doc As Document
        Friend ReadOnly BuiltInId As Integer
        Friend ReadOnly FontInfo As New CharInfo
        Friend ReadOnly Para As New ParaInfo
        Private ReadOnly nameL As String
        Friend Sub New(doc As Document, name As String, id As Integer, basedOn As Style)
            Me.Doc = doc : nameL = name : BuiltInId = id
            If basedOn IsNot Nothing Then
                basedOn.FontInfo.CopyFontTo(FontInfo)
                Para = basedOn.Para.Clone()
            End If
            Para.Style = Me
        End Sub
        Public ReadOnly Property NameLocal As String
            Get
                Return nameL
            End Get
        End Property
        Friend Level As ListLevel            ' list level linked to this style, or Nothing

        ''' <summary>The style's font; a change reaches every paragraph of this style.</summary>
        Public ReadOnly Property Font As Font
            Get
                Return New Font(Function()
                                    Dim l As New List(Of CharInfo) From {FontInfo}
                                    For Each st As Story In Doc.AllStories()
                                        For i As Integer = 0 To st.Length - 1
                                            If st.Info(st.ParaEnd(i)).Para.Style Is Me Then l.Add(st.Info(i))
                                        Next
                                    Next
                                    Return l
                                End Function)
            End Get
        End Property
        ''' <summary>The style's paragraph format; a change reaches every paragraph of this style.</summary>
        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return New ParagraphFormat(Function()
                                               Dim l As New List(Of ParaInfo) From {Para}
                                               For Each st As Story In Doc.AllStories()
                                                   For i As Integer = 0 To st.Length - 1
                                                       If Story.IsParaEnd(st.Txt(i)) AndAlso st.Info(i).Para.Style Is Me Then l.Add(st.Info(i).Para)
                                                   Next
                                               Next
                                               Return l
                                           End Function)
            End Get
        End Property
        Public ReadOnly Property ListTemplate As ListTemplate
            Get
                Return If(Level Is Nothing, Nothing, Level.Template)
            End Get
        End Property
        Friend ReadOnly Property EnglishName As String
            Get
                If nameL = "正文" Then Return "Normal"
                If nameL.StartsWith("标题 ") Then Return "Heading " & nameL.Substring(3)
                If nameL = "题注" Then Return "Caption"
                Return nameL
            End Get
        End Property
    End Class

    Public Class Styles
        Implements IEnumerable
        Private ReadOnly doc As Document
        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub
        Default Public ReadOnly Property Item(Index As Object) As Style
            Get
                Return doc.FindStyle(Index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return doc.StyleList.Count
            End Get
        End Property
        ''' <summary>Adds a paragraph style based on the normal style.</summary>
        Public Function Add(Name As String, Optional ByRef Type As Object = Nothing) As Style
            If doc.StyleList.Any(Function(x) x.NameLocal = Name) Then Throw New COMException("This style name already exists.")
            ' Type is never read, so the new style is always a paragraph style. Word makes a
            ' character, table or list style when Type asks for one.
            Dim s As New Style(doc, Name, 0, doc.StyleNormal)
            doc.StyleList.Add(s)
            Return s
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return doc.StyleList.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>List numbering of the first paragraph of a range.</summary>
    Public Class ListFormat
        Private ReadOnly rng As Range
        Friend Sub New(rng As Range)
            Me.rng = rng
        End Sub
        Public ReadOnly Property ListString As String
            Get
                Return rng.St.Doc.ListNumber(rng.St, rng.ParaMarks()(0), False)
            End Get
        End Property
        ''' <summary>The number of the first paragraph at its own list level (0 outside lists).</summary>
        Public ReadOnly Property ListValue As Integer
            Get
                Return CInt(Val(rng.St.Doc.ListNumber(rng.St, rng.ParaMarks()(0), False, True)))
            End Get
        End Property
        Public ReadOnly Property ListTemplate As ListTemplate
            Get
                Dim lv As ListLevel = rng.St.Doc.LevelOf(rng.St.Info(rng.ParaMarks()(0)).Para)
                Return If(lv Is Nothing, Nothing, lv.Template)
            End Get
        End Property
        ''' <summary>Numbers the range's paragraphs with the template; without ContinuePreviousList the
        ''' numbering starts again at the first of them.</summary>
        Public Sub ApplyListTemplate(ListTemplate As ListTemplate, Optional ByRef ContinuePreviousList As Object = Nothing, Optional ByRef ApplyTo As Object = Nothing, Optional ByRef DefaultListBehavior As Object = Nothing)
            ' ApplyTo and DefaultListBehavior are ignored. In Word, ApplyTo chooses between the
            ' whole list, the selected paragraphs, or from this point forward. Here only the
            ' range's own paragraphs change.
            Dim marks As List(Of Integer) = rng.ParaMarks()
            For Each m As Integer In marks
                Dim p As ParaInfo = rng.St.Info(m).Para
                Dim lv As ListLevel = rng.St.Doc.LevelOf(p)
                If lv Is Nothing OrElse lv.Template IsNot ListTemplate Then p.DirectLevel = ListTemplate.ListLevels(1)
                p.ListRestart = False
            Next
            rng.St.Info(marks(0)).Para.ListRestart = Not (ContinuePreviousList IsNot Nothing AndAlso CBool(ContinuePreviousList))
        End Sub
    End Class

    Public Class OMaths
        Implements IEnumerable
        Private ReadOnly items As List(Of Range)
        Friend Sub New(items As List(Of Range))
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

End Namespace
