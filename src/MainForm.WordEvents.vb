' Handles Word application events and several form buttons, and keeps form-level state about the
' Word selection in step with them. State such as prevRng, recordedLoc, curLoc and a set of
' insertion flags is shared across these handlers. Each selection change in Word first runs the
' automatic picture sizing and caption logic against prevRng, then records the new selection as
' prevRng, and may then finish a pending automatic cross-reference. Button handlers check that
' Word still has a document and bracket their Word calls with OleMessageFilter Register and
' Revoke. Helpers resize inline pictures from PicSize and find the paragraph's bookmarks whose
' names start with "_Tad".
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub DelEndnoteSeparators()
        ' Puts the window into normal view and opens the endnote pane, then works through the
        ' separator and continuation separator panes in turn, and finally goes back to print view.
        With wdObj
            ' Without a special pane split off, the view type is set on the active pane; otherwise
            ' it is set on the window view.
            If .ActiveWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneNone Then
                .ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdNormalView
            Else
                .ActiveWindow.View.Type = Word.WdViewType.wdNormalView
            End If
            ' Print, web and preview views reach endnotes through SeekView; the other views open
            ' them as a split pane.
            If .ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView _
                Or .ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdWebView _
                Or .ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdPrintPreview Then
                .ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekEndnotes
            Else
                .ActiveWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneEndnotes
            End If

            '删除尾注分隔符
            .ActiveWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneEndnoteSeparator
            ' The deletes run only when the pane's first character has code 3, so a separator that
            ' is already gone is not deleted again.
            If AscW(.Selection.Text) = 3 Then
                ' Two single-character deletes. The exact 4-point line spacing below then keeps
                ' whatever paragraph is left in the pane short.
                .Selection.Delete(Word.WdUnits.wdCharacter, 1)
                .Selection.Delete(Word.WdUnits.wdCharacter, 1)
                With .Selection.ParagraphFormat
                    .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                    .LineSpacing = 4
                End With
            End If
            '删除尾注延续分隔符
            .ActiveWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneEndnoteContinuationSeparator
            ' Same steps for the continuation separator pane, but its first character must have
            ' code 4.
            If AscW(.Selection.Text) = 4 Then
                .Selection.Delete(Word.WdUnits.wdCharacter, 1)
                .Selection.Delete(Word.WdUnits.wdCharacter, 1)
                With .Selection.ParagraphFormat
                    .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                    .LineSpacing = 4
                End With
            End If

            ' Leaves the document in print view, on the pane or the window depending on the split
            ' state, just as the view was chosen at the start.
            If .ActiveWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneNone Then
                .ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView
            Else
                .ActiveWindow.View.Type = Word.WdViewType.wdPrintView
            End If
        End With
    End Sub

    Private Sub btnRecordLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecordLoc.Click
        Try
            ' Reading Documents.Count throws COMException once Word is gone, so both the empty
            ' case and the failure show the same message and return before any filter is
            ' registered.
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        ' Register here is matched by the Revoke at the end. The steps between are the Word calls
        ' it covers.
        OleMessageFilter.Register()

        '记录当前光标所在位置
        ToggleRecordLoc()

        '激活ActiveWindow
        ActivateWdObj2(wdObj)

        '恢复其它窗体原来的状态
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub

    Private Sub btnInsertFootNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertFootNote.Click
        Try
            ' Same guard as the record-location button: no document, or a dead Word, means no
            ' insertion.
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()

        InsertFootNote()

        '激活ActiveWindow
        ActivateWdObj2(wdObj)

        '恢复其它窗体原来的状态
        If isDrawerPopUp = True Then RestoreOriDrawerStatus() : isDrawerPopUp = False
        OleMessageFilter.Revoke()
    End Sub


