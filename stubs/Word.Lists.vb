' Stand-in for Microsoft Word's object model: list templates and their levels (outline numbering of
' headings), and the numbers they give paragraphs.
Namespace Microsoft.Office.Interop.Word

    Public Class ListTemplates
        Implements IEnumerable
        Private ReadOnly doc As Document
        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return doc.TemplateList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As ListTemplate
            Get
                Return doc.TemplateList(Index - 1)
            End Get
        End Property
        ''' <summary>
        ''' OutlineNumbered and Name are ignored in this stub, and every template gets the same nine
        ''' levels; in Word, Name gives the new template its name and OutlineNumbered makes it an
        ''' outline-numbered template.
        ''' </summary>
        Public Function Add(Optional ByRef OutlineNumbered As Object = Nothing, Optional ByRef Name As Object = Nothing) As ListTemplate
            Dim t As New ListTemplate(doc)
            doc.TemplateList.Add(t)
            Return t
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return doc.TemplateList.GetEnumerator()
        End Function
    End Class

    Public Class ListTemplate
        Friend ReadOnly Doc As Document
        Friend ReadOnly Levels As New List(Of ListLevel)
        Friend Sub New(doc As Document)
            Me.Doc = doc
            For i As Integer = 1 To 9
                Levels.Add(New ListLevel(Me, i))
            Next
        End Sub
        Public ReadOnly Property ListLevels As ListLevels
            Get
                Return New ListLevels(Me)
            End Get
        End Property
    End Class

    Public Class ListLevels
        Implements IEnumerable
        Private ReadOnly t As ListTemplate
        Friend Sub New(t As ListTemplate)
            Me.t = t
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return t.Levels.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As ListLevel
            Get
                Return t.Levels(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return t.Levels.GetEnumerator()
        End Function
    End Class

    Public Class ListLevel
        Friend ReadOnly Template As ListTemplate
        Friend ReadOnly Index As Integer
        Private linked As String = ""
        Friend Sub New(t As ListTemplate, index As Integer)
            Template = t : Me.Index = index
            NumberFormat = "%" & index & "."
        End Sub
        Public Property NumberFormat As String
        Public Property NumberStyle As WdListNumberStyle = WdListNumberStyle.wdListNumberStyleArabic
        Public Property IsLegal As Boolean
        Public Property StartAt As Integer = 1
        ''' <summary>Linking a style numbers its paragraphs with this level.</summary>
        Public Property LinkedStyle As String
            Get
                Return linked
            End Get
            Set(value As String)
                Dim old As Style = Template.Doc.StyleList.FirstOrDefault(Function(x) x.Level Is Me)
                If old IsNot Nothing Then old.Level = Nothing
                linked = value
                If value <> "" Then Template.Doc.FindStyle(value).Level = Me
            End Set
        End Property
    End Class

    Partial Class Document
        Friend ReadOnly TemplateList As New List(Of ListTemplate)

        Public ReadOnly Property ListTemplates As ListTemplates
            Get
                Return New ListTemplates(Me)
            End Get
        End Property

        Friend Function LevelOf(p As ParaInfo) As ListLevel
            If p.DirectLevel IsNot Nothing Then Return p.DirectLevel
            Return If(p.Style Is Nothing, Nothing, p.Style.Level)
        End Function

        ''' <summary>The list number of the paragraph ending at mark, counted over the main text in order;
        ''' numberOnly keeps only the numbers and the delimiters between them (STYLEREF \s); value gives
        ''' only the number of the paragraph's own level.</summary>
        Friend Function ListNumber(st As Story, mark As Integer, numberOnly As Boolean, Optional value As Boolean = False) As String
            Dim target As ListLevel = LevelOf(st.Info(mark).Para)
            If target Is Nothing OrElse st IsNot MainStory Then Return ""
            Dim t As ListTemplate = target.Template
            Dim counts(9) As Integer, started(9) As Boolean
            For i As Integer = 0 To Math.Min(mark, st.Length - 1)
                If Not Story.IsParaEnd(st.Txt(i)) Then Continue For
                Dim p As ParaInfo = st.Info(i).Para
                Dim lv As ListLevel = LevelOf(p)
                If lv Is Nothing OrElse lv.Template IsNot t Then Continue For
                If p.ListRestart Then Array.Clear(started, 0, started.Length)
                Dim k As Integer = lv.Index
                counts(k) = If(started(k), counts(k) + 1, lv.StartAt)
                started(k) = True
                For j As Integer = k + 1 To 9 : started(j) = False : Next
            Next
            If value Then Return CStr(counts(target.Index))
            Dim fmt As String = target.NumberFormat
            If numberOnly Then
                Dim a As Integer = fmt.IndexOf("%"c), b As Integer = fmt.LastIndexOf("%"c)
                If a >= 0 Then fmt = fmt.Substring(a, b + 2 - a)
            End If
            For j As Integer = 9 To 1 Step -1
                Dim lvj As ListLevel = t.Levels(j - 1)
                Dim style As WdListNumberStyle = If(target.IsLegal AndAlso j < target.Index, WdListNumberStyle.wdListNumberStyleArabic, lvj.NumberStyle)
                fmt = fmt.Replace("%" & j, ListNumberText(counts(j), style))
            Next
            Return fmt
        End Function

        Private Shared Function ListNumberText(n As Integer, style As WdListNumberStyle) As String
            Select Case style
                Case WdListNumberStyle.wdListNumberStyleUppercaseRoman : Return FieldEval.NumberText(n, "ROMAN")
                Case WdListNumberStyle.wdListNumberStyleLowercaseRoman : Return FieldEval.NumberText(n, "roman")
                Case WdListNumberStyle.wdListNumberStyleUppercaseLetter : Return FieldEval.NumberText(n, "ALPHABETIC")
                Case WdListNumberStyle.wdListNumberStyleLowercaseLetter : Return FieldEval.NumberText(n, "alphabetic")
                Case WdListNumberStyle.wdListNumberStyleNumberInCircle : Return If(n >= 1 AndAlso n <= 20, ChrW(&H2460 + n - 1).ToString(), n.ToString())
                Case WdListNumberStyle.wdListNumberStyleSimpChinNum3 : Return FieldEval.NumberText(n, "CHINESENUM3")
                Case WdListNumberStyle.wdListNumberStyleSimpChinNum2
                    Dim d As String = "零壹贰叁肆伍陆柒捌玖"
                    If n < 10 Then Return d(n).ToString()
                    ' Numbers of 100 and above in this style fall through to Arabic digits in this
                    ' stub, while Word still writes them in Chinese numerals.
                    If n < 100 Then Return If(n >= 20, d(n \ 10).ToString(), "") & "拾" & If(n Mod 10 = 0, "", d(n Mod 10).ToString())
            End Select
            Return n.ToString()
        End Function
    End Class

End Namespace
