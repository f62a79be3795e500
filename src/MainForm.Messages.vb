' Helpers for the main form: they fill in Word style names, scroll the document on a taskbar wheel
' gesture and replay recent commands. They also test which hotkeys or mouse buttons are held for
' the popup drawer and the wheel, relabel the two-mode buttons and their tooltips, save settings
' through mruObj, show fixed message boxes, and hold the single-instance mutex. Most helpers read
' form state that other parts of the class set, mainly prevKeyCode, PopUpDrawerSCKeys,
' ShowWheelKey, AutoInsertRef, RefListPara and the style-name fields. None of them keeps state of
' its own.
Imports System.Xml
Partial Public Class MainForm
    Inherits Form

#Region "Normal Style Setup form --- Modify UserStyleNames"
    ''' <summary>
    ''' Fills each empty user style name with its built-in default, so later code never applies a
    ''' blank style name. Index 0 to 8 of snHeadingUser holds heading levels 1 to 9, matching
    ''' UpdateUserStyleNames. In VB, a string that is Nothing also compares equal to "", so unset
    ''' entries are filled too. Only element 0 of snAppendixHead is used as the appendix default.
    ''' </summary>
    Private Sub ModifyUserStyleNames()
        If snNormalUser = "" Then snNormalUser = snNormal
        If snRefListUser = "" Then snRefListUser = snRefList
        If snAppendixHeadUser = "" Then snAppendixHeadUser = snAppendixHead(0)
        If snHeadingUser(0) = "" Then snHeadingUser(0) = snHeading(0)
        If snHeadingUser(1) = "" Then snHeadingUser(1) = snHeading(1)
        If snHeadingUser(2) = "" Then snHeadingUser(2) = snHeading(2)
        If snHeadingUser(3) = "" Then snHeadingUser(3) = snHeading(3)
        If snHeadingUser(4) = "" Then snHeadingUser(4) = snHeading(4)
        If snHeadingUser(5) = "" Then snHeadingUser(5) = snHeading(5)
        If snHeadingUser(6) = "" Then snHeadingUser(6) = snHeading(6)
        If snHeadingUser(7) = "" Then snHeadingUser(7) = snHeading(7)
        If snHeadingUser(8) = "" Then snHeadingUser(8) = snHeading(8)
    End Sub
#End Region

#Region "Normal Style Setup --- Update UserStyleNames"
    ''' <summary>
    ''' Copies every user style name from the currently selected template setup, overwriting
    ''' whatever was there. CurTemplateSetupID must be a valid key into ThesisTemplateSetups, or the
    ''' lookup throws. A template that leaves a name blank leaves that field blank; calling
    ''' ModifyUserStyleNames afterwards refills it with the default.
    ''' </summary>
    Private Sub UpdateUserStyleNames()
        Dim tpset As ModTypeDef.TemplateSetup = Me.ThesisTemplateSetups(CurTemplateSetupID)

        snNormalUser = tpset.normalStyle.styleName
        snRefListUser = tpset.refsListStyle.styleName
        snAppendixHeadUser = tpset.appendixHeadStyle.styleName
        snHeadingUser(0) = tpset.heading1Style.styleName
        snHeadingUser(1) = tpset.heading2Style.styleName
        snHeadingUser(2) = tpset.heading3Style.styleName
        snHeadingUser(3) = tpset.heading4Style.styleName
        snHeadingUser(4) = tpset.heading5Style.styleName
        snHeadingUser(5) = tpset.heading6Style.styleName
        snHeadingUser(6) = tpset.heading7Style.styleName
        snHeadingUser(7) = tpset.heading8Style.styleName
        snHeadingUser(8) = tpset.heading9Style.styleName
    End Sub
#End Region

