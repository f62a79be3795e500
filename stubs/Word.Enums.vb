' Stand-in for Microsoft Word's object model (Microsoft.Office.Interop.Word and Microsoft.Office.Core):
' the enumerations the program uses, with the numeric values Word documents for them.
Namespace Microsoft.Office.Interop.Word
    Public Enum WdAutoFitBehavior
        wdAutoFitFixed = 0
        wdAutoFitContent = 1
        wdAutoFitWindow = 2
    End Enum
    Public Enum WdBorderType
        wdBorderTop = -1
        wdBorderLeft = -2
        wdBorderBottom = -3
        wdBorderRight = -4
        wdBorderHorizontal = -5
        wdBorderVertical = -6
        wdBorderDiagonalDown = -7
        wdBorderDiagonalUp = -8
    End Enum
    Public Enum WdBreakType
        wdSectionBreakNextPage = 2
        wdSectionBreakContinuous = 3
        wdLineBreak = 6
        wdPageBreak = 7
    End Enum
    Public Enum WdCaptionPosition
        wdCaptionPositionAbove = 0
        wdCaptionPositionBelow = 1
    End Enum
    Public Enum WdCellVerticalAlignment
        wdCellAlignVerticalTop = 0
        wdCellAlignVerticalCenter = 1
        wdCellAlignVerticalBottom = 3
    End Enum
    Public Enum WdCollapseDirection
        wdCollapseEnd = 0
        wdCollapseStart = 1
    End Enum
    Public Enum WdColor
        wdColorAutomatic = -16777216
        wdColorBlack = 0
    End Enum
    ''' <summary>
    ''' Only three colour indexes exist in this stub, whereas Word's WdColorIndex has many more,
    ''' such as wdBlue and wdYellow.
    ''' </summary>
    Public Enum WdColorIndex
        wdAuto = 0
        wdBlack = 1
        wdRed = 6
    End Enum
    Public Enum WdConstants
        wdToggle = 9999998
        wdUndefined = 9999999
    End Enum
    Public Enum WdCursorType
        wdCursorWait = 0
        wdCursorIBeam = 1
        wdCursorNormal = 2
    End Enum
    Public Enum WdDefaultTableBehavior
        wdWord8TableBehavior = 0
        wdWord9TableBehavior = 1
    End Enum
    Public Enum WdFieldType
        wdFieldEmpty = -1
        wdFieldPage = 33
    End Enum
    Public Enum WdLanguageID
        wdEnglishUS = 1033
        wdSimplifiedChinese = 2052
    End Enum
    Public Enum WdLineSpacing
        wdLineSpaceSingle = 0
        wdLineSpace1pt5 = 1
        wdLineSpaceDouble = 2
        wdLineSpaceAtLeast = 3
        wdLineSpaceExactly = 4
        wdLineSpaceMultiple = 5
    End Enum
    Public Enum WdLineStyle
        wdLineStyleNone = 0
        wdLineStyleSingle = 1
    End Enum
    Public Enum WdLineWidth
        wdLineWidth025pt = 2
        wdLineWidth050pt = 4
        wdLineWidth075pt = 6
        wdLineWidth100pt = 8
        wdLineWidth150pt = 12
        wdLineWidth225pt = 18
        wdLineWidth300pt = 24
        wdLineWidth450pt = 36
        wdLineWidth600pt = 48
    End Enum
    Public Enum WdListNumberStyle
        wdListNumberStyleArabic = 0
        wdListNumberStyleUppercaseRoman = 1
        wdListNumberStyleLowercaseRoman = 2
        wdListNumberStyleUppercaseLetter = 3
        wdListNumberStyleLowercaseLetter = 4
        wdListNumberStyleNumberInCircle = 18
        wdListNumberStyleSimpChinNum2 = 38
        wdListNumberStyleSimpChinNum3 = 39
    End Enum
    Public Enum WdListApplyTo
        wdListApplyToWholeList = 0
        wdListApplyToSelection = 1
        wdListApplyToThisPointForward = 2
    End Enum
    Public Enum WdMovementType
        wdMove = 0
        wdExtend = 1
    End Enum
    Public Enum WdNoteNumberStyle
        wdNoteNumberStyleArabic = 0
        wdNoteNumberStyleUppercaseRoman = 1
        wdNoteNumberStyleLowercaseRoman = 2
        wdNoteNumberStyleUppercaseLetter = 3
        wdNoteNumberStyleLowercaseLetter = 4
    End Enum
    Public Enum WdNumberingRule
        wdRestartContinuous = 0
        wdRestartSection = 1
        wdRestartPage = 2
    End Enum
    Public Enum WdOrientation
        wdOrientPortrait = 0
        wdOrientLandscape = 1
    End Enum
    Public Enum WdOutlineLevel
        wdOutlineLevel1 = 1
        wdOutlineLevel2 = 2
        wdOutlineLevel3 = 3
        wdOutlineLevel4 = 4
        wdOutlineLevel5 = 5
        wdOutlineLevel6 = 6
        wdOutlineLevel7 = 7
        wdOutlineLevel8 = 8
        wdOutlineLevel9 = 9
        wdOutlineLevelBodyText = 10
    End Enum
    Public Enum WdPageNumberStyle
        wdPageNumberStyleArabic = 0
        wdPageNumberStyleUppercaseRoman = 1
        wdPageNumberStyleLowercaseRoman = 2
    End Enum
    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
        wdAlignParagraphRight = 2
        wdAlignParagraphJustify = 3
    End Enum
    Public Enum WdSaveFormat
        wdFormatDocument = 0
        wdFormatTemplate = 1
        wdFormatXMLTemplate = 14
        wdFormatXMLTemplateMacroEnabled = 15
        wdFormatDocumentDefault = 16
    End Enum
    Public Enum WdSeekView
        wdSeekMainDocument = 0
        wdSeekPrimaryHeader = 1
        wdSeekPrimaryFooter = 4
        wdSeekFootnotes = 7
        wdSeekEndnotes = 8
        wdSeekCurrentPageHeader = 9
        wdSeekCurrentPageFooter = 10
    End Enum
    Public Enum WdSeparatorType
        wdSeparatorHyphen = 0
        wdSeparatorPeriod = 1
        wdSeparatorColon = 2
        wdSeparatorEmDash = 3
        wdSeparatorEnDash = 4
    End Enum
    Public Enum WdSpecialPane
        wdPaneNone = 0
        wdPanePrimaryHeader = 1
        wdPanePrimaryFooter = 4
        wdPaneFootnotes = 7
        wdPaneEndnotes = 8
        wdPaneEndnoteContinuationSeparator = 13
        wdPaneEndnoteSeparator = 14
    End Enum
    Public Enum WdTabLeader
        wdTabLeaderSpaces = 0
        wdTabLeaderDots = 1
    End Enum
    Public Enum WdUnits
        wdCharacter = 1
        wdWord = 2
        wdSentence = 3
        wdParagraph = 4
        wdLine = 5
        wdStory = 6
        wdSection = 8
        wdCell = 12
    End Enum
    Public Enum WdViewType
        wdNormalView = 1
        wdOutlineView = 2
        wdPrintView = 3
        wdPrintPreview = 4
        wdWebView = 6
    End Enum
End Namespace

Namespace Microsoft.Office.Core
    Public Enum MsoScaleFrom
        msoScaleFromTopLeft = 0
        msoScaleFromMiddle = 1
        msoScaleFromBottomRight = 2
    End Enum
    ''' <summary>
    ''' MsoTriState has only msoTrue and msoFalse in this stub; Office also defines msoCTrue,
    ''' msoTriStateMixed and msoTriStateToggle.
    ''' </summary>
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum
End Namespace
