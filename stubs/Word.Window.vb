' Stand-in for Microsoft Word's object model: the one plain window shown while Application.Visible
' is True. It shows the active document's main text; typing and selecting there go to the document
' and its Selection, and the document can be opened and saved in the stand-in's plain text form.
Namespace Microsoft.Office.Interop.Word

    Friend Class StandInForm
        Inherits Form
        Private ReadOnly app As Application
        Private ReadOnly box As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both, .HideSelection = False, .AcceptsTab = True, .Font = New Drawing.Font(FontFamily.GenericSansSerif, 11)}
        Private ReadOnly bar As New MenuStrip()
        Private syncing As Boolean
        Private lastText, lastSel As String
        Private lastScroll As Integer

        Friend Sub New(app As Application)
            Me.app = app
            Text = "Word"
            Size = New Size(800, 600)
            Dim fileMenu As New ToolStripMenuItem("文件")
            fileMenu.DropDownItems.Add("打开...", Nothing, AddressOf OpenFile)
            fileMenu.DropDownItems.Add("另存为...", Nothing, AddressOf SaveFile)
            bar.Items.Add(fileMenu)
            Controls.Add(box) : Controls.Add(bar)
            AddHandler box.TextChanged, AddressOf BoxEdited
            AddHandler box.MouseUp, Sub() BoxSelected()
            AddHandler box.KeyUp, Sub() BoxSelected()
            AddHandler Activated, Sub() app.WindowActiveChanged(True)
            AddHandler Deactivate, Sub() app.WindowActiveChanged(False)
            Dim t As New Timer With {.Interval = 300, .Enabled = True}
            AddHandler t.Tick, Sub() ShowChanges()
            ShowChanges()
        End Sub

        ''' <summary>Document text as lines: paragraph marks become line breaks.</summary>
        Private Shared Function ShownText(s As String) As String
            Return s.Replace(vbCr, vbCrLf).Replace(ChrW(7), vbCrLf)
        End Function

        ''' <summary>Shows what the program changed: the text and the selection, when they differ from what
        ''' the window last showed.</summary>
        Private Sub ShowChanges()
            Dim doc As Document = app.ActiveDoc
            If doc Is Nothing Then Return
            Text = doc.Name & " - Word"
            Dim st As Story = doc.MainStory
            Dim t As String = ShownText(st.Text(0, st.Length))
            Dim sel As Selection = doc.Window.Selection
            Dim selNow As String = If(sel.Story Is st, sel.Start & "," & sel.End, "")
            If t = lastText AndAlso selNow = lastSel AndAlso doc.ScrollLine = lastScroll Then Return
            syncing = True
            If box.Text <> t Then box.Text = t
            If selNow <> "" Then
                Dim s As Integer = ShownText(st.Text(0, sel.Start)).Length
                box.Select(s, ShownText(st.Text(sel.Start, sel.End)).Length)
            End If
            If doc.ScrollLine <> lastScroll Then
                ' Scrolled by the program (Window.LargeScroll, PageScroll): the box shows that line,
                ' and its caret, which a text box keeps in view, goes there too.
                box.Select(box.GetFirstCharIndexFromLine(Math.Min(doc.ScrollLine, box.Lines.Length - 1)), 0)
                box.ScrollToCaret()
                lastScroll = doc.ScrollLine
            End If
            lastText = t : lastSel = selNow
            syncing = False
        End Sub

        ''' <summary>Maps a position in shown text back to a story position (CR LF is one mark).</summary>
        Private Shared Function ToStory(t As String, p As Integer) As Integer
            Return t.Substring(0, Math.Min(p, t.Length)).Replace(vbCrLf, vbCr).Length
        End Function

        ''' <summary>The user's selection becomes Word's Selection (raising WindowSelectionChange when it moved).</summary>
        Private Sub BoxSelected()
            Dim doc As Document = app.ActiveDoc
            If syncing OrElse doc Is Nothing Then Return
            Dim sel As Selection = doc.Window.Selection
            ' SelectedText, not SelectionLength: Mono counts a line break in SelectionLength twice.
            Dim s As Integer = ToStory(box.Text, box.SelectionStart), e As Integer = ToStory(box.Text, box.SelectionStart + box.SelectedText.Length)
            If sel.Story IsNot doc.MainStory OrElse sel.Start <> s OrElse sel.End <> e Then sel.SelectRange(doc.MainStory, s, e)
            lastSel = sel.Start & "," & sel.End
        End Sub

        ''' <summary>Applies the user's edit: the changed middle part of the shown text replaces the same
        ''' part of the story; a line break typed is a paragraph mark.</summary>
        Private Sub BoxEdited(sender As Object, e As EventArgs)
            Dim doc As Document = app.ActiveDoc
            If syncing OrElse doc Is Nothing OrElse lastText Is Nothing Then Return
            Dim oldT As String = lastText, newT As String = box.Text
            Dim a As Integer = 0
            While a < oldT.Length AndAlso a < newT.Length AndAlso oldT(a) = newT(a) : a += 1 : End While
            Dim b As Integer = 0
            While b < oldT.Length - a AndAlso b < newT.Length - a AndAlso oldT(oldT.Length - 1 - b) = newT(newT.Length - 1 - b) : b += 1 : End While
            ' A line break (CR LF) is changed whole, never half.
            If a > 0 AndAlso oldT(a - 1) = vbCr Then a -= 1
            If b > 0 AndAlso oldT(oldT.Length - b) = vbLf Then b -= 1
            Dim st As Story = doc.MainStory
            Dim p As Integer = ToStory(oldT, a)
            st.Remove(p, ToStory(oldT, oldT.Length - b))
            st.Insert(p, newT.Substring(a, newT.Length - b - a).Replace(vbCrLf, vbCr).Replace(vbLf, vbCr))
            BoxSelected()
            lastText = Nothing
            ShowChanges()
        End Sub

        Private Sub OpenFile(sender As Object, e As EventArgs)
            Using dlg As New OpenFileDialog With {.Filter = "Text|*.txt;*.docx;*.doc|*.*|*.*"}
                If dlg.ShowDialog(Me) = DialogResult.OK Then app.Documents.Open(dlg.FileName)
            End Using
        End Sub

        Private Sub SaveFile(sender As Object, e As EventArgs)
            If app.ActiveDoc Is Nothing Then Return
            Using dlg As New SaveFileDialog With {.FileName = app.ActiveDoc.Name, .InitialDirectory = app.ActiveDoc.Path}
                If dlg.ShowDialog(Me) = DialogResult.OK Then app.ActiveDoc.SaveAs2(dlg.FileName)
            End Using
        End Sub

        ''' <summary>Closing the window quits Word.</summary>
        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            app.QuitWord()
        End Sub
    End Class

End Namespace
