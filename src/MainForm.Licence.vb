Imports System.IO
Imports System.Management
Imports System.Net
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class MainForm
    Inherits Form


    ''' <summary>
    ''' Reads four strings by position from the parameter array (serial number, serial type,
    ''' Word/WPS flag, misc) and sends them to the purchase data-check page. Any reply except "0"
    ''' counts as success and returns True. A "0" reply calls UpdateMruXmlFileFnsb("l") and returns
    ''' False. The array must hold at least four entries, or indexing fails before any request is
    ''' sent.
    ''' </summary>
    Private Function CpWdObj(ByVal ParamArray strs() As String) As Boolean

        Dim serialNum As String = strs(0)
        Dim snType As String = strs(1)
        Dim wordTwpsF As String = strs(2)
        Dim misc As String = strs(3)

        Dim req As WebRequest
        Dim reqStr As String

        ' Values are appended to the query string exactly as given, so callers must pass text
        ' already in the form the server expects.
        reqStr = urlHome & "/interaction_tad/CheckWebData4Purch.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum
        reqStr &= "&SnType=" & snType
        reqStr &= "&WordTWpsF=" & wordTwpsF
        reqStr &= "&Misc=" & misc

        req = WebRequest.Create(reqStr)
        Try
            ' GetResponse blocks the calling thread until the server answers or the request fails
            ' with a WebException.
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            ' The whole response body is compared as text. Only an exact "0" is a rejection, so a
            ' "0" followed by a newline or spaces falls into Case Else and is treated as success.
            Select Case readResult
                Case "0"
                    UpdateMruXmlFileFnsb("l")
                    Return False
                Case Else
                    ' A success restores the shared retry budget, so the next network check again
                    ' gets five attempts.
                    numTries4ChkData = 5
                    Return True
            End Select

        Catch ex As WebException
            ' Each network failure spends one unit of numTries4ChkData, waits 500 ms and calls the
            ' method again with the same array. Starting from 5, the fifth consecutive failure
            ' brings the counter to 0: five requests and about 2.5 s of sleeping. Only then is the
            ' exception message shown.
            numTries4ChkData -= 1
            Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return CpWdObj(strs)
            Else
                ShowMsg4ChkData4PurchException()
            End If
        End Try
        ' Reached only after the retry budget is used up. A server reply always returns from
        ' inside the Select.
        Return False
    End Function
    ''' <summary>
    ''' These attributes keep this method as a separate, unoptimised method body, so the JIT neither
    ''' inlines it into callers nor optimises its code.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
    Private Sub CheckPCInfo()

        ' Each flag records whether one WMI property equals a fixed literal. All eleven must be
        ' True for the program to keep running. A flag stays False if its WMI class returns no
        ' instances.
        Dim av0, av1, av2, av3, av4, av5, av6 As Boolean
        Dim av7, a10, a11, a12 As Boolean

        ' WMI is queried only while autoRefInserting is True. Otherwise the method returns at once
        ' with no hardware check.
        If autoRefInserting Then

            Dim mcBIOS As ManagementClass = New ManagementClass("Win32_BIOS")
            ' This loop has no Exit For, so on a machine with several BIOS instances the last
            ' one's values decide av0 to av2. The loops below read only the first instance.
            For Each mo As ManagementObject In mcBIOS.GetInstances
                ' Each property is passed through Trim before the comparison, so leading or
                ' trailing padding in the reported value does not matter. Spaces inside the value
                ' must still match exactly.
                av0 = Trim(mo("Name")) = "Phoenix ROM BIOS PLUS Version 1.10 A14"
                av1 = Trim(mo("Version")) = "DELL   - 27d80c0b"
                av2 = Trim(mo("SerialNumber")) = ""
            Next
            Dim mcCPU As ManagementClass = New ManagementClass("Win32_Processor")
            For Each mo As ManagementObject In mcCPU.GetInstances
                a10 = Trim(mo("Name")) = "Intel(R) Core(TM)2 Duo CPU     T7300  @ 2.00GHz"
                a11 = Trim(mo("Family")) = "2"
                a12 = Trim(mo("ProcessorId")) = "BFEBFBFF000006FA"
                Exit For
            Next
            Dim mcRAM As ManagementClass = New ManagementClass("Win32_PhysicalMemory")
            For Each mo As ManagementObject In mcRAM.GetInstances
                av3 = Trim(mo("PartNumber")) = ""
                av4 = Trim(mo("SerialNumber")) = ""
                Exit For
            Next
            Dim mcComSysP As ManagementClass = New ManagementClass("Win32_ComputerSystemProduct")
            For Each mo As ManagementObject In mcComSysP.GetInstances
                av5 = Trim(mo("Name")) = "Latitude D830"
                av6 = Trim(mo("IdentifyingNumber")) = ""
                av7 = Trim(mo("UUID")) = "4C4C4544-0000-0010-8000-80C04F000000"
                Exit For
            Next
            ' One mismatched property is enough to fail the check. In that case a message box is
            ' shown and End terminates the whole process immediately, without normal form
            ' shutdown.
            If Not (av0 AndAlso av1 AndAlso av2 AndAlso a10 AndAlso a11 AndAlso a12 AndAlso av3 AndAlso av4 AndAlso av5 AndAlso av6 AndAlso av7) Then
                MessageBox.Show("对不起！这台电脑无权使用该程序。", My.Resources.TadStrings.msgPrompt,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            End If
        End If
    End Sub
    ''' <summary>
    ''' rt is a registration date string parsed with Date.Parse under the current culture. pp is the
    ''' allowed period in days, and pp = 0 means no limit. Example: registration 31 days ago with pp
    ''' = 30 gives DateDiff = 31 &gt; 30, so the message is shown and True is returned.
    ''' </summary>
    Friend Function CheckPurchPeriodExpired(ByVal rt As String, ByVal pp As Integer) As Boolean
        If pp = 0 Then Return False

        Dim currTime As Date = Date.Now
        Dim regisTime As Date = Date.Parse(rt)

        ' DateDiff with "d" counts calendar-day boundaries crossed and ignores time of day.
        ' Exactly pp days after registration is therefore still not expired.
        If DateDiff("d", regisTime, currTime) > pp Then
            ShowMsg4ChkData4PurchFailEndTime()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Applies the same day-count rule with a fixed limit of 100 days, using the xmlCt field as the
    ''' start date.
    ''' </summary>
    Friend Function CheckTrialPeriodExpired() As Boolean
        Dim currTime As Date = Date.Now
        Dim regisTime As Date = Date.Parse(xmlCt)

        If DateDiff("d", regisTime, currTime) > 100 Then
            ShowMsg4ChkData4TrialFailEndTime()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns the amount the server reports for the serial number, converted with CDec. A reply
    ''' CDec cannot convert raises an exception that is not a WebException, so this Try does not
    ''' catch it.
    ''' </summary>
    Friend Function CheckCharged4Purch(ByVal serialNum As String) As Decimal
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckCharged4Purch.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            Return CDec(readResult)

        Catch ex As WebException
            ' The retry counter is shared with the other online checks, so a budget already partly
            ' spent by an earlier check leaves fewer attempts here.
            numTries4ChkData -= 1
            Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return CheckCharged4Purch(serialNum)
            Else
                ShowMsg4ChkChargedException()
            End If
        End Try
        ' After the retries run out, the counter is reset to 5 and 0 is returned. A failed lookup
        ' and a genuine zero amount both produce 0.
        numTries4ChkData = 5
        Return 0
    End Function

    ''' <summary>
    ''' Same request, retry and conversion rules as CheckCharged4Purch, but against the trial charge
    ''' page.
    ''' </summary>
    Friend Function CheckCharged4Trial(ByVal serialNum As String) As Decimal
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckCharged4Trial.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            Return CDec(readResult)

        Catch ex As WebException
            numTries4ChkData -= 1
            Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return CheckCharged4Trial(serialNum)
            Else
                ShowMsg4ChkChargedException()
            End If
        End Try
        numTries4ChkData = 5
        Return 0
    End Function

    ''' <summary>
    ''' Single-attempt trial check with no retry. Every rejection sets checkData4TrialFailed and
    ''' shows a message. A network failure is swallowed and returns False without setting the flag,
    ''' so callers cannot tell an outage from a rejection by the flag alone.
    ''' </summary>
    Friend Function CheckData4Trial2(ByVal serialNum As String, ByVal wordTwpsF As String,
                               ByVal misc As String) As Boolean
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckWebData4Trial.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum
        reqStr &= "&WordTWpsF=" & wordTwpsF
        reqStr &= "&Misc=" & misc

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            ' Reply codes: "0" bad serial, "1" online-count limit, "3" end time reached, "4"
            ' accepted. Any other text is handled like "0".
            Select Case readResult
                Case "0"
                    checkData4TrialFailed = True
                    ShowMsg4ChkData4TrialFailSN()
                    Return False
                Case "1"
                    checkData4TrialFailed = True
                    ShowMsg4ChkData4TrialFailOnlineCnt()
                    Return False
                Case "3"
                    checkData4TrialFailed = True
                    ShowMsg4ChkData4TrialFailEndTime()
                    Return False
                Case "4"
                    Return True
                Case Else
                    checkData4TrialFailed = True
                    ' This branch has no Return, so execution leaves the Select and reaches the
                    ' final Return False.
                    ShowMsg4ChkData4TrialFailSN()
            End Select

        Catch ex As WebException

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Retrying counterpart of CheckData4Trial2 with the same reply codes. It leaves
    ''' checkData4TrialFailed untouched. Each rejection shows its message and falls out of the
    ''' Select, where the counter is reset and False is returned.
    ''' </summary>
    Friend Function CheckData4Trial(ByVal serialNum As String, ByVal wordTwpsF As String,
                             ByVal misc As String) As Boolean
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckWebData4Trial.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum
        reqStr &= "&WordTWpsF=" & wordTwpsF
        reqStr &= "&Misc=" & misc

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            Select Case readResult
                Case "0"
                    ShowMsg4ChkData4TrialFailSN()
                Case "1"
                    ShowMsg4ChkData4TrialFailOnlineCnt()
                Case "3"
                    ShowMsg4ChkData4TrialFailEndTime()
                Case "4"
                    numTries4ChkData = 5
                    Return True
                Case Else
                    ShowMsg4ChkData4TrialFailSN()
            End Select

        Catch ex As WebException
            ' Network failures retry through the shared numTries4ChkData budget, 500 ms apart,
            ' until it reaches zero.
            numTries4ChkData -= 1
            Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return CheckData4Trial(serialNum, wordTwpsF, misc)
            Else
                ShowMsg4ChkData4TrialException()
            End If
        End Try
        numTries4ChkData = 5
        Return False
    End Function
    ''' <summary>
    ''' Returns the server's raw reply for the trial expiry date, unparsed. An empty string means
    ''' the request failed, so callers must treat "" as unknown rather than as a date.
    ''' </summary>
    Private Function CalcExpireDate4Trial(ByVal serialNum As String) As String
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckExpireDate4Trial.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            Return readResult

        Catch ex As WebException
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Purchase-side counterpart of CalcExpireDate4Trial: raw reply on success, "" on a network
    ''' failure.
    ''' </summary>
    Private Function CalcExpireDate4Purch(ByVal serialNum As String) As String
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckExpireDate4Purch.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            Return readResult

        Catch ex As WebException
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Single-attempt purchase check. It sends the trial codes' parameters plus SnType and XmlCt.
    ''' The xmlCt parameter hides the field of the same name, so the caller's value is the one sent.
    ''' Every rejection sets checkData4PurchFailed. A network failure returns False without setting
    ''' it.
    ''' </summary>
    Friend Function CheckData4Purch2(ByVal serialNum As String, ByVal snType As String, ByVal wordTwpsF As String,
                               ByVal misc As String, ByVal xmlCt As String) As Boolean
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckWebData4Purch.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum
        reqStr &= "&SnType=" & snType
        reqStr &= "&WordTWpsF=" & wordTwpsF
        reqStr &= "&Misc=" & misc
        reqStr &= "&XmlCt=" & xmlCt

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            ' Purchase reply codes extend the trial set with "2" (Word/WPS flag mismatch) and "5"
            ' (general failure). Only "4" is accepted.
            Select Case readResult
                Case "0"
                    checkData4PurchFailed = True
                    ShowMsg4ChkData4PurchFailSN()
                    Return False
                Case "1"
                    checkData4PurchFailed = True
                    ShowMsg4ChkData4PurchFailOnlineCnt()
                    Return False
                Case "2"
                    checkData4PurchFailed = True
                    ShowMsg4ChkData4PurchFailWordTWpsF()
                    Return False
                Case "3"
                    checkData4PurchFailed = True
                    ShowMsg4ChkData4PurchFailEndTime()
                    Return False
                Case "4"
                    Return True
                Case "5"
                    checkData4PurchFailed = True
                    ShowMsg4ChkData4PurchFailNormal()
                    Return False
                Case Else
                    checkData4PurchFailed = True
                    ShowMsg4ChkData4PurchFailSN()
            End Select

        Catch ex As WebException

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Returns False with a message only when the server replies "1", meaning the serial is already
    ''' activated. Any other reply is accepted. Retries here wait 100 ms instead of 500 ms, with the
    ''' same shared counter.
    ''' </summary>
    Friend Function CheckSn4Purch(ByVal serialNum As String) As Boolean
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckSn4Purch.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            Select Case readResult
                Case "1"
                    ShowMsg4ChkSnAlreadyActivated()
                Case Else
                    numTries4ChkData = 5
                    Return True
            End Select

        Catch ex As WebException
            numTries4ChkData -= 1
            Thread.Sleep(100)
            If numTries4ChkData > 0 Then
                Return CheckSn4Purch(serialNum)
            Else
                ShowMsg4ChkSnException()
            End If
        End Try
        numTries4ChkData = 5
        Return False
    End Function

    ''' <summary>
    ''' enVersion selects the English or Chinese download page. The page is scanned for the first
    ''' "TAD_Word_Ver" marker, and the result is the text between the next "&gt;" and the following
    ''' "&lt;". Example: `&lt;td id="TAD_Word_Ver"&gt;abc&lt;/td&gt;` returns "abc". A missing
    ''' marker or a network failure returns "".
    ''' </summary>
    Private Function GetNewestVersion() As String
        Dim req As WebRequest
        Dim reqStr As String

        If enVersion Then
            reqStr = urlHome & "/prod_tad/en/download.html"
        Else
            reqStr = urlHome & "/prod_tad/ch/download.html"
        End If

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String
            Dim star, eend As Integer

            readResult = respReader.ReadToEnd
            star = readResult.IndexOf("TAD_Word_Ver")
            If star = -1 Then
                respReader.Close()
                respStr.Close()
                resp.Close()
                Return ""
            Else
                ' The +1 moves past the ">" itself, so the returned substring starts with the
                ' first character of the element's text.
                star = readResult.IndexOf(">", star) + 1
                eend = readResult.IndexOf("<", star)
                Dim newVer As String = readResult.Substring(star, eend - star)
                respReader.Close()
                respStr.Close()
                resp.Close()
                Return newVer
            End If

        Catch ex As WebException
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Retrying counterpart of CheckData4Purch2 with the same request and reply codes. It leaves
    ''' checkData4PurchFailed unchanged. A rejection shows its message, then the counter is reset
    ''' and False is returned.
    ''' </summary>
    Friend Function CheckData4Purch(ByVal serialNum As String, ByVal snType As String, ByVal wordTwpsF As String,
                               ByVal misc As String, ByVal xmlCt As String) As Boolean
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/CheckWebData4Purch.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum
        reqStr &= "&SnType=" & snType
        reqStr &= "&WordTWpsF=" & wordTwpsF
        reqStr &= "&Misc=" & misc
        reqStr &= "&XmlCt=" & xmlCt

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            Select Case readResult
                Case "0"
                    ShowMsg4ChkData4PurchFailSN()
                Case "1"
                    ShowMsg4ChkData4PurchFailOnlineCnt()
                Case "2"
                    ShowMsg4ChkData4PurchFailWordTWpsF()
                Case "3"
                    ShowMsg4ChkData4PurchFailEndTime()
                Case "4"
                    numTries4ChkData = 5
                    Return True
                Case "5"
                    ShowMsg4ChkData4PurchFailNormal()
                Case Else
                    ShowMsg4ChkData4PurchFailSN()
            End Select

        Catch ex As WebException
            ' Recursion passes all five arguments unchanged, so each retry sends an identical
            ' query.
            numTries4ChkData -= 1
            Thread.Sleep(500)
            If numTries4ChkData > 0 Then
                Return CheckData4Purch(serialNum, snType, wordTwpsF, misc, xmlCt)
            Else
                ShowMsg4ChkData4PurchException()
            End If
        End Try
        numTries4ChkData = 5
        Return False
    End Function
    ''' <summary>
    ''' Asks the server to lower the trial online count for the serial. True only when the reply is
    ''' exactly "1". Any other reply, or a network failure, returns False with no message and no
    ''' retry.
    ''' </summary>
    Friend Function DecrOnlineCnt4Trial(ByVal serialNum As String) As Boolean
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/DecrOnlineCnt4Trial.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            If readResult = "1" Then
                Return True
            End If

        Catch ex As WebException
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Purchase-side counterpart of DecrOnlineCnt4Trial with the same exact "1" success rule and
    ''' silent failure.
    ''' </summary>
    Private Function DecrOnlineCnt4Purch(ByVal serialNum As String) As Boolean
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction_tad/DecrOnlineCnt4Purch.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String

            readResult = respReader.ReadToEnd
            respReader.Close()
            respStr.Close()
            resp.Close()

            If readResult = "1" Then
                Return True
            End If

        Catch ex As WebException
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Posts usage for a trial serial to a page under "/interaction/", not "/interaction_tad/".
    ''' Success is detected by the marker text anywhere in the body, not by an exact reply. It uses
    ''' its own counter numTried4UpdaHrsUsed, separate from numTries4ChkData.
    ''' </summary>
    Private Function UpdateHoursUsed4Trial(ByVal serialNum As String) As Boolean
        Dim req As WebRequest
        Dim reqStr As String

        reqStr = urlHome & "/interaction/UpdateHoursUsed4Trial.asp?Requester=ThesesAssistDrawer"
        reqStr &= "&SerialNumber=" & serialNum

        req = WebRequest.Create(reqStr)
        Try
            Dim resp As HttpWebResponse = req.GetResponse
            Dim respStr As Stream = resp.GetResponseStream
            Dim respReader As StreamReader = New StreamReader(respStr)
            Dim readResult As String
            Dim findRes As Integer

            readResult = respReader.ReadToEnd
            ' InStr returns the 1-based position of the marker, or 0 when absent.
            ' CompareMethod.Text makes the search case-insensitive, so "changehoursused=success"
            ' also matches.
            findRes = InStr(readResult, "ChangeHoursUsed=Success", CompareMethod.Text)
            respReader.Close()
            respStr.Close()
            resp.Close()

            ' A nonzero position converts to True, so any position at all counts as success.
            If findRes Then
                numTried4UpdaHrsUsed = 5
                Return True
            End If

        Catch ex As WebException
            ' When retries run out, no message is shown and the counter is not reset here. The
            ' method then falls through to return False.
            numTried4UpdaHrsUsed -= 1
            Thread.Sleep(500)
            If numTried4UpdaHrsUsed > 0 Then
                Return UpdateHoursUsed4Trial(serialNum)
            End If
        End Try
        Return False
    End Function


    ''' <summary>
    ''' A valid purchase serial is five groups of six characters joined by hyphens, 34 characters in
    ''' all. Each character is an uppercase A–Z letter or a digit. Lowercase letters fail the
    ''' pattern, as does any extra character, because of the ^ and $ anchors.
    ''' </summary>
    Friend Function ChkPattern4PurchSN(ByVal sn As String) As Boolean
        ' In .NET, \d also matches Unicode decimal digits from other scripts, not only 0–9, unless
        ' RegexOptions.ECMAScript is given.
        Dim regexObj = New Regex("^([\dA-Z]{6}-){4}[\dA-Z]{6}$")
        Return If(regexObj.IsMatch(sn), True, False)
    End Function

End Class
