' Holds the state and native entry points of the main form of a tool that works on Word documents
' through interop. It declares designer menu items, a Word.Application reference bound WithEvents,
' preloaded sub-forms, and Boolean flags and saved Word ranges that record caption, reference and
' drawer work in progress. The Win32 declarations cover four jobs: global hotkeys through
' RegisterHotKey and WM_HOTKEY, low-level keyboard and mouse hooks, bringing a window to the
' foreground, and synthetic input through SendInput. Six public events typed as MouseEventHandler
' let other classes subscribe to mouse-driven actions. Flags such as isHoldThere and isPWvisible
' are Friend, so any class in the assembly can read and change them directly.
#Region "Imports statements"
Imports Microsoft.Office.Core
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO.Compression
Imports Microsoft.Office.Interop
Imports System.Threading
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Management
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class bind to these items' events,
    ''' so renaming a field breaks every clause that names it.
    ''' </summary>
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiMonograph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPaperCollection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDissertation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPatent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiStandard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMonographSub As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiJournalSub As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNewspaperSub As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiElectronicResource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOtherRef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRefTypeLbl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMediaTypeLbl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHeaderHeading1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderHeadingSwitch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderAppendixHead1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderAppendixHeadSwitch As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A WinForms Timer raises Tick on the UI thread, so its handler can touch the menu items
    ''' without marshalling.
    ''' </summary>
    Friend WithEvents timerShowTsmiRecentlyUsedDropDown As System.Windows.Forms.Timer
    Friend WithEvents tsmiFooterPageNum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFooterPageTotal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCapNumUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCapNumLock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCapNumUnlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectPara As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectParaAndSign As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents timerExecuteRecentCmd As System.Windows.Forms.Timer
    Friend WithEvents tsmiCopyPara As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyParaAndSign As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectParaSimilarStyle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLockRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInsertTOC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNavSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiShowRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiUnlockRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiChapNumStartAtOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChapNumContiPrev As System.Windows.Forms.ToolStripMenuItem

#Region "User-defined types"

    ''' <summary>
    ''' WithEvents lets Handles clauses receive events from this Word.Application COM object, and
    ''' the field holds the only reference to it that the form shows.
    ''' </summary>
    Private WithEvents _wdObj As Microsoft.Office.Interop.Word.Application
    ''' <summary>
    ''' This is an IntPtr, so it is 4 or 8 bytes to match the process bitness, and it stays
    ''' IntPtr.Zero until assigned.
    ''' </summary>
    Private fgHwndB4PopUp As IntPtr
#End Region

#Region "Consts definition"
    ''' <summary>
    ''' The values 1 and 6 equal DialogResult.OK and DialogResult.Yes, and also the Win32 IDOK and
    ''' IDYES codes, so one comparison covers either kind of dialog result.
    ''' </summary>
    Friend Const dlgOK As Integer = 1
    Friend Const dlgYes As Integer = 6
#End Region

#Region "Variables defined in the sub New"
    ''' <summary>
    ''' Keeping the Mutex in a field keeps it reachable while the form lives. A Mutex held only in a
    ''' local could be finalized, closing its handle early.
    ''' </summary>
    Private appMutex As Mutex
    Private startedViaAddin As Boolean
    Private targePath As String
    Friend mruObj As Mru
    Friend rc, xmlCt As String
    Private isMouseDown, bDrawerOpen, bPicFileNotFound As Boolean
    Friend bReturnLoc As Boolean
    ''' <summary>
    ''' This is a Single, so a fractional factor such as 1.25 is kept. An Integer would truncate it
    ''' to 1.
    ''' </summary>
    Friend scaleDpi As Single
    ''' <summary>
    ''' Point and Size are structures, so assigning them copies the values. Changing these fields
    ''' later does not move or resize any control they were read from.
    ''' </summary>
    Private locBtnQuickCaption As Point
    Private sizeBtnQuickCaption As Size
#End Region

#Region "Updater-related variables defined"
    Friend updaterPath As String
#End Region

