' Arranges a set of inline figures, gathered by the main form, into a borderless Word table and
' then passes that table to the main form's caption command. On load, the form finds every divisor
' pair of the figure count and offers each rows-by-columns arrangement in a combo box,
' preselecting the choice last used for the same count. On OK, the chosen index is mapped back to
' a divisor pair, a table of that shape is inserted at the Word selection, and each figure is cut
' into its own cell. The shared MRU array keeps the choice across form instances and is written
' whenever the form closes.
Imports Microsoft.Office.Interop

Public Class SeparateFigCapForm

    'MRU of num of figs for every MultiFigCapForm-invoke
    Private Shared separateFigCapMru(0, 1) As Integer

    ''' <summary>
    ''' Count of figures to place, read from the main form; slot count minus one of the MRU array
    ''' belongs to this count.
    ''' </summary>
    Private numOfFigs4ShareCap As Integer
    ''' <summary>
    ''' Divisors of the count up to its square root, ascending; quotientNums holds the co-divisor at
    ''' the same index, so factorNums(k) times quotientNums(k) equals the count.
    ''' </summary>
    Private factorNums() As Integer
    Private quotientNums() As Integer
    ''' <summary>
    ''' Combo captions in display order: for ascending factors, quotient rows by factor columns,
    ''' then the same pairs transposed in reverse order, with a square pair listed once.
    ''' </summary>
    Private comboColRowSelectItems As New List(Of String)


    Private Sub SeparateFigCapForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'init combo items, checkbox font
        InitPrivateVars()
        lblFigsCount.Text = My.Resources.TadStrings.lblTextYouAlreadySelected & numOfFigs4ShareCap & My.Resources.TadStrings.lblTextInlineFigures

        ' Must follow InitPrivateVars, which fills the item list and grows the MRU array so that
        ' the index read there is in range.
        InitCombosAndChks()
        Me.Icon = My.Resources.AppIcon

        Me.CenterToScreen()
        Me.BackColor = Color.FromArgb(MainForm.SetupFormColor)
    End Sub

    ''' <summary>
    ''' Cancel and OK both call Close, so this records the current selection in the MRU slot for
    ''' this figure count either way.
    ''' </summary>
    Private Sub SeparateFigCapForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '记住当前结果

        separateFigCapMru(0, numOfFigs4ShareCap - 1) = comboColRowSelect.SelectedIndex
    End Sub

    ''' <summary>
    ''' set private infos and vars
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitPrivateVars()
        ' ReDim Preserve can resize only the last dimension, which is why the MRU keeps one row
        ' and grows its columns; it never shrinks, so a count of 3 takes it from (0,1) to (0,2),
        ' and new slots stay 0, which selects the first arrangement.
        numOfFigs4ShareCap = MainForm.NumOfFigs4MultiFigCap

        '扩充mru数组（如果原维数不够）
        If separateFigCapMru.GetUpperBound(1) < numOfFigs4ShareCap Then ReDim Preserve separateFigCapMru(0, numOfFigs4ShareCap - 1)

        GetComboColRowSelectInfos()
    End Sub

    ''' <summary>
    ''' get infos for numOfFigs4ShareCap and numOfCaptions4MultiFigCap
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetComboColRowSelectInfos()
        'get infos for numOfFigs4ShareCap
        Dim i As Integer
        Dim j As Integer = 0
        ' Divisors above the square root are not tested, because each appears as the quotient of
        ' one below it.
        For i = 1 To Math.Floor(Math.Sqrt(numOfFigs4ShareCap))
            If numOfFigs4ShareCap Mod i = 0 Then
                ReDim Preserve factorNums(j), quotientNums(j)
                factorNums(j) = i
                ' The division is exact because i divides the count; for 12 this yields the pairs
                ' (1,12), (2,6), (3,4).
                quotientNums(j) = numOfFigs4ShareCap / i
                j += 1
            End If
        Next
        ' j now indexes the last pair, the one nearest the square root, which the branches below
        ' handle on their own.
        j -= 1

        '生成comboColRowSelect
        For i = 0 To j - 1
            comboColRowSelectItems.Add(quotientNums(i) & My.Resources.TadStrings.cboTextRow & factorNums(i) & My.Resources.TadStrings.cboTextCol)
        Next

        '获取列行数目相同的排法个数
        If factorNums(j) = quotientNums(j) Then
            '处理一共为平方数的情况（只选到一个sqrt(n)
            comboColRowSelectItems.Add(quotientNums(j) & My.Resources.TadStrings.cboTextRow & factorNums(j) & My.Resources.TadStrings.cboTextCol)
        Else
            'i=sqrt(n)-1
            comboColRowSelectItems.Add(quotientNums(j) & My.Resources.TadStrings.cboTextRow & factorNums(j) & My.Resources.TadStrings.cboTextCol)

            ' A non-square middle pair gets two entries, one per orientation, so the list holds
            ' 2*(j+1) items, or 2*(j+1)-1 for a square.
            comboColRowSelectItems.Add(factorNums(j) & My.Resources.TadStrings.cboTextRow & quotientNums(j) & My.Resources.TadStrings.cboTextCol)
        End If

        '继续生成comboColRowSelect
        If j > 0 Then
            ' For 12 the list ends as 12x1, 6x2, 4x3, 3x4, 2x6, 1x12 (rows x columns); for 4 it is
            ' 4x1, 2x2, 1x4; for 1 it is just 1x1.
            For i = j - 1 To 0 Step -1
                comboColRowSelectItems.Add(factorNums(i) & My.Resources.TadStrings.cboTextRow & quotientNums(i) & My.Resources.TadStrings.cboTextCol)
            Next
        End If
    End Sub

    ''' <summary>
    ''' init combos and checkboxes
    ''' </summary>
    Private Sub InitCombosAndChks()
        With comboColRowSelect.Items
            For Each sItem As String In Me.comboColRowSelectItems
                .Add(sItem)
            Next

            ' For a count never chosen before, the slot holds 0, which selects the single-column
            ' arrangement.
            comboColRowSelect.SelectedIndex = separateFigCapMru(0, numOfFigs4ShareCap - 1)
        End With
    End Sub

    ''' <summary>
    ''' arrange figs to table for multi-figs-1-caption,return the layouted table
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>call it while selection is just an simple single pos</remarks>
    Private Function LayoutTable4Figs() As Word.Table
        Dim i As Integer

        '选择的排列方式
        Dim comboColRowSelectIndex As Integer
        comboColRowSelectIndex = comboColRowSelect.SelectedIndex

        'col and row
        Dim r, c As Integer
        Dim lastColOfRows As Integer
        ' Indices 0 to this bound form the first half of the combo list, where position k maps
        ' straight to pair k.
        lastColOfRows = factorNums.GetUpperBound(0)

        'get which factorsNums for new Table
        If comboColRowSelectIndex < (lastColOfRows + 1) Then
            '从左选择的列数到行数
            c = factorNums(comboColRowSelectIndex)
            ' First half: the caption reads quotient rows by factor columns, so rows take the
            ' quotient.
            r = quotientNums(comboColRowSelectIndex)

            'insert a table with 1 row and comboColRowSelectIndex-cells
            LayoutTable4Figs = MainForm.wdObj.Selection.Tables.Add(MainForm.wdObj.Selection.Range, r, c, Word.WdDefaultTableBehavior.wdWord9TableBehavior, Word.WdAutoFitBehavior.wdAutoFitFixed)
        Else
            '从右选择的行数到列数
            If factorNums(lastColOfRows) = quotientNums(lastColOfRows) Then
                '处理一共为平方数的情况（只选到一个sqrt(n)
                i = 2 * (lastColOfRows + 1) - 1
            Else
                ' i is the total item count; mirrored position k maps to pair i-k-1 with rows and
                ' columns swapped, e.g. for 12, index 3 gives pair 2, so 3 rows by 4 columns.
                i = 2 * (lastColOfRows + 1)
            End If

            c = quotientNums(i - comboColRowSelectIndex - 1)
            r = factorNums(i - comboColRowSelectIndex - 1)
            LayoutTable4Figs = MainForm.wdObj.Selection.Tables.Add(MainForm.wdObj.Selection.Range, r, c, Word.WdDefaultTableBehavior.wdWord9TableBehavior, Word.WdAutoFitBehavior.wdAutoFitFixed)
        End If
        '清除线条
        ClearTableBorders(LayoutTable4Figs)
        With LayoutTable4Figs
            ' Zero padding and spacing keep the figures close together in their cells.
            .TopPadding = MainForm.wdObj.CentimetersToPoints(0.0)
            .BottomPadding = MainForm.wdObj.CentimetersToPoints(0.0)
            .LeftPadding = MainForm.wdObj.CentimetersToPoints(0.0)
            .RightPadding = MainForm.wdObj.CentimetersToPoints(0.0)

            '(这有时会失效)设置单元格边距、行距、分页、自动调整
            .Spacing = 0.0
            .AllowPageBreaks = True
            .AllowAutoFit = False
        End With

        Dim cell As Word.Cell
        Dim cellWidth As Single

        With LayoutTable4Figs.Range
            .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
            .Cells.VerticalAlignment = Word.WdCellVerticalAlignment.wdCellAlignVerticalCenter
            cell = .Cells(1)
            ' The table uses fixed column widths, so the first cell's width is applied to every
            ' figure.
            cellWidth = cell.Width
        End With

        ' Rows times columns equals the figure count, so each figure gets exactly one cell and the
        ' loop never passes the last cell.
        FillFigsIntoTable(MainForm.NumOfFigs4MultiFigCap, cell, cellWidth)
    End Function

    ''' <summary>
    ''' '将图片剪切至每一单元格
    ''' </summary>
    ''' <param name="numOfFigs4ShareCap">图片数目</param>
    ''' <param name="cell">第一个单元格</param>
    Private Sub FillFigsIntoTable(ByVal numOfFigs4ShareCap As Integer, ByRef cell As Word.Cell, ByVal cellWidth As Single)
        Dim iFig As Integer, iSelectFig As Word.InlineShape

        For iFig = 0 To numOfFigs4ShareCap - 1
            iSelectFig = MainForm.InlineShapes4MultiFigCap(iFig)

            ' With the aspect ratio locked, setting only the width also scales the height.
            iSelectFig.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            Dim maxFigWidth As Single
            maxFigWidth = cellWidth * 0.9
            ' A figure wider than 90% of the cell is shrunk to fit, e.g. a 200-point cell caps
            ' figures at 180 points; narrower figures keep their size.
            If iSelectFig.Width > maxFigWidth Then iSelectFig.Width = maxFigWidth

            iSelectFig.Range.Select()
            ' Cutting removes the figure from its original position, so the figures end up only in
            ' the table.
            MainForm.wdObj.Selection.Cut()
            cell.Range.Paste()
            ' cell is ByRef, so the caller's variable also moves on to the next cell.
            cell = cell.Next

            iSelectFig = Nothing
        Next
    End Sub

    ''' <summary>
    ''' clear borders for multi-figs-1-caption's table
    ''' </summary>
    ''' <remarks>call it while selection or new table is only for normal layout</remarks>
    Private Sub ClearTableBorders(ByRef tbl As Word.Table)
        ' Clears the outer, inside and diagonal borders so that only the figures show.
        With tbl
            .Borders(Word.WdBorderType.wdBorderTop).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderLeft).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderRight).LineStyle = Word.WdLineStyle.wdLineStyleNone

            .Borders(Word.WdBorderType.wdBorderHorizontal).LineStyle = Word.WdLineStyle.wdLineStyleNone

            .Borders(Word.WdBorderType.wdBorderVertical).LineStyle = Word.WdLineStyle.wdLineStyleNone

            .Borders(Word.WdBorderType.wdBorderVertical).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderDiagonalDown).LineStyle = Word.WdLineStyle.wdLineStyleNone
            .Borders(Word.WdBorderType.wdBorderDiagonalUp).LineStyle = Word.WdLineStyle.wdLineStyleNone
        End With
    End Sub

    ''' <summary>
    ''' arranges the figures by MultiFigCapForm's comboColRowSelect selected-index
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>when use tag backup option, instead,use stream</remarks>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Close runs FormClosing, which stores the MRU selection before the layout work begins.
        Me.Hide()
        Me.Close()

        Dim tblOfLayout As Word.Table
        Dim layoutError As Exception = Nothing
        With MainForm
            '显示进度对话框
            '在第二段loop里分两段计算进度条总和
            Dim ProgressBarTotalCount As Integer = 10

            ' The progress form's title and message follow the main form's language flag.
            If .enVersion = True Then
                .prgsForm = New ProgressForm("Multi figs layout with separate captions", "Layouting multi figs with separate captions ...", ProgressBarTotalCount, True)
            Else
                .prgsForm = New ProgressForm("多图排版-分别题注", "多图分别题注 排版中...", ProgressBarTotalCount, True)
            End If
            .prgsForm.TopMost = True
            .prgsForm.Show()


            With .wdObj
                Try
                    .ScreenUpdating = False
                    'layout figs and set cap
                    With .Selection
                        ' Collapses the selection, inserts a paragraph break and moves up onto the
                        ' new empty line, so the table goes into its own paragraph.
                        .MoveLeft(unit:=Word.WdUnits.wdCharacter, count:=1)
                        .TypeParagraph()
                        .MoveUp(unit:=Word.WdUnits.wdLine, count:=1)

                        tblOfLayout = Me.LayoutTable4Figs()

                        tblOfLayout.Select()
                    End With

                    ' With the new table selected, clicking the main form's figure-caption button
                    ' makes that handler act on it.
                    MainForm.btnFigCaption.PerformClick()
                Catch ex As Exception
                    layoutError = ex
                Finally
                    ' In Finally, so Word repaints again even if the layout throws. An exception
                    ' above is told to the user in place of the completion message.
                    .ScreenUpdating = True
                End Try
            End With


            ' The gathered figures have already been moved into the table, so the list is cleared
            ' before the next run.
            .InlineShapes4MultiFigCap = Nothing
            .prgsForm.Close()
            .DisposeFormAndEmptySpace(.prgsForm)
            .Activate() '使主窗体获得焦点，即使它在多级窗体的情况下也被拉到最前
            If layoutError Is Nothing Then
                MessageBox.Show(My.Resources.TadStrings.msgSeparateFigCapComplete & "", My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' An exception from the layout is shown here in place of the completion message.
                MessageBox.Show(layoutError.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            .ActivateWdObj(.wdObj)
        End With
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
