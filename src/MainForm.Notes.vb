Imports VBIDE = Microsoft.VBE.Interop
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports System.IO
Imports System.Threading
Imports System.Net
Imports System.ComponentModel.ByteConverter
Imports System.Resources
Imports System.Reflection

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Module Level Vars"

#End Region


#Region "Get or Set Class-scoped Variables and do validation"


    ''' <summary>
    ''' Checks a serial number against the purchase-check page under urlHome and returns whether the
    ''' request may go ahead. The page's whole response body decides the result: "0" records "l"
    ''' through UpdateMruXmlFileFnsb and returns False, and any other body returns True. Network
    ''' failures are retried through the shared numTries4ChkData counter, with a 500 ms pause before
    ''' each retry.
    ''' </summary>
    Private Function RpWdObj _
                    (ByVal ParamArray strs As String() _
                    ) As Boolean

        ' The four values are read by position, so callers must pass serial number, type,
        ' WordTWpsF and misc in that order; fewer than four strings throws
        ' IndexOutOfRangeException before any request is made.
        Dim serialNumber As String = strs(0)
        Dim snType As String = strs(1)
        Dim WordTWpsF As String = strs(2)
        Dim misc As String = strs(3)

        ' Each value is appended to the query string exactly as passed, in the order the page
        ' reads its parameters.
        Dim serialNumer_SnType_WordTWpsF_Misc As String = _
            urlHome & _
            "/interaction_tad/CheckWebData4Purch.asp" & _
            "?Requester=" & _
            "ThesesAssistDrawer" & _
            "&SerialNumber=" & _
            serialNumber & _
            "&SnType=" & _
            snType & _
            "&WordTWpsF=" & _
            WordTWpsF & _
            "&Misc=" & _
            misc

        Dim requestVerification As WebRequest = _
            WebRequest.Create(serialNumer_SnType_WordTWpsF_Misc)

        Try
            Dim response As HttpWebResponse = _
                requestVerification.GetResponse
            Dim dataStream As Stream = _
                response.GetResponseStream()
            Dim reader As New StreamReader(dataStream)

            Dim strReponse As String = _
                reader.ReadToEnd()

            'Close the streams and the response.
            reader.Close()
            dataStream.Close()
            response.Close()

            ' The body is compared as an exact string, so only "0" denies; "1", any other text or
            ' an empty body all count as success.
            Select Case strReponse
                Case "0"
                    UpdateMruXmlFileFnsb("l")
                    Return False
                Case Else
                    'Execute the task
                    numTries4ChkData = 5
                    Return True
            End Select

        Catch ex As WebException
            ' The counter is shared with later calls. Starting from 5, attempts one to four each
            ' leave a positive count and retry; the fifth failure brings it to 0 and shows the
            ' message, so a dead connection costs five requests and about 2.5 s of sleeps. Within
            ' this method it is reset only on success, so after that a single failure goes
            ' straight to the message.
            numTries4ChkData -= 1
            System.Threading.Thread.Sleep(500)

            If numTries4ChkData > 0 Then
                ' The same array is passed again, so every retry sends the identical URL.
                Return RpWdObj(strs)
            Else
                ShowMsg4ChkData4PurchException()
                ' Nothing converted to Boolean is False, so an exhausted retry count is reported
                ' as a failed check.
                Return Nothing
            End If

        End Try

    End Function

#End Region

#Region "処理"

    ''' <summary>
    ''' Finds whether the caret sits in or beside a bracketed endnote reference such as "[3]",
    ''' "[3,4]" or "[3-5]" within its paragraph. On True it fills refAlreadyMerged,
    ''' moreThan2RefsMerged, refMergeLoc and refCappedRng, which AddEndNote reads straight after the
    ''' call. On False those fields are not all updated and must not be relied on.
    ''' </summary>
    Private Function IsSelLocateInEndnoteRefRng() As Boolean
        Dim doc As Word.Document = wdObj.ActiveDocument

        Dim strArr As String() = {"[", "]", ",", "-"}
        Dim i As Integer

        Dim ENrefStartInRngLeft As Integer
        Dim ENrefEndInRngLeft As Integer

        Dim rng4Exam As Word.Range


        Dim sel As Word.Selection = wdObj.Selection
        Dim selST As Integer = sel.Start
        Dim selRng As Word.Range = sel.Paragraphs(1).Range


        Dim txtInRngLeft As String
        Dim txtInRngRight As String

        ' At offset 0 there is no character to the left, so the caret cannot follow a reference.
        If selST > 0 Then
            txtInRngLeft = _
                        doc.Range( _
                               Start:=selST - 1, _
                               End:=selST _
                               ).Text

            ' The single-character tests below treat sel.Text as the character just right of the
            ' caret.
            txtInRngRight = sel.Text

            'Exam if sel Is wthin or right next to endnote ref brakets
            If Not addENfromENlist Then
                ' The cheap neighbour test is skipped when adding from the endnote list, so that
                ' path always goes on to the bracket scans.
                If Not strArr.Contains(txtInRngLeft) _
                        AndAlso Not strArr.Contains(txtInRngRight) Then
                    Return False
                End If
            End If

        Else
            Return False
        End If




        Dim txtInRngSelPar As String

        ' With "]" on the left, scan back for the matching "[". Example: "[12]" with "[" at 100
        ' and the caret at 104 reads characters 102, 101 and 100, so the span becomes 100..104.
        If txtInRngLeft = "]" Then
            ENrefEndInRngLeft = selST
            ' Each step reads the character at i-1, and the loop stops at the paragraph start.
            For i = selST - 1 To selRng.Start Step -1
                txtInRngSelPar = _
                    doc.Range(Start:=i - 1, End:=i).Text

                If txtInRngSelPar = "[" Then
                    ENrefStartInRngLeft = i - 1
                    Exit For
                End If
            Next
        ElseIf txtInRngRight = "[" Then
            ENrefStartInRngLeft = selST
            For i = selST + 1 To selRng.End
                txtInRngSelPar = _
                    doc.Range(Start:=i, End:=i + 1).Text

                If txtInRngSelPar = "]" Then
                    ENrefEndInRngLeft = i + 1
                    Exit For
                End If
            Next
        Else
            'If the cursor locates outside the brakets
            'In case of the locater is on endnote ref
            'need to consider detect the ref text around
            'the locater then the process can be carried out
            'Both scans stay in the paragraph and stop at the
            'bracket of another ref: the cursor is outside refs
            For i = selST To selRng.Start + 1 Step -1
                txtInRngSelPar = _
                    doc.Range(Start:=i - 1, End:=i).Text

                If txtInRngSelPar = "[" Then
                    ENrefStartInRngLeft = i - 1
                    Exit For
                ElseIf txtInRngSelPar = "]" Then
                    Exit For
                End If
            Next

            For i = selST To selRng.End - 1
                txtInRngSelPar = _
                    doc.Range(Start:=i, End:=i + 1).Text

                If txtInRngSelPar = "]" Then
                    ENrefEndInRngLeft = i + 1
                    Exit For
                ElseIf txtInRngSelPar = "[" Then
                    Exit For
                End If
            Next
        End If

        'Return False if an open/close bracket is missing
        If ENrefStartInRngLeft = 0 OrElse _
            ENrefEndInRngLeft = 0 Then
            Return False

        End If

        rng4Exam = _
            doc.Range(Start:=ENrefStartInRngLeft, _
                    End:=ENrefEndInRngLeft)

        'Exam if sel is within endnote refs rng
        'if yes, then retrieve the rng
        With rng4Exam
            ' Brackets that enclose no endnote reference are ordinary text and are rejected here.
            If .Endnotes.Count = 0 Then
                Return False
            Else
                Dim paraRngText As String = .Text
                ' The comma is tested first, so text holding both "," and "-" is treated as a
                ' two-reference list rather than a range.
                If paraRngText.Contains(",") Then
                    Me.refAlreadyMerged = True
                    moreThan2RefsMerged = False
                ElseIf paraRngText.Contains("-") Then
                    Me.refAlreadyMerged = True
                    moreThan2RefsMerged = True
                Else
                    Me.refAlreadyMerged = False
                End If

            End If
        End With


        ' The order of these tests decides the case: a "]" on either side wins, then a separator
        ' on the left, then one on the right. Everything else, including the caret just after "["
        ' or just before "[", is LeftOutside. Example: caret in "[3|,4]" has "," on its right,
        ' giving LeftInside.
        If txtInRngLeft = "]" _
            OrElse txtInRngRight = "]" Then

            Me.refMergeLoc = EndnoteRefMergeLoc.RightOutside

        ElseIf txtInRngLeft = "," _
                OrElse txtInRngLeft = "-" Then

            Me.refMergeLoc = EndnoteRefMergeLoc.RightInside

        ElseIf txtInRngRight = "," _
            OrElse txtInRngRight = "-" Then

            Me.refMergeLoc = EndnoteRefMergeLoc.LeftInside

        Else
            Me.refMergeLoc = EndnoteRefMergeLoc.LeftOutside

        End If

        ' A fresh range over the same span is stored for AddEndNote to edit.
        Me.refCappedRng = _
            doc.Range( _
                   Start:=ENrefStartInRngLeft, _
                   End:=ENrefEndInRngLeft _
                   )

        Return True

    End Function

    ''' <summary>
    ''' Puts square brackets around a new endnote's reference mark, styled through
    ''' SetOrUnsetFontSuperscript. Inserting "[" at the reference start pushes the mark right by
    ''' one. Example: a mark at 200 becomes "[" at 200, mark at 201 and "]" at 202.
    ''' </summary>
    Private Sub AddCap4EndnoteRef _
                    (ByVal endNote As Word.Endnote _
                    )

        Dim newCapStartLoc As Integer
        Dim doc As Word.Document


        newCapStartLoc = _
            endNote.Reference.Start

        doc = wdObj.ActiveDocument


        Dim newENrngLeft As Word.Range = _
            doc.Range( _
                Start:=newCapStartLoc, _
                End:=newCapStartLoc _
                )

        newENrngLeft.Text = "["


        Dim newENrngText As Word.Range = _
            doc.Range( _
                   Start:=newCapStartLoc, _
                   End:=newCapStartLoc + 1 _
                   )

        SetOrUnsetFontSuperscript(newENrngText)

        ' Start+2 assumes the reference mark is exactly one character long.
        Dim newENrngRight As Word.Range = _
        doc.Range( _
            Start:=newCapStartLoc + 2, _
            End:=newCapStartLoc + 2 _
            )


        newENrngRight.Text = "]"


        Dim newENrngRng As Word.Range
        newENrngRng = _
            doc.Range( _
                   Start:=newCapStartLoc + 2, _
                   End:=newCapStartLoc + 3 _
                   )
        SetOrUnsetFontSuperscript(newENrngRng)


    End Sub

    ''' <summary>
    ''' Wraps bracedRng in an empty field, deletes two characters of its code and hides the codes so
    ''' the result text shows.
    ''' </summary>
    Private Sub AddBracedField4EndnoteRef _
                (ByVal bracedRng As Word.Range _
                )

        Dim tmpCapFld As Word.Field

        tmpCapFld = _
        bracedRng.Fields.Add( _
                        Range:=bracedRng, _
                        Type:=Word.WdFieldType.wdFieldEmpty, _
                        Text:=Missing.Value, _
                        PreserveFormatting:=False _
                        )

        Dim startLoc As Integer = _
            tmpCapFld.Code.Start
        Dim doc As Word.Document = _
            wdObj.ActiveDocument

        Dim ENrefRngL As Word.Range = _
            doc.Range( _
                   Start:=startLoc, _
                   End:=startLoc + 1 _
                   )

        ' After this deletion the text shifts left by one, so the next deletion at startLoc+1
        ' removes what was originally the character at startLoc+2.
        ENrefRngL.Text = ""

        Dim ENrefRngR As Word.Range = _
        doc.Range( _
            Start:=startLoc + 1, _
            End:=startLoc + 2 _
            )

        ENrefRngR.Text = ""

        tmpCapFld.ShowCodes = False

    End Sub

    ''' <summary>
    ''' Inserts an endnote at the selection and decides from the surrounding reference how to join
    ''' it. Inside or beside an existing reference with AutoMergeConsecRefs on, it edits the
    ''' separators and wraps the new mark with AddBracedField4EndnoteRef. Otherwise it inserts the
    ''' mark and brackets it with AddCap4EndnoteRef. It can return Nothing for merge positions it
    ''' does not handle.
    ''' </summary>
    Private Function AddEndNote() _
                    As Word.Endnote


        Dim sel As Word.Selection
        Dim doc As Word.Document
        Dim rng As Word.Range


        Dim oEndnote As Word.Endnote

        Dim endNoteStartLoc As Integer
        Dim endNoteEndLoc As Integer
        Dim endNoteStoreLoc As Integer


        sel = wdObj.Selection
        doc = sel.Application.ActiveDocument

        ' This call must come first because it sets every Me.ref* field the branches below read.
        If IsSelLocateInEndnoteRefRng() Then

            If Me.AutoMergeConsecRefs Then

                If Me.refAlreadyMerged Then


                    ' Two references joined by a comma become a range. Example: "[3,4]" starting
                    ' at 50 has its comma at 52, and the result is "[3-4]". This assumes
                    ' one-character marks.
                    If Not moreThan2RefsMerged Then
                        doc.Range( _
                               Start:=Me.refCappedRng.Start + 2, _
                               End:=Me.refCappedRng.Start + 3 _
                               ).Text = "-"

                    End If


                    ' The codes are shown only while sel.Text is compared with Chr(21), then
                    ' toggled back so the document is left as it was found.
                    If Me.addENfromENlist Then
                        Me.refCappedRng.Fields.ToggleShowCodes()
                        If sel.Text = Chr(21) Then
                            Me.refMergeLoc = EndnoteRefMergeLoc.AfterCurENinENlist
                        End If
                        Me.refCappedRng.Fields.ToggleShowCodes()

                    End If


                    Select Case refMergeLoc
                        Case EndnoteRefMergeLoc.RightOutside
                            ' Insert just before the closing "]"; with "[3-4]" at 50..55 that is
                            ' offset 54. The character before the new mark is then wrapped as a
                            ' field.
                            endNoteStoreLoc = _
                                Me.refCappedRng.End - 1
                            oEndnote = _
                                sel.Endnotes.Add( _
                                                Range:=doc.Range( _
                                                                Start:=endNoteStoreLoc, _
                                                                End:=endNoteStoreLoc _
                                                                ), _
                                                Reference:="" _
                                                )
                            endNoteStartLoc = _
                                oEndnote.Reference.Start
                            rng = _
                                 doc.Range( _
                                        Start:=endNoteStartLoc - 1, _
                                        End:=endNoteStartLoc _
                                        )
                            AddBracedField4EndnoteRef(rng)


                        Case EndnoteRefMergeLoc.RightInside
                            ' End-2 puts the new mark before the last mark in the brackets; with
                            ' the span 50..55 that is offset 53.
                            endNoteStoreLoc = _
                                Me.refCappedRng.End - 2
                            oEndnote = _
                                sel.Endnotes.Add( _
                                                Range:=doc.Range( _
                                                                Start:=endNoteStoreLoc, _
                                                                End:=endNoteStoreLoc _
                                                                ), _
                                                Reference:="" _
                                                )
                            rng = _
                            oEndnote.Reference
                            AddBracedField4EndnoteRef(rng)


                        Case EndnoteRefMergeLoc.LeftInside
                            ' Start+2 puts the new mark right after the first mark; with the span
                            ' starting at 50 that is offset 52.
                            endNoteStoreLoc = _
                                Me.refCappedRng.Start + 2
                            oEndnote = _
                                sel.Endnotes.Add( _
                                                Range:=doc.Range( _
                                                                Start:=endNoteStoreLoc, _
                                                                End:=endNoteStoreLoc _
                                                                ), _
                                                Reference:="" _
                                                )
                            rng = _
                                oEndnote.Reference
                            AddBracedField4EndnoteRef(rng)

                        Case EndnoteRefMergeLoc.LeftOutside
                            ' Start+1 puts the new mark right after "[". Here the character after
                            ' the new mark is wrapped, mirroring the RightOutside case.
                            endNoteStoreLoc = _
                                Me.refCappedRng.Start + 1
                            oEndnote = _
                                sel.Endnotes.Add( _
                                                Range:=doc.Range( _
                                                                Start:=endNoteStoreLoc, _
                                                                End:=endNoteStoreLoc _
                                                                ), _
                                                Reference:="" _
                                                )
                            endNoteEndLoc = _
                                oEndnote.Reference.End
                            rng = _
                                 doc.Range( _
                                        Start:=endNoteEndLoc, _
                                        End:=endNoteEndLoc + 1 _
                                        )
                            AddBracedField4EndnoteRef(rng)

                        Case EndnoteRefMergeLoc.AfterCurENinENlist
                            ' Position curENrefEndInENlist is used with field codes shown, so the
                            ' codes are shown for the insert and hidden again before wrapping.
                            Me.refCappedRng.Fields.ToggleShowCodes()
                            endNoteStoreLoc = _
                                curENrefEndInENlist + 1
                            oEndnote = _
                                sel.Endnotes.Add( _
                                                Range:=doc.Range( _
                                                                Start:=endNoteStoreLoc, _
                                                                End:=endNoteStoreLoc _
                                                                ), _
                                                Reference:="" _
                                                )

                            rng = _
                              oEndnote.Reference
                            Me.refCappedRng.Fields.ToggleShowCodes()

                            AddBracedField4EndnoteRef(rng)

                        Case Else
                            ' An unhandled merge position returns Nothing, so callers must check
                            ' the result.
                            oEndnote = Nothing
                    End Select


                Else

                    ' A single reference gets a comma before the new mark goes in; the inside
                    ' positions are not handled and return Nothing.
                    Select Case refMergeLoc
                        Case EndnoteRefMergeLoc.RightOutside
                            ' Example: "[3]" at 50..53 becomes "[3,]". The comma lies inside
                            ' refCappedRng, so the range grows to 50..54 and End-1, offset 53, is
                            ' just before "]".
                            doc.Range( _
                                    Start:=Me.refCappedRng.Start + 2, _
                                    End:=Me.refCappedRng.Start + 2 _
                                    ).Text = ","

                            endNoteStoreLoc = _
                                Me.refCappedRng.End - 1
                            oEndnote = _
                                sel.Endnotes.Add( _
                                                Range:=doc.Range( _
                                                                Start:=endNoteStoreLoc, _
                                                                End:=endNoteStoreLoc _
                                                                ), _
                                                Reference:="" _
                                                )

                        Case EndnoteRefMergeLoc.LeftOutside
                            ' Example: "[3]" at 50 becomes "[,3]", and the mark inserted at 51
                            ' gives "[N,3]".
                            doc.Range( _
                                    Start:=Me.refCappedRng.Start + 1, _
                                    End:=Me.refCappedRng.Start + 1 _
                                    ).Text = ","

                            endNoteStoreLoc = _
                                Me.refCappedRng.Start + 1
                            oEndnote = _
                                sel.Endnotes.Add( _
                                                Range:=doc.Range( _
                                                                Start:=endNoteStoreLoc, _
                                                                End:=endNoteStoreLoc _
                                                                ), _
                                                Reference:="" _
                                                )


                        Case Else
                            oEndnote = Nothing

                    End Select

                End If


            ElseIf Me.addENfromENlist Then
                ' Outside any reference, a note from the endnote list goes right after the current
                ' list entry and gets its own brackets.
                endNoteStoreLoc = _
                   curENrefEndInENlist + 1
                oEndnote = _
                    sel.Endnotes.Add( _
                                    Range:=doc.Range( _
                                                    Start:=endNoteStoreLoc, _
                                                    End:=endNoteStoreLoc _
                                                    ), _
                                    Reference:="" _
                                    )
                AddCap4EndnoteRef(oEndnote)
            Else
                ' With auto-merge off, a new bracketed reference is added at the caret even when
                ' it sits inside an existing one.
                oEndnote = _
                    sel.Endnotes.Add( _
                                    Range:=sel.Range, _
                                    Reference:="" _
                                    )

                AddCap4EndnoteRef(oEndnote)

            End If



        Else

            oEndnote = _
                sel.Endnotes.Add( _
                                Range:=sel.Range, _
                                Reference:="" _
                                )

            AddCap4EndnoteRef(oEndnote)

        End If

        Return oEndnote

    End Function

#Region "FN"


    ''' <summary>
    ''' Inserts a footnote at the selection with the chosen numbering rule and style, with screen
    ''' updating off. A style label that GetFnNumberStyle does not recognise (-1) is passed as a
    ''' custom reference mark; a recognised one passes "" so Word numbers the note itself.
    ''' </summary>
    Private Sub InsertFootNote()

        wdObj.ScreenUpdating = False


        Dim oFootnote As Word.Footnote
        Dim numStyle As Integer = GetFnNumberStyle()

        With wdObj.Selection.FootnoteOptions
            .NumberingRule = GetFnNumberRule()

            If numStyle <> -1 Then
                .NumberStyle = GetFnNumberStyle()
            End If

        End With

        ' Word raises a COMException when a footnote cannot go at the selection. Screen updating
        ' is restored there before returning, because the normal path that restores it is skipped.
        Try
            oFootnote = wdObj.Selection.Footnotes.Add( _
                       Range:=wdObj.Selection.Range, _
                       Reference:=IIf(numStyle = -1, NumberStyle, "") _
                       )

        Catch ex As Runtime.InteropServices.COMException
            ShowMsgAddFootNoteInWrongPlace()
            wdObj.ScreenUpdating = True

            Return
        End Try

        ' This sequence depends on where Word leaves the selection after Footnotes.Add. It clears
        ' superscript on the one character two places left, steps back to the right, and removes
        ' the paragraph's bottom border.
        With wdObj.Selection
            .MoveLeft(Word.WdUnits.wdCharacter, 2)
            .MoveRight(Word.WdUnits.wdCharacter, 1, Word.WdMovementType.wdExtend)
            .Font.Superscript = False
            .Collapse(Word.WdCollapseDirection.wdCollapseEnd)
            .MoveRight(Word.WdUnits.wdCharacter, 1)
            .ParagraphFormat.Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
        End With

        UpdateFootnoteIndent()

        wdObj.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Applies the indent settings to the footnote separator and to every footnote paragraph. It
    ''' does nothing while the document has no footnotes.
    ''' </summary>
    Friend Sub UpdateFootnoteIndent()
        Dim doc As Word.Document = wdObj.ActiveDocument
        If doc.Footnotes.Count = 0 Then Return

        With doc.Footnotes.Separator.ParagraphFormat
            ' Both indents are either 0.85 cm or none; no other value can be chosen.
            If Me.FnSepIndent Then
                .FirstLineIndent = wdObj.CentimetersToPoints(0.85)
            Else
                .FirstLineIndent = wdObj.CentimetersToPoints(0)
            End If

            ' FnSBU picks the unit for FnSBV: 0 points, 1 lines, 2 inches, 3 cm and 4 mm. Example:
            ' FnSBU 3 with FnSBV 0.5 gives CentimetersToPoints(0.5), about 14.17 pt. Any other
            ' code falls back to 5 pt with SpaceBeforeAuto set.
            If FnSBU = 0 Then
                .SpaceBefore = FnSBV
            ElseIf FnSBU = 1 Then
                .SpaceBefore = wdObj.LinesToPoints(FnSBV)
                ' For lines the value is also set as LineUnitBefore so Word keeps it in line
                ' units.
                .LineUnitBefore = FnSBV
            ElseIf FnSBU = 2 Then
                .SpaceBefore = wdObj.InchesToPoints(FnSBV)
            ElseIf FnSBU = 3 Then
                .SpaceBefore = wdObj.CentimetersToPoints(FnSBV)
            ElseIf FnSBU = 4 Then
                .SpaceBefore = wdObj.MillimetersToPoints(FnSBV)
            Else
                .SpaceBefore = 5.0F
                .SpaceBeforeAuto = -1
            End If
        End With

        For Each fn As Word.Footnote In doc.Footnotes
            With fn.Range.ParagraphFormat
                If Me.FnIndent Then
                    .FirstLineIndent = wdObj.CentimetersToPoints(0.85)
                Else
                    .FirstLineIndent = wdObj.CentimetersToPoints(0)
                End If
            End With
        Next
        doc = Nothing
    End Sub



    ''' <summary>
    ''' Maps the NumberRule setting: 1 restarts each section and 2 each page. Every other value,
    ''' including 0, numbers continuously.
    ''' </summary>
    Private Function GetFnNumberRule() _
                    As Word.WdNumberingRule

        Select Case NumberRule
            Case 1
                Return Word.WdNumberingRule.wdRestartSection
            Case 2
                Return Word.WdNumberingRule.wdRestartPage
            Case Else
                Return Word.WdNumberingRule.wdRestartContinuous
        End Select

    End Function

    ''' <summary>
    ''' Matches the exact display label of the chosen style, so any other spelling falls to -1. The
    ''' circled-number label returns 18, and -1 tells InsertFootNote to use the label text itself as
    ''' the reference mark.
    ''' </summary>
    Private Function GetFnNumberStyle() As Int32

        Select Case Me.NumberStyle
            Case "①, ②, ③, ..."
                Return 18
            Case "1, 2, 3, ..."
                Return Word.WdNoteNumberStyle.wdNoteNumberStyleArabic
            Case "a, b, c, ..."
                Return Word.WdNoteNumberStyle.wdNoteNumberStyleLowercaseLetter
            Case "A, B, C, ..."
                Return Word.WdNoteNumberStyle.wdNoteNumberStyleUppercaseLetter
            Case "i, ii, iii, ..."
                Return Word.WdNoteNumberStyle.wdNoteNumberStyleLowercaseRoman
            Case "I, II, III, ..."
                Return Word.WdNoteNumberStyle.wdNoteNumberStyleUppercaseRoman
            Case Else
                Return -1
        End Select

    End Function

#End Region


    ''' <summary>
    ''' Word's Font.Superscript takes 0 for off and -1 for on; RefStyleNormal selects plain,
    ''' non-superscript references.
    ''' </summary>
    Private Sub SetOrUnsetFontSuperscript(ByRef rng As Word.Range)

        With rng
            If RefStyleNormal Then
                .Font.Superscript = 0
            Else
                .Font.Superscript = -1
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same rule as the Range overload, applied to a Selection.
    ''' </summary>
    Private Sub SetOrUnsetFontSuperscript(ByRef sel As Word.Selection)

        With sel
            If RefStyleNormal Then
                .Font.Superscript = 0
            Else
                .Font.Superscript = -1
            End If
        End With

    End Sub

#End Region

End Class
