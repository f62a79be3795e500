' Handlers and helpers on the main form that drive Word through the interop Selection. They gather
' selected inline pictures into form-level fields and open a captioning dialog, mark the selection
' with a hidden bookmark, insert and refresh tables of contents, keep the navigation selection and
' menu captions in step, and type reference templates built from MACROBUTTON placeholder fields.
' LockRange stores a bookmark name in curBmLockRange, and InsertTOC later reads it to limit the
' table to that range. Every reference template method relies on InsertMacroButton leaving the
' insertion point after the new field, so the punctuation typed next lands in order.
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class MainForm
    Inherits Form

    '多个图形题注

#Region "Update1:排版"
#Region "0"

#Region "版面"
    ''' <summary>
    ''' Passes the clicked menu item, as sender, and the MakeSameScale mode to MakeSameDimension4,
    ''' which does the work.
    ''' </summary>
    Private Sub tsmiMakeSameScale_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiMakeSameScale.Click
        MakeSameDimension4(sender, MakeSameDimension.MakeSameScale)
    End Sub

#Region "多个图形添加题注"
    '共用图片题注
    Private Sub tsmiShareFigCap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiShareFigCap.Click
        ' Menu bookkeeping runs first: the clicked item is marked and added to the recent and
        ' frequent lists before any Word work starts, so those lists update even when the
        ' selection is then rejected.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        ' The message filter is registered before the first call into Word and revoked as the last
        ' step, so the COM calls in between run under it.
        OleMessageFilter.Register()

        ' A popped-up drawer is put back to its earlier state and the flag is cleared, so a later
        ' handler does not restore it a second time.
        If isDrawerPopUp Then
            RestoreOriDrawerStatus()
            isDrawerPopUp = False
        End If

        Dim i As Integer
        Dim wdSeltn As Word.Selection = wdObj.Selection

        ' The count and the array are form-level fields, filled here before the dialog opens. Word
        ' collections are 1-based, hence the i + 1 index: with 3 pictures selected, array slots 0
        ' to 2 take InlineShapes(1) to InlineShapes(3).
        NumOfFigs4MultiFigCap = wdSeltn.InlineShapes.Count
        ' With no picture selected, ReDim to -1 gives an empty array and the loop body never runs;
        ' the range check below then shows the prompt.
        ReDim InlineShapes4MultiFigCap(NumOfFigs4MultiFigCap - 1)
        For i = 0 To NumOfFigs4MultiFigCap - 1
            InlineShapes4MultiFigCap(i) = wdSeltn.InlineShapes(i + 1)
        Next

        ' Only 2 to 30 pictures open the dialog; a selection of 1 picture, or of 31 or more, gets
        ' the same prompt as a selection of none.
        If NumOfFigs4MultiFigCap > 1 AndAlso NumOfFigs4MultiFigCap < 31 Then
            ' The dialog is modal and kept on top; DisposeFormAndEmptySpace runs only after
            ' ShowDialog returns.
            shareFigCapForm = New ShareFigCapForm()
            shareFigCapForm.TopMost = True
            shareFigCapForm.ShowDialog()
            DisposeFormAndEmptySpace(shareFigCapForm)
        Else
            ShowMsgSelectMoreThanOneInlinePic()
        End If

        '释放资源
        wdSeltn = Nothing
        ' Revoking the filter happens on both branches, after the dialog has closed or the prompt
        ' has been shown.
        OleMessageFilter.Revoke()
    End Sub

    '独立图片题注
    Private Sub tsmiSeparateFigCap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiSeparateFigCap.Click
        ' Takes the same steps as the shared-caption handler and differs only in the dialog it
        ' opens, so any change to the selection rules must be made in both handlers.
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()

        If isDrawerPopUp Then
            RestoreOriDrawerStatus()
            isDrawerPopUp = False
        End If

        Dim i As Integer
        Dim wdSeltn As Word.Selection = wdObj.Selection

        ' Refills the same form-level count and array that the shared-caption handler uses,
        ' replacing whatever an earlier run left there.
        NumOfFigs4MultiFigCap = wdSeltn.InlineShapes.Count
        ReDim InlineShapes4MultiFigCap(NumOfFigs4MultiFigCap - 1)
        For i = 0 To NumOfFigs4MultiFigCap - 1
            InlineShapes4MultiFigCap(i) = wdSeltn.InlineShapes(i + 1)
        Next

        ' Uses the same 2 to 30 picture range as the shared-caption handler.
        If NumOfFigs4MultiFigCap > 1 AndAlso NumOfFigs4MultiFigCap < 31 Then
            separateFigCapForm = New SeparateFigCapForm()
            separateFigCapForm.TopMost = True
            separateFigCapForm.ShowDialog()
            DisposeFormAndEmptySpace(separateFigCapForm)
        Else
            ShowMsgSelectMoreThanOneInlinePic()
        End If

        '释放资源
        wdSeltn = Nothing
        OleMessageFilter.Revoke()
    End Sub