#Region "Scroll Doc by mouse middle button on Taskbar"
    ''' <summary>
    ''' Passes a taskbar middle-button wheel gesture on to listeners. largeScroll picks which of the
    ''' two scroll events fires. The cursor position comes from the hook structure, the button is
    ''' reported as Middle and the click count as 0. lParam is passed ByRef but is only read here.
    ''' </summary>
    Private Sub TadScroll(ByRef lParam As MainForm.MSLLHOOKSTRUCT, ByVal largeScroll As Boolean)
        ' For a wheel message, the wheel delta sits in the high word of mouseData. For example,
        ' one forward notch stored as 120 << 16 gives 120 here. The shifted value becomes the
        ' Delta of the MouseEventArgs.
        Dim wheelMsg As Integer = lParam.mouseData >> 16

        If largeScroll = True Then
            RaiseEvent TadScrollDocByLarge(Me, New MouseEventArgs(MouseButtons.Middle, 0, lParam.pt.x, lParam.pt.y, wheelMsg))
        Else
            RaiseEvent TadScrollDocByPage(Me, New MouseEventArgs(MouseButtons.Middle, 0, lParam.pt.x, lParam.pt.y, wheelMsg))
        End If
    End Sub
#End Region

#Region "Execute tsmiRecentlyUsed's clickbtn and Consec ref"
    ''' <summary>
    ''' Replays the last command. If the recently-used menu has entries and the main-function menu
    ''' was not the last one used, that menu's click is fired. In every other case, including an
    ''' empty recent list, tsmiMainFuncs is clicked instead.
    ''' </summary>
    Private Sub ExecuteRecentCommand()
        If Me.tsmiRecentlyUsed.HasDropDownItems = True AndAlso Me.isTsmiMainFuncUsed = False Then
            Me.tsmiRecentlyUsed.PerformClick()
        Else
            Me.tsmiMainFuncs.PerformClick()
        End If
    End Sub
#End Region

#Region "Execute tsmiMainFuncs's clickbtn"
    ''' <summary>
    ''' Fires tsmiMainFuncs only when it was the last menu used; otherwise the call does nothing.
    ''' </summary>
    Private Sub ExecuteRecentMainFuncCommand()
        If Me.isTsmiMainFuncUsed = True Then
            Me.tsmiMainFuncs.PerformClick()
        End If
    End Sub
#End Region

#Region "Is Mouse moves far enough for PopUpDrawer"
    ''' <summary>
    ''' Returns True once the cursor has moved strictly farther than MfFmPopupPixels from
    ''' circleCenter, measured as a straight-line distance. Example: circleCenter (100,100) and
    ''' cursor (103,104) give sqrt(9+16) = 5. That returns False for a threshold of 5 and True for a
    ''' threshold of 4. The cursor comes from Control.MousePosition, which is in screen coordinates.
    ''' </summary>
    Private Function IsMouseMoveEnough4PopUpDrawer() As Boolean
        Dim deltaFloat As Single
        Dim posMouseMove As Point = System.Windows.Forms.Control.MousePosition
        Dim deltaX As Integer = posMouseMove.X - circleCenter.X
        Dim deltaY As Integer = posMouseMove.Y - circleCenter.Y

        deltaFloat = Math.Sqrt(Math.Pow(deltaX, 2) + Math.Pow(deltaY, 2))
        If deltaFloat > MfFmPopupPixels Then
            Return True
        End If
        Return False
    End Function
#End Region

#Region "Is KeyDown for PopUpDrawer"
    ''' <summary>
    ''' Checks the live modifier state from ModifierKeys against the configured popup-drawer key,
    ''' using a bit mask. Holding extra modifiers still counts: with the Ctrl setting, Ctrl+Shift
    ''' returns True. A PopUpDrawerSCKeys value outside Ctrl, Shift and Alt always gives False.
    ''' </summary>
    Private Function IsKeyDown4PopUpDrawer() As Boolean
        Select Case Me.PopUpDrawerSCKeys
            Case PopupDrawerSCKeysRange.Ctrl
                If (ModifierKeys And Keys.Control) = Keys.Control Then
                    Return True
                End If
            Case PopupDrawerSCKeysRange.Shift
                If (ModifierKeys And Keys.Shift) = Keys.Shift Then
                    Return True
                End If
            Case PopupDrawerSCKeysRange.Alt
                If (ModifierKeys And Keys.Alt) = Keys.Alt Then
                    Return True
                End If
        End Select

        Return False
    End Function
#End Region

