Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts the web server stand-in (stubs/TadServer, built by tests/run.sh) on a free port of
''' 127.0.0.1 with its own page folder, points the program's urlHome at it as the UrlHome setting
''' does at start, and keeps the request lines the server prints.
''' </summary>
Public Class TadServerFixture
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "tadsrv_" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Url As String
    Private ReadOnly lines As New List(Of String)
    Private ReadOnly proc As Process
    Private ReadOnly oldUrl As String

    Public Sub New()
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Url = "http://127.0.0.1:" & CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Directory.CreateDirectory(Root)
        Dim exe = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/TadServer/bin/Debug/net48/TadServer.exe"))
        proc = New Process With {.StartInfo = New ProcessStartInfo("mono", $"""{exe}"" {Url}/ ""{Root}""") With {.UseShellExecute = False, .RedirectStandardOutput = True}}
        AddHandler proc.OutputDataReceived, Sub(s, e)
                                                If e.Data IsNot Nothing Then SyncLock lines : lines.Add(e.Data) : End SyncLock
                                            End Sub
        proc.Start()
        proc.BeginOutputReadLine()
        Assert.True(Asked("listening"), "the stand-in server did not start")
        Dim f = Ui.Main
        oldUrl = Ui.Run(Function() f.urlHome)
        Ui.Run(Sub() f.urlHome = Url)
    End Sub

    ''' <summary>Whether a request line containing part was printed (waits up to the given seconds).</summary>
    Public Function Asked(part As String, Optional seconds As Integer = 10) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            SyncLock lines
                If lines.Any(Function(x) x.Contains(part)) Then Return True
            End SyncLock
            Thread.Sleep(50)
        Loop While DateTime.Now < until
        Return False
    End Function

    Public Sub Page(relPath As String, text As String)
        Dim file = Path.Combine(Root, relPath)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Ui.Main.urlHome = oldUrl)
        proc.Kill()
        Directory.Delete(Root, True)
    End Sub
End Class

