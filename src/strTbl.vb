''' <summary>
''' Holds the quick-caption tooltip text, which stays Nothing until InitStrings sets it.
''' </summary>
Module strTbl
    Public quickCapToolTip As String
    Public Sub InitStrings(ch As Boolean)
        ' True picks Chinese text, False picks English.
        If ch Then
            quickCapToolTip = "对选择的图片、表格或公式插入快速题注。"
            
        Else
            quickCapToolTip = "Inserts a quick caption for the selected picture, table or equation."
        End If
    End Sub
End Module
