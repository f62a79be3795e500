' Decides which main-form menu items are enabled, and with which tooltips and captions, from the
' current Word selection's style and shapes and from the registration flags. It also checks a
' stored ID against one computed from the machine's SMBIOS UUID. CalcTadId4mTc and CalcTadId4mRc
' combine UUID groups with groups of a dash-separated code, character by character, through
' CalcAdd, CalcSub and CalcMul. The check functions compare that result with the TadId element of
' mruObj.mruXElem. The remaining code edits the user Path variable and per-user registry keys, and
' runs the VSTO installer as a hidden process whose exit is reported through handlers. The
' pre-checks read shared form state (wdObj, curBmName, curBmLockRange, Registered, RegWhileTryIt,
' enVersion), so they reflect whatever that state holds when called.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Xml
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Win32
Imports ThesesAssistDrawer_Word.SupportingForms
Imports System.Xml.Linq
Imports System.Windows.Forms.LinkLabel
Imports System.Management

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "0. Constructors, adjusting MainForm's reference point and size"

#End Region


#Region "1. Generic Self-adaption event handlers and methods"

#End Region


#Region "2. Exit button event handlers"

#End Region


#Region "3. Minimize button event handlers"

#End Region


#Region "4. Window drag drop"

#End Region


#Region "5.更多按钮、更多菜单项、帮助菜单项"

#End Region


#Region "6. Registration/Registration apply/Environment check/Determine document font and font size/Determine bookmark for current range/Pre check before inserting content and floating node/New doc/Activate Word application"


#End Region

#Region " 7 Pre check before formatting and updating content, fields, and TOC"

