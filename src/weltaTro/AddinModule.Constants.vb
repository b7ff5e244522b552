Imports AddinExpress.MSO
Imports LogicNP.CryptoLicensing
Imports Newtonsoft.Json
Imports System.Security.Cryptography

Namespace weltaTro
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Tag names under which presentation-level settings are stored; each Set and Get pair in the
    ''' tag routines writes and reads one of them, and an empty value means cleared.
    ''' </summary>
    Private Const m_cnstSTART_NUMBER_NAME As String = Consts.sPresStartNumberTagName
    Private Const m_cnstHIGH_NUMBER_NAME As String = Consts.sPresHighNumberTagName
    Private Const m_cnstCOLOR_NAME As String = Consts.sPresNumberColorTagName
    Private Const m_cnstPREFIX_NAME As String = Consts.sPresNumberPrefixTagName
    Private Const m_cnstSUFFIX_NAME As String = Consts.sPresNumberSuffixTagName
    Private Const m_cnstNUMBER_LENGHT_NAME As String = Consts.sPresNumberLenghtTagName
    Private Const m_cnstSHAPE_ALIGN_NAME As String = Consts.sShapeAlign
    Private Const m_cnstSHAPE_PARAMS_NAME As String = Consts.sShapeParams
    Private Const m_cnstINDENT_TOP_LEFT_TOP_NAME As String = Consts.sIndentTopLeft_Top
    Private Const m_cnstINDENT_TOP_LEFT_LEFT_NAME As String = Consts.sIndentTopLeft_Left
    Private Const m_cnstINDENT_TOP_RIGHT_TOP_NAME As String = Consts.sIndentTopRight_Top
    Private Const m_cnstINDENT_TOP_RIGHT_RIGHT_NAME As String = Consts.sIndentTopRight_Right
    Private Const m_cnstINDENT_BOTTOM_LEFT_BOTTOM_NAME As String = Consts.sIndentBottomLeft_Bottom
    Private Const m_cnstINDENT_BOTTOM_LEFT_LEFT_NAME As String = Consts.sIndentBottomLeft_Left
    Private Const m_cnstINDENT_BOTTOM_CENTER_BOTTOM_NAME As String = Consts.sIndentBottomCenter_Bottom
    Private Const m_cnstINDENT_BOTTOM_RIGHT_BOTTOM_NAME As String = Consts.sIndentBottomRight_Bottom
    Private Const m_cnstINDENT_BOTTOM_RIGHT_RIGHT_NAME As String = Consts.sIndentBottomRight_Right
    Private Const m_cnstFONT_NAME_NAME As String = Consts.sShapeFont
    ''' <summary>
    ''' The touch name is the same constant as PrideLinNumberTagHighest below, so TouchPresentation,
    ''' UNTouchPresentation, HasBeenTouched and DeleteNumbers all work on one presentation tag.
    ''' </summary>
    Private Const m_cnstTOUCH_NAME As String = Consts.sTouchedTagName
    Private Const m_cnstTOUCH_VALUE As String = Consts.sTouchedTagValue
    ''' <summary>
    ''' Used as a name prefix: RemoveStandardPageNumber deletes the first shape on a slide whose
    ''' name starts with it.
    ''' </summary>
    Private Const m_cnstSLIDE_NUMBER_NAME As String = Consts.sStandardPageShapeName
    Private Const PrideLinDateTag As String = Consts.sDateTagName
    Private Const PrideLinPresNameTag As String = Consts.sPresTagName
    Private Const PrideLinNumberTagHighest As String = Consts.sTouchedTagName
    ''' <summary>
    ''' PrideLinTextNumber and TAG_TYPE share one tag name, and gnTEXT_FIELD_NAME and
    ''' TAG_TYPE_NUMBER share one value; the pair marks the number shapes that AddSlideNumber
    ''' creates and that ShapeTaggedWith finds, ignoring case.
    ''' </summary>
    Private Const PrideLinTextNumber As String = Consts.sSlideNumberShapeTagName
    Private Const TAG_TYPE As String = Consts.sSlideNumberShapeTagName
    Private Const gnTEXT_FIELD_NAME As String = Consts.sSlideNumberShapeTagValue
    Private Const TAG_TYPE_NUMBER As String = Consts.sSlideNumberShapeTagValue
    ''' <summary>
    ''' A literal name, unlike the constants above; AddSlideNumber stores each new text box's height
    ''' under it on the shape.
    ''' </summary>
    Private Const TAG_TEXTBOX_HEIGHT As String = "bt_TextboxHeight"
    Private Const NB_SERIAL_NAME As String = "<serial value name>"
    Private Const NB_PRODUCT_ICODE As String = "<product code>"

    ''' <summary>
    ''' Holds the same tag name as PrideLinTextNumber, and enumTagValues the same value as
    ''' gnTEXT_FIELD_NAME, reached through the class names instead.
    ''' </summary>
    Private Class enumTagNames
        Public Const sNUMBER_TYPE As String = Consts.sSlideNumberShapeTagName
    End Class

    Private Class enumTagValues
        Public Const sNUMBER_TYPE As String = Consts.sSlideNumberShapeTagValue
    End Class

    ''' <summary>
    ''' Looks up a resource string by numeric id and hands it back typed as Object rather than
    ''' String.
    ''' </summary>
    Private Shared Function GetHelperValue(ByVal id As Integer) As Object
        Return ResourceStrings.StringResources.GetString(id)
    End Function

#Region "Codigo Relativo a ribbon"
    ''' <summary>
    ''' Give code outside the module access to the ribbon button and gallery controls.
    ''' </summary>
    Public Function GetRibbonButton() As ADXRibbonButton
        Return AdxRibbonButton1
    End Function

    Public Function GetGallery() As ADXRibbonGallery
        Return AdxRibbonGallery1
    End Function

    ''' <summary>
    ''' Each glyph is fetched from a numbered bitmap in Resources2 on every call.
    ''' </summary>
    Private Function GetDefaultGlyph() As Image
        Return Global.Properties.Resources2.GetBitmap01()
    End Function

    Private Function GetDropDownGlyph() As Image
        Return Global.Properties.Resources2.GetBitmap03()
    End Function

    Private Function GetHelpGlyph() As Image
        Return Global.Properties.Resources2.GetBitmap04()
    End Function

    Private Function GetAboutGlyph() As Image
        Return Global.Properties.Resources2.GetBitmap14()
    End Function
#End Region
End Class
End Namespace
