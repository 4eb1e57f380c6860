' Stands in for DevComponents DotNetBar (DevComponents.DotNetBar2.dll): the styling enums and style
' objects. Styles are plain properties; the controls read the few colours they can show.
Namespace DevComponents.DotNetBar

    Public Enum eAlertAnimation
        None
        TopToBottom
    End Enum

    Public Enum eBackgroundImagePosition
        Stretch
        Tile
    End Enum

    Public Enum eBallonStyle
        Balloon
        Alert
    End Enum

    <Flags()> Public Enum eBorderSide
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
    End Enum

    Public Enum eBorderType
        None
        SingleLine
        Raised
        Etched
    End Enum

    Public Enum eButtonColor
        Flat
        BlueWithBackground
        OrangeWithBackground
        Office2007WithBackground
        BlueOrb
        Orange
    End Enum

    Public Enum eButtonImageListSelection
        NotSet
    End Enum

    Public Enum eButtonStyle
        [Default]
        ImageAndText
    End Enum

    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum

    ''' <summary>
    ''' This stub lists only some of DotNetBar's colour scheme parts; the library has many more.
    ''' </summary>
    Public Enum eColorSchemePart
        None
        BarBackground
        BarBackground2
        BarDockedBorder
        BarDockedText
        PanelBackground
        PanelBackground2
        PanelText
        PanelBorder
        ExplorerBarBackground
        ExplorerBarBackground2
        ItemText
        ItemPressedBackground
        ItemPressedBackground2
        ItemPressedText
        TabBackground
        TabBackground2
    End Enum

    Public Enum eCornerType
        Inherit
        Square
        Rounded
    End Enum

    Public Enum eDockSide
        None
        Left
        Right
        Top
        Bottom
    End Enum

    ''' <summary>
    ''' This stub lists only some of DotNetBar's styles; the library also has later ones such as
    ''' Metro.
    ''' </summary>
    Public Enum eDotNetBarStyle
        OfficeXP
        Office2000
        VS2005
        Office2003
        Office2007
        Office2010
        StyleManagerControlled
    End Enum

    Public Enum eExplorerBarStockStyle
        SystemColors
        Custom
        None
        Office2007Mail
        Office2007ButtonItemDockedBar
        SideNavigationPaneBackground
        Navigation2007
    End Enum

    Public Enum eGrabHandleStyle
        None
        Handle
        ToolBar
        Caption
        ResizeHandle
    End Enum

    Public Enum eHotTrackingStyle
        Automatic
        Color
        Image
        Underline
    End Enum

    Public Enum eImagePosition
        Left
        Top
        Right
        Bottom
    End Enum

    Public Enum eLayoutType
        ToolBar
        DockContainer
    End Enum

    Public Enum eOrientation
        Horizontal
        Vertical
    End Enum

    Public Enum ePopupSide
        [Default]
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum eShortcut
        None = 0
        Ins = Keys.Insert
        Del = Keys.Delete
        F1 = Keys.F1
        CtrlA = Keys.Control Or Keys.A
        CtrlC = Keys.Control Or Keys.C
        CtrlV = Keys.Control Or Keys.V
        CtrlX = Keys.Control Or Keys.X
        CtrlZ = Keys.Control Or Keys.Z
    End Enum

    Public Enum eStyleBorderType
        None
        Solid
        Etched
        [Single]
    End Enum

    Public Enum eStyleTextAlignment
        Near
        Center
        Far
    End Enum

    Public Enum eSuperTabStyle
        Office2007
        VisualStudio2008Dock
        VisualStudio2008Document
    End Enum

    Public Enum eTabLayoutType
        FitContainer
        FixedWithNavigationBox
        MultiLine
    End Enum

    Public Enum eTabStripStyle
        Flat
        OneNote
        VS2005
        Office2007
        Office2007Document
    End Enum

    Public Enum eWizardButtonState
        Auto
        [True]
        [False]
    End Enum

    ''' <summary>A colour given directly or by the part of the colour scheme it follows.</summary>
    Public Class ColorEx
        Public Property Color As Color = Color.Empty
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>The look of an element: background, border, corners and text.</summary>
    Public Class ElementStyle
        Inherits Component

        Public Property Name As String = ""
        Public Property [Class] As String = ""
        Public Property CornerType As eCornerType
        Public Property CornerTypeTopLeft As eCornerType
        Public Property CornerTypeTopRight As eCornerType
        Public Property CornerDiameter As Integer
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property BackColorGradientAngle As Integer
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property TextColor As Color = Color.Empty
        Public Property TextColorSchemePart As eColorSchemePart
        Public Property TextAlignment As eStyleTextAlignment
        Public Property Font As Font
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderTopColor As Color = Color.Empty
        Public Property BorderTopColorSchemePart As eColorSchemePart
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTopWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
    End Class

    ''' <summary>The look of a panel or group item.</summary>
    Public Class ItemStyle
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BackColor2 As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public ReadOnly Property ForeColor As New ColorEx
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property GradientAngle As Integer
        Public Property Alignment As StringAlignment
        Public Property BackgroundImagePosition As eBackgroundImagePosition
        Public Property MarginLeft As Integer
    End Class

    ''' <summary>The shortcut keys a manager passes on.</summary>
    Public Class ShortcutsCollection
        Inherits List(Of eShortcut)
    End Class

End Namespace
