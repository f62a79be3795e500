Imports Word = Microsoft.Office.Interop.Word
Imports System.IO
Imports System.Net
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Enums of the key settings"
    ''' <summary>
    ''' The values are the item indices of comboPopUpDrawerSCKeys in the settings dialog, stored as
    ''' PopUpDrawerSCKeys.
    ''' </summary>
    Friend Enum PopupDrawerSCKeysRange
        Ctrl = 0
        Shift = 1
        Alt = 2
    End Enum

    ''' <summary>
    ''' The values are the item indices of cboShowWheelkey, stored as ShowWheelKey; they agree with
    ''' GetShowWheelKeyCode (0 to 2 keyboard modifiers, 3 the middle button, 4 and 5 the X buttons).
    ''' </summary>
    Friend Enum ShowWheelKeyRange
        Ctrl = 0
        Shift = 1
        Alt = 2
        Mid = 3
        X1 = 4
        X2 = 5
    End Enum
#End Region

#Region "Activate Word"
    ''' <summary>
    ''' Brings Word back in front, e.g. after a message box that this form showed.
    ''' </summary>
    Friend Sub ActivateWdObj(ByVal app As Word.Application)
        app.Activate()
    End Sub

    ''' <summary>
    ''' Gives the focus back after a command: to the window that was in front before the drawer or a
    ''' menu popped up, or to Word when nothing popped up.
    ''' </summary>
    Friend Sub ActivateWdObj2(ByVal app As Word.Application)
        If fgHwndB4PopUp = IntPtr.Zero Then
            app.Activate()
        Else
            SetForegroundWindowInternal(fgHwndB4PopUp)
        End If
    End Sub
#End Region

#Region "Drawer layout"
    ''' <summary>
    ''' Screen dots per inch over the 96 of a 100% display, e.g. 1.25 at 120 dpi.
    ''' </summary>
    Private Function GetScreenScale() As Single
        Using g As Graphics = Me.CreateGraphics()
            Return g.DpiX / 96.0F
        End Using
    End Function

    ''' <summary>
    ''' The corner of the working area given by pos: 0 upper left, 1 upper right, 2 lower left, 3
    ''' lower right (the order of the screen panels in the settings dialog). Uses the current size.
    ''' </summary>
    Private Function GetDrawerStartLoc(ByVal pos As Integer) As Point
        Dim wa As Rectangle = Screen.PrimaryScreen.WorkingArea
        Select Case pos
            Case 0
                Return New Point(wa.Left, wa.Top)
            Case 1
                Return New Point(wa.Right - Me.Width, wa.Top)
            Case 2
                Return New Point(wa.Left, wa.Bottom - Me.Height)
            Case Else
                Return New Point(wa.Right - Me.Width, wa.Bottom - Me.Height)
        End Select
    End Function

    ''' <summary>
    ''' The drawer starts closed: its buttons show only once it is opened.
    ''' </summary>
    Private Sub HideButtons()
        btnQuickCaption.Visible = False
        btnFigCaption.Visible = False
        btnTabCaption.Visible = False
        btnEquCaption.Visible = False
        btnSetUp.Visible = False
        btnRecordRef.Visible = False
        btnInsertRef.Visible = False
        btnEditRefs.Visible = False
        btnRecordLoc.Visible = False
        btnInsertFootNote.Visible = False
    End Sub

    ''' <summary>
    ''' The theses check and theses modify menus (all three copies) show only when the settings
    ''' PaperCheck and PaperModify turn them on.
    ''' </summary>
    Private Sub HideTsmis()
        If Not PaperCheck Then
            tsmiThesesCheck.Visible = False
            tsmiThesesCheck1.Visible = False
            tsmiThesesCheck2.Visible = False
        End If
        If Not PaperModify Then
            tsmiThesesModify.Visible = False
            tsmiThesesModify1.Visible = False
            tsmiThesesModify2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Size of the drawer side for SizeLvl 0, 1 and 2: 128, 192 and 256 pixels.
    ''' </summary>
    Private Function GetDrawerSide() As Integer
        Return 128 + 64 * SizeLvl
    End Function

    ''' <summary>
    ''' The photo shown in the frame, read from targePath by ChangeBkImage.
    ''' </summary>
    Private drawerPhoto As Image

    ''' <summary>
    ''' The photo window: 3/4 of the side one way and 9/16 the other (4:3), centred, standing in a
    ''' portrait frame and lying in a landscape one, before the frame is turned by PhotoFrmPos.
    ''' </summary>
    Private Function GetPhotoRect() As Rectangle
        Dim side As Integer = GetDrawerSide()
        Dim longSide As Integer = side * 3 \ 4
        Dim shortSide As Integer = side * 9 \ 16
        If PhotoFrmPortrait Then
            Return New Rectangle((side - shortSide) \ 2, (side - longSide) \ 2, shortSide, longSide)
        End If
        Return New Rectangle((side - longSide) \ 2, (side - shortSide) \ 2, longSide, shortSide)
    End Function

    ''' <summary>
    ''' The frame at the drawer size, turned by PhotoFrmPos quarter turns, becomes the background,
    ''' and the current photo (targePath) is read for MainForm_Paint. White is the form's
    ''' TransparencyKey, so what lies outside the frame stays see-through.
    ''' </summary>
    Private Sub ChangeBkImage()
        Dim side As Integer = GetDrawerSide()
        Dim bkImage As New Bitmap(side, side)
        Using frame As Image = My.Resources.b_l_d0_c, g As Graphics = Graphics.FromImage(bkImage)
            frame.RotateFlip(CType(PhotoFrmPos Mod 4, RotateFlipType))
            g.Clear(Color.White)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(frame, 0, 0, side, side)
        End Using
        Me.BackgroundImage = bkImage
        Me.BackgroundImageLayout = ImageLayout.None

        If Not IsNothing(drawerPhoto) Then drawerPhoto.Dispose() : drawerPhoto = Nothing
        If File.Exists(targePath) Then
            ' Read through a managed stream: GDI+ itself does not know the path as the program writes it.
            Using photoStream As New FileStream(targePath, FileMode.Open, FileAccess.Read), photo As Image = Image.FromStream(photoStream)
                drawerPhoto = New Bitmap(photo)
            End Using
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The photo fills its window in the frame, its middle part kept when the shapes differ, and
    ''' is turned with the frame.
    ''' </summary>
    Private Sub MainForm_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        If IsNothing(drawerPhoto) Then Return
        Dim photoRect As Rectangle = GetPhotoRect()
        Dim scale As Single = Math.Max(photoRect.Width / drawerPhoto.Width, photoRect.Height / drawerPhoto.Height)
        Dim srcW As Single = photoRect.Width / scale
        Dim srcH As Single = photoRect.Height / scale
        Dim srcRect As New RectangleF((drawerPhoto.Width - srcW) / 2, (drawerPhoto.Height - srcH) / 2, srcW, srcH)
        Dim half As Single = GetDrawerSide() / 2.0F
        With e.Graphics
            .TranslateTransform(half, half)
            .RotateTransform(90 * (PhotoFrmPos Mod 4))
            .TranslateTransform(-half, -half)
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .DrawImage(drawerPhoto, photoRect, srcRect, GraphicsUnit.Pixel)
            .ResetTransform()
        End With
    End Sub

    ''' <summary>
    ''' Left button: a drag starts (orignialLoc is where the drawer was, mouseOffset where the press
    ''' was on the screen). Right button: the menu of the part pressed, cmsPhoto on the photo and
    ''' cmsDrawer elsewhere on the drawer.
    ''' </summary>
    Private Sub MainForm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            orignialLoc = Me.Location
            mouseOffset = PointToScreen(e.Location)
        ElseIf e.Button = MouseButtons.Right Then
            Dim photoRect As Rectangle = GetPhotoRect()
            ' A quarter turn of the frame lays the centred window on its other side.
            If PhotoFrmPos Mod 2 = 1 Then photoRect = New Rectangle(photoRect.Y, photoRect.X, photoRect.Height, photoRect.Width)
            If photoRect.Contains(e.Location) Then
                cmsPhoto.Show(Me, e.Location)
            Else
                cmsDrawer.Show(Me, e.Location)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The drawer follows the mouse while the left button is held; where it is left is the place it
    ''' goes back to after popping up (oriDrawerLoc).
    ''' </summary>
    Private Sub MainForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        If e.Button <> MouseButtons.Left Then Return
        currentLoc = PointToScreen(e.Location)
        Me.Location = New Point(orignialLoc.X + currentLoc.X - mouseOffset.X, orignialLoc.Y + currentLoc.Y - mouseOffset.Y)
        If Not isDrawerPopUp Then oriDrawerLoc = Me.Location
    End Sub

    ''' <summary>
    ''' The designer lays the buttons out on the 256-pixel drawer; their first places and sizes are
    ''' kept in locBtn*/sizeBtn* (InitVars) and scaled here to the drawer size, fonts with them.
    ''' </summary>
    Private Sub ChangeBtnsLocSizeFont()
        Dim ratio As Single = GetDrawerSide() / 256.0F

        ScaleBtnLocSizeFont(btnQuickCaption, locBtnQuickCaption, sizeBtnQuickCaption, ratio)
        ScaleBtnLocSizeFont(btnFigCaption, locBtnFigCaption, sizeBtnFigCaption, ratio)
        ScaleBtnLocSizeFont(btnTabCaption, locBtnTabCaption, sizeBtnTabCaption, ratio)
        ScaleBtnLocSizeFont(btnEquCaption, locBtnEquCaption, sizeBtnEquCaption, ratio)
        ScaleBtnLocSizeFont(btnSetUp, locBtnSetUp, sizeBtnSetUp, ratio)
        ScaleBtnLocSizeFont(btnRecordRef, locBtnRecordRef, sizeBtnRecordRef, ratio)
        ScaleBtnLocSizeFont(btnInsertRef, locBtnInsertRef, sizeBtnInsertRef, ratio)
        ScaleBtnLocSizeFont(btnEditRefs, locBtnEditRefs, sizeBtnEditRefs, ratio)
        ScaleBtnLocSizeFont(btnRecordLoc, locBtnRecordLoc, sizeBtnRecordLoc, ratio)
        ' The "ReturnLoc" slot belongs to btnInsertFootNote (see InitVars).
        ScaleBtnLocSizeFont(btnInsertFootNote, locBtnReturnLoc, sizeBtnReturnLoc, ratio)
    End Sub

    Private Sub ScaleBtnLocSizeFont(ByVal btn As Button, ByVal loc As Point, ByVal sz As Size, ByVal ratio As Single)
        btn.Location = New Point(CInt(loc.X * ratio), CInt(loc.Y * ratio))
        btn.Size = New Size(CInt(sz.Width * ratio), CInt(sz.Height * ratio))
        btn.Font = New Font(Me.Font.FontFamily, Me.Font.Size * ratio, Me.Font.Style, Me.Font.Unit)
    End Sub

    ''' <summary>
    ''' Resizes the drawer and puts it back in its start corner, which is then the place it returns
    ''' to after a pop-up (oriDrawerLoc).
    ''' </summary>
    Private Sub ChangeFormSize(ByVal w As Integer, ByVal h As Integer)
        Me.Size = New Size(w, h)
        Me.Location = GetDrawerStartLoc(DrawerStartPos)
        oriDrawerLoc = Me.Location
        drawerPopUpLoc = Me.Location
    End Sub
#End Region

#Region "Open and close the drawer"
    ''' <summary>
    ''' The drawer can open only when Word is there (it is got here, as the program's Word); fontNames
    ''' then gets Word's font names. With showMsg the user is told when it cannot.
    ''' </summary>
    Private Function DrawerOpenPrepared(ByRef fontNames As Word.FontNames, ByVal showMsg As Boolean) As Boolean
        If IsNothing(wdObj) Then
            Try
                _wdObj = CType(CreateObject("Word.Application"), Word.Application)
            Catch ex As Exception
            End Try
        End If
        If IsNothing(wdObj) Then
            If showMsg Then ShowMsgDrawerNotWorkProperly()
            Return False
        End If
        fontNames = wdObj.FontNames
        Return True
    End Function

    ''' <summary>
    ''' Shows the buttons.
    ''' </summary>
    Private Sub OpenDrawer()
        btnQuickCaption.Visible = True
        btnFigCaption.Visible = True
        btnTabCaption.Visible = True
        btnEquCaption.Visible = True
        btnSetUp.Visible = True
        btnRecordRef.Visible = True
        btnInsertRef.Visible = True
        btnEditRefs.Visible = True
        btnRecordLoc.Visible = True
        btnInsertFootNote.Visible = True
        bDrawerOpen = True
    End Sub

    ''' <summary>
    ''' Word has gone: the buttons hide.
    ''' </summary>
    Private Sub CloseDrawer()
        HideButtons()
        bDrawerOpen = False
    End Sub

    ''' <summary>
    ''' The drawer is centred on p, kept inside the screen, and shown there by timerLagOpacity2One
    ''' once it has moved, so it never flashes at its old place.
    ''' </summary>
    Private Sub PopUpDrawerAtCursor(ByVal p As Point)
        Dim wa As Rectangle = Screen.FromPoint(p).WorkingArea
        Dim x As Integer = Math.Min(Math.Max(p.X - Me.Width \ 2, wa.Left), wa.Right - Me.Width)
        Dim y As Integer = Math.Min(Math.Max(p.Y - Me.Height \ 2, wa.Top), wa.Bottom - Me.Height)
        drawerPopUpLoc = New Point(x, y)
        Me.Opacity = 0
        SetForegroundWindowInternal(Me.Handle)
        timerLagOpacity2One.Start()
    End Sub

    ''' <summary>
    ''' First run of recPrevRngStlThread: records the style of the selection the drawer pops up
    ''' over, as the later runs (RecordSelStl4DrawerPopUp) do.
    ''' </summary>
    Private Sub ChkbtnRecStlClickedAndChangeStl(ByVal sel As Object)
        RecordSelStl4DrawerPopUp(CType(sel, Word.Selection))
    End Sub
#End Region

#Region "Hooks and hot keys"
    Private Sub InstallKeyboardHook()
        KBHHookID = New IntPtr(SetWindowsHookEx(WH_KEYBOARD_LL, KBDLLHookProcDelegate,
                                                GetModuleHandle(Process.GetCurrentProcess().MainModule.ModuleName), 0))
    End Sub

    Private Sub UninstallKeyboardHook()
        If KBHHookID <> IntPtr.Zero Then
            UnhookWindowsHookEx(KBHHookID.ToInt32())
            KBHHookID = IntPtr.Zero
        End If
    End Sub

    Private Sub InstallMouseHook()
        MHHookID = New IntPtr(SetWindowsHookEx(WH_MOUSE_LL, MDLLHookProcDelegate, LoadLibrary("User32"), 0))
    End Sub

    Private Sub UninstallMouseHook()
        If MHHookID <> IntPtr.Zero Then
            UnhookWindowsHookEx(MHHookID)
            MHHookID = IntPtr.Zero
        End If
    End Sub

    ''' <summary>
    ''' Low-level keyboard hook. It keeps prevKeyCode (the last key, shared with the mouse hook),
    ''' isKeyDown and isShiftDown; switches the planet wheel with the arrow keys while it is held;
    ''' and on releasing a key pressed alone shows the planet wheel or pops up the drawer (or the
    ''' function menu) when that key is the one the settings name.
    ''' </summary>
    Private Function KeyboardProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
        If nCode = HC_ACTION Then
            Dim vkCode As UInteger = lParam.vkCode
            Select Case wParam.ToInt32()
                Case WM_KEYDOWN, WM_SYSKEYDOWN
                    isKeyDown = True
                    If vkCode = Keys.ShiftKey OrElse vkCode = Keys.LShiftKey OrElse vkCode = Keys.RShiftKey Then isShiftDown = True
                    ' SwitchWheelKey 1 and 2 switch the wheel with the arrow keys (0 and 2 with the mouse wheel).
                    If isHoldThere AndAlso isEditingSCkeys = False AndAlso (SwitchWheelKey = 1 OrElse SwitchWheelKey = 2) Then
                        If SwitchPlanetWheel(vkCode) Then Return -1 'inhibit the arrow key
                    End If
                    ' The first press of the pop-up key (not its repeats) marks where the mouse is;
                    ' moving MfFmPopupPixels away from there with the key held pops up (MouseProc).
                    If prevKeyCode <> vkCode AndAlso IsModiKeyDown4PopUpDrawer(CType(vkCode, Keys)) Then circleCenter = MousePosition
                    prevKeyCode = vkCode
                    prevKbdKeyCode = vkCode

                Case WM_KEYUP, WM_SYSKEYUP
                    isKeyDown = False
                    If vkCode = Keys.ShiftKey OrElse vkCode = Keys.LShiftKey OrElse vkCode = Keys.RShiftKey Then isShiftDown = False
                    ' Only a key released right after its own press counts.
                    If prevKeyCode = vkCode Then
                        If PlanetWheelOn AndAlso cmsFunctions.Visible = False AndAlso isDrawerPopUp = False Then
                            ShowPlanetWheelIfKeyMatch(CType(vkCode, Keys))
                        End If
                        If PopUpDrawer AndAlso isWordWindowActive AndAlso Not cmsFunctions.Visible AndAlso
                            Not isDrawerPopUp AndAlso isDrawerPopUpAllowed AndAlso Not autoRefInserting AndAlso
                            IsKeyPressed4PopUpDrawer() AndAlso IsModiKeyDown4PopUpDrawer(CType(vkCode, Keys)) Then
                            TadPopUp()
                        End If
                    End If
            End Select
        End If

        Return CallNextHookEx(KBHHookID.ToInt32(), nCode, wParam, lParam)
    End Function

    ''' <summary>
    ''' Registers the shortcut keys of the drawer buttons under the ids WndProc answers (100 to
    ''' 900). A key text is its modifiers and key name joined by "+", e.g. "Ctrl+Shift+Q", with the
    ''' names of dicModifier and dicKeyCode; an empty text registers nothing.
    ''' </summary>
    Private Sub RegisterHotKeys()
        With SCKeysForBtns
            RegisterHotKey4Btn(100, .scQuickCap)
            RegisterHotKey4Btn(200, .scFigCap)
            RegisterHotKey4Btn(300, .scTabCap)
            RegisterHotKey4Btn(400, .scEquCap)
            RegisterHotKey4Btn(500, .scRecordRef)
            RegisterHotKey4Btn(600, .scInsertRef)
            RegisterHotKey4Btn(700, .scEditRefs)
            RegisterHotKey4Btn(800, .scRecordLoc)
            RegisterHotKey4Btn(900, .scInsertFootNote)
        End With
    End Sub

    Private Sub RegisterHotKey4Btn(ByVal id As Integer, ByVal scKeys As String)
        If String.IsNullOrEmpty(scKeys) Then Exit Sub

        Dim modifiers As Integer = 0
        Dim keyName As String = scKeys.Trim()
        Dim found As Boolean = True
        Do While found
            found = False
            For Each modi As KeyValuePair(Of String, Integer) In dicModifier
                If keyName.StartsWith(modi.Key & "+") Then
                    modifiers = modifiers Or modi.Value
                    keyName = keyName.Substring(modi.Key.Length + 1).Trim()
                    found = True
                End If
            Next
        Loop

        For Each key As KeyValuePair(Of UShort, String) In dicKeyCode
            If key.Value = keyName Then
                RegisterHotKey(Me.Handle, id, modifiers, key.Key)
                Exit For
            End If
        Next
    End Sub

    Private Sub UnRegisterHotKeys()
        For id As Integer = 100 To 900 Step 100
            UnregisterHotKey(Me.Handle, id)
        Next
    End Sub