Public Class LicenceTests
    Implements IClassFixture(Of TadServerFixture)

    Private ReadOnly srv As TadServerFixture
    Private ReadOnly f As MainForm = Ui.Main
    ' Message boxes open before the test (left by others) are not this test's to answer.
    Private ReadOnly seen As List(Of Form) = Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList())

    Public Sub New(srv As TadServerFixture)
        Me.srv = srv
    End Sub

    Private Const PurchSN As String = "ABC123-DEF456-GHI789-JKL012-MNO345"
    Private Const TrialSN As String = "ABCDE-12345-FGHIJ-67890-KLMNO"

    ''' <summary>
    ''' Waits for the open message box, closes it (or presses the named button), waits until it is
    ''' gone and returns its button count.
    ''' </summary>
    Private Function AnswerMessageBox(Optional button As String = Nothing) As Integer
        Dim until = DateTime.Now.AddSeconds(20)
        Dim mb As Form = Nothing
        Do Until mb IsNot Nothing OrElse DateTime.Now > until
            Thread.Sleep(50)
            mb = Ui.Run(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso Not seen.Contains(x)))
        Loop
        seen.Add(mb)
        Assert.NotNull(mb)
        Dim n = Ui.Run(Function() mb.Controls.OfType(Of Button)().Count())
        ' Answered on the box's own thread: the download's completion may show it from another one.
        mb.BeginInvoke(New Action(Sub()
                                      If button Is Nothing Then mb.Close() Else mb.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
                                  End Sub))
        Do While Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Contains(mb)) AndAlso DateTime.Now < until
            Ui.Pump(50)
        Loop
        Ui.Pump(100)
        Return n
    End Function

    ''' <summary>Makes a shell script that appends its name and arguments to log.</summary>
    Private Shared Sub Recorder(file As String, log As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, "#!/bin/sh" & vbLf & "echo ""$0 $*"" >> """ & log & """" & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x """ & file & """") With {.UseShellExecute = False}).WaitForExit()
    End Sub

    Private Shared Function WaitFile(file As String) As String
        Dim until = DateTime.Now.AddSeconds(10)
        Do Until IO.File.Exists(file) OrElse DateTime.Now > until
            Thread.Sleep(50)
        Loop
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    ' The version the program compares and names its release notes by (Application.ProductVersion
    ' of this process, one trailing ".0" dropped).
    Private Shared Function ExtVer() As String
        Dim v = Application.ProductVersion
        Return If(v.EndsWith(".0"), v.Substring(0, v.Length - 2), v)
    End Function

    <Fact>
    Public Sub RegistrationDialogSendsOnlyPatternSerialsAndStaysUnregisteredOnRefusal()
        Ui.Run(Sub() f.BeginInvoke(New Action(Sub() Call New RegistrationTrialForm("", "", "").ShowDialog())))
        Dim dlg = Ui.Run(Function() Application.OpenForms.OfType(Of RegistrationTrialForm)().First())
        For Each c In {("ABC12-DEF456", ""), (PurchSN, "CheckWebData4Purch.asp"), (TrialSN, "CheckWebData4Trial.asp")}
            Ui.Run(Sub()
                       dlg.Controls.OfType(Of TextBox)().First(Function(t) Not t.ReadOnly).Text = c.Item1
                       dlg.BeginInvoke(New Action(Sub() CType(dlg.AcceptButton, Button).PerformClick()))
                   End Sub)
            AnswerMessageBox()
            If c.Item2 = "" Then Assert.False(srv.Asked("SerialNumber=" & c.Item1, 1))
            If c.Item2 <> "" Then Assert.True(srv.Asked(c.Item2 & "?Requester=ThesesAssistDrawer&SerialNumber=" & c.Item1))
            Assert.False(Ui.Run(Function() f.Registered OrElse f.TryIt OrElse f.RegWhileTryIt))
            Assert.True(Ui.Run(Function() dlg.Visible))
        Next
        Assert.Equal("", Ui.Run(Function() f.mruObj.mruXElem.Element("SerialNumber").Value))
        Ui.CloseDialogs(Of RegistrationTrialForm)()
    End Sub

    <Fact>
    Public Sub SerialPatterns()
        For Each c In {(PurchSN, True, False), (TrialSN, False, True), ("0A1B2C-3D4E5F-6G7H8I-9J0K1L-2M3N4O", True, False),
                       ("abc123-DEF456-GHI789-JKL012-MNO345", False, False), ("ABC123-DEF456-GHI789-JKL012", False, False),
                       (PurchSN & " ", False, False), ("ABCDE-12345-FGHIJ-67890-KLMN", False, False),
                       ("ABCDE_12345_FGHIJ_67890_KLMNO", False, False), ("", False, False)}
            Assert.Equal(c.Item2, Ui.Run(Function() f.ChkPattern4PurchSN(c.Item1)))
            Assert.Equal(c.Item3, Ui.Run(Function() f.ChkPattern4TrialSN(c.Item1)))
        Next
    End Sub

    <Fact>
    Public Sub TadIdArithmeticWithGivenUuid()
        ' Position 0 adds, 1 subtracts, 2 multiplies, mod 36 over 0-9A-Z: with the first UUID and
        ' the trial code, 4+A=E, |C-B|=1, 4*C=48 mod 36=C; with Z: Z+A=45 mod 36=9, |Z-B|=O, Z*C=O.
        Const uuid As String = "4C4C4544-0000-0010-8000-80C04F000000"
        Assert.Equal("E1CPA5611NGOIFI7800K0", f.CalcTadId4mTc(TrialSN, uuid))
        Assert.Equal("9OOCLZ1W1EJJHGU6RRZFF", f.CalcTadId4mTc(TrialSN, "ZZZZZZZZ-0000-0000-0000-ZZZZZZZZZZZZ"))
        Assert.Equal("H2OG1UKD1RK003UMN0340", f.CalcTadId4mRc(PurchSN, uuid))
        ' A lower-case UUID has no digit value; a UUID of fewer than five groups (WMI gave none) has no key.
        Assert.Throws(Of KeyNotFoundException)(Function() f.CalcTadId4mRc(PurchSN, uuid.ToLower()))
        Assert.Throws(Of IndexOutOfRangeException)(Function() f.CalcTadId4mTc(TrialSN, ""))
    End Sub

    <Fact>
    Public Sub PeriodicChecksCloseTheProgramOnRefusalAndAreNotStartedUnregistered()
        Dim timers = Ui.Run(Function() {f.timerCheckData4Trial, f.timerCheckData4Purch, f.timerAP, f.timerCP, f.timerEP, f.timerMP, f.timerRP})
        Assert.False(Ui.Run(Function() timers.Any(Function(t) t.Enabled)))
        Dim closing As Boolean
        Dim cancel As FormClosingEventHandler = Sub(s, e)
                                                    closing = True
                                                    e.Cancel = True
                                                End Sub
        AddHandler f.FormClosing, cancel
        Try
            ' Behind the check: the serial stored as an accepted one would be.
            For Each c In {(f.timerAP, PurchSN, "CheckWebData4Purch.asp"), (f.timerRP, TrialSN, "CheckWebData4Trial.asp")}
                closing = False
                Ui.Run(Sub()
                           f.mruObj.mruXElem.Element("SerialNumber").Value = c.Item2
                           c.Item1.Interval = 1
                           c.Item1.Start()
                       End Sub)
                Dim until = DateTime.Now.AddSeconds(10)
                Do Until closing OrElse DateTime.Now > until
                    Ui.Pump(50)
                Loop
                Assert.True(closing)
                Assert.True(srv.Asked(c.Item3 & "?Requester=ThesesAssistDrawer&SerialNumber=" & c.Item2))
                Assert.False(Ui.Run(Function() c.Item1.Enabled))
                Assert.Equal("l", Ui.Run(Function() f.mruObj.mruXElem.Element("FnSBW").Value))
                Ui.Run(Sub() f.UpdateMruXmlFileFnsb("1"))
            Next
        Finally
            RemoveHandler f.FormClosing, cancel
            Ui.Run(Sub()
                       f.timerAP.Interval = 7200000
                       f.timerRP.Interval = 115200000
                       f.UpdateMruXmlFileSerialNum("")
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub CloseGivesBackTheTrialCountAndStartsTheDownloadedUpdater()
        Dim log = Path.Combine(srv.Root, "updater.log")
        Dim updaterPath = Ui.Run(Function() f.updaterPath)
        Recorder(updaterPath, log)
        Try
            ' Behind the check: a trial the server accepted at start, an update downloaded earlier.
            Ui.Run(Sub()
                       f.mruObj.mruXElem.Element("SerialNumber").Value = TrialSN
                       f.TryIt = True
                       f.updateAfterClose = True
                       GetType(MainForm).GetMethod("MainForm_FormClosed", BindingFlags.NonPublic Or BindingFlags.Instance).
                           Invoke(f, {f, New FormClosedEventArgs(CloseReason.UserClosing)})
                   End Sub)
            Assert.True(srv.Asked("DecrOnlineCnt4Trial.asp?Requester=ThesesAssistDrawer&SerialNumber=" & TrialSN))
            ' Refused: the count is not marked as given back.
            Assert.NotEqual("1", Ui.Run(Function() f.mruObj.mruXElem.Element("Miscellaneous").Value))
            Assert.Equal(updaterPath & " /S" & vbLf, WaitFile(log))
        Finally
            Ui.Run(Sub()
                       f.TryIt = False
                       f.updateAfterClose = False
                       f.UpdateMruXmlFileSerialNum("")
                   End Sub)
            File.Delete(updaterPath)
        End Try
    End Sub

    <Fact>
    Public Sub CheckForUpdatesDownloadsANewerVersionAndCallsAnEqualOneNewest()
        Dim updaterPath = Ui.Run(Function() f.updaterPath)
        ' 2.10 is newer than this process's 2.9.3 by number, though not by text.
        srv.Page("prod_tad/ch/updater/updater_2.10-word.exe", "updater 2.10")
        For Each c In {("2.10", 2), (ExtVer(), 1)}
            srv.Page("prod_tad/ch/download.html", $"<p>newest: <span id=""TAD_Word_Ver"">{c.Item1}</span></p>")
            Ui.Run(Sub() f.BeginInvoke(New Action(Sub() f.tsmiCheckUpdate.PerformClick())))
            Assert.Equal(c.Item2, AnswerMessageBox(If(c.Item2 = 2, "Yes", Nothing)))
            If c.Item2 = 2 Then AnswerMessageBox() ' download finished
            Assert.Equal(c.Item2 = 2, Ui.Run(Function() f.updateAfterClose))
            Assert.Equal(If(c.Item2 = 2, "updater 2.10", ""), If(File.Exists(updaterPath), File.ReadAllText(updaterPath), ""))
            Assert.Equal(0, Ui.CloseDialogs(Of UpdaterDownloadForm)())
            Ui.Run(Sub() f.updateAfterClose = False)
            File.Delete(updaterPath)
        Next
    End Sub

    <Fact>
    Public Sub ReleaseNotesAndPartnerLinksOpenTheirUrl()
        ' Started as itself, the program's Application.ProductVersion is its own: the project's 1.0.0
        ' with no build's commit id, so its release notes are release_notes_1.0-word.html.
        Assert.Equal("1.0.0", GetType(MainForm).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)().InformationalVersion)
        ' Mono's Process.Start runs a file whose path is the URL relative to the current folder,
        ' so a recorder placed there stands for the browser.
        Dim dir = Path.Combine(srv.Root, "cwd")
        Dim log = Path.Combine(srv.Root, "opened.log")
        Dim oldDir = Environment.CurrentDirectory
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        Try
            For Each c In {(f.tsmiReleaseNote, srv.Url & "/prod_tad/ch/release_notes/release_notes_" & ExtVer() & "-word.html"),
                           (f.tsmiPaperTime, "http://www.papertime.com.cn/quatevia/check/pt.html"),
                           (f.tsmiThesesModify, "http://www.thesis-tools.example/prod_tad/ch/intro.html#papermodify-wrapper")}
                File.Delete(log)
                Recorder(Path.Combine(dir, c.Item2), log)
                Ui.Run(Sub() c.Item1.PerformClick())
                Assert.Equal(Path.Combine(dir, c.Item2).Replace("//", "/") & " " & vbLf, WaitFile(log).Replace("//", "/"))
            Next
            Assert.True(Ui.Run(Function() f.tsmiPaperTime.Checked))
        Finally
            Environment.CurrentDirectory = oldDir
        End Try
    End Sub
End Class
