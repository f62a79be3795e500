' Handles the form's menu clicks that act on the Word document or open web pages. The
' reference-format, header and footer items follow one shared sequence. They mark the clicked
' item, record it in the recently and frequently used drop-downs, register the OLE message filter
' and suspend Word's screen updating. Then they run one insert routine, restore updating, hand
' focus back to Word and revoke the filter. The RefFormatSimplified flag, toggled by the format
' item, picks between the plain and the Detail insert routine for each reference kind. Several
' flags set in MouseDown or DropDownOpening handlers are read and cleared by a later Closing or
' Opening handler, so those pairs rely on event order.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Win32

Imports ThesesAssistDrawer_Word.My.Resources

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Controls"
#End Region

#Region "Ribbon-related Events"
    ''' <summary>
    ''' Checks this item through ClearAndCheckMenuItem, then starts the address with the shell's
    ''' default handler; each help-link handler down to tsmiModiPianDuan_Click repeats these two
    ''' steps with only the address changed.
    ''' </summary>
    Private Sub tsmiVip2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiVip2.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/check/vipyjs.html")
    End Sub

    ''' <summary>
    ''' Like the handler above, the check mark moves to this item before the page opens, so it
    ''' changes even if starting the page throws.
    ''' </summary>
    Private Sub tsmiModiCnki_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiCnki.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/cnki.html")
    End Sub

    Private Sub tsmiModiVip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiVip.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/vip.html")
    End Sub

    Private Sub tsmiModiPaperTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiPaperTime.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/papertime.html")
    End Sub

    Private Sub tsmiModiPaperFree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiPaperFree.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/paperfree.html")
    End Sub

    Private Sub tsmiModiPaperPass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiPaperPass.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/pp.html")
    End Sub

    Private Sub tsmiModiPaperTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiPaperTest.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/pt.html")
    End Sub

    Private Sub tsmiModiPaperYY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiPaperYY.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/yy.html")
    End Sub

    Private Sub tsmiModiBiGan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiBiGan.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/bigan.html")
    End Sub

    Private Sub tsmiModiGoCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiGoCheck.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/gocheck.html")
    End Sub

    Private Sub tsmiModiPianDuan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModiPianDuan.Click
        ClearAndCheckMenuItem(sender)
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/help/segment.html")
    End Sub

    ''' <summary>
    ''' One handler serves five menu items, which all open the same page; unlike the help links
    ''' above, it leaves the check marks as they are.
    ''' </summary>
    Private Sub tsmiThesesCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiThesesCheck.Click, tsmiCnkiCheck.Click, tsmiVipCheck.Click, tsmiThesesCheck1.Click, tsmiThesesCheck2.Click
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/prod_tad/ch/intro.html#papercheck-wrapper")
    End Sub

    ''' <summary>
    ''' Shared by three items and, like tsmiThesesCheck_Click, it does not call
    ''' ClearAndCheckMenuItem.
    ''' </summary>
    Private Sub tsmiThesesModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiThesesModify.Click, tsmiThesesModify1.Click, tsmiThesesModify2.Click
        System.Diagnostics.Process.Start("http://www.thesis-tools.example/prod_tad/ch/intro.html#papermodify-wrapper")
    End Sub
#End Region

#Region "RefType and MediaType Labels"
    ''' <summary>
    ''' Pops up a label menu for a single selected field. Nothing happens unless isOneFieldSelected
    ''' is True, and both label menus clear that flag when they close, so a later tick does nothing
    ''' until the flag is set to True again.
    ''' </summary>
    Private Sub timerShowCms_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerShowCms.Tick
        timerShowCms.Stop() 'To trigger only once while the tick event occurs
        If isOneFieldSelected Then
            fgHwndB4PopUp = GetForegroundWindow() 'Get the Handle of the foreground windows, if the ContextMenuStrips popped up could set the focus back to MS Word
            ' The reference-type test comes first, so it wins if both tests would match. If
            ' neither matches, no menu opens, but the foreground handle has still been stored.
            If IsRTLfieldSelected() Then
                ShowCmsRefTypeLabelsAtMousePos()
            ElseIf IsMTLfieldSelected() Then
                ShowCmsMediaTypeLabelsAtMousePos()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the standalone reference-type menu directly, then returns focus to Word through
    ''' ActivateWdObj2.
    ''' </summary>
    Private Sub tsmiCloseRTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCloseRTL.Click
        cmsRefTypeLabels.Hide()
        ActivateWdObj2(wdObj)
    End Sub

    ''' <summary>
    ''' One handler for both label menus, so closing either one clears the flag that
    ''' timerShowCms_Tick checks before it shows a menu.
    ''' </summary>
    Private Sub cmsRefTypeLabels_Closing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles cmsRefTypeLabels.Closing, cmsMediaTypeLabels.Closing
        isOneFieldSelected = False
    End Sub
