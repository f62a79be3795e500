Imports System.IO
Imports System.Reflection

''' <summary>The settings dialog, opened as the drawer's set-up button opens it.</summary>
Public Class SettingsTests
    ''' <summary>
    ''' Reaches private instance members: CreateMruObject on MainForm, and the protected OnClick of
    ''' a panel inside the dialog.
    ''' </summary>
    Private Const Inst As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Presses btnSetUp, which shows the dialog modally, and returns the shown dialog.</summary>
    Private Shared Function OpenDialog(f As MainForm) As SetUpForm
        ' Gives Word at least one open document before the button is pressed; a document that is
        ' already open is reused.
        Ui.Run(Sub() If f.wdObj.Documents.Count = 0 Then f.wdObj.Documents.Add())
        ' The click is queued with BeginInvoke so that this Run returns at once. A direct
        ' PerformClick inside the Invoke would block until the modal dialog closed.
        Ui.Run(Sub() f.BeginInvoke(New Action(Sub() f.btnSetUp.PerformClick())))
        ' Polls 150 times, 100 ms apart, so about 15 seconds, for a visible SetUpForm.
        For i = 1 To 150
            Dim d = Ui.Run(Function() Application.OpenForms.OfType(Of SetUpForm)().FirstOrDefault(Function(x) x.Visible))
            If d IsNot Nothing Then Return d
            Threading.Thread.Sleep(100)
        Next
        Throw New TimeoutException("the settings dialog did not open")
    End Function

    ''' <summary>mru.dat read again from disk, as the next start reads it.</summary>
    Private Shared Function Restarted(f As MainForm) As XElement
        ' CreateMruObject builds a fresh Mru from the file through reflection, so mruXElem shows
        ' what was saved rather than what is held in memory.
        Return CType(GetType(MainForm).GetMethod("CreateMruObject", Inst).Invoke(f, Nothing), Mru).mruXElem
    End Function

    <Fact>
    Public Sub OkSavesEditedSettingsForTheNextStartAndCancelKeepsThem()
        Dim f = Ui.Main
        ' The old values are kept so they can be put back at the end, because Ui.Main is one form
        ' shared by every test in the run.
        Dim oldLbl As Integer = Ui.Run(Function() f.CapParsForFigCur)
        Dim oldNumberStyle As String = Ui.Run(Function() f.NumberStyle)
        Dim d = OpenDialog(f)
        Ui.Run(Sub()
                   ' 1 - oldLbl flips the index, 0 to 1 or 1 to 0, so the value always changes.
                   d.comboFigCaptionLbl.SelectedIndex = 1 - oldLbl
                   d.cboNumberStyle.Text = "a, b, c, ..."
                   ' OnClick is protected, so it is called through reflection. The asserts below
                   ' expect DrawerStartPos 3 after this click.
                   GetType(Control).GetMethod("OnClick", Inst).Invoke(d.pnlLowerRight, {EventArgs.Empty})
                   d.btnOK.PerformClick()
               End Sub)
        ' Lets the dialog finish closing and the form take in the new settings before they are
        ' read.
        Ui.Pump()
        Assert.Equal(1 - oldLbl, Ui.Run(Function() f.CapParsForFigCur))
        Assert.Equal("a, b, c, ...", Ui.Run(Function() f.NumberStyle))
        Assert.Equal(3, Ui.Run(Function() f.DrawerStartPos))
        Dim saved = Ui.Run(Function() Restarted(f))
        Assert.Equal(CStr(1 - oldLbl), saved.Element("CapParsForFigCur").Value)
        Assert.Equal("a, b, c, ...", saved.Element("NumberStyle").Value)
        Assert.Equal("3", saved.Element("DrawerStartPos").Value)

        ' The reopened dialog must show the saved style. Cancel must then drop the new edit.
        d = OpenDialog(f)
        Ui.Run(Sub()
                   Assert.Equal("a, b, c, ...", d.cboNumberStyle.Text)
                   d.cboNumberStyle.Text = "A, B, C, ..."
                   d.btnCancel.PerformClick()
               End Sub)
        Ui.Pump()
        Assert.Equal("a, b, c, ...", Ui.Run(Function() f.NumberStyle))
        ' Puts the shared form's settings back; DrawerStartPos goes to 0 rather than to a stored
        ' earlier value.
        Ui.Run(Sub()
                   f.CapParsForFigCur = oldLbl
                   f.NumberStyle = oldNumberStyle
                   f.DrawerStartPos = 0
               End Sub)
    End Sub

    <Fact>
    Public Sub DefaultButtonsRestoreThePageShownOrAll()
        Dim f = Ui.Main
        Dim d = OpenDialog(f)
        Ui.Run(Sub()
                   d.comboFigCaptionLbl.SelectedIndex = 1
                   ' btnDefaultThisTabPage resets only the current page, so on page 2 the combo
                   ' keeps 1, while on page 0 it returns to 0.
                   d.TabControl1.SelectedIndex = 2
                   d.btnDefaultThisTabPage.PerformClick()
                   Assert.Equal(1, d.comboFigCaptionLbl.SelectedIndex)
                   d.TabControl1.SelectedIndex = 0
                   d.btnDefaultThisTabPage.PerformClick()
                   Assert.Equal(0, d.comboFigCaptionLbl.SelectedIndex)
                   d.comboFigCaptionLbl.SelectedIndex = 1
                   d.btnDefault.PerformClick()
                   Assert.Equal(0, d.comboFigCaptionLbl.SelectedIndex)
                   d.btnCancel.PerformClick()
               End Sub)
        Ui.Pump()
    End Sub

    <Fact>
    Public Sub TemplateSetupExportThenImportRoundTrips()
        Dim f = Ui.Main
        Dim d = OpenDialog(f)
        ' GetTempFileName creates an empty file, which the export then writes over.
        Dim file As String = Path.GetTempFileName()
        Ui.Run(Sub()
                   Dim n As Integer = d.ThesisTemplateSetups.Count
                   d.ExportTemplateSetup(file)
                   d.ImportTemplateSetup(file)
                   ' The import appends, so the new setup sits at index n and its XML must equal
                   ' the file.
                   Assert.Equal(n + 1, d.ThesisTemplateSetups.Count)
                   Assert.Equal(XElement.Load(file).ToString(),
                                Mru.TemplateSetupToXElem(d.ThesisTemplateSetups(n)).ToString())
                   d.btnCancel.PerformClick()
               End Sub)
        Ui.Pump()
    End Sub
End Class
