' Stand-in for Microsoft Word's object model: the one plain window shown while Application.Visible
' is True. It shows the active document's main text; typing and selecting there go to the document
' and its Selection, and the document can be opened and saved in the stand-in's plain text form.
Namespace Microsoft.Office.Interop.Word

    Friend Class StandInForm
        Inherits Form
        Private ReadOnly app As Application
        Private ReadOnly box As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both, .HideSelection = False, .AcceptsTab = True, .Font = New Drawing.Font(FontFamily.GenericSansSerif, 11)}
        Private ReadOnly bar As New ToolStrip()
        Private syncing As Boolean
        Private lastText, lastSel As String

        Friend Sub New(app As Application)
            Me.app = app
            Text = "Word"
            Size = New Size(800, 600)
            bar.Items.Add("打开", Nothing, AddressOf OpenFile)
            bar.Items.Add("保存", Nothing, AddressOf SaveFile)
            Controls.Add(box) : Controls.Add(bar)
            AddHandler box.TextChanged, AddressOf BoxEdited
            AddHandler box.MouseUp, Sub() BoxSelected()
            AddHandler box.KeyUp, Sub() BoxSelected()
            AddHandler Activated, Sub() If app.ActiveDoc IsNot Nothing Then app.Activate()
            Dim t As New Timer With {.Interval = 300, .Enabled = True}
            AddHandler t.Tick, Sub() Refresh2()
            Refresh2()
        End Sub

        ''' <summary>Document text as lines: paragraph marks become line breaks.</summary>
        Private Shared Function Shown(s As String) As String
            Return s.Replace(vbCr, vbCrLf).Replace(ChrW(7), vbCrLf)
        End Function

        ''' <summary>Shows what the program changed: the text and the selection, when they differ from what
        ''' the window last showed.</summary>
        Private Sub Refresh2()
            Dim doc As Document = app.ActiveDoc
            If doc Is Nothing Then Return
            Dim st As Story = doc.MainStory
            Dim t As String = Shown(st.Text(0, st.Length))
            Dim sel As Selection = doc.Window.Selection
            Dim selNow As String = If(sel.Story Is st, sel.Start & "," & sel.End, "")
            If t = lastText AndAlso selNow = lastSel Then Return
            syncing = True
            If box.Text <> t Then box.Text = t
            If selNow <> "" Then
                Dim s As Integer = Shown(st.Text(0, sel.Start)).Length
                box.Select(s, Shown(st.Text(sel.Start, sel.End)).Length)
            End If
            lastText = t : lastSel = selNow
            syncing = False
            Text = doc.Name & " - Word"
        End Sub

        ''' <summary>Maps a text box position back to a story position (CR LF is one paragraph mark).</summary>
        Private Function ToStory(p As Integer) As Integer
            Return box.Text.Substring(0, Math.Min(p, box.Text.Length)).Replace(vbCrLf, vbCr).Length
        End Function

        Private Sub BoxSelected()
            Dim doc As Document = app.ActiveDoc
            If syncing OrElse doc Is Nothing Then Return
            Dim sel As Selection = doc.Window.Selection
            sel.SelectRange(doc.MainStory, ToStory(box.SelectionStart), ToStory(box.SelectionStart + box.SelectionLength))
            lastText = Shown(doc.MainStory.Text(0, doc.MainStory.Length)) : lastSel = sel.Start & "," & sel.End
        End Sub

        ''' <summary>Applies the user's edit: the changed middle part of the text replaces the old one.</summary>
        Private Sub BoxEdited(sender As Object, e As EventArgs)
            Dim doc As Document = app.ActiveDoc
            If syncing OrElse doc Is Nothing Then Return
            Dim st As Story = doc.MainStory
            Dim oldT As String = st.Text(0, st.Length - 1)
            Dim newT As String = box.Text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
            If newT.EndsWith(vbCr) Then newT = newT.Substring(0, newT.Length - 1)
            Dim a As Integer = 0
            While a < oldT.Length AndAlso a < newT.Length AndAlso oldT(a) = newT(a) : a += 1 : End While
            Dim b As Integer = 0
            While b < oldT.Length - a AndAlso b < newT.Length - a AndAlso oldT(oldT.Length - 1 - b) = newT(newT.Length - 1 - b) : b += 1 : End While
            st.Remove(a, oldT.Length - b)
            st.Insert(a, newT.Substring(a, newT.Length - b - a))
            BoxSelected()
        End Sub

        Private Sub OpenFile(sender As Object, e As EventArgs)
            Using dlg As New OpenFileDialog With {.Filter = "Text|*.txt;*.docx;*.doc|*.*|*.*"}
                If dlg.ShowDialog(Me) = DialogResult.OK Then app.Documents.Open(dlg.FileName)
            End Using
        End Sub

        Private Sub SaveFile(sender As Object, e As EventArgs)
            If app.ActiveDoc Is Nothing Then Return
            Using dlg As New SaveFileDialog With {.FileName = app.ActiveDoc.Name}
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