#Region " 1 Pre check before other operation: ."
    ''' <summary>
    ''' True only when the stored TadId equals the ID recomputed from tc against this machine's
    ''' UUID, so a stored ID computed on another machine normally fails. XElement.Element returns
    ''' Nothing when there is no TadId child, and the .Value read then throws.
    ''' </summary>
    Friend Function CheckTadId4Tc(ByVal tc As String) As Boolean
        Dim n4IsReg As System.Xml.Linq.XElement = mruObj.mruXElem
        Dim tadId As String = n4IsReg.Element("TadId").Value
        n4IsReg = Nothing

        If tadId = CalcTadId4mTc(tc) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same comparison as CheckTadId4Tc, but it recomputes through CalcTadId4mRc, which takes
    ''' different groups of the code.
    ''' </summary>
    Private Function CheckTadId4Rc(ByVal rc As String) As Boolean
        Dim n4IsReg As System.Xml.Linq.XElement = mruObj.mruXElem
        Dim tadId As String = n4IsReg.Element("TadId").Value
        n4IsReg = Nothing

        If tadId = CalcTadId4mRc(rc) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds a 21-character ID: 8 characters from UUID group 0 paired with tc characters, the
    ''' separator "1", then 12 characters from UUID group 4 paired with more tc characters. tc needs
    ''' at least five dash groups, and group 1 needs at least 3 characters. Group 0 plus those 3
    ''' must reach 8 characters, and groups 2 and 3 plus 2 characters of group 4 must reach 12, or
    ''' the indexing throws.
    ''' </summary>
    Friend Function CalcTadId4mTc(ByVal tc As String, Optional ByVal baseKey As String = Nothing) As String
        Dim arNums As Char() = New Char() {"0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, _
                                "A"c, "B"c, "C"c, "D"c, "E"c, "F"c, "G"c, "H"c, "I"c, "J"c, "K"c, _
                                "L"c, "M"c, "N"c, "O"c, "P"c, "Q"c, "R"c, "S"c, "T"c, "U"c, "V"c, _
                                "W"c, "X"c, "Y"c, "Z"c}
        ' Maps each of 0-9 and A-Z to its value 0 to 35. Any other character in the key or the
        ' code, such as a lowercase letter or a dash, makes the dict lookup throw
        ' KeyNotFoundException.
        Dim dict As New Dictionary(Of Char, Integer)
        Dim arInts As Integer() = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, _
                                10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, _
                                21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, _
                                32, 33, 34, 35}
        ' Keys are added in the order 0-9 then A-Z, and the Calc helpers read a result index back
        ' against this key sequence.
        For i As Integer = 0 To UBound(arInts)
            dict.Add(arNums(i), arInts(i))
        Next

        ' The SMBIOS UUID splits into groups of 8-4-4-4-12. Group 0 gives the 8 key characters for
        ' the first half and group 4 the 12 for the second. An empty UUID leaves a single split
        ' element, so index 4 throws. The machine's UUID unless one is given.
        If baseKey Is Nothing Then baseKey = GetUuid()
        ' baseKey can be supplied to compute the ID for another UUID instead of this machine's.
        Dim baseKeySplits As String() = baseKey.Split("-"c)
        Dim baseKey4m1 As String = baseKeySplits(0)
        Dim baseKey4m2 As String = baseKeySplits(4)
        Dim tcParts As String() = tc.Split("-"c)
        ' Group 0 plus the first 3 characters of group 1; only its first 8 characters are used by
        ' the loop below.
        Dim tcPara4m1 As String = tcParts(0) & tcParts(1).Substring(0, 3)
        ' Groups 2 and 3 plus the first 2 characters of group 4; only its first 12 characters are
        ' used.
        Dim tcPara4m2 As String = tcParts(2) & tcParts(3) & tcParts(4).Substring(0, 2)

        Dim tadId4m1 As String = ""
        Dim i1 As Integer = 0
        Do
            ' The operation cycles add, subtract, multiply by position. For example, key 'A'(10)
            ' with code '7'(7) at position 0 adds to 17, giving 'H'. Key 'F'(15) with '3'(3) at
            ' position 1 gives |12|, which is 'C'. Key '9' with '5' at position 2 gives 45 mod 36
            ' = 9, which is '9'.
            Select Case i1 Mod 3
                Case 0
                    tadId4m1 &= CalcAdd(dict(baseKey4m1(i1)), dict(tcPara4m1(i1)), dict)
                Case 1
                    tadId4m1 &= CalcSub(dict(baseKey4m1(i1)), dict(tcPara4m1(i1)), dict)
                Case 2
                    tadId4m1 &= CalcMul(dict(baseKey4m1(i1)), dict(tcPara4m1(i1)), dict)
            End Select
            i1 += 1
        Loop While i1 <= 7

        Dim tadId4m2 As String = ""
        Dim i2 As Integer = 0
        Do
            Select Case i2 Mod 3
                Case 0
                    tadId4m2 &= CalcAdd(dict(baseKey4m2(i2)), dict(tcPara4m2(i2)), dict)
                Case 1
                    tadId4m2 &= CalcSub(dict(baseKey4m2(i2)), dict(tcPara4m2(i2)), dict)
                Case 2
                    tadId4m2 &= CalcMul(dict(baseKey4m2(i2)), dict(tcPara4m2(i2)), dict)
            End Select
            i2 += 1
        Loop While i2 <= 11

        ' The separator is a fixed character, so the two halves always sit at characters 1-8 and
        ' 10-21 of the result.
        Dim separator As String = "1"
        Return tadId4m1 & separator & tadId4m2
    End Function
    ''' <summary>
    ''' Same 8+1+12 scheme as CalcTadId4mTc, but group 0 of rc is ignored. Group 1 plus 2 characters
    ''' of group 2 feed the first half, and groups 3 and 4 together feed the second half, so those
    ''' must total at least 8 and 12 characters.
    ''' </summary>
    Friend Function CalcTadId4mRc(ByVal rc As String, Optional ByVal baseKey As String = Nothing) As String
        Dim arNums As Char() = New Char() {"0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, _
                                "A"c, "B"c, "C"c, "D"c, "E"c, "F"c, "G"c, "H"c, "I"c, "J"c, "K"c, _
                                "L"c, "M"c, "N"c, "O"c, "P"c, "Q"c, "R"c, "S"c, "T"c, "U"c, "V"c, _
                                "W"c, "X"c, "Y"c, "Z"c}
        Dim dict As New Dictionary(Of Char, Integer)
        Dim arInts As Integer() = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, _
                                10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, _
                                21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, _
                                32, 33, 34, 35}
        For i As Integer = 0 To UBound(arInts)
            dict.Add(arNums(i), arInts(i))
        Next

        If baseKey Is Nothing Then baseKey = GetUuid()
        Dim baseKeySplits As String() = baseKey.Split("-"c)
        Dim baseKey4m1 As String = baseKeySplits(0)
        Dim baseKey4m2 As String = baseKeySplits(4)
        Dim tcParts As String() = rc.Split("-"c)
        Dim tcPara4m1 As String = tcParts(1) & tcParts(2).Substring(0, 2)
        Dim tcPara4m2 As String = tcParts(3) & tcParts(4)

        Dim tadId4m1 As String = ""
        Dim i1 As Integer = 0
        Do
            Select Case i1 Mod 3
                Case 0
                    tadId4m1 &= CalcAdd(dict(baseKey4m1(i1)), dict(tcPara4m1(i1)), dict)
                Case 1
                    tadId4m1 &= CalcSub(dict(baseKey4m1(i1)), dict(tcPara4m1(i1)), dict)
                Case 2
                    tadId4m1 &= CalcMul(dict(baseKey4m1(i1)), dict(tcPara4m1(i1)), dict)
            End Select
            i1 += 1
        Loop While i1 <= 7

        Dim tadId4m2 As String = ""
        Dim i2 As Integer = 0
        Do
            Select Case i2 Mod 3
                Case 0
                    tadId4m2 &= CalcAdd(dict(baseKey4m2(i2)), dict(tcPara4m2(i2)), dict)
                Case 1
                    tadId4m2 &= CalcSub(dict(baseKey4m2(i2)), dict(tcPara4m2(i2)), dict)
                Case 2
                    tadId4m2 &= CalcMul(dict(baseKey4m2(i2)), dict(tcPara4m2(i2)), dict)
            End Select
            i2 += 1
        Loop While i2 <= 11

        Dim separator As String = "1"
        Return tadId4m1 & separator & tadId4m2
    End Function
    ''' <summary>
    ''' Inputs are 0 to 35, so the sum is at most 70 and Mod 36 wraps it: 20 + 30 = 50 becomes 14,
    ''' which is 'E'.
    ''' </summary>
    Private Function CalcAdd(ByVal n1 As Integer, ByVal n2 As Integer, ByVal dict As Dictionary(Of Char, Integer)) As Char
        Dim mod36Num As Integer = (n1 + n2) Mod 36
        Return dict.Keys.ElementAtOrDefault(mod36Num)
    End Function
    ''' <summary>
    ''' The absolute difference is already within 0 to 35, so the Mod leaves it unchanged and the
    ''' subtraction order does not matter.
    ''' </summary>
    Private Function CalcSub(ByVal n1 As Integer, ByVal n2 As Integer, ByVal dict As Dictionary(Of Char, Integer)) As Char
        Dim mod36Num As Integer = Math.Abs(n1 - n2) Mod 36
        Return dict.Keys.ElementAtOrDefault(mod36Num)
    End Function
    ''' <summary>
    ''' Products reach 1225; Mod 36 wraps them, for example 7 * 8 = 56 becomes 20, which is 'K'.
    ''' </summary>
    Private Function CalcMul(ByVal n1 As Integer, ByVal n2 As Integer, ByVal dict As Dictionary(Of Char, Integer)) As Char
        Dim mod36Num As Integer = (n1 * n2) Mod 36
        Return dict.Keys.ElementAtOrDefault(mod36Num)
    End Function
    ''' <summary>
    ''' Returns the trimmed UUID of the first Win32_ComputerSystemProduct instance, or "" when WMI
    ''' returns none. The ID calculators then fail on that empty value, as noted there.
    ''' </summary>
    Private Function GetUuid() As String
        Dim oMs As New ManagementClass("Win32_ComputerSystemProduct")

        For Each obj As ManagementObject In oMs.GetInstances
            Return Trim(obj("UUID"))
        Next

        Return ""
    End Function
    ''' <summary>
    ''' Reads the creation time of mru.dat in the current user's application data folder. FileInfo
    ''' does not throw for a missing file here.
    ''' </summary>
    Private Function GetXmlCreationTime() As DateTime
        Dim local = My.Computer.FileSystem.SpecialDirectories
        Dim roaming As String = local.CurrentUserApplicationData
        Dim filepath As String = roaming & "\mru.dat"
        Dim finfo As New IO.FileInfo(filepath)
        Return finfo.CreationTime
    End Function
    ''' <summary>
    ''' Figure-size items are enabled when the selection holds any inline or floating shape. When
    ''' disabled, they carry an explanatory tooltip, and it is cleared again once they are enabled.
    ''' </summary>
    Private Sub PreCheckRng4tsmiFig()
        Dim rng As Word.Selection = wdObj.Selection
        If rng.InlineShapes.Count <> 0 OrElse rng.ShapeRange.Count <> 0 Then
            tsmiAdjustHeight.Enabled = True
            tsmiAdjustWidth.Enabled = True
            tsmiAdjustSize.Enabled = True
            tsmiAdjustHeight.ToolTipText = ""
            tsmiAdjustWidth.ToolTipText = ""
            tsmiAdjustSize.ToolTipText = ""
        Else
            tsmiAdjustHeight.Enabled = False
            tsmiAdjustWidth.Enabled = False
            tsmiAdjustSize.Enabled = False
            tsmiAdjustHeight.ToolTipText = My.Resources.TadStrings.ttt4FigAdjust
            tsmiAdjustWidth.ToolTipText = My.Resources.TadStrings.ttt4FigAdjust
            tsmiAdjustSize.ToolTipText = My.Resources.TadStrings.ttt4FigAdjust
        End If
        rng = Nothing
    End Sub
    ''' <summary>
    ''' Captions switch between add and delete from the current paragraph's border state. The &amp;R
    ''' and &amp;E access keys stay the same in both languages.
    ''' </summary>
    Private Sub PreCheckPara4tsmiPara()
        If enVersion = True Then
            tsmiTopLine.Text = IIf(IsCurParaTopLined() = True, "Del", "Add") & " Top Line (&R)"
            tsmiBottomLine.Text = IIf(IsCurParaBottomLined() = True, "Del", "Add") & " Bottom Line (&E)"
        Else
            tsmiTopLine.Text = IIf(IsCurParaTopLined() = True, "删除", "添加") & "上端横线 (&R)"
            tsmiBottomLine.Text = IIf(IsCurParaBottomLined() = True, "删除", "添加") & "下端横线 (&E)"
        End If
    End Sub

    ''' <summary>
    ''' Each sub-check sets its own items independently; the lock/unlock check depends only on the
    ''' registration flags, and the others depend on the selection.
    ''' </summary>
    Private Sub PreCheck4tsmiFields()
        preCheck4tsmiFieldsLockUnlock()

        PreCheck4tsmiCapNum()
        preCheck4tsmiHeaderSwitch()
        PreCheck4tsmiFieldsHeading()
        PreCheck4tsmiFieldsAppendixHead()
    End Sub
    ''' <summary>
    ''' Nothing counts as not matching; only bookmark names with the "_TadHea" prefix return True.
    ''' </summary>
    Private Function checkBmOfTadHea()
        If Not IsNothing(curBmName) AndAlso curBmName.StartsWith("_TadHea") Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Unregistered use outside RegWhileTryIt disables the four range and TOC items. Their tooltips
    ''' are prefixed with the registration message, so the user sees why.
    ''' </summary>
    Private Sub PreCheck4tsmiContents()
        If Not Registered AndAlso Not RegWhileTryIt Then
            tsmiLockRange.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered & vbCrLf & _
                                        My.Resources.TadStrings.ttt4LockRange & IIf(enVersion, "none", "无")
            tsmiUnlockRange.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered & vbCrLf & My.Resources.TadStrings.ttt4UnlockRange
            tsmiShowRange.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered & vbCrLf & My.Resources.TadStrings.ttt4ShowRange
            tsmiInsertTOC.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered & vbCrLf & My.Resources.TadStrings.ttt4InsertTOC

            tsmiLockRange.Enabled = False
            tsmiUnlockRange.Enabled = False
            tsmiShowRange.Enabled = False
            tsmiInsertTOC.Enabled = False
        Else
            ' The lock tooltip names the currently locked bookmark, or a localized "none" when
            ' curBmLockRange is empty.
            If curBmLockRange = "" Then
                tsmiLockRange.ToolTipText = My.Resources.TadStrings.ttt4LockRange & IIf(enVersion, "none", "无")
            Else
                tsmiLockRange.ToolTipText = My.Resources.TadStrings.ttt4LockRange & curBmLockRange
            End If

            tsmiUnlockRange.ToolTipText = My.Resources.TadStrings.ttt4UnlockRange
            tsmiShowRange.ToolTipText = My.Resources.TadStrings.ttt4ShowRange
            tsmiInsertTOC.ToolTipText = My.Resources.TadStrings.ttt4InsertTOC

            tsmiLockRange.Enabled = True
            tsmiUnlockRange.Enabled = True
            tsmiShowRange.Enabled = True
            tsmiInsertTOC.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same registration rule as PreCheck4tsmiContents, applied to field lock and unlock.
    ''' </summary>
    Private Sub preCheck4tsmiFieldsLockUnlock()
        If Not Registered AndAlso Not RegWhileTryIt Then
            tsmiFieldsLock.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiFieldsUnlock.ToolTipText = My.Resources.TadStrings.msgFunctionActiveAfterRegistered
            tsmiFieldsLock.Enabled = False
            tsmiFieldsUnlock.Enabled = False
        Else
            tsmiFieldsLock.ToolTipText = My.Resources.TadStrings.tttFieldsLock
            tsmiFieldsUnlock.ToolTipText = My.Resources.TadStrings.tttFieldsUnlock
            tsmiFieldsLock.Enabled = True
            tsmiFieldsUnlock.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Caption-number items are enabled only when the selection's style local name exactly matches
    ''' snCaption; a Nothing style counts as no match.
    ''' </summary>
    Private Sub PreCheck4tsmiCapNum()
        Dim ifStyleCaption As Boolean
        Dim stl As Word.Style = wdObj.Selection.Style
        If IsNothing(stl) Then
            ifStyleCaption = False
        Else
            If stl.NameLocal.Equals(snCaption) Then
                ifStyleCaption = True
            Else
                ifStyleCaption = False
            End If
        End If

        If ifStyleCaption Then
            tsmiCapNumUpdate.Enabled = True
            tsmiCapNumLock.Enabled = True
            tsmiCapNumUnlock.Enabled = True

            tsmiCapNumUpdate.ToolTipText = ""
            tsmiCapNumLock.ToolTipText = ""
            tsmiCapNumUnlock.ToolTipText = ""
        Else
            tsmiCapNumUpdate.Enabled = False
            tsmiCapNumLock.Enabled = False
            tsmiCapNumUnlock.Enabled = False

            tsmiCapNumUpdate.ToolTipText = My.Resources.TadStrings.tttFieldsCapNum
            tsmiCapNumLock.ToolTipText = My.Resources.TadStrings.tttFieldsCapNum
            tsmiCapNumUnlock.ToolTipText = My.Resources.TadStrings.tttFieldsCapNum
        End If
    End Sub
    ''' <summary>
    ''' The heading level comes from the currently selected figure caption parameters. Only the user
    ''' heading style at that level enables the item.
    ''' </summary>
    Private Sub PreCheck4tsmiFieldsHeading()
        Dim ifStyleHead As Boolean
        Dim stl As Word.Style = wdObj.Selection.Style
        If IsNothing(stl) Then
            ifStyleHead = False
        Else
            Dim chapterLevel As Integer = CapParsForFig(CapParsForFigCur).chapterLevel
            ' Tested first, so if snHeading and snHeadingUser share a name at that level, the item
            ' stays disabled.
            If stl.NameLocal.Equals(snHeading(chapterLevel)) Then
                ifStyleHead = False
            Else
                If stl.NameLocal.Equals(snHeadingUser(chapterLevel)) Then
                    ifStyleHead = True
                Else
                    ifStyleHead = False
                End If
            End If
        End If

        If ifStyleHead = True Then
            tsmiFieldsHeading.Enabled = True
        Else
            tsmiFieldsHeading.Enabled = False
        End If
    End Sub
    Private Sub PreCheck4tsmiFieldsAppendixHead()
        Dim ifStyleAppdHd As Boolean
        Dim stl As Word.Style = wdObj.Selection.Style
        If IsNothing(stl) Then
            ifStyleAppdHd = False
        Else
            If stl.NameLocal.Equals(snAppendixHeadUser) Then
                ifStyleAppdHd = True
            Else
                ifStyleAppdHd = False
            End If
        End If

        If ifStyleAppdHd = True Then
            tsmiFieldsAppendixHead.Enabled = True
        Else
            tsmiFieldsAppendixHead.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Make Same Dimension accepts any selection the classifier does not mark as invalid. Sharing
    ''' or separating a figure caption needs 2 to 30 inline shapes.
    ''' </summary>
    Private Sub PreCheckMFLSI4tsmiMultiFigLayout()
        Dim mflsi As MultiFigLayoutSelInfo = GetMultiFigLayoutSelInfo()

        If mflsi <> MultiFigLayoutSelInfo.InvalidSel Then
            tsmiMakeSameDimension.Enabled = True
            tsmiMakeSameDimension.ToolTipText = ""
        Else
            tsmiMakeSameDimension.Enabled = False
            tsmiMakeSameDimension.ToolTipText = My.Resources.TadStrings.ttt4MakeSameDimension
        End If

        ' Both caption items stay disabled while either caption form is open, so only one such
        ' form exists at a time.
        If mflsi = MultiFigLayoutSelInfo.InlineShapes2to30 AndAlso IsNothing(shareFigCapForm) AndAlso IsNothing(separateFigCapForm) Then
            tsmiShareFigCap.Enabled = True
            tsmiSeparateFigCap.Enabled = True
            tsmiShareFigCap.ToolTipText = ""
            tsmiSeparateFigCap.ToolTipText = ""
        Else
            tsmiShareFigCap.Enabled = False
            tsmiSeparateFigCap.Enabled = False
            tsmiShareFigCap.ToolTipText = My.Resources.TadStrings.ttt4MultiFigCap
            tsmiSeparateFigCap.ToolTipText = My.Resources.TadStrings.ttt4MultiFigCap
        End If
    End Sub
    ''' <summary>
    ''' Toggles every drop-down item of sender as a group from the selection classification.
    ''' </summary>
    Private Sub PreCheckMFLSI4tsmiMakeSameDimension(ByVal sender As System.Object)
        Dim mflsi As MultiFigLayoutSelInfo = GetMultiFigLayoutSelInfo()

        If mflsi = MultiFigLayoutSelInfo.InvalidSel Then
            DisableDropDownItems(sender)
        Else
            EnableDropDownItems(sender)
        End If

        ' Set after the group toggle, so if tsmiMakeSameScale is among sender's items, this
        ' setting is the one that remains.
        If mflsi <> MultiFigLayoutSelInfo.InlineShapes2to30 Then
            tsmiMakeSameScale.Enabled = False
            tsmiMakeSameScale.ToolTipText = My.Resources.TadStrings.ttt4MultiFigCap
        Else
            tsmiMakeSameScale.Enabled = True
            tsmiMakeSameScale.ToolTipText = ""
        End If
    End Sub

#End Region

#Region " 2  Check Registry "

    ''' <summary>
    ''' Any missing key along the chain makes OpenSubKey return Nothing, and the next chained call
    ''' throws. The Catch turns that, and any access error, into False.
    ''' </summary>
    Private Function CheckRegistry4VSTOruntime32Bit() As Boolean
        Try
            Dim RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE"). _
                OpenSubKey("Microsoft"). _
                OpenSubKey("VSTO Runtime Setup"). _
                OpenSubKey("v4R")

            If IsNothing(RegKey) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same existence test as the 32-bit check, under the WOW6432Node branch.
    ''' </summary>
    Private Function CheckRegistry4VSTOruntime64Bit() As Boolean
        Try
            Dim RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE").
                    OpenSubKey("WOW6432Node").
                    OpenSubKey("Microsoft").
                    OpenSubKey("VSTO Runtime Setup").
                    OpenSubKey("v4R")

            If IsNothing(RegKey) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works on the per-user Path only; if that variable is not defined, GetEnvironmentVariable
    ''' returns Nothing and Split throws.
    ''' </summary>
    Private Sub RemoveCurDirFromEnvironPath()
        Dim tgt As EnvironmentVariableTarget = EnvironmentVariableTarget.User
        Dim pathVal As String = Environment.GetEnvironmentVariable("Path", tgt)

        ' Whole entries only: another folder whose name begins with curDir stays.
        Dim entries As New List(Of String)(pathVal.Split(";"c))
        ' Every exact copy of curDir is removed. When none are found, the variable is left
        ' untouched and nothing is written back.
        If entries.RemoveAll(Function(p) p = curDir) = 0 Then Exit Sub
        pathVal = String.Join(";", entries)

        Environment.SetEnvironmentVariable("Path", pathVal, tgt)
    End Sub
    ''' <summary>
    ''' Appends curDir to the per-user Path, which affects processes started afterwards. An empty
    ''' Path ends up starting with ";".
    ''' </summary>
    Private Sub AddCurDirToEnvironPath()
        Dim tgt As EnvironmentVariableTarget = EnvironmentVariableTarget.User
        Dim pathVal As String = Environment.GetEnvironmentVariable("Path", tgt)

        ' The entry test keeps curDir from being appended twice.
        If Not pathVal.Split(";"c).Contains(curDir) Then
            pathVal &= ";" & curDir
            Environment.SetEnvironmentVariable("Path", pathVal, tgt)
        End If
    End Sub
    ''' <summary>
    ''' CreateSubKey opens each level or creates it if missing, so repeated calls just overwrite the
    ''' two values. CheckRegistry4VSI tests for this same key.
    ''' </summary>
    Private Sub AddRegistryKey4VSI()
        Dim RegKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software").
                    CreateSubKey("Microsoft").
                    CreateSubKey("VSTO").
                    CreateSubKey("Security").
                    CreateSubKey("Inclusion").
                    CreateSubKey("15e55016-eb02-4e63-812c-a0005eceb932")

        RegKey.SetValue("Url", _
                "file:///" & curDir.Replace("\", "/") & "/" & _
                "WordRibbon/WordAddIn_TAD.vsto", RegistryValueKind.String)
        RegKey.SetValue("PublicKey", _
                "<RSAKeyValue><Modulus>vmqofacgbvxIjzChVRX7kOcSy+UvcPWbprJj" & _
                "/sIwRtimky1etqYaj3rut4tZfKfkK4RIr75QI/8OvMaZAMVHzqLT8J+HA4D/cZf" & _
                "cCXBpn0pE4ZWNxyFUELYgh/jAgeOveSG0t16PoP264ExzhzAytggZyt06wq" & _
                "+v2CLQsXajJ9E=</Modulus><Exponent>AQAB</Exponent>" & _
                "</RSAKeyValue>", _
                RegistryValueKind.String)
    End Sub
    ''' <summary>
    ''' The manifest path is quoted so that a curDir containing spaces stays one argument; /u
    ''' selects uninstall and /s runs without prompts.
    ''' </summary>
    Private Sub UninstallVstoWordAddin(ByVal vstoInstallerPath As String)
        ' Define Process Start Info before starting: Uninstall vsto.
        Dim PStartUninstall As New Process

        PStartUninstall.StartInfo.FileName = vstoInstallerPath
        PStartUninstall.StartInfo.Arguments = "/u """ & curDir & _
            "\WordRibbon\WordAddIn_TAD.vsto"" /s"
        PStartUninstall.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        ' Without EnableRaisingEvents the Exited handler never fires. Start returns at once, so
        ' completion is seen only in that handler. With no SynchronizingObject set, Exited is
        ' raised on a thread-pool thread.
        PStartUninstall.EnableRaisingEvents = True
        AddHandler PStartUninstall.Exited, _
            AddressOf Process4UninstallVsto_Exited
        PStartUninstall.Start()
    End Sub
    ''' <summary>
    ''' Mirror of UninstallVstoWordAddin with /i, and its completion arrives in
    ''' Process4InstallVsto_Exited.
    ''' </summary>
    Private Sub InstallVstoWordAddin(ByVal vstoInstallerPath As String)
        ' Define Process Start Info before starting: Install(Enable) vsto.
        Dim PStartInstall As New Process
        PStartInstall.StartInfo.FileName = vstoInstallerPath
        PStartInstall.StartInfo.Arguments = "/i """ & curDir & _
            "\WordRibbon\WordAddIn_TAD.vsto"" /s"
        PStartInstall.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        PStartInstall.EnableRaisingEvents = True
        AddHandler PStartInstall.Exited, _
            AddressOf Process4InstallVsto_Exited
        PStartInstall.Start()
    End Sub
    ''' <summary>
    ''' Unlike the installer calls, this one blocks the calling thread until setup.exe exits, then
    ''' releases the process object.
    ''' </summary>
    Private Sub InstallVstoRuntimeViaSetupExe()
        Dim pStartInstall4RunTime As New Process
        pStartInstall4RunTime.StartInfo.FileName = curDir & "\WordRibbon\setup.exe"
        pStartInstall4RunTime.Start()
        pStartInstall4RunTime.WaitForExit()
        pStartInstall4RunTime.Dispose()
    End Sub
    ''' <summary>
    ''' File.Exists also returns False for an empty or invalid path or a denied location, so False
    ''' does not prove the file is absent.
    ''' </summary>
    Private Function CheckFileExistence(ByVal fPath As String)
        If System.IO.File.Exists(fPath) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Existence test for the key that AddRegistryKey4VSI writes; the values themselves are not
    ''' compared.
    ''' </summary>
    Private Function CheckRegistry4VSI() As Boolean
        Try
            Dim RegKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software").
                    OpenSubKey("Microsoft").
                    OpenSubKey("VSTO").
                    OpenSubKey("Security").
                    OpenSubKey("Inclusion").
                    OpenSubKey("15e55016-eb02-4e63-812c-a0005eceb932")

            If IsNothing(RegKey) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when a per-user Word add-in registration named WordAddIn_TAD exists; a missing key
    ''' along the chain throws and is caught as False.
    ''' </summary>
    Private Function CheckRegistry4WordAddInTAD() As Boolean
        Try
            Dim RegKey As RegistryKey = Registry.
                CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft").
                OpenSubKey("Office").OpenSubKey("Word").OpenSubKey("Addins") _
                .OpenSubKey("WordAddIn_TAD")

            If IsNothing(RegKey) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region


#End Region

End Class
