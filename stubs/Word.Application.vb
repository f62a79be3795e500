' Stand-in for Microsoft Word's object model: Application, Documents, Document, Window, Pane, View.
' The program gets an Application by CreateObject("Word.Application") (ProgId below).
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Word

    <ProgId("Word.Application")>
    Public Class Application
        Public Event DocumentChange()
        Public Event Quit()
        Public Event WindowActivate(Doc As Document, Wn As Window)
        Public Event WindowDeactivate(Doc As Document, Wn As Window)
        Public Event WindowSelectionChange(Sel As Selection)

        Friend ReadOnly Docs As New List(Of Document)
        Friend ActiveDoc As Document
        Friend Clipboard As Tuple(Of String, List(Of CharInfo))
        Private inSelectionEvent As Boolean
        Private shownForm As Form

        ''' <summary>
        ''' Hidden and empty, as Word started through automation. The README's start command sets
        ''' WORD_STANDIN_VISIBLE=1 to get Word as a person starts it: shown, with one empty document,
        ''' made once the caller has connected, so it sees that document's DocumentChange.
        ''' </summary>
        Public Sub New()
            If Environment.GetEnvironmentVariable("WORD_STANDIN_VISIBLE") = "1" Then Visible = True : shownForm.BeginInvoke(Sub() Documents.Add())
        End Sub

        Public ReadOnly Property Documents As Documents
            Get
                Return New Documents(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As Document
            Get
                If ActiveDoc Is Nothing Then Throw New COMException("This command is not available because no document is open.")
                Return ActiveDoc
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveDocument.Window
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return ActiveWindow.Selection
            End Get
        End Property

        Public Property ScreenUpdating As Boolean = True
        Public ReadOnly Property System As New System()

        Public Property Visible As Boolean
            Get
                Return shownForm IsNot Nothing AndAlso shownForm.Visible
            End Get
            Set(value As Boolean)
                If value AndAlso shownForm Is Nothing Then shownForm = New StandInForm(Me)
                If shownForm IsNot Nothing Then shownForm.Visible = value
            End Set
        End Property

        Public Sub Activate()
            If ActiveDoc IsNot Nothing Then RaiseEvent WindowActivate(ActiveDoc, ActiveDoc.Window)
            If shownForm IsNot Nothing AndAlso shownForm.Visible Then shownForm.Activate()
        End Sub

        Public ReadOnly Property FontNames As FontNames
            Get
                Return New FontNames()
            End Get
        End Property

        Public Function CentimetersToPoints(Centimeters As Single) As Single
            Return Centimeters * 72.0F / 2.54F
        End Function
        Public Function InchesToPoints(Inches As Single) As Single
            Return Inches * 72.0F
        End Function
        Public Function MillimetersToPoints(Millimeters As Single) As Single
            Return Millimeters * 72.0F / 25.4F
        End Function
        ''' <summary>Word's default line pitch: one line is 12 points.</summary>
        Public Function LinesToPoints(Lines As Single) As Single
            Return Lines * 12.0F
        End Function

        ''' <summary>Runs one of Word's built-in commands by name.</summary>
        Public Function Run(MacroName As String, Optional ByRef varg1 As Object = Nothing, Optional ByRef varg2 As Object = Nothing, Optional ByRef varg3 As Object = Nothing) As Object
            ' Only SelectSimilarFormatting is known here, and the call always returns Nothing.
            ' Word's Run runs any macro it finds by that name and returns that macro's result,
            ' while this stub throws a COMException for every other name.
            Select Case MacroName
                Case "SelectSimilarFormatting"
                    Selection.SelectSimilarFormatting()
                Case Else
                    Throw New COMException("Unable to run the specified macro: " & MacroName)
            End Select
            Return Nothing
        End Function


        ''' <summary>Word ends (its window was closed): documents close and Quit is raised.</summary>
        Friend Sub QuitWord()
            Docs.Clear() : ActiveDoc = Nothing
            shownForm = Nothing
            RaiseEvent Quit()
        End Sub

        ''' <summary>The stand-in window became active (the user went to Word) or inactive.</summary>
        Friend Sub WindowActiveChanged(active As Boolean)
            If ActiveDoc Is Nothing Then Return
            If active Then RaiseEvent WindowActivate(ActiveDoc, ActiveDoc.Window) Else RaiseEvent WindowDeactivate(ActiveDoc, ActiveDoc.Window)
        End Sub

        Friend Sub SetActive(doc As Document)
            If ActiveDoc IsNot Nothing AndAlso ActiveDoc IsNot doc Then RaiseEvent WindowDeactivate(ActiveDoc, ActiveDoc.Window)
            ActiveDoc = doc
            RaiseEvent DocumentChange()
            If doc IsNot Nothing Then RaiseEvent WindowActivate(doc, doc.Window)
        End Sub

        Friend Sub Closed(doc As Document)
            Docs.Remove(doc)
            If ActiveDoc Is doc Then
                ActiveDoc = Docs.LastOrDefault()
                RaiseEvent DocumentChange()
            End If
        End Sub

        Friend Sub SelectionChanged(sel As Selection)
            If inSelectionEvent Then Return
            inSelectionEvent = True
            Try
                RaiseEvent WindowSelectionChange(sel)
            Finally
                inSelectionEvent = False
            End Try
        End Sub
    End Class

    Public Class System
        Public Property Cursor As WdCursorType = WdCursorType.wdCursorNormal
    End Class

    ''' <summary>The fonts installed on this machine.</summary>
    Public Class FontNames
        Implements IEnumerable
        Private ReadOnly names As List(Of String)
        Friend Sub New()
            Using fc As New Drawing.Text.InstalledFontCollection()
                names = fc.Families.Select(Function(f) f.Name).ToList()
            End Using
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return names.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return names.GetEnumerator()
        End Function
    End Class

    Public Class Documents
        Implements IEnumerable
        Private ReadOnly app As Application
        Friend Sub New(app As Application)
            Me.app = app
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return app.Docs.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Document
            Get
                ' A name that matches no open document makes First throw
                ' InvalidOperationException, and an index outside 1 to Count gives an
                ' ArgumentOutOfRangeException. Word raises a COM error in both cases.
                If TypeOf Index Is String Then Return app.Docs.First(Function(d) d.Name = CStr(Index) OrElse d.FullName = CStr(Index))
                Return app.Docs(CInt(Index) - 1)
            End Get
        End Property
        Public Function Add(Optional ByRef Template As Object = Nothing, Optional ByRef NewTemplate As Object = Nothing, Optional ByRef DocumentType As Object = Nothing, Optional ByRef Visible As Object = Nothing) As Document
            ' Template, NewTemplate, DocumentType and Visible are ignored. Every new document
            ' starts from the stub's built-in styles, not from a template as in Word.
            Dim d As New Document(app, "文档" & (app.Docs.Count + 1))
            app.Docs.Add(d)
            app.SetActive(d)
            Return d
        End Function
        ''' <summary>Opens a file saved by Document.SaveAs2 (the stand-in's plain text form).</summary>
        Public Function Open(ByRef FileName As Object, Optional ByRef ConfirmConversions As Object = Nothing, Optional ByRef [ReadOnly] As Object = Nothing, Optional ByRef AddToRecentFiles As Object = Nothing, Optional ByRef PasswordDocument As Object = Nothing, Optional ByRef PasswordTemplate As Object = Nothing, Optional ByRef Revert As Object = Nothing, Optional ByRef WritePasswordDocument As Object = Nothing, Optional ByRef WritePasswordTemplate As Object = Nothing, Optional ByRef Format As Object = Nothing, Optional ByRef Encoding As Object = Nothing, Optional ByRef Visible As Object = Nothing, Optional ByRef OpenAndRepair As Object = Nothing, Optional ByRef DocumentDirection As Object = Nothing, Optional ByRef NoEncodingDialog As Object = Nothing, Optional ByRef XMLTransform As Object = Nothing) As Document
            ' Only files in the stub's plain text form can be read. Every argument but FileName is
            ' ignored, so ReadOnly, passwords, Format and Visible change nothing, while Word opens
            ' its own formats and honours these arguments.
            Dim path As String = CStr(FileName)
            If Not File.Exists(path) Then Throw New COMException("Sorry, we couldn't find your file. " & path)
            Dim d As New Document(app, IO.Path.GetFileName(path))
            d.Path = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))
            d.Load(File.ReadAllLines(path))
            app.Docs.Add(d)
            app.SetActive(d)
            Return d
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return app.Docs.ToList().GetEnumerator()
        End Function
    End Class

    Public Class Window
        Friend ReadOnly Doc As Document
        Friend ReadOnly PaneList As New List(Of Pane)
        Friend ActivePaneIndex As Integer
        Public ReadOnly Property View As View
        Friend Sub New(doc As Document)
            Me.Doc = doc
            View = New View(Me)
            PaneList.Add(New Pane(Me, doc.MainStory))
        End Sub
        Public ReadOnly Property Selection As Selection
            Get
                Return ActivePane.Selection
            End Get
        End Property
        Public ReadOnly Property ActivePane As Pane
            Get
                Return PaneList(ActivePaneIndex)
            End Get
        End Property
        Public ReadOnly Property Panes As Panes
            Get
                Return New Panes(Me)
            End Get
        End Property
        ''' <summary>Scrolls the view by screens (20 lines) or pages (50 lines); the selection stays.
        ''' The stand-in window shows the line scrolled to at its top.</summary>
        Public Sub LargeScroll(Optional ByRef Down As Object = Nothing, Optional ByRef Up As Object = Nothing, Optional ByRef ToRight As Object = Nothing, Optional ByRef ToLeft As Object = Nothing)
            Doc.ScrollLine = Math.Max(0, Doc.ScrollLine + (If(Down, 0) - If(Up, 0)) * 20)
        End Sub
        Public Sub PageScroll(Optional ByRef Down As Object = Nothing, Optional ByRef Up As Object = Nothing)
            Doc.ScrollLine = Math.Max(0, Doc.ScrollLine + (If(Down, 0) - If(Up, 0)) * 50)
        End Sub
        ''' <summary>Splits the window into two panes on the main text, each with its own selection.</summary>
        Public Property Split As Boolean
            Get
                Return PaneList.Count > 1
            End Get
            Set(value As Boolean)
                If value AndAlso PaneList.Count = 1 Then
                    Dim p As New Pane(Me, Doc.MainStory)
                    p.Selection.MoveTo(Doc.MainStory, Selection.Start, Selection.End)
                    PaneList.Add(p)
                ElseIf Not value AndAlso PaneList.Count > 1 Then
                    PaneList(1).Close()
                End If
            End Set
        End Property
    End Class

    Public Class Panes
        Implements IEnumerable
        Private ReadOnly win As Window
        Friend Sub New(win As Window)
            Me.win = win
        End Sub
        Default Public ReadOnly Property Item(Index As Integer) As Pane
            Get
                If Index < 1 OrElse Index > win.PaneList.Count Then Throw New COMException("The requested member of the collection does not exist.")
                Return win.PaneList(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return win.PaneList.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>A pane of the window; the second pane shows a special story (endnotes, separators).</summary>
    Public Class Pane
        Friend ReadOnly Win As Window
        Friend ReadOnly Selection As Selection
        Friend Sub New(win As Window, st As Story)
            Me.Win = win
            Selection = New Selection(win, st)
        End Sub
        Public ReadOnly Property View As View
            Get
                Return Win.View
            End Get
        End Property
        Public ReadOnly Property [Next] As Pane
            Get
                Dim i As Integer = Win.PaneList.IndexOf(Me)
                Return If(i + 1 < Win.PaneList.Count, Win.PaneList(i + 1), Nothing)
            End Get
        End Property
        Public Sub Activate()
            Win.ActivePaneIndex = Win.PaneList.IndexOf(Me)
        End Sub
        Public Sub Close()
            Dim i As Integer = Win.PaneList.IndexOf(Me)
            If Win.PaneList.Count < 2 Then Return
            Win.PaneList.RemoveAt(i)
            Win.ActivePaneIndex = 0
            Win.View.Special = WdSpecialPane.wdPaneNone
            Dim sel As Selection = Win.Selection
            sel.SelectRange(sel.Story, sel.Start, sel.End)
        End Sub
    End Class

    Public Class View
        Private ReadOnly win As Window
        Friend Special As WdSpecialPane = WdSpecialPane.wdPaneNone
        Private seek As WdSeekView = WdSeekView.wdSeekMainDocument
        Friend Sub New(win As Window)
            Me.win = win
        End Sub
        Public Property Type As WdViewType = WdViewType.wdPrintView

        ''' <summary>Splits the window: a second pane shows the special story and becomes active.</summary>
        Public Property SplitSpecial As WdSpecialPane
            Get
                Return Special
            End Get
            Set(value As WdSpecialPane)
                If win.PaneList.Count > 1 Then win.PaneList.RemoveRange(1, win.PaneList.Count - 1)
                win.ActivePaneIndex = 0
                Special = value
                If value = WdSpecialPane.wdPaneNone Then Return
                Dim st As Story
                Select Case value
                    Case WdSpecialPane.wdPaneEndnotes : st = win.Doc.NoteStory(True)
                    Case WdSpecialPane.wdPaneFootnotes : st = win.Doc.NoteStory(False)
                    Case WdSpecialPane.wdPaneEndnoteSeparator, WdSpecialPane.wdPaneEndnoteContinuationSeparator : st = win.Doc.SeparatorStory(value)
                    Case WdSpecialPane.wdPanePrimaryHeader : st = win.Doc.SectionList(0).Headers(1).Story
                    ' Every other value, such as the footnote separators, first-page or even-page
                    ' headers and footers, or comments, opens the first section's primary footer
                    ' here, where Word shows the story named.
                    Case Else : st = win.Doc.SectionList(0).Footers(1).Story
                End Select
                win.PaneList.Add(New Pane(win, st))
                win.ActivePaneIndex = 1
            End Set
        End Property

        ''' <summary>Moves the selection of the active pane into the story named (header or footer of the
        ''' selection's section, endnotes), or back to the main text where it was before it left
        ''' (live, so edits elsewhere move that place too), as in Word.</summary>
        Public Property SeekView As WdSeekView
            Get
                Return seek
            End Get
            Set(value As WdSeekView)
                Dim sel As Selection = win.Selection
                Dim sec As Section = sel.SectionObj()
                seek = value
                ' Values not handled below, such as wdSeekFirstPageHeader or
                ' wdSeekEvenPagesFooter, are stored and read back but leave the selection where it
                ' is, while Word moves into that story.
                Select Case value
                    Case WdSeekView.wdSeekMainDocument
                        If sel.Story Is win.Doc.MainStory Then Return
                        Dim back As Range = If(sel.MainRng, New Range(win.Doc.MainStory, win.Doc.SectionStart(sec.Index), win.Doc.SectionStart(sec.Index)))
                        sel.SelectRange(win.Doc.MainStory, back.S, back.E)
                    Case WdSeekView.wdSeekCurrentPageHeader, WdSeekView.wdSeekPrimaryHeader
                        sel.SelectRange(sec.Headers(1).Story, 0, 0, sec.Headers(1))
                    Case WdSeekView.wdSeekCurrentPageFooter, WdSeekView.wdSeekPrimaryFooter
                        sel.SelectRange(sec.Footers(1).Story, 0, 0, sec.Footers(1))
                    Case WdSeekView.wdSeekEndnotes
                        sel.SelectRange(win.Doc.NoteStory(True), 0, 0)
                    Case WdSeekView.wdSeekFootnotes
                        sel.SelectRange(win.Doc.NoteStory(False), 0, 0)
                End Select
            End Set
        End Property

        ''' <summary>In a header or footer, goes to the same kind in the next section.</summary>
        Public Sub NextHeaderFooter()
            StepHeaderFooter(1)
        End Sub
        Public Sub PreviousHeaderFooter()
            StepHeaderFooter(-1)
        End Sub
        Private Sub StepHeaderFooter(dirn As Integer)
            Dim sel As Selection = win.Selection
            Dim hf As HeaderFooter = sel.HF
            If hf Is Nothing Then Return
            Dim i As Integer = hf.Section.Index + dirn
            If i < 0 OrElse i >= win.Doc.SectionList.Count Then Return
            Dim target As Section = win.Doc.SectionList(i)
            Dim th As HeaderFooter = If(hf.IsHeader, target.Headers(1), target.Footers(1))
            sel.SelectRange(th.Story, 0, 0, th)
        End Sub
    End Class

End Namespace