#End Region

#Region "RefFormat-Related Events"
    ''' <summary>
    ''' MouseDown comes before the click and before the drop-down starts closing. This flag lets
    ''' tsmiRefs_DropDownClosing cancel the close that the click would otherwise cause, so the menu
    ''' stays open while the format is toggled.
    ''' </summary>
    Private Sub tsmiRefFormat_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tsmiRefFormat.MouseDown
        isMouseDownOnRefFormat = True
    End Sub

    ''' <summary>
    ''' Flips the shared mode flag, then refreshes this item's text and the tooltips to match. Each
    ''' reference handler below reads the flag: when it is True, tsmiMonograph_Click calls
    ''' InsertRefFormatMonograph, and when it is False it calls InsertRefFormatMonographDetail.
    ''' </summary>
    Private Sub tsmiRefFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiRefFormat.Click
        RefFormatSimplified = Not RefFormatSimplified
        UpdateTextTsmiRefFormat()
        UpdateTooltip4RefFormatTsmis()
    End Sub
#End Region

#Region "RefFormat: Monograph"
    Private Sub tsmiMonograph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMonograph.Click
        ' The check mark and both usage lists are updated before any Word call, so they record the
        ' choice even when the insert later fails.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        ' Registered before the first Word call in this handler and revoked only after focus has
        ' gone back to Word, so every COM call made here runs while the filter is in place.
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        ' Screen updating is turned off only for the insert. Restoring it in Finally keeps Word's
        ' window from staying frozen when the insert throws. The Catch shows the error, then
        ' focus still returns to Word and the filter is revoked.
        Try
            If RefFormatSimplified Then
                InsertRefFormatMonograph()
            Else
                InsertRefFormatMonographDetail()
            End If
        Catch ex As Exception
            ' The error is shown, not rethrown, so control goes on through Finally to the focus
            ' and revoke steps.
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ' Runs after screen updating is back on, so Word has redrawn when focus moves to it.
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: Collection of Papers"
    ''' <summary>
    ''' Follows the same order as tsmiMonograph_Click; only the pair of insert routines chosen by
    ''' RefFormatSimplified differs.
    ''' </summary>
    Private Sub tsmiPaperCollection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPaperCollection.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatPaperCollection()
            Else
                InsertRefFormatPaperCollectionDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: Dissertation"
    ''' <summary>
    ''' Same sequence again, choosing between the two dissertation insert routines.
    ''' </summary>
    Private Sub tsmiDissertation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDissertation.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatDissertation()
            Else
                InsertRefFormatDissertationDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: Report"
    ''' <summary>
    ''' Same sequence, choosing between the two report insert routines.
    ''' </summary>
    Private Sub tsmiReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiReport.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatReport()
            Else
                InsertRefFormatReportDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: Patent"
    ''' <summary>
    ''' Same sequence, choosing between the two patent insert routines.
    ''' </summary>
    Private Sub tsmiPatent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPatent.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatPatent()
            Else
                InsertRefFormatPatentDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: Standard"
    ''' <summary>
    ''' Same sequence, choosing between the two standard insert routines.
    ''' </summary>
    Private Sub tsmiStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiStandard.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatStandard()
            Else
                InsertRefFormatStandardDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: MonographSub"
    ''' <summary>
    ''' Same sequence, choosing between the two MonographSub insert routines.
    ''' </summary>
    Private Sub tsmiMonographSub_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMonographSub.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatMonographSub()
            Else
                InsertRefFormatMonographSubDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: JournalSub"
    ''' <summary>
    ''' Same sequence, choosing between the two JournalSub insert routines.
    ''' </summary>
    Private Sub tsmiJournalSub_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiJournalSub.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatJournalSub()
            Else
                InsertRefFormatJournalSubDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: NewspaperSub"
    ''' <summary>
    ''' Same sequence, choosing between the two NewspaperSub insert routines.
    ''' </summary>
    Private Sub tsmiNewspaperSub_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiNewspaperSub.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatNewspaperSub()
            Else
                InsertRefFormatNewspaperSubDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: ElectronicResource1"
    ''' <summary>
    ''' Same sequence, choosing between the two electronic-resource insert routines.
    ''' </summary>
    Private Sub tsmiElectronicResource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiElectronicResource.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatElectronicResource()
            Else
                InsertRefFormatElectronicResourceDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "RefFormat: OtherRef"
    ''' <summary>
    ''' Same sequence, choosing between the two OtherRef insert routines.
    ''' </summary>
    Private Sub tsmiOtherRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiOtherRef.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            If RefFormatSimplified Then
                InsertRefFormatOtherRef()
            Else
                InsertRefFormatOtherRefDetail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            wdObj.ScreenUpdating = True
        End Try
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

    ''' <summary>
    ''' When isMouseDownOnNavSelect is set, this cancels one close of the drop-down and clears the
    ''' flag, so the next close goes through. It has no Handles clause, so it acts only where it is
    ''' attached with AddHandler.
    ''' </summary>
    Private Sub tsmiChapSec_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)
        If isMouseDownOnNavSelect Then
            e.Cancel = True
            isMouseDownOnNavSelect = False
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of tsmiRefFormat_MouseDown: the first close after that mouse down is cancelled
    ''' and the flag is reset. A later close with no new mouse down on the format item then closes
    ''' the menu normally.
    ''' </summary>
    Private Sub tsmiRefs_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)
        If isMouseDownOnRefFormat Then
            e.Cancel = True
            isMouseDownOnRefFormat = False
        End If
    End Sub

#Region "cmsRefTypeLabels-Related Events"
    ''' <summary>
    ''' Hides the close item and its separator and sets a flag for cmsRefTypeLabels_Opening to
    ''' consume.
    ''' </summary>
    Private Sub tsmiRefTypeLbl_DropDownOpening(sender As Object, e As EventArgs) Handles tsmiRefTypeLbl.DropDownOpening
        isTsmiRTLDropDownOpening = True
        ToolStripSeparator12.Visible = False
        tsmiCloseRTL.Visible = False
    End Sub

    ''' <summary>
    ''' Does the same for the media-type menu, with its own flag, separator and close item.
    ''' </summary>
    Private Sub tsmiMediaTypeLbl_DropDownOpening(sender As Object, e As EventArgs) Handles tsmiMediaTypeLbl.DropDownOpening
        isTsmiMTLDropDownOpening = True
        ToolStripSeparator13.Visible = False
        tsmiCloseMTL.Visible = False
    End Sub

    ''' <summary>
    ''' A set flag means this opening follows tsmiRefTypeLbl's drop-down opening, so the flag is
    ''' cleared and the close item stays hidden. Any other opening shows the separator and close
    ''' item. Because the flag is reset here, a later opening that does not come through the submenu
    ''' is not taken for one.
    ''' </summary>
    Private Sub cmsRefTypeLabels_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsRefTypeLabels.Opening
        If isTsmiRTLDropDownOpening Then
            isTsmiRTLDropDownOpening = False
        Else
            ToolStripSeparator12.Visible = True
            tsmiCloseRTL.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same flag handshake as cmsRefTypeLabels_Opening, applied to cmsMediaTypeLabels,
    ''' ToolStripSeparator13 and tsmiCloseMTL.
    ''' </summary>
    Private Sub cmsMediaTypeLabels_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsMediaTypeLabels.Opening
        If isTsmiMTLDropDownOpening Then
            isTsmiMTLDropDownOpening = False
        Else
            ToolStripSeparator13.Visible = True
            tsmiCloseMTL.Visible = True
        End If
    End Sub