#End Region

#Region "Licence checks of the timers"
    ''' <summary>
    ''' Started once the copy is registered or in trial after an online check: the daily and
    ''' two-day checks repeat, the five hidden ones (2 to 32 hours) run once each, and each closes
    ''' the program when its check fails. Not started while unregistered or offline.
    ''' </summary>
    Friend Sub StartLicenceChecks()
        timerCheckData4Trial.Start()
        timerCheckData4Purch.Start()
        timerAP.Start()
        timerCP.Start()
        timerEP.Start()
        timerMP.Start()
        timerRP.Start()
    End Sub

    ' The hidden checks of timerAP, EP and MP (purchase serial) and of timerAP, EP, MP and RP
    ' (trial serial) ask the server what CpWdObj and CppWdObj ask, and answer alike.
    Private Function ApWdObj(ByVal ParamArray strs() As String) As Boolean
        Return CpWdObj(strs)
    End Function

    Private Function EpWdObj(ByVal ParamArray strs() As String) As Boolean
        Return CpWdObj(strs)
    End Function

    Private Function MpWdObj(ByVal ParamArray strs() As String) As Boolean
        Return CpWdObj(strs)
    End Function

    Private Function AppWdObj(ByVal ParamArray strs() As String) As Boolean
        Return CppWdObj(strs)
    End Function

    Private Function EppWdObj(ByVal ParamArray strs() As String) As Boolean
        Return CppWdObj(strs)
    End Function

    Private Function MppWdObj(ByVal ParamArray strs() As String) As Boolean
        Return CppWdObj(strs)
    End Function

    Private Function RppWdObj(ByVal ParamArray strs() As String) As Boolean
        Return CppWdObj(strs)
    End Function
#End Region

End Class