#Region "Style name consts defined in both main app and word templ"
    'clsThesesCheck checks the same styles needed.
    Friend snNormal, snRefList As String

    ''' <summary>
    ''' Dim at class level means Private, so unlike the Friend style names nearby, these are visible
    ''' only inside MainForm.
    ''' </summary>
    Dim snCaption, snListParagraph, snEndnoteText, snFootnoteText As String
    Friend snNormalUser, snRefListUser As String
    Friend snAppendixHeadUser As String

    Dim strAppendixHead, strHeading As String
#End Region

#Region "Bookmark names consts and cross reference type def"
    Dim curBmLockRange, curBmName As String
    ''' <summary>
    ''' This is an unsized array, so it is Nothing until assigned or ReDim'd. Indexing it before
    ''' then throws NullReferenceException.
    ''' </summary>
    Dim tailBmNames() As String

    Dim refType As CrossRefType
#End Region

#Region "Variables defined in California and Click-related sections"
    Dim itmCount As Integer
    ''' <summary>
    ''' A Word.Range stays tied to its document and shifts as text is inserted or deleted before it.
    ''' Once that document closes, using the reference raises a COM error.
    ''' </summary>
    Dim recordedLoc As Word.Range
    Dim bDocumentMap, bThumbnails As Boolean
    Dim curLoc As Word.Range
    ''' <summary>
    ''' All seven flags default to False. Each one is a separate field even though they share one
    ''' declaration.
    ''' </summary>
    Dim quickCapInserting, figCapInserting, tabCapInserting, equCapInserting, autoCapInserting,
        refsCRinserting, figSizeImporting As Boolean
    ''' <summary>
    ''' Until assigned, this holds 0, which is wdListNumberStyleArabic. An unset value therefore
    ''' looks the same as a recorded Arabic style.
    ''' </summary>
    Dim oriChapNumStyle As Word.WdListNumberStyle
    Dim bmApxStartAdded As Boolean
#End Region

#Region "Variables defined in Caption-related sub section"
    Dim prevRng As Word.Range
    Dim acPrepStat As AutoCapPrepStat
#End Region

#Region "Variables defined in Reference-related sub section"
    Dim autoRefInserting As Boolean
    Dim autoRefLoc2 As Word.Range

    ''' <summary>
    ''' Code running on these threads must go through Control.Invoke or BeginInvoke before touching
    ''' the form's controls, because WinForms controls belong to the UI thread.
    ''' </summary>
    Dim crossRefJumpThread, winSelChgThread As Thread

    Dim refEditingDoc As Word.Document
    Dim refMergeLoc As EndnoteRefMergeLoc
    Dim refAlreadyMerged As Boolean
    Dim refCappedRng As Word.Range
    Dim moreThan2RefsMerged As Boolean
    Dim addENfromENlist As Boolean
    ''' <summary>
    ''' This is an Integer that starts at 0, so 0 is both the default and a possible stored value.
    ''' </summary>
    Dim curENrefEndInENlist As Integer
    Dim isOriNumStylesRecorded As Boolean
#End Region

#Region "Variables defined in Drawer-related sub section"
    ''' <summary>
    ''' Both Points default to (0,0) until set.
    ''' </summary>
    Dim oriDrawerLoc, drawerPopUpLoc As Point
    Dim isDrawerPopUp As Boolean
    Private prevRngStl As RangeStyle
    Private recPrevRngStlThread As Thread
    Dim isTsmiMainFuncUsed, isWordWindowActive As Boolean
    Dim circleCenter As Point 'Added at Feb 2019 for following the movement of the circle icon (PicFrm.btnCircle).
    Dim isOneFieldSelected As Boolean
    Dim isMouseDownOnRefFormat As Boolean
    Dim isTsmiRTLDropDownOpening, isTsmiMTLDropDownOpening As Boolean
    Dim isMouseDownOnNavSelect As Boolean 'Added at 2018/07/11 16:08.
#End Region

