' Handles the events of the floating toolbar's context menus and function menus, acting on Word
' through the shared wdObj application object. When a drop-down opens, the handler either enables
' or disables items by the registration flags Registered and RegWhileTryIt, or fills and checks
' the submenu on a short-lived worker thread that the UI thread joins before the menu shows. Most
' action clicks follow one order: mark the item with ClearAndCheckMenuItem, record it in the
' recently-used and frequently-used lists, register OleMessageFilter, act on the Word selection,
' hand focus back with ActivateWdObj2, and then revoke the filter. Other items forward to a form
' button through PerformClick or to ClickTsmiDropDownOwner, and the closing handlers save the
' settings to the MRU XML file.
Imports System.Threading
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "响应事件"

#Region "Mainly Event Handlers"

#Region "浮动工具条菜单"
    ''' <summary>
    ''' One handler serves both the recently-used and the frequently-used menus. It picks the worker
    ''' by comparing the opening item's DropDown with the DropDown of each known parent menu, and
    ''' the first match wins. An item whose DropDown matches none of them gets no work, and only the
    ''' flag toggling runs.
    ''' </summary>
    Private Sub tsmiRecentlyUsed_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRecentlyUsed.DropDownOpening, tsmiFrequentlyUsed.DropDownOpening
        Dim tsmiRec As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Turned off so that code on the worker threads can touch menu controls without the
        ' cross-thread check throwing. It is switched back on after the chosen worker has been
        ' joined.
        Control.CheckForIllegalCrossThreadCalls = False
        If tsmiRec.DropDown.Equals(tsmiMultiFigLayout.DropDown) Then '处理多图片父菜单
            ' Because of the Join, this handler runs the work in step with itself rather than
            ' alongside it, so the submenu is complete before the drop-down is drawn.
            Dim threadMultiFigLayout As New Thread(AddressOf AddTsmisMFLSI)
            ' With enVersion set, the worker thread's UI culture is en-US, so resource strings
            ' looked up on that thread come out in English and not in the machine's culture.
            If enVersion Then threadMultiFigLayout.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
            threadMultiFigLayout.Start()
            threadMultiFigLayout.Join() '等待线程结束
        ElseIf tsmiRec.DropDown.Equals(tsmiMakeSameDimension.DropDown) Then '处理保存图片尺寸父菜单
            Dim threadMakeSameDimension As New Thread(AddressOf PreCheckMFLSI4tsmiMakeSameDimension)
            If enVersion Then threadMakeSameDimension.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
            ' Start(sender) hands the opening menu item to the worker as its parameter. The
            ' multi-figure, fields and contents workers are started without one.
            threadMakeSameDimension.Start(sender)
            threadMakeSameDimension.Join() '等待线程结束
        ElseIf tsmiRec.DropDown.Equals(tsmiPara.DropDown) Then '处理段落父菜单
            Dim threadPara As New Thread(AddressOf AddTsmisChapParI)
            If enVersion Then threadPara.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
            threadPara.Start(sender)
            threadPara.Join() '等待线程结束
        ElseIf tsmiRec.DropDown.Equals(tsmiFig.DropDown) Then '处理图片父菜单
            Dim threadFig As New Thread(AddressOf AddTsmisChapFigI)
            If enVersion Then threadFig.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
            threadFig.Start(sender)
            threadFig.Join() '等待线程结束
        ElseIf tsmiRec.DropDown.Equals(tsmiFields.DropDown) Then '处理域父菜单
            Dim threadFields As New Thread(AddressOf AddTsmisFields)
            If enVersion Then threadFields.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
            threadFields.Start()
            threadFields.Join() '等待线程结束
        ElseIf tsmiRec.DropDown.Equals(tsmiContents.DropDown) Then '处理目录父菜单
            Dim threadContents As New Thread(AddressOf AddTsmisTOC)
            If enVersion Then threadContents.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
            threadContents.Start()
            threadContents.Join() '等待线程结束
        End If
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    Private Sub tsmiUpdate_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiUpdate.DropDownOpening
        ' An item is enabled when either Registered or RegWhileTryIt is True. For example,
        ' Registered False with RegWhileTryIt True gives enabled. Only when both flags are False
        ' is the item disabled, with the "active after registered" tooltip.
        If Not Registered AndAlso Not RegWhileTryIt Then
            tsmiCheckUpdate.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiCheckUpdate.Enabled = False
        Else
            ' The tooltip is cleared because this item has no normal tooltip to restore.
            tsmiCheckUpdate.ToolTipText = ""
            tsmiCheckUpdate.Enabled = True
        End If
    End Sub

    Private Sub tsmiChapSec_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiChapSec.DropDownOpening
        ' Uses the same gate as the update menu. The enabled branch must put back each item's own
        ' tooltip, because the disabled branch overwrote it.
        If Not Registered AndAlso Not RegWhileTryIt Then
            tsmiCopyChapSecUpward.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiCopyChapSecDownward.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiNavSelect.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiCopyChapSecUpward.Enabled = False
            tsmiCopyChapSecDownward.Enabled = False
            tsmiNavSelect.Enabled = False
        Else
            tsmiCopyChapSecUpward.ToolTipText = My.Resources.TadStrings.ttt4CopyChapSecUpward
            tsmiCopyChapSecDownward.ToolTipText = My.Resources.TadStrings.ttt4CopyChapSecDownward
            tsmiNavSelect.ToolTipText = My.Resources.TadStrings.ttt4NavSelect
            tsmiCopyChapSecUpward.Enabled = True
            tsmiCopyChapSecDownward.Enabled = True
            tsmiNavSelect.Enabled = True
        End If
    End Sub

    Private Sub tsmiPara_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPara.DropDownOpening
        ' The registration gate is applied before the paragraph pre-check runs, so the pre-check
        ' sees the Enabled states that were just set.
        If Not Registered AndAlso Not RegWhileTryIt Then
            tsmiSelectPara.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiSelectParaAndSign.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiSelectParaSimilarStyle.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiCopyPara.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiCopyParaAndSign.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiSelectPara.Enabled = False
            tsmiSelectParaAndSign.Enabled = False
            tsmiSelectParaSimilarStyle.Enabled = False
            tsmiCopyPara.Enabled = False
            tsmiCopyParaAndSign.Enabled = False
        Else
            tsmiSelectPara.ToolTipText = My.Resources.TadStrings.ttt4SelectPara
            tsmiSelectParaAndSign.ToolTipText = My.Resources.TadStrings.ttt4SelectParaAndSign
            tsmiSelectParaSimilarStyle.ToolTipText = My.Resources.TadStrings.ttt4SelectParaSimilarStyle
            tsmiCopyPara.ToolTipText = My.Resources.TadStrings.ttt4CopyPara
            tsmiCopyParaAndSign.ToolTipText = My.Resources.TadStrings.ttt4CopyParaAndSign
            tsmiSelectPara.Enabled = True
            tsmiSelectParaAndSign.Enabled = True
            tsmiSelectParaSimilarStyle.Enabled = True
            tsmiCopyPara.Enabled = True
            tsmiCopyParaAndSign.Enabled = True
        End If
        ' Runs PreCheckPara4tsmiPara on a joined worker thread, with the same cross-thread toggle
        ' and culture setup as the shared recent/frequent handler.
        Control.CheckForIllegalCrossThreadCalls = False
        Dim threadPara As New Thread(AddressOf PreCheckPara4tsmiPara)
        If enVersion Then threadPara.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        threadPara.Start()
        threadPara.Join() '等待线程结束
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    Private Sub tsmiFig_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFig.DropDownOpening
        ' The figure submenu gets no registration gate. It only runs PreCheckRng4tsmiFig on a
        ' joined worker before it opens.
        Control.CheckForIllegalCrossThreadCalls = False
        Dim threadFig As New Thread(AddressOf PreCheckRng4tsmiFig)
        If enVersion Then threadFig.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        threadFig.Start()
        threadFig.Join() '等待线程结束
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    ''' <summary>
    ''' Selects the paragraph at the cursor without its paragraph mark. For a paragraph "abc¶",
    ''' selecting its range covers 4 characters, and the extended MoveLeft then pulls the end back
    ''' by one so that "abc" is left selected. Screen updating is off so the in-between selection is
    ''' not drawn.
    ''' </summary>
    Private Sub tsmiSelectPara_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSelectPara.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' Register and Revoke are paired around every Word call in these handlers, and both stay
        ' outside the Try so that Revoke is reached even when Word throws.
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        ' Any exception from Word is swallowed. Focus hand-back and screen updating still run
        ' afterwards, and the user is told nothing.
        Try
            With wdObj.Selection
                .Paragraphs.Item(1).Range.Select()
                .MoveLeft(Unit:=Word.WdUnits.wdCharacter, Count:=1, Extend:=Word.WdMovementType.wdExtend)
            End With
        Catch ex As Exception

        End Try
        ActivateWdObj2(wdObj)
        wdObj.ScreenUpdating = True
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Same as selecting the paragraph, but the paragraph mark stays in the selection, so the
    ''' paragraph's formatting is selected with it.
    ''' </summary>
    Private Sub tsmiSelectParaAndSign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSelectParaAndSign.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        Try
            With wdObj.Selection
                .Paragraphs.Item(1).Range.Select()
            End With
        Catch ex As Exception

        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiSelectParaSimilarStyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSelectParaSimilarStyle.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        Try
            ' Asks Word, through Application.Run, to run the command named SelectSimilarFormatting
            ' on the current selection. A failure is swallowed like the others.
            wdObj.Run("SelectSimilarFormatting")
        Catch ex As Exception

        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiCopyPara_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCopyPara.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        Dim curRange As Word.Range
        Try
            With wdObj.Selection
                ' Only the first paragraph touched by the selection is used, even when the
                ' selection spans several paragraphs.
                curRange = .Paragraphs.Item(1).Range
                ' Drops the trailing paragraph mark before copying, so only the paragraph text
                ' reaches the clipboard.
                curRange.MoveEnd(Unit:=Word.WdUnits.wdCharacter, Count:=-1)
                curRange.Copy()
            End With
        Catch ex As Exception

        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiCopyParaAndSign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCopyParaAndSign.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        Try
            With wdObj.Selection
                ' Copies the whole first paragraph including its mark, so a paste carries that
                ' paragraph's formatting along with the text.
                .Paragraphs.Item(1).Range.Copy()
            End With
        Catch ex As Exception

        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiTopLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiTopLine.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        ' Acts as a toggle: the top border is removed if the current paragraph has one, and added
        ' otherwise.
        If IsCurParaTopLined() Then
            RemoveParaTopLine()
        Else
            AddParaTopLine()
        End If
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiBottomLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiBottomLine.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        ' The same toggle as the top line, applied to the paragraph's bottom border.
        If IsCurParaBottomLined() Then
            RemoveParaBottomLine()
        Else
            AddParaBottomLine()
        End If
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiPasteAndAdjust_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPasteAndAdjust.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        ' Works on the clipboard and the current Word selection inside PasteAndAdjustFigSize. This
        ' handler only wraps it with the message filter and the focus hand-back.
        PasteAndAdjustFigSize()
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiAdjustHeight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAdjustHeight.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        ' Passes the live selection range, so the height change applies to whatever is selected at
        ' the moment of the click.
        AdjustFigHeight(wdObj.Selection.Range)
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiAdjustWidth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAdjustWidth.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        AdjustFigWidth(wdObj.Selection.Range)
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiAdjustSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAdjustSize.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        AdjustFigSize(wdObj.Selection.Range)
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "功能菜单"
    ''' <summary>
    ''' One handler serves four parent items. A click on a parent that owns a drop-down goes to
    ''' ClickTsmiDropDownOwner rather than running an action.
    ''' </summary>
    Private Sub tsmiEditChapSec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiChapSec.Click, tsmiFig.Click, tsmiRefs.Click, tsmiContents.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub tsmiChapNumStyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiChapNumStyle.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub tsmiPara_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPara.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub tsmiFields_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFields.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub tsmiMultiFigLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMultiFigLayout.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub tsmiTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiTemplate.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub tsmiQuickCap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiQuickCap.Click
        ' Reuses the matching form button's Click through PerformClick, so the menu item and the
        ' button run the same code. Unlike the selection actions, these forwarders do not update
        ' the recently-used or frequently-used lists.
        ClearAndCheckMenuItem(sender)
        btnQuickCaption.PerformClick()
    End Sub

    Private Sub tsmiFigCap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFigCap.Click
        ClearAndCheckMenuItem(sender)
        btnFigCaption.PerformClick()
    End Sub

    Private Sub tsmiTabCap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiTabCap.Click
        ClearAndCheckMenuItem(sender)
        btnTabCaption.PerformClick()
    End Sub

    Private Sub tsmiEquCap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiEquCap.Click
        ClearAndCheckMenuItem(sender)
        btnEquCaption.PerformClick()
    End Sub

    Private Sub tsmiRecordRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRecordRef.Click
        ClearAndCheckMenuItem(sender)
        btnRecordRef.PerformClick()
    End Sub

    Private Sub tsmiInsertRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiInsertRef.Click
        ClearAndCheckMenuItem(sender)
        btnInsertRef.PerformClick()
    End Sub

    Private Sub tsmiEditRefs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiEditRefs.Click
        ClearAndCheckMenuItem(sender)
        btnEditRefs.PerformClick()
    End Sub

    Private Sub tsmiInsertFootNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiInsertFootNote.Click
        ClearAndCheckMenuItem(sender)
        btnInsertFootNote.PerformClick()
    End Sub
    Private Sub tsmiRecordLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRecordLoc.Click
        ClearAndCheckMenuItem(sender)
        btnRecordLoc.PerformClick()
    End Sub

    Private Sub tsmiPagePortrait_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPagePortrait.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' The page-orientation inserts are wrapped by the message filter but do not call
        ' ActivateWdObj2 afterwards.
        OleMessageFilter.Register()
        InsertPagePortrait()
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiPageLandscape_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPageLandscape.Click
        ClearAndCheckMenuItem(sender)
        '''''''''''''''最近使用和常用菜单项处理'''''''''''''''''
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        OleMessageFilter.Register()
        InsertPageLandscape()
        OleMessageFilter.Revoke()
    End Sub

    Private Sub tsmiMainFuncs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMainFuncs2.Click, tsmiMainFuncs.Click, tsmiMainFuncs1.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub tsmiMakeSameDimension_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMakeSameDimension.Click
        ClickTsmiDropDownOwner(sender)
    End Sub


