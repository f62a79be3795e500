' Handles the main form's start-up and its planet wheel. InitVars opens the per-user settings
' store, resolves the updater path and deletes the old updater on a worker thread. It then checks
' the stored serial number, shows the registration dialog when the program is not registered,
' records button layouts and fills the modifier, font-size and key-code lookup tables.
' OpenPlanetWheel builds a borderless, topmost wheel form from PlanetWheelSetups(CurWheelSetupID),
' and ClosePlanetWheel tears it down. The switch routines close the wheel, step through five
' setups and reopen it. SendSCkeys replays the shortcut keys of the activated planet, and the hook
' routines install hooks according to the enabled features.
Imports System.IO
Imports System.Threading
Imports System.Globalization

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' Each location is read from its button in InitVars; locBtnReturnLoc is taken from
    ''' btnInsertFootNote, not from a button of its own name.
    ''' </summary>
    Private locBtnFigCaption As Point
    Private locBtnTabCaption As Point
    Private locBtnEquCaption As Point
    Private locBtnSetUp As Point
    Private locBtnRecordRef As Point
    Private locBtnInsertRef As Point
    Private locBtnEditRefs As Point
    Private locBtnRecordLoc As Point
    Private locBtnReturnLoc As Point

    ''' <summary>
    ''' Each size is filled in InitVars next to the matching location; sizeBtnReturnLoc also comes
    ''' from btnInsertFootNote.
    ''' </summary>
    Private sizeBtnFigCaption As Size
    Private sizeBtnTabCaption As Size
    Private sizeBtnEquCaption As Size
    Private sizeBtnSetUp As Size
    Private sizeBtnRecordRef As Size
    Private sizeBtnInsertRef As Size
    Private sizeBtnEditRefs As Size
    Private sizeBtnRecordLoc As Size
    Private sizeBtnReturnLoc As Size

#End Region ' Variables

#Region "Constants"
#End Region ' Constants

#Region "GetThesisTemplateSetups"
    ''' <summary>
    ''' Turns each child of the ThesisTemplateSetups element into one TemplateSetup through
    ''' AssignTemplateSetup, keeping the XML order. mruObj must already exist. If the element is
    ''' missing, Element returns Nothing and the call to Elements throws.
    ''' </summary>
    Private Function GetThesisTemplateSetups() As List(Of TemplateSetup)

        Dim myList = New List(Of TemplateSetup)
        Dim t As TemplateSetup
        Dim Template As XElement
        For Each Template In mruObj.mruXElem.Element("ThesisTemplateSetups").Elements()
            t = Nothing
            AssignTemplateSetup(t, Template, True)
            myList.Add(t)
        Next Template
        Return myList

    End Function ' GetThesisTemplateSetups
#End Region ' GetThesisTemplateSetups

#Region "CreateMruObject"
    ''' <summary>
    ''' The store file is mru.dat in the per-user application data folder, and 10 is passed to the
    ''' Mru constructor.
    ''' </summary>
    Private Function CreateMruObject() As Mru

        Dim mruStorDir As String
        Dim mruFilePath As String
        Try
            mruStorDir = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
            mruFilePath = mruStorDir & "\mru.dat"
        Catch ex As Exception
            ' The End statement after the warning stops the whole application, so the return below
            ' never runs with an unset path.
            MessageBox.Show(My.Resources.TadStrings.msgUserDirNotWritable + vbCrLf + ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End Try
        Return New Mru(mruFilePath, 10)

    End Function ' CreateMruObject
#End Region ' CreateMruObject

#Region "Updater handling"

#Region "RunUpdater"
    ''' <summary>
    ''' Starts updaterPath with the "/S" argument. A failure to start is shown as a message and not
    ''' rethrown, so the caller carries on. updaterPath must already be set by GetUpdaterPath.
    ''' </summary>
    Private Sub RunUpdater()

        Dim psiUpdater As New ProcessStartInfo(updaterPath, "/S")
        Try
            Process.Start(psiUpdater)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
#End Region ' RunUpdater

#Region "GetUpdaterPath"
    Private Function GetUpdaterPath() As String

        Dim tadDataDir As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Dim tadDir As String = Directory.GetParent(tadDataDir).FullName
        updaterPath = Path.Combine(tadDir, "updater.exe")
        Return updaterPath

    End Function ' GetUpdaterPath
#End Region ' GetUpdaterPath

#Region "DeleteUpdater"
    ''' <summary>
    ''' The parameter is untyped because a parameterized thread passes an Object, so ToString turns
    ''' it back into a path. The file is deleted only if it exists.
    ''' </summary>
    Private Sub ThreadDeleteUpdater(updaterPath)

        If File.Exists(updaterPath.ToString) = True Then File.Delete(updaterPath.ToString)

    End Sub

    ''' <summary>
    ''' The delete runs on its own thread, so start-up does not wait on file I/O. The English build
    ''' gives that thread an en-US UI culture, and the path passed is the field's value at the
    ''' moment Start is called.
    ''' </summary>
    Private Sub DeleteUpdater()
        Dim deleterThread As New Thread(AddressOf ThreadDeleteUpdater)
        If enVersion Then deleterThread.CurrentUICulture = New CultureInfo("en-US")
        deleterThread.Start(updaterPath)
    End Sub
