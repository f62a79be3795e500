Imports System.Threading
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Runs test code on one long-lived UI thread with a message loop, as the program's own
''' Application.Run does, and starts the program there the way My.MyApplication does.
''' Modal dialogs opened by the program are answered by <see cref="CloseDialogs"/>.
''' </summary>
Public Module Ui
    Private ctx As Control
    Private ReadOnly ready As New ManualResetEvent(False)

    Private Sub EnsureThread()
        If ctx IsNot Nothing Then Return
        Dim t As New Thread(Sub()
                                ctx = New Control()
                                ctx.CreateControl()
                                Dim h = ctx.Handle
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        ' The program never closes during a run, so its tray icon is finalized at exit on the
        ' finalizer thread; the program's own code may have left cross-thread checking on.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Control.CheckForIllegalCrossThreadCalls = False
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs f on the UI thread and returns its result.</summary>
    Public Function Run(Of T)(f As Func(Of T)) As T
        EnsureThread()
        Return CType(ctx.Invoke(f), T)
    End Function

    Public Sub Run(a As Action)
        EnsureThread()
        ctx.Invoke(a)
    End Sub

    ''' <summary>
    ''' Lets the UI thread's message loop handle what is pending (timers, BeginInvoke, Shown), then
    ''' waits until it is free again. DoEvents is not called from here: what it dispatches may open
    ''' a modal box that this call would then wait on.
    ''' </summary>
    Public Sub Pump(Optional ms As Integer = 300)
        Thread.Sleep(ms)
        Run(Function() True)
    End Sub

    ''' <summary>Closes every open form of type T (a modal dialog returns from ShowDialog).</summary>
    Public Function CloseDialogs(Of T As Form)() As Integer
        Return Run(Function()
                       Dim open = Application.OpenForms.OfType(Of T)().ToList()
                       For Each f In open : f.Close() : Next
                       Return open.Count
                   End Function)
    End Function

    ''' <summary>
    ''' The program's MainForm, started as My.MyApplication starts it (the default instance,
    ''' shown on the UI thread), once per test run. The registration dialog that the licence
    ''' check shows while unregistered is closed, as a user would close it.
    ''' </summary>
    Public ReadOnly Property Main As MainForm
        Get
            EnsureThread()
            Static started As MainForm
            If started Is Nothing Then
                ctx.BeginInvoke(New Action(Sub() ThesesAssistDrawer_Word.My.MyProject.Forms.MainForm.Show()))
                Dim until = DateTime.Now.AddSeconds(30)
                Do While DateTime.Now < until
                    Thread.Sleep(100)
                    If CloseDialogs(Of RegistrationTrialForm)() > 0 Then Continue Do
                    If Run(Function() Application.OpenForms.OfType(Of MainForm)().Any(Function(f) f.Visible)) Then Exit Do
                Loop
                Pump()
                started = Run(Function() ThesesAssistDrawer_Word.My.MyProject.Forms.MainForm)
            End If
            Return started
        End Get
    End Property

    ''' <summary>A new document with one paragraph per entry ("style|text" or plain text); caret at 0.</summary>
    Public Function NewDoc(ParamArray paras() As String) As Word.Document
        Dim f = Main
        Return Ui.Run(Function()
                          Dim d As Word.Document = f.wdObj.Documents.Add()
                          Dim sel As Word.Selection = f.wdObj.Selection
                          For i As Integer = 0 To paras.Length - 1
                              If i > 0 Then sel.TypeParagraph()
                              Dim parts() As String = paras(i).Split("|"c)
                              sel.Style = If(parts.Length = 2, parts(0), "正文")
                              sel.TypeText(parts.Last())
                          Next
                          d.Range(0, 0).Select()
                          Return d
                      End Function)
    End Function
End Module