#Region "Is KeyDown for Show Wheel"
    ''' <summary>
    ''' Like IsKeyDown4PopUpDrawer, but the wheel can also be bound to the middle button or either
    ''' side button. Those are read from the live MouseButtons state, not from the keyboard.
    ''' </summary>
    Private Function IsKeyDown4ShowWheel() As Boolean
        Select Case Me.ShowWheelKey
            Case ShowWheelKeyRange.Ctrl
                If (ModifierKeys And Keys.Control) = Keys.Control Then
                    Return True
                End If
            Case ShowWheelKeyRange.Shift
                If (ModifierKeys And Keys.Shift) = Keys.Shift Then
                    Return True
                End If
            Case ShowWheelKeyRange.Alt
                If (ModifierKeys And Keys.Alt) = Keys.Alt Then
                    Return True
                End If
            Case ShowWheelKeyRange.Mid
                If (MouseButtons And MouseButtons.Middle) = MouseButtons.Middle Then
                    Return True
                End If
            Case ShowWheelKeyRange.X1
                If (MouseButtons And MouseButtons.XButton1) = MouseButtons.XButton1 Then
                    Return True
                End If
            Case ShowWheelKeyRange.X2
                If (MouseButtons And MouseButtons.XButton2) = MouseButtons.XButton2 Then
                    Return True
                End If
        End Select

        Return False
    End Function
#End Region

#Region "Is KeyPressed for PopUpDrawer"
    ''' <summary>
    ''' Decides from the last recorded key only, not from what is held now. Left, right and generic
    ''' variants of Ctrl, Shift and Alt are folded into one code each, so either side's key matches.
    ''' Keys.Menu is the Alt key code.
    ''' </summary>
    Private Function IsKeyPressed4PopUpDrawer() As Boolean
        Dim curKey As Keys

        If Me.prevKeyCode = Keys.LControlKey OrElse Me.prevKeyCode = Keys.RControlKey OrElse Me.prevKeyCode = Keys.ControlKey Then 'left or right ctrl
            curKey = Keys.ControlKey
        ElseIf Me.prevKeyCode = Keys.LShiftKey OrElse Me.prevKeyCode = Keys.RShiftKey OrElse Me.prevKeyCode = Keys.ShiftKey Then
            curKey = Keys.ShiftKey
        ElseIf Me.prevKeyCode = Keys.LMenu OrElse Me.prevKeyCode = Keys.RMenu OrElse Me.prevKeyCode = Keys.Menu Then 'left or right alt
            curKey = Keys.Menu
        Else
            curKey = CType(Me.prevKeyCode, Keys)
        End If

        Select Case Me.PopUpDrawerSCKeys
            Case PopupDrawerSCKeysRange.Ctrl
                If curKey = Keys.ControlKey Then
                    Return True
                End If
            Case PopupDrawerSCKeysRange.Shift
                If curKey = Keys.ShiftKey Then
                    Return True
                End If
            Case PopupDrawerSCKeysRange.Alt
                If curKey = Keys.Menu Then
                    Return True
                End If
        End Select

        Return False
    End Function
#End Region

#Region "Is ModKeys Down for PopUpDrawer"
    ''' <summary>
    ''' Needs both checks: the last recorded key must be the configured modifier, and that modifier
    ''' must still be held. A prevKeyCode left over after the key was released therefore gives
    ''' False. Example: Ctrl setting, prevKeyCode = RControlKey and Ctrl still down gives True; with
    ''' Ctrl released it gives False.
    ''' </summary>
    Private Function IsModiKeyDown4PopUpDrawer() As Boolean
        Dim curKey As Keys

        If Me.prevKeyCode = Keys.LControlKey OrElse Me.prevKeyCode = Keys.RControlKey OrElse Me.prevKeyCode = Keys.ControlKey Then 'left or right ctrl
            curKey = Keys.ControlKey
        ElseIf Me.prevKeyCode = Keys.LShiftKey OrElse Me.prevKeyCode = Keys.RShiftKey OrElse Me.prevKeyCode = Keys.ShiftKey Then
            curKey = Keys.ShiftKey
        ElseIf Me.prevKeyCode = Keys.LMenu OrElse Me.prevKeyCode = Keys.RMenu OrElse Me.prevKeyCode = Keys.Menu Then 'left or right alt
            curKey = Keys.Menu
        Else
            curKey = CType(Me.prevKeyCode, Keys)
        End If

        Select Case Me.PopUpDrawerSCKeys
            Case PopupDrawerSCKeysRange.Ctrl
                If (ModifierKeys And Keys.Control) = Keys.Control AndAlso curKey = Keys.ControlKey Then
                    Return True
                End If
            Case PopupDrawerSCKeysRange.Shift
                If (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso curKey = Keys.ShiftKey Then
                    Return True
                End If
            Case PopupDrawerSCKeysRange.Alt
                If (ModifierKeys And Keys.Alt) = Keys.Alt AndAlso curKey = Keys.Menu Then
                    Return True
                End If
        End Select

        Return False
    End Function
#End Region

#Region "Is ModKeys Down for PopUpDrawer with the input of keyCode"
    ''' <summary>
    ''' Same left/right folding as the parameterless checks, but applied to the key passed in rather
    ''' than to prevKeyCode. The live modifier state is not checked here.
    ''' </summary>
    Private Function IsModiKeyDown4PopUpDrawer(ByVal keyCode As Keys) As Boolean
        Dim curKey As Keys

        If keyCode = Keys.LControlKey OrElse keyCode = Keys.RControlKey OrElse keyCode = Keys.ControlKey Then
            curKey = Keys.ControlKey
        ElseIf keyCode = Keys.LShiftKey OrElse keyCode = Keys.RShiftKey OrElse keyCode = Keys.ShiftKey Then
            curKey = Keys.ShiftKey
        ElseIf keyCode = Keys.LMenu OrElse keyCode = Keys.RMenu OrElse keyCode = Keys.Menu Then
            curKey = Keys.Menu
        Else
            curKey = keyCode
        End If

        Select Case Me.PopUpDrawerSCKeys
            Case PopupDrawerSCKeysRange.Ctrl
                If curKey = Keys.ControlKey Then
                    Return True
                End If
            Case PopupDrawerSCKeysRange.Shift
                If curKey = Keys.ShiftKey Then
                    Return True
                End If
            Case PopupDrawerSCKeysRange.Alt
                If curKey = Keys.Menu Then
                    Return True
                End If
        End Select

        Return False
    End Function
#End Region

#Region "Is prevKeyCode recorded by mouse"
    ''' <summary>
    ''' prevKeyCode can hold mouse button codes as well as keyboard codes. This returns True for
    ''' left, middle, XButton1 and XButton2. Any other code, including RButton, gives False. The
    ''' function has no declared return type, so callers receive the Boolean as an Object.
    ''' </summary>
    Private Function IsPrevKeyCodeRecordedByMouse()
        Select Case Me.prevKeyCode
            Case Keys.LButton, Keys.MButton, Keys.XButton1, Keys.XButton2
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

