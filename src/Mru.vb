Imports System.IO
Imports System.Globalization

''' <summary>
''' The settings file mru.dat (plain XML) and the queue of recently used pictures kept in it.
''' On first start the default mru.dat shipped beside the program is copied to filePath, with the
''' default template and wheel setups the InitSetupVars4 methods give written into it. Every
''' UpdateMruXmlFile method writes its values into their elements and saves the file, in the form
''' MainForm.InitProps, InitVars and AssignTemplateSetup read back.
''' </summary>
Public Class Mru

    Public Class ValuePair
        Public Property Name As String
        ''' <summary>Not 0 for the picture shown now.</summary>
        Public Property State As Integer
    End Class

    Private ReadOnly filePath As String
    Public ReadOnly mruXElem As XElement
    ''' <summary>The PicItem elements, most recent first, n at most.</summary>
    Public ReadOnly mruQue As New List(Of ValuePair)

    ''' <summary>
    ''' Creating the file first lets the load below rely on it existing. Only PicItem elements fill
    ''' the queue, taken in document order from any depth; Take keeps at most n of them, so n of
    ''' zero or less leaves the queue empty while every other element stays in mruXElem.
    ''' </summary>
    Public Sub New(ByVal filePath As String, ByVal n As Integer)
        Me.filePath = filePath
        If Not File.Exists(filePath) Then CreateMruFile()
        mruXElem = XElement.Load(filePath)
        For Each picItem As XElement In mruXElem.Descendants("PicItem").Take(n)
            ' Each item copies the Name and State attributes; State is read as an integer, so the
            ' file must hold a whole number there.
            mruQue.Add(New ValuePair With {.Name = picItem.@Name, .State = CInt(picItem.@State)})
        Next
    End Sub

    ''' <summary>
    ''' Builds the first settings file from the shipped default. It fills four template setups and
    ''' five wheel setups, turns them into XML, and puts them into the default's two setup lists.
    ''' The result is saved under filePath, and the shipped file itself is not changed.
    ''' </summary>
    Private Sub CreateMruFile()
        ' The default is looked for in the folder of the assembly that defines Mru. XElement.Load
        ' throws if that mru.dat is absent, so the constructor fails with it.
        Dim xDefault = XElement.Load(Path.Combine(Path.GetDirectoryName(GetType(Mru).Assembly.Location), "mru.dat"))
        ' VB array bounds are upper indexes: ts(3) holds four setups and pw(4) holds five, one for
        ' each InitSetupVars4 call below.
        Dim ts(3) As TemplateSetup
        InitSetupVars4DegreeThesisScience(ts(0))
        InitSetupVars4DegreeThesisLiterature(ts(1))
        InitSetupVars4AcademicPaper(ts(2))
        InitSetupVars4TechnicalReport(ts(3))
        Dim pw(4) As PlanetWheelSetup
        InitSetupVars4TwoPlanetsWheel(pw(0))
        InitSetupVars4ThreePlanetsWheel(pw(1))
        InitSetupVars4FourPlanetsWheel(pw(2))
        InitSetupVars4FivePlanetsWheel(pw(3))
        InitSetupVars4SixPlanetsWheel(pw(4))
        ' ReplaceNodes drops the default's child nodes of the element and keeps its attributes.
        ' The default file must already contain both ThesisTemplateSetups and PlanetWheelSetups,
        ' or Element returns Nothing and the call fails.
        xDefault.Element("ThesisTemplateSetups").ReplaceNodes(ts.Select(AddressOf TemplateSetupToXElem))
        xDefault.Element("PlanetWheelSetups").ReplaceNodes(pw.Select(AddressOf PlanetWheelSetupToXElem))
        xDefault.Save(filePath)
    End Sub

    Private Sub Save()
        ' Writes the whole in-memory tree, so every UpdateMruXmlFile method rewrites the complete
        ' file, not only the values it changed.
        mruXElem.Save(filePath)
    End Sub

#Region "Default template setups"
    ''' <summary>
    ''' Line spacing is fixed at 20 here, and styleName is left for NewTemplateSetup to fill.
    ''' </summary>
    Private Shared Function Heading(ByVal fontName As String, ByVal fontSize As String, ByVal spaceBefore As Decimal, ByVal spaceAfter As Decimal,
                                    ByVal numStyle As Integer, ByVal leftModi As String, ByVal rightModi As String) As ThesisHeadingStyle
        Return New ThesisHeadingStyle With {.fontName = fontName, .fontSize = fontSize, .spaceBeforeValue = spaceBefore,
            .spaceAfterValue = spaceAfter, .lineSpacingValue = 20, .numStyle = numStyle, .leftModi = leftModi, .rightModi = rightModi}
    End Function

    ''' <summary>
    ''' Levels 1 to 9 take the styles "标题 1" to "标题 9"; levels past the given ones copy the last
    ''' given one with arabic numbers. Spacing values are points (unit 0), line spacing exactly 20 pt.
    ''' </summary>
    Private Shared Function NewTemplateSetup(ByVal caption As String, ByVal headings As ThesisHeadingStyle(), ByVal normalFontSize As String,
                                             ByVal normalLineSpacing As Decimal, ByVal margins As Decimal(), ByVal pageNumStyle4Fore As Integer,
                                             ByVal pageNumStyle4Remainder As Integer, ByVal components As Boolean(), ByVal chapterCount As Decimal,
                                             ByVal chapAlignMiddle As Boolean) As TemplateSetup
        ' Nine slots for levels 1 to 9. headings must hold at least one style, because an empty
        ' array makes the index below Math.Min(0, -1) = -1.
        Dim hs(8) As ThesisHeadingStyle
        For i As Integer = 0 To 8
            ' Math.Min clamps the index to the last given heading. With three headings, levels 4
            ' to 9 reuse headings(2)'s font and spacing.
            Dim h As ThesisHeadingStyle = headings(Math.Min(i, headings.Length - 1))
            ' Copied levels keep font, size and spacing but get numStyle 0 and empty modifiers. In
            ' the literature setup, levels 5 to 9 take 宋体 小四(12) with 0/0 spacing, but not its （ ）
            ' or numStyle 6.
            hs(i) = Heading(h.fontName, h.fontSize, h.spaceBeforeValue, h.spaceAfterValue,
                            If(i < headings.Length, h.numStyle, 0), If(i < headings.Length, h.leftModi, ""), If(i < headings.Length, h.rightModi, ""))
            ' The integer is concatenated after the prefix, so i = 0 gives "标题 1" and i = 8 gives
            ' "标题 9".
            hs(i).styleName = "标题 " & (i + 1)
        Next
        ' margins is read as top, bottom, left, right and must hold four values. components must
        ' hold eight flags, in the order cover, preface, Chinese abstract, English abstract,
        ' contents, chapters/sections, references, appendix. Every setup gets the same
        ' reference-list style, appendix heading, header line and page-number location.
        Return New TemplateSetup With {
            .caption = caption,
            .heading1Style = hs(0), .heading2Style = hs(1), .heading3Style = hs(2), .heading4Style = hs(3), .heading5Style = hs(4),
            .heading6Style = hs(5), .heading7Style = hs(6), .heading8Style = hs(7), .heading9Style = hs(8),
            .normalStyle = New ThesisNormalStyle With {.styleName = "正文", .fontName = "宋体", .fontSize = normalFontSize, .lineSpacingValue = normalLineSpacing},
            .refsListStyle = New ThesisNormalStyle With {.styleName = "参考文献", .fontName = "宋体", .fontSize = "五号(10.5)", .lineSpacingValue = 16},
            .appendixHeadStyle = New ThesisHeadingStyle With {.styleName = "附录", .numStyle = 4, .leftModi = "附录", .rightModi = ""},
            .thesisMargins = New ThesisMargins With {.marginTop = margins(0), .marginBottom = margins(1), .marginLeft = margins(2), .marginRight = margins(3)},
            .pageLayout = New ThesisPageLayout With {.topHoriLine = True, .bottomHoriLine = False, .topHoriLineWidth = 1, .bottomHoriLineWidth = 1},
            .pageNum = New ThesisPageNum With {.pageNumStyle4Fore = pageNumStyle4Fore, .pageNumStyle4Remainder = pageNumStyle4Remainder, .pageNumLoc = 1},
            .templateComponents = New ThesisTemplateComponents With {.coverAdded = components(0), .prefaceAdded = components(1),
                .abstractChsAdded = components(2), .abstractEngAdded = components(3), .contentsAdded = components(4),
                .chapSecAdded = components(5), .refsAdded = components(6), .appendixAdded = components(7)},
            .chapSec = New ThesisChapSec With {.headingNumIncluded = True, .chapterCount = chapterCount, .headingLvl = 3,
                .headingBold = True, .chapAlignMiddle = chapAlignMiddle}
        }
    End Function

    ''' <summary>
    ''' ByRef: the caller's variable is replaced by a new setup. Here there are three
    ''' arabic-numbered levels, a "第…章" chapter prefix and suffix, a body of 小四 at 20 pt, a 3 cm
    ''' left margin, five chapters, and centered chapter headings. Every component is on except the
    ''' preface.
    ''' </summary>
    Public Sub InitSetupVars4DegreeThesisScience(ByRef ts As TemplateSetup)
        ts = NewTemplateSetup("学位论文（理科）",
            {Heading("黑体", "三号(16)", 24, 18, 0, "第", "章"), Heading("黑体", "四号(14)", 12, 6, 0, "", ""), Heading("黑体", "小四(12)", 6, 6, 0, "", "")},
            "小四(12)", 20, {2.5D, 2.5D, 3D, 2.5D}, 0, 2, {True, False, True, True, True, True, True, True}, 5, True)
    End Sub

    ''' <summary>
    ''' Four numbered levels, all with numStyle 6, wrapped as 第…章, 第…节, …、 and （…）. The layout
    ''' matches the science setup except that the chapter count is 4.
    ''' </summary>
    Public Sub InitSetupVars4DegreeThesisLiterature(ByRef ts As TemplateSetup)
        ts = NewTemplateSetup("学位论文（文科）",
            {Heading("黑体", "三号(16)", 24, 18, 6, "第", "章"), Heading("黑体", "四号(14)", 12, 6, 6, "第", "节"),
             Heading("黑体", "小四(12)", 6, 6, 6, "", "、"), Heading("宋体", "小四(12)", 0, 0, 6, "（", "）")},
            "小四(12)", 20, {2.5D, 2.5D, 3D, 2.5D}, 0, 2, {True, False, True, True, True, True, True, True}, 4, True)
    End Sub

    ''' <summary>
    ''' Smaller headings and a 五号 body at 16 pt line spacing. It has no cover, preface, contents or
    ''' appendix, page-number style 0 throughout, and chapters that are not centered.
    ''' </summary>
    Public Sub InitSetupVars4AcademicPaper(ByRef ts As TemplateSetup)
        ts = NewTemplateSetup("学术论文",
            {Heading("黑体", "四号(14)", 12, 6, 0, "", ""), Heading("黑体", "小四(12)", 6, 6, 0, "", ""), Heading("楷体", "五号(10.5)", 0, 0, 0, "", "")},
            "五号(10.5)", 16, {2.5D, 2.5D, 2D, 2D}, 0, 0, {False, False, True, True, False, True, True, False}, 4, False)
    End Sub

    ''' <summary>
    ''' Starts at 小二 headings with a 22 pt body line spacing and even 2.5 margins. It adds a preface
    ''' but no abstracts, and uses page-number styles 2 for the front part and 4 for the rest.
    ''' </summary>
    Public Sub InitSetupVars4TechnicalReport(ByRef ts As TemplateSetup)
        ts = NewTemplateSetup("技术报告",
            {Heading("黑体", "小二(18)", 24, 18, 0, "", ""), Heading("黑体", "三号(16)", 12, 6, 0, "", ""), Heading("黑体", "四号(14)", 6, 6, 0, "", "")},
            "小四(12)", 22, {2.5D, 2.5D, 2.5D, 2.5D}, 2, 4, {True, True, False, False, True, True, True, True}, 3, False)
    End Sub
