' Timer, menu and wheel handlers of the main form that run licence checks, menu actions, and
' mouse-wheel picture scaling and scrolling in an attached Word instance. Many timers here are
' one-shot, stopping themselves on their first tick so the work runs once after a delay. The
' serial number read from mruObj.mruXElem is sorted as purchased or trial and checked by a
' matching routine, and the form closes when that check fails or the number fits neither pattern.
' Wheel handlers only add to a shared signed counter, and a timer applies the total once it stops
' changing. Word calls from menu and timer handlers run between OleMessageFilter.Register and
' Revoke, with ActivateWdObj2 handing focus back to Word before revoking.
Imports System.ComponentModel
Imports Word = Microsoft.Office.Interop.Word
Imports Office = Microsoft.Office.Core

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Events"

#Region "Timers"

#Region "ActionPane"
    ''' <summary>
    ''' One-shot check: reads the stored serial number and passes it to CpWdObj when it has the
    ''' purchased pattern or to CppWdObj when it has the trial pattern, closing the form unless that
    ''' check returns True.
    ''' </summary>
    Private Sub timerCP_Tick(sender As Object, e As EventArgs) Handles timerCP.Tick
        ' Stopping first makes this run once per Start, even if the checks below take longer than
        ' the interval.
        timerCP.Stop()

        Dim mruXElemRt As XElement = mruObj.mruXElem
        Dim registered As Boolean = False
        ' VB names ignore case, so these locals hide any member named Registered or RegWhileTryIt
        ' (as read by timerCheckData4Purch); setting them here changes only the locals.
        Dim regWhileTryIt As Boolean = False

        ' Element returns Nothing when SerialNumber is absent, so reading Value then throws; the
        ' stored XML must carry this element.
        Dim sn As String = mruXElemRt.Element("SerialNumber").Value
        ' The purchased pattern is tested before the trial pattern, so a number matching both
        ' takes the purchased path. The purchased check also gets "E" or "S" from enVersion.
        If ChkPattern4PurchSN(sn) Then
            If CpWdObj(sn,
                        IIf(enVersion, "E", "S"),
                        "T",
                        "l") Then registered = True
        ElseIf ChkPattern4TrialSN(sn) Then
            If CppWdObj(sn, "T", "l") Then regWhileTryIt = True
        Else
            ' A number matching neither pattern leaves both flags False, so after this update the
            ' form is closed below.
            UpdateMruXmlFileFnsb("l")
        End If

        If Not registered AndAlso Not regWhileTryIt Then Me.Close()
        mruXElemRt = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as timerCP_Tick, with EpWdObj for purchased serials and EppWdObj for trial ones.
    ''' </summary>
    Private Sub timerEP_Tick(sender As Object, e As EventArgs) Handles timerEP.Tick
        timerEP.Stop()

        Dim mruXElemRt As XElement = mruObj.mruXElem
        Dim registered As Boolean = False
        Dim regWhileTryIt As Boolean = False

        Dim sn As String = mruXElemRt.Element("SerialNumber").Value
        If ChkPattern4PurchSN(sn) Then
            If EpWdObj(sn, _
                        IIf(enVersion, "E", "S"), _
                        "T", _
                        "l") Then registered = True
        ElseIf ChkPattern4TrialSN(sn) Then
            If EppWdObj(sn, "T", "l") Then regWhileTryIt = True
        Else
            UpdateMruXmlFileFnsb("l")
        End If

        If Not registered AndAlso Not regWhileTryIt Then Me.Close()
        mruXElemRt = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as timerCP_Tick, with MpWdObj for purchased serials and MppWdObj for trial ones.
    ''' </summary>
    Private Sub timerMP_Tick(sender As Object, e As EventArgs) Handles timerMP.Tick
        timerMP.Stop()

        Dim mruXElemRt As XElement = mruObj.mruXElem
        Dim registered As Boolean = False
        Dim regWhileTryIt As Boolean = False

        Dim sn As String = mruXElemRt.Element("SerialNumber").Value
        If ChkPattern4PurchSN(sn) Then
            If MpWdObj(sn, _
                        IIf(enVersion, "E", "S"), _
                        "T", _
                        "l") Then registered = True
        ElseIf ChkPattern4TrialSN(sn) Then
            If MppWdObj(sn, "T", "l") Then regWhileTryIt = True
        Else
            UpdateMruXmlFileFnsb("l")
        End If

        If Not registered AndAlso Not regWhileTryIt Then Me.Close()
        mruXElemRt = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as timerCP_Tick, with RpWdObj for purchased serials and RppWdObj for trial ones.
    ''' </summary>
    Private Sub timerRP_Tick(sender As Object, e As EventArgs) Handles timerRP.Tick
        timerRP.Stop()

        Dim mruXElemRt As XElement = mruObj.mruXElem
        Dim registered As Boolean = False
        Dim regWhileTryIt As Boolean = False

        Dim sn As String = mruXElemRt.Element("SerialNumber").Value
        If ChkPattern4PurchSN(sn) Then
            If RpWdObj(sn, _
                        IIf(enVersion, "E", "S"), _
                        "T", _
                        "l") Then registered = True
        ElseIf ChkPattern4TrialSN(sn) Then
            If RppWdObj(sn, "T", "l") Then regWhileTryIt = True
        Else
            UpdateMruXmlFileFnsb("l")
        End If

        If Not registered AndAlso Not regWhileTryIt Then Me.Close()
        mruXElemRt = Nothing
    End Sub

