' Stand-in for Microsoft Word's object model: fields (kept in the text as Chr(19) code Chr(20) result
' Chr(21), results computed from the document on Update) and bookmarks.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Word

    Public Class Field
        Friend ReadOnly Whole As Range
        Friend Shown As Boolean
        Friend LockedFlag As Boolean
        Friend TabLeader As WdTabLeader = WdTabLeader.wdTabLeaderDots

        Friend Sub New(whole As Range)
            Me.Whole = whole
        End Sub

        Friend ReadOnly Property IsIntact As Boolean
            Get
                Return Whole.E - Whole.S >= 2 AndAlso Whole.E <= Whole.St.Length AndAlso Whole.St.Txt(Whole.S) = ChrW(19) AndAlso Whole.St.Txt(Whole.E - 1) = ChrW(21)
            End Get
        End Property

        ''' <summary>Position of this field's own separator Chr(20), or -1.</summary>
        Friend Function SepPos() As Integer
            Dim depth As Integer = 0
            For i As Integer = Whole.S + 1 To Whole.E - 2
                Select Case Whole.St.Txt(i)
                    Case ChrW(19) : depth += 1
                    Case ChrW(21) : depth -= 1
                    Case ChrW(20) : If depth = 0 Then Return i
                End Select
            Next
            Return -1
        End Function

        Public ReadOnly Property Code As Range
            Get
                Dim sp As Integer = SepPos()
                Return New Range(Whole.St, Whole.S + 1, If(sp < 0, Whole.E - 1, sp))
            End Get
        End Property
        Public ReadOnly Property Result As Range
            Get
                Dim sp As Integer = SepPos()
                Return New Range(Whole.St, If(sp < 0, Whole.E - 1, sp + 1), Whole.E - 1)
            End Get
        End Property
        Public Property ShowCodes As Boolean
            Get
                Return Shown
            End Get
            Set(value As Boolean)
                Shown = value
            End Set
        End Property

        ''' <summary>Recomputes the result from the document; a locked field keeps its result. True when done.</summary>
        Public Function Update() As Boolean
            If LockedFlag OrElse Not IsIntact Then Return Not LockedFlag
            Dim value As String = FieldEval.Evaluate(Me)
            If value Is Nothing Then Return False
            WriteResult(value)
            Return True
        End Function

        Friend Sub WriteResult(value As String)
            Dim st As Story = Whole.St
            Dim fmt As CharInfo = st.Info(Whole.S).Clone()
            fmt.Para = Nothing
            Dim sp As Integer = SepPos()
            If sp < 0 Then
                st.Insert(Whole.E - 1, ChrW(20), fmt)
                sp = Whole.E - 2
            End If
            st.Remove(sp + 1, Whole.E - 1)
            st.Insert(sp + 1, value, fmt)
        End Sub

        ''' <summary>Code text with nested fields replaced by their (updated) results.</summary>
        Friend Function CodeValue() As String
            Dim st As Story = Whole.St
            Dim sb As New Text.StringBuilder
            Dim i As Integer = Whole.S + 1
            Dim stopAt As Integer = Code.E
            While i < stopAt
                If st.Txt(i) = ChrW(19) Then
                    Dim pos As Integer = i
                    Dim inner As Field = st.Doc.AllFields().FirstOrDefault(Function(f) f.Whole.St Is st AndAlso f.Whole.S = pos)
                    If inner Is Nothing Then
                        i += 1
                    Else
                        inner.Update()
                        sb.Append(inner.Result.Text)
                        i = inner.Whole.E
                        stopAt = Code.E
                    End If
                Else
                    sb.Append(st.Txt(i)) : i += 1
                End If
            End While
            Return sb.ToString()
        End Function
    End Class

    Public Class Fields
        Implements IEnumerable
        Private ReadOnly doc As Document
        Private ReadOnly rng As Range
        Private ReadOnly sel As Selection
        Friend Sub New(doc As Document, rng As Range, Optional sel As Selection = Nothing)
            Me.doc = doc : Me.rng = rng : Me.sel = sel
        End Sub

        Friend Function Items() As List(Of Field)
            Dim st As Story = If(rng Is Nothing, doc.MainStory, rng.St)
            Return doc.AllFields().Where(Function(f) f.Whole.St Is st AndAlso (rng Is Nothing OrElse rng.Overlaps(f.Whole))).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Field
            Get
                Dim l As List(Of Field) = Items()
                If Index < 1 OrElse Index > l.Count Then Throw New COMException("The requested member of the collection does not exist.")
                Return l(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function

        ''' <summary>-1 when all are locked, 0 when none, wdUndefined when mixed; setting locks or unlocks all.</summary>
        Public Property Locked As Integer
            Get
                Dim v = Items().Select(Function(f) f.LockedFlag).Distinct().ToList()
                If v.Count <> 1 Then Return WdConstants.wdUndefined
                Return If(v(0), -1, 0)
            End Get
            Set(value As Integer)
                For Each f As Field In Items()
                    f.LockedFlag = value <> 0
                Next
            End Set
        End Property

        ''' <summary>Updates every field (inner ones first); 0 when all updated, else the index of the first that failed.</summary>
        Public Function Update() As Integer
            Dim l As List(Of Field) = Items()
            Dim firstFail As Integer = 0
            For i As Integer = l.Count - 1 To 0 Step -1
                If l(i).IsIntact AndAlso Not l(i).Update() AndAlso Not l(i).LockedFlag Then firstFail = i + 1
            Next
            Return firstFail
        End Function

        Public Sub ToggleShowCodes()
            For Each f As Field In Items()
                f.Shown = Not f.Shown
            Next
        End Sub

        ''' <summary>Adds a field at Range. The code is the text given (or the range's own text for an empty
        ''' field) between single spaces; PreserveFormatting adds \* MERGEFORMAT. A field with a code is
        ''' updated at once. Through the Selection, the insertion point goes after the new field, or into an
        ''' empty field's code, or to the start of a formula field typed inside another field's code.</summary>
        Public Function Add(Range As Range, Optional ByRef Type As Object = Nothing, Optional ByRef Text As Object = Nothing, Optional ByRef PreserveFormatting As Object = Nothing) As Field
            Dim st As Story = Range.St
            Dim s As Integer = Range.S, e As Integer = Range.E
            Dim typ As Integer = If(Type Is Nothing OrElse TypeOf Type Is Global.System.Reflection.Missing, WdFieldType.wdFieldEmpty, CInt(Type))
            Dim txt As String = If(Text Is Nothing OrElse TypeOf Text Is Global.System.Reflection.Missing, Nothing, CStr(Text))
            ' Only wdFieldPage is turned into a keyword. Any other Type number is ignored and the
            ' code is just Text, whereas Word puts the keyword of the given type first.
            If typ = WdFieldType.wdFieldPage Then txt = "PAGE" & If(txt Is Nothing, "", " " & txt)
            Dim preserve As Boolean = PreserveFormatting IsNot Nothing AndAlso Not TypeOf PreserveFormatting Is Global.System.Reflection.Missing AndAlso CBool(PreserveFormatting)
            If txt IsNot Nothing AndAlso preserve Then txt &= " \* MERGEFORMAT"
            Dim wasCollapsed As Boolean = e = s
            Dim nestedInCode As Boolean = doc.AllFields().Any(Function(f) f.Whole.St Is st AndAlso f.Code.S <= s AndAlso s <= f.Code.E AndAlso f.Whole.S < s)
            Dim fld As Field
            If txt Is Nothing AndAlso e > s Then
                ' An empty field around text: the text becomes the code.
                Dim fmt As CharInfo = st.FormatAt(s)
                st.Insert(e, " " & ChrW(20) & ChrW(21), fmt)
                st.Insert(s, ChrW(19) & " ", fmt)
                fld = New Field(New Range(st, s, e + 5))
            Else
                If e > s Then st.Remove(s, e)
                Dim body As String = ChrW(19) & " " & If(txt, "") & " " & ChrW(20) & ChrW(21)
                s = st.Insert(s, body)
                fld = New Field(New Range(st, s, s + body.Length))
            End If
            doc.FieldList.Add(fld)
            If txt IsNot Nothing Then fld.Update()
            If sel IsNot Nothing Then
                Dim p As Integer
                If txt Is Nothing AndAlso wasCollapsed Then
                    p = fld.Whole.S + 2
                ElseIf nestedInCode AndAlso txt.TrimStart().StartsWith("=") Then
                    p = fld.Whole.S
                Else
                    p = fld.Whole.E
                End If
                sel.Rng.S = p : sel.Rng.E = p
            End If
            If txt IsNot Nothing AndAlso Regex.IsMatch(txt, "^\s*TOC\b", RegexOptions.IgnoreCase) Then doc.TocList.Add(New TableOfContents(fld))
            Return fld
        End Function
    End Class

    ''' <summary>Computes field results from the document.</summary>
    Friend Module FieldEval
        ''' <summary>
        ''' These error texts are fixed Simplified Chinese strings in this stub, whereas Word writes
        ''' field error messages in the language of its interface.
        ''' </summary>
        Private Const ErrNoBookmark As String = "错误!未定义书签。"
        Private Const ErrNoRef As String = "错误!未找到引用源。"
        Private Const ErrNoStyle As String = "错误!文档中没有指定样式的文字。"
        Private Const ErrSyntax As String = "!语法错误, "

        ''' <summary>Splits a code into words; quoted parts are one word without their quotes.</summary>
        Friend Function Tokens(code As String) As List(Of String)
            Dim l As New List(Of String)
            For Each m As Match In Regex.Matches(code, """([^""]*)""|(\S+)")
                l.Add(If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value))
            Next
            Return l
        End Function

        Private Function Switch(tok As List(Of String), name As String) As String
            For i As Integer = 1 To tok.Count - 1
                If tok(i).Equals(name, StringComparison.OrdinalIgnoreCase) Then
                    Return If(i + 1 < tok.Count AndAlso Not tok(i + 1).StartsWith("\"), tok(i + 1), "")
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Only SEQ, REF, PAGEREF, PAGE, NUMPAGES, STYLEREF, MACROBUTTON, TOC, IF and = codes are
        ''' computed in this stub. Any other keyword gives Nothing, so Field.Update returns False
        ''' and keeps the old result, whereas Word evaluates its full set of field types.
        ''' </summary>
        Friend Function Evaluate(f As Field) As String
            Dim code As String = f.CodeValue()
            Dim tok As List(Of String) = Tokens(code)
            If tok.Count = 0 Then Return ""
            Dim doc As Document = f.Whole.St.Doc
            Dim head As String = tok(0).ToUpperInvariant()
            Dim fmt As String = Switch(tok, "\*")
            If head.StartsWith("=") Then Return Formula(code.Trim().Substring(1).Split(New String() {"\*"}, StringSplitOptions.None)(0))
            Select Case head
                Case "SEQ" : Return Seq(f, tok, fmt)
                Case "REF"
                    Dim bm As Bookmark = doc.FindBookmark(If(tok.Count > 1, tok(1), ""))
                    If bm Is Nothing Then Return ErrNoRef
                    ' \n \r \w: the list number of the bookmark's paragraph; \t keeps only its numbers.
                    If {"\n", "\r", "\w"}.Any(Function(w) Switch(tok, w) IsNot Nothing) Then Return doc.ListNumber(bm.Rng.St, bm.Rng.St.ParaEnd(bm.Rng.S), Switch(tok, "\t") IsNot Nothing)
                    Return Displayed(bm.Rng.St, bm.Rng.S, bm.Rng.E).TrimEnd(ChrW(13))
                Case "PAGEREF"
                    Dim bm As Bookmark = doc.FindBookmark(If(tok.Count > 1, tok(1), ""))
                    If bm Is Nothing Then Return ErrNoBookmark
                    Return NumberText(doc.PageAt(If(bm.Rng.St Is doc.MainStory, bm.Rng.S, 0)), fmt)
                Case "PAGE"
                    Dim st As Story = f.Whole.St
                    Dim hf As HeaderFooter = TryCast(st.Owner, HeaderFooter)
                    ' A PAGE field in a header or footer gets one number for its whole section
                    ' from PageOfSection and stores it as plain text. Word instead shows each
                    ' page's own number there.
                    If hf IsNot Nothing Then
                        Return NumberText(doc.PageOfSection(hf.Section.Index), If(fmt, StyleFormat(hf.Section.Numbers.NumberStyle)))
                    End If
                    Return NumberText(doc.PageAt(If(st Is doc.MainStory, f.Whole.S, 0)), fmt)
                Case "NUMPAGES" : Return NumberText(doc.PageCount, fmt)
                Case "STYLEREF" : Return StyleRef(f, tok)
                Case "MACROBUTTON"
                    Dim m As Match = Regex.Match(code, "^\s*\S+\s+\S+\s?(.*)$", RegexOptions.Singleline)
                    Return If(m.Success, m.Groups(1).Value.TrimEnd(), "")
                Case "TOC" : Return Toc(f, tok)
                Case "IF" : Return IfField(code)
            End Select
            Return Nothing
        End Function

        ''' <summary>Text as displayed: fields give their results (or codes when shown).</summary>
        Friend Function Displayed(st As Story, s As Integer, e As Integer) As String
            Dim hidden() As Boolean = st.Doc.HiddenMap(st)
            Dim sb As New Text.StringBuilder
            For i As Integer = s To Math.Min(e, st.Length) - 1
                If Not hidden(i) AndAlso st.Txt(i) <> ChrW(19) AndAlso st.Txt(i) <> ChrW(21) Then sb.Append(st.Txt(i))
            Next
            Return sb.ToString()
        End Function

        Private Function StyleFormat(ns As WdPageNumberStyle) As String
            Select Case ns
                Case WdPageNumberStyle.wdPageNumberStyleUppercaseRoman : Return "ROMAN"
                Case WdPageNumberStyle.wdPageNumberStyleLowercaseRoman : Return "roman"
            End Select
            Return "ARABIC"
        End Function

        ''' <summary>
        ''' Only ROMAN, roman, ALPHABETIC, alphabetic and CHINESENUM3 are recognised, by exact case.
        ''' Any other \* switch, such as CardText or Ordinal, falls back to plain digits in this
        ''' stub, whereas Word spells those formats out.
        ''' </summary>
        Friend Function NumberText(n As Integer, fmt As String) As String
            Select Case fmt
                Case "ROMAN" : Return Roman(n)
                Case "roman" : Return Roman(n).ToLowerInvariant()
                Case "ALPHABETIC" : Return Letters(n)
                Case "alphabetic" : Return Letters(n).ToLowerInvariant()
                Case "CHINESENUM3" : Return ChineseNum(n)
            End Select
            Return n.ToString()
        End Function

        Private Function Roman(n As Integer) As String
            If n <= 0 Then Return n.ToString()
            Dim vals() As Integer = {1000, 900, 500, 400, 100, 90, 50, 40, 10, 9, 5, 4, 1}
            Dim syms() As String = {"M", "CM", "D", "CD", "C", "XC", "L", "XL", "X", "IX", "V", "IV", "I"}
            Dim sb As New Text.StringBuilder
            For i As Integer = 0 To vals.Length - 1
                While n >= vals(i)
                    sb.Append(syms(i)) : n -= vals(i)
                End While
            Next
            Return sb.ToString()
        End Function

        Private Function Letters(n As Integer) As String
            If n <= 0 Then Return n.ToString()
            Return New String(ChrW(AscW("A"c) + (n - 1) Mod 26), (n - 1) \ 26 + 1)
        End Function

        ''' <summary>
        ''' Numbers from 100 up come back as Arabic digits in this stub, whereas Word's CHINESENUM3
        ''' writes them in Chinese numerals too.
        ''' </summary>
        Private Function ChineseNum(n As Integer) As String
            Dim d As String = "〇一二三四五六七八九"
            If n < 10 Then Return d(n).ToString()
            If n < 20 Then Return "十" & If(n Mod 10 = 0, "", d(n Mod 10).ToString())
            If n < 100 Then Return d(n \ 10) & "十" & If(n Mod 10 = 0, "", d(n Mod 10).ToString())
            Return n.ToString()
        End Function

        ''' <summary>SEQ id [\r n] [\c] [\h] [\s level] [\* format]: counts the SEQ fields of the same id before
        ''' and at this one in the story; \s restarts after each heading of that level or higher.</summary>
        Private Function Seq(f As Field, tok As List(Of String), fmt As String) As String
            If tok.Count < 2 Then Return ErrSyntax
            Dim id As String = tok(1)
            Dim st As Story = f.Whole.St
            Dim doc As Document = st.Doc
            Dim n As Integer = 0, last As Integer = 0
            For Each g As Field In doc.AllFields().Where(Function(x) x.Whole.St Is st AndAlso x.Whole.S <= f.Whole.S)
                If Not IsSeqOf(g, id) Then Continue For
                Dim gt As List(Of String) = Tokens(g.Code.Text)
                Dim lvl As String = Switch(gt, "\s")
                If lvl IsNot Nothing AndAlso HeadingBetween(st, last, g.Whole.S, Val(lvl)) Then n = 0
                Dim r As String = Switch(gt, "\r")
                If r IsNot Nothing Then
                    n = CInt(Val(r))
                ElseIf Switch(gt, "\c") Is Nothing Then
                    n += 1
                End If
                last = g.Whole.S
                If g Is f Then Exit For
            Next
            If Switch(tok, "\h") IsNot Nothing Then Return ""
            Return NumberText(n, fmt)
        End Function

        Private Function IsSeqOf(g As Field, id As String) As Boolean
            Dim gt As List(Of String) = Tokens(g.Code.Text)
            Return gt.Count >= 2 AndAlso gt(0).Equals("SEQ", StringComparison.OrdinalIgnoreCase) AndAlso gt(1) = id
        End Function

        Private Function HeadingBetween(st As Story, a As Integer, b As Integer, level As Double) As Boolean
            Dim p As Integer = st.ParaStart(a)
            While p < b AndAlso p < st.Length
                Dim mark As Integer = st.ParaEnd(p)
                If p >= a OrElse a = 0 Then
                    Dim ol As Integer = st.Info(mark).Para.OutlineLevel
                    If ol <= level AndAlso ol >= 1 AndAlso p < b Then Return True
                End If
                p = mark + 1
            End While
            Return False
        End Function

        ''' <summary>STYLEREF "style"|level [\n \s \r \w]: text of the nearest paragraph of that style,
        ''' searched backwards from the field (from the section's end for headers and footers), then forwards.</summary>
        Private Function StyleRef(f As Field, tok As List(Of String)) As String
            If tok.Count < 2 Then Return ErrSyntax
            Dim doc As Document = f.Whole.St.Doc
            Dim st As Story = doc.MainStory
            Dim want As String = tok(1)
            Dim from As Integer
            Dim hf As HeaderFooter = TryCast(f.Whole.St.Owner, HeaderFooter)
            If f.Whole.St Is st Then
                from = f.Whole.S
            ElseIf hf IsNot Nothing Then
                from = doc.SectionStart(hf.Section.Index + 1)
            Else
                from = st.Length
            End If
            Dim isLevel As Boolean = IsNumeric(want)
            Dim match As Func(Of Integer, Boolean) = Function(mark As Integer)
                                                        Dim pi As ParaInfo = st.Info(mark).Para
                                                        If isLevel Then Return pi.Style.BuiltInId = -1 - CInt(want)
                                                        Return pi.Style.NameLocal = want OrElse pi.Style.EnglishName.Equals(want, StringComparison.OrdinalIgnoreCase)
                                                    End Function
            Dim marks As New List(Of Integer)
            For i As Integer = 0 To st.Length - 1
                If Story.IsParaEnd(st.Txt(i)) Then marks.Add(i)
            Next
            Dim found As Integer = -1
            For Each m As Integer In marks.Where(Function(x) st.ParaStart(x) < from).Reverse()
                If match(m) Then found = m : Exit For
            Next
            If found < 0 Then
                For Each m As Integer In marks.Where(Function(x) st.ParaStart(x) >= from)
                    If match(m) Then found = m : Exit For
                Next
            End If
            If found < 0 Then Return ErrNoStyle
            If tok.Skip(2).Any(Function(t) t.ToLowerInvariant() = "\s") Then Return doc.ListNumber(st, found, True)
            If tok.Skip(2).Any(Function(t) {"\n", "\r", "\w"}.Contains(t.ToLowerInvariant())) Then Return doc.ListNumber(st, found, False)
            Return Displayed(st, st.ParaStart(found), found)
        End Function

        ''' <summary>TOC \o "a-b" [\b bookmark]: one line per heading (outline level a..b): text, tab, page.
        ''' With \c "id" the lines are the paragraphs holding a SEQ field of that identifier instead.</summary>
        Private Function Toc(f As Field, tok As List(Of String)) As String
            Dim doc As Document = f.Whole.St.Doc
            Dim st As Story = doc.MainStory
            Dim levels As String = If(Switch(tok, "\o"), "1-9")
            Dim parts() As String = levels.Split("-"c)
            Dim lo As Integer = CInt(Val(parts(0))), hi As Integer = CInt(Val(parts(parts.Length - 1)))
            Dim a As Integer = 0, b As Integer = st.Length
            Dim seqId As String = Switch(tok, "\c")
            Dim bmName As String = Switch(tok, "\b")
            If bmName IsNot Nothing Then
                Dim bm As Bookmark = doc.FindBookmark(bmName)
                If bm Is Nothing Then Return ErrNoBookmark
                a = bm.Rng.S : b = bm.Rng.E
            End If
            Dim sb As New Text.StringBuilder
            Dim p As Integer = 0
            While p < st.Length
                Dim mark As Integer = st.ParaEnd(p)
                Dim ol As Integer = st.Info(mark).Para.OutlineLevel
                Dim inside As Boolean = f.Whole.St Is st AndAlso mark >= f.Whole.S AndAlso mark < f.Whole.E
                Dim pp As Integer = p
                Dim listed As Boolean = If(seqId Is Nothing, ol >= lo AndAlso ol <= hi, doc.AllFields().Any(
                    Function(x) x.Whole.St Is st AndAlso x.Whole.S >= pp AndAlso x.Whole.S < mark AndAlso IsSeqOf(x, seqId)))
                If Not inside AndAlso p >= a AndAlso p < b AndAlso listed Then
                    sb.Append(Displayed(st, p, mark)).Append(vbTab).Append(doc.PageAt(p)).Append(vbCr)
                End If
                p = mark + 1
            End While
            ' When a TOC finds no entries, it returns a fixed Chinese message in this stub rather
            ' than text in Word's interface language.
            If sb.Length = 0 Then Return "未找到目录项。"
            Return sb.ToString()
        End Function

        ''' <summary>IF left op right "then" "else"; compares numbers when both sides are numbers.</summary>
        Private Function IfField(code As String) As String
            Dim m As Match = Regex.Match(code, "^\s*IF\s+(""[^""]*""|[^\s=<>""]*)\s*(<>|<=|>=|=|<|>)\s*(""[^""]*""|[^\s""]*)\s*(""[^""]*""|\S*)\s*(""[^""]*""|\S*)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return ErrSyntax
            Dim l As String = m.Groups(1).Value.Trim(""""c), r As String = m.Groups(3).Value.Trim(""""c)
            Dim c As Integer
            If IsNumeric(l) AndAlso IsNumeric(r) Then
                c = CDbl(l).CompareTo(CDbl(r))
            Else
                c = String.CompareOrdinal(l, r)
            End If
            Dim ok As Boolean
            Select Case m.Groups(2).Value
                Case "=" : ok = c = 0
                Case "<>" : ok = c <> 0
                Case "<" : ok = c < 0
                Case ">" : ok = c > 0
                Case "<=" : ok = c <= 0
                Case ">=" : ok = c >= 0
            End Select
            Return If(ok, m.Groups(4).Value, m.Groups(5).Value).Trim(""""c)
        End Function

        ''' <summary>= expression: numbers, + - * /, parentheses, MOD(a,b).</summary>
        Private Function Formula(expr As String) As String
            Dim pos As Integer = 0
            Dim s As String = expr.Replace(" ", "")
            Try
                Dim v As Double = Sum(s, pos)
                If pos <> s.Length Then Return ErrSyntax
                Return v.ToString(Globalization.CultureInfo.InvariantCulture)
            Catch ex As FormatException
                Return ErrSyntax
            End Try
        End Function

        Private Function Sum(s As String, ByRef p As Integer) As Double
            Dim v As Double = Product(s, p)
            While p < s.Length AndAlso (s(p) = "+"c OrElse s(p) = "-"c)
                Dim op As Char = s(p) : p += 1
                Dim w As Double = Product(s, p)
                v = If(op = "+"c, v + w, v - w)
            End While
            Return v
        End Function

        Private Function Product(s As String, ByRef p As Integer) As Double
            Dim v As Double = Atom(s, p)
            While p < s.Length AndAlso (s(p) = "*"c OrElse s(p) = "/"c)
                Dim op As Char = s(p) : p += 1
                Dim w As Double = Atom(s, p)
                v = If(op = "*"c, v * w, v / w)
            End While
            Return v
        End Function

        Private Function Atom(s As String, ByRef p As Integer) As Double
            If p >= s.Length Then Throw New FormatException()
            If s(p) = "-"c Then p += 1 : Return -Atom(s, p)
            If s(p) = "("c Then
                p += 1
                Dim v As Double = Sum(s, p)
                Expect(s, p, ")"c)
                Return v
            End If
            If s.Substring(p).StartsWith("MOD(", StringComparison.OrdinalIgnoreCase) Then
                p += 4
                Dim a As Double = Sum(s, p)
                Expect(s, p, ","c)
                Dim b As Double = Sum(s, p)
                Expect(s, p, ")"c)
                Return a - b * Math.Floor(a / b)
            End If
            Dim n As Match = Regex.Match(s.Substring(p), "^\d+(\.\d+)?")
            If Not n.Success Then Throw New FormatException()
            p += n.Length
            Return Double.Parse(n.Value, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Sub Expect(s As String, ByRef p As Integer, c As Char)
            If p >= s.Length OrElse s(p) <> c Then Throw New FormatException()
            p += 1
        End Sub
    End Module

    Public Class Bookmark
        Friend ReadOnly Doc As Document
        Friend ReadOnly Rng As Range
        Private ReadOnly nm As String
        Friend Sub New(doc As Document, name As String, rng As Range)
            Me.Doc = doc : nm = name : Me.Rng = rng
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return nm
            End Get
        End Property
        Public ReadOnly Property Range As Range
            Get
                Return Rng.Dup()
            End Get
        End Property
    End Class

    ''' <summary>Bookmarks of a document (by name) or of a range (by position). Names starting with "_"
    ''' are hidden and listed only while ShowHidden is True.</summary>
    Public Class Bookmarks
        Implements IEnumerable
        Private ReadOnly doc As Document
        Private ReadOnly rng As Range
        Friend Sub New(doc As Document, rng As Range)
            Me.doc = doc : Me.rng = rng
        End Sub

        Private Function Items() As List(Of Bookmark)
            Dim l = doc.BookmarkList.Where(Function(b) doc.ShowHiddenBookmarks OrElse Not b.Name.StartsWith("_"))
            If rng Is Nothing Then Return l.OrderBy(Function(b) b.Name, StringComparer.Ordinal).ToList()
            Return l.Where(Function(b) b.Rng.St Is rng.St AndAlso If(rng.E = rng.S OrElse b.Rng.E = b.Rng.S, b.Rng.S <= rng.E AndAlso rng.S <= b.Rng.E, b.Rng.S < rng.E AndAlso b.Rng.E > rng.S)).OrderBy(Function(b) b.Rng.S).ToList()
        End Function

        Public Property ShowHidden As Boolean
            Get
                Return doc.ShowHiddenBookmarks
            End Get
            Set(value As Boolean)
                doc.ShowHiddenBookmarks = value
            End Set
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Bookmark
            Get
                If TypeOf Index Is String Then
                    Dim b As Bookmark = doc.FindBookmark(CStr(Index))
                    If b Is Nothing Then Throw New COMException("The requested member of the collection does not exist.")
                    Return b
                End If
                Return Items()(CInt(Index) - 1)
            End Get
        End Property
        Public Function Exists(Name As String) As Boolean
            Return doc.FindBookmark(Name) IsNot Nothing
        End Function
        ''' <summary>Adds (or moves) a bookmark over Range, by default the selection.</summary>
        Public Function Add(Name As String, Optional ByRef Range As Object = Nothing) As Bookmark
            If Not Regex.IsMatch(Name, "^[\p{L}_][\p{L}\p{N}_]{0,39}$") Then Throw New COMException("Bookmark name not valid.")
            Dim r As Range = If(Range Is Nothing, doc.Window.Selection.Range, CType(Range, Range))
            Dim old As Bookmark = doc.FindBookmark(Name)
            If old IsNot Nothing Then doc.BookmarkList.Remove(old)
            Dim b As New Bookmark(doc, Name, r.Dup())
            doc.BookmarkList.Add(b)
            Return b
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

End Namespace