#End Region

#End Region

#End Region
#End Region
#Region "Update2:论文模板"
#Region "0论文模板"
    ''' <summary>
    ''' Marks the current selection with a new bookmark and records its name in curBmLockRange,
    ''' which InsertTOC reads to limit a table of contents to that range.
    ''' </summary>
    Private Sub LockRange()
        ' The serial is computed before the empty-selection check, so it is taken even on the path
        ' that returns early.
        Dim bmSerialNum As ULong = GetBmSerialNum() '获取独一无二的书签编号
        Dim wdSeltn = wdObj.Selection

        ' A collapsed selection (Start equal to End) is refused with a warning; the early return
        ' leaves curBmLockRange holding its earlier value.
        If wdSeltn.Start = wdSeltn.End Then  '未选择文本
            MessageBox.Show(My.Resources.TadStrings.msgLockRangeFailed,
                            My.Resources.TadStrings.msgException,
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Word hides bookmarks whose names begin with an underscore unless hidden bookmarks are
        ' shown. The serial makes this name differ from names made in other tenths of a second.
        curBmLockRange = "_TadCon" & bmSerialNum '产生一个独一无二的书签名

        ' The bookmark goes on the active document of the selection's application and covers
        ' exactly the selected range.
        wdSeltn.Application.ActiveDocument.Bookmarks.Add(curBmLockRange, wdSeltn.Range)

        '释放资源
        wdSeltn = Nothing
    End Sub

    ''' <summary>
    ''' Returns the time elapsed since a fixed UTC starting point, counted in tenths of a second.
    ''' </summary>
    Private Function GetBmSerialNum() As ULong
        Dim today As Date = Date.UtcNow '世界标准时间
        Dim defaultDate As Date = #08/30/2011# '从2011年8月30日0点0分0秒开始计时

        ' Subtracting two Dates gives a TimeSpan, and dividing its milliseconds by 100 gives
        ' tenths. For 12,345.6 seconds elapsed, TotalMilliseconds is 12,345,600 and the result is
        ' 123,456. The Double is converted to ULong on return, which rounds any fraction to a
        ' whole number.
        Return (today - defaultDate).TotalMilliseconds / 100
    End Function
#Region "顶级操作"
#End Region

#End Region
#Region "6章节导航选择框"
    '章节导航下拉菜单项：著录格式
    Private Sub UpdateTextTsmiRefFormat()
        ' IIf returns Object, and & turns it into text. Both branches read the same
        ' RefFormatSimplified flag, so the caption matches whichever language enVersion selects.
        If enVersion Then
            tsmiRefFormat.Text = "Reference format: " & IIf(RefFormatSimplified, "simplified", "detailed")
        Else
            tsmiRefFormat.Text = "著录格式：" & IIf(RefFormatSimplified, "简化", "详细")
        End If
    End Sub

    '章节导航下拉菜单项：导航选择
    Private Sub UpdateTextTsmiNavSelect()
        ' Built the same way as the reference-format caption, from NavSelectOn and enVersion.
        If enVersion Then
            tsmiNavSelect.Text = "Nav select: " & IIf(NavSelectOn, "on", "off")
        Else
            tsmiNavSelect.Text = "导航选择：" & IIf(NavSelectOn, "开", "关")
        End If
    End Sub

    '当用户编辑段落后，选择导航处的标题
    Private Sub SelectRng4mNav()
        ' Selects the span of headings touched between prevRng and the current selection. The wait
        ' cursor set here is reset on every exit path: by hand on the two early returns, and in
        ' Finally once the Try block is entered.
        wdObj.System.Cursor = Word.WdCursorType.wdCursorWait

        Dim rng4mNav As Word.Range
        ' The Start and End of prevRng are copied on entry, so the comparisons below use the
        ' values it had when the method began.
        Dim prevRngStart As Integer = prevRng.Start
        Dim prevRngEnd As Integer = prevRng.End
        Dim curRngStart As Integer
        Dim curRngEnd As Integer

        With wdObj.Selection
            curRngStart = .Start
            curRngEnd = .End

            ' When prevRng and the selection begin in the same paragraph, the selection is left
            ' unchanged and only the cursor is restored.
            If prevRng.Paragraphs(1).Range.Start = .Paragraphs(1).Range.Start Then
                wdObj.System.Cursor = Word.WdCursorType.wdCursorNormal
                Exit Sub
            End If
        End With

        ' A selection that shares either edge with prevRng is also left alone, for example one
        ' that was only extended or shrunk from one side.
        If prevRngStart = curRngStart OrElse prevRngEnd = curRngEnd Then
            wdObj.System.Cursor = Word.WdCursorType.wdCursorNormal
            Exit Sub
        End If

        Try
            Dim rng4mNav_Start As Integer
            Dim rng4mNav_End As Integer
            ' Forward move, where the current start lies past the previous start: the span runs
            ' from the previous start to the end of the range returned by GetCurChapSecRng.
            ' Example: a previous start of 100 and a current start of 500 select Range(100, end of
            ' that range).
            If curRngStart > prevRngStart Then   '如果光标向前移动,需要扩大选择范围以包含所有受影响的标题
                rng4mNav_Start = prevRngStart
                rng4mNav = GetCurChapSecRng()
                rng4mNav_End = rng4mNav.End
            Else            '光标向后面移动,需要扩大选择范围以包含所有受影响的标题
                ' Backward move: the span runs from the current start to the end of the chapter or
                ' section range that GetChapSecRng4mRng returns for prevRng.
                rng4mNav_Start = curRngStart
                rng4mNav = GetChapSecRng4mRng(prevRng)
                rng4mNav_End = rng4mNav.End
            End If
            ' If either helper or the Range call throws, Catch returns without selecting anything,
            ' and Finally still restores the normal cursor.
            wdObj.ActiveDocument.Range(rng4mNav_Start, rng4mNav_End).Select()

        Catch ex As Exception
            Exit Sub
        Finally
            wdObj.System.Cursor = Word.WdCursorType.wdCursorNormal
        End Try
    End Sub
#End Region
#Region "10目录"

#Region "插入目录"
    '插入目录
    Private Sub InsertTOC()
        ' An empty curBmLockRange means no range has been locked, so the table covers the whole
        ' document; otherwise the stored bookmark name limits it.
        If curBmLockRange = "" Then
            InsertTOC4All()
        Else
            InsertTOC4Rng(curBmLockRange)
        End If
        ' Every table of contents in the active document is updated afterwards, not only the one
        ' just inserted.
        UpdateToc()

    End Sub

    '在书签区域插入目录
    Private Sub InsertTOC4Rng(ByVal rngBmName As Object)
        With wdObj.Selection
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty,
                        "TOC \o ""1-3"" \h \u \b " & rngBmName, True)
        End With
    End Sub

    '在所有范围内插入目录
    Private Sub InsertTOC4All()
        ' Uses the same switches as the bookmark variant but without \b, so headings from the
        ' whole document are listed in a table placed at the selection.
        With wdObj.Selection
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty,
                        "TOC \o ""1-3"" \h \u", True)
        End With
    End Sub

    Private Sub UpdateToc()
        With wdObj.ActiveDocument
            Dim tcObj As Word.TableOfContents
            ' Update rebuilds each table in place from the current headings and page numbers.
            For Each tcObj In .TablesOfContents
                tcObj.Update()
            Next
        End With
    End Sub
#End Region

#End Region
#Region "13参考文献"

#Region "插入参考文献"


#Region "著录格式"
    ''' <summary>
    ''' Tells whether the selection starts with a placeholder whose code ends in the label "文献载体标识",
    ''' as InsertMacroButton writes it, for example "MACROBUTTON NoMacro 文献载体标识".
    ''' </summary>
    Private Function IsMTLfieldSelected() As Boolean
        Dim mtlCode As String
        If enVersion Then
            mtlCode = "文献载体标识" 'InsertMacroButton types the Chinese label in either version
        Else
            mtlCode = "文献载体标识"
        End If

        Try
            Dim firstFld As Word.Field
            ' Only Fields(1) is checked, so a selection whose first field is a different
            ' placeholder returns False even if this one follows it. Any error, such as a
            ' selection with no field at all, is swallowed by the empty Catch and ends in False.
            firstFld = wdObj.Selection.Range.Fields(1) '只有第一个域需要下面的判断
            ' Of the template methods here, only the detailed ones and
            ' InsertRefFormatElectronicResource type a field with this label.
            If firstFld.Code.Text.EndsWith(mtlCode) Then
                Return True '选择的是文献载体标识
            End If
            firstFld = Nothing
        Catch ex As Exception

        End Try

        Return False
    End Function

    ''' <summary>
    ''' Runs the same test as IsMTLfieldSelected but for the label "文献类型标识", which every template
    ''' method types, detailed or simplified.
    ''' </summary>
    Private Function IsRTLfieldSelected() As Boolean
        Dim rtlCode As String
        If enVersion Then
            rtlCode = "文献类型标识" 'InsertMacroButton types the Chinese label in either version
        Else
            rtlCode = "文献类型标识"
        End If

        Try
            Dim firstFld As Word.Field
            firstFld = wdObj.Selection.Range.Fields(1) '只有第一个域需要下面的判断
            If firstFld.Code.Text.EndsWith(rtlCode) Then
                Return True '选择的是文献类型标识
            End If
            firstFld = Nothing
        Catch ex As Exception

        End Try

        Return False
    End Function
#Region "参考文献"
#Region "其他文献->详细"
    ''' <summary>
    ''' Types one detailed reference at the selection. Each label becomes a placeholder field, and
    ''' the punctuation between labels is typed as plain text, so the order of the calls is the
    ''' printed order of the reference.
    ''' </summary>
    Private Sub InsertRefFormatOtherRefDetail()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            ' Punctuation is typed only after InsertMacroButton has moved to the line end, so it
            ' follows the field instead of landing inside it.
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:="[")
            '文献类型标识/文献载体标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            InsertMacroButton("文献载体标识")
            ' "]." closes the bracket opened before the type label; the type and carrier labels
            ' share that bracket, separated by "/".
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:="(")
            '更新日期
            InsertMacroButton("更新日期")
            .TypeText(text:=")[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
    ''' <summary>
    ''' Simplified form of the same reference: only the bracketed type label remains, with no
    ''' carrier label, dates, access path or identifier.
    ''' </summary>
    Private Sub InsertRefFormatOtherRef()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "电子资源->详细"
    ''' <summary>
    ''' Has the same field and punctuation sequence as InsertRefFormatOtherRefDetail; the two are
    ''' separate code, so editing one does not change the other.
    ''' </summary>
    Private Sub InsertRefFormatElectronicResourceDetail()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:="[")
            '文献类型标识/文献载体标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:="(")
            '更新日期
            InsertMacroButton("更新日期")
            .TypeText(text:=")[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
    ''' <summary>
    ''' Unlike the other simplified methods, this one keeps the carrier label, the update and cited
    ''' dates, the access path and the identifier, so IsMTLfieldSelected can be true for its output.
    ''' </summary>
    Private Sub InsertRefFormatElectronicResource()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            ' "].(" closes the label bracket and opens the update-date parentheses in a single
            ' typed string.
            .TypeText(text:="].(")
            '更新日期
            InsertMacroButton("更新日期")
            .TypeText(text:=")[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "报纸中析出的文献->详细"
    ''' <summary>
    ''' The article's own fields come first, then the host newspaper's title and date, with the
    ''' edition field (版次) in parentheses before the cited-date bracket.
    ''' </summary>
    Private Sub InsertRefFormatNewspaperSubDetail()
        With wdObj.Selection
            '析出文献主要责任者
            InsertMacroButton("析出文献主要责任者")
            .TypeText(text:=".")
            '析出文献题名
            InsertMacroButton("析出文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '报纸题名
            InsertMacroButton("报纸题名")
            .TypeText(text:=",")
            '出版日期
            InsertMacroButton("出版日期")
            .TypeText(text:="(")
            '版次
            InsertMacroButton("版次")
            .TypeText(text:=")[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
    ''' <summary>
    ''' Here the edition parentheses close with ")." where the detailed form closes with ")[" to
    ''' open the cited-date bracket.
    ''' </summary>
    Private Sub InsertRefFormatNewspaperSub()
        With wdObj.Selection
            '析出文献主要责任者
            InsertMacroButton("析出文献主要责任者")
            .TypeText(text:=".")
            '析出文献题名
            InsertMacroButton("析出文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
            '报纸题名
            InsertMacroButton("报纸题名")
            .TypeText(text:=",")
            '出版日期
            InsertMacroButton("出版日期")
            .TypeText(text:="(")
            '版次
            InsertMacroButton("版次")
            .TypeText(text:=").")
        End With
    End Sub
#End Region
#Region "期刊中析出的文献->详细"
    ''' <summary>
    ''' Year, volume (卷) and issue (期) are separate fields; the issue is wrapped in "(" and "):", so
    ''' the page field follows the colon.
    ''' </summary>
    Private Sub InsertRefFormatJournalSubDetail()
        With wdObj.Selection
            '析出文献主要责任者
            InsertMacroButton("析出文献主要责任者")
            .TypeText(text:=".")
            '析出文献题名
            InsertMacroButton("析出文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '期刊题名
            InsertMacroButton("期刊题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:=",")
            '年
            InsertMacroButton("年")
            .TypeText(text:=",")
            '卷
            InsertMacroButton("卷")
            .TypeText(text:="(")
            '期
            InsertMacroButton("期")
            .TypeText(text:="):")
            '析出文献页码
            InsertMacroButton("析出文献页码")
            .TypeText(text:="[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
    ''' <summary>
    ''' The simplified journal form drops the other-title field after the journal title, so the
    ''' journal title is followed by "," instead of ":".
    ''' </summary>
    Private Sub InsertRefFormatJournalSub()
        With wdObj.Selection
            '析出文献主要责任者
            InsertMacroButton("析出文献主要责任者")
            .TypeText(text:=".")
            '析出文献题名
            InsertMacroButton("析出文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
            '期刊题名
            InsertMacroButton("期刊题名")
            .TypeText(text:=",")
            '年
            InsertMacroButton("年")
            .TypeText(text:=",")
            '卷
            InsertMacroButton("卷")
            .TypeText(text:="(")
            '期
            InsertMacroButton("期")
            .TypeText(text:="):")
            '析出文献页码
            InsertMacroButton("析出文献页码")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "专著中析出的文献->详细"
    ''' <summary>
    ''' "//" separates the part's own fields from those of the host monograph, which then gets its
    ''' own author, title, edition and publication fields.
    ''' </summary>
    Private Sub InsertRefFormatMonographSubDetail()
        With wdObj.Selection
            '析出文献主要责任者
            InsertMacroButton("析出文献主要责任者")
            .TypeText(text:=".")
            '析出文献题名
            InsertMacroButton("析出文献题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '析出文献其他责任者
            InsertMacroButton("析出文献其他责任者")
            .TypeText(text:="//")
            '专著主要责任者
            InsertMacroButton("专著主要责任者")
            .TypeText(text:=".")
            '专著题名
            InsertMacroButton("专著题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:=".")
            '版本项
            InsertMacroButton("版本项")
            .TypeText(text:=".")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '析出文献页码
            InsertMacroButton("析出文献页码")
            .TypeText(text:="[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
    ''' <summary>
    ''' Here "]//" closes the type bracket and starts the host part in one string, because no
    ''' carrier label or other-responsibility field comes between them.
    ''' </summary>
    Private Sub InsertRefFormatMonographSub()
        With wdObj.Selection
            '析出文献主要责任者
            InsertMacroButton("析出文献主要责任者")
            .TypeText(text:=".")
            '析出文献题名
            InsertMacroButton("析出文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="]//")
            '专著主要责任者
            InsertMacroButton("专著主要责任者")
            .TypeText(text:=".")
            '专著题名
            InsertMacroButton("专著题名")
            .TypeText(text:=".")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '析出文献页码
            InsertMacroButton("析出文献页码")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "标准->详细"
#Region "标准"
    ''' <summary>
    ''' Standards begin with the responsible body and the standard name, and place the standard
    ''' number just before the bracketed labels.
    ''' </summary>
    Private Sub InsertRefFormatStandardDetail()
        With wdObj.Selection
            '主要责任单位
            InsertMacroButton("主要责任单位")
            .TypeText(text:=".")
            '标准名称
            InsertMacroButton("标准名称")
            .TypeText(text:=":")
            '其他信息
            InsertMacroButton("其他信息")
            .TypeText(text:=":")
            '标准编号
            InsertMacroButton("标准编号")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:="[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
    ''' <summary>
    ''' The simplified standard begins at the name field and has no responsible-body, publisher or
    ''' date fields.
    ''' </summary>
    Private Sub InsertRefFormatStandard()
        With wdObj.Selection
            '标准名称
            InsertMacroButton("标准名称")
            .TypeText(text:=":")
            '标准编号
            InsertMacroButton("标准编号")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
        End With
    End Sub

#End Region
#Region "专利->详细"
#Region "专利"
    ''' <summary>
    ''' Patents place the owner, title, country and number before the labels, and the publication
    ''' date (公开日期) after them.
    ''' </summary>
    Private Sub InsertRefFormatPatentDetail()
        With wdObj.Selection
            '专利所有者
            InsertMacroButton("专利所有者")
            .TypeText(text:=".")
            '专利题名
            InsertMacroButton("专利题名")
            .TypeText(text:=":")
            '专利国别
            InsertMacroButton("专利国别")
            .TypeText(text:=",")
            '专利号
            InsertMacroButton("专利号")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '公开日期
            InsertMacroButton("公开日期")
            .TypeText(text:="[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
    ''' <summary>
    ''' Keeps the publication date but ends with "." after it instead of a cited-date bracket.
    ''' </summary>
    Private Sub InsertRefFormatPatent()
        With wdObj.Selection
            '专利所有者
            InsertMacroButton("专利所有者")
            .TypeText(text:=".")
            '专利题名
            InsertMacroButton("专利题名")
            .TypeText(text:=":")
            '专利国别
            InsertMacroButton("专利国别")
            .TypeText(text:=",")
            '专利号
            InsertMacroButton("专利号")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
            '公开日期
            InsertMacroButton("公开日期")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "学位论文->详细"
#Region "学位论文"
    ''' <summary>
    ''' Same sequence as InsertRefFormatOtherRefDetail and InsertRefFormatReportDetail.
    ''' </summary>
    Private Sub InsertRefFormatDissertationDetail()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:="(")
            '更新日期
            InsertMacroButton("更新日期")
            .TypeText(text:=")[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
    ''' <summary>
    ''' The simplified dissertation, report and monograph forms all end with ":", then the cited
    ''' page field, then a final ".".
    ''' </summary>
    Private Sub InsertRefFormatDissertation()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "报告->详细"
#Region "报告"
    Private Sub InsertRefFormatReportDetail()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:="(")
            '更新日期
            InsertMacroButton("更新日期")
            .TypeText(text:=")[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
    Private Sub InsertRefFormatReport()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "论文集->详细"
#Region "论文集"
    ''' <summary>
    ''' Collections add an other-responsibility field and an edition field after the labels and have
    ''' no cited page field, so the year is followed directly by the "[" of the cited date.
    ''' </summary>
    Private Sub InsertRefFormatPaperCollectionDetail()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '其他责任者
            InsertMacroButton("其他责任者")
            .TypeText(text:=".")
            '版本项
            InsertMacroButton("版本项")
            .TypeText(text:=".")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:="[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
    ''' <summary>
    ''' Ends at the year with "." and has no page field.
    ''' </summary>
    Private Sub InsertRefFormatPaperCollection()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "专著->详细"
#Region "专著"
    ''' <summary>
    ''' Same as the collection form, except that the year is followed by ":" and the cited page
    ''' field before the "[" of the cited date.
    ''' </summary>
    Private Sub InsertRefFormatMonographDetail()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:=":")
            '其他题名信息
            InsertMacroButton("其他题名信息")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="/")
            '文献载体标识
            InsertMacroButton("文献载体标识")
            .TypeText(text:="].")
            '其他责任者
            InsertMacroButton("其他责任者")
            .TypeText(text:=".")
            '版本项
            InsertMacroButton("版本项")
            .TypeText(text:=".")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:="[")
            '引用日期
            InsertMacroButton("引用日期")
            .TypeText(text:="].")
            '获取和访问路径
            InsertMacroButton("获取和访问路径")
            .TypeText(text:=".")
            '数字对象唯一标识符
            InsertMacroButton("数字对象唯一标识符")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
    Private Sub InsertRefFormatMonograph()
        With wdObj.Selection
            '主要责任者
            InsertMacroButton("主要责任者")
            .TypeText(text:=".")
            '文献题名
            InsertMacroButton("文献题名")
            .TypeText(text:="[")
            '文献类型标识
            InsertMacroButton("文献类型标识")
            .TypeText(text:="].")
            '出版地
            InsertMacroButton("出版地")
            .TypeText(text:=":")
            '出版者
            InsertMacroButton("出版者")
            .TypeText(text:=",")
            '出版年
            InsertMacroButton("出版年")
            .TypeText(text:=":")
            '引文页码
            InsertMacroButton("引文页码")
            .TypeText(text:=".")
        End With
    End Sub
#End Region
#Region "工具函数"
    ''' <summary>
    ''' Writes one MACROBUTTON placeholder at the selection. The field code is MACROBUTTON, then the
    ''' macro name NoMacro, then the label; Word shows the label as the field's result.
    ''' </summary>
    Private Sub InsertMacroButton(text As String)
        With wdObj.Selection
            ' An empty field with PreserveFormatting False is added first. Delete then removes one
            ' character at the selection before the code is typed, which keeps the order that the
            ' note below depends on.
            .Fields.Add(.Range, Word.WdFieldType.wdFieldEmpty, , False)
            .Delete(Word.WdUnits.wdCharacter, 1)
            .TypeText("MACROBUTTON NoMacro " & text) '插入一个宏按钮域，必须先插入一个域再填充字段代码，因为用.Range.Fields.Add()总是添加一个空格
            ' Updating the fields turns the typed code into its displayed label.
            .Fields.Update()
            ' EndKey with no arguments moves to the end of the current line. That puts the
            ' insertion point after the field only when the reference being built is the last text
            ' on its line, and the callers' punctuation is typed there.
            .EndKey()
        End With
    End Sub

#End Region

#End Region
#End Region
#End Region
#End Region
#Region "14附录下的定义样式中获取插入的编号"
    ''' <summary>
    ''' Returns the template's right modifier for chapter numbers only when it is "章" with optional
    ''' whitespace around it; any other text falls back to plain "章". Example: " 章 " is returned
    ''' with its spaces, while "节" or an empty string gives "章".
    ''' </summary>
    Private Function GetRightModi4ChapNum() As String
        Dim rightModiRE As New System.Text.RegularExpressions.Regex("^\s*章\s*$")
        ' The setting comes from the heading-1 style of the template selected by
        ' CurTemplateSetupID.
        Dim rightModi As String = ThesisTemplateSetups(CurTemplateSetupID).heading1Style.rightModi

        If rightModiRE.IsMatch(rightModi) Then
            Return rightModi
        End If

        Return "章"
    End Function

    ''' <summary>
    ''' Runs the same check on the left modifier against "第": "第 " is returned as it is, and
    ''' anything else gives "第".
    ''' </summary>
    Private Function GetLeftModi4ChapNum() As String
        Dim leftModiRE As New System.Text.RegularExpressions.Regex("^\s*第\s*$")
        Dim leftModi As String = ThesisTemplateSetups(CurTemplateSetupID).heading1Style.leftModi

        If leftModiRE.IsMatch(leftModi) Then
            Return leftModi
        End If

        Return "第"
    End Function
#End Region
#End Region
#Region "Update3:Word插件"
#End Region

End Class