#End Region ' DeleteUpdater
#End Region ' Updater handling

#Region "InitVars"
    ''' <summary>
    ''' The order of the first steps matters: mruObj must exist before the registration block and
    ''' the PicItem query read it, and updaterPath must be set before DeleteUpdater passes it to the
    ''' thread.
    ''' </summary>
    Private Sub InitVars()
        'Exececute when app is loading
        Dim args As String()
        args = Environment.GetCommandLineArgs()

        Dim trialRC As Boolean
        Dim emailTC As String
        Dim emailRC As String
        Dim miscsInTemplate As String
        Dim regTime As String
        Dim purchPeriod As Integer
        Dim fontSizeLit As String()
        Dim fontSizeVal As Single()
        Dim xelemPic As XElement
        Dim namWithAtt As XName
        Dim ns As XNamespace = XNamespace.Get("")
        namWithAtt = ns.GetName("Name")
        trialRC = False

        scaleDpi = GetScreenScale()

        mruObj = CreateMruObject()
        ' The creation time is formatted with the invariant culture so that the string handed to
        ' CheckData4Purch2 does not change with the user's locale.
        xmlCt = GetXmlCreationTime.ToString(System.Globalization.CultureInfo.InvariantCulture)
        updaterPath = GetUpdaterPath()
        DeleteUpdater()

        ' The three licence flags are reset before any check, so only the branches below can set
        ' Registered.
        With mruObj.mruXElem
            Registered = False
            TryIt = False
            RegWhileTryIt = False
            ' UrlHome points the maker's site elsewhere (here the stand-in server on this machine);
            ' blank keeps the program's own address.
            If .Element("UrlHome").Value <> "" Then urlHome = .Element("UrlHome").Value
            rc = .Element("SerialNumber").Value
            miscsInTemplate = .Element("Miscellaneous").Value
            regTime = .Element("RegTime").Value
            ' CInt throws if PurchPeriod is empty or not numeric.
            purchPeriod = CInt(.Element("PurchPeriod").Value)
            If ChkPattern4PurchSN(rc) Then
                ' The second argument is the edition letter: "E" for the English build, "S"
                ' otherwise.
                If CheckData4Purch2(rc, IIf(enVersion, "E", "S"), "T", miscsInTemplate, xmlCt) Then
                    Registered = True
                    UpdateMruXmlFileMisc("l")
                    StartLicenceChecks()
                Else
                    ' A purchase-pattern serial that fails the full check goes to CheckTadId4Rc.
                    ' If that check also fails, the serial is regenerated at once.
                    If CheckTadId4Rc(rc) Then
                        ' If connection to the Web service fails, one can still use TAd for purchPeriod days and get prompt for connecting to the web.
                        If CBool(checkData4PurchFailed) Then
                            'Purchase period expired if it can't connect to the web to obtain info
                            UpdateTadId()
                            RegenRC()
                        Else
                            ' When the period has not expired, the program counts as registered
                            ' but offline.
                            If CheckPurchPeriodExpired(regTime, purchPeriod) Then
                                UpdateTadId()
                                RegenRC()
                            Else
                                Registered = True
                                onLine = False
                            End If
                        End If
                    Else
                        RegenRC()
                    End If
                End If
            ElseIf ChkPattern4TrialSN(rc) Then
                ' A trial-pattern serial is not registered, but it is kept so the dialog below
                ' opens prefilled with it.
                trialRC = True
            End If
            emailTC = .Element("EmailTC").Value
            emailRC = .Element("EmailRC").Value
            ' ShowDialog blocks InitVars until the registration dialog closes; the form is then
            ' disposed. SetupFormColor is read only on this path.
            If Not Registered Then
                SetupFormColor = CInt(.Element("SetupFormColor").Value)
                If trialRC Then
                    registrationTrialForm = New RegistrationTrialForm(emailTC, emailRC, rc)
                Else
                    registrationTrialForm = New RegistrationTrialForm(emailTC, emailRC, "")
                End If
                registrationTrialForm.ShowDialog()
                DisposeFormAndEmptySpace(registrationTrialForm)
            End If
        End With

        ' GetCommandLineArgs includes the program path as its first item, so a length of 2 means
        ' exactly one extra argument was passed.
        If Not IsNothing(args) AndAlso args.Length = 2 Then startedViaAddin = True

        ' These record each button's location and size as they are when the form loads.
        locBtnQuickCaption = btnQuickCaption.Location
        locBtnFigCaption = btnFigCaption.Location
        locBtnTabCaption = btnTabCaption.Location
        locBtnEquCaption = btnEquCaption.Location
        locBtnSetUp = btnSetUp.Location
        locBtnRecordRef = btnRecordRef.Location
        locBtnInsertRef = btnInsertRef.Location
        locBtnEditRefs = btnEditRefs.Location
        locBtnRecordLoc = btnRecordLoc.Location
        locBtnReturnLoc = btnInsertFootNote.Location

        sizeBtnQuickCaption = btnQuickCaption.Size
        sizeBtnFigCaption = btnFigCaption.Size
        sizeBtnTabCaption = btnTabCaption.Size
        sizeBtnEquCaption = btnEquCaption.Size
        sizeBtnSetUp = btnSetUp.Size
        sizeBtnRecordRef = btnRecordRef.Size
        sizeBtnInsertRef = btnInsertRef.Size
        sizeBtnEditRefs = btnEditRefs.Size
        sizeBtnRecordLoc = btnRecordLoc.Size
        sizeBtnReturnLoc = btnInsertFootNote.Size

        ' Maps the modifier names shown to the user to the MOD_ constants.
        dicModifier.Add("Alt", MOD_ALT)
        dicModifier.Add("Ctrl", MOD_CONTROL)
        dicModifier.Add("Shift", MOD_SHIFT)

        ' The label and value arrays are parallel, so index i pairs them. The English build has 21
        ' numeric sizes. The other build puts 16 named sizes first, then the same 21, for 37 in
        ' all; for example "小四(12)" pairs with 12.
        If enVersion Then
            fontSizeLit = {"5", "5.5", "6.5", "7.5", "8", "9", "10", "10.5", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"}
            fontSizeVal = {5, 5.5, 6.5, 7.5, 8, 9, 10, 10.5, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48, 72}
        Else
            fontSizeLit = {"初号(42)", "小初(36)", "一号(26)", "小一(24)", "二号(22)", "小二(18)", "三号(16)", "小三(15)", "四号(14)", "小四(12)", "五号(10.5)", "小五(9)", "六号(7.5)", "小六(6.5)", "七号(5.5)", "八号(5)", "5", "5.5", "6.5", "7.5", "8", "9", "10", "10.5", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"}
            fontSizeVal = {42, 36, 26, 24, 22, 18, 16, 15, 14, 12, 10.5, 9, 7.5, 6.5, 5.5, 5, 5, 5.5, 6.5, 7.5, 8, 9, 10, 10.5, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48, 72}
        End If
        ' The loop bound comes from the value array, so the label array must be at least as long.
        For i As Integer = 0 To UBound(fontSizeVal)
            dicFontSize.Add(fontSizeLit(i), fontSizeVal(i))
        Next i

        ' Pairs virtual-key codes with display names by index; for example, 48 pairs with "0" and
        ' 112 with "F1". Each code appears once, and both arrays must keep the same length and
        ' order.
        Dim kwinCodeVal As UInt16() = {48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 107, 109, 106, 111, 65, 66, 67, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, 80, 81, 82, 83, 84, 85, 86, 87, 88, 89, 90, 112, 113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 192, 27, 36, 35, 45, 46, 189, 187, 8, 219, 221, 20, 144, 220, 186, 222, 13, 188, 190, 191, 91, 32, 33, 34, 38, 40, 37, 39, 9}
        Dim kwinCodeLit As String() = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "Num 0", "Num 1", "Num 2", "Num 3", "Num 4", "Num 5", "Num 6", "Num 7", "Num 8", "Num 9", "Num +", "Num -", "Num *", "Num /", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z", "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "`", "Esc", "Home", "End", "Insert", "Delete", "-", "=", "Backspace", "[", "]", "CapsLock", "NumLock", "\", ";", "'", "Enter", ",", ".", "/", "Win", "Space", "PageUp", "PageDown", "UpArrow", "DownArrow", "LeftArrow", "RightArrow", "Tab"}
        For i As Integer = 0 To UBound(kwinCodeVal)
            dicKeyCode.Add(kwinCodeVal(i), kwinCodeLit(i))
        Next i

        oriDrawerLoc = Me.Location
        ' The filter tests each PicItem's first attribute, whichever it is, while the path below
        ' uses its Name attribute. First throws if no PicItem passes the filter.
        Dim xpPath = From xlmPLA In mruObj.mruXElem.Descendants("PicItem")
                     Where xlmPLA.FirstAttribute.Value.Length > 0
                     Select xlmPLA
        xelemPic = xpPath.First
        targePath = fileDir & xelemPic.@Name.ToString
    End Sub

#End Region ' InitVars    

#Region "OpenPlanetWheel & ClosePlanetWheel"

    ''' <summary>
    ''' Does nothing when no wheel is open. Otherwise it closes the form, disposes the control and
    ''' clears both references and the open flag, so the next OpenPlanetWheel builds everything
    ''' afresh.
    ''' </summary>
    Friend Sub ClosePlanetWheel()

        If Not IsNothing(planetWheelForm) Then
            planetWheelForm.Close()
            planetWheelForm = Nothing
            ucPlanetWheel.Dispose()
            ucPlanetWheel = Nothing
            isPlanetWheelFormOpen = False
        End If

    End Sub ' ClosePlanetWheel

    ''' <summary>
    ''' Returns before touching any flag when the wheel is off. The form's colour key equals the
    ''' Control colour given to every UsrCtrl_Planet, so those areas show through and only the
    ''' wheel's drawing remains visible. The form is shown before AdjustCursorPos, which reads its
    ''' size, and the setup values are applied after it has moved to the mouse.
    ''' </summary>
    Friend Sub OpenPlanetWheel()

        If Not PlanetWheelOn Then Return
        isPlanetWheelFormOpen = True
        isHoldThere = True
        isPWvisible = True
        planetWheelForm = New Form
        ucPlanetWheel = New UsrCtrl_PlanetWheel
        Dim formSize As Integer
        ' CurWheelSetupID both indexes PlanetWheelSetups and is cast to the wheel type below, so a
        ' setup's index must match its PlanetWheelType value.
        Dim wheelSetup As PlanetWheelSetup = PlanetWheelSetups(CurWheelSetupID)
        formSize = 308
        Dim ctrl As Control
        With planetWheelForm
            .FormBorderStyle = FormBorderStyle.None
            .TransparencyKey = Color.FromKnownColor(KnownColor.Control)
            .Size = New Size(formSize, formSize)
            .TopMost = True
            .ShowInTaskbar = False
            With ucPlanetWheel
                .Dock = DockStyle.Fill
                .UsedInSetupFormPreview = False
                For Each ctrl In .Controls
                    If TypeOf ctrl Is UsrCtrl_Planet Then
                        ctrl.BackColor = Color.FromKnownColor(KnownColor.Control)
                    End If
                Next ctrl
            End With
            .Controls.Add(ucPlanetWheel)
            .Show()
            AdjustCursorPos()
            TadMovePlanetWheelFormWithMouse()
            With ucPlanetWheel
                .WheelType = CType(CurWheelSetupID, UsrCtrl_PlanetWheel.PlanetWheelType)
                .PlanetSize = wheelSetup.planetSize
                .PlanetOrient = wheelSetup.planetOrient
                .OrbitSize = wheelSetup.orbitSize
                .PlanetColor = Color.FromArgb(wheelSetup.planetColor)
                .OrbitColor = Color.FromArgb(wheelSetup.orbitColor)
                .PlanetShowLetter = wheelSetup.showLetter
                .ShowOrbit = wheelSetup.showOrbit
                .UpdateSCkeysPlanets()
                .lblSCrepeat.ForeColor = .PlanetColor
                ' Centres the label horizontally and sets it just above the wheel. With a height
                ' of 308, OrbitSize 200, PlanetSize 40 and a label 20 high: (308 − 240) / 2 − 20 −
                ' 6 = 8.
                .lblSCrepeat.Location = New Point(CInt((.Width - .lblSCrepeat.Width) / 2), CInt((.Height - .OrbitSize - .PlanetSize) / 2 - .lblSCrepeat.Height - 6))
            End With
        End With

    End Sub ' OpenPlanetWheel

