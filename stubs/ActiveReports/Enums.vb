' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports3.dll): enumerations.
Namespace Global.DataDynamics.ActiveReports

    Public Enum BorderLineStyle
        None = 0
        Solid = 1
        Dash = 2
        Dot = 3
        DashDot = 4
        DashDotDot = 5
        [Double] = 6
        ThickSolid = 7
        ThickDash = 8
        ThickDot = 9
        ThickDashDot = 10
        ThickDashDotDot = 11
        ThickDouble = 12
        ExtraThickSolid = 13
    End Enum

    Public Enum ColumnDirection
        DownAcross = 0
        AcrossDown = 1
    End Enum

    Public Enum FieldTypeEnum
        None = 0
        [String] = 1
        Value = 2
        UnboundField = 3
    End Enum

    Public Enum GroupKeepTogether
        None = 0
        FirstDetail = 1
        All = 2
    End Enum

    <Flags()> _
    Public Enum LayoutAction
        MoveLayout = 1
        NextRecord = 2
        PrintSection = 4
    End Enum

    Public Enum NewPage
        None = 0
        Before = 1
        After = 2
        BeforeAfter = 3
    End Enum

    Public Enum PictureAlignment
        TopLeft = 0
        TopRight = 1
        Center = 2
        BottomLeft = 3
        BottomRight = 4
    End Enum

    Public Enum RepeatStyle
        None = 0
        OnPage = 1
        OnColumn = 2
        All = 3
        OnPageIncludeNoDetail = 4
    End Enum

    Public Enum SizeModes
        Clip = 0
        Stretch = 1
        Zoom = 2
    End Enum

    Public Enum SummaryRunning
        None = 0
        Group = 1
        All = 2
    End Enum

    Public Enum SummaryType
        None = 0
        GrandTotal = 1
        SubTotal = 2
        PageTotal = 3
        PageCount = 4
    End Enum

    Public Enum TextAlignment
        Left = 0
        Right = 1
        Center = 2
        Justify = 3
    End Enum

    Public Enum VerticalTextAlignment
        Top = 0
        Middle = 1
        Bottom = 2
    End Enum

End Namespace
