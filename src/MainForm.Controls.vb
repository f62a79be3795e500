' Prepares the main form's controls: it checks the format of a trial serial number, sets the
' tooltips, applies the context-menu colour and attaches a handler to submenu items. InitCtrls is
' the entry point. It hides unusable buttons and menu items, colours the menus, and makes several
' menu items share one drop-down. Only then does it set the toggle texts, the tray icon and the
' tooltips. Two recursive helpers walk the item trees of cmsDrawer, cmsPhoto and cmsFunctions,
' skip anything that is not a ToolStripMenuItem, and act only on items that own drop-down items.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Check trial serial number "
    ''' <summary>
    ''' Returns True only for five groups of five characters joined by four hyphens, each character
    ''' a digit or an uppercase letter A-Z; for example "ABCDE-12345-FGHIJ-67890-KLMNO" (29
    ''' characters) passes, while lowercase letters or spaces fail. Regex.IsMatch throws on a
    ''' Nothing argument.
    ''' </summary>
    Friend Function ChkPattern4TrialSN(sn As String) As Boolean
        ' \d without RegexOptions.ECMAScript matches any Unicode decimal digit, not only 0-9.
        Dim rgx As New Regex("^([\dA-Z]{5}-){4}[\dA-Z]{5}$")
        If rgx.IsMatch(sn) Then
            ' Common SN.
            Return True
        End If
        Return False
    End Function

