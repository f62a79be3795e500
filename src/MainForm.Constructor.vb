' Declares the form's disposal logic and its shared field state: feature flags, retry counters,
' lookup dictionaries, fixed-size heading and caption arrays, and keyboard and mouse hook handles
' with their callback delegates. Fields are initialised in declaration order before the
' constructor body runs, so a field built from an earlier one sees it already set.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports Microsoft.Win32

Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports ThesesAssistDrawer_Word.TypeDef
Imports System.Runtime.InteropServices
Imports ThesesAssistDrawer_Word.UpdaterTypeDef


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws;
        ' components are released only when disposing is True.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''Required by Windows Form Designer

    Friend enVersion As Boolean = False
    Friend shareBank As Boolean = False

    'Affiliates
    Friend affiVersion As Boolean = False
    Friend affiName As AffiliateName = AffiliateName.BZ2
    Friend affiID As Integer = 71975

    Friend onLine As Boolean = True
    Private checkData4PurchFailed As Object = False
    Friend checkData4TrialFailed As Object = False

    Friend curDir As String = Application.StartupPath
    ''' <summary>
    ''' Relies on curDir being declared above; swapped, curDir would still be Nothing here and
    ''' fileDir would become just "\Photos\".
    ''' </summary>
    Private fileDir As String = curDir & "\Photos\"
    Friend urlHome As String = "http://www.drawer-home.example"
    Private mouseOffset As New Point()
    Private orignialLoc As New Point()
    Private currentLoc As New Point()

    Friend updateAfterClose As Boolean = False

    'Default Heading for awkward cases
    Friend snHeading(8) As String
    ''' <summary>
    ''' Like snHeading, each array has upper bound 8, giving nine entries, indices 0 to 8.
    ''' </summary>
    Friend snAppendixHead(8) As String
    Friend snHeadingUser(8) As String

    Private autoRefStyleSuper As Boolean = True

    Friend refEditing As Boolean = False

    Private oriNumStyles(7) As Word.WdListNumberStyle

    Private isDrawerPopUpAllowed As Boolean = True
    Friend isDrawerGuiVisible As Boolean = True

    Private firstKeyDownEvent As Boolean = True

    Private numTries4ChkData As Integer = 5
    Private numTries4DecrOnlineCnt As Integer = 5
    Private numTried4UpdaHrsUsed As Integer = 5

    Friend dicFontSize As New Dictionary(Of String, Single)
    Private dicModifier As New Dictionary(Of String, Integer)
    Friend dicKeyCode As New Dictionary(Of UShort, String)

    ''' <summary>
    ''' Upper bound 1 gives two entries, indices 0 and 1.
    ''' </summary>
    Private _capParsForFig(1) As ModTypeDef.CaptionParamsForFigAndTab
    Private _capParsForTab(1) As ModTypeDef.CaptionParamsForFigAndTab

    Private KBHHookID As IntPtr = IntPtr.Zero
    ''' <summary>
    ''' Keeping the callback delegate in a field keeps it reachable as long as the form, so it
    ''' cannot be garbage-collected while used as a callback; the mouse delegate does the same.
    ''' </summary>
    Private KBDLLHookProcDelegate As New KBDLLHookProc(AddressOf KeyboardProc)

    Private MHHookID As IntPtr = IntPtr.Zero
    Private MDLLHookProcDelegate As New LowLevelMouseHookProc(AddressOf MouseProc)

    Friend Property FigCapSharing() As Boolean = False

    ''' <summary>
    ''' All field initializers above have already run when InitializeComponent is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