#End Region

#Region "cmsMediaTypeLabels-Related Events"
    ''' <summary>
    ''' Each label item types its fixed code at Word's current selection and then returns focus to
    ''' Word. For example, this item types M and tsmiDatabaseTL types DB.
    ''' </summary>
    Private Sub tsmiMonographTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMonographTL.Click
        With wdObj.Selection
            .TypeText("M")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiPaperCollTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPaperCollTL.Click
        With wdObj.Selection
            .TypeText("C")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiReportTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiReportTL.Click
        With wdObj.Selection
            .TypeText("R")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiDissertationTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDissertationTL.Click
        With wdObj.Selection
            .TypeText("D")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiPatentTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPatentTL.Click
        With wdObj.Selection
            .TypeText("P")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiStandardTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiStandardTL.Click
        With wdObj.Selection
            .TypeText("S")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiJournalTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiJournalTL.Click
        With wdObj.Selection
            .TypeText("J")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiNewspaperTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiNewspaperTL.Click
        With wdObj.Selection
            .TypeText("N")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiArchivesTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiArchivesTL.Click
        With wdObj.Selection
            .TypeText("A")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiAssemblyTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAssemblyTL.Click
        With wdObj.Selection
            .TypeText("G")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    ''' <summary>
    ''' The two letters are passed as one string, so they go in through a single TypeText call.
    ''' </summary>
    Private Sub tsmiDatabaseTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDatabaseTL.Click
        With wdObj.Selection
            .TypeText("DB")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiProgramTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiProgramTL.Click
        With wdObj.Selection
            .TypeText("CP")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiElectronicBulletinTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiElectronicBulletinTL.Click
        With wdObj.Selection
            .TypeText("EB")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiMapTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMapTL.Click
        With wdObj.Selection
            .TypeText("CM")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiDataSetTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDataSetTL.Click
        With wdObj.Selection
            .TypeText("DS")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiOtherRefTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiOtherRefTL.Click
        With wdObj.Selection
            .TypeText("Z")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiMagneticTapeTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMagneticTapeTL.Click
        With wdObj.Selection
            .TypeText("MT")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiDiskTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiDiskTL.Click
        With wdObj.Selection
            .TypeText("DK")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiCdRomTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCdRomTL.Click
        With wdObj.Selection
            .TypeText("CD")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    Private Sub tsmiOnlineTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiOnlineTL.Click
        With wdObj.Selection
            .TypeText("OL")
        End With
        ActivateWdObj2(wdObj)
    End Sub

    ''' <summary>
    ''' Hides the media-type menu the same way tsmiCloseRTL_Click hides the reference-type menu,
    ''' then gives focus back to Word.
    ''' </summary>
    Private Sub tsmiCloseMTL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCloseMTL.Click
        cmsMediaTypeLabels.Hide()
        ActivateWdObj2(wdObj)
    End Sub
#End Region

#Region "Header-Related Events"
    ''' <summary>
    ''' Same sequence as the reference handlers, except that screen updating is restored after End
    ''' Try rather than in Finally. The Catch takes every Exception, so that line is still reached
    ''' when the append throws.
    ''' </summary>
    Private Sub tsmiHeaderHeading1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHeaderHeading1.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            AppendHeading1Fields4Header(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        wdObj.ScreenUpdating = True
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Same header sequence, calling AppendHeadingSwitchFields4Header, which takes no argument.
    ''' </summary>
    Private Sub tsmiHeaderHeadingSwitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHeaderHeadingSwitch.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            AppendHeadingSwitchFields4Header()
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        wdObj.ScreenUpdating = True
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Same header sequence for the appendix heading, passing True as the Heading1 handler does.
    ''' </summary>
    Private Sub tsmiHeaderAppendixHead1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHeaderAppendixHead1.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            AppendAppendixHead1Fields4Header(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        wdObj.ScreenUpdating = True
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Same header sequence, calling AppendAppendixHeadSwitchFields4Header.
    ''' </summary>
    Private Sub tsmiHeaderAppendixHeadSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHeaderAppendixHeadSwitch.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            AppendAppendixHeadSwitchFields4Header()
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        wdObj.ScreenUpdating = True
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "Footer-Related Events"
    ''' <summary>
    ''' Footer items follow the header pattern, and each calls one field routine inside the guarded
    ''' block.
    ''' </summary>
    Private Sub tsmiFooterPageNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFooterPageNum.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            AddFieldPageNum()
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        wdObj.ScreenUpdating = True
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Same footer sequence, with AddFieldPageTotal as the only Word call inside the guarded block.
    ''' </summary>
    Private Sub tsmiFooterPageTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFooterPageTotal.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        wdObj.ScreenUpdating = False
        Try
            AddFieldPageTotal()
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        wdObj.ScreenUpdating = True
        ActivateWdObj2(wdObj)
        OleMessageFilter.Revoke()
    End Sub
#End Region

#Region "Keyboard Shortcuts Functions"
    Private Sub timerShowTsmiRecentlyUsedDropDown_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerShowTsmiRecentlyUsedDropDown.Tick
        timerShowTsmiRecentlyUsedDropDown.Stop() 'To trigger only once while the tick event occurs
        ' Opens the recently used drop-down from the timer's tick rather than directly from the
        ' code that starts the timer.
        tsmiRecentlyUsed.ShowDropDown()
    End Sub

    ''' <summary>
    ''' Any key pressed while Ctrl is down clicks tsmiRecentlyUsed, and pressing Ctrl by itself
    ''' counts. This happens in PreviewKeyDown, before the menu's normal key handling.
    ''' </summary>
    Private Sub cmsFunctions_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles cmsFunctions.PreviewKeyDown
        If e.Control = True Then
            tsmiRecentlyUsed.PerformClick()
        End If
    End Sub

    Private Sub cmsFunctions_KeyPress(sender As Object, e As KeyPressEventArgs)

        MessageBox.Show(AscW(e.KeyChar).ToString)
    End Sub

    ''' <summary>
    ''' Blocks one close of the drop-down that raised the event, then detaches itself from that
    ''' drop-down's Closing event so later closes proceed. To block another close, it has to be
    ''' attached again with AddHandler.
    ''' </summary>
    Private Sub tssParent_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)
        e.Cancel = True
        Dim tssParent As ToolStripDropDown = CType(sender, ToolStripDropDown)
        RemoveHandler tssParent.Closing, AddressOf tssParent_DropDownClosing
    End Sub
#End Region

End Class
