' Stand-in for Microsoft Word's object model: Selection, the live range of a window pane, with the
' moves and typing the program uses. Character moves walk the text as displayed: a field showing its
' code shows its begin mark, code and end mark; a field showing its result shows the result only.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Word

    Public Class Selection
        Private ReadOnly win As Window
        Friend Rng As Range
        Private pending As CharInfo          ' insertion format set on a collapsed selection
        Private pendingAt As Integer = -1
        Private activeStart As Boolean       ' True when the moving end is Start
        Friend MainRng As Range              ' the place in the main text the selection left for another story
        Friend HF As HeaderFooter            ' the header or footer it is in (showing the previous section's text while linked)

        Friend Sub New(win As Window, st As Story)
            Me.win = win
            Rng = New Range(st, 0, 0)
        End Sub

        Friend ReadOnly Property Story As Story
            Get
                Return Rng.St
            End Get
        End Property

        Friend Sub MoveTo(st As Story, s As Integer, e As Integer, Optional hf As HeaderFooter = Nothing)
            If Rng.St Is win.Doc.MainStory AndAlso st IsNot Rng.St Then MainRng = Rng
            Me.HF = If(hf, If(st Is Rng.St, Me.HF, TryCast(st.Owner, HeaderFooter)))
            Rng = New Range(st, s, e)
            activeStart = False
            pending = Nothing
        End Sub

        ''' <summary>Sets the selection and reports it as a selection change.</summary>
        Friend Sub SelectRange(st As Story, s As Integer, e As Integer, Optional hf As HeaderFooter = Nothing)
            MoveTo(st, s, e, hf)
            Changed()
        End Sub

        Private Sub Changed()
            win.Doc.App.SelectionChanged(Me)
        End Sub

        Friend Function InsertionFormat() As CharInfo
            If pending Is Nothing OrElse pendingAt <> Rng.S Then
                pending = Rng.St.FormatAt(Rng.S) : pendingAt = Rng.S
            End If
            Return pending
        End Function

        Public ReadOnly Property Application As Application
            Get
                Return win.Doc.App
            End Get
        End Property
        Public ReadOnly Property Document As Document
            Get
                Return win.Doc
            End Get
        End Property
        Public ReadOnly Property Range As Range
            Get
                Return Rng.Dup()
            End Get
        End Property
        Public Property Start As Integer
            Get
                Return Rng.S
            End Get
            Set(value As Integer)
                Rng.Start = value
                Changed()
            End Set
        End Property
        Public Property [End] As Integer
            Get
                Return Rng.E
            End Get
            Set(value As Integer)
                Rng.End = value
                Changed()
            End Set
        End Property

        ''' <summary>The selected text; a collapsed selection gives the character after it, as in Word.</summary>
        Public Property Text As String
            Get
                If Rng.E = Rng.S Then Return Rng.St.Text(Rng.S, Rng.S + 1)
                Return Rng.Text
            End Get
            Set(value As String)
                Rng.Replace(value)
            End Set
        End Property

        Public Sub TypeText(Text As String)
            Dim fmt As CharInfo = InsertionFormat().Clone()
            Rng.Replace(Text, fmt)
            Rng.S = Rng.E
            pending = fmt : pendingAt = Rng.S
        End Sub
        Public Sub TypeParagraph()
            TypeText(vbCr)
        End Sub
        Public Sub InsertSymbol(CharacterNumber As Integer, Optional ByRef Font As Object = Nothing, Optional ByRef Unicode As Object = Nothing, Optional ByRef Bias As Object = Nothing)
            Dim fmt As CharInfo = InsertionFormat().Clone()
            If Font IsNot Nothing AndAlso CStr(Font) <> "" Then fmt.Name = CStr(Font) : fmt.NameFarEast = CStr(Font)
            ' The Unicode and Bias arguments are ignored here, so CharacterNumber is always
            ' inserted as a UTF-16 code unit, whereas Word reads it as an ANSI character code
            ' unless Unicode is True.
            Rng.Replace(ChrW(CharacterNumber And &HFFFF), fmt)
            Rng.S = Rng.E
        End Sub
        ''' <summary>A next-page section break ends the paragraph and starts a new section (Chr(12)). A
        ''' section break (Word's types 2 to 5) goes in before a selection, which keeps its text; other
        ''' breaks replace it.</summary>
        Public Sub InsertBreak(Optional ByRef Type As Object = Nothing)
            Dim t As Integer = If(Type Is Nothing, WdBreakType.wdPageBreak, CInt(Type))
            If t < WdBreakType.wdLineBreak AndAlso Rng.E > Rng.S Then
                Rng.St.Insert(Rng.S, ChrW(12))
            Else
                ' Every break type except a line break becomes Chr(12) in this stub (unless it is
                ' a section break placed before a spanning selection), so a column break types
                ' Chr(12) where Word types Chr(14).
                TypeText(If(t = WdBreakType.wdLineBreak, ChrW(11), ChrW(12)))
            End If
        End Sub

        Public Function Delete(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Integer
            Return Rng.Delete(Unit, Count)
        End Function
        Public Sub Copy()
            Rng.Copy()
        End Sub
        Public Sub Cut()
            Rng.Cut()
        End Sub
        Public Sub Paste()
            Rng.Paste()
            Rng.S = Rng.E
        End Sub

        Public Sub Collapse(Optional ByRef Direction As Object = Nothing)
            Rng.Collapse(Direction)
            Changed()
        End Sub

        Public Sub [Select]()
            Changed()
        End Sub

        Public Function MoveLeft(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
            Return MoveH(If(Unit, WdUnits.wdCharacter), -If(Count Is Nothing, 1, CInt(Count)), Extend)
        End Function
        Public Function MoveRight(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
            Return MoveH(If(Unit, WdUnits.wdCharacter), If(Count Is Nothing, 1, CInt(Count)), Extend)
        End Function

        Public Function HomeKey(Optional ByRef Unit As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
            Dim u As Integer = If(Unit, WdUnits.wdLine)
            ' Only wdStory is told apart: wdLine and every other unit go to the start of the
            ' paragraph, unlike Word, which goes to the start of the displayed line.
            Return Place(If(u = WdUnits.wdStory, 0, Rng.St.ParaStart(Rng.S)), Extend, True)
        End Function
        Public Function EndKey(Optional ByRef Unit As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
            Dim u As Integer = If(Unit, WdUnits.wdLine)
            ' As in HomeKey, any unit but wdStory goes to the paragraph's end as ParaEnd gives it,
            ' rather than to the end of the displayed line as in Word.
            Return Place(If(u = WdUnits.wdStory, Rng.St.Length - 1, Rng.St.ParaEnd(Rng.E)), Extend, False)
        End Function

        Private Function Place(p As Integer, extend As Object, toStart As Boolean) As Integer
            Dim old As Integer = If(toStart, Rng.S, Rng.E)
            If extend IsNot Nothing AndAlso CInt(extend) = WdMovementType.wdExtend Then
                If toStart Then Rng.S = p Else Rng.E = p
                activeStart = toStart
            Else
                Rng.S = p : Rng.E = p
            End If
            Changed()
            Return Math.Abs(p - old)
        End Function

        Private Function MoveH(unit As Integer, n As Integer, extend As Object) As Integer
            Dim ext As Boolean = extend IsNot Nothing AndAlso CInt(extend) = WdMovementType.wdExtend
            Dim moved As Integer = 0
            If Not ext AndAlso Rng.E > Rng.S Then
                ' A first move collapses a spanning selection towards the move.
                If n > 0 Then Rng.S = Rng.E Else Rng.E = Rng.S
                moved = 1 : n -= Math.Sign(n)
            End If
            Dim p As Integer = If(ext AndAlso (activeStart OrElse (Rng.E = Rng.S AndAlso n < 0)), Rng.S, Rng.E)
            If ext AndAlso Rng.E = Rng.S Then activeStart = n < 0
            If Not ext Then p = Rng.S
            For i As Integer = 1 To Math.Abs(n)
                Dim q As Integer = If(unit = WdUnits.wdCharacter, VisibleStep(p, Math.Sign(n)), Rng.St.Doc.UnitMove(Rng.St, p, unit, Math.Sign(n)))
                If q = p Then Exit For
                p = q : moved += 1
            Next
            If ext Then
                If activeStart Then Rng.S = p Else Rng.E = p
                If Rng.S > Rng.E Then
                    Dim t As Integer = Rng.S : Rng.S = Rng.E : Rng.E = t : activeStart = Not activeStart
                End If
            Else
                Rng.S = p : Rng.E = p
            End If
            Changed()
            Return moved
        End Function

        ''' <summary>Lines are paragraphs here (the stand-in lays out no pages): up Count paragraphs,
        ''' keeping the column.</summary>
        Public Function MoveUp(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing, Optional ByRef Extend As Object = Nothing) As Integer
            Dim st As Story = Rng.St
            Dim p As Integer = Rng.S
            Dim col As Integer = p - st.ParaStart(p)
            Dim moved As Integer = 0
            ' Unit is ignored: each step moves by one paragraph, whereas Word also honours units
            ' such as wdParagraph, wdWindow and wdScreen.
            For i As Integer = 1 To If(Count Is Nothing, 1, CInt(Count))
                Dim ps As Integer = st.ParaStart(p)
                If ps = 0 Then Exit For
                p = st.ParaStart(ps - 1)
                moved += 1
            Next
            p = Math.Min(p + col, st.ParaEnd(p))
            If Extend IsNot Nothing AndAlso CInt(Extend) = WdMovementType.wdExtend Then
                Rng.S = Math.Min(p, Rng.S)
            Else
                Rng.S = p : Rng.E = p
            End If
            Changed()
            Return moved
        End Function

        ''' <summary>One displayed character to the right (dirn 1) or left (-1) of p.</summary>
        Private Function VisibleStep(p As Integer, dirn As Integer) As Integer
            Dim hidden() As Boolean = Rng.St.Doc.HiddenMap(Rng.St)
            Dim len As Integer = Rng.St.Length
            If dirn > 0 Then
                Dim i As Integer = p
                While i < len - 1 AndAlso hidden(i)
                    i += 1
                End While
                Return If(i < len - 1, i + 1, p)
            Else
                Dim i As Integer = p - 1
                While i >= 0 AndAlso hidden(i)
                    i -= 1
                End While
                Return If(i >= 0, i, p)
            End If
        End Function

        ''' <summary>Extends the selection over the text formatted like its first character (same style,
        ''' font, size, bold, italic): from the first to the last such character of the story.</summary>
        Friend Sub SelectSimilarFormatting()
            Dim st As Story = Rng.St
            Dim refC As CharInfo = st.Info(Math.Min(Rng.S, st.Length - 1))
            Dim refStyle As Style = st.Info(st.ParaEnd(Rng.S)).Para.Style
            Dim first As Integer = -1, last As Integer = -1
            For i As Integer = 0 To st.Length - 1
                Dim c As CharInfo = st.Info(i)
                If c.Name = refC.Name AndAlso c.Size = refC.Size AndAlso c.Bold = refC.Bold AndAlso c.Italic = refC.Italic AndAlso st.Info(st.ParaEnd(i)).Para.Style Is refStyle AndAlso Not Story.IsParaEnd(st.Txt(i)) Then
                    If first < 0 Then first = i
                    last = i
                End If
            Next
            If first >= 0 Then SelectRange(st, first, last + 1)
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Function() If(Rng.E = Rng.S, New List(Of CharInfo) From {InsertionFormat()}, Rng.St.Info.GetRange(Rng.S, Rng.E - Rng.S)))
            End Get
        End Property
        Public Property Style As Object
            Get
                Return Rng.St.Info(Rng.St.ParaEnd(Rng.S)).Para.Style
            End Get
            Set(value As Object)
                Rng.Style = value
            End Set
        End Property
        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return Rng.ParagraphFormat
            End Get
        End Property
        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Return Rng.Paragraphs
            End Get
        End Property
        Public ReadOnly Property Bookmarks As Bookmarks
            Get
                Return Rng.Bookmarks
            End Get
        End Property
        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(win.Doc, Rng, Me)
            End Get
        End Property
        Public ReadOnly Property Footnotes As Footnotes
            Get
                Return New Footnotes(win.Doc, Rng, Me)
            End Get
        End Property
        Public ReadOnly Property Endnotes As Endnotes
            Get
                Return New Endnotes(win.Doc, Rng, Me)
            End Get
        End Property
        Public ReadOnly Property FootnoteOptions As FootnoteOptions
            Get
                Return New FootnoteOptions(win.Doc)
            End Get
        End Property
        Public ReadOnly Property InlineShapes As InlineShapes
            Get
                Return Rng.InlineShapes
            End Get
        End Property
        Public ReadOnly Property ShapeRange As ShapeRange
            Get
                Return Rng.ShapeRange
            End Get
        End Property
        Public ReadOnly Property Tables As Tables
            Get
                Return Rng.Tables
            End Get
        End Property
        Public ReadOnly Property Cells As Cells
            Get
                Return Rng.Cells
            End Get
        End Property
        Public ReadOnly Property OMaths As OMaths
            Get
                Return Rng.OMaths
            End Get
        End Property
        Public ReadOnly Property Sections As Sections
            Get
                Return Rng.Sections
            End Get
        End Property
        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return SectionObj().PageSetup
            End Get
        End Property
        ''' <summary>The header or footer the selection is in; an error in other stories, as in Word.</summary>
        Public ReadOnly Property HeaderFooter As HeaderFooter
            Get
                If HF Is Nothing Then Throw New COMException("This is not a valid action for the current selection (not in a header or footer).")
                Return HF
            End Get
        End Property
        Public Function Previous(Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Range
            Return Rng.Previous(Unit, Count)
        End Function
        Public Function [Next](Optional ByRef Unit As Object = Nothing, Optional ByRef Count As Object = Nothing) As Range
            Return Rng.Next(Unit, Count)
        End Function

        Friend Function SectionObj() As Section
            If HF IsNot Nothing Then Return HF.Section
            If Rng.St Is win.Doc.MainStory Then Return win.Doc.SectionList(win.Doc.SectionIndexAt(Rng.S))
            Return win.Doc.SectionList(0)
        End Function
    End Class

End Namespace
