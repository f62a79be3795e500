' Builds running-header content out of nested Word fields at the current selection of wdObj, and
' builds the SEQ reset fields used for caption numbering. Each header routine first inserts an
' outer IF field with its codes shown. It then moves the insertion point left and right by fixed
' character counts to place StyleRef, formula, PageRef and Page fields inside that field, so every
' count is tied to the exact length of the constant field text it steps over. The switch routines
' call the heading routines with updating turned off and update only their outer IF field at the
' end. Caption label lists carry a suffix for body text or appendix and become hidden SEQ fields
' in one paragraph, while the smaller helpers save a renamed copy, test image files and rewrite
' the TadId value.
Option Strict Off
Option Explicit On

Imports System.Management
Imports Microsoft.Office.Interop

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Update Document Layouts"

    ''' <summary>
    ''' Inserts a heading-2 header group: an IF field holding StyleRef fields for the first two user
    ''' heading styles, then a second IF field holding the \s reference and plain StyleRef fields
    ''' for both styles.
    ''' </summary>
    Private Sub AppendHeading2Fields4Header(ByVal updateField As Boolean)
        Const strSvTxt As String = "IF  = 0 """" "" """
        Const str3_3svTxt As String = "IF  = 0 """" """""
        Dim fdCurrent As Word.Field
        Dim fdCurrent3_3sv As Word.Field

        With wdObj.Selection
            Dim sdField1_0text As String
            Dim sdField1_1text As String
            Dim sdField3_3text As String
            Dim sdField2_2text As String

            '--------------------insert a Heading 2 style seq field--------------------
            fdCurrent = .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, strSvTxt, False)
            ' With codes shown, the field code text lies in the document, so the following
            ' MoveLeft and MoveRight counts step over code characters rather than field results.
            fdCurrent.ShowCodes = True
            ' The 13 here, and the 12 used for the second IF field, are measured against strSvTxt
            ' and str3_3svTxt; editing either constant without adjusting the counts places the
            ' nested fields at the wrong spot.
            .MoveLeft(Word.WdUnits.wdCharacter, 13)

            ' For a style name of "Heading 1" this yields the code StyleRef "Heading 1" \s; the
            ' text is reused unchanged for the second IF field.
            sdField1_0text = "StyleRef """ & snHeadingUser(0) & """ \s"
            .Fields.Add(.Range, , sdField1_0text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 9)

            '--------------------insert seq fields to capture text--------------------
            sdField1_1text = "StyleRef """ & snHeadingUser(1) & """ \n"
            .Fields.Add(.Range, , sdField1_1text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 4)

            '------------------------------输入3-3级标题域----------------------------'
            fdCurrent3_3sv = .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, str3_3svTxt, False)
            fdCurrent3_3sv.ShowCodes = True
            .MoveLeft(Word.WdUnits.wdCharacter, 12)

            .Fields.Add(.Range, , sdField1_0text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 6)

            sdField3_3text = "StyleRef """ & snHeadingUser(0) & """"
            sdField2_2text = "StyleRef """ & snHeadingUser(1) & """"
            .Fields.Add(.Range, , sdField3_3text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 3)
            .Fields.Add(.Range, , sdField2_2text, False)
            '------------------------------输入3级标题域----------------------------'
        End With

        ' Only the two outer IF fields are updated, and that update evaluates the fields nested in
        ' them; callers pass False when an enclosing field will be updated later instead.
        If updateField Then
            fdCurrent.Update()
            fdCurrent3_3sv.Update()
        End If
    End Sub
    Private Sub AppendHeadingSwitchFields4Header()
        Const sdSwitch1_5svText As String = "IF  =  """" """""
        Const sdSwitch1_7svText As String = "=MOD(,2)"
        Const sdSwitch1_8svText As String = "PageRef "
        Const sdSwitch3_1svText As String = "Page"
        With wdObj.Selection
            ' curBmName must already hold a bookmark name, because it is appended directly after
            ' "PageRef " and an empty or wrong name gives a PageRef that cannot resolve.
            Dim sdSwitch1_5text As String = curBmName

            '--------------insert Switch fields---------------------
            Dim fdSwitch1_5sv As Word.Field = .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, sdSwitch1_5svText, False)
            fdSwitch1_5sv.ShowCodes = True
            .MoveLeft(Word.WdUnits.wdCharacter, 11)

            Dim fdSwitch1_7sv As Word.Field = .Fields.Add(.Range, , sdSwitch1_7svText, False)
            fdSwitch1_7sv.ShowCodes = True
            .MoveRight(Word.WdUnits.wdCharacter, 7)

            .Fields.Add(.Range, , sdSwitch1_8svText & sdSwitch1_5text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 8)

            ' The same formula text is inserted a second time, and the variable is reassigned so
            ' that ShowCodes applies to the new field.
            fdSwitch1_7sv = .Fields.Add(.Range, , sdSwitch1_7svText, False)
            fdSwitch1_7sv.ShowCodes = True
            .MoveRight(Word.WdUnits.wdCharacter, 7)

            .Fields.Add(.Range, , sdSwitch3_1svText, False)
            .MoveRight(Word.WdUnits.wdCharacter, 7)
            '--------------------------------
            '1级标题域
            AppendHeading1Fields4Header(False)
            ' Skips six characters past the heading-1 group so that the heading-2 group lands in
            ' the next slot of the IF code.
            .MoveRight(Word.WdUnits.wdCharacter, 6)
            '2级标题域
            AppendHeading2Fields4Header(False)
            ' Both nested groups were inserted without updating, so this single update of the
            ' outer field is what produces the displayed header text.
            fdSwitch1_5sv.Update()
            ' With no arguments, EndKey moves the selection to the end of the current line,
            ' leaving it after the inserted construct.
            .EndKey()
        End With
    End Sub

    ''' <summary>
    ''' Builds the appendix heading-1 group by the same cursor-step method, using only the first
    ''' appendix heading style for the \s, plain and \n StyleRef fields.
    ''' </summary>
    Private Sub AppendAppendixHead1Fields4Header(ByVal updateField As Boolean)
        Const strSvTxt As String = "IF  = 0 """" "" """
        Dim fdCurrent As Word.Field

        With wdObj.Selection
            Dim sdField1_0text As String
            Dim sdField1_1text As String
            Dim sdField3_1text As String

            '--------------------insert a Heading 1 style seq field--------------------
            fdCurrent = .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, strSvTxt, False)
            fdCurrent.ShowCodes = True
            .MoveLeft(Word.WdUnits.wdCharacter, 13)

            sdField1_0text = "StyleRef """ & snAppendixHead(0) & """ \s"
            .Fields.Add(.Range, , sdField1_0text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 6)

            sdField3_1text = "StyleRef """ & snAppendixHead(0) & """"
            ' Passing wdFieldEmpty here has the same effect as omitting the type in the other
            ' calls, because the code text alone defines the field.
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, sdField3_1text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 3)

            '--------------------insert seq fields to capture text--------------------
            sdField1_1text = "StyleRef """ & snAppendixHead(0) & """ \n"
            .Fields.Add(.Range, , sdField1_1text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 1)

            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, sdField3_1text, False)

        End With

        If updateField Then
            fdCurrent.Update()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AppendHeading2Fields4Header, with the appendix heading styles in place of the user
    ''' heading styles, so the character counts must stay in step with that method.
    ''' </summary>
    Private Sub AppendAppendixHead2Fields4Header(ByVal updateField As Boolean)
        Const strSvTxt As String = "IF  = 0 """" "" """
        Const str3_3svTxt As String = "IF  = 0 """" """""
        Dim fdCurrent As Word.Field
        Dim fdCurrent3_3sv As Word.Field
        With wdObj.Selection
            Dim sdField1_0text As String
            Dim sdField1_1text As String
            Dim sdField3_3text As String
            Dim sdField2_2text As String

            '--------------------insert a Heading 2 style seq field--------------------
            fdCurrent = .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, strSvTxt, False)
            fdCurrent.ShowCodes = True
            .MoveLeft(Word.WdUnits.wdCharacter, 13)

            sdField1_0text = "StyleRef """ & snAppendixHead(0) & """ \s"
            .Fields.Add(.Range, , sdField1_0text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 9)

            '--------------------insert seq fields to capture text--------------------
            sdField1_1text = "StyleRef """ & snAppendixHead(1) & """ \n"
            .Fields.Add(.Range, , sdField1_1text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 4)

            '------------------------------输入3-3级标题域----------------------------'
            fdCurrent3_3sv = .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, str3_3svTxt, False)
            fdCurrent3_3sv.ShowCodes = True
            .MoveLeft(Word.WdUnits.wdCharacter, 12)

            .Fields.Add(.Range, , sdField1_0text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 6)

            sdField3_3text = "StyleRef """ & snAppendixHead(0) & """"
            sdField2_2text = "StyleRef """ & snAppendixHead(1) & """"
            .Fields.Add(.Range, , sdField3_3text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 3)
            .Fields.Add(.Range, , sdField2_2text, False)
            '------------------------------输入3级标题域----------------------------'
        End With

        If updateField Then
            fdCurrent.Update()
            fdCurrent3_3sv.Update()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors AppendHeadingSwitchFields4Header but nests the appendix heading groups; it likewise
    ''' relies on curBmName and updates only the outer IF field.
    ''' </summary>
    Private Sub AppendAppendixHeadSwitchFields4Header()
        Const sdSwitch1_5svText As String = "IF  =  """" """""
        Const sdSwitch1_7svText As String = "=MOD(,2)"
        Const sdSwitch1_8svText As String = "PageRef "
        Const sdSwitch3_1svText As String = "Page"
        With wdObj.Selection
            Dim sdSwitch1_5text As String = curBmName

            '--------------insert Switch fields---------------------
            Dim fdSwitch1_5sv As Word.Field = .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, sdSwitch1_5svText, False)
            fdSwitch1_5sv.ShowCodes = True
            .MoveLeft(Word.WdUnits.wdCharacter, 11)

            Dim fdSwitch1_7sv As Word.Field = .Fields.Add(.Range, , sdSwitch1_7svText, False)
            fdSwitch1_7sv.ShowCodes = True
            .MoveRight(Word.WdUnits.wdCharacter, 7)

            .Fields.Add(.Range, , sdSwitch1_8svText & sdSwitch1_5text, False)
            .MoveRight(Word.WdUnits.wdCharacter, 8)

            fdSwitch1_7sv = .Fields.Add(.Range, , sdSwitch1_7svText, False)
            fdSwitch1_7sv.ShowCodes = True
            .MoveRight(Word.WdUnits.wdCharacter, 7)

            .Fields.Add(.Range, , sdSwitch3_1svText, False)
            .MoveRight(Word.WdUnits.wdCharacter, 7)
            '--------------------------------
            '1级标题域
            AppendAppendixHead1Fields4Header(False)
            .MoveRight(Word.WdUnits.wdCharacter, 6)
            '2级标题域
            AppendAppendixHead2Fields4Header(False)
            fdSwitch1_5sv.Update()
            .EndKey()
        End With
    End Sub

    ''' <summary>
    ''' rng is ByRef, so the caller's range ends up collapsed at the end of its first paragraph's
    ''' text. Each label becomes "SEQ &lt;label&gt; \r 0 \h", which resets that sequence to zero and
    ''' hides the field result.
    ''' </summary>
    Private Sub AppendSeqFields4CaptionLabels(ByRef rng As Word.Range, ByVal lbls() As String)
        Dim strSvTxt As String
        Dim i As Integer
        Dim iMax As Integer = lbls.Length

        rng = rng.Paragraphs(1).Range
        ' Pulling the end back one character excludes the paragraph mark, so the fields go in
        ' before the mark and stay inside the same paragraph.
        rng.MoveEnd(Word.WdUnits.wdCharacter, -1)
        rng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)

        ' Labels are handled from the last index down to the first. An empty array adds nothing,
        ' but the paragraph's fields are still updated.
        For i = iMax - 1 To 0 Step -1
            strSvTxt = "SEQ " & lbls(i) & " \r 0 \h"
            ' A label whose SEQ field already sits in the paragraph is skipped, so calling this
            ' again does not add duplicates.
            If Not IsFieldExist(rng, strSvTxt) Then
                rng.Fields.Add(rng, Word.WdFieldType.wdFieldEmpty, strSvTxt, False)
            End If
        Next
        ' Updates every field in the paragraph, including any that were there before this call.
        rng.Paragraphs(1).Range.Fields.Update()
    End Sub

    ''' <summary>
    ''' Reassigning rng here does not affect the caller because it is passed ByVal. The check covers
    ''' the whole first paragraph, not just the given range.
    ''' </summary>
    Private Function IsFieldExist(ByVal rng As Word.Range, ByVal codeTxt As String) As Boolean
        rng = rng.Paragraphs(1).Range
        For Each fd As Word.Field In rng.Fields
            ' Trim removes the spaces Word keeps around field code text. The comparison is exact
            ' and case-sensitive, so a code with different inner spacing or casing does not count
            ' as a match.
            If fd.Code.Text.Trim = codeTxt Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub ActivedocumentSaveAs()

        Dim activeDoc As Word.Document
        Dim docFullName As String
        Dim docFullPath As String
        Dim docNameWithoutExtension As String
        Dim docExtension As String
        Dim newDocFullName As String

        activeDoc = wdObj.ActiveDocument

        docFullName = activeDoc.FullName
        docFullPath = System.IO.Directory.GetParent(docFullName).FullName
        docNameWithoutExtension = System.IO.Path.GetFileNameWithoutExtension(docFullName)
        docExtension = System.IO.Path.GetExtension(docFullName)
        ' Builds a name in the same folder with "_StylesUpdated" before the extension, so
        ' "thesis.docx" becomes "thesis_StylesUpdated.docx".
        newDocFullName = System.IO.Path.Combine(docFullPath, docNameWithoutExtension & "_StylesUpdated" & docExtension)

        ' Use SaveAs2 method to avoid popping up a dialog box
        activeDoc.SaveAs2(newDocFullName)


    End Sub

