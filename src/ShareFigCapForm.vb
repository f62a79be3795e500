Imports Microsoft.Office.Interop

''' <summary>
''' Lays out the 2 to 30 selected inline pictures (MainForm.InlineShapes4MultiFigCap) in a
''' borderless r x c table and gives the whole group one figure caption. Sibling of
''' SeparateFigCapForm, which gives every picture its own caption.
''' </summary>
Public Class ShareFigCapForm
    Inherits System.Windows.Forms.Form

    'MRU of the grid chosen for every number of figs
    Private Shared shareFigCapMru As New Dictionary(Of Integer, Integer)

    ''' <summary>
    ''' Number of selected pictures, read from MainForm on each load. It is also the key into
    ''' shareFigCapMru, so each picture count keeps its own remembered grid.
    ''' </summary>
    Private numOfFigs4ShareCap As Integer
    ''' <summary>
    ''' Column count for each combo item, at the same index as the item. btnOK_Click turns
    ''' SelectedIndex back into columns through this list.
    ''' </summary>
    Private colNums As New List(Of Integer)

    Private lblFigsCount As New Label()
    Private Label1 As New Label()
    Private comboColRowSelect As New ComboBox()
    Private WithEvents btnOK As New Button()
    Private WithEvents btnCancel As New Button()

    Public Sub New()
        Me.Text = "多图共用题注"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.ClientSize = New Size(300, 110)
        lblFigsCount.SetBounds(12, 12, 276, 20)
        Label1.Text = "排列方式（行×列）："
        Label1.SetBounds(12, 43, 120, 20)
        comboColRowSelect.DropDownStyle = ComboBoxStyle.DropDownList
        comboColRowSelect.SetBounds(135, 40, 153, 21)
        btnOK.Text = "确定"
        btnOK.SetBounds(132, 75, 75, 25)
        btnCancel.Text = "取消"
        btnCancel.SetBounds(213, 75, 75, 25)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lblFigsCount, Label1, comboColRowSelect, btnOK, btnCancel})
    End Sub

    Private Sub ShareFigCapForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        numOfFigs4ShareCap = MainForm.NumOfFigs4MultiFigCap
        lblFigsCount.Text = My.Resources.TadStrings.lblTextYouAlreadySelected & numOfFigs4ShareCap & My.Resources.TadStrings.lblTextInlineFigures

        ' Every grid r x c with r * c = n, in the sibling's order: one column first (n rows),
        ' one row last.
        For c As Integer = 1 To numOfFigs4ShareCap
            ' Only divisors of n give a full grid. For n = 6, c runs 1, 2, 3, 6, giving the items
            ' 6×1, 3×2, 2×3, 1×6 and colNums {1, 2, 3, 6}.
            If numOfFigs4ShareCap Mod c = 0 Then
                colNums.Add(c)
                comboColRowSelect.Items.Add(numOfFigs4ShareCap \ c & My.Resources.TadStrings.cboTextRow & c & My.Resources.TadStrings.cboTextCol)
            End If
        Next
        Dim mruIdx As Integer = 0
        ' When no entry exists for this count, TryGetValue leaves mruIdx at 0, the one-column
        ' grid. A stored index always fits, because the same n rebuilds the same list.
        shareFigCapMru.TryGetValue(numOfFigs4ShareCap, mruIdx)
        comboColRowSelect.SelectedIndex = mruIdx

        Me.Icon = My.Resources.AppIcon
        Me.CenterToScreen()
        Me.BackColor = Color.FromArgb(MainForm.SetupFormColor)
    End Sub

    ''' <summary>
    ''' Runs on Cancel, Esc and OK alike, because btnOK_Click calls Close before the layout starts.
    ''' The choice is therefore saved even if the Word work later fails.
    ''' </summary>
    Private Sub ShareFigCapForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        '记住当前结果
        shareFigCapMru(numOfFigs4ShareCap) = comboColRowSelect.SelectedIndex
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Example: n = 6 with item 2 selected gives c = 3 and r = 6 \ 3 = 2.
        Dim c As Integer = colNums(comboColRowSelect.SelectedIndex)
        Dim r As Integer = numOfFigs4ShareCap \ c
        ' The dialog leaves the screen before the long Word work. The handler goes on running
        ' after Close and still reads colNums and numOfFigs4ShareCap.
        Me.Hide()
        Me.Close()

        With MainForm
            If .enVersion = True Then
                .prgsForm = New ProgressForm("Multi figs layout with shared caption", "Layouting multi figs with shared caption ...", 10, True)
            Else
                .prgsForm = New ProgressForm("多图排版-共用题注", "多图共用题注 排版中...", 10, True)
            End If
            .prgsForm.TopMost = True
            .prgsForm.Show()

            With .wdObj
                Try
                    .ScreenUpdating = False
                    ' A new empty paragraph before the pictures takes the table.
                    .Selection.MoveLeft(unit:=Word.WdUnits.wdCharacter, count:=1)
                    .Selection.TypeParagraph()
                    .Selection.MoveUp(unit:=Word.WdUnits.wdLine, count:=1)

                    ' Fixed autofit keeps the r × c columns at the width they are created with, so
                    ' pasting a picture does not resize them.
                    Dim tbl As Word.Table = .Selection.Tables.Add(.Selection.Range, r, c, Word.WdDefaultTableBehavior.wdWord9TableBehavior, Word.WdAutoFitBehavior.wdAutoFitFixed)
                    ' All eight border types are cleared, diagonals included, so only the pictures
                    ' show.
                    For Each bt As Word.WdBorderType In {Word.WdBorderType.wdBorderTop, Word.WdBorderType.wdBorderLeft, Word.WdBorderType.wdBorderBottom, Word.WdBorderType.wdBorderRight,
                                                          Word.WdBorderType.wdBorderHorizontal, Word.WdBorderType.wdBorderVertical, Word.WdBorderType.wdBorderDiagonalDown, Word.WdBorderType.wdBorderDiagonalUp}
                        tbl.Borders(bt).LineStyle = Word.WdLineStyle.wdLineStyleNone
                    Next
                    ' Zero padding and spacing leave the centring below as the only gap between
                    ' pictures.
                    tbl.TopPadding = .CentimetersToPoints(0.0)
                    tbl.BottomPadding = .CentimetersToPoints(0.0)
                    tbl.LeftPadding = .CentimetersToPoints(0.0)
                    tbl.RightPadding = .CentimetersToPoints(0.0)
                    tbl.Spacing = 0.0
                    tbl.AllowPageBreaks = True
                    tbl.AllowAutoFit = False
                    tbl.Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                    tbl.Range.Cells.VerticalAlignment = Word.WdCellVerticalAlignment.wdCellAlignVerticalCenter

                    ' Each picture is cut into the next cell, row by row, no wider than 0.9 of a cell.
                    Dim cell As Word.Cell = tbl.Cell(1, 1)
                    ' The first cell's width is applied to every picture. For a 200 pt cell, a
                    ' picture wider than 180 pt is shrunk to 180 pt; narrower ones keep their
                    ' size.
                    Dim maxFigWidth As Single = cell.Width * 0.9
                    For Each fig As Word.InlineShape In MainForm.InlineShapes4MultiFigCap
                        ' With the ratio locked, setting Width also scales Height.
                        fig.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
                        If fig.Width > maxFigWidth Then fig.Width = maxFigWidth
                        fig.Range.Select()
                        .Selection.Cut()
                        cell.Range.Paste()
                        ' Cell.Next steps right along a row, then to the first cell of the next
                        ' row.
                        cell = cell.Next
                    Next

                    ' The whole table is selected and captioned once, as one figure.
                    tbl.Select()
                    ' The flag is True only for this click and is reset in Finally, so later
                    ' caption clicks run without it.
                    MainForm.FigCapSharing = True
                    MainForm.btnFigCaption.PerformClick()
                Catch ex As Exception
                Finally
                    ' Runs even when the empty Catch swallows an error, so screen updating is
                    ' always restored.
                    MainForm.FigCapSharing = False
                    .ScreenUpdating = True
                End Try
            End With

            ' Clears the selection list, so the next multi-figure run must collect its pictures
            ' again.
            .InlineShapes4MultiFigCap = Nothing
            .prgsForm.Close()
            .DisposeFormAndEmptySpace(.prgsForm)
            .Activate()
            .ActivateWdObj(.wdObj)
        End With
    End Sub

    ''' <summary>
    ''' Closing still raises FormClosing, so the grid shown at cancel time is remembered.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
