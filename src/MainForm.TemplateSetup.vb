' Fills a TemplateSetup from the XML element that holds one template's formatting: nine heading
' levels, body text, reference list, appendix heading, margins, page layout, page numbering, which
' components are included, and chapter and section options. AssignTemplateSetup runs top to
' bottom. Each step looks up one named child section, builds a fresh settings object from it, and
' stores that object in ts, so each section of ts is replaced rather than merged. Spacing, margin
' and chapter-count values go through Decimal.Parse with the invariant culture, while every other
' value is assigned straight from the element text. Every section and child element named here
' must exist, because a missing one leaves Element returning Nothing, and reading .Value on it
' throws and stops the method part way.
Imports Microsoft.VisualBasic.CallType
Imports System.Drawing.Imaging

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' 从扩展xml节点读取模板设置信息
    ''' </summary>
    ''' <param name="ts">模板设置</param>
    ''' <param name="xElemSetup">保存模板设置的扩展xml节点</param>
    ''' <param name="assignCaption">是否要读取标题字符串</param>
    Friend Sub AssignTemplateSetup(ByRef ts As TemplateSetup, ByVal xElemSetup As Xml.Linq.XElement,
                                   ByVal assignCaption As Boolean)
        ' When assignCaption is False, ts.caption keeps whatever value it already had; the
        ' formatting sections below are read either way.
        If assignCaption Then
            ' Caption is read as an attribute of xElemSetup, not as a child element. If the
            ' attribute is absent, Attribute returns Nothing and .Value throws before any other
            ' member of ts has been touched.
            ts.caption = xElemSetup.Attribute("Caption").Value
        End If
        ' One variable points at each named section in turn. Every block below reassigns it before
        ' reading, so no block relies on the element the previous block used.
        Dim xElem As Xml.Linq.XElement

        ' Lvl1Heading through Lvl9Heading share one layout of fourteen child elements, and the
        ' nine blocks differ only in the section name and the ts member they fill. A child element
        ' added to one level has to be added to all nine, or the levels drift apart.
        xElem = xElemSetup.Element("Lvl1Heading")
        ' ts is passed ByRef, so if TemplateSetup is a value type, the member assignments made in
        ' these With blocks land on the caller's variable and not on a copy.
        With ts
            ' The three spacing values are parsed with InvariantCulture, so a period is always the
            ' decimal separator. For example, "1.5" becomes 1.5 whatever the system locale is,
            ' while "1,5" or an empty element throws FormatException.
            .heading1Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' This block reads the same fourteen children as level 1 and stores the result in
        ' heading2Style.
        xElem = xElemSetup.Element("Lvl2Heading")
        With ts
            ' The initializer finishes building the object before it is assigned. If any child
            ' here is missing or fails to parse, heading2Style keeps its previous value and the
            ' later sections are never read, while heading1Style has already been replaced.
            .heading2Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' Level 3 uses the same layout. Its numStyle, leftModi and rightModi come from the
        ' section's own children, so no level inherits numbering text from the level above.
        xElem = xElemSetup.Element("Lvl3Heading")
        With ts
            ' Fields such as fontSize, dispOnlySelf and numStyle receive the raw element text. If
            ' a field's declared type is not String, the language's implicit conversion applies,
            ' and unlike the Decimal.Parse calls that conversion is not fixed to the invariant
            ' culture.
            .heading3Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' Level 4 follows the same fourteen-child layout into heading4Style.
        xElem = xElemSetup.Element("Lvl4Heading")
        With ts
            ' A spacing pair is split into a number and a unit, read from separate children. For
            ' example, SpaceBeforeValue "0.5" with SpaceBeforeUnit text gives spaceBeforeValue 0.5
            ' and the unit string unchanged.
            .heading4Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' Level 5 follows the same layout into heading5Style.
        xElem = xElemSetup.Element("Lvl5Heading")
        With ts
            .heading5Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' Level 6 follows the same layout into heading6Style.
        xElem = xElemSetup.Element("Lvl6Heading")
        With ts
            .heading6Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' Level 7 follows the same layout into heading7Style.
        xElem = xElemSetup.Element("Lvl7Heading")
        With ts
            .heading7Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' Level 8 follows the same layout into heading8Style.
        xElem = xElemSetup.Element("Lvl8Heading")
        With ts
            .heading8Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' Level 9 is the last heading section. Once this block completes, all nine heading styles
        ' on ts have been replaced with objects built from this XML.
        xElem = xElemSetup.Element("Lvl9Heading")
        With ts
            .heading9Style = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value,
                .dispOnlySelf = xElem.Element("DispOnlySelf").Value,
                .modiOnlySelf = xElem.Element("ModiOnlySelf").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' NormalText reads only nine children: the style name, font, size, and the three spacing
        ' value and unit pairs. It has no numbering or DispOnlySelf/ModiOnlySelf children, and it
        ' builds a ThesisNormalStyle instead of a heading style.
        xElem = xElemSetup.Element("NormalText")
        With ts
            ' The same invariant-culture parsing applies here, so body-text spacing written as
            ' "1.25" reads the same on every locale.
            .normalStyle = New ThesisNormalStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value
            }
        End With

        ' RefsList reads exactly the same nine children as NormalText and stores them in
        ' refsListStyle.
        xElem = xElemSetup.Element("RefsList")
        With ts
            .refsListStyle = New ThesisNormalStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .fontName = xElem.Element("FontName").Value,
                .fontSize = xElem.Element("FontSize").Value,
                .spaceBeforeValue = Decimal.Parse(xElem.Element("SpaceBeforeValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceAfterValue = Decimal.Parse(xElem.Element("SpaceAfterValue").Value, Globalization.CultureInfo.InvariantCulture),
                .lineSpacingValue = Decimal.Parse(xElem.Element("LineSpacingValue").Value, Globalization.CultureInfo.InvariantCulture),
                .spaceBeforeUnit = xElem.Element("SpaceBeforeUnit").Value,
                .spaceAfterUnit = xElem.Element("SpaceAfterUnit").Value,
                .lineSpacingUnit = xElem.Element("LineSpacingUnit").Value
            }
        End With

        ' AppendixHead reads only five children. The font, size and spacing members of this
        ' ThesisHeadingStyle are not assigned here, so they hold whatever the type gives them by
        ' default.
        xElem = xElemSetup.Element("AppendixHead")
        With ts
            ' In this section, modiOnlySelf takes its text from the NumStyleLegal child, not from
            ' a ModiOnlySelf child as in the heading levels.
            .appendixHeadStyle = New ThesisHeadingStyle With {
                .styleName = xElem.Element("StyleName").Value,
                .modiOnlySelf = xElem.Element("NumStyleLegal").Value,
                .numStyle = xElem.Element("NumStyle").Value,
                .leftModi = xElem.Element("LeftModi").Value,
                .rightModi = xElem.Element("RightModi").Value
            }
        End With

        ' All four margins are parsed with InvariantCulture. For example, MarginTop "2.54" gives
        ' 2.54, and a blank or comma-decimal value throws. No unit is read from this section.
        xElem = xElemSetup.Element("Margins")
        With ts
            .thesisMargins = New ThesisMargins With {
                .marginTop = Decimal.Parse(xElem.Element("MarginTop").Value, Globalization.CultureInfo.InvariantCulture),
                .marginBottom = Decimal.Parse(xElem.Element("MarginBottom").Value, Globalization.CultureInfo.InvariantCulture),
                .marginLeft = Decimal.Parse(xElem.Element("MarginLeft").Value, Globalization.CultureInfo.InvariantCulture),
                .marginRight = Decimal.Parse(xElem.Element("MarginRight").Value, Globalization.CultureInfo.InvariantCulture)
            }
        End With

        ' The two line flags and two line widths are taken as raw text into a new
        ' ThesisPageLayout, without any Decimal.Parse step.
        xElem = xElemSetup.Element("PageLayout")
        With ts
            .pageLayout = New ThesisPageLayout With {
                .topHoriLine = xElem.Element("TopHoriLine").Value,
                .bottomHoriLine = xElem.Element("BottomHoriLine").Value,
                .topHoriLineWidth = xElem.Element("TopHoriLineWidth").Value,
                .bottomHoriLineWidth = xElem.Element("BottomHoriLineWidth").Value
            }
        End With

        ' Page numbering holds separate styles for the front part and the remainder, plus the
        ' location and the ContentsWithoutPage option, all assigned from element text.
        xElem = xElemSetup.Element("PageNum")
        With ts
            .pageNum = New ThesisPageNum With {
                .pageNumStyle4Fore = xElem.Element("PageNumStyle4Fore").Value,
                .pageNumStyle4Remainder = xElem.Element("PageNumStyle4Remainder").Value,
                .pageNumLoc = xElem.Element("PageNumLoc").Value,
                .contentsWithoutPage = xElem.Element("ContentsWithoutPage").Value
            }
        End With

        ' The eight component flags are assigned from element text in the order they are declared.
        ' Any of the eight children missing throws here after every earlier section has already
        ' been replaced.
        xElem = xElemSetup.Element("TemplateComponents")
        With ts
            .templateComponents = New ThesisTemplateComponents With {
                .coverAdded = xElem.Element("CoverAdded").Value,
                .prefaceAdded = xElem.Element("PrefaceAdded").Value,
                .abstractChsAdded = xElem.Element("AbstractChsAdded").Value,
                .abstractEngAdded = xElem.Element("AbstractEngAdded").Value,
                .contentsAdded = xElem.Element("ContentsAdded").Value,
                .chapSecAdded = xElem.Element("ChapSecAdded").Value,
                .refsAdded = xElem.Element("RefsAdded").Value,
                .appendixAdded = xElem.Element("AppendixAdded").Value
            }
        End With

        ' ChapSec is the final section. If it fails, ts keeps its old chapSec while every other
        ' section already holds the new values.
        xElem = xElemSetup.Element("ChapSec")
        With ts
            ' Only ChapterCount goes through Decimal.Parse, so "3" and "3.0" are both accepted.
            ' The other six values are assigned as raw text.
            .chapSec = New ThesisChapSec With {
                .headingNumIncluded = xElem.Element("HeadingNumIncluded").Value,
                .chapterCount = Decimal.Parse(xElem.Element("ChapterCount").Value, Globalization.CultureInfo.InvariantCulture),
                .headingLvl = xElem.Element("HeadingLvl").Value,
                .delBlackDot = xElem.Element("DelBlackDot").Value,
                .headingBold = xElem.Element("HeadingBold").Value,
                .chapAlignMiddle = xElem.Element("ChapAlignMiddle").Value,
                .chapStartAtZero = xElem.Element("ChapStartAtZero").Value
            }
        End With
    End Sub
End Class
