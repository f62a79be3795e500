' Handles the main form's menu events and declares the enums and Win32 interop types the form
' uses. Separator mouse-downs hook the Closing event of the drop-down that holds the separator.
' The range and contents commands share one path: mark the clicked item, refresh the recently and
' frequently used lists, then run the Word action and reactivate Word while an OLE message filter
' is registered. Opening the contents menu runs its precheck on a worker thread while the UI
' thread waits for it. The structures mirror the native records used by SendInput and by low-level
' keyboard and mouse hooks.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.VarEnum
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Imports System.Windows.Forms.Application
Imports ThesesAssistDrawer_Word.ModTypeDef
Imports ThesesAssistDrawer_Word.ModRegistry
Imports ThesesAssistDrawer_Word.ModWordTable
Imports ThesesAssistDrawer_Word.ModODBC
Imports ThesesAssistDrawer_Word.RecordForm
Imports ThesesAssistDrawer_Word.OptionMemo
Imports ThesesAssistDrawer_Word.ModFileDir
Imports ThesesAssistDrawer_Word.ThisAddIn
Imports ThesesAssistDrawer_Word.ModCustomizedButtons
Imports ThesesAssistDrawer_Word.ThesesAssist

Imports System.Drawing.Drawing2D
Imports System.Reflection.MethodInfo
Imports System.Type
Imports System.Threading
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions.Match
Imports System.Text.RegularExpressions.MatchCollection
Imports ThesesAssistDrawer_Word.ModWordCapitalize

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Div: Planets Drawer"

#End Region

