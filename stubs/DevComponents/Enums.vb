' Stand-in for the DevComponents DotNetBar enums that the designers assign.

Namespace DevComponents.DotNetBar

    Public Enum eBackgroundImagePosition
        Tile
    End Enum

    Public Enum eBorderType
        SingleLine
        RaisedInner
    End Enum

    Public Enum eButtonColor
        OrangeWithBackground
    End Enum

    Public Enum eButtonStyle
        ImageAndText
    End Enum

    Public Enum eColorSchemePart
        BarBackground
        BarBackground2
        BarDockedBorder
        ItemText
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Enum eCornerType
        Rounded
    End Enum

    ''' <summary>
    ''' Only Office2007 is here; DotNetBar's enum also has OfficeXP, Office2003 and other styles.
    ''' </summary>
    Public Enum eDotNetBarStyle
        Office2007
    End Enum

    Public Enum eOrientation
        Horizontal
        Vertical
    End Enum

    Public Enum eStyleBackgroundImage
        Center
    End Enum

    Public Enum eStyleBorderType
        Solid
    End Enum

    Public Enum eStyleTextAlignment
        Near
        Center
    End Enum

End Namespace