#Region "Properties for EditRefs buttons/menu items"
    ''' <summary>
    ''' Sets the paired texts of the edit-refs button and menu item; each resource has a variant
    ''' ending in 2 for the menu item. In list-paragraph mode the text depends on refEditing.
    ''' Otherwise the endnote texts are used and refEditing is ignored.
    ''' </summary>
    Friend Sub ToggleCtrlText4EditRefs(ByVal refListPara As Boolean)
        If refListPara = True Then
            If refEditing = True Then
                Me.btnEditRefs.Text = My.Resources.TadStrings.btnTextRestore
                Me.tsmiEditRefs.Text = My.Resources.TadStrings.btnTextRestore2
            Else
                Me.btnEditRefs.Text = My.Resources.TadStrings.btnTextEditRefs
                Me.tsmiEditRefs.Text = My.Resources.TadStrings.btnTextEditRefs2
            End If
        Else
            Me.btnEditRefs.Text = My.Resources.TadStrings.btnTextEndNote
            Me.tsmiEditRefs.Text = My.Resources.TadStrings.btnTextEndNote2
        End If
    End Sub
#End Region

#Region "Properties for RecordRef buttons/menu items"
    ''' <summary>
    ''' Gives the record-ref button and menu item either the select-and-insert texts or the record
    ''' texts, depending on autoInsertRef.
    ''' </summary>
    Friend Sub ToggleCtrlText4RecordRef(ByVal autoInsertRef As Boolean)
        If autoInsertRef = True Then
            Me.btnRecordRef.Text = My.Resources.TadStrings.btnTextSelInsCR
            Me.tsmiRecordRef.Text = My.Resources.TadStrings.btnTextSelInsCR2
        Else
            Me.btnRecordRef.Text = My.Resources.TadStrings.btnTextRecordCR
            Me.tsmiRecordRef.Text = My.Resources.TadStrings.btnTextRecordCR2
        End If
    End Sub
#End Region

#Region "Update Mru.xml file"
    ''' <summary>
    ''' Saves the whole settings set in one call. The arguments are positional, so their order must
    ''' match mruObj.UpdateMruXmlFile's parameter list exactly; a swap of two values of the same
    ''' type would compile and still save wrong data. The one-value helpers below each forward a
    ''' single field to mruObj.
    ''' </summary>
    Friend Sub UpdateMruXmlFile()
        With Me.mruObj
            .UpdateMruXmlFile(Me.SizeLvl, Me.PhotoFrmPos, Me.PhotoFrmPortrait, Me.DrawerStartPos, Me.TrailingChar, Me.TrailingChar4CapLbl, _
                              Me.FormatSettings, Me.RefStyleNormal, Me.RefListPara, Me.AutoMergeConsecRefs, Me.AutoPopRefTypeOptions, Me.AutoCaption, _
                              Me.ChapNumLegal, Me.AutoInsertRef, Me.AutoChangePicSize, Me.ChangePicHeight, Me.ChangePicWidth, Me.PopUpDrawer, _
                              Me.PopUpDrawerSCKeys, Me.PopUpFuncMenu, Me.MfFmPopupPixels, Me.CmsColor, Me.SetupFormColor, Me.AdjustPicViaMW, Me.ScrollDocViaMW, _
                              Me.RegSCKeys, Me.PlanetWheelOn, Me.ShowWheelKey, Me.SwitchWheelKey, Me.FnIndent, Me.FnSepIndent, Me.NumberStyle, Me.NumberRule, _
                              Me.FnSBV, Me.FnSBU, Me.FigCapCRheadText, Me.FigCapCRendText, Me.TabCapCRheadText, Me.TabCapCRendText, Me.EquCapCRheadText, _
                              Me.EquCapCRendText, Me.PaperCheck, Me.PaperModify, Me.CountCharged, Me.CapParsForFigCur, Me.CapParsForTabCur, Me.CapParsForFig, _
                              Me.CapParsForTab, Me.CapParsForEqu, Me.BilinForFig, Me.BilinForTab, Me.PicSize, Me.SCKeysForBtns, Me.CurWheelSetupID, _
                              Me.PlanetWheelSetups, Me.CurTemplateSetupID, Me.ThesisTemplateSetups)
        End With
    End Sub

    Friend Sub UpdateMruXmlFileRSCount(ByVal cnt As Integer)
        Me.mruObj.UpdateMruXmlFileRSCount(cnt)
    End Sub

    Friend Sub UpdateMruXmlFileRSHeadingNames(ByVal hns As List(Of String))
        Me.mruObj.UpdateMruXmlFileRSHeadingNames(hns)
    End Sub

    Friend Sub UpdateMruXmlFileSerialNum(ByVal serialNum As String)
        Me.mruObj.UpdateMruXmlFileSerialNum(serialNum)
    End Sub

    Friend Sub UpdateMruXmlFileTadId(ByVal tadId As String)
        Me.mruObj.UpdateMruXmlFileTadId(tadId)
    End Sub

    Friend Sub UpdateMruXmlFileRegTime(ByVal regTime As String)
        Me.mruObj.UpdateMruXmlFileRegTime(regTime)
    End Sub

    Friend Sub UpdateMruXmlFilePurchPeriod(ByVal purchPeriod As String)
        ' The purchase period arrives as a string and is converted with CInt before it is
        ' forwarded. A non-numeric string raises InvalidCastException before mruObj is called.
        Me.mruObj.UpdateMruXmlFilePurchPeriod(CInt(purchPeriod))
    End Sub

    Friend Sub UpdateMruXmlFileMisc(ByVal misc As String)
        Me.mruObj.UpdateMruXmlFileMisc(misc)
    End Sub

    Friend Sub UpdateMruXmlFileFnsb(ByVal fnsb As String)
        Me.mruObj.UpdateMruXmlFileFnsb(fnsb)
    End Sub

    Friend Sub UpdateMruXmlFileCountLeft(ByVal countLeft As Decimal)
        Me.mruObj.UpdateMruXmlFileCountLeft(countLeft)
    End Sub

    Friend Sub UpdateMruXmlFileRefFormatSimplified(ByVal rfs As Boolean)
        Me.mruObj.UpdateMruXmlFileRefFormatSimplified(rfs)
    End Sub

    Friend Sub UpdateMruXmlFileNavSelectOn(ByVal nso As Boolean)
        Me.mruObj.UpdateMruXmlFileNavSelectOn(nso)
    End Sub
#End Region

#Region "Prompt Message for RightMouseButton on NavigationPane or SearchBox"
    ''' <summary>
    ''' The message helpers below each show a fixed resource message with an OK button and the
    ''' Information icon. They differ only in the text and in the caption resource.
    ''' </summary>
    Friend Sub ShowMsgRmbOnNavPane()
        Dim msg As String = My.Resources.TadStrings.msgRmbOnNavPane
        Dim caption As String = My.Resources.TadStrings.msgPrompt

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Exception Message for Interface COM exception"
    Friend Sub ShowMsgInterfaceCaseException(ByVal ex_msg As String)
        Dim msg As String
        Dim caption As String

        ' The exception text comes first, then a blank line, then the fixed explanation.
        msg = ex_msg + vbCrLf + vbCrLf + My.Resources.TadStrings.msgInterfaceCaseException
        caption = My.Resources.TadStrings.msgException
        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Exception Message for Interface DrawerNotWorkProperly"
    Friend Sub ShowMsgDrawerNotWorkProperly()
        Dim msg As String = My.Resources.TadStrings.msgDrawerNotWorkProperly
        Dim caption As String = My.Resources.TadStrings.msgPrompt

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Exception Message for Interface Check4Trial data"
    Friend Sub ShowMsg4ChkData4TrialException()
        Dim msg As String = My.Resources.TadStrings.msg4ChkData4TrialException
        Dim caption As String = My.Resources.TadStrings.msgException

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Info Message for Interface Check4Trial data: Wrong SN"
    Friend Sub ShowMsg4ChkData4TrialFailSN()
        Dim msg As String = My.Resources.TadStrings.msg4ChkData4TrialFailSN
        Dim caption As String = My.Resources.TadStrings.msgInfo

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Info Message for Interface Check4Trial data: Wrong OnlineCnt"
    Friend Sub ShowMsg4ChkData4TrialFailOnlineCnt()
        Dim msg As String = My.Resources.TadStrings.msg4ChkData4TrialFailOnlineCnt
        Dim caption As String = My.Resources.TadStrings.msgInfo

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Info Message for Interface Check4Trial data: Wrong EndTime"
    Friend Sub ShowMsg4ChkData4TrialFailEndTime()
        Dim msg As String = My.Resources.TadStrings.msg4ChkData4TrialFailEndTime
        Dim caption As String = My.Resources.TadStrings.msgInfo

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Exception Message for Interface Check4Purchase data"
    Friend Sub ShowMsg4ChkData4PurchException()
        Dim msg As String = My.Resources.TadStrings.msg4ChkData4PurchException
        Dim caption As String = My.Resources.TadStrings.msgException

        ' Activates the form first, so the message box appears over this form rather than behind
        ' another window.
        Me.Activate()
        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Exception Message for Interface ChkCharged"
    Friend Sub ShowMsg4ChkChargedException()
        Dim msg As String = My.Resources.TadStrings.msg4ChkChargedException
        Dim caption As String = My.Resources.TadStrings.msgException

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Msgbox for Piery Activation dectected"
    Friend Sub ShowMsg4PieryDectected()
        Dim titleStr As String = My.Resources.TadStrings.msgInfo
        Dim msgStr As String = My.Resources.TadStrings.msg4PieryDectected

        MessageBox.Show(msgStr, titleStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Msgbox for Chk Sn Activation: Already Activated"
    Friend Sub ShowMsg4ChkSnAlreadyActivated()
        Dim titleStr As String = My.Resources.TadStrings.msgInfo
        Dim msgStr As String = My.Resources.TadStrings.msg4ChkSnAlreadyActivated

        MessageBox.Show(msgStr, titleStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Exception Message for Interface ChkSn"
    Friend Sub ShowMsg4ChkSnException()
        Dim msg As String = My.Resources.TadStrings.msg4ChkSnException
        Dim caption As String = My.Resources.TadStrings.msgException

        Me.Activate()
        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Info Message for Interface Check4Purchase data: FailSN"
    Friend Sub ShowMsg4ChkData4PurchFailSN()
        Dim titleStr As String = My.Resources.TadStrings.msgInfo
        Dim msgStr As String = My.Resources.TadStrings.msg4ChkData4PurchFailNormal

        MessageBox.Show(msgStr, titleStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Info Message for Interface Check4Purchase data: FailOnlineCnt"
    Friend Sub ShowMsg4ChkData4PurchFailOnlineCnt()
        Dim titleStr As String = My.Resources.TadStrings.msgInfo
        ' Two resource strings are joined on separate lines with vbCrLf.
        Dim msgStr As String = My.Resources.TadStrings.msg4ChkData4PurchFailOnlineCnt + vbCrLf + _
                                My.Resources.TadStrings.msg4ChkData4PurchFailOnlineCnt2

        MessageBox.Show(msgStr, titleStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Info Message for Interface Check4Purchase data: FailWordTWpsF"
    Friend Sub ShowMsg4ChkData4PurchFailWordTWpsF()
        Dim titleStr As String = My.Resources.TadStrings.msgInfo
        Dim msgStr As String = My.Resources.TadStrings.msg4ChkData4PurchFailWordTWpsF

        MessageBox.Show(msgStr, titleStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Info Message for Interface Check4Purchase data: FailEndTime"
    Friend Sub ShowMsg4ChkData4PurchFailEndTime()
        Dim titleStr As String = My.Resources.TadStrings.msgInfo
        Dim msgStr As String = My.Resources.TadStrings.msg4ChkData4PurchFailEndTime + vbCrLf + _
                                My.Resources.TadStrings.msg4ChkData4PurchFailEndTime2

        MessageBox.Show(msgStr, titleStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Info Message for Interface Check4Purchase data: FailNormal"
    Friend Sub ShowMsg4ChkData4PurchFailNormal()
        Dim titleStr As String = My.Resources.TadStrings.msgInfo
        Dim msgStr As String = My.Resources.TadStrings.msg4ChkData4PurchFailNormal

        MessageBox.Show(msgStr, titleStr, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Dispose form and set the refrence to nothing thus removing the ghost form!"
    ''' <summary>
    ''' The form is taken ByRef so that the caller's own variable is set to Nothing after disposal.
    ''' A caller can then test for Nothing and create a new form. Passing a reference that is
    ''' already Nothing throws on Dispose.
    ''' </summary>
    Friend Sub DisposeFormAndEmptySpace(ByRef frm As Form)
        frm.Dispose()
        frm = Nothing
    End Sub
