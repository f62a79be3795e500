' Menu handlers of MainForm that act on the running Word instance wdObj: they lock and unlock
' fields, pass caption labels to AppendSeqFields4CaptionLabels, save and open templates, select or
' duplicate the current chapter/section range, and prepare drop-down menus. Every Click handler
' keeps one order: ClearAndCheckMenuItem and the two recently/frequently-used updaters, then
' OleMessageFilter.Register, then the Word work, then ActivateWdObj2(wdObj) and
' OleMessageFilter.Revoke, and each early exit repeats that closing pair. The DropDownOpening
' handlers gate items on Registered and RegWhileTryIt and run pre-check routines on a worker
' thread that the UI thread joins at once. Option Strict Off lets Integer counts serve directly as
' If conditions.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Globalization
Imports System.Math
Imports System.IO
Imports System.Management
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports Microsoft.Vbe.Interop
Imports ThesesAssistDrawer_Word.MainForm.XmlTreeNodeCollection

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

#End Region

#Region " Windows Form Designer generated code "

#End Region

#Region "Template-Related: 套用模板"

    ''' <summary>
    ''' Runs the Word macro SelectSimilarFormatting through wdObj.Run first, then unlocks whatever
    ''' fields the resulting selection holds, so the macro must finish before Fields.Locked is
    ''' touched.
    ''' </summary>
    Private Sub tsmiCapNumUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCapNumUnlock.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        Try
            wdObj.Run("SelectSimilarFormatting")
        Catch ex As Exception
            MessageBox.Show(My.Resources.TadStrings.msgRunMacroSelectSimilarFormattingFailed, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ActivateWdObj2(wdObj)
            OleMessageFilter.Revoke()
            Exit Sub
        End Try

        With wdObj.Selection
            ' A count of 0 skips the assignment, and any nonzero count unlocks all fields of the
            ' selection in one assignment.
            If .Fields.Count Then .Fields.Locked = False
        End With

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Locks the selection's fields, or after a Yes answer every field of the document. The count
    ''' is read before locking and placed in front of msgFieldsLock, e.g. 3 fields give "3" followed
    ''' by the resource text.
    ''' </summary>
    Private Sub tsmiFieldsLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFieldsLock.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        Dim iCount As Integer
        With wdObj.Selection
            iCount = .Fields.Count
            If iCount Then
                .Fields.Locked = True
                ' Activate() brings MainForm to the foreground before the message box is shown.
                Activate()
                MessageBox.Show(iCount.ToString & My.Resources.TadStrings.msgFieldsLock, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf MessageBox.Show(My.Resources.TadStrings.msgNoFieldsInSel4Lock, My.Resources.TadStrings.msgPrompt, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                ' The count is re-read for the whole document, so e.g. 0 fields in the selection
                ' and 12 in the document report "12".
                iCount = .Document.Fields.Count
                .Document.Fields.Locked = True
                Activate()
                MessageBox.Show(iCount.ToString & My.Resources.TadStrings.msgFieldsLock, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End With

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Mirrors the lock handler with Locked = False and the unlock resource strings, with the same
    ''' selection-first, document-on-Yes fallback.
    ''' </summary>
    Private Sub tsmiFieldsUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFieldsUnlock.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        Dim iCount As Integer
        With wdObj.Selection
            iCount = .Fields.Count
            If iCount Then
                .Fields.Locked = False
                Activate()
                MessageBox.Show(iCount.ToString & My.Resources.TadStrings.msgFieldsUnlock, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf MessageBox.Show(My.Resources.TadStrings.msgNoFieldsInSel4Unlock, My.Resources.TadStrings.msgPrompt, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                iCount = .Document.Fields.Count
                .Document.Fields.Locked = False
                Activate()
                MessageBox.Show(iCount.ToString & My.Resources.TadStrings.msgFieldsUnlock, My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End With

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiFieldsHeading_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFieldsHeading.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        ' Screen updating is off only around the edit, so Word does not redraw for each change,
        ' and it is switched back on right after.
        wdObj.ScreenUpdating = False
        ' Labels for normal text; the appendix handler differs only in using
        ' GetCaptionLbls4Appendix.
        Dim arrCaptionLabels As String() = GetCaptionLbls4NormalText()
        AppendSeqFields4CaptionLabels(wdObj.Selection.Range, arrCaptionLabels)
        wdObj.ScreenUpdating = True

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Same steps as the heading handler, with the appendix label list.
    ''' </summary>
    Private Sub tsmiFieldsAppendixHead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFieldsAppendixHead.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        wdObj.ScreenUpdating = False
        Dim arrCaptionLabels As String() = GetCaptionLbls4Appendix()
        AppendSeqFields4CaptionLabels(wdObj.Selection.Range, arrCaptionLabels)
        wdObj.ScreenUpdating = True

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiSaveTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSaveTemplate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        Dim ext As String, docName As String
        ' Both the save and open dialogs start in the Templates folder under curDir.
        Dim strTemplatesPath As String = curDir & "\Templates\"
        docName = wdObj.ActiveDocument.Name
        With SaveFileDialog1
            ' The suggested name reuses the active document's base name, e.g. "Thesis.docx"
            ' becomes "Thesis.dotx".
            .FileName = System.IO.Path.GetFileNameWithoutExtension(docName) & ".dotx"
            ' IIf evaluates both branches and returns Object, hence the CType. enVersion picks the
            ' English or Chinese caption and filter text.
            .Title = CType(IIf(enVersion, "Save Template", "保存模板"), String)
            .InitialDirectory = strTemplatesPath
            .AddExtension = True
            If enVersion Then
                .Filter = "Word Template(*.dotx)|*.dotx|Word 97-2003 Template(*.dot)|*.dot|Word Macro-Enabled Template(*.dotm)|*.dotm"
            Else
                .Filter = "Word 模板(*.dotx)|*.dotx|Word 97-2003 模板(*.dot)|*.dot|启用宏的 Word 模板(*.dotm)|*.dotm"
            End If
            ' FilterIndex 1 preselects the .dotx entry. With AddExtension, a name typed without an
            ' extension gets the extension of the selected filter.
            .FilterIndex = 1
            ' OverwritePrompt makes the dialog confirm replacing an existing file, so SaveAs2 runs
            ' without a further check.
            .OverwritePrompt = True

            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' An extension other than the three listed falls through the Select Case, so no
                ' file is written and no message is shown.
                ext = System.IO.Path.GetExtension(.FileName)
                Try
                    ' The save format follows the chosen file's extension, in any case. Each case
                    ' matches one filter entry.
                    Select Case ext.ToLower()
                        Case ".dotx"
                            wdObj.ActiveDocument.SaveAs2(.FileName, Word.WdSaveFormat.wdFormatXMLTemplate)
                        Case ".dot"
                            wdObj.ActiveDocument.SaveAs2(.FileName, Word.WdSaveFormat.wdFormatTemplate)
                        Case ".dotm"
                            'WdFormatXMLTemplateMacroEnabled 15  XML、支持启用内容的模板 (.dotm)
                            wdObj.ActiveDocument.SaveAs2(.FileName, Word.WdSaveFormat.wdFormatXMLTemplateMacroEnabled)
                    End Select
                Catch ex As Exception
                    ' Errors from SaveAs2 are shown with the exception's own text, and the active
                    ' document stays open as before.
                    MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End With

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Documents.Open on a template file opens that template itself for editing, not a new document
    ''' based on it.
    ''' </summary>
    Private Sub tsmiOpenTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiOpenTemplate.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        Dim docName As String
        Dim strTemplatesPath As String = curDir & "\Templates\"
        docName = wdObj.ActiveDocument.Name
        With OpenFileDialog1
            ' The FileName is cleared so the dialog does not preselect an earlier choice. With
            ' Multiselect off, FileName holds the single chosen file.
            .FileName = ""
            .Title = CType(IIf(enVersion, "Open Template", "打开模板"), String)
            .InitialDirectory = strTemplatesPath
            .Multiselect = False
            .AddExtension = True
            If enVersion Then
                .Filter = "Word Template(*.dotx)|*.dotx|Word 97-2003 Template(*.dot)|*.dot|Word Macro-Enabled Template(*.dotm)|*.dotm"
            Else
                .Filter = "Word 模板(*.dotx)|*.dotx|Word 97-2003 模板(*.dot)|*.dot|启用宏的 Word 模板(*.dotm)|*.dotm"
            End If

            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                wdObj.Documents.Open(.FileName)
            End If
        End With

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

#End Region

#Region "Chapter/Section-Related"

    ''' <summary>
    ''' Selects the current chapter/section range. A Nothing from GetCurChapSecRng means there is
    ''' nothing to act on, and the handler leaves quietly.
    ''' </summary>
    Private Sub tsmiSelectChapSec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSelectChapSec.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        Dim wdCurChapSecRng As Word.Range = GetCurChapSecRng()
        If IsNothing(wdCurChapSecRng) Then
            ActivateWdObj2(wdObj)
            OleMessageFilter.Revoke()
            Exit Sub
        End If

        ' A new range is built on ActiveDocument from the same Start and End offsets and then
        ' selected, so the selection covers exactly that span.
        wdObj.ActiveDocument.Range(wdCurChapSecRng.Start, wdCurChapSecRng.End).Select()

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Duplicates the current chapter/section and inserts the copy right after the original,
    ''' leaving the caret at the start of the copy.
    ''' </summary>
    Private Sub tsmiCopyChapSecUpward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCopyChapSecUpward.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        Dim aBm As Bookmark, strBookmarkName As String
        Dim stcBookmark As New System.Collections.Generic.List(Of String)
        Dim StartPos As Integer
        Dim wdCurChapSecRng As Word.Range = GetCurChapSecRng()
        If IsNothing(wdCurChapSecRng) Then
            ActivateWdObj2(wdObj)
            OleMessageFilter.Revoke()
            Exit Sub
        End If

        ' Collapses the selection to the end of the range, which is the paste point.
        wdObj.ActiveDocument.Range(wdCurChapSecRng.End, wdCurChapSecRng.End).Select()

        With wdObj.Selection
            ' ShowHidden is on so hidden bookmarks are also listed. Names starting with "_Toc" are
            ' skipped, and the rest are recorded so they can be placed again at the selection
            ' after the paste.
            .Bookmarks.ShowHidden = True
            For Each aBm In .Bookmarks
                strBookmarkName = aBm.Name
                If Not strBookmarkName.StartsWith("_Toc") Then
                    stcBookmark.Add(strBookmarkName)
                End If
            Next
            .Bookmarks.ShowHidden = False

            ' Copy comes before RenewBmInRng, so the clipboard holds the range as it was before
            ' that call.
            wdCurChapSecRng.Copy()
            RenewBmInRng(wdCurChapSecRng)
            ' StartPos keeps the point where the copy begins, because after Paste the selection
            ' lies at the end of the pasted text.
            StartPos = .Start
            .Paste()
            For Each strBookmarkName In stcBookmark
                ' Bookmarks.Add with an existing name moves that bookmark, so each recorded
                ' bookmark ends at the post-paste selection.
                .Bookmarks.Add(strBookmarkName)
            Next

            With wdObj.ActiveDocument
                ' The caret returns to the start of the copy. Fields.Update then refreshes every
                ' field in the document's main text, so results reflect the added copy.
                .Range(StartPos, StartPos).Select()
                .Fields.Update()
            End With
        End With

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Same steps as the upward copy, but the paste point is the range's start. The copy goes
    ''' before the original, and the original shifts down by the copy's length.
    ''' </summary>
    Private Sub tsmiCopyChapSecDownward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCopyChapSecDownward.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        Dim aBm As Bookmark, strBookmarkName As String
        Dim stcBookmark As New System.Collections.Generic.List(Of String)
        Dim StartPos As Integer
        Dim wdCurChapSecRng As Word.Range = GetCurChapSecRng()
        If IsNothing(wdCurChapSecRng) Then
            ActivateWdObj2(wdObj)
            OleMessageFilter.Revoke()
            Exit Sub
        End If

        wdObj.ActiveDocument.Range(wdCurChapSecRng.Start, wdCurChapSecRng.Start).Select()

        With wdObj.Selection
            .Bookmarks.ShowHidden = True
            For Each aBm In .Bookmarks
                strBookmarkName = aBm.Name
                If Not strBookmarkName.StartsWith("_Toc") Then
                    stcBookmark.Add(strBookmarkName)
                End If
            Next
            .Bookmarks.ShowHidden = False

            wdCurChapSecRng.Copy()
            RenewBmInRng(wdCurChapSecRng)
            ' StartPos equals the original range's old start, so the final caret sits at the start
            ' of the inserted copy, which now precedes the original.
            StartPos = .Start
            .Paste()
            For Each strBookmarkName In stcBookmark
                .Bookmarks.Add(strBookmarkName)
            Next

            With wdObj.ActiveDocument
                .Range(StartPos, StartPos).Select()
                .Fields.Update()
            End With
        End With

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

#End Region

#Region "Tool-Related"

    ''' <summary>
    ''' Without Registered or RegWhileTryIt, both items are disabled with an explanatory tooltip and
    ''' no pre-check runs.
    ''' </summary>
    Private Sub tsmiMultiFigLayout_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMultiFigLayout.DropDownOpening
        If Not Registered AndAlso Not RegWhileTryIt Then
            tsmiShareFigCap.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiSeparateFigCap.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiShareFigCap.Enabled = False
            tsmiSeparateFigCap.Enabled = False
            Exit Sub
        End If

        ' CheckForIllegalCrossThreadCalls is a shared flag covering every control. It is off only
        ' while the worker runs, so the worker may touch menu items without the cross-thread
        ' exception, and it is restored after Join.
        Control.CheckForIllegalCrossThreadCalls = False
        Dim newThread1 As New Thread(AddressOf PreCheckMFLSI4tsmiMultiFigLayout)
        If enVersion Then
            ' With enVersion the worker's UI culture is en-US, so resource lookups inside it
            ' return English strings. Otherwise the thread keeps its default culture.
            newThread1.CurrentUICulture = New CultureInfo("en-US")
        End If
        newThread1.Start()
        ' Join blocks the UI thread until the pre-check ends, so the drop-down opens in its final
        ' state.
        newThread1.Join()
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    ''' <summary>
    ''' Shared by three layout menus. It sets tsmiUpdateLayouts' enabled state and tooltip from the
    ''' registration flags each time one of them opens.
    ''' </summary>
    Private Sub tsmiThesesLayout_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiThesesLayout.DropDownOpening, tsmiThesesLayout2.DropDownOpening, tsmiThesesLayout1.DropDownOpening
        If Not Registered AndAlso Not RegWhileTryIt Then
            tsmiUpdateLayouts.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiUpdateLayouts.Enabled = False
        Else
            tsmiUpdateLayouts.ToolTipText = My.Resources.TadStrings.ttt4UpdateLayouts
            tsmiUpdateLayouts.Enabled = True
        End If
        If IsDocScientific() Then
            ' IsDocScientific picks the science/engineering or humanities prefix. CountLeft is
            ' appended through CInt, which rounds a fractional value to the nearest even integer,
            ' e.g. 2.5 gives 2.
            tsmiRegulateLayouts.ToolTipText = "适用于理工类毕业论文，" & vbCrLf & My.Resources.TadStrings.ttt4RegulateLayouts & CInt(CountLeft).ToString
        Else
            tsmiRegulateLayouts.ToolTipText = "适用于文史类毕业论文，" & vbCrLf & My.Resources.TadStrings.ttt4RegulateLayouts & CInt(CountLeft).ToString
        End If
    End Sub

    Private Sub tsmiMakeSameDimension_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMakeSameDimension.DropDownOpening
        Control.CheckForIllegalCrossThreadCalls = False
        Dim newThread1 As New Thread(AddressOf PreCheckMFLSI4tsmiMakeSameDimension)
        If enVersion Then
            newThread1.CurrentUICulture = New CultureInfo("en-US")
        End If
        ' Start(sender) uses the parameterized start, so PreCheckMFLSI4tsmiMakeSameDimension
        ' receives the menu item that raised the event.
        newThread1.Start(sender)
        newThread1.Join()
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    ''' <summary>
    ''' Same worker-thread pattern, with no argument passed to PreCheck4tsmiFields.
    ''' </summary>
    Private Sub tsmiFields_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiFields.DropDownOpening
        Control.CheckForIllegalCrossThreadCalls = False
        Dim newThread1 As New Thread(AddressOf PreCheck4tsmiFields)
        If enVersion Then
            newThread1.CurrentUICulture = New CultureInfo("en-US")
        End If
        newThread1.Start()
        newThread1.Join()
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

#End Region

End Class