#Region "Events:"

    ''' <summary>
    ''' Force popup context menus' close automatically when clicking on separators.
    ''' </summary>
    Private Sub ToolStripSeparator1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles _
        ToolStripSeparator1.MouseDown, ToolStripSeparator2.MouseDown, ToolStripSeparator3.MouseDown,
        ToolStripSeparator4.MouseDown, ToolStripSeparator5.MouseDown, ToolStripSeparator7.MouseDown,
        ToolStripSeparator6.MouseDown, ToolStripSeparator8.MouseDown, ToolStripSeparator9.MouseDown,
        ToolStripSeparator10.MouseDown, ToolStripSeparator12.MouseDown, ToolStripSeparator13.MouseDown,
        ToolStripSeparator14.MouseDown, ToolStripSeparator11.MouseDown, ToolStripSeparator15.MouseDown,
        ToolStripSeparator16.MouseDown, ToolStripSeparator17.MouseDown, ToolStripSeparator18.MouseDown,
        ToolStripSeparator19.MouseDown

        Dim sep As ToolStripSeparator = sender
        ' GetCurrentParent returns the drop-down that shows the separator at this moment, so the
        ' Closing handler attaches to whichever menu was clicked; one handler serves all nineteen
        ' separators listed above.
        Dim tssParent As ToolStripDropDown = sep.GetCurrentParent
        AddHandler tssParent.Closing, AddressOf tssParent_DropDownClosing
    End Sub

    Private Sub tsmiNavSelect_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tsmiNavSelect.MouseDown
        ' Records that the press landed on this item; nothing in these handlers reads the flag
        ' back.
        Me.isMouseDownOnNavSelect = True
    End Sub

    Private Sub tsmiNavSelect_Click(sender As Object, e As System.EventArgs) Handles tsmiNavSelect.Click
        ' The flag is flipped before the text update so that UpdateTextTsmiNavSelect shows the new
        ' state.
        NavSelectOn = Not NavSelectOn
        UpdateTextTsmiNavSelect()
    End Sub

    Private Sub tsmiLockRange_Click(sender As Object, e As System.EventArgs) Handles tsmiLockRange.Click
        ' Menu bookkeeping runs before the filter is registered and before any Word call, so the
        ' clicked item is marked and counted even if the Word action throws afterwards.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        ' Every Word call of this action sits between Register and Revoke, reactivating Word
        ' included; Revoke also runs when a call throws. Keep any new Word call inside that pair.
        Call OleMessageFilter.Register()
        Try
            LockRange()
            ActivateWdObj2(wdObj)
        Finally
            Call OleMessageFilter.Revoke()
        End Try
    End Sub

    ''' <summary>
    ''' Follows tsmiLockRange_Click step for step with UnlockRange as the action, as the show and
    ''' TOC handlers below do; a change to the pattern must be made in all four.
    ''' </summary>
    Private Sub tsmiUnlockRange_Click(sender As Object, e As System.EventArgs) Handles tsmiUnlockRange.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        Call OleMessageFilter.Register()
        Try
            UnlockRange()
            ActivateWdObj2(wdObj)
        Finally
            Call OleMessageFilter.Revoke()
        End Try
    End Sub

    Private Sub tsmiShowRange_Click(sender As Object, e As System.EventArgs) Handles tsmiShowRange.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        Call OleMessageFilter.Register()
        Try
            ShowRange()
            ActivateWdObj2(wdObj)
        Finally
            Call OleMessageFilter.Revoke()
        End Try
    End Sub

    Private Sub tsmiInsertTOC_Click(sender As Object, e As System.EventArgs) Handles tsmiInsertTOC.Click
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)

        Call OleMessageFilter.Register()
        Try
            InsertTOC()
            ActivateWdObj2(wdObj)
        Finally
            Call OleMessageFilter.Revoke()
        End Try
    End Sub

    Private Sub tsmiContents_DropDownOpening(sender As Object, e As System.EventArgs) Handles tsmiContents.DropDownOpening
        ' Cross-thread checks are turned off so PreCheck4tsmiContents can touch form controls from
        ' the worker thread without raising InvalidOperationException.
        Control.CheckForIllegalCrossThreadCalls = False
        Dim t As New Thread(AddressOf PreCheck4tsmiContents)
        t.Start()
        ' Join blocks the UI thread until the precheck has finished, so the drop-down opens only
        ' after that work is complete; the worker gives a separate thread, not a responsive UI.
        t.Join()
        ' Restored once the worker has ended, so the relaxed check covers only the precheck.
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

#End Region

#Region "Enums, Structures and Delegates:"

    Private Structure API_POINT
        Public x As Integer
        Public y As Integer
    End Structure

    Public Enum AffiliateName
        BZ
        BZ2
        DML
    End Enum

    Public Enum AutoCapPrepStat
        AcFigPrepared
        AcTabPrepared
        AcEquPrepared
        AcNonPrepared
    End Enum

    Public Enum CrossRefType
        Caption
        Heading
        Endnote
        Footnote
        NumberedItem
        Page
        Text
    End Enum

    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, so AfterCurENinENlist is 4;
    ''' inserting a member shifts the values of all members after it.
    ''' </summary>
    Public Enum EndnoteRefMergeLoc
        RightOutside
        RightInside
        LeftInside
        LeftOutside
        AfterCurENinENlist
    End Enum

    Private Structure HARDWAREINPUT
        Public uMsg As UInteger
        Public wParamL As UShort
        Public wParamH As UShort
    End Structure

    ''' <summary>
    ''' The mouse, keyboard and hardware records overlap from byte 4, and type says which one is
    ''' valid: 0 for mouse, 1 for keyboard, 2 for hardware, as SendInput defines them.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit)>
    Private Structure INPUT
        <FieldOffset(0)> Public type As Integer
        <FieldOffset(4)> Public mi As MOUSEINPUT
        <FieldOffset(4)> Public ki As KEYBDINPUT
        <FieldOffset(4)> Public hi As HARDWAREINPUT
    End Structure

    ''' <summary>
    ''' The fields stay in the native order because VB structures default to sequential layout;
    ''' dwExtraInfo is pointer-sized, so the record is larger in a 64-bit process.
    ''' </summary>
    Private Structure KBDLLHOOKSTRUCT
        Public vkCode As UInteger
        Public scanCode As UInteger
        Public flags As KBDLLHOOKSTRUCTFlags
        Public time As UInteger
        Public dwExtraInfo As UIntPtr
    End Structure

    ''' <summary>
    ''' These are bit flags that combine; a key release with Alt held gives LLKHF_UP Or
    ''' LLKHF_ALTDOWN = &amp;HA0.
    ''' </summary>
    Private Enum KBDLLHOOKSTRUCTFlags As UInteger
        LLKHF_EXTENDED = &H1
        LLKHF_INJECTED = &H10
        LLKHF_ALTDOWN = &H20
        LLKHF_UP = &H80
    End Enum

    ''' <summary>
    ''' Callback shape for a low-level keyboard hook; ByRef lets the marshaller read the record
    ''' behind the pointer that Windows passes in lParam.
    ''' </summary>
    Private Delegate Function KBDLLHookProc(nCode As Integer, wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As Integer

    Private Structure KEYBDINPUT
        Public wVk As UShort
        Public wScan As UShort
        Public dwFlags As UInteger
        Public time As UInteger
        Public dwExtraInfo As UInteger
    End Structure

    Private Delegate Function LowLevelMouseHookProc(nCode As Integer, wParam As Integer, ByRef lParam As MSLLHOOKSTRUCT) As Integer

    Private Structure MOUSEINPUT
        Public dx As Integer
        Public dy As Integer
        Public mouseData As UInteger
        Public dwFlags As UInteger
        Public time As UInteger
        Public dwExtraInfo As UInteger
    End Structure

    ''' <summary>
    ''' pt holds the cursor position in screen coordinates, and flags and dwExtraInfo follow the
    ''' native record field for field.
    ''' </summary>
    Private Structure MSLLHOOKSTRUCT
        Public pt As API_POINT
        Public mouseData As Integer
        Public flags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure

    Public Enum MakeSameDimension
        MakeSameHeight
        MakeSameWidth
        MakeSameSize
        MakeSameScale
    End Enum

    Public Enum MultiFigLayoutSelInfo
        InlineShapes2to30
        InlineShapes31toInfinity
        ShapeRanges2toInfinity
        InvalidSel
    End Enum

    Public Enum RangeStyle
        Rng4QuickCaption
        Rng4RecordCR
        Rng4EdifRefs
    End Enum

#End Region

End Class
