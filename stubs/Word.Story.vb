' Stand-in for Microsoft Word's object model: the in-memory text of one story (main text, a header or
' footer, the footnotes, the endnotes) with per-character formatting and the live ranges on it.
Imports System.Text

Namespace Microsoft.Office.Interop.Word

    ''' <summary>Character formatting of one character; a paragraph mark also carries its paragraph's format.</summary>
    Friend Class CharInfo
        Friend Name As String = "Times New Roman", NameFarEast As String = "宋体"
        Friend Size As Single = 10.5F
        Friend Bold, Italic, Superscript, Hidden As Integer
        Friend Color As Integer = WdColor.wdColorAutomatic, ColorIndex As Integer
        Friend Para As ParaInfo          ' paragraph marks (Chr(13), cell marks Chr(7)) only
        Friend Obj As Object             ' InlineShape, Footnote or Endnote anchored on this character

        Friend Sub CopyFontTo(c As CharInfo)
            c.Name = Name : c.NameFarEast = NameFarEast : c.Size = Size : c.Bold = Bold : c.Italic = Italic
            c.Superscript = Superscript : c.Hidden = Hidden : c.Color = Color : c.ColorIndex = ColorIndex
        End Sub

        Friend Function Clone() As CharInfo
            Dim c As CharInfo = CType(MemberwiseClone(), CharInfo)
            c.Obj = Nothing
            If Para IsNot Nothing Then c.Para = Para.Clone()
            Return c
        End Function
    End Class

    Friend Class ParaInfo
        Friend Style As Style
        Friend Alignment As Integer, OutlineLevel As Integer = WdOutlineLevel.wdOutlineLevelBodyText
        Friend FirstLineIndent, SpaceAfter, SpaceBefore, LineUnitBefore As Single
        Friend LineSpacing As Single = 12, LineSpacingRule As Integer, SpaceBeforeAuto As Integer
        Friend Borders As New Dictionary(Of Integer, Integer())   ' border type -> {LineStyle, LineWidth}
        Friend ID As String = ""
        Friend DirectLevel As ListLevel      ' list numbering applied to the paragraph itself
        Friend ListRestart As Boolean        ' numbering starts again here

        Friend Function Clone() As ParaInfo
            Dim p As ParaInfo = CType(MemberwiseClone(), ParaInfo)
            p.Borders = Borders.ToDictionary(Function(kv) kv.Key, Function(kv) CType(kv.Value.Clone(), Integer()))
            Return p
        End Function
    End Class

    Friend Enum StoryKind
        Main = 1
        Footnotes = 2
        Endnotes = 3
        Header = 7
        Footer = 9
        FootnoteSeparator = 5
        EndnoteSeparator = 18
    End Enum

    ''' <summary>One story: text, one CharInfo per character, and weak links to every live Range on it.</summary>
    Friend Class Story
        Friend ReadOnly Doc As Document
        Friend ReadOnly Kind As StoryKind
        Friend Owner As Object           ' HeaderFooter, Section list index owner, or Nothing
        Friend ReadOnly Txt As New StringBuilder
        Friend ReadOnly Info As New List(Of CharInfo)
        Private ReadOnly live As New List(Of WeakReference)

        Friend Sub New(doc As Document, kind As StoryKind)
            Me.Doc = doc : Me.Kind = kind
            Dim mark As New CharInfo With {.Para = New ParaInfo}
            doc.ApplyStyleTo(mark, doc.StyleNormal)
            Txt.Append(vbCr) : Info.Add(mark)
        End Sub

        Friend ReadOnly Property Length As Integer
            Get
                Return Txt.Length
            End Get
        End Property

        Friend Function Text(s As Integer, e As Integer) As String
            s = Math.Max(0, Math.Min(s, Txt.Length)) : e = Math.Max(s, Math.Min(e, Txt.Length))
            Return Txt.ToString(s, e - s)
        End Function

        Friend Sub Register(r As Range)
            If live.Count > 64 Then live.RemoveAll(Function(w) Not w.IsAlive)
            live.Add(New WeakReference(r))
        End Sub

        Private Iterator Function LiveRanges() As IEnumerable(Of Range)
            For Each w As WeakReference In live.ToArray()
                Dim r As Range = TryCast(w.Target, Range)
                If r IsNot Nothing Then Yield r
            Next
        End Function

        ''' <summary>Format that text typed at pos takes: that of the character before it in the same paragraph, else of the one at pos.</summary>
        Friend Function FormatAt(pos As Integer) As CharInfo
            Dim src As CharInfo
            If pos > 0 AndAlso pos <= Txt.Length AndAlso Not IsParaEnd(Txt(pos - 1)) Then
                src = Info(pos - 1)
            Else
                src = Info(Math.Min(pos, Txt.Length - 1))
            End If
            Dim c As CharInfo = src.Clone()
            c.Para = Nothing
            Return c
        End Function

        Friend Shared Function IsParaEnd(ch As Char) As Boolean
            Return ch = vbCr OrElse ch = ChrW(7) OrElse ch = ChrW(12)
        End Function

        ''' <summary>Index of the paragraph mark that ends the paragraph holding pos.</summary>
        Friend Function ParaEnd(pos As Integer) As Integer
            For i As Integer = Math.Max(0, pos) To Txt.Length - 1
                If IsParaEnd(Txt(i)) Then Return i
            Next
            Return Txt.Length - 1
        End Function

        Friend Function ParaStart(pos As Integer) As Integer
            For i As Integer = Math.Min(pos, Txt.Length) - 1 To 0 Step -1
                If IsParaEnd(Txt(i)) Then Return i + 1
            Next
            Return 0
        End Function

        ''' <summary>Inserts text at pos (never after the story's final paragraph mark) and moves the live ranges.
        ''' A new paragraph mark takes a copy of the format of the paragraph it splits.</summary>
        Friend Function Insert(pos As Integer, s As String, Optional fmt As CharInfo = Nothing, Optional keep As Range = Nothing) As Integer
            pos = Math.Max(0, Math.Min(pos, Txt.Length - 1))
            If s = "" Then Return pos
            If fmt Is Nothing Then fmt = FormatAt(pos)
            Dim para As ParaInfo = Info(ParaEnd(pos)).Para
            Dim infos As New List(Of CharInfo)
            For Each ch As Char In s
                Dim c As CharInfo = fmt.Clone()
                c.Para = If(IsParaEnd(ch), para.Clone(), Nothing)
                If IsParaEnd(ch) Then para.ListRestart = False ' a list starts again at the first piece only
                infos.Add(c)
            Next
            Txt.Insert(pos, s) : Info.InsertRange(pos, infos)
            Shift(pos, s.Length, keep)
            Doc.TextChanged(Me, pos, s.Length, 0)
            Return pos
        End Function

        ''' <summary>Inserts characters copied from elsewhere (their formats and anchored objects kept;
        ''' their field characters become fields).</summary>
        Friend Sub InsertCopy(pos As Integer, s As String, infos As List(Of CharInfo))
            pos = Math.Max(0, Math.Min(pos, Txt.Length - 1))
            Txt.Insert(pos, s) : Info.InsertRange(pos, infos)
            Shift(pos, s.Length, Nothing)
            Doc.TextChanged(Me, pos, s.Length, 0)
            Doc.AdoptFields(Me)
        End Sub

        ''' <summary>Moves the live ranges past text inserted at pos. A collapsed range at pos stays in
        ''' front of it, as in Word; a window's selection (the caret) goes after it.</summary>
        Private Sub Shift(pos As Integer, n As Integer, keep As Range)
            For Each r As Range In LiveRanges()
                If r Is keep Then Continue For
                If r.S = pos AndAlso r.E = pos AndAlso Not Doc.Window.PaneList.Any(Function(p) p.Selection.Rng Is r) Then Continue For
                If r.S >= pos Then r.S += n
                If r.E > pos Then r.E += n
                If r.E < r.S Then r.E = r.S
            Next
        End Sub

        ''' <summary>Deletes [s, e); the story's final paragraph mark stays. Live ranges shrink or move.</summary>
        Friend Sub Remove(s As Integer, e As Integer)
            s = Math.Max(0, s) : e = Math.Min(e, Txt.Length - 1)
            If e <= s Then Return
            Dim n As Integer = e - s
            ' The paragraph that loses its mark takes the format of the following mark.
            Txt.Remove(s, n) : Info.RemoveRange(s, n)
            ' A bookmark whose whole text is deleted goes with it, as in Word.
            Doc.BookmarkList.RemoveAll(Function(b) b.Rng.St Is Me AndAlso b.Rng.S < b.Rng.E AndAlso b.Rng.S >= s AndAlso b.Rng.E <= e)
            For Each r As Range In LiveRanges()
                r.S = If(r.S >= e, r.S - n, Math.Min(r.S, s))
                r.E = If(r.E >= e, r.E - n, Math.Min(r.E, s))
            Next
            Doc.TextChanged(Me, s, 0, n)
        End Sub

        Friend Function CopyInfos(s As Integer, e As Integer) As List(Of CharInfo)
            Dim l As New List(Of CharInfo)
            For i As Integer = s To e - 1
                Dim c As CharInfo = Info(i).Clone()
                c.Obj = Info(i).Obj
                l.Add(c)
            Next
            Return l
        End Function
    End Class

End Namespace