#End Region

#Region "Update Tooltip for Bi-func buttons"
    ''' <summary>
    ''' Sets the ToolTip component texts of the two buttons that have two modes. It should run
    ''' whenever AutoInsertRef or RefListPara changes, so the hints match the current mode.
    ''' </summary>
    Friend Sub UpdateTooltip4BifuncBtns()
        If Me.AutoInsertRef = True Then
            Me.ToolTip1.SetToolTip(Me.btnRecordRef, My.Resources.TadStrings.ttt4RecordRef_Sel_Ins)
        Else
            Me.ToolTip1.SetToolTip(Me.btnRecordRef, My.Resources.TadStrings.ttt4RecordRef_Rec)
        End If

        If Me.RefListPara = True Then
            Me.ToolTip1.SetToolTip(Me.btnEditRefs, My.Resources.TadStrings.ttt4EditRefs_ListPara)
        Else
            Me.ToolTip1.SetToolTip(Me.btnEditRefs, My.Resources.TadStrings.ttt4EditRefs_Endnote)
        End If
    End Sub

    ''' <summary>
    ''' Same choice as UpdateTooltip4BifuncBtns, but for the menu items. Those carry their tooltip
    ''' in ToolTipText rather than in the ToolTip component.
    ''' </summary>
    Friend Sub UpdateTooltip4BifuncTsmis()
        If Me.AutoInsertRef = True Then
            Me.tsmiRecordRef.ToolTipText = My.Resources.TadStrings.ttt4RecordRef_Sel_Ins
        Else
            Me.tsmiRecordRef.ToolTipText = My.Resources.TadStrings.ttt4RecordRef_Rec
        End If

        If Me.RefListPara = True Then
            Me.tsmiEditRefs.ToolTipText = My.Resources.TadStrings.ttt4EditRefs_ListPara
        Else
            Me.tsmiEditRefs.ToolTipText = My.Resources.TadStrings.ttt4EditRefs_Endnote
        End If
    End Sub

    ''' <summary>
    ''' Picks the short or the detailed format hint for each reference-type menu item.
    ''' tsmiMonographSub uses the same resource as tsmiMonograph in both branches.
    ''' </summary>
    Private Sub UpdateTooltip4RefFormatTsmis()
        If Me.RefFormatSimplified = True Then  'simplified format
            Me.tsmiMonograph.ToolTipText = My.Resources.TadStrings.tttMonograph
            Me.tsmiPaperCollection.ToolTipText = My.Resources.TadStrings.tttPaperCollection
            Me.tsmiReport.ToolTipText = My.Resources.TadStrings.tttReport
            Me.tsmiDissertation.ToolTipText = My.Resources.TadStrings.tttDissertation
            Me.tsmiPatent.ToolTipText = My.Resources.TadStrings.tttPatent
            Me.tsmiStandard.ToolTipText = My.Resources.TadStrings.tttStandard
            Me.tsmiMonographSub.ToolTipText = My.Resources.TadStrings.tttMonograph
            '----------------------------------------
            Me.tsmiJournalSub.ToolTipText = My.Resources.TadStrings.tttJournalSub
            Me.tsmiNewspaperSub.ToolTipText = My.Resources.TadStrings.tttNewspaperSub
            Me.tsmiElectronicResource.ToolTipText = My.Resources.TadStrings.tttElectronicResource
            Me.tsmiOtherRef.ToolTipText = My.Resources.TadStrings.tttOtherRef
        Else  'detailed format
            Me.tsmiMonograph.ToolTipText = My.Resources.TadStrings.tttMonographDetail
            Me.tsmiPaperCollection.ToolTipText = My.Resources.TadStrings.tttPaperCollectionDetail
            Me.tsmiReport.ToolTipText = My.Resources.TadStrings.tttReportDetail
            Me.tsmiDissertation.ToolTipText = My.Resources.TadStrings.tttDissertationDetail
            Me.tsmiPatent.ToolTipText = My.Resources.TadStrings.tttPatentDetail
            Me.tsmiStandard.ToolTipText = My.Resources.TadStrings.tttStandardDetail
            Me.tsmiMonographSub.ToolTipText = My.Resources.TadStrings.tttMonographDetail
            Me.tsmiJournalSub.ToolTipText = My.Resources.TadStrings.tttJournalSubDetail
            Me.tsmiNewspaperSub.ToolTipText = My.Resources.TadStrings.tttNewspaperSubDetail
            Me.tsmiElectronicResource.ToolTipText = My.Resources.TadStrings.tttElectronicResourceDetail
            Me.tsmiOtherRef.ToolTipText = My.Resources.TadStrings.tttOtherRefDetail
        End If
    End Sub
