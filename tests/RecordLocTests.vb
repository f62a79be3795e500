Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Checks the location button: a place is recorded, text is typed above it, and pressing the button
''' again selects the same text at its shifted position.
''' </summary>
Public Class RecordLocTests
    ''' <summary>Record a place, type text above it, return: the selection is the recorded text again, moved.</summary>
    <Fact>
    Public Sub ReturnSelectsRecordedPlaceAfterTextInsertedAbove()
        Dim f = Ui.Main
        Dim got = Ui.Run(Function()
                             Dim doc As Word.Document = f.wdObj.Documents.Add()
                             Dim sel As Word.Selection = f.wdObj.Selection
                             sel.TypeText("第一段") : sel.TypeParagraph()
                             sel.TypeText("第二段文字") : sel.TypeParagraph()
                             sel.TypeText("第三段")
                             ' In 第一段¶第二段文字¶第三段, positions 6 to 8 hold 段文. Typing the three
                             ' characters 插入的 at the start moves them to 9 to 11, which is what
                             ' the assertion expects.
                             doc.Range(6, 8).Select()
                             f.btnRecordLoc.PerformClick()
                             ' The label is read between the two presses, so it holds the return
                             ' text; the second press puts back the record text.
                             Dim label As String = f.btnRecordLoc.Text
                             sel.HomeKey(Word.WdUnits.wdStory)
                             sel.TypeText("插入的")
                             f.btnRecordLoc.PerformClick()
                             sel = f.wdObj.Selection
                             Return {label, f.btnRecordLoc.Text, sel.Start & "-" & sel.End, sel.Text}
                         End Function)
        Assert.Equal({ThesesAssistDrawer_Word.My.Resources.TadStrings.btnTextReturnLoc, ThesesAssistDrawer_Word.My.Resources.TadStrings.btnTextRecordLoc, "9-11", "段文"}, got)
    End Sub
End Class