#End Region

    ''' <summary>
    ''' The delays are in milliseconds: a tip appears after 1 s, stays for 5 s and takes 0.5 s to
    ''' switch between controls. ShowAlways keeps tips working while the form is inactive.
    ''' </summary>
    Private Sub SetTooltip4Ctrls()
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.InitialDelay = 1000
        ToolTip1.ReshowDelay = 500
        ToolTip1.ShowAlways = True

        ' Setting a tip on the form itself covers any area not taken by a child control.
        ToolTip1.SetToolTip(Me, My.Resources.TadStrings.tttDrawerOpenClose)
        ToolTip1.SetToolTip(btnQuickCaption, My.Resources.TadStrings.ttt4QuickCaption)
        ToolTip1.SetToolTip(btnFigCaption, My.Resources.TadStrings.ttt4FigCaption)
        ToolTip1.SetToolTip(btnTabCaption, My.Resources.TadStrings.ttt4TabCaption)
        ToolTip1.SetToolTip(btnEquCaption, My.Resources.TadStrings.ttt4EquCaption)
        ToolTip1.SetToolTip(btnInsertRef, My.Resources.TadStrings.ttt4InsertRef)
        Me.UpdateTooltip4BifuncBtns()
        ToolTip1.SetToolTip(btnRecordLoc, My.Resources.TadStrings.ttt4RecordLoc)
        ToolTip1.SetToolTip(btnInsertFootNote, My.Resources.TadStrings.ttt4InsertFootNote)
        ToolTip1.SetToolTip(btnSetUp, My.Resources.TadStrings.ttt4SetUp)

        ' Menu items get ToolTipText instead of ToolTip1 because ToolStripItems are not Controls,
        ' so ToolTip.SetToolTip cannot take them.
        tsmiQuickCap.ToolTipText = My.Resources.TadStrings.ttt4QuickCaption
        tsmiFigCap.ToolTipText = My.Resources.TadStrings.ttt4FigCaption
        tsmiTabCap.ToolTipText = My.Resources.TadStrings.ttt4TabCaption
        tsmiEquCap.ToolTipText = My.Resources.TadStrings.ttt4EquCaption
        tsmiInsertRef.ToolTipText = My.Resources.TadStrings.ttt4InsertRef
        Me.UpdateTooltip4BifuncTsmis()
        tsmiRecordLoc.ToolTipText = My.Resources.TadStrings.ttt4RecordLoc
        tsmiInsertFootNote.ToolTipText = My.Resources.TadStrings.ttt4InsertFootNote

        tsmiCreateTemplate.ToolTipText = My.Resources.TadStrings.ttt4CreateTemplate
        tsmiUpdateLayouts.ToolTipText = My.Resources.TadStrings.ttt4UpdateLayouts
        tsmiRegulateLayouts.ToolTipText = My.Resources.TadStrings.ttt4RegulateStyles

        tsmiFieldsUpdate.ToolTipText = My.Resources.TadStrings.tttFieldsUpdate
        tsmiFieldsLock.ToolTipText = My.Resources.TadStrings.tttFieldsLock
        tsmiFieldsUnlock.ToolTipText = My.Resources.TadStrings.tttFieldsUnlock
        tsmiFieldsHeading.ToolTipText = My.Resources.TadStrings.tttFieldsHeading
        tsmiFieldsAppendixHead.ToolTipText = My.Resources.TadStrings.tttFieldsAppendixHead

        tsmiRefFormat.ToolTipText = My.Resources.TadStrings.tttRefFormat
        tsmiHeaderHeading1.ToolTipText = My.Resources.TadStrings.tttHeaderHeading1
        tsmiHeaderAppendixHead1.ToolTipText = My.Resources.TadStrings.tttHeaderAppendixHead1
        tsmiNavSelect.ToolTipText = My.Resources.TadStrings.ttt4NavSelect

        Me.UpdateTooltip4RefFormatTsmis()

        ' The numbered copies share their source's drop-down (see InitCtrls), so they get the same
        ' text.
        tsmiThesesCheck.ToolTipText = My.Resources.TadStrings.tttThesesCheck
        tsmiThesesCheck1.ToolTipText = My.Resources.TadStrings.tttThesesCheck
        tsmiThesesCheck2.ToolTipText = My.Resources.TadStrings.tttThesesCheck
        tsmiThesesModify.ToolTipText = My.Resources.TadStrings.tttThesesModify
        tsmiThesesModify1.ToolTipText = My.Resources.TadStrings.tttThesesModify
        tsmiThesesModify2.ToolTipText = My.Resources.TadStrings.tttThesesModify
    End Sub

    ''' <summary>
    ''' Walks only the three menus listed here. AddHandler does not drop duplicates, so calling this
    ''' twice would attach the handler twice.
    ''' </summary>
    Private Sub AddTsmiEventHandler()
        For Each tsi As ToolStripItem In cmsDrawer.Items
            If TypeOf tsi IsNot ToolStripMenuItem Then Continue For
            Recur2AddEventHandler4Tsmis(DirectCast(tsi, ToolStripMenuItem))
        Next
        For Each tsi As ToolStripItem In cmsPhoto.Items
            If TypeOf tsi IsNot ToolStripMenuItem Then Continue For
            Recur2AddEventHandler4Tsmis(DirectCast(tsi, ToolStripMenuItem))
        Next
        For Each tsi As ToolStripItem In cmsFunctions.Items
            If TypeOf tsi IsNot ToolStripMenuItem Then Continue For
            Recur2AddEventHandler4Tsmis(DirectCast(tsi, ToolStripMenuItem))
        Next
    End Sub

    ''' <summary>
    ''' Leaf items get no handler; the recursion descends at any depth but only through items that
    ''' have children.
    ''' </summary>
    Private Sub Recur2AddEventHandler4Tsmis(ByVal tsmi As ToolStripMenuItem)
        If tsmi.HasDropDownItems = True Then
            ' 这行语句必须与HasDropDownItems = True做整体判断.
            AddHandler tsmi.MouseEnter, AddressOf tsmi_MouseEnter

            For Each tsi As ToolStripItem In tsmi.DropDownItems
                If TypeOf tsi IsNot ToolStripMenuItem Then Continue For
                Recur2AddEventHandler4Tsmis(DirectCast(tsi, ToolStripMenuItem))
            Next
        End If
    End Sub

    Private Sub tsmi_MouseEnter(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Color.FromArgb(Integer) reads CmsColor as 32-bit ARGB, with alpha in the top byte, so
    ''' &amp;HFFF0F0F0 gives an opaque light grey. The top-level strips are coloured here, and their
    ''' nested drop-downs through the recursion, because each submenu is a separate
    ''' ToolStripDropDown with its own BackColor.
    ''' </summary>
    Friend Sub SetCmsBackColor()
        cmsDrawer.BackColor = Color.FromArgb(CmsColor)
        cmsFunctions.BackColor = Color.FromArgb(CmsColor)
        cmsNotifyIcon.BackColor = Color.FromArgb(CmsColor)
        cmsPhoto.BackColor = Color.FromArgb(CmsColor)
        For Each tsi As ToolStripItem In cmsDrawer.Items
            If TypeOf tsi IsNot ToolStripMenuItem Then Continue For
            Recur2SetBackColor4DropDowns(DirectCast(tsi, ToolStripMenuItem))
        Next
        For Each tsi As ToolStripItem In cmsPhoto.Items
            If TypeOf tsi IsNot ToolStripMenuItem Then Continue For
            Recur2SetBackColor4DropDowns(DirectCast(tsi, ToolStripMenuItem))
        Next
        For Each tsi As ToolStripItem In cmsFunctions.Items
            If TypeOf tsi IsNot ToolStripMenuItem Then Continue For
            Recur2SetBackColor4DropDowns(DirectCast(tsi, ToolStripMenuItem))
        Next
    End Sub

    ''' <summary>
    ''' Only the DropDown of an item that has children is recoloured.
    ''' </summary>
    Private Sub Recur2SetBackColor4DropDowns(ByVal tsmi As ToolStripMenuItem)
        If tsmi.HasDropDownItems = True Then
            ' 这行语句必须与HasDropDownItems = True做整体判断.
            tsmi.DropDown.BackColor = Color.FromArgb(CmsColor)
            For Each tsi As ToolStripItem In tsmi.DropDownItems
                If TypeOf tsi IsNot ToolStripMenuItem Then Continue For
                Recur2SetBackColor4DropDowns(DirectCast(tsi, ToolStripMenuItem))
            Next
        End If
    End Sub

    Private Sub InitCtrls()
        ' Debug.Print is compiled only in Debug builds; the format gives times such as
        ' 14:03:07.1234.
        Debug.Print("Start MainForm.InitCtrls at " + Format(Now, "HH:mm:ss.ffff"))

        ' To hide Buttons which are invalid in ActiveTemplate.
        Me.HideButtons()

        ' Every entry in this drop-down must be a ToolStripMenuItem, since the For Each variable
        ' type forces a cast of each item.
        For Each tsmi As ToolStripMenuItem In tsmiMruPics.DropDownItems
            tsmi.Enabled = False
            tsmi.Visible = False
        Next

        ' To hide invalid Tsmis.
        Me.HideTsmis()
        ' Colouring runs before the drop-down reassignments below. Those assign references, not
        ' copies, so a shared drop-down carries whatever colour its source already has.
        Me.SetCmsBackColor()

        ' The numbered items now point at the same ToolStripDropDown object, so one set of child
        ' items appears under all three entries.
        tsmiMainFuncs1.DropDown = tsmiMainFuncs.DropDown
        tsmiMainFuncs2.DropDown = tsmiMainFuncs.DropDown

        tsmiThesesEdit1.DropDown = tsmiThesesEdit.DropDown
        tsmiThesesEdit2.DropDown = tsmiThesesEdit.DropDown

        tsmiThesesLayout1.DropDown = tsmiThesesLayout.DropDown
        tsmiThesesLayout2.DropDown = tsmiThesesLayout.DropDown

        tsmiThesesCheck1.DropDown = tsmiThesesCheck.DropDown
        tsmiThesesCheck2.DropDown = tsmiThesesCheck.DropDown

        tsmiThesesModify1.DropDown = tsmiThesesModify.DropDown
        tsmiThesesModify2.DropDown = tsmiThesesModify.DropDown

        ' The sharing runs the other way here: tsmiHelp takes tsmiHelp1's drop-down.
        tsmiHelp.DropDown = tsmiHelp1.DropDown

        ' A ContextMenuStrip derives from ToolStripDropDown, so a whole strip can serve as a
        ' submenu.
        tsmiRefTypeLbl.DropDown = cmsRefTypeLabels
        tsmiMediaTypeLbl.DropDown = cmsMediaTypeLabels

        ' Closing is a ToolStripDropDown event, so the handlers go on each item's DropDown, not on
        ' the item.
        AddHandler tsmiRefs.DropDown.Closing, AddressOf tsmiRefs_DropDownClosing
        AddHandler tsmiChapSec.DropDown.Closing, AddressOf tsmiChapSec_DropDownClosing

        ' To initiate text of ToggleCtrls with their status values.
        Me.ToggleCtrlText4RecordRef(AutoInsertRef)
        Me.ToggleCtrlText4EditRefs(RefListPara)

        NotifyIcon1.Icon = My.Resources.AppIcon
        NotifyIcon1.Text = My.Resources.TadStrings.notiText

        Me.UpdateTextTsmiNavSelect()
        Me.UpdateTextTsmiRefFormat()
        ' The tooltips come last, after the sharing and text updates above.
        Me.SetTooltip4Ctrls()
    End Sub

End Class
