Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ' used when PopUpFuncMenu is set to True, to save the window with focus before 
    '   the pop-up of tad

    ' will be toggled to true when the "return location" function is enabled
    ' the location of record, will be initialized to every range we change 
    '     afterwards, it's just the cursor location

    ' will be set exactly the first time Tad pops up
    ' will be set and updated every time we popup the drawer in a way that
    '    moving the mouse will also move the drawer, and I need to keep track 
    '    of this relative movement by updating this location info

    ' used to disable quick access menu item (by name, can't just set it disabled)

    Private Sub EnableDropDownItems(ByVal tsmiParent As ToolStripMenuItem)
        Dim tsmi As ToolStripMenuItem
        ' An item that is not a ToolStripMenuItem, such as a separator, is skipped.
        For Each tsmd As ToolStripItem In tsmiParent.DropDownItems
            Try
                tsmi = DirectCast(tsmd, ToolStripMenuItem)
            Catch icE As InvalidCastException
                Continue For
            End Try
            tsmi.Enabled = True
        Next
    End Sub

    Private Function GetMultiFigLayoutSelInfo() As MultiFigLayoutSelInfo
        Dim wSel As Word.Selection = wdObj.Selection
        ' use use the 'Inlineshape' accessed directly from selection rather than from document
        Dim numInlinePics As Integer = wSel.InlineShapes.Count
        If numInlinePics > 0 Then
            If numInlinePics > 1 Then
                ' Inline pictures take precedence, so floating shapes are only counted when no
                ' inline picture is selected. A single picture of either kind falls through to
                ' InvalidSel.
                If numInlinePics < 31 Then Return MultiFigLayoutSelInfo.InlineShapes2to30 Else Return MultiFigLayoutSelInfo.InlineShapes31toInfinity
            End If
        Else
            ' if the selection DOES NOT contain any inline shape, it may contain shape(s)
            Dim numFloatPics As Integer = wSel.ShapeRange.Count
            If numFloatPics > 1 Then
                Return MultiFigLayoutSelInfo.ShapeRanges2toInfinity
            End If
        End If
        Return MultiFigLayoutSelInfo.InvalidSel
    End Function

    ''' <summary>
    ''' The parameter hides the field of the same name, so it is the caller's variable that gets
    ''' toggled.
    ''' </summary>
    Private Sub DrawerShowHideSwitch(ByRef isDrawerGuiVisible As Boolean)
        If isDrawerGuiVisible Then
            ' currently visible, we need to hide the form
            isDrawerGuiVisible = False
            ' Opacity hides the drawer while the form stays shown and keeps receiving calls.
            Opacity = 0R
        Else
            ' it is currently hidden, to show form, note the opacity is the same as the main form
            isDrawerGuiVisible = True
            ' every time we re-show the drawer, we just show it at the original location
            drawerPopUpLoc = oriDrawerLoc
            Opacity = 1.0R
        End If
    End Sub

    Private Sub DisposeAutoInsertRefForm()
        ' autoInsertRefForm must be set when this is called.
        autoInsertRefForm.Close()
        autoInsertRefForm = Nothing
    End Sub

    Friend Sub UpdateInfoSCrepeat(ByVal commandSCrepeat As String)
        ' ucPlanetWheel has to be instantiated in order to be updated
        With ucPlanetWheel
            ' Row index 0 holds the name, 1 the keys and 2 the repeat text. The setup and the
            ' planet control are written together so they stay in step. ucPlanetWheel must not be
            ' Nothing.
            PlanetWheelSetups(CurWheelSetupID).listSCkeys( _
                .HighlightPlanetID)(2) = commandSCrepeat
            .UCplanets(.HighlightPlanetID). _
               UpdateMyUnparsedSCrepeat(commandSCrepeat)
        End With
    End Sub

    Friend Sub UpdateInfoSCkeys(ByVal commandSCkeys As String)
        With ucPlanetWheel
            PlanetWheelSetups(CurWheelSetupID).listSCkeys( _
                .HighlightPlanetID)(1) = commandSCkeys
            .UCplanets(.HighlightPlanetID). _
                UpdateMyUnparsedAndParsedSCkeys(commandSCkeys)
        End With
    End Sub

    Friend Sub UpdateInfoSCname(ByVal commandSCname As String)
        With ucPlanetWheel
            PlanetWheelSetups(CurWheelSetupID).listSCkeys( _
                .HighlightPlanetID)(0) = commandSCname
            .UCplanets(.HighlightPlanetID). _
                UpdateMyUnparsedSCname(commandSCname)
        End With
    End Sub

    Private Sub TadShowTlpSCkeys()
        ' The foreground handle is taken before the tooltip shows, so shortcuts are pasted into
        ' the window that was in front.
        If isPWvisible AndAlso (Not isEditingSCkeys) AndAlso (Not isSCcommandRepeating) Then
            ' prevFGhwnd is used for paste short cuts into target in the label
            ucPlanetWheel.prevFGhwnd = GetForegroundWindow()
            ucPlanetWheel.ShowTlpSCkeys()
        End If
    End Sub

    Private Sub TadDetectCursorLocInPlanetWheel()
        ' Setup ID 0 gives a 2-planet wheel. ID 4 gives 6 planets, so each sector spans 2Pi/6 =
        ' Pi/3.
        Dim numPlanets As Integer = CurWheelSetupID + 2
        Dim cursorLocInPW As Point = ucPlanetWheel.PointToClient(Cursor.Position)
        ' These are offsets from the wheel centre in client pixels. CInt rounds the half-pixel
        ' centre of an odd size.
        Dim cursorX As Integer = CInt(cursorLocInPW.X - ucPlanetWheel.Width / 2.0)
        Dim cursorY As Integer = CInt(cursorLocInPW.Y - ucPlanetWheel.Height / 2.0)
        Dim cursorToCenterDist As Single = CSng(Math.Sqrt(Math.Pow(cursorX, 2) + _
                                                          Math.Pow(cursorY, 2)))
        Dim halfShadedAngle As Single = GetHalfShadedAngle4NplanetsWheel(numPlanets)
        Dim cursorOrientAngle As Single = GetCursorOrientAngle(cursorX, cursorY)
        Dim anglePerSector As Single
        Dim orientAngle As Single
        Dim i As Integer
        Dim lowerBound, upperBound As Single
        ' Only the ring between InnerR and OuterR can select a planet. The centre hole and the
        ' area outside both clear the highlight.
        If (cursorToCenterDist > ucPlanetWheel.OuterR) OrElse _
                (cursorToCenterDist < ucPlanetWheel.InnerR) Then
            ' if the cursor is not hovering the probably the curve band which covers 
            '    (outerR - innerR) radius
            ucPlanetWheel.UnhighlightThePlanet()
        Else
            anglePerSector = CSng(2.0 * Math.PI / numPlanets)
            ' planetOrient is stored in degrees and is turned into radians here to match the
            ' cursor angle.
            orientAngle = CSng(PlanetWheelSetups(CurWheelSetupID).planetOrient * Math.PI / 180.0)
            For i = 0 To numPlanets - 1
                lowerBound = orientAngle + anglePerSector * i - halfShadedAngle
                upperBound = orientAngle + anglePerSector * i + halfShadedAngle
                ' A sector near 0 can have a lowerBound below 0 or an upperBound above 2Pi, so the
                ' angle is also tried shifted by 2Pi both ways. With planetOrient 0, the cursor
                ' angle 6.2 becomes 6.2 - 2Pi = -0.08 and lands in sector 0.
                If (cursorOrientAngle > lowerBound AndAlso cursorOrientAngle < upperBound) OrElse
                        (cursorOrientAngle + Math.PI * 2 > lowerBound AndAlso
                         cursorOrientAngle + Math.PI * 2 < upperBound) OrElse
                        (cursorOrientAngle - Math.PI * 2 > lowerBound AndAlso
                         cursorOrientAngle - Math.PI * 2 < upperBound) Then
                    ucPlanetWheel.HighlightTheIthPlanet(i)
                    Exit Sub
                ElseIf i >= numPlanets - 1 Then
                    ucPlanetWheel.UnhighlightThePlanet()
                End If
            Next
        End If
    End Sub

    ' this func returns a value in 0 ~ 2Pi
    Private Function GetCursorOrientAngle(ByVal x As Integer, ByVal y As Integer) As Single
        If x = 0 Then
            If y > 0 Then Return CSng(Math.PI * 1.5) Else Return CSng(Math.PI * 0.5)
        ElseIf x < 0 Then
            If y <= 0 Then Return CSng(Math.Atan(y / x)) Else Return CSng(Math.Atan(y / x) + Math.PI * 2)
        Else
            Return CSng(Math.Atan(y / x) + Math.PI)
        End If
    End Function

    ''' gives the half-shaded angle for planetsWheel 
    Private Function GetHalfShadedAngle4NplanetsWheel(ByVal numPlanets As Integer) As Single
        ' Capping the half fan at Pi/numPlanets keeps neighbouring sectors from overlapping, since
        ' the first match in the loop wins. For 4 planets the cap is Pi/4, or 45 degrees.
        Dim ans As Single = CSng(Math.PI / numPlanets)
        Dim halfFanAngle4planets As Single = ucPlanetWheel.HalfFanAngle
        If halfFanAngle4planets > ans Then halfFanAngle4planets = ans
        Return halfFanAngle4planets
    End Function

    Private Sub TadMovePlanetWheelFormWithMouse()
        Dim currentX As Integer = MousePosition.X
        Dim currentY As Integer = MousePosition.Y
        ' This centres the form on the cursor. A width of 300 puts its left edge at cursor X -
        ' 150.
        With planetWheelForm
            .Location = _
                     New Point(CInt(currentX - .Width / 2.0), _
                               CInt(currentY - .Height / 2.0))
        End With
    End Sub

    Private Sub TadMoveAutoInsertRefFormWithMouse()
        Dim currentX As Integer = MousePosition.X
        Dim currentY As Integer = MousePosition.Y
        Dim lftX As Integer = Location.X
        Dim rghtX As Integer = lftX + Me.Width
        Dim upY As Integer = Location.Y
        Dim downY As Integer = upY + Me.Height
        ' when the cursor is over AutoInsertRef mainform (but not the drawer)
        If currentX > lftX AndAlso currentX < rghtX AndAlso currentY > upY AndAlso _
                currentY < downY AndAlso (Not isDrawerPopUp) Then
            ' While the cursor is strictly inside this form and the drawer was not popped up, the
            ' follower form is hidden so it does not cover the drawer.
            autoInsertRefForm.Hide()
        Else
            ' when cursor is not over the AutoInsertRef main form, and default ifDrawerPopup to false
            If Not autoInsertRefForm.Visible Then autoInsertRefForm.Show()
        End If
        ' The form is offset by (5, 2) so it never sits under the cursor hotspot.
        autoInsertRefForm.Location = New Point(currentX + 5, currentY + 2)
    End Sub

    Private Sub TadScale(ByRef lParam As MSLLHOOKSTRUCT, ByVal fastScale As Boolean)
        ' For a wheel message the high word of mouseData holds the wheel delta, where one notch is
        ' 120. Shifting by 16 brings it down to become the Delta of the event args.
        Dim increment As Integer = lParam.mouseData >> 16
        If fastScale Then
            RaiseEvent TadScalePicFast(Me, _
                    New MouseEventArgs(Windows.Forms.MouseButtons.Middle, _
                                        0, lParam.pt.x, lParam.pt.y, increment))
        Else
            RaiseEvent TadScalePic(Me, _
                        New MouseEventArgs(Windows.Forms.MouseButtons.Middle, _
                                            0, lParam.pt.x, lParam.pt.y, increment))
        End If
    End Sub

    Private Sub MinimizePrgsForm()
        If Not IsNothing(prgsForm) Then prgsForm.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub TadPopUp()
        ' save the foreground window handle before set the foreground window to Tad main form
        fgHwndB4PopUp = GetForegroundWindow()

        Dim popUpLoc = New Point(MousePosition.X, MousePosition.Y)
        If PopUpFuncMenu Then
            If tsmiRecentlyUsed.HasDropDownItems AndAlso Not isTsmiMainFuncUsed Then
                ' These offsets are undone by the +100/+79 and +100/+12 in PopUpFuncMenuAtCursor,
                ' so the cursor ends up on the first item of the opened drop-down. Both places
                ' must test the same condition. For a cursor at (500, 400) the menu opens at (400,
                ' 321).
                popUpLoc.Offset(-100, -79)
            Else
                popUpLoc.Offset(-100, -12)
            End If
            PopUpFuncMenuAtCursor(popUpLoc)

        Else
            PopUpDrawerAtCursor(popUpLoc)
            isDrawerPopUp = True
            Me.Activate()
        End If
    End Sub

    Private Sub TadPopUp(ByRef lParam As MSLLHOOKSTRUCT)
        ' save the foreground window handle before set the foreground window to Tad main form
        fgHwndB4PopUp = GetForegroundWindow()

        If PopUpFuncMenu Then
            RaiseEvent TadPopUpFuncMenu(Me, _
                    New MouseEventArgs(Windows.Forms.MouseButtons.Right, _
                                        0, lParam.pt.x, lParam.pt.y, 0))
        Else
            ' if this thread does not exist, then initiate it 
            If IsNothing(recPrevRngStlThread) Then
                ' The thread is created once and not started here. Its UI culture has to be set
                ' before it starts, so resource strings on it load in English when enVersion is
                ' set.
                recPrevRngStlThread = New Thread(New ParameterizedThreadStart(AddressOf ChkbtnRecStlClickedAndChangeStl))
                If enVersion Then _
                    recPrevRngStlThread.CurrentUICulture = New CultureInfo("en-US")
            End If
            RaiseEvent TadPopUpDrawer(Me, _
              New MouseEventArgs(Windows.Forms.MouseButtons.Right, _
                                  0, lParam.pt.x, lParam.pt.y, 0))
        End If
    End Sub

    ''''' Main functions
    Private Sub ToggleRecordLoc()
        ' The first call records the selection range and switches every label to "return". The
        ' next call selects that range again. recordedLoc is always set before bReturnLoc becomes
        ' True.
        If bReturnLoc Then
            bReturnLoc = False
            btnRecordLoc.Text = My.Resources.TadStrings.btnTextRecordLoc
            tsmiRecordLoc.Text = My.Resources.TadStrings.btnTextRecordLoc2
            If Not IsNothing(setUpForm) Then setUpForm.lblRecordLoc.Text = My.Resources.TadStrings.btnTextRecordLoc
            recordedLoc.Select()
            ToolTip1.SetToolTip(btnRecordLoc, My.Resources.TadStrings.ttt4RecordLoc)
            tsmiRecordLoc.ToolTipText = My.Resources.TadStrings.ttt4RecordLoc
        Else

            bReturnLoc = True
            btnRecordLoc.Text = My.Resources.TadStrings.btnTextReturnLoc
            tsmiRecordLoc.Text = My.Resources.TadStrings.btnTextReturnLoc2
            If Not IsNothing(setUpForm) Then setUpForm.lblRecordLoc.Text = My.Resources.TadStrings.btnTextReturnLoc
            recordedLoc = wdObj.Selection.Range
            ToolTip1.SetToolTip(btnRecordLoc, My.Resources.TadStrings.ttt4ReturnLoc)
            tsmiRecordLoc.ToolTipText = My.Resources.TadStrings.ttt4ReturnLoc
        End If
    End Sub

    ' works only when tsmiMainFuncs.DropDownItems is of ToolStripMenuItem type
    Private Sub ClearAndCheckMenuItem(ByVal sender As Object)
        ' This acts like a radio group: siblings are unchecked and the clicked item is checked.
        ' Clicking an item that is already checked changes nothing. sender and its OwnerItem must
        ' both be ToolStripMenuItem, or the cast throws.
        Dim tsmi As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim tsmiOwner As ToolStripMenuItem = DirectCast(tsmi.OwnerItem, ToolStripMenuItem)
        If tsmi.Checked = False Then
            For Each tsmd As ToolStripItem In tsmiOwner.DropDownItems
                Dim tsmiSibling As ToolStripMenuItem
                Try
                    tsmiSibling = DirectCast(tsmd, ToolStripMenuItem)
                Catch icE As InvalidCastException
                    Continue For
                End Try
                tsmiSibling.Checked = False
            Next
            tsmi.Checked = True
        End If
    End Sub

    ' the following is essential to make tad pop up function menu on cursor and move
    ' cursor on toolstripmenuitem automatically to avoid vanishment of parent dropdown
    Private Sub PopUpFuncMenuAtCursor(ByVal pt As Point)
        SetForegroundWindowInternal(Me.Handle)
        cmsFunctions.Show(pt)

        ' select the first sub-menu item in cmsFunctions
        If tsmiRecentlyUsed.HasDropDownItems AndAlso Not isTsmiMainFuncUsed Then
            ' A drop-down shared with tsmiFields is opened later by the timer instead of directly.
            If tsmiRecentlyUsed.DropDown Is tsmiFields.DropDown Then
                timerShowTsmiRecentlyUsedDropDown.Start()
            Else
                tsmiRecentlyUsed.ShowDropDown()
            End If

            Dim currentTopLeft As New Point(cmsFunctions.Bounds.X, cmsFunctions.Bounds.Y)
            ' When the menu opened where asked, the cursor is already at that offset. It is only
            ' moved when the menu landed elsewhere, for example when it was pushed in from a
            ' screen edge.
            If Not currentTopLeft.Equals(pt) Then
                ' Above conditional command is necessary to prevent infinite loop 
                '    in case that cmsFunctions.Bounds is yet to be established
                Dim cursorLoc As New Point(currentTopLeft.X + 100, currentTopLeft.Y + 79)
                Cursor.Position = cursorLoc
            End If
        Else
            tsmiMainFuncs.ShowDropDown()

            Dim currentTopLeft As New Point(cmsFunctions.Bounds.X, cmsFunctions.Bounds.Y)
            If Not currentTopLeft.Equals(pt) Then
                ' Above conditional command is necessary to prevent infinite loop 
                '    in case that cmsFunctions.Bounds is yet to be established
                Dim cursorLoc As New Point(currentTopLeft.X + 100, currentTopLeft.Y + 12)
                Cursor.Position = cursorLoc

            End If
        End If
    End Sub

    ''' <summary>
    ''' The drawer goes back to the opacity given by isDrawerGuiVisible and to its first location.
    ''' </summary>
    Private Sub RestoreOriDrawerStatus()
        If isDrawerGuiVisible Then
            Me.Opacity = 1
        Else
            Me.Opacity = 0
        End If
        Me.Location = oriDrawerLoc
    End Sub

    Private Sub MakeSameDimension4(ByVal sender As Object, ByVal makeSameDimensionType As MakeSameDimension)
        ' the following subroutine is necessary to keep check/uncheck status among
        '   Menu Items inside the tsmiMainFuncs
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        ' make sure this application didn't exit in a wrong way and then convert
        '    from generic message filter to OLE message filter
        OleMessageFilter.Register()

        Dim multiFigSelInfo As MultiFigLayoutSelInfo = GetMultiFigLayoutSelInfo()
        If multiFigSelInfo = MultiFigLayoutSelInfo.InlineShapes2to30 OrElse _
                multiFigSelInfo = MultiFigLayoutSelInfo.InlineShapes31toInfinity Then
            MakeSameDimension4InlineShapes(makeSameDimensionType)
        ElseIf multiFigSelInfo = MultiFigLayoutSelInfo.ShapeRanges2toInfinity Then
            MakeSameDimension4ShapeRangeItems(makeSameDimensionType)
        Else
            ' below commands can't be combined, because the locking to main form
            '    causes the effect of mouse cursor changeback is remove 
            ShowMsgSelectMoreThanOnePic()
        End If
        ' This hands focus back to Word after the resize or the message box.
        ActivateWdObj2(wdObj)

        ' The drawer is only restored when a mouse pop-up moved it.
        If isDrawerPopUp Then
            RestoreOriDrawerStatus()
            isDrawerPopUp = False
        End If

        OleMessageFilter.Revoke()
    End Sub

    Private Sub MakeSameDimension4InlineShapes(ByVal makeSameDimensionType As MakeSameDimension)
        ' to save the computational time, we take the first shape's Height and Width
        ' FYI, using iList = range.InlineShapes() does not count shapes out side current 
        '    selection (old version range.inlinePicture2)
        wdObj.ScreenUpdating = False
        With wdObj.Selection
            ' Word collections start at 1. The first selected picture is the reference, so the
            ' loop starts at 2. The callers only come here with at least two inline pictures.
            Dim isrList As Word.InlineShape = .InlineShapes.Item(1)

            Dim iListHeight As Single = isrList.Height
            Dim iListWidth As Single = isrList.Width
            Dim iListScaleHeight As Single = isrList.ScaleHeight
            Dim i, imax As Integer
            Dim iList As Word.InlineShape

            imax = .InlineShapes.Count
            For i = 2 To imax
                iList = .InlineShapes.Item(i)
                Select Case makeSameDimensionType
                    Case MakeSameDimension.MakeSameHeight
                        ' With the aspect ratio locked, setting one side scales the other. A 300 x
                        ' 200 picture matched to a height of 100 becomes 150 x 100. MakeSameSize
                        ' unlocks the ratio so both sides are set exactly.
                        iList.LockAspectRatio = MsoTriState.msoTrue
                        iList.Height = iListHeight
                    Case MakeSameDimension.MakeSameWidth
                        iList.LockAspectRatio = MsoTriState.msoTrue
                        iList.Width = iListWidth
                    Case MakeSameDimension.MakeSameSize
                        iList.LockAspectRatio = MsoTriState.msoFalse
                        iList.Height = iListHeight
                        iList.Width = iListWidth
                    Case MakeSameDimension.MakeSameScale
                        With iList
                            .LockAspectRatio = MsoTriState.msoTrue
                            ' Only ScaleHeight is copied, and the locked ratio carries the width
                            ' along.
                            .ScaleHeight = iListScaleHeight
                        End With
                End Select
            Next ' to the next pic
        End With
        wdObj.ScreenUpdating = True
    End Sub

    Private Sub ClickTsmiDropDownOwner(ByVal sender As Object)
        ' the following func is called to simulate a click on the menu owner who has
        '   a drop down 
        Dim tsmiOwner As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' Only the first checked child is clicked. Non-menu items are skipped, and nothing happens
        ' when no child is checked.
        For Each tsmd As ToolStripItem In tsmiOwner.DropDownItems
            Dim cTsmi As ToolStripMenuItem
            Try
                cTsmi = DirectCast(tsmd, ToolStripMenuItem)
                If cTsmi.Checked Then
                    cTsmi.PerformClick()
                    Exit Sub
                End If
            Catch icE As InvalidCastException

            End Try
        Next
    End Sub

    Private Sub ShowMsgSelectMoreThanOnePic()
        MessageBox.Show(My.Resources.TadStrings.msgSelectMoreThanOnePic, _
            My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowMsgSelectMoreThanOneInlinePic()
        MessageBox.Show(My.Resources.TadStrings.msgSelectMoreThanOneInlinePic, _
            My.Resources.TadStrings.msgPrompt, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowMsgAddFootNoteInWrongPlace()
        MessageBox.Show(My.Resources.TadStrings.msgAddFootNoteInWrongPlace, _
             My.Resources.TadStrings.msgNote, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowMsgAddEndNoteInWrongPlace()
        MessageBox.Show(My.Resources.TadStrings.msgAddEndNoteInWrongPlace, My.Resources.TadStrings.msgNote, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowMsgInsertPageLandscapeInvalid()
        MessageBox.Show(My.Resources.TadStrings.msgInsertPageLandscapeInvalid, _
            My.Resources.TadStrings.msgNote, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowMsgInsertPagePortraitInvalid()
        MessageBox.Show(My.Resources.TadStrings.msgInsertPagePortraitInvalid, _
            My.Resources.TadStrings.msgNote, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Function ShowMsgConfirmPageOrientation(ByVal bPagePortrait As Boolean) As Boolean
        Dim promptStr As String
        If bPagePortrait Then promptStr = My.Resources.TadStrings.msgConfirmInsertPagePortrait _
        Else promptStr = My.Resources.TadStrings.msgConfirmInsertPageLandscape
        Dim strPrompt As String = My.Resources.TadStrings.msgPrompt
        Dim dialogRes As DialogResult = DialogResult.Yes
        ' The Yes default is always overwritten by the dialog result.
        dialogRes = MessageBox.Show(promptStr, strPrompt, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If dialogRes = Windows.Forms.DialogResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub InsertPageLandscape()
        Dim templateSetup As TemplateSetup = ThesisTemplateSetups.Item(CurTemplateSetupID)
        Dim pgNumLoc As Integer = templateSetup.pageNum.pageNumLoc
        ' pgNumLoc values below 3 make the footer keep its continuous numbering. Values of 3 and
        ' above act on the header instead. For example, pgNumLoc 2 acts on the footer.
        Dim bFstPgOdd As Boolean = CBool(IIf(pgNumLoc < 3, True, False))

        Dim prevL, prevT, prevR, prevB As Single
        Dim mySel As Word.Selection = wdObj.Selection
        ' A page that is already landscape is refused before anything is changed.
        If mySel.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape Then
            ShowMsgInsertPageLandscapeInvalid()
            Exit Sub
        End If
        wdObj.ScreenUpdating = False
        ' Word rotates the margins when the orientation changes, so the portrait margins are read
        ' first and written back after the switch.
        With mySel.PageSetup
            prevT = .TopMargin
            prevB = .BottomMargin
            prevL = .LeftMargin
            prevR = .RightMargin
        End With

        ' this may need to be adjusted when last page of document is empty 
        If IsNothing(mySel.Paragraphs.Item(1).Next) Then
            mySel.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            mySel.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
            With mySel.PageSetup
                .TopMargin = prevT
                .BottomMargin = prevB
                .LeftMargin = prevL
                .RightMargin = prevR
            End With
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
            ' Unlinking lets the new section's header differ from the previous one. Turning off
            ' the restart keeps the page numbers counting on through it.
            mySel.HeaderFooter.LinkToPrevious = False
            If Not bFstPgOdd Then mySel.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            ActivateMainDocument(wdObj.ActiveWindow)

            ActivateCurrentPageFooter(wdObj.ActiveWindow)
            mySel.HeaderFooter.LinkToPrevious = False
            If bFstPgOdd Then mySel.HeaderFooter.PageNumbers.RestartNumberingAtSection = False

            ActivateMainDocument(wdObj.ActiveWindow)
        Else
            ' insert page two times then goes back
            mySel.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            mySel.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            mySel.MoveUp(Unit:=Word.WdUnits.wdLine, Count:=1)
            ' set orientation and margin as original
            mySel.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
            With mySel.PageSetup
                .TopMargin = prevT
                .BottomMargin = prevB
                .LeftMargin = prevL
                .RightMargin = prevR
            End With

            ' active header first
            ActivateCurrentPageHeader(wdObj.ActiveWindow)
            ' The section after the landscape page is unlinked and kept counting as well.
            ' PreviousHeaderFooter then returns to the landscape section.
            wdObj.ActiveWindow.ActivePane.View.NextHeaderFooter()
            mySel.HeaderFooter.LinkToPrevious = False
            If Not bFstPgOdd Then mySel.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            wdObj.ActiveWindow.ActivePane.View.PreviousHeaderFooter()
            mySel.HeaderFooter.LinkToPrevious = False
            If Not bFstPgOdd Then _
                mySel.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            ActivateMainDocument(wdObj.ActiveWindow)
            ' work on footer
            ActivateCurrentPageFooter(wdObj.ActiveWindow)
            wdObj.ActiveWindow.ActivePane.View.NextHeaderFooter()
            mySel.HeaderFooter.LinkToPrevious = False
            If bFstPgOdd Then mySel.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            wdObj.ActiveWindow.ActivePane.View.PreviousHeaderFooter()
            mySel.HeaderFooter.LinkToPrevious = False
            If bFstPgOdd Then mySel.HeaderFooter.PageNumbers.RestartNumberingAtSection = False
            ActivateMainDocument(wdObj.ActiveWindow)
        End If
        ' This leaves an empty paragraph on the new page with the cursor at the start of its line.
        mySel.TypeParagraph()
        mySel.HomeKey()
        wdObj.ScreenUpdating = True
    End Sub

End Class