#End Region ' ActionPane

#End Region ' Timers

#Region "cmsFunctions related"
    ''' <summary>
    ''' Greys out the recent and frequent submenus each time the menu opens if they hold no entries,
    ''' so an empty dropdown is never shown.
    ''' </summary>
    Private Sub cmsFunctions_Opening(sender As Object, e As CancelEventArgs) Handles cmsFunctions.Opening
        If (Me.tsmiRecentlyUsed.DropDownItems.Count = 0) Then
            Me.tsmiRecentlyUsed.Enabled = False
        Else
            Me.tsmiRecentlyUsed.Enabled = True
        End If

        If (Me.tsmiFrequentlyUsed.DropDownItems.Count = 0) Then
            Me.tsmiFrequentlyUsed.Enabled = False
        Else
            Me.tsmiFrequentlyUsed.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Sets isTsmiMainFuncUsed when a menu item directly under tsmiMainFuncs is clicked; separators
    ''' and other item types leave it unchanged.
    ''' </summary>
    Private Sub tsmiMainFuncs_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsmiMainFuncs.DropDownItemClicked
        If TypeOf (e.ClickedItem) Is ToolStripMenuItem Then
            isTsmiMainFuncUsed = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by twelve dropdowns, not only tsmiRecentlyUsed. Clearing isTsmiMainFuncUsed only for
    ''' leaf items means an item that merely opens a further submenu leaves the flag as it was.
    ''' </summary>
    Private Sub tsmiRecentlyUsed_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsmiChapSec.DropDownItemClicked, tsmiTemplate.DropDownItemClicked, tsmiMultiFigLayout.DropDownItemClicked, tsmiPageOrientation.DropDownItemClicked, tsmiMakeSameDimension.DropDownItemClicked, tsmiRecentlyUsed.DropDownItemClicked, tsmiPara.DropDownItemClicked, tsmiFields.DropDownItemClicked, tsmiFig.DropDownItemClicked, tsmiFrequentlyUsed.DropDownItemClicked, tsmiRefs.DropDownItemClicked, tsmiContents.DropDownItemClicked
        Dim tsmi As ToolStripItem = e.ClickedItem
        If TypeOf (tsmi) Is ToolStripMenuItem Then
            Dim tsmi2 As ToolStripMenuItem = CType(tsmi, ToolStripMenuItem)
            If Not tsmi2.HasDropDownItems Then
                isTsmiMainFuncUsed = False
            End If
        End If
    End Sub

    Private Sub cmsFunctions_VisibleChanged(sender As Object, e As EventArgs) Handles cmsFunctions.VisibleChanged
    End Sub
