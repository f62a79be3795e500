' Copies the program's saved settings from the XML tree in mruObj.mruXElem into MainForm's fields
' at startup. InitProps first checks one stored flag and, when it is not "1", shows a message and
' a modal registration dialog before reading anything else. It then converts each scalar element
' with CType, builds the caption, bilingual, picture-size and shortcut-key records from their
' sub-elements, and fills three lists, two of them through the helper functions below that read
' the same tree. Every element named must exist, because XElement.Element returns Nothing for a
' missing name and reading .Value on it throws.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Win32
Imports System.Xml.Linq
Imports System.Runtime.InteropServices
Imports ThesesAssistDrawer_Word.ModTypeDef
Imports ThesesAssistDrawer_Word.ModAuxiDef

Partial Public Class MainForm
    Inherits Form


    ''' <summary>
    ''' Must run after mruObj.mruXElem is loaded, because every field it sets comes from that
    ''' element, and later code relies on these fields being set.
    ''' </summary>
    Private Sub InitProps()
        ' The value is compared as raw text, so only the exact string "1" skips the dialog; "01",
        ' " 1" or "True" all lead to it.
        Dim parentOrNot = mruObj.mruXElem.Element("FnSBW").Value
        If (parentOrNot <> "1") Then
            Me.ShowMsg4PieryDectected()
            Me.registrationTrialForm = New RegistrationTrialForm("", "", "")
            ' ShowDialog blocks, so none of the settings below are read until the user closes the
            ' registration form.
            Me.registrationTrialForm.ShowDialog()
            Me.DisposeFormAndEmptySpace(Me.registrationTrialForm)
        End If

        ' Inside this block a leading dot means mruObj.mruXElem; the later lines that spell out
        ' mruObj.mruXElem refer to the same element.
        With mruObj.mruXElem
            SizeLvl = CType(.Element("DrawerSize").Value, Integer)
            PhotoFrmPos = CType(.Element("PhotoFrmPos").Value, Integer)
            ' CType from String to Boolean accepts "True" or "False" in any letter case and also
            ' numeric text, so "0" gives False and "1" gives True; any other text throws
            ' InvalidCastException.
            PhotoFrmPortrait = CType(.Element("PhotoFrmPortrait").Value, Boolean)

            DrawerStartPos = CType(.Element("DrawerStartPos").Value, Integer)

            ' The trailing-character settings are kept as the stored text with no conversion, so
            ' an empty element gives an empty string, not Nothing.
            TrailingChar = .Element("TrailingChar").Value

            TrailingChar4CapLbl = .Element("TrailingChar4CapLbl").Value

            FormatSettings = CType(.Element("FormatSettings").Value, Integer)

            RefStyleNormal = CType(.Element("RefStyleNormal").Value, Boolean)

            RefListPara = CType(.Element("RefListPara").Value, Boolean)

            AutoMergeConsecRefs = CType(.Element("AutoMergeConsecRefs").Value, Boolean)

            AutoPopRefTypeOptions = CType(.Element("AutoPopRefTypeOptions").Value, Boolean)

            AutoCaption = CType(.Element("AutoCaption").Value, Boolean)

            ChapNumLegal = CType(.Element("ChapNumLegal").Value, Boolean)

            AutoInsertRef = CType(.Element("AutoInsertRef").Value, Boolean)

            AutoChangePicSize = CType(.Element("AutoChangePicSize").Value, Boolean)

            ChangePicHeight = CType(.Element("ChangePicHeight").Value, Boolean)

            ChangePicWidth = CType(.Element("ChangePicWidth").Value, Boolean)


            PopUpDrawer = CType(.Element("PopUpDrawer").Value, Boolean)

            ' Key settings are stored as integers here, while the button shortcut keys further
            ' down are kept as strings.
            PopUpDrawerSCKeys = CType(.Element("PopUpDrawerSCKeys").Value, Integer)

            PopUpFuncMenu = CType(.Element("PopUpFuncMenu").Value, Boolean)

            ' Decimal settings are parsed from text, so the stored form must be a number that
            ' Visual Basic's string-to-Decimal conversion can read.
            MfFmPopupPixels = CType(.Element("MfFmPopupPixels").Value, Decimal)

            CmsColor = CType(.Element("CmsColor").Value, Integer)

            SetupFormColor = CType(.Element("SetupFormColor").Value, Integer)


            AdjustPicViaMW = CType(.Element("AdjustPicViaMW").Value, Boolean)

            ScrollDocViaMW = CType(.Element("ScrollDocViaMW").Value, Boolean)

            RegSCKeys = CType(.Element("RegSCKeys").Value, Boolean)


            PlanetWheelOn = CType(.Element("PlanetWheelOn").Value, Boolean)

            ShowWheelKey = CType(.Element("ShowWheelKey").Value, Integer)

            SwitchWheelKey = CType(.Element("SwitchWheelKey").Value, Integer)


            FnIndent = CType(.Element("FnIndent").Value, Boolean)

            FnSepIndent = CType(.Element("FnSepIndent").Value, Boolean)

            NumberStyle = .Element("NumberStyle").Value

            NumberRule = CType(.Element("NumberRule").Value, Integer)

            FnSBV = CType(.Element("FnSBV").Value, Decimal)

            FnSBU = CType(.Element("FnSBU").Value, Integer)


            FigCapCRheadText = .Element("FigCapCRheadText").Value

            FigCapCRendText = .Element("FigCapCRendText").Value


            TabCapCRheadText = .Element("TabCapCRheadText").Value

            TabCapCRendText = .Element("TabCapCRendText").Value


            EquCapCRheadText = .Element("EquCapCRheadText").Value

            EquCapCRendText = .Element("EquCapCRendText").Value


            PaperCheck = CType(.Element("PaperCheck").Value, Boolean)

            PaperModify = CType(.Element("PaperModify").Value, Boolean)


            CountLeft = CType(.Element("CountLeft").Value, Decimal)

            CountCharged = CType(.Element("CountCharged").Value, Decimal)

            RefFormatSimplified = CType(.Element("RefFormatSimplified").Value, Boolean)

            NavSelectOn = CType(.Element("NavSelectOn").Value, Boolean)

            ' These two integers are read before the caption parameter arrays are filled; their
            ' meaning depends on code that uses them elsewhere.
            CapParsForFigCur = CType(.Element("CapParsForFigCur").Value, Integer)

            CapParsForTabCur = CType(.Element("CapParsForTabCur").Value, Integer)

            ' CapParsForFig must already hold at least two slots, since indexes 0 and 1 are
            ' assigned directly rather than added.
            Dim elment = mruObj.mruXElem.Element("CapParsForFig0")
            ' pos and sepSymbol are parsed to Integer and then cast to Word enums; the enum cast
            ' does no range check, so any stored integer is accepted as it is.
            CapParsForFig(0) = New CaptionParamsForFigAndTab With {
                .lbl = elment.Element("lbl").Value,
                .pos = CType(CType(elment.Element("pos").Value, Integer), Word.WdCaptionPosition),
                .fontName = elment.Element("fontName").Value,
                .fontSize = elment.Element("fontSize").Value,
                .fontBold = CType(elment.Element("fontBold").Value, Boolean),
                .fontItalic = CType(elment.Element("fontItalic").Value, Boolean),
                .chapterLevel = CType(elment.Element("chapterLevel").Value, Integer),
                .sepSymbol = CType(CType(elment.Element("sepSymbol").Value, Integer), Word.WdSeparatorType),
                .notInclLbl = CType(elment.Element("notInclLbl").Value, Boolean)
            }

            ' The second figure entry uses the same sub-element layout as the first, so a change
            ' to one reader must be made to all four of these blocks.
            elment = mruObj.mruXElem.Element("CapParsForFig1")
            CapParsForFig(1) = New CaptionParamsForFigAndTab With {
                .lbl = elment.Element("lbl").Value,
                .pos = CType(CType(elment.Element("pos").Value, Integer), Word.WdCaptionPosition),
                .fontName = elment.Element("fontName").Value,
                .fontSize = elment.Element("fontSize").Value,
                .fontBold = CType(elment.Element("fontBold").Value, Boolean),
                .fontItalic = CType(elment.Element("fontItalic").Value, Boolean),
                .chapterLevel = CType(elment.Element("chapterLevel").Value, Integer),
                .sepSymbol = CType(CType(elment.Element("sepSymbol").Value, Integer), Word.WdSeparatorType),
                .notInclLbl = CType(elment.Element("notInclLbl").Value, Boolean)
            }


            ' Table caption parameters mirror the figure ones, in slots 0 and 1 of CapParsForTab.
            elment = mruObj.mruXElem.Element("CapParsForTab0")
            CapParsForTab(0) = New CaptionParamsForFigAndTab With {
                .lbl = elment.Element("lbl").Value,
                .pos = CType(CType(elment.Element("pos").Value, Integer), Word.WdCaptionPosition),
                .fontName = elment.Element("fontName").Value,
                .fontSize = elment.Element("fontSize").Value,
                .fontBold = CType(elment.Element("fontBold").Value, Boolean),
                .fontItalic = CType(elment.Element("fontItalic").Value, Boolean),
                .chapterLevel = CType(elment.Element("chapterLevel").Value, Integer),
                .sepSymbol = CType(CType(elment.Element("sepSymbol").Value, Integer), Word.WdSeparatorType),
                .notInclLbl = CType(elment.Element("notInclLbl").Value, Boolean)
            }

            elment = mruObj.mruXElem.Element("CapParsForTab1")
            CapParsForTab(1) = New CaptionParamsForFigAndTab With {
                .lbl = elment.Element("lbl").Value,
                .pos = CType(CType(elment.Element("pos").Value, Integer), Word.WdCaptionPosition),
                .fontName = elment.Element("fontName").Value,
                .fontSize = elment.Element("fontSize").Value,
                .fontBold = CType(elment.Element("fontBold").Value, Boolean),
                .fontItalic = CType(elment.Element("fontItalic").Value, Boolean),
                .chapterLevel = CType(elment.Element("chapterLevel").Value, Integer),
                .sepSymbol = CType(CType(elment.Element("sepSymbol").Value, Integer), Word.WdSeparatorType),
                .notInclLbl = CType(elment.Element("notInclLbl").Value, Boolean)
            }


            ' The equation record has the same nine fields as the figure and table records, plus
            ' the two integer modifiers.
            elment = mruObj.mruXElem.Element("CapParsForEqu")
            CapParsForEqu = New CaptionParamsForEqu With {
                .lbl = elment.Element("lbl").Value,
                .pos = CType(CType(elment.Element("pos").Value, Integer), Word.WdCaptionPosition),
                .fontName = elment.Element("fontName").Value,
                .fontSize = elment.Element("fontSize").Value,
                .fontBold = CType(elment.Element("fontBold").Value, Boolean),
                .fontItalic = CType(elment.Element("fontItalic").Value, Boolean),
                .chapterLevel = CType(elment.Element("chapterLevel").Value, Integer),
                .sepSymbol = CType(CType(elment.Element("sepSymbol").Value, Integer), Word.WdSeparatorType),
                .notInclLbl = CType(elment.Element("notInclLbl").Value, Boolean),
                .leftModifier = CType(elment.Element("leftModifier").Value, Integer),
                .rightModifier = CType(elment.Element("rightModifier").Value, Integer)
            }

            ' idxLbl1 is kept as an integer index and isBilin as a Boolean flag, with the same
            ' parsing rules as the scalar settings above.
            elment = mruObj.mruXElem.Element("BilinForFig")
            BilinForFig = New BilinForFigAndTab With {
                .idxLbl1 = CType(elment.Element("idxLbl1").Value, Integer),
                .isBilin = CType(elment.Element("isBilin").Value, Boolean)
            }

            elment = mruObj.mruXElem.Element("BilinForTab")
            BilinForTab = New BilinForFigAndTab With {
                .idxLbl1 = CType(elment.Element("idxLbl1").Value, Integer),
                .isBilin = CType(elment.Element("isBilin").Value, Boolean)
            }

            ' Height and width are parsed as Decimal, so fractional values such as "7.5" keep
            ' their fractional part.
            elment = mruObj.mruXElem.Element("PicSize")
            PicSize = New PictureSize With {
                .height = CType(elment.Element("height").Value, Decimal),
                .width = CType(elment.Element("width").Value, Decimal)
            }

            ' Each shortcut is copied as the stored string with no parsing, so an empty element
            ' gives an empty shortcut.
            elment = mruObj.mruXElem.Element("SCKeysForBtns")
            SCKeysForBtns = New ShortCutKeysForBtns With {
                .scQuickCap = elment.Element("SCQuickCap").Value,
                .scFigCap = elment.Element("SCFigCap").Value,
                .scTabCap = elment.Element("SCTabCap").Value,
                .scEquCap = elment.Element("SCEquCap").Value,
                .scRecordRef = elment.Element("SCRecordRef").Value,
                .scInsertRef = elment.Element("SCInsertRef").Value,
                .scEditRefs = elment.Element("SCEditRefs").Value,
                .scRecordLoc = elment.Element("SCRecordLoc").Value,
                .scInsertFootNote = elment.Element("SCReturnLoc").Value
            }

            RSCount = CType(.Element("RSCount").Value, Integer)

            elment = .Element("PlanetWheelSetups")
            ' The current wheel ID is an attribute on the PlanetWheelSetups element, which is also
            ' the element that GetPlanetWheelSetups iterates.
            CurWheelSetupID = CType(elment.Attribute("CurWheelSetupID").Value, Integer)

            elment = .Element("ThesisTemplateSetups")
            ' Like the wheel ID, the current template ID is an attribute, read here before the
            ' template list is built.
            CurTemplateSetupID = CType(elment.Attribute("CurTemplateSetupID").Value, Integer)

            ' Each of these lists is rebuilt as a new object, replacing whatever list the field
            ' held before.
            RSHeadingNames = GetRSHeadingNames()

            PlanetWheelSetups = GetPlanetWheelSetups()

            ' The template list and CurTemplateSetupID are both set before UpdateUserStyleNames
            ' runs, so that call can already use them.
            ThesisTemplateSetups = GetThesisTemplateSetups()
            ' The user style names (headings, normal, reference list, appendix) follow the template.
            UpdateUserStyleNames()

        End With

    End Sub


    ''' <summary>
    ''' Returns the text of every child of RSHeadingNames in document order, whatever each child's
    ''' tag name is; with no children the list is empty.
    ''' </summary>
    Private Function GetRSHeadingNames() As List(Of String)
        Dim headingNames = New List(Of String)
        Dim item As XElement
        ' If the RSHeadingNames element is absent, Element returns Nothing and the loop throws
        ' before anything is added.
        For Each item In mruObj.mruXElem.Element("RSHeadingNames").Elements
            headingNames.Add(item.Value)
        Next
        Return headingNames
    End Function


    ''' <summary>
    ''' Builds one PlanetWheelSetup for each child of PlanetWheelSetups, keeping their document
    ''' order, so list positions match the order of the stored setups.
    ''' </summary>
    Private Function GetPlanetWheelSetups() As List(Of PlanetWheelSetup)
        Dim wheelSetups = New List(Of PlanetWheelSetup)
        Dim ele As XElement
        Dim wheelSetup As PlanetWheelSetup
        Dim item As XElement
        ' Every child element counts here, not only those with a given tag name, and each one must
        ' carry a WheelTypeName attribute and all seven value elements.
        For Each ele In mruObj.mruXElem.Element("PlanetWheelSetups").Elements
            wheelSetup = New PlanetWheelSetup()
            wheelSetup.wheelTypeName = ele.Attribute("WheelTypeName").Value
            ' Size, orientation and colour values are integers, while ShowLetter and ShowOrbit
            ' follow the same Boolean rules as InitProps.
            wheelSetup.planetSize = CType(ele.Element("PlanetSize").Value, Integer)
            wheelSetup.planetOrient = CType(ele.Element("PlanetOrient").Value, Integer)
            wheelSetup.orbitSize = CType(ele.Element("OrbitSize").Value, Integer)
            wheelSetup.planetColor = CType(ele.Element("PlanetColor").Value, Integer)
            wheelSetup.orbitColor = CType(ele.Element("OrbitColor").Value, Integer)
            wheelSetup.showLetter = CType(ele.Element("ShowLetter").Value, Boolean)
            wheelSetup.showOrbit = CType(ele.Element("ShowOrbit").Value, Boolean)
            ' A new list is created for each setup, so no two setups share their shortcut entries.
            wheelSetup.listSCkeys = New List(Of String())
            ' Only children tagged Item are read, so other children of SCkeysList are skipped; an
            ' empty SCkeysList leaves the list empty.
            For Each item In ele.Element("SCkeysList").Elements("Item")
                ' Each entry is a three-string array in the fixed order command name, shortcut
                ' keys, repeat value, all left as text; code that reads it must use indexes 0, 1
                ' and 2 in that order.
                wheelSetup.listSCkeys.Add({item.Element("CommandName").Value, item.Element("CommandSCkeys").Value,
                    item.Element("CommandSCrepeat").Value})
            Next
            ' The setup is added only after its shortcut list is filled, so an exception partway
            ' through leaves that setup out of the list.
            wheelSetups.Add(wheelSetup)
        Next
        Return wheelSetups
    End Function

End Class