#Region "Open Setup Form"
    ''' <summary>
    ''' Bound to the setup button and both setup menu items.
    ''' </summary>
    Private Sub btnSetUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetUp.Click, tsmiSetUp.Click, tsmiSetup1.Click
        Try
            If wdObj.Documents.Count = 0 Then ShowMsgDrawerNotWorkProperly() : Return
        Catch ex As COMException
            ShowMsgDrawerNotWorkProperly()
            Return
        End Try

        OleMessageFilter.Register()

        ' The dialog goes into the setUpForm field so wdObj_Quit can close it if Word quits while
        ' it is open. Me.Activate brings this form to the front first, so the modal dialog opens
        ' over it.
        setUpForm = New SetUpForm
        Me.Activate()
        setUpForm.ShowDialog()

        ' Runs after ShowDialog returns, so the form is disposed only once the user has closed it.
        DisposeFormAndEmptySpace(setUpForm)

        OleMessageFilter.Revoke()
    End Sub
#End Region


    '-----------Word应用程序事件处理函数集合-----------
    '函数名见：http://msdn.microsoft.com/en-us/library/microsoft.office.interop.word.applicationclass_events_members.aspx
#Region "Word Events"
    Private Sub wdObj_DocumentChange() Handles _wdObj.DocumentChange
        Try
            ' A newly active document makes the old ranges meaningless, so recordedLoc, prevRng
            ' and autoRefLoc2 are all reset to the new selection. Later comparisons such as
            ' prevRng.Start + 1 then refer to this document. Any failure is ignored.
            If wdObj.Documents.Count > 0 Then
                With wdObj.Selection
                    recordedLoc = .Range
                    prevRng = .Range
                    autoRefLoc2 = .Range
                End With
                isWordWindowActive = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub wdObj_Quit() Handles _wdObj.Quit
        ' Cross-thread checks are switched off while this handler closes forms and the drawer, and
        ' switched back on at the end.
        Control.CheckForIllegalCrossThreadCalls = False

        ' When started through the add-in, the whole form closes along with Word.
        If startedViaAddin = True Then
            Close()
            Return
        End If

        ' Word Range references are dropped so none outlive the Word instance that is quitting.
        recordedLoc = Nothing : prevRng = Nothing : autoRefLoc2 = Nothing  '将Range类型的变量设为空，即相当于"Set Rng = Nothing"
        ' Each child form that still exists is closed and disposed. Those never opened are
        ' skipped.
        If Not IsNothing(setUpForm) Then setUpForm.Close() : DisposeFormAndEmptySpace(setUpForm)
        If Not IsNothing(aboutForm) Then aboutForm.Close() : DisposeFormAndEmptySpace(aboutForm)
        If Not IsNothing(shareFigCapForm) Then shareFigCapForm.Close() : DisposeFormAndEmptySpace(shareFigCapForm)
        If bDrawerOpen Then CloseDrawer()

        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    Private Sub wdObj_WindowActivate(ByVal Doc As Word.Document, ByVal Wn As Word.Window) Handles _wdObj.WindowActivate
        ' isWordWindowActive follows Word's own window focus, and the deactivate handler clears
        ' it.
        isWordWindowActive = True
    End Sub

    Private Sub wdObj_WindowDeactivate(ByVal Doc As Word.Document, ByVal Wn As Word.Window) Handles _wdObj.WindowDeactivate
        isWordWindowActive = False
    End Sub

    Private Sub wdObj_WindowSelectionChange(ByVal Sel As Word.Selection) Handles _wdObj.WindowSelectionChange
        ' While a key is held, the only work done is the navigation selection with Shift (if
        ' NavSelectOn is set). Captions, recording and references all wait for the next change.
        If isKeyDown Then
            If isShiftDown AndAlso NavSelectOn Then SelectRng4mNav()
            Return
        End If

        ' The shared recording is skipped while a quick, figure, table or equation caption is
        ' being inserted, so the caption's own selection moves do not overwrite prevRng.
        If Not (quickCapInserting OrElse
            figCapInserting OrElse
            tabCapInserting OrElse
            equCapInserting) Then  '快速插入题注时不必重新记录selection
            ' Auto caption first, while prevRng still holds the selection before this change.
            WindowSelectionChange(Sel)
            ' A thread can run only once. An unstarted thread is started with Sel, and a finished
            ' thread is replaced by a new one that runs RecordCurrentSelection. Join makes the
            ' event wait, so the work is done before the handler goes on. A thread that is still
            ' running is left alone.
            If Not IsNothing(winSelChgThread) Then
                If winSelChgThread.ThreadState = Threading.ThreadState.Unstarted Then
                    winSelChgThread.Start(Sel)
                    winSelChgThread.Join()
                ElseIf winSelChgThread.ThreadState = Threading.ThreadState.Stopped Then
                    '避免线程已释放时不能继续调用线程的错误
                    winSelChgThread = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf RecordCurrentSelection))
                    ' Sets the UI culture to en-US for the English version, so resource strings
                    ' read on this thread come out in English.
                    If enVersion Then winSelChgThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
                    winSelChgThread.Start(Sel)
                    winSelChgThread.Join()
                End If
            End If
        End If

        '记录前一个选中对象的样式
        If PopUpDrawer Then '当窗体弹出时再尝试记录前一个选中对象的样式
            ' Uses the same start, replace and join pattern as above, but runs
            ' RecordSelStl4DrawerPopUp to classify the selection's style for the drawer.
            If Not IsNothing(recPrevRngStlThread) Then
                If recPrevRngStlThread.ThreadState = Threading.ThreadState.Unstarted Then
                    recPrevRngStlThread.Start(Sel)
                    recPrevRngStlThread.Join()
                ElseIf recPrevRngStlThread.ThreadState = Threading.ThreadState.Stopped Then
                    '避免线程已释放时不能继续调用线程的错误
                    recPrevRngStlThread = New Threading.Thread(AddressOf RecordSelStl4DrawerPopUp)
                    If enVersion Then recPrevRngStlThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
                    recPrevRngStlThread.Start(Sel)
                    recPrevRngStlThread.Join()
                End If
            End If
        End If

        If autoRefInserting Then
            ' Control.ModifierKeys reports Shift, Ctrl and Alt. If any is held, the handler
            ' returns with autoRefInserting still set, and the next selection change tries again.
            If (Control.ModifierKeys And (Keys.KeyCode Or Keys.Modifiers)) <> 0 Then Exit Sub '当Alt + Tab, Enter之类的键按下时不插入交叉引用，避免插在不对的位置

            ' Screen updating is off from here to the end of this block, so recording and
            ' inserting the reference do not flicker.
            wdObj.ScreenUpdating = False

            RecordRef()
            ' The flag is cleared before the insertion, so selection changes that the insertion
            ' itself causes do not start another one.
            autoRefInserting = False
            With wdObj.ActiveWindow
                ' When editing references with the pane after the first one active, the first pane
                ' is activated so the reference goes into the main text.
                If refEditing AndAlso .ActivePane Is .Panes(1).Next Then .Panes(1).Activate()

                AutoInsertReference()
                ' Checks are off only while the form is disposed, since the background thread may
                ' still pass values to its controls.
                Control.CheckForIllegalCrossThreadCalls = False  '确保后台线程可以向控件传递值
                DisposeAutoInsertRefForm()
                Control.CheckForIllegalCrossThreadCalls = True
            End With


            wdObj.ScreenUpdating = True
        End If

        ' isOneFieldSelected is true only for exactly one field in the selection. Zero or several
        ' fields make it false.
        If wdObj.Selection.Fields.Count = 1 Then
            isOneFieldSelected = True
        Else
            isOneFieldSelected = False
        End If
    End Sub
#End Region

    Private Sub ShowCmsRefTypeLabelsAtMousePos()
        Control.CheckForIllegalCrossThreadCalls = False

        ' The form comes to the foreground before the context menu opens at the mouse pointer.
        SetForegroundWindowInternal(Me.Handle) '避免右键菜单弹出时出现焦点问题
        cmsRefTypeLabels.Show(New Point(Control.MousePosition.X, Control.MousePosition.Y))

        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    Private Sub ShowCmsMediaTypeLabelsAtMousePos()
        Control.CheckForIllegalCrossThreadCalls = False

        SetForegroundWindowInternal(Me.Handle) '避免右键菜单弹出时出现焦点问题
        cmsMediaTypeLabels.Show(New Point(Control.MousePosition.X, Control.MousePosition.Y))

        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    '根据设定的大小调整图片尺寸
    '------------粘贴图片后再调整大小--------------
    Private Sub PasteAndAdjustFigSize()
        ' The start is read before Paste and the end after it, because Paste leaves the selection
        ' just past the pasted content. For example, a start of 100 and one pasted picture give an
        ' end of 101, and Range(100, 101) then covers exactly that picture.
        Dim figEndLoc As Integer
        Dim figStartLoc As Integer
        With wdObj.Selection
            figStartLoc = .Start
            .Paste()
            figEndLoc = .End
            AdjustFigSize(wdObj.ActiveDocument.Range(figStartLoc, figEndLoc))
        End With
    End Sub

    Private Sub AdjustFigSize(ByVal rng As Word.Range)
        With rng.InlineShapes
            ' Screen updating is off while every inline shape in the range is resized, then back
            ' on.
            wdObj.ScreenUpdating = False
            For Each imgShape As Word.InlineShape In rng.InlineShapes
                With imgShape
                    ' The aspect ratio is unlocked, so height and width can both take the preset
                    ' values. PicSize is in centimetres and converted to points; 10 cm gives about
                    ' 283.5 pt.
                    .LockAspectRatio = MsoTriState.msoFalse
                    .Height = wdObj.CentimetersToPoints(Convert.ToSingle(PicSize.height))
                    .Width = wdObj.CentimetersToPoints(Convert.ToSingle(PicSize.width))
                End With
            Next
            wdObj.ScreenUpdating = True
        End With
    End Sub

    Private Sub AdjustFigWidth(ByVal rng As Word.Range)
        With rng.InlineShapes
            wdObj.ScreenUpdating = False
            For Each imgShape As Word.InlineShape In rng.InlineShapes
                With imgShape
                    ' With the aspect ratio locked, setting only the width makes Word scale the
                    ' height to match.
                    .LockAspectRatio = MsoTriState.msoTrue
                    .Width = wdObj.CentimetersToPoints(Convert.ToSingle(PicSize.width))
                End With
            Next

            wdObj.ScreenUpdating = True
        End With
    End Sub

    Private Sub AdjustFigHeight(ByVal rng As Word.Range)
        With rng.InlineShapes
            wdObj.ScreenUpdating = False
            For Each imgShape As Word.InlineShape In rng.InlineShapes
                With imgShape
                    ' Locked ratio again: the height is set and the width follows.
                    .LockAspectRatio = MsoTriState.msoTrue
                    .Height = wdObj.CentimetersToPoints(Convert.ToSingle(PicSize.height))
                End With
            Next
            wdObj.ScreenUpdating = True
        End With
    End Sub

    Private Sub AutoChangeFigSize(ByVal rng As Word.Range)
        With rng.InlineShapes
            For Each imgShape As Word.InlineShape In rng.InlineShapes
                ' Both flags set: the picture is forced to the exact PicSize. One flag set: only
                ' that side is set and the ratio is kept. Neither set: the picture is not changed.
                ' Unlike the Adjust helpers, this one leaves screen updating alone.
                If ChangePicHeight AndAlso ChangePicWidth Then
                    With imgShape
                        .LockAspectRatio = MsoTriState.msoFalse
                        .Height = wdObj.CentimetersToPoints(Convert.ToSingle(PicSize.height))
                        .Width = wdObj.CentimetersToPoints(Convert.ToSingle(PicSize.width))
                    End With
                ElseIf ChangePicHeight AndAlso Not ChangePicWidth Then
                    With imgShape
                        .LockAspectRatio = MsoTriState.msoTrue
                        .Height = wdObj.CentimetersToPoints(Convert.ToSingle(PicSize.height))
                    End With
                ElseIf Not ChangePicHeight AndAlso ChangePicWidth Then
                    With imgShape
                        .LockAspectRatio = MsoTriState.msoTrue
                        .Width = wdObj.CentimetersToPoints(Convert.ToSingle(PicSize.width))
                    End With
                End If
            Next
        End With
    End Sub

    Private Sub AutoInsertCaption(ByVal sel As Word.Selection)
        ' acPrepStat has to be worked out from prevRng before the cases below can be chosen.
        SetAutoCapPreparationStatus(sel)
        Dim prevRng4AC As Word.Range
        Select Case acPrepStat 'AutoCaption Preparation Status
            Case AutoCapPrepStat.AcFigPrepared '判断插入的对象，处理图片题注
                ' The cursor is exactly one character past the old position. For example,
                ' prevRng.Start is 50 and sel starts at 51, so an object was just inserted at 50.
                If sel.Range.Start = prevRng.Start + 1 Then
                    prevRng4AC = sel.Previous(Word.WdUnits.wdCharacter)
                    ' Previous returns Nothing at the very start of the document, so an empty
                    ' range at 0 stands in for it.
                    If IsNothing(prevRng4AC) Then prevRng4AC = sel.Application.ActiveDocument.Range(0, 0)
                    ' The caption is inserted only if that preceding character really holds a
                    ' picture. The picture is selected first.
                    If prevRng4AC.InlineShapes.Count <> 0 Then
                        prevRng4AC.Select()
                        InsertFigCaption()
                    End If
                End If
            Case AutoCapPrepStat.AcTabPrepared
                prevRng4AC = sel.Previous(Word.WdUnits.wdCharacter)
                If IsNothing(prevRng4AC) Then prevRng4AC = sel.Application.ActiveDocument.Range(0, 0)
                ' Nothing is done while an equation caption is being inserted.
                If equCapInserting Then
                    'nothing to do here
                Else
                    If prevRng4AC.Tables.Count <> 0 Then
                        ' A table just before the cursor gets a caption only if it starts where
                        ' the old selection started and ends where the new one starts. With
                        ' prevRng.Start at 120, the table must span 120 up to sel.Start.
                        If prevRng.Start <> prevRng4AC.Tables(1).Range.Start OrElse sel.Start <> prevRng4AC.Tables(1).Range.End Then
                            'nothing to do here
                        Else
                            prevRng4AC.Select()
                            InsertTabCaption()
                        End If
                    Else
                        ' With no table before the cursor, a caption is inserted only when the
                        ' selection start has not moved and the selection lies inside a table.
                        If Not (prevRng.Start = sel.Start AndAlso sel.Tables.Count <> 0) Then
                            'nothing to do here
                        Else
                            InsertTabCaption()
                        End If
                    End If
                End If
            Case AutoCapPrepStat.AcEquPrepared
                ' Equations follow the picture rule: the cursor moved one character and an OMath
                ' lies just before it.
                If sel.Range.Start = prevRng.Start + 1 Then
                    prevRng4AC = sel.Previous(Word.WdUnits.wdCharacter)
                    If IsNothing(prevRng4AC) Then prevRng4AC = sel.Application.ActiveDocument.Range(0, 0)
                    If prevRng4AC.OMaths.Count <> 0 Then
                        prevRng4AC.Select()
                        InsertEquCaption()
                    End If
                End If
        End Select
    End Sub

    '-------------------自定义事件处理函数-------------------
    Private Sub WindowSelectionChange(ByVal Sel As Word.Selection)
        ' A picture just pasted or inserted leaves the cursor one character past the recorded
        ' position, as AutoInsertCaption tells it; its range is taken before a caption moves the
        ' cursor. Selected, it takes the preset size once this event is over
        ' (timerAutoChangeFigSize). A picture merely clicked keeps its size.
        Dim newPicRng As Word.Range = Nothing
        ' The check needs a cursor exactly one past prevRng.Start with an inline shape in the
        ' character before it. Sel.Previous is read without a Nothing check here.
        If AutoChangePicSize AndAlso Sel.Range.Start = prevRng.Start + 1 AndAlso Sel.Previous(Word.WdUnits.wdCharacter).InlineShapes.Count <> 0 Then newPicRng = Sel.Previous(Word.WdUnits.wdCharacter)

        If AutoCaption Then
            ' autoCapInserting is true only while AutoInsertCaption runs.
            autoCapInserting = True : AutoInsertCaption(Sel) : autoCapInserting = False
        End If

        If Not IsNothing(newPicRng) Then
            ' The picture is re-selected after any caption, and the timer runs the resize once
            ' this event has finished.
            newPicRng.Select()
            timerAutoChangeFigSize.Start()
        End If

        '记录前一个选中对象
        RecordCurrentSelection(Sel)

        '设置上标相关
        Try
            ' Outside an equation, a superscript left on by an automatic reference is turned off
            ' for the selection and the flag is cleared, so the text that follows is no longer
            ' superscript.
            If Sel.OMaths.Count = 0 Then
                If autoRefStyleSuper Then
                    Sel.Range.Font.Superscript = False
                    autoRefStyleSuper = False
                End If
            End If
        Catch ex As Runtime.InteropServices.COMException
            'nothing to deal with
        End Try
    End Sub

    Private Sub CrossRefJump()
        ' The UI culture is set so the resource strings below come out in English for the English
        ' version.
        If enVersion Then Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        Control.CheckForIllegalCrossThreadCalls = False

        ' The record button and menu item are switched to their return-location text and tooltips.
        ' The current selection is saved in recordedLoc.
        bReturnLoc = True
        btnRecordLoc.Text = My.Resources.TadStrings.btnTextReturnLoc
        tsmiRecordLoc.Text = My.Resources.TadStrings.btnTextReturnLoc2
        recordedLoc = wdObj.Selection.Range
        ToolTip1.SetToolTip(btnRecordLoc, My.Resources.TadStrings.ttt4RecordLoc2)
        tsmiRecordLoc.ToolTipText = My.Resources.TadStrings.ttt4RecordLoc2

        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    Private Sub RecordCurrentSelection(ByVal sel As Word.Selection)
        With sel
            Try
                ' prevRng is always updated. curLoc is updated only while refEditing is set and
                ' the first pane is active, so selections in other panes do not move it. COM
                ' failures leave both unchanged.
                prevRng = .Range
                If refEditing AndAlso wdObj.ActiveWindow.ActivePane Is wdObj.ActiveWindow.Panes(1) Then
                    curLoc = .Range
                End If
            Catch ex As Runtime.InteropServices.COMException
                'None to handle
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Same as the overload above, but it reads Word's current selection instead of taking one as a
    ''' parameter.
    ''' </summary>
    Private Sub RecordCurrentSelection()
        With wdObj.Selection
            Try
                prevRng = .Range
                If refEditing AndAlso wdObj.ActiveWindow.ActivePane Is wdObj.ActiveWindow.Panes(1) Then
                    curLoc = .Range
                End If
            Catch ex As Runtime.InteropServices.COMException
                'None to handle
            End Try
        End With
    End Sub

    Private Function GetSelectionParaTadBookmark() As Word.Bookmark
        Dim strTadBkmkPat As String '书签命名模式
        Dim startLoc As Integer, endLoc As Integer
        Dim rngSelPara As Word.Range
        With wdObj.Selection.Paragraphs(1).Range
            startLoc = .Start : endLoc = .End
        End With
        ' The end is cut by one to leave out the paragraph mark. A paragraph spanning 200 to 231
        ' is searched as 200 to 230.
        rngSelPara = wdObj.ActiveDocument.Range(startLoc, endLoc - 1) '不要把段落标记选中
        strTadBkmkPat = "_Tad"

        ' Word leaves bookmarks whose names start with an underscore out of the collection unless
        ' ShowHidden is on. It is switched off again on both the found and not-found exits. The
        ' first "_Tad" bookmark in the collection's order wins.
        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        For Each bkmk As Word.Bookmark In rngSelPara.Bookmarks
            If bkmk.Name.StartsWith(strTadBkmkPat) Then
                wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                Return bkmk
            End If
        Next
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
        Return Nothing
    End Function

    Private Function GetSelectionParaTadBookmarkByRefType(ByVal refType As CrossRefType) As Word.Bookmark
        Dim strTadBkmkPat As String '书签命名模式
        ' Each reference type has its own name prefix, and any type not listed falls back to
        ' "_TadPag". Unlike the method above, the whole paragraph is searched, paragraph mark
        ' included.
        Select Case refType
            Case CrossRefType.Caption : strTadBkmkPat = "_TadCap"
            Case CrossRefType.Heading : strTadBkmkPat = "_TadHea"
            Case CrossRefType.NumberedItem : strTadBkmkPat = "_TadItm"
            Case Else : strTadBkmkPat = "_TadPag"
        End Select

        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        For Each bkmk As Word.Bookmark In wdObj.Selection.Paragraphs(1).Range.Bookmarks
            If bkmk.Name.StartsWith(strTadBkmkPat) Then
                wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                Return bkmk
            End If
        Next
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
        Return Nothing
    End Function

    ''' <summary>
    ''' Same search as the overload above, but in a given paragraph instead of the selection's first
    ''' paragraph.
    ''' </summary>
    Private Function GetSelectionParaTadBookmarkByRefType(ByVal refType As CrossRefType, ByVal para As Word.Paragraph) As Word.Bookmark
        Dim strTadBkmkPat As String '书签命名模式
        Select Case refType
            Case CrossRefType.Caption : strTadBkmkPat = "_TadCap"
            Case CrossRefType.Heading : strTadBkmkPat = "_TadHea"
            Case CrossRefType.NumberedItem : strTadBkmkPat = "_TadItm"
            Case Else : strTadBkmkPat = "_TadPag"
        End Select

        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        For Each bkmk As Word.Bookmark In para.Range.Bookmarks
            If bkmk.Name.StartsWith(strTadBkmkPat) Then
                wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                Return bkmk
            End If
        Next
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
        Return Nothing
    End Function

    Private Sub RecordSelStl4DrawerPopUp(ByVal Sel As Word.Selection)
        With Sel
            ' A selection with a picture, table or equation is marked for a quick caption. The
            ' caption will set the style itself, so no style is read.
            If .InlineShapes.Count <> 0 OrElse .Tables.Count <> 0 OrElse .OMaths.Count <> 0 Then '此时不需记录这个段落的样式，如有题注在插入时会自动设置样式
                prevRngStl = RangeStyle.Rng4QuickCaption : Exit Sub
            Else
                Dim rngStl As Word.Style
                Try
                    ' When editing references in the first pane, the style is read from curLoc
                    ' instead of the selection.
                    If refEditing AndAlso wdObj.ActiveWindow.ActivePane Is wdObj.ActiveWindow.Panes(1) Then '确定rngStl不为空
                        rngStl = CType(curLoc.Style, Word.Style)
                    Else
                        rngStl = CType(.Style, Word.Style)
                    End If
                Catch ex As Runtime.InteropServices.COMException
                    ' If reading the style fails, the handler returns and prevRngStl keeps its
                    ' previous value.
                    Exit Sub
                Catch ex As NullReferenceException
                    Exit Sub
                End Try

                ' A style that comes back as Nothing also leaves prevRngStl unchanged. Otherwise
                ' the Normal style and every other style lead to different values.
                If Not IsNothing(rngStl) Then
                    If IsStyleNormal(rngStl.NameLocal) Then
                        prevRngStl = RangeStyle.Rng4RecordCR
                    Else
                        prevRngStl = RangeStyle.Rng4EdifRefs
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub SetAutoCapPreparationStatus(ByVal sel As Word.Selection)
        With prevRng
            Dim prevPara As Word.Range
            ' Takes the character before prevRng, then the character after that one, which lands
            ' on the character at the old cursor position.
            prevPara = .Previous(Word.WdUnits.wdCharacter)
            If IsNothing(prevPara) Then
                ' At the start of the document there is no previous character, so no caption is
                ' prepared.
                acPrepStat = AutoCapPrepStat.AcNonPrepared '如果此时没有prevPara，则说明AutoCaption还没准备好
            Else
                Dim nextPara As Word.Range
                nextPara = prevPara.Next(Word.WdUnits.wdCharacter)
                ' If there is no next character, the method returns and acPrepStat keeps its
                ' earlier value.
                If IsNothing(nextPara) Then Exit Sub
                ' Checks run in this order: picture first, then table, then equation. The first
                ' match sets the state.
                If nextPara.InlineShapes.Count <> 0 Then
                    acPrepStat = AutoCapPrepStat.AcFigPrepared
                ElseIf nextPara.Tables.Count <> 0 Then
                    acPrepStat = AutoCapPrepStat.AcTabPrepared
                ElseIf nextPara.OMaths.Count <> 0 Then
                    acPrepStat = AutoCapPrepStat.AcEquPrepared
                Else
                    acPrepStat = AutoCapPrepStat.AcNonPrepared
                End If
            End If
        End With
    End Sub

    '------------------调整图片大小--------------------
    Private Sub tsmiMakeSameHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiMakeSameHeight.Click
        ' All three menu handlers pass the clicked item and the dimension to match on to
        ' MakeSameDimension4.
        MakeSameDimension4(sender, MakeSameDimension.MakeSameHeight)
    End Sub

    Private Sub tsmiMakeSameWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiMakeSameWidth.Click
        MakeSameDimension4(sender, MakeSameDimension.MakeSameWidth)
    End Sub

    Private Sub tsmiMakeSameSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiMakeSameSize.Click
        MakeSameDimension4(sender, MakeSameDimension.MakeSameSize)
    End Sub

End Class