#End Region ' cmsFunctions related

#Region "FuncSelected"
    ''' <summary>
    ''' Menu bookkeeping (check mark, recent and frequent lists) runs before any Word call, so those
    ''' lists are updated even if the Word step fails.
    ''' </summary>
    Private Sub tsmiChapNumStartAtOne_Click(sender As Object, e As EventArgs) Handles tsmiChapNumStartAtOne.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        ' The Word call and the reactivation of Word run between Register and Revoke, in that
        ' order.
        OleMessageFilter.Register()

        MakeMLLheading1StartAtOne()

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()

    End Sub

    ''' <summary>
    ''' Same sequence as tsmiChapNumStartAtOne_Click, with MakeMLLheading1ContinuePrevious as the
    ''' Word step.
    ''' </summary>
    Private Sub tsmiChapNumContiPrev_Click(sender As Object, e As EventArgs) Handles tsmiChapNumContiPrev.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        MakeMLLheading1ContinuePrevious()

        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()

    End Sub

    ''' <summary>
    ''' Installs or uninstalls the Word ribbon add-in, first making sure a VSTO runtime is
    ''' registered for either bitness.
    ''' </summary>
    Private Sub tsmiAddInWordRibbon_Click(sender As Object, e As EventArgs) Handles tsmiAddInWordRibbon.Click
        ' Check for the needed VSTO runtime(s) being installed
        If (Not CheckRegistry4VSTOruntime64Bit() AndAlso Not CheckRegistry4VSTOruntime32Bit()) Then
            ' On Cancel nothing else happens: the add-in step is skipped, since the runtime branch
            ' and the add-in branch are exclusive.
            If (System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoInstallPrompt, My.Resources.TadStrings.msgInfo, _
                                                        MessageBoxButtons.OKCancel, _
                                                        MessageBoxIcon.Information) = DialogResult.OK) Then
                InstallVstoRuntimeViaSetupExe()
                ' Brings the form back to the front after the runtime installer before showing the
                ' completion message; the add-in itself is not installed in this click.
                Me.Activate()
                System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoInstallComplete, My.Resources.TadStrings.msgInfo, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                Exit Sub
            End If

        Else
            ' The installer path is built from the Common Program Files folder and a fixed
            ' relative path, and the manifest from curDir, so both depend on where the program and
            ' the runtime are installed.
            Dim vstoInstallerPath As String = Environment.GetFolderPath(System.Environment.SpecialFolder.CommonProgramFiles) _
                                            & "\Microsoft Shared\VSTO\10.0\VSTOInstaller.exe"
            Dim vstoManifestPath As String = curDir & "\WordRibbon\WordAddIn_TAD.vsto"

            ' The menu item's Tag chooses the action: "0" installs, any other value uninstalls.
            ' Both paths check that the installer and manifest exist before doing anything.
            If (tsmiAddInWordRibbon.Tag = "0") Then
                If (Not CheckFileExistence(vstoInstallerPath)) Then
                    System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoAddinInstallFailInstallerPathNotExisted & vbCrLf & vstoInstallerPath, _
                                                My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf (Not CheckFileExistence(vstoManifestPath)) Then
                    System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoAddinInstallFailVstoPathNotExisted & vbCrLf & vstoManifestPath, _
                                                My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Try
                        ' The registry key is added before the installer is launched; if adding it
                        ' throws, the exception text is shown and the installer is never started.
                        AddRegistryKey4VSI()
                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show(ex.ToString(), My.Resources.TadStrings.msgInfo, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                        Exit Sub
                    End Try

                    InstallVstoWordAddin(vstoInstallerPath)
                End If

            Else
                ' Uninstalling asks for confirmation first; anything but OK stops before any file
                ' check.
                If (MessageBox.Show(My.Resources.TadStrings.msgVstoAddinUninstallConfirm, My.Resources.TadStrings.msgPrompt, _
                        MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.OK) Then _
                    Exit Sub
                If (Not CheckFileExistence(vstoInstallerPath)) Then
                    System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoAddinUninstallFailInstallerPathNotExisted & vbCrLf & vstoInstallerPath, _
                                                My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf (Not CheckFileExistence(vstoManifestPath)) Then
                    System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoAddinUninstallFailVstoPathNotExisted & vbCrLf & vstoManifestPath, _
                                                My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    UninstallVstoWordAddin(vstoInstallerPath)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Compares the newest published version with this build's and offers the download form only
    ''' when the published one ranks higher.
    ''' </summary>
    Private Sub tsmiCheckUpdate_Click(sender As Object, e As EventArgs) Handles tsmiCheckUpdate.Click
        Dim nwVer As String = GetNewestVersion()
        Dim extVer As String = Application.ProductVersion
        If (extVer.EndsWith(".0")) Then extVer = extVer.Substring(0, extVer.Length - 2)
        ' Versions are ranked part by part as numbers (1.10 after 1.9): each part is right-aligned.
        Dim verKey As Func(Of String, String) = Function(v) String.Join(".", v.Split("."c).Select(Function(n) n.PadLeft(9)))

        ' An empty result from GetNewestVersion is reported as already up to date, not as an
        ' error.
        If (nwVer = "") Then
            System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVersionAlreadyNewest, _
                                           My.Resources.TadStrings.msgPrompt, _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Asterisk)
            Exit Sub
        ElseIf (verKey(nwVer) > verKey(extVer)) Then
            Dim ifufd As DialogResult = System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVersionCurrent & extVer & vbCrLf & My.Resources.TadStrings.msgVersionNewest & nwVer & vbCrLf & vbCrLf & My.Resources.TadStrings.msgVersionIfUpdateOrNot, _
                                                                         My.Resources.TadStrings.msgConfirm, _
                                                                         MessageBoxButtons.YesNo, _
                                                                         MessageBoxIcon.Asterisk)
            If ifufd = Windows.Forms.DialogResult.Yes Then
                Dim updaterDnForm As New UpdaterDownloadForm(nwVer)
                updaterDnForm.ShowDialog(Me)
            End If
        Else
            System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVersionAlreadyNewest, My.Resources.TadStrings.msgInfo, _
                                               MessageBoxButtons.OK, _
                                               MessageBoxIcon.Asterisk)
        End If

    End Sub

    Private Sub tsmiReleaseNote_Click(sender As Object, e As EventArgs) Handles tsmiReleaseNote.Click
        Dim extVer As String = Application.ProductVersion
        If (extVer.EndsWith(".0")) Then extVer = extVer.Substring(0, extVer.Length - 2)

        If enVersion Then
            Process.Start(urlHome & "/prod_tad/en/release_notes/release_notes_" & extVer & ".html")
        Else
            Process.Start(urlHome & "/prod_tad/ch/release_notes/release_notes_" & extVer & "-word.html")
        End If

    End Sub

    ''' <summary>
    ''' No Handles clause, so this runs only when added as a handler. Success is judged by
    ''' rechecking the registry for the add-in after the installer exits, not by the process exit
    ''' code.
    ''' </summary>
    Private Sub Process4InstallVsto_Exited(sender As Object, e As EventArgs)
        ' Resource strings follow the current thread's UI culture, so the culture is set before
        ' any message text is read.
        If enVersion = True Then System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")

        If CheckRegistry4WordAddInTAD() Then
            System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoAddinInstallSuccess, My.Resources.TadStrings.msgInfo, _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Information)
        Else
            System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoAddinInstallFail, My.Resources.TadStrings.msgInfo, _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The reverse of the install check: the uninstall counts as successful only when the add-in's
    ''' registry entry is gone.
    ''' </summary>
    Private Sub Process4UninstallVsto_Exited(sender As Object, e As EventArgs)
        If enVersion = True Then System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        If CheckRegistry4WordAddInTAD() Then
            System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoAddinUninstallFail, My.Resources.TadStrings.msgInfo, _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Information)
        Else
            System.Windows.Forms.MessageBox.Show(My.Resources.TadStrings.msgVstoAddinUninstallSuccess, My.Resources.TadStrings.msgInfo, _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Information)
        End If
    End Sub

#End Region ' FuncSelected

#Region "BottomLinks"

    ''' <summary>
    ''' Each bottom link checks its menu item and then opens a fixed web page through the shell's
    ''' default handler.
    ''' </summary>
    Private Sub tsmiPaperTime_Click(sender As Object, e As EventArgs) Handles tsmiPaperTime.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/pt.html")
    End Sub

    Private Sub tsmiPaperFree_Click(sender As Object, e As EventArgs) Handles tsmiPaperFree.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/pf.html")
    End Sub

    Private Sub tsmiPaperPass_Click(sender As Object, e As EventArgs) Handles tsmiPaperPass.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/pp.html")
    End Sub

    Private Sub tsmiCnki1_Click(sender As Object, e As EventArgs) Handles tsmiCnki1.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/cnkitmlc.html")
    End Sub

    Private Sub tsmiCnki2_Click(sender As Object, e As EventArgs) Handles tsmiCnki2.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/cnkipmlc.html")
    End Sub

    Private Sub tsmiCnki3_Click(sender As Object, e As EventArgs) Handles tsmiCnki3.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/cnkiamlc.html")
    End Sub

    Private Sub tsmiCnki4_Click(sender As Object, e As EventArgs) Handles tsmiCnki4.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/cnkidfj.html")
    End Sub

    Private Sub tsmiCnki5_Click(sender As Object, e As EventArgs) Handles tsmiCnki5.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/cnkiprof.html")
    End Sub

    Private Sub tsmiVip1_Click(sender As Object, e As EventArgs) Handles tsmiVip1.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.papertime.com.cn/quatevia/check/vipdxs.html")
    End Sub

#End Region ' BottomLinks

#Region "Scale Selected Pictures"
    ''' <summary>
    ''' Each wheel notch adds or removes one step, and the timer is started only if idle so the wait
    ''' is not reset mid-gesture.
    ''' </summary>
    Private Sub MainForm_TadScalePic(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.TadScalePic
        mmbCounter4Scale += IIf(e.Delta > 0, 1, -1)
        If Not timerTadScalePic.Enabled Then timerTadScalePic.Start()

    End Sub

    ''' <summary>
    ''' The fast variant counts five steps per notch; Start is called even if the timer is already
    ''' running.
    ''' </summary>
    Private Sub MainForm_TadScalePicFast(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.TadScalePicFast
        mmbCounter4Scale += IIf(e.Delta > 0, 5, -5)
        timerTadScalePic.Start()

    End Sub

    ''' <summary>
    ''' Scales every picture in the Word selection by the gathered count: inline pictures first,
    ''' floating shapes only when there are no inline ones.
    ''' </summary>
    Private Sub ScalePic(mmbCounter As Integer)
        Dim wdObjSel As Word.Selection = wdObj.Selection
        If wdObjSel.InlineShapes.Count > 0 Then
            For Each inlShp As Word.InlineShape In wdObjSel.InlineShapes
                With inlShp
                    ' The loop stops at the first picture that would cross a limit, so pictures
                    ' earlier in the selection stay scaled and later ones are left as they were.
                    If .ScaleHeight + mmbCounter < wdObj.CentimetersToPoints(0.1F) AndAlso mmbCounter < 0 Then Exit For
                    If .ScaleHeight + mmbCounter > wdObj.CentimetersToPoints(20.0F) AndAlso mmbCounter > 0 Then Exit For
                    ' Width grows by ratio times the count. Example: 200 by 100 points with count
                    ' 2 gives ratio 2, so ScaleHeight rises by 2 and ScaleWidth by 4.
                    Dim ratio As Single = .Width / .Height
                    .ScaleHeight += mmbCounter
                    .ScaleWidth += ratio * mmbCounter
                End With
            Next
        ElseIf wdObjSel.ShapeRange.Count > 0 Then
            For Each shp As Word.Shape In wdObjSel.ShapeRange
                With shp
                    ' Floating shapes scale by a factor of 1 + 0.1 per step: count 3 gives 1.3,
                    ' count -2 gives 0.8. The limits are tested against the resulting height in
                    ' points.
                    If .Height * (1 + 0.1 * mmbCounter) < wdObj.CentimetersToPoints(0.1F) AndAlso mmbCounter < 0 Then Exit For
                    If .Height * (1 + 0.1 * mmbCounter) > wdObj.CentimetersToPoints(20.0F) AndAlso mmbCounter > 0 Then Exit For
                    ' msoFalse scales from the current size rather than the original, and
                    ' msoScaleFromTopLeft keeps the top-left corner fixed.
                    .ScaleHeight(CSng(1 + 0.1 * mmbCounter), Office.MsoTriState.msoFalse, Office.MsoScaleFrom.msoScaleFromTopLeft)
                    .ScaleWidth(CSng(1 + 0.1 * mmbCounter), Office.MsoTriState.msoFalse, Office.MsoScaleFrom.msoScaleFromTopLeft)
                End With
            Next
        End If
        wdObjSel = Nothing

    End Sub

    ''' <summary>
    ''' Debounce: the count is applied only on a tick that finds it unchanged since the last one.
    ''' Example: three quick notches make 3; the next tick sees 3 against 0 and waits, a later one
    ''' sees 3 against 3 and scales by 3.
    ''' </summary>
    Private Sub timerTadScalePic_Tick(sender As Object, e As EventArgs) Handles timerTadScalePic.Tick
        mmbCounting4Scale = IIf(mmbCounter4Scale <> mmbCounterPre4Scale, True, False)
        mmbCounterPre4Scale = mmbCounter4Scale
        If Not mmbCounting4Scale Then
            timerTadScalePic.Stop()
            ScalePic(mmbCounter4Scale)
            ' Both counters are reset so the next gesture starts from zero.
            mmbCounter4Scale = 0
            mmbCounterPre4Scale = 0
        End If

    End Sub