#End Region ' OpenPlanetWheel & ClosePlanetWheel

#Region "Shortcut keys of the planet wheel"
    ''' <summary>
    ''' Sends the first countSCkeys parsed strokes in order, pausing 10 ms after each.
    ''' </summary>
    Private Sub SendSCkeysOnce(parsedSCkeys As List(Of ParsedSCkey), countSCkeys As Integer)

        For i As Integer = 0 To countSCkeys - 1
            SimulateModifiedKeyStroke(parsedSCkeys(i).modifiers, parsedSCkeys(i).keys)
            Thread.Sleep(10)
        Next i

    End Sub ' SendSCkeysOnce

    ''' <summary>
    ''' Acts only after a planet has been activated manually. An empty key list just clears the
    ''' activation flags. A scRepeat of 0 repeats until interrupted, and nothing in that loop sets
    ''' scRepeatInterrupted, so it ends only when the flag is set elsewhere. A scRepeat of 1 sends
    ''' once. A larger value counts down, so 3 shows 3, 2 and 1 and sends three times. A negative
    ''' value sends nothing, but the flags are still cleared.
    ''' </summary>
    Friend Sub SendSCkeys()

        If Not ucPlanetWheel.manualActivated Then Return
        Dim countSCkeys As Integer
        Dim parsedSCkeys As List(Of ParsedSCkey)
        With ucPlanetWheel
            parsedSCkeys = .UCplanets(.manualActivated_ID).myParsedSCkeys
            countSCkeys = parsedSCkeys.Count
            If countSCkeys = 0 Then
                .manualActivated = False
                isSCcommandRepeating = False
                Exit Sub
            End If
            If .scRepeat = 0 Then
                ' The orientation is saved before IncrPWorient turns it on each pass, so
                ' RestorePWorient can put it back afterwards.
                .oriPlanetOrient = .PlanetOrient
                .ShowLblSCrepeat(IIf(enVersion, "Repeats: forever", "重复次数：无限次"))
                Do While Not .scRepeatInterrupted
                    .IncrPWorient()
                    SendSCkeysOnce(parsedSCkeys, countSCkeys)
                Loop
                .HideLblSCrepeat()
                .RestorePWorient()
            ElseIf .scRepeat = 1 Then
                SendSCkeysOnce(parsedSCkeys, countSCkeys)
            ElseIf .scRepeat > 1 Then
                .oriPlanetOrient = .PlanetOrient
                Do While .scRepeat >= 1 AndAlso Not .scRepeatInterrupted
                    .ShowLblSCrepeat(IIf(enVersion, "Repeats: ", "重复次数：") & .scRepeat)
                    .IncrPWorient()
                    .scRepeat -= 1
                    SendSCkeysOnce(parsedSCkeys, countSCkeys)
                Loop
                .HideLblSCrepeat()
                .RestorePWorient()
            End If
            .manualActivated = False
            isSCcommandRepeating = False
        End With

    End Sub ' SendSCkeys
