' Stands in for Microsoft.VisualBasic.PowerPacks (Visual Basic Power Packs): a ShapeContainer control
' that draws its RectangleShapes on itself.
Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Inherits Component
        Private m_parent As ShapeContainer
        Private m_visible As Boolean = True
        Private m_borderColor As Color = SystemColors.ControlText
        Public Property Name As String = ""

        Public Property Parent As ShapeContainer
            Get
                Return m_parent
            End Get
            Set(ByVal value As ShapeContainer)
                If m_parent Is value Then Return
                If m_parent IsNot Nothing Then m_parent.Shapes.Remove(Me)
                If value IsNot Nothing Then value.Shapes.Add(Me)
            End Set
        End Property

        Friend Sub SetParent(ByVal container As ShapeContainer)
            m_parent = container
        End Sub

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                m_visible = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return m_borderColor
            End Get
            Set(ByVal value As Color)
                m_borderColor = value
                Invalidate()
            End Set
        End Property

        Protected Sub Invalidate()
            If m_parent IsNot Nothing Then m_parent.Invalidate()
        End Sub

        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class RectangleShape
        Inherits Shape
        Private m_location As Point
        Private m_size As New Size(75, 23)

        Public Property Location As Point
            Get
                Return m_location
            End Get
            Set(ByVal value As Point)
                m_location = value
                Invalidate()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return m_size
            End Get
            Set(ByVal value As Size)
                m_size = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Draws only the outline, as a one-pixel line in BorderColor around Location and Size,
        ''' unlike the Power Packs RectangleShape, which also applies its BorderWidth, BorderStyle,
        ''' fill and back style, and corner radius when it paints.
        ''' </summary>
        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using pen As New Pen(BorderColor)
                g.DrawRectangle(pen, New Rectangle(m_location, m_size))
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Implements IEnumerable
        Private ReadOnly m_owner As ShapeContainer
        Private ReadOnly m_list As New List(Of Shape)

        Friend Sub New(ByVal owner As ShapeContainer)
            m_owner = owner
        End Sub

        Public Sub Add(ByVal value As Shape)
            If m_list.Contains(value) Then Return
            If value.Parent IsNot Nothing Then value.Parent.Shapes.Remove(value)
            m_list.Add(value)
            value.SetParent(m_owner)
            m_owner.Invalidate()
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Public Sub Remove(ByVal value As Shape)
            If m_list.Remove(value) Then
                value.SetParent(Nothing)
                m_owner.Invalidate()
            End If
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.GetEnumerator()
        End Function
    End Class

    ' A see-through control that lies behind the other controls of its parent and draws its shapes.
    Public Class ShapeContainer
        Inherits UserControl
        Private ReadOnly m_shapes As ShapeCollection

        Public Sub New()
            m_shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return m_shapes
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In m_shapes
                If s.Visible Then s.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