#Region "Global Hot KeyBoard/Mouse input-related defined"
    Dim isPlanetWheelFormOpen As Boolean
    ''' <summary>
    ''' These are UInteger, so unsigned 32-bit key codes are stored without becoming negative.
    ''' </summary>
    Dim prevKeyCode, prevKbdKeyCode As UInteger
    Friend isHoldThere As Boolean 'Used at Globa hotkey functions, added at 2014/09/02 16:03.
    Friend isPWvisible As Boolean 'Used at Globa hotkey functions, added at 2014/09/02 15:04.
    Friend isEditingSCkeys As Boolean 'Used at Planet Wheel related funcs, added at 2016/10/09 15:29.
    Friend isSCcommandRepeating As Boolean 'Used at Globa hotkey funcs, added at 2016/11/30 17:15.
    Friend ucPlanetWheel As UsrCtrl_PlanetWheel 'Added at 2016/08/04 16:12.
    Dim isKeyDown, isShiftDown As Boolean 'Added at 2018/07/11 17:22.
#End Region

#Region "Registration/Trial related variables defined"
#End Region

#Region "Variables defined in ClickEvents sub section"
    Dim prevTsmi As ToolStripMenuItem
    Dim prevTsmiCnt As Integer
#End Region

#Region "Others introduced to initialize some sub-forms in advance"
    Friend prgsForm As ProgressForm
    Friend aboutForm As AboutForm
    Friend registrationTrialForm As RegistrationTrialForm
    Friend setUpForm As SetUpForm
    Dim shareFigCapForm As ShareFigCapForm
    Dim separateFigCapForm As SeparateFigCapForm
    Dim trialExpireForm As TrialExpireFormNew
    Dim trialNotifyForm As TrialNotifyForm
    Dim autoInsertRefForm As Form
    ''' <summary>
    ''' This is typed as the base Form, so Handles clauses can bind only to Form events. Members of
    ''' a derived form class need a cast.
    ''' </summary>
    Dim WithEvents planetWheelForm As Form
#End Region

#Region "Variables defined in have_made&close_teac functions"
    ''' <summary>
    ''' A Process object wraps an OS handle that stays open until Dispose or Close is called on it.
    ''' </summary>
    Dim wdAppProcess As Process
    Dim trialExpireDate, trialHoursRemain As String
#End Region

#Region "Counters for Middle-Button of Tad-mouse, added at 201610"
    ''' <summary>
    ''' Each feature has a current and a previous count plus a Boolean, so the scale and scroll
    ''' counting run independently.
    ''' </summary>
    Dim mmbCounter4Scale, mmbCounterPre4Scale As Integer
    Dim mmbCounting4Scale As Boolean
    Dim mmbCounter4Scroll, mmbCounterPre4Scroll As Integer
    Dim mmbCounting4Scroll As Boolean
#End Region

    Dim _cmsColor As Integer
    Dim _Registered, _TryIt, _RegWhileTryIt As Boolean
    Dim _SizeLvl, _PhotoFrmPos As Integer
    Dim _PhotoFrmPortrait As Boolean
    Dim _DrawerStartPos As Integer
    Dim _TrailingChar, _TrailingChar4CapLbl As String
    Dim _FormatSettings As Integer
    Dim _Miscellaneous As String
    Dim _RefStyleNormal As Boolean

