Option Strict On
Option Explicit On

Namespace My.Resources

    'Strongly typed access to TadStrings.resx (embedded as ThesesAssistDrawer_Word.TadStrings.resources).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module TadStrings

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ThesesAssistDrawer_Word.TadStrings", GetType(TadStrings).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property btnTextEditRefs() As String
            Get
                Return ResourceManager.GetString("btnTextEditRefs")
            End Get
        End Property

        Friend ReadOnly Property btnTextEditRefs2() As String
            Get
                Return ResourceManager.GetString("btnTextEditRefs2")
            End Get
        End Property

        Friend ReadOnly Property btnTextEndNote() As String
            Get
                Return ResourceManager.GetString("btnTextEndNote")
            End Get
        End Property

        Friend ReadOnly Property btnTextEndNote2() As String
            Get
                Return ResourceManager.GetString("btnTextEndNote2")
            End Get
        End Property

        Friend ReadOnly Property btnTextRecordCR() As String
            Get
                Return ResourceManager.GetString("btnTextRecordCR")
            End Get
        End Property

        Friend ReadOnly Property btnTextRecordCR2() As String
            Get
                Return ResourceManager.GetString("btnTextRecordCR2")
            End Get
        End Property

        Friend ReadOnly Property btnTextRecordLoc() As String
            Get
                Return ResourceManager.GetString("btnTextRecordLoc")
            End Get
        End Property

        Friend ReadOnly Property btnTextRecordLoc2() As String
            Get
                Return ResourceManager.GetString("btnTextRecordLoc2")
            End Get
        End Property

        Friend ReadOnly Property btnTextRestore() As String
            Get
                Return ResourceManager.GetString("btnTextRestore")
            End Get
        End Property

        Friend ReadOnly Property btnTextRestore2() As String
            Get
                Return ResourceManager.GetString("btnTextRestore2")
            End Get
        End Property

        Friend ReadOnly Property btnTextReturnLoc() As String
            Get
                Return ResourceManager.GetString("btnTextReturnLoc")
            End Get
        End Property

        Friend ReadOnly Property btnTextReturnLoc2() As String
            Get
                Return ResourceManager.GetString("btnTextReturnLoc2")
            End Get
        End Property

        Friend ReadOnly Property btnTextSelInsCR() As String
            Get
                Return ResourceManager.GetString("btnTextSelInsCR")
            End Get
        End Property

        Friend ReadOnly Property btnTextSelInsCR2() As String
            Get
                Return ResourceManager.GetString("btnTextSelInsCR2")
            End Get
        End Property

        Friend ReadOnly Property cboTextCol() As String
            Get
                Return ResourceManager.GetString("cboTextCol")
            End Get
        End Property

        Friend ReadOnly Property cboTextRow() As String
            Get
                Return ResourceManager.GetString("cboTextRow")
            End Get
        End Property

        Friend ReadOnly Property lblTextInlineFigures() As String
            Get
                Return ResourceManager.GetString("lblTextInlineFigures")
            End Get
        End Property

        Friend ReadOnly Property lblTextYouAlreadySelected() As String
            Get
                Return ResourceManager.GetString("lblTextYouAlreadySelected")
            End Get
        End Property

        Friend ReadOnly Property mruLblEqu1() As String
            Get
                Return ResourceManager.GetString("mruLblEqu1")
            End Get
        End Property

        Friend ReadOnly Property mruLblFig1() As String
            Get
                Return ResourceManager.GetString("mruLblFig1")
            End Get
        End Property

        Friend ReadOnly Property mruLblFig2() As String
            Get
                Return ResourceManager.GetString("mruLblFig2")
            End Get
        End Property

        Friend ReadOnly Property mruLblTab1() As String
            Get
                Return ResourceManager.GetString("mruLblTab1")
            End Get
        End Property

        Friend ReadOnly Property mruLblTab2() As String
            Get
                Return ResourceManager.GetString("mruLblTab2")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkChargedException() As String
            Get
                Return ResourceManager.GetString("msg4ChkChargedException")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4PurchException() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchException")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4PurchFailEndTime() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailEndTime")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4PurchFailEndTime2() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailEndTime2")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4PurchFailNormal() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailNormal")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4PurchFailOnlineCnt() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailOnlineCnt")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4PurchFailOnlineCnt2() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailOnlineCnt2")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4PurchFailWordTWpsF() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailWordTWpsF")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4TrialException() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4TrialException")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4TrialFailEndTime() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4TrialFailEndTime")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4TrialFailOnlineCnt() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4TrialFailOnlineCnt")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkData4TrialFailSN() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4TrialFailSN")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkSnAlreadyActivated() As String
            Get
                Return ResourceManager.GetString("msg4ChkSnAlreadyActivated")
            End Get
        End Property

        Friend ReadOnly Property msg4ChkSnException() As String
            Get
                Return ResourceManager.GetString("msg4ChkSnException")
            End Get
        End Property

        Friend ReadOnly Property msg4PieryDectected() As String
            Get
                Return ResourceManager.GetString("msg4PieryDectected")
            End Get
        End Property

        Friend ReadOnly Property msgAddEndNoteInWrongPlace() As String
            Get
                Return ResourceManager.GetString("msgAddEndNoteInWrongPlace")
            End Get
        End Property

        Friend ReadOnly Property msgAddFootNoteInWrongPlace() As String
            Get
                Return ResourceManager.GetString("msgAddFootNoteInWrongPlace")
            End Get
        End Property

        Friend ReadOnly Property msgConfirm() As String
            Get
                Return ResourceManager.GetString("msgConfirm")
            End Get
        End Property

        Friend ReadOnly Property msgConfirmInsertPageLandscape() As String
            Get
                Return ResourceManager.GetString("msgConfirmInsertPageLandscape")
            End Get
        End Property

        Friend ReadOnly Property msgConfirmInsertPagePortrait() As String
            Get
                Return ResourceManager.GetString("msgConfirmInsertPagePortrait")
            End Get
        End Property

        Friend ReadOnly Property msgCountNeedsCharging() As String
            Get
                Return ResourceManager.GetString("msgCountNeedsCharging")
            End Get
        End Property

        Friend ReadOnly Property msgDrawerNotWorkProperly() As String
            Get
                Return ResourceManager.GetString("msgDrawerNotWorkProperly")
            End Get
        End Property

        Friend ReadOnly Property msgException() As String
            Get
                Return ResourceManager.GetString("msgException")
            End Get
        End Property

        Friend ReadOnly Property msgFieldsLock() As String
            Get
                Return ResourceManager.GetString("msgFieldsLock")
            End Get
        End Property

        Friend ReadOnly Property msgFieldsUnlock() As String
            Get
                Return ResourceManager.GetString("msgFieldsUnlock")
            End Get
        End Property

        Friend ReadOnly Property msgFunctionActiveAfterRegistered() As String
            Get
                Return ResourceManager.GetString("msgFunctionActiveAfterRegistered")
            End Get
        End Property

        Friend ReadOnly Property msgInfo() As String
            Get
                Return ResourceManager.GetString("msgInfo")
            End Get
        End Property

        Friend ReadOnly Property msgInsertPageLandscapeInvalid() As String
            Get
                Return ResourceManager.GetString("msgInsertPageLandscapeInvalid")
            End Get
        End Property

        Friend ReadOnly Property msgInsertPagePortraitInvalid() As String
            Get
                Return ResourceManager.GetString("msgInsertPagePortraitInvalid")
            End Get
        End Property

        Friend ReadOnly Property msgInterfaceCaseException() As String
            Get
                Return ResourceManager.GetString("msgInterfaceCaseException")
            End Get
        End Property

        Friend ReadOnly Property msgLockRangeFailed() As String
            Get
                Return ResourceManager.GetString("msgLockRangeFailed")
            End Get
        End Property

        Friend ReadOnly Property msgNoFieldsInSel4Lock() As String
            Get
                Return ResourceManager.GetString("msgNoFieldsInSel4Lock")
            End Get
        End Property

        Friend ReadOnly Property msgNoFieldsInSel4Unlock() As String
            Get
                Return ResourceManager.GetString("msgNoFieldsInSel4Unlock")
            End Get
        End Property

        Friend ReadOnly Property msgNote() As String
            Get
                Return ResourceManager.GetString("msgNote")
            End Get
        End Property

        Friend ReadOnly Property msgPrompt() As String
            Get
                Return ResourceManager.GetString("msgPrompt")
            End Get
        End Property

        Friend ReadOnly Property msgRecentPicFileNotFound() As String
            Get
                Return ResourceManager.GetString("msgRecentPicFileNotFound")
            End Get
        End Property

        Friend ReadOnly Property msgRegulateDocLayoutsComplete() As String
            Get
                Return ResourceManager.GetString("msgRegulateDocLayoutsComplete")
            End Get
        End Property

        Friend ReadOnly Property msgRmbOnNavPane() As String
            Get
                Return ResourceManager.GetString("msgRmbOnNavPane")
            End Get
        End Property

        Friend ReadOnly Property msgRunMacroSelectSimilarFormattingFailed() As String
            Get
                Return ResourceManager.GetString("msgRunMacroSelectSimilarFormattingFailed")
            End Get
        End Property

        Friend ReadOnly Property msgSelectMoreThanOneInlinePic() As String
            Get
                Return ResourceManager.GetString("msgSelectMoreThanOneInlinePic")
            End Get
        End Property

        Friend ReadOnly Property msgSelectMoreThanOnePic() As String
            Get
                Return ResourceManager.GetString("msgSelectMoreThanOnePic")
            End Get
        End Property

        Friend ReadOnly Property msgSeparateFigCapComplete() As String
            Get
                Return ResourceManager.GetString("msgSeparateFigCapComplete")
            End Get
        End Property

        Friend ReadOnly Property msgUpdateDocLayoutsComplete() As String
            Get
                Return ResourceManager.GetString("msgUpdateDocLayoutsComplete")
            End Get
        End Property

        Friend ReadOnly Property msgUserDirNotWritable() As String
            Get
                Return ResourceManager.GetString("msgUserDirNotWritable")
            End Get
        End Property

        Friend ReadOnly Property msgVersionAlreadyNewest() As String
            Get
                Return ResourceManager.GetString("msgVersionAlreadyNewest")
            End Get
        End Property

        Friend ReadOnly Property msgVersionCurrent() As String
            Get
                Return ResourceManager.GetString("msgVersionCurrent")
            End Get
        End Property

        Friend ReadOnly Property msgVersionIfUpdateOrNot() As String
            Get
                Return ResourceManager.GetString("msgVersionIfUpdateOrNot")
            End Get
        End Property

        Friend ReadOnly Property msgVersionNewest() As String
            Get
                Return ResourceManager.GetString("msgVersionNewest")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinInstallFail() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallFail")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinInstallFailInstallerPathNotExisted() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallFailInstallerPathNotExisted")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinInstallFailVstoPathNotExisted() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallFailVstoPathNotExisted")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinInstallSuccess() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallSuccess")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinUninstallConfirm() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallConfirm")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinUninstallFail() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallFail")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinUninstallFailInstallerPathNotExisted() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallFailInstallerPathNotExisted")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinUninstallFailVstoPathNotExisted() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallFailVstoPathNotExisted")
            End Get
        End Property

        Friend ReadOnly Property msgVstoAddinUninstallSuccess() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallSuccess")
            End Get
        End Property

        Friend ReadOnly Property msgVstoInstallComplete() As String
            Get
                Return ResourceManager.GetString("msgVstoInstallComplete")
            End Get
        End Property

        Friend ReadOnly Property msgVstoInstallPrompt() As String
            Get
                Return ResourceManager.GetString("msgVstoInstallPrompt")
            End Get
        End Property

        Friend ReadOnly Property notiText() As String
            Get
                Return ResourceManager.GetString("notiText")
            End Get
        End Property

        Friend ReadOnly Property ttt4CopyChapSecDownward() As String
            Get
                Return ResourceManager.GetString("ttt4CopyChapSecDownward")
            End Get
        End Property

        Friend ReadOnly Property ttt4CopyChapSecUpward() As String
            Get
                Return ResourceManager.GetString("ttt4CopyChapSecUpward")
            End Get
        End Property

        Friend ReadOnly Property ttt4CopyPara() As String
            Get
                Return ResourceManager.GetString("ttt4CopyPara")
            End Get
        End Property

        Friend ReadOnly Property ttt4CopyParaAndSign() As String
            Get
                Return ResourceManager.GetString("ttt4CopyParaAndSign")
            End Get
        End Property

        Friend ReadOnly Property ttt4CreateTemplate() As String
            Get
                Return ResourceManager.GetString("ttt4CreateTemplate")
            End Get
        End Property

        Friend ReadOnly Property ttt4EditRefs_Endnote() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefs_Endnote")
            End Get
        End Property

        Friend ReadOnly Property ttt4EditRefs_ListPara() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefs_ListPara")
            End Get
        End Property

        Friend ReadOnly Property ttt4EquCaption() As String
            Get
                Return ResourceManager.GetString("ttt4EquCaption")
            End Get
        End Property

        Friend ReadOnly Property ttt4FigAdjust() As String
            Get
                Return ResourceManager.GetString("ttt4FigAdjust")
            End Get
        End Property

        Friend ReadOnly Property ttt4FigCaption() As String
            Get
                Return ResourceManager.GetString("ttt4FigCaption")
            End Get
        End Property

        Friend ReadOnly Property ttt4InsertFootNote() As String
            Get
                Return ResourceManager.GetString("ttt4InsertFootNote")
            End Get
        End Property

        Friend ReadOnly Property ttt4InsertRef() As String
            Get
                Return ResourceManager.GetString("ttt4InsertRef")
            End Get
        End Property

        Friend ReadOnly Property ttt4InsertTOC() As String
            Get
                Return ResourceManager.GetString("ttt4InsertTOC")
            End Get
        End Property

        Friend ReadOnly Property ttt4LockRange() As String
            Get
                Return ResourceManager.GetString("ttt4LockRange")
            End Get
        End Property

        Friend ReadOnly Property ttt4MakeSameDimension() As String
            Get
                Return ResourceManager.GetString("ttt4MakeSameDimension")
            End Get
        End Property

        Friend ReadOnly Property ttt4MultiFigCap() As String
            Get
                Return ResourceManager.GetString("ttt4MultiFigCap")
            End Get
        End Property

        Friend ReadOnly Property ttt4NavSelect() As String
            Get
                Return ResourceManager.GetString("ttt4NavSelect")
            End Get
        End Property

        Friend ReadOnly Property ttt4QuickCaption() As String
            Get
                Return ResourceManager.GetString("ttt4QuickCaption")
            End Get
        End Property

        Friend ReadOnly Property ttt4RecordLoc() As String
            Get
                Return ResourceManager.GetString("ttt4RecordLoc")
            End Get
        End Property

        Friend ReadOnly Property ttt4RecordLoc2() As String
            Get
                Return ResourceManager.GetString("ttt4RecordLoc2")
            End Get
        End Property

        Friend ReadOnly Property ttt4RecordRef_Rec() As String
            Get
                Return ResourceManager.GetString("ttt4RecordRef_Rec")
            End Get
        End Property

        Friend ReadOnly Property ttt4RecordRef_Sel_Ins() As String
            Get
                Return ResourceManager.GetString("ttt4RecordRef_Sel_Ins")
            End Get
        End Property

        Friend ReadOnly Property ttt4RegulateLayouts() As String
            Get
                Return ResourceManager.GetString("ttt4RegulateLayouts")
            End Get
        End Property

        Friend ReadOnly Property ttt4RegulateStyles() As String
            Get
                Return ResourceManager.GetString("ttt4RegulateStyles")
            End Get
        End Property

        Friend ReadOnly Property ttt4ReturnLoc() As String
            Get
                Return ResourceManager.GetString("ttt4ReturnLoc")
            End Get
        End Property

        Friend ReadOnly Property ttt4SelectPara() As String
            Get
                Return ResourceManager.GetString("ttt4SelectPara")
            End Get
        End Property

        Friend ReadOnly Property ttt4SelectParaAndSign() As String
            Get
                Return ResourceManager.GetString("ttt4SelectParaAndSign")
            End Get
        End Property

        Friend ReadOnly Property ttt4SelectParaSimilarStyle() As String
            Get
                Return ResourceManager.GetString("ttt4SelectParaSimilarStyle")
            End Get
        End Property

        Friend ReadOnly Property ttt4SetUp() As String
            Get
                Return ResourceManager.GetString("ttt4SetUp")
            End Get
        End Property

        Friend ReadOnly Property ttt4ShowRange() As String
            Get
                Return ResourceManager.GetString("ttt4ShowRange")
            End Get
        End Property

        Friend ReadOnly Property ttt4TabCaption() As String
            Get
                Return ResourceManager.GetString("ttt4TabCaption")
            End Get
        End Property

        Friend ReadOnly Property ttt4UnlockRange() As String
            Get
                Return ResourceManager.GetString("ttt4UnlockRange")
            End Get
        End Property

        Friend ReadOnly Property ttt4UpdateLayouts() As String
            Get
                Return ResourceManager.GetString("ttt4UpdateLayouts")
            End Get
        End Property

        Friend ReadOnly Property tttDissertation() As String
            Get
                Return ResourceManager.GetString("tttDissertation")
            End Get
        End Property

        Friend ReadOnly Property tttDissertationDetail() As String
            Get
                Return ResourceManager.GetString("tttDissertationDetail")
            End Get
        End Property

        Friend ReadOnly Property tttDrawerOpenClose() As String
            Get
                Return ResourceManager.GetString("tttDrawerOpenClose")
            End Get
        End Property

        Friend ReadOnly Property tttElectronicResource() As String
            Get
                Return ResourceManager.GetString("tttElectronicResource")
            End Get
        End Property

        Friend ReadOnly Property tttElectronicResourceDetail() As String
            Get
                Return ResourceManager.GetString("tttElectronicResourceDetail")
            End Get
        End Property

        Friend ReadOnly Property tttFieldsAppendixHead() As String
            Get
                Return ResourceManager.GetString("tttFieldsAppendixHead")
            End Get
        End Property

        Friend ReadOnly Property tttFieldsCapNum() As String
            Get
                Return ResourceManager.GetString("tttFieldsCapNum")
            End Get
        End Property

        Friend ReadOnly Property tttFieldsHeading() As String
            Get
                Return ResourceManager.GetString("tttFieldsHeading")
            End Get
        End Property

        Friend ReadOnly Property tttFieldsLock() As String
            Get
                Return ResourceManager.GetString("tttFieldsLock")
            End Get
        End Property

        Friend ReadOnly Property tttFieldsUnlock() As String
            Get
                Return ResourceManager.GetString("tttFieldsUnlock")
            End Get
        End Property

        Friend ReadOnly Property tttFieldsUpdate() As String
            Get
                Return ResourceManager.GetString("tttFieldsUpdate")
            End Get
        End Property

        Friend ReadOnly Property tttHeaderAppendixHead1() As String
            Get
                Return ResourceManager.GetString("tttHeaderAppendixHead1")
            End Get
        End Property

        Friend ReadOnly Property tttHeaderHeading1() As String
            Get
                Return ResourceManager.GetString("tttHeaderHeading1")
            End Get
        End Property

        Friend ReadOnly Property tttJournalSub() As String
            Get
                Return ResourceManager.GetString("tttJournalSub")
            End Get
        End Property

        Friend ReadOnly Property tttJournalSubDetail() As String
            Get
                Return ResourceManager.GetString("tttJournalSubDetail")
            End Get
        End Property

        Friend ReadOnly Property tttMonograph() As String
            Get
                Return ResourceManager.GetString("tttMonograph")
            End Get
        End Property

        Friend ReadOnly Property tttMonographDetail() As String
            Get
                Return ResourceManager.GetString("tttMonographDetail")
            End Get
        End Property

        Friend ReadOnly Property tttNewspaperSub() As String
            Get
                Return ResourceManager.GetString("tttNewspaperSub")
            End Get
        End Property

        Friend ReadOnly Property tttNewspaperSubDetail() As String
            Get
                Return ResourceManager.GetString("tttNewspaperSubDetail")
            End Get
        End Property

        Friend ReadOnly Property tttOtherRef() As String
            Get
                Return ResourceManager.GetString("tttOtherRef")
            End Get
        End Property

        Friend ReadOnly Property tttOtherRefDetail() As String
            Get
                Return ResourceManager.GetString("tttOtherRefDetail")
            End Get
        End Property

        Friend ReadOnly Property tttPaperCollection() As String
            Get
                Return ResourceManager.GetString("tttPaperCollection")
            End Get
        End Property

        Friend ReadOnly Property tttPaperCollectionDetail() As String
            Get
                Return ResourceManager.GetString("tttPaperCollectionDetail")
            End Get
        End Property

        Friend ReadOnly Property tttPatent() As String
            Get
                Return ResourceManager.GetString("tttPatent")
            End Get
        End Property

        Friend ReadOnly Property tttPatentDetail() As String
            Get
                Return ResourceManager.GetString("tttPatentDetail")
            End Get
        End Property

        Friend ReadOnly Property tttRefFormat() As String
            Get
                Return ResourceManager.GetString("tttRefFormat")
            End Get
        End Property

        Friend ReadOnly Property tttReport() As String
            Get
                Return ResourceManager.GetString("tttReport")
            End Get
        End Property

        Friend ReadOnly Property tttReportDetail() As String
            Get
                Return ResourceManager.GetString("tttReportDetail")
            End Get
        End Property

        Friend ReadOnly Property tttStandard() As String
            Get
                Return ResourceManager.GetString("tttStandard")
            End Get
        End Property

        Friend ReadOnly Property tttStandardDetail() As String
            Get
                Return ResourceManager.GetString("tttStandardDetail")
            End Get
        End Property

        Friend ReadOnly Property tttThesesCheck() As String
            Get
                Return ResourceManager.GetString("tttThesesCheck")
            End Get
        End Property

        Friend ReadOnly Property tttThesesModify() As String
            Get
                Return ResourceManager.GetString("tttThesesModify")
            End Get
        End Property

        Friend ReadOnly Property typeTextLastPageBMprompt() As String
            Get
                Return ResourceManager.GetString("typeTextLastPageBMprompt")
            End Get
        End Property

        Friend ReadOnly Property typeTextLastPageBMprompt2() As String
            Get
                Return ResourceManager.GetString("typeTextLastPageBMprompt2")
            End Get
        End Property

        Friend ReadOnly Property typeTextParaContent4Paper() As String
            Get
                Return ResourceManager.GetString("typeTextParaContent4Paper")
            End Get
        End Property

        Friend ReadOnly Property typeTextParaContent4Thesis() As String
            Get
                Return ResourceManager.GetString("typeTextParaContent4Thesis")
            End Get
        End Property

    End Module

End Namespace
