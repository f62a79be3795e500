Imports System.Threading

Imports Microsoft.Office.Interop

Imports System.IO
Imports System.Text
Imports System.Net

Imports System.Runtime.InteropServices
Imports System.Globalization

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the form's user settings as properties and ties the form into system-wide input: a
    ''' low-level mouse hook and a hotkey handler turn clicks, wheel turns and registered hotkeys
    ''' into button clicks, drawer pop-ups, planet-wheel actions, picture scaling and document
    ''' scrolling. Load sets the culture, variables, properties and controls, then registers hooks
    ''' and hotkeys before the form becomes visible. Shown then restores the recent-pictures menu
    ''' and the size and frame choices, and opens the drawer. prevKeyCode is shared between the
    ''' button-down and button-up cases, so the planet wheel reacts to a release only when it
    ''' matches the press. Helpers force focus onto another window, synthesise keyboard and mouse
    ''' input through SendInput, and query a web page about a serial number, retrying on network
    ''' errors.
    ''' </summary>
    Public Property AutoMergeConsecRefs As Boolean
    Public Property AutoPopRefTypeOptions As Boolean
    Public Property AutoCaption As Boolean
    Public Property ChapNumLegal As Boolean
    Public Property AutoInsertRef As Boolean
    Public Property AutoChangePicSize As Boolean
    Public Property ChangePicHeight As Boolean
    Public Property ChangePicWidth As Boolean
    Public Property PopUpDrawer As Boolean
    Public Property PopUpDrawerSCKeys As Integer
    Public Property PopUpFuncMenu As Boolean
    Public Property MfFmPopupPixels As Decimal

    ''' <summary>
    ''' Every assignment also calls SetCmsBackColor, so the stored colour and that call stay in
    ''' step. Code that writes _cmsColor directly skips the call.
    ''' </summary>
    Public Property CmsColor As Integer
        Get
            Return _cmsColor
        End Get
        Set(ByVal value As Integer)
            _cmsColor = value
            SetCmsBackColor()
        End Set
    End Property
    Public Property SetupFormColor As Integer
    Public Property AdjustPicViaMW As Boolean
    Public Property ScrollDocViaMW As Boolean
    Public Property RegSCKeys As Boolean
    Public Property FnIndent As Boolean
    Public Property FnSepIndent As Boolean
    Public Property NumberStyle As String
    Public Property NumberRule As Integer
    Public Property FnSBV As Decimal
    Public Property FnSBU As Integer
    Public Property FigCapCRheadText As String
    Public Property FigCapCRendText As String
    Public Property TabCapCRheadText As String
    Public Property TabCapCRendText As String
    Public Property EquCapCRheadText As String
    Public Property EquCapCRendText As String
    Public Property PaperCheck As Boolean
    Public Property PaperModify As Boolean
    Public Property CountLeft As Decimal
    Public Property CountCharged As Decimal
    Public Property RefFormatSimplified As Boolean
    Public Property NavSelectOn As Boolean
    Public Property CapParsForFigCur As Integer
    Public Property CapParsForTabCur As Integer
    ''' <summary>
    ''' The getter returns the stored array itself, not a copy, so changing an element through it
    ''' changes the saved settings for figure captions. The same holds for CapParsForTab.
    ''' </summary>
    Public Property CapParsForFig As CaptionParamsForFigAndTab()
        Get
            Return _capParsForFig
        End Get
        Set(ByVal value As CaptionParamsForFigAndTab())
            _capParsForFig = value
        End Set
    End Property
    Public Property CapParsForTab As CaptionParamsForFigAndTab()
        Get
            Return _capParsForTab
        End Get
        Set(ByVal value As CaptionParamsForFigAndTab())
            _capParsForTab = value
        End Set
    End Property
    Public Property CapParsForEqu As CaptionParamsForEqu
    Public Property BilinForFig As BilinForFigAndTab
    Public Property BilinForTab As BilinForFigAndTab
    Public Property PicSize As PictureSize
    Public Property SCKeysForBtns As ShortCutKeysForBtns
    Public Property ArrFontNames As Word.FontNames
    ' ''' -------------- TaskPane props -------------------
    Friend Property RSCount As Integer

    Public Property RSHeadingNames As List(Of String)

    Public Property CurTemplateSetupID As Integer
    Public Property ThesisTemplateSetups As List(Of TemplateSetup)

    Public Property PlanetWheelOn As Boolean
    Public Property ShowWheelKey As Integer
    Public Property SwitchWheelKey As Integer
    ' ''' --------------planet wheel props------------------
    Public Property CurWheelSetupID As Integer

    Public Property PlanetWheelSetups As List(Of PlanetWheelSetup)

    Friend Property WordLanguage As Word.WdLanguageID
    Friend Property WordVersion As String

    Friend Property NumOfFigs4MultiFigCap As Integer
    Friend Property InlineShapes4MultiFigCap As Word.InlineShape()

    ''' <summary>
    ''' For WM_HOTKEY, wParam carries the id the hotkey was registered with. Ids are compared as
    ''' strings, so only the nine values 100 to 900 fire a button. Any other id, and every other
    ''' message, only reaches MyBase.WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = WM_HOTKEY Then
            ' Run the appropriate code based on which hotkey was pressed.
            Select Case m.WParam.ToString
                Case "100"
                    btnQuickCaption.PerformClick()
                Case "200"
                    btnFigCaption.PerformClick()
                Case "300"
                    btnTabCaption.PerformClick()
                Case "400"
                    btnEquCaption.PerformClick()
                Case "500"
                    btnRecordRef.PerformClick()
                Case "600"
                    btnInsertRef.PerformClick()
                Case "700"
                    btnEditRefs.PerformClick()
                Case "800"
                    btnRecordLoc.PerformClick()
                Case "900"
                    btnInsertFootNote.PerformClick()
            End Select
        End If
        MyBase.WndProc(m)

    End Sub
    '-----------------------------------------------------------------------------------
    '*************************** PopUp Drawer ************************************************
    '-----------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------
    '*************************** Scale Picture ************************************************
    '-----------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------
    '*************************** ScalePicFast ************************************************
    '-----------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------
    '********************** ScrollDocByLarge and ScrollDocByPage ********************************
    '-----------------------------------------------------------------------------------

    Private Function MouseProc(ByVal nCode As Integer, ByVal wParam As Integer, _
               ByRef lParam As MSLLHOOKSTRUCT) As Integer

        ' Only HC_ACTION notifications are inspected. Any other code goes straight to
        ' CallNextHookEx, so the event is passed on untouched.
        If nCode = HC_ACTION Then
            Dim hiword As Integer

            Select Case wParam
                Case WM_LBUTTONDOWN
                    ' A Ctrl+left press runs CrossRefJump, except while a location return or an
                    ' automatic reference insertion is in progress. The culture has to be set on
                    ' the new thread before Start, because it is a per-thread setting.
                    If (Control.ModifierKeys And Keys.Control) = Keys.Control _
                        AndAlso bReturnLoc = False AndAlso autoRefInserting = False Then

                        crossRefJumpThread = New Thread(AddressOf CrossRefJump)
                        If enVersion Then
                            crossRefJumpThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
                        End If
                        crossRefJumpThread.Start()
                        ' Join blocks the hook callback until CrossRefJump finishes, so the click
                        ' reaches the next hook only after the jump is done.
                        crossRefJumpThread.Join()
                    End If
                    TadShowTlpSCkeys()
                    ' Recording LButton marks that the press happened while the wheel or drawer
                    ' key was held. The matching up case does not use it to show the wheel.
                    If IsKeyDown4ShowWheel() OrElse IsKeyDown4PopUpDrawer() Then
                        prevKeyCode = Keys.LButton
                    End If
                    Exit Select
                Case WM_RBUTTONDOWN
                    prevKeyCode = Keys.RButton
                    Exit Select
                Case WM_MBUTTONDOWN
                    prevKeyCode = Keys.MButton

                    Exit Select
                Case WM_XBUTTONDOWN
                    ' For X buttons, the high word of mouseData names the button. For example,
                    ' mouseData &H20000 shifted right by 16 gives 2, which is XBUTTON2.
                    hiword = lParam.mouseData >> 16
                    Select Case hiword
                        Case XBUTTON1
                            prevKeyCode = Keys.XButton1
                            Exit Select
                        Case XBUTTON2
                            prevKeyCode = Keys.XButton2
                            Exit Select
                    End Select
                    Exit Select
                Case WM_LBUTTONUP
                    ' Builds the auto-insert thread object only once, when none exists yet and
                    ' AutoInsertRef is on. This case does not start it.
                    If IsNothing(winSelChgThread) = True AndAlso AutoInsertRef Then
                        winSelChgThread = New System.Threading.Thread(AddressOf AutoInsertRefProc)
                        If enVersion Then
                            winSelChgThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
                        End If
                    End If
                    ' While shortcut keys are being edited in the planet wheel, any left release
                    ' brings the wheel form to the front. Focus goes back to the name box unless
                    ' one of the three edit boxes already has it.
                    If isEditingSCkeys Then
                        SetForegroundWindowInternal(planetWheelForm.Handle)
                        With ucPlanetWheel
                            If .txtSCname.Focused = False AndAlso .txtSCkeys.Focused = False AndAlso .txtSCrepeat.Focused = False Then
                                .txtSCname.Focus()
                            End If
                        End With
                    End If

                    If AutoPopRefTypeOptions Then
                        ' A timer defers the reference-type options menu, so it appears after the
                        ' click has been handled instead of inside the hook callback.
                        timerShowCms.Start()
                    End If
                    Exit Select
                Case WM_RBUTTONUP
                    If IsNothing(prgsForm) = False Then
                        Call MinimizePrgsForm()
                    End If
                    Exit Select
                Case WM_MBUTTONUP
                    ' A middle click with the pop-up key held repeats the last command: the recently
                    ' used one when the function menu pops up, else the last main function.
                    If PopUpDrawer AndAlso IsKeyDown4PopUpDrawer() Then
                        If PopUpFuncMenu Then timerExecuteRecentCmd.Start() Else timerExecuteRecentMainFuncCmd.Start()
                    End If
                    ' The wheel is offered only if the last press was also the middle button and
                    ' neither the function menu nor the drawer is showing. A wheel turn also sets
                    ' prevKeyCode to MButton, so it satisfies this check too.
                    If prevKeyCode = Keys.MButton Then
                        If cmsFunctions.Visible = False AndAlso isDrawerPopUp = False Then
                            ShowPlanetWheelIfKeyMatch(Keys.MButton)
                        End If
                    End If
                    Exit Select
                Case WM_XBUTTONUP
                    hiword = lParam.mouseData >> 16
                    Select Case hiword
                        Case XBUTTON1
                            If prevKeyCode = Keys.XButton1 Then
                                If cmsFunctions.Visible = False AndAlso isDrawerPopUp = False Then
                                    ShowPlanetWheelIfKeyMatch(Keys.XButton1)
                                End If
                            End If
                            Exit Select
                        Case XBUTTON2
                            If prevKeyCode = Keys.XButton2 Then
                                If cmsFunctions.Visible = False AndAlso isDrawerPopUp = False Then
                                    ShowPlanetWheelIfKeyMatch(Keys.XButton2)
                                End If
                            End If
                            Exit Select
                    End Select
                    Exit Select

                Case WM_MOUSEMOVE

                    If autoRefInserting Then
                        TadMoveAutoInsertRefFormWithMouse()
                    End If

                    ' While the wheel form is open but not yet visible, it follows the cursor.
                    ' Once visible, the cursor position selects a sector, unless keys are being
                    ' edited or a command is repeating.
                    If isPlanetWheelFormOpen Then
                        If isPWvisible = False Then
                            TadMovePlanetWheelFormWithMouse()
                        Else
                            If isEditingSCkeys = False AndAlso isSCcommandRepeating = False Then
                                TadDetectCursorLocInPlanetWheel()
                            End If
                        End If
                    End If
                    If PopUpDrawer Then

                        If isWordWindowActive AndAlso Not cmsFunctions.Visible AndAlso _
                            Not isDrawerPopUp AndAlso isDrawerPopUpAllowed AndAlso _
                            Not autoRefInserting Then

                            ' A MfFmPopupPixels of zero turns off the mouse-move pop-up entirely.
                            ' Otherwise both the modifier key and the movement test must pass.
                            If MfFmPopupPixels > 0 AndAlso IsModiKeyDown4PopUpDrawer() _
                             AndAlso IsMouseMoveEnough4PopUpDrawer() Then

                                TadPopUp(lParam)
                            End If
                        End If

                    End If
                    Exit Select

                Case WM_MOUSEWHEEL, WM_MOUSEHWHEEL
                    prevKeyCode = Keys.MButton
                    'mouse button state show or hide.
                    If isHoldThere AndAlso isEditingSCkeys = False Then
                        ' With SwitchWheelKey 0 or 2 and the wheel held open, the wheel turn
                        ' switches the planet wheel. Returning -1 without calling CallNextHookEx
                        ' keeps the wheel message from reaching other windows, so the document
                        ' does not scroll.
                        If SwitchWheelKey = 0 OrElse SwitchWheelKey = 2 Then
                            SwitchPlanetWheel(lParam)
                            Return -1 'inhibit mouse scroll
                        End If
                    End If
                    If AdjustPicViaMW Then
                        ' Shift+Ctrl or Shift+Alt (Shift+Ctrl+Alt also matches) calls TadScale
                        ' with True, and Shift alone calls it with False. The scroll block below
                        ' uses the same combinations with the flag inverted: Shift alone passes
                        ' True.
                        If (Control.ModifierKeys And (Keys.Shift Or Keys.Control)) = (Keys.Shift Or Keys.Control) _
                        OrElse (Control.ModifierKeys And (Keys.Shift Or Keys.Alt)) = (Keys.Shift Or Keys.Alt) Then
                            TadScale(lParam, True)
                        ElseIf (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                            TadScale(lParam, False)
                        End If
                    End If

                    If ScrollDocViaMW Then
                        If (Control.ModifierKeys And (Keys.Shift Or Keys.Control)) = (Keys.Shift Or Keys.Control) _
                        OrElse (Control.ModifierKeys And (Keys.Shift Or Keys.Alt)) = (Keys.Shift Or Keys.Alt) Then
                            TadScroll(lParam, False)
                        ElseIf (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                            TadScroll(lParam, True)
                        End If
                    End If

                    ' Each wheel turn, with no modifier test, flips NavSelectOn when its menu item
                    ' is visible. The menu text is updated to match. The event is still passed on
                    ' afterwards.
                    If Registered OrElse RegWhileTryIt Then
                        If tsmiNavSelect.Visible Then
                            NavSelectOn = Not NavSelectOn
                            UpdateTextTsmiNavSelect()
                        End If
                    End If

                    ' Likewise, a wheel turn toggles the simplified reference format whenever that
                    ' menu item is shown.
                    If tsmiRefFormat.Visible Then
                        RefFormatSimplified = Not RefFormatSimplified
                        UpdateTextTsmiRefFormat()
                    End If

            End Select
        End If

        Return CallNextHookEx(MHHookID, nCode, wParam, lParam)
    End Function

    ''' <summary>
    ''' Forces hWnd to the foreground by first attaching this thread's input to the foreground
    ''' window's thread. The foreground lock timeout is read before it is zeroed, so the original
    ''' value can be restored after SetForegroundWindow. When both threads are the same, nothing is
    ''' attached and the timeout is left alone.
    ''' </summary>
    Friend Sub SetForegroundWindowInternal(ByVal hWnd As IntPtr)
        Dim curThreadID As Integer
        Dim appThreadId As Integer
        Dim hForegroundWdObjWnd As IntPtr
        Dim timeout As Long = 0

        hForegroundWdObjWnd = GetForegroundWindow() 'Get the handle of the foreground Window

        'Get the ID for the current thread 
        curThreadID = GetCurrentThreadId()
        'Get the ID for the foreground thread 
        appThreadId = GetWindowThreadProcessId(CInt(hForegroundWdObjWnd), 0)

        'If different - their inputs are not already connected, so try, and 
        'indicate further attachments should fail (since we are going to 
        'disconnect in a minute) 
        If (curThreadID <> appThreadId) Then
            AttachThreadInput(curThreadID, appThreadId, True)
            'Adjust the focus timeouts etc., retaining the original values 
            SystemParametersInfo(SPI_GETFOREGROUNDLOCKTIMEOUT, 0, timeout, 0)
            SystemParametersInfo(SPI_SETFOREGROUNDLOCKTIMEOUT, 0, 0, 0)
            AllowSetForegroundWindow(curThreadID)
        End If
        'Actually bring the target window to the foreground
        SetForegroundWindow(hWnd)
        'Now reset the focus timeouts etc. 
        If (curThreadID <> appThreadId) Then
            SystemParametersInfo(SPI_SETFOREGROUNDLOCKTIMEOUT, 0, timeout, 0)
            AttachThreadInput(curThreadID, appThreadId, False)
        End If
    End Sub

    Private Function IsWdObjWndNeedToBeSetForeground() As Boolean
        Dim hwnd As IntPtr = 0
        Dim cls As New StringBuilder(256)
        hwnd = GetForegroundWindow()
        ' GetClassName returns 0 on failure, which yields False. The names tested are the desktop
        ' shell windows and the Explorer folder window class.
        If GetClassName(hwnd, cls, 256) > 0 Then
            Dim className As String = cls.ToString()
            If (className = "Progman") OrElse _
                (className = "CabinetWClass") OrElse _
                (className = "WorkerW") Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Absolute coordinates are normalised to 0..65535 across the primary screen. For example, on a
    ''' 1920×1080 screen, x=80 gives 80×65535/1920 = 2730.6, which becomes 2731, and y=10 gives 607.
    ''' The sequence presses at pixel (80,10), drags to (490,340) and releases there.
    ''' </summary>
    Private Sub SimulateMouseEvents()
        ' Set up a generic mouse input object.
        Dim mi(3) As INPUT
        For i As Integer = 0 To 3
            mi(i).type = INPUT_MOUSE
        Next i
        'Move the mouse.
        ' Specify that they are absolute coordinates so we 
        ' don't have to calculate them for the user's screen.
        mi(0).mi.dwFlags = MOUSEEVENTF_ABSOLUTE + MOUSEEVENTF_MOVE
        mi(0).mi.dx = CInt((30 + 50) * (65535 / System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width))
        mi(0).mi.dy = CInt(10 * (65535 / System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height))

        'Perform a left mouse-button down, a move and up.
        mi(1).mi.dwFlags = MOUSEEVENTF_LEFTDOWN
        mi(2).mi.dwFlags = MOUSEEVENTF_ABSOLUTE + MOUSEEVENTF_MOVE
        mi(2).mi.dx = CInt((30 + 460) * (65535 / System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width))
        mi(2).mi.dy = CInt(340 * (65535 / System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height))
        mi(3).mi.dwFlags = MOUSEEVENTF_LEFTUP

        ' All four events go in one SendInput call, so they are queued together without other
        ' input between them.
        SendInput(4, mi, Marshal.SizeOf(GetType(INPUT)))
    End Sub

    Private Sub SimulateKeyDown(ByVal keyCode As UInt16)
        Dim ki(0) As INPUT
        ki(0).type = INPUT_KEYBOARD
        ki(0).ki.wVk = keyCode
        ki(0).ki.dwFlags = KEYEVENTF_KEYDOWN

        SendInput(1, ki, Marshal.SizeOf(GetType(INPUT)))
    End Sub

    Private Sub SimulateKeyUp(ByVal keyCode As UInt16)
        Dim ki(0) As INPUT
        ki(0).type = INPUT_KEYBOARD
        ki(0).ki.wVk = keyCode
        ki(0).ki.dwFlags = KEYEVENTF_KEYUP

        SendInput(1, ki, Marshal.SizeOf(GetType(INPUT)))
    End Sub

    ''' <summary>
    ''' Sends down and up in a single SendInput call. TadSimulateKeyPress instead uses two calls and
    ''' then pauses.
    ''' </summary>
    Private Sub SimulateKeyPress(ByVal keyCode As UInt16)
        Dim ki(1) As INPUT
        ki(0).type = INPUT_KEYBOARD
        ki(0).ki.wVk = keyCode
        ki(0).ki.dwFlags = KEYEVENTF_KEYDOWN

        ki(1).type = INPUT_KEYBOARD
        ki(1).ki.wVk = keyCode
        ki(1).ki.dwFlags = KEYEVENTF_KEYUP

        SendInput(2, ki, Marshal.SizeOf(GetType(INPUT)))
    End Sub

    Private Sub TadSimulateKeyPress(ByVal keyCode As UInt16)
        SimulateKeyDown(keyCode)
        SimulateKeyUp(keyCode)
        ' The 10 ms pause spaces consecutive keys when TadSimulateKeyPress is used for a list of
        ' keys.
        Thread.Sleep(10)
    End Sub

    ''' <summary>
    ''' Modifiers go down in the order given, each key is pressed and released with its pause, and
    ''' the modifiers are released in reverse order. For example, Ctrl, Shift with C gives Ctrl↓
    ''' Shift↓ C↓ C↑ Shift↑ Ctrl↑.
    ''' </summary>
    Private Sub SimulateModifiedKeyStroke(ByVal modifierCodes As List(Of UInt16), ByVal keyCodes As List(Of UInt16))
        ' The reversed list is a separate copy, so the caller's modifierCodes keeps its order.
        Dim reversedModiCodes As New List(Of UInt16)(modifierCodes)
        reversedModiCodes.Reverse()

        modifierCodes.ForEach(AddressOf SimulateKeyDown)
        keyCodes.ForEach(AddressOf TadSimulateKeyPress)

        reversedModiCodes.ForEach(AddressOf SimulateKeyUp)
    End Sub


    Private Sub MainForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Cross-thread checking is turned off only around restoring the drawer and is turned back
        ' on afterwards.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        If isDrawerPopUp Then
            RestoreOriDrawerStatus()
            isDrawerPopUp = False
        End If
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stays hidden while it is rebuilt and positioned. It becomes visible only after
        ' the hooks and hotkeys are registered.
        Me.Visible = False
        If enVersion Then
            System.Threading.Thread.CurrentThread.CurrentUICulture = _
                New CultureInfo("en-US")
            ' After switching to the en-US UI culture, the designer controls are cleared and
            ' recreated, so their resources reload in that culture.
            Me.Controls.Clear()
            InitializeComponent()
        End If

        CreateAppMutex()

        InitVars()

        InitProps()
        InitStyleNames()
        Me.Icon = My.Resources.AppIcon

        Me.BackgroundImage = My.Resources.b_l_d0_c 'load these three props for setting initial postion of <me>.
        Me.Size = New Size(256, 256)

        Me.Location = GetDrawerStartLoc(DrawerStartPos) 'GetDrawerStartLoc() depends on these three props.
        ' Records the computed start position as the drawer's pop-up location.
        drawerPopUpLoc = Me.Location

        Me.ShowInTaskbar = False
        InitCtrls()
        RegHooksAndHotKeys()
        Me.Visible = True
    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'set mru display.
        Dim idx = 0
        Dim menuItem As ToolStripMenuItem

        ' Queue entries fill the drop-down items in order, so the menu must hold at least as many
        ' items as mruQue. Items are only checked here, never unchecked.
        For Each pair As Mru.ValuePair In mruObj.mruQue
            menuItem = CType(tsmiMruPics.DropDownItems.Item(idx), ToolStripMenuItem)
            With menuItem
                If pair.State <> 0 Then
                    .Checked = True
                End If
                .Text = pair.Name
                .Enabled = True
                .Visible = True
            End With
            idx = idx + 1
        Next

        'startup setup 1: sizelvl, frmtype, colortype, theme, fixedpics.
        'set Menu Size
        'use sizelvl to setup form size.
        menuItem = CType(Me.tsmiDrawerSize.DropDownItems.Item(2 - SizeLvl), ToolStripMenuItem)
        menuItem.Checked = True

        'set Menu FrmType
        If PhotoFrmPortrait = True Then
            menuItem = CType(Me.tsmiFrmType.DropDownItems.Item(1), ToolStripMenuItem)
            menuItem.Checked = True
        Else
            menuItem = CType(Me.tsmiFrmType.DropDownItems.Item(0), ToolStripMenuItem)
            menuItem.Checked = True
        End If

        ChangeBkImage()

        ChangeBtnsLocSizeFont()
        ' Levels 0, 1 and 2 give 128, 192 and 256 pixel forms. Any other value leaves the 256×256
        ' size set in Load.
        Select Case SizeLvl
            Case 0
                ChangeFormSize(128, 128)
            Case 1
                ChangeFormSize(192, 192)
            Case 2
                ChangeFormSize(256, 256)
        End Select

        If Me.DrawerOpenPrepared(ArrFontNames, False) Then
            Me.OpenDrawer()
        End If

        If File.Exists(targePath) Then
            bPicFileNotFound = False
        Else
            bPicFileNotFound = True
            ' First requires at least one PicItem whose fileDir plus Name equals targePath. That
            ' entry's name is shown in the message.
            Dim firstItemNotFound = (From picItem In mruObj.mruXElem.Descendants("PicItem") Where _
                                    fileDir & picItem.@Name = targePath).First()
            MessageBox.Show(My.Resources.TadStrings.msgRecentPicFileNotFound & firstItemNotFound.@Name.ToString,
                            My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' strs must hold at least three values: serial number, the WordTWpsF value and a misc value.
    ''' These are appended to the query string as given.
    ''' </summary>
    Private Function CppWdObj(ByVal ParamArray strs As String()) As Boolean
        Dim retVal As Boolean
        Dim strSerialNum As String = strs(0)
        Dim strWordTWpsF As String = strs(1)
        Dim strMisc = strs(2)
        Dim strUrl As String = urlHome & "/interaction_tad/CheckWebData4Trial.asp?Requester=ThesesAssistDrawer"
        strUrl &= "&SerialNumber=" & strSerialNum
        strUrl &= "&WordTWpsF=" & strWordTWpsF
        strUrl &= "&Misc=" & strMisc
        Dim webReq As WebRequest = WebRequest.Create(strUrl)
        Dim webResp As HttpWebResponse
        Dim newStream As Stream

        Dim strReply As String
        Try
            webResp = DirectCast(webReq.GetResponse(), HttpWebResponse)
            newStream = webResp.GetResponseStream()
            Dim respStrm As New StreamReader(newStream)
            strReply = respStrm.ReadToEnd()
            respStrm.Close()
            newStream.Close()
            webResp.Close()
            ' A reply of "0" records the result through UpdateMruXmlFileFnsb, and the function
            ' returns False. Any other reply resets the retry budget to 5 and returns True.
            Select Case strReply
                Case "0"
                    'the serial number is not legal or has already been used by others.
                    UpdateMruXmlFileFnsb("l")
                    Exit Select
                Case Else
                    numTries4ChkData = 5
                    retVal = True
            End Select

            Return retVal

        Catch ex As WebException
            ' Each WebException costs one try and waits 500 ms before recursing with the same
            ' arguments. From 5, up to four retries follow before the message is shown, and the
            ' result is then False.
            numTries4ChkData -= 1
            Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return CppWdObj(strs)
            Else
                ShowMsg4ChkData4TrialException()
            End If
        End Try
    End Function

End Class