#End Region

#Region "Default planet wheel setups"
    ''' <summary>
    ''' One shortcut per planet, the common editing commands in order; a repeat of 1 sends the keys
    ''' once.
    ''' </summary>
    Private Shared Function NewPlanetWheelSetup(ByVal wheelTypeName As String, ByVal n As Integer, ByVal planetSize As Integer,
                                                ByVal planetOrient As Integer) As PlanetWheelSetup
        ' Six name, keys and repeat triples. With n above 6, Take still yields only these six.
        Dim commands As String()() = {New String() {"复制", "Ctrl+C", "1"}, New String() {"粘贴", "Ctrl+V", "1"}, New String() {"剪切", "Ctrl+X", "1"},
                                      New String() {"撤销", "Ctrl+Z", "1"}, New String() {"恢复", "Ctrl+Y", "1"}, New String() {"保存", "Ctrl+S", "1"}}
        ' Every wheel gets a 200 orbit, SteelBlue planets and a Gray orbit stored as ARGB
        ' integers, with letters and orbit shown. Each taken triple is cloned into its own array
        ' in listSCkeys.
        Return New PlanetWheelSetup With {.wheelTypeName = wheelTypeName, .planetSize = planetSize, .planetOrient = planetOrient,
            .orbitSize = 200, .planetColor = Color.SteelBlue.ToArgb(), .orbitColor = Color.Gray.ToArgb(), .showLetter = True, .showOrbit = True,
            .listSCkeys = commands.Take(n).Select(Function(c) CType(c.Clone(), String())).ToList()}
    End Function

    ''' <summary>
    ''' Two planets of size 48 at orientation 0. The sizes given shrink as planets are added: 48,
    ''' 44, 40, 40, 36.
    ''' </summary>
    Public Sub InitSetupVars4TwoPlanetsWheel(ByRef pw As PlanetWheelSetup)
        pw = NewPlanetWheelSetup("双星轮盘", 2, 48, 0)
    End Sub

    ''' <summary>
    ''' Three planets of size 44. The orientation alternates between 0 and 90 from one wheel type to
    ''' the next.
    ''' </summary>
    Public Sub InitSetupVars4ThreePlanetsWheel(ByRef pw As PlanetWheelSetup)
        pw = NewPlanetWheelSetup("三星轮盘", 3, 44, 90)
    End Sub

    ''' <summary>
    ''' Four planets of size 40 at orientation 0.
    ''' </summary>
    Public Sub InitSetupVars4FourPlanetsWheel(ByRef pw As PlanetWheelSetup)
        pw = NewPlanetWheelSetup("四星轮盘", 4, 40, 0)
    End Sub

    ''' <summary>
    ''' Five planets, also of size 40, at orientation 90.
    ''' </summary>
    Public Sub InitSetupVars4FivePlanetsWheel(ByRef pw As PlanetWheelSetup)
        pw = NewPlanetWheelSetup("五星轮盘", 5, 40, 90)
    End Sub

    ''' <summary>
    ''' Six planets of size 36. With n = 6 every command in the list gets a planet.
    ''' </summary>
    Public Sub InitSetupVars4SixPlanetsWheel(ByRef pw As PlanetWheelSetup)
        pw = NewPlanetWheelSetup("六星轮盘", 6, 36, 0)
    End Sub
#End Region

#Region "Setups to XML"
    ''' <summary>
    ''' Writes decimals with the invariant culture, so 2.5D becomes "2.5" even where the system uses
    ''' a comma as decimal separator.
    ''' </summary>
    Private Shared Function Inv(ByVal d As Decimal) As String
        Return d.ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Returns an array, not one element, so callers can nest the nine children directly inside
    ''' their own wrapper element (NormalText, RefsList, or a heading). Unit values are written as
    ''' they are.
    ''' </summary>
    Private Shared Function NormalStyleToXElems(ByVal s As ThesisNormalStyle) As XElement()
        Return {New XElement("StyleName", s.styleName), New XElement("FontName", s.fontName), New XElement("FontSize", s.fontSize),
                New XElement("SpaceBeforeValue", Inv(s.spaceBeforeValue)), New XElement("SpaceAfterValue", Inv(s.spaceAfterValue)),
                New XElement("LineSpacingValue", Inv(s.lineSpacingValue)), New XElement("SpaceBeforeUnit", s.spaceBeforeUnit),
                New XElement("SpaceAfterUnit", s.spaceAfterUnit), New XElement("LineSpacingUnit", s.lineSpacingUnit)}
    End Function

    ''' <summary>
    ''' The nine shared style elements come first, then five heading-only ones. CStr writes the two
    ''' Booleans as "True" or "False".
    ''' </summary>
    Private Shared Function HeadingStyleToXElem(ByVal name As String, ByVal s As ThesisHeadingStyle) As XElement
        Return New XElement(name, NormalStyleToXElems(s), New XElement("DispOnlySelf", CStr(s.dispOnlySelf)),
                            New XElement("ModiOnlySelf", CStr(s.modiOnlySelf)), New XElement("NumStyle", s.numStyle),
                            New XElement("LeftModi", s.leftModi), New XElement("RightModi", s.rightModi))
    End Function

    ''' <summary>
    ''' Friend Shared, so any code in the assembly can serialize a setup without a Mru instance;
    ''' CreateMruFile and UpdateMruXmlFile both use it.
    ''' </summary>
    Friend Shared Function TemplateSetupToXElem(ByVal ts As TemplateSetup) As XElement
        ' The nine heading styles are put in level order, so the Select index below gives their
        ' element names.
        Dim headings = {ts.heading1Style, ts.heading2Style, ts.heading3Style, ts.heading4Style, ts.heading5Style,
                        ts.heading6Style, ts.heading7Style, ts.heading8Style, ts.heading9Style}
        ' Select's index overload names the heading elements: index 0 gives Lvl1Heading and index
        ' 8 gives Lvl9Heading. Decimal margins and the chapter count go through Inv, while
        ' integers and Booleans are written as XElement or CStr format them.
        Return New XElement("TemplateSetup", New XAttribute("Caption", ts.caption),
            headings.Select(Function(h, i) HeadingStyleToXElem("Lvl" & (i + 1) & "Heading", h)),
            New XElement("NormalText", NormalStyleToXElems(ts.normalStyle)),
            New XElement("RefsList", NormalStyleToXElems(ts.refsListStyle)),
            New XElement("AppendixHead", New XElement("StyleName", ts.appendixHeadStyle.styleName),
                New XElement("NumStyleLegal", CStr(ts.appendixHeadStyle.modiOnlySelf)), New XElement("NumStyle", ts.appendixHeadStyle.numStyle),
                New XElement("LeftModi", ts.appendixHeadStyle.leftModi), New XElement("RightModi", ts.appendixHeadStyle.rightModi)),
            New XElement("Margins", New XElement("MarginTop", Inv(ts.thesisMargins.marginTop)), New XElement("MarginBottom", Inv(ts.thesisMargins.marginBottom)),
                New XElement("MarginLeft", Inv(ts.thesisMargins.marginLeft)), New XElement("MarginRight", Inv(ts.thesisMargins.marginRight))),
            New XElement("PageLayout", New XElement("TopHoriLine", CStr(ts.pageLayout.topHoriLine)), New XElement("BottomHoriLine", CStr(ts.pageLayout.bottomHoriLine)),
                New XElement("TopHoriLineWidth", ts.pageLayout.topHoriLineWidth), New XElement("BottomHoriLineWidth", ts.pageLayout.bottomHoriLineWidth)),
            New XElement("PageNum", New XElement("PageNumStyle4Fore", ts.pageNum.pageNumStyle4Fore),
                New XElement("PageNumStyle4Remainder", ts.pageNum.pageNumStyle4Remainder), New XElement("PageNumLoc", ts.pageNum.pageNumLoc),
                New XElement("ContentsWithoutPage", CStr(ts.pageNum.contentsWithoutPage))),
            New XElement("TemplateComponents",
                New XElement("CoverAdded", CStr(ts.templateComponents.coverAdded)), New XElement("PrefaceAdded", CStr(ts.templateComponents.prefaceAdded)),
                New XElement("AbstractChsAdded", CStr(ts.templateComponents.abstractChsAdded)), New XElement("AbstractEngAdded", CStr(ts.templateComponents.abstractEngAdded)),
                New XElement("ContentsAdded", CStr(ts.templateComponents.contentsAdded)), New XElement("ChapSecAdded", CStr(ts.templateComponents.chapSecAdded)),
                New XElement("RefsAdded", CStr(ts.templateComponents.refsAdded)), New XElement("AppendixAdded", CStr(ts.templateComponents.appendixAdded))),
            New XElement("ChapSec", New XElement("HeadingNumIncluded", CStr(ts.chapSec.headingNumIncluded)),
                New XElement("ChapterCount", Inv(ts.chapSec.chapterCount)), New XElement("HeadingLvl", ts.chapSec.headingLvl),
                New XElement("DelBlackDot", CStr(ts.chapSec.delBlackDot)), New XElement("HeadingBold", CStr(ts.chapSec.headingBold)),
                New XElement("ChapAlignMiddle", CStr(ts.chapSec.chapAlignMiddle)), New XElement("ChapStartAtZero", CStr(ts.chapSec.chapStartAtZero))))
    End Function

    ''' <summary>
    ''' Each shortcut entry becomes an Item holding indexes 0, 1 and 2 as CommandName, CommandSCkeys
    ''' and CommandSCrepeat, so every inner array needs at least three entries. Colors are written
    ''' as integers.
    ''' </summary>
    Private Shared Function PlanetWheelSetupToXElem(ByVal pw As PlanetWheelSetup) As XElement
        Return New XElement("PlanetWheelSetup", New XAttribute("WheelTypeName", pw.wheelTypeName),
            New XElement("PlanetSize", pw.planetSize), New XElement("PlanetOrient", pw.planetOrient), New XElement("OrbitSize", pw.orbitSize),
            New XElement("PlanetColor", pw.planetColor), New XElement("OrbitColor", pw.orbitColor),
            New XElement("ShowLetter", CStr(pw.showLetter)), New XElement("ShowOrbit", CStr(pw.showOrbit)),
            New XElement("SCkeysList", pw.listSCkeys.Select(Function(sc) New XElement("Item", New XElement("CommandName", sc(0)),
                New XElement("CommandSCkeys", sc(1)), New XElement("CommandSCrepeat", sc(2))))))
    End Function

    ''' <summary>
    ''' Fills nine existing child elements of the given caption element. The element passed must not
    ''' be Nothing, and each named child must already be present in the file.
    ''' </summary>
    Private Shared Sub SetCaptionParams(ByVal xElem As XElement, ByVal cp As CaptionParams)
        SetVals(xElem, "lbl", cp.lbl, "pos", CInt(cp.pos), "fontName", cp.fontName, "fontSize", cp.fontSize, "fontBold", cp.fontBold,
                "fontItalic", cp.fontItalic, "chapterLevel", cp.chapterLevel, "sepSymbol", CInt(cp.sepSymbol), "notInclLbl", cp.notInclLbl)
    End Sub

    ''' <summary>
    ''' Pairs of element name and value. CStr writes Booleans as True/False and numbers in the
    ''' current culture, the way InitProps converts them back.
    ''' </summary>
    Private Shared Sub SetVals(ByVal parent As XElement, ByVal ParamArray namesAndValues As Object())
        ' Step 2 walks the pairs: names sit at even indexes and values at the odd index after
        ' them. An odd count leaves the last name without a value, and i + 1 then runs past the
        ' end.
        For i As Integer = 0 To namesAndValues.Length - 1 Step 2
            ' Only existing elements are updated, never created, so a name missing under parent
            ' makes Element return Nothing and the assignment throws. Setting Value replaces the
            ' element's whole content with the text.
            parent.Element(CStr(namesAndValues(i))).Value = CStr(namesAndValues(i + 1))
        Next
    End Sub
#End Region

#Region "Update mru.dat"
    ''' <summary>
    ''' Writes every setting in one pass and saves once at the end, so an exception partway through
    ''' leaves the file as it was, with only the in-memory tree changed. capParsForFig and
    ''' capParsForTab must each hold at least two entries.
    ''' </summary>
    Public Sub UpdateMruXmlFile(ByVal sizeLvl As Integer, ByVal photoFrmPos As Integer, ByVal photoFrmPortrait As Boolean, ByVal drawerStartPos As Integer,
                                ByVal trailingChar As String, ByVal trailingChar4CapLbl As String, ByVal formatSettings As Integer,
                                ByVal refStyleNormal As Boolean, ByVal refListPara As Boolean, ByVal autoMergeConsecRefs As Boolean,
                                ByVal autoPopRefTypeOptions As Boolean, ByVal autoCaption As Boolean, ByVal chapNumLegal As Boolean,
                                ByVal autoInsertRef As Boolean, ByVal autoChangePicSize As Boolean, ByVal changePicHeight As Boolean,
                                ByVal changePicWidth As Boolean, ByVal popUpDrawer As Boolean, ByVal popUpDrawerSCKeys As Integer,
                                ByVal popUpFuncMenu As Boolean, ByVal mfFmPopupPixels As Decimal, ByVal cmsColor As Integer, ByVal setupFormColor As Integer,
                                ByVal adjustPicViaMW As Boolean, ByVal scrollDocViaMW As Boolean, ByVal regSCKeys As Boolean, ByVal planetWheelOn As Boolean,
                                ByVal showWheelKey As Integer, ByVal switchWheelKey As Integer, ByVal fnIndent As Boolean, ByVal fnSepIndent As Boolean,
                                ByVal numberStyle As String, ByVal numberRule As Integer, ByVal fnSBV As Decimal, ByVal fnSBU As Integer,
                                ByVal figCapCRheadText As String, ByVal figCapCRendText As String, ByVal tabCapCRheadText As String,
                                ByVal tabCapCRendText As String, ByVal equCapCRheadText As String, ByVal equCapCRendText As String,
                                ByVal paperCheck As Boolean, ByVal paperModify As Boolean, ByVal countCharged As Decimal,
                                ByVal capParsForFigCur As Integer, ByVal capParsForTabCur As Integer,
                                ByVal capParsForFig() As CaptionParamsForFigAndTab, ByVal capParsForTab() As CaptionParamsForFigAndTab,
                                ByVal capParsForEqu As CaptionParamsForEqu, ByVal bilinForFig As BilinForFigAndTab, ByVal bilinForTab As BilinForFigAndTab,
                                ByVal picSize As PictureSize, ByVal scKeysForBtns As ShortCutKeysForBtns, ByVal curWheelSetupID As Integer,
                                ByVal planetWheelSetups As List(Of PlanetWheelSetup), ByVal curTemplateSetupID As Integer,
                                ByVal thesisTemplateSetups As List(Of TemplateSetup))
        ' These elements sit directly under the root. Some parameter names differ from their
        ' element names, such as sizeLvl being written to DrawerSize.
        SetVals(mruXElem, "DrawerSize", sizeLvl, "PhotoFrmPos", photoFrmPos, "PhotoFrmPortrait", photoFrmPortrait, "DrawerStartPos", drawerStartPos,
                "TrailingChar", trailingChar, "TrailingChar4CapLbl", trailingChar4CapLbl, "FormatSettings", formatSettings,
                "RefStyleNormal", refStyleNormal, "RefListPara", refListPara, "AutoMergeConsecRefs", autoMergeConsecRefs,
                "AutoPopRefTypeOptions", autoPopRefTypeOptions, "AutoCaption", autoCaption, "ChapNumLegal", chapNumLegal,
                "AutoInsertRef", autoInsertRef, "AutoChangePicSize", autoChangePicSize, "ChangePicHeight", changePicHeight,
                "ChangePicWidth", changePicWidth, "PopUpDrawer", popUpDrawer, "PopUpDrawerSCKeys", popUpDrawerSCKeys,
                "PopUpFuncMenu", popUpFuncMenu, "MfFmPopupPixels", mfFmPopupPixels, "CmsColor", cmsColor, "SetupFormColor", setupFormColor,
                "AdjustPicViaMW", adjustPicViaMW, "ScrollDocViaMW", scrollDocViaMW, "RegSCKeys", regSCKeys, "PlanetWheelOn", planetWheelOn,
                "ShowWheelKey", showWheelKey, "SwitchWheelKey", switchWheelKey, "FnIndent", fnIndent, "FnSepIndent", fnSepIndent,
                "NumberStyle", numberStyle, "NumberRule", numberRule, "FnSBV", fnSBV, "FnSBU", fnSBU,
                "FigCapCRheadText", figCapCRheadText, "FigCapCRendText", figCapCRendText, "TabCapCRheadText", tabCapCRheadText,
                "TabCapCRendText", tabCapCRendText, "EquCapCRheadText", equCapCRheadText, "EquCapCRendText", equCapCRendText,
                "PaperCheck", paperCheck, "PaperModify", paperModify, "CountCharged", countCharged,
                "CapParsForFigCur", capParsForFigCur, "CapParsForTabCur", capParsForTabCur)
        ' Only indexes 0 and 1 of each caption array are stored, in elements named with the index:
        ' CapParsForFig0, CapParsForFig1, CapParsForTab0 and CapParsForTab1.
        SetCaptionParams(mruXElem.Element("CapParsForFig0"), capParsForFig(0))
        SetCaptionParams(mruXElem.Element("CapParsForFig1"), capParsForFig(1))
        SetCaptionParams(mruXElem.Element("CapParsForTab0"), capParsForTab(0))
        SetCaptionParams(mruXElem.Element("CapParsForTab1"), capParsForTab(1))
        ' The equation caption uses the same nine shared caption fields as figures and tables. The
        ' next call adds its two modifiers in the same element.
        SetCaptionParams(mruXElem.Element("CapParsForEqu"), capParsForEqu)
        SetVals(mruXElem.Element("CapParsForEqu"), "leftModifier", capParsForEqu.leftModifier, "rightModifier", capParsForEqu.rightModifier)
        ' Each bilingual setting keeps only its flag and idxLbl1.
        SetVals(mruXElem.Element("BilinForFig"), "isBilin", bilinForFig.isBilin, "idxLbl1", bilinForFig.idxLbl1)
        SetVals(mruXElem.Element("BilinForTab"), "isBilin", bilinForTab.isBilin, "idxLbl1", bilinForTab.idxLbl1)
        SetVals(mruXElem.Element("PicSize"), "height", picSize.height, "width", picSize.width)
        With scKeysForBtns
            SetVals(mruXElem.Element("SCKeysForBtns"), "SCQuickCap", .scQuickCap, "SCFigCap", .scFigCap, "SCTabCap", .scTabCap,
                    "SCEquCap", .scEquCap, "SCRecordRef", .scRecordRef, "SCInsertRef", .scInsertRef, "SCEditRefs", .scEditRefs,
                    "SCRecordLoc", .scRecordLoc, "SCReturnLoc", .scInsertFootNote)
        End With
        ' ReplaceNodes swaps out the child setups but leaves the element's attributes.
        ' SetAttributeValue then adds or overwrites the current-setup ID beside them.
        With mruXElem.Element("PlanetWheelSetups")
            ' The list is written in its given order, so the stored ID refers to a position in
            ' this sequence as the caller counts it.
            .ReplaceNodes(planetWheelSetups.Select(AddressOf PlanetWheelSetupToXElem))
            .SetAttributeValue("CurWheelSetupID", curWheelSetupID)
        End With
        ' Same pattern for templates: the list replaces the stored setups whole, so a template the
        ' caller removed disappears from the file.
        With mruXElem.Element("ThesisTemplateSetups")
            .ReplaceNodes(thesisTemplateSetups.Select(AddressOf TemplateSetupToXElem))
            .SetAttributeValue("CurTemplateSetupID", curTemplateSetupID)
        End With
        ' The file is written once per call, after every element above has been set.
        Save()
    End Sub

    ''' <summary>
    ''' Each single-value updater below changes one root-level element that must already exist, then
    ''' saves the whole file right away.
    ''' </summary>
    Public Sub UpdateMruXmlFileRSCount(ByVal cnt As Integer)
        SetVals(mruXElem, "RSCount", cnt)
        Save()
    End Sub

    ''' <summary>
    ''' Replaces all children with one HeadingName per string, in list order. An empty list leaves
    ''' RSHeadingNames with no children.
    ''' </summary>
    Public Sub UpdateMruXmlFileRSHeadingNames(ByVal hns As List(Of String))
        mruXElem.Element("RSHeadingNames").ReplaceNodes(hns.Select(Function(hn) New XElement("HeadingName", hn)))
        Save()
    End Sub

    ''' <summary>
    ''' Written through CStr like every SetVals value, so the string is stored as given.
    ''' </summary>
    Public Sub UpdateMruXmlFileSerialNum(ByVal serialNum As String)
        SetVals(mruXElem, "SerialNumber", serialNum)
        Save()
    End Sub

    ''' <summary>
    ''' Same pattern: one existing element, then an immediate save.
    ''' </summary>
    Public Sub UpdateMruXmlFileTadId(ByVal tadId As String)
        SetVals(mruXElem, "TadId", tadId)
        Save()
    End Sub

    ''' <summary>
    ''' The time is stored as the caller formatted it; nothing here parses or checks it.
    ''' </summary>
    Public Sub UpdateMruXmlFileRegTime(ByVal regTime As String)
        SetVals(mruXElem, "RegTime", regTime)
        Save()
    End Sub

    ''' <summary>
    ''' The integer is written through CStr.
    ''' </summary>
    Public Sub UpdateMruXmlFilePurchPeriod(ByVal purchPeriod As Integer)
        SetVals(mruXElem, "PurchPeriod", purchPeriod)
        Save()
    End Sub

    ''' <summary>
    ''' Miscellaneous holds whatever text the caller passes.
    ''' </summary>
    Public Sub UpdateMruXmlFileMisc(ByVal misc As String)
        SetVals(mruXElem, "Miscellaneous", misc)
        Save()
    End Sub

    ''' <summary>
    ''' The value goes to the FnSBW element.
    ''' </summary>
    Public Sub UpdateMruXmlFileFnsb(ByVal fnsb As String)
        SetVals(mruXElem, "FnSBW", fnsb)
        Save()
    End Sub

    ''' <summary>
    ''' Unlike the template decimals, CountLeft goes through CStr and so uses the current culture's
    ''' decimal separator.
    ''' </summary>
    Public Sub UpdateMruXmlFileCountLeft(ByVal countLeft As Decimal)
        SetVals(mruXElem, "CountLeft", countLeft)
        Save()
    End Sub

    ''' <summary>
    ''' The Boolean is stored as "True" or "False".
    ''' </summary>
    Public Sub UpdateMruXmlFileRefFormatSimplified(ByVal rfs As Boolean)
        SetVals(mruXElem, "RefFormatSimplified", rfs)
        Save()
    End Sub

    ''' <summary>
    ''' Same as above, for NavSelectOn.
    ''' </summary>
    Public Sub UpdateMruXmlFileNavSelectOn(ByVal nso As Boolean)
        SetVals(mruXElem, "NavSelectOn", nso)
        Save()
    End Sub
#End Region

End Class