#End Region

#Region "Utilities for edit documents"

    ''' <summary>
    ''' Collects the caption label names for body text, each with "_nol" appended, always in the
    ''' order figures, tables, equation. A bilingual kind contributes labels 0 and 1, while a
    ''' single-language kind contributes only the entry at its current index.
    ''' </summary>
    Private Function GetCaptionLbls4NormalText() As String()
        Dim lblFig1 As String
        Dim lblFig2 As String
        Dim lblTab1 As String
        Dim lblTab2 As String
        Dim lblEqu As String
        Const strSv0 As String = "_nol"

        If BilinForFig.isBilin AndAlso BilinForTab.isBilin Then
            lblFig1 = CapParsForFig(0).lbl
            lblFig2 = CapParsForFig(1).lbl
            lblTab1 = CapParsForTab(0).lbl
            lblTab2 = CapParsForTab(1).lbl
            lblEqu = CapParsForEqu.lbl

            ' New String(4) gives upper bound 4, which is five elements. With neither kind
            ' bilingual and labels Figure, Table and Equation, the last branch returns
            ' {"Figure_nol", "Table_nol", "Equation_nol"}.
            Return New String(4) {lblFig1 & strSv0, lblFig2 & strSv0, lblTab1 & strSv0, lblTab2 & strSv0, lblEqu & strSv0}
        ElseIf Not BilinForFig.isBilin AndAlso BilinForTab.isBilin Then
            lblFig1 = CapParsForFig(CapParsForFigCur).lbl
            lblTab1 = CapParsForTab(0).lbl
            lblTab2 = CapParsForTab(1).lbl
            lblEqu = CapParsForEqu.lbl

            Return New String(3) {lblFig1 & strSv0, lblTab1 & strSv0, lblTab2 & strSv0, lblEqu & strSv0}
        ElseIf BilinForFig.isBilin AndAlso Not BilinForTab.isBilin Then
            lblFig1 = CapParsForFig(0).lbl
            lblFig2 = CapParsForFig(1).lbl
            lblTab1 = CapParsForTab(CapParsForTabCur).lbl
            lblEqu = CapParsForEqu.lbl

            Return New String(3) {lblFig1 & strSv0, lblFig2 & strSv0, lblTab1 & strSv0, lblEqu & strSv0}
        Else
            lblFig1 = CapParsForFig(CapParsForFigCur).lbl
            lblTab1 = CapParsForTab(CapParsForTabCur).lbl
            lblEqu = CapParsForEqu.lbl

            Return New String(2) {lblFig1 & strSv0, lblTab1 & strSv0, lblEqu & strSv0}
        End If
    End Function

    ''' <summary>
    ''' Same selection rules as GetCaptionLbls4NormalText, but with the "_apx" suffix, so appendix
    ''' captions get SEQ sequences separate from those of the body text.
    ''' </summary>
    Private Function GetCaptionLbls4Appendix() As String()
        Dim lblFig1 As String
        Dim lblFig2 As String
        Dim lblTab1 As String
        Dim lblTab2 As String
        Dim lblEqu As String
        Const strSv0 As String = "_apx"

        If BilinForFig.isBilin AndAlso BilinForTab.isBilin Then
            lblFig1 = CapParsForFig(0).lbl
            lblFig2 = CapParsForFig(1).lbl
            lblTab1 = CapParsForTab(0).lbl
            lblTab2 = CapParsForTab(1).lbl
            lblEqu = CapParsForEqu.lbl

            Return New String(4) {lblFig1 & strSv0, lblFig2 & strSv0, lblTab1 & strSv0, lblTab2 & strSv0, lblEqu & strSv0}
        ElseIf Not BilinForFig.isBilin AndAlso BilinForTab.isBilin Then
            lblFig1 = CapParsForFig(CapParsForFigCur).lbl
            lblTab1 = CapParsForTab(0).lbl
            lblTab2 = CapParsForTab(1).lbl
            lblEqu = CapParsForEqu.lbl

            Return New String(3) {lblFig1 & strSv0, lblTab1 & strSv0, lblTab2 & strSv0, lblEqu & strSv0}
        ElseIf BilinForFig.isBilin AndAlso Not BilinForTab.isBilin Then
            lblFig1 = CapParsForFig(0).lbl
            lblFig2 = CapParsForFig(1).lbl
            lblTab1 = CapParsForTab(CapParsForTabCur).lbl
            lblEqu = CapParsForEqu.lbl

            Return New String(3) {lblFig1 & strSv0, lblFig2 & strSv0, lblTab1 & strSv0, lblEqu & strSv0}
        Else
            lblFig1 = CapParsForFig(CapParsForFigCur).lbl
            lblTab1 = CapParsForTab(CapParsForTabCur).lbl
            lblEqu = CapParsForEqu.lbl

            Return New String(2) {lblFig1 & strSv0, lblTab1 & strSv0, lblEqu & strSv0}
        End If
    End Function

    ''' <summary>
    ''' True exactly when the current template's heading-2 style does not have dispOnlySelf set;
    ''' CurTemplateSetupID must be a valid index into ThesisTemplateSetups.
    ''' </summary>
    Private Function IsDocScientific() As Boolean
        Return Not ThesisTemplateSetups(CurTemplateSetupID).heading2Style.dispOnlySelf
    End Function

    ''' <summary>
    ''' Adds an empty paragraph at the end of the main story and leaves the selection after it;
    ''' UpdateDocLayoutsPost undoes this only if the selection has not moved in between.
    ''' </summary>
    Private Sub UpdateDocLayoutsPre()
        With wdObj.Selection
            .Collapse(Word.WdCollapseDirection.wdCollapseStart)
            .EndKey(Word.WdUnits.wdStory)
            .TypeParagraph()
        End With
    End Sub

    Private Sub UpdateDocLayoutsPost()
        With wdObj.Selection
            ' Removes one character before the selection, so it only takes out the paragraph mark
            ' typed by UpdateDocLayoutsPre when the selection still sits right after that mark.
            .Delete(Word.WdUnits.wdCharacter, -1)
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Reports whether the file can be loaded as an image; the detected format is read but plays no
    ''' part in the result.
    ''' </summary>
    Private Function IsFileInImageFormat(ByVal fileName As String) As Boolean
        Dim imf As System.Drawing.Imaging.ImageFormat
        Try
            ' Using disposes the image right away, which releases the file handle that
            ' Image.FromFile keeps open.
            Using img As Image = Image.FromFile(fileName)
                imf = img.RawFormat
            End Using
        Catch ex As Exception
            ' Any failure, such as a missing file, an unreadable file or one that is not an image,
            ' is treated as "not an image".
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Rewrites the stored TadId by replacing the character at index 8 with "l", then passes the
    ''' new value to UpdateMruXmlFileTadId.
    ''' </summary>
    Friend Sub UpdateTadId()
        Dim tadIdStr As String
        Dim year As String
        Dim num As String
        Dim newTadIdStr As String

        With mruObj.mruXElem
            ' If the TadId element is absent, Element returns Nothing and reading Value throws.
            tadIdStr = .Element("TadId").Value
        End With

        ' Needs at least nine characters, or Substring throws. For "ABCDEFGH-123", year is
        ' "ABCDEFGH", num is "123", and the new value is "ABCDEFGHl123".
        year = tadIdStr.Substring(0, 8)
        num = tadIdStr.Substring(9)
        newTadIdStr = year & "l" & num

        UpdateMruXmlFileTadId(newTadIdStr)
    End Sub

End Class