#End Region

    ''' <summary>
    ''' Reads the current section's orientation from the check marks on the first two drop-down
    ''' items and asks for confirmation before forwarding the click. For example, if Portrait is
    ''' checked, isLandscape4CurSec becomes False and ShowMsgConfirmPageOrientation(False) decides.
    ''' If neither item is checked, nothing happens.
    ''' </summary>
    Private Sub tsmiPageOrientation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPageOrientation.Click
        Dim tsmiPageOri As System.Windows.Forms.ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim tf4CurSec, isLandscape4CurSec As Boolean
        ' tf4CurSec starts True and is cleared only when neither item is checked. That is the case
        ' that skips the confirmation entirely.
        tf4CurSec = True
        isLandscape4CurSec = True
        ' Depends on the item order: index 0 must be the landscape item and index 1 the portrait
        ' item. Reordering the drop-down would swap the meaning of the checks.
        Dim tsmiIsLandsape As ToolStripMenuItem = CType(tsmiPageOri.DropDownItems(0), ToolStripMenuItem)
        Dim tsmiIsPortrait As ToolStripMenuItem = CType(tsmiPageOri.DropDownItems(1), ToolStripMenuItem)
        If tsmiIsLandsape.Checked Then
            isLandscape4CurSec = True
        ElseIf tsmiIsPortrait.Checked Then
            isLandscape4CurSec = False
        Else
            tf4CurSec = False
        End If

        '''''''''''''更改页面方向'''''''''''''
        If tf4CurSec = True AndAlso ShowMsgConfirmPageOrientation(isLandscape4CurSec) Then
            ClickTsmiDropDownOwner(sender)
        End If

    End Sub

    Private Sub tsmiUpdateLayouts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiUpdateLayouts.Click
        ' Returns early when Word has no open document, because ActiveDocument is needed below.
        If wdObj.Documents.Count = 0 Then Exit Sub
        Dim rMsgTitle, rMsgText As String
        Dim prgsMax As Integer      '进度条最大值
        ' Uses a fixed progress maximum of 10. The regulate command instead derives its maximum
        ' from the selected paragraphs.
        prgsMax = 10
        If enVersion Then
            prgsForm = New ProgressForm("Thesis Template Layouts Update", "Updating layouts ...", prgsMax, True)
        Else
            prgsForm = New ProgressForm("更新论文模板格式", "格式更新中...", prgsMax, True)
        End If
        prgsForm.TopMost = True
        prgsForm.Show()
        Try
            ' The Pre, Update and Post steps run in this order. If any of them throws, the
            ' exception message replaces the completion text, and screen updating is switched back
            ' on in case a step left it off.
            UpdateDocLayoutsPre()
            UpdateDocLayouts(wdObj.ActiveDocument)
            UpdateDocLayoutsPost()
            rMsgText = My.Resources.TadStrings.msgUpdateDocLayoutsComplete
            rMsgTitle = My.Resources.TadStrings.msgInfo
        Catch ex As Exception
            rMsgText = ex.Message
            rMsgTitle = My.Resources.TadStrings.msgException
            wdObj.ScreenUpdating = True
        End Try

        ' The progress form is closed and disposed before the message box in both outcomes, so it
        ' never covers the result. The Information icon is used even for an exception.
        prgsForm.Close()
        DisposeFormAndEmptySpace(prgsForm)
        Activate()
        MessageBox.Show(rMsgText, rMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ActivateWdObj(wdObj)
    End Sub

    Private Sub tsmiRegulateLayouts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRegulateLayouts.Click
        If wdObj.Documents.Count = 0 Then Exit Sub

        ' CountLeft works as a run allowance. At zero the command is refused with a message.
        ' Otherwise it is decremented before any work starts, so a run that later throws still
        ' uses one; for example, 3 becomes 2. The final value is saved to the XML file when the
        ' form closes.
        If CountLeft = 0 Then
            MessageBox.Show(My.Resources.TadStrings.msgCountNeedsCharging, My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            CountLeft -= 1
        End If

        Dim rMsgTitle As String
        Dim prgsMax As Integer      '进度条最大值
        Dim rMsgText As String
        ' The paragraphs of the selection are captured before the layout update runs. The same
        ' collection then sets the progress maximum through UL_GetPrgsMax and is handed to the
        ' paragraph regulation step.
        Dim curParas As Word.Paragraphs = wdObj.Selection.Range.Paragraphs
        prgsMax = UL_GetPrgsMax(curParas)
        If enVersion Then
            prgsForm = New ProgressForm("Thesis Template Layouts Regulation", "Regulating layouts ...", prgsMax, False)
        Else
            prgsForm = New ProgressForm("规范论文模板格式", "格式规范中...", prgsMax, False)
        End If
        prgsForm.TopMost = True
        prgsForm.Show()

        Try
            UpdateDocLayoutsPre()
            UpdateDocLayouts(wdObj.ActiveDocument)
            UpdateDocLayoutsPost()

            ' After the template layouts are updated, paragraph regulation follows one of two
            ' paths, chosen by IsDocScientific.
            If IsDocScientific() Then
                UpdateDocParasScience(wdObj.ActiveDocument, curParas)
            Else
                UpdateDocParasLiterature(wdObj.ActiveDocument, curParas)
            End If

            rMsgText = My.Resources.TadStrings.msgRegulateDocLayoutsComplete
            rMsgTitle = My.Resources.TadStrings.msgInfo
        Catch ex As Exception
            rMsgText = ex.Message
            rMsgTitle = My.Resources.TadStrings.msgException
            wdObj.ScreenUpdating = True
        End Try


        prgsForm.Close()
        DisposeFormAndEmptySpace(prgsForm)
        Activate()
        MessageBox.Show(rMsgText, rMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ActivateWdObj(wdObj)
    End Sub


    ''''''''''''''''关闭'''''''''''''''
    Private Sub tsmiClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiClose.Click
        ' Hides the function context menu and returns focus to Word without running any command.
        cmsFunctions.Hide()
        ActivateWdObj2(wdObj)
    End Sub
#End Region

    Private Sub tsmiRecentlyUsed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRecentlyUsed.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub tsmiFrequentlyUsed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFrequentlyUsed.Click
        ClickTsmiDropDownOwner(sender)
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Hooks and hot keys are unregistered first. If the reference editor is open, clicking
        ' btnEditRefs again closes it and refEditing is cleared.
        UnregHooksAndHotKeys()
        If refEditing Then '如果对话框已打开，退出时关闭，否则重新打开Word会出现隐含问题
            btnEditRefs.PerformClick()
            refEditing = False
        End If
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs only when onLine is True. A registered copy calls the purchase decrement and a
        ' trial copy calls the trial decrement, both with the SerialNumber element from the MRU
        ' XML. Misc is written as "1" only when the call returns True.
        If Registered AndAlso onLine Then  '注册且允许在线验证的情况下，需要修改
            If DecrOnlineCnt4Purch(mruObj.mruXElem.Element("SerialNumber").Value) Then
                UpdateMruXmlFileMisc("1")
            End If
        ElseIf TryIt AndAlso onLine Then    '如果试用的，则自动在线限定次数验证，每允许打开一次则次数减一
            If DecrOnlineCnt4Trial(mruObj.mruXElem.Element("SerialNumber").Value) Then
                UpdateMruXmlFileMisc("1")
            End If
        End If

        ' Saves toolbar visibility, the remaining run count, and the reference-format and
        ' navigation-select options. It reads the form's current fields, so their values at close
        ' time are what gets persisted.
        UpdateMruXmlFile() '写入到xml配置文件中，保存工具栏中工具按钮是否显示
        UpdateMruXmlFileCountLeft(CountLeft)   '将最终的助手版本次数更新到xml文件中
        UpdateMruXmlFileRefFormatSimplified(RefFormatSimplified) '将最终的标记参考文献格式选项更新到xml文件中
        UpdateMruXmlFileNavSelectOn(NavSelectOn) '将最终的导航选择文本选项更新到xml文件中

        ' The application mutex is disposed before RunUpdater. The updater runs only when
        ' updateAfterClose is set, and it is the last step.
        DisposeAppMutex()
        If updateAfterClose Then RunUpdater() '在关闭主窗体后再运行Updater
    End Sub


    Private Sub MainForm_TadPopUpDrawer(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.TadPopUpDrawer
        ' Shows the drawer at the mouse coordinates from the event and then records that it is
        ' open in isDrawerPopUp.
        PopUpDrawerAtCursor(New Point(e.X, e.Y))
        isDrawerPopUp = True
    End Sub

    Private Sub MainForm_TadPopUpFuncMenu(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.TadPopUpFuncMenu
        Dim tp As Point
        ' The menu is shifted 100 pixels left in both cases, and higher when the recently-used
        ' list has items and isTsmiMainFuncUsed is False. For a cursor at (500, 400), that gives
        ' (400, 321); otherwise it gives (400, 388).
        If tsmiRecentlyUsed.HasDropDownItems AndAlso Not isTsmiMainFuncUsed Then
            tp = New Point(e.X - 100, e.Y - 79)
        Else
            tp = New Point(e.X - 100, e.Y - 12)
        End If

        PopUpFuncMenuAtCursor(tp)
    End Sub

#End Region

End Class