#End Region ' Shortcut keys of the planet wheel

#Region "Switching and showing the planet wheel"
    ''' <summary>
    ''' Maps the configured setting to a key code; any value other than the five named ones gives
    ''' XButton2.
    ''' </summary>
    Private Function GetShowWheelKeyCode() As Keys

        Select Case ShowWheelKey
            Case ShowWheelKeyRange.Ctrl
                Return Keys.ControlKey
            Case ShowWheelKeyRange.Shift
                Return Keys.ShiftKey
            Case ShowWheelKeyRange.Alt
                Return Keys.Menu
            Case ShowWheelKeyRange.Mid
                Return Keys.MButton
            Case ShowWheelKeyRange.X1
                Return Keys.XButton1
            Case Else
                Return Keys.XButton2
        End Select

    End Function ' GetShowWheelKeyCode

    Private Sub SwitchPlanetWheelBackward()
        ClosePlanetWheel()
        ' Adding 4 before Mod 5 steps back one place without a negative remainder: 0 becomes 4 and
        ' 3 becomes 2.
        CurWheelSetupID = (CurWheelSetupID + 4) Mod 5
        OpenPlanetWheel()
    End Sub

    Private Sub SwitchPlanetWheelForward()
        ClosePlanetWheel()
        ' Steps forward one place in the cycle of five setups, wrapping 4 back to 0.
        CurWheelSetupID = (CurWheelSetupID + 1) Mod 5
        OpenPlanetWheel()
    End Sub

    ''' <summary>
    ''' Right and Down step forward, Left and Up step back. The result tells the caller whether the
    ''' key was one of these four arrows.
    ''' </summary>
    Private Function SwitchPlanetWheel(keyCode As UInteger) As Boolean

        Select Case keyCode
            Case Keys.Right, Keys.Down
                SwitchPlanetWheelForward()
                Return True
            Case Keys.Left, Keys.Up
                SwitchPlanetWheelBackward()
                Return True
            Case Else
                Return False
        End Select

    End Function

    Private Sub SwitchPlanetWheel(ByRef lParam As MSLLHOOKSTRUCT)

        ' The upper 16 bits of mouseData hold the wheel delta; a positive delta steps forward, and
        ' zero or a negative delta steps back.
        Dim wheelDelta As Integer = lParam.mouseData >> 16
        If wheelDelta > 0 Then
            SwitchPlanetWheelForward()
        Else
            SwitchPlanetWheelBackward()
        End If

    End Sub

    ''' <summary>
    ''' Left and right Ctrl, Shift and Alt are folded into their generic codes so that either side
    ''' matches the setting. With no wheel form the wheel is opened; with one open, the key toggles
    ''' it, except while shortcut keys are being edited, when the key is ignored.
    ''' </summary>
    Private Sub ShowPlanetWheelIfKeyMatch(keyCode As Keys)

        Dim normalizedKey As Keys
        If keyCode = Keys.LControlKey OrElse keyCode = Keys.RControlKey OrElse keyCode = Keys.ControlKey Then
            normalizedKey = Keys.ControlKey
        ElseIf keyCode = Keys.LShiftKey OrElse keyCode = Keys.RShiftKey OrElse keyCode = Keys.ShiftKey Then
            normalizedKey = Keys.ShiftKey
        ElseIf keyCode = Keys.LMenu OrElse keyCode = Keys.RMenu OrElse keyCode = Keys.Menu Then
            normalizedKey = Keys.Menu
        Else
            normalizedKey = keyCode
        End If
        If normalizedKey = GetShowWheelKeyCode() Then
            If IsNothing(planetWheelForm) Then
                OpenPlanetWheel()
            ElseIf Not isEditingSCkeys Then
                AdjustCursorPos()
                ToggleVisibilityPlanetWheel()
            End If
        End If

    End Sub ' ShowPlanetWheelIfKeyMatch

    ''' <summary>
    ''' The shortcut-key table is hidden on every toggle, and isHoldThere follows the visibility.
    ''' When the wheel reappears, it is moved to the mouse and the cursor's place on the wheel is
    ''' checked again.
    ''' </summary>
    Private Sub ToggleVisibilityPlanetWheel()

        isPWvisible = Not isPWvisible
        ucPlanetWheel.tlpSCkeys.Visible = False
        planetWheelForm.Visible = isPWvisible
        isHoldThere = isPWvisible
        If isPWvisible Then
            TadMovePlanetWheelFormWithMouse()
            TadDetectCursorLocInPlanetWheel()
        End If

    End Sub ' ToggleVisibilityPlanetWheel

    ''' <summary>
    ''' Keeps the cursor inside the primary screen shrunk by half the form plus 5 pixels on each
    ''' side, so a wheel centred on the cursor fits. For a 1920×1080 screen and a 308-pixel form, X
    ''' stays within 159..1761 and Y within 159..921. planetWheelForm must exist.
    ''' </summary>
    Private Sub AdjustCursorPos()

        Dim allowedRect As Rectangle
        Dim curX As Integer
        Dim curY As Integer
        allowedRect = New Rectangle(Screen.PrimaryScreen.Bounds.Location, Screen.PrimaryScreen.Bounds.Size)
        allowedRect.Inflate(CInt(-planetWheelForm.Width / 2 - 5), CInt(-planetWheelForm.Height / 2 - 5))
        curX = Windows.Forms.Cursor.Position.X
        curY = Windows.Forms.Cursor.Position.Y
        If curX < allowedRect.Left Then
            Windows.Forms.Cursor.Position = New Point(allowedRect.Left, Windows.Forms.Cursor.Position.Y)
        ElseIf curX > allowedRect.Right Then
            Windows.Forms.Cursor.Position = New Point(allowedRect.Right, Windows.Forms.Cursor.Position.Y)
        End If
        If curY < allowedRect.Top Then
            Windows.Forms.Cursor.Position = New Point(Windows.Forms.Cursor.Position.X, allowedRect.Top)
        ElseIf curY > allowedRect.Bottom Then
            Windows.Forms.Cursor.Position = New Point(Windows.Forms.Cursor.Position.X, allowedRect.Bottom)
        End If

    End Sub ' AdjustCursorPos
#End Region ' Switching and showing the planet wheel

#Region "Hooks and hot keys"
    Friend Sub RegHooksAndHotKeys()

        ' The keyboard hook is needed only for the wheel or the pop-up drawer. The mouse hook is
        ' needed for any of the six mouse features.
        If PlanetWheelOn Or PopUpDrawer Then InstallKeyboardHook()
        If AutoInsertRef OrElse PlanetWheelOn OrElse PopUpDrawer OrElse AdjustPicViaMW OrElse ScrollDocViaMW OrElse AutoPopRefTypeOptions Then InstallMouseHook()
        ' The hot keys are registered only when RegSCKeys is set.
        If RegSCKeys Then RegisterHotKeys()

    End Sub ' RegHooksAndHotKeys

    ''' <summary>
    ''' Both hooks are uninstalled whatever the feature flags are; the hot keys are unregistered
    ''' only when RegSCKeys is set.
    ''' </summary>
    Friend Sub UnregHooksAndHotKeys()

        If RegSCKeys Then UnRegisterHotKeys()
        UninstallMouseHook()
        UninstallKeyboardHook()

    End Sub ' UnregHooksAndHotKeys
#End Region ' Hooks and hot keys

End Class ' MainForm
