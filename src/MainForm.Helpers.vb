' Helpers for the Word thesis-formatting form, all working on the running Word instance in wdObj,
' mostly through its active document and current selection. Field-code parsing, style checks and
' paragraph border toggles read the style names in snHeading, snNormal and snRefList and the
' current template setup. A pattern builder turns each heading level's left and right number
' affixes into anchored regexes, and the erase routines use these to strip hand-typed numbering
' from ranges. A base-36 generator combines a day count with cryptographic random digits into a
' five-group serial string.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class MainForm
    Inherits Form

#Region "API"


#End Region

    ''' <summary>
    ''' Takes the second space-separated token of a field code and returns it only if it starts with
    ''' one of the listed bookmark prefixes, ignoring case; e.g. "REF _Ref123 \h" gives "_Ref123".
    ''' The code needs at least two tokens, since parts(1) throws otherwise.
    ''' </summary>
    Private Function GetBmName4mCrField(fldText As String) As String
        Dim parts() As String
        Dim reg As New Regex("^_(Ref|TadCap|TadItm|TadHea|TadPag|TadTxt)", RegexOptions.IgnoreCase)
        parts = fldText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
        If reg.IsMatch(parts(1)) Then
            Return parts(1)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Same parsing as GetBmName4mCrField, but returns only the matched prefix as written in the
    ''' field, e.g. "_ref123" gives "_ref", or "" if there is no match.
    ''' </summary>
    Private Function GetBmNamePre4mCrField(fldText As String) As String
        Dim mt As Match
        Dim parts() As String
        Dim reg As New Regex("^_(Ref|TadCap|TadItm|TadHea|TadPag|TadTxt)", RegexOptions.IgnoreCase)
        parts = fldText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
        mt = reg.Match(parts(1))
        If mt.Success Then
            Return mt.Value
        End If
        Return ""
    End Function

    Friend Function CheckBmExist(bmName As String) As Boolean
        If wdObj.ActiveDocument.Bookmarks.Exists(bmName) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Adds any of the nine heading styles, the normal style or the reference-list style that the
    ''' active document lacks. The return value is False on every path, so callers cannot learn from
    ''' it whether anything was added.
    ''' </summary>
    Private Function AddStylesIfNotExist() As Boolean
        Dim doc As Word.Document = wdObj.ActiveDocument
        For h As Integer = 0 To 8
            If Not CheckStyleExist(snHeading(h)) Then
                doc.Styles.Add(snHeading(h))
            End If
        Next
        If Not CheckStyleExist(snNormal) Then
            doc.Styles.Add(snNormal)
        End If
        If Not CheckStyleExist(snRefList) Then
            doc.Styles.Add(snRefList)
        End If
        Return False
    End Function

    ''' <summary>
    ''' headingLvl is 1-based, while snHeading is 0-based. The level counts as built-in when its
    ''' configured name equals the localized built-in name, e.g. level 2 in the English build must
    ''' be "Heading 2".
    ''' </summary>
    Private Function IsHeadingBuiltIn(headingLvl As Integer) As Boolean
        Dim prefix As String
        If enVersion Then
            prefix = "Heading "
        Else
            prefix = "标题 "
        End If
        If snHeading(headingLvl - 1) = prefix & headingLvl Then
            Return True
        End If
        Return False
    End Function

    Private Function IsStyleHeading1(styleName As String) As Boolean
        If styleName.Equals(snHeading(0)) Then
            Return True
        End If
        Return False
    End Function

    Private Function IsStyleNormal(styleName As String) As Boolean
        If styleName.Equals(snNormal) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' This and the next GetFirstSection helpers left-pad a base-36 string with "0" to a fixed
    ''' width, here 4. A value of zero converts to "", which falls to Case Else and stays empty.
    ''' </summary>
    Private Function GetFirstSection4SnFirst4digit(num As Integer) As Object
        Dim result As Object
        Dim numStr As String = Num36(num)
        Select Case numStr.Length
            Case 1
                result = "000" & numStr
            Case 2
                result = "00" & numStr
            Case 3
                result = "0" & numStr
            Case Else
                result = numStr
        End Select
        Return result
    End Function

    Private Function GetFirstSection4SnFirst3digit(num As Integer) As Object
        Dim result As Object
        Dim numStr As String = Num36(num)
        Select Case numStr.Length
            Case 1
                result = "00" & numStr
            Case 2
                result = "0" & numStr
            Case Else
                result = numStr
        End Select
        Return result
    End Function

    Private Function GetFirstSection4SnFirst2digit(num As Integer) As Object
        Dim result As Object
        Dim numStr As String = Num36(num)
        Select Case numStr.Length
            Case 1
                result = "0" & numStr
            Case Else
                result = numStr
        End Select
        Return result
    End Function

    Private Function GetFirstSection4SnFirst5digit(num As Integer) As Object
        Dim result As Object
        Dim numStr As String = Num36(num)
        Select Case numStr.Length
            Case 1
                result = "0000" & numStr
            Case 2
                result = "000" & numStr
            Case 3
                result = "00" & numStr
            Case 4
                result = "0" & numStr
            Case Else
                result = numStr
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Pads to six characters. Any non-negative Integer fits, because Int32.MaxValue is below 36^6,
    ''' so Case Else only sees six-character strings or the empty result for zero.
    ''' </summary>
    Private Function GetRemainingSection4SnV2(num As Integer) As Object
        Dim result As Object
        Dim numStr As String = Num36(num)
        Select Case numStr.Length
            Case 1
                result = "00000" & numStr
            Case 2
                result = "0000" & numStr
            Case 3
                result = "000" & numStr
            Case 4
                result = "00" & numStr
            Case 5
                result = "0" & numStr
            Case Else
                result = numStr
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Encodes num in base 36, then prefixes random base-36 digits so the group reaches six
    ''' characters. The random bound for each case is 36^(6 - length), which keeps the padded prefix
    ''' within its width. Example: num 1000 is "RS", so four random digits below 1679616 are
    ''' prepended.
    ''' </summary>
    Private Function GetFirstSection4SnV2(num As Integer) As String
        Dim result As String
        Dim numStr As String = Num36(num)
        Select Case numStr.Length
            Case 1
                result = CStr(GetFirstSection4SnFirst5digit(CInt(Fix(60466176 * SecureRnd()))) & numStr)
            Case 2
                result = CStr(GetFirstSection4SnFirst4digit(CInt(Fix(1679616 * SecureRnd()))) & numStr)
            Case 3
                result = CStr(GetFirstSection4SnFirst3digit(CInt(Fix(46656 * SecureRnd()))) & numStr)
            Case 4
                result = CStr(GetFirstSection4SnFirst2digit(CInt(Fix(1296 * SecureRnd()))) & numStr)
            Case 5
                result = Num36(CInt(Fix(36 * SecureRnd()))) & numStr
            Case Else
                result = numStr
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Keeps the top 24 bits of four random bytes and divides by 2^24, giving a value in [0, 1)
    ''' that a Single holds exactly. A new provider is created and disposed on each call.
    ''' </summary>
    Private Function SecureRnd() As Single
        Dim bytes(3) As Byte
        Using generator As New RNGCryptoServiceProvider()
            generator.GetBytes(bytes)
        End Using
        Return CSng((BitConverter.ToUInt32(bytes, 0) >> 8) / 16777216.0)
    End Function

    ''' <summary>
    ''' Converts repeated remainders mod 36 into digits 0-9 and A-Z, using Chr(digit + 55), where 10
    ''' becomes "A". Example: 1000 = 27*36 + 28 gives "R" then "S", so "RS". Zero or a negative
    ''' input returns "".
    ''' </summary>
    Private Function Num36(num10 As Integer) As String
        Dim digit As Integer
        Dim ch As String
        Dim result As String = ""
        Do While num10 > 0
            digit = num10 Mod 36
            If digit < 10 Then
                ch = CStr(digit)
            Else
                ch = CStr(Chr(digit + 55))
            End If
            result = ch & result
            num10 = num10 \ 36
        Loop
        Return result
    End Function

    ''' <summary>
    ''' The first group carries the day count; the other four are six-digit groups from independent
    ''' random values, all joined with "-".
    ''' </summary>
    Private Function GenerateSerialNumV2(dayDiff As Integer) As Object
        Dim result As Object
        Dim firstSection As Object = GetFirstSection4SnV2(dayDiff)
        Dim section2 As Object = GetRemainingSection4SnV2(CInt(Fix(2147483647 * SecureRnd())))
        Dim section3 As Object = GetRemainingSection4SnV2(CInt(Fix(2147483647 * SecureRnd())))
        Dim section4 As Object = GetRemainingSection4SnV2(CInt(Fix(2147483647 * SecureRnd())))
        Dim section5 As Object = GetRemainingSection4SnV2(CInt(Fix(2147483647 * SecureRnd())))
        result = firstSection & "-" & section2 & "-" & section3 & "-" & section4 & "-" & section5
        Return result
    End Function

    ''' <summary>
    ''' Does nothing in the English build. Otherwise it writes a new serial for today's day count
    ''' into a fixed file name in the user's application-data folder, overwriting any earlier
    ''' content and using the system default encoding.
    ''' </summary>
    Private Sub RegenRC()
        If enVersion Then
            Return
        End If
        Dim nowDate As DateTime
        Dim dayDiff As Integer
        Dim baseDate As DateTime
        Dim sn As String
        Dim appDataDir As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Dim filePath As String = Path.Combine(appDataDir, "注册码.txt")
        nowDate = DateTime.Now
        baseDate = New DateTime(2019, 6, 13)
        ' The day count is the number of whole days from the fixed base date to now, and
        ' GetFirstSection4SnV2 embeds it in the first group.
        dayDiff = CInt(DateDiff("d", baseDate, nowDate))
        sn = CStr(GenerateSerialNumV2(dayDiff))
        Using writer As New StreamWriter(filePath, False, Encoding.Default)
            writer.Write(sn)
        End Using
    End Sub

    ''' <summary>
    ''' Builds a serial the same way as RegenRC, but returns it instead of writing a file, and does
    ''' so in both language builds.
    ''' </summary>
    Friend Function GenerateRC() As String
        Dim nowDate As DateTime = DateTime.Now
        Dim dayDiff As Integer
        Dim baseDate As New DateTime(2019, 6, 13)
        dayDiff = CInt(DateDiff("d", baseDate, nowDate))
        Dim sn As String = CStr(GenerateSerialNumV2(dayDiff))
        Return sn
    End Function

    ''' <summary>
    ''' Border helpers act only on the first paragraph of the selection. The add variants take their
    ''' line width from the current template setup and convert it with GetWordLineWidth.
    ''' </summary>
    Private Sub RemoveParaBottomLine()
        With wdObj.Selection.Paragraphs(1).Format.Borders(Word.WdBorderType.wdBorderBottom)
            .LineStyle = Word.WdLineStyle.wdLineStyleNone
        End With
    End Sub

    Private Sub AddParaBottomLine()
        Dim lineWidth As Integer
        With ThesisTemplateSetups(CurTemplateSetupID).pageLayout
            lineWidth = .bottomHoriLineWidth
        End With
        With wdObj.Selection.Paragraphs(1).Format.Borders(Word.WdBorderType.wdBorderBottom)
            .LineStyle = Word.WdLineStyle.wdLineStyleSingle
            .LineWidth = GetWordLineWidth(lineWidth)
        End With
    End Sub

    Private Sub RemoveParaTopLine()
        With wdObj.Selection.Paragraphs(1).Format.Borders(Word.WdBorderType.wdBorderTop)
            .LineStyle = Word.WdLineStyle.wdLineStyleNone
        End With
    End Sub

    Private Sub AddParaTopLine()
        Dim lineWidth As Integer
        With ThesisTemplateSetups(CurTemplateSetupID).pageLayout
            lineWidth = .topHoriLineWidth
        End With
        With wdObj.Selection.Paragraphs(1).Format.Borders(Word.WdBorderType.wdBorderTop)
            .LineStyle = Word.WdLineStyle.wdLineStyleSingle
            .LineWidth = GetWordLineWidth(lineWidth)
        End With
    End Sub

    ''' <summary>
    ''' Any border style other than none counts as lined.
    ''' </summary>
    Private Function IsCurParaTopLined() As Boolean
        With wdObj.Selection.Paragraphs(1).Format
            If .Borders(Word.WdBorderType.wdBorderTop).LineStyle = Word.WdLineStyle.wdLineStyleNone Then
                Return False
            End If
        End With
        Return True
    End Function

    Private Function IsCurParaBottomLined() As Boolean
        With wdObj.Selection.Paragraphs(1).Format
            If .Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' In the English build, all script slots receive fontName. Otherwise the Latin slots use the
    ''' figure caption font at CapParsForFig(1), and fontName goes only to the East Asian slot. If
    ''' Word rejects that name with a COMException, the slot falls back to a fixed CJK font name.
    ''' CInt(True) is -1, which Word reads as on.
    ''' </summary>
    Private Sub SetFont4Caption(ByRef font As Word.Font, fontName As String, fontSize As Single, fontBold As Boolean, fontItalic As Boolean)
        Dim asciiFontName As String
        With font
            If enVersion Then
                .NameAscii = fontName
                .NameOther = fontName
                .Name = fontName
            Else
                asciiFontName = CapParsForFig(1).fontName
                .NameAscii = asciiFontName
                .NameOther = asciiFontName
                .Name = asciiFontName
                Try
                    .NameFarEast = fontName
                Catch ex As COMException
                    .NameFarEast = "黑体"
                End Try
            End If
            .Size = fontSize
            .Bold = CInt(fontBold)
            .Italic = CInt(fontItalic)
        End With
    End Sub

    ''' <summary>
    ''' Returns nine pattern arrays, where index i belongs to heading level i + 1. The
    ''' EraseManualNumOfHeading routines read them with n - 1.
    ''' </summary>
    Private Function GetRegStrsList() As List(Of String())
        Dim headingStyles() As ModTypeDef.ThesisHeadingStyle
        Dim regStrsList As New List(Of String())
        Dim templateSetup As ModTypeDef.TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        headingStyles = New ModTypeDef.ThesisHeadingStyle() {templateSetup.heading1Style, templateSetup.heading2Style, templateSetup.heading3Style,
                                                           templateSetup.heading4Style, templateSetup.heading5Style, templateSetup.heading6Style,
                                                           templateSetup.heading7Style, templateSetup.heading8Style, templateSetup.heading9Style}
        For i As Integer = 0 To 8
            regStrsList.Add(GetRegStrs(headingStyles(i)))
        Next
        Return regStrsList
    End Function

    ''' <summary>
    ''' Backslash is escaped first, so the backslashes added for later characters are not escaped
    ''' again; reordering the array would double them. Example: "(" becomes "\(".
    ''' </summary>
    Private Function GetModifierWithSlash(m As String) As String
        Dim specialChars() As String = {"\", "^", "$", ".", "*", "+", "?", "=", "!", ":", "|", "/", "(", ")", "[", "]", "{", "}"}
        For Each specialChar As String In specialChars
            m = m.Replace(specialChar, "\" & specialChar)
        Next
        Return m
    End Function

    ''' <summary>
    ''' Returns the first alternative of a modifier list, split on either an ASCII or a full-width
    ''' semicolon.
    ''' </summary>
    Private Function RetrieveModi(m As String) As String
        If m = "" Then
            Return ""
        End If
        Return m.Split(New String() {";", "；"}, StringSplitOptions.None)(0)
    End Function

    ''' <summary>
    ''' Each of the left and right affixes can hold alternatives separated by semicolons. Every
    ''' left/right pair yields one pattern of the form start, optional spaces, escaped left affix,
    ''' number class, escaped right affix. Example: left "第", right "章", numStyle 6 gives
    ''' ^\s*第\s*[一二…]{1,5}\s*章\s*.
    ''' </summary>
    Private Function GetRegStrs(hs As ModTypeDef.ThesisHeadingStyle) As String()
        Dim count As Integer
        Dim leftModis() As String
        Dim numPattern, leftPart, rightPart, pattern As String
        ' The array starts with one empty slot. Because Split always returns at least one element,
        ' the first pattern fills that slot through ReDim Preserve regStrs(0), so the result is
        ' never empty.
        Dim regStrs(0) As String
        Dim rightModis() As String
        leftModis = hs.leftModi.Split(New String() {";", "；"}, StringSplitOptions.None)
        rightModis = hs.rightModi.Split(New String() {";", "；"}, StringSplitOptions.None)
        ' numStyle picks the numbering character class: 0 Arabic, 1 circled numbers, 2 and 3 upper
        ' and lower Roman, 4 and 5 letters, 6 Chinese numerals. Any other value uses financial
        ' Chinese numerals.
        Select Case hs.numStyle
            Case 0
                numPattern = "[0-9]{1,3}"
            Case 1
                numPattern = "[①②③④⑤⑥⑦⑧⑨⑩⑪⑫⑬⑭⑮⑯⑰⑱⑲⑳]"
            Case 2
                numPattern = "[IVXLC]{1,10}"
            Case 3
                numPattern = "[ivxlc]{1,10}"
            Case 4
                numPattern = "[A-Z]{1,3}"
            Case 5
                numPattern = "[a-z]{1,3}"
            Case 6
                numPattern = "[一二三四五六七八九十零〇]{1,5}"
            Case Else
                numPattern = "[零壹贰叁肆伍陆柒捌玖拾]{1,5}"
        End Select
        count = 0
        For Each leftModi As String In leftModis
            leftPart = CStr(IIf(leftModi = "", "^\s*", "^\s*" & GetModifierWithSlash(leftModi) & "\s*"))
            For Each rightModi As String In rightModis
                rightPart = CStr(IIf(rightModi = "", "\s*", "\s*" & GetModifierWithSlash(rightModi) & "\s*"))
                pattern = leftPart & numPattern & rightPart
                ' Duplicate pairs, such as repeated empty alternatives, are stored only once, and
                ' order of first appearance is kept.
                If Not regStrs.Contains(pattern) Then
                    ReDim Preserve regStrs(count)
                    regStrs(count) = pattern
                    count = count + 1
                End If
            Next
        Next
        Return regStrs
    End Function

    ''' <summary>
    ''' Tries the level's patterns in order and stops after the first one that matches and erases.
    ''' </summary>
    Private Sub EraseManualNumOfHeadingN(ByRef rng As Word.Range, n As Integer, ByRef regStrsList As List(Of String()))
        Dim regStrs() As String = regStrsList(n - 1)
        For Each regStr As String In regStrs
            If EraseManualNumSuccess(rng, regStr) Then
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as EraseManualNumOfHeadingN, but reports the result as an Integer: -1 after a
    ''' successful erase, 0 otherwise.
    ''' </summary>
    Private Function EraseManualNumOfHeadingNSuccess(ByRef rng As Word.Range, n As Integer, ByRef regStrsList As List(Of String())) As Integer
        Dim regStrs() As String = regStrsList(n - 1)
        For Each regStr As String In regStrs
            If EraseManualNumSuccess(rng, regStr) Then
                Return -1
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Only the first pattern array is used. For paragraphs with Word list numbering, the pattern
    ''' is tested against the list label, and the text itself is changed only if it also matches.
    ''' For plain paragraphs, the text is tested directly. The first success ends the search.
    ''' </summary>
    Private Function EraseManualNumOfRefsListSuccess(ByRef rng As Word.Range, ByRef refsRegStrsList As List(Of String())) As Boolean
        Dim listStr As String = rng.ListFormat.ListString
        Dim regStrs() As String
        If listStr <> "" Then
            regStrs = refsRegStrsList(0)
            For Each regStr As String In regStrs
                If IsRegMatch(listStr, regStr) Then
                    EraseManualNum(rng, regStr)
                    Return True
                End If
            Next
        Else
            regStrs = refsRegStrsList(0)
            For Each regStr As String In regStrs
                If IsRegMatch(rng, regStr) Then
                    EraseManualNum2(rng, regStr)
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Unlike the Success variant, this does not stop at the first match; it applies every matching
    ''' pattern in turn to the same range.
    ''' </summary>
    Private Sub EraseManualNumOfRefsList(ByRef rng As Word.Range, ByRef refsRegStrsList As List(Of String()))
        Dim listStr As String = rng.ListFormat.ListString
        Dim regStrs() As String
        If listStr <> "" Then
            regStrs = refsRegStrsList(0)
            For Each regStr As String In regStrs
                If IsRegMatch(listStr, regStr) Then
                    EraseManualNum(rng, regStr)
                End If
            Next
        Else
            regStrs = refsRegStrsList(0)
            For Each regStr As String In regStrs
                If IsRegMatch(rng, regStr) Then
                    EraseManualNum2(rng, regStr)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each erase is applied only after a match, because EraseManualNum2 replaces without checking.
    ''' </summary>
    Private Function EraseManualNumSuccess(ByRef rng As Word.Range, regStr As String) As Boolean
        If IsRegMatch(rng, regStr) Then
            EraseManualNum2(rng, regStr)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Pulls the range end back one character, which excludes the paragraph mark when rng spans a
    ''' paragraph, so writing Text keeps that mark. Because rng is ByRef, the caller sees the
    ''' shortened range. The patterns start with ^ and have no Multiline option, so only a leading
    ''' number is removed.
    ''' </summary>
    Private Sub EraseManualNum(ByRef rng As Word.Range, regStr As String)
        Dim reg As New Regex(regStr, RegexOptions.IgnoreCase)
        Dim txt As String
        rng.MoveEnd(Word.WdUnits.wdCharacter, -1)
        txt = rng.Text
        If IsNothing(txt) Then
            Return
        End If
        If reg.IsMatch(txt) Then
            rng.Text = reg.Replace(txt, "")
        End If
    End Sub

    ''' <summary>
    ''' Same as EraseManualNum, but replaces without first checking for a match; callers test with
    ''' IsRegMatch beforehand.
    ''' </summary>
    Private Sub EraseManualNum2(ByRef rng As Word.Range, regStr As String)
        Dim reg As New Regex(regStr, RegexOptions.IgnoreCase)
        Dim txt As String
        rng.MoveEnd(Word.WdUnits.wdCharacter, -1)
        txt = rng.Text
        If IsNothing(txt) Then
            Return
        End If
        rng.Text = reg.Replace(txt, "")
    End Sub

    Private Function IsRegMatch(str As String, regStr As String) As Boolean
        Dim reg As New Regex(regStr, RegexOptions.IgnoreCase)
        If reg.IsMatch(str) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' In VB, comparing with "" is also true for Nothing, so an empty or missing range text returns
    ''' False before the regex runs.
    ''' </summary>
    Private Function IsRegMatch(rng As Word.Range, regStr As String) As Boolean
        Dim reg As New Regex(regStr, RegexOptions.IgnoreCase)
        Dim txt As String = rng.Text
        If txt = "" Then
            Return False
        End If
        If reg.IsMatch(txt) Then
            Return True
        End If
        Return False
    End Function

    Private Function IsParaCenterAligned(ByRef para As Word.Paragraph) As Boolean
        If para.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Inserts a PAGE field at the selection; MERGEFORMAT keeps manual formatting of the result
    ''' across updates.
    ''' </summary>
    Private Sub AddFieldPageNum()
        Dim fldText As String = "PAGE  \* MERGEFORMAT"
        With wdObj.Selection
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, fldText, False)
        End With
    End Sub

    ''' <summary>
    ''' Shows the page number of the _LastPage bookmark in the document.
    ''' </summary>
    Private Sub AddFieldPageTotal()
        Dim fldText As String = "PAGEREF _LastPage"
        With wdObj.Selection
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, fldText, False)
        End With
    End Sub

    ''' <summary>
    ''' Builds a nested field inside a visible IF field code: a StyleRef with \s for the first user
    ''' heading style goes into the condition before "= 0", followed by StyleRef fields for the
    ''' heading text and for its number (\n) inside the quoted branches.
    ''' </summary>
    Private Sub AppendHeading1Fields4Header(updateField As Boolean)
        Dim ifField As Word.Field
        Dim ifText As String = "IF  = 0 """" "" """
        Dim styleRefSeqText, styleRefText, styleRefNumText As String
        With wdObj.Selection
            ifField = .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, ifText, False)
            ifField.ShowCodes = True
            ' The cursor moves by fixed character counts that depend on the exact text of ifText
            ' and on the field codes being shown. Any change to ifText, or turning ShowCodes off,
            ' makes these offsets land in the wrong places.
            .MoveLeft(Word.WdUnits.wdCharacter, 13)
            styleRefSeqText = "StyleRef """ & snHeadingUser(0) & """ \s"
            .Fields.Add(.Range, , styleRefSeqText, False)
            .MoveRight(Word.WdUnits.wdCharacter, 6)
            styleRefText = "StyleRef """ & snHeadingUser(0) & """"
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, styleRefText, False)
            .MoveRight(Word.WdUnits.wdCharacter, 3)
            styleRefNumText = "StyleRef """ & snHeadingUser(0) & """ \n"
            .Fields.Add(.Range, , styleRefNumText, False)
            .MoveRight(Word.WdUnits.wdCharacter, 1)
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, styleRefText, False)
        End With
        ' Only the outer IF is updated. Updating it also computes the nested StyleRef results it
        ' contains.
        If updateField Then
            ifField.Update()
        End If
    End Sub
End Class
