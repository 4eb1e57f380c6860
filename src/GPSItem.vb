' Wraps each GpsToolsNET datum, grid and GPS format choice as a combo item with display text, a
' Default flag and an integer ID taken from the wrapped enum value. GPSHelper saves these IDs in
' settings and matches them back, and it uses each subclass's type name in the settings key.
' Renaming a subclass or renumbering an enum therefore changes what saved choices select.
Imports GpsToolsNET

Public MustInherit Class GPSItem
    Protected m_default As Boolean
    Protected m_text As String

    Public MustOverride ReadOnly Property ID As Int32

    Protected Sub New()

    End Sub

    Public Property Text As String
        Get
            Return m_text
        End Get
        Set(ByVal value As String)
            m_text = value
        End Set
    End Property

    Public Property [Default] As Boolean
        Get
            Return m_default
        End Get
        Set(ByVal value As Boolean)
            m_default = value
        End Set
    End Property

    ''' <summary>
    ''' Combo boxes display ToString, so Text is the label the user sees.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

Public Class GPSDatumItem
    Inherits GPSItem
    Public Datum As GpsToolsNET.Datum
    ''' <summary>
    ''' The integer value of the wrapped enum; this is what gets saved and compared.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property ID As Int32
        Get
            Return CType(Datum, Int32)
        End Get
    End Property

    ''' <summary>
    ''' Without explicit text, the label is the enum name.
    ''' </summary>
    Public Sub New(ByVal Datum As GpsToolsNET.Datum, Optional ByVal [Default] As Boolean = False)
        Me.Datum = Datum
        Text = Datum.ToString
        m_default = [Default]
    End Sub

    Public Sub New(ByVal Datum As GpsToolsNET.Datum, ByVal Text As String, Optional ByVal [Default] As Boolean = False)
        Me.Datum = Datum
        m_text = Text
        m_default = [Default]
    End Sub
End Class

Public Class GPSGridItem
    Inherits GPSItem
    Public Grid As GpsToolsNET.Grid
    Public Overloads Overrides ReadOnly Property ID As Int32
        Get
            Return CType(Grid, Int32)
        End Get
    End Property

    Public Sub New(ByVal Grid As GpsToolsNET.Grid, Optional ByVal [Default] As Boolean = False)
        Me.Grid = Grid
        m_text = Grid.ToString
        m_default = [Default]
    End Sub

    Public Sub New(ByVal Grid As GpsToolsNET.Grid, ByVal Text As String, Optional ByVal [Default] As Boolean = False)
        Me.Grid = Grid
        m_text = Text
        m_default = [Default]
    End Sub
End Class

Public Class GPSFormatItem
    Inherits GPSItem
    Public GPSFormat As GPSHelper.GPSFormats
    Public Overloads Overrides ReadOnly Property ID As Int32
        Get
            Return CType(GPSFormat, Int32)
        End Get
    End Property

    Public Sub New(ByVal GPSFormat As GPSHelper.GPSFormats, Optional ByVal [Default] As Boolean = False)
        Me.GPSFormat = GPSFormat
        m_text = GPSFormat.ToString
        m_default = [Default]
    End Sub

    Public Sub New(ByVal GPSFormat As GPSHelper.GPSFormats, ByVal Text As String, Optional ByVal [Default] As Boolean = False)
        Me.GPSFormat = GPSFormat
        m_text = Text
        m_default = [Default]
    End Sub
End Class