#End Region

#Region "Dispose AppMutex --- only one instance of the application permitted"
    Private Sub DisposeAppMutex()
        ' Releases the handle taken in CreateAppMutex. It assumes CreateAppMutex has already run
        ' and appMutex is set.
        Me.appMutex.Dispose()
    End Sub
#End Region

#Region "Create AppMutex --- only one instance of the application permitted"
    Private Sub CreateAppMutex()
        Dim procName As String

        procName = "ThesesAssistDrawer_Word"
        ' The named mutex is shared across processes, and its name carries no Global prefix, so it
        ' applies within the current session. The reference is stored in a field so that it stays
        ' alive for the program's lifetime.
        Me.appMutex = New Threading.Mutex(False, procName)
        ' WaitOne with a timeout of 0 returns at once. False means another instance already owns
        ' the mutex. The message language follows enVersion, and End then stops this process at
        ' once.
        If Me.appMutex.WaitOne(0, False) = False Then
            If Me.enVersion = True Then
                MessageBox.Show("The program is already running!", "ThesesAssistDrawer Info", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("程序已经运行！", "ThesesAssistDrawer 信息", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            End
        End If
    End Sub
#End Region

#Region "Disable DropDownItems for the given ToolStripMenuItem in tsmiJournals and so on"
    ''' <summary>
    ''' An item that is not a ToolStripMenuItem, such as a separator, is skipped.
    ''' </summary>
    Private Sub DisableDropDownItems(ByVal tsmiParent As ToolStripMenuItem)
        Dim tsmi As ToolStripMenuItem
        Dim tsddi As ToolStripItem

        For Each tsddi In tsmiParent.DropDownItems
            Try
                ' CType throws InvalidCastException for items such as separators, and the Catch
                ' skips them.
                tsmi = CType(tsddi, ToolStripMenuItem)
            Catch exc As InvalidCastException
                Continue For
            End Try
            tsmi.Enabled = False
        Next
    End Sub
#End Region

End Class