#Region "Win32 APIs definitions"
    ''' <summary>
    ''' This value is passed as nCmdShow to ShowWindow.
    ''' </summary>
    Public Const SW_SHOWMAXIMIZED As Integer = 3
    ''' <summary>
    ''' The S suffix makes these Short literals that widen to Integer. Modifiers combine with Or, so
    ''' MOD_CONTROL Or MOD_SHIFT is &amp;H6 for the fsModifiers argument of RegisterHotKey.
    ''' </summary>
    Public Const MOD_ALT As Integer = &H1S
    Public Const MOD_CONTROL As Integer = &H2S
    Public Const MOD_SHIFT As Integer = &H4S
    ''' <summary>
    ''' WM_HOTKEY (786) goes to the window handle given to RegisterHotKey, and its wParam carries
    ''' the id that was registered.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312S
    Public Const WM_PAINT As Integer = &HF
    ''' <summary>
    ''' FindWindow returns IntPtr.Zero when no window matches. Passing Nothing for either argument
    ''' matches any class or title.
    ''' </summary>
    <DllImport("User32.dll", EntryPoint:="FindWindow")>
    Private Shared Function FindWindow(lpClassName As String, lpWindowName As String) As IntPtr
    End Function
    ''' <summary>
    ''' The return value reports whether the window was visible before the call, not whether the
    ''' call succeeded.
    ''' </summary>
    <DllImport("User32.dll", EntryPoint:="ShowWindow")>
    Private Shared Function ShowWindow(hwnd As IntPtr, nCmdShow As Integer) As Boolean
    End Function
    ''' <summary>
    ''' RegisterHotKey returns nonzero on success and zero when the key combination is already
    ''' taken. Each id must later be freed with UnregisterHotKey using the same hwnd and id.
    ''' </summary>
    <DllImport("User32.dll", EntryPoint:="RegisterHotKey")>
    Private Shared Function RegisterHotKey(hwnd As IntPtr, id As Integer, fsModifiers As Integer, vk As Integer) As Integer
    End Function
    <DllImport("User32.dll", EntryPoint:="UnregisterHotKey")>
    Private Shared Function UnregisterHotKey(hwnd As IntPtr, id As Integer) As Integer
    End Function

    ''' <summary>
    ''' A hook procedure should act only when nCode equals HC_ACTION (0). For other codes it must
    ''' pass the call straight to CallNextHookEx.
    ''' </summary>
    Private Const WH_KEYBOARD_LL As Integer = 13
    Private Const HC_ACTION As Integer = 0
    Private Const WM_KEYDOWN As Integer = &H100  '&H100 = 256
    Private Const WM_KEYUP As Integer = &H101  '&H101 = 257
    ''' <summary>
    ''' Windows sends WM_SYSKEYDOWN and WM_SYSKEYUP instead of the plain key messages while Alt is
    ''' held or for F10, so Alt combinations arrive only under these codes.
    ''' </summary>
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_SYSKEYUP As Integer = &H105

    ''' <summary>
    ''' SetWindowsHookEx returns the hook handle, or 0 on failure. The fourth argument is the thread
    ''' id, which is 0 for a system-wide low-level hook. The delegate passed in must stay referenced
    ''' in a field, because if it is collected the native callback calls freed memory.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetWindowsHookEx", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.StdCall)>
    Private Shared Function SetWindowsHookEx(idHook As Integer, HookProc As KBDLLHookProc, hInstance As IntPtr, wParam As Integer) As Integer
    End Function
    <DllImport("user32.dll", EntryPoint:="CallNextHookEx", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.StdCall)>
    Private Shared Function CallNextHookEx(idHook As Integer, nCode As Integer, wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
    End Function
    <DllImport("user32.dll", EntryPoint:="UnhookWindowsHookEx", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.StdCall)>
    Private Shared Function UnhookWindowsHookEx(idHook As Integer) As Boolean
    End Function
    ''' <summary>
    ''' Declare Auto binds to LoadLibraryW on Unicode systems, whereas GetModuleHandle is aliased to
    ''' the ANSI GetModuleHandleA. Either can supply the module handle that SetWindowsHookEx takes.
    ''' </summary>
    Private Declare Auto Function LoadLibrary Lib "kernel32" Alias "LoadLibrary" (lpFileName As String) As IntPtr
    Private Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (lpModuleName As String) As IntPtr

    ''' <summary>
    ''' For wheel messages, the high word of mouseData holds a signed delta of 120 per notch, so one
    ''' notch toward the user is -120.
    ''' </summary>
    Private Const WM_MOUSEWHEEL As Integer = &H20A
    Private Const WM_MOUSEHWHEEL As Integer = &H20E
    Private Const WM_MOUSEMOVE As Integer = &H200
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_LBUTTONUP As Integer = &H202
    Private Const WM_MBUTTONDOWN As Integer = &H207
    Private Const WM_MBUTTONUP As Integer = &H208
    Private Const WM_RBUTTONDOWN As Integer = &H204
    Private Const WM_RBUTTONUP As Integer = &H205
    Private Const WH_MOUSE_LL As Integer = 14 'added at 20170729
    ''' <summary>
    ''' For the X-button messages, the high word of mouseData holds XBUTTON1 or XBUTTON2 to say
    ''' which side button was pressed.
    ''' </summary>
    Private Const WM_XBUTTONDOWN As Integer = &H20B 'added at 20170729
    Private Const WM_XBUTTONUP As Integer = &H20C 'added at 20170729
    Private Const XBUTTON1 As Integer = &H1 'added at 20170729
    Private Const XBUTTON2 As Integer = &H2 'added at 20170729

    ''' <summary>
    ''' This overload has the same name as the keyboard one, and VB picks between them by the
    ''' delegate type passed as the second argument.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetWindowsHookEx", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.StdCall)>
    Private Shared Function SetWindowsHookEx(idHook As Integer, lpfn As LowLevelMouseHookProc, hInstance As IntPtr, dwThreadId As Integer) As Integer
    End Function
    ''' <summary>
    ''' The hook handle is an IntPtr here but an Integer in the keyboard overload, so the argument
    ''' type passed decides which declaration is called.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="CallNextHookEx", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.StdCall)>
    Private Shared Function CallNextHookEx(hhk As IntPtr, nCode As Integer, wParam As Integer, ByRef lParam As MSLLHOOKSTRUCT) As Integer
    End Function
    <DllImport("user32.dll", EntryPoint:="UnhookWindowsHookEx", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.StdCall)>
    Private Shared Function UnhookWindowsHookEx(hhk As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Each event uses MouseEventHandler, so subscribers receive the sender and a MouseEventArgs
    ''' carrying the button, position and wheel delta.
    ''' </summary>
    Public Event TadPopUpDrawer As System.Windows.Forms.MouseEventHandler 'Added at 2018/02/26 09:59.
    Public Event TadPopUpFuncMenu As System.Windows.Forms.MouseEventHandler
    Public Event TadScalePic As System.Windows.Forms.MouseEventHandler
    Public Event TadScalePicFast As System.Windows.Forms.MouseEventHandler
    Public Event TadScrollDocByLarge As System.Windows.Forms.MouseEventHandler
    Public Event TadScrollDocByPage As System.Windows.Forms.MouseEventHandler

    Const SPI_SETFOREGROUNDLOCKTIMEOUT As Integer = &H2001
    Const SPI_GETFOREGROUNDLOCKTIMEOUT As Integer = &H2000
    ''' <summary>
    ''' Combining the flags with Or gives 3, which both saves the setting and broadcasts the change
    ''' to other windows.
    ''' </summary>
    Const SPIF_UPDATEINIFILE As Integer = 1
    Const SPIF_SENDWININICHANGE As Integer = 2

    '**************************SetForegroundWindow Windows APIs*********************************
    Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (hwnd As IntPtr, nIndex As Integer) As Long
    ''' <summary>
    ''' GetClassName writes into the StringBuilder. nMaxCount should not exceed its capacity, and
    ''' the call returns the number of characters copied, or 0 on failure.
    ''' </summary>
    Private Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (hwnd As IntPtr, lpClassName As System.Text.StringBuilder, nMaxCount As Integer) As Integer
    ''' <summary>
    ''' Passing ASFW_ANY (-1) lets any process set the foreground window, not just one process id.
    ''' </summary>
    Private Declare Function AllowSetForegroundWindow Lib "user32" Alias "AllowSetForegroundWindow" (dwProcessId As Integer) As Boolean
    ''' <summary>
    ''' Because lpvParam is ByRef Integer, an SPI_GETFOREGROUNDLOCKTIMEOUT call writes the current
    ''' timeout in milliseconds into the variable passed.
    ''' </summary>
    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" (uAction As Integer, uParam As Integer, ByRef lpvParam As Integer, fuWinIni As Integer) As Integer
    Const ASFW_ANY As Integer = -1
    Const GWL_STYLE As Integer = -16 '(手册里的二进制数16#=))
    ''' <summary>
    ''' A window is minimized when the GWL_STYLE value from GetWindowLong has this bit set, that is
    ''' when style And WS_MINIMIZE is nonzero.
    ''' </summary>
    Const WS_MINIMIZE As Integer = &H20000000

    ''' <summary>
    ''' SetForegroundWindow returns nonzero on success. Windows may refuse the call when the calling
    ''' thread does not own the current foreground input.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (hwnd As IntPtr) As Integer
    Private Declare Function GetForegroundWindow Lib "user32" Alias "GetForegroundWindow" () As IntPtr
    Private Declare Function GetCurrentThreadId Lib "kernel32" Alias "GetCurrentThreadId" () As Integer 'Identified both Win32 and Win64 at the same time, hence no IntPtr could be used, resulting in error under Win64.
    Private Declare Function GetWindowThreadProcessId Lib "user32" Alias "GetWindowThreadProcessId" (hwnd As Integer, ByRef lpdwProcessId As Integer) As Integer 'Identified both Win32 and Win64 at the same time, hence no IntPtr could be used, resulting in error under Win64.
    ''' <summary>
    ''' Attaching this thread's input to the foreground window's thread, with ids from
    ''' GetCurrentThreadId and GetWindowThreadProcessId, makes the two threads share focus and key
    ''' state. Each attach needs a matching call with fAttach set to False.
    ''' </summary>
    Private Declare Function AttachThreadInput Lib "user32" Alias "AttachThreadInput" (idAttach As Integer, idAttachTo As Integer, fAttach As Boolean) As Integer
    '**************************SetForegroundWindow Windows APIs END*********************************

    Private Const MOUSEEVENTF_MOVE As Integer = &H1   '  mouse move  
    ''' <summary>
    ''' These flags combine with Or into a mouse input's flags, so LEFTDOWN Or LEFTUP (&amp;H6) is a
    ''' left click. With ABSOLUTE, the coordinates run from 0 to 65535 across the screen.
    ''' </summary>
    Private Const MOUSEEVENTF_LEFTDOWN As Integer = &H2  ' left button down 
    Private Const MOUSEEVENTF_LEFTUP As Integer = &H4  ' left button up 
    Private Const MOUSEEVENTF_RIGHTDOWN As Integer = &H8  ' right button down 
    Private Const MOUSEEVENTF_RIGHTUP As Integer = &H10  ' right button up 
    Private Const MOUSEEVENTF_MIDDLEDOWN As Integer = &H20  ' middle button down 
    Private Const MOUSEEVENTF_MIDDLEUP As Integer = &H40  ' middle button up 
    Private Const MOUSEEVENTF_XDOWN As Integer = &H80  ' x button down 
    Private Const MOUSEEVENTF_XUP As Integer = &H100  ' x button up 
    Private Const MOUSEEVENTF_WHEEL As Integer = &H800  ' wheel button rolled 
    Private Const MOUSEEVENTF_HWHEEL As Integer = &H1000  ' hwheel button rolled 
    Private Const MOUSEEVENTF_MOVE_NOCOALESCE As Integer = &H2000  ' do not coalesce mouse moves 
    Private Const MOUSEEVENTF_VIRTUALDESK As Integer = &H4000  ' map to entire virtual desktop 
    Private Const MOUSEEVENTF_ABSOLUTE As Integer = &H8000  ' absolute move 

    '0 = Key down  
    Private Const KEYEVENTF_KEYDOWN As Integer = &H0
    ''' <summary>
    ''' A full keystroke is one input with flags KEYEVENTF_KEYDOWN (0) followed by one with
    ''' KEYEVENTF_KEYUP. With KEYEVENTF_UNICODE, the virtual key is 0 and the character goes in the
    ''' scan code field.
    ''' </summary>
    Private Const KEYEVENTF_EXTENDEDKEY As Integer = &H1
    Private Const KEYEVENTF_KEYUP As Integer = &H2
    Private Const KEYEVENTF_UNICODE As Integer = &H4
    Private Const KEYEVENTF_SCANCODE As Integer = &H8

    ''' <summary>
    ''' These values fill the type field of each INPUT structure. SendInput returns how many inputs
    ''' it inserted, so a count below nInputs means input was blocked, and cbSize must equal the
    ''' marshalled size of INPUT.
    ''' </summary>
    Private Const INPUT_MOUSE As Integer = 0
    Private Const INPUT_KEYBOARD As Integer = 1
    Private Const INPUT_HARDWARE As Integer = 2
    'Keyboard Emulating
    <Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendInput")>
    Private Shared Function SendInput(ByVal nInputs As UInteger,
    ByVal pInputs() As INPUT, ByVal cbSize As Integer) As UInteger
    End Function
#End Region

End Class