#End Region ' Scale Selected Pictures

#Region "Scroll WdObj with no Selection"

    ''' <summary>
    ''' Both scroll modes share mmbCounter4Scroll and mmbCounterPre4Scroll, so notches from either
    ''' event add to one total.
    ''' </summary>
    Private Sub MainForm_TadScrollDocByLarge(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.TadScrollDocByLarge
        mmbCounter4Scroll += IIf(e.Delta > 0, 1, -1)
        If Not timerTadScrollDocByLarge.Enabled Then timerTadScrollDocByLarge.Start()

    End Sub

    Private Sub MainForm_TadScrollDocByPage(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.TadScrollDocByPage
        mmbCounter4Scroll += IIf(e.Delta > 0, 1, -1)
        If Not timerTadScrollDocByPage.Enabled Then timerTadScrollDocByPage.Start()

    End Sub

    ''' <summary>
    ''' Scrolls the active Word window by the gathered count only when nothing graphical is
    ''' selected; any inline or floating shape in the selection cancels the scroll.
    ''' </summary>
    Private Sub ScrollDoc(mmbCounter As Integer, byLarge As Boolean)
        Dim wdObjSel As Word.Selection = wdObj.Selection
        If wdObjSel.InlineShapes.Count <= 0 Then
            If wdObjSel.ShapeRange.Count > 0 Then Exit Sub
        Else
            Exit Sub
        End If

        wdObjSel = Nothing

        Dim wdObjWin As Word.Window = wdObj.ActiveWindow
        If byLarge = True Then
            ' Only the second (upward) argument is given, so a positive count scrolls up and a
            ' negative one down; forward wheel turns give positive counts.
            wdObjWin.LargeScroll(, mmbCounter)
        Else
            Try
                ' A COM error from PageScroll is ignored, so that scroll is simply lost rather
                ' than raised.
                wdObjWin.PageScroll(, mmbCounter)
            Catch ex As Runtime.InteropServices.COMException
            End Try
        End If
        wdObjWin = Nothing

    End Sub

    ''' <summary>
    ''' Same debounce as timerTadScalePic_Tick, applied as large scroll steps.
    ''' </summary>
    Private Sub timerTadScrollDocByLarge_Tick(sender As Object, e As EventArgs) Handles timerTadScrollDocByLarge.Tick
        mmbCounting4Scroll = IIf(mmbCounter4Scroll <> mmbCounterPre4Scroll, True, False)
        mmbCounterPre4Scroll = mmbCounter4Scroll
        If Not mmbCounting4Scroll Then
            timerTadScrollDocByLarge.Stop()
            ScrollDoc(mmbCounter4Scroll, True)
            mmbCounter4Scroll = 0
            mmbCounterPre4Scroll = 0
        End If

    End Sub

    ''' <summary>
    ''' Same debounce as timerTadScalePic_Tick, applied as page scroll steps.
    ''' </summary>
    Private Sub timerTadScrollDocByPage_Tick(sender As Object, e As EventArgs) Handles timerTadScrollDocByPage.Tick
        mmbCounting4Scroll = IIf(mmbCounter4Scroll <> mmbCounterPre4Scroll, True, False)
        mmbCounterPre4Scroll = mmbCounter4Scroll
        If Not mmbCounting4Scroll Then
            timerTadScrollDocByPage.Stop()
            ScrollDoc(mmbCounter4Scroll, False)
            mmbCounter4Scroll = 0
            mmbCounterPre4Scroll = 0
        End If

    End Sub
#End Region ' Scroll WdObj with no Selection

#Region "OpacityGradientFading"
    ''' <summary>
    ''' One-shot: puts the form at drawerPopUpLoc and makes it fully opaque.
    ''' </summary>
    Private Sub timerLagOpacity2One_Tick(sender As System.Object, e As System.EventArgs) Handles timerLagOpacity2One.Tick
        Me.Location = drawerPopUpLoc
        Me.Opacity = 1
        timerLagOpacity2One.Stop()
    End Sub
#End Region ' OpacityGradientFading

#Region "ExecList2Action For WdObjMouseEntered"

    ''' <summary>
    ''' Deferred by a timer; the command runs once per Start between Register and Revoke, then Word
    ''' is reactivated.
    ''' </summary>
    Private Sub timerExecuteRecentMainFuncCmd_Tick(sender As Object, e As EventArgs) Handles timerExecuteRecentMainFuncCmd.Tick
        timerExecuteRecentMainFuncCmd.Stop()

        OleMessageFilter.Register()
        ExecuteRecentMainFuncCommand()
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()

    End Sub

    ''' <summary>
    ''' Same pattern as timerExecuteRecentMainFuncCmd_Tick, running ExecuteRecentCommand.
    ''' </summary>
    Private Sub timerExecuteRecentCmd_Tick(sender As Object, e As EventArgs) Handles timerExecuteRecentCmd.Tick
        timerExecuteRecentCmd.Stop()
        OleMessageFilter.Register()
        ExecuteRecentCommand()
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()

    End Sub

    ''' <summary>
    ''' Screen updating is off while figure sizes change; any exception is swallowed and Finally
    ''' turns updating back on, so Word's display is restored even on failure.
    ''' </summary>
    Private Sub timerAutoChangeFigSize_Tick(sender As Object, e As EventArgs) Handles timerAutoChangeFigSize.Tick
        timerAutoChangeFigSize.Stop()

        Try
            wdObj.ScreenUpdating = False
            AutoChangeFigSize(wdObj.Selection.Range)
        Catch ex As Exception

        Finally
            wdObj.ScreenUpdating = True

        End Try

    End Sub

    ''' <summary>
    ''' One-shot wrapper that runs ImportFigSize once after the delay.
    ''' </summary>
    Private Sub timerImportFigSize_Tick(sender As Object, e As EventArgs) Handles timerImportFigSize.Tick
        timerImportFigSize.Stop()
        ImportFigSize()

    End Sub

#End Region ' ExecList2Action For WdObjMouseEntered

#Region "CheckData"

    ''' <summary>
    ''' Repeating check: unlike the one-shot timers it keeps ticking and acts only while TryIt is
    ''' set.
    ''' </summary>
    Private Sub timerCheckData4Trial_Tick(sender As Object, e As EventArgs) Handles timerCheckData4Trial.Tick
        Dim mruXElemRt As XElement = mruObj.mruXElem
        Dim sn As String = mruXElemRt.Element("SerialNumber").Value
        mruXElemRt = Nothing

        If TryIt Then
            ' The Miscellaneous element is passed as the error code; it must exist or Value
            ' throws.
            Dim err_code As String = mruObj.mruXElem.Element("Miscellaneous").Value
            If Not CheckData4Trial(sn, "T", err_code) Then
                ' The timer is stopped before closing so no further tick repeats the check during
                ' shutdown.
                timerCheckData4Trial.Stop()
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Repeating counterpart of timerCheckData4Trial_Tick for purchased use, checked only while
    ''' Registered or RegWhileTryIt is set, and also passing xmlCt.
    ''' </summary>
    Private Sub timerCheckData4Purch_Tick(sender As Object, e As EventArgs) Handles timerCheckData4Purch.Tick
        Dim mruXElemRt As XElement = mruObj.mruXElem
        Dim sn As String = mruXElemRt.Element("SerialNumber").Value
        mruXElemRt = Nothing

        If Registered OrElse RegWhileTryIt Then
            Dim err_code As String = mruObj.mruXElem.Element("Miscellaneous").Value
            If Not CheckData4Purch(sn, IIf(enVersion, "E", "S"), "T", err_code, xmlCt) Then
                timerCheckData4Purch.Stop()
                Me.Close()
            End If

        End If
    End Sub

#End Region ' CheckData

#Region "AppWdObjMouseEntered"

    ''' <summary>
    ''' Same flow as timerCP_Tick, with ApWdObj for purchased serials and AppWdObj for trial ones;
    ''' ipna and ptna play the roles of the two flags.
    ''' </summary>
    Private Sub timerAP_Tick(sender As Object, e As EventArgs) Handles timerAP.Tick
        timerAP.Stop()

        Dim mruXElemRt As XElement = mruObj.mruXElem
        Dim ipna As Boolean = False
        Dim ptna As Boolean = False

        Dim sn As String = mruXElemRt.Element("SerialNumber").Value
        If ChkPattern4PurchSN(sn) Then
            If ApWdObj(sn,
                        IIf(enVersion, "E", "S"),
                        "T",
                        "l") Then ipna = True
        ElseIf ChkPattern4TrialSN(sn) Then
            If AppWdObj(sn, "T", "l") Then ptna = True
        Else
            UpdateMruXmlFileFnsb("l")
        End If

        If Not ipna AndAlso Not ptna Then Me.Close()
        mruXElemRt = Nothing

    End Sub

#End Region ' AppWdObjMouseEntered

#End Region ' Events

End Class
